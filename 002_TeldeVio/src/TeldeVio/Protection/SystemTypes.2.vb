' Arm envelope variants and their member array; the array is filled by the module constructor, not
' here.
Namespace TeldeVio.Protection
    Partial Public Module SystemTypes
        Public Enum EArmEnvelope
            Left
            Straight
            StraightWithoutStubOffset
            Right
        End Enum
        Public ReadOnly ArmEnvelopeArray() As System.Enum
    End Module
End Namespace
