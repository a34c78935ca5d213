' Reads a checksums file from a given folder into an integer array indexed by file type, after
' checking that its header gives format 1.0, and defines the exception raised on a bad header. A
' generic helper reads a file version, then fills a fresh object from a stream. SumsFileRead
' returns the same array object on each call.
Option Strict Off
Option Explicit On

Imports System.IO
Imports TeldeVio.SharedSystemTypes
Imports System
Imports System.Object

Namespace TeldeVio.DataFiles

    Public Class ChecksumsRead

        Public Sub New(path As String)
            _path = path
        End Sub

        Private ReadOnly _path As String
        Private Const ChecksumsFileName As String = "checksums.dat"

        Private Function GetFilePath() As String
            Return _path + "\" + ChecksumsFileName
        End Function


        ''' <summary>
        ''' Upper bound 10 gives 11 slots; any slot not filled below stays zero.
        ''' </summary>
        ReadOnly Checksums As Integer() = New Integer(10) {} 'indexed by EFileTypes

        Public Function SumsFileRead() As Integer()

            ' A missing file is not an error: the array comes back unchanged, all zeros on a first
            ' call.
            If Not File.Exists(GetFilePath()) Then
                Return Checksums
            End If


            Dim sFileNameImage = ReadAllText(GetFilePath())
            Using sr As StreamReader = New StreamReader(sFileNameImage)
                Dim strFileHeader = Getstr(sr)
                Dim strFormatVersion As String
                If IsNumeric(strFileHeader) Then
                    ' The header is normalised to one decimal place, so "1" becomes "1.0" and
                    ' passes the check.
                    strFormatVersion = Format(CType(strFileHeader, Double), "0.0")
                Else
                    Throw New DataFileLoadException("checksums.dat blank")
                End If
                If strFormatVersion <> "1.0" Then
                    Throw New DataFileLoadException("Requires checksums.dat format 1.0, found=" + strFormatVersion)
                End If
                ' Three more header lines are skipped before the checksum values.
                Getstr(sr)
                Getstr(sr)
                Getstr(sr)
                ' One hex value is read per file type, in enum order.
                For iFile = EFileTypes.EMachineDataPlanner To EFileTypes.ERciBackStabilities
                    Checksums(iFile) = Gethex(sr)
                Next
            End Using
            Return Checksums

        End Function

    End Class


    Public Class DataFileLoadException
        Inherits Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class


    Public Class GenericDeserialiser(Of TClass As {New, Class})

        ''' <summary>
        ''' Obj goes through an Object variable and is cast back to TClass after
        ''' DeserializeFromStream fills it.
        ''' </summary>
        Public Function Deserialise(sr As StreamReader) As UShort
            FileVersion = GetFileVersion(sr, "strFormatVersion")
            Dim obj1 As Object
            obj1 = Me.Obj
            Dim result = DeserializeFromStream(obj1, sr)
            Me.Obj = CType(obj1, TClass)
            Return result
        End Function

        ''' <summary>
        ''' The New constraint lets each deserialiser start with its own empty TClass instance.
        ''' </summary>
        Protected Obj As New TClass()
        Protected FileVersion As Double

    End Class


End Namespace
