' Tipping-capacity interpolation contract with one function per support setup: stabilisers, one
' wheel on road, one wheel on rail and two wheels on rail. Each takes the counterweight, an array
' of input values, a flag choosing radius interpolation and the read view of the machine-load CoG
' calculator, and returns a capacity paired with a hydraulic-limit flag; only the two one-wheel
' variants also take the axle lock state.
Imports Interfaces.Utilities
Imports Support
Imports Support.Math
Imports Support.SharedSystemTypes
Imports Support.Sensors.Angle
Imports MachineModel.Protection.CoGs

Namespace MachineModel.Protection.MaxCapacity
    Public Interface ITippingInterpolator
        ''' <summary>
        ''' Nested exception with only a message constructor, available to implementers for
        ''' rejecting input data.
        ''' </summary>
        Class BadData
            Inherits Exception

            Sub New(ByVal message As String)
                MyBase.New(message)
            End Sub

        End Class

        Structure InterpolatePairResult
            Dim Capacity As Double
            Dim IsHydraulicallyLimited As Boolean
        End Structure

        Function InterpolateStabilisers(
            ByVal cwt As ECwt,
            ByVal values As Double(),
            ByVal isRadiusInterpolationMethod As Boolean,
            ByVal calculatedCoGs As IMachineLoadCoGCalculator.IRead
        ) As InterpolatePairResult

        Function InterpolateOneWheelRoad(
            ByVal cwt As ECwt,
            ByVal axleLockState As EnumAxleLockState,
            ByVal values As Double(),
            ByVal isRadiusInterpolationMethod As Boolean,
            ByVal calculatedCoGs As IMachineLoadCoGCalculator.IRead
        ) As InterpolatePairResult

        Function InterpolateOneWheelRail(
            ByVal cwt As ECwt,
            ByVal axleLockState As EnumAxleLockState,
            ByVal values As Double(),
            ByVal isRadiusInterpolationMethod As Boolean,
            ByVal calculatedCoGs As IMachineLoadCoGCalculator.IRead
        ) As InterpolatePairResult

        Function InterpolateTwoWheelRail(
            ByVal cwt As ECwt,
            ByVal values As Double(),
            ByVal isRadiusInterpolationMethod As Boolean,
            ByVal calculatedCoGs As IMachineLoadCoGCalculator.IRead
        ) As InterpolatePairResult

    End Interface
End Namespace
