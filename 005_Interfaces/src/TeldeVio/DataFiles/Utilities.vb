Imports System.IO
Imports System.Reflection

Namespace TeldeVio.DataFiles
''' <summary>
''' File and field helpers shared by the data file readers.
''' </summary>
Public Module Utilities

    ''' <summary>
    ''' The whole file, as a stream that a StreamReader can read.
    ''' </summary>
    Public Function ReadAllText(ByVal path As String) As Stream
        Return New MemoryStream(File.ReadAllBytes(path))
    End Function

    ''' <summary>
    ''' The next line, up to its first quote, trimmed; Nothing at the end of the stream.
    ''' </summary>
    Public Function Getstr(ByVal sr As StreamReader) As String
        Dim line = sr.ReadLine()
        If line Is Nothing Then Return Nothing
        Dim quote = line.IndexOf("'"c)
        Return If(quote >= 0, line.Substring(0, quote), line).Trim()
    End Function

    ''' <summary>
    ''' The next line read as a hexadecimal number, with or without an "&amp;H" or "0x" prefix.
    ''' </summary>
    Public Function Gethex(ByVal sr As StreamReader) As Integer
        Dim value = Getstr(sr)
        If value.StartsWith("&H", StringComparison.OrdinalIgnoreCase) OrElse value.StartsWith("0x", StringComparison.OrdinalIgnoreCase) Then value = value.Substring(2)
        Return Convert.ToInt32(value, 16)
    End Function

    ''' <summary>
    ''' Reads the version line, a number followed by a quote and the key.
    ''' </summary>
    Public Function GetFileVersion(ByVal sr As StreamReader, ByVal key As String) As Double
        Dim line = sr.ReadLine()
        If line Is Nothing OrElse Not line.Contains(key) Then Throw New InvalidDataException("No " & key & " line")
        Return Val(line)
    End Function

    ''' <summary>
    ''' The field's value as it is written to a data file: enums as numbers; Nothing where the field
    ''' has no value or is declared as Object.
    ''' </summary>
    Public Function GetValidValue(ByVal obj As Object, ByVal field As FieldInfo) As String
        Dim value = field.GetValue(obj)
        If value Is Nothing OrElse field.FieldType Is GetType(Object) Then Return Nothing
        If field.FieldType.IsEnum Then Return CInt(value).ToString()
        Return value.ToString()
    End Function

    ''' <summary>
    ''' The value of the named public field of obj.
    ''' </summary>
    Public Function GetValue(ByVal obj As Object, ByVal fieldName As String) As Object
        Return obj.GetType().GetField(fieldName).GetValue(obj)
    End Function

End Module
End Namespace
