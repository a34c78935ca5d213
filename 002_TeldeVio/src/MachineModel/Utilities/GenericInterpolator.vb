' Multi-dimensional table interpolation over records from IGenericInterpolatorDataAccess, plus a
' helper listing an enum's members. Interpolate walks a binary tree depth first: for each
' dimension but the last it takes the low then the high key, and at the leaf level fetches the low
' and high records of the last dimension and interpolates them through IInterpolatorPair. Results,
' and the actual coordinates they sit at, are blended back up one dimension at a time with
' InterpolateBetween. All walk state lives in fields reset by Initialise, so one instance serves
' one Interpolate call at a time.
Imports System.Reflection
Imports Interfaces.Utilities
Imports StaticDataInterfaces

Namespace MachineModel.Utilities
    Public Module EnumOperations
        ''' <summary>
        ''' Reads the enum's public static fields, which are its members, in the order reflection
        ''' returns them; an enum with no members gives an empty array because the upper bound
        ''' becomes -1.
        ''' </summary>
        Public Function EnumToArray(enumeration As [Enum]) As [Enum]()
            ' Get all the public static fields from the type.
            Dim fieldInfos As FieldInfo() = enumeration.GetType().GetFields(BindingFlags.[Static] Or BindingFlags.[Public])

            ' Now create and fill an array of enum.
            Dim enums(fieldInfos.Length - 1) As [Enum]

            For t = 0 To fieldInfos.Length - 1
                enums(t) = DirectCast(fieldInfos(t).GetValue(enumeration), [Enum])
            Next

            Return enums
        End Function
    End Module
    Public Class GenericInterpolator(Of TRecord As {IInterpolationRecord, New})

#Region "Private Members"

        ''' <summary>
        ''' Values double as indices 0 and 1 into each key pair and result pair; -1 is stored in
        ''' _leg as a third state meaning both legs of that dimension are done.
        ''' </summary>
        Private Enum EUpperLower
            Below = 0
            Above = 1
        End Enum

        Private Class BadData
            Inherits Exception

            Public Sub New(message As String)
                MyBase.New(message)
            End Sub
        End Class

        ' dimensions of interpolator
        Private ReadOnly _noDimensions As Integer

        ' object that interpolates between two entities
        Private ReadOnly _interpolateLeaves As IInterpolatorPair

        ' holds the lowest and highest keys from the source data store
        ' for each dimension
        Private _hiLoKeys As Double()()

        ' holds the interpolation result pairs
        Private _interpolationResultPair As Double()()

        ' interpolator leg i.e. high or low
        Private _leg As EUpperLower()

        ' calibration values, i.e. the param values passed into class
        Private _calibrationValues As Double()()

        ' interpolated calibration values
        Private _interpolatedCalibrationValues As Double()()

        ' holds the current lo limits
        Private ReadOnly _currentIndices() As Double
        ''' <summary>
        ''' Full key vectors for GetLeaf: both copy the chosen keys of every dimension but the last
        ''' and differ only in the last slot, which holds the low or high key of the last dimension.
        ''' </summary>
        Private ReadOnly _lowKeys() As Double
        Private ReadOnly _highKeys() As Double
        Private _lowTRecord As TRecord
        Private _highTRecord As TRecord

        Private _dataAccess As IGenericInterpolatorDataAccess

#End Region

#Region "Public Methods"

        ''' <summary>
        ''' Per-dimension arrays get _noDimensions slots and pair arrays one fewer; with
        ''' noDimensions of 1 the pair arrays are empty and the leaf step has no slot to write, so
        ''' the walk needs two or more dimensions.
        ''' </summary>
        Public Sub New(noDimensions As Integer, interpolateLeaves As IInterpolatorPair)

            _noDimensions = noDimensions
            _interpolateLeaves = interpolateLeaves
            DimensionArrays()

            ReDim _lowKeys(0 To _noDimensions - 1)
            ReDim _highKeys(0 To _noDimensions - 1)
            ReDim _currentIndices(0 To _noDimensions - 2)
        End Sub

        Private Sub DimensionArrays()

            ReDim _hiLoKeys(0 To _noDimensions - 1)
            For i = 0 To _hiLoKeys.Length - 1
                ReDim _hiLoKeys(i)(0 To 1)
            Next

            ReDim _interpolationResultPair(0 To _noDimensions - 2)
            For i = 0 To _interpolationResultPair.Length - 1
                ReDim _interpolationResultPair(i)(0 To 1)
            Next

            ReDim _leg(0 To _noDimensions - 1)

            ReDim _calibrationValues(0 To _noDimensions - 2)
            For i = 0 To _calibrationValues.Length - 1
                ReDim _calibrationValues(i)(0 To 1)
            Next

            ReDim _interpolatedCalibrationValues(0 To _noDimensions - 2)
            For i = 0 To _interpolatedCalibrationValues.Length - 1
                ReDim _interpolatedCalibrationValues(i)(0 To 1)
            Next


        End Sub

        ''' <summary>
        ''' Zeroes the working arrays and sets every leg to Below before a walk; a key pair left as
        ''' Nothing by an earlier call that returned early is re-created here.
        ''' </summary>
        Private Sub Initialise()

            For i = 0 To _hiLoKeys.Length - 1
                If _hiLoKeys(i) Is Nothing Then ReDim _hiLoKeys(i)(0 To 1)
                _hiLoKeys(i)(0) = 0
                _hiLoKeys(i)(1) = 0
            Next

            For i = 0 To _interpolationResultPair.Length - 1
                _interpolationResultPair(i)(0) = 0
                _interpolationResultPair(i)(1) = 0
            Next

            For i = 0 To _leg.Length - 1
                _leg(i) = EUpperLower.Below
            Next

            For i = 0 To _calibrationValues.Length - 1
                _calibrationValues(i)(0) = 0
                _calibrationValues(i)(1) = 0
            Next

            For i = 0 To _interpolatedCalibrationValues.Length - 1
                _interpolatedCalibrationValues(i)(0) = 0
                _interpolatedCalibrationValues(i)(1) = 0
            Next
        End Sub

        Public Function Interpolate(values As IList(Of Double), isWrap As IList(Of Boolean),
                                    dataAccess As IGenericInterpolatorDataAccess) As Double

            ' Only values is checked against the dimension count; isWrap is indexed the same way,
            ' so it needs at least as many entries.
            ThrowExceptionOnBadDimensionsOrEmpty(values)

            _dataAccess = dataAccess

            Initialise()

            Dim result As Double

            ' Trace for two dimensions: dimension 0 takes its low key, dimension 1 fetches the low
            ' and high records, result slot Below of pair 0 is filled and leg 0 turns Above; the
            ' same repeats with the high key, leg 0 becomes -1 at dimension 0 and the loop ends,
            ' giving four GetLeaf calls.
            Dim currentDimension = 0

            Do

                ' Looked up again on every visit, including the return trip, and depends on the
                ' keys already chosen for lower dimensions through _currentIndices; index 0 of the
                ' returned pair is used as the low key and index 1 as the high key.
                _hiLoKeys(currentDimension) = _dataAccess.GetHighLowKeys(values(currentDimension),
                                                                         isWrap(currentDimension),
                                                                         currentDimension, _currentIndices)

                ' A missing key pair in any dimension ends the whole interpolation with 0 rather
                ' than a partial result.
                If _hiLoKeys(currentDimension) Is Nothing Then
                    result = 0
                    Return result
                End If


                ' Records the current leg's key for deeper dimensions and the leaf fetch; the last
                ' dimension has no slot, and a finished leg (-1) must not be used as an index.
                If currentDimension < _noDimensions - 1 And _leg(currentDimension) >= 0 Then
                    _currentIndices(currentDimension) = _hiLoKeys(currentDimension)(_leg(currentDimension))
                End If

                ' Per step: both legs below are done, so step up and blend them; not yet at the
                ' last dimension, so step down; otherwise at the leaves, so step up one and
                ' interpolate the record pair for the current leg.
                If HaveInterpolatedBranch(currentDimension) Then

                    If currentDimension > 0 Then currentDimension -= 1

                    InterpolatePairsAndCalibrationValues(values(currentDimension + 1), currentDimension)

                    SetNextLeg(currentDimension)

                ElseIf HaveReachedBranch(currentDimension) Then

                    If currentDimension <= _noDimensions Then
                        currentDimension += 1
                    End If

                ElseIf HaveReachedLeaves(currentDimension) Then

                    If currentDimension > 0 Then currentDimension -= 1

                    InterpolateLeavesAndCalibrationValues(values, currentDimension, _currentIndices)

                    SetNextLeg(currentDimension)

                End If

            Loop Until AllLegsComplete(currentDimension)

            ' interpolate a value between results[0] and results[1]
            result = InterpolateBetween(
                values(0),
                _calibrationValues(0)(0),
                _calibrationValues(0)(1),
                _interpolationResultPair(0)(0),
                _interpolationResultPair(0)(1))

            ' The blend above uses x positions from the records, not the raw keys: calibration
            ' values 10 and 20, results 100 and 140 and values(0) = 15 give 120.
            Return result
        End Function


        ''' <summary>Check current dimension has been reached.
        '''      </summary>
        Private Function HaveInterpolatedBranch(dimension As Integer) As Boolean

            ' A leg set to -1 by SetNextLeg marks both halves of that dimension as finished.
            Return _leg(dimension) = -1
        End Function


        ''' <summary>
        '''   Select either lower or upper branch.
        '''      Follow the lower branch fully first, reset the upper branch
        '''      when we've been up that one.
        ''' 
        '''  </summary>
        Private Sub SetNextLeg(dimension As Integer)

            ' Moving to Above resets every deeper leg to Below so the next descent again covers
            ' both halves of each deeper dimension; a leg already at -1 is left unchanged.
            If _leg(dimension) = EUpperLower.Below Then

                _leg(dimension) = EUpperLower.Above

                Dim d As Integer = dimension + 1

                For i = d To _leg.Length - 1
                    _leg(i) = EUpperLower.Below
                Next

            ElseIf _leg(dimension) = EUpperLower.Above Then

                _leg(dimension) = -1
            End If
        End Sub

        Private Function AllLegsComplete(dimension As Integer) As Boolean
            Return _leg(0) = -1 And dimension = 0
        End Function

        Private Function HaveReachedBranch(dimension As Integer) As Boolean

            Return dimension < _noDimensions - 1
        End Function


        ''' <summary>
        ''' Blends the two results of the dimension below into the current leg's slot, using that
        ''' dimension's calibration values as x positions and the value of dimension + 1 as the
        ''' query; the same x positions carry each lower calibration value up to this level.
        ''' </summary>
        Private Sub InterpolatePairsAndCalibrationValues(value As Double, dimension As Integer)

            ' this interpolates the interpolated pairs of the lower dimension
            ' and returns a value for the upper dimensions interpolation
            ' argument only 2 values, so show two possible routes
            _interpolationResultPair(dimension)(_leg(dimension)) = InterpolateBetween(
                value,
                _calibrationValues(dimension + 1)(0),
                _calibrationValues(dimension + 1)(1),
                _interpolationResultPair(dimension + 1)(0),
                _interpolationResultPair(dimension + 1)(1))

            For j = dimension To 0 Step -1

                _calibrationValues(j)(_leg(j)) = InterpolateBetween(
                value,
                _calibrationValues(dimension + 1)(0),
                _calibrationValues(dimension + 1)(1),
                    _interpolatedCalibrationValues(j)(0),
                    _interpolatedCalibrationValues(j)(1))
            Next
        End Sub


        ''' <summary>
        '''    Interpolates the two leaf records for the current leg.
        ''' </summary>
        Private Sub InterpolateLeavesAndCalibrationValues(values As IList(Of Double), dimension As Integer,
                                                          currentIndices As Double())

            For i = 0 To currentIndices.Count - 1
                _lowKeys(i) = currentIndices(i)
                _highKeys(i) = currentIndices(i)
            Next

            _lowKeys(_lowKeys.Length - 1) = _hiLoKeys(dimension + 1)(0)
            _highKeys(_highKeys.Length - 1) = _hiLoKeys(dimension + 1)(1)

            ' get the two data records
            _lowTRecord = CType(_dataAccess.GetLeaf(_lowKeys), TRecord)
            _highTRecord = CType(_dataAccess.GetLeaf(_highKeys), TRecord)

            _interpolationResultPair(dimension)(_leg(dimension)) = _interpolateLeaves.InterpolatePair(values,
                                                                                                      _lowTRecord,
                                                                                                      _highTRecord)
            ' The records' GetValue(dimension + 1) serves as the x axis against values(dimension +
            ' 1), and GetValue(dimension) is carried to that point; this becomes the x position of
            ' this leg when the level above blends.
            _calibrationValues(dimension)(_leg(dimension)) = InterpolateBetween(
                values(dimension + 1),
                _lowTRecord.GetValue(dimension + 1),
                _highTRecord.GetValue(dimension + 1),
                _lowTRecord.GetValue(dimension),
                _highTRecord.GetValue(dimension))

            ' Does the same for each lower dimension j, stored under this leg for
            ' InterpolatePairsAndCalibrationValues to blend later; with two dimensions the loop
            ' runs zero times.
            For j = dimension - 1 To 0 Step -1

                _interpolatedCalibrationValues(j)(_leg(dimension)) = InterpolateBetween(
                values(dimension + 1),
                _lowTRecord.GetValue(dimension + 1),
                _highTRecord.GetValue(dimension + 1),
                    _lowTRecord.GetValue(j),
                    _highTRecord.GetValue(j))
            Next
        End Sub

        ''' <summary>
        '''      How much further down the tree can we go, havent reached the bottom if we've had another cal.
        '''      </summary>
        Private Function HaveReachedLeaves(dimension As Integer) As Boolean

            Return dimension >= _noDimensions - 2
        End Function

        Private Sub ThrowExceptionOnBadDimensionsOrEmpty(values As IList(Of Double))

            If _noDimensions <> values.Count Then Throw New BadData("Interpolator detected incorrect number of values")
        End Sub

#End Region

#Region "Interpolation Helpers"

        ''' <summary>
        ''' Linear, with no clamping: param 2.5 between 2 and 3 with y1 10 and y2 20 gives 15, and
        ''' param 4 extrapolates to 30. When above equals below, factor stays 0 and y1 is returned.
        ''' </summary>
        Public Shared Function InterpolateBetween(param As Double, below As Double, above As Double, y1 As Double,
                                                  y2 As Double) As Double

            ' Equation of a straight line between 2 points.
            '    dY = y2 - y1        the delta Y in the interval
            '    dX = above - below  the delta X in the interval
            '   x0                  the x point we want a y value for
            '      y0 = y1 + (x0 - x1) * (dY/dX)

            Dim dX As Double = above - below

            Dim factor As Double

            If dX <> 0 Then

                factor = (param - below) / dX

            End If

            Dim interpolation As Double = ((y2 - y1) * factor) + y1

            Return interpolation
        End Function

#End Region

    End Class
End Namespace
