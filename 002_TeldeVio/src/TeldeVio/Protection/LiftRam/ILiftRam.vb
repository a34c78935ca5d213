Namespace TeldeVio.Protection.LiftRam
''' <summary>
''' Holds the definition of the lift ram interface.
''' </summary>
Public Interface ILiftRam
    ReadOnly Property LoadMass() As Double
    ReadOnly Property HydLoadMax() As Double

    ''' <summary>
    ''' Read-only ram results: area, pressure, lever arms, and the arm and load moments.
    ''' </summary>
    Interface IRead

        ReadOnly Property RamAreaFull() As Double
        ReadOnly Property LoadLimit() As Double
        ReadOnly Property PressBar() As Double
        ReadOnly Property HydLoadMax() As Double
        ReadOnly Property LengthSideRam() As Double
        ReadOnly Property MomentOfArmload() As Double
        ReadOnly Property ScissorRamMultiplier() As Double
        ReadOnly Property PerpLengthSideRamToStubPin() As Double
        ReadOnly Property LengthCentreStubRam() As Double
        ReadOnly Property PerpLengthCentreRamToStubPin() As Double
        ReadOnly Property ArmMoment() As Double
        ReadOnly Property LoadMoment() As Double

    End Interface

    ''' <summary>
    ''' LoadMass is the only value that can be injected.
    ''' </summary>
    Interface IInject
        '<summary>
        'Loadmass = Hydraulic Slings Weigh + Hook weight + payload + sling weight
        'NB the current payload is stored in the UDT currentHydLoad 
        '</summary>
        WriteOnly Property LoadMass() As Double
    End Interface

    ''' <summary>
    ''' Single entry point for the lift ram calculation.
    ''' </summary>
    Interface IExecute
        Sub Execute()
    End Interface

End Interface
End Namespace
