' Adapts the fore boom values of an IArmConfigurations into the IBoomConfigurations shape that
' Boom uses. The fore has no head, bend, Y step or lift points, so those members return zero. As a
' result, its head and end pin coincide with its boom end, and its ALP hook points fall on its
' start pin. Lengths are rounded by CInt.
Imports TeldeVio.Utilities

Namespace TeldeVio.Protection.Arm

    Public Class ForeBoomConfiguration
        Implements IBoomConfigurations

        Private ReadOnly _armConfigurations As IArmConfigurations

        Public Sub New(ByVal armConfigurations As IArmConfigurations)
            _armConfigurations = armConfigurations
        End Sub

        ''' <summary>
        ''' Not part of the interface; a zero or negative fore length reports that no fore boom is
        ''' fitted.
        ''' </summary>
        Public ReadOnly Property HasForeBoom() As Boolean
            Get
                Return _armConfigurations.ForeLength > 0
            End Get
        End Property

        ''' <summary>
        ''' Origin offsets; once rotated and added to the start pin in Boom, they give the start pin
        ''' itself.
        ''' </summary>
        Public ReadOnly Property Alp1() As VerticalPoint
            Get
                Return New VerticalPoint(0, 0)
            End Get
        End Property

        Public ReadOnly Property Alp2() As VerticalPoint
            Get
                Return New VerticalPoint(0, 0)
            End Get
        End Property

        Public ReadOnly Property HeadLength() As Integer Implements IBoomConfigurations.HeadLength
            Get
                Return 0
            End Get
        End Property

        Public ReadOnly Property Length() As Integer Implements IBoomConfigurations.Length
            Get
                Return CInt(_armConfigurations.ForeLength)
            End Get
        End Property

        Public ReadOnly Property MonoBoomBendAtZeroDegrees() As VerticalPoint Implements IBoomConfigurations.MonoBoomBendAtZeroDegrees
            Get
                Return New VerticalPoint(0, 0)
            End Get
        End Property

        Public ReadOnly Property PinToPinCoGAtZeroDegrees() As CoG Implements IBoomConfigurations.PinToPinCoGAtZeroDegrees
            Get
                Return New CoG(_armConfigurations.ConsolidatedForeBoomMass, _armConfigurations.ConsolidatedForeCoGx, _armConfigurations.ConsolidatedForeCoGy, 0)
            End Get
        End Property

        ''' <summary>
        ''' The limits are included angles against the stub, the same values BoomAngleSolutions uses
        ''' for the fore slot.
        ''' </summary>
        Public ReadOnly Property MinIncludedAngle() As Double Implements IBoomConfigurations.MinIncludedAngle
            Get
                Return _armConfigurations.ForeBoomMinAngleRelativeToStub
            End Get
        End Property

        Public ReadOnly Property MaxIncludedAngle() As Double Implements IBoomConfigurations.MaxIncludedAngle
            Get
                Return _armConfigurations.ForeBoomMaxAngleRelativeToStub
            End Get
        End Property

        Public ReadOnly Property TailLength() As Integer Implements IBoomConfigurations.TailLength
            Get
                Return CInt(_armConfigurations.ForeTailLength)
            End Get
        End Property

        Public ReadOnly Property YStep() As VerticalPoint Implements IBoomConfigurations.YStep
            Get
                Return New VerticalPoint(0, 0)
            End Get
        End Property

    End Class

End Namespace
