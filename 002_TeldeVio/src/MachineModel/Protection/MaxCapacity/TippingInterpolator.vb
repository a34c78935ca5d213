Imports Interfaces.Utilities
Imports StaticDataInterfaces
Imports Support
Imports Support.Math
Imports Support.SharedSystemTypes
Imports Support.Sensors.Angle
Imports TipDataStore
Imports MachineModel.Protection.CoGs
Imports MachineModel.Utilities

Namespace MachineModel.Protection.MaxCapacity
    ''' <summary>
    ''' One GenericInterpolator and one InterpolatorPair serve every duty, and both keep state per
    ''' call. Calls must therefore not overlap.
    ''' </summary>
    Public Class TippingInterpolator
        Implements ITippingInterpolator

#Region " Private Members "

        ''' <summary>
        ''' Created once in the constructor and given _interpolatorPair at that point, so the same
        ''' pair and interpolator serve every duty for the life of this object.
        ''' </summary>
        Private ReadOnly _interpolator As GenericInterpolator(Of TippingTableRecord) = Nothing
        ''' <summary>
        ''' Carries IsRadiusMethod and IsHydraulicallyLimited across a lookup: Interpolate sets both
        ''' before each call and reads IsHydraulicallyLimited back after it.
        ''' </summary>
        Private ReadOnly _interpolatorPair As InterpolatorPair = Nothing
        ''' <summary>
        ''' Supplies the table for each duty; each public method picks one table by duty,
        ''' counterweight and, for one-wheel duties, axle lock state.
        ''' </summary>
        Private ReadOnly _tippingDataAccess As ITippingDataAccess
        ''' <summary>
        ''' This constructor-time instance is the one handed to InterpolatorPair; the calculatedCoGs
        ''' arguments of the public methods are separate values.
        ''' </summary>
        Private ReadOnly _calculatedCoGs As IMachineLoadCoGCalculator.IRead
        ''' <summary>
        ''' Three dimensions; _isWrap needs one entry per dimension, and only the last wraps.
        ''' </summary>
        Private Const NoDimensions As Integer = 3
        ''' <summary>
        ''' The same array goes to every lookup, so in each values array only the third value is
        ''' treated as wrapping, and each values array needs NoDimensions entries.
        ''' </summary>
        Private ReadOnly _isWrap() As Boolean = {False, False, True}

#End Region

#Region " Public Methods "

        ''' <summary>
        ''' The pair must exist before the GenericInterpolator because it is passed to the
        ''' interpolator's constructor; swapping the two steps below would pass Nothing.
        ''' </summary>
        Sub New(tippingDataAccess As ITippingDataAccess, calculatedCoGs As IMachineLoadCoGCalculator.IRead)

            Me._tippingDataAccess = tippingDataAccess
            Me._calculatedCoGs = calculatedCoGs

            _interpolatorPair = New InterpolatorPair(Me._calculatedCoGs)
            _interpolator = New GenericInterpolator(Of TippingTableRecord)(NoDimensions, _interpolatorPair)

        End Sub

        Public Function InterpolateOneWheelRail(
            ByVal cwt As ECwt,
            ByVal axleLockState As EnumAxleLockState,
            ByVal values() As Double,
            ByVal isRadiusInterpolationMethod As Boolean,
            calculatedCoGs As IMachineLoadCoGCalculator.IRead
        ) As ITippingInterpolator.InterpolatePairResult Implements ITippingInterpolator.InterpolateOneWheelRail

            ' The table depends on counterweight and axle lock state; unlike the road duty, every
            ' lock state is passed through.
            Dim dataAccess As IGenericInterpolatorDataAccess = _tippingDataAccess.GetOneWheelRailDataAccess(cwt, axleLockState)

            Return Interpolate(dataAccess, values, isRadiusInterpolationMethod)

        End Function

        Public Function InterpolateTwoWheelRail(
            ByVal cwt As ECwt,
            ByVal values() As Double,
            ByVal isRadiusInterpolationMethod As Boolean,
            calculatedCoGs As IMachineLoadCoGCalculator.IRead
        ) As ITippingInterpolator.InterpolatePairResult Implements ITippingInterpolator.InterpolateTwoWheelRail

            ' Two-wheel rail tables are chosen by counterweight alone, so no lock state is taken.
            Dim dataAccess As IGenericInterpolatorDataAccess = _tippingDataAccess.GetTwoWheelRailDataAccess(cwt)

            Return Interpolate(dataAccess, values, isRadiusInterpolationMethod)

        End Function

        ''' <summary>
        ''' Road tables are fetched only for the two lock states tested below; a third state never
        ''' reaches Interpolate and so never gets its zero-capacity fallback.
        ''' </summary>
        Public Function InterpolateOneWheelRoad(
            ByVal cwt As ECwt,
            ByVal axleLockState As EnumAxleLockState,
            ByVal values() As Double,
            ByVal isRadiusInterpolationMethod As Boolean,
            calculatedCoGs As IMachineLoadCoGCalculator.IRead
        ) As ITippingInterpolator.InterpolatePairResult Implements ITippingInterpolator.InterpolateOneWheelRoad

            ' Other lock states throw BadData here, outside Interpolate's catch, so the caller
            ' receives the exception.
            If axleLockState = EnumAxleLockState.AllLocked Or axleLockState = EnumAxleLockState.UnLocked Then
                Dim dataAccess As IGenericInterpolatorDataAccess = _tippingDataAccess.GetOneWheelRoadDataAccess(cwt, axleLockState)

                Return Interpolate(dataAccess, values, isRadiusInterpolationMethod)
            Else
                Throw New ITippingInterpolator.BadData("Road only supports All Locked or All Unlocked axle states")
            End If
        End Function


        ''' <summary>
        ''' Stabilisers tables, like two-wheel rail, are chosen by counterweight only.
        ''' </summary>
        Public Function InterpolateStabilisers(
            ByVal cwt As ECwt,
            ByVal values() As Double,
            ByVal isRadiusInterpolationMethod As Boolean,
            calculatedCoGs As IMachineLoadCoGCalculator.IRead
        ) As ITippingInterpolator.InterpolatePairResult Implements ITippingInterpolator.InterpolateStabilisers

            Dim dataAccess As IGenericInterpolatorDataAccess = _tippingDataAccess.GetStabilisersDataAccess(cwt)

            Return Interpolate(dataAccess, values, isRadiusInterpolationMethod)

        End Function

        ''' <summary>
        ''' All four duties share this path: it resets the pair, runs the lookup on the chosen table
        ''' and turns any exception into a zero result. Values is typed IList, so the Double arrays
        ''' from the public methods pass straight in.
        ''' </summary>
        Private Function Interpolate(datAccess As IGenericInterpolatorDataAccess, values As IList(Of Double),
                                     isRadiusInterpolationMethod As Boolean
            ) As ITippingInterpolator.InterpolatePairResult

            ' Both flags are set before every call so that state from an earlier call does not
            ' carry over.
            _interpolatorPair.IsRadiusMethod = isRadiusInterpolationMethod
            _interpolatorPair.IsHydraulicallyLimited = False

            ' A structure declared without New starts with Capacity 0 and the flag False, yet both
            ' fields are still set explicitly on each path.
            Dim result As ITippingInterpolator.InterpolatePairResult

            Try

                ' A capacity of 0 is also returned, without an exception, when no key pair is
                ' found.
                result.Capacity = _interpolator.Interpolate(values, _isWrap, datAccess)
                ' Read only after the lookup, because the pair may set the flag during it; on
                ' success the flag stays False unless that happened.
                result.IsHydraulicallyLimited = _interpolatorPair.IsHydraulicallyLimited

            Catch ex As Exception

                ' Any failure, including a wrong count of values, gives zero capacity flagged as
                ' hydraulically limited.
                result.Capacity = 0
                result.IsHydraulicallyLimited = True

            End Try

            ' The caller receives a copy. For example, a failing lookup gives Capacity 0 with
            ' IsHydraulicallyLimited True, while a lookup that finds no key pair gives 0 with the
            ' flag as the pair left it.
            Return result

        End Function

#End Region
    End Class
End Namespace
