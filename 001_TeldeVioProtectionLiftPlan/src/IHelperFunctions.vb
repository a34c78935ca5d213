' Contract for the lift-plan geometry helpers, plus a snapshot of sensor values with the turret
' pitch they produce. It covers reach searches, boom-angle solving, request lists for radius, cant
' and grad, and slew arcs limited by a wall or a distance.
Imports TeldeVio.Protection.LiftPlanTypes

Public Interface IHelperFunctions
    Function GetMaxReachableHeightAtMaxRadius(liftConditions As LiftConditions) As Integer
    Function GetMaxReachableRadiusAtMaxHeight(liftConditions As LiftConditions) As Double
    Function IsHeightRadiusReachable(pradiusmm As Integer, pheightmm As Integer, heightRestriction As Integer?) _
        As Boolean
    ''' <summary>
    ''' Writes the snapshot's slew, cant and grad into the model and executes the turret; Pitch is
    ''' not written.
    ''' </summary>
    Sub SetSensors(slewCantGradAtPitch As SlewCantGradAtPitch)

    ''' <summary>
    ''' Keyed by pitch, with one entry when the lowest and highest pitch are equal and two
    ''' otherwise.
    ''' </summary>
    Function FindMinMaxTurretPitches(liftConditions As LiftConditions) _
        As SortedList(Of Double, SlewCantGradAtPitch)

    ''' <summary>
    ''' The implementation reads the first argument as radius and the second as height.
    ''' </summary>
    Function CalculateDipperEndHeight(height As Integer, radius As Integer, heightRestriction As Integer?) As Integer
    Function CalculateBoomAngles(pradiusmm As Integer, pheightmm As Integer, heightRestriction As Integer?) _
        As Double()

    Function GetRadiiRequest(liftConditions As LiftConditions) As List(Of Integer)
    Function GetCantRequests(liftConditions As LiftConditions) As List(Of Double)
    Function GetGradRequests(liftConditions As LiftConditions) As List(Of Double)
    Function GetUnwrappedSlewRequest(requestedArc As SlewArcStruct) As SlewArcStruct
    Function MaxArmRadiusOverHeight(liftConditions As LiftConditions) As Integer?
    Function ComputeRightSlewMinForWall(liftconditions As LiftConditions, txtRightWallDistanceText As Double) As SlewArcStruct
    Function ComputeLeftSlewMinForWall(liftconditions As LiftConditions, txtLeftWallDistanceText As Double) As SlewArcStruct
    Function ComputeLeftSlewMinForDistance(liftconditions As LiftConditions, txtLeftWallDistanceText As Double) As SlewArcStruct
    Function ComputeRightSlewMinForDistance(liftconditions As LiftConditions, txtRightWallDistanceText As Double) As SlewArcStruct

    ''' <summary>
    ''' A turret pitch together with the slew, cant and grad that produced it.
    ''' </summary>
    Structure SlewCantGradAtPitch
        Public ReadOnly Pitch As Double
        Public ReadOnly Slew As Double
        Public ReadOnly Cant As Double
        Public ReadOnly Grad As Double

        ''' <summary>
        ''' Arguments are typed Object and converted to Double when assigned, so an argument that
        ''' cannot convert fails at run time.
        ''' </summary>
        Public Sub New(p As Object, s As Object, c As Object, g As Object)
            Pitch = p
            Slew = s
            Cant = c
            Grad = g
        End Sub
    End Structure
End Interface
