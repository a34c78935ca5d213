Imports MachineModel.Interfaces.Protection.Arm
Imports Support
Imports StaticDataInterfaces
Imports Support.SharedSystemTypes

Namespace MachineModel.Protection.Arm
    ''' <summary>
    ''' Stub section geometry and mass. Its angle limits follow the turret pitch.
    ''' </summary>
    Public Class StubBoomConfiguration
        Implements IBoomConfigurations

#Region "Constructor" 
        ''' <summary>
        ''' Length, bend point, mass and base angle limits are read from this configuration on every
        ''' get.
        ''' </summary>
        Private ReadOnly _armConfigurations As IArmConfigurations
        ''' <summary>
        ''' Pitch is read on every get, so the limits track the current turret pitch.
        ''' </summary>
        Private ReadOnly _turret As Support.Protection.Turret.ITurret

        ''' <summary>
        ''' Both references are stored without a check. A Nothing turret only fails when
        ''' MinIncludedAngle or MaxIncludedAngle is read, because those are the only members that
        ''' use it.
        ''' </summary>
        Public Sub New(armConfigurations As IArmConfigurations, turret as Support.Protection.Turret.ITurret)
            _armConfigurations = armConfigurations
            _turret = turret
        End Sub
#End Region

        ''' <summary>
        ''' The stub carries no lift points, so both Alp values are zero.
        ''' </summary>
        Public ReadOnly Property Alp1 As Support.VerticalPoint Implements IBoomConfigurations.Alp1
            Get
                Return New VerticalPoint(0,0)
            End Get
        End Property

        Public ReadOnly Property Alp2 As Support.VerticalPoint Implements IBoomConfigurations.Alp2
            Get
                Return New VerticalPoint(0, 0)
            End Get
        End Property

        ''' <summary>
        ''' The stub adds no head clearance, so this is fixed at zero.
        ''' </summary>
        Public ReadOnly Property HeadLength As Integer Implements IBoomConfigurations.HeadLength
            Get
                Return 0
            End Get
        End Property

        ''' <summary>
        ''' CInt rounds a fractional StubLength to the nearest integer, with halves going to even.
        ''' </summary>
        Public ReadOnly Property Length As Integer Implements IBoomConfigurations.Length
            Get
                Return CInt(_armConfigurations.StubLength)
            End Get
        End Property

        Public ReadOnly Property MonoBoomBendAtZeroDegrees As VerticalPoint Implements IBoomConfigurations.MonoBoomBendAtZeroDegrees
            Get
                ' Only the stub gives a non-zero bend point.
                Return New VerticalPoint(_armConfigurations.MonoBoomBendX, _armConfigurations.MonoBoomBendY)
            End Get
        End Property

        ''' <summary>
        ''' The two masses are joined by the CoG + operator, and both CoGs pass zero as their fourth
        ''' argument.
        ''' </summary>
        Public ReadOnly Property PinToPinCoGAtZeroDegrees As CoG Implements IBoomConfigurations.PinToPinCoGAtZeroDegrees
            Get
                ' Fore ram mass is counted with the stub.
                Return New CoG(_armConfigurations.StubBoomMass, _armConfigurations.StubBoomCoGx, _armConfigurations.StubBoomCoGy, 0) +
                New CoG(_armConfigurations.ForeBoomRamMass, _armConfigurations.ForeRamCoGx, _armConfigurations.ForeRamCoGy, 0)
            End Get
        End Property

        Public ReadOnly Property MinIncludedAngle As Double Implements IBoomConfigurations.MinIncludedAngle
            Get
                ' For example, a base minimum of 5 at pitch -2 gives 3. This matches GetStubMin in
                ' BoomAngleSolutions.
                Return _armConfigurations.StubBoomMinAngleRelativeToBase + _turret.Pitch
            End Get
        End Property

        ''' <summary>
        ''' The pitch is added the same way as for the minimum. For example, a base maximum of 80 at
        ''' pitch -2 gives 78. Because both limits shift by the same pitch, the width of the range
        ''' never changes.
        ''' </summary>
        Public ReadOnly Property MaxIncludedAngle As Double Implements IBoomConfigurations.MaxIncludedAngle
            Get
                Return _armConfigurations.StubBoomMaxAngleRelativeToBase + _turret.Pitch
            End Get
        End Property

        ''' <summary>
        ''' The stub has no tail, so this is zero.
        ''' </summary>
        Public ReadOnly Property TailLength As Integer Implements IBoomConfigurations.TailLength
            Get
                Return 0
            End Get
        End Property

        ''' <summary>
        ''' The stub has no vertical offset step.
        ''' </summary>
        Public ReadOnly Property YStep As VerticalPoint Implements IBoomConfigurations.YStep
            Get
                Return New VerticalPoint(0, 0)
            End Get
        End Property
    End Class
End Namespace
