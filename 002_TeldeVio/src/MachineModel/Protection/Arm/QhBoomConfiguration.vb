Imports MachineModel.Interfaces.Protection.Arm
Imports Support
Imports StaticDataInterfaces
Imports Support.SharedSystemTypes

Namespace MachineModel.Protection.Arm
    ''' <summary>
    ''' Quick hitch as a section, with no angle limit or lift points.
    ''' </summary>
    Public Class QhBoomConfiguration
        Implements IBoomConfigurations


#Region "Constructor" 
        ''' <summary>
        ''' The length and mass are read from this configuration on every get, while all other
        ''' values are constants.
        ''' </summary>
        Private ReadOnly _armConfigurations As IArmConfigurations
        ''' <summary>
        ''' The reference is stored without a check, and a Nothing argument fails only when Length
        ''' or PinToPinCoGAtZeroDegrees is read.
        ''' </summary>
        Public Sub New(armConfigurations As IArmConfigurations)
            _armConfigurations = armConfigurations
        End Sub
#End Region

        ''' <summary>
        ''' The hitch has no lift points, so both Alp values are zero.
        ''' </summary>
        Public ReadOnly Property Alp1 As VerticalPoint Implements IBoomConfigurations.Alp1
            Get
                Return New VerticalPoint(0, 0)
            End Get
        End Property

        Public ReadOnly Property Alp2 As VerticalPoint Implements IBoomConfigurations.Alp2
            Get
                Return New VerticalPoint(0, 0)
            End Get
        End Property

        ''' <summary>
        ''' The hitch adds no head clearance.
        ''' </summary>
        Public ReadOnly Property HeadLength As Integer Implements IBoomConfigurations.HeadLength
            Get
                Return 0
            End Get
        End Property

        ''' <summary>
        ''' CInt rounds a fractional QuickHitchLength to the nearest integer, with halves going to
        ''' even.
        ''' </summary>
        Public ReadOnly Property Length As Integer Implements IBoomConfigurations.Length
            Get
                ' Same length BoomAngleSolutions takes off the radius for a quick hitch hook
                ' point.
                return CInt(_armConfigurations.QuickHitchLength)
            End Get
        End Property

        ''' <summary>
        ''' There is no bend point for the hitch.
        ''' </summary>
        Public ReadOnly Property MonoBoomBendAtZeroDegrees As VerticalPoint Implements IBoomConfigurations.MonoBoomBendAtZeroDegrees
            Get 
                Return New VerticalPoint(0, 0)
            End Get
        End Property

        Public ReadOnly Property PinToPinCoGAtZeroDegrees As CoG Implements IBoomConfigurations.PinToPinCoGAtZeroDegrees
            Get
                ' Hitch mass is given on its own, with no ram.
                Return New CoG(_armConfigurations.QuickHitchMass, _armConfigurations.QuickHitchCoGx, _armConfigurations.QuickHitchCoGy, 0)
            End Get
        End Property

        ''' <summary>
        ''' The limits are constants, so they ignore both the configuration and the turret pitch.
        ''' </summary>
        Public ReadOnly Property MinIncludedAngle As Double Implements IBoomConfigurations.MinIncludedAngle
            Get
                ' -180..180 places no limit on hitch angle.
                Return -180
            End Get
        End Property

        Public ReadOnly Property MaxIncludedAngle As Double Implements IBoomConfigurations.MaxIncludedAngle
            Get
                ' Upper end of the open range.
                Return 180
            End Get
        End Property

        ''' <summary>
        ''' The hitch has no tail, so this is zero.
        ''' </summary>
        Public ReadOnly Property TailLength As Integer Implements IBoomConfigurations.TailLength
            Get
                Return 0
            End Get
        End Property

        ''' <summary>
        ''' The hitch has no vertical offset step.
        ''' </summary>
        Public ReadOnly Property YStep As VerticalPoint Implements IBoomConfigurations.YStep
            Get
                Return New VerticalPoint(0, 0)
            End Get
        End Property
    End Class
End Namespace
