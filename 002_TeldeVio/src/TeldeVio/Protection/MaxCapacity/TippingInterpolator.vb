' Looks up tipping capacity from calibration tables indexed by three angles, of which the last
' wraps. Each public method only picks the table for its duty, cwt value and axle state. All of
' them share one lazily built interpolator and pair, whose flags are reset before each lookup and
' read after it. A lookup that throws becomes capacity 0 marked hydraulically limited instead of
' an error.
Imports TeldeVio.Utilities
Imports TeldeVio.SharedSystemTypes
Imports TeldeVio.DataFiles.Tipping
Imports TeldeVio.Protection.CoGs

Namespace TeldeVio.Protection.MaxCapacity
Public Class TippingInterpolator
    Implements ITippingInterpolator

    Private _interpolator As GenericInterpolator(Of TippingTableRecord) = Nothing
    Private _interpolatorPair As InterpolatorPair = Nothing
    Private ReadOnly _tippingDataAccess As ITippingDataAccess
    ''' <summary>
    ''' Only the third index wraps, which matches the slew angle that MaxCapacity puts third.
    ''' </summary>
    Private ReadOnly _isWrap As Boolean()
    Private Const NoDimensions As Integer = 3

    Public Sub New(ByVal tippingDataAccess As ITippingDataAccess)
        _tippingDataAccess = tippingDataAccess
        _isWrap = New Boolean(NoDimensions - 1) {False, False, True}
    End Sub

    Public Function InterpolateOneWheelRail(ByVal cwt As ECwt, ByVal axleLockState As EnumAxleLockState, ByVal values As IList(Of Double), ByVal isRadiusInterpolationMethod As Boolean, ByVal calculatedCoGs As IMachineLoadCoGCalculator.IRead) As ITippingInterpolator.InterpolatePairResult Implements ITippingInterpolator.InterpolateOneWheelRail

        Dim dataAccess As IGenericInterpolatorDataAccess = _tippingDataAccess.GetOneWheelRailDataAccess(cwt, axleLockState)
        Return Interpolate(dataAccess, values, isRadiusInterpolationMethod, calculatedCoGs)
    End Function

    Public Function InterpolateTwoWheelRail(ByVal cwt As ECwt, ByVal values As IList(Of Double), ByVal isRadiusInterpolationMethod As Boolean, ByVal calculatedCoGs As IMachineLoadCoGCalculator.IRead) As ITippingInterpolator.InterpolatePairResult Implements ITippingInterpolator.InterpolateTwoWheelRail

        Dim dataAccess As IGenericInterpolatorDataAccess = _tippingDataAccess.GetTwoWheelRailDataAccess(cwt)
        Return Interpolate(dataAccess, values, isRadiusInterpolationMethod, calculatedCoGs)
    End Function

    Public Function InterpolateOneWheelRoad(ByVal cwt As ECwt, ByVal axleLockState As EnumAxleLockState, ByVal values As IList(Of Double),
                                            ByVal isRadiusInterpolationMethod As Boolean, ByVal calculatedCoGs As IMachineLoadCoGCalculator.IRead) As ITippingInterpolator.InterpolatePairResult Implements ITippingInterpolator.InterpolateOneWheelRoad

        ' This check sits outside the try block, so the exception reaches the caller instead of
        ' becoming a zero capacity.
        If axleLockState <> EnumAxleLockState.AllLocked AndAlso
           axleLockState <> EnumAxleLockState.AllUnlocked Then
            Throw New ITippingInterpolator.BadData("Road only supports All Locked or All Unlocked axle states")
        End If
        Dim dataAccess As IGenericInterpolatorDataAccess = _tippingDataAccess.GetOneWheelRoadDataAccess(cwt, axleLockState)
        Return Interpolate(dataAccess, values, isRadiusInterpolationMethod, calculatedCoGs)

    End Function

    Public Function InterpolateStabilisers(ByVal cwt As ECwt, ByVal values As IList(Of Double), ByVal isRadiusInterpolationMethod As Boolean, ByVal calculatedCoGs As IMachineLoadCoGCalculator.IRead) As ITippingInterpolator.InterpolatePairResult Implements ITippingInterpolator.InterpolateStabilisers

        Dim dataAccess As IGenericInterpolatorDataAccess = _tippingDataAccess.GetStabilisersDataAccess(cwt)
        Return Interpolate(dataAccess, values, isRadiusInterpolationMethod, calculatedCoGs)
    End Function

    Private Function Interpolate(ByVal dataccess As IGenericInterpolatorDataAccess, ByVal values As IList(Of Double), ByVal isRadiusInterpolationMethod As Boolean, ByVal calculatedCoGs As IMachineLoadCoGCalculator.IRead) As ITippingInterpolator.InterpolatePairResult
        ' The interpolator is built on the first lookup with that call's CoG reader; the
        ' calculatedCoGs passed on later calls are not used.
        If _interpolator Is Nothing Then
            _interpolatorPair = New InterpolatorPair(calculatedCoGs)
            _interpolator = New GenericInterpolator(Of TippingTableRecord)(NoDimensions, _interpolatorPair)
        End If

        ' The pair's flags and the data access are set on every call, so the limit flag read below
        ' belongs to this lookup alone.
        _interpolatorPair.IsRadiusMethod = isRadiusInterpolationMethod
        _interpolatorPair.IsHydraulicallyLimited = False
        _interpolator.DataAccess = dataccess

        Dim result As ITippingInterpolator.InterpolatePairResult
        Try
            result.Capacity = _interpolator.Interpolate(values, _isWrap)
            result.IsHydraulicallyLimited = _interpolatorPair.IsHydraulicallyLimited
        Catch e As Exception
            result.Capacity = 0
            result.IsHydraulicallyLimited = True
        End Try
        Return result
    End Function

End Class
End namespace
