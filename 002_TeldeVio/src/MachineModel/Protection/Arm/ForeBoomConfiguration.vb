Imports MachineModel.Interfaces.Protection.Arm
Imports Support
Imports StaticDataInterfaces
Imports Support.SharedSystemTypes

Namespace MachineModel.Protection.Arm
    ''' <summary>
    ''' Fore section geometry and mass. It has no lift points, head or offset step.
    ''' </summary>
    Public Class ForeBoomConfiguration
        Implements IBoomConfigurations


#Region "Constructor" 
        ''' <summary>
        ''' Every property reads this configuration again on each get, so its values always reflect
        ''' what the configuration returns at that moment, with nothing cached.
        ''' </summary>
        Private ReadOnly _armConfigurations As IArmConfigurations
        ''' <summary>
        ''' The reference is stored without a check, so a Nothing argument only fails later, when a
        ''' property first reads from it.
        ''' </summary>
        Public Sub New(armConfigurations As IArmConfigurations)
            _armConfigurations = armConfigurations
        End Sub
#End Region

        ''' <summary>
        ''' HasForeBoom has no Implements clause, so it is only reachable through the concrete type.
        ''' For example, a ForeLength of 0 gives False and a ForeLength of 1200 gives True.
        ''' </summary>
        Public ReadOnly Property HasForeBoom() As Boolean
            Get
                ' A zero or negative length means no fore boom.
                return _armConfigurations.ForeLength > 0
            End Get
        End Property

        Public ReadOnly Property Alp1 As VerticalPoint Implements IBoomConfigurations.Alp1
            Get
                ' Zero points because loads are not hung from the fore section.
                Return New VerticalPoint(0, 0)
            End Get
        End Property

        ''' <summary>
        ''' The second lift point is zero as well, for the same reason as Alp1, and each read builds
        ''' a new VerticalPoint.
        ''' </summary>
        Public ReadOnly Property Alp2 As VerticalPoint Implements IBoomConfigurations.Alp2
            Get
                Return New VerticalPoint(0, 0)
            End Get
        End Property

        ''' <summary>
        ''' The fore section adds no head clearance, so this is fixed at zero.
        ''' </summary>
        Public ReadOnly Property HeadLength As Integer Implements IBoomConfigurations.HeadLength
            Get
                Return 0
            End Get
        End Property

        ''' <summary>
        ''' CInt rounds a fractional length to the nearest integer, with halves going to the even
        ''' value (1500.5 gives 1500, 1501.5 gives 1502). A negative ForeLength comes out negative
        ''' here, while HasForeBoom reports False for it.
        ''' </summary>
        Public ReadOnly Property Length As Integer Implements IBoomConfigurations.Length
            Get
                return CInt(_armConfigurations.ForeLength)
            End Get
        End Property

        Public ReadOnly Property MonoBoomBendAtZeroDegrees As VerticalPoint Implements IBoomConfigurations.MonoBoomBendAtZeroDegrees
            Get
                Return New VerticalPoint(0, 0)
            End Get
        End Property

        ''' <summary>
        ''' The two masses are joined by the CoG + operator, and both CoGs pass zero as their fourth
        ''' argument.
        ''' </summary>
        Public ReadOnly Property PinToPinCoGAtZeroDegrees As CoG Implements IBoomConfigurations.PinToPinCoGAtZeroDegrees
            Get
                ' Dipper ram mass is counted with the fore boom.
                Return New CoG(_armConfigurations.ForeBoomMass, _armConfigurations.ForeBoomCoGx, _armConfigurations.ForeBoomCoGy, 0) +
                       New CoG(_armConfigurations.DipperBoomRamMass, _armConfigurations.DipperRamCoGx, _armConfigurations.DipperRamCoGy, 0)
            End Get
        End Property

        ''' <summary>
        ''' These limits are relative to the stub and are returned as stored, with no turret pitch
        ''' added, unlike StubBoomConfiguration.
        ''' </summary>
        Public ReadOnly Property MinIncludedAngle As Double Implements IBoomConfigurations.MinIncludedAngle
            Get
                ' Same range BoomAngleSolutions puts into the fore slot.
                Return _armConfigurations.ForeBoomMinAngleRelativeToStub
            End Get
        End Property

        Public ReadOnly Property MaxIncludedAngle As Double Implements IBoomConfigurations.MaxIncludedAngle
            Get
                Return _armConfigurations.ForeBoomMaxAngleRelativeToStub
            End Get
        End Property

        Public ReadOnly Property TailLength As Integer Implements IBoomConfigurations.TailLength
            Get
                Return CInt(_armConfigurations.ForeTailLength)
            End Get
        End Property

        ''' <summary>
        ''' There is no vertical offset step, whereas JibBoomConfiguration returns
        ''' AltDipJibOffsetStepY here.
        ''' </summary>
        Public ReadOnly Property YStep As VerticalPoint Implements IBoomConfigurations.YStep
            Get
                Return New VerticalPoint(0, 0)
            End Get
        End Property
    End Class
End Namespace
