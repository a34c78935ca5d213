/*
 * Models one boom of the arm as points in a vertical plane, each offset from the boom's start pin.
 * After a caller sets StartPin, Execute derives the boom end and end pin from the configured
 * length, an optional measured extension and the filtered calibrated boom angle. It then derives
 * the tail, centre of gravity, head, bend point and hook points from those results. Farthest and
 * Highest summarise the computed points. IncludedBoomAngle is filled in only when a caller assigns
 * PreviousBoomAngle.
 */
using Support;
using Support.Protection.SystemTypes;
using Support.Sensor.BoomAngles;
using Support.Sensor.ExtensionsAndPressures;
using Support.SharedSystemTypes;

namespace MachineModel.Protection.Arm
{
    public class BoomType
    {
        /// <summary>
        /// Null when the boom has no extension sensor; in that case the boom end uses the
        /// configured length alone.
        /// </summary>
        private readonly EAnalogInputChannels? _analogChannel;
        private readonly IBoomAngleBase _boomAngles;
        private readonly IBoomConfigurations _boomConfigurations;
        private readonly IExtensionsAndPressuresValue _extensionsAndPressures;

        private VerticalPoint _endPin;
        private VerticalPoint _head;

        private VerticalPoint _monoboomBend;

        private VerticalPoint _startPin;
        private VerticalPoint _tail;

        /// <summary>
        /// Indexed by the integer value of EnumHookOn and refilled by CalculateHookPoints on each
        /// Execute.
        /// </summary>
        private readonly VerticalPoint[] _hookPoints = new VerticalPoint[EnumHookOnArray.Length];

        public BoomType(EBooms boom, EAnalogInputChannels? analogChannel, IBoomConfigurations boomConfigurations, IBoomAngleBase boomAngles, IExtensionsAndPressuresValue extensionsAndPressures)
        {
            Boom = boom;
            _analogChannel = analogChannel;
            _boomConfigurations = boomConfigurations;
            _boomAngles = boomAngles;
            _extensionsAndPressures = extensionsAndPressures;
        }

        public EBooms Boom { get; }

        /// <summary>
        /// Largest X over the start pin, end pin, tail, head and bend point. The result never drops
        /// below 0 because the running maximum starts there; for example, if every X is negative
        /// the result is 0. BoomEnd is not among the points compared.
        /// </summary>
        public double Farthest
        {
            get
            {
                double farthest = 0;
                farthest = System.Math.Max(_startPin.X, farthest);
                farthest = System.Math.Max(_endPin.X, farthest);
                farthest = System.Math.Max(_tail.X, farthest);
                farthest = System.Math.Max(_head.X, farthest);
                farthest = System.Math.Max(_monoboomBend.X, farthest);
                return farthest;
            }
        }

        /// <summary>
        /// Largest Y over the same five points as Farthest, likewise never below 0.
        /// </summary>
        public double Highest
        {
            get
            {
                double highest = 0;
                highest = System.Math.Max(_startPin.Y, highest);
                highest = System.Math.Max(_endPin.Y, highest);
                highest = System.Math.Max(_tail.Y, highest);
                highest = System.Math.Max(_head.Y, highest);
                highest = System.Math.Max(_monoboomBend.Y, highest);
                return highest;
            }
        }

        public VerticalPoint StartPin
        {
            get { return _startPin; }
            set { _startPin = value; }
        }

        public VerticalPoint EndPin
        {
            get { return _endPin; }
            set { _endPin = value; }
        }

        public VerticalPoint BoomEnd { get; private set; }

        public VerticalPoint Tail
        {
            get { return _tail; }
        }

        public double TailLength
        {
            get { return _boomConfigurations.TailLength; }
        }

        public VerticalPoint Head
        {
            get { return _head; }
        }

        public VerticalPoint MonoboomBend
        {
            get { return _monoboomBend; }
        }

        public CoG CoG { get; private set; }

        public double MinIncludedAngle
        {
            get { return _boomConfigurations.MinIncludedAngle; }
        }

        public double MaxIncludedAngle
        {
            get { return _boomConfigurations.MaxIncludedAngle; }
        }

        public double BoomAngle
        {
            get { return _boomAngles.FilteredCalibratedAngle(Boom); }
        }

        /// <summary>
        /// Write-only: stores 180 plus this boom's angle minus the given previous angle. For
        /// example, a previous angle of 30 and an own angle of -20 give 130. A previous angle of
        /// 180 leaves the own angle unchanged.
        /// </summary>
        public double PreviousBoomAngle
        {
            set { IncludedBoomAngle = 180 + _boomAngles.FilteredCalibratedAngle(Boom) - value; }
        }

        public double IncludedBoomAngle { get; private set; }

        public VerticalPoint get_HookPoint(EnumHookOn hookOn)
        {
            return _hookPoints[(int) hookOn];
        }

        /// <summary>
        /// StartPin must be set first, since every point is offset from it. BoomEnd must be
        /// computed before the head, which is placed relative to it. The hook points copy the end
        /// pin computed in the first step.
        /// </summary>
        public void Execute()
        {
            CalculateBoomEndAndEndPin();
            CalculateTail();
            CalculateCoG();
            CalculateHead();
            CalculateMonoboomBend();
            CalculateHookPoints();
        }

        private void CalculateBoomEndAndEndPin()
        {
            // The extension reading is added only when a channel is given and that channel is
            // allocated; otherwise it contributes 0. For example, length 3000 and extension 500
            // give the point (3500, 0), which is then rotated by the boom angle and shifted by the
            // start pin.
            BoomEnd =
                new VerticalPoint(_boomConfigurations.Length + (_analogChannel.HasValue && _extensionsAndPressures.IsAllocated(_analogChannel.Value) ? _extensionsAndPressures.FilteredAndCalibratedValue(_analogChannel.Value) : 0),
                                  0).RotateVertically(_boomAngles.FilteredCalibratedAngle(Boom)) + _startPin;
            // The YStep offset is rotated by the same angle, so it keeps its position relative to
            // the boom axis.
            _endPin = BoomEnd + _boomConfigurations.YStep.RotateVertically(_boomAngles.FilteredCalibratedAngle(Boom));
        }

        private void CalculateTail()
        {
            // The tail offset is applied straight along Y and is not rotated by the boom angle.
            _tail = new VerticalPoint(0,
                                      _boomConfigurations.TailLength) +
                    _startPin;
        }

        private void CalculateCoG()
        {
            CoG =
                _boomConfigurations.PinToPinCoGAtZeroDegrees.RotateVertically(_boomAngles.FilteredCalibratedAngle(Boom)) +
                _startPin;
        }

        private void CalculateHead()
        {
            // Like the tail, the head offset is along Y without rotation, but it hangs from
            // BoomEnd rather than from the start pin.
            _head = new VerticalPoint(0,
                                      _boomConfigurations.HeadLength) + BoomEnd;
        }

        private void CalculateMonoboomBend()
        {
            _monoboomBend =
                _boomConfigurations.MonoBoomBendAtZeroDegrees.RotateVertically(
                    _boomAngles.FilteredCalibratedAngle(Boom)) + _startPin;
        }

        private void CalculateHookPoints()
        {
            // Slots 0, 2 and 3 share the end pin. Slots 1 and 4 are configured offsets, rotated
            // with the boom and measured from the start pin.
            _hookPoints[0] = _endPin;
            _hookPoints[3] = _endPin;
            _hookPoints[2] = _endPin;
            _hookPoints[1] = _boomConfigurations.Alp1.RotateVertically(_boomAngles.FilteredCalibratedAngle(Boom)) +
                             _startPin;
            _hookPoints[4] = _boomConfigurations.Alp2.RotateVertically(_boomAngles.FilteredCalibratedAngle(Boom)) +
                             _startPin;
        }
    }
}
