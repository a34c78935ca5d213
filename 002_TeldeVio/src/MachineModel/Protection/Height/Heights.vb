' Picks the base CoG height and the stub pin height from static height data according to the
' travel mode in the system state. Both methods test road first, then low rail, and treat any
' other state as rail, so road wins if both flags are set.
Namespace MachineModel.Protection.Height
    Public Class Heights
        Implements IHeights

        Private ReadOnly _systemState As Interfaces.Protection.SystemState.ISystemState.IRead
        Private ReadOnly _heightDataAccessData As StaticDataInterfaces.IHeightDataAccess

        Public Sub New(systemstate As Interfaces.Protection.SystemState.ISystemState.IRead,
                       heightDataAccessData As StaticDataInterfaces.IHeightDataAccess)
            _systemState = systemstate
            _heightDataAccessData = heightDataAccessData
        End Sub

        Public Function GetBaseCoGy() As Double Implements IHeights.GetBaseCoGy
            Dim baseCogY As Double

            If _systemState.IsRoad Then
                baseCogY = _heightDataAccessData.RoadBaseCoGy
            ElseIf _systemState.IsLowRail Then
                ' Low rail reuses the road base CoG, shifted by the difference between the
                ' low-rail and road stub pin heights: a road base of 1.0, a low-rail pin of 1.8
                ' and a road pin of 1.5 give 1.3.
                baseCogY = _heightDataAccessData.RoadBaseCoGy + _heightDataAccessData.LowRailStubPinToOrigin -
                           _heightDataAccessData.RoadStubPinYToOrigin
            Else
                baseCogY = _heightDataAccessData.RailBaseCoGy
            End If
            Return baseCogY
        End Function

        Public Function GetStubPinHeight() As Double Implements IHeights.GetStubPinHeight
            Dim stubPinHeight As Double

            If _systemState.IsRoad Then
                ' In road mode, having one stabiliser leg down switches to the stabiliser stub pin
                ' height.
                If _systemState.OneStabiliserLegDown Then
                    stubPinHeight = _heightDataAccessData.StabiliserRoadStubPinYToOrigin
                Else
                    stubPinHeight = _heightDataAccessData.RoadStubPinYToOrigin
                End If
            ElseIf _systemState.IsLowRail Then
                stubPinHeight = _heightDataAccessData.LowRailStubPinToOrigin
            Else
                stubPinHeight = _heightDataAccessData.RailStubPinYToOrigin
            End If
            Return stubPinHeight
        End Function
    End Class
End Namespace
