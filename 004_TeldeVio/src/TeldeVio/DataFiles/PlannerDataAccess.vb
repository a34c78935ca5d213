' Adapts one PlannerData record to the interfaces through which the lift plan, lift ram, max
' capacity, counterweight and turret protection code read machine settings, so one object can be
' handed to each of them. Nearly every property forwards to a like-named PlannerData member at the
' moment it is read. Many properties implement several interface members at once, so every
' consumer sees one shared value. A few members compute their result instead: HasForeBoom and the
' mono boom bend offsets test ForeLength, the lift ram pin properties pair X and Y fields into a
' VerticalCoordinate, and several properties return a fixed False or zero. The one piece of state
' owned here is the rail capability flag, which is never read from PlannerData and stays False
' unless a caller sets it.
Imports TeldeVio.Protection.LiftRam
Imports TeldeVio.Protection.MaxCapacity
Imports TeldeVio.SharedSystemTypes

Namespace TeldeVio.DataFiles
	''' <summary>
	''' Member Implements clauses also name Protection.MaxCapacity.IMachineProperties and
	''' IRailCapability, which this list does not contain. Visual Basic accepts that only when one
	''' of the listed interfaces inherits them, so dropping an interface from this list can break
	''' dozens of member clauses at once.
	''' </summary>
	Public Class PlannerDataAccess
		Implements Protection.LiftPlan.IPlannerDataAccess

		Implements IDutiesAndCaps

		Implements Protection.CounterWeight.ICounterWeightDataAccess

		Implements ILiftRamDataAccess

		Implements Protection.Turret.ITurretDataAccess

		''' <summary>
		''' Kept for the adapter's lifetime and read again on every property access rather than
		''' copied at construction, so reported values come from the record's contents at the time
		''' of the call. ReadOnly only stops the adapter from switching to another record; it does
		''' not stop the record from changing.
		''' </summary>
		ReadOnly _plannerData As PlannerData

		''' <summary>
		''' No null check is made. Passing Nothing succeeds here, and the failure appears later as a
		''' NullReferenceException from the first property that reads the record. IsRailCapable,
		''' IsPld and the fixed-zero properties keep working because they never touch it.
		''' </summary>
		Public Sub New(plannerData As PlannerData)
			_plannerData = plannerData
		End Sub

		''' <summary>
		''' Defaults to False and is the only value this class both stores and lets callers change.
		''' One property serves the lift plan, lift ram and rail capability interfaces, so a value
		''' set through any of them is seen through the others.
		''' </summary>
		Private _railCapable As Boolean = False

		''' <summary>
		''' The setter makes the adapter stateful: two adapters wrapping the same PlannerData can
		''' report different rail capability. Whoever builds the adapter for a rail-capable machine
		''' has to assign True before the protection logic reads it.
		''' </summary>
		Public Property IsRailCapable As Boolean Implements Protection.LiftPlan.IPlannerDataAccess.IsRailCapable, Protection.LiftRam.ILiftRamDataAccess.IsRailCapable, Protection.MaxCapacity.IRailCapability.IsRailCapable
			Get
				Return _railCapable
			End Get

			Set(value As Boolean)
				_railCapable = value
			End Set
		End Property

		''' <summary>
		''' One getter satisfies four interfaces, so lift plan, lift ram, capacity and turret code
		''' all identify the machine from the same field.
		''' </summary>
		Public ReadOnly Property Make As String Implements Protection.LiftPlan.IPlannerDataAccess.Make, Protection.LiftRam.ILiftRamDataAccess.Make, Protection.MaxCapacity.IMachineProperties.Make, Protection.Turret.ITurretDataAccess.Make
			Get
				Return _plannerData.Make
			End Get
		End Property

		''' <summary>
		''' Model is wired to the same four interfaces as Make, so both identity values always reach
		''' the same consumers together.
		''' </summary>
		Public ReadOnly Property Model As String Implements Protection.LiftPlan.IPlannerDataAccess.Model, Protection.LiftRam.ILiftRamDataAccess.Model, Protection.MaxCapacity.IMachineProperties.Model, Protection.Turret.ITurretDataAccess.Model
			Get
				Return _plannerData.Model
			End Get
		End Property

		''' <summary>
		''' Only the lift plan and lift ram views get the serial number; the capacity and turret
		''' interfaces are not connected to it by this class.
		''' </summary>
		Public ReadOnly Property SerialNumber As String Implements Protection.LiftPlan.IPlannerDataAccess.SerialNumber, Protection.LiftRam.ILiftRamDataAccess.SerialNumber

			Get
				Return _plannerData.SerialNumber
			End Get

		End Property

		''' <summary>
		''' Returned as stored with no check of IsRailCapable, so an adapter that is not rail
		''' capable still reports whatever gauge the record holds.
		''' </summary>
		Public ReadOnly Property RailGauge As EnumGauges Implements Protection.LiftPlan.IPlannerDataAccess.RailGauge, Protection.MaxCapacity.IMachineProperties.RailGauge
			Get
				Return _plannerData.RailGauge
			End Get
		End Property

		''' <summary>
		''' Forwarded unchanged. The stabiliser duty percentage and the
		''' StabiliserRoadStubPinYToOrigin offset further down are separate fields, and nothing here
		''' ties them to this option.
		''' </summary>
		Public ReadOnly Property StabiliserOption As EStabiliserOption Implements Protection.LiftPlan.IPlannerDataAccess.StabiliserOption, Protection.MaxCapacity.IMachineProperties.StabiliserOption
			Get
				Return _plannerData.StabiliserOption
			End Get
		End Property

		''' <summary>
		''' Capacity code reads this value as AutoCapacityMode, and turret code reads it under its
		''' own ExtensionOpt name. Changing how ExtensionOpt is stored therefore changes what all
		''' three interfaces see, whatever name each uses.
		''' </summary>
		Public ReadOnly Property ExtensionOpt As EExtensionOpt Implements Protection.LiftPlan.IPlannerDataAccess.ExtensionOpt, Protection.MaxCapacity.IMachineProperties.AutoCapacityMode, Protection.Turret.ITurretDataAccess.ExtensionOpt
			Get
				Return _plannerData.ExtensionOpt
			End Get
		End Property

		''' <summary>
		''' Capacity code reads this Boolean as LiftPointMode. The names differ between the
		''' interfaces, but one value sits behind both.
		''' </summary>
		Public ReadOnly Property LowRailInputOption As Boolean Implements Protection.LiftPlan.IPlannerDataAccess.LowRailInputOption, Protection.MaxCapacity.IMachineProperties.LiftPointMode
			Get
				Return _plannerData.LowRailInputOption
			End Get
		End Property

		''' <summary>
		''' Passed through as stored. It is not combined with IsRailCapable here, so any rule
		''' linking road locking to rail use lives in the consumers.
		''' </summary>
		Public ReadOnly Property AlwaysLockedOnRoad As Boolean Implements Protection.LiftPlan.IPlannerDataAccess.AlwaysLockedOnRoad, Protection.MaxCapacity.IMachineProperties.AlwaysLockedOnRoad
			Get
				Return _plannerData.AlwaysLockedOnRoad
			End Get
		End Property

		''' <summary>
		''' Visual Basic member names ignore letter case, which is why TurretTailx can implement the
		''' turret member spelled TurretTailX. Renaming either side must keep the letters, though
		''' not the case, identical.
		''' </summary>
		Public ReadOnly Property TurretTailx As Double Implements Protection.LiftPlan.IPlannerDataAccess.TurretTailx, Protection.Turret.ITurretDataAccess.TurretTailX
			Get
				Return _plannerData.TurretTailx
			End Get
		End Property

		''' <summary>
		''' The EnumLimitOptions value is handed to lift plan and capacity code unchanged; no option
		''' is filtered or defaulted here.
		''' </summary>
		Public ReadOnly Property LimitOptions As EnumLimitOptions Implements Protection.LiftPlan.IPlannerDataAccess.LimitOptions, Protection.MaxCapacity.IMachineProperties.LimitOptions
			Get
				Return _plannerData.LimitOptions
			End Get
		End Property

		''' <summary>
		''' Exposed to the rail capability interface as AutoAxleLockOption. It and AutoLockSlewAngle
		''' below are read independently, so nothing here ties the angle to whether the option is
		''' on.
		''' </summary>
		Public ReadOnly Property AutoAxleLockUnlockWithSlewOption As Boolean Implements Protection.LiftPlan.IPlannerDataAccess.AutoAxleLockUnlockWithSlewOption, Protection.MaxCapacity.IRailCapability.AutoAxleLockOption
			Get
				Return _plannerData.AutoAxleLockUnlockWithSlewOption
			End Get
		End Property

		''' <summary>
		''' Forwarded as an Integer with no range check, so whatever angle the record holds,
		''' including negative or very large numbers, reaches both interfaces as is.
		''' </summary>
		Public ReadOnly Property AutoLockSlewAngle As Integer Implements Protection.LiftPlan.IPlannerDataAccess.AutoLockSlewAngle, Protection.MaxCapacity.IRailCapability.AutoLockSlewAngle
			Get
				Return _plannerData.AutoLockSlewAngle
			End Get
		End Property

		''' <summary>
		''' Derived rather than stored. Any nonzero ForeLength, positive or negative, gives True,
		''' and only an exact 0 gives False: 3.5 gives True and 0.0 gives False. The test is exact
		''' floating-point equality, so a tiny residue such as 1E-12 still counts as a fore boom.
		''' </summary>
		Public ReadOnly Property HasForeBoom As Boolean Implements Protection.CounterWeight.ICounterWeightDataAccess.HasForeBoom
			Get
				Return Not _plannerData.ForeLength = 0
			End Get
		End Property

		''' <summary>
		''' One getter serves four interfaces, including the counterweight one. The matching CoGx
		''' further down is not offered to counterweight code, so a change here reaches more
		''' consumers than a change to CoGx.
		''' </summary>
		Public ReadOnly Property ConsolidatedDipperBoomCoGy As Double Implements Protection.CounterWeight.ICounterWeightDataAccess.ConsolidatedDipperBoomCoGy, Protection.LiftPlan.IPlannerDataAccess.ConsolidatedDipperBoomCoGy, Protection.LiftRam.ILiftRamDataAccess.ConsolidatedDipperBoomCoGy, Protection.MaxCapacity.IMachineProperties.ConsolidatedDipperBoomCoGy
			Get
				Return _plannerData.ConsolidatedDipperBoomCoGy
			End Get
		End Property

		''' <summary>
		''' The alternative dipper jib values from here on are forwarded field for field to the lift
		''' plan and capacity interfaces only. No check is made that the min and max angles are in
		''' order or that the lengths are positive.
		''' </summary>
		Public ReadOnly Property AltDipJibLength As Double Implements Protection.LiftPlan.IPlannerDataAccess.AltDipJibLength, Protection.MaxCapacity.IMachineProperties.AltDipJibLength
			Get
				Return _plannerData.AltDipJibLength
			End Get
		End Property

		Public ReadOnly Property AltDipJibTailLength As Double Implements Protection.LiftPlan.IPlannerDataAccess.AltDipJibTailLength, Protection.MaxCapacity.IMachineProperties.AltDipJibTailLength
			Get
				Return _plannerData.AltDipJibTailLength
			End Get
		End Property

		''' <summary>
		''' The capacity member is spelled consolidatedAltDipJibMass and still matches because case
		''' is ignored. This consolidated mass and AltDipJibMass below come from separate fields;
		''' neither is computed from the other here.
		''' </summary>
		Public ReadOnly Property ConsolidatedAltDipJibMass As Double Implements Protection.LiftPlan.IPlannerDataAccess.ConsolidatedAltDipJibMass, Protection.MaxCapacity.IMachineProperties.consolidatedAltDipJibMass
			Get

				Return _plannerData.ConsolidatedAltDipJibMass

			End Get

		End Property

		''' <summary>
		''' The consolidated X and Y coordinates come from separate fields, so a record can change
		''' one without the other and consumers receive whatever pair is stored.
		''' </summary>
		Public ReadOnly Property ConsolidatedAltDipperJibCoGx As Double Implements Protection.LiftPlan.IPlannerDataAccess.ConsolidatedAltDipperJibCoGx, Protection.MaxCapacity.IMachineProperties.ConsolidatedAltDipperJibCoGx
			Get
				Return _plannerData.ConsolidatedAltDipperJibCoGx
			End Get
		End Property

		Public ReadOnly Property ConsolidatedAltDipperJibCoGy As Double Implements Protection.LiftPlan.IPlannerDataAccess.ConsolidatedAltDipperJibCoGy, Protection.MaxCapacity.IMachineProperties.ConsolidatedAltDipperJibCoGy
			Get
				Return _plannerData.ConsolidatedAltDipperJibCoGy
			End Get
		End Property

		''' <summary>
		''' The max angle here and the min angle further down are returned as stored, so consumers
		''' get them in whatever order the record holds them.
		''' </summary>
		Public ReadOnly Property AltDipJibMaxAngleRelativeToStubFore As Double Implements Protection.LiftPlan.IPlannerDataAccess.AltDipJibMaxAngleRelativeToStubFore, Protection.MaxCapacity.IMachineProperties.AltDipJibMaxAngleRelativeToStubFore
			Get
				Return _plannerData.AltDipJibMaxAngleRelativeToStubFore
			End Get
		End Property

		''' <summary>
		''' This uncombined mass, the CoGx and CoGy that follow, and the ram mass and coordinates
		''' after them are all exposed beside the consolidated values. The adapter does not choose
		''' between the two forms.
		''' </summary>
		Public ReadOnly Property AltDipJibMass As Double Implements Protection.LiftPlan.IPlannerDataAccess.AltDipJibMass, Protection.MaxCapacity.IMachineProperties.AltDipJibMass
			Get
				Return _plannerData.AltDipJibMass
			End Get
		End Property

		Public ReadOnly Property AltDipJibCoGx As Double Implements Protection.LiftPlan.IPlannerDataAccess.AltDipJibCoGx, Protection.MaxCapacity.IMachineProperties.AltDipJibCoGx
			Get
				Return _plannerData.AltDipJibCoGx
			End Get
		End Property

		Public ReadOnly Property AltDipJibCoGy As Double Implements Protection.LiftPlan.IPlannerDataAccess.AltDipJibCoGy, Protection.MaxCapacity.IMachineProperties.AltDipJibCoGy
			Get
				Return _plannerData.AltDipJibCoGy
			End Get
		End Property

		''' <summary>
		''' The jib ram's mass and coordinates go only to lift plan and capacity code; lift ram code
		''' does not receive them through this class.
		''' </summary>
		Public ReadOnly Property AltDipJibRamMass As Double Implements Protection.LiftPlan.IPlannerDataAccess.AltDipJibRamMass, Protection.MaxCapacity.IMachineProperties.AltDipJibRamMass
			Get
				Return _plannerData.AltDipJibRamMass
			End Get
		End Property

		Public ReadOnly Property AltDipJibRamCoGx As Double Implements Protection.LiftPlan.IPlannerDataAccess.AltDipJibRamCoGx, Protection.MaxCapacity.IMachineProperties.AltDipJibRamCoGx
			Get
				Return _plannerData.AltDipJibRamCoGx
			End Get
		End Property

		Public ReadOnly Property AltDipJibRamCoGy As Double Implements Protection.LiftPlan.IPlannerDataAccess.AltDipJibRamCoGy, Protection.MaxCapacity.IMachineProperties.AltDipJibRamCoGy
			Get
				Return _plannerData.AltDipJibRamCoGy
			End Get
		End Property

		Public ReadOnly Property AltDipJibMinAngleRelativeToStubFore As Double Implements Protection.LiftPlan.IPlannerDataAccess.AltDipJibMinAngleRelativeToStubFore, Protection.MaxCapacity.IMachineProperties.AltDipJibMinAngleRelativeToStubFore
			Get
				Return _plannerData.AltDipJibMinAngleRelativeToStubFore
			End Get
		End Property

		''' <summary>
		''' The Y offset step is returned as stored. Zero or negative steps are not rejected here.
		''' </summary>
		Public ReadOnly Property AltDipJibOffsetStepY As Double Implements Protection.LiftPlan.IPlannerDataAccess.AltDipJibOffsetStepY, Protection.MaxCapacity.IMachineProperties.AltDipJibOffsetStepY
			Get

				Return _plannerData.AltDipJibOffsetStepY
			End Get
		End Property

		''' <summary>
		''' The dipper boom set and the alternative dipper jib set above are both always exposed
		''' side by side; this class does not select between them.
		''' </summary>
		Public ReadOnly Property DipperBoomMaxAngleRelativeToStubFore As Double Implements Protection.LiftPlan.IPlannerDataAccess.DipperBoomMaxAngleRelativeToStubFore, Protection.MaxCapacity.IMachineProperties.DipperBoomMaxAngleRelativeToStubFore
			Get
				Return _plannerData.DipperBoomMaxAngleRelativeToStubFore
			End Get
		End Property

		''' <summary>
		''' The tail length is its own field; it is not derived from DipperLength further down.
		''' </summary>
		Public ReadOnly Property DipperTailLength As Double Implements Protection.LiftPlan.IPlannerDataAccess.DipperTailLength, Protection.MaxCapacity.IMachineProperties.DipperTailLength
			Get
				Return _plannerData.DipperTailLength
			End Get
		End Property

		Public ReadOnly Property ConsolidatedDipperBoomMass As Double Implements Protection.LiftPlan.IPlannerDataAccess.ConsolidatedDipperBoomMass, Protection.MaxCapacity.IMachineProperties.ConsolidatedDipperBoomMass
			Get
				Return _plannerData.ConsolidatedDipperBoomMass
			End Get
		End Property

		''' <summary>
		''' Offered to lift ram code as well as lift plan and capacity code, but, unlike its CoGy
		''' counterpart, not to counterweight code.
		''' </summary>
		Public ReadOnly Property ConsolidatedDipperBoomCoGx As Double Implements Protection.LiftPlan.IPlannerDataAccess.ConsolidatedDipperBoomCoGx, Protection.LiftRam.ILiftRamDataAccess.ConsolidatedDipperBoomCoGx, Protection.MaxCapacity.IMachineProperties.ConsolidatedDipperBoomCoGx
			Get
				Return _plannerData.ConsolidatedDipperBoomCoGx
			End Get
		End Property

		Public ReadOnly Property DipperBoomMinAngleRelativeToStubFore As Double Implements Protection.LiftPlan.IPlannerDataAccess.DipperBoomMinAngleRelativeToStubFore, Protection.MaxCapacity.IMachineProperties.DipperBoomMinAngleRelativeToStubFore
			Get
				Return _plannerData.DipperBoomMinAngleRelativeToStubFore
			End Get
		End Property

		''' <summary>
		''' This Y coordinate and the fore boom X coordinate further down are separate fields with
		''' no pairing logic here.
		''' </summary>
		Public ReadOnly Property ConsolidatedForeCoGy As Double Implements Protection.LiftPlan.IPlannerDataAccess.ConsolidatedForeCoGy, Protection.MaxCapacity.IMachineProperties.ConsolidatedForeCoGy
			Get

				Return _plannerData.ConsolidatedForeCoGy

			End Get

		End Property

		''' <summary>
		''' The dipper length is forwarded unchanged. Unlike ForeLength, it does not drive any
		''' derived property in this class.
		''' </summary>
		Public ReadOnly Property DipperLength As Double Implements Protection.LiftPlan.IPlannerDataAccess.DipperLength, Protection.MaxCapacity.IMachineProperties.DipperLength
			Get
				Return _plannerData.DipperLength
			End Get
		End Property

		Public ReadOnly Property DipperOffsetStepY As Double Implements Protection.LiftPlan.IPlannerDataAccess.DipperOffsetStepY, Protection.MaxCapacity.IMachineProperties.DipperOffsetStepY
			Get
				Return _plannerData.DipperOffsetStepY
			End Get
		End Property

		''' <summary>
		''' The fore boom angle limits, tail, mass and coordinates are forwarded even when
		''' ForeLength is 0, so consumers that query them on a machine without a fore boom still get
		''' the stored numbers.
		''' </summary>
		Public ReadOnly Property ForeBoomMaxAngleRelativeToStub As Double Implements Protection.LiftPlan.IPlannerDataAccess.ForeBoomMaxAngleRelativeToStub, Protection.MaxCapacity.IMachineProperties.ForeBoomMaxAngleRelativeToStub
			Get
				Return _plannerData.ForeBoomMaxAngleRelativeToStub
			End Get
		End Property

		Public ReadOnly Property ForeTailLength As Double Implements Protection.LiftPlan.IPlannerDataAccess.ForeTailLength, Protection.MaxCapacity.IMachineProperties.ForeTailLength
			Get
				Return _plannerData.ForeTailLength
			End Get
		End Property

		Public ReadOnly Property ConsolidatedForeBoomMass As Double Implements Protection.LiftPlan.IPlannerDataAccess.ConsolidatedForeBoomMass, Protection.MaxCapacity.IMachineProperties.ConsolidatedForeBoomMass
			Get
				Return _plannerData.ConsolidatedForeBoomMass
			End Get
		End Property

		Public ReadOnly Property ConsolidatedForeCoGx As Double Implements Protection.LiftPlan.IPlannerDataAccess.ConsolidatedForeCoGx, Protection.MaxCapacity.IMachineProperties.ConsolidatedForeCoGx
			Get
				Return _plannerData.ConsolidatedForeCoGx
			End Get
		End Property

		Public ReadOnly Property ForeBoomMinAngleRelativeToStub As Double Implements Protection.LiftPlan.IPlannerDataAccess.ForeBoomMinAngleRelativeToStub, Protection.MaxCapacity.IMachineProperties.ForeBoomMinAngleRelativeToStub
			Get
				Return _plannerData.ForeBoomMinAngleRelativeToStub
			End Get
		End Property

		''' <summary>
		''' The stub boom's consolidated Y coordinate sits apart from its mass and X coordinate
		''' further down, but all three come straight from the record.
		''' </summary>
		Public ReadOnly Property ConsolidatedStubBoomCoGy As Double Implements Protection.LiftPlan.IPlannerDataAccess.ConsolidatedStubBoomCoGy, Protection.MaxCapacity.IMachineProperties.ConsolidatedStubBoomCoGy
			Get
				Return _plannerData.ConsolidatedStubBoomCoGy
			End Get
		End Property

		''' <summary>
		''' Forwarded unchanged, yet HasForeBoom and both MonoBoomBend properties base their results
		''' on it. Editing this field therefore shifts three other outputs as well.
		''' </summary>
		Public ReadOnly Property ForeLength As Double Implements Protection.LiftPlan.IPlannerDataAccess.ForeLength, Protection.MaxCapacity.IMachineProperties.ForeLength
			Get
				Return _plannerData.ForeLength
			End Get
		End Property

		''' <summary>
		''' The hook configuration enum is passed as stored; no default is substituted when the
		''' record holds an unexpected value.
		''' </summary>
		Public ReadOnly Property HookConfigOption As EnumHookConfigOption Implements Protection.LiftPlan.IPlannerDataAccess.HookConfigOption, Protection.MaxCapacity.IMachineProperties.HookConfigOption
			Get
				Return _plannerData.HookConfigOption
			End Get
		End Property

		''' <summary>
		''' The eight LiftPoint coordinates that follow are separate X and Y Doubles. The lift ram
		''' pins further down, by contrast, are combined into VerticalCoordinate objects.
		''' </summary>
		Public ReadOnly Property LiftPointAltDipperAlp2X As Double Implements Protection.LiftPlan.IPlannerDataAccess.LiftPointAltDipperAlp2X, Protection.MaxCapacity.IMachineProperties.LiftPointAltDipperAlp2X
			Get
				Return _plannerData.LiftPointAltDipperAlp2X
			End Get
		End Property

		Public ReadOnly Property LiftPointAltDipperAlp2Y As Double Implements Protection.LiftPlan.IPlannerDataAccess.LiftPointAltDipperAlp2Y, Protection.MaxCapacity.IMachineProperties.LiftPointAltDipperAlp2Y
			Get
				Return _plannerData.LiftPointAltDipperAlp2Y
			End Get
		End Property

		Public ReadOnly Property LiftPointAltDipperAlpX As Double Implements Protection.LiftPlan.IPlannerDataAccess.LiftPointAltDipperAlpX, Protection.MaxCapacity.IMachineProperties.LiftPointAltDipperAlpX
			Get
				Return _plannerData.LiftPointAltDipperAlpX
			End Get
		End Property

		Public ReadOnly Property LiftPointAltDipperAlpY As Double Implements Protection.LiftPlan.IPlannerDataAccess.LiftPointAltDipperAlpY, Protection.MaxCapacity.IMachineProperties.LiftPointAltDipperAlpY
			Get

				Return _plannerData.LiftPointAltDipperAlpY

			End Get
		End Property

		''' <summary>
		''' The second dipper lift point is forwarded like the first; nothing here requires the two
		''' points to differ.
		''' </summary>
		Public ReadOnly Property LiftPointDipperAlp2X As Double Implements Protection.LiftPlan.IPlannerDataAccess.LiftPointDipperAlp2X, Protection.MaxCapacity.IMachineProperties.LiftPointDipperAlp2X
			Get

				Return _plannerData.LiftPointDipperAlp2X

			End Get

		End Property

		Public ReadOnly Property LiftPointDipperAlp2Y As Double Implements Protection.LiftPlan.IPlannerDataAccess.LiftPointDipperAlp2Y, Protection.MaxCapacity.IMachineProperties.LiftPointDipperAlp2Y
			Get
				Return _plannerData.LiftPointDipperAlp2Y
			End Get
		End Property

		Public ReadOnly Property LiftPointDipperAlpX As Double Implements Protection.LiftPlan.IPlannerDataAccess.LiftPointDipperAlpX, Protection.MaxCapacity.IMachineProperties.LiftPointDipperAlpX
			Get
				Return _plannerData.LiftPointDipperAlpX
			End Get
		End Property

		Public ReadOnly Property LiftPointDipperAlpY As Double Implements Protection.LiftPlan.IPlannerDataAccess.LiftPointDipperAlpY, Protection.MaxCapacity.IMachineProperties.LiftPointDipperAlpY
			Get
				Return _plannerData.LiftPointDipperAlpY
			End Get
		End Property

		''' <summary>
		''' The arm nose clearance is passed as stored, with no sign or range check.
		''' </summary>
		Public ReadOnly Property ArmNoseClearance As Double Implements Protection.LiftPlan.IPlannerDataAccess.ArmNoseClearance, Protection.MaxCapacity.IMachineProperties.ArmNoseClearance
			Get

				Return _plannerData.ArmNoseClearance

			End Get

		End Property

		''' <summary>
		''' The stub pin Z offset has no road, rail or low rail variant in this class, unlike the
		''' stub pin Y offsets further down.
		''' </summary>
		Public ReadOnly Property StubPinZToOrigin As Double Implements Protection.LiftPlan.IPlannerDataAccess.StubPinZToOrigin, Protection.MaxCapacity.IMachineProperties.StubPinZToOrigin
			Get
				Return _plannerData.StubPinZToOrigin
			End Get
		End Property

		''' <summary>
		''' Only the capacity interface receives the special boom deployment; the lift plan
		''' interface gets no boom deployment value from this class.
		''' </summary>
		Public ReadOnly Property SpecialBoomDeployment As EBoomDeployment Implements Protection.MaxCapacity.IMachineProperties.SpecialBoomDeployment
			Get
				Return _plannerData.SpecialBoomDeployment
			End Get
		End Property

		''' <summary>
		''' The Z boom lengths and offsets are forwarded to both interfaces. Nothing here checks
		''' them against OffsetBoom or OffsetBoomLength below.
		''' </summary>
		Public ReadOnly Property ZBoomLengthFirstSection As Double Implements Protection.LiftPlan.IPlannerDataAccess.ZBoomLengthFirstSection, Protection.MaxCapacity.IMachineProperties.ZBoomLengthFirstSection
			Get
				Return _plannerData.ZBoomLengthFirstSection
			End Get
		End Property

		Public ReadOnly Property ZBoomLengthCentralSpan As Double Implements Protection.LiftPlan.IPlannerDataAccess.ZBoomLengthCentralSpan, Protection.MaxCapacity.IMachineProperties.ZBoomLengthCentralSpan
			Get
				Return _plannerData.ZBoomLengthCentralSpan
			End Get
		End Property

		Public ReadOnly Property ZBoomOffsetLeft As Double Implements Protection.LiftPlan.IPlannerDataAccess.ZBoomOffsetLeft, Protection.MaxCapacity.IMachineProperties.ZBoomOffsetLeft
			Get
				Return _plannerData.ZBoomOffsetLeft
			End Get
		End Property

		Public ReadOnly Property ZBoomOffsetRight As Double Implements Protection.LiftPlan.IPlannerDataAccess.ZBoomOffsetRight, Protection.MaxCapacity.IMachineProperties.ZBoomOffsetRight
			Get
				Return _plannerData.ZBoomOffsetRight
			End Get
		End Property

		''' <summary>
		''' The offset boom length is forwarded even if the OffsetBoom enum below selects no offset
		''' boom. Pairing the two is left to the readers.
		''' </summary>
		Public ReadOnly Property OffsetBoomLength As Double Implements Protection.LiftPlan.IPlannerDataAccess.OffsetBoomLength, Protection.MaxCapacity.IMachineProperties.OffsetBoomLength
			Get
				Return _plannerData.OffsetBoomLength
			End Get
		End Property

		Public ReadOnly Property OffsetBoom As EOffsetBoom Implements Protection.LiftPlan.IPlannerDataAccess.OffsetBoom, Protection.MaxCapacity.IMachineProperties.OffsetBoom
			Get
				Return _plannerData.OffsetBoom
			End Get
		End Property

		''' <summary>
		''' Fixed at 0 whatever the record holds, and PlannerData is not read, so every machine
		''' served by this adapter reports 0. The three basket properties below follow the same
		''' rule.
		''' </summary>
		Public ReadOnly Property VerticalMEWPLinkageLength As Double Implements Protection.MaxCapacity.IMachineProperties.VerticalMEWPLinkageLength
			Get
				Return 0
			End Get
		End Property

		Public ReadOnly Property HorizontalMEWPBasketLength As Double Implements Protection.MaxCapacity.IMachineProperties.HorizontalMEWPBasketLength
			Get
				Return 0
			End Get
		End Property

		Public ReadOnly Property HorizontalMEWPBasketWidth As Double Implements Protection.MaxCapacity.IMachineProperties.HorizontalMEWPBasketWidth
			Get
				Return 0
			End Get
		End Property

		Public ReadOnly Property HorizontalMEWPBasketRadius As Double Implements Protection.MaxCapacity.IMachineProperties.HorizontalMEWPBasketRadius
			Get
				Return 0
			End Get
		End Property

		''' <summary>
		''' Also fixed at 0, but unlike the basket properties it is given to the lift plan interface
		''' too, so both lift plan and capacity code see a worker height of 0.
		''' </summary>
		Public ReadOnly Property VerticalWorkerHeight As Double Implements Protection.LiftPlan.IPlannerDataAccess.VerticalWorkerHeight, Protection.MaxCapacity.IMachineProperties.VerticalWorkerHeight
			Get
				Return 0
			End Get
		End Property

		''' <summary>
		''' The quick hitch length, mass and coordinates are four independent fields. A record with
		''' a mass but zero length, or the reverse, is passed on unchanged.
		''' </summary>
		Public ReadOnly Property QuickHitchLength As Double Implements Protection.LiftPlan.IPlannerDataAccess.QuickHitchLength, Protection.MaxCapacity.IMachineProperties.QuickHitchLength
			Get
				Return _plannerData.QuickHitchLength
			End Get
		End Property

		Public ReadOnly Property QuickHitchMass As Double Implements Protection.LiftPlan.IPlannerDataAccess.QuickHitchMass, Protection.MaxCapacity.IMachineProperties.QuickHitchMass
			Get
				Return _plannerData.QuickHitchMass
			End Get
		End Property

		Public ReadOnly Property QuickHitchCoGx As Double Implements Protection.LiftPlan.IPlannerDataAccess.QuickHitchCoGx, Protection.MaxCapacity.IMachineProperties.QuickHitchCoGx
			Get
				Return _plannerData.QuickHitchCoGx
			End Get
		End Property

		Public ReadOnly Property QuickHitchCoGy As Double Implements Protection.LiftPlan.IPlannerDataAccess.QuickHitchCoGy, Protection.MaxCapacity.IMachineProperties.QuickHitchCoGy
			Get
				Return _plannerData.QuickHitchCoGy
			End Get
		End Property

		''' <summary>
		''' The special sensor option enum goes to lift plan and capacity code exactly as stored.
		''' </summary>
		Public ReadOnly Property SpecialSensorOpt As ESpecialSensorOpt Implements Protection.LiftPlan.IPlannerDataAccess.SpecialSensorOpt, Protection.MaxCapacity.IMachineProperties.SpecialSensorOpt
			Get
				Return _plannerData.SpecialSensorOpt
			End Get
		End Property

		''' <summary>
		''' The stub boom min and max angles relative to the base are returned as stored; their
		''' order is not checked.
		''' </summary>
		Public ReadOnly Property StubBoomMinAngleRelativeToBase As Double Implements Protection.LiftPlan.IPlannerDataAccess.StubBoomMinAngleRelativeToBase, Protection.MaxCapacity.IMachineProperties.StubBoomMinAngleRelativeToBase
			Get
				Return _plannerData.StubBoomMinAngleRelativeToBase
			End Get
		End Property

		Public ReadOnly Property StubBoomMaxAngleRelativeToBase As Double Implements Protection.LiftPlan.IPlannerDataAccess.StubBoomMaxAngleRelativeToBase, Protection.MaxCapacity.IMachineProperties.StubBoomMaxAngleRelativeToBase
			Get
				Return _plannerData.StubBoomMaxAngleRelativeToBase
			End Get
		End Property

		''' <summary>
		''' The stub length is forwarded unchanged and is not combined with the fore or dipper
		''' lengths anywhere in this class.
		''' </summary>
		Public ReadOnly Property StubLength As Double Implements Protection.LiftPlan.IPlannerDataAccess.StubLength, Protection.MaxCapacity.IMachineProperties.StubLength
			Get
				Return _plannerData.StubLength
			End Get
		End Property

		''' <summary>
		''' A positive ForeLength suppresses the stored bend and returns 0; only a ForeLength of 0
		''' or less lets the stored value through. Example: ForeLength 4.0 with a stored bend of 0.6
		''' returns 0, while ForeLength 0 returns 0.6.
		''' </summary>
		Public ReadOnly Property MonoBoomBendY As Double Implements Protection.LiftPlan.IPlannerDataAccess.MonoBoomBendY, Protection.MaxCapacity.IMachineProperties.MonoBoomBendY
			Get
				' The test is strictly greater than zero, a different rule from HasForeBoom, which
				' treats any nonzero length as a fore boom.
				If _plannerData.ForeLength > 0 Then

					Return 0

				Else

					Return _plannerData.MonoBoomBendY

				End If

			End Get

		End Property

		''' <summary>
		''' Uses the same ForeLength test as MonoBoomBendY, so the X and Y bend values are always
		''' zeroed or passed through together, never one without the other.
		''' </summary>
		Public ReadOnly Property MonoBoomBendX As Double Implements Protection.LiftPlan.IPlannerDataAccess.MonoBoomBendX, Protection.MaxCapacity.IMachineProperties.MonoBoomBendX
			Get
				If _plannerData.ForeLength > 0 Then

					Return 0

				Else

					Return _plannerData.MonoBoomBendX

				End If
			End Get
		End Property

		''' <summary>
		''' The stub boom's consolidated mass and X coordinate are plain pass-throughs; the bend
		''' rule above does not apply to them.
		''' </summary>
		Public ReadOnly Property ConsolidatedStubBoomMass As Double Implements Protection.LiftPlan.IPlannerDataAccess.ConsolidatedStubBoomMass, Protection.MaxCapacity.IMachineProperties.ConsolidatedStubBoomMass
			Get
				Return _plannerData.ConsolidatedStubBoomMass
			End Get
		End Property

		Public ReadOnly Property ConsolidatedStubBoomCoGx As Double Implements Protection.LiftPlan.IPlannerDataAccess.ConsolidatedStubBoomCoGx, Protection.MaxCapacity.IMachineProperties.ConsolidatedStubBoomCoGx
			Get
				Return _plannerData.ConsolidatedStubBoomCoGx
			End Get
		End Property

		''' <summary>
		''' The road and rail base values, and the road, stabiliser road, rail and low rail stub pin
		''' offsets below, are all exposed at once. IsRailCapable is not consulted, so choosing
		''' which set applies is left to the reading code.
		''' </summary>
		Public ReadOnly Property RoadBaseCoGy As Double Implements Protection.LiftPlan.IPlannerDataAccess.RoadBaseCoGy, Protection.MaxCapacity.IMachineProperties.RoadBaseCoGy
			Get
				Return _plannerData.RoadBaseCoGy
			End Get
		End Property

		Public ReadOnly Property StabiliserRoadStubPinYToOrigin As Double Implements Protection.LiftPlan.IPlannerDataAccess.StabiliserRoadStubPinYToOrigin, Protection.MaxCapacity.IMachineProperties.StabiliserRoadStubPinYToOrigin
			Get
				Return _plannerData.StabiliserRoadStubPinYToOrigin
			End Get
		End Property

		Public ReadOnly Property RoadStubPinYToOrigin As Double Implements Protection.LiftPlan.IPlannerDataAccess.RoadStubPinYToOrigin, Protection.MaxCapacity.IMachineProperties.RoadStubPinYToOrigin
			Get
				Return _plannerData.RoadStubPinYToOrigin
			End Get
		End Property

		''' <summary>
		''' This rail Y offset is read even on an adapter whose rail capability flag is False.
		''' </summary>
		Public ReadOnly Property RailStubPinYToOrigin As Double Implements Protection.LiftPlan.IPlannerDataAccess.RailStubPinYToOrigin, Protection.MaxCapacity.IMachineProperties.RailStubPinYToOrigin
			Get
				Return _plannerData.RailStubPinYToOrigin

			End Get

		End Property

		Public ReadOnly Property RailBaseCoGy As Double Implements Protection.LiftPlan.IPlannerDataAccess.RailBaseCoGy, Protection.MaxCapacity.IMachineProperties.RailBaseCoGy
			Get
				Return _plannerData.RailBaseCoGy
			End Get
		End Property

		''' <summary>
		''' The low rail offset has no X or Y in its name and is a single Double, forwarded like the
		''' others.
		''' </summary>
		Public ReadOnly Property LowRailStubPinToOrigin As Double Implements Protection.LiftPlan.IPlannerDataAccess.LowRailStubPinToOrigin, Protection.MaxCapacity.IMachineProperties.LowRailStubPinToOrigin
			Get
				Return _plannerData.LowRailStubPinToOrigin
			End Get
		End Property

		Public ReadOnly Property StubPinXToOrigin As Double Implements Protection.LiftPlan.IPlannerDataAccess.StubPinXToOrigin, Protection.MaxCapacity.IMachineProperties.StubPinXToOrigin
			Get
				Return _plannerData.StubPinXToOrigin
			End Get
		End Property

		''' <summary>
		''' The capacity member is spelled consolidatedExcavatorBodyMass and matches because member
		''' names ignore case.
		''' </summary>
		Public ReadOnly Property ConsolidatedExcavatorBodyMass As Double Implements Protection.LiftPlan.IPlannerDataAccess.ConsolidatedExcavatorBodyMass, Protection.MaxCapacity.IMachineProperties.consolidatedExcavatorBodyMass
			Get
				Return _plannerData.ConsolidatedExcavatorBodyMass
			End Get
		End Property

		''' <summary>
		''' The excavator's consolidated X and Y coordinates go to lift plan and capacity code;
		''' counterweight code does not receive them here.
		''' </summary>
		Public ReadOnly Property ConsolidatedExcavatorCoGx As Double Implements Protection.LiftPlan.IPlannerDataAccess.ConsolidatedExcavatorCoGx, Protection.MaxCapacity.IMachineProperties.ConsolidatedExcavatorCoGx
			Get
				Return _plannerData.ConsolidatedExcavatorCoGx
			End Get
		End Property

		Public ReadOnly Property ConsolidatedExcavatorCoGy As Double Implements Protection.LiftPlan.IPlannerDataAccess.ConsolidatedExcavatorCoGy, Protection.MaxCapacity.IMachineProperties.ConsolidatedExcavatorCoGy
			Get
				Return _plannerData.ConsolidatedExcavatorCoGy
			End Get
		End Property

		''' <summary>
		''' Counterweight mass and CoGy go to lift plan and capacity code, while CoGx, the extended
		''' CoGx and the options further down go to counterweight code, with the lift plan side also
		''' getting both CoGx values. No single interface receives the full counterweight set
		''' through this class.
		''' </summary>
		Public ReadOnly Property CounterWeightMass As Double Implements Protection.LiftPlan.IPlannerDataAccess.CounterWeightMass, Protection.MaxCapacity.IMachineProperties.CounterWeightMass
			Get
				Return _plannerData.CounterWeightMass
			End Get
		End Property

		Public ReadOnly Property CounterWeightCoGy As Double Implements Protection.LiftPlan.IPlannerDataAccess.CounterWeightCoGy, Protection.MaxCapacity.IMachineProperties.CounterWeightCoGy
			Get
				Return _plannerData.CounterWeightCoGy
			End Get
		End Property

		Public ReadOnly Property RoadBaseCoGx As Double Implements Protection.LiftPlan.IPlannerDataAccess.RoadBaseCoGx, Protection.MaxCapacity.IMachineProperties.RoadBaseCoGx
			Get
				Return _plannerData.RoadBaseCoGx
			End Get
		End Property

		''' <summary>
		''' The base mass is uncombined and is forwarded alongside the consolidated body mass above;
		''' neither is computed from the other here.
		''' </summary>
		Public ReadOnly Property ExcavatorBaseMass As Double Implements Protection.LiftPlan.IPlannerDataAccess.ExcavatorBaseMass, Protection.MaxCapacity.IMachineProperties.ExcavatorBaseMass
			Get
				Return _plannerData.ExcavatorBaseMass
			End Get
		End Property

		''' <summary>
		''' Each rated capacity is paired with an Apply flag further down, typed Integer. The two
		''' are forwarded separately, and this class never applies a flag to its capacity, so a
		''' capacity whose flag is off still reports its stored number.
		''' </summary>
		Public ReadOnly Property Alp1RatedMaxCapacity As Double Implements Protection.LiftPlan.IPlannerDataAccess.Alp1RatedMaxCapacity, Protection.MaxCapacity.IMachineProperties.Alp1RatedMaxCapacity
			Get
				Return _plannerData.Alp1RatedMaxCapacity
			End Get
		End Property

		Public ReadOnly Property Alp2RatedMaxCapacity As Double Implements Protection.LiftPlan.IPlannerDataAccess.Alp2RatedMaxCapacity, Protection.MaxCapacity.IMachineProperties.Alp2RatedMaxCapacity
			Get
				Return _plannerData.Alp2RatedMaxCapacity
			End Get
		End Property

		''' <summary>
		''' The alternative dipper rated capacities mirror the standard ones above and are forwarded
		''' in the same unconditional way.
		''' </summary>
		Public ReadOnly Property AltDipperAlp1RatedMaxCapacity As Double Implements Protection.LiftPlan.IPlannerDataAccess.AltDipperAlp1RatedMaxCapacity, Protection.MaxCapacity.IMachineProperties.AltDipperAlp1RatedMaxCapacity
			Get
				Return _plannerData.AltDipperAlp1RatedMaxCapacity
			End Get
		End Property

		Public ReadOnly Property AltDipperAlp2RatedMaxCapacity As Double Implements Protection.LiftPlan.IPlannerDataAccess.AltDipperAlp2RatedMaxCapacity, Protection.MaxCapacity.IMachineProperties.AltDipperAlp2RatedMaxCapacity
			Get
				Return _plannerData.AltDipperAlp2RatedMaxCapacity
			End Get
		End Property

		''' <summary>
		''' The Apply flags stay Integer rather than Boolean from record to interface. Any meaning
		''' given to particular numbers is decided by the consumers, not converted here.
		''' </summary>
		Public ReadOnly Property ApplyAlp1RatedMaxCapacity As Integer Implements Protection.LiftPlan.IPlannerDataAccess.ApplyAlp1RatedMaxCapacity, Protection.MaxCapacity.IMachineProperties.ApplyAlp1RatedMaxCapacity
			Get
				Return _plannerData.ApplyAlp1RatedMaxCapacity
			End Get
		End Property

		Public ReadOnly Property ApplyAlp2RatedMaxCapacity As Integer Implements Protection.LiftPlan.IPlannerDataAccess.ApplyAlp2RatedMaxCapacity, Protection.MaxCapacity.IMachineProperties.ApplyAlp2RatedMaxCapacity
			Get
				Return _plannerData.ApplyAlp2RatedMaxCapacity
			End Get
		End Property

		Public ReadOnly Property ApplyAltDipperAlp1RatedMaxCapacity As Integer Implements Protection.LiftPlan.IPlannerDataAccess.ApplyAltDipperAlp1RatedMaxCapacity, Protection.MaxCapacity.IMachineProperties.ApplyAltDipperAlp1RatedMaxCapacity
			Get
				Return _plannerData.ApplyAltDipperAlp1RatedMaxCapacity
			End Get
		End Property

		Public ReadOnly Property ApplyAltDipperAlp2RatedMaxCapacity As Integer Implements Protection.LiftPlan.IPlannerDataAccess.ApplyAltDipperAlp2RatedMaxCapacity, Protection.MaxCapacity.IMachineProperties.ApplyAltDipperAlp2RatedMaxCapacity
			Get
				Return _plannerData.ApplyAltDipperAlp2RatedMaxCapacity
			End Get
		End Property

		''' <summary>
		''' The dipper and jib Apply flags below follow the same pattern, each forwarded
		''' independently of its capacity value.
		''' </summary>
		Public ReadOnly Property ApplyExtendedDipperMaxCapacity As Integer Implements Protection.LiftPlan.IPlannerDataAccess.ApplyExtendedDipperMaxCapacity, Protection.MaxCapacity.IMachineProperties.ApplyExtendedDipperMaxCapacity
			Get
				Return _plannerData.ApplyExtendedDipperMaxCapacity
			End Get
		End Property

		Public ReadOnly Property ApplyExtendedJibMaxCapacity As Integer Implements Protection.LiftPlan.IPlannerDataAccess.ApplyExtendedJibMaxCapacity, Protection.MaxCapacity.IMachineProperties.ApplyExtendedJibMaxCapacity
			Get
				Return _plannerData.ApplyExtendedJibMaxCapacity
			End Get
		End Property

		Public ReadOnly Property ApplyFixedJibMaxCapacity As Integer Implements Protection.LiftPlan.IPlannerDataAccess.ApplyFixedJibMaxCapacity, Protection.MaxCapacity.IMachineProperties.ApplyFixedJibMaxCapacity
			Get
				Return _plannerData.ApplyFixedJibMaxCapacity
			End Get
		End Property

		Public ReadOnly Property ApplyQhRatedMaxCapacity As Integer Implements Protection.LiftPlan.IPlannerDataAccess.ApplyQhRatedMaxCapacity, Protection.MaxCapacity.IMachineProperties.ApplyQhRatedMaxCapacity
			Get
				Return _plannerData.ApplyQhRatedMaxCapacity
			End Get
		End Property

		Public ReadOnly Property ApplyRetractedDipperMaxCapacity As Integer Implements Protection.LiftPlan.IPlannerDataAccess.ApplyRetractedDipperMaxCapacity, Protection.MaxCapacity.IMachineProperties.ApplyRetractedDipperMaxCapacity
			Get
				Return _plannerData.ApplyRetractedDipperMaxCapacity
			End Get
		End Property

		Public ReadOnly Property ApplyRetractedJibMaxCapacity As Integer Implements Protection.LiftPlan.IPlannerDataAccess.ApplyRetractedJibMaxCapacity, Protection.MaxCapacity.IMachineProperties.ApplyRetractedJibMaxCapacity
			Get
				Return _plannerData.ApplyRetractedJibMaxCapacity
			End Get
		End Property

		''' <summary>
		''' The interface name and the PlannerData field differ: this reads DblRetractedJibMax.
		''' Renaming either side means keeping this mapping in step.
		''' </summary>
		Public ReadOnly Property RetractedJibMax As Double Implements Protection.LiftPlan.IPlannerDataAccess.RetractedJibMax, Protection.MaxCapacity.IMachineProperties.RetractedJibMax
			Get
				Return _plannerData.DblRetractedJibMax
			End Get
		End Property

		''' <summary>
		''' The dual hydraulic limit flag goes to lift plan and capacity code only. The in-limit
		''' duty percentage below additionally reaches lift ram code.
		''' </summary>
		Public ReadOnly Property DualHydraulicLimitEnabled As Integer Implements Protection.LiftPlan.IPlannerDataAccess.DualHydraulicLimitEnabled, Protection.MaxCapacity.IMachineProperties.DualHydraulicLimitEnabled
			Get
				Return _plannerData.DualHydraulicLimitEnabled
			End Get
		End Property

		''' <summary>
		''' The only member implementing IDutiesAndCaps by that interface's own name, and it is also
		''' given to lift ram code. The other duty percentages below reach only lift plan and
		''' capacity code.
		''' </summary>
		Public ReadOnly Property DutyPercentInHydraulicLimit As Integer Implements Protection.LiftPlan.IPlannerDataAccess.DutyPercentInHydraulicLimit, IDutiesAndCaps.DutyPercentInHydraulicLimit, ILiftRamDataAccess.DutyPercentInHydraulicLimit
			Get
				Return _plannerData.DutyPercentInHydraulicLimit
			End Get
		End Property

		''' <summary>
		''' The duty percentages are Integers returned without clamping, so values above 100 or
		''' below 0 in the record reach consumers unchanged.
		''' </summary>
		Public ReadOnly Property DutyPercentLowRailLockedAxles As Integer Implements Protection.LiftPlan.IPlannerDataAccess.DutyPercentLowRailLockedAxles, Protection.MaxCapacity.IMachineProperties.DutyPercentLowRailLockedAxles
			Get
				Return _plannerData.DutyPercentLowRailLockedAxles
			End Get
		End Property

		Public ReadOnly Property DutyPercentLowRailLockedTwoWheelTip As Integer Implements Protection.LiftPlan.IPlannerDataAccess.DutyPercentLowRailLockedTwoWheelTip, Protection.MaxCapacity.IMachineProperties.DutyPercentLowRailLockedTwoWheelTip
			Get
				Return _plannerData.DutyPercentLowRailLockedTwoWheelTip
			End Get
		End Property

		Public ReadOnly Property DutyPerCentPairedTandem As Integer Implements Protection.LiftPlan.IPlannerDataAccess.DutyPerCentPairedTandem, Protection.MaxCapacity.IMachineProperties.DutyPerCentPairedTandem
			Get
				Return _plannerData.DutyPerCentPairedTandem
			End Get
		End Property

		''' <summary>
		''' The capacity member is spelled DutyPerCentUnpairedTandem with a lower-case p, which
		''' still matches because case is ignored.
		''' </summary>
		Public ReadOnly Property DutyPerCentUnPairedTandem As Integer Implements Protection.LiftPlan.IPlannerDataAccess.DutyPerCentUnPairedTandem, Protection.MaxCapacity.IMachineProperties.DutyPerCentUnpairedTandem
			Get
				Return _plannerData.DutyPerCentUnPairedTandem
			End Get
		End Property

		Public ReadOnly Property DutyPercentLowRailUnlockedAxles As Integer Implements Protection.LiftPlan.IPlannerDataAccess.DutyPercentLowRailUnlockedAxles, Protection.MaxCapacity.IMachineProperties.DutyPercentLowRailUnlockedAxles
			Get
				Return _plannerData.DutyPercentLowRailUnlockedAxles
			End Get
		End Property

		''' <summary>
		''' The one-wheel and two-wheel tip percentages for locked rail axles are separate fields,
		''' and no ordering between them is enforced here.
		''' </summary>
		Public ReadOnly Property DutyPercentRailLockedAxleOneWheelTip As Integer Implements Protection.LiftPlan.IPlannerDataAccess.DutyPercentRailLockedAxleOneWheelTip, Protection.MaxCapacity.IMachineProperties.DutyPercentRailLockedAxleOneWheelTip
			Get
				Return _plannerData.DutyPercentRailLockedAxleOneWheelTip
			End Get
		End Property

		Public ReadOnly Property DutyPercentRailLockedAxleTwoWheelTip As Integer Implements Protection.LiftPlan.IPlannerDataAccess.DutyPercentRailLockedAxleTwoWheelTip, Protection.MaxCapacity.IMachineProperties.DutyPercentRailLockedAxleTwoWheelTip
			Get
				Return _plannerData.DutyPercentRailLockedAxleTwoWheelTip
			End Get
		End Property

		Public ReadOnly Property DutyPercentRailLondonUnderground As Integer Implements Protection.LiftPlan.IPlannerDataAccess.DutyPercentRailLondonUnderground, Protection.MaxCapacity.IMachineProperties.DutyPercentRailLondonUnderground
			Get
				Return _plannerData.DutyPercentRailLondonUnderground
			End Get
		End Property

		Public ReadOnly Property DutyPercentRailUnlockedAxle As Integer Implements Protection.LiftPlan.IPlannerDataAccess.DutyPercentRailUnlockedAxle, Protection.MaxCapacity.IMachineProperties.DutyPercentRailUnlockedAxle
			Get
				Return _plannerData.DutyPercentRailUnlockedAxle
			End Get
		End Property

		''' <summary>
		''' Road, stabiliser and rail duty percentages are independent of each other and of
		''' IsRailCapable; all of them are available on every adapter.
		''' </summary>
		Public ReadOnly Property DutyPercentRoad As Integer Implements Protection.LiftPlan.IPlannerDataAccess.DutyPercentRoad, Protection.MaxCapacity.IMachineProperties.DutyPercentRoad
			Get
				Return _plannerData.DutyPercentRoad
			End Get
		End Property

		Public ReadOnly Property DutyPerCentStabiliser As Integer Implements Protection.LiftPlan.IPlannerDataAccess.DutyPerCentStabiliser, Protection.MaxCapacity.IMachineProperties.DutyPerCentStabiliser
			Get
				Return _plannerData.DutyPerCentStabiliser
			End Get
		End Property

		''' <summary>
		''' Forwarded as an Integer flag only. No capacity reduction is carried out in this class.
		''' </summary>
		Public ReadOnly Property Enable500KgsMinCapacityReduction As Integer Implements Protection.LiftPlan.IPlannerDataAccess.Enable500KgsMinCapacityReduction, Protection.MaxCapacity.IMachineProperties.Enable500KgsMinCapacityReduction
			Get
				Return _plannerData.Enable500KgsMinCapacityReduction
			End Get
		End Property

		''' <summary>
		''' The dipper and jib maximum capacities in this group are plain Doubles from the record,
		''' with no unit conversion or rounding here.
		''' </summary>
		Public ReadOnly Property ExtendedDipperMaxCapacity As Double Implements Protection.LiftPlan.IPlannerDataAccess.ExtendedDipperMaxCapacity, Protection.MaxCapacity.IMachineProperties.ExtendedDipperMaxCapacity
			Get
				Return _plannerData.ExtendedDipperMaxCapacity
			End Get
		End Property

		Public ReadOnly Property ExtendedJibMaxCapacity As Double Implements Protection.LiftPlan.IPlannerDataAccess.ExtendedJibMaxCapacity, Protection.MaxCapacity.IMachineProperties.ExtendedJibMaxCapacity
			Get
				Return _plannerData.ExtendedJibMaxCapacity
			End Get
		End Property

		Public ReadOnly Property FixedJibMaxCapacity As Double Implements Protection.LiftPlan.IPlannerDataAccess.FixedJibMaxCapacity, Protection.MaxCapacity.IMachineProperties.FixedJibMaxCapacity
			Get
				Return _plannerData.FixedJibMaxCapacity
			End Get
		End Property

		Public ReadOnly Property MaximumAllowableLoadForInputActive As Double Implements Protection.LiftPlan.IPlannerDataAccess.MaximumAllowableLoadForInputActive, Protection.MaxCapacity.IMachineProperties.MaximumAllowableLoadForInputActive
			Get
				Return _plannerData.MaximumAllowableLoadForInputActive
			End Get
		End Property

		Public ReadOnly Property QhRatedMaxCapacity As Double Implements Protection.LiftPlan.IPlannerDataAccess.QhRatedMaxCapacity, Protection.MaxCapacity.IMachineProperties.QhRatedMaxCapacity
			Get
				Return _plannerData.QhRatedMaxCapacity
			End Get
		End Property

		''' <summary>
		''' The rated maximum capacity is returned even when RatedMaximumCapacityEnabled below is
		''' off; the flag is not applied here.
		''' </summary>
		Public ReadOnly Property RatedMaximumCapacity As Double Implements Protection.LiftPlan.IPlannerDataAccess.RatedMaximumCapacity, Protection.MaxCapacity.IMachineProperties.RatedMaximumCapacity
			Get
				Return _plannerData.RatedMaximumCapacity
			End Get
		End Property

		Public ReadOnly Property RatedMaximumCapacityEnabled As Integer Implements Protection.LiftPlan.IPlannerDataAccess.RatedMaximumCapacityEnabled, Protection.MaxCapacity.IMachineProperties.RatedMaximumCapacityEnabled
			Get
				Return _plannerData.RatedMaximumCapacityEnabled
			End Get
		End Property

		Public ReadOnly Property RetractedDipperMaxCapacity As Double Implements Protection.LiftPlan.IPlannerDataAccess.RetractedDipperMaxCapacity, Protection.MaxCapacity.IMachineProperties.RetractedDipperMaxCapacity
			Get
				Return _plannerData.RetractedDipperMaxCapacity
			End Get
		End Property

		''' <summary>
		''' CInt converts the stored value to the Integer the interfaces expect. If that value is
		''' Boolean, True becomes -1 rather than 1, and a number outside Integer range raises an
		''' OverflowException.
		''' </summary>
		Public ReadOnly Property TwinUnlockRailAxlesEnabled As Integer Implements Protection.LiftPlan.IPlannerDataAccess.TwinUnlockRailAxlesEnabled, Protection.MaxCapacity.IMachineProperties.TwinUnlockRailAxlesEnabled
			Get
				Return CInt(_plannerData.TwinUnlockRailAxlesEnabled)
			End Get
		End Property

		''' <summary>
		''' Road reducer settings come as an unprefixed pair and an Unlocked pair below. This flag
		''' and both pairs are forwarded independently, and none of them selects the others here.
		''' </summary>
		Public ReadOnly Property DualRoadUnlockLockReducerEnabled As Integer Implements Protection.LiftPlan.IPlannerDataAccess.DualRoadUnlockLockReducerEnabled, Protection.MaxCapacity.IMachineProperties.DualRoadUnlockLockReducerEnabled
			Get
				Return _plannerData.DualRoadUnlockLockReducerEnabled
			End Get
		End Property

		''' <summary>
		''' Narrowed to Integer, whereas UnlockedRoadReducerEndPoint and both rail end points stay
		''' Double. For a fractional stored value, CInt rounds to the nearest whole number with ties
		''' to even, so 12.5 gives 12 and 13.5 gives 14, and the fraction is lost.
		''' </summary>
		Public ReadOnly Property RoadReducerEndPoint As Integer Implements Protection.LiftPlan.IPlannerDataAccess.RoadReducerEndPoint, Protection.MaxCapacity.IMachineProperties.RoadReducerEndPoint
			Get
				Return CInt(_plannerData.RoadReducerEndPoint)
			End Get
		End Property

		''' <summary>
		''' The reducer percentages are Doubles with no clamping, so the record's exact value
		''' reaches consumers.
		''' </summary>
		Public ReadOnly Property RoadReducerPercentage As Double Implements Protection.LiftPlan.IPlannerDataAccess.RoadReducerPercentage, Protection.MaxCapacity.IMachineProperties.RoadReducerPercentage
			Get
				Return _plannerData.RoadReducerPercentage
			End Get
		End Property

		Public ReadOnly Property UnlockedRoadReducerEndPoint As Double Implements Protection.LiftPlan.IPlannerDataAccess.UnlockedRoadReducerEndPoint, Protection.MaxCapacity.IMachineProperties.UnlockedRoadReducerEndPoint
			Get
				Return _plannerData.UnlockedRoadReducerEndPoint
			End Get
		End Property

		Public ReadOnly Property UnlockedRoadReducerPercentage As Double Implements Protection.LiftPlan.IPlannerDataAccess.UnlockedRoadReducerPercentage, Protection.MaxCapacity.IMachineProperties.UnlockedRoadReducerPercentage
			Get
				Return _plannerData.UnlockedRoadReducerPercentage
			End Get
		End Property

		''' <summary>
		''' The rail reducer flag, pairs and percentages mirror the road ones above. The rail end
		''' points, however, keep their fractional part.
		''' </summary>
		Public ReadOnly Property DualRailUnlockLockReducerEnabled As Integer Implements Protection.LiftPlan.IPlannerDataAccess.DualRailUnlockLockReducerEnabled, Protection.MaxCapacity.IMachineProperties.DualRailUnlockLockReducerEnabled
			Get
				Return _plannerData.DualRailUnlockLockReducerEnabled
			End Get
		End Property

		''' <summary>
		''' Kept as Double, so the rail end point keeps fractions that the road end point above
		''' loses.
		''' </summary>
		Public ReadOnly Property RailReducerEndPoint As Double Implements Protection.LiftPlan.IPlannerDataAccess.RailReducerEndPoint, Protection.MaxCapacity.IMachineProperties.RailReducerEndPoint
			Get
				Return _plannerData.RailReducerEndPoint
			End Get
		End Property

		Public ReadOnly Property RailReducerPercentage As Double Implements Protection.LiftPlan.IPlannerDataAccess.RailReducerPercentage, Protection.MaxCapacity.IMachineProperties.RailReducerPercentage
			Get
				Return _plannerData.RailReducerPercentage
			End Get
		End Property

		Public ReadOnly Property UnlockedRailReducerEndPoint As Double Implements Protection.LiftPlan.IPlannerDataAccess.UnlockedRailReducerEndPoint, Protection.MaxCapacity.IMachineProperties.UnlockedRailReducerEndPoint
			Get
				Return _plannerData.UnlockedRailReducerEndPoint
			End Get
		End Property

		Public ReadOnly Property UnlockedRailReducerPercentage As Double Implements Protection.LiftPlan.IPlannerDataAccess.UnlockedRailReducerPercentage, Protection.MaxCapacity.IMachineProperties.UnlockedRailReducerPercentage
			Get
				Return _plannerData.UnlockedRailReducerPercentage
			End Get
		End Property

		''' <summary>
		''' Counterweight X coordinates go to lift plan and counterweight code; capacity code gets
		''' the mass and CoGy above instead.
		''' </summary>
		Public ReadOnly Property CounterWeightCoGx As Double Implements Protection.LiftPlan.IPlannerDataAccess.CounterWeightCoGx, Protection.CounterWeight.ICounterWeightDataAccess.CounterWeightCoGx
			Get
				Return _plannerData.CounterWeightCoGx
			End Get
		End Property

		''' <summary>
		''' The extended X coordinate is a separate field. This class does not pick between it and
		''' CounterWeightCoGx.
		''' </summary>
		Public ReadOnly Property CounterWeightExtendedCoGx As Double Implements Protection.LiftPlan.IPlannerDataAccess.CounterWeightExtendedCoGx, Protection.CounterWeight.ICounterWeightDataAccess.CounterWeightExtendedCoGx
			Get
				Return _plannerData.CounterWeightExtendedCoGx
			End Get
		End Property

		''' <summary>
		''' Only the counterweight interface receives the options. With HasForeBoom, the dipper boom
		''' CoGy and both CoGx values, this makes up the counterweight view this class provides.
		''' </summary>
		Public ReadOnly Property CounterWeightOptions As ECounterWeightOptions Implements Protection.CounterWeight.ICounterWeightDataAccess.CounterWeightOptions
			Get
				Return _plannerData.CounterWeightOptions
			End Get
		End Property

		''' <summary>
		''' Hard-coded False for both lift plan and lift ram code. The record is not consulted, so
		''' no adapter of this type ever reports this mode.
		''' </summary>
		Public ReadOnly Property IsPld As Boolean Implements Protection.LiftPlan.IPlannerDataAccess.IsPld, ILiftRamDataAccess.IsPld
			Get
				Return False
			End Get
		End Property

		''' <summary>
		''' The hydraulic lift ram values go only to lift plan and lift ram code.
		''' HydraulicLiftRamEfficency keeps its interface spelling, which must match exactly apart
		''' from letter case.
		''' </summary>
		Public ReadOnly Property HydraulicLiftRamEfficency As Double Implements Protection.LiftPlan.IPlannerDataAccess.HydraulicLiftRamEfficency, ILiftRamDataAccess.HydraulicLiftRamEfficency
			Get
				Return _plannerData.HydraulicLiftRamEfficency
			End Get
		End Property

		Public ReadOnly Property HydraulicLiftRamEfficiencyLimit As Double Implements Protection.LiftPlan.IPlannerDataAccess.HydraulicLiftRamEfficiencyLimit, ILiftRamDataAccess.HydraulicLiftRamEfficiencyLimit
			Get
				Return _plannerData.HydraulicLiftRamEfficiencyLimit
			End Get
		End Property

		Public ReadOnly Property HydraulicLiftRamPressureLimit As Double Implements Protection.LiftPlan.IPlannerDataAccess.HydraulicLiftRamPressureLimit, ILiftRamDataAccess.HydraulicLiftRamPressureLimit
			Get
				Return _plannerData.HydraulicLiftRamPressureLimit
			End Get
		End Property

		''' <summary>
		''' The return pressure flag stays an Integer, like the other enable flags, and is not
		''' turned into a Boolean here.
		''' </summary>
		Public ReadOnly Property HydraulicReturnPressureEnabled As Integer Implements Protection.LiftPlan.IPlannerDataAccess.HydraulicReturnPressureEnabled, ILiftRamDataAccess.HydraulicReturnPressureEnabled
			Get
				Return _plannerData.HydraulicReturnPressureEnabled
			End Get
		End Property

		''' <summary>
		''' Assembled on every read from separate X and Y fields, passed X first and Y second, so
		''' each access yields a new VerticalCoordinate built from the record's values at that
		''' moment.
		''' </summary>
		Public ReadOnly Property CentreLiftRamFootPin As VerticalCoordinate Implements Protection.LiftPlan.IPlannerDataAccess.CentreLiftRamFootPin, Protection.LiftRam.ILiftRamDataAccess.CentreLiftRamFootPin
			Get
				Return new VerticalCoordinate(_plannerData.CentreLiftRamFootPinX,_plannerData.CentreLiftRamFootPinY)
			End Get
		End Property

		''' <summary>
		''' The top pin is built the same way as the foot pin. Its X and Y come from a different
		''' pair of fields and are read at the same call.
		''' </summary>
		Public ReadOnly Property CentreLiftRamTopPin As VerticalCoordinate Implements Protection.LiftPlan.IPlannerDataAccess.CentreLiftRamTopPin, Protection.LiftRam.ILiftRamDataAccess.CentreLiftRamTopPin
			Get
				Return new VerticalCoordinate (_plannerData.CentreLiftRamTopPinX,_plannerData.CentreLiftRamTopPinY)
			End Get
		End Property

		''' <summary>
		''' The centre, side and scissor geometry are all exposed whatever this setting holds;
		''' choosing which geometry fits the configuration is not done here.
		''' </summary>
		Public ReadOnly Property LiftRamConfiguration As ELiftRamConfiguration Implements Protection.LiftPlan.IPlannerDataAccess.LiftRamConfiguration, Protection.LiftRam.ILiftRamDataAccess.LiftRamConfiguration
			Get
				Return _plannerData.LiftRamConfiguration
			End Get
		End Property

		''' <summary>
		''' The internal and rod radii are forwarded separately, and nothing here checks that the
		''' rod radius is smaller than the internal radius.
		''' </summary>
		Public ReadOnly Property LiftRamInternalRadius As Double Implements Protection.LiftPlan.IPlannerDataAccess.LiftRamInternalRadius, Protection.LiftRam.ILiftRamDataAccess.LiftRamInternalRadius
			Get
				Return _plannerData.LiftRamInternalRadius
			End Get
		End Property

		Public ReadOnly Property LiftRamRodRadius As Double Implements Protection.LiftPlan.IPlannerDataAccess.LiftRamRodRadius, ILiftRamDataAccess.LiftRamRodRadius
			Get
				Return _plannerData.LiftRamRodRadius
			End Get
		End Property

		''' <summary>
		''' The scissor link positions and lengths that follow are plain Doubles shared by lift plan
		''' and lift ram code only.
		''' </summary>
		Public ReadOnly Property ScissorLiftBackLinkFromStubX As Double Implements Protection.LiftPlan.IPlannerDataAccess.ScissorLiftBackLinkFromStubX, ILiftRamDataAccess.ScissorLiftBackLinkFromStubX
			Get
				Return _plannerData.ScissorLiftBackLinkFromStubX
			End Get
		End Property

		Public ReadOnly Property ScissorLiftBackLinkFromStubY As Double Implements Protection.LiftPlan.IPlannerDataAccess.ScissorLiftBackLinkFromStubY, ILiftRamDataAccess.ScissorLiftBackLinkFromStubY
			Get
				Return _plannerData.ScissorLiftBackLinkFromStubY
			End Get
		End Property

		Public ReadOnly Property ScissorLiftBackLinkLength As Double Implements Protection.LiftPlan.IPlannerDataAccess.ScissorLiftBackLinkLength, ILiftRamDataAccess.ScissorLiftBackLinkLength
			Get
				Return _plannerData.ScissorLiftBackLinkLength
			End Get
		End Property

		Public ReadOnly Property ScissorLiftRamFromStubPinX As Double Implements Protection.LiftPlan.IPlannerDataAccess.ScissorLiftRamFromStubPinX, ILiftRamDataAccess.ScissorLiftRamFromStubPinX
			Get
				Return _plannerData.ScissorLiftRamFromStubPinX
			End Get
		End Property

		Public ReadOnly Property ScissorLiftRamFromStubPinY As Double Implements Protection.LiftPlan.IPlannerDataAccess.ScissorLiftRamFromStubPinY, ILiftRamDataAccess.ScissorLiftRamFromStubPinY
			Get
				Return _plannerData.ScissorLiftRamFromStubPinY
			End Get
		End Property

		Public ReadOnly Property ScissorLiftTopLinkLength As Double Implements Protection.LiftPlan.IPlannerDataAccess.ScissorLiftTopLinkLength, ILiftRamDataAccess.ScissorLiftTopLinkLength
			Get
				Return _plannerData.ScissorLiftTopLinkLength
			End Get
		End Property

		Public ReadOnly Property ScissorLiftTopLinkX As Double Implements Protection.LiftPlan.IPlannerDataAccess.ScissorLiftTopLinkX, ILiftRamDataAccess.ScissorLiftTopLinkX
			Get
				Return _plannerData.ScissorLiftTopLinkX
			End Get
		End Property

		Public ReadOnly Property ScissorLiftTopLinkY As Double Implements Protection.LiftPlan.IPlannerDataAccess.ScissorLiftTopLinkY, ILiftRamDataAccess.ScissorLiftTopLinkY
			Get
				Return _plannerData.ScissorLiftTopLinkY
			End Get
		End Property

		''' <summary>
		''' Built the same way as the centre pins: X field first, Y second, and a new coordinate on
		''' every read.
		''' </summary>
		Public ReadOnly Property SideLiftRamFootPin As VerticalCoordinate Implements Protection.LiftPlan.IPlannerDataAccess.SideLiftRamFootPin, Protection.LiftRam.ILiftRamDataAccess.SideLiftRamFootPin
			Get
				Return New VerticalCoordinate (_plannerData.SideLiftRamFootPinX,_plannerData.SideLiftRamFootPinY)
			End Get
		End Property

		Public ReadOnly Property SideLiftRamTopPin As VerticalCoordinate Implements Protection.LiftPlan.IPlannerDataAccess.SideLiftRamTopPin, Protection.LiftRam.ILiftRamDataAccess.SideLiftRamTopPin
			Get
				Return New VerticalCoordinate (_plannerData.SideLiftRamTopPinX,_plannerData.SideLiftRamTopPinY)
			End Get
		End Property

		''' <summary>
		''' The turret head and tail values from here on reach only turret code. Together with Make,
		''' Model, ExtensionOpt and TurretTailx, they make up the whole turret view this class
		''' offers.
		''' </summary>
		Public ReadOnly Property TurretHeadx As Double Implements Protection.Turret.ITurretDataAccess.TurretHeadx
			Get
				Return _plannerData.TurretHeadx
			End Get
		End Property

		Public ReadOnly Property TurretHeadz As Double Implements Protection.Turret.ITurretDataAccess.TurretHeadz
			Get
				Return _plannerData.TurretHeadz
			End Get
		End Property

		Public ReadOnly Property TurretTailMax As Double Implements Protection.Turret.ITurretDataAccess.TurretTailMax
			Get
				Return _plannerData.TurretTailMax
			End Get
		End Property

		''' <summary>
		''' TurretTailMax and TurretTailMaxExtended are separate fields, and nothing here picks
		''' between them based on ExtensionOpt.
		''' </summary>
		Public ReadOnly Property TurretTailMaxExtended As Double Implements Protection.Turret.ITurretDataAccess.TurretTailMaxExtended
			Get
				Return _plannerData.TurretTailMaxExtended
			End Get
		End Property

		Public ReadOnly Property TurretTailz As Double Implements Protection.Turret.ITurretDataAccess.TurretTailz
			Get
				Return _plannerData.TurretTailz
			End Get
		End Property
	End Class
End Namespace
