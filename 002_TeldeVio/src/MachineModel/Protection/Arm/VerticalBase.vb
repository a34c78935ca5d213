' Models the arm in the vertical plane as an ordered chain of Boom objects, and on each Execute
' derives reach, height, hook position, centre of gravity and a stopped flag from them. Boom
' positions are kept relative to the stub pin. Properties named ToSlewCentre, Actual or ToCentre
' add StubBoomPin, which Execute recomputes first from the stub pin height and the turret pitch.
' ConfigureBooms builds the chain once; the base leaves it empty for derived classes to fill.
' Execute then runs its steps in a fixed order, because later steps read pins, angles and
' StubBoomPin set by earlier ones, while the IInject setters overwrite computed values only until
' the next Execute recomputes them.
Imports Support
Imports Support.Protection.Arm
Imports Support.Sensors.BoomAngles
Imports Support.Sensors.ExtensionsAndPressures

Namespace MachineModel.Protection.Arm
Partial Public MustInherit Class VerticalBase
    Implements Interfaces.Protection.Arm.IVertical.IExecute
    Implements Interfaces.Protection.Arm.IVertical.IInject
    Implements Interfaces.Protection.Arm.IVertical.ITest
    Implements Interfaces.Protection.Arm.IVertical.ISetup
    Implements Interfaces.Protection.Arm.IVertical.IPlot

    ''' <summary>
    ''' Starts every derived value at zero and the arm as stopped, with an empty boom list so that
    ''' the first Execute calls ConfigureBooms.
    ''' </summary>
    Public Sub New(ByVal armConfigurations As StaticDataInterfaces.IArmConfigurations, ByVal hookConfig As StaticDataInterfaces.IHookConfig, ByVal boomAngle As IBoomAngleBase, ByVal extensionsAndPressures As IExtensionsAndPressuresValue, ByVal turret As Support.Protection.Turret.ITurret, ByVal heights As Height.IHeights)
        OverallArmCoG = New Support.CoG(0, 0, 0, 0)
        _endArmToSlewCentreCurrent = 0
        _highestCurrentPoint = 0
        _armStopped = True
        _endLastBoomToSlewCentreCurrent = New Support.VerticalPoint(0, 0)
        HookPointToStubPin = New Support.VerticalPoint(0, 0)
        HookPointToSlewCentre = New Support.VerticalPoint(0, 0)
        Me.ArmConfigurations = armConfigurations
        Me.HookConfig = hookConfig
        Me.BoomAngles = boomAngle
        Me.ExtensionsAndPressures = extensionsAndPressures
        Me.Turret = turret
        _heights = heights
        CurrentBoomList = New List(Of Boom)
    End Sub

    Public Sub Execute() Implements Interfaces.Protection.Arm.IVertical.IExecute.Execute
        ' Only an empty list triggers ConfigureBooms, so a derived class that rebuilds must clear
        ' the list first. Every later step indexes the list, so ConfigureBooms has to leave at
        ' least one boom in it.
        If CurrentBoomList.Count <= 0 Then
            ConfigureBooms()
        End If

        ' StubBoomPin must be refreshed before the steps below, since each slew-centre result adds
        ' it.
        ComputeStubPinRotatedForPitch()
        ' Booms are positioned before the CoG, reach, height and hook steps, which all read the
        ' pins this produces.
        ExecuteBooms(CurrentBoomList)
        CalculateArmCoG()
        FindFarthestCurrentBoom()
        FindHighestCurrentPoint()
        FindHighestCurrentEnd()
        CalculateIncludedBoomAngles()
        DetermineArmStopped()
        DetermineHook()
        DetermineEndOfLastBoom()
    End Sub

    Protected Function CreateBoomPlotsStruct(ByVal boom As Boom) As Interfaces.Protection.Arm.IVertical.BoomPlotsStruct
        ' Seven points per boom, each offset by the stub pin: Tail, StartPin, MonoboomBend,
        ' BoomEnd, Head, BoomEnd again and EndPin. A line drawn through them in order goes out to
        ' Head and back to BoomEnd before ending at EndPin. The angle is flagged only when it lies
        ' strictly outside MinIncludedAngle to MaxIncludedAngle, so a value equal to either limit
        ' is in range.
        Return New Interfaces.Protection.Arm.IVertical.BoomPlotsStruct With {.Booms = New List(Of Support.VerticalPoint) From {boom.Tail + Me.StubBoomPin, boom.StartPin + Me.StubBoomPin, boom.MonoboomBend + Me.StubBoomPin, boom.BoomEnd + Me.StubBoomPin, boom.Head + Me.StubBoomPin, boom.BoomEnd + Me.StubBoomPin, boom.EndPin + Me.StubBoomPin}, .BoomAngleNotInRange = (boom.IncludedBoomAngle < boom.MinIncludedAngle Or boom.IncludedBoomAngle > boom.MaxIncludedAngle)}
    End Function

    Protected Function CreateBoomCoG(ByVal boom As Boom) As Support.CoG
        ' Moves the boom's stub-relative CoG into slew-centre coordinates for plotting.
        Return boom.CoG + Me.StubBoomPin
    End Function

    Private Sub ComputeStubPinRotatedForPitch()
        ' The stub pin sits at StubPinXToOrigin across and GetStubPinHeight up, and that point is
        ' rotated by the turret pitch so every slew-centre result tilts with the machine.
        StubBoomPin = New VerticalPoint(ArmConfigurations.StubPinXToOrigin, _heights.GetStubPinHeight()).RotateVertically(Turret.Pitch)
    End Sub

    Protected Overridable Sub DetermineHook()
        ' By default the hook is the end pin of the last boom in the list; derived classes
        ' override this to choose a particular boom.
        HookPointToStubPin = CurrentBoomList(CurrentBoomList.Count - 1).EndPin
        HookPointToSlewCentre = HookPointToStubPin + StubBoomPin
    End Sub

    ''' <summary>
    ''' End pin of the last boom from the previous Execute; it starts at the origin, so the first
    ''' comparison is against (0, 0).
    ''' </summary>
    Private _previousEndPin As New Support.VerticalPoint(0, 0)

    Private Sub DetermineArmStopped()
        ' The arm counts as stopped when the last boom's end pin moved less than 10 in both X and
        ' Y since the previous Execute. Example: previous (1000, 500) and current (1005, 497)
        ' differ by 5 and 3, so the arm is stopped; a move of 12 on either axis marks it moving.
        _armStopped = Math.Abs(CurrentBoomList(CurrentBoomList.Count - 1).EndPin.X - _previousEndPin.X) < 10 And Math.Abs(CurrentBoomList(CurrentBoomList.Count - 1).EndPin.Y - _previousEndPin.Y) < 10
        _previousEndPin = CurrentBoomList(CurrentBoomList.Count - 1).EndPin
    End Sub

    Private Sub CalculateIncludedBoomAngles()
        ' The first boom has no predecessor, so it is given 180 as its previous angle. Each later
        ' boom copies the BoomAngle of the boom before it, as set by ExecuteBooms in this cycle.
        CurrentBoomList(0).PreviousBoomAngle = 180
        For i As Integer = 1 To CurrentBoomList.Count - 1
            Me.CurrentBoomList(i).PreviousBoomAngle = Me.CurrentBoomList(i - 1).BoomAngle
        Next
    End Sub

    Private Sub FindFarthestCurrentBoom()
        _endArmToSlewCentreCurrent = FindFarthestBoom(CurrentBoomList)
    End Sub

    ''' <summary>
    ''' Reach is the largest Farthest of any boom, floored at 0, against the dipper's start pin X
    ''' plus its tail length times DipperKnuckleScaling, then shifted by the stub pin X. Example:
    ''' Farthest values 2000 and 5200, dipper start X 3000, tail 800 and scaling 0.5 give max(5200,
    ''' 3400) = 5200, plus stub X. FindBoom must resolve a DIPPER boom here.
    ''' </summary>
    Private Function FindFarthestBoom(ByVal boomList As List(Of Boom)) As Double
        Dim farthest As Double = 0
        For loop1 As Integer = 0 To boomList.Count - 1
            farthest = Math.Max(farthest, boomList(loop1).Farthest)
        Next
        Dim dipper As Boom = FindBoom(Support.SharedSystemTypes.EBooms.DIPPER, boomList)
        Return Math.Max(farthest, dipper.StartPin.X + dipper.TailLength * DipperKnuckleScaling) + StubBoomPin.X
    End Function

    Private Sub FindHighestCurrentPoint()
        ' Starts at 0, so if every boom's Highest is below zero the result is just the stub pin Y.
        _highestCurrentPoint = 0
        For loop1 As Integer = 0 To CurrentBoomList.Count - 1
            If Me.CurrentBoomList(loop1).Highest > _highestCurrentPoint Then
                _highestCurrentPoint = Me.CurrentBoomList(loop1).Highest
            End If
        Next

        ' Booms report heights relative to the stub pin; adding its Y gives the height in
        ' slew-centre terms.
        _highestCurrentPoint += StubBoomPin.Y
    End Sub

    Private Sub FindHighestCurrentEnd()
        ' Picks the boom with the greatest Farthest and reports its end pin height. Only a
        ' strictly greater value replaces the pick, so on a tie the earlier boom wins, and if no
        ' boom exceeds 0 the first boom is used.
        Dim farthest As Double = 0
        Dim farthestIndex As Integer = 0
        For loop1 As Integer = 0 To CurrentBoomList.Count - 1
            If Me.CurrentBoomList(loop1).Farthest > farthest Then
                farthest = CurrentBoomList(loop1).Farthest
                farthestIndex = loop1
            End If
        Next
        _highestCurrentEnd = CurrentBoomList(farthestIndex).EndPin.Y + StubBoomPin.Y
    End Sub

    Private Sub DetermineEndOfLastBoom()
        ' Always the last boom in the list, whatever its type, shifted into slew-centre terms.
        _endLastBoomToSlewCentreCurrent = CurrentBoomList(CurrentBoomList.Count - 1).EndPin + StubBoomPin
    End Sub

    Protected Overridable Sub CalculateArmCoG()
        ' Reset each cycle and summed with the CoG + operator over every boom; the total stays
        ' stub-relative, and ArmCoGToCentre shifts it.
        OverallArmCoG = New Support.CoG(0, 0, 0, 0)
        For loop1 As Integer = 0 To CurrentBoomList.Count - 1
            OverallArmCoG += CurrentBoomList(loop1).CoG
        Next
    End Sub

    Protected Overridable Sub ExecuteBooms(ByVal booms As List(Of Boom))
        ' The first boom starts at the stub pin origin, and each later boom starts at the end pin
        ' just computed for the one before it. The list order is therefore the physical order
        ' along the arm, and each boom must execute before the next reads its EndPin.
        booms(0).StartPin = New Support.VerticalPoint(0, 0)
        booms(0).Execute()
        For loop1 As Integer = 1 To booms.Count - 1
            booms(loop1).StartPin = booms(loop1 - 1).EndPin
            booms(loop1).Execute()
        Next
    End Sub

    ''' <summary>
    ''' Returns the first boom of the given type in list order, or Nothing when none matches; the
    ''' properties below use the result directly.
    ''' </summary>
    Protected Overridable Function FindBoom(ByVal boom As Support.SharedSystemTypes.EBooms, ByVal booms As List(Of Boom)) As Boom
        For loop1 As Integer = 0 To booms.Count - 1
            If booms(loop1).BoomType = boom Then
                Return booms(loop1)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The setup and test flags here are fixed defaults that derived classes override.
    ''' </summary>
    Public Overridable ReadOnly Property HasForeBoom() As Boolean Implements Interfaces.Protection.Arm.IVertical.ISetup.HasForeBoom
        Get
            Return False
        End Get
    End Property

    Public Overridable ReadOnly Property ReadAltDipperFitted() As Boolean Implements Interfaces.Protection.Arm.IVertical.ITest.AltDipperFitted
        Get
            Return False
        End Get
    End Property

    Public Overridable ReadOnly Property ReadJibAttached() As Boolean Implements Interfaces.Protection.Arm.IVertical.ISetup.ReadJibAttached
        Get
            Return False
        End Get
    End Property

    Public Overridable ReadOnly Property ReadHookConfigOption() As SharedSystemTypes.EnumHookConfigOption Implements Interfaces.Protection.Arm.IVertical.ITest.HookConfigOption
        Get
            Return SharedSystemTypes.EnumHookConfigOption.None
        End Get
    End Property

    Public Overridable ReadOnly Property IsQuickHitchAttached() As Boolean Implements Interfaces.Protection.Arm.IVertical.ISetup.IsQuickHitchAttached
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' The base ignores an injected hook option; only overrides act on it.
    ''' </summary>
    Public Overridable WriteOnly Property HookConfigOption() As SharedSystemTypes.EnumHookConfigOption Implements Interfaces.Protection.Arm.IVertical.IInject.HookConfigOption
        Set(ByVal Value As SharedSystemTypes.EnumHookConfigOption)
        End Set
    End Property

    ''' <summary>
    ''' Overwrites the computed highest point; FindHighestCurrentPoint replaces it on the next
    ''' Execute.
    ''' </summary>
    Private WriteOnly Property HighestSet() As Double Implements Interfaces.Protection.Arm.IVertical.IInject.Highest
        Set(ByVal value As Double)
            _highestCurrentPoint = value
        End Set
    End Property

    Public Overridable Property ISetup_HookConfigOption() As SharedSystemTypes.EnumHookConfigOption Implements Interfaces.Protection.Arm.IVertical.ISetup.HookConfigOption
        Get
            Return SharedSystemTypes.EnumHookConfigOption.None
        End Get
        Set(ByVal Value As SharedSystemTypes.EnumHookConfigOption)
        End Set
    End Property

    ''' <summary>
    ''' Each per-boom property resolves the boom through FindBoom on the current list, so an
    ''' override of FindBoom changes which boom answers.
    ''' </summary>
    Public ReadOnly Property IncludedAngles(ByVal boom As SharedSystemTypes.EBooms) As Double Implements Interfaces.Protection.Arm.IVertical.ITest.IncludedAngles, Interfaces.Protection.Arm.IVertical.IInject.IncludedAngles
        Get
            Return FindBoom(boom, CurrentBoomList).IncludedBoomAngle
        End Get
    End Property

    Public ReadOnly Property MinIncludedAngles(ByVal boom As SharedSystemTypes.EBooms) As Double Implements Interfaces.Protection.Arm.IVertical.ITest.MinIncludedAngles
        Get
            Return FindBoom(boom, CurrentBoomList).MinIncludedAngle
        End Get
    End Property

    Public ReadOnly Property MaxIncludedAngles(ByVal boom As SharedSystemTypes.EBooms) As Double Implements Interfaces.Protection.Arm.IVertical.ITest.MaxIncludedAngles
        Get
            Return FindBoom(boom, CurrentBoomList).MaxIncludedAngle
        End Get
    End Property

    Public ReadOnly Property CogX(ByVal boom As SharedSystemTypes.EBooms) As Double Implements Interfaces.Protection.Arm.IVertical.IInject.CogX
        Get
            Return FindBoom(boom, CurrentBoomList).CoG.X
        End Get
    End Property

    Public ReadOnly Property CogY(ByVal boom As SharedSystemTypes.EBooms) As Double Implements Interfaces.Protection.Arm.IVertical.IInject.CogY
        Get
            Return FindBoom(boom, CurrentBoomList).CoG.Y
        End Get
    End Property

    Public ReadOnly Property ArmCoGToStubPin() As CoG Implements Interfaces.Protection.Arm.IVertical.ITest.ArmCoGToStubPin, Interfaces.Protection.Arm.IVertical.IInject.ArmCoGToStubPin
        Get
            Return OverallArmCoG
        End Get
    End Property

    Public ReadOnly Property ArmCoGToCentre() As CoG Implements Interfaces.Protection.Arm.IVertical.IInject.ArmCoGToCentre
        Get
            ' Same CoG as ArmCoGToStubPin, shifted by the stub pin into slew-centre coordinates.
            Return OverallArmCoG + StubBoomPin
        End Get
    End Property

    Public ReadOnly Property Highest() As Double Implements Interfaces.Protection.Arm.IVertical.ITest.Highest
        Get
            Return _highestCurrentPoint
        End Get
    End Property

    Public ReadOnly Property ArmStartPoint() As VerticalPoint Implements Interfaces.Protection.Arm.IVertical.ITest.ArmStartPoint
        Get
            Return StubBoomPin
        End Get
    End Property

    Private ReadOnly Property ITest_ArmStopped() As Boolean Implements Interfaces.Protection.Arm.IVertical.ITest.ArmStopped
        Get
            Return _armStopped
        End Get
    End Property

    ''' <summary>
    ''' A written value lasts until the next Execute, where DetermineArmStopped recomputes the flag.
    ''' </summary>
    Public WriteOnly Property ArmStopped() As Boolean Implements Interfaces.Protection.Arm.IVertical.IInject.ArmStopped
        Set(ByVal value As Boolean)
            _armStopped = value
        End Set
    End Property

    Public ReadOnly Property StubPin() As VerticalPoint Implements Interfaces.Protection.Arm.IVertical.ITest.StubPin, Interfaces.Protection.Arm.IVertical.IInject.StubPin
        Get
            Return StubBoomPin
        End Get
    End Property

    Public ReadOnly Property HighestCurrentEnd() As Double Implements Interfaces.Protection.Arm.IVertical.IInject.HighestCurrentEnd
        Get
            Return _highestCurrentEnd
        End Get
    End Property

    Public ReadOnly Property IsDipperArmHeadHigherThanTail() As Boolean Implements Interfaces.Protection.Arm.IVertical.IInject.IsDipperArmHeadHigherThanTail
        Get
            ' Both points are stub-relative, so the stub offset cancels in the comparison.
            Return FindBoom(Support.SharedSystemTypes.EBooms.DIPPER, CurrentBoomList).Head.Y > FindBoom(Support.SharedSystemTypes.EBooms.DIPPER, CurrentBoomList).Tail.Y
        End Get
    End Property

    Public Overridable ReadOnly Property JibHeadHigherThanDipperHead() As Boolean Implements Interfaces.Protection.Arm.IVertical.IInject.JibHeadHigherThanDipperHead
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property HookToStubPin() As VerticalPoint Implements Interfaces.Protection.Arm.IVertical.ITest.HookToStubPin
        Get
            Return HookPointToStubPin
        End Get
    End Property

    Public ReadOnly Property ActualStartPoint(ByVal boom As SharedSystemTypes.EBooms) As VerticalPoint Implements Interfaces.Protection.Arm.IVertical.ITest.ActualStartPoint, Interfaces.Protection.Arm.IVertical.IInject.ActualStartPoint
        Get
            Return FindBoom(boom, CurrentBoomList).StartPin + StubBoomPin
        End Get
    End Property

    Public ReadOnly Property ActualEndPoint(ByVal boom As SharedSystemTypes.EBooms) As VerticalPoint Implements Interfaces.Protection.Arm.IVertical.ITest.ActualEndPoint, Interfaces.Protection.Arm.IVertical.IInject.ActualEndPoint
        Get
            Return FindBoom(boom, CurrentBoomList).EndPin + StubBoomPin
        End Get
    End Property

    Public WriteOnly Property ActualPoint(ByVal boom As SharedSystemTypes.EBooms) As VerticalPoint Implements Interfaces.Protection.Arm.IVertical.IInject.Point
        Set(ByVal value As VerticalPoint)
            ' Writes the end pin of whichever boom FindBoom resolves for the given type.
            FindBoom(boom, CurrentBoomList).EndPin = value
        End Set
    End Property

    Public ReadOnly Property IsLoadBelowForeBoomPin() As Boolean Implements Interfaces.Protection.Arm.IVertical.IInject.IsLoadBelowForeBoomPin
        Get
            ' Both heights are stub-relative: the hook is compared with the STUB boom's end pin.
            Return Me.HookPointToStubPin.Y < FindBoom(Support.SharedSystemTypes.EBooms.STUB, CurrentBoomList).EndPin.Y
        End Get
    End Property

    Public ReadOnly Property IsLoadBelowStubOrigin() As Boolean Implements Interfaces.Protection.Arm.IVertical.IInject.IsLoadBelowStubOrigin
        Get
            ' A negative Y means the hook is below the stub pin itself.
            Return HookPointToStubPin.Y < 0
        End Get
    End Property

    Public Overridable ReadOnly Property EndArmToStubPin() As VerticalPoint Implements Interfaces.Protection.Arm.IVertical.IInject.EndArmToStubPin
        Get
            ' Scans from the last boom backwards and returns the end pin of the first boom whose
            ' type falls numerically in the STUB to JIB range of EBooms. Types outside that range
            ' are skipped, and if none qualifies the last boom's end pin is returned.
            For loop1 As Integer = CurrentBoomList.Count - 1 To 0 Step -1
                For loop2 As SharedSystemTypes.EBooms = SharedSystemTypes.EBooms.STUB To SharedSystemTypes.EBooms.JIB
                    If loop2 = CurrentBoomList(loop1).BoomType Then
                        Return CurrentBoomList(loop1).EndPin
                    End If
                Next
            Next
            Return CurrentBoomList(CurrentBoomList.Count - 1).EndPin
        End Get
    End Property

    Public Overridable ReadOnly Property EndArmToSlewCentreCurrent() As Double Implements Interfaces.Protection.Arm.IVertical.ITest.EndArmToSlewCentreCurrent
        Get
            Return _endArmToSlewCentreCurrent
        End Get
    End Property

    Private WriteOnly Property Point() As VerticalPoint Implements Interfaces.Protection.Arm.IVertical.IInject.HookToStubPin
        Set(ByVal value As VerticalPoint)
            HookPointToStubPin = value
        End Set
    End Property

    Public ReadOnly Property HookToSlewCentre() As VerticalPoint Implements Interfaces.Protection.Arm.IVertical.ITest.HookToSlewCentre
        Get
            Return HookPointToSlewCentre
        End Get
    End Property

    Private WriteOnly Property ForeDipperBoomEnd() As VerticalPoint Implements Interfaces.Protection.Arm.IVertical.IInject.HookToSlewCentre
        Set(ByVal value As VerticalPoint)
            HookPointToSlewCentre = value
        End Set
    End Property

    Private WriteOnly Property EndArmToSlewCentreCurrent1() As Double Implements Interfaces.Protection.Arm.IVertical.IInject.EndArmToSlewCentreCurrent
        Set(ByVal value As Double)
            _endArmToSlewCentreCurrent = value
        End Set
    End Property

    Public ReadOnly Property EndLastBoomToSlewCentreCurrent() As VerticalPoint Implements Interfaces.Protection.Arm.IVertical.ITest.EndLastBoomToSlewCentreCurrent
        Get
            Return _endLastBoomToSlewCentreCurrent
        End Get
    End Property

    Private WriteOnly Property EndLastBoomToSlewCentreCurrent1() As VerticalPoint Implements Interfaces.Protection.Arm.IVertical.IInject.EndLastBoomToSlewCentreCurrent
        Set(ByVal value As VerticalPoint)
            _endLastBoomToSlewCentreCurrent = value
        End Set
    End Property

    Public MustOverride ReadOnly Property MinimumOfEndOfArmAndLiftPointX() As Double Implements Interfaces.Protection.Arm.IVertical.IInject.MinimumOfEndOfArmAndLiftPointX

    ''' <summary>
    ''' PlotPoints keeps the list reference and builds each record only when enumerated, so the
    ''' plots reflect boom positions at enumeration time.
    ''' </summary>
    Public Overridable Function GetCurrentBoomPlots() As Interfaces.Protection.Arm.IVertical.IPlotPoints Implements Interfaces.Protection.Arm.IVertical.IPlot.CurrentBooms
        Return New PlotPoints(Of Interfaces.Protection.Arm.IVertical.BoomPlotsStruct)(Me.CurrentBoomList, AddressOf CreateBoomPlotsStruct)
    End Function

    Public Overridable Function GetBoomCoGs() As Interfaces.Protection.Arm.IVertical.IPlotPoints Implements Interfaces.Protection.Arm.IVertical.IPlot.BoomCoGs
        Return New PlotPoints(Of Support.CoG)(Me.CurrentBoomList, AddressOf CreateBoomCoG)
    End Function

    ''' <summary>
    ''' Empty here; Execute relies on a derived class to fill CurrentBoomList.
    ''' </summary>
    Protected Overridable Sub ConfigureBooms()
    End Sub

    ''' <summary>
    ''' Wraps a boom list and a conversion delegate as a non-generic IEnumerable that yields one T
    ''' per boom on demand.
    ''' </summary>
    Protected Class PlotPoints(Of T)
        Implements Interfaces.Protection.Arm.IVertical.IPlotPoints

        Public Delegate Function CreateBoomPlotsStruct(ByVal boom As Boom) As T
        Private ReadOnly _booms As List(Of Boom)
        Private ReadOnly _create As CreateBoomPlotsStruct

        Public Sub New(ByVal booms As List(Of Boom), ByVal create As CreateBoomPlotsStruct)
            _booms = booms
            _create = create
        End Sub

        Private Class RecordIterator
            Implements IEnumerator

            Private ReadOnly _create As CreateBoomPlotsStruct
            Private ReadOnly _booms As List(Of Boom)
            Private _idx As Integer

            Public Sub New(ByVal booms As List(Of Boom), ByVal create As CreateBoomPlotsStruct)
                _booms = booms
                _create = create
                _idx = -1
            End Sub

            Public ReadOnly Property Current() As Object Implements IEnumerator.Current
                Get
                    ' The conversion runs on every read of Current, so repeated reads build fresh
                    ' values.
                    Return _create(_booms(_idx))
                End Get
            End Property

            Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
                ' The index starts at -1, so the first MoveNext lands on boom 0 and returns False
                ' once past the last boom.
                _idx += 1
                Return (_idx < _booms.Count)
            End Function

            Public Sub Reset() Implements IEnumerator.Reset
                _idx = -1
            End Sub

        End Class

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            ' Each enumeration gets its own iterator, so several can run over the same list
            ' independently.
            Return New RecordIterator(_booms, _create)
        End Function

    End Class
End Class
End Namespace
