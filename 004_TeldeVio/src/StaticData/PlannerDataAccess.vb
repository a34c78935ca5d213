' Exposes one PlannerData record through six interfaces, so each consumer can be handed only the
' slice it needs while all of them read the same object. Almost every member is a getter that
' reads _plannerData on each call, so nothing is cached and a later change to the shared
' PlannerData shows on the next read. A few getters derive values: HasForeBoom and the mono boom
' bend pair depend on ForeLength, lift ram pins are built from X/Y pairs, two values go through
' CInt, and the MEWP values are fixed at zero. Construct with a PlannerData before reading
' anything.
Imports Interfaces.DataFiles
Imports StaticDataInterfaces
Imports Support
Imports Support.SharedSystemTypes

Imports System.Math

Namespace StaticData
''' <summary>
''' One object serves all six interfaces, so a member listed under two of them, like
''' DutyPercentInHydraulicLimit, returns the same value through either view. A few public members
''' carry no Implements clause: ForeBoomCoGx, SpecialBoomDeployment and RetractedJibMax. They can
''' only be reached through a PlannerDataAccess reference, not through any of the interfaces.
''' </summary>
Public Class PlannerDataAccess
    Implements IPlannerDataAccess
    Implements IDutiesAndCaps
    Implements ICounterWeightDataAccess
    Implements ILiftRamDataAccess
    Implements ITurretDataAccess
    Implements IHookConfig

    ''' <summary>
    ''' Assigned once, in the constructor. ReadOnly fixes the reference but not the contents, so the
    ''' HookConfigOption and CantGradSensorMount setters still change the object that every other
    ''' holder of this PlannerData sees.
    ''' </summary>
    Private ReadOnly _plannerData As PlannerData


    ''' <summary>
    ''' Keeps the instance it is given, not a copy of its values. There is no check for Nothing. A
    ''' Nothing argument is accepted here and only fails, with a NullReferenceException, at the
    ''' first property that reads through _plannerData. IsRailCapable and the five constant MEWP
    ''' getters never touch it.
    ''' </summary>
    Sub New(plannerData As PlannerData)
        _plannerData = plannerData
    End Sub

    ''' <summary>
    ''' Held by this wrapper rather than by PlannerData, and False for every new instance. Two
    ''' wrappers over the same PlannerData can therefore hold different values, and the value is
    ''' lost when the wrapper is discarded.
    ''' </summary>
    Private _railCapable As Boolean = False


    ''' <summary>
    ''' A plain read/write of _railCapable, with no validation and no side effects. No other member
    ''' of this class reads _railCapable, so setting it changes nothing else returned here. In
    ''' particular, the rail-related getters below still return their stored values whatever this
    ''' holds.
    ''' </summary>
    Public Property IsRailCapable As Boolean Implements IPlannerDataAccess.IsRailCapable
        Get
            Return _railCapable
        End Get
        Set(value As Boolean)
            _railCapable = value
        End Set
    End Property

    ''' <summary>
    ''' Make, Model and SerialNumber are returned exactly as PlannerData holds them. They are not
    ''' trimmed and get no default for empty or missing values.
    ''' </summary>
    Public ReadOnly Property Make As String Implements IPlannerDataAccess.Make
        Get
            Return _plannerData.Make
        End Get
    End Property

    Public ReadOnly Property Model As String Implements IPlannerDataAccess.Model
        Get
            Return _plannerData.Model
        End Get
    End Property

    Public ReadOnly Property SerialNumber As String Implements IPlannerDataAccess.SerialNumber
        Get
            Return _plannerData.SerialNumber
        End Get
    End Property

    ''' <summary>
    ''' RailGauge, like the other enum-typed getters, passes the stored value through with no range
    ''' check. An integer that matches no named member of the enum reaches the caller unchanged.
    ''' </summary>
    Public ReadOnly Property RailGauge As EnumGauges Implements IPlannerDataAccess.RailGauge
        Get
            Return _plannerData.RailGauge
        End Get
    End Property

    ''' <summary>
    ''' StabiliserOption and ExtensionOpt are not used by any other getter in this class. Values
    ''' such as the stabiliser stub pin offset are returned whatever option is set.
    ''' </summary>
    Public ReadOnly Property StabiliserOption As EStabiliserOption Implements IPlannerDataAccess.StabiliserOption
        Get
            Return _plannerData.StabiliserOption
        End Get
    End Property

    Public ReadOnly Property ExtensionOpt As EExtensionOpt Implements IPlannerDataAccess.ExtensionOpt
        Get
            Return _plannerData.ExtensionOpt
        End Get
    End Property

    ''' <summary>
    ''' LowRailInputOption and AlwaysLockedOnRoad are returned directly. This class never combines
    ''' them with IsRailCapable or with each other.
    ''' </summary>
    Public ReadOnly Property LowRailInputOption As Boolean Implements IPlannerDataAccess.LowRailInputOption
        Get
            Return _plannerData.LowRailInputOption
        End Get
    End Property

    Public ReadOnly Property AlwaysLockedOnRoad As Boolean Implements IPlannerDataAccess.AlwaysLockedOnRoad
        Get
            Return _plannerData.AlwaysLockedOnRoad
        End Get
    End Property

    ''' <summary>
    ''' TurretTailx is served through IPlannerDataAccess. The other turret dimensions, such as
    ''' TurretHeadx, TurretTailz and TurretTailMax, come through ITurretDataAccess. A consumer
    ''' holding only ITurretDataAccess therefore cannot read this value.
    ''' </summary>
    Public ReadOnly Property TurretTailx As Double Implements IPlannerDataAccess.TurretTailx
        Get
            Return _plannerData.TurretTailx
        End Get
    End Property

    Public ReadOnly Property LimitOptions As EnumLimitOptions Implements IPlannerDataAccess.LimitOptions
        Get
            Return _plannerData.LimitOptions
        End Get
    End Property

    ''' <summary>
    ''' AutoAxleLockUnlockWithSlewOption and AutoLockSlewAngle are exposed independently. The angle
    ''' is returned even when the option is False; no pairing is done here.
    ''' </summary>
    Public ReadOnly Property AutoAxleLockUnlockWithSlewOption As Boolean Implements IPlannerDataAccess.AutoAxleLockUnlockWithSlewOption
        Get
            Return _plannerData.AutoAxleLockUnlockWithSlewOption
        End Get
    End Property

    ''' <summary>
    ''' Typed as Integer, so this layer only carries whole-number values for this setting.
    ''' </summary>
    Public ReadOnly Property AutoLockSlewAngle As Integer Implements IPlannerDataAccess.AutoLockSlewAngle
        Get
            Return _plannerData.AutoLockSlewAngle
        End Get
    End Property

    ''' <summary>
    ''' Derived rather than stored: any non-zero ForeLength counts as a fore boom. For example,
    ''' ForeLength 0 gives False and 3.2 gives True. MonoBoomBendX and MonoBoomBendY use ForeLength
    ''' &gt; 0 instead. The two tests agree for zero and for positive lengths, so change them
    ''' together.
    ''' </summary>
    Public ReadOnly Property HasForeBoom As Boolean Implements IPlannerDataAccess.HasForeBoom
        Get
            Return _plannerData.ForeLength <> 0
        End Get
    End Property

    ''' <summary>
    ''' Pairs with DipperBoomMass and DipperBoomCoGx further down. It is read from PlannerData the
    ''' same way, and its place in the file has no effect on behaviour.
    ''' </summary>
    Public ReadOnly Property DipperBoomCoGy As Double Implements IPlannerDataAccess.DipperBoomCoGy
        Get
            Return _plannerData.DipperBoomCoGy
        End Get
    End Property

#Region "Boom/ Ram Static Data"

    ''' <summary>
    ''' Masses and CoGx/CoGy values in this region and the regions below get no unit conversion or
    ''' sign change. Callers receive whatever units and sign convention PlannerData was loaded with.
    ''' </summary>
    Public ReadOnly Property BucketRamMass As Double Implements IPlannerDataAccess.BucketRamMass
        Get
            Return (_plannerData.BucketRamMass)
        End Get
    End Property

    Public ReadOnly Property BucketRamCoGx As Double Implements IPlannerDataAccess.BucketRamCoGx
        Get
            Return _plannerData.BucketRamCoGx
        End Get
    End Property

    Public ReadOnly Property BucketRamCoGy As Double Implements IPlannerDataAccess.BucketRamCoGy
        Get
            Return _plannerData.BucketRamCoGy
        End Get
    End Property
#End Region

#Region "Boom/ Ram Static Data Alternate Configurations"

#Region "Alternate Dipper Jib"

#Region "Alternate Dipper Boom Jib"
    ''' <summary>
    ''' The AltDipJib values form a second set next to the standard dipper values: length, tail
    ''' length, angle limits, mass, CoG, ram data, arm nose clearance and lift points. Both sets are
    ''' always exposed, whatever the data says, and this class never chooses between them.
    ''' </summary>
    Public ReadOnly Property AltDipJibLength As Double Implements IPlannerDataAccess.AltDipJibLength
        Get
            Return _plannerData.AltDipJibLength
        End Get
    End Property

    Public ReadOnly Property AltDipJibTailLength As Double Implements IPlannerDataAccess.AltDipJibTailLength
        Get
            Return _plannerData.AltDipJibTailLength
        End Get
    End Property

    ''' <summary>
    ''' The max angle and AltDipJibMinAngleRelativeToStubFore are separate reads. Nothing here
    ''' checks that the min is below the max.
    ''' </summary>
    Public ReadOnly Property AltDipJibMaxAngleRelativeToStubFore As Double Implements IPlannerDataAccess.AltDipJibMaxAngleRelativeToStubFore
        Get
            Return _plannerData.AltDipJibMaxAngleRelativeToStubFore
        End Get
    End Property

    Public ReadOnly Property AltDipJibMass As Double Implements IPlannerDataAccess.AltDipJibMass
        Get
            Return _plannerData.AltDipJibMass
        End Get
    End Property

    Public ReadOnly Property AltDipJibCoGx As Double Implements IPlannerDataAccess.AltDipJibCoGx
        Get
            Return _plannerData.AltDipJibCoGx
        End Get
    End Property

    Public ReadOnly Property AltDipJibCoGy As Double Implements IPlannerDataAccess.AltDipJibCoGy
        Get
            Return _plannerData.AltDipJibCoGy
        End Get
    End Property
#End Region

#Region "Alternate Dipper Jib Ram"

    ''' <summary>
    ''' The ram's mass and CoG are kept apart from the jib's own mass and CoG above. No combined
    ''' total or moment is formed in this class.
    ''' </summary>
    Public ReadOnly Property AltDipJibRamMass As Double Implements IPlannerDataAccess.AltDipJibRamMass
        Get
            Return _plannerData.AltDipJibRamMass
        End Get
    End Property

    Public ReadOnly Property AltDipJibRamCoGx As Double Implements IPlannerDataAccess.AltDipJibRamCoGx
        Get
            Return _plannerData.AltDipJibRamCoGx
        End Get
    End Property

    Public ReadOnly Property AltDipJibRamCoGy As Double Implements IPlannerDataAccess.AltDipJibRamCoGy
        Get
            Return _plannerData.AltDipJibRamCoGy
        End Get
    End Property
#End Region
#End Region

    ''' <summary>
    ''' Sits outside the Alternate Dipper Jib region but belongs to the same AltDipJib set. #Region
    ''' markers only group code in the editor and do not change compilation.
    ''' </summary>
    Public ReadOnly Property AltDipJibMinAngleRelativeToStubFore As Double Implements IPlannerDataAccess.AltDipJibMinAngleRelativeToStubFore
        Get
            Return _plannerData.AltDipJibMinAngleRelativeToStubFore
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored. A zero step is passed through like any other value, with no substitute.
    ''' </summary>
    Public ReadOnly Property AltDipJibOffsetStepY As Double Implements IPlannerDataAccess.AltDipJibOffsetStepY
        Get
            Return _plannerData.AltDipJibOffsetStepY
        End Get
    End Property

#End Region

    ''' <summary>
    ''' DipperBoomMaxAngleRelativeToStubFore and DipperBoomMinAngleRelativeToStubFore are separate
    ''' reads, with no ordering check between them.
    ''' </summary>
    Public ReadOnly Property DipperBoomMaxAngleRelativeToStubFore As Double Implements IPlannerDataAccess.DipperBoomMaxAngleRelativeToStubFore
        Get
            Return _plannerData.DipperBoomMaxAngleRelativeToStubFore

        End Get

    End Property

    ''' <summary>
    ''' DipperTailLength and DipperLength are independent values. Neither is computed from the
    ''' other.
    ''' </summary>
    Public ReadOnly Property DipperTailLength As Double Implements IPlannerDataAccess.DipperTailLength
        Get
            Return _plannerData.DipperTailLength
        End Get
    End Property

    ''' <summary>
    ''' Together with DipperBoomCoGx and DipperBoomCoGy, this describes the dipper boom. Each of the
    ''' three is fetched separately on each call.
    ''' </summary>
    Public ReadOnly Property DipperBoomMass As Double Implements IPlannerDataAccess.DipperBoomMass
        Get
            Return _plannerData.DipperBoomMass
        End Get
    End Property


    Public ReadOnly Property DipperBoomCoGx As Double Implements IPlannerDataAccess.DipperBoomCoGx
        Get
            Return _plannerData.DipperBoomCoGx
        End Get
    End Property


    Public ReadOnly Property DipperBoomMinAngleRelativeToStubFore As Double Implements IPlannerDataAccess.DipperBoomMinAngleRelativeToStubFore
        Get
            Return _plannerData.DipperBoomMinAngleRelativeToStubFore
        End Get
    End Property

    ''' <summary>
    ''' Returned raw. No presence flag is derived from it, unlike ForeLength, which drives
    ''' HasForeBoom.
    ''' </summary>
    Public ReadOnly Property DipperLength As Double Implements IPlannerDataAccess.DipperLength
        Get
            Return _plannerData.DipperLength
        End Get
    End Property

    Public ReadOnly Property DipperOffsetStepY As Double Implements IPlannerDataAccess.DipperOffsetStepY
        Get
            Return _plannerData.DipperOffsetStepY
        End Get
    End Property

    ''' <summary>
    ''' ForeBoomMaxAngleRelativeToStub and ForeBoomMinAngleRelativeToStub are returned even when
    ''' HasForeBoom is False. This class never hides fore boom data on machines without one.
    ''' </summary>
    Public ReadOnly Property ForeBoomMaxAngleRelativeToStub As Double Implements IPlannerDataAccess.ForeBoomMaxAngleRelativeToStub
        Get
            Return _plannerData.ForeBoomMaxAngleRelativeToStub
        End Get
    End Property

    Public ReadOnly Property ForeTailLength As Double Implements IPlannerDataAccess.ForeTailLength
        Get
            Return _plannerData.ForeTailLength
        End Get
    End Property

    Public ReadOnly Property ForeBoomMass As Double Implements IPlannerDataAccess.ForeBoomMass
        Get
            Return _plannerData.ForeBoomMass
        End Get
    End Property

    ''' <summary>
    ''' Has no Implements clause, unlike ForeBoomCoGy below. IPlannerDataAccess consumers cannot
    ''' reach it; only code holding a PlannerDataAccess reference can.
    ''' </summary>
    Public ReadOnly Property ForeBoomCoGx As Double
        Get
            Return _plannerData.ForeBoomCoGx
        End Get
    End Property

    Public ReadOnly Property ForeBoomCoGy As Double Implements IPlannerDataAccess.ForeBoomCoGy
        Get
            Return _plannerData.ForeBoomCoGy
        End Get
    End Property

    Public ReadOnly Property ForeBoomMinAngleRelativeToStub As Double Implements IPlannerDataAccess.ForeBoomMinAngleRelativeToStub
        Get
            Return _plannerData.ForeBoomMinAngleRelativeToStub
        End Get
    End Property

    ''' <summary>
    ''' The stored ForeLength, including zero. HasForeBoom, MonoBoomBendX and MonoBoomBendY
    ''' interpret this value, but this getter passes it through untouched.
    ''' </summary>
    Public ReadOnly Property ForeLength As Double Implements IPlannerDataAccess.ForeLength
        Get
            Return _plannerData.ForeLength
        End Get
    End Property

    ''' <summary>
    ''' One of the two setters that write through to the shared PlannerData rather than into this
    ''' wrapper. The new option is visible to every holder of that PlannerData, not just this
    ''' instance, and the enum value is not validated before it is stored.
    ''' </summary>
    Public Property HookConfigOption As EnumHookConfigOption Implements IHookConfig.HookConfigOption
        Get
            Return _plannerData.HookConfigOption
        End Get
        Set(Value As EnumHookConfigOption)
            _plannerData.HookConfigOption = Value
        End Set
    End Property

    ''' <summary>
    ''' Lift points come as four X/Y pairs: Alp and Alp2, for both the AltDipper and the standard
    ''' dipper. Each coordinate is its own Double read. Unlike the lift ram pins, the pairs are not
    ''' wrapped in a VerticalCoordinate, so callers must keep each X with its matching Y.
    ''' </summary>
    Public ReadOnly Property LiftPointAltDipperAlp2X As Double Implements IPlannerDataAccess.LiftPointAltDipperAlp2X
        Get
            Return _plannerData.LiftPointAltDipperAlp2X
        End Get
    End Property

    Public ReadOnly Property LiftPointAltDipperAlp2Y As Double Implements IPlannerDataAccess.LiftPointAltDipperAlp2Y
        Get
            Return _plannerData.LiftPointAltDipperAlp2Y
        End Get
    End Property
    Public ReadOnly Property LiftPointAltDipperAlpX As Double Implements IPlannerDataAccess.LiftPointAltDipperAlpX
        Get
            Return _plannerData.LiftPointAltDipperAlpX
        End Get
    End Property

    Public ReadOnly Property LiftPointAltDipperAlpY As Double Implements IPlannerDataAccess.LiftPointAltDipperAlpY
        Get
            Return _plannerData.LiftPointAltDipperAlpY
        End Get
    End Property

    ''' <summary>
    ''' The standard dipper Alp2 pair. It mirrors the AltDipper pairs above, and neither set falls
    ''' back to the other.
    ''' </summary>
    Public ReadOnly Property LiftPointDipperAlp2X As Double Implements IPlannerDataAccess.LiftPointDipperAlp2X
        Get
            Return _plannerData.LiftPointDipperAlp2X
        End Get
    End Property

    Public ReadOnly Property LiftPointDipperAlp2Y As Double Implements IPlannerDataAccess.LiftPointDipperAlp2Y
        Get
            Return _plannerData.LiftPointDipperAlp2Y
        End Get
    End Property
    Public ReadOnly Property LiftPointDipperAlpX As Double Implements IPlannerDataAccess.LiftPointDipperAlpX
        Get
            Return _plannerData.LiftPointDipperAlpX
        End Get
    End Property

    Public ReadOnly Property LiftPointDipperAlpY As Double Implements IPlannerDataAccess.LiftPointDipperAlpY
        Get
            Return _plannerData.LiftPointDipperAlpY
        End Get
    End Property

    ''' <summary>
    ''' ArmNoseClearance and AltDipJibArmNoseClearance are separate stored values; neither is
    ''' derived from the other.
    ''' </summary>
    Public ReadOnly Property ArmNoseClearance As Double Implements IPlannerDataAccess.ArmNoseClearance
        Get
            Return _plannerData.ArmNoseClearance
        End Get
    End Property

    Public ReadOnly Property AltDipJibArmNoseClearance As Double Implements IPlannerDataAccess.AltDipJibArmNoseClearance
        Get
            Return _plannerData.AltDipJibArmNoseClearance
        End Get
    End Property

    ''' <summary>
    ''' StubPinZToOrigin sits alongside StubPinXToOrigin and the several Y offsets in the Roadbase
    ''' region. Each axis is read on its own.
    ''' </summary>
    Public ReadOnly Property StubPinZToOrigin As Double Implements IPlannerDataAccess.StubPinZToOrigin
        Get
            Return _plannerData.StubPinZToOrigin
        End Get
    End Property

    ''' <summary>
    ''' Has no Implements clause, so it is reachable only through a PlannerDataAccess reference. It
    ''' does not gate any of the ZBoom or OffsetBoom values below.
    ''' </summary>
    Public ReadOnly Property SpecialBoomDeployment As EBoomDeployment
        Get
            Return _plannerData.SpecialBoomDeployment

        End Get
    End Property

    ''' <summary>
    ''' The ZBoom lengths and offsets are returned whatever SpecialBoomDeployment holds. This
    ''' differs from the mono boom bend getters, which zero their values under a condition.
    ''' </summary>
    Public ReadOnly Property ZBoomLengthFirstSection As Double Implements IPlannerDataAccess.ZBoomLengthFirstSection
        Get
            Return _plannerData.ZBoomLengthFirstSection
        End Get
    End Property

    Public ReadOnly Property ZBoomLengthCentralSpan As Double Implements IPlannerDataAccess.ZBoomLengthCentralSpan
        Get
            Return _plannerData.ZBoomLengthCentralSpan
        End Get
    End Property

    Public ReadOnly Property ZBoomOffsetLeft As Double Implements IPlannerDataAccess.ZBoomOffsetLeft
        Get
            Return _plannerData.ZBoomOffsetLeft
        End Get
    End Property

    Public ReadOnly Property ZBoomOffsetRight As Double Implements IPlannerDataAccess.ZBoomOffsetRight
        Get
            Return _plannerData.ZBoomOffsetRight
        End Get
    End Property

    ''' <summary>
    ''' OffsetBoomLength and OffsetBoom are both passed through unchanged. The length is returned
    ''' even if the OffsetBoom option says no offset boom is fitted.
    ''' </summary>
    Public ReadOnly Property OffsetBoomLength As Double Implements IPlannerDataAccess.OffsetBoomLength
        Get
            Return _plannerData.OffsetBoomLength

        End Get
    End Property

    Public ReadOnly Property OffsetBoom As EOffsetBoom Implements IPlannerDataAccess.OffsetBoom
        Get
            Return _plannerData.OffsetBoom
        End Get
    End Property

    ''' <summary>
    ''' This and the four MEWP getters after it return the constant 0 and never consult PlannerData.
    ''' Every machine reports 0 for all five through this class, and they are the only getters here
    ''' that cannot throw when _plannerData is Nothing.
    ''' </summary>
    Public ReadOnly Property VerticalMEWPLinkageLength As Double Implements IPlannerDataAccess.VerticalMEWPLinkageLength
        Get
            Return 0
        End Get
    End Property

    Public ReadOnly Property HorizontalMEWPBasketLength As Double Implements IPlannerDataAccess.HorizontalMEWPBasketLength
        Get
            Return 0
        End Get
    End Property

    Public ReadOnly Property HorizontalMEWPBasketWidth As Double Implements IPlannerDataAccess.HorizontalMEWPBasketWidth
        Get
            Return 0
        End Get
    End Property

    Public ReadOnly Property HorizontalMEWPBasketRadius As Double Implements IPlannerDataAccess.HorizontalMEWPBasketRadius
        Get
            Return 0
        End Get
    End Property

    Public ReadOnly Property VerticalWorkerHeight As Double Implements IPlannerDataAccess.VerticalWorkerHeight
        Get
            Return 0
        End Get
    End Property

#Region "Quick Hitch Data"
    ''' <summary>
    ''' The quick hitch length, mass and CoG are returned as stored. Nothing is zeroed when the mass
    ''' is zero, so callers see whatever the data holds.
    ''' </summary>
    Public ReadOnly Property QuickHitchLength As Double Implements IPlannerDataAccess.QuickHitchLength
        Get
            Return _plannerData.QuickHitchLength
        End Get
    End Property

    Public ReadOnly Property QuickHitchMass As Double Implements IPlannerDataAccess.QuickHitchMass
        Get
            Return _plannerData.QuickHitchMass
        End Get
    End Property

    Public ReadOnly Property QuickHitchCoGx As Double Implements IPlannerDataAccess.QuickHitchCoGx
        Get
            Return _plannerData.QuickHitchCoGx
        End Get
    End Property

    Public ReadOnly Property QuickHitchCoGy As Double Implements IPlannerDataAccess.QuickHitchCoGy
        Get
            Return _plannerData.QuickHitchCoGy
        End Get
    End Property


#End Region

    ''' <summary>
    ''' Passed through with no effect on other getters in this class.
    ''' </summary>
    Public ReadOnly Property SpecialSensorOpt As ESpecialSensorOpt Implements IPlannerDataAccess.SpecialSensorOpt
        Get
            Return _plannerData.SpecialSensorOpt
        End Get
    End Property

    ''' <summary>
    ''' StubBoomMinAngleRelativeToBase and StubBoomMaxAngleRelativeToBase are read independently,
    ''' with no ordering check between them.
    ''' </summary>
    Public ReadOnly Property StubBoomMinAngleRelativeToBase As Double Implements IPlannerDataAccess.StubBoomMinAngleRelativeToBase
        Get
            Return _plannerData.StubBoomMinAngleRelativeToBase
        End Get
    End Property

    Public ReadOnly Property StubBoomMaxAngleRelativeToBase As Double Implements IPlannerDataAccess.StubBoomMaxAngleRelativeToBase
        Get
            Return _plannerData.StubBoomMaxAngleRelativeToBase
        End Get
    End Property

    ''' <summary>
    ''' StubLength is returned raw and is not combined with ForeLength or DipperLength anywhere in
    ''' this class.
    ''' </summary>
    Public ReadOnly Property StubLength As Double Implements IPlannerDataAccess.StubLength
        Get
            Return _plannerData.StubLength
        End Get
    End Property

    ''' <summary>
    ''' Forced to 0 whenever ForeLength &gt; 0. Example: ForeLength 1.8 with a stored MonoBoomBendY
    ''' of 0.4 returns 0, while ForeLength 0 returns the stored 0.4. The stored value is only
    ''' ignored, not erased, so it comes back if ForeLength becomes 0.
    ''' </summary>
    Public ReadOnly Property MonoBoomBendY As Double Implements IPlannerDataAccess.MonoBoomBendY
        Get
            If _plannerData.ForeLength > 0 Then
                Return 0
            Else
                Return _plannerData.MonoBoomBendY
            End If
        End Get
    End Property

    ''' <summary>
    ''' Uses the same ForeLength &gt; 0 test as MonoBoomBendY. X and Y are therefore always both
    ''' zeroed or both taken from PlannerData, and keeping them consistent means changing the test
    ''' in both getters.
    ''' </summary>
    Public ReadOnly Property MonoBoomBendX As Double Implements IPlannerDataAccess.MonoBoomBendX
        Get
            If _plannerData.ForeLength > 0 Then
                Return 0
            Else
                Return _plannerData.MonoBoomBendX
            End If
        End Get
    End Property

    ''' <summary>
    ''' StubBoomMass, StubBoomCoGx and StubBoomCoGy are stored per machine and returned unchanged.
    ''' </summary>
    Public ReadOnly Property StubBoomMass As Double Implements IPlannerDataAccess.StubBoomMass
        Get
            Return _plannerData.StubBoomMass
        End Get
    End Property

    Public ReadOnly Property StubBoomCoGx As Double Implements IPlannerDataAccess.StubBoomCoGx
        Get
            Return _plannerData.StubBoomCoGx
        End Get
    End Property

    Public ReadOnly Property StubBoomCoGy As Double Implements IPlannerDataAccess.StubBoomCoGy
        Get
            Return _plannerData.StubBoomCoGy
        End Get
    End Property

    ''' <summary>
    ''' The fore boom ram mass and CoG are returned even when HasForeBoom is False. A zero-length
    ''' fore boom can still report non-zero ram data.
    ''' </summary>
    Public ReadOnly Property ForeBoomRamMass As Double Implements IPlannerDataAccess.ForeBoomRamMass
        Get
            Return _plannerData.ForeBoomRamMass
        End Get
    End Property

    Public ReadOnly Property ForeRamCoGx As Double Implements IPlannerDataAccess.ForeRamCoGx
        Get
            Return _plannerData.ForeRamCoGx
        End Get
    End Property

    Public ReadOnly Property ForeRamCoGy As Double Implements IPlannerDataAccess.ForeRamCoGy
        Get
            Return _plannerData.ForeRamCoGy
        End Get
    End Property

#Region "Dipper Boom Ram"
    ''' <summary>
    ''' DipperBoomRamMass, DipperRamCoGx and DipperRamCoGy are kept separate from the dipper boom's
    ''' own mass and CoG; no total is formed here.
    ''' </summary>
    Public ReadOnly Property DipperBoomRamMass As Double Implements IPlannerDataAccess.DipperBoomRamMass
        Get
            Return _plannerData.DipperBoomRamMass
        End Get
    End Property

    Public ReadOnly Property DipperRamCoGx As Double Implements IPlannerDataAccess.DipperRamCoGx
        Get
            Return _plannerData.DipperRamCoGx
        End Get
    End Property

    Public ReadOnly Property DipperRamCoGy As Double Implements IPlannerDataAccess.DipperRamCoGy
        Get
            Return _plannerData.DipperRamCoGy
        End Get
    End Property
#End Region

#Region "Roadbase Data"
    ''' <summary>
    ''' RoadBaseCoGy comes through IPlannerDataAccess, while RoadBaseCoGx comes through
    ''' ICounterWeightDataAccess. A consumer needs both interfaces to read both coordinates.
    ''' </summary>
    Public ReadOnly Property RoadBaseCoGy As Double Implements IPlannerDataAccess.RoadBaseCoGy
        Get
            Return _plannerData.RoadBaseCoGy
        End Get
    End Property

    ''' <summary>
    ''' Four stub pin offsets are exposed side by side: stabiliser road, road, rail and low rail.
    ''' This class returns all of them and never picks one using StabiliserOption, RailGauge,
    ''' LowRailInputOption or IsRailCapable.
    ''' </summary>
    Public ReadOnly Property StabiliserRoadStubPinYToOrigin As Double Implements IPlannerDataAccess.StabiliserRoadStubPinYToOrigin
        Get
            Return _plannerData.StabiliserRoadStubPinYToOrigin
        End Get
    End Property

    Public ReadOnly Property RoadStubPinYToOrigin As Double Implements IPlannerDataAccess.RoadStubPinYToOrigin
        Get
            Return _plannerData.RoadStubPinYToOrigin
        End Get
    End Property

    Public ReadOnly Property RailStubPinYToOrigin As Double Implements IPlannerDataAccess.RailStubPinYToOrigin
        Get
            Return _plannerData.RailStubPinYToOrigin
        End Get
    End Property

    Public ReadOnly Property RailBaseCoGy As Double Implements IPlannerDataAccess.RailBaseCoGy
        Get
            Return _plannerData.RailBaseCoGy
        End Get
    End Property

    Public ReadOnly Property LowRailStubPinToOrigin As Double Implements IPlannerDataAccess.LowRailStubPinToOrigin
        Get
            Return _plannerData.LowRailStubPinToOrigin
        End Get
    End Property

    ''' <summary>
    ''' A single X offset is shared by all stub pin Y variants above.
    ''' </summary>
    Public ReadOnly Property StubPinXToOrigin As Double Implements IPlannerDataAccess.StubPinXToOrigin
        Get
            Return _plannerData.StubPinXToOrigin
        End Get
    End Property

    ''' <summary>
    ''' ExcavatorBodyMass is on IPlannerDataAccess, while ExcavatorBaseMass is on
    ''' ICounterWeightDataAccess. They are distinct stored values.
    ''' </summary>
    Public ReadOnly Property ExcavatorBodyMass As Double Implements IPlannerDataAccess.ExcavatorBodyMass
        Get
            Return _plannerData.ExcavatorBodyMass
        End Get
    End Property

    Public ReadOnly Property ExcavatorCoGx As Double Implements IPlannerDataAccess.ExcavatorCoGx
        Get
            Return _plannerData.ExcavatorCoGx
        End Get
    End Property

    Public ReadOnly Property ExcavatorCoGy As Double Implements IPlannerDataAccess.ExcavatorCoGy
        Get
            Return _plannerData.ExcavatorCoGy
        End Get
    End Property


#End Region

#Region "Standard Counterweight Data"

    ''' <summary>
    ''' CounterWeightMass, CounterWeightCoGy, CounterWeightCoGx and CounterWeightExtendedCoGx all
    ''' come through ICounterWeightDataAccess. The CoGx values sit in the Extended Counterweight
    ''' Moment region below.
    ''' </summary>
    Public ReadOnly Property CounterWeightMass As Double Implements ICounterWeightDataAccess.CounterWeightMass
        Get
            Return _plannerData.CounterWeightMass
        End Get
    End Property

    Public ReadOnly Property CounterWeightCoGy As Double Implements ICounterWeightDataAccess.CounterWeightCoGy
        Get
            Return _plannerData.CounterWeightCoGy
        End Get
    End Property

    ''' <summary>
    ''' Implements ICounterWeightDataAccess, not IPlannerDataAccess, even though it is the X partner
    ''' of RoadBaseCoGy.
    ''' </summary>
    Public ReadOnly Property RoadBaseCoGx As Double Implements ICounterWeightDataAccess.RoadBaseCoGx
        Get
            Return _plannerData.RoadBaseCoGx
        End Get
    End Property

    Public ReadOnly Property ExcavatorBaseMass As Double Implements ICounterWeightDataAccess.ExcavatorBaseMass
        Get
            Return _plannerData.ExcavatorBaseMass
        End Get
    End Property
#End Region

#Region " Capacity Reduction Data "

    ''' <summary>
    ''' Each rated capacity has a matching Integer Apply flag further down. The two are exposed
    ''' separately, and a capacity is returned whatever its flag holds. This class never applies a
    ''' flag to its capacity.
    ''' </summary>
    Public ReadOnly Property Alp1RatedMaxCapacity As Double Implements IDutiesAndCaps.Alp1RatedMaxCapacity
        Get
            Return _plannerData.Alp1RatedMaxCapacity
        End Get
    End Property

    Public ReadOnly Property Alp2RatedMaxCapacity As Double Implements IDutiesAndCaps.Alp2RatedMaxCapacity
        Get
            Return _plannerData.Alp2RatedMaxCapacity
        End Get
    End Property

    Public ReadOnly Property AltDipperAlp1RatedMaxCapacity As Double Implements IDutiesAndCaps.AltDipperAlp1RatedMaxCapacity
        Get
            Return _plannerData.AltDipperAlp1RatedMaxCapacity
        End Get
    End Property

    Public ReadOnly Property AltDipperAlp2RatedMaxCapacity As Double Implements IDutiesAndCaps.AltDipperAlp2RatedMaxCapacity
        Get
            Return _plannerData.AltDipperAlp2RatedMaxCapacity
        End Get
    End Property

    ''' <summary>
    ''' The Apply flags are typed Integer, not Boolean, and are returned as stored with no mapping
    ''' to True/False.
    ''' </summary>
    Public ReadOnly Property ApplyAlp1RatedMaxCapacity As Integer Implements IDutiesAndCaps.ApplyAlp1RatedMaxCapacity
        Get
            Return _plannerData.ApplyAlp1RatedMaxCapacity
        End Get
    End Property

    Public ReadOnly Property ApplyAlp2RatedMaxCapacity As Integer Implements IDutiesAndCaps.ApplyAlp2RatedMaxCapacity
        Get
            Return _plannerData.ApplyAlp2RatedMaxCapacity
        End Get
    End Property

    Public ReadOnly Property ApplyAltDipperAlp1RatedMaxCapacity As Integer Implements IDutiesAndCaps.ApplyAltDipperAlp1RatedMaxCapacity
        Get
            Return _plannerData.ApplyAltDipperAlp1RatedMaxCapacity
        End Get
    End Property

    Public ReadOnly Property ApplyAltDipperAlp2RatedMaxCapacity As Integer Implements IDutiesAndCaps.ApplyAltDipperAlp2RatedMaxCapacity
        Get
            Return _plannerData.ApplyAltDipperAlp2RatedMaxCapacity
        End Get
    End Property

    Public ReadOnly Property ApplyExtendedDipperMaxCapacity As Integer Implements IDutiesAndCaps.ApplyExtendedDipperMaxCapacity
        Get
            Return _plannerData.ApplyExtendedDipperMaxCapacity
        End Get
    End Property

    Public ReadOnly Property ApplyExtendedJibMaxCapacity As Integer Implements IDutiesAndCaps.ApplyExtendedJibMaxCapacity
        Get
            Return _plannerData.ApplyExtendedJibMaxCapacity
        End Get
    End Property

    Public ReadOnly Property ApplyFixedJibMaxCapacity As Integer Implements IDutiesAndCaps.ApplyFixedJibMaxCapacity
        Get
            Return _plannerData.ApplyFixedJibMaxCapacity
        End Get
    End Property

    Public ReadOnly Property ApplyQhRatedMaxCapacity As Integer Implements IDutiesAndCaps.ApplyQhRatedMaxCapacity
        Get
            Return _plannerData.ApplyQhRatedMaxCapacity
        End Get
    End Property

    Public ReadOnly Property ApplyRetractedDipperMaxCapacity As Integer Implements IDutiesAndCaps.ApplyRetractedDipperMaxCapacity
        Get
            Return _plannerData.ApplyRetractedDipperMaxCapacity
        End Get
    End Property

    Public ReadOnly Property ApplyRetractedJibMaxCapacity As Integer Implements IDutiesAndCaps.ApplyRetractedJibMaxCapacity
        Get
            Return _plannerData.ApplyRetractedJibMaxCapacity
        End Get
    End Property

    ''' <summary>
    ''' Reads PlannerData.DblRetractedJibMax and has no Implements clause. IDutiesAndCaps consumers
    ''' therefore see ApplyRetractedJibMaxCapacity but cannot reach this value through that
    ''' interface.
    ''' </summary>
    Public ReadOnly Property RetractedJibMax As Double
        Get
            Return _plannerData.DblRetractedJibMax
        End Get
    End Property

    Public ReadOnly Property DualHydraulicLimitEnabled As Integer Implements IDutiesAndCaps.DualHydraulicLimitEnabled
        Get
            Return _plannerData.DualHydraulicLimitEnabled
        End Get
    End Property

    ''' <summary>
    ''' Listed under both IDutiesAndCaps and ILiftRamDataAccess. Either view calls this one getter,
    ''' so the two can never disagree.
    ''' </summary>
    Public ReadOnly Property DutyPercentInHydraulicLimit As Integer Implements IDutiesAndCaps.DutyPercentInHydraulicLimit, ILiftRamDataAccess.DutyPercentInHydraulicLimit

        Get
            Return _plannerData.DutyPercentInHydraulicLimit
        End Get
    End Property

    ''' <summary>
    ''' The DutyPercent values are Integers, so they carry whole percentages at this layer, and no
    ''' 0–100 range check is made here. Compare RoadReducerPercentage, which is a Double.
    ''' </summary>
    Public ReadOnly Property DutyPercentLowRailLockedAxles As Integer Implements IDutiesAndCaps.DutyPercentLowRailLockedAxles
        Get
            Return _plannerData.DutyPercentLowRailLockedAxles
        End Get
    End Property

    Public ReadOnly Property DutyPercentLowRailLockedTwoWheelTip As Integer Implements IDutiesAndCaps.DutyPercentLowRailLockedTwoWheelTip
        Get
            Return _plannerData.DutyPercentLowRailLockedTwoWheelTip
        End Get
    End Property

    Public ReadOnly Property DutyPerCentPairedTandem As Integer Implements IDutiesAndCaps.DutyPerCentPairedTandem
        Get
            Return _plannerData.DutyPerCentPairedTandem
        End Get
    End Property

    Public ReadOnly Property DutyPerCentUnPairedTandem As Integer Implements IDutiesAndCaps.DutyPerCentUnPairedTandem
        Get
            Return _plannerData.DutyPerCentUnPairedTandem
        End Get
    End Property

    Public ReadOnly Property DutyPercentLowRailUnlockedAxles As Integer Implements IDutiesAndCaps.DutyPercentLowRailUnlockedAxles
        Get
            Return _plannerData.DutyPercentLowRailUnlockedAxles
        End Get
    End Property

    Public ReadOnly Property DutyPercentRailLockedAxleOneWheelTip As Integer Implements IDutiesAndCaps.DutyPercentRailLockedAxleOneWheelTip
        Get
            Return _plannerData.DutyPercentRailLockedAxleOneWheelTip
        End Get
    End Property

    Public ReadOnly Property DutyPercentRailLockedAxleTwoWheelTip As Integer Implements IDutiesAndCaps.DutyPercentRailLockedAxleTwoWheelTip
        Get
            Return _plannerData.DutyPercentRailLockedAxleTwoWheelTip
        End Get
    End Property

    Public ReadOnly Property DutyPercentRailLondonUnderground As Integer Implements IDutiesAndCaps.DutyPercentRailLondonUnderground
        Get
            Return _plannerData.DutyPercentRailLondonUnderground
        End Get
    End Property

    Public ReadOnly Property DutyPercentRailUnlockedAxle As Integer Implements IDutiesAndCaps.DutyPercentRailUnlockedAxle
        Get
            Return _plannerData.DutyPercentRailUnlockedAxle
        End Get
    End Property

    Public ReadOnly Property DutyPercentRoad As Integer Implements IDutiesAndCaps.DutyPercentRoad
        Get
            Return _plannerData.DutyPercentRoad
        End Get
    End Property

    Public ReadOnly Property DutyPerCentStabiliser As Integer Implements IDutiesAndCaps.DutyPerCentStabiliser
        Get
            Return _plannerData.DutyPerCentStabiliser
        End Get
    End Property

    ''' <summary>
    ''' An Integer flag returned as stored. This class applies no capacity reduction itself.
    ''' </summary>
    Public ReadOnly Property Enable500KgsMinCapacityReduction As Integer Implements IDutiesAndCaps.Enable500KgsMinCapacityReduction
        Get
            Return _plannerData.Enable500KgsMinCapacityReduction
        End Get
    End Property

    Public ReadOnly Property ExtendedDipperMaxCapacity As Double Implements IDutiesAndCaps.ExtendedDipperMaxCapacity
        Get
            Return _plannerData.ExtendedDipperMaxCapacity
        End Get
    End Property

    Public ReadOnly Property ExtendedJibMaxCapacity As Double Implements IDutiesAndCaps.ExtendedJibMaxCapacity
        Get
            Return _plannerData.ExtendedJibMaxCapacity
        End Get
    End Property

    Public ReadOnly Property FixedJibMaxCapacity As Double Implements IDutiesAndCaps.FixedJibMaxCapacity
        Get
            Return _plannerData.FixedJibMaxCapacity
        End Get
    End Property

    ''' <summary>
    ''' Returned independently of LowRailInputOption; no pairing is done here.
    ''' </summary>
    Public ReadOnly Property MaximumAllowableLoadForInputActive As Double Implements IDutiesAndCaps.MaximumAllowableLoadForInputActive
        Get
            Return _plannerData.MaximumAllowableLoadForInputActive
        End Get
    End Property

    Public ReadOnly Property QhRatedMaxCapacity As Double Implements IDutiesAndCaps.QhRatedMaxCapacity
        Get
            Return _plannerData.QhRatedMaxCapacity
        End Get
    End Property

    ''' <summary>
    ''' RatedMaximumCapacity and RatedMaximumCapacityEnabled are separate reads. The capacity is
    ''' returned whatever the enabled flag holds.
    ''' </summary>
    Public ReadOnly Property RatedMaximumCapacity As Double Implements IDutiesAndCaps.RatedMaximumCapacity
        Get
            Return _plannerData.RatedMaximumCapacity
        End Get
    End Property

    Public ReadOnly Property RatedMaximumCapacityEnabled As Integer Implements IDutiesAndCaps.RatedMaximumCapacityEnabled
        Get
            Return _plannerData.RatedMaximumCapacityEnabled
        End Get
    End Property

    Public ReadOnly Property RetractedDipperMaxCapacity As Double Implements IDutiesAndCaps.RetractedDipperMaxCapacity
        Get
            Return _plannerData.RetractedDipperMaxCapacity
        End Get
    End Property

#End Region

#Region "Road Reducer"

    ''' <summary>
    ''' CInt converts the stored value to Integer using VB rules. A Boolean becomes -1 for True and
    ''' 0 for False. A Double is rounded half to even, so 2.5 becomes 2 and 3.5 becomes 4. A value
    ''' outside the Integer range throws OverflowException.
    ''' </summary>
    Public ReadOnly Property TwinUnlockRailAxlesEnabled As Integer Implements IDutiesAndCaps.TwinUnlockRailAxlesEnabled
        Get
            Return CInt(_plannerData.TwinUnlockRailAxlesEnabled)
        End Get
    End Property
    ''' <summary>
    ''' No conversion is applied here, so the stored value must already be assignable to Integer.
    ''' </summary>
    Public ReadOnly Property DualRoadUnlockLockReducerEnabled As Integer Implements IDutiesAndCaps.DualRoadUnlockLockReducerEnabled
        Get
            Return _plannerData.DualRoadUnlockLockReducerEnabled
        End Get
    End Property

    ''' <summary>
    ''' Converted by CInt to an Integer, while UnlockedRoadReducerEndPoint and RailReducerEndPoint
    ''' stay Double. If a stored 12.6 were read here it would come out as 13, but the same 12.6 in
    ''' the unlocked end point would stay 12.6.
    ''' </summary>
    Public ReadOnly Property RoadReducerEndPoint As Integer Implements IDutiesAndCaps.RoadReducerEndPoint
        Get
            Return CInt(_plannerData.RoadReducerEndPoint)
        End Get
    End Property

    ''' <summary>
    ''' The reducer percentages are Doubles, unlike the Integer DutyPercent values, so fractional
    ''' percentages survive this layer.
    ''' </summary>
    Public ReadOnly Property RoadReducerPercentage As Double Implements IDutiesAndCaps.RoadReducerPercentage
        Get
            Return _plannerData.RoadReducerPercentage
        End Get
    End Property

    Public ReadOnly Property UnlockedRoadReducerEndPoint As Double Implements IDutiesAndCaps.UnlockedRoadReducerEndPoint
        Get
            Return _plannerData.UnlockedRoadReducerEndPoint
        End Get
    End Property

    Public ReadOnly Property UnlockedRoadReducerPercentage As Double Implements IDutiesAndCaps.UnlockedRoadReducerPercentage
        Get
            Return _plannerData.UnlockedRoadReducerPercentage
        End Get
    End Property

    ''' <summary>
    ''' The rail reducer values mirror the road ones, but RailReducerEndPoint is returned as a
    ''' Double with no CInt.
    ''' </summary>
    Public ReadOnly Property DualRailUnlockLockReducerEnabled As Integer Implements IDutiesAndCaps.DualRailUnlockLockReducerEnabled
        Get
            Return _plannerData.DualRailUnlockLockReducerEnabled
        End Get
    End Property

    Public ReadOnly Property RailReducerEndPoint As Double Implements IDutiesAndCaps.RailReducerEndPoint
        Get
            Return _plannerData.RailReducerEndPoint
        End Get
    End Property

    Public ReadOnly Property RailReducerPercentage As Double Implements IDutiesAndCaps.RailReducerPercentage
        Get
            Return _plannerData.RailReducerPercentage
        End Get
    End Property

    Public ReadOnly Property UnlockedRailReducerEndPoint As Double Implements IDutiesAndCaps.UnlockedRailReducerEndPoint
        Get
            Return _plannerData.UnlockedRailReducerEndPoint
        End Get
    End Property

    Public ReadOnly Property UnlockedRailReducerPercentage As Double Implements IDutiesAndCaps.UnlockedRailReducerPercentage
        Get
            Return _plannerData.UnlockedRailReducerPercentage
        End Get
    End Property

#End Region

#Region "Extended Counterweight Moment"
    ''' <summary>
    ''' CounterWeightCoGx and CounterWeightExtendedCoGx are both always available.
    ''' </summary>
    Public ReadOnly Property CounterWeightCoGx As Double Implements ICounterWeightDataAccess.CounterWeightCoGx
        Get
            Return _plannerData.CounterWeightCoGx
        End Get
    End Property
    Public ReadOnly Property CounterWeightExtendedCoGx As Double Implements ICounterWeightDataAccess.CounterWeightExtendedCoGx
        Get
            Return _plannerData.CounterWeightExtendedCoGx
        End Get
    End Property

    ''' <summary>
    ''' Returned alongside both CoGx values. This class never uses the option to choose between
    ''' CounterWeightCoGx and CounterWeightExtendedCoGx.
    ''' </summary>
    Public ReadOnly Property CounterWeightOptions As ECounterWeightOptions Implements ICounterWeightDataAccess.CounterWeightOptions
        Get
            Return _plannerData.CounterWeightOptions
        End Get
    End Property
#End Region

#Region "Lift Ram Data"

    ''' <summary>
    ''' HydraulicLiftRamEfficency (spelled as declared), HydraulicLiftRamEfficiencyLimit and
    ''' HydraulicLiftRamPressureLimit are independent reads; no limit is applied to the efficiency
    ''' here.
    ''' </summary>
    Public ReadOnly Property HydraulicLiftRamEfficency As Double Implements ILiftRamDataAccess.HydraulicLiftRamEfficency
        Get
            Return _plannerData.HydraulicLiftRamEfficency
        End Get
    End Property

    Public ReadOnly Property HydraulicLiftRamEfficiencyLimit As Double Implements ILiftRamDataAccess.HydraulicLiftRamEfficiencyLimit
        Get
            Return _plannerData.HydraulicLiftRamEfficiencyLimit
        End Get
    End Property

    Public ReadOnly Property HydraulicLiftRamPressureLimit As Double Implements ILiftRamDataAccess.HydraulicLiftRamPressureLimit
        Get
            Return _plannerData.HydraulicLiftRamPressureLimit
        End Get
    End Property

    ''' <summary>
    ''' An Integer flag returned as stored, with no mapping to Boolean.
    ''' </summary>
    Public ReadOnly Property HydraulicReturnPressureEnabled As Integer Implements ILiftRamDataAccess.HydraulicReturnPressureEnabled

        Get
            Return _plannerData.HydraulicReturnPressureEnabled
        End Get
    End Property

#Region "Centre Lift Ram"

    ''' <summary>
    ''' Builds a new VerticalCoordinate from the separate X and Y values on every read. Each call
    ''' therefore reflects the current pair, and no instance held by this class is handed out.
    ''' </summary>
    Public ReadOnly Property CentreLiftRamFootPin As VerticalCoordinate Implements ILiftRamDataAccess.CentreLiftRamFootPin
        Get
            Return New VerticalCoordinate(_plannerData.CentreLiftRamFootPinX, _plannerData.CentreLiftRamFootPinY)
        End Get
    End Property

    Public ReadOnly Property CentreLiftRamTopPin As VerticalCoordinate Implements ILiftRamDataAccess.CentreLiftRamTopPin
        Get
            Return New VerticalCoordinate(_plannerData.CentreLiftRamTopPinX, _plannerData.CentreLiftRamTopPinY)
        End Get
    End Property
#End Region

#Region "Lift Ram data "

    ''' <summary>
    ''' The centre, scissor and side lift ram values are all exposed whatever configuration is set.
    ''' This class does not filter them by LiftRamConfiguration.
    ''' </summary>
    Public ReadOnly Property LiftRamConfiguration As ELiftRamConfiguration Implements ILiftRamDataAccess.LiftRamConfiguration
        Get
            Return _plannerData.LiftRamConfiguration
        End Get
    End Property

    ''' <summary>
    ''' The mass of a single ram, as stored. It is not scaled by LiftRamConfiguration here.
    ''' </summary>
    Public ReadOnly Property OneLiftRamMass As Double Implements ILiftRamDataAccess.OneLiftRamMass
        Get
            Return _plannerData.OneLiftRamMass
        End Get
    End Property

    Public ReadOnly Property LiftRamCoG As Double Implements ILiftRamDataAccess.LiftRamCoG
        Get
            Return _plannerData.LiftRamCoG
        End Get
    End Property

    ''' <summary>
    ''' The internal and rod radii are returned separately, and no area or pressure is derived from
    ''' them in this class.
    ''' </summary>
    Public ReadOnly Property LiftRamInternalRadius As Double Implements ILiftRamDataAccess.LiftRamInternalRadius
        Get
            Return _plannerData.LiftRamInternalRadius
        End Get
    End Property

    Public ReadOnly Property LiftRamRodRadius As Double Implements ILiftRamDataAccess.LiftRamRodRadius
        Get
            Return _plannerData.LiftRamRodRadius
        End Get
    End Property

#End Region

#Region "Scissor Lift Rams"

    ''' <summary>
    ''' The scissor lift values are returned as individual Doubles rather than VerticalCoordinate
    ''' pairs, unlike the centre and side ram pins.
    ''' </summary>
    Public ReadOnly Property ScissorLiftBackLinkFromStubX As Double Implements ILiftRamDataAccess.ScissorLiftBackLinkFromStubX
        Get
            Return _plannerData.ScissorLiftBackLinkFromStubX
        End Get
    End Property

    Public ReadOnly Property ScissorLiftBackLinkFromStubY As Double Implements ILiftRamDataAccess.ScissorLiftBackLinkFromStubY
        Get
            Return _plannerData.ScissorLiftBackLinkFromStubY
        End Get
    End Property

    Public ReadOnly Property ScissorLiftBackLinkLength As Double Implements ILiftRamDataAccess.ScissorLiftBackLinkLength
        Get
            Return _plannerData.ScissorLiftBackLinkLength
        End Get
    End Property

    Public ReadOnly Property ScissorLiftRamFromStubPinX As Double Implements ILiftRamDataAccess.ScissorLiftRamFromStubPinX
        Get
            Return _plannerData.ScissorLiftRamFromStubPinX
        End Get
    End Property

    Public ReadOnly Property ScissorLiftRamFromStubPinY As Double Implements ILiftRamDataAccess.ScissorLiftRamFromStubPinY
        Get
            Return _plannerData.ScissorLiftRamFromStubPinY
        End Get
    End Property

    Public ReadOnly Property ScissorLiftTopLinkLength As Double Implements ILiftRamDataAccess.ScissorLiftTopLinkLength
        Get
            Return _plannerData.ScissorLiftTopLinkLength
        End Get
    End Property

    Public ReadOnly Property ScissorLiftTopLinkX As Double Implements ILiftRamDataAccess.ScissorLiftTopLinkX
        Get
            Return _plannerData.ScissorLiftTopLinkX
        End Get
    End Property

    Public ReadOnly Property ScissorLiftTopLinkY As Double Implements ILiftRamDataAccess.ScissorLiftTopLinkY
        Get
            Return _plannerData.ScissorLiftTopLinkY
        End Get
    End Property

#End Region

#Region "Side Lift Ram"

    ''' <summary>
    ''' Built the same way as CentreLiftRamFootPin: a new VerticalCoordinate from the side ram's X
    ''' and Y values on each read.
    ''' </summary>
    Public ReadOnly Property SideLiftRamFootPin As VerticalCoordinate Implements ILiftRamDataAccess.SideLiftRamFootPin
        Get
            Return New VerticalCoordinate(_plannerData.SideLiftRamFootPinX, _plannerData.SideLiftRamFootPinY)
        End Get
    End Property

    Public ReadOnly Property SideLiftRamTopPin As VerticalCoordinate Implements ILiftRamDataAccess.SideLiftRamTopPin
        Get
            Return New VerticalCoordinate(_plannerData.SideLiftRamTopPinX, _plannerData.SideLiftRamTopPinY)
        End Get
    End Property

#End Region

#End Region

#Region "Fixed Turret Data"

    ''' <summary>
    ''' TurretHeadx, TurretHeadz and TurretTailz are stored values. TurretTailx lives on
    ''' IPlannerDataAccess instead of ITurretDataAccess.
    ''' </summary>
    Public ReadOnly Property TurretHeadx As Double Implements ITurretDataAccess.TurretHeadx
        Get
            Return _plannerData.TurretHeadx
        End Get
    End Property

    Public ReadOnly Property TurretHeadz As Double Implements ITurretDataAccess.TurretHeadz
        Get
            Return _plannerData.TurretHeadz
        End Get
    End Property

    ''' <summary>
    ''' TurretTailMax and TurretTailMaxExtended are both returned, and this class never chooses
    ''' between them.
    ''' </summary>
    Public ReadOnly Property TurretTailMax As Double Implements ITurretDataAccess.TurretTailMax
        Get
            Return _plannerData.TurretTailMax
        End Get
    End Property

    Public ReadOnly Property TurretTailMaxExtended As Double Implements ITurretDataAccess.TurretTailMaxExtended
        Get
            Return _plannerData.TurretTailMaxExtended
        End Get
    End Property


    ''' <summary>
    ''' The second write-through setter. The new mount value is stored into the shared PlannerData
    ''' and seen by every holder of that object, not just this wrapper.
    ''' </summary>
    Public Property CantGradSensorMount As TurretSensorMount Implements ITurretDataAccess.CantGradSensorMount
        Get
            Return _plannerData.CantGradSensorMount
        End Get
        Set(Value As TurretSensorMount)
            _plannerData.CantGradSensorMount = Value
        End Set
    End Property

    Public ReadOnly Property TurretTailz As Double Implements ITurretDataAccess.TurretTailz
        Get
            Return _plannerData.TurretTailz
        End Get
    End Property

#End Region

End Class
End Namespace
