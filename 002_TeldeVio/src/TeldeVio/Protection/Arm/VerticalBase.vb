' Models an arm in the vertical plane as an ordered chain of booms, kept twice: one list driven by
' current boom angles and one by preemptive (target) angles. Each Execute rotates the stub pin for
' turret pitch and chains every boom's start pin to the previous boom's end pin. It then derives
' arm CoG, reach, highest points, stopped state, hook point and last-boom ends from both lists.
' Boom points are held relative to the stub pin, and results named for the slew centre add
' StubBoomPin. VerticalExcavator builds the chain from stub, optional fore, dipper or alt dipper,
' optional jib and optional quick hitch, and rebuilds it whenever a fitting option changes; inject
' setters overwrite computed state until the next Execute.
Imports TeldeVio.Sensors.BoomAngles
Imports TeldeVio.Protection.Height
Imports TeldeVio.Utilities

Namespace TeldeVio.Protection.Arm

Public MustInherit Partial Class VerticalBase
  Implements IVertical.IExecute, IVertical.IInject, IVertical.ITest, IVertical.ISetup, IVertical.IPlot

#Region "Variables"
  ''' <summary>
  ''' Fraction of the dipper tail length added ahead of the dipper start pin when measuring reach in
  ''' FindFarthestBoom; e.g. start pin X 2000 and tail length 600 give 2000 + 600 × 0.67 = 2402
  ''' before the stub pin X is added.
  ''' </summary>
  Private Const DipperKnuckleScaling As Double = 0.67
  ''' <summary>
  ''' Sum of every current boom's CoG, measured from the stub pin; rebuilt from a zero CoG on each
  ''' Execute and shifted by StubBoomPin only in ArmCoGToCentre.
  ''' </summary>
  Protected OverallArmCoG As CoG = New CoG(0, 0, 0, 0)
  ''' <summary>
  ''' Stub pin position from the origin after rotation by turret pitch; recomputed first in each
  ''' Execute because every slew-centre result adds it to stub-pin-relative boom points.
  ''' </summary>
  Protected StubBoomPin As VerticalPoint
  ''' <summary>
  ''' Horizontal reach of the preemptive chain and of the current chain from the slew centre, as
  ''' computed by FindFarthestBoom.
  ''' </summary>
  Private _endArmToSlewCentreAhead As Double = 0
  Private _endArmToSlewCentreCurrent As Double = 0
  ''' <summary>
  ''' Highest Y reached by any boom in each list plus the stub pin Y; the searches start from 0, so
  ''' a chain lying wholly below the stub pin yields exactly the stub pin Y.
  ''' </summary>
  Private _highestPreemptivePoint As Double = 0
  Private _highestCurrentPoint As Double = 0
  ''' <summary>
  ''' Y of the end pin of the current boom with the greatest Farthest value, plus the stub pin Y.
  ''' </summary>
  Private _highestCurrentEnd As Double
  ''' <summary>
  ''' True when the last current and preemptive end pins lie within 10 units in both X and Y; starts
  ''' True before any Execute.
  ''' </summary>
  Private _armStopped As Boolean = True
  ''' <summary>
  ''' Hook position relative to the stub pin and to the slew centre, set by DetermineHook at the end
  ''' of Execute or injected.
  ''' </summary>
  Protected HookPointToStubPin As VerticalPoint = New VerticalPoint(0, 0)
  Protected HookPointToSlewCentre As VerticalPoint = New VerticalPoint(0, 0)
  ' Key: End's including horizontal distance to last boom to head of stub
  Private _endLastBoomToSlewCentreCurrent As New VerticalPoint(0, 0)
  ' Key: end of preemptive booms including hor distance to last boom to head of stub
  Private _endLastBoomToSlewCentreAhead As New VerticalPoint(0, 0)

  ''' <summary>
  ''' Collaborators supplied at construction; the two boom lists are filled by ConfigureBooms, and
  ''' VerticalExcavator adds booms to them in pairs so both lists hold the same chain in the same
  ''' order.
  ''' </summary>
  Protected ArmConfigurations As IArmConfigurations
  Protected BoomAngleCurrent As IBoomAngleCurrent
  Protected BoomAnglePreemptive As IBoomAnglePreemptive
  Protected ExtensionsAndPressures As Sensors.ExtensionsAndPressures.IExtensionsAndPressuresValue
  Protected CurrentBoomList As List(Of Boom)
  Protected PreemptiveBoomList As List(Of Boom)
  Protected Turret As Turret.ITurret
  Private _heights As IHeights
#End Region

  ''' <summary>
  ''' Creates empty lists before calling the overridable ConfigureBooms, so a derived override runs
  ''' here, before the derived constructor body and its field initializers. If the override adds
  ''' nothing, the lists stay empty and Execute fails on booms(0).
  ''' </summary>
  Public Sub New(armConfig As IArmConfigurations, currentAngle As IBoomAngleCurrent, preemptiveAngle As IBoomAnglePreemptive, _
                 extPressures As Sensors.ExtensionsAndPressures.IExtensionsAndPressuresValue, craneTurret As Turret.ITurret, heights As IHeights)
    ArmConfigurations = armConfig
    BoomAngleCurrent = currentAngle
    BoomAnglePreemptive = preemptiveAngle
    ExtensionsAndPressures = extPressures
    Me.Turret = craneTurret
    _heights = heights
    CurrentBoomList = New List(Of Boom)()
    PreemptiveBoomList = New List(Of Boom)()
    ConfigureBooms()
  End Sub

  ''' <summary>
  ''' Order matters: the stub pin must be rotated before any point is offset by it, both chains must
  ''' be executed before the reach, height, stopped and hook steps read their pins, and
  ''' CalculateIncludedBoomAngles copies angles produced by this cycle's boom execution.
  ''' </summary>
  Public Sub Execute() Implements IVertical.IExecute.Execute
    ComputeStubPinRotatedForPitch()
    ExecuteBooms(CurrentBoomList)
    ExecuteBooms(PreemptiveBoomList)
    CalculateArmCoG()
    FindFarthestPreemptiveBoom()
    FindFarthestCurrentBoom()
    FindHighestCurrentPoint()
    FindHighestPreemptiveBoom()
    FindHighestCurrentEnd()
    CalculateIncludedBoomAngles()
    DetermineArmStopped()
    DetermineHook()
    DetermineEndOfLastBoom()
  End Sub

  ''' <summary>
  ''' Returns a lazy enumerable over the live current list; each item is built when read, so it
  ''' reflects the booms and StubBoomPin at enumeration time rather than at this call.
  ''' </summary>
  Public Function GetCurrentBoomPlots() As IVertical.IPlotPoints Implements IVertical.IPlot.GetCurrentBoomPlots
    Return New PlotPoints(Of IVertical.BoomPlotsStruct)(CurrentBoomList, AddressOf CreateBoomPlotsStruct)
  End Function

  Public Function GetPreemptiveBoomPlots() As IVertical.IPlotPoints Implements IVertical.IPlot.GetPreemptiveBoomPlots
    Return New PlotPoints(Of IVertical.BoomPlotsStruct)(PreemptiveBoomList, AddressOf CreateBoomPlotsStruct)
  End Function

  ''' <summary>
  ''' Yields each current boom's CoG shifted into the slew-centre frame.
  ''' </summary>
  Public Function GetBoomCoGs() As IVertical.IPlotPoints Implements IVertical.IPlot.GetBoomCoGs
    Return New PlotPoints(Of CoG)(CurrentBoomList, AddressOf CreateBoomCoG)
  End Function

  ''' <summary>
  ''' Builds a polyline of seven points shifted to the slew centre: tail, start pin, monoboom bend,
  ''' boom end, head, back to boom end, then end pin, so the head is drawn as a spur off the line to
  ''' the end pin.
  ''' </summary>
  Private Function CreateBoomPlotsStruct(boom As Boom) As IVertical.BoomPlotsStruct
    Dim s As New IVertical.BoomPlotsStruct
    s.Booms = New List(Of VerticalPoint)
    s.Booms.Add(boom.Tail + StubBoomPin)
    s.Booms.Add(boom.StartPin + StubBoomPin)
    s.Booms.Add(boom.MonoboomBend + StubBoomPin)
    s.Booms.Add(boom.BoomEnd + StubBoomPin)
    s.Booms.Add(boom.Head + StubBoomPin)
    s.Booms.Add(boom.BoomEnd + StubBoomPin)
    s.Booms.Add(boom.EndPin + StubBoomPin)
    ' Flags a boom whose included angle lies outside its inclusive limits; with limits 20 and 160,
    ' an angle of 170 sets the flag and 160 does not.
    s.BoomAngleNotInRange = boom.IncludedBoomAngle < boom.MinIncludedAngle Or boom.IncludedBoomAngle > boom.MaxIncludedAngle
    Return s
  End Function

  Private Function CreateBoomCoG(boom As Boom) As CoG
    Return boom.CoG + StubBoomPin
  End Function

  Private Sub ComputeStubPinRotatedForPitch()
    ' Builds the stub pin from its configured horizontal offset and the height from the heights
    ' service, then rotates it by turret pitch so every downstream result follows a tilted base.
    StubBoomPin = New VerticalPoint(ArmConfigurations.StubPinXToOrigin, _heights.GetStubPinHeight()).RotateVertically(Turret.Pitch)
  End Sub

  ''' <summary>
  ''' Base hook is the end pin of the last current boom; VerticalExcavator overrides this to choose
  ''' by hook point.
  ''' </summary>
  Protected Overridable Sub DetermineHook()
    HookPointToStubPin = CurrentBoomList(CurrentBoomList.Count - 1).EndPin
    HookPointToSlewCentre = HookPointToStubPin + StubBoomPin
  End Sub

  ''' <summary>
  ''' Compares only the last boom of each list; e.g. current end (1200, 500) and preemptive end
  ''' (1205, 492) differ by 5 and 8, both under 10, so the arm counts as stopped. Both lists must be
  ''' non-empty.
  ''' </summary>
  Private Sub DetermineArmStopped()
    _armStopped = System.Math.Abs(CurrentBoomList(CurrentBoomList.Count - 1).EndPin.X - PreemptiveBoomList(PreemptiveBoomList.Count - 1).EndPin.X) < 10 And _
                  System.Math.Abs(CurrentBoomList(CurrentBoomList.Count - 1).EndPin.Y - PreemptiveBoomList(PreemptiveBoomList.Count - 1).EndPin.Y) < 10
  End Sub

  ''' <summary>
  ''' Gives each current boom the angle of the boom before it, with 180 for the first; runs after
  ''' ExecuteBooms so the copied BoomAngle values come from this cycle. The preemptive list is not
  ''' touched.
  ''' </summary>
  Private Sub CalculateIncludedBoomAngles()
    CurrentBoomList(0).PreviousBoomAngle = 180
    For idx As Integer = 1 To CurrentBoomList.Count - 1
      CurrentBoomList(idx).PreviousBoomAngle = CurrentBoomList(idx - 1).BoomAngle
    Next
  End Sub

  Private Sub FindFarthestPreemptiveBoom()
    _endArmToSlewCentreAhead = FindFarthestBoom(PreemptiveBoomList)
  End Sub

  Private Sub FindFarthestCurrentBoom()
    _endArmToSlewCentreCurrent = FindFarthestBoom(CurrentBoomList)
  End Sub

  ''' <summary>
  ''' Takes the greatest Farthest over the list, compares it with the dipper tail reach point, then
  ''' adds the stub pin X so the result is measured from the slew centre. Uses the class's FindBoom,
  ''' so on VerticalExcavator with an alt dipper fitted the AltDipJib boom stands in for the dipper;
  ''' the list must contain one of them.
  ''' </summary>
  Private Function FindFarthestBoom(boomList As List(Of Boom)) As Double
    ' Starting at 0 keeps the result from ever being less than StubBoomPin.X.
    Dim maxX As Double = 0
    For idx As Integer = 0 To boomList.Count - 1
      maxX = System.Math.Max(maxX, boomList(idx).Farthest)
    Next
    Dim dipperBoom As Boom = FindBoom(SharedSystemTypes.EBooms.Dipper, boomList)
    Return System.Math.Max(maxX, dipperBoom.StartPin.X + dipperBoom.TailLength * DipperKnuckleScaling) + StubBoomPin.X
  End Function

  Private Sub FindHighestPreemptiveBoom()
    _highestPreemptivePoint = 0
    For idx As Integer = 0 To PreemptiveBoomList.Count - 1
      If PreemptiveBoomList(idx).Highest > _highestPreemptivePoint Then
        _highestPreemptivePoint = PreemptiveBoomList(idx).Highest
      End If
    Next
    _highestPreemptivePoint += StubBoomPin.Y
  End Sub

  Private Sub FindHighestCurrentPoint()
    _highestCurrentPoint = 0
    For idx As Integer = 0 To CurrentBoomList.Count - 1
      If CurrentBoomList(idx).Highest > _highestCurrentPoint Then
        _highestCurrentPoint = CurrentBoomList(idx).Highest
      End If
    Next
    _highestCurrentPoint += StubBoomPin.Y
  End Sub

  ''' <summary>
  ''' Chooses the boom by its Farthest value, not by height, and reports that boom's end pin height;
  ''' ties keep the earliest boom, and if no Farthest exceeds 0 the first boom is used.
  ''' </summary>
  Private Sub FindHighestCurrentEnd()
    Dim maxY As Double = 0
    Dim index As Integer = 0
    For idx As Integer = 0 To CurrentBoomList.Count - 1
      If CurrentBoomList(idx).Farthest > maxY Then
        maxY = CurrentBoomList(idx).Farthest
        index = idx
      End If
    Next
    _highestCurrentEnd = CurrentBoomList(index).EndPin.Y + StubBoomPin.Y
  End Sub

  ''' <summary>
  ''' Stores the end pins of the last booms of both lists in the slew-centre frame; on
  ''' VerticalExcavator the last boom is whichever of dipper, alt dipper, jib or quick hitch was
  ''' added last.
  ''' </summary>
  Private Sub DetermineEndOfLastBoom()
    _endLastBoomToSlewCentreCurrent = CurrentBoomList(CurrentBoomList.Count - 1).EndPin + StubBoomPin
    _endLastBoomToSlewCentreAhead = PreemptiveBoomList(PreemptiveBoomList.Count - 1).EndPin + StubBoomPin
  End Sub

  ''' <summary>
  ''' Adds boom CoGs with the CoG + operator starting from a zero CoG; the result stays relative to
  ''' the stub pin.
  ''' </summary>
  Protected Overridable Sub CalculateArmCoG()
    OverallArmCoG = New CoG(0, 0, 0, 0)
    For idx As Integer = 0 To CurrentBoomList.Count - 1
      OverallArmCoG += CurrentBoomList(idx).CoG
    Next
  End Sub

  ''' <summary>
  ''' Chains the list in order: the first boom starts at the stub pin origin and each later boom
  ''' starts at its predecessor's end pin, assigned before that boom executes. List order therefore
  ''' defines the arm geometry, and an empty list throws on booms(0).
  ''' </summary>
  Private Sub ExecuteBooms(booms As List(Of Boom))
    booms(0).StartPin = New VerticalPoint(0, 0)
    booms(0).Execute()
    For idx As Integer = 1 To booms.Count - 1
      booms(idx).StartPin = booms(idx - 1).EndPin
      booms(idx).Execute()
    Next
  End Sub

  ''' <summary>
  ''' Linear search returning the first boom with the given name, or Nothing; the properties below
  ''' dereference the result directly, so they require that boom to be configured.
  ''' </summary>
  Protected Overridable Function FindBoom(boom As SharedSystemTypes.EBooms, booms As List(Of Boom)) As Boom
    For Each idx As Integer In Enumerable.Range(0, booms.Count)
      If booms(idx).BoomName = boom Then
        Return booms(idx)
      End If
    Next
    Return Nothing
  End Function

  ''' <summary>
  ''' Defaults for arms without these options; VerticalExcavator overrides them with its fitting
  ''' state.
  ''' </summary>
  Public Overridable ReadOnly Property HasForeBoom As Boolean Implements IVertical.ITest.HasForeBoom
    Get
      Return False
    End Get
  End Property

  Public Overridable ReadOnly Property ReadAltDipperFitted As Boolean Implements IVertical.ITest.AltDipperFitted
    Get
      Return False
    End Get
  End Property

  Public Overridable ReadOnly Property ReadJibAttached As Boolean Implements IVertical.ITest.JibAttached
    Get
      Return False
    End Get
  End Property

  Public Overridable ReadOnly Property ReadHookConfigOption As SharedSystemTypes.EnumHookConfigOption Implements IVertical.ITest.HookConfigOption
    Get
      ' Nothing on an enum-typed property yields the enum's zero value.
      Return Nothing
    End Get
  End Property

  Public Overridable WriteOnly Property HookConfigOption As SharedSystemTypes.EnumHookConfigOption Implements IVertical.IInject.HookConfigOption
    Set(value As SharedSystemTypes.EnumHookConfigOption)
    End Set
  End Property

  Public Overridable Property ISetup_HookConfigOption As SharedSystemTypes.EnumHookConfigOption Implements IVertical.ISetup.HookConfigOption
    Get
      Return Nothing
    End Get
    Set(value As SharedSystemTypes.EnumHookConfigOption)
    End Set
  End Property

  ''' <summary>
  ''' Per-boom readouts from the current list; on VerticalExcavator, asking for Dipper with an alt
  ''' dipper fitted reads the AltDipJib boom.
  ''' </summary>
  Public ReadOnly Property IncludedAngles(boom As SharedSystemTypes.EBooms) As Double Implements IVertical.ITest.IncludedAngles
    Get
      Return FindBoom(boom, CurrentBoomList).IncludedBoomAngle
    End Get
  End Property

  Public ReadOnly Property MinIncludedAngles(boom As SharedSystemTypes.EBooms) As Double Implements IVertical.ITest.MinIncludedAngles
    Get
      Return FindBoom(boom, CurrentBoomList).MinIncludedAngle
    End Get
  End Property

  Public ReadOnly Property MaxIncludedAngles(boom As SharedSystemTypes.EBooms) As Double Implements IVertical.ITest.MaxIncludedAngles
    Get
      Return FindBoom(boom, CurrentBoomList).MaxIncludedAngle
    End Get
  End Property

  Public ReadOnly Property CogX(boom As SharedSystemTypes.EBooms) As Double Implements IVertical.ITest.CogX
    Get
      Return FindBoom(boom, CurrentBoomList).CoG.X
    End Get
  End Property

  Public ReadOnly Property CogY(boom As SharedSystemTypes.EBooms) As Double Implements IVertical.ITest.CogY
    Get
      Return FindBoom(boom, CurrentBoomList).CoG.Y
    End Get
  End Property

  ''' <summary>
  ''' Arm CoG relative to the stub pin; ArmCoGToCentre below adds StubBoomPin for the slew-centre
  ''' frame.
  ''' </summary>
  Public ReadOnly Property ArmCoGToStubPin As CoG Implements IVertical.ITest.ArmCoGToStubPin
    Get
      Return OverallArmCoG
    End Get
  End Property

  Public ReadOnly Property ArmCoGToCentre As CoG Implements IVertical.ITest.ArmCoGToCentre, IVertical.IPlot.ArmCoGToCentre
    Get
      Return OverallArmCoG + StubBoomPin
    End Get
  End Property

  Public ReadOnly Property Highest As Double Implements IVertical.ITest.Highest
    Get
      Return _highestCurrentPoint
    End Get
  End Property

  Public ReadOnly Property HighestTarget As Double Implements IVertical.ITest.HighestTarget, IVertical.IPlot.HighestTarget
    Get
      Return _highestPreemptivePoint
    End Get
  End Property

  ''' <summary>
  ''' Injection setters such as this overwrite computed state only until the next Execute recomputes
  ''' it; this value is replaced by FindHighestPreemptiveBoom.
  ''' </summary>
  Private WriteOnly Property HighestTarget1 As Double Implements IVertical.IInject.HighestTarget
    Set(value As Double)
      _highestPreemptivePoint = value
    End Set
  End Property

  Public ReadOnly Property ArmStartPoint As VerticalPoint Implements IVertical.ITest.ArmStartPoint
    Get
      Return StubBoomPin
    End Get
  End Property

  Private ReadOnly Property ArmStopped1 As Boolean Implements IVertical.ITest.ArmStopped
    Get
      Return _armStopped
    End Get
  End Property

  ''' <summary>
  ''' Injected stopped state; DetermineArmStopped replaces it on the next Execute.
  ''' </summary>
  Public WriteOnly Property ArmStopped As Boolean Implements IVertical.IInject.ArmStopped
    Set(value As Boolean)
      _armStopped = value
    End Set
  End Property

  Public ReadOnly Property StubPin As VerticalPoint Implements IVertical.ITest.StubPin, IVertical.IPlot.StubPin
    Get
      Return StubBoomPin
    End Get
  End Property

  Public ReadOnly Property EndArmToSlewCentreAhead As Double Implements IVertical.ITest.EndArmToSlewCentreAhead, IVertical.IPlot.EndArmToSlewCentreAhead
    Get
      Return _endArmToSlewCentreAhead
    End Get
  End Property

  Public ReadOnly Property HighestCurrentEnd As Double Implements IVertical.ITest.HighestCurrentEnd
    Get
      Return _highestCurrentEnd
    End Get
  End Property

  ''' <summary>
  ''' Compares dipper head and tail heights in the preemptive (target) chain, not the current one.
  ''' </summary>
  Public ReadOnly Property IsDipperArmHeadHigherThanTail As Boolean Implements IVertical.ITest.IsDipperArmHeadHigherThanTail
    Get
      Return FindBoom(SharedSystemTypes.EBooms.Dipper, PreemptiveBoomList).Head.Y > FindBoom(SharedSystemTypes.EBooms.Dipper, PreemptiveBoomList).Tail.Y
    End Get
  End Property

  Public Overridable ReadOnly Property JibHeadHigherThanDipperHead As Boolean Implements IVertical.ITest.JibHeadHigherThanDipperHead
    Get
      Return False
    End Get
  End Property

  Public ReadOnly Property HookToStubPin As VerticalPoint Implements IVertical.ITest.HookToStubPin
    Get
      Return HookPointToStubPin
    End Get
  End Property

  ''' <summary>
  ''' Current and target start and end pins for one boom, shifted to the slew-centre frame.
  ''' </summary>
  Public ReadOnly Property ActualStartPoint(boom As SharedSystemTypes.EBooms) As VerticalPoint Implements IVertical.ITest.ActualStartPoint
    Get
      Return FindBoom(boom, CurrentBoomList).StartPin + StubBoomPin
    End Get
  End Property

  Public ReadOnly Property ActualEndPoint(boom As SharedSystemTypes.EBooms) As VerticalPoint Implements IVertical.ITest.ActualEndPoint
    Get
      Return FindBoom(boom, CurrentBoomList).EndPin + StubBoomPin
    End Get
  End Property

  Public ReadOnly Property TargetStartPoint(boom As SharedSystemTypes.EBooms) As VerticalPoint Implements IVertical.ITest.TargetStartPoint
    Get
      Return FindBoom(boom, PreemptiveBoomList).StartPin + StubBoomPin
    End Get
  End Property

  Public ReadOnly Property TargetEndPoint(boom As SharedSystemTypes.EBooms) As VerticalPoint Implements IVertical.ITest.TargetEndPoint
    Get
      Return FindBoom(boom, PreemptiveBoomList).EndPin + StubBoomPin
    End Get
  End Property

  ''' <summary>
  ''' Overwrites the end pin of a current boom directly; no derived result is refreshed until
  ''' Execute runs.
  ''' </summary>
  Public WriteOnly Property ActualPoint(boom As SharedSystemTypes.EBooms) As VerticalPoint Implements IVertical.IInject.ActualPoint
    Set(value As VerticalPoint)
      FindBoom(boom, CurrentBoomList).EndPin = value
    End Set
  End Property

  ''' <summary>
  ''' Both heights are relative to the stub pin, so this tests the hook against the end pin of the
  ''' stub boom.
  ''' </summary>
  Public ReadOnly Property IsLoadBelowForeBoomPin As Boolean Implements IVertical.ITest.IsLoadBelowForeBoomPin
    Get
      Return HookPointToStubPin.Y < FindBoom(SharedSystemTypes.EBooms.Stub, CurrentBoomList).EndPin.Y
    End Get
  End Property

  Public ReadOnly Property IsLoadBelowStubOrigin As Boolean Implements IVertical.ITest.IsLoadBelowStubOrigin
    Get
      ' Negative Y relative to the stub pin means the hook is below the stub pin.
      Return HookPointToStubPin.Y < 0
    End Get
  End Property

  ''' <summary>
  ''' Walks the current list from the last boom backwards and returns the end pin of the first boom
  ''' whose name appears in SystemTypes.BoomsArray; if none matches, the last boom's end pin is
  ''' returned. The result stays relative to the stub pin.
  ''' </summary>
  Public Overridable ReadOnly Property EndArmToStubPin As VerticalPoint Implements IVertical.ITest.EndArmToStubPin
    Get
      ' Return end of ARM to stub pin and NOT including slew centre
      For boomIdx As Integer = CurrentBoomList.Count - 1 To 0 Step -1
        For Each Item As SharedSystemTypes.EBooms In Protection.SystemTypes.BoomsArray
          If Item = CurrentBoomList(boomIdx).BoomName Then
            Return CurrentBoomList(boomIdx).EndPin
          End If
        Next
      Next
      Return CurrentBoomList(CurrentBoomList.Count - 1).EndPin
    End Get
  End Property

  Public ReadOnly Property EndArmToSlewCentreCurrent As Double Implements IVertical.ITest.EndArmToSlewCentreCurrent
    Get
      Return _endArmToSlewCentreCurrent
    End Get
  End Property

  Private WriteOnly Property HookToStubPin1 As VerticalPoint Implements IVertical.IInject.HookToStubPin
    Set(value As VerticalPoint)
      HookPointToStubPin = value
    End Set
  End Property

  Public ReadOnly Property HookToSlewCentre As VerticalPoint Implements IVertical.ITest.HookToSlewCentre, IVertical.IPlot.HookToSlewCentre
    Get
      Return HookPointToSlewCentre
    End Get
  End Property

  Private WriteOnly Property HookToSlewCentre1 As VerticalPoint Implements IVertical.IInject.HookToSlewCentre
    Set(value As VerticalPoint)
      HookPointToSlewCentre = value
    End Set
  End Property

  Private WriteOnly Property EndArmToSlewCentreCurrent1 As Double Implements IVertical.IInject.EndArmToSlewCentreCurrent
    Set(value As Double)
      _endArmToSlewCentreCurrent = value
    End Set
  End Property

  Public ReadOnly Property EndLastBoomToSlewCentreCurrent As VerticalPoint Implements IVertical.ITest.EndLastBoomToSlewCentreCurrent
    Get
      Return _endLastBoomToSlewCentreCurrent
    End Get
  End Property

  Private WriteOnly Property EndLastBoomToSlewCentreCurrent1 As VerticalPoint Implements IVertical.IInject.EndLastBoomToSlewCentreCurrent
    Set(value As VerticalPoint)
      _endLastBoomToSlewCentreCurrent = value
    End Set
  End Property

  Public ReadOnly Property EndLastBoomToSlewCentreAhead As VerticalPoint Implements IVertical.ITest.EndLastBoomToSlewCentreAhead
    Get
      Return _endLastBoomToSlewCentreAhead
    End Get
  End Property

  ''' <summary>
  ''' Empty in the base class; overrides must fill both lists in chain order because ExecuteBooms
  ''' links each boom to its predecessor.
  ''' </summary>
  Protected Overridable Sub ConfigureBooms()
  End Sub

  ''' <summary>
  ''' Enumerable wrapper pairing a boom list with a projection delegate, so plot consumers walk
  ''' projected items without touching the list.
  ''' </summary>
  Private Class PlotPoints(Of T)
    Implements IVertical.IPlotPoints

    Public Delegate Function CreateBoomPlotsStruct(boom As Boom) As T

    ''' <summary>
    ''' Holds a reference to the caller's list, so a later ReconfigureBooms, which clears and
    ''' refills the same lists, is seen by enumerators created before it.
    ''' </summary>
    Private _booms As List(Of Boom)
    Private _create As CreateBoomPlotsStruct

    Public Sub New(booms As List(Of Boom), create As CreateBoomPlotsStruct)
      _booms = booms
      _create = create
    End Sub

    ''' <summary>
    ''' Each call returns a fresh iterator positioned before the first boom, so the wrapper can be
    ''' enumerated repeatedly.
    ''' </summary>
    Public Function GetEnumerator() As IEnumerator Implements IVertical.IPlotPoints.GetEnumerator
      Return New RecordIterator(_booms, _create)
    End Function

    Private Class RecordIterator
      Implements IEnumerator

      Private _booms As List(Of Boom)
      Private _create As CreateBoomPlotsStruct
      Private _idx As Integer

      Public Sub New(booms As List(Of Boom), create As CreateBoomPlotsStruct)
        _booms = booms
        _create = create
        _idx = -1
      End Sub

      ''' <summary>
      ''' Runs the projection on every read, so reading Current twice builds two results; reading it
      ''' before MoveNext or past the end indexes out of range.
      ''' </summary>
      Public ReadOnly Property Current As Object Implements System.Collections.IEnumerator.Current
        Get
          Return _create(_booms(_idx))
        End Get
      End Property

      ''' <summary>
      ''' Advances first and then reports whether the new index is inside the list; an empty list
      ''' returns False on the first call.
      ''' </summary>
      Public Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
        _idx += 1
        Return _idx < _booms.Count
      End Function

      Public Sub Reset() Implements System.Collections.IEnumerator.Reset
        _idx = -1
      End Sub
    End Class
  End Class
End Class

''' <summary>
''' Excavator arm whose boom chain depends on fore boom, alt dipper, jib and quick-hitch options,
''' and whose hook can sit on several points of that chain.
''' </summary>
Public Class VerticalExcavator
  Inherits VerticalBase
  Implements IVertical.IExcavatorInject, IVertical.IInjectFourBoom

#Region "Variables"
  Dim _hookPoint As IHookPoint
  ''' <summary>
  ''' These initializers run after MyBase.New, so the first ConfigureBooms, called from the base
  ''' constructor, sees these fields at their type defaults; the setters below rebuild the chain
  ''' with the assigned values.
  ''' </summary>
  Private _hookConfigOption As SharedSystemTypes.EnumHookConfigOption = SharedSystemTypes.EnumHookConfigOption.Bp
  Private _altDipperFitted As Boolean = False
  Private _jibAttached As Boolean = False
  Private _stubBoomConfiguration As StubBoomConfiguration
  Private _foreBoomConfiguration As ForeBoomConfiguration
  Private _dipperBoomConfiguration As DipperBoomConfiguration
  Private _altDipperBoomConfiguration As AltDipperBoomConfiguration
  Private _jibBoomConfiguration As JibBoomConfiguration
  Private _qHBoomConfiguration As QhBoomConfiguration
  ''' <summary>
  ''' Angle source for the quick hitch, which reports 0 for every sensor so that boom gets a zero
  ''' angle in both lists.
  ''' </summary>
  Private _boomAngleHorizontal As BoomAngleHorizontal
#End Region

  Public Sub New(armConfig As IArmConfigurations, currentAngle As IBoomAngleCurrent, preemptiveAngle As IBoomAnglePreemptive, _
                 extPressures As Sensors.ExtensionsAndPressures.IExtensionsAndPressuresValue, craneTurret As Turret.ITurret, hookPoint As IHookPoint, heights As IHeights)
    MyBase.New(armConfig, currentAngle, preemptiveAngle, extPressures, craneTurret, heights)
    _hookPoint = hookPoint
  End Sub

  ''' <summary>
  ''' Chooses the stub-pin-relative hook from the hook point: BP uses the dipper or alt dipper end
  ''' pin, ALP1 and ALP2 that boom's indexed point for the hook value, QH the quick hitch end pin,
  ''' JIBLP the first AltDipJib boom, anything else the dipper. With an alt dipper and a jib both
  ''' named AltDipJib, FindBoom returns the alt dipper because it is added first.
  ''' </summary>
  Protected Overrides Sub DetermineHook()
    Select Case _hookPoint.HookPoint
      Case SharedSystemTypes.EnumHookOn.BP
        Dim dipperAtlDipperBoom As Boom = GetDipperAltDipperBoom()
        HookPointToStubPin = dipperAtlDipperBoom.EndPin
      Case SharedSystemTypes.EnumHookOn.ALP1
        Dim dipperAtlDipperBoom As Boom = GetDipperAltDipperBoom()
        HookPointToStubPin = dipperAtlDipperBoom(SharedSystemTypes.EnumHookOn.ALP1)
      Case SharedSystemTypes.EnumHookOn.QH
        HookPointToStubPin = FindBoom(SharedSystemTypes.EBooms.QHitchHeight, CurrentBoomList).EndPin
      Case SharedSystemTypes.EnumHookOn.JIBLP
        HookPointToStubPin = FindBoom(SharedSystemTypes.EBooms.AltDipJib, CurrentBoomList).EndPin
      Case SharedSystemTypes.EnumHookOn.ALP2
        Dim dipperAtlDipperBoom As Boom = GetDipperAltDipperBoom()
        HookPointToStubPin = dipperAtlDipperBoom(SharedSystemTypes.EnumHookOn.ALP2)
      Case Else
        HookPointToStubPin = FindBoom(SharedSystemTypes.EBooms.Dipper, CurrentBoomList).EndPin
    End Select
    HookPointToSlewCentre = HookPointToStubPin + StubBoomPin
  End Sub

  ''' <summary>
  ''' Looks up Dipper, which this class's FindBoom already maps to AltDipJib when an alt dipper is
  ''' fitted, then tries AltDipJib directly if no boom was found.
  ''' </summary>
  Private Function GetDipperAltDipperBoom() As Boom
    Dim dipperBoom As Boom = FindBoom(SharedSystemTypes.EBooms.Dipper, CurrentBoomList)
    If dipperBoom Is Nothing Then
      dipperBoom = FindBoom(SharedSystemTypes.EBooms.AltDipJib, CurrentBoomList)
    End If
    Return dipperBoom
  End Function

  ''' <summary>
  ''' Reads the fore boom configuration built by the last ConfigureBooms.
  ''' </summary>
  Public Overrides ReadOnly Property HasForeBoom() As Boolean
    Get
      Return _foreBoomConfiguration.HasForeBoom
    End Get
  End Property

  Public Overrides ReadOnly Property ReadAltDipperFitted As Boolean
    Get
      Return _altDipperFitted
    End Get
  End Property

  ''' <summary>
  ''' Changing the fitting rebuilds both lists at once with new Boom objects; derived results keep
  ''' their old values until the next Execute.
  ''' </summary>
  Public WriteOnly Property AltDipperFitted() As Boolean Implements IVertical.IExcavatorInject.AltDipperFitted
    Set(value As Boolean)
      _altDipperFitted = value
      ReconfigureBooms()
    End Set
  End Property

  ''' <summary>
  ''' Same sum as the base, plus a ram CoG for each AltDipJib boom while a jib is attached: mass
  ''' comes from the jib configuration and position is the configured offset added to that boom's
  ''' end pin, e.g. offset X 150 with end pin X 3000 gives 3150.
  ''' </summary>
  Protected Overrides Sub CalculateArmCoG()
    OverallArmCoG = New CoG(0, 0, 0, 0)
    For idx As Integer = 0 To CurrentBoomList.Count - 1
      OverallArmCoG += CurrentBoomList(idx).CoG
      If CurrentBoomList(idx).BoomName = SharedSystemTypes.EBooms.AltDipJib And _jibAttached Then
        OverallArmCoG = OverallArmCoG + New CoG(_jibBoomConfiguration.AltDipJibRamCoG.Mass, _jibBoomConfiguration.AltDipJibRamCoG.X + CurrentBoomList(idx).EndPin.X, _
                                                _jibBoomConfiguration.AltDipJibRamCoG.Y + CurrentBoomList(idx).EndPin.Y, 0.0)
      End If
    Next
  End Sub

  ''' <summary>
  ''' Substitutes AltDipJib for Dipper when an alt dipper is fitted, so every caller asking for the
  ''' dipper, including the base class's reach and height checks, gets the alt dipper; otherwise
  ''' returns the first name match or Nothing.
  ''' </summary>
  Protected Overrides Function FindBoom(boom As SharedSystemTypes.EBooms, booms As List(Of Boom)) As Boom
    If boom = SharedSystemTypes.EBooms.Dipper And _altDipperFitted Then
      boom = SharedSystemTypes.EBooms.AltDipJib
    End If
    For idx As Integer = 0 To booms.Count - 1
      If booms(idx).BoomName = boom Then
        Return booms(idx)
      End If
    Next
    Return Nothing
  End Function

  Public Overrides ReadOnly Property ReadHookConfigOption() As SharedSystemTypes.EnumHookConfigOption
    Get
      Return _hookConfigOption
    End Get
  End Property

  ''' <summary>
  ''' Both the inject and setup paths store the option and rebuild the chain, since the option
  ''' decides whether a quick hitch boom is added.
  ''' </summary>
  Public Overrides WriteOnly Property HookConfigOption() As SharedSystemTypes.EnumHookConfigOption
    Set(value As SharedSystemTypes.EnumHookConfigOption)
      _hookConfigOption = value
      ReconfigureBooms()
    End Set
  End Property

  Public Overrides Property ISetup_HookConfigOption As SharedSystemTypes.EnumHookConfigOption
    Get
      Return _hookConfigOption
    End Get
    Set(value As SharedSystemTypes.EnumHookConfigOption)
      _hookConfigOption = value
      ReconfigureBooms()
    End Set
  End Property

  Public Overrides ReadOnly Property ReadJibAttached() As Boolean
    Get
      Return _jibAttached
    End Get
  End Property

  ''' <summary>
  ''' Compares heads in the preemptive chain; AndAlso skips both lookups when no jib is attached.
  ''' </summary>
  Public Overrides ReadOnly Property JibHeadHigherThanDipperHead As Boolean
    Get
      Return _jibAttached AndAlso FindBoom(SharedSystemTypes.EBooms.AltDipJib, PreemptiveBoomList).Head.Y > FindBoom(SharedSystemTypes.EBooms.Dipper, PreemptiveBoomList).Head.Y
    End Get
  End Property

  Public WriteOnly Property JibAttached() As Boolean Implements IVertical.IInjectFourBoom.JibAttached
    Set(value As Boolean)
      _jibAttached = value
      ReconfigureBooms()
    End Set
  End Property

  ''' <summary>
  ''' Clears and refills the existing list objects rather than replacing them, so references held
  ''' elsewhere, such as PlotPoints wrappers, see the new chain.
  ''' </summary>
  Private Sub ReconfigureBooms()
    CurrentBoomList.Clear()
    PreemptiveBoomList.Clear()
    ConfigureBooms()
  End Sub

  ''' <summary>
  ''' Builds fresh configurations from ArmConfigurations and adds booms in chain order: stub,
  ''' optional fore, dipper or alt dipper, optional jib, optional quick hitch. ExecuteBooms links
  ''' them in this order, so moving a step changes the geometry.
  ''' </summary>
  Protected Overrides Sub ConfigureBooms()
    _boomAngleHorizontal = New BoomAngleHorizontal
    GetBoomConfigurations()
    ConfigureStub()
    ConfigureForeIfFitted()
    ConfigureDipperOrAltDipper()
    ConfigureJibIfAttached()
    ConfigureQuickHitchIfFitted()
  End Sub

  Private Sub GetBoomConfigurations()
    _stubBoomConfiguration = New StubBoomConfiguration(ArmConfigurations, Turret)
    _foreBoomConfiguration = New ForeBoomConfiguration(ArmConfigurations)
    _dipperBoomConfiguration = New DipperBoomConfiguration(ArmConfigurations)
    _altDipperBoomConfiguration = New AltDipperBoomConfiguration(ArmConfigurations)
    _jibBoomConfiguration = New JibBoomConfiguration(ArmConfigurations)
    _qHBoomConfiguration = New QhBoomConfiguration(ArmConfigurations)
  End Sub

  Private Sub ConfigureQuickHitchIfFitted()
    ' VB's And binds tighter than Or, so this reads as (Qh flag set and no alt dipper) or
    ' (AltDipperQh flag set and alt dipper fitted); each test masks the option and compares with
    ' the flag, ignoring other bits. E.g. Qh set with the standard dipper adds the hitch; Qh alone
    ' with an alt dipper does not.
    If (_hookConfigOption And SharedSystemTypes.EnumHookConfigOption.Qh) = SharedSystemTypes.EnumHookConfigOption.Qh And Not _altDipperFitted Or
       (_hookConfigOption And SharedSystemTypes.EnumHookConfigOption.AltDipperQh) = SharedSystemTypes.EnumHookConfigOption.AltDipperQh And _altDipperFitted Then
      ' The quick hitch has no input channel and uses the zero-angle source in both lists.
      CurrentBoomList.Add(New Boom(SharedSystemTypes.EBooms.QHitchHeight, Nothing, _qHBoomConfiguration, _boomAngleHorizontal, ExtensionsAndPressures))
      PreemptiveBoomList.Add(New Boom(SharedSystemTypes.EBooms.QHitchHeight, Nothing, _qHBoomConfiguration, _boomAngleHorizontal, ExtensionsAndPressures))
    End If
  End Sub

  Private Sub ConfigureJibIfAttached()
    If _jibAttached Then
      ' The jib reads the Jib channel but is named AltDipJib, the same name the alt dipper uses.
      CurrentBoomList.Add(New Boom(SharedSystemTypes.EBooms.AltDipJib, Protection.SystemTypes.EAnalogInputChannels.Jib, _jibBoomConfiguration, BoomAngleCurrent, ExtensionsAndPressures))
      PreemptiveBoomList.Add(New Boom(SharedSystemTypes.EBooms.AltDipJib, Protection.SystemTypes.EAnalogInputChannels.Jib, _jibBoomConfiguration, BoomAnglePreemptive, ExtensionsAndPressures))
    End If
  End Sub

  Private Sub ConfigureDipperOrAltDipper()
    ' Alt dipper and standard dipper both read the Dipper channel; only the name and configuration
    ' differ.
    If _altDipperFitted Then
      CurrentBoomList.Add(New Boom(SharedSystemTypes.EBooms.AltDipJib, Protection.SystemTypes.EAnalogInputChannels.Dipper, _altDipperBoomConfiguration, BoomAngleCurrent, ExtensionsAndPressures))
      PreemptiveBoomList.Add(New Boom(SharedSystemTypes.EBooms.AltDipJib, Protection.SystemTypes.EAnalogInputChannels.Dipper, _altDipperBoomConfiguration, BoomAnglePreemptive, ExtensionsAndPressures))
    Else
      CurrentBoomList.Add(New Boom(SharedSystemTypes.EBooms.Dipper, Protection.SystemTypes.EAnalogInputChannels.Dipper, _dipperBoomConfiguration, BoomAngleCurrent, ExtensionsAndPressures))
      PreemptiveBoomList.Add(New Boom(SharedSystemTypes.EBooms.Dipper, Protection.SystemTypes.EAnalogInputChannels.Dipper, _dipperBoomConfiguration, BoomAnglePreemptive, ExtensionsAndPressures))
    End If
  End Sub

  Private Sub ConfigureForeIfFitted()
    ' Whether a fore boom exists comes from the arm configuration, not from an inject setter.
    If _foreBoomConfiguration.HasForeBoom Then
      CurrentBoomList.Add(New Boom(SharedSystemTypes.EBooms.Fore, Nothing, _foreBoomConfiguration, BoomAngleCurrent, ExtensionsAndPressures))
      PreemptiveBoomList.Add(New Boom(SharedSystemTypes.EBooms.Fore, Nothing, _foreBoomConfiguration, BoomAnglePreemptive, ExtensionsAndPressures))
    End If
  End Sub

  Private Sub ConfigureStub()
    ' The stub is always the first boom, so it starts at the stub pin origin; its configuration
    ' also takes the turret.
    CurrentBoomList.Add(New Boom(SharedSystemTypes.EBooms.Stub, Nothing, _stubBoomConfiguration, BoomAngleCurrent, ExtensionsAndPressures))
    PreemptiveBoomList.Add(New Boom(SharedSystemTypes.EBooms.Stub, Nothing, _stubBoomConfiguration, BoomAnglePreemptive, ExtensionsAndPressures))
  End Sub

  ''' <summary>
  ''' Angle source that reports 0 for every boom and discards writes.
  ''' </summary>
  Private Class BoomAngleHorizontal
    Implements IBoomAngleBase

    Public Property FilteredCalibratedAngle(sensor As SharedSystemTypes.EBooms) As Double Implements IBoomAngleBase.FilteredCalibratedAngle
      Get
        Return 0
      End Get
      Set(value As Double)
      End Set
    End Property
  End Class
End Class

End Namespace
