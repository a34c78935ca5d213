' Splits a combined crane-and-load CoG calculation into three views: IInject writes the load and
' crane CoG with their CoGr values, IExecute runs Calculate from the vertical arm test view,
' heights and load mass, and IRead exposes the combined CraneLoadCoG and CraneLoadCoGr.
Imports Interfaces.Protection.Arm
Imports Support
Imports MachineModel.Protection.Height

Namespace MachineModel.Protection.CoGs
    Public Interface IMachineLoadCoGCalculator

        Interface IInject

            WriteOnly Property LoadCog As CoG
            WriteOnly Property LoadCoGr As Double
            WriteOnly Property CraneCog As CoG
            WriteOnly Property CraneCoGr As Double
        End Interface

        Interface IRead

            ReadOnly Property CraneLoadCoG As CoG
            ReadOnly Property CraneLoadCoGr As Double
        End Interface

        Interface IExecute

            Sub Calculate(
                verticalArm As IVertical.ITest,
                heights As IHeights,
                loadMass As Double)

        End Interface

    End Interface
End Namespace
