' FindLifts turns LiftConditions into a LiftResult, GetMaxHeightRadius answers height and radius
' limits, and Progress carries an integer percentage.
Imports Support

Namespace TeldeVio.Protection.LiftPlan
    Public Interface ILiftPlan

        Event Progress(percentage As Integer)

        Function FindLifts(liftConditions As LiftConditions) As LiftResult 'lifts conditions to lift result
        Function GetMaxHeightRadius(liftConditions As LiftConditions) As MaxHeightRadius

    End Interface
End Namespace
