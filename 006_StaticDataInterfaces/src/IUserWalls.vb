' Holds the state and two end points of each wall, every one indexed by EVirtualWalls and
' read-write.
Imports Support.SharedSystemTypes
Imports Support.Protection
Public Interface IUserWalls

    ''' <summary>
    ''' This is the Default property, so walls(w) reads or sets the EWallState; the points must be
    ''' reached by name.
    ''' </summary>
    Default Property Status(ByVal wall As SystemTypes.EVirtualWalls) As EWallState

    Property PointAz(ByVal wall As SystemTypes.EVirtualWalls) As Double

    Property PointAx(ByVal wall As SystemTypes.EVirtualWalls) As Double

    Property PointBz(ByVal wall As SystemTypes.EVirtualWalls) As Double

    Property PointBx(ByVal wall As SystemTypes.EVirtualWalls) As Double

End Interface
