' Feeds a tipping file to an ICalibrationRecordDecoder one line at a time, ignoring the result of
' DecodeLine and letting its exceptions stop the read.
Imports System.IO

Namespace TeldeVio.DataFiles.Tipping

Public Interface ITippingFileReader
    Sub ReadFromFile(ByVal sr As StreamReader)

    Class BadData : Inherits Exception
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

    End Class

End Interface


Public Class TippingFileReader
    Implements ITippingFileReader

    Private Const MaxLines As Integer = 3000 '*** Only avoid infinite loops
    Private ReadOnly _recordDecoder As ICalibrationRecordDecoder

    Public Sub New(ByVal recordDecoder As ICalibrationRecordDecoder)
        _recordDecoder = recordDecoder
    End Sub

    Public Sub ReadFromFile(ByVal sr As StreamReader) Implements ITippingFileReader.ReadFromFile
        Dim numberOfLinesRead As Integer

        While sr.Peek <> -1
            _recordDecoder.DecodeLine(sr.ReadLine())
            numberOfLinesRead += 1
            ' The 3001st line is still decoded before BadData is thrown, so a file of up to 3000
            ' lines reads without this error.
            If numberOfLinesRead > MaxLines Then
                Throw New ITippingFileReader.BadData("File too long:" & numberOfLinesRead)
            End If
        End While
    End Sub
End Class


End Namespace
