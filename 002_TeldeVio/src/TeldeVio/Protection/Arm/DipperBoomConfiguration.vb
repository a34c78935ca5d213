' Adapts the dipper values of an IArmConfigurations into the IBoomConfigurations shape that Boom
' uses, so the generic boom code can place the dipper. Every property reads the configuration
' afresh on each access, and integer values are rounded by CInt. Alp1 and Alp2 are not interface
' members, so Boom reaches them by late binding.
Imports TeldeVio.Utilities

Namespace TeldeVio.Protection.Arm

    Public Class DipperBoomConfiguration
        Implements IBoomConfigurations

        Private ReadOnly _armConfigurations As IArmConfigurations

        Public Sub New(ByVal armConfigurations As IArmConfigurations)
            _armConfigurations = armConfigurations
        End Sub

        Public ReadOnly Property Alp1() As VerticalPoint
            Get
                Return New VerticalPoint(_armConfigurations.LiftPointDipperAlpX, _armConfigurations.LiftPointDipperAlpY)
            End Get
        End Property

        Public ReadOnly Property Alp2() As VerticalPoint
            Get
                Return New VerticalPoint(_armConfigurations.LiftPointDipperAlp2X, _armConfigurations.LiftPointDipperAlp2Y)
            End Get
        End Property

        ''' <summary>
        ''' The arm nose clearance serves as the head length, which Boom adds vertically above the
        ''' end pin.
        ''' </summary>
        Public ReadOnly Property HeadLength() As Integer Implements IBoomConfigurations.HeadLength
            Get
                Return CInt(_armConfigurations.ArmNoseClearance)
            End Get
        End Property

        Public ReadOnly Property Length() As Integer Implements IBoomConfigurations.Length
            Get
                Return CInt(_armConfigurations.DipperLength)
            End Get
        End Property

        ''' <summary>
        ''' Zero offset, so the dipper's mono boom bend point coincides with its start pin.
        ''' </summary>
        Public ReadOnly Property MonoBoomBendAtZeroDegrees() As VerticalPoint Implements IBoomConfigurations.MonoBoomBendAtZeroDegrees
            Get
                Return New VerticalPoint(0, 0)
            End Get
        End Property

        Public ReadOnly Property PinToPinCoGAtZeroDegrees() As CoG Implements IBoomConfigurations.PinToPinCoGAtZeroDegrees
            Get
                Return New CoG(_armConfigurations.ConsolidatedDipperBoomMass, _armConfigurations.ConsolidatedDipperBoomCoGx, _armConfigurations.ConsolidatedDipperBoomCoGy, 0)
            End Get
        End Property

        ''' <summary>
        ''' These limits are relative to the stub and fore line, and match those PrepareLiftPoints
        ''' uses for a normal dipper.
        ''' </summary>
        Public ReadOnly Property MinIncludedAngle() As Double Implements IBoomConfigurations.MinIncludedAngle
            Get
                Return _armConfigurations.DipperBoomMinAngleRelativeToStubFore
            End Get
        End Property

        Public ReadOnly Property MaxIncludedAngle() As Double Implements IBoomConfigurations.MaxIncludedAngle
            Get
                Return _armConfigurations.DipperBoomMaxAngleRelativeToStubFore
            End Get
        End Property

        Public ReadOnly Property TailLength() As Integer Implements IBoomConfigurations.TailLength
            Get
                Return CInt(_armConfigurations.DipperTailLength)
            End Get
        End Property

        ''' <summary>
        ''' Boom rotates this step with the dipper angle to move the end pin off the boom end line.
        ''' </summary>
        Public ReadOnly Property YStep() As VerticalPoint Implements IBoomConfigurations.YStep
            Get
                Return New VerticalPoint(0, _armConfigurations.DipperOffsetStepY)
            End Get
        End Property

    End Class

End Namespace
