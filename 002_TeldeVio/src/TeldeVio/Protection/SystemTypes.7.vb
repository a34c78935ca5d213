' Values run from 1 to 11 to match channel numbers, so the enum's default value 0 is not a named
' member.
Namespace TeldeVio.Protection

    Partial Public Module SystemTypes
        Public Enum PhysicalChannel
            One = 1
            Two = 2
            Three = 3
            Four = 4
            Five = 5
            Six = 6
            Seven = 7
            Eight = 8
            Nine = 9
            Ten = 10
            Eleven = 11
        End Enum
    End Module

End Namespace
