' Read-only description of a machine's lift ram set-up: configuration, cylinder radii, hydraulic
' efficiency and pressure limits, foot and top pin coordinates for side and centre rams, scissor
' linkage geometry, identification and the consolidated dipper boom centre of gravity.
' Implementers supply the values and consumers read them; the rail capability flag is the one
' value that can also be set.
Namespace TeldeVio.Protection.LiftRam
Public Interface ILiftRamDataAccess
    ReadOnly Property LiftRamConfiguration() As SharedSystemTypes.ELiftRamConfiguration
    ReadOnly Property LiftRamInternalRadius() As Double
    ReadOnly Property LiftRamRodRadius() As Double
    ReadOnly Property HydraulicLiftRamEfficency() As Double
    ReadOnly Property HydraulicLiftRamPressureLimit() As Double
    ''' <summary>
    ''' The enabled-style settings here are Integer rather than Boolean, so callers compare numeric
    ''' values instead of testing truth.
    ''' </summary>
    ReadOnly Property HydraulicReturnPressureEnabled() As Integer
    ReadOnly Property DutyPercentInHydraulicLimit() As Integer
    ReadOnly Property HydraulicLiftRamEfficiencyLimit() As Double
    ReadOnly Property SideLiftRamFootPin() As SharedSystemTypes.VerticalCoordinate
    ReadOnly Property SideLiftRamTopPin() As SharedSystemTypes.VerticalCoordinate
    ReadOnly Property CentreLiftRamFootPin() As SharedSystemTypes.VerticalCoordinate
    ReadOnly Property CentreLiftRamTopPin() As SharedSystemTypes.VerticalCoordinate
    ''' <summary>
    ''' Scissor linkage positions come as separate X and Y components, with the two link lengths
    ''' given alongside them.
    ''' </summary>
    ReadOnly Property ScissorLiftRamFromStubPinX() As Double
    ReadOnly Property ScissorLiftRamFromStubPinY() As Double
    ReadOnly Property ScissorLiftTopLinkX() As Double
    ReadOnly Property ScissorLiftTopLinkY() As Double
    ReadOnly Property ScissorLiftBackLinkFromStubX() As Double
    ReadOnly Property ScissorLiftBackLinkFromStubY() As Double
    ReadOnly Property ScissorLiftBackLinkLength() As Double
    ReadOnly Property ScissorLiftTopLinkLength() As Double
    ReadOnly Property Make() As String
    ReadOnly Property Model() As String
    ReadOnly Property SerialNumber() As String
    ''' <summary>
    ''' This is the only member with a setter, so rail capability can be changed through this
    ''' interface.
    ''' </summary>
    Property IsRailCapable() As Boolean
    ReadOnly Property IsPld() As Boolean
    ReadOnly Property ConsolidatedDipperBoomCoGx() As Double
    ReadOnly Property ConsolidatedDipperBoomCoGy() As Double
End Interface
End Namespace
