' Holds inputs and results shared by the lift ram models. Subclass Execute methods fill the
' protected result fields directly, and the read-only properties and IRead expose them.
' CalculatePressure, with SetupRams, derives ram areas and net pressure. It must run before a
' subclass uses _ramAreaFull or _pressBar. Results persist between calls, and only LoadLimit is
' computed at read time.
Imports Interfaces.Protection.Arm
Imports Support.Protection.Turret
Imports StaticDataInterfaces
Imports Support.Sensors.ExtensionsAndPressures
Imports Support.Sensors.BoomAngles
Imports Support.SystemErrors

Namespace MachineModel.Protection.LiftRam
    Public MustInherit Class LiftRamBase
        Implements Interfaces.Protection.LiftRam.ILiftRam
        Implements Interfaces.Protection.LiftRam.ILiftRam.IRead
        Implements Interfaces.Protection.LiftRam.ILiftRam.IExecute
        Implements Interfaces.Protection.LiftRam.ILiftRam.IInject

        Protected ReadOnly Arm As IVertical.ITest
        Protected ReadOnly Turret As ITurret
        Protected ReadOnly BoomAngles As IBoomAngleCurrent
        Protected ReadOnly SystemErrors As ISystemErrors.IRead
        Private ReadOnly _pressures As IExtensionsAndPressuresValue
        Protected ReadOnly DataAccess As ILiftRamDataAccess

        Public ReadOnly Property LoadMoment As Double Implements Interfaces.Protection.LiftRam.ILiftRam.IRead.LoadMoment
            Get
                Return _LoadMoment
            End Get
        End Property
        ''' <summary>
        ''' Protected result fields are written by subclasses, not by this class, and hold the last
        ''' Execute's values.
        ''' </summary>
        Protected _LoadMoment As Double

        Public ReadOnly Property ArmMoment As Double Implements Interfaces.Protection.LiftRam.ILiftRam.IRead.ArmMoment
            Get
                Return _armMoment
            End Get
        End Property
        Protected _armMoment As Double

        Public ReadOnly Property PerpLengthCentreRamToStubPin As Double Implements Interfaces.Protection.LiftRam.ILiftRam.IRead.PerpLengthCentreRamToStubPin
            Get
                Return _perpLengthCentreRamToStubPin
            End Get
        End Property
        Protected _perpLengthCentreRamToStubPin As Double

        Public ReadOnly Property LengthCentreStubRam As Double Implements Interfaces.Protection.LiftRam.ILiftRam.IRead.LengthCentreStubRam
            Get
                Return _lengthCentreRam
            End Get
        End Property

        Public ReadOnly Property PerpLengthSideRamToStubPin As Double Implements Interfaces.Protection.LiftRam.ILiftRam.IRead.PerpLengthSideRamToStubPin
            Get
                Return _perpLengthSideRamToStubPin
            End Get
        End Property
        Protected _perpLengthSideRamToStubPin As Double

        Public ReadOnly Property ScissorRamMultiplier As Double Implements Interfaces.Protection.LiftRam.ILiftRam.IRead.ScissorRamMultiplier
            Get
                Return _scissorRamMultiplier
            End Get
        End Property
        ''' <summary>
        ''' Only ScissorLiftRam writes this, so with LiftRam it stays 0.
        ''' </summary>
        Protected _scissorRamMultiplier As Double

        Public ReadOnly Property MomentOfArmload As Double Implements Interfaces.Protection.LiftRam.ILiftRam.IRead.MomentOfArmload
            Get
                Return _MomentOfArmload
            End Get
        End Property
        Protected _MomentOfArmload As Double

        Public ReadOnly Property LengthSideRam As Double Implements Interfaces.Protection.LiftRam.ILiftRam.IRead.LengthSideRam
            Get
                Return _lengthSideRam
            End Get
        End Property
        Protected _lengthSideRam As Double

        Public ReadOnly Property LoadLimit As Double Implements Interfaces.Protection.LiftRam.ILiftRam.IRead.LoadLimit
            Get
                ' Worked out on every read from the current Ramact and arm moment. Unlike
                ' HydLoadMax, it has no duty percentage factor. With the hook at or behind the stub
                ' pin it reports HydLoadMax instead.
                If Me.Arm.HookToStubPin.X <= 0 Then Return _hydLoadMax
                ' Pressure limit 250, Ramact 50, efficiency limit 90, arm moment 2000 and hook x
                ' 3.5 give (11250 - 2000)/3.5 = about 2643.
                Return (DataAccess.HydraulicLiftRamPressureLimit * Ramact * (DataAccess.HydraulicLiftRamEfficiencyLimit / 100) - _armMoment) / Me.Arm.HookToStubPin.X
            End Get
        End Property

        Public ReadOnly Property HydLoadMax As Double Implements Interfaces.Protection.LiftRam.ILiftRam.IRead.HydLoadMax, Interfaces.Protection.LiftRam.ILiftRam.HydLoadMax
            Get
                Return _hydLoadMax
            End Get
        End Property
        Protected _hydLoadMax As Double

        Protected _loadMass As Double = 0
        Protected _lengthCentreRam As Double
        ''' <summary>
        ''' Effective ram factor set by each subclass; pressure times Ramact gives the lifting
        ''' moment, and LoadLimit reads it on every call.
        ''' </summary>
        Protected Ramact As Double

        Public ReadOnly Property PressBar As Double Implements Interfaces.Protection.LiftRam.ILiftRam.IRead.PressBar
            Get
                Return _pressBar
            End Get
        End Property
        Protected _pressBar As Double

        Public ReadOnly Property RamAreaFull As Double Implements Interfaces.Protection.LiftRam.ILiftRam.IRead.RamAreaFull
            Get
                Return _ramAreaFull
            End Get
        End Property
        Protected _ramAreaFull As Double

        Public ReadOnly Property LoadMass As Double Implements Interfaces.Protection.LiftRam.ILiftRam.IRead.LoadMass, Interfaces.Protection.LiftRam.ILiftRam.LoadMass
            Get
                Return _loadMass
            End Get
        End Property
        ''' <summary>
        ''' Write access only through IInject; both subclasses overwrite the value on their next
        ''' Execute.
        ''' </summary>
        Private WriteOnly Property LoadMassInject As Double Implements Interfaces.Protection.LiftRam.ILiftRam.IInject.LoadMass
            Set(value As Double)
                _loadMass = value
            End Set
        End Property

        ''' <summary>
        ''' Fraction of the full bore area left after the rod is taken out, used to scale the return
        ''' pressure.
        ''' </summary>
        Private _dblRamRatio As Double

        Protected Sub New(
            arm As IVertical.ITest, turret As ITurret, boomAngles As IBoomAngleCurrent, systemErrors As ISystemErrors.IRead, pressures As IExtensionsAndPressuresValue, dataAccess As ILiftRamDataAccess)
            Me.Arm = arm
            Me.Turret = turret
            Me.BoomAngles = boomAngles
            Me.SystemErrors = systemErrors
            _pressures = pressures
            Me.DataAccess = dataAccess
        End Sub

        Public MustOverride Sub Execute() Implements Interfaces.Protection.LiftRam.ILiftRam.IExecute.Execute

        Protected Sub CalculatePressure()

            ' Runs first so the ratio used below matches the current static radii.
            SetupRams()

            _pressBar = 0

            Const dutyAllocated As Integer = 1

            ' Return pressure is subtracted only when the enable flag equals 1 and the B channel
            ' is allocated; A 200, B 40 and a ratio of 0.75 give 170. If neither branch applies,
            ' the pressure stays 0.
            If DataAccess.HydraulicReturnPressureEnabled = dutyAllocated And _pressures.IsAllocated(Support.SharedSystemTypes.EAnalogInputChannels.eBpress) Then
                _pressBar = _pressures.FilteredAndCalibratedValue(Support.SharedSystemTypes.EAnalogInputChannels.eApress) - _pressures.FilteredAndCalibratedValue(Support.SharedSystemTypes.EAnalogInputChannels.eBpress) * _dblRamRatio
            ElseIf (_pressures.IsAllocated(Support.SharedSystemTypes.EAnalogInputChannels.eApress)) Then
                _pressBar = _pressures.FilteredAndCalibratedValue(Support.SharedSystemTypes.EAnalogInputChannels.eApress)
            End If
        End Sub

        Private Sub SetupRams()
            ' Areas are pi times radius squared divided by 100: a bore of 10 and a rod of 5 give
            ' 3.1416 and 0.7854, so the ratio is 0.75. When the full area is 0 or less, the ratio
            ' keeps its previous value, which is 0 before the first run.
            _ramAreaFull = Math.PI * DataAccess.LiftRamInternalRadius * DataAccess.LiftRamInternalRadius / 100
            Dim ramAreaHalf As Double = Math.PI * DataAccess.LiftRamRodRadius * DataAccess.LiftRamRodRadius / 100
            If _ramAreaFull > 0 Then _dblRamRatio = (_ramAreaFull - ramAreaHalf) / _ramAreaFull
        End Sub
    End Class
End Namespace
