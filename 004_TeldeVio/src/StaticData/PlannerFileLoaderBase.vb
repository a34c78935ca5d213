' Loads a folder's planner data. Two settings .dat files and a back-stability .dat file are each
' read twice: once to get a checksum and once to fill a public object. Four tipping .csv files are
' then decoded record by record, XOR-ing a CRC16 of each record into a checksum and counting the
' records per file type. A sums file is read last. Loading succeeds only when the selected
' checksums match that file and the required tipping tables hold records. The checksums and
' counters are filled by LoadDataFiles, so HasRailTippingEntries gives a meaningful answer only
' after it has run.
Imports System.IO
Imports Interfaces.DataFiles
Imports StaticData.Tipping
Imports StaticData.Tipping.ITippingFileReader
Imports Support.DataFiles
Imports Support.DataFiles.TipTableRecord
Imports Support.SharedSystemTypes

Namespace StaticData
Public MustInherit Class PlannerFileLoaderBase
    Private ReadOnly _path As String
    ''' <summary>
    ''' Eleven slots (0 to 10), indexed by the integer value of EFileTypes, the same indexing
    ''' _checkSums uses.
    ''' </summary>
    Private _checksumsCopy(10) As Integer
    Private ReadOnly _checkSums(10) As UShort
    Public ReadOnly PlannerData As New PlannerData
    Public ReadOnly RciBackStabilities As New RciBackStabilities
    Private ReadOnly _tippingRecordCounters As New Dictionary(Of EFileTypes, Integer)

    Sub New(path As String)
        _path = path
    End Sub

    Public Function LoadDataFiles() As Boolean
        ReadPlannerData(Of MachineDataType)(EFileTypes.eMachineDataType)
        ReadPlannerData(Of RciSettings)(EFileTypes.eRciSettings)
        ReadBackStabilityData()
        ReadTippingFile(EFileTypes.eTipTable)
        ReadTippingFile(EFileTypes.eWelnotraTipTable)
        ReadTippingFile(EFileTypes.eCounterWeightTable)
        ReadTippingFile(EFileTypes.eWelnotraCounterWeightTable)
        ' Must come after every read, because the comparison uses the _checkSums slots filled
        ' above.
        SumsFileRead()
        ' The non-short-circuit And evaluates both checks; the result is False if any compared
        ' checksum differs or a required tipping table is empty.
        Return Not PlannerCheckSumsError() And HasTippingEntries()
    End Function

    Private Sub SumsFileRead()
        Dim checksumsRead = New ChecksumsRead(_path)
        _checksumsCopy = checksumsRead.SumsFileRead()
    End Sub

    Private Function PlannerCheckSumsError() As Boolean
        ' Only slots 0, 1, 4, 5, 6, 7 and 10 are compared; any other slot may differ without
        ' failing the load.
        Return _checkSums(0) <> _checksumsCopy(0) Or _checkSums(1) <> _checksumsCopy(1) Or _checkSums(4) <> _checksumsCopy(4) Or
           _checkSums(5) <> _checksumsCopy(5) Or _checkSums(6) <> _checksumsCopy(6) Or _checkSums(7) <> _checksumsCopy(7) Or
           _checkSums(10) <> _checksumsCopy(10)
    End Function

    Private Sub ReadPlannerData(Of TClass As {Class, New})(fileType As EFileTypes)
        Dim deserialiser = New GenericDeserialiser(Of TClass)
        Using reader = New StreamReader(GetDataPath(fileType), True)
            _checkSums(fileType) = deserialiser.Deserialise(reader)
            ' Rewinding and discarding the reader's buffer lets the second deserialisation start
            ' from the beginning; without DiscardBufferedData it would read stale buffered
            ' characters.
            reader.BaseStream.Position = 0
            reader.DiscardBufferedData()
            SerializeDeserialize.DeserializeFromStream(PlannerData, reader)
        End Using
    End Sub

    Private Sub ReadBackStabilityData()
        Dim deserialiser = New GenericDeserialiser(Of RciBackStabilities)
        Using reader = New StreamReader(GetDataPath(EFileTypes.eBackStability), True)
            _checkSums(EFileTypes.eBackStability) = deserialiser.Deserialise(reader)
            reader.BaseStream.Position = 0
            reader.DiscardBufferedData()
            SerializeDeserialize.DeserializeFromStream(RciBackStabilities, reader)
        End Using
    End Sub

    Protected Overridable Sub ReadTippingFile(fileType As EFileTypes)
        Dim reader As StreamReader = Nothing
        Try
            ' A file that fails to open is skipped silently, leaving its checksum slot unchanged
            ' and no counter entry, which the entry checks treat as zero records.
            reader = GetStream(fileType)
        Catch e As Exception
        End Try
        If reader IsNot Nothing Then
            Try
                Dim calibrationRecordDecoder = New CalibrationRecordDecoder(AddressOf AddRecordToData, fileType)
                Dim tippingFileReader = New TippingFileReader(calibrationRecordDecoder)
                ' Resets the slot so the per-record XOR starts fresh; for example, records with
                ' CRCs 0x1234 and 0x00FF leave 0x12CB.
                _checkSums(fileType) = 0
                tippingFileReader.ReadFromFile(reader)
            Catch ex As Exception
                ' A decoding failure is rethrown with the file type's name, and Finally closes the
                ' reader in both cases.
                Throw New Exception("Failed to decode " & fileType.ToString, ex)
            Finally
                reader.Close()
            End Try
        End If
    End Sub

    Protected Overridable Sub AddRecordToData(filetype As EFileTypes, tippingCalibration As TippingCalibrationRecord)
        Try
            ' XOR ignores record order, and two identical records cancel out. If this throws, the
            ' error is only printed and the record is not counted.
            _checkSums(filetype) = _checkSums(filetype) Xor SerializeDeserialize.CalculateCrc16(tippingCalibration)
            If Not _tippingRecordCounters.ContainsKey(filetype) Then _tippingRecordCounters.Add(filetype, 0)
            _tippingRecordCounters(filetype) += 1
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    Private Function HasTippingEntries() As Boolean
        ' Needs at least one tip-table record, plus counterweight records unless
        ' CounterWeightOptions is DISABLED.
        Return (_tippingRecordCounters.ContainsKey(EFileTypes.eTipTable) AndAlso _tippingRecordCounters(EFileTypes.eTipTable) > 0) And
               (PlannerData.CounterWeightOptions = ECounterWeightOptions.DISABLED OrElse
               (_tippingRecordCounters.ContainsKey(EFileTypes.eCounterWeightTable) AndAlso
               _tippingRecordCounters(EFileTypes.eCounterWeightTable) > 0))
    End Function

    Public Function HasRailTippingEntries() As Boolean
        ' Applies the same rule as HasTippingEntries to the Welnotra tip and counterweight tables.
        Return (_tippingRecordCounters.ContainsKey(EFileTypes.eWelnotraTipTable) AndAlso _tippingRecordCounters(EFileTypes.eWelnotraTipTable) > 0) And
               (PlannerData.CounterWeightOptions = ECounterWeightOptions.DISABLED OrElse
               (_tippingRecordCounters.ContainsKey(EFileTypes.eWelnotraCounterWeightTable) AndAlso
               _tippingRecordCounters(EFileTypes.eWelnotraCounterWeightTable) > 0))
    End Function

    Private Function GetStream(filetype As EFileTypes) As StreamReader
        ' The bare file name is used only in the error message.
        Dim fileName As String = filetype.ToString() & ".csv"
        Dim fileFullPath As String = GetTippingFilePath(filetype)
        If Not File.Exists(fileFullPath) Then
            Throw New ITippingFileReader.BadData("File does not exist: " & fileName)
        End If
        Dim fileStream As Stream = Utilities.ReadAllText(fileFullPath)
        Return New StreamReader(fileStream)
    End Function

    Private Function GetDataPath(filetype As EFileTypes) As String
        Return _path & "\" & filetype.ToString() & ".dat"
    End Function

    Private Function GetTippingFilePath(filetype As EFileTypes) As String
        Return _path & "\" & filetype.ToString() & ".csv"
    End Function
End Class
End Namespace
