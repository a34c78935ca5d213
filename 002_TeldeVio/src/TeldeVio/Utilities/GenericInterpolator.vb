' Linear interpolation over a table with any number of dimensions, reached through
' IGenericInterpolatorDataAccess. For each dimension the data access supplies the two keys that
' bracket the input value. The walk goes depth-first on the below key and then the above key. At
' the last dimension it fetches a below and an above record and lets the IInterpolatorPair combine
' them. On the way back up, each pair of child results is folded with InterpolateBetween, keyed by
' coordinates taken from the records themselves, until dimension 0 yields one value. All walk
' state sits in InterpolationControls and is rebuilt on every call.
Namespace TeldeVio.Utilities

    Public Class GenericInterpolator(Of TRecord As {New, IInterpolationRecord})


        ''' <summary>
        ''' Walk state for one Interpolate call. Only the array references are ReadOnly; their
        ''' elements are written throughout the walk.
        ''' </summary>
        Private Structure InterpolationControls


            ''' <summary>
            ''' For each dimension, the two keys that bracket the input value: index 0 feeds the
            ''' Below leg and index 1 the Above leg.
            ''' </summary>
            Friend ReadOnly HiLoKeys As Double()()
            ''' <summary>
            ''' For each dimension d before the last, the folded results of d's Below and Above
            ''' legs.
            ''' </summary>
            Friend ReadOnly InterpolationResultPair As Double()()
            ''' <summary>
            ''' For each dimension: Below (0), Above (1), or -1 once both legs are done, which lies
            ''' outside EUpperLower.
            ''' </summary>
            Friend ReadOnly Leg() As EUpperLower
            ''' <summary>
            ''' For each dimension d, the pair of d-coordinates read from the records, used as the x
            ''' points when folding along d instead of the table keys.
            ''' </summary>
            Friend ReadOnly CalibrationValues As Double()()
            ''' <summary>
            ''' Record coordinates of lower dimensions, carried up from the leaf step so that
            ''' CalibrationValues can be rebuilt at higher levels.
            ''' </summary>
            Friend ReadOnly InterpolatedCalibrationValues As Double()()


            'specialized constructor to restrict 
            Friend Sub New(ByVal numberOfDimensions As Integer)
                ReDim HiLoKeys(0 To numberOfDimensions - 1)
                For count As Integer = 0 To HiLoKeys.Length - 1
                    ReDim HiLoKeys(count)(0 To 1)
                Next

                ReDim InterpolationResultPair(0 To numberOfDimensions - 2)
                For count As Integer = 0 To InterpolationResultPair.Length - 1
                    ReDim InterpolationResultPair(count)(0 To 1)
                Next

                ReDim Leg(0 To numberOfDimensions - 1)
                For count As Integer = 0 To Leg.Length - 1
                    Leg(count) = EUpperLower.Below
                Next

                'this is for the calibration values 
                'as the last set of calibration values point to the record set
                'CalibrationValues has to have one less than 
                ReDim CalibrationValues(0 To numberOfDimensions - 2)
                For count As Integer = 0 To CalibrationValues.Length - 1
                    ReDim CalibrationValues(count)(0 To 1)
                Next


                ReDim InterpolatedCalibrationValues(0 To numberOfDimensions - 2)
                For count As Integer = 0 To InterpolatedCalibrationValues.Length - 1
                    ReDim InterpolatedCalibrationValues(count)(0 To 1)
                Next

            End Sub

        End Structure

        ''' <summary>
        ''' This class is private, so callers outside this class can only catch it as
        ''' System.Exception.
        ''' </summary>
        Private Class BadData
            Inherits System.Exception

            Public Sub New(ByVal message As String)
                MyBase.New(message)
            End Sub

        End Class

        Private Enum EUpperLower
            Below
            Above
        End Enum


        '[00] = below
        '[01] = above
        Private ReadOnly _interpolateLeaves As IInterpolatorPair

        Private ReadOnly _noDimensions As Integer
        Private _dataAccess As IGenericInterpolatorDataAccess
        Private _interpolationControls As InterpolationControls

        Public Sub New(ByVal noDimensions As Integer, ByVal interpolateLeaves As IInterpolatorPair)
            _noDimensions = noDimensions
            _interpolateLeaves = interpolateLeaves

        End Sub

        ''' <summary>
        ''' Must be set before Interpolate, which calls it for every key pair and leaf.
        ''' </summary>
        Public WriteOnly Property DataAccess() As IGenericInterpolatorDataAccess
            Set(ByVal value As IGenericInterpolatorDataAccess)
                _dataAccess = value
            End Set
        End Property


        'to determine if the administration structures are available
        Private Function HaveInterpolatedBranch(ByVal dimension As Integer) As Boolean
            ' -1 is the marker SetNextLeg writes once the Above leg is finished.
            Return _interpolationControls.Leg(dimension) = -1
        End Function

        ''' <summary>
        ''' Advances the leg odometer at one dimension. For example, legs Above, Below, Above become
        ''' Above, Above, Below after SetNextLeg(1). A second call sets leg 1 to -1 and leaves the
        ''' deeper legs for the parent's next advance to reset.
        ''' </summary>
        Private Sub SetNextLeg(ByVal dimension As Integer)
            'first incremeant the leg
            If _interpolationControls.Leg(dimension) = EUpperLower.Below Then
                _interpolationControls.Leg(dimension) = EUpperLower.Above
                'and reset all the other legs
                For count As Integer = dimension + 1 To _interpolationControls.Leg.Length - 1
                    _interpolationControls.Leg(count) = EUpperLower.Below
                Next
            ElseIf _interpolationControls.Leg(dimension) = EUpperLower.Above Then
                'un-interpolated by this dimension as the above and below legs have completed
                _interpolationControls.Leg(dimension) = -1
            End If
        End Sub

        ''' <summary>
        ''' True only once dimension 0 has finished both legs and the walk is back at dimension 0.
        ''' </summary>
        Private Function AllLegsComplete(ByVal dimension As Integer) As Boolean
            Return _interpolationControls.Leg(0) = -1 And dimension = 0
        End Function

        Private Function HaveReachedBranch(ByVal dimension As Integer) As Boolean
            Return dimension < _noDimensions - 1
        End Function

        Private Sub InterpolatePairsAndCalibrationValues(ByVal value As Double, ByVal dimension As Integer)

            'Interpolate along the x axis
            With _interpolationControls
                ' Folds the two results of dimension + 1 into the parent's slot for its current
                ' leg. It uses values(dimension + 1) as the input and the record-derived
                ' CalibrationValues(dimension + 1) as the x points.
                .InterpolationResultPair(dimension)(.Leg(dimension)) = _
                            InterpolateBetween(value, .CalibrationValues(dimension + 1), _
                    .InterpolationResultPair(dimension + 1)(0), .InterpolationResultPair(dimension + 1)(1))

                ' Rebuilds the calibration entries of this and lower dimensions from the carried
                ' record coordinates, at the same input value.
                For innerLoopCounter As Integer = dimension To 0 Step -1
                    .CalibrationValues(innerLoopCounter)(.Leg(dimension)) = _
                                InterpolateBetween(value, .CalibrationValues(dimension + 1), .InterpolatedCalibrationValues(innerLoopCounter)(0), .InterpolatedCalibrationValues(innerLoopCounter)(1))
                Next

            End With

        End Sub

        ''' <summary>
        ''' Called with dimension = N-2 after the walk steps back from the last dimension. It
        ''' fetches two records whose key paths share the keys chosen for dimensions 0 to N-2 and
        ''' differ only in the last dimension's key. The results are stored in the slot for
        ''' Leg(dimension).
        ''' </summary>
        Private Sub InterpolateLeavesAndCalibrationValues(ByVal values As System.Collections.Generic.IList(Of Double), _
                                                          ByVal dimension As Integer, _
                                                          ByVal currentIndices As System.Collections.Generic.List(Of Double))


            Dim belowKeys As System.Collections.Generic.List(Of Double) = New System.Collections.Generic.List(Of Double)
            Dim aboveKeys As System.Collections.Generic.List(Of Double) = New System.Collections.Generic.List(Of Double)
            For Each key As Double In currentIndices
                belowKeys.Add(key)
                aboveKeys.Add(key)
            Next
            'now add the new keys
            Dim topKey As Double = _interpolationControls.HiLoKeys(dimension + 1)(0)
            Dim bottomKey As Double = _interpolationControls.HiLoKeys(dimension + 1)(1)
            belowKeys.Add(topKey)
            aboveKeys.Add(bottomKey)
            ' CType throws InvalidCastException if the data access returns a different type.
            Dim belowRecord As TRecord = CType(_dataAccess.GetLeaf(belowKeys), TRecord)
            Dim aboveRecord As TRecord = CType(_dataAccess.GetLeaf(aboveKeys), TRecord)

            'interpolate along the y axis
            With _interpolationControls
                .InterpolationResultPair(dimension)(.Leg(dimension)) = _
                    _interpolateLeaves.InterpolatePair(values, belowRecord, aboveRecord)

                ' Finds where this leaf pair sits along the dimension: the records' values there,
                ' interpolated at values(dimension + 1). For example, below 10 at 100 and above 12
                ' at 200, with input 150, gives 11.
                .CalibrationValues(dimension)(.Leg(dimension)) = _
                     InterpolateBetween(values(dimension + 1), _
                        New Double() {belowRecord.GetValue(dimension + 1), aboveRecord.GetValue(dimension + 1)}, _
                        belowRecord.GetValue(dimension), aboveRecord.GetValue(dimension))


                ' Does the same for each lower dimension, kept for the fold on the way up; the
                ' loop is empty when dimension is 0.
                For innerLoopCounter As Integer = dimension - 1 To 0 Step -1
                    .InterpolatedCalibrationValues(innerLoopCounter)(.Leg(dimension)) = _
                        InterpolateBetween(values(dimension + 1), New Double() {belowRecord.GetValue(dimension + 1), aboveRecord.GetValue(dimension + 1)}, belowRecord.GetValue(innerLoopCounter), aboveRecord.GetValue(innerLoopCounter))
                Next
            End With

        End Sub

        ''' <summary>
        ''' Only the last dimension ever reaches this test, because HaveReachedBranch catches every
        ''' earlier one first.
        ''' </summary>
        Private Function HaveReachedLeaves(ByVal dimension As Integer) As Boolean
            Return dimension >= _noDimensions - 2
        End Function


        ''' <summary>
        ''' Walks the table as an odometer of below/above legs, one per dimension, and interpolates
        ''' the leaves back up to one value. isWrap tells, per dimension, whether its keys wrap round.
        ''' With no key pair for a dimension the result is 0.
        ''' </summary>
        Public Function Interpolate(ByVal values As IList(Of Double), ByVal isWrap As Boolean()) As Double
            ' Throws BadData when the value count differs from the dimension count.
            ThrowExceptionOnBadDimensionsOrEmpty(values)
            ' Fresh controls on each call, so every leg starts Below and nothing carries over from
            ' an earlier call.
            _interpolationControls = New InterpolationControls(_noDimensions)

            ' The key chosen for each dimension above the leaves.
            Dim currentIndices As New List(Of Double)(New Double(_noDimensions - 2) {})
            Dim currentDimension As Integer = 0

            ' Each pass handles one visit to currentDimension. For N = 2 the visits are 0, 1
            ' (leaves, Below), 0, 1 (leaves, Above), then stop: two leaf steps and four records.
            ' In general there are 2^(N-1) leaf steps.
            Do
                With _interpolationControls
                    ' Refetched on every visit and scoped by the keys chosen so far, so a deeper
                    ' dimension's bracket can depend on the path taken.
                    .HiLoKeys(currentDimension) = _dataAccess.GetHighLowKeys(values(currentDimension), isWrap(currentDimension), _
                                                                             currentIndices.GetRange(0, currentDimension))
                    If .HiLoKeys(currentDimension) Is Nothing Then Return 0

                    ' The last dimension has no slot here because its two keys go straight into
                    ' the leaf requests; a -1 leg chooses nothing.
                    If currentDimension < _noDimensions - 1 And .Leg(currentDimension) >= 0 Then
                        currentIndices(currentDimension) = .HiLoKeys(currentDimension)(.Leg(currentDimension))
                    End If
                End With

                If HaveInterpolatedBranch(currentDimension) Then
                    If currentDimension > 0 Then currentDimension -= 1
                    InterpolatePairsAndCalibrationValues(values(currentDimension + 1), currentDimension)
                    SetNextLeg(currentDimension)
                ElseIf HaveReachedBranch(currentDimension) Then
                    currentDimension += 1
                ElseIf HaveReachedLeaves(currentDimension) Then
                    ' Stepping back stores the leaves' result in the parent's slot for its leg.
                    If currentDimension > 0 Then currentDimension -= 1
                    InterpolateLeavesAndCalibrationValues(values, currentDimension, currentIndices)
                    SetNextLeg(currentDimension)
                End If
            Loop Until AllLegsComplete(currentDimension)

            With _interpolationControls
                ' Final fold along dimension 0, keyed by the record-derived CalibrationValues(0)
                ' rather than HiLoKeys(0).
                Return InterpolateBetween(values(0), .CalibrationValues(0), .InterpolationResultPair(0)(0), .InterpolationResultPair(0)(1))
            End With
        End Function

        Private Sub ThrowExceptionOnBadDimensionsOrEmpty(ByVal values As System.Collections.Generic.IList(Of Double))
            If _noDimensions <> values.Count Then
                Throw New BadData("Interpolator detected incorrect number of values")
            End If
        End Sub


        ''' <summary>
        ''' Straight-line interpolation, or extrapolation when param falls outside the pair. For
        ''' example, param 15 with points 10 and 20 and y values 100 and 200 gives factor 0.5 and
        ''' 150.
        ''' </summary>
        Public Shared Function InterpolateBetween(ByVal param As Double, ByVal hiLoPoints() As Double, ByVal y1 As Double, ByVal y2 As Double) As Double
            Dim denominator As Double = hiLoPoints(1) - hiLoPoints(0)
            ' Stays 0 when the two points are equal, so the result is then y1.
            Dim factor As Double
            'ensure no divide by zero
            If denominator <> 0 Then
                factor = (param - hiLoPoints(0)) / denominator
            Else
                'the implemenation of this is very important
                'system testing w/o sim load cell must have new behaviour
            End If
            InterpolateBetween = ((y2 - y1) * factor) + y1
        End Function

    End Class
End Namespace
