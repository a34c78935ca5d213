' Declares tipping capacity interpolation for four support setups: stabilisers, one wheel on road,
' one wheel on rail and two wheels on rail. Each call takes the counterweight, a list of values, a
' radius-method flag and the calculated centres of gravity. It returns a capacity together with a
' hydraulic-limit flag.
Imports IRead = TeldeVio.Protection.CoGs.IMachineLoadCoGCalculator.IRead

Namespace TeldeVio.Protection.MaxCapacity
Public Interface ITippingInterpolator

    Function InterpolateStabilisers(ByVal cwt As SharedSystemTypes.ECwt, ByVal values As System.Collections.Generic.IList(Of Double), _
        ByVal isRadiusInterpolationMethod As Boolean, ByVal calculatedCoGs As IRead) As ITippingInterpolator.InterpolatePairResult

    ''' <summary>
    ''' Only the one-wheel variants also take an axle lock state.
    ''' </summary>
    Function InterpolateOneWheelRoad(ByVal cwt As SharedSystemTypes.ECwt, ByVal axleLockState As SharedSystemTypes.EnumAxleLockState, _
                                     ByVal values As System.Collections.Generic.IList(Of Double), _
        ByVal isRadiusInterpolationMethod As Boolean, ByVal calculatedCoGs As IRead) As ITippingInterpolator.InterpolatePairResult

    Function InterpolateOneWheelRail(ByVal cwt As SharedSystemTypes.ECwt, ByVal axleLockState As SharedSystemTypes.EnumAxleLockState, _
                                     ByVal values As System.Collections.Generic.IList(Of Double), _
        ByVal isRadiusInterpolationMethod As Boolean, ByVal calculatedCoGs As IRead) As ITippingInterpolator.InterpolatePairResult

    Function InterpolateTwoWheelRail(ByVal cwt As SharedSystemTypes.ECwt, ByVal values As System.Collections.Generic.IList(Of Double), _
        ByVal isRadiusInterpolationMethod As Boolean, ByVal calculatedCoGs As IRead) As ITippingInterpolator.InterpolatePairResult

    ''' <summary>
    ''' The capacity is kept together with a flag telling whether it is hydraulically limited, so
    ''' callers get both from one call.
    ''' </summary>
    Structure InterpolatePairResult
        Dim Capacity As Double
        Dim IsHydraulicallyLimited As Boolean
    End Structure

    ''' <summary>
    ''' Carries only a message, which is passed to the base Exception.
    ''' </summary>
    Class BadData : Inherits Exception
        Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

End Interface
End Namespace
