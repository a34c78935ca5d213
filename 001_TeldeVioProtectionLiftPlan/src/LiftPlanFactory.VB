Imports TeldeVio.DataFiles.Tipping
Imports TeldeVio.Protection.Arm
Imports TeldeVio.Protection.BackStability
Imports TeldeVio.Protection.CounterWeight
Imports TeldeVio.Protection.MachineModel
Imports TeldeVio.Protection.MaxCapacity

Public Class LiftPlanFactory

#Region "Constructors/DI"

    Private ReadOnly _plannerDataAccess As IPlannerDataAccess
    Private ReadOnly _backStabilityDataAccess As IBackStabilityDataAccess
    Private ReadOnly _tippingDataAccess As ITippingDataAccess

    Public Sub New(ByVal plannerDataAccess As IPlannerDataAccess,
                   ByVal backStabilityDataAccess As IBackStabilityDataAccess,
                   ByVal tippingDataAccess As ITippingDataAccess)
        _plannerDataAccess = plannerDataAccess
        _backStabilityDataAccess = backStabilityDataAccess
        _tippingDataAccess = tippingDataAccess
    End Sub

    Public Function GetLiftPlan() As ILiftPlan

        MakeObjects()
        Return (_liftPlan)

    End Function

    Public Function GetMachineModel() As MachineModel.MachineModel

        MakeObjects()
        Return (_machineModel)

    End Function

    Public Function GetInputValidation() As InputValidation

        MakeObjects()
        Return (_inputValidation)

    End Function

    Public Function GetHelperFunctions() As HelperFunctions

        MakeObjects()
        Return (_helper)

    End Function

    Public Function GetReportingStrings() As ReportingStrings

        MakeObjects()
        Return (_reportingStrings)

    End Function

#End Region

    Private _liftPlan As LiftPlan
    Private _machineModel As MachineModel.MachineModel
    Private _boomAngleSolutions As BoomAngleSolutions
    Private _inputValidation As InputValidation
    Private _helper As HelperFunctions
    Private _reportingStrings As ReportingStrings

    Private _machineModelFactory As MachineModelFactory
    Private Sub MakeObjects()

        If Not _liftPlan Is Nothing Then
            Return
        End If

        _machineModelFactory = New MachineModelFactory(_plannerDataAccess,
                                                       _backStabilityDataAccess,
                                                       _tippingDataAccess)
        _machineModel = _machineModelFactory.GetMachineModel()

        _boomAngleSolutions = New BoomAngleSolutions(_plannerDataAccess)

        _reportingStrings = New ReportingStrings(_plannerDataAccess, _machineModel)

        _helper = New HelperFunctions(_machineModel, _boomAngleSolutions, _plannerDataAccess)

        _inputValidation = New InputValidation(_machineModel, _helper, _reportingStrings)

        _liftPlan = New LiftPlan(_machineModel,
                                 _inputValidation,
                                 _helper,
                                 _backStabilityDataAccess,
                                 _reportingStrings)
    End Sub

End Class
