Imports TeldeVio.DataFiles.Tipping

Namespace TeldeVio.DataFiles

    ''' <summary>
    ''' Loads a machine's data files from one folder and keeps its tipping records for the capacity
    ''' calculation.
    ''' </summary>
    Public Class PlannerFileLoader
        Inherits PlannerFileLoaderBase

        ''' <summary>
        ''' Second record store kept beside the base class's own; TippingDataAccess hands it out, so
        ''' capacity code reads tipping records from here.
        ''' </summary>
        Private ReadOnly _tipping As New TippingDataAccess()

        Public Sub New(ByVal path As String)
            MyBase.New(path)
        End Sub

        Public ReadOnly Property TippingDataAccess() As ITippingDataAccess
            Get
                Return _tipping
            End Get
        End Property

        Protected Overrides Sub ReadTippingFile(ByVal fileType As EFileTypes)
            ' Emptied before the base reads the file, so reloading that file type does not keep
            ' its earlier records here.
            _tipping.ClearData(fileType)
            MyBase.ReadTippingFile(fileType)
        End Sub

        Protected Overrides Sub AddRecordToData(ByVal filetype As EFileTypes, _
                                                ByVal tippingCalibration As TippingTypes.TippingCalibrationRecord)
            ' Each record is passed to the base class first and then also added to _tipping.
            MyBase.AddRecordToData(filetype, tippingCalibration)
            _tipping.AddRecordToData(filetype, tippingCalibration)
        End Sub

    End Class

End Namespace
