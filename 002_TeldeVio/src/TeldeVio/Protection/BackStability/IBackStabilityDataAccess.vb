Namespace TeldeVio.Protection.BackStability
''' <summary>
''' The backwards stability limits for each counterweight and axle lock state.
''' </summary>
Public Interface IBackStabilityDataAccess

    ReadOnly Property BackStabilities(ByVal cwtState As SharedSystemTypes.ECwtState, ByVal axleLockState As SharedSystemTypes.EnumAxleLockState) As AngleBackStabilityStruct

    ''' <summary>
    ''' Cant and stub margins and slew limits in degrees, load limits in kg.
    ''' </summary>
    Structure AngleBackStabilityStruct
        Property UpCant2 As Integer
        Property UpCant1 As Integer
        Property DownCant1 As Integer
        Property DownCant2 As Integer
        Property StubMargin1 As Integer
        Property StubMargin2 As Integer
        Property ForeMLimit As Integer
        Property SlewMinus As Integer
        Property SlewPlus As Integer
        Property ExclusionZone As Double
        Property LoadLimit1 As Integer
        Property LoadLimit2 As Integer
        Property Limit1 As Double
        Property Limit2 As Double
        Property Limit3 As Double
        Property Limit4 As Double
        Property Limit5 As Double
        Property Limit6 As Double
    End Structure

End Interface
End Namespace
