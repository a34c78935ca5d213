' Holds the lift ram state that derived classes compute and exposes it through the ILiftRam read,
' execute and inject interfaces. The base Execute does nothing, so the moments, perpendicular
' lengths, ram lengths, Ramact and _hydLoadMax stay at their defaults unless a derived class
' assigns them. This class itself writes only _pressBar, _ramAreaFull, _dblRamRatio and _loadMass.
' CalculatePressure first sizes the ram areas from the data access radii and then derives the net
' full-side pressure from the pressure inputs. LoadLimit is recomputed on every read from the
' configured pressure limit, Ramact, _armMoment and the arm's hook position.
Option Explicit On
Option Infer Off

Imports TeldeVio.Sensors.ExtensionsAndPressures
Imports TeldeVio.Sensors.BoomAngles
Imports TeldeVio.Protection.Arm
Imports TeldeVio.Protection.Turret
Imports TeldeVio.Protection.SystemErrors
Imports TeldeVio.Protection
Imports TeldeVio

Namespace TeldeVio.Protection.LiftRam
Public MustInherit Class LiftRamBase
    Implements ILiftRam
    Implements ILiftRam.IRead
    Implements ILiftRam.IExecute
    Implements ILiftRam.IInject

    ''' <summary>
    ''' Injected collaborators kept for derived classes; this class's own code uses only DataAccess,
    ''' Arm and _pressures.
    ''' </summary>
    Protected ReadOnly Arm As IVertical.ITest
    Protected ReadOnly Turret As ITurret
    Protected ReadOnly BoomAngles As IBoomAngleCurrent
    Protected ReadOnly SystemErrors As ISystemErrors.IRead
    Private ReadOnly _pressures As IExtensionsAndPressuresValue
    Protected ReadOnly DataAccess As ILiftRamDataAccess

    ''' <summary>
    ''' Starts at 0 and changes only through the LoadMass setter, so a new instance reports no load
    ''' until one is injected.
    ''' </summary>
    Protected _loadMass As Double = 0
    Protected _LoadMoment, _armMoment As Double
    Protected _perpLengthCentreRamToStubPin, _perpLengthSideRamToStubPin As Double
    Protected _scissorRamMultiplier As Double   ' this is used to give the Travel Point at BO (or depending on what lines are selected) to give a better value.

#Region " properties from TippingLine "

    Protected _lengthSideRam As Double
    Protected _lengthCentreRam As Double   ' can have different values depending on is optimised planner used so do not set value 
    Protected _MomentOfArmload As Double
    Protected Ramact As Double              'actual length of ram at current boom angle


    Protected _hydLoadMax As Double
    Protected _ramAreaFull, _pressBar As Double

#End Region

    Protected Sub New(ByVal arm As IVertical.ITest,
                      ByVal turret As ITurret,
                      ByVal boomAngles As IBoomAngleCurrent,
                      ByVal systemErrors As ISystemErrors.IRead,
                      ByVal pressures As IExtensionsAndPressuresValue,
                      ByVal dataAccess As ILiftRamDataAccess)
        Me.Arm = arm
        Me.Turret = turret
        Me.BoomAngles = boomAngles
        Me.SystemErrors = systemErrors
        _pressures = pressures
        Me.DataAccess = dataAccess
    End Sub

#Region " Implementation of ILiftRam.IRead "

    Public ReadOnly Property LoadMoment() As Double Implements ILiftRam.IRead.LoadMoment
        Get
            Return _LoadMoment
        End Get
    End Property

    Public ReadOnly Property ArmMoment() As Double Implements ILiftRam.IRead.ArmMoment
        Get
            Return _armMoment
        End Get
    End Property

    Public ReadOnly Property PerpLengthCentreRamToStubPin() As Double Implements ILiftRam.IRead.PerpLengthCentreRamToStubPin
        Get
            Return _perpLengthCentreRamToStubPin
        End Get
    End Property

    Public ReadOnly Property LengthCentreStubRam() As Double Implements ILiftRam.IRead.LengthCentreStubRam
        Get
            Return _lengthCentreRam
        End Get
    End Property

    Public ReadOnly Property PerpLengthSideRamToStubPin() As Double Implements ILiftRam.IRead.PerpLengthSideRamToStubPin
        Get
            Return _perpLengthSideRamToStubPin
        End Get
    End Property

    Public ReadOnly Property ScissorRamMultiplier() As Double Implements ILiftRam.IRead.ScissorRamMultiplier
        Get
            Return _scissorRamMultiplier
        End Get
    End Property

    Public ReadOnly Property MomentOfArmload() As Double Implements ILiftRam.IRead.MomentOfArmload
        Get
            Return _MomentOfArmload
        End Get
    End Property

    Public ReadOnly Property LengthSideRam() As Double Implements ILiftRam.IRead.LengthSideRam
        Get
            Return _lengthSideRam
        End Get
    End Property

    Public ReadOnly Property LoadLimit() As Double Implements ILiftRam.IRead.LoadLimit
        Get
            Dim LimitToRamPressure As Double

            ' The allowed moment at the ram is the pressure limit times Ramact, scaled by the
            ' efficiency percentage. The arm's own moment is then removed and the remainder spread
            ' over the hook's horizontal distance from the stub pin. Example: limit 250, Ramact 2
            ' and efficiency 90 give 450; with _armMoment 150 and HookToStubPin.X 3, LoadLimit is
            ' (450 - 150) / 3 = 100. A zero X gives an infinite or NaN Double rather than an
            ' exception.
            LimitToRamPressure = (DataAccess.HydraulicLiftRamPressureLimit * Ramact) * (DataAccess.HydraulicLiftRamEfficiencyLimit / 100)
            Dim val As Double = LimitToRamPressure - _armMoment
            LoadLimit = val / Arm.HookToStubPin.X
        End Get
    End Property

    ''' <summary>
    ''' One backing field answers both the read interface and ILiftRam itself.
    ''' </summary>
    Public ReadOnly Property HydLoadMax() As Double Implements ILiftRam.IRead.HydLoadMax, ILiftRam.HydLoadMax
        Get
            Return _hydLoadMax
        End Get
    End Property


    Public ReadOnly Property PressBar() As Double Implements ILiftRam.IRead.PressBar       'bar the dut pressure used in longspan
        Get
            Return (_pressBar)
        End Get
    End Property

#End Region

#Region " Implementation of ILiftRam.IInject "

    ''' <summary>
    ''' Both interfaces read back the same injected value.
    ''' </summary>
    Public Property LoadMass() As Double Implements ILiftRam.IInject.LoadMass, ILiftRam.LoadMass
        Get
            Return _loadMass
        End Get
        Set(ByVal Value As Double)
            _loadMass = Value
        End Set
    End Property


    Public ReadOnly Property RamAreaFull() As Double Implements ILiftRam.IRead.RamAreaFull
        Get
            Return _ramAreaFull
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Empty here; derived classes override it to fill the moment and length fields that the read
    ''' properties return.
    ''' </summary>
    Public Overridable Sub Execute() Implements ILiftRam.IExecute.Execute
    End Sub

    Protected Sub CalculatePressure()
        ' Runs first so _dblRamRatio reflects the current radii before the return pressure is
        ' scaled by it.
        SetupRams()
        ' Reset so that PressBar reads 0, rather than a stale value, when no pressure channel
        ' qualifies.
        _pressBar = 0
        ' And does not short-circuit, so both conditions are evaluated. The return-pressure path
        ' needs the setting to equal 1 and the return channel to be allocated.
        If DataAccess.HydraulicReturnPressureEnabled = 1 And _
           _pressures.IsAllocated(SystemTypes.EAnalogInputChannels.ReturnPressure) = True Then
            ' The return pressure is scaled by the annulus-to-full area ratio before it is
            ' subtracted. Example: full side 200, return 20 and ratio 0.75 give 200 - 15 = 185.
            _pressBar = (_pressures.FilteredAndCalibratedValue(SystemTypes.EAnalogInputChannels.FullSidePressure) - _
                         _pressures.FilteredAndCalibratedValue(SystemTypes.EAnalogInputChannels.ReturnPressure) * _dblRamRatio)
        ElseIf _pressures.IsAllocated(SystemTypes.EAnalogInputChannels.FullSidePressure) = True Then
            ' Without the return-pressure path, the full-side reading is used as it is.
            _pressBar = _pressures.FilteredAndCalibratedValue(SystemTypes.EAnalogInputChannels.FullSidePressure)
        End If
    End Sub

    Private Sub SetupRams()
        'SIMPLE CYLINDER.
        ' We know the geometry of the ram and piston, so calculate the ratio 
        ' of the areas....
        'still needed for chart
        _ramAreaFull = Math.PI * DataAccess.LiftRamInternalRadius * DataAccess.LiftRamInternalRadius / 100
        Dim rodArea As Double = Math.PI * DataAccess.LiftRamRodRadius * DataAccess.LiftRamRodRadius / 100
        ' Skips the division for a zero or negative area. _dblRamRatio then keeps its previous
        ' value, which is 0 on a new instance, so return pressure drops out of the subtraction.
        If _ramAreaFull > 0 Then
            _dblRamRatio = (_ramAreaFull - rodArea) / _ramAreaFull
        End If
    End Sub

    Private _dblRamRatio As Double

End Class
End Namespace
