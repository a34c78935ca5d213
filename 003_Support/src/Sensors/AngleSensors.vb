' Declares the contracts for the analogue extension and pressure channels and for the slew,
' cant/grad and boom angle sensors. It also declares contracts for the settings the sensors take,
' and for turret, backward-stability and hook-point data. Each of the four sensor families is
' split into separate views: value reading, calibration, injection of values, error reporting, and
' an Execute interface whose parameterless Read() drives it. Overloads that take an ESensorType
' pick the Main or Safety sensor; overloads without it take no side. Calibration views accept
' their settings through write-only properties typed as the DataFiles settings interfaces declared
' near the end, and each offers Recalibrate().
Option Strict On

Imports System.Runtime.InteropServices
Imports Support.Sensors.ExtensionsAndPressures
Imports Support.Sensors.Slew
Imports Support.Sensors.CantGrad
Imports Support.Sensors.BoomAngles

Namespace Sensors


  Namespace ExtensionsAndPressures

    ''' <summary>
    ''' Read view of the analogue channels, keyed by logical channel only. The IsAllocated overload
    ''' with an ESensorType asks about one side; the overload without it asks about the channel
    ''' alone.
    ''' </summary>
    Public Interface IExtensionsAndPressuresValue

      ''' <summary>
      ''' Unfiltered, uncomp'ed, uncalibrated length or pressure (mm, bar)
      ''' </summary>
      ''' <value>mm</value>
      ''' <returns>mm</returns>
      ReadOnly Property RawValue(sensor As EAnalogInputChannels) As Double

      ''' <summary>
      ''' Marked Default, so value(EAnalogInputChannels.Jib) returns this unfiltered calibrated
      ''' reading, not FilteredAndCalibratedValue; code that wants the filtered figure must name
      ''' that property.
      ''' </summary>
      Default ReadOnly Property UnfilteredCalibratedValue(sensor As EAnalogInputChannels) As Double

      ''' <summary>
      ''' Min and max are read-write here as well as on the calibration interface, so either view
      ''' can change these bounds.
      ''' </summary>
      Property MinPressureOrLength(sensor As EAnalogInputChannels) As Double

      Property MaxPressureOrLength(sensor As EAnalogInputChannels) As Double

      ReadOnly Property FilteredAndCalibratedValue(sensor As EAnalogInputChannels) As Double

      ReadOnly Property IsAllocated(sensor As EAnalogInputChannels, side As ESensorType) As Boolean

      ReadOnly Property IsAllocated(sensor As EAnalogInputChannels) As Boolean

    End Interface

    ''' <summary>
    ''' The calibration view works per side where the hardware is concerned: Allocate ties a logical
    ''' channel and side to a physical channel and sub-channel, and Gain and OffsetNumberOfBits are
    ''' read and written per side. Min and max bounds take the logical channel only.
    ''' </summary>
    Public Interface IExtensionsAndPressuresCalibration

      ''' <summary>
      ''' Hardware channel number 
      ''' </summary>
      Default ReadOnly Property Channel(sensor As EAnalogInputChannels, _
                                side As ESensorType) As AnaloguePhysicalChannel

      ''' <summary>
      ''' Together with the Default Channel property above, gives the physical channel and
      ''' sub-channel for one sensor and side, the same two values that Allocate takes.
      ''' </summary>
      ReadOnly Property SubChannel(sensor As EAnalogInputChannels, _
                                side As ESensorType) As Byte
      ''' <summary>
      ''' Allocate system input: link LogicalChannel to Physical channel
      ''' </summary>
      Sub Allocate(sensor As EAnalogInputChannels, _
                   side As ESensorType, _
                   physicalChannel As AnaloguePhysicalChannel, _
                   subCh As Byte)

      ''' <summary>
      ''' Calibrate 0.0 input to 0 pressure/extension
      '''  calculate the offset
      ''' </summary>
      Sub Zeroise(sensor As EAnalogInputChannels)

      ''' <summary>
      ''' Deallocate system input: release
      ''' </summary>
      Sub Deallocate(sensor As EAnalogInputChannels)

      ''' <summary>
      ''' This overload releases one side; the overload above takes only the logical channel.
      ''' </summary>
      Sub Deallocate(sensor As EAnalogInputChannels, _
                     side As ESensorType)

      Sub CalibrateFullyExtended(sensor As EAnalogInputChannels)

      Property Gain(sensor As EAnalogInputChannels, side As ESensorType) As Double

      Property OffsetNumberOfBits(sensor As EAnalogInputChannels, side As ESensorType) As Double

      Property MaxPressureOrLength(sensor As EAnalogInputChannels) As Double

      Property MinPressureOrLength(sensor As EAnalogInputChannels) As Double

      ReadOnly Property IsAllocated(sensor As EAnalogInputChannels, side As ESensorType) As Boolean

      ReadOnly Property RawValue(sensor As EAnalogInputChannels, side As ESensorType) As Double

      ReadOnly Property UnfilteredCalibratedValue(sensor As EAnalogInputChannels, side As ESensorType) As Double
       
      ''' <summary>
      ''' Write-only, so the settings object cannot be read back through this interface;
      ''' LiftRamPressureFilterCounter is the only member IAnalogInputChannelSettings exposes.
      ''' </summary>
      WriteOnly Property AnalogInputChannelSettings As DataFiles.IAnalogInputChannelSettings
      Sub Recalibrate()
    End Interface

    ''' <summary>
    ''' Inject view for writing channel data directly, per side. Unlike the Value view, RawValue
    ''' here is read-write and Default, so inject(sensor, side) = x sets it.
    ''' </summary>
    Public Interface IExtensionsAndPressuresInject

      Sub Allocate(sensor As EAnalogInputChannels, _
                   side As ESensorType, _
                   physicalChannel As AnaloguePhysicalChannel, _
                   subCh As Byte)
      ''' <summary>
      ''' Deallocate system input: release
      ''' </summary>
      Sub Deallocate(sensor As EAnalogInputChannels, _
                     side As ESensorType)
      Default Property RawValue(sensor As EAnalogInputChannels, side As ESensorType) As Double
      Property OffsetNumberOfBits(sensor As EAnalogInputChannels, side As ESensorType) As Double

    End Interface

    ''' <summary>
    ''' HasTimedOut is Default, so errors(sensor, side) answers for that one side's input; GetErrors
    ''' returns the reports as a List(Of ErrorReport).
    ''' </summary>
    Public Interface IExtensionsAndPressuresErrors

      Function GetErrors() As List(Of ErrorReport)

      Default ReadOnly Property HasTimedOut(sensor As EAnalogInputChannels, _
                                    side As ESensorType) As Boolean

    End Interface

    ''' <summary>
    ''' The only member is a parameterless Read(), the same shape as the Execute interfaces of the
    ''' slew, cant/grad and boom families.
    ''' </summary>
    Public Interface IExtensionsAndPressuresExecute

      Sub Read()

    End Interface

  End Namespace


  Namespace Slew

#Region "slew"
    ''' <summary>
    ''' Base slew view with a read-only angle; ISlewAngleCurrent and ISlewAnglePreemptive build on
    ''' it.
    ''' </summary>
    Public Interface ISlewAngles

      ReadOnly Property FilteredCalibratedAngle As Double

    End Interface

    ''' <summary>
    ''' Redeclares the base angle as read-write with Overloads. Through ISlewAngleCurrent it can be
    ''' set; through ISlewAngles it stays read-only. An implementing class must supply both members,
    ''' though one property can implement both.
    ''' </summary>
    Public Interface ISlewAngleCurrent : Inherits ISlewAngles

      Overloads Property FilteredCalibratedAngle As Double

    End Interface

    ''' <summary>
    ''' Same shape as ISlewAngleCurrent but a distinct type, so code holding only one of the two
    ''' cannot write through the other.
    ''' </summary>
    Public Interface ISlewAnglePreemptive : Inherits ISlewAngles

      Overloads Property FilteredCalibratedAngle As Double

    End Interface

    ''' <summary>
    ''' Sideless FilteredCalibratedAngle and FilteredAngleVelocity sit beside per-side overloads
    ''' taking Main or Safety; TeethPerRev, CalibratedAngle and IsAllocated are per side only.
    ''' </summary>
    Public Interface ISlewAnglesValue

      Overloads ReadOnly Property FilteredCalibratedAngle As Double

      Overloads ReadOnly Property FilteredCalibratedAngle(side As ESensorType) As Double

      Overloads ReadOnly Property FilteredAngleVelocity(side As ESensorType) As Double

      Overloads ReadOnly Property FilteredAngleVelocity As Double

      ReadOnly Property AngleTarget As Double

      ReadOnly Property IsAllocated(side As ESensorType) As Boolean

      ReadOnly Property TeethPerRev(side As ESensorType) As Integer

      ReadOnly Property CalibratedAngle(side As ESensorType) As Double

      ReadOnly Property ValueAvailable(side As ESensorType) As Boolean
      ' if not currently selected sensor or in config then no
    End Interface

    ''' <summary>
    ''' Both setters are WriteOnly, so injected angles cannot be read back through this view;
    ''' reading goes through ISlewAnglesValue.
    ''' </summary>
    Public Interface ISlewAnglesInject

      Overloads WriteOnly Property FilteredCalibratedAngle(side As ESensorType) As Double

      WriteOnly Overloads Property FilteredCalibratedAngle As Double

    End Interface

    ''' <summary>
    ''' SlewConfigError is Default, so errors(ESensorType.Safety) gives that side's configuration
    ''' error flag, while MisMatchError is a single Double with no side.
    ''' </summary>
    Public Interface ISlewAnglesErrors

      Function GetErrors() As List(Of ErrorReport)

      ReadOnly Property MisMatchError As Double

      Default ReadOnly Property SlewConfigError(side As ESensorType) As Boolean

      ReadOnly Property SlewConfigStartConfig(side As ESensorType) As Boolean

    End Interface

    Public Interface ISlewAnglesExecute

      Sub Read()

    End Interface

    ''' <summary>
    ''' SetAngle takes degrees and no side, while CalibrationOffset, Inversion, Issue, SlewPerRev
    ''' and InversionReset are per side. Configuration is Default, so cal(ESensorType.Main) gives
    ''' that side's ESlewSensorType, which is None, Encoder or Teeth.
    ''' </summary>
    Public Interface ISlewAnglesCalibration

      Sub SetAngle(angleInDegrees As Double)

      Default Overloads Property Configuration(ByVal side As ESensorType) As ESlewSensorType

      Property CalibrationOffset(side As ESensorType) As Double

      Property Inversion(side As ESensorType) As Boolean

      Property Issue(side As ESensorType) As Byte

      WriteOnly Property SensorSettings As DataFiles.IAngleSensorSettings

      Property SlewPerRev(side As ESensorType) As Integer

      Property InversionReset(side As ESensorType) As Boolean

      ''' <summary>
      ''' Read-only, unlike SlewPerRev above, so callers can observe the count but not set it here.
      ''' </summary>
      ReadOnly Property SlewCount(side As ESensorType) As Integer

      ''' <summary>
      ''' Read current sensor value to adjust current calibration offsets
      ''' based on the stored calibration angle
      ''' </summary>
      Sub Recalibrate()


    End Interface
#End Region

  End Namespace


  Namespace CantGrad


#Region "Cant and Grad"
    ''' <summary>
    ''' The two Default overloads differ only in argument count: angles(type) takes no side, while
    ''' angles(type, side) picks Main or Safety.
    ''' </summary>
    Public Interface ICantGradAnglesValue

      Default Overloads ReadOnly Property FilteredCalibratedAngle(sensor As Protection.SystemTypes.ECantGradType) As Double

      Default Overloads ReadOnly Property FilteredCalibratedAngle(sensor As Protection.SystemTypes.ECantGradType, side As ESensorType) As Double

    End Interface

    ''' <summary>
    ''' Write-only mirror of the value view's two Default overloads, with the same argument
    ''' patterns.
    ''' </summary>
    Public Interface ICantGradAnglesInject

      Default Overloads WriteOnly Property FilteredCalibratedAngle(sensor As Protection.SystemTypes.ECantGradType, side As ESensorType) As Double

      Default Overloads WriteOnly Property FilteredCalibratedAngle(sensor As Protection.SystemTypes.ECantGradType) As Double

    End Interface

    ''' <summary>
    ''' MisMatchError is Default and keyed by ECantGradType alone, so errors(type) gives one Double
    ''' per angle type with no side.
    ''' </summary>
    Public Interface ICantGradAnglesErrors

      Function GetErrors() As List(Of ErrorReport)

      Default ReadOnly Property MisMatchError(sensor As Protection.SystemTypes.ECantGradType) As Double

    End Interface

    ''' <summary>
    ''' CalibrationOffset and Inversion are keyed by angle type and side. Issue and CantGradSwapped
    ''' are keyed by side only, so each has one value per side shared by every angle type.
    ''' </summary>
    Public Interface ICantGradAnglesCalibration

      Sub SetAngle(sensor As Protection.SystemTypes.ECantGradType, angleInDegrees As Double)

      Default Property CalibrationOffset(sensor As Protection.SystemTypes.ECantGradType, side As ESensorType) As Double

        Property Inversion(sensor As Protection.SystemTypes.ECantGradType, side As ESensorType) As Boolean

        Property Issue(side As ESensorType) As Byte

        Property CantGradSwapped(side As ESensorType) As Boolean

        WriteOnly Property SensorSettings As DataFiles.IAngleSensorSettings
        Sub Recalibrate()

    End Interface

    Public Interface ICantGradAnglesExecute

      Sub Read()

    End Interface

#End Region


  End Namespace


  Namespace BoomAngles
#Region "boom angles"

    ''' <summary>
    ''' Unlike ISlewAngles, the base boom angle is already read-write and Default, so
    ''' base(EBooms.Fore) = x sets it.
    ''' </summary>
    Public Interface IBoomAngleBase

      ''' <summary>
      ''' Filtered calibrated/compensated angle
      ''' </summary>
      ''' <value>Filtered, calibrated angle value in Degrees</value>
      ''' <returns>Filtered, calibrated angle value in Degrees</returns>
      Default Property FilteredCalibratedAngle(sensor As EBooms) As Double

    End Interface

    ''' <summary>
    ''' Because the base is already read-write, this redeclaration changes no access. It gives
    ''' IBoomAngleCurrent its own member, which an implementing class must implement along with the
    ''' base one.
    ''' </summary>
    Public Interface IBoomAngleCurrent : Inherits IBoomAngleBase

      Default Overloads Property FilteredCalibratedAngle(sensor As EBooms) As Double

    End Interface

    ''' <summary>
    ''' Same shape as IBoomAngleCurrent but a distinct type, so current and preemptive angles are
    ''' reached through different references.
    ''' </summary>
    Public Interface IBoomAnglePreemptive : Inherits IBoomAngleBase

      Default Overloads Property FilteredCalibratedAngle(sensor As EBooms) As Double

    End Interface
    ''' <summary>
    ''' Most accessed angles data
    ''' </summary>
    Public Interface IBoomAnglesValue

      ''' <summary>
      ''' Two Default overloads: angles(boom) takes no side and angles(boom, side) picks Main or
      ''' Safety. RawAngle takes its value in 0.01 degree units, so a source value of 1234 reads as
      ''' 12.34 degrees.
      ''' </summary>
      Default Overloads ReadOnly Property FilteredCalibratedAngle(sensor As EBooms) As Double

      Default Overloads ReadOnly Property FilteredCalibratedAngle(sensor As EBooms,
                                                          side As ESensorType) As Double

      ''' <summary>
      ''' Unfiltered, comp'ed, uncalibrated sensor's value 
      ''' (digital channel value, time period - i/s/o converted to angle value) 
      ''' </summary>
      ''' <value>source unit 0.01 degree</value>
      ''' <returns>Degrees</returns>
      ReadOnly Property RawAngle(sensor As EBooms,
                                 side As ESensorType) As Double

      ''' <summary>
      ''' Angle sensor's velocity
      ''' </summary>
      ''' <value>Degrees/cycle*10</value>
      ''' <returns>Degrees / second</returns>
      ReadOnly Property FilteredAngleVelocity(sensor As EBooms) As Double

      ''' <summary>
      ''' angle target for current boom extension during extension demo
      ''' </summary>
      ''' <value>Degrees</value>
      ''' <returns>Degrees</returns>
      ReadOnly Property AngleTarget(sensor As EBooms) As Double

    End Interface

    Public Interface IBoomAngleExecute

      Sub Read()

    End Interface

    ''' <summary>
    ''' Write-only Default setter keyed by boom alone; there is no per-side inject here.
    ''' </summary>
    Public Interface IBoomAnglesInject

      Default WriteOnly Property FilteredCalibratedAngle(sensor As EBooms) As Double

    End Interface

    ''' <summary>
    ''' HasTimedOut is Default per boom and side, and MisMatchError is per boom. GetErrors and
    ''' GetWarnings return separate lists, so warnings are kept apart from errors.
    ''' </summary>
    Public Interface IBoomAnglesErrors
      Default ReadOnly Property HasTimedOut(sensor As SharedSystemTypes.EBooms,
                                    side As ESensorType) As Boolean
      ReadOnly Property MisMatchError(sensor As Support.SharedSystemTypes.EBooms) As Double

      Function GetErrors() As List(Of ErrorReport)

      Function GetWarnings() As List(Of ErrorReport)
    End Interface

    ''' <summary>
    ''' CalibrationOffset is Default per boom and side. Gravity and offset sensor settings are
    ''' handed in through two separate write-only properties of the same interface type.
    ''' </summary>
    Public Interface IBoomAnglesCalibration

      Default Overloads Property CalibrationOffset(sensor As EBooms, side As ESensorType) As Double

      Overloads Property Inversion(sensor As EBooms, side As ESensorType) As Boolean

      ReadOnly Overloads Property IsSigQuest(sensor As EBooms, side As ESensorType) As Boolean

      Property Issue(sensor As EBooms, side As ESensorType) As Byte

      WriteOnly Property GravitySensorSettings As DataFiles.IAngleSensorSettings

      WriteOnly Property OffsetSensorSettings As DataFiles.IAngleSensorSettings

      ''' <summary>
      ''' Calibrate the boom/dipper angle sensor
      ''' </summary>
      Sub SetAngle(sensor As EBooms, angleInDegrees As Double)

      ''' <summary>
      ''' Same parameterless Recalibrate as the other three calibration views.
      ''' </summary>
      Sub Recalibrate()
    End Interface

#End Region


  End Namespace


End Namespace

Namespace DataFiles

  ''' <summary>
  ''' The only member is an Integer filter count read by the analogue calibration view.
  ''' </summary>
  Public Interface IAnalogInputChannelSettings
    ReadOnly Property LiftRamPressureFilterCounter As Integer
  End Interface

  ''' <summary>
  ''' Three Integer filter counts and one Double lead time, handed to the slew, cant/grad and boom
  ''' calibration views.
  ''' </summary>
  Public Interface IAngleSensorSettings

    ReadOnly Property AngleFilterCounter As Integer

    ReadOnly Property VelocityFilterCounter As Integer

    ReadOnly Property VelocityFilterCounter2 As Integer

    ReadOnly Property PreStopLeadTime As Double

  End Interface

End Namespace

Namespace Protection.Turret
  ''' <summary>
  ''' IsTurretWarningWithinLimits is Default, so limits(slewAngle, Sector.Rear) answers for that
  ''' angle and sector.
  ''' </summary>
  Public Interface ITurretLimitsRead

    ReadOnly Property IsTurretStowedWithinLimits(ByVal slewAngle As Double) As Boolean

    Default ReadOnly Property IsTurretWarningWithinLimits(slewAngle As Double,
                                                  sector As SharedSystemTypes.Sector) As Boolean


  End Interface

  ''' <summary>
  ''' GetCorners is Default, so turret(slewAngle) returns the HorizontalPoint array for that angle;
  ''' GetRearCorners takes the same angle argument.
  ''' </summary>
  Public Interface ITurret

    ReadOnly Property Pitch As Double
    ReadOnly Property Roll As Double
    ReadOnly Property CantAngle As Double
    ReadOnly Property GradAngle As Double
    ReadOnly Property Sensor As SharedSystemTypes.TurretSensorMount

    Sub Execute()

    Default ReadOnly Property GetCorners(ByVal slewAngle As Double) As Support.HorizontalPoint()

    ReadOnly Property GetRearCorners(ByVal slewAngle As Double) As Support.HorizontalPoint()

    Function GetErrors() As List(Of ErrorReport)

  End Interface

End Namespace

Namespace Protection.BackStability
  ''' <summary>
  ''' The enum and result structure are nested in the interface, so outside code names them as
  ''' IBackwardsStability.BackStabilityResult and IBackwardsStability.ESlewDirectionCut.
  ''' </summary>
  Public Interface IBackwardsStability

    Function IsBackwardslyUnstable(ByVal axleLocked As SharedSystemTypes.EnumAxleLockState) As BackStabilityResult

    ''' <summary>
    ''' Returns Double?, so callers must check HasValue before using the angle.
    ''' </summary>
    Function MaxStubAngle(ByVal cwtState As SharedSystemTypes.ECwtState,
                          ByVal axleLockState As SharedSystemTypes.EnumAxleLockState,
                          ByVal hookHeight As Double) As Double?

    Enum ESlewDirectionCut
      Left
      Right
    End Enum

    ''' <summary>
    ''' A default-initialised result has IsUnstable False, ForeBoomMLimit 0 and SlewDirectionCut
    ''' Left, since Left is the zero member.
    ''' </summary>
    Structure BackStabilityResult
      Public IsUnstable As Boolean
      Public SlewDirectionCut As ESlewDirectionCut
      Public ForeBoomMLimit As Integer
    End Structure

  End Interface

End Namespace

Namespace Protection.Arm
  ''' <summary>
  ''' Arm's hook point (max possible)
  ''' </summary>
  Public Interface IHookPoint
    ''' <summary>
    ''' Returns a single EnumHookOn value, not the bit-flag EnumHookConfigOption.
    ''' </summary>
    ReadOnly Property HookPoint As SharedSystemTypes.EnumHookOn
  End Interface

End Namespace
