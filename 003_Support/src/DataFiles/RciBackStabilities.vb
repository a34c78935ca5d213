' Holds a flat set of public default values in eight sections, one for each pairing of Standard or
' CounterWeight with four axle lock states. Every section repeats the same eighteen fields in the
' same order, with the variant and axle state appended to each field name, and every section
' starts with identical defaults. Each group opens with a SectionHeader attribute on its first
' field, which gives a text label readable through reflection; the attribute itself carries only
' that text. The values live in field initializers, so the parameterless constructor yields the
' full default set.
Namespace DataFiles
    ''' <summary>
    ''' Fields are public and mutable with no validation, so any caller can change a default, and
    ''' nothing keeps the eight sections in step with one another.
    ''' </summary>
    Public Class RciBackStabilities

        ''' <summary>
        ''' The body is empty. Field initializers run as part of construction, so a new instance
        ''' already holds every default.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Identity strings. SerialNumber defaults to "000" and is kept as text, so its leading
        ''' zeros survive.
        ''' </summary>
        Public Make As String = "Kobelco"
        Public Model As String = "SK135"
        Public SerialNumber As String = "000"

        ''' <summary>
        ''' An attribute here attaches only to the field right after it, UpCant2StandardAllUnlocked.
        ''' The other seventeen fields of the group carry none.
        ''' </summary>
        <SectionHeader("Standard, Axle: AllUnlocked")>
        Public UpCant2StandardAllUnlocked As Integer = 4
        ''' <summary>
        ''' The four cant values run 4, 2, 2, 4 in the order Up2, Up1, Down1, Down2: the outer pair
        ''' is equal and the inner pair is equal.
        ''' </summary>
        Public UpCant1StandardAllUnlocked As Integer = 2
        Public DownCant1StandardAllUnlocked As Integer = 2
        Public DownCant2StandardAllUnlocked As Integer = 4
        ''' <summary>
        ''' StubMargin2 (12) defaults two above StubMargin1 (10).
        ''' </summary>
        Public StubMargin1StandardAllUnlocked As Integer = 10
        Public StubMargin2StandardAllUnlocked As Integer = 12
        ''' <summary>
        ''' ForeMLimit is the only default of zero in each section.
        ''' </summary>
        Public ForeMLimitStandardAllUnlocked As Integer = 0
        ''' <summary>
        ''' SlewMinus 70 and SlewPlus 110 sit 20 on either side of 90 and span 40 between them.
        ''' </summary>
        Public SlewMinusStandardAllUnlocked As Integer = 70
        Public SlewPlusStandardAllUnlocked As Integer = 110
        ''' <summary>
        ''' ExclusionZone is a Double, unlike the integer fields around it, so it can hold
        ''' fractional values. Its default is 1.0.
        ''' </summary>
        Public ExclusionZoneStandardAllUnlocked As Double = 1.0
        ''' <summary>
        ''' LoadLimit2 (3500) defaults 500 above LoadLimit1 (3000).
        ''' </summary>
        Public LoadLimit1StandardAllUnlocked As Integer = 3000
        Public LoadLimit2StandardAllUnlocked As Integer = 3500
        ''' <summary>
        ''' Limits1 to Limits6 are Doubles that rise to a peak at Limits3 and fall again: 38, 60,
        ''' 65, 64, 61, 39.
        ''' </summary>
        Public Limits1StandardAllUnlocked As Double = 38.0
        Public Limits2StandardAllUnlocked As Double = 60.0
        Public Limits3StandardAllUnlocked As Double = 65.0
        Public Limits4StandardAllUnlocked As Double = 64.0
        Public Limits5StandardAllUnlocked As Double = 61.0
        ''' <summary>
        ''' The six limits pair up from the ends as 38/39, 60/61 and 65/64, and Limits6 closes every
        ''' group.
        ''' </summary>
        Public Limits6StandardAllUnlocked As Double = 39.0

        ''' <summary>
        ''' Second group: the AllLocked axle state under Standard, with the same eighteen fields and
        ''' the same defaults as the group above.
        ''' </summary>
        <SectionHeader("Standard, Axle: AllLocked")>
        Public UpCant2StandardAllLocked As Integer = 4
        Public UpCant1StandardAllLocked As Integer = 2
        Public DownCant1StandardAllLocked As Integer = 2
        Public DownCant2StandardAllLocked As Integer = 4
        Public StubMargin1StandardAllLocked As Integer = 10
        Public StubMargin2StandardAllLocked As Integer = 12
        Public ForeMLimitStandardAllLocked As Integer = 0
        Public SlewMinusStandardAllLocked As Integer = 70
        Public SlewPlusStandardAllLocked As Integer = 110
        Public ExclusionZoneStandardAllLocked As Double = 1.0
        Public LoadLimit1StandardAllLocked As Integer = 3000
        Public LoadLimit2StandardAllLocked As Integer = 3500
        Public Limits1StandardAllLocked As Double = 38.0
        Public Limits2StandardAllLocked As Double = 60.0
        Public Limits3StandardAllLocked As Double = 65.0
        Public Limits4StandardAllLocked As Double = 64.0
        Public Limits5StandardAllLocked As Double = 61.0
        Public Limits6StandardAllLocked As Double = 39.0

        ''' <summary>
        ''' Third Standard group, FrontLockedRearUnlocked. Its defaults again copy the first group,
        ''' so a change for one axle state has to be made field by field.
        ''' </summary>
        <SectionHeader("Standard, Axle: FrontLockedRearUnlocked")>
        Public UpCant2StandardFrontLockedRearUnlocked As Integer = 4
        Public UpCant1StandardFrontLockedRearUnlocked As Integer = 2
        Public DownCant1StandardFrontLockedRearUnlocked As Integer = 2
        Public DownCant2StandardFrontLockedRearUnlocked As Integer = 4
        Public StubMargin1StandardFrontLockedRearUnlocked As Integer = 10
        Public StubMargin2StandardFrontLockedRearUnlocked As Integer = 12
        Public ForeMLimitStandardFrontLockedRearUnlocked As Integer = 0
        Public SlewMinusStandardFrontLockedRearUnlocked As Integer = 70
        Public SlewPlusStandardFrontLockedRearUnlocked As Integer = 110
        Public ExclusionZoneStandardFrontLockedRearUnlocked As Double = 1.0
        Public LoadLimit1StandardFrontLockedRearUnlocked As Integer = 3000
        Public LoadLimit2StandardFrontLockedRearUnlocked As Integer = 3500
        Public Limits1StandardFrontLockedRearUnlocked As Double = 38.0
        Public Limits2StandardFrontLockedRearUnlocked As Double = 60.0
        Public Limits3StandardFrontLockedRearUnlocked As Double = 65.0
        Public Limits4StandardFrontLockedRearUnlocked As Double = 64.0
        Public Limits5StandardFrontLockedRearUnlocked As Double = 61.0
        Public Limits6StandardFrontLockedRearUnlocked As Double = 39.0

        ''' <summary>
        ''' Last Standard group, FrontUnlockedRearLocked. After it, the four axle states repeat
        ''' under CounterWeight in the same order.
        ''' </summary>
        <SectionHeader("Standard, Axle: FrontUnlockedRearLocked")>
        Public UpCant2StandardFrontUnlockedRearLocked As Integer = 4
        Public UpCant1StandardFrontUnlockedRearLocked As Integer = 2
        Public DownCant1StandardFrontUnlockedRearLocked As Integer = 2
        Public DownCant2StandardFrontUnlockedRearLocked As Integer = 4
        Public StubMargin1StandardFrontUnlockedRearLocked As Integer = 10
        Public StubMargin2StandardFrontUnlockedRearLocked As Integer = 12
        Public ForeMLimitStandardFrontUnlockedRearLocked As Integer = 0
        Public SlewMinusStandardFrontUnlockedRearLocked As Integer = 70
        Public SlewPlusStandardFrontUnlockedRearLocked As Integer = 110
        Public ExclusionZoneStandardFrontUnlockedRearLocked As Double = 1.0
        Public LoadLimit1StandardFrontUnlockedRearLocked As Integer = 3000
        Public LoadLimit2StandardFrontUnlockedRearLocked As Integer = 3500
        Public Limits1StandardFrontUnlockedRearLocked As Double = 38.0
        Public Limits2StandardFrontUnlockedRearLocked As Double = 60.0
        Public Limits3StandardFrontUnlockedRearLocked As Double = 65.0
        Public Limits4StandardFrontUnlockedRearLocked As Double = 64.0
        Public Limits5StandardFrontUnlockedRearLocked As Double = 61.0
        Public Limits6StandardFrontUnlockedRearLocked As Double = 39.0

        ''' <summary>
        ''' The CounterWeight sections start here and mirror the Standard ones field for field.
        ''' Their defaults are identical to the Standard values, so a fresh instance shows no
        ''' difference between the two variants.
        ''' </summary>
        <SectionHeader("CounterWeight, Axle: AllUnlocked")>
        Public UpCant2CounterWeightAllUnlocked As Integer = 4
        Public UpCant1CounterWeightAllUnlocked As Integer = 2
        Public DownCant1CounterWeightAllUnlocked As Integer = 2
        Public DownCant2CounterWeightAllUnlocked As Integer = 4
        Public StubMargin1CounterWeightAllUnlocked As Integer = 10
        Public StubMargin2CounterWeightAllUnlocked As Integer = 12
        Public ForeMLimitCounterWeightAllUnlocked As Integer = 0
        Public SlewMinusCounterWeightAllUnlocked As Integer = 70
        Public SlewPlusCounterWeightAllUnlocked As Integer = 110
        Public ExclusionZoneCounterWeightAllUnlocked As Double = 1.0
        Public LoadLimit1CounterWeightAllUnlocked As Integer = 3000
        Public LoadLimit2CounterWeightAllUnlocked As Integer = 3500
        Public Limits1CounterWeightAllUnlocked As Double = 38.0
        Public Limits2CounterWeightAllUnlocked As Double = 60.0
        Public Limits3CounterWeightAllUnlocked As Double = 65.0
        Public Limits4CounterWeightAllUnlocked As Double = 64.0
        Public Limits5CounterWeightAllUnlocked As Double = 61.0
        Public Limits6CounterWeightAllUnlocked As Double = 39.0

        ''' <summary>
        ''' Counterpart of the Standard AllLocked group; the names differ only in the CounterWeight
        ''' part of the suffix.
        ''' </summary>
        <SectionHeader("CounterWeight, Axle: AllLocked")>
        Public UpCant2CounterWeightAllLocked As Integer = 4
        Public UpCant1CounterWeightAllLocked As Integer = 2
        Public DownCant1CounterWeightAllLocked As Integer = 2
        Public DownCant2CounterWeightAllLocked As Integer = 4
        Public StubMargin1CounterWeightAllLocked As Integer = 10
        Public StubMargin2CounterWeightAllLocked As Integer = 12
        Public ForeMLimitCounterWeightAllLocked As Integer = 0
        Public SlewMinusCounterWeightAllLocked As Integer = 70
        Public SlewPlusCounterWeightAllLocked As Integer = 110
        Public ExclusionZoneCounterWeightAllLocked As Double = 1.0
        Public LoadLimit1CounterWeightAllLocked As Integer = 3000
        Public LoadLimit2CounterWeightAllLocked As Integer = 3500
        Public Limits1CounterWeightAllLocked As Double = 38.0
        Public Limits2CounterWeightAllLocked As Double = 60.0
        Public Limits3CounterWeightAllLocked As Double = 65.0
        Public Limits4CounterWeightAllLocked As Double = 64.0
        Public Limits5CounterWeightAllLocked As Double = 61.0
        Public Limits6CounterWeightAllLocked As Double = 39.0

        ''' <summary>
        ''' Counterpart of Standard FrontLockedRearUnlocked, with the same eighteen defaults.
        ''' </summary>
        <SectionHeader("CounterWeight, Axle: FrontLockedRearUnlocked")>
        Public UpCant2CounterWeightFrontLockedRearUnlocked As Integer = 4
        Public UpCant1CounterWeightFrontLockedRearUnlocked As Integer = 2
        Public DownCant1CounterWeightFrontLockedRearUnlocked As Integer = 2
        Public DownCant2CounterWeightFrontLockedRearUnlocked As Integer = 4
        Public StubMargin1CounterWeightFrontLockedRearUnlocked As Integer = 10
        Public StubMargin2CounterWeightFrontLockedRearUnlocked As Integer = 12
        Public ForeMLimitCounterWeightFrontLockedRearUnlocked As Integer = 0
        Public SlewMinusCounterWeightFrontLockedRearUnlocked As Integer = 70
        Public SlewPlusCounterWeightFrontLockedRearUnlocked As Integer = 110
        Public ExclusionZoneCounterWeightFrontLockedRearUnlocked As Double = 1.0
        Public LoadLimit1CounterWeightFrontLockedRearUnlocked As Integer = 3000
        Public LoadLimit2CounterWeightFrontLockedRearUnlocked As Integer = 3500
        Public Limits1CounterWeightFrontLockedRearUnlocked As Double = 38.0
        Public Limits2CounterWeightFrontLockedRearUnlocked As Double = 60.0
        Public Limits3CounterWeightFrontLockedRearUnlocked As Double = 65.0
        Public Limits4CounterWeightFrontLockedRearUnlocked As Double = 64.0
        Public Limits5CounterWeightFrontLockedRearUnlocked As Double = 61.0
        Public Limits6CounterWeightFrontLockedRearUnlocked As Double = 39.0

        ''' <summary>
        ''' Final group, CounterWeight FrontUnlockedRearLocked, which completes the eight
        ''' combinations of two variants and four axle states.
        ''' </summary>
        <SectionHeader("CounterWeight, Axle: FrontUnlockedRearLocked")>
        Public UpCant2CounterWeightFrontUnlockedRearLocked As Integer = 4
        Public UpCant1CounterWeightFrontUnlockedRearLocked As Integer = 2
        Public DownCant1CounterWeightFrontUnlockedRearLocked As Integer = 2
        Public DownCant2CounterWeightFrontUnlockedRearLocked As Integer = 4
        Public StubMargin1CounterWeightFrontUnlockedRearLocked As Integer = 10
        Public StubMargin2CounterWeightFrontUnlockedRearLocked As Integer = 12
        Public ForeMLimitCounterWeightFrontUnlockedRearLocked As Integer = 0
        Public SlewMinusCounterWeightFrontUnlockedRearLocked As Integer = 70
        Public SlewPlusCounterWeightFrontUnlockedRearLocked As Integer = 110
        Public ExclusionZoneCounterWeightFrontUnlockedRearLocked As Double = 1.0
        Public LoadLimit1CounterWeightFrontUnlockedRearLocked As Integer = 3000
        Public LoadLimit2CounterWeightFrontUnlockedRearLocked As Integer = 3500
        Public Limits1CounterWeightFrontUnlockedRearLocked As Double = 38.0
        Public Limits2CounterWeightFrontUnlockedRearLocked As Double = 60.0
        Public Limits3CounterWeightFrontUnlockedRearLocked As Double = 65.0
        Public Limits4CounterWeightFrontUnlockedRearLocked As Double = 64.0
        Public Limits5CounterWeightFrontUnlockedRearLocked As Double = 61.0
        ''' <summary>
        ''' Last field of the class. Every group ends with Limits6 at 39.0, so section order and
        ''' field order are uniform across all 144 fields.
        ''' </summary>
        Public Limits6CounterWeightFrontUnlockedRearLocked As Double = 39.0
    End Class
End Namespace
