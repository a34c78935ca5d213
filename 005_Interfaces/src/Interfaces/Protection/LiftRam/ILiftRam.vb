' Describes the lift ram load. The outer interface exposes LoadMass and HydLoadMax directly, and
' IExecute runs the calculation. IRead exposes those two along with intermediate values such as
' ram area, pressure, lever lengths, the scissor multiplier and the arm and load moments.
Namespace Interfaces.Protection.LiftRam

    Public Interface ILiftRam
        ReadOnly Property LoadMass As Double
        ReadOnly Property HydLoadMax As Double

        Interface IExecute
            Sub Execute()
        End Interface

        Interface IRead
            ReadOnly Property LoadMass As Double
            ReadOnly Property RamAreaFull As Double
            ReadOnly Property LoadLimit As Double
            ReadOnly Property PressBar As Double
            ReadOnly Property HydLoadMax As Double
            ReadOnly Property LengthSideRam As Double
            ReadOnly Property MomentOfArmload As Double
            ReadOnly Property ScissorRamMultiplier As Double
            ReadOnly Property PerpLengthSideRamToStubPin As Double
            ReadOnly Property LengthCentreStubRam As Double
            ReadOnly Property PerpLengthCentreRamToStubPin As Double
            ReadOnly Property ArmMoment As Double
            ReadOnly Property LoadMoment As Double
        End Interface

        ''' <summary>
        ''' Only LoadMass can be injected; HydLoadMax and the other IRead values have no setter in
        ''' any role here.
        ''' </summary>
        Interface IInject
            WriteOnly Property LoadMass As Double
        End Interface

    End Interface

End Namespace
