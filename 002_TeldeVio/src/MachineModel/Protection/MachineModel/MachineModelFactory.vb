' Builds the machine model and its whole object graph on the first request and hands back the same
' instance afterwards. MakeObjects creates each collaborator once and passes the same instances
' into every object that needs them. The arm geometry, lift ram, back stability, load centre of
' gravity and capacity calculators therefore all read and write one shared set of angles,
' extensions and system state. Construction follows dependency order: each object is built only
' after everything passed to its constructor exists.
Imports MachineModel.Protection.Arm
Imports Interfaces.Protection.LiftRam
Imports Interfaces.Protection.Turret
Imports Support.Protection.Arm
Imports Interfaces.Protection.SystemState
Imports StaticDataInterfaces
Imports MachineModel.Protection.Turret
Imports MachineModel.Protection.LiftRam
Imports Interfaces.Protection.BackStability
Imports MachineModel.Protection.CoGs
Imports MachineModel.Protection.MaxCapacity
Imports MachineModel.Protection.BackStability
Imports Support
Imports Interfaces.Protection.ErrorsAndWarnings

Namespace MachineModel.Protection.MachineModel


    Partial Public Class MachineModelFactory
        Private ReadOnly _plannerDataAccess As IPlannerDataAccess
        Private ReadOnly _backStabilityDataAccess As IBackStabilityDataAccess
        Private ReadOnly _tippingDataAccess As ITippingDataAccess
        Private _machineModel As MachineModel
        Private _extensionsAndPressures As SurrogateExtensionsAndPressures
        Private _slewAngle As SurrogateSlewAngle
        Private _turret As SurrogateTurret
        Private _hookPoint As SurrogateHook
        Private _counterWeight As SurrogateCounterWeight
        Private _systemState As SurrogateSystemState
        Private _backwardsStability As SurrogateBackwardsStability
        Private _heights As Protection.Height.Heights
        Private _tippingInterpolator As TippingInterpolator
        Private _machineLoadCoGCalculator As MachineLoadCoGCalculator
        Private _maxCapacity As MaxCapacity.MaxCapacity
        Private _backStabilities As BackStabilities
        Private _liftRam As ILiftRam
        Private _systemErrors As Support.SystemErrors.ISystemErrors.IRead
        ''' <summary>
        ''' Only stores the three data sources; nothing is built until GetMachineModel is first
        ''' called.
        ''' </summary>
        Sub New(plannerDataAccess As IPlannerDataAccess, backStabilityDataAccess As IBackStabilityDataAccess, tippingDataAccess As ITippingDataAccess)
            _plannerDataAccess = plannerDataAccess
            _backStabilityDataAccess = backStabilityDataAccess
            _tippingDataAccess = tippingDataAccess
        End Sub
        ''' <summary>
        ''' Every call returns the same model, so state written through one caller's model is seen
        ''' by every other caller.
        ''' </summary>
        Public Function GetMachineModel() As MachineModel
            MakeObjects()
            Return _machineModel
        End Function

        Private Sub MakeObjects()
            ' The null check makes the graph get built only once. All the other fields are set
            ' together inside this block, so a non-null model means the whole graph exists.
            If _machineModel Is Nothing Then
                _boomAngle = New SurrogateBoomAngle()
                _slewAngle = New SurrogateSlewAngle()
                _extensionsAndPressures = New SurrogateExtensionsAndPressures()
                _turret = New SurrogateTurret(_slewAngle)
                _hookPoint = New SurrogateHook()
                _systemErrors = New SurrogateSystemErrors()
                _counterWeight = New SurrogateCounterWeight(_plannerDataAccess)
                _systemState = New SurrogateSystemState()
                _heights = New Protection.Height.Heights(_systemState, _plannerDataAccess)
                _verticalExcavator = New VerticalExcavator(_plannerDataAccess, _plannerDataAccess, _boomAngle, _extensionsAndPressures, _turret, _hookPoint, _heights)
                _liftRam = New LiftRam.LiftRam(_verticalExcavator, _turret, _boomAngle, _systemErrors, _extensionsAndPressures, _plannerDataAccess)
                ' The system state is handed the lift ram after the lift ram is built, because the
                ' lift ram's constructor does not take the system state.
                _systemState.LiftRam = _liftRam
                _backStabilities = New BackStabilities(_backStabilityDataAccess, _verticalExcavator, _boomAngle, _liftRam, _slewAngle, _turret)
                _backwardsStability = New SurrogateBackwardsStability(_systemState, _boomAngle, _backStabilities, _counterWeight, _plannerDataAccess)
                _machineLoadCoGCalculator = New MachineLoadCoGCalculator(_plannerDataAccess, _slewAngle, _turret, _counterWeight)
                _tippingInterpolator = New TippingInterpolator(_tippingDataAccess, _machineLoadCoGCalculator)
                _maxCapacity = New MaxCapacity.MaxCapacity(_tippingInterpolator, _machineLoadCoGCalculator, _turret, _slewAngle, _extensionsAndPressures, _plannerDataAccess, _hookPoint, _systemState)
                ' The model receives the same instances that were wired into the calculators
                ' above. That shared wiring is what lets its Update and sensor setters drive those
                ' calculators.
                _machineModel = New MachineModel(_boomAngle, _extensionsAndPressures, _turret, _hookPoint, _systemState, _heights, _slewAngle, _counterWeight, _verticalExcavator, _backwardsStability, _machineLoadCoGCalculator, _maxCapacity, _liftRam, _plannerDataAccess)
            End If
        End Sub
    End Class
End Namespace
