' Writes an object's public fields to a text stream, one per line, and reads such lines back into
' the fields by reflection, along with a CRC-16 over the values. A line holds the value, an
' apostrophe and "***", the field name and an optional comment. A SectionHeader attribute adds a
' preceding apostrophe line, which reading skips. Reading matches names case-insensitively and
' checksums the values it sets in file order, while CalculateCrc16 checksums the current field
' values in reflection order, so the two agree only when they feed the same values in the same
' order.
Imports System.IO
Imports System.Reflection
Imports TeldeVio.Sites.EnumeratedTypes
Imports TeldeVio.SharedSystemTypes
Imports MelveNia2

Namespace TeldeVio.DataFiles


Public Module SerializeDeserialize

    ''' <summary>
    ''' Throws InvalidOperationException at the first field without a usable value, after the lines
    ''' for earlier fields have already gone to sw. addExistingValueAsComment appends the value
    ''' again in double quotes, which reading ignores because the name ends at the space that
    ''' follows it.
    ''' </summary>
    Public Sub SerializeToStream(ByVal sw As StreamWriter, ByVal obj As Object, _
             Optional ByVal addExistingValueAsComment As Boolean = False, Optional ByVal padding As Integer = 40)

        Dim type As Type = obj.GetType()
        For Each member As Object In GetPublicMembers(type)
            Dim field As FieldInfo = GetFieldInfo(type, member)
            ' custom(0) is the section header and custom(1) the field comment, each empty when its
            ' attribute is absent.
            Dim custom As String() = GetOptionalCommentAndSectionHeader(field)

            Dim value As String = Utilities.GetValidValue(obj, field)
            If value IsNot Nothing Then
                WriteOptionalSectionHeader(custom, sw)
                sw.WriteLine(GetLineResult(member, value, custom, padding) & If(addExistingValueAsComment, ChrW(34) & value.ToString & ChrW(34), ""))
            Else
                Throw New InvalidOperationException("Check that " + field.Name + " is declared with a known type (not just object)")
            End If
        Next
    End Sub

    ''' <summary>
    ''' Lines without the marker, unknown names and values that convert to Nothing are skipped,
    ''' leaving those fields unchanged; other conversion errors propagate. The result covers only
    ''' the values actually set, in file order.
    ''' </summary>
    Public Function DeserializeFromStream(ByRef obj As Object, ByVal sr As StreamReader) As UShort
        Dim crc16Result As UShort = 0

        Dim type As Type = obj.GetType()
        Dim dict As Dictionary(Of String, MemberInfo) = GetMemberInfoDictionaryLowerCase(type)

        While Not sr.EndOfStream
            Dim nameValuePair = GetValidNameValuePair(sr.ReadLine())

            If (nameValuePair IsNot Nothing AndAlso dict.ContainsKey(nameValuePair(0))) Then
                Dim _field As FieldInfo = dict(nameValuePair(0))

                Dim validValue As Object = GetObjectValue(_field, nameValuePair(1))
                If validValue IsNot Nothing Then
                    _field.SetValue(obj, validValue)
                    crc16Result = GetCrc16Result(validValue, crc16Result)
                End If
            End If
        End While
        Return crc16Result
    End Function

    ''' <summary>
    ''' Strings are skipped. UInteger, Long, ULong, Single and Double go through the scaled Double
    ''' overload. Smaller integers, enums and Boolean (CInt(True) is -1) go through the Integer
    ''' overload, and arrays are folded element by element. Other types, such as DateTime, leave the
    ''' checksum unchanged.
    ''' </summary>
    Public Function GetCrc16Result(ByVal objValue As Object, ByVal crc16Result As UShort) As UShort

        If Not (TypeOf objValue Is String) _
            Then
            If HasLargeRange(objValue) Then
                crc16Result = ComputeChecksum(crc16Result, CDbl(objValue))
            ElseIf HasSmallRange(objValue) Or TypeOf objValue Is Boolean Then
                crc16Result = ComputeChecksum(crc16Result, CInt(objValue))
            ElseIf TypeOf objValue Is Array _
                Then
                crc16Result = CType(objValue, Array).Cast(Of Object)().Aggregate(crc16Result,
                                                        Function(current, val) GetCrc16Result(val, current))
            End If
        End If

        Return crc16Result
    End Function

    ''' <summary>
    ''' Unlike DeserializeFromStream, this includes every field that is not Nothing, whether a file
    ''' set it or not.
    ''' </summary>
    Public Function CalculateCrc16(ByRef obj As Object) As UInt16
        Dim crc16Result As UShort = 0
        Dim type As Type = obj.GetType()
        Dim dict As Dictionary(Of String, MemberInfo) = GetMemberInfoDictionaryNormalCase(type)

        For Each field As KeyValuePair(Of String, MemberInfo) In dict
            Dim _field As FieldInfo = GetFieldInfo(type, field.Value)
            Dim objValue = _field.GetValue(obj)
            If objValue IsNot Nothing _
                Then crc16Result = GetCrc16Result(objValue, crc16Result)
        Next
        Return crc16Result
    End Function

#Region "Serialization"

    Private Function GetPublicMembers(ByVal type As Type)
        Return From m In type.GetMembers()
               Where m.MemberType = MemberTypes.Field
               Select m
    End Function

    ''' <summary>
    ''' A value longer than padding is not cut; GetValidNameValuePair uses the space after the
    ''' padded name to find where the name ends.
    ''' </summary>
    Private Function GetLineResult(ByVal member As MemberInfo, ByVal value As String, ByVal custom As String(), ByVal padding As Integer) As String
        Return value.ToString.Trim.PadRight(padding) & "'*** " & member.Name.ToString.Trim.PadRight(20) & " " & custom(1)
    End Function

    ''' <summary>
    ''' The header line starts with an apostrophe, so GetValidNameValuePair rejects it when reading.
    ''' </summary>
    Private Sub WriteOptionalSectionHeader(ByVal custom As String(), ByVal sw As StreamWriter)
        If custom(0) <> String.Empty Then
            sw.WriteLine("' " & custom(0))
        End If

    End Sub

    ''' <summary>
    ''' Attributes are recognised by their short type name; if several match, the last one read
    ''' wins.
    ''' </summary>
    Private Function GetOptionalCommentAndSectionHeader(ByVal field As FieldInfo) As String()
        Dim name As String = String.Empty
        Dim sectionHeaderName As String = String.Empty

        For Each attrib In field.GetCustomAttributes(True)
            If attrib.[GetType]().Name = "Comment" Then
                name = (CType(attrib, Comment)).Name
            End If
            If attrib.[GetType]().Name = "SectionHeader" Then
                sectionHeaderName = (CType(attrib, SectionHeader)).Name
            End If
        Next

        Return {sectionHeaderName, name}
    End Function

#End Region

#Region "Deserialization"

    Public Function GetFieldInfo(ByVal type As Type, ByVal member As MemberInfo) As FieldInfo
        Return type.GetField(member.Name, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static)
    End Function

    ''' <summary>
    ''' ic is the 1-based position of the first apostrophe, so the name starts at 0-based ic + 4.
    ''' For "5    '*** Speed  km/h", ic is 6 and fr is 16, so the name is Substring(10, 5) lowered
    ''' to "speed" and the value is the first five characters trimmed, "5". ic &gt; 1 rejects lines
    ''' with no apostrophe (InStr gives 0) and lines that start with one; at least three characters
    ''' must follow it.
    ''' </summary>
    Private Function GetValidNameValuePair(ByVal line As String) As String()
        Dim ic As Integer = InStr(line, "'")
        If (ic > 1 AndAlso line.Substring(ic).Substring(0, 3) = "***") Then
            Dim fr As Integer = InStr(ic + 5, line, " ")
            Return {line.Substring(ic + 4, fr - ic - 5).ToLower(), line.Substring(0, ic - 1).Trim()}
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' ToDictionary throws ArgumentException if two fields differ only in case.
    ''' </summary>
    Private Function GetMemberInfoDictionaryLowerCase(ByVal type As Type) As Dictionary(Of String, MemberInfo)
        Return (From member1 In type.GetMembers() Where member1.MemberType = MemberTypes.Field Select member1).ToDictionary(Function(member) member.Name.Trim().ToLower())
    End Function

    Private Function GetMemberInfoDictionaryNormalCase(ByVal type As Type) As Dictionary(Of String, MemberInfo)
        Return (From member1 In type.GetMembers() Where member1.MemberType = MemberTypes.Field Select member1).ToDictionary(Function(member) member.Name.Trim())
    End Function
#End Region

#Region "Private core helper functions"

    Private Function HasLargeRange(ByVal value As Object) As Boolean
        Return (TypeOf value Is UInteger) OrElse (TypeOf value Is Long) OrElse (TypeOf value Is ULong) _
            OrElse (TypeOf value Is Single) OrElse (TypeOf value Is Double)
    End Function

    Private Function HasSmallRange(ByVal value As Object) As Boolean
        Return (TypeOf value Is SByte) OrElse (TypeOf value Is Byte) OrElse (TypeOf value Is Short) OrElse (TypeOf value Is UShort) _
            OrElse (TypeOf value Is Integer) OrElse (value.GetType().IsEnum)

    End Function

#End Region

#Region "Private Setter functions"
    ''' <summary>
    ''' Enum fields are parsed as integer text and passed to SetValue as a boxed Integer.
    ''' </summary>
    Private Function GetObjectValue(ByVal _field As FieldInfo, ByVal fieldValue As String) As Object
        Dim validValue As Object = Nothing
        If _field.FieldType.IsEnum Then
            validValue = CInt(fieldValue)
        Else
            validValue = GetStringIntBoolOrDateObjValue(_field, fieldValue, validValue)
        End If
        Return validValue
    End Function

    ''' <summary>
    ''' Picks a conversion by the field type's short name. Unlisted types, such as Decimal or Char,
    ''' return objValue, which is Nothing, so the field is skipped. Bad text in the other cases
    ''' throws, except for DateTime.
    ''' </summary>
    Private Function GetStringIntBoolOrDateObjValue(ByVal _field As FieldInfo, ByVal fieldValue As String, ByVal objValue As Object) As Object
        Dim fieldType As String = _field.FieldType.Name.ToString.Trim

        If fieldType = "String" Then
            objValue = fieldValue
        ElseIf fieldType = "TimeSpan" Then
            objValue = TimeSpan.Parse(fieldValue)
        ElseIf fieldType = "Single" Then
            objValue = CSng(fieldValue)
        ElseIf fieldType = "Double" Then
            objValue = CDbl(fieldValue)
        ElseIf fieldType = "Int16" Then
            objValue = Convert.ToInt16(fieldValue)
        ElseIf fieldType = "Int32" Then
            objValue = CInt(fieldValue)
        ElseIf fieldType = "Int64" Then
            objValue = Convert.ToInt64(fieldValue)
        ElseIf fieldType = "UInt16" Then
            objValue = Convert.ToUInt16(fieldValue)
        ElseIf fieldType = "UInt32" Then
            objValue = Convert.ToUInt32(fieldValue)
        ElseIf fieldType = "UInt64" Then
            objValue = Convert.ToUInt64(fieldValue)
        ElseIf fieldType = "Byte" Then
            objValue = Convert.ToByte(fieldValue)
        ElseIf fieldType = "Boolean" Then
            objValue = CBool(fieldValue)
        ElseIf fieldType = "DateTime" Then
            ' An unparsable date leaves the field unchanged and adds nothing to the checksum.
            Try
                objValue = CDate(fieldValue)
            Catch ex As Exception
                'corrupt data found in .iox file and settings xml.
            End Try
        End If
        Return objValue
    End Function

#End Region

#Region "CRC16 checksum functions"
    ''' <summary>
    ''' Feeds the lowest three bytes of ival, low byte first, through a shift-and-xor CRC-16 step,
    ''' so the top byte never counts. For example, 70 feeds 70, 0, 0, and -1 feeds FFh three times
    ''' because &gt;&gt; keeps the sign.
    ''' </summary>
    Private Function ComputeChecksum(ByVal usCSum As UShort, ByVal ival As Integer) As UShort
        Dim B As Byte
        Dim Idx As Integer

        For Idx = 1 To 3
            B = CByte(ival And &HFF)
            ' Swaps the two bytes of the 16-bit sum; << on a UShort drops the bits above bit 15.
            usCSum = CUShort((usCSum >> 8) Or (usCSum << 8))
            usCSum = usCSum Xor B
            usCSum = usCSum Xor ((usCSum >> 4) And &HF)
            usCSum = usCSum Xor (usCSum << 12)
            usCSum = usCSum Xor ((usCSum And &HFF) << 5)
            ival = ival >> 8
        Next

        Return usCSum
    End Function


    ''' <summary>
    ''' Module-level, so it is shared by all callers of the Double overload.
    ''' </summary>
    Private iValResult As Integer
    ''' <summary>
    ''' Scales by 10 and rounds with CInt, with halves going to even: 1.23 feeds 12 and 1.27 feeds
    ''' 13. A scaled value outside the Integer range makes CInt throw, and 0 is fed instead.
    ''' </summary>
    Private Function ComputeChecksum(ByVal usCSum As UShort, ByVal dval As Double) As UShort
        Try 'Decimals are multiplied by 10 and rounded before CRC calc
            iValResult = CInt(dval * 10.0#)
        Catch
            iValResult = 0
        End Try

        Return ComputeChecksum(usCSum, iValResult)
    End Function
#End Region
End Module
End Namespace
