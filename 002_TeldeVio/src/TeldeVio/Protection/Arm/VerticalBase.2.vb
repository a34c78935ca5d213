' Computes the arm's geometry in the vertical plane each cycle and exposes it through the
' IVertical interfaces. Two parallel boom lists, one for current angles and one for preemptive
' angles, are filled by the overridable ConfigureBooms. Execute chains each list's booms, each end
' pin becoming the next start pin, beginning at the stub pin. It then derives reach, height, arm
' centre of gravity, hook position and whether the two chains agree. Boom points are held relative
' to the stub pin and are shifted by StubBoomPin, the pitch-rotated stub pin, whenever a value is
' reported relative to the slew centre. Properties return what the last Execute stored, and the
' IInject setters replace those stored values until the next Execute recomputes them.
Option Strict On
Option Explicit On
Option Infer Off

Imports Interfaces.Sensor
Imports TeldeVio.Utilities
Imports TeldeVio.Protection.SystemTypes
Imports TeldeVio.Protection.Height
Imports TeldeVio.Protection.Turret
Imports TeldeVio.SharedSystemTypes
Imports TeldeVio.Sensors.ExtensionsAndPressures
Imports TeldeVio.Sensors.BoomAngles


Namespace TeldeVio.Protection.Arm
''' <summary>
''' Derived classes supply the boom chain by overriding ConfigureBooms, and may override
''' DetermineHook, CalculateArmCoG and FindBoom to change how results are read from that chain.
''' </summary>
Public MustInherit Class VerticalBase
    Implements IVertical.IExecute, IVertical.IInject, _
                IVertical.ITest, IVertical.ISetup, IVertical.IPlot

    ''' <summary>
    ''' The collaborators are stored before the lists are built because ConfigureBooms runs from
    ''' this constructor, and derived configurations read ArmConfigurations and Turret.
    ''' </summary>
    Public Sub New(ByVal armConfigurations As IArmConfigurations, _
                   ByVal boomAngleCurrent As IBoomAngleCurrent, _
                   ByVal boomAnglePreemptive As IBoomAnglePreemptive, _
                   ByVal extensionsAndPressures As IExtensionsAndPressuresValue, _
                   ByVal turret As ITurret, _
                   ByVal heights As IHeights)
        Me.ArmConfigurations = armConfigurations
        Me.BoomAngleCurrent = boomAngleCurrent
        Me.BoomAnglePreemptive = boomAnglePreemptive
        Me.ExtensionsAndPressures = extensionsAndPressures
        Me.Turret = turret
        _Heights = heights

        ' The lists must exist before ConfigureBooms because an override appends to them; in VB
        ' that override runs before the derived class's own field initialisers and constructor
        ' body.
        CurrentBoomList = New List(Of Boom)
        PreemptiveBoomList = New List(Of Boom)

        ConfigureBooms()
    End Sub

#Region "Execute"

    ''' <summary>
    ''' Order matters. StubBoomPin is set first because every reach, height and end-point step adds
    ''' it. Both lists are executed before anything reads their points. Each list must hold at least
    ''' one boom, since several steps index its last element.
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
#End Region
#Region "Plot"


    ''' <summary>
    ''' Each getter returns an enumerable view over the live boom list rather than a copy, so points
    ''' are built from the boom state at the moment the caller enumerates.
    ''' </summary>
    Public Function GetCurrentBoomPlots() As IVertical.IPlotPoints Implements IVertical.IPlot.GetCurrentBoomPlots
        Return New PlotPoints(Of IVertical.BoomPlotsStruct)(Me.CurrentBoomList, New PlotPoints(Of IVertical.BoomPlotsStruct).CreateBoomPlotsStruct(AddressOf CreateBoomPlotsStruct))
    End Function

    Public Function GetPreemptiveBoomPlots() As IVertical.IPlotPoints Implements IVertical.IPlot.GetPreemptiveBoomPlots
        Return New PlotPoints(Of IVertical.BoomPlotsStruct)(Me.PreemptiveBoomList, New PlotPoints(Of IVertical.BoomPlotsStruct).CreateBoomPlotsStruct(AddressOf CreateBoomPlotsStruct))
    End Function

    Public Function GetBoomCoGs() As IVertical.IPlotPoints Implements IVertical.IPlot.GetBoomCoGs
        Return New PlotPoints(Of CoG)(Me.CurrentBoomList, New PlotPoints(Of CoG).CreateBoomPlotsStruct(AddressOf CreateBoomCoG))
    End Function

    ''' <summary>
    ''' Generic adapter that turns each boom into a T through the supplied delegate. T is the plot
    ''' struct for boom outlines and CoG for centres of gravity.
    ''' </summary>
    Private Class PlotPoints(Of T)
        Implements IVertical.IPlotPoints

        Delegate Function CreateBoomPlotsStruct(ByVal boom As Boom) As T

        Public Sub New(ByVal booms As List(Of Boom), ByVal create As CreateBoomPlotsStruct)
            _Booms = booms
            _Create = create
        End Sub

        Public Function GetEnumerator() As System.Collections.IEnumerator Implements IVertical.IPlotPoints.GetEnumerator
            Return New RecordIterator(_Booms, _Create)
        End Function


        ''' <summary>
        ''' Starts before the first element at index -1, so Current is only valid after MoveNext has
        ''' returned True. Each read of Current calls the delegate again instead of caching the
        ''' result.
        ''' </summary>
        Private Class RecordIterator
            Implements System.Collections.IEnumerator

            Public Sub New(ByVal booms As List(Of Boom), ByVal create As CreateBoomPlotsStruct)
                _Booms = booms
                _Create = create

                _Idx = -1

            End Sub

            Public ReadOnly Property Current() As Object Implements System.Collections.IEnumerator.Current
                Get
                    Return _Create(_Booms(_Idx))
                End Get

            End Property

            ''' <summary>
            ''' The list count is read on every call, so a list rebuilt during enumeration changes
            ''' where iteration stops.
            ''' </summary>
            Public Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
                _Idx += 1

                Return _Idx < _Booms.Count
            End Function

            Public Sub Reset() Implements System.Collections.IEnumerator.Reset
                _Idx = -1

            End Sub

            Private _Booms As List(Of Boom)
            Private _Create As CreateBoomPlotsStruct
            Private _Idx As Integer

        End Class

        Private _Booms As List(Of Boom)
        Private _Create As CreateBoomPlotsStruct

    End Class

#End Region

    ''' <summary>
    ''' Builds one boom's outline in the slew-centre frame in this order: tail, start pin, monoboom
    ''' bend, boom end, head, boom end again, end pin. The drawn line therefore runs out to the head
    ''' and back before continuing to the end pin.
    ''' </summary>
    Private Function CreateBoomPlotsStruct(ByVal boom As Boom) As IVertical.BoomPlotsStruct
        Dim boomPlots As New IVertical.BoomPlotsStruct
        boomPlots.Booms = New List(Of Utilities.VerticalPoint)
        'Tail, start pin, MBend, Mid, head, mid, end pin
        boomPlots.Booms.Add(boom.Tail + StubBoomPin)
        boomPlots.Booms.Add(boom.StartPin + StubBoomPin)
        boomPlots.Booms.Add(boom.MonoboomBend + StubBoomPin)
        boomPlots.Booms.Add(boom.BoomEnd + StubBoomPin)
        boomPlots.Booms.Add(boom.Head + StubBoomPin)
        boomPlots.Booms.Add(boom.BoomEnd + StubBoomPin)
        boomPlots.Booms.Add(boom.EndPin + StubBoomPin)

        ' The limits themselves count as in range. With a minimum of 100 and a maximum of 160, an
        ' included angle of 95 or 161 flags the boom, while 100 or 160 does not.
        boomPlots.BoomAngleNotInRange = (boom.IncludedBoomAngle < boom.MinIncludedAngle) Or (boom.IncludedBoomAngle > boom.MaxIncludedAngle)

        Return boomPlots
    End Function

    ''' <summary>
    ''' Only current booms are plotted for centres of gravity, each shifted from the stub-pin frame
    ''' by StubBoomPin.
    ''' </summary>
    Private Function CreateBoomCoG(ByVal boom As Boom) As CoG
        Return boom.CoG + StubBoomPin
    End Function

    ''' <summary>
    ''' The stub pin is placed StubPinXToOrigin out and GetStubPinHeight up, then rotated by the
    ''' turret pitch. Every stub-relative point therefore carries the machine's tilt once it is
    ''' shifted by StubBoomPin.
    ''' </summary>
    Private Sub ComputeStubPinRotatedForPitch()
        StubBoomPin = New VerticalPoint(ArmConfigurations.StubPinXToOrigin, _Heights.GetStubPinHeight()).RotateVertically(Me.Turret.Pitch)
    End Sub

    ''' <summary>
    ''' By default the hook is the end pin of the last boom in the current chain. The slew-centre
    ''' version is the same point shifted by StubBoomPin, and the two are always set together.
    ''' </summary>
    Protected Overridable Sub DetermineHook()
        HookPointToStubPin = CurrentBoomList(CurrentBoomList.Count - 1).EndPin
        HookPointToSlewCentre = HookPointToStubPin + StubBoomPin
    End Sub

    ''' <summary>
    ''' The arm counts as stopped when the last end pins of the current and preemptive chains differ
    ''' by less than 10 on both axes. For end pins (1000, 500) and (1005, 492), the differences of 5
    ''' and 8 give True; a difference of 12 on either axis gives False.
    ''' </summary>
    Private Sub DetermineArmStopped()
        _ArmStopped = Math.Abs(CurrentBoomList(CurrentBoomList.Count - 1).EndPin.X - PreemptiveBoomList(PreemptiveBoomList.Count - 1).EndPin.X) < 10 And _
                      Math.Abs(CurrentBoomList(CurrentBoomList.Count - 1).EndPin.Y - PreemptiveBoomList(PreemptiveBoomList.Count - 1).EndPin.Y) < 10
    End Sub

    ''' <summary>
    ''' The first boom has no predecessor and is given 180. Each later boom receives the BoomAngle
    ''' of the boom before it in the current chain. The preemptive chain is not touched here.
    ''' </summary>
    Private Sub CalculateIncludedBoomAngles()
        CurrentBoomList(0).PreviousBoomAngle = 180
        For i As Integer = 1 To CurrentBoomList.Count - 1
            CurrentBoomList(i).PreviousBoomAngle = CurrentBoomList(i - 1).BoomAngle
        Next
    End Sub

    Private Sub FindFarthestPreemptiveBoom()
        _EndArmToSlewCentreAhead = FindFarthestBoom(PreemptiveBoomList)
    End Sub

    Private Sub FindFarthestCurrentBoom()
        _EndArmToSlewCentreCurrent = FindFarthestBoom(CurrentBoomList)
    End Sub

    ''' <summary>
    ''' Reach is the largest Farthest value over the chain, never below 0. It is compared with the
    ''' dipper's knuckle reach (start pin X plus tail length times DipperKnuckleScaling), and the
    ''' winner is shifted by StubBoomPin.X. With Farthest values of 3800 and 4200, a knuckle reach
    ''' of 3900 and StubBoomPin.X of 600, the result is 4800. A Dipper boom, as resolved by
    ''' FindBoom, must be in the list.
    ''' </summary>
    Private Function FindFarthestBoom(ByVal boomList As List(Of Boom)) As Double
        Dim farthest As Double = 0

        For i As Integer = 0 To boomList.Count - 1
            farthest = Math.Max(farthest, boomList(i).Farthest)
        Next

        Dim dipper As Boom = FindBoom(EBooms.Dipper, boomList)
        farthest = Math.Max(farthest, dipper.StartPin.X + dipper.TailLength * DipperKnuckleScaling)
        Return farthest + StubBoomPin.X
    End Function

    ''' <summary>
    ''' The running maximum starts at 0, so a chain lying wholly below the stub pin reports exactly
    ''' StubBoomPin.Y. This is the value HighestTarget returns.
    ''' </summary>
    Private Sub FindHighestPreemptiveBoom()
        _HighestPreemptivePoint = 0
        For i As Integer = 0 To PreemptiveBoomList.Count - 1
            If PreemptiveBoomList(i).Highest > _HighestPreemptivePoint Then
                _HighestPreemptivePoint = PreemptiveBoomList(i).Highest
            End If
        Next
        _HighestPreemptivePoint += StubBoomPin.Y
    End Sub

    ''' <summary>
    ''' Same as FindHighestPreemptiveBoom but over the current chain; the result is what Highest
    ''' returns.
    ''' </summary>
    Private Sub FindHighestCurrentPoint()
        _HighestCurrentPoint = 0
        For i As Integer = 0 To CurrentBoomList.Count - 1
            If CurrentBoomList(i).Highest > _HighestCurrentPoint Then
                _HighestCurrentPoint = CurrentBoomList(i).Highest
            End If
        Next
        _HighestCurrentPoint += StubBoomPin.Y
    End Sub

    ''' <summary>
    ''' Picks the boom with the greatest Farthest value, keeping the first one on ties, or index 0
    ''' if none exceeds 0. It reports that boom's end pin height shifted by StubBoomPin.Y, so the
    ''' height belongs to the farthest-reaching boom.
    ''' </summary>
    Private Sub FindHighestCurrentEnd()
        Dim _highestEnd As Double = 0
        Dim _highestIndex As Integer = 0

        For i As Integer = 0 To CurrentBoomList.Count - 1
            If CurrentBoomList(i).Farthest > _highestEnd Then
                _highestEnd = CurrentBoomList(i).Farthest
                _highestIndex = i
            End If
        Next
        _HighestCurrentEnd = CurrentBoomList(_highestIndex).EndPin.Y + StubBoomPin.Y
    End Sub

    ''' <summary>
    ''' Takes the end pins of the last boom in each chain and moves them from the stub-pin frame to
    ''' the slew-centre frame.
    ''' </summary>
    Private Sub DetermineEndOfLastBoom()
        _EndLastBoomToSlewCentreCurrent = CurrentBoomList(CurrentBoomList.Count - 1).EndPin + StubBoomPin
        _EndLastBoomToSlewCentreAhead = PreemptiveBoomList(PreemptiveBoomList.Count - 1).EndPin + StubBoomPin
    End Sub

    ''' <summary>
    ''' Accumulates the current booms' CoG values with CoG's + operator, starting from CoG(0, 0, 0,
    ''' 0). The result stays in the stub-pin frame, and ArmCoGToCentre shifts it.
    ''' </summary>
    Protected Overridable Sub CalculateArmCoG()
        OverallArmCoG = New CoG(0, 0, 0, 0)
        For i As Integer = 0 To CurrentBoomList.Count - 1
            OverallArmCoG += CurrentBoomList(i).CoG
        Next
    End Sub

    ''' <summary>
    ''' The first boom starts at the origin, which is the stub pin in this frame. Each later boom
    ''' starts where the one before ended, so list order must be the physical order of the arm. Each
    ''' boom's Execute runs before the next boom copies its EndPin. An empty list fails at booms(0).
    ''' </summary>
    Private Sub ExecuteBooms(ByVal booms As List(Of Boom))
        booms(0).StartPin = New VerticalPoint(0, 0)
        booms(0).Execute()

        For i As Integer = 1 To booms.Count - 1
            booms(i).StartPin = booms(i - 1).EndPin
            booms(i).Execute()
        Next
    End Sub

    ''' <summary>
    ''' Returns the first boom of the requested kind, or Nothing when none is present. The
    ''' properties below dereference the result directly, so the requested boom must be in the
    ''' chain.
    ''' </summary>
    Protected Overridable Function FindBoom(ByVal boom As EBooms, ByVal booms As List(Of Boom)) As Boom
        For i As Integer = 0 To booms.Count - 1
            If booms(i).e = boom Then Return booms(i)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Defaults for arms without optional parts; VerticalExcavator overrides these with its
    ''' configured state.
    ''' </summary>
    Public Overridable ReadOnly Property HasForeBoom() As Boolean Implements IVertical.ITest.HasForeBoom
        Get
            Return False
        End Get
    End Property

    Public Overridable ReadOnly Property ReadAltDipperFitted() As Boolean Implements IVertical.ITest.AltDipperFitted
        Get
            Return False
        End Get
    End Property

    Public Overridable ReadOnly Property ReadJibAttached() As Boolean Implements IVertical.ITest.JibAttached
        Get
            Return False
        End Get
    End Property

    Public Overridable ReadOnly Property ReadHookConfigOption() As EnumHookConfigOption Implements IVertical.ITest.HookConfigOption
        Get
            Return CType(0, EnumHookConfigOption)
        End Get
    End Property

    ''' <summary>
    ''' The write-only setter and the ISetup property do nothing here. The overriding class stores
    ''' the option and rebuilds its booms.
    ''' </summary>
    Public Overridable WriteOnly Property HookConfigOption() As EnumHookConfigOption
        Set(ByVal value As EnumHookConfigOption)
        End Set
    End Property

    Public Overridable Property ISetup_HookConfigOption() As EnumHookConfigOption Implements IVertical.ISetup.HookConfigOption
        Get
            Return CType(0, EnumHookConfigOption)
        End Get
        Set(ByVal value As EnumHookConfigOption)
        End Set
    End Property


    ''' <summary>
    ''' These lookups read the current chain and go through FindBoom, so an override can redirect
    ''' which boom a given kind resolves to.
    ''' </summary>
    Public ReadOnly Property IncludedAngles(ByVal boom As EBooms) As Double Implements IVertical.IArmConfigurationsInject.IncludedAngles
        Get
            Return FindBoom(boom, CurrentBoomList).IncludedBoomAngle
        End Get
    End Property

    Public ReadOnly Property MinIncludedAngles(ByVal boom As EBooms) As Double Implements IVertical.IArmConfigurationsInject.MinIncludedAngles
        Get
            Return FindBoom(boom, CurrentBoomList).MinIncludedAngle
        End Get
    End Property

    Public ReadOnly Property MaxIncludedAngles(ByVal boom As EBooms) As Double Implements IVertical.IArmConfigurationsInject.MaxIncludedAngles
        Get
            Return FindBoom(boom, CurrentBoomList).MaxIncludedAngle
        End Get
    End Property

    Public ReadOnly Property CogX(ByVal boom As EBooms) As Double Implements IVertical.IArmConfigurationsInject.CogX
        Get
            Return FindBoom(boom, CurrentBoomList).CoG.X
        End Get
    End Property

    Public ReadOnly Property CogY(ByVal boom As EBooms) As Double Implements IVertical.IArmConfigurationsInject.CogY
        Get
            Return FindBoom(boom, CurrentBoomList).CoG.Y
        End Get
    End Property

    ''' <summary>
    ''' OverallArmCoG is relative to the stub pin. ArmCoGToCentre adds StubBoomPin to place it
    ''' relative to the slew centre.
    ''' </summary>
    Public ReadOnly Property ArmCoGToStubPin() As CoG Implements IVertical.IArmConfigurationsInject.ArmCoGToStubPin
        Get
            Return OverallArmCoG
        End Get
    End Property

    Public ReadOnly Property ArmCoGToCentre() As CoG Implements IVertical.IArmConfigurationsInject.ArmCoGToCentre
        Get
            Return OverallArmCoG + StubBoomPin
        End Get
    End Property

    Public ReadOnly Property Highest() As Double Implements IVertical.IArmConfigurationsInject.Highest
        Get
            Return _HighestCurrentPoint
        End Get
    End Property


    Public ReadOnly Property HighestTarget() As Double Implements IVertical.IArmConfigurationsInject.HighestTarget
        Get
            Return _HighestPreemptivePoint
        End Get
    End Property

    ''' <summary>
    ''' Replaces the preemptive height that HighestTarget reports; FindHighestPreemptiveBoom
    ''' overwrites it on the next Execute.
    ''' </summary>
    Private WriteOnly Property IInject_HighestTarget() As Double Implements IVertical.IInject.HighestTarget
        Set(ByVal value As Double)
            _HighestPreemptivePoint = value
        End Set
    End Property

    Public ReadOnly Property ArmStartPoint() As VerticalPoint Implements IVertical.IArmConfigurationsInject.ArmStartPoint
        Get
            Return StubBoomPin
        End Get
    End Property

    ''' <summary>
    ''' Readable through ITest and writable through IArmConfigurationsInject. It starts True and is
    ''' recomputed on every Execute.
    ''' </summary>
    Private ReadOnly Property ITest_ArmStopped() As Boolean Implements IVertical.ITest.ArmStopped
        Get
            Return _ArmStopped
        End Get
    End Property

    Public WriteOnly Property ArmStopped() As Boolean Implements IVertical.IArmConfigurationsInject.ArmStopped
        Set(ByVal value As Boolean)
            _ArmStopped = value
        End Set
    End Property

    Public ReadOnly Property StubPin() As VerticalPoint Implements IVertical.IArmConfigurationsInject.StubPin
        Get
            Return StubBoomPin
        End Get
    End Property

    Public ReadOnly Property EndArmToSlewCentreAhead() As Double Implements IVertical.IArmConfigurationsInject.EndArmToSlewCentreAhead
        Get
            Return _EndArmToSlewCentreAhead
        End Get
    End Property

    Public ReadOnly Property HighestCurrentEnd() As Double Implements IVertical.IArmConfigurationsInject.HighestCurrentEnd
        Get
            Return _HighestCurrentEnd
        End Get
    End Property

    ''' <summary>
    ''' Compares the dipper's head and tail heights in the preemptive chain, not the current one.
    ''' </summary>
    Public ReadOnly Property IsDipperArmHeadHigherThanTail() As Boolean Implements IVertical.IArmConfigurationsInject.IsDipperArmHeadHigherThanTail
        Get
            Return FindBoom(EBooms.Dipper, PreemptiveBoomList).Head.Y > FindBoom(EBooms.Dipper, PreemptiveBoomList).Tail.Y
        End Get
    End Property

    Public Overridable ReadOnly Property JibHeadHigherThanDipperHead() As Boolean Implements IVertical.IArmConfigurationsInject.JibHeadHigherThanDipperHead
        Get
            Return False
        End Get
    End Property


    Public ReadOnly Property HookToStubPin() As VerticalPoint Implements IVertical.IArmConfigurationsInject.HookToStubPin
        Get
            Return HookPointToStubPin
        End Get
    End Property

    Public ReadOnly Property ActualStartPoint(ByVal boom As EBooms) As VerticalPoint Implements IVertical.IArmConfigurationsInject.ActualStartPoint
        Get
            Return FindBoom(boom, CurrentBoomList).StartPin + StubBoomPin
        End Get
    End Property

    Public ReadOnly Property ActualEndPoint(ByVal boom As EBooms) As VerticalPoint Implements IVertical.IArmConfigurationsInject.ActualEndPoint
        Get
            Return FindBoom(boom, CurrentBoomList).EndPin + StubBoomPin
        End Get
    End Property

    Public ReadOnly Property TargetStartPoint(ByVal boom As EBooms) As VerticalPoint Implements IVertical.IArmConfigurationsInject.TargetStartPoint
        Get
            Return FindBoom(boom, PreemptiveBoomList).StartPin + StubBoomPin
        End Get
    End Property

    Public ReadOnly Property TargetEndPoint(ByVal boom As EBooms) As VerticalPoint Implements IVertical.IArmConfigurationsInject.TargetEndPoint
        Get
            Return FindBoom(boom, PreemptiveBoomList).EndPin + StubBoomPin
        End Get

    End Property

    ''' <summary>
    ''' Writes straight into the end pin of the named boom in the current chain without going
    ''' through the chain calculation.
    ''' </summary>
    Public WriteOnly Property ActualPoint(ByVal boom As EBooms) As Utilities.VerticalPoint Implements IVertical.IArmConfigurationsInject.ActualPoint
        Set(ByVal value As Utilities.VerticalPoint)
            FindBoom(boom, CurrentBoomList).EndPin = value
        End Set
    End Property

    ''' <summary>
    ''' Both heights are in the stub-pin frame. A Fore boom must be in the current chain.
    ''' </summary>
    Public ReadOnly Property IsLoadBelowForeBoomPin() As Boolean Implements IVertical.IArmConfigurationsInject.IsLoadBelowForeBoomPin
        Get
            Return HookPointToStubPin.Y < FindBoom(EBooms.Fore, CurrentBoomList).EndPin.Y
        End Get
    End Property

    ''' <summary>
    ''' HookPointToStubPin is measured from the stub pin, so a negative Y means the hook lies lower
    ''' than the stub pin itself.
    ''' </summary>
    Public ReadOnly Property IsLoadBelowStubOrigin() As Boolean Implements IVertical.IArmConfigurationsInject.IsLoadBelowStubOrigin
        Get
            Return HookPointToStubPin.Y < 0
        End Get
    End Property

    ''' <summary>
    ''' Walks the current chain from the last boom back to the first and returns the end pin of the
    ''' first boom whose kind appears in BoomsArray. If none matches, the last boom's end pin is
    ''' returned.
    ''' </summary>
    Public Overridable ReadOnly Property EndArmToStubPin() As VerticalPoint Implements IVertical.IArmConfigurationsInject.EndArmToStubPin
        Get
            Dim boomType As EBooms

            For i As Integer = CurrentBoomList.Count - 1 To 0 Step -1
                For Each boomObject As System.Enum In BoomsArray
                    boomType = CType(boomObject, EBooms)

                    If boomType = CurrentBoomList(i).e Then
                        Return CurrentBoomList(i).EndPin
                    End If
                Next
            Next

            Return CurrentBoomList(CurrentBoomList.Count - 1).EndPin
        End Get
    End Property

    Public ReadOnly Property EndArmToSlewCentreCurrent() As Double Implements IVertical.IArmConfigurationsInject.EndArmToSlewCentreCurrent
        Get
            Return _EndArmToSlewCentreCurrent
        End Get
    End Property

    ''' <summary>
    ''' Each IInject setter replaces a value Execute derived, and is overwritten again on the next
    ''' Execute.
    ''' </summary>
    Private WriteOnly Property IInject_HookToStubPin() As VerticalPoint Implements IVertical.IInject.HookToStubPin
        Set(ByVal value As VerticalPoint)
            HookPointToStubPin = value
        End Set
    End Property

    Public ReadOnly Property HookToSlewCentre() As VerticalPoint Implements IVertical.IArmConfigurationsInject.HookToSlewCentre
        Get
            Return HookPointToSlewCentre
        End Get
    End Property

    Private WriteOnly Property IInject_HookToSlewCentre() As VerticalPoint Implements IVertical.IInject.HookToSlewCentre
        Set(ByVal value As VerticalPoint)
            HookPointToSlewCentre = value
        End Set
    End Property

    Private WriteOnly Property IInject_EndArmToSlewCentreCurrent() As Double Implements IVertical.IInject.EndArmToSlewCentreCurrent
        Set(ByVal value As Double)
            _EndArmToSlewCentreCurrent = value
        End Set
    End Property

    Public ReadOnly Property EndLastBoomToSlewCentreCurrent() As Utilities.VerticalPoint Implements IVertical.IArmConfigurationsInject.EndLastBoomToSlewCentreCurrent
        Get
            Return _EndLastBoomToSlewCentreCurrent
        End Get
    End Property

    Private WriteOnly Property IInject_EndLastBoomToSlewCentreCurrent() As Utilities.VerticalPoint Implements IVertical.IInject.EndLastBoomToSlewCentreCurrent
        Set(ByVal value As Utilities.VerticalPoint)
            _EndLastBoomToSlewCentreCurrent = value
        End Set
    End Property

    Public ReadOnly Property EndLastBoomToSlewCentreAhead() As VerticalPoint Implements IVertical.IArmConfigurationsInject.EndLastBoomToSlewCentreAhead
        Get
            Return _EndLastBoomToSlewCentreAhead
        End Get
    End Property

    ''' <summary>
    ''' Derived classes append booms to both lists here, in arm order from the stub outward. The two
    ''' lists are compared element by element at their ends, so both should hold the same sequence.
    ''' </summary>
    Protected Overridable Sub ConfigureBooms()

    End Sub

#Region "Private Member Variables"
    ''' <summary>
    ''' Sum of the current booms' CoGs, relative to the stub pin.
    ''' </summary>
    Protected OverallArmCoG As New CoG(0, 0, 0, 0)
    ''' <summary>
    ''' Stub pin position relative to the slew centre after pitch rotation. It is added to every
    ''' stub-relative point that is reported outward.
    ''' </summary>
    Protected StubBoomPin As VerticalPoint
    Private _EndArmToSlewCentreAhead As Double = 0
    Private _EndArmToSlewCentreCurrent As Double = 0
    Private _HighestPreemptivePoint As Double = 0
    Private _HighestCurrentPoint As Double = 0
    Private _HighestCurrentEnd As Double
    ''' <summary>
    ''' Starts True so the arm reads as stopped before the first Execute.
    ''' </summary>
    Private _ArmStopped As Boolean = True
    Private _EndLastBoomToSlewCentreCurrent As New VerticalPoint(0, 0)
    Private _EndLastBoomToSlewCentreAhead As New VerticalPoint(0, 0)

    ''' <summary>
    ''' Filled by ConfigureBooms and read by index in arm order, with the last element taken as the
    ''' end of the arm.
    ''' </summary>
    Protected CurrentBoomList As List(Of Boom)
    Protected PreemptiveBoomList As List(Of Boom)

    Protected Turret As ITurret
    Protected ArmConfigurations As IArmConfigurations
    Protected BoomAngleCurrent As IBoomAngleCurrent
    Protected BoomAnglePreemptive As IBoomAnglePreemptive
    Protected ExtensionsAndPressures As IExtensionsAndPressuresValue

    Protected _Heights As IHeights
    ''' <summary>
    ''' Hook position in the stub-pin frame and the same point in the slew-centre frame;
    ''' DetermineHook sets both together.
    ''' </summary>
    Protected HookPointToStubPin As New VerticalPoint(0, 0)
    Protected HookPointToSlewCentre As New VerticalPoint(0, 0)
#End Region


End Class
End Namespace
