' Presents the standard dipper's settings from IArmConfigurations through the IBoomConfigurations
' shape. Every property reads the configuration again on each Get and builds a new value, so
' changes to the configuration show up on the next read.
Imports MachineModel.Interfaces.Protection.Arm
Imports Support
Imports StaticDataInterfaces
Imports Support.SharedSystemTypes

Namespace MachineModel.Protection.Arm
    Public Class DipperBoomConfiguration
        Implements IBoomConfigurations


#Region "Constructor" 
        Private ReadOnly _armConfigurations As IArmConfigurations
        Public Sub New(armConfigurations As IArmConfigurations)
            _armConfigurations = armConfigurations
        End Sub
#End Region

        Public ReadOnly Property Alp1 As VerticalPoint Implements IBoomConfigurations.Alp1
            Get
                ' The same points BoomAngleSolutions uses for Hook_Point1 and Hook_Point2.
                Return New VerticalPoint(_armConfigurations.LiftPointDipperAlpX, _armConfigurations.LiftPointDipperAlpY)
            End Get
        End Property

        Public ReadOnly Property Alp2 As VerticalPoint Implements IBoomConfigurations.Alp2
            Get
                Return New VerticalPoint(_armConfigurations.LiftPointDipperAlp2X, _armConfigurations.LiftPointDipperAlp2Y) 
            End Get
        End Property

        Public ReadOnly Property HeadLength As Integer Implements IBoomConfigurations.HeadLength
            Get
                ' CInt rounds to the nearest whole number, with halves going to the even number,
                ' so 2.5 becomes 2; Length and TailLength round the same way.
                Return CInt(_armConfigurations.ArmNoseClearance)
            End Get
        End Property

        Public ReadOnly Property Length As Integer Implements IBoomConfigurations.Length
            Get
                Return CInt(_armConfigurations.DipperLength)
            End Get
        End Property

        Public ReadOnly Property MonoBoomBendAtZeroDegrees As VerticalPoint Implements IBoomConfigurations.MonoBoomBendAtZeroDegrees
            Get
                ' Always the origin, so this boom reports no bend point.
                Return New VerticalPoint(0,0)
            End Get
        End Property

        Public ReadOnly Property PinToPinCoGAtZeroDegrees As CoG Implements IBoomConfigurations.PinToPinCoGAtZeroDegrees
            Get
                ' Combines the dipper boom and the bucket ram into one CoG with the CoG +
                ' operator, both taken with a zero third value.
                Return New CoG(_armConfigurations.DipperBoomMass, _armConfigurations.DipperBoomCoGx, _armConfigurations.DipperBoomCoGy, 0) +
                       New CoG(_armConfigurations.BucketRamMass, _armConfigurations.BucketRamCoGx, _armConfigurations.BucketRamCoGy, 0)
            End Get
        End Property

        Public ReadOnly Property MinIncludedAngle As Double Implements IBoomConfigurations.MinIncludedAngle
            Get
                ' These are the raw limits; BoomAngleSolutions adds its lift-point offset angle to
                ' the same two values before solving.
                Return _armConfigurations.DipperBoomMinAngleRelativeToStubFore
            End Get
        End Property

        Public ReadOnly Property MaxIncludedAngle As Double Implements IBoomConfigurations.MaxIncludedAngle
            Get
                Return _armConfigurations.DipperBoomMaxAngleRelativeToStubFore
            End Get
        End Property

        Public ReadOnly Property TailLength As Integer Implements IBoomConfigurations.TailLength
            Get
                return CInt(_armConfigurations.DipperTailLength)
            End Get
        End Property

        Public ReadOnly Property YStep As VerticalPoint Implements IBoomConfigurations.YStep
            Get
                ' Only a vertical step; the X part is always zero.
                Return New VerticalPoint(0, _armConfigurations.DipperOffsetStepY)
            End Get
        End Property
    End Class
End Namespace
