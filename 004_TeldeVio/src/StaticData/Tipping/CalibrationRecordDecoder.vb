' Decodes comma-separated tipping calibration lines into a record and passes each record to a
' callback along with the file type. TippingFileReader pushes every line of a stream through any
' ICalibrationRecordDecoder. The decoder tracks the file's format version from a version line and
' rejects versions below 2.0. It checks the column count, fills the record field by field, and
' lets subclasses recompute the tipping line vector before delivery. Shared flags on the base
' class carry axle-unlock and recomputation state across all decoder instances.
Namespace StaticData.Tipping
Public Class CalibrationRecordDecoder
    Inherits CalibrationRecordDecoderBase

    Private Const CommentCharacter As Char = "'"c

    ''' <summary>
    ''' Persists across DecodeLine calls, so the version from an earlier version line governs later
    ''' record lines. It stays 0 until such a line is seen.
    ''' </summary>
    Private _strFormatVersion As Double = 0

    Private ReadOnly _delegateAddRecordToData As AddRecordToData = Nothing

    Protected ReadOnly Filetype As Support.SharedSystemTypes.EFileTypes

    Private _lineItemsArr As String()
    ''' <summary>
    ''' Rebuilt for each line and handed to the callback. Subclasses can adjust it in
    ''' RecomputeTippingLineVector.
    ''' </summary>
    Protected TippingCalibration As Support.DataFiles.TipTableRecord.TippingCalibrationRecord


    Public Sub New(delegateAddRecordToData As AddRecordToData,
                   type As Support.SharedSystemTypes.EFileTypes)
        Filetype = type
        _delegateAddRecordToData = delegateAddRecordToData
    End Sub


    Public Delegate Sub AddRecordToData(filetype As Support.SharedSystemTypes.EFileTypes, tippingCalibration As Support.DataFiles.TipTableRecord.TippingCalibrationRecord)

    ''' <summary>
    ''' Returns True only when a record was decoded and delivered to the callback. Blank lines,
    ''' comment lines and lines with fewer than 16 fields return False.
    ''' </summary>
    Public Overrides Function DecodeLine(stringRead As String) As Boolean
        TippingCalibration = Nothing
        Dim validComment = False

        ' Only the first raw character is checked for the comment mark, so a line with leading
        ' spaces before the apostrophe is not treated as a comment.
        If stringRead IsNot Nothing AndAlso
            Not String.IsNullOrEmpty(stringRead.Trim) AndAlso
            Not stringRead(0).Equals(CommentCharacter) Then
            ' Called for every non-comment line, but it only changes the version when the line
            ' contains "strFormatVersion".
            _strFormatVersion = GetVersion(stringRead)

            _lineItemsArr = stringRead.Trim.Split(","c)
            If _lineItemsArr.Length >= MinFieldsOfOldestFormatSupported Then
                ' While the version is still 0, the exact count of 17 is not enforced, so 16
                ' fields are also accepted.
                ThrowExceptionIfWrongNumberOfFields()
                GetTippingCalibration()
                RecomputeTippingLineVector()  ' this differs for PC and Plus file records
                _delegateAddRecordToData(Filetype, TippingCalibration)
                validComment = True
            End If
        End If
        Return validComment
    End Function

    Private Function GetVersion(stringRead As String) As String
        Dim strVersion As String = stringRead.Split(CommentCharacter)(0)
        If InStr(stringRead, "strFormatVersion") > 0 Then
            ' The text before the first apostrophe is parsed and rounded to one decimal. For
            ' example, "2.04" becomes 2.0, and text that is not numeric throws.
            _strFormatVersion = CDbl(Format(CDbl(strVersion.Trim), "0.0"))
            ThrowExceptionForUnsupportedFormats()
        End If
        Return CStr(_strFormatVersion)
    End Function

    Private Sub ThrowExceptionIfWrongNumberOfFields()
        If (_strFormatVersion >= 2.0) And _lineItemsArr.Length <> 17 Then Throw New ICalibrationRecordDecoder.BadRecord("Wrong number of columns")
    End Sub

    Private Sub GetTippingCalibration()
        Dim index As Integer = 0

        Try

            ' Column layout: 0 IsRoad, 1 AxleLock, 2 to 4 nominal cant, grad and slew, 5 to 12 tip
            ' load through HydLimit, 13 to 15 LineZ, LineX and LineR, and the last column the
            ' date. With 16 columns, the last column is read both as LineR and as the date.
            index = GetIndexes(index)

            '---------------------------------------------------------------------------------------------------------------
            '   determines from the tipping record if we are to unlock axles during tipping. 
            '---------------------------------------------------------------------------------------------------------------
            If IsTwinUnlocked() Then _isTwinUnlockedData = True
            index = GetLoadAndOtherTipConditions(index)
            GetPlusTippingLineVector(index)

            TippingCalibration.Date = _lineItemsArr(_lineItemsArr.Length - 1)

        Catch ex As Exception
            ' Any failure inside the parse, including an index past the end of the array, is
            ' rethrown as BadRecord, using the inner exception's message when one exists.
            Throw New ICalibrationRecordDecoder.BadRecord("File corrupt: " & If(ex.InnerException, ex).Message)
        End Try
    End Sub

    ''' <summary>
    ''' Empty hook that runs after all columns are parsed and before the callback, so overrides can
    ''' change the line vector of the record about to be delivered.
    ''' </summary>
    Protected Overridable Sub RecomputeTippingLineVector()
    End Sub

    Private Sub ThrowExceptionForUnsupportedFormats()
        If CSng(_strFormatVersion) < 2.0 Then Throw New ICalibrationRecordDecoder.VersionNotSupported("File format version < 2.0 not supported: " & _strFormatVersion)
    End Sub

    Private Function IsTwinUnlocked() As Boolean
        Return TippingCalibration.AxleLock = Support.SharedSystemTypes.EnumAxleLockState.ALL_UNLOCKED_VAL Or TippingCalibration.AxleLock = Support.SharedSystemTypes.EnumAxleLockState.STR_RALNOTOR_UNLOCKED_VAL
    End Function

    Private Sub GetPlusTippingLineVector(idx As Integer)
        With TippingCalibration
            ' Val reads the leading number and gives 0 for text that is not numeric, so bad cells
            ' usually become 0 instead of failing.
            .LineZ = Val(_lineItemsArr(idx))
            idx += 1

            .LineX = Val(_lineItemsArr(idx))
            idx += 1

            .LineR = Val(_lineItemsArr(idx))
        End With
    End Sub

    Private Function GetLoadAndOtherTipConditions(idx As Integer) As Integer
        With TippingCalibration
            .Tipload = Val(_lineItemsArr(idx))
            idx += 1
            .Stub = Val(_lineItemsArr(idx))
            idx += 1
            .Fore = Val(_lineItemsArr(idx))
            idx += 1
            .Dipper = Val(_lineItemsArr(idx))
            idx += 1
            .Slew = Val(_lineItemsArr(idx))
            idx += 1
            .Cant = Val(_lineItemsArr(idx))
            idx += 1
            .Grad = Val(_lineItemsArr(idx))
            idx += 1
            .HydLimit = CInt(Val(_lineItemsArr(idx)))
            idx += 1

            ' These are cleared here and then filled straight away by GetPlusTippingLineVector
            ' from the next three columns.
            .LineZ = 0
            .LineX = 0
            .LineR = 0
        End With

        Return idx
    End Function

    Private Function GetIndexes(idx As Integer) As Integer
        With TippingCalibration
            .IsRoad = CInt(Val(_lineItemsArr(idx)))
            idx += 1
            .AxleLock = CType(Val(_lineItemsArr(idx)), Support.SharedSystemTypes.EnumAxleLockState)
            idx += 1

            .NominalCant = Val(_lineItemsArr(idx))
            idx += 1
            .NominalGrad = Val(_lineItemsArr(idx))
            idx += 1
            .NominalSlew = Val(_lineItemsArr(idx))
            idx += 1
        End With

        Return idx
    End Function
End Class

''' <summary>
''' Holds state shared by every decoder through Shared fields, so setting it through one decoder
''' affects all of them.
''' </summary>
Public MustInherit Class CalibrationRecordDecoderBase
    Implements ICalibrationRecordDecoder

    Protected Const MinFieldsOfOldestFormatSupported As Integer = 16
    Public Shared _isTwinUnlockedData As Boolean               ' NOTE this setting is for communicating between internal objects
    Protected Shared _forcedRecomputationRequired As Boolean = False

    ''' <summary>
    ''' Write-only switch that any caller can set. Only derived decoders read the flag.
    ''' </summary>
    Public Shared WriteOnly Property ForceTipLineRecomputation() As Boolean
        Set(value As Boolean)
            _forcedRecomputationRequired = value
        End Set
    End Property

    ''' <summary>
    ''' The default decodes nothing and reports False for every line.
    ''' </summary>
    Public Overridable Function DecodeLine(stringRead As String) As Boolean Implements ICalibrationRecordDecoder.DecodeLine
        Return False
    End Function
End Class

Public Class TippingFileReader
    Implements ITippingFileReader

#Region " Constructors    'standard ""A"" section of a class "
    Public Sub New(ByVal recordDecoder As ICalibrationRecordDecoder)
        _recordDecoder = recordDecoder
    End Sub
#End Region

#Region "Private & Protected Member Variables    'standard ""B"" section of a class "
#Region "Const"
    Private Const MaxLines As Integer = 3000
#End Region

#Region "Member Variables (Protected)"
#End Region

#Region "Member Variables (Private)"
    Private ReadOnly _recordDecoder As ICalibrationRecordDecoder
#End Region
#End Region

#Region "Properties    'standard ""F"" section of a class "
#Region "Properties (Public)"
#End Region
#End Region

#Region "Public Methods "
    ''' <summary>
    ''' Every line is passed to the decoder and its result is ignored. Comment and blank lines count
    ''' toward the limit.
    ''' </summary>
    Public Sub ReadFromFile(sr As IO.StreamReader) Implements ITippingFileReader.ReadFromFile
        Dim count As Integer
        While sr.Peek() <> -1
            _recordDecoder.DecodeLine(sr.ReadLine)
            count += 1
            If count > MaxLines Then Throw New ITippingFileReader.BadData("File too long:" & count)
        End While
    End Sub
#End Region

#Region "Private Methods "
#End Region

End Class

End Namespace
