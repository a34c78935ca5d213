' Loads back-stability limit records from an RciBackStabilities object into a fixed 2 by 4 table
' and serves them by counterweight state and axle-lock state. The constructor fills the table once
' through CreateArray. For each axle-lock state, CreateArray reads a "Standard" record into row 0
' and a "CounterWeight" record into row 1. GetRecord builds each record by looking up named values
' on the source object. After construction the BackStabilities property only indexes the table, so
' later changes to the source object are not seen.
Imports TeldeVio.Protection
Imports TeldeVio.Protection.BackStability
Imports TeldeVio.SharedSystemTypes

Namespace TeldeVio.DataFiles

    Public Class BackStabilityDataAccess
        Implements IBackStabilityDataAccess

        ''' <summary>
        ''' Bounds (1, 3) give rows 0 to 1 and columns 0 to 3. The axle-lock enumeration's highest
        ''' value must therefore not exceed 3, or CreateArray fails while filling.
        ''' </summary>
        Private ReadOnly _backStabs(1, 3) As IBackStabilityDataAccess.AngleBackStabilityStruct

#Region " Properties"

        Public ReadOnly Property BackStabilities(ByVal cwtState As ECwtState, _
                                                 ByVal axleLockState As EnumAxleLockState) As IBackStabilityDataAccess.AngleBackStabilityStruct Implements IBackStabilityDataAccess.BackStabilities
            Get
                ' Both enums index by their numeric value, so the counterweight state numbered 0
                ' gets the Standard row. Any value outside the bounds throws
                ' IndexOutOfRangeException.
                Return _backStabs(cwtState, axleLockState)
            End Get
        End Property

#End Region

        Public Sub New(ByVal obj As RciBackStabilities)
            CreateArray(obj)
        End Sub

        Private Sub CreateArray(ByVal obj As RciBackStabilities)
            ' Runs from 0 up to the numeric value of the last entry in EnumAxleLockStateArray, so
            ' it assumes the states are numbered from 0 with no gaps. For example, if that last
            ' entry is 3, columns 0, 1, 2 and 3 are filled.
            For axleLockState As EnumAxleLockState = 0 To Convert.ToInt32(SystemTypes.EnumAxleLockStateArray(SystemTypes.EnumAxleLockStateArray.Length - 1))
                _backStabs(0, axleLockState) = GetRecord(obj, "Standard", axleLockState)
                _backStabs(1, axleLockState) = GetRecord(obj, "CounterWeight", axleLockState)
            Next
        End Sub

        Private Function GetRecord(ByVal obj As RciBackStabilities, _
                       ByVal backStabType As String, _
                       ByVal axleLockState As EnumAxleLockState) As IBackStabilityDataAccess.AngleBackStabilityStruct
            Dim record As IBackStabilityDataAccess.AngleBackStabilityStruct
            ' Each key joins the field prefix, the record type and the axle-lock member name, such
            ' as "UpCant2" & "Standard" & axleLockState.ToString. The source object must expose a
            ' value under exactly that name.
            record.UpCant2 = CInt(Utilities.GetValue(obj, "UpCant2" & backStabType & axleLockState.ToString))
            record.UpCant1 = CInt(Utilities.GetValue(obj, "UpCant1" & backStabType & axleLockState.ToString))
            record.DownCant1 = CInt(Utilities.GetValue(obj, "DownCant1" & backStabType & axleLockState.ToString))
            record.DownCant2 = CInt(Utilities.GetValue(obj, "DownCant2" & backStabType & axleLockState.ToString))
            record.StubMargin1 = CInt(Utilities.GetValue(obj, "StubMargin1" & backStabType & axleLockState.ToString))
            record.StubMargin2 = CInt(Utilities.GetValue(obj, "StubMargin2" & backStabType & axleLockState.ToString))
            record.ForeMLimit = CInt(Utilities.GetValue(obj, "ForeMLimit" & backStabType & axleLockState.ToString))
            record.SlewMinus = CInt(Utilities.GetValue(obj, "SlewMinus" & backStabType & axleLockState.ToString))
            record.SlewPlus = CInt(Utilities.GetValue(obj, "SlewPlus" & backStabType & axleLockState.ToString))
            ' ExclusionZone and the six Limit fields are read as Double, while the other fields
            ' are converted with CInt.
            record.ExclusionZone = CDbl(Utilities.GetValue(obj, "ExclusionZone" & backStabType & axleLockState.ToString))

            record.LoadLimit1 = (CInt(Utilities.GetValue(obj, "LoadLimit1" & backStabType & axleLockState.ToString)))
            record.LoadLimit2 = CInt(Utilities.GetValue(obj, "LoadLimit2" & backStabType & axleLockState.ToString))

            ' The keys use the plural "Limits1" to "Limits6" even though the record fields are
            ' Limit1 to Limit6. Keep the source names spelled this way.
            record.Limit1 = CDbl(Utilities.GetValue(obj, "Limits1" & backStabType & axleLockState.ToString))
            record.Limit2 = CDbl(Utilities.GetValue(obj, "Limits2" & backStabType & axleLockState.ToString))
            record.Limit3 = CDbl(Utilities.GetValue(obj, "Limits3" & backStabType & axleLockState.ToString))
            record.Limit4 = CDbl(Utilities.GetValue(obj, "Limits4" & backStabType & axleLockState.ToString))
            record.Limit5 = CDbl(Utilities.GetValue(obj, "Limits5" & backStabType & axleLockState.ToString))
            record.Limit6 = CDbl(Utilities.GetValue(obj, "Limits6" & backStabType & axleLockState.ToString))

            Return record

        End Function

    End Class

End Namespace
