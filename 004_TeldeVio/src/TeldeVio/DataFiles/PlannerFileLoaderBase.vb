' Loads a planner data package from one folder: two .dat files go into the shared PlannerData, one
' goes into RciBackStabilities, and four tipping calibration .csv files are streamed record by
' record through a decoder callback. While loading, a 16-bit checksum is built for each file. For
' .dat files it comes from the deserialiser, and for tipping files it is an XOR of per-record
' CRC16 values. Record counts are also kept for each tipping file. LoadDataFiles runs this
' sequence, then reads the stored checksums and reports success only when all seven match and the
' required tipping records were found.
Imports System.IO
Imports TeldeVio.DataFiles.Tipping
Imports TeldeVio.SharedSystemTypes


Namespace TeldeVio.DataFiles

    ''' <summary>
    ''' ReadTippingFile and AddRecordToData are overridable; an override of AddRecordToData that
    ''' skips the base call leaves checksums and record counters untouched.
    ''' </summary>
    Public MustInherit Class PlannerFileLoaderBase

#Region "members"

        'Path is needed in abstract class as there are different file packages to handle
        Private ReadOnly _path As String
        ''' <summary>
        ''' Eleven entries (indices 0 to 10) indexed by CInt of EFileTypes, so enum values used here
        ''' must stay in that range; SumsFileRead replaces the whole array.
        ''' </summary>
        Private _checksumsCopy() As Integer = New Integer(10) {}
        Private ReadOnly _checkSums() As UInt16 = New UInt16(10) {}

        Public ReadOnly PlannerData As New PlannerData
        Public ReadOnly RciBackStabilities As New RciBackStabilities

#End Region

#Region "contructors"

        Public Sub New(ByVal path As String)
            _path = path
        End Sub

#End Region

#Region "Private Methods"

        Private Sub SumsFileRead()
            Dim reader As New ChecksumsRead(_path)
            _checksumsCopy = reader.SumsFileRead

        End Sub

        ''' <summary>
        ''' Check sums are validated at planner start up.
        ''' </summary>
        Private Function PlannerCheckSumsError() As Boolean
            ' Or evaluates every comparison, and any single mismatch among the seven makes the
            ' result True.
            Return _
                _checkSums(CInt(EFileTypes.EMachineDataPlanner)) <> _checksumsCopy(CInt(EFileTypes.EMachineDataPlanner)) _
                Or _checkSums(CInt(EFileTypes.ERCISettings)) <> _checksumsCopy(CInt(EFileTypes.ERCISettings)) _
                Or _checkSums(CInt(EFileTypes.ETippingCalibrationRadial)) <> _checksumsCopy(CInt(EFileTypes.ETippingCalibrationRadial)) _
                Or _checkSums(CInt(EFileTypes.ETippingCalibrationLuffLuff)) <> _checksumsCopy(CInt(EFileTypes.ETippingCalibrationLuffLuff)) _
                Or _checkSums(CInt(EFileTypes.ETippingCalibrationCWInRadial)) <> _checksumsCopy(CInt(EFileTypes.ETippingCalibrationCWInRadial)) _
                Or _checkSums(CInt(EFileTypes.ETippingCalibrationCWInLuffLuff)) <> _checksumsCopy(CInt(EFileTypes.ETippingCalibrationCWInLuffLuff)) _
                Or _checkSums(CInt(EFileTypes.ERciBackStabilities)) <> _checksumsCopy(CInt(EFileTypes.ERciBackStabilities))
        End Function

        ''' <summary>
        ''' TClass only picks the deserialiser that yields the checksum; the file content always
        ''' lands in the shared PlannerData, so machine data and RCI settings both fill that one
        ''' object.
        ''' </summary>
        Private Sub ReadPlannerData(Of TClass As {Class, New})(ByVal fileType As EFileTypes)

            Dim ser As New GenericDeserialiser(Of TClass)
            ' ReSharper disable once UseObjectOrCollectionInitializer
            Using reader As New StreamReader(GetDataPath(fileType), True)

                'Read Checksum, then reset reader and deserialise
                _checkSums(fileType) = ser.Deserialise(reader)
                ' Rewinding the base stream alone would keep characters the reader already
                ' buffered; discarding them makes the second pass start at byte 0.
                reader.BaseStream.Position = 0
                reader.DiscardBufferedData()

                SerializeDeserialize.DeserializeFromStream(PlannerData, reader)

            End Using
        End Sub

        Private Sub ReadBackStabilityData()
            Dim ser As New GenericDeserialiser(Of RciBackStabilities)
            ' ReSharper disable once UseObjectOrCollectionInitializer
            Using reader As New StreamReader(GetDataPath(EFileTypes.ERciBackStabilities), True)

                'Read Checksum, then reset reader and deserialise
                _checkSums(CInt(EFileTypes.ERciBackStabilities)) = ser.Deserialise(reader)
                reader.BaseStream.Position = 0
                reader.DiscardBufferedData()

                SerializeDeserialize.DeserializeFromStream(RciBackStabilities, reader)

            End Using
        End Sub

        Protected Overridable Sub ReadTippingFile(ByVal fileType As EFileTypes)
            Dim reader As StreamReader = Nothing
            Try
                reader = GetStream(fileType)
            Catch exception As Exception
            End Try

            ' A missing or unopenable tipping file is skipped: its checksum keeps its earlier
            ' value (zero on a fresh loader) and no record counter is created.
            If reader Is Nothing Then Return
            Try
                Dim recorddecoder As New CalibrationRecordDecoder(AddressOf AddRecordToData, fileType)
                Dim tippingFile As New TippingFileReader(recorddecoder)

                ' Starting the XOR from zero makes a reload of the same file give the same
                ' checksum instead of combining with a previous run.
                _checkSums(CInt(fileType)) = 0
                tippingFile.ReadFromFile(reader)
            Catch ex As Exception
                Throw New Exception("Failed to decode " & fileType.ToString, ex)
            Finally
                reader.Close()
            End Try
        End Sub

        Protected Overridable Sub AddRecordToData(ByVal filetype As EFileTypes, _
                                        ByVal tippingCalibration As Tipping.TippingTypes.TippingCalibrationRecord)
            Try
                ' XOR makes the sum independent of record order; two identical records cancel,
                ' e.g. CRCs 0x1234 and 0x1234 together contribute 0.
                _checkSums(CInt(filetype)) = _checkSums(CInt(filetype)) Xor _
                          SerializeDeserialize.CalculateCrc16(tippingCalibration)


                If (Not _tippingRecordCounters.ContainsKey(filetype)) Then _tippingRecordCounters.Add(filetype, 0)
                _tippingRecordCounters(filetype) += 1
            Catch ex As Exception
                ' A record whose CRC throws is neither folded into the checksum nor counted, and
                ' decoding carries on.
                Console.WriteLine(ex.Message)
            End Try
        End Sub

        Private Function HasTippingEntries() As Boolean
            ' The counters are indexed directly, so this expects a radial entry, plus a CW-in
            ' radial entry when counterweight options are not None; OrElse skips that lookup when
            ' they are None.
            Return (_tippingRecordCounters(EFileTypes.ETippingCalibrationRadial) > 0 And
                    (PlannerData.CounterWeightOptions = ECounterWeightOptions.None _
                    OrElse _tippingRecordCounters(EFileTypes.ETippingCalibrationCWInRadial) > 0))
        End Function

        Public Function HasRailTippingEntries() As Boolean
            ' Same rule for the luff-luff files, but ContainsKey guards each lookup, so a file
            ' with no decoded records simply yields False.
            Return ((_tippingRecordCounters.ContainsKey(EFileTypes.ETippingCalibrationLuffLuff) AndAlso
                    _tippingRecordCounters(EFileTypes.ETippingCalibrationLuffLuff) > 0) And
                    (PlannerData.CounterWeightOptions = ECounterWeightOptions.None _
                    OrElse (_tippingRecordCounters.ContainsKey(EFileTypes.ETippingCalibrationCWInLuffLuff) AndAlso
                    _tippingRecordCounters(EFileTypes.ETippingCalibrationCWInLuffLuff) > 0)))
        End Function

        ''' <summary>
        ''' A key appears only when a file's first record is added.
        ''' </summary>
        Private ReadOnly _tippingRecordCounters As New Dictionary(Of EFileTypes, Int32)

        Private Function GetStream(ByVal filetype As EFileTypes) As StreamReader
            Dim fileName = filetype.ToString & ".csv"

            ' ... Is the file there?
            Dim path As String = GetTippingFilePath(filetype)
            If Not IO.File.Exists(path) Then
                ' Caught by ReadTippingFile, which then skips the file.
                Throw New ITippingFileReader.BadData("File does not exist: " & fileName)
            End If

            ' ... Create Stream and attach the StreamReader
            Dim stream = Utilities.ReadAllText(path)
            Dim str = New StreamReader(stream)
            Return str
        End Function

        Private Function GetDataPath(ByVal filetype As EFileTypes) As String
            Dim fileName = filetype.ToString & ".dat"
            ' E.g. _path "D:\pkg" with EMachineDataPlanner gives D:\pkg\EMachineDataPlanner.dat; a
            ' trailing backslash in _path is not trimmed.
            Return _path & "\" & fileName
        End Function

        Private Function GetTippingFilePath(ByVal filetype As EFileTypes) As String
            Dim fileName = filetype.ToString & ".csv"
            Return _path & "\" & fileName
        End Function

#End Region

        ''' <summary>
        ''' PlannerData must be filled before the tipping checks read CounterWeightOptions, and
        ''' every file is read before the stored sums are compared; exceptions from .dat reads or
        ''' tipping decoding reach the caller.
        ''' </summary>
        Public Function LoadDataFiles() As Boolean
            'Non Tipping files
            ReadPlannerData(Of MachineDataType)(EFileTypes.EMachineDataPlanner)
            ReadPlannerData(Of RciSettings)(EFileTypes.ERCISettings)
            ReadBackStabilityData()

            'Tipping files
            ReadTippingFile(EFileTypes.ETippingCalibrationRadial)
            ReadTippingFile(EFileTypes.ETippingCalibrationLuffLuff)
            ReadTippingFile(EFileTypes.ETippingCalibrationCWInRadial)
            ReadTippingFile(EFileTypes.ETippingCalibrationCWInLuffLuff)

            'Read the check sums file
            SumsFileRead()

            ' Not binds tighter than And, and And evaluates both sides, so HasTippingEntries runs
            ' even after a checksum mismatch.
            Return Not PlannerCheckSumsError() And HasTippingEntries()
        End Function

    End Class

End Namespace
