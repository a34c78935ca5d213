/*
 * Computes the geometry of a multi-boom arm in the vertical plane and exposes it to plotting,
 * setup and test callers. Its inputs are the boom angles, extensions, turret pitch and stub pin
 * height. Execute first asks a subclass to populate CurrentBoomList through ConfigureBooms, then
 * places the stub pin and runs each BoomType in list order, so every boom starts at the previous
 * boom's end pin. Boom positions are kept relative to the stub pin, and members that report values
 * to the slew centre add StubBoomPin. The later steps derive reach, height, centre of gravity,
 * included angles, a stopped flag and the hook position from the booms just computed, so they
 * depend on that order.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using Interfaces.Protection.Arm.IVertical;
using MachineModel.Protection.Height;
using StaticDataInterfaces;
using Support;
using Support.Protection;
using Support.Protection.Turret;
using Support.Sensor.BoomAngles;
using Support.Sensor.ExtensionsAndPressures;
using Support.SharedSystemTypes;

namespace MachineModel.Protection.Arm
{
    public abstract class VerticalBase :
                          IExecute,
                          ITest,
                          ISetup,
                          IPlot
    {
        /// <summary>
        /// Fraction of the dipper tail length added to the dipper start X when measuring reach; see
        /// FindFarthestBoom.
        /// </summary>
        private const double DipperKnuckleScaling = 0.67;

        private readonly IHeights _heights;
        protected readonly IArmConfigurations ArmConfigurations;
        protected readonly IBoomAngleBase BoomAngles;
        /// <summary>
        /// Ordered from the first boom outwards. The order sets the start pin chain, the included
        /// angles, and which boom counts as last for the hook and end points.
        /// </summary>
        protected readonly List<BoomType> CurrentBoomList;
        protected readonly IExtensionsAndPressuresValue ExtensionsAndPressures;
        protected readonly IHookConfig HookConfig;

        protected readonly ITurret Turret;

        private double _endArmToSlewCentreCurrent;

        /// <summary>
        /// End pin of the last boom from the previous Execute, used by DetermineArmStopped.
        /// </summary>
        private VerticalPoint _previousEndPin = new VerticalPoint(0, 0);

        protected VerticalPoint HookPointToSlewCentre = new VerticalPoint(0, 0);
        protected VerticalPoint HookPointToStubPin = new VerticalPoint(0, 0);

        protected CoG OverallArmCoG = new CoG(0, 0, 0, 0);

        protected VerticalPoint StubBoomPin;

        protected VerticalBase(IArmConfigurations armConfigurations,
                               IHookConfig hookConfig,
                               IBoomAngleBase boomAngle, IExtensionsAndPressuresValue extensionsAndPressures,
                               ITurret turret,
                               IHeights heights)
        {
            ArmConfigurations = armConfigurations;
            HookConfig = hookConfig;
            BoomAngles = boomAngle;
            ExtensionsAndPressures = extensionsAndPressures;
            Turret = turret;
            _heights = heights;
            CurrentBoomList = new List<BoomType>();
        }

        /// <summary>
        /// The base reports false here and for the other virtual flags below; subclasses override
        /// them to report what is fitted.
        /// </summary>
        public virtual bool ReadAltDipperFitted
        {
            get { return false; }
        }

        protected virtual bool ReadJibAttached
        {
            get { return false; }
        }

        protected virtual EnumHookConfigOption ReadHookConfigOption
        {
            get { return EnumHookConfigOption.C45Twist00; }
        }

        /// <summary>
        /// The base setter discards the value, and the getter returns the fixed default.
        /// </summary>
        protected virtual EnumHookConfigOption SetupHookConfigOption
        {
            get { return EnumHookConfigOption.C45Twist00; }
            set { }
        }

        public virtual double EndArmToSlewCentreCurrent
        {
            get { return _endArmToSlewCentreCurrent; }
        }

        /// <summary>
        /// Write-only; the base ignores the value.
        /// </summary>
        public virtual EnumHookConfigOption HookConfigOption
        {
            set { }
        }

        public bool ArmStopped
        {
            set { TestArmStopped = value; }
        }

        public VerticalPoint EndLastBoomToSlewCentreCurrent { get; private set; } = new VerticalPoint(0, 0);

        /// <summary>
        /// Starts true, so the arm reads as stopped before the first Execute.
        /// </summary>
        private bool TestArmStopped { get; set; } = true;

        /// <summary>
        /// ConfigureBooms must leave at least one boom in the list, and the reach step also needs a
        /// boom3d entry; otherwise the indexing or the dipper lookup fails. ConfigureBooms runs
        /// only while the list is empty, so it is not repeated once booms exist.
        /// </summary>
        public void Execute()
        {
            if (CurrentBoomList.Count <= 0)
            {
                ConfigureBooms();
            }
            ComputeStubPinRotatedForPitch();
            ExecuteBooms(CurrentBoomList);
            CalculateArmCoG();
            FindFarthestCurrentBoom();
            FindHighestCurrentPoint();
            FindHighestCurrentEnd();
            CalculateIncludedBoomAngles();
            DetermineArmStopped();
            DetermineHook();
            DetermineEndOfLastBoom();
        }

        /// <summary>
        /// The returned sequence builds each struct lazily when it is read, so it reflects the boom
        /// state at enumeration time rather than at this call.
        /// </summary>
        public virtual IPlotPoints GetCurrentBoomPlots()
        {
            return new PlotPoints<BoomPlotsStruct>(CurrentBoomList, CreateBoomPlotsStruct);
        }

        public virtual IPlotPoints GetBoomCoGs()
        {
            return new PlotPoints<CoG>(CurrentBoomList, CreateBoomCoG);
        }

        /// <summary>
        ///     The arms X Position at the slew centre
        /// </summary>
        double IPlot.EndArmToSlewCentre
        {
            get { return EndArmToSlewCentreCurrent; }
        }

        EnumHookConfigOption ISetup.HookConfigOption
        {
            get { return SetupHookConfigOption; }
            set { SetupHookConfigOption = value; }
        }

        public virtual bool HasForeBoom
        {
            get { return false; }
        }

        bool ITest.AltDipperFitted
        {
            get { return ReadAltDipperFitted; }
        }

        bool ITest.JibAttached
        {
            get { return ReadJibAttached; }
        }

        EnumHookConfigOption ITest.HookConfigOption
        {
            get { return ReadHookConfigOption; }
        }

        public virtual bool IsQuickHitchAttached { get { return false; } }

        double ITest.get_IncludedAngles(EBooms boom)
        {
            return IncludedAngles(boom);
        }

        double ITest.get_MinIncludedAngles(EBooms boom)
        {
            return MinIncludedAngles(boom);
        }

        double ITest.get_MaxIncludedAngles(EBooms boom)
        {
            return MaxIncludedAngles(boom);
        }

        double ITest.get_CogX(EBooms boom)
        {
            return CogX(boom);
        }

        double ITest.get_CogY(EBooms boom)
        {
            return CogY(boom);
        }

        public CoG ArmCoGToStubPin
        {
            get { return OverallArmCoG; }
        }

        public CoG ArmCoGToCentre
        {
            get { return OverallArmCoG + StubBoomPin; }
        }

        public double Highest { get; private set; }

        public VerticalPoint ArmStartPoint
        {
            get { return StubBoomPin; }
        }

        bool ITest.ArmStopped
        {
            get { return TestArmStopped; }
        }

        public VerticalPoint StubPin
        {
            get { return StubBoomPin; }
        }

        public double HighestCurrentEnd { get; private set; }

        /// <summary>
        /// Compares the dipper's head and tail heights, both taken from the boom3d entry, which
        /// must exist.
        /// </summary>
        public bool IsDipperArmHeadHigherThanTail
        {
            get
            {
                return FindBoom(EBooms.boom3d, CurrentBoomList).Head.Y > FindBoom(EBooms.boom3d, CurrentBoomList).Tail.Y;
            }
        }

        public virtual bool JibHeadHigherThanDipperHead { get { return false; } }

        public VerticalPoint HookToStubPin
        {
            get { return HookPointToStubPin; }
        }

        VerticalPoint ITest.get_ActualStartPoint(EBooms boom)
        {
            return ActualStartPoint(boom);
        }

        VerticalPoint ITest.get_ActualEndPoint(EBooms boom)
        {
            return ActualEndPoint(boom);
        }

        public bool IsLoadBelowForeBoomPin
        {
            // Both values are relative to the stub pin; a boom1 entry is required.
            get { return HookPointToStubPin.Y < FindBoom(EBooms.boom1, CurrentBoomList).EndPin.Y; }
        }

        public bool IsLoadBelowStubOrigin
        {
            get { return HookPointToStubPin.Y < 0; }
        }

        /// <summary>
        /// Walks the list from the last boom backwards and returns the end pin of the first boom
        /// whose Boom lies between EBooms.boom1 and the value 4 inclusive. If none does, the last
        /// boom's end pin is used.
        /// </summary>
        public virtual VerticalPoint EndArmToStubPin
        {
            get
            {
                for (int i = CurrentBoomList.Count - 1; i >= 0; i--)
                {
                    for (EBooms boom = EBooms.boom1; (int) boom <= 4; boom++)
                    {
                        if (boom == CurrentBoomList[i].Boom) return CurrentBoomList[i].EndPin;
                    }
                }
                return CurrentBoomList[CurrentBoomList.Count - 1].EndPin;
            }
        }

        double ITest.EndArmToSlewCentreCurrent { get { return EndArmToSlewCentreCurrent; } }

        public VerticalPoint HookToSlewCentre
        {
            get { return HookPointToSlewCentre; }
        }

        protected BoomPlotsStruct CreateBoomPlotsStruct(BoomType boom)
        {
            BoomPlotsStruct boomPlotsStruct;
            // Points are in slew-centre terms and ordered as a polyline: tail, start pin, bend,
            // boom end, head, then back to the boom end before the end pin. This draws the head as
            // a spur off the boom end.
            boomPlotsStruct.Booms = new List<VerticalPoint>
                                    {
                                        boom.Tail + StubBoomPin,
                                        boom.StartPin + StubBoomPin,
                                        boom.MonoboomBend + StubBoomPin,
                                        boom.BoomEnd + StubBoomPin,
                                        boom.Head + StubBoomPin,
                                        boom.BoomEnd + StubBoomPin,
                                        boom.EndPin + StubBoomPin
                                    };
            // Flags an included angle outside the configured minimum and maximum; an angle exactly
            // at either limit counts as in range.
            boomPlotsStruct.BoomAngleNotInRange = boom.IncludedBoomAngle < boom.MinIncludedAngle ||
                                                  boom.IncludedBoomAngle > boom.MaxIncludedAngle;
            return boomPlotsStruct;
        }

        protected CoG CreateBoomCoG(BoomType boom)
        {
            return boom.CoG + StubBoomPin;
        }

        private void ComputeStubPinRotatedForPitch()
        {
            // The stub pin is taken at its configured X and current height, then rotated by the
            // turret pitch, so every slew-centre value follows that pitch.
            StubBoomPin = new VerticalPoint(ArmConfigurations.StubPinXToOrigin, _heights.GetStubPinHeight()).RotateVertically(Turret.Pitch);
        }

        protected virtual void DetermineHook()
        {
            // The hook is taken at the last boom's end pin in stub-pin terms, then offset to the
            // slew centre.
            HookPointToStubPin = CurrentBoomList[CurrentBoomList.Count - 1].EndPin;
            HookPointToSlewCentre = HookPointToStubPin + StubBoomPin;
        }

        private void DetermineArmStopped()
        {
            // Stopped means the last end pin moved less than 10 in both X and Y since the previous
            // Execute. For example, a move from (1000, 500) to (1008, 495) counts as stopped,
            // while a move to (1012, 500) does not. The first call compares against (0, 0).
            TestArmStopped = Math.Abs(CurrentBoomList[CurrentBoomList.Count - 1].EndPin.X -
                                      _previousEndPin.X) < 10 &&
                             Math.Abs(CurrentBoomList[CurrentBoomList.Count - 1].EndPin.Y -
                                      _previousEndPin.Y) < 10;
            // Copied into a new point so the next call compares against this call's position.
            _previousEndPin = new VerticalPoint(CurrentBoomList[CurrentBoomList.Count - 1].EndPin.X,
                                                CurrentBoomList[CurrentBoomList.Count - 1].EndPin.Y);
        }

        private void CalculateIncludedBoomAngles()
        {
            // The first boom is given 180, so its included angle equals its own boom angle. Each
            // later boom is measured against the boom before it.
            CurrentBoomList[0].PreviousBoomAngle = 180;
            for (int i = 1;
                i <= CurrentBoomList.Count - 1;
                i++)
            {
                CurrentBoomList[i].PreviousBoomAngle = CurrentBoomList[i - 1].BoomAngle;
            }
        }

        private void FindFarthestCurrentBoom()
        {
            _endArmToSlewCentreCurrent = FindFarthestBoom(CurrentBoomList);
        }

        private double FindFarthestBoom(List<BoomType> boomList)
        {
            double returnValue = 0;
            for (int i = 0;
                i <= boomList.Count - 1;
                i++)
            {
                returnValue = Math.Max(returnValue, boomList[i].Farthest);
            }
            BoomType dipper = FindBoom(EBooms.boom3d, boomList);
            // The dipper's knuckle reach is its start X plus 0.67 of its tail length. For example,
            // start X 2000 and tail length 600 give 2402, which wins if no boom reaches farther.
            // The stub pin X is added last to give slew-centre terms.
            return Math.Max(returnValue, dipper.StartPin.X + dipper.TailLength * DipperKnuckleScaling)
                   + StubBoomPin.X;
        }

        private void FindHighestCurrentPoint()
        {
            // Reset on each call. Since each boom's Highest is at least 0, the result before the
            // stub offset is never negative.
            Highest = 0;
            for (int i = 0;
                i <= CurrentBoomList.Count - 1;
                i++)
            {
                if (CurrentBoomList[i].Highest > Highest)
                {
                    Highest = CurrentBoomList[i].Highest;
                }
            }
            Highest = Highest + StubBoomPin.Y;
        }

        private void FindHighestCurrentEnd()
        {
            // Picks the boom with the greatest Farthest. Ties keep the earlier boom, and if no
            // boom exceeds 0 the first boom is used.
            double farthest = 0;
            int boomIndex = 0;
            for (int i = 0;
                i <= CurrentBoomList.Count - 1;
                i++)
            {
                if (CurrentBoomList[i].Farthest > farthest)
                {
                    farthest = CurrentBoomList[i].Farthest;
                    boomIndex = i;
                }
            }
            HighestCurrentEnd = CurrentBoomList[boomIndex].EndPin.Y + StubBoomPin.Y;
        }

        private void DetermineEndOfLastBoom()
        {
            EndLastBoomToSlewCentreCurrent = CurrentBoomList[CurrentBoomList.Count - 1].EndPin + StubBoomPin;
        }

        protected virtual void CalculateArmCoG()
        {
            // Restarted from a zero CoG and built up with CoG addition over every boom, each in
            // stub-pin terms.
            OverallArmCoG = new CoG(0, 0, 0, 0);
            for (int i = 0;
                i <= CurrentBoomList.Count - 1;
                i++)
            {
                OverallArmCoG = OverallArmCoG + CurrentBoomList[i].CoG;
            }
        }

        protected virtual void ExecuteBooms(List<BoomType> booms)
        {
            // The first boom starts at the origin of the boom-relative coordinates, which is the
            // stub pin itself.
            booms[0].StartPin = new VerticalPoint(0, 0);
            booms[0].Execute();

            for (int i = 1; i <= booms.Count - 1; i++)
            {
                // Each boom must execute after its predecessor, because its start pin is the end
                // pin that the predecessor's Execute just produced.
                booms[i].StartPin = booms[i - 1].EndPin;
                booms[i].Execute();
            }
        }

        /// <summary>
        /// Returns the first boom with a matching id, or null if there is none. The callers below
        /// dereference the result, so the requested boom must be present.
        /// </summary>
        protected virtual BoomType FindBoom(EBooms boom, List<BoomType> booms)
        {
            for (int i = 0; i <= booms.Count - 1; i++)
            {
                if (booms[i].Boom == boom) return booms[i];
            }
            return null;
        }

        private double IncludedAngles(EBooms boom)
        {
            return FindBoom(boom, CurrentBoomList).IncludedBoomAngle;
        }

        private double MinIncludedAngles(EBooms boom)
        {
            return FindBoom(boom, CurrentBoomList).MinIncludedAngle;
        }

        private double MaxIncludedAngles(EBooms boom)
        {
            return FindBoom(boom, CurrentBoomList).MaxIncludedAngle;
        }

        private double CogX(EBooms boom)
        {
            return FindBoom(boom, CurrentBoomList).CoG.X;
        }

        private double CogY(EBooms boom)
        {
            return FindBoom(boom, CurrentBoomList).CoG.Y;
        }

        private VerticalPoint ActualStartPoint(EBooms boom)
        {
            return FindBoom(boom, CurrentBoomList).StartPin + StubBoomPin;
        }

        public VerticalPoint ActualEndPoint(EBooms boom)
        {
            return FindBoom(boom, CurrentBoomList).EndPin + StubBoomPin;
        }

        /// <summary>
        /// Subclasses add their booms here; the base adds none.
        /// </summary>
        protected virtual void ConfigureBooms()
        {
        }

        /// <summary>
        /// Enumerates the shared boom list through a converter delegate. The list is held by
        /// reference, so a new enumeration sees booms added later.
        /// </summary>
        protected class PlotPoints<T> : IPlotPoints
        {
            public delegate T CreateBoomPlotsStruct(BoomType boom);

            private readonly List<BoomType> _booms;

            private readonly CreateBoomPlotsStruct _create;

            public PlotPoints(List<BoomType> booms, CreateBoomPlotsStruct create)
            {
                _booms = booms;
                _create = create;
            }

            public IEnumerator GetEnumerator()
            {
                return new RecordIterator(_booms, _create);
            }

            private class RecordIterator : IEnumerator
            {
                private readonly List<BoomType> _booms;
                private readonly CreateBoomPlotsStruct _create;
                private int _idx;

                public RecordIterator(List<BoomType> booms, CreateBoomPlotsStruct create)
                {
                    _booms = booms;
                    _create = create;
                    _idx = -1;
                }

                #region IEnumerator Members

                /// <summary>
                /// Valid only after MoveNext has returned true. Each read calls the converter again
                /// and yields a new value.
                /// </summary>
                public object Current
                {
                    get { return _create(_booms[_idx]); }
                }

                public bool MoveNext()
                {
                    _idx++;
                    return _idx < _booms.Count;
                }

                public void Reset()
                {
                    _idx = -1;
                }

                #endregion
            }
        }
    }
}
