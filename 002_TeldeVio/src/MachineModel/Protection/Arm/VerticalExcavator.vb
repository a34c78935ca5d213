' Builds the excavator arm chain from its configurations: a stub, an optional fore boom, either
' the dipper or the alternative dipper, an optional jib and an optional quick hitch. It then
' adapts hook position, CoG and boom lookup to that layout. Setting the alternative dipper, jib or
' hook option rebuilds the list at once through ReconfigureBooms, and the constructor triggers the
' first build through the hook option setter. With the jib attached, the quick hitch is held
' outside the list in _qhBoom, hung from the dipper's end pin and merged back only for CoG and
' plots. FindBoom is overridden so a DIPPER request returns an ALT_DIPPER boom while the
' alternative dipper is fitted.
Imports Support
Imports Support.Protection.Arm
Imports Support.Sensors.BoomAngles
Imports Support.Sensors.ExtensionsAndPressures

Namespace MachineModel.Protection.Arm
Partial Public Class VerticalExcavator
    Inherits VerticalBase
    Implements Interfaces.Protection.Arm.IVertical.IExcavatorInject
    Implements Interfaces.Protection.Arm.IVertical.IInjectFourBoom

    Public Sub New(ByVal armConfigurations As StaticDataInterfaces.IArmConfigurations, ByVal hookConfig As StaticDataInterfaces.IHookConfig, ByVal boomAngle As IBoomAngleBase, ByVal extensionsAndPressures As IExtensionsAndPressuresValue, ByVal turret As Support.Protection.Turret.ITurret, ByVal hookPoint As IHookPoint, ByVal heights As Height.IHeights)
        MyBase.New(armConfigurations, hookConfig, boomAngle, extensionsAndPressures, turret, heights)
        ' Both flags must be set before the next line, which rebuilds the booms and so reads them.
        _altDipperFitted = False
        _jibAttached = False
        ' Assigning through the overridden setter writes the option back and calls
        ' ReconfigureBooms, so the boom list exists once construction ends.
        ISetup_HookConfigOption = hookConfig.HookConfigOption
        _hookPoint = hookPoint
    End Sub

    Public Overrides Function GetCurrentBoomPlots() As Interfaces.Protection.Arm.IVertical.IPlotPoints
        ' With the jib attached, the quick hitch is outside CurrentBoomList, so plots use a copy
        ' with it appended.
        If _jibAttached And _qhBoom IsNot Nothing Then
            Return New PlotPoints(Of Interfaces.Protection.Arm.IVertical.BoomPlotsStruct)(GetCopyBoomListWithQh(), AddressOf CreateBoomPlotsStruct)
        Else
            Return New PlotPoints(Of Interfaces.Protection.Arm.IVertical.BoomPlotsStruct)(Me.CurrentBoomList, AddressOf CreateBoomPlotsStruct)
        End If
    End Function

    Public Overrides Function GetBoomCoGs() As Interfaces.Protection.Arm.IVertical.IPlotPoints
        If _jibAttached And _qhBoom IsNot Nothing Then
            Return New PlotPoints(Of Support.CoG)(GetCopyBoomListWithQh(), AddressOf CreateBoomCoG)
        Else
            Return New PlotPoints(Of Support.CoG)(Me.CurrentBoomList, AddressOf CreateBoomCoG)
        End If
    End Function

    Private Function GetCopyBoomListWithQh() As List(Of Boom)
        ' A new list keeps the appended quick hitch out of CurrentBoomList, which the chain and
        ' the other Execute steps use.
        Dim copyOfBoomList As New List(Of Boom)
        For Each boom In CurrentBoomList
            copyOfBoomList.Add(boom)
        Next
        copyOfBoomList.Add(_qhBoom)
        Return copyOfBoomList
    End Function

    Protected Overrides Sub ExecuteBooms(ByVal booms As List(Of Boom))
        MyBase.ExecuteBooms(booms)

        If _qhBoom IsNot Nothing Then
            ' Runs after the base chain, so the dipper's end pin is already computed; the quick
            ' hitch hangs from there rather than from the jib at the end of the list.
            _qhBoom.StartPin = FindBoom(Support.SharedSystemTypes.EBooms.DIPPER, CurrentBoomList).EndPin
            _qhBoom.Execute()
        End If
    End Sub

    Protected Overrides Sub DetermineHook()
        ' Chooses the hook point from the configured hook position; each case yields a
        ' stub-relative point, and the last line adds the stub pin.
        Select Case _hookPoint.HookPoint
            Case SharedSystemTypes.EnumHookOn.DipperEndBeforeSwivel
                HookPointToStubPin = GetDipperAltDipperBoom().EndPin
            Case SharedSystemTypes.EnumHookOn.DipperBendBeforeSwivel
                HookPointToStubPin = GetDipperAltDipperBoom()(SharedSystemTypes.EnumHookOn.DipperBendBeforeSwivel)
            Case SharedSystemTypes.EnumHookOn.DipperBendAfterSwivel
                ' Prefers the separately held quick hitch's BoomEnd, then a quick hitch in the
                ' list, then the dipper end.
                If _jibAttached And _qhBoom IsNot Nothing Then
                    HookPointToStubPin = _qhBoom.BoomEnd
                Else
                    Dim quickHitchBoom = FindBoom(Support.SharedSystemTypes.EBooms.QUICK_HITCH, CurrentBoomList)
                    If quickHitchBoom IsNot Nothing Then
                        HookPointToStubPin = quickHitchBoom.EndPin
                    Else
                        HookPointToStubPin = GetDipperAltDipperBoom().EndPin
                    End If
                End If
            Case SharedSystemTypes.EnumHookOn.JibBendBeforeSwivel
                ' FindBoom returns the first ALT_DIPPER in list order: the jib when only the
                ' dipper is fitted, and the alternative dipper boom when it is fitted.
                HookPointToStubPin = FindBoom(Support.SharedSystemTypes.EBooms.ALT_DIPPER, CurrentBoomList).EndPin
            Case SharedSystemTypes.EnumHookOn.JibBendAfterSwivel
                HookPointToStubPin = GetDipperAltDipperBoom()(SharedSystemTypes.EnumHookOn.JibBendAfterSwivel)
            Case Else
                HookPointToStubPin = FindBoom(Support.SharedSystemTypes.EBooms.DIPPER, CurrentBoomList).EndPin
        End Select

        HookPointToSlewCentre = HookPointToStubPin + StubBoomPin
    End Sub

    Private Function GetDipperAltDipperBoom() As Boom
        ' Falls back to the first ALT_DIPPER when no DIPPER is found.
        Dim boom = FindBoom(Support.SharedSystemTypes.EBooms.DIPPER, CurrentBoomList)
        If boom Is Nothing Then
            boom = FindBoom(Support.SharedSystemTypes.EBooms.ALT_DIPPER, CurrentBoomList)
        End If
        Return boom
    End Function

    Public Overrides ReadOnly Property HasForeBoom() As Boolean
        Get
            ' _foreBoomConfiguration is created in ConfigureBooms, which the constructor has
            ' already run.
            Return _foreBoomConfiguration.HasForeBoom
        End Get
    End Property

    Public Overrides ReadOnly Property ReadAltDipperFitted() As Boolean
        Get
            Return _altDipperFitted
        End Get
    End Property

    Public WriteOnly Property AltDipperFitted() As Boolean Implements Interfaces.Protection.Arm.IVertical.IExcavatorInject.AltDipperFitted
        Set(ByVal Value As Boolean)
            ' Each configuration setter rebuilds the chain immediately with new Boom objects, so
            ' per-boom state from before is dropped.
            _altDipperFitted = Value
            ReconfigureBooms()
        End Set
    End Property

    Protected Overrides Sub CalculateArmCoG()
        OverallArmCoG = New Support.CoG(0, 0, 0, 0)
        For loop1 As Integer = 0 To CurrentBoomList.Count - 1
            OverallArmCoG += CurrentBoomList(loop1).CoG
            ' With the jib attached, each ALT_DIPPER-typed boom also adds the jib ram mass at
            ' AltDipJibRamCoG, offset from that boom's end pin. Example: offset (200, -50) and end
            ' pin (3000, 1500) place it at (3200, 1450).
            If CurrentBoomList(loop1).BoomType = SharedSystemTypes.EBooms.ALT_DIPPER And _jibAttached Then
                OverallArmCoG += New Support.CoG(Me._jibBoomConfiguration.AltDipJibRamCoG.Mass, Me._jibBoomConfiguration.AltDipJibRamCoG.X + CurrentBoomList(loop1).EndPin.X, Me._jibBoomConfiguration.AltDipJibRamCoG.Y + CurrentBoomList(loop1).EndPin.Y, 0)
            End If
        Next
        ' The separately held quick hitch is not in the list, so its CoG is added here.
        If _jibAttached And _qhBoom IsNot Nothing Then
            OverallArmCoG += _qhBoom.CoG
        End If
    End Sub

    Protected Overrides Function FindBoom(ByVal boom As Support.SharedSystemTypes.EBooms, ByVal booms As List(Of Boom)) As Boom
        ' Every DIPPER lookup in both classes, including reach and hook, passes through this
        ' redirect.
        If boom = Support.SharedSystemTypes.EBooms.DIPPER And _altDipperFitted Then
            boom = Support.SharedSystemTypes.EBooms.ALT_DIPPER
        End If

        For loop1 As Integer = 0 To booms.Count - 1
            If booms(loop1).BoomType = boom Then
                Return booms(loop1)
            End If
        Next
        Return Nothing
    End Function

    Public Overrides ReadOnly Property ReadHookConfigOption() As SharedSystemTypes.EnumHookConfigOption
        Get
            Return HookConfig.HookConfigOption
        End Get
    End Property

    Public Overrides WriteOnly Property HookConfigOption() As SharedSystemTypes.EnumHookConfigOption
        Set(ByVal Value As SharedSystemTypes.EnumHookConfigOption)
            Me.HookConfig.HookConfigOption = Value
            ReconfigureBooms()
        End Set
    End Property

    Public Overrides Property ISetup_HookConfigOption() As SharedSystemTypes.EnumHookConfigOption
        Get
            Return HookConfig.HookConfigOption
        End Get
        Set(ByVal Value As SharedSystemTypes.EnumHookConfigOption)
            Me.HookConfig.HookConfigOption = Value
            ReconfigureBooms()
        End Set
    End Property

    Public Overrides ReadOnly Property ReadJibAttached() As Boolean
        Get
            Return _jibAttached
        End Get
    End Property

    Public Overrides ReadOnly Property JibHeadHigherThanDipperHead() As Boolean
        Get
            ' AndAlso skips both lookups when no jib is attached.
            Return _jibAttached AndAlso FindBoom(Support.SharedSystemTypes.EBooms.ALT_DIPPER, CurrentBoomList).Head.Y > FindBoom(Support.SharedSystemTypes.EBooms.DIPPER, CurrentBoomList).Head.Y
        End Get
    End Property

    Public WriteOnly Property JibAttached() As Boolean Implements Interfaces.Protection.Arm.IVertical.IExcavatorInject.JibAttached
        Set(ByVal Value As Boolean)
            _jibAttached = Value
            ReconfigureBooms()
        End Set
    End Property

    Public Overrides ReadOnly Property MinimumOfEndOfArmAndLiftPointX() As Double
        Get
            ' Uses values from the last Execute: the end of the last boom in the list and the
            ' hook, both relative to the slew centre.
            Return Math.Min(Me.EndLastBoomToSlewCentreCurrent.X, HookToSlewCentre.X)
        End Get
    End Property

    Private Sub ReconfigureBooms()
        ' Cleared first because ConfigureBooms only appends.
        CurrentBoomList.Clear()
        ConfigureBooms()
    End Sub

    Protected Overrides Sub ConfigureBooms()
        ' Each build gets a fresh flat angle source and no separate quick hitch, so nothing from a
        ' previous build carries over.
        _boomAngleHorizontal = New BoomAngleHorizontal
        _qhBoom = Nothing

        GetBoomConfigurations()
        ' The append order is the physical order along which ExecuteBooms chains start pins: stub,
        ' fore, dipper, jib, then quick hitch.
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

    Public Overrides ReadOnly Property IsQuickHitchAttached() As Boolean
        Get
            ' Bit tests on the hook option: all QuickHitchOnly bits without the alternative
            ' dipper, or all QuickHitchOnnAltDipper bits with it.
            Return (((Me.HookConfig.HookConfigOption And SharedSystemTypes.EnumHookConfigOption.QuickHitchOnly)) = SharedSystemTypes.EnumHookConfigOption.QuickHitchOnly And _altDipperFitted = False) _
                Or ((Me.HookConfig.HookConfigOption And SharedSystemTypes.EnumHookConfigOption.QuickHitchOnnAltDipper) = SharedSystemTypes.EnumHookConfigOption.QuickHitchOnnAltDipper And _altDipperFitted)
        End Get
    End Property

    Private Sub ConfigureQuickHitchIfFitted()
        If IsQuickHitchAttached() Then
            ' With the jib attached, the quick hitch is kept aside for ExecuteBooms to hang from
            ' the dipper, using the zero-angle source and no analogue channel.
            If _jibAttached Then
                _qhBoom = New Boom(Support.SharedSystemTypes.EBooms.QUICK_HITCH, Nothing, _qHBoomConfiguration, _boomAngleHorizontal, ExtensionsAndPressures)
            Else ' Place quickhitch on end of dipper
                CurrentBoomList.Add(New Boom(Support.SharedSystemTypes.EBooms.QUICK_HITCH, Nothing, _qHBoomConfiguration, _boomAngleHorizontal, ExtensionsAndPressures))
            End If
        End If
    End Sub

    Private Sub ConfigureJibIfAttached()
        If _jibAttached Then
            ' The jib is typed ALT_DIPPER and reads the JibExtension channel, so an ALT_DIPPER
            ' lookup can match it.
            CurrentBoomList.Add(New Boom(Support.SharedSystemTypes.EBooms.ALT_DIPPER, Support.SharedSystemTypes.EAnalogInputChannels.JibExtension, _jibBoomConfiguration, BoomAngles, ExtensionsAndPressures))
        End If
    End Sub

    Private Sub ConfigureDipperOrAltDipper()
        If _altDipperFitted Then
            CurrentBoomList.Add(New Boom(Support.SharedSystemTypes.EBooms.ALT_DIPPER, Support.SharedSystemTypes.EAnalogInputChannels.DipperExtension, _altDipperBoomConfiguration, BoomAngles, ExtensionsAndPressures))
        Else
            CurrentBoomList.Add(New Boom(Support.SharedSystemTypes.EBooms.DIPPER, Support.SharedSystemTypes.EAnalogInputChannels.DipperExtension, _dipperBoomConfiguration, BoomAngles, ExtensionsAndPressures))
        End If
    End Sub

    Private Sub ConfigureForeIfFitted()
        If _foreBoomConfiguration.HasForeBoom Then
            CurrentBoomList.Add(New Boom(Support.SharedSystemTypes.EBooms.FORE, Nothing, _foreBoomConfiguration, BoomAngles, ExtensionsAndPressures))
        End If
    End Sub

    Private Sub ConfigureStub()
        CurrentBoomList.Add(New Boom(Support.SharedSystemTypes.EBooms.STUB, Nothing, _stubBoomConfiguration, BoomAngles, ExtensionsAndPressures))
    End Sub

    Private Class BoomAngleHorizontal
        Implements IBoomAngleBase

        ''' <summary>
        ''' Reports 0 for any boom and discards writes, giving the quick hitch a fixed zero angle.
        ''' </summary>
        Public Property FilteredCalibratedAngle(ByVal sensor As Support.SharedSystemTypes.EBooms) As Double Implements Support.Sensors.BoomAngles.IBoomAngleBase.FilteredCalibratedAngle
            Get
                Return 0
            End Get
            Set(ByVal value As Double)
            End Set
        End Property

    End Class

End Class
End Namespace
