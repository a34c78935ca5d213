' Places one boom of the arm in the vertical plane from its start pin and its current filtered
' angle. It produces the boom end, end pin, tail, head, mono boom bend, centre of gravity and hook
' points. Callers set StartPin first and then call Execute. The derived points keep their values
' until the next Execute, while BoomAngle reads the sensor on every access. Lengths and
' zero-degree offsets come from an IBoomConfigurations, and a telescopic extension is added when
' the boom has an allocated analog channel.
Imports TeldeVio.Utilities
Imports TeldeVio.SharedSystemTypes
Imports TeldeVio.Kernel

Namespace TeldeVio.Protection.Arm

    ''' <summary>
    ''' Represent a boom.
    ''' Duty:
    ''' calculate the position of the boom
    ''' </summary>
    Public Class Boom

        Private ReadOnly _boom As EBooms
        Private ReadOnly _analogChannel As Nullable(Of TeldeVio.Protection.SystemTypes.EAnalogInputChannels)
        Private ReadOnly _boomConfigurations As IBoomConfigurations
        Private ReadOnly _boomAngles As Sensors.BoomAngles.IBoomAngleBase
        Private ReadOnly _extensionsAndPressures As TeldeVio.Sensors.ExtensionsAndPressures.IExtensionsAndPressuresValue

        Private _startPin As VerticalPoint
        Private _endPin As VerticalPoint
        Private _boomEnd As VerticalPoint
        Private _tail As VerticalPoint
        Private _head As VerticalPoint
        Private _monoboomBend As VerticalPoint
        ''' <summary>
        ''' Indexed by EnumHookOn values, with one slot per entry of EnumHookOnArray.
        ''' </summary>
        Private ReadOnly _hookPoints(TeldeVio.Protection.SystemTypes.EnumHookOnArray.Length - 1) As VerticalPoint
        Private _cog As CoG
        Private _includedBoomAngle As Double = 0

        Public Sub New(
            ByVal boom As EBooms,
            ByVal analogChannel As Nullable(Of TeldeVio.Protection.SystemTypes.EAnalogInputChannels),
            ByVal boomConfigurations As IBoomConfigurations,
            ByVal boomAngles As Sensors.BoomAngles.IBoomAngleBase,
            ByVal extensionsAndPressures As TeldeVio.Sensors.ExtensionsAndPressures.IExtensionsAndPressuresValue
        )
            _boom = boom
            _analogChannel = analogChannel
            _boomConfigurations = boomConfigurations
            _boomAngles = boomAngles
            _extensionsAndPressures = extensionsAndPressures
        End Sub

        Public ReadOnly Property BoomName() As EBooms
            Get
                Return _boom
            End Get
        End Property

        ''' <summary>
        ''' Largest X among the pins, tail, head and bend; the CoG and hook points are not
        ''' considered. The points are meaningful only after Execute has filled them.
        ''' </summary>
        Public ReadOnly Property Farthest() As Double
            Get
                Dim farthestPoints As New List(Of Double)(New Double() {_startPin.X, _endPin.X, _tail.X, _head.X, _monoboomBend.X})
                Return farthestPoints.Max()
            End Get
        End Property

        ''' <summary>
        ''' Same point set as Farthest, but compared on Y.
        ''' </summary>
        Public ReadOnly Property Highest() As Double
            Get
                Dim highestPoints As New List(Of Double)(New Double() {_startPin.Y, _endPin.Y, _tail.Y, _head.Y, _monoboomBend.Y})
                Return highestPoints.Max()
            End Get
        End Property

        Public Property StartPin() As VerticalPoint
            Get
                Return _startPin
            End Get
            Set(ByVal value As VerticalPoint)
                _startPin = value
            End Set
        End Property

        Public Property EndPin() As VerticalPoint
            Get
                Return _endPin
            End Get
            Set(ByVal value As VerticalPoint)
                _endPin = value
            End Set
        End Property

        Public ReadOnly Property BoomEnd() As VerticalPoint
            Get
                Return _boomEnd
            End Get
        End Property

        Public ReadOnly Property Tail() As VerticalPoint
            Get
                Return _tail
            End Get
        End Property

        Public ReadOnly Property TailLength() As Double
            Get
                Return _boomConfigurations.TailLength
            End Get
        End Property

        Public ReadOnly Property Head() As VerticalPoint
            Get
                Return _head
            End Get
        End Property

        Public ReadOnly Property MonoboomBend() As VerticalPoint
            Get
                Return _monoboomBend
            End Get
        End Property

        Default Public ReadOnly Property HookPoint(ByVal hookOn As EnumHookOn) As VerticalPoint
            Get
                Return _hookPoints(hookOn)
            End Get
        End Property

        Public ReadOnly Property CoG() As CoG
            Get
                Return _cog
            End Get
        End Property

        Public ReadOnly Property MinIncludedAngle() As Double
            Get
                Return _boomConfigurations.MinIncludedAngle
            End Get
        End Property

        Public ReadOnly Property MaxIncludedAngle() As Double
            Get
                Return _boomConfigurations.MaxIncludedAngle
            End Get
        End Property

        Public ReadOnly Property BoomAngle() As Double
            Get
                Return _boomAngles.FilteredCalibratedAngle(_boom)
            End Get
        End Property

        ''' <summary>
        ''' Stores the included angle to the previous boom as 180 plus this boom's angle minus the
        ''' given angle. For example, this boom at 10 degrees after one at 30 gives 160. The sensor
        ''' is read at the moment of setting, so the value does not follow later angle changes.
        ''' </summary>
        Public WriteOnly Property PreviousBoomAngle() As Double
            Set(ByVal value As Double)
                _includedBoomAngle = 180 + _boomAngles.FilteredCalibratedAngle(_boom) - value
            End Set
        End Property

        Public ReadOnly Property IncludedBoomAngle() As Double
            Get
                Return _includedBoomAngle
            End Get
        End Property

        ''' <summary>
        ''' Order matters: the head and the BP, QH and jib hook points are built from the end pin,
        ''' so CalculateBoomEndAndEndPin must run first. The other points depend only on the start
        ''' pin and the angle.
        ''' </summary>
        Public Sub Execute()
            CalculateBoomEndAndEndPin()
            CalculateTail()
            CalculateCoG()
            CalculateHead()
            CalculateMonoboomBend()
            CalculateHookPoints()
        End Sub

        Private Sub CalculateBoomEndAndEndPin()
            ' The extension is added only when a channel is given and allocated; otherwise it is
            ' 0. Example: length 2000 with extension 500 at 0 degrees puts the boom end at the
            ' start pin plus (2500, 0).
            _boomEnd = (New VerticalPoint(_boomConfigurations.Length + If(_analogChannel.HasValue AndAlso Me._extensionsAndPressures.IsAllocated(CType(_analogChannel, TeldeVio.Protection.SystemTypes.EAnalogInputChannels)), Me._extensionsAndPressures.FilteredAndCalibratedValue(CType(_analogChannel, TeldeVio.Protection.SystemTypes.EAnalogInputChannels)), 0), 0)).RotateVertically(_boomAngles.FilteredCalibratedAngle(_boom)) + _startPin
            ' The Y step rotates with the boom, so the end pin sits offset across the boom line
            ' from the boom end. With a zero step the two points match.
            _endPin = _boomEnd + _boomConfigurations.YStep.RotateVertically(_boomAngles.FilteredCalibratedAngle(_boom))
        End Sub

        Private Sub CalculateTail()
            ' The tail offset is added straight up from the start pin and does not rotate with the
            ' boom angle.
            _tail = New VerticalPoint(0, _boomConfigurations.TailLength) + _startPin
        End Sub

        Private Sub CalculateCoG()
            _cog = _boomConfigurations.PinToPinCoGAtZeroDegrees.RotateVertically(_boomAngles.FilteredCalibratedAngle(_boom)) + _startPin
        End Sub

        Private Sub CalculateHead()
            ' Like the tail, the head length is added vertically above the end pin without
            ' rotation.
            _head = New VerticalPoint(0, _boomConfigurations.HeadLength) + _endPin
        End Sub

        Private Sub CalculateMonoboomBend()
            _monoboomBend = _boomConfigurations.MonoBoomBendAtZeroDegrees.RotateVertically(_boomAngles.FilteredCalibratedAngle(_boom)) + _startPin
        End Sub

        Private Sub CalculateHookPoints()
            ' Held as Object so that Alp1 and Alp2, which the configuration classes declare
            ' without an Implements clause, are resolved by late binding at run time. The
            ' configuration passed in must therefore expose both.
            Dim configurations As Object = _boomConfigurations
            ' The BP, quick hitch and jib lift positions all coincide with the end pin; only the
            ' two ALP points are offsets rotated from the start pin.
            _hookPoints(EnumHookOn.BP) = Me._endPin
            _hookPoints(EnumHookOn.QH) = _endPin
            _hookPoints(EnumHookOn.JIBLP) = _endPin
            _hookPoints(EnumHookOn.ALP1) = DirectCast(configurations.Alp1, VerticalPoint).RotateVertically(_boomAngles.FilteredCalibratedAngle(_boom)) + _startPin
            _hookPoints(EnumHookOn.ALP2) = DirectCast(configurations.Alp2, VerticalPoint).RotateVertically(_boomAngles.FilteredCalibratedAngle(_boom)) + _startPin
        End Sub

    End Class


End Namespace
