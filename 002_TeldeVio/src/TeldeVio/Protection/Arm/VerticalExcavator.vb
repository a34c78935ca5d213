' Builds the excavator's boom chain and adapts hook and centre-of-gravity results to its optional
' parts. ConfigureBooms appends the same sequence to both the current and the preemptive list.
' That sequence is a stub, a fore boom if configured, either the dipper or the alternative dipper,
' a jib if attached, and a quick hitch if the hook option and dipper choice call for it. The
' setters for the alternative dipper, jib and hook option clear and rebuild both lists at once.
' FindBoom maps requests for the dipper to the alternative dipper when that is fitted, so
' inherited lookups follow the fitted part.
Option Strict On
Option Explicit On
Option Infer Off

Imports Interfaces.Sensor
Imports TeldeVio.Utilities
Imports TeldeVio.Sensors.BoomAngles
Imports TeldeVio.Sensors.ExtensionsAndPressures
Imports TeldeVio.SharedSystemTypes
Imports TeldeVio.Protection.SystemTypes
Imports TeldeVio.Protection.Height
Imports TeldeVio.Protection.Turret

Namespace TeldeVio.Protection.Arm
''' <summary>
''' The nested BoomAngleHorizontal reports an angle of 0 for every sensor and ignores writes. The
''' quick hitch boom is given it as its angle source.
''' </summary>
Public Class VerticalExcavator
    Inherits VerticalBase
    Implements IVertical.IExcavatorInject, IVertical.IInjectFourBoom

    Public Sub New(ByVal armConfigurations As IArmConfigurations, _
                   ByVal boomAngleCurrent As IBoomAngleCurrent, _
                   ByVal boomAnglePreemptive As IBoomAnglePreemptive, _
                   ByVal extensionsAndPressures As IExtensionsAndPressuresValue, _
                   ByVal turret As ITurret, _
                   ByVal hookPoint As IHookPoint, _
                   ByVal heights As IHeights)
        ' MyBase.New already runs ConfigureBooms, so the lists exist before _HookPoint is stored.
        ' Only DetermineHook reads _HookPoint, and it is reached through Execute.
        MyBase.New(armConfigurations, boomAngleCurrent, boomAnglePreemptive, _
                   extensionsAndPressures, turret, heights)
        Me._HookPoint = hookPoint
    End Sub

#Region "Hook"

    ''' <summary>
    ''' Picks the hook point from the configured hook location in the stub-pin frame, then shifts it
    ''' by StubBoomPin. Unmatched values fall back to the dipper end pin, which FindBoom resolves to
    ''' the alternative dipper when one is fitted.
    ''' </summary>
    Protected Overrides Sub DetermineHook()
        Select Case _HookPoint.HookPoint
            Case EnumHookOn.StubPin
                Dim hookBoom As Boom = GetDipperAltDipperBoom()
                HookPointToStubPin = hookBoom.EndPin

            Case EnumHookOn.QuickHitch
                Dim hookBoom As Boom = GetDipperAltDipperBoom()
                HookPointToStubPin = hookBoom._QuickHitchPin

            Case EnumHookOn.Fore

                HookPointToStubPin = FindBoom(EBooms.Fore, CurrentBoomList).EndPin

            Case EnumHookOn.Bucket
                HookPointToStubPin = FindBoom(EBooms.Bucket, CurrentBoomList).EndPin

            Case (EnumHookOn.Thumb)
                Dim hookBoom As Boom = GetDipperAltDipperBoom()
                HookPointToStubPin = hookBoom._ThumbPin

            Case Else
                HookPointToStubPin = FindBoom(EBooms.Dipper, CurrentBoomList).EndPin

        End Select

        HookPointToSlewCentre = HookPointToStubPin + StubBoomPin

    End Sub
    ''' <summary>
    ''' Looks up the dipper, which the FindBoom override already redirects when the alternative is
    ''' fitted. If that returns Nothing, it falls back to an explicit AltDipper lookup.
    ''' </summary>
    Private Function GetDipperAltDipperBoom() As Boom
        Dim foundBoom As Boom = FindBoom(EBooms.Dipper, CurrentBoomList)
        If foundBoom Is Nothing Then
            foundBoom = FindBoom(EBooms.AltDipper, CurrentBoomList)
        End If

        Return foundBoom

    End Function

#End Region

#Region "ArmCoG"

    ''' <summary>
    ''' Reads the configuration object recreated by GetBoomConfigurations, so it reflects
    ''' ArmConfigurations as of the last rebuild.
    ''' </summary>
    Public Overrides ReadOnly Property HasForeBoom() As Boolean Implements IVertical.IExcavatorInject.HasForeBoom, IVertical.IInjectFourBoom.HasForeBoom
        Get
            Return _ForeBoomConfiguration.HasForeBoom
        End Get
    End Property

    Public Overrides ReadOnly Property ReadAltDipperFitted() As Boolean
        Get
            Return _AltDipperFitted
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds both lists immediately so the next Execute uses the other dipper. FindBoom's
    ''' redirect switches at the same moment.
    ''' </summary>
    Public WriteOnly Property AltDipperFitted() As Boolean Implements IVertical.IExcavatorInject.AltDipperFitted
        Set(ByVal value As Boolean)
            _AltDipperFitted = value
            ReconfigureBooms()

        End Set
    End Property

    ''' <summary>
    ''' Same sum as the base, plus the jib ram's mass when a jib is attached. That mass is placed at
    ''' its configured offset from the alternative dipper's end pin: with offset (200, -50) and end
    ''' pin (3000, 1200), it is added at (3200, 1150).
    ''' </summary>
    Protected Overrides Sub CalculateArmCoG()
        OverallArmCoG = New CoG(0, 0, 0, 0)
        For i As Integer = 0 To CurrentBoomList.Count - 1
            OverallArmCoG += CurrentBoomList(i).CoG


            If CurrentBoomList(i).e = EBooms.AltDipper And _JibAttached Then

                OverallArmCoG += New CoG(_JibBoomConfiguration.AltDipJibRamCoG.Mass, _JibBoomConfiguration.AltDipJibRamCoG.X + CurrentBoomList(i).EndPin.X, _JibBoomConfiguration.AltDipJibRamCoG.Y + CurrentBoomList(i).EndPin.Y, Nothing)
            End If
        Next

    End Sub


    ''' <summary>
    ''' With the alternative dipper fitted, a request for Dipper returns the AltDipper boom.
    ''' IncludedAngles, FindFarthestBoom and the other inherited lookups therefore follow whichever
    ''' dipper is in the chain.
    ''' </summary>
    Protected Overrides Function FindBoom(ByVal boom As EBooms, ByVal booms As List(Of Boom)) As Boom

        If boom = EBooms.Dipper And _AltDipperFitted Then
            boom = EBooms.AltDipper
        End If
        For i As Integer = 0 To booms.Count - 1
            If booms(i).e = boom Then Return booms(i)
        Next
        Return Nothing
    End Function

#End Region


#Region "Hook Config Option"


    Public Overrides ReadOnly Property ReadHookConfigOption() As EnumHookConfigOption
        Get
            Return _hookConfigOption
        End Get
    End Property

    ''' <summary>
    ''' Both the injected and the setup route store the option and rebuild the booms, because the
    ''' option decides whether a quick hitch is added.
    ''' </summary>
    Public Overrides WriteOnly Property HookConfigOption() As EnumHookConfigOption Implements IVertical.IExcavatorInject.HookConfigOption
        Set(ByVal value As EnumHookConfigOption)
            _hookConfigOption = value
            ReconfigureBooms()


        End Set
    End Property

    Public Overrides Property ISetup_HookConfigOption() As EnumHookConfigOption
        Get
            Return _hookConfigOption
        End Get
        Set(ByVal value As EnumHookConfigOption)
            _hookConfigOption = value
            ReconfigureBooms()
        End Set
    End Property

#End Region

#Region "Jib"

    Public Overrides ReadOnly Property ReadJibAttached() As Boolean
        Get
            Return _JibAttached
        End Get
    End Property

    ''' <summary>
    ''' Compares head heights in the preemptive chain; the dipper lookup follows the alternative
    ''' dipper when one is fitted.
    ''' </summary>
    Public Overrides ReadOnly Property JibHeadHigherThanDipperHead() As Boolean
        Get
            If _JibAttached Then
                If FindBoom(EBooms.Jib, PreemptiveBoomList).Head.Y > FindBoom(EBooms.Dipper, PreemptiveBoomList).Head.Y Then
                    Return True
                End If
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds the lists so the jib is added or removed before the next Execute.
    ''' </summary>
    Public WriteOnly Property JibAttached() As Boolean Implements IVertical.IInjectFourBoom.JibAttached, IVertical.IExcavatorInject.JibAttached
        Set(ByVal value As Boolean)
            _JibAttached = value
            ReconfigureBooms()

        End Set
    End Property

#End Region

#Region "Booms"

#Region "Reconfigure Booms"

    ''' <summary>
    ''' ConfigureBooms only appends, so both lists are cleared first; otherwise every change would
    ''' duplicate the chain.
    ''' </summary>
    Private Sub ReconfigureBooms()
        CurrentBoomList.Clear()
        PreemptiveBoomList.Clear()
        ConfigureBooms()
    End Sub

#End Region


    ''' <summary>
    ''' The call order is the physical order that ExecuteBooms walks, with each boom starting at the
    ''' previous boom's end pin. Configurations are fetched first because ConfigureForeIfFitted
    ''' reads _ForeBoomConfiguration.
    ''' </summary>
    Protected Overrides Sub ConfigureBooms()

        _BoomAngleHorizontal = New BoomAngleHorizontal

        GetBoomConfigurations()

        ConfigureStub()
        ConfigureForeIfFitted()

        ConfigureDipperOrAltDipper()
        ConfigureJibIfAttached()
        ConfigureQuickHitchIfFitted()

    End Sub

    ''' <summary>
    ''' Recreated from ArmConfigurations on every rebuild; the stub configuration also takes the
    ''' turret.
    ''' </summary>
    Private Sub GetBoomConfigurations()

        _StubBoomConfiguration = New StubBoomConfiguration(ArmConfigurations, Me.Turret)
        _ForeBoomConfiguration = New ForeBoomConfiguration(ArmConfigurations)
        _DipperBoomConfiguration = New DipperBoomConfiguration(ArmConfigurations)
        _AltDipperBoomConfiguration = New AltDipperBoomConfiguration(ArmConfigurations)
        _JibBoomConfiguration = New JibBoomConfiguration(ArmConfigurations)
        _QHBoomConfiguration = New QhBoomConfiguration(ArmConfigurations)

    End Sub


    Private Sub ConfigureQuickHitchIfFitted()

        ' The quick hitch is added with the QuickHitch flag and the standard dipper, or with the
        ' ThumbQH flag and the alternative dipper. The QuickHitch flag combined with the
        ' alternative dipper adds nothing.
        If ((_hookConfigOption And EnumHookConfigOption.QuickHitch) = EnumHookConfigOption.QuickHitch And Not _AltDipperFitted) _
            Or ((_hookConfigOption And EnumHookConfigOption.ThumbQH) = EnumHookConfigOption.ThumbQH And _AltDipperFitted) Then
            ' Both copies take BoomAngleHorizontal and no analog channel, so the quick hitch angle
            ' is 0 in both chains.
            CurrentBoomList.Add(New Boom(EBooms.QuickHitch, Nothing, _QHBoomConfiguration, _BoomAngleHorizontal, ExtensionsAndPressures))
            PreemptiveBoomList.Add(New Boom(EBooms.QuickHitch, Nothing, _QHBoomConfiguration, _BoomAngleHorizontal, ExtensionsAndPressures))
        End If
    End Sub


    Private Sub ConfigureJibIfAttached()
        If _JibAttached Then
            ' The current copy reads current angles and the preemptive copy reads preemptive
            ' angles, both on the Jib analog channel.
            CurrentBoomList.Add(New Boom(EBooms.Jib, EAnalogInputChannels.Jib, _JibBoomConfiguration, BoomAngleCurrent, ExtensionsAndPressures))
            PreemptiveBoomList.Add(New Boom(EBooms.Jib, EAnalogInputChannels.Jib, _JibBoomConfiguration, BoomAnglePreemptive, ExtensionsAndPressures))
        End If
    End Sub


    Private Sub ConfigureDipperOrAltDipper()
        If _AltDipperFitted Then
            ' The alternative dipper reads the same Dipper analog channel as the standard dipper.
            CurrentBoomList.Add(New Boom(EBooms.AltDipper, EAnalogInputChannels.Dipper, _AltDipperBoomConfiguration, BoomAngleCurrent, ExtensionsAndPressures))
            PreemptiveBoomList.Add(New Boom(EBooms.AltDipper, EAnalogInputChannels.Dipper, _AltDipperBoomConfiguration, BoomAnglePreemptive, ExtensionsAndPressures))
        Else
            CurrentBoomList.Add(New Boom(EBooms.Dipper, EAnalogInputChannels.Dipper, _DipperBoomConfiguration, BoomAngleCurrent, ExtensionsAndPressures))
            PreemptiveBoomList.Add(New Boom(EBooms.Dipper, EAnalogInputChannels.Dipper, _DipperBoomConfiguration, BoomAnglePreemptive, ExtensionsAndPressures))
        End If

    End Sub

    Private Sub ConfigureForeIfFitted()
        If _ForeBoomConfiguration.HasForeBoom Then
            CurrentBoomList.Add(New Boom(EBooms.Fore, Nothing, _ForeBoomConfiguration, BoomAngleCurrent, ExtensionsAndPressures))
            PreemptiveBoomList.Add(New Boom(EBooms.Fore, Nothing, _ForeBoomConfiguration, BoomAnglePreemptive, ExtensionsAndPressures))
        End If
    End Sub

    Private Sub ConfigureStub()

        ' The stub is always first, so it starts at the stub pin origin in ExecuteBooms.
        CurrentBoomList.Add(New Boom(EBooms.Stub, Nothing, _StubBoomConfiguration, BoomAngleCurrent, ExtensionsAndPressures))
        PreemptiveBoomList.Add(New Boom(EBooms.Stub, Nothing, _StubBoomConfiguration, BoomAnglePreemptive, ExtensionsAndPressures))
    End Sub

#End Region

#Region "Private Member Variables"

    Private _BoomAngleHorizontal As IBoomAngleBase

    Private _StubBoomConfiguration As IStubBoomConfiguration
    Private _ForeBoomConfiguration As IForeBoomConfiguration
    Private _DipperBoomConfiguration As IDipperBoomConfiguration
    Private _AltDipperBoomConfiguration As IAltDipperBoomConfiguration
    Private _JibBoomConfiguration As IJibBoomConfiguration
    Private _QHBoomConfiguration As IQhBoomConfiguration

    ''' <summary>
    ''' Flag set, tested bitwise against QuickHitch and ThumbQH when the booms are configured.
    ''' </summary>
    Private _hookConfigOption As EnumHookConfigOption = CType(0, EnumHookConfigOption)

    Private _AltDipperFitted As Boolean = False
    Private _JibAttached As Boolean = False
    Private _HookPoint As IHookPoint

#End Region

End Class

End Namespace
