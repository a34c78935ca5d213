Namespace TeldeVio.Protection.MaxCapacity
''' <summary>
''' The machine's dimensions, masses, duties and rated capacities that the capacity checks read.
''' The duties come from IDutiesAndCaps; AutoCapacityMode is the extension option and LiftPointMode
''' the low rail input option.
''' </summary>
Public Interface IMachineProperties
    Inherits IDutiesAndCaps
    ''' <summary>
    ''' Only Make and Model are strings; every other member declared here is a number, a flag or a
    ''' SharedSystemTypes option, and none can be set through this interface.
    ''' </summary>
    ReadOnly Property Make() As String
    ReadOnly Property Model() As String
    ReadOnly Property RailGauge() As SharedSystemTypes.EnumGauges
    ReadOnly Property StabiliserOption() As SharedSystemTypes.EStabiliserOption
    ReadOnly Property AutoCapacityMode() As SharedSystemTypes.EExtensionOpt
    ReadOnly Property LiftPointMode() As Boolean
    ReadOnly Property AlwaysLockedOnRoad() As Boolean
    ReadOnly Property LimitOptions() As SharedSystemTypes.EnumLimitOptions
    ''' <summary>
    ''' From here to ArmNoseClearance, apart from HookConfigOption, the members repeat names of
    ''' IArmConfigurations without inheriting it; Visual Basic needs an Implements clause for each
    ''' interface member, and one class member can name both.
    ''' </summary>
    ReadOnly Property ConsolidatedDipperBoomCoGy() As Double
    ReadOnly Property AltDipJibLength() As Double
    ReadOnly Property AltDipJibTailLength() As Double
    ''' <summary>
    ''' Written with a lower-case c; Visual Basic ignores case, so it still matches
    ''' IArmConfigurations.ConsolidatedAltDipJibMass by name.
    ''' </summary>
    ReadOnly Property consolidatedAltDipJibMass() As Double
    ReadOnly Property ConsolidatedAltDipperJibCoGx() As Double
    ReadOnly Property ConsolidatedAltDipperJibCoGy() As Double
    ReadOnly Property AltDipJibMaxAngleRelativeToStubFore() As Double
    ReadOnly Property AltDipJibMass() As Double
    ReadOnly Property AltDipJibCoGx() As Double
    ReadOnly Property AltDipJibCoGy() As Double
    ReadOnly Property AltDipJibRamMass() As Double
    ReadOnly Property AltDipJibRamCoGx() As Double
    ReadOnly Property AltDipJibRamCoGy() As Double
    ReadOnly Property AltDipJibMinAngleRelativeToStubFore() As Double
    ReadOnly Property AltDipJibOffsetStepY() As Double
    ReadOnly Property DipperBoomMaxAngleRelativeToStubFore() As Double
    ReadOnly Property DipperTailLength() As Double
    ReadOnly Property ConsolidatedDipperBoomMass() As Double
    ReadOnly Property ConsolidatedDipperBoomCoGx() As Double
    ReadOnly Property DipperBoomMinAngleRelativeToStubFore() As Double
    ReadOnly Property ConsolidatedForeCoGy() As Double
    ReadOnly Property DipperLength() As Double
    ReadOnly Property DipperOffsetStepY() As Double
    ReadOnly Property ForeBoomMaxAngleRelativeToStub() As Double
    ReadOnly Property ForeTailLength() As Double
    ReadOnly Property ConsolidatedForeBoomMass() As Double
    ReadOnly Property ConsolidatedForeCoGx() As Double
    ReadOnly Property ForeBoomMinAngleRelativeToStub() As Double
    ReadOnly Property ConsolidatedStubBoomCoGy() As Double
    ReadOnly Property ForeLength() As Double
    ''' <summary>
    ''' HookConfigOption has no counterpart in IArmConfigurations, IHeightDataAccess or
    ''' ICoGsDataAccess.
    ''' </summary>
    ReadOnly Property HookConfigOption() As SharedSystemTypes.EnumHookConfigOption
    ReadOnly Property LiftPointAltDipperAlp2X() As Double
    ReadOnly Property LiftPointAltDipperAlp2Y() As Double
    ReadOnly Property LiftPointAltDipperAlpX() As Double
    ReadOnly Property LiftPointAltDipperAlpY() As Double
    ReadOnly Property LiftPointDipperAlp2X() As Double
    ReadOnly Property LiftPointDipperAlp2Y() As Double
    ReadOnly Property LiftPointDipperAlpX() As Double
    ReadOnly Property LiftPointDipperAlpY() As Double
    ReadOnly Property ArmNoseClearance() As Double
    ''' <summary>
    ''' StubPinZToOrigin through VerticalWorkerHeight likewise appear only in this interface; the X
    ''' stub pin figure and the Y heights come later, in the IArmConfigurations and
    ''' IHeightDataAccess groups.
    ''' </summary>
    ReadOnly Property StubPinZToOrigin() As Double
    ReadOnly Property SpecialBoomDeployment() As SharedSystemTypes.EBoomDeployment
    ReadOnly Property ZBoomLengthFirstSection() As Double
    ReadOnly Property ZBoomLengthCentralSpan() As Double
    ReadOnly Property ZBoomOffsetLeft() As Double
    ReadOnly Property ZBoomOffsetRight() As Double
    ReadOnly Property OffsetBoomLength() As Double
    ReadOnly Property VerticalMEWPLinkageLength() As Double
    ReadOnly Property HorizontalMEWPBasketLength() As Double
    ReadOnly Property HorizontalMEWPBasketWidth() As Double
    ReadOnly Property HorizontalMEWPBasketRadius() As Double
    ReadOnly Property VerticalWorkerHeight() As Double
    ''' <summary>
    ''' The quick hitch, stub angle and length, mono boom bend and stub mass figures return to the
    ''' IArmConfigurations set.
    ''' </summary>
    ReadOnly Property QuickHitchLength() As Double
    ReadOnly Property QuickHitchMass() As Double
    ReadOnly Property QuickHitchCoGx() As Double
    ReadOnly Property QuickHitchCoGy() As Double
    ReadOnly Property StubBoomMinAngleRelativeToBase() As Double
    ReadOnly Property StubBoomMaxAngleRelativeToBase() As Double
    ReadOnly Property StubLength() As Double
    ReadOnly Property MonoBoomBendY() As Double
    ReadOnly Property MonoBoomBendX() As Double
    ReadOnly Property ConsolidatedStubBoomMass() As Double
    ReadOnly Property ConsolidatedStubBoomCoGx() As Double
    ''' <summary>
    ''' These six are the members of IHeightDataAccess, declared again here in a different order.
    ''' </summary>
    ReadOnly Property RoadBaseCoGy() As Double
    ReadOnly Property StabiliserRoadStubPinYToOrigin() As Double
    ReadOnly Property RoadStubPinYToOrigin() As Double
    ReadOnly Property RailStubPinYToOrigin() As Double
    ReadOnly Property RailBaseCoGy() As Double
    ReadOnly Property LowRailStubPinToOrigin() As Double
    ''' <summary>
    ''' StubPinXToOrigin is the last IArmConfigurations member repeated here; HasForeBoom and
    ''' SpecialSensorOpt are not repeated.
    ''' </summary>
    ReadOnly Property StubPinXToOrigin() As Double
    ''' <summary>
    ''' These seven are the own members of ICoGsDataAccess, again with a lower-case
    ''' consolidatedExcavatorBodyMass; with the height group above, every member an ICoGsDataAccess
    ''' carries is also declared here.
    ''' </summary>
    ReadOnly Property consolidatedExcavatorBodyMass() As Double
    ReadOnly Property ConsolidatedExcavatorCoGx() As Double
    ReadOnly Property ConsolidatedExcavatorCoGy() As Double
    ReadOnly Property CounterWeightMass() As Double
    ReadOnly Property CounterWeightCoGy() As Double
    ReadOnly Property RoadBaseCoGx() As Double
    ReadOnly Property ExcavatorBaseMass() As Double
End Interface
End Namespace
