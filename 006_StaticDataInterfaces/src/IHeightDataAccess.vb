Namespace Global.TeldeVio.Protection.Height
''' <summary>
''' Heights of the stub pin and base centre of gravity above the origin on road, rail, low rail
''' and stabilisers, in mm.
''' </summary>
Public Interface IHeightDataAccess
    ReadOnly Property RoadBaseCoGy() As Double
    ReadOnly Property RailBaseCoGy() As Double
    ReadOnly Property RoadStubPinYToOrigin() As Double
    ReadOnly Property RailStubPinYToOrigin() As Double
    ReadOnly Property LowRailStubPinToOrigin() As Double
    ReadOnly Property StabiliserRoadStubPinYToOrigin() As Double
End Interface
End Namespace
