' Holds default stability settings as public fields of RciBackStabilities. The fields fall into
' eight groups, one for each pairing of the Standard or CounterWeight configuration with one of
' four axle lock states. Every group declares the same eighteen settings in the same order, with
' the same default values. The SectionHeader attribute labels each group by marking only its first
' field, and the label text matches the suffix shared by the field names below it. Nothing here is
' read-only, so an instance starts with these defaults and any field can be overwritten
' afterwards.
Namespace TeldeVio.DataFiles
''' <summary>
''' Each field name is built as setting, then configuration, then axle state. To keep the groups
''' parallel, a new setting goes into all eight groups under the matching suffix.
''' </summary>
Public Class RciBackStabilities
    ''' <summary>
    ''' The header is attached to UpCant2 alone, so reflection over the fields finds the group label
    ''' only on this member. If fields are reordered the attribute stays with UpCant2, so keep it
    ''' first if the label is to mark the start of the group.
    ''' </summary>
    <SectionHeader("Standard, Axle: AllUnlocked")>
    Public UpCant2StandardAllUnlocked As Integer = 4
    ''' <summary>
    ''' Up and down cant values mirror each other: 2 for the first and 4 for the second. On the up
    ''' side UpCant2 comes before UpCant1, while the down side runs 1 then 2.
    ''' </summary>
    Public UpCant1StandardAllUnlocked As Integer = 2
    Public DownCant1StandardAllUnlocked As Integer = 2
    Public DownCant2StandardAllUnlocked As Integer = 4

    ''' <summary>
    ''' StubMargin2 (12) is larger than StubMargin1 (10) in every group, just as LoadLimit2 (3500)
    ''' is larger than LoadLimit1 (3000).
    ''' </summary>
    Public StubMargin1StandardAllUnlocked As Integer = 10
    Public StubMargin2StandardAllUnlocked As Integer = 12

    ''' <summary>
    ''' ForeMLimit defaults to 0 in all eight groups.
    ''' </summary>
    Public ForeMLimitStandardAllUnlocked As Integer = 0

    ''' <summary>
    ''' The slew pair is centred on 90: 70 is 90 minus 20 and 110 is 90 plus 20, a span of 40 from
    ''' minus to plus.
    ''' </summary>
    Public SlewMinusStandardAllUnlocked As Integer = 70
    Public SlewPlusStandardAllUnlocked As Integer = 110
    ''' <summary>
    ''' ExclusionZone is Double while its neighbours are Integer, so in each group only it and the
    ''' six Limits fields hold fractional values.
    ''' </summary>
    Public ExclusionZoneStandardAllUnlocked As Double = 1

    Public LoadLimit1StandardAllUnlocked As Integer = 3000
    Public LoadLimit2StandardAllUnlocked As Integer = 3500

    ''' <summary>
    ''' The six Limits values rise from 38 to a peak of 65 at Limits3 and fall back to 39, so
    ''' Limits1 and Limits6 are only 1 apart.
    ''' </summary>
    Public Limits1StandardAllUnlocked As Double = 38
    Public Limits2StandardAllUnlocked As Double = 60
    Public Limits3StandardAllUnlocked As Double = 65
    Public Limits4StandardAllUnlocked As Double = 64
    Public Limits5StandardAllUnlocked As Double = 61
    Public Limits6StandardAllUnlocked As Double = 39

    ''' <summary>
    ''' Same eighteen settings and defaults as the AllUnlocked group. The groups differ only in
    ''' their names, so each axle state can be tuned on its own.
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
    Public ExclusionZoneStandardAllLocked As Double = 1

    Public LoadLimit1StandardAllLocked As Integer = 3000
    Public LoadLimit2StandardAllLocked As Integer = 3500

    Public Limits1StandardAllLocked As Double = 38
    Public Limits2StandardAllLocked As Double = 60
    Public Limits3StandardAllLocked As Double = 65
    Public Limits4StandardAllLocked As Double = 64
    Public Limits5StandardAllLocked As Double = 61
    Public Limits6StandardAllLocked As Double = 39

    ''' <summary>
    ''' Front axle locked with rear unlocked. The layout and defaults are identical to the two
    ''' groups above.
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
    Public ExclusionZoneStandardFrontLockedRearUnlocked As Double = 1

    Public LoadLimit1StandardFrontLockedRearUnlocked As Integer = 3000
    Public LoadLimit2StandardFrontLockedRearUnlocked As Integer = 3500

    Public Limits1StandardFrontLockedRearUnlocked As Double = 38
    Public Limits2StandardFrontLockedRearUnlocked As Double = 60
    Public Limits3StandardFrontLockedRearUnlocked As Double = 65
    Public Limits4StandardFrontLockedRearUnlocked As Double = 64
    Public Limits5StandardFrontLockedRearUnlocked As Double = 61
    Public Limits6StandardFrontLockedRearUnlocked As Double = 39

    ''' <summary>
    ''' Mirror of the previous state. Together with AllLocked and AllUnlocked, it completes the four
    ''' combinations of front and rear locked or unlocked.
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
    Public ExclusionZoneStandardFrontUnlockedRearLocked As Double = 1

    Public LoadLimit1StandardFrontUnlockedRearLocked As Integer = 3000
    Public LoadLimit2StandardFrontUnlockedRearLocked As Integer = 3500

    Public Limits1StandardFrontUnlockedRearLocked As Double = 38
    Public Limits2StandardFrontUnlockedRearLocked As Double = 60
    Public Limits3StandardFrontUnlockedRearLocked As Double = 65
    Public Limits4StandardFrontUnlockedRearLocked As Double = 64
    Public Limits5StandardFrontUnlockedRearLocked As Double = 61
    Public Limits6StandardFrontUnlockedRearLocked As Double = 39

    ''' <summary>
    ''' The CounterWeight groups repeat the Standard layout for the same four axle states. At
    ''' construction each CounterWeight value therefore equals its Standard counterpart, for example
    ''' SlewMinus 70 in both.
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
    Public ExclusionZoneCounterWeightAllUnlocked As Double = 1

    Public LoadLimit1CounterWeightAllUnlocked As Integer = 3000
    Public LoadLimit2CounterWeightAllUnlocked As Integer = 3500

    Public Limits1CounterWeightAllUnlocked As Double = 38
    Public Limits2CounterWeightAllUnlocked As Double = 60
    Public Limits3CounterWeightAllUnlocked As Double = 65
    Public Limits4CounterWeightAllUnlocked As Double = 64
    Public Limits5CounterWeightAllUnlocked As Double = 61
    Public Limits6CounterWeightAllUnlocked As Double = 39

    ''' <summary>
    ''' All axles locked with counterweight. The values match StandardAllLocked field for field.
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
    Public ExclusionZoneCounterWeightAllLocked As Double = 1

    Public LoadLimit1CounterWeightAllLocked As Integer = 3000
    Public LoadLimit2CounterWeightAllLocked As Integer = 3500

    Public Limits1CounterWeightAllLocked As Double = 38
    Public Limits2CounterWeightAllLocked As Double = 60
    Public Limits3CounterWeightAllLocked As Double = 65
    Public Limits4CounterWeightAllLocked As Double = 64
    Public Limits5CounterWeightAllLocked As Double = 61
    Public Limits6CounterWeightAllLocked As Double = 39

    ''' <summary>
    ''' Counterweight with front locked and rear unlocked. The order follows the Standard group of
    ''' the same axle state.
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
    Public ExclusionZoneCounterWeightFrontLockedRearUnlocked As Double = 1

    Public LoadLimit1CounterWeightFrontLockedRearUnlocked As Integer = 3000
    Public LoadLimit2CounterWeightFrontLockedRearUnlocked As Integer = 3500

    Public Limits1CounterWeightFrontLockedRearUnlocked As Double = 38
    Public Limits2CounterWeightFrontLockedRearUnlocked As Double = 60
    Public Limits3CounterWeightFrontLockedRearUnlocked As Double = 65
    Public Limits4CounterWeightFrontLockedRearUnlocked As Double = 64
    Public Limits5CounterWeightFrontLockedRearUnlocked As Double = 61
    Public Limits6CounterWeightFrontLockedRearUnlocked As Double = 39

    ''' <summary>
    ''' Last group of the class. Its Limits6 value of 39 closes the same 38 to 65 to 39 profile used
    ''' by every group.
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
    Public ExclusionZoneCounterWeightFrontUnlockedRearLocked As Double = 1

    Public LoadLimit1CounterWeightFrontUnlockedRearLocked As Integer = 3000
    Public LoadLimit2CounterWeightFrontUnlockedRearLocked As Integer = 3500

    Public Limits1CounterWeightFrontUnlockedRearLocked As Double = 38
    Public Limits2CounterWeightFrontUnlockedRearLocked As Double = 60
    Public Limits3CounterWeightFrontUnlockedRearLocked As Double = 65
    Public Limits4CounterWeightFrontUnlockedRearLocked As Double = 64
    Public Limits5CounterWeightFrontUnlockedRearLocked As Double = 61
    Public Limits6CounterWeightFrontUnlockedRearLocked As Double = 39
End Class

''' <summary>
''' AttributeTargets.All lets the label be placed on any type or member. AllowMultiple keeps its
''' default of False, so a member carries at most one header.
''' </summary>
<AttributeUsage(AttributeTargets.All)>
Public Class SectionHeader
    Inherits Attribute

    ''' <summary>
    ''' Set once in the constructor and never changed, so a header's text is fixed for the
    ''' attribute's lifetime. A Nothing name is stored as given.
    ''' </summary>
    Private ReadOnly _name As String

    ''' <summary>
    ''' Receives the positional text written in each attribute usage above, such as "CounterWeight,
    ''' Axle: AllLocked".
    ''' </summary>
    Public Sub New(ByVal name As String)
        _name = name
    End Sub

    ''' <summary>
    ''' Returns exactly the constructor text, with no trimming or parsing of the configuration and
    ''' axle parts.
    ''' </summary>
    Public ReadOnly Property Name() As String
        Get
            Return _name
        End Get
    End Property
End Class
End Namespace
