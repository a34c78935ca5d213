' Builds one MachineModel with all its collaborators wired to shared surrogate sensors and the
' supplied data access objects. MakeObjects builds only while no model exists, so every
' GetMachineModel call returns the same instance and the same surrogates. Construction follows the
' dependencies: sensors and state first, then heights and arm, lift ram, stability, CoG and
' capacity, and finally the model that receives them all. _plannerDataAccess is passed wherever a
' data access object is needed, so it serves the planner, counterweight and lift ram roles alike.
Imports TeldeVio.Sensors.Slew
Imports TeldeVio.Protection.Height
Imports TeldeVio.Protection.BackStability
Imports TeldeVio.Protection.CoGs
Imports TeldeVio.Protection.LiftPlan
Imports TeldeVio.Protection.MaxCapacity
Imports TeldeVio.Protection.LiftRam

Namespace TeldeVio.Protection.MachineModel
Partial Public Class MachineModelFactory
    Private ReadOnly _plannerDataAccess As IPlannerDataAccess
    Private ReadOnly _backStabilityDataAccess As IBackStabilityDataAccess
    Private ReadOnly _tippingDataAccess As DataFiles.Tipping.ITippingDataAccess
    ''' <summary>
    ''' Nothing until the first GetMachineModel call; once set, it stops MakeObjects from rebuilding
    ''' anything.
    ''' </summary>
    Private _machineModel As MachineModel
    Private _boomAngle As SurrogateBoomAngle
    Private _extensionsAndPressures As SurrogateExtensionsAndPressures
    Private _slewAngle As SurrogateSlewAngle
    Private _turret As SurrogateTurret
    Private _hookPoint As SurrogateHook
    Private _counterWeight As SurrogateCounterWeight
    Private _systemState As SurrogateSystemState
    Private _backwardsStability As SurrogateBackwardsStability
    Private _heights As Heights
    Private _verticalExcavator As Arm.VerticalExcavator
    Private _tippingInterpolator As TippingInterpolator
    Private _machineLoadCoGCalculator As MachineLoadCoGCalculator
    Private _maxCapacity As MaxCapacity.MaxCapacity
    Private _backStabilities As BackStabilities
    Private _liftRam As ILiftRam
    Private _systemErrors As SystemErrors.ISystemErrors.IRead

    Public Sub New(ByVal plannerDataAccess As IPlannerDataAccess, ByVal backStabilityDataAccess As IBackStabilityDataAccess, ByVal tippingDataAccess As DataFiles.Tipping.ITippingDataAccess)
        _plannerDataAccess = plannerDataAccess
        _backStabilityDataAccess = backStabilityDataAccess
        _tippingDataAccess = tippingDataAccess
    End Sub

    Public Function GetMachineModel() As MachineModel
        MakeObjects()
        Return _machineModel
    End Function

    Private Sub MakeObjects()
        If _machineModel Is Nothing Then
            _boomAngle = New SurrogateBoomAngle
            _slewAngle = New SurrogateSlewAngle
            _extensionsAndPressures = New SurrogateExtensionsAndPressures
            ' The turret reads this slew instance, so slew values written through MachineModel
            ' reach turret calculations.
            _turret = New SurrogateTurret(_slewAngle)
            _hookPoint = New SurrogateHook
            _systemErrors = New SurrogateSystemErrors()
            _counterWeight = New SurrogateCounterWeight(_plannerDataAccess)
            _systemState = New SurrogateSystemState
            _heights = New Height.Heights(_systemState, _plannerDataAccess)
            ' The same boom angle surrogate fills both angle parameters, since it implements both
            ' the current and the preemptive interfaces.
            _verticalExcavator = New Arm.VerticalExcavator(_plannerDataAccess, _boomAngle, _boomAngle, _extensionsAndPressures, _turret, _hookPoint, _heights)
            _liftRam = New LiftRam.LiftRam(_verticalExcavator, _turret, _boomAngle, _systemErrors, _extensionsAndPressures, _plannerDataAccess)
            ' Links the lift ram into the system state after both exist, since neither constructor
            ' takes the other.
            _systemState.LiftRam = _liftRam
            _backStabilities = New BackStabilities(_backStabilityDataAccess, _verticalExcavator, _boomAngle, _liftRam, _slewAngle, _turret)

            _backwardsStability = New SurrogateBackwardsStability(_systemState, _boomAngle, _backStabilities, _counterWeight, _plannerDataAccess)

            _tippingInterpolator = New TippingInterpolator(_tippingDataAccess)
            _machineLoadCoGCalculator = New MachineLoadCoGCalculator(_plannerDataAccess, _slewAngle, _turret, _counterWeight) 'Calculates the Machine load CoGs. Depends on Jib/No Jib and Standard dipper or not
            _maxCapacity = New MaxCapacity.MaxCapacity(_tippingInterpolator, _machineLoadCoGCalculator, _turret, _slewAngle, _extensionsAndPressures, _plannerDataAccess, _hookPoint, _systemState)

            ' Receives the same instances built above, so its writes are what the arm, lift ram,
            ' capacity and stability objects read.
            _machineModel = New MachineModel(_boomAngle, _extensionsAndPressures, _turret, _hookPoint, _systemState, _heights, _slewAngle, _counterWeight, _verticalExcavator,
                                             _backwardsStability, _machineLoadCoGCalculator, _maxCapacity, _liftRam, _plannerDataAccess)

        End If
    End Sub

End Class
End Namespace
