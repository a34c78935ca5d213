' Decodes one comma-separated line of a tipping calibration file per DecodeLine call into a
' TippingCalibrationRecord and hands each complete record to the delegate given at construction.
' Any line mentioning strFormatVersion sets the version, which is kept for later lines. From 2.0
' on, data lines must have exactly 17 columns, read in a fixed order: indices 0 to 4, then 5 to
' 12, then the line vector at 13 to 15, with the date in the last column. Versions below 2.0 raise
' VersionNotSupported, wrong column counts and parse failures raise BadRecord, and blank or
' comment lines return False.
Namespace TeldeVio.DataFiles.Tipping


Public Class CalibrationRecordDecoder
    Inherits CalibrationRecordDecoderBase
    Const CommentCharacter As Char = "'"c
    Private _strFormatVersion As Double = 0.0#
    Private ReadOnly _delegateAddRecordToData As AddRecordToData = Nothing
    Protected ReadOnly Filetype As SharedSystemTypes.EFileTypes
    Private _lineItemsArr As String()
    Protected TippingCalibration As TippingTypes.TippingCalibrationRecord

    Public Sub New(ByVal delegateAddRecordToData As AddRecordToData, _
            ByVal type As SharedSystemTypes.EFileTypes)
        Filetype = type
        _delegateAddRecordToData = delegateAddRecordToData
    End Sub

    ''' <summary>
    ''' Lines with fewer than MinFieldsOfOldestFormatSupported comma-separated items, such as a bare
    ''' version line, are ignored and return False. Until a version line has been read the version
    ''' is 0.0, so the 17-column check is skipped.
    ''' </summary>
    Public Overrides Function DecodeLine(ByVal stringRead As String) As Boolean
        TippingCalibration = New TippingTypes.TippingCalibrationRecord
        Dim isSuccessful As Boolean = False

        _strFormatVersion = GetVersion(stringRead)

        If Not String.IsNullOrEmpty(stringRead.Trim()) AndAlso Not stringRead(0).Equals(CommentCharacter) Then
            _lineItemsArr = stringRead.Trim.Split(","c)
            If (_lineItemsArr.Length >= MinFieldsOfOldestFormatSupported) Then
                ThrowExceptionIfWrongNumberOfFields()

                GetTippingCalibration()
                RecomputeTippingLineVector()

                _delegateAddRecordToData(Filetype, TippingCalibration)
                isSuccessful = True
            End If
        End If

        Return isSuccessful
    End Function

    Private Function GetVersion(ByVal stringRead As String) As String

        ' Everything left of the first apostrophe is taken as the number and rounded to one
        ' decimal, so "2.34 'strFormatVersion" gives 2.3. Non-numeric text makes CDbl throw, and
        ' that exception propagates out of DecodeLine unwrapped.
        Dim leftOfComment As String = (stringRead.Split(CommentCharacter))(0)
        If InStr(stringRead, "strFormatVersion") > 0 Then
            _strFormatVersion = CDbl(Format(CDbl(leftOfComment.Trim()), "0.0"))
            ThrowExceptionForUnsupportedFormats()
        End If
        Return CStr(_strFormatVersion)
    End Function


    Private Sub ThrowExceptionIfWrongNumberOfFields()
        If (_strFormatVersion >= 2.0# And _lineItemsArr.Length <> 17) Then 'NNF
            Throw New ICalibrationRecordDecoder.BadRecord("Wrong number of columns")
        End If
    End Sub

    ''' <summary>
    ''' The three readers share one running index, so their call order fixes the column layout.
    ''' IsTwinUnlocked must come after GetIndexes, which reads AxleLock. Val returns 0 for
    ''' non-numeric text, while errors such as an index past the end of a short line become
    ''' BadRecord.
    ''' </summary>
    Private Sub GetTippingCalibration()
        Dim fieldsIndex As Integer = 0

        Try
            fieldsIndex = GetIndexes(fieldsIndex)
            ' The shared flag is only set here, never cleared, so it stays True across lines and
            ' decoder instances until it is set through IsTwinUnlockedData.
            If IsTwinUnlocked() Then _isTwinUnlockedData = True
            fieldsIndex = GetLoadAndOtherTipConditions(fieldsIndex)
            GetPlusTippingLineVector(fieldsIndex)
            TippingCalibration.Date = _lineItemsArr(_lineItemsArr.Length - 1)

        Catch ex As Exception
            Throw New ICalibrationRecordDecoder.BadRecord("File corrupt: " & If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ex.Message))
        End Try
    End Sub


    ''' <summary>
    ''' Overridable and empty here; it runs after parsing and before the record is handed to the
    ''' delegate.
    ''' </summary>
    Protected Overridable Sub RecomputeTippingLineVector()
        '*** CFA-095 Don't recompute tiptline until a future version is written/testes/needs it
    End Sub

    Private Sub ThrowExceptionForUnsupportedFormats()
        If CSng(_strFormatVersion) < 2.0# Then Throw New ICalibrationRecordDecoder.VersionNotSupported("File format version < 2.0 not supported: " & _strFormatVersion)
    End Sub

    Private Function IsTwinUnlocked() As Boolean
        Return TippingCalibration.AxleLock = SharedSystemTypes.EnumAxleLockState.FrontLockedRearUnlocked Or _
               TippingCalibration.AxleLock = SharedSystemTypes.EnumAxleLockState.FrontUnlockedRearLocked
    End Function

    Private Sub GetPlusTippingLineVector(ByVal idx As Integer)
        TippingCalibration.LineZ = Val(_lineItemsArr(idx))
        idx += 1
        TippingCalibration.LineX = Val(_lineItemsArr(idx))
        idx += 1
        TippingCalibration.LineR = Val(_lineItemsArr(idx))
    End Sub

    Private Function GetLoadAndOtherTipConditions(ByVal idx As Integer) As Integer
        TippingCalibration.Tipload = Val(_lineItemsArr(idx))
        idx += 1
        TippingCalibration.Stub = Val(_lineItemsArr(idx))
        idx += 1
        TippingCalibration.Fore = Val(_lineItemsArr(idx))
        idx += 1
        TippingCalibration.Dipper = Val(_lineItemsArr(idx))
        idx += 1
        TippingCalibration.Slew = Val(_lineItemsArr(idx))
        idx += 1
        TippingCalibration.Cant = Val(_lineItemsArr(idx))
        idx += 1
        TippingCalibration.Grad = Val(_lineItemsArr(idx))
        idx += 1
        TippingCalibration.HydLimit = CInt(Val(_lineItemsArr(idx)))
        idx += 1
        TippingCalibration.LineZ = 0.0
        TippingCalibration.LineX = 0.0
        TippingCalibration.LineR = 0.0
        Return idx
    End Function

    Private Function GetIndexes(ByVal idx As Integer) As Integer
        TippingCalibration.IsRoad = CInt(Val(_lineItemsArr(idx)))
        idx += 1
        TippingCalibration.AxleLock = CType(Val(_lineItemsArr(idx)), SharedSystemTypes.EnumAxleLockState)
        idx += 1
        TippingCalibration.NominalCant = Val(_lineItemsArr(idx))
        idx += 1
        TippingCalibration.NominalGrad = Val(_lineItemsArr(idx))
        idx += 1
        TippingCalibration.NominalSlew = Val(_lineItemsArr(idx))
        idx += 1
        Return idx
    End Function


    Public Delegate Sub AddRecordToData(ByVal filetype As SharedSystemTypes.EFileTypes, ByVal tippingCalibration As TippingTypes.TippingCalibrationRecord)
End Class
End Namespace
