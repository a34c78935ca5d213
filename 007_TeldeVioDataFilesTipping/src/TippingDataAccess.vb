' Holds tipping calibration data in separate stores for one wheel on rail, two wheels on rail, one
' wheel on road and stabilisers, each split by ECwt and, for the one-wheel cases, by axle lock
' state. The constructor first sizes the jagged arrays and then fills every slot with an empty
' store. ClearData empties the stores a file type feeds before its data is loaded, and
' AddRecordToData then sends each calibration record to one store, keyed by cant, grad and slew.
' The read-only properties hand out each store's interpolator access object for lookups.
Imports TeldeVio.SharedSystemTypes
Imports TeldeVio.Utilities

Public Class TippingDataAccess
  Implements ITippingDataAccess
  Implements ITippingDataAdd

#Region "Constructor"
  ''' <summary>
  ''' Outer index is the ECwt value and inner index is the EnumAxleLockState value, so the enum
  ''' values themselves act as array positions.
  ''' </summary>
  Protected ReadOnly _oneWheelRailData(1)() As TippingRecords(Of TippingTableRecord)
  ''' <summary>
  ''' One store per ECwt value, with no axle lock split.
  ''' </summary>
  Protected ReadOnly _twoWheelRailData(1) As TippingRecords(Of TippingTableRecord)
  Protected ReadOnly _oneWheelRoadData(1)() As TippingRecords(Of TippingTableRecord)
  Protected ReadOnly _stabilisersData(1) As TippingRecords(Of TippingTableRecord)


  ''' <summary>
  ''' The order matters, because CreateInstancesOfDataAndAccess writes into inner arrays that only
  ''' exist after DimensionTipCalibrations has ReDimmed them.
  ''' </summary>
  Public Sub New()
    'Dimension the arrays into the right shape correct shape
    Call Me.DimensionTipCalibrations()

    'Create instances of the Chart and access objets
    Call Me.CreateInstancesOfDataAndAccess()
  End Sub

  Private Sub DimensionTipCalibrations()
    For cwt As ECwt = ECwt.NoCwt To ECwt.WithCwt
      ' Each upper bound is a difference of two enum values, so the inner array length follows the
      ' numbering of EnumAxleLockState.
      ReDim _oneWheelRailData(cwt)(EnumAxleLockState.FrontUnlockedRearLocked - EnumAxleLockState.AllUnlocked)
      ReDim _oneWheelRoadData(cwt)(EnumAxleLockState.FrontUnlockedRearLocked - EnumAxleLockState.FrontLockedRearUnlocked)
    Next
  End Sub

  Private Sub CreateInstancesOfDataAndAccess()
    For cwt As ECwt = ECwt.NoCwt To ECwt.WithCwt
      For axleLockState As EnumAxleLockState = EnumAxleLockState.AllUnlocked To EnumAxleLockState.FrontUnlockedRearLocked
        ' Every store is built with 3, the same count as the keys GetIndexesList builds for each
        ' record.
        _oneWheelRailData(cwt)(axleLockState) = New TippingRecords(Of TippingTableRecord)(3)
      Next

      _twoWheelRailData(cwt) = New TippingRecords(Of TippingTableRecord)(3)

      'Only one variable axle for road (drive or flange or short)
      For axleLockState As EnumAxleLockState = EnumAxleLockState.AllUnlocked To EnumAxleLockState.AllLocked
        _oneWheelRoadData(cwt)(axleLockState) = New TippingRecords(Of TippingTableRecord)(3)
      Next

      _stabilisersData(cwt) = New TippingRecords(Of TippingTableRecord)(3)
    Next
  End Sub

#End Region

#Region "Public Properties"

  ''' <summary>
  ''' Passing an axleLock outside the bounds set in DimensionTipCalibrations raises
  ''' IndexOutOfRangeException rather than returning Nothing.
  ''' </summary>
  ReadOnly Property GetOneWheelRailDataAccess(ByVal cwt As ECwt, ByVal axleLock As EnumAxleLockState) As IGenericInterpolatorDataAccess Implements ITippingDataAccess.GetOneWheelRailDataAccess
    Get
      Return _oneWheelRailData(cwt)(axleLock).TippingInterpolatorDataAccess
    End Get
  End Property
  ReadOnly Property GetTwoWheelRailDataAccess(ByVal cwt As ECwt) As IGenericInterpolatorDataAccess Implements ITippingDataAccess.GetTwoWheelRailDataAccess
    Get
      Return _twoWheelRailData(cwt).TippingInterpolatorDataAccess
    End Get
  End Property
  ''' <summary>
  ''' Uses the road inner array, whose bounds differ from the rail one, so an axle lock that is
  ''' valid for rail may be out of range here.
  ''' </summary>
  ReadOnly Property GetOneWheelRoadDataAccess(ByVal cwt As ECwt, ByVal axleLock As EnumAxleLockState) As IGenericInterpolatorDataAccess Implements ITippingDataAccess.GetOneWheelRoadDataAccess
    Get
      Return _oneWheelRoadData(cwt)(axleLock).TippingInterpolatorDataAccess
    End Get
  End Property
  ReadOnly Property GetStabilisersDataAccess(ByVal cwt As ECwt) As IGenericInterpolatorDataAccess Implements ITippingDataAccess.GetStabilisersDataAccess
    Get
      Return _stabilisersData(cwt).TippingInterpolatorDataAccess
    End Get
  End Property

  ''' <summary>
  ''' Radial files feed the one-wheel rail, road and stabiliser stores, while luff-luff files feed
  ''' only the two-wheel store. Any other file type clears nothing.
  ''' </summary>
  Public Sub ClearData(ByVal filetype As EFileTypes) Implements ITippingDataAdd.ClearData
    'Clear data when the new file is the first of the series
    Select Case filetype
      Case EFileTypes.ETippingCalibrationRadial
        Call Me.ClearOneWheelRail(ECwt.NoCwt)
        Call Me.ClearRoad(ECwt.NoCwt)
        Call Me.ClearStabilisers(ECwt.NoCwt)
      Case EFileTypes.ETippingCalibrationLuffLuff
        Call Me.ClearTwoWheel(ECwt.NoCwt)
      Case EFileTypes.ETippingCalibrationCWInRadial
        Call Me.ClearOneWheelRail(ECwt.WithCwt)
        Call Me.ClearRoad(ECwt.WithCwt)
        Call Me.ClearStabilisers(ECwt.WithCwt)
      Case EFileTypes.ETippingCalibrationCWInLuffLuff
        Call Me.ClearTwoWheel(ECwt.WithCwt)
    End Select
  End Sub
  Protected Sub ClearTwoWheel(ByVal cwt As ECwt)
    Call _twoWheelRailData(cwt).Clear()
  End Sub
  Protected Sub ClearRoad(ByVal cwt As ECwt)
    ' Loops over the allocated length rather than over enum values, so every slot made by
    ' DimensionTipCalibrations is cleared.
    For axleLockState As Integer = 0 To _oneWheelRoadData(cwt).Length - 1
      _oneWheelRoadData(cwt)(axleLockState).Clear()
    Next
  End Sub
  Protected Sub ClearStabilisers(ByVal cwt As ECwt)
    Call _stabilisersData(cwt).Clear()
  End Sub
  Protected Sub ClearOneWheelRail(ByVal cwt As ECwt)
    For axleLockState As Integer = 0 To _oneWheelRailData(cwt).Length - 1
      _oneWheelRailData(cwt)(axleLockState).Clear()
    Next
  End Sub

#End Region

#Region "AddRecord"
  Public Sub AddRecordToData(ByVal filetype As EFileTypes, ByVal tippingCalibration As TippingTypes.TippingCalibrationRecord) Implements ITippingDataAdd.AddRecordToData
    'Get the four chart indexes
    Dim cwt As ECwt = ECwt.NoCwt
    ' For example, ETippingCalibrationCWInLuffLuff selects WithCwt and then reaches the two-wheel
    ' branch, so the record lands in _twoWheelRailData(WithCwt).
    If filetype = EFileTypes.ETippingCalibrationCWInRadial Or filetype = EFileTypes.ETippingCalibrationCWInLuffLuff Then
      cwt = ECwt.WithCwt
    End If

    'Get the index list
    Dim indexList = GetIndexesList(tippingCalibration)

    Dim tippingRecord As TippingTableRecord = New TippingTableRecord(tippingCalibration)
    'Add the new record
    If filetype = EFileTypes.ETippingCalibrationRadial Or filetype = EFileTypes.ETippingCalibrationCWInRadial Then
      'Rail only so either stabilisers or one wheel on rail
      If tippingRecord.IsForStabiliser Then
        ' Stabiliser is tested first, so a record that is also marked for road still goes only to
        ' the stabiliser store.
        _stabilisersData(cwt).AddRecord(indexList, tippingRecord, False)
      ElseIf Not tippingRecord.IsForRoad Then
        ' The record's own AxleLockState picks the inner slot, so it must be within that inner
        ' array's bounds.
        _oneWheelRailData(cwt)(tippingRecord.AxleLockState).AddRecord(indexList, tippingRecord, False)
      ElseIf tippingRecord.IsForRoad Then
        _oneWheelRoadData(cwt)(tippingRecord.AxleLockState).AddRecord(indexList, tippingRecord, False)
      End If
    ElseIf filetype = EFileTypes.ETippingCalibrationLuffLuff Or filetype = EFileTypes.ETippingCalibrationCWInLuffLuff Then
      'Two wheel so only have records for the road
      _twoWheelRailData(cwt).AddRecord(indexList, tippingRecord, False)
    End If
  End Sub
  ''' <summary>
  ''' The keys always come out in the order cant, grad, slew, so every record added to a store
  ''' carries the same three-level key list.
  ''' </summary>
  Private Function GetIndexesList(ByVal tippingCalibration As TippingTypes.TippingCalibrationRecord) As List(Of Double)
    Dim indexList As New List(Of Double)
    indexList.Add(tippingCalibration.NominalCant)
    indexList.Add(tippingCalibration.NominalGrad)
    indexList.Add(tippingCalibration.NominalSlew)

    Return indexList
  End Function

#End Region

End Class
