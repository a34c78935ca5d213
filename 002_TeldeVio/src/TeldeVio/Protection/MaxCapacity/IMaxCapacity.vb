' Maximum lifting capacity calculation. Calculate takes the interpolation choice, axle lock state,
' hook-to-slew-centre distance and swivel boom switch, and returns a CapacityResult holding a
' Double capacity and three integers. CalculateCurrent takes the same inputs but returns nothing,
' and MaxCapacityResult holds a settable result.
Imports TeldeVio.InputOutput

Namespace TeldeVio.Protection.MaxCapacity
Public Interface IMaxCapacity

    Structure CapacityResult
        Public Capacity As Double
        Public PressureLimited As Integer
        Public SelectedDuty As Integer
        Public MargApplied As Integer
    End Structure

    Property MaxCapacityResult() As CapacityResult

    Sub CalculateCurrent(ByVal isRadiusInterpolationMethod As Boolean, ByVal axleLockState As SharedSystemTypes.EnumAxleLockState, ByVal hookToSlewCentre As Double, ByVal swivelBoomSwitchOn As Boolean)
    ReadOnly Property TipType() As Integer
    ReadOnly Property SelectedMaxCapacity() As Double
    Sub SetLowRatedCapacity()
    Function Calculate(ByVal isRadiusInterpolationMethod As Boolean, ByVal axleLockState As SharedSystemTypes.EnumAxleLockState, ByVal hookToSlewCentre As Double, ByVal swivelBoomSwitchOn As Boolean) As CapacityResult
End Interface
End Namespace
