' Derates a tipping capacity close to the slew centre. Inside an end-point radius, the capacity is
' cut by a set percentage for each metre short of that radius; at or beyond it, the capacity
' passes through unchanged. Road and rail have separate parameters, and each has a second set for
' axle states other than all locked when its dual reducer flag is on.
Imports TeldeVio.SharedSystemTypes

Namespace TeldeVio.Protection.MaxCapacity
    Public Class Reducer

        Private ReadOnly _dutiesAndCaps As IDutiesAndCaps

        Public Sub New(dutiesAndCaps As IDutiesAndCaps)
            _dutiesAndCaps = dutiesAndCaps
        End Sub

        Public Function ReduceByPercentPerMetre(ByVal capacityToReduce As Double, _
                       ByVal hookToSlewCentre As Double, ByVal roadDuty As Boolean, ByVal axleLockState As EnumAxleLockState) As Double

            ' The hook distance is divided by 1000 so that it compares against end points given in
            ' metres.
            Dim radiusM As Double = hookToSlewCentre / 1000

            If (roadDuty) Then
                capacityToReduce = RoadReducer(radiusM, capacityToReduce, axleLockState)
            Else
                capacityToReduce = RailReducer(radiusM, capacityToReduce, axleLockState)
            End If

            Return capacityToReduce

        End Function

        Private Function RoadReducer(ByVal radiusM As Double, ByVal capacityToReduce As Double, ByVal axleLockState As EnumAxleLockState) As Double

            If (_dutiesAndCaps.DualRoadUnlockLockReducerEnabled = 0) Or _
                (axleLockState = EnumAxleLockState.AllLocked) Then
                If (radiusM < _dutiesAndCaps.RoadReducerEndPoint) Then
                    ' Example: end point 3 m, percentage 10 and radius 1.5 m give 100 - 1.5 × 10 =
                    ' 85, so 2000 becomes 1700. Nothing bounds the factor, so a shortfall times
                    ' percentage above 100 gives a negative capacity.
                    Dim derating As Double = 100 - ((_dutiesAndCaps.RoadReducerEndPoint - radiusM) * _dutiesAndCaps.RoadReducerPercentage)
                    capacityToReduce = (capacityToReduce * derating) / 100
                End If
            Else
                If (radiusM < _dutiesAndCaps.UnlockedRoadReducerEndPoint) Then
                    Dim derating As Double = 100 - ((_dutiesAndCaps.UnlockedRoadReducerEndPoint - radiusM) * _dutiesAndCaps.UnlockedRoadReducerPercentage)
                    capacityToReduce = (capacityToReduce * derating) / 100
                End If
            End If

            Return capacityToReduce

        End Function

        Private Function RailReducer(ByVal radiusM As Double, ByVal capacityToReduce As Double, ByVal axleLockState As EnumAxleLockState) As Double

            ' This is the road formula again, using the rail end point and percentages.
            If (_dutiesAndCaps.DualRailUnlockLockReducerEnabled = 0) Or _
                (axleLockState = EnumAxleLockState.AllLocked) Then
                If (radiusM < _dutiesAndCaps.RailReducerEndPoint) Then
                    Dim derating As Double = 100 - ((_dutiesAndCaps.RailReducerEndPoint - radiusM) * _dutiesAndCaps.RailReducerPercentage)
                    capacityToReduce = (capacityToReduce * derating) / 100
                End If
            Else
                If (radiusM < _dutiesAndCaps.UnlockedRailReducerEndPoint) Then
                    Dim derating As Double = 100 - ((_dutiesAndCaps.UnlockedRailReducerEndPoint - radiusM) * _dutiesAndCaps.UnlockedRailReducerPercentage)
                    capacityToReduce = (capacityToReduce * derating) / 100
                End If
            End If

            Return capacityToReduce

        End Function
    End Class
End Namespace
