' Presents the alternative dipper jib as an IBoomConfigurations by reading each value straight
' from the supplied IArmConfigurations on every access, with nothing cached. Length-type values
' are converted with CInt, so any fractional value is rounded to the nearest whole number, with
' halves going to even. Alp1 and Alp2 are extra lift points that the interface does not require.
Imports TeldeVio.DataFiles
Imports TeldeVio.Utilities
Namespace TeldeVio.Protection.Arm
    Public Class AltDipperBoomConfiguration
        Implements IBoomConfigurations

        Private ReadOnly _armConfigurations As IArmConfigurations

        Public Sub New(ByVal armConfigurations As IArmConfigurations)
            _armConfigurations = armConfigurations
        End Sub

        Public ReadOnly Property Alp1 As VerticalPoint
            Get
                Return New VerticalPoint(_armConfigurations.LiftPointAltDipperAlpX, _
                                         _armConfigurations.LiftPointAltDipperAlpY)
            End Get
        End Property

        Public ReadOnly Property Alp2 As VerticalPoint
            Get
                Return New VerticalPoint(_armConfigurations.LiftPointAltDipperAlp2X, _
                                         _armConfigurations.LiftPointAltDipperAlp2Y)
            End Get
        End Property

        Public ReadOnly Property HeadLength As Integer Implements IBoomConfigurations.HeadLength
            Get
                ' Head length is taken from the arm's nose clearance rather than from a field
                ' specific to the alternative dipper jib.
                Return CInt(_armConfigurations.ArmNoseClearance)
            End Get
        End Property

        Public ReadOnly Property Length() As Integer Implements IBoomConfigurations.Length
            Get
                Return CInt(_armConfigurations.AltDipJibLength)
            End Get
        End Property


        Public ReadOnly Property MonoBoomBendAtZeroDegrees() As VerticalPoint Implements IBoomConfigurations.MonoBoomBendAtZeroDegrees
            Get
                ' Always returns the origin, so no bend offset is applied for this jib.
                Return New VerticalPoint(0, 0)
            End Get
        End Property


        Public ReadOnly Property PinToPinCoGAtZeroDegrees() As CoG Implements IBoomConfigurations.PinToPinCoGAtZeroDegrees
            Get
                ' Combines the consolidated jib mass with its centre-of-gravity x and y at zero
                ' degrees. The fourth argument is always 0.
                Return New CoG(_armConfigurations.ConsolidatedAltDipJibMass, _
                               _armConfigurations.ConsolidatedAltDipperJibCoGx, _
                               _armConfigurations.ConsolidatedAltDipperJibCoGy, _
                               0)
            End Get
        End Property


        Public ReadOnly Property MinIncludedAngle() As Double Implements IBoomConfigurations.MinIncludedAngle
            Get
                ' Passed through unchanged. Nothing here checks that this minimum is below
                ' MaxIncludedAngle.
                Return _armConfigurations.AltDipJibMinAngleRelativeToStubFore
            End Get
        End Property


        Public ReadOnly Property MaxIncludedAngle() As Double Implements IBoomConfigurations.MaxIncludedAngle
            Get
                Return _armConfigurations.AltDipJibMaxAngleRelativeToStubFore
            End Get
        End Property

        Public ReadOnly Property TailLength() As Integer Implements IBoomConfigurations.TailLength
            Get
                Return CInt(_armConfigurations.AltDipJibTailLength)
            End Get
        End Property

        Public ReadOnly Property YStep() As VerticalPoint Implements IBoomConfigurations.YStep
            Get
                ' Only a vertical offset is given: X is fixed at 0 and Y comes from
                ' AltDipJibOffsetStepY.
                Return New VerticalPoint(0, _armConfigurations.AltDipJibOffsetStepY)
            End Get
        End Property

    End Class
End Namespace
