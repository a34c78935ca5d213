Imports TeldeVio.Protection.Arm
Imports TeldeVio.Protection.Height
Imports TeldeVio.Utilities
Namespace TeldeVio.Protection.CoGs
''' <summary>
''' Split into inject, read and execute views of one calculator.
''' </summary>
Public Interface IMachineLoadCoGCalculator

    ''' <summary>
    ''' Each CoG is paired with a matching r value that is set beside it.
    ''' </summary>
    Interface IInject
        WriteOnly Property CraneCog() As CoG
        WriteOnly Property CraneCoGr() As Double
        WriteOnly Property LoadCog() As CoG
        WriteOnly Property LoadCoGr() As Double
        WriteOnly Property CraneLoadCoG() As CoG
        WriteOnly Property CraneLoadCoGr() As Double
    End Interface

    Interface IRead
        ReadOnly Property ArmCog() As CoG
        ReadOnly Property ArmTurretCwtCoG() As CoG
        ReadOnly Property CraneCog() As CoG
        ReadOnly Property CraneCoGr() As Double
        ReadOnly Property LoadCog() As CoG
        ReadOnly Property LoadCoGr() As Double
    End Interface

    Interface IExecute
        ''' <summary>
        ''' Takes the arm through its ITest view, together with heights and the load mass.
        ''' </summary>
        Sub Calculate(ByVal verticalArm As IVertical.ITest, ByVal heights As IHeights, ByVal loadMass As Double)
    End Interface

End Interface
End Namespace
