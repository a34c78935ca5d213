' Writes an object's public fields to a text stream as one annotated line each, reads such lines
' back into the fields, and keeps a 16-bit checksum over the numeric, Boolean, enum and array
' values involved. Fields are found by reflection, and the optional Comment and SectionHeader
' attributes add a header line and trailing text to each written line. SerializeToStream,
' DeserializeFromStream and CalculateCrc16 all fold each value into the running checksum through
' GetCrc16Result. Because each value updates the checksum in turn, the result depends on the order
' in which values are fed.
Imports Support.DataFiles


Namespace StaticData
Public Module SerializeDeserialize


    ''' <summary>
    ''' Returns the checksum of the written values. If addExistingValueAsComment is set, the value
    ''' is also appended in quotes after the comment text. Padding is the column width that the
    ''' value is padded to before the marker.
    ''' </summary>
    Public Function SerializeToStream(ByVal sw As IO.StreamWriter, ByVal obj As Object,
                                      Optional addExistingValueAsComment As Boolean = False,
                                       Optional ByVal padding As Integer = 40) As UInt16
        Dim crc16Result As UInt16 = 0

        Dim type As Type = obj.GetType                      ' grab type info for our target object

        ' GetMembers with no flags returns public members only, so private fields are neither
        ' written nor included in the checksum.
        For Each member In GetPublicMembers(type)
            Dim field As System.Reflection.FieldInfo = GetFieldInfo(type, member)

            ' Index 0 holds the section header and index 1 holds the comment. Both are empty
            ' strings when the attribute is absent.
            Dim custom As String() = GetOptionalCommentAndSectionHeader(field)

            '------------------------------------------------------------------------------------------
            ' Get value of class member. If its worth outputting then send to stream on own line, 
            ' add to crc result
            '------------------------------------------------------------------------------------------
            Dim valueAsString = Utilities.GetValidValue(obj, field)

            ' The raw value, not its text form, goes into the checksum, so formatting the text
            ' never changes the result.
            Dim objValue As Object = field.GetValue(obj)

            If valueAsString IsNot Nothing Then

                WriteOptionalSectionHeader(custom, sw)
                ' For value "12.5", padding 40 and field MaxLoad, the line is "12.5", then 36
                ' spaces, then "'*** ", then MaxLoad padded to 20 characters, a space and the
                ' comment. GetValidNameValuePair relies on this layout when reading the line back.
                sw.WriteLine(GetLineResult(member, valueAsString, custom, padding) &
                (If((addExistingValueAsComment), ControlChars.Quote & valueAsString.ToString & ControlChars.Quote, "")))
                crc16Result = GetCrc16Result(objValue, crc16Result)
            Else
                ' A field whose value GetValidValue cannot render stops the whole write, and lines
                ' already written stay in the stream.
                Throw New InvalidOperationException("Check that " & field.Name &
                                                    " is declared with a known type (not just object)")
            End If
        Next member

        Return crc16Result
    End Function

    ''' <summary>
    ''' Lines that are not pairs, that name no field, or whose value cannot be converted are
    ''' skipped. Names are matched without regard to case. The checksum follows the order of lines
    ''' in the file, so it matches SerializeToStream's result only when the lines keep field order.
    ''' </summary>
    Public Function DeserializeFromStream(ByRef obj As Object, ByVal sr As IO.StreamReader) As UInt16
        Dim crc16Result As UInt16 = 0

        ' ToDictionary throws if two fields differ only by case, because their lowercased keys
        ' collide.
        Dim memberInfoDic As Dictionary(Of String, Reflection.MemberInfo) = GetMemberInfoDictionaryLowerCase(obj.GetType)

        While Not sr.EndOfStream                            ' populate object data from open file
            Dim nameValuePair As String() = GetValidNameValuePair(sr.ReadLine)
            If nameValuePair Is Nothing OrElse memberInfoDic.ContainsKey(nameValuePair(0)) = False Then Continue While

            Dim field As System.Reflection.FieldInfo = CType(memberInfoDic.Item(nameValuePair(0)), System.Reflection.FieldInfo)
            Dim objValue As Object                      ' convert value to a class data type
            ' A badly formed number for a numeric field throws here instead of being skipped. Only
            ' unsupported types and unparsable dates come back as Nothing.
            objValue = GetObjectValue(field, nameValuePair(1))

            '------------------------------------------------------------------------------------------------------
            ' set object data and crc
            '------------------------------------------------------------------------------------------------------
            If objValue Is Nothing Then Continue While                                      ' simply ignore name value pair of unknown name or type
            field.SetValue(obj, objValue)
            crc16Result = GetCrc16Result(objValue, crc16Result)
        End While

        Return crc16Result
    End Function

    ''' <summary>
    ''' Strings leave the checksum unchanged. Types that fall through every branch, such as DateTime
    ''' and TimeSpan, are also left out. In VB, CInt(True) is -1, so Boolean values feed -1 or 0.
    ''' </summary>
    Public Function GetCrc16Result(objValue As Object, crc16Result As UInt16) As UInt16
        If TypeOf objValue Is String Then Return crc16Result

        If HasLargeRange(objValue) Then
            crc16Result = ComputeChecksum(crc16Result, CDbl(objValue))
        ElseIf HasSmallRange(objValue) Or TypeOf objValue Is Boolean Then
            crc16Result = ComputeChecksum(crc16Result, CInt(objValue))
        ElseIf TypeOf objValue Is Array Then
            ' Each element recurses with the running checksum, so nested arrays are walked depth
            ' first in element order.
            Dim arr = TryCast(objValue, Array).Cast(Of Object)()
            crc16Result = arr.Aggregate(CUShort(crc16Result), Function(current, val) GetCrc16Result(val, current))
        End If

        Return crc16Result
    End Function

    ''' <summary>
    ''' Unlike the serializer, fields holding Nothing are skipped instead of raising an error.
    ''' Values are fed in the dictionary's enumeration order of the reflected fields.
    ''' </summary>
    Public Function CalculateCrc16(ByRef obj As Object) As UInt16
        Dim crc16Result As UInt16 = 0

        Dim type As Type = obj.GetType                      ' grab type info for our target object
        Dim memberInfoDic As Dictionary(Of String, Reflection.MemberInfo) = GetMemberInfoDictionaryNormalCase(type)

        For Each item In memberInfoDic
            Dim field As System.Reflection.FieldInfo = GetFieldInfo(type, item.Value)
            Dim objValue As Object = field.GetValue(obj)

            If objValue IsNot Nothing Then                  ' convert value to a class data type
                crc16Result = GetCrc16Result(objValue, crc16Result)
            End If
        Next

        Return crc16Result
    End Function


    '***********************************************************************************************************
    '*************  private
    '***********************************************************************************************************
    Private Function GetPublicMembers(ByVal type As Type)
        Return (From m In type.GetMembers()     ' select all public fields of object
                Where m.MemberType = Reflection.MemberTypes.Field
                Select m)
    End Function

    Private Function GetLineResult(ByVal member As System.Reflection.MemberInfo, ByVal value As String,
                                   custom As String(), ByVal padding As Integer) As String
        ' Trim runs before padding, so values longer than padding push the marker right but are
        ' never cut.
        Return value.ToString.Trim.PadRight(padding) & "'*** " & member.Name.ToString.Trim.PadRight(20) & " " & custom(1)
    End Function

    Private Sub WriteOptionalSectionHeader(custom As String(), ByVal sw As IO.StreamWriter)
        ' Written as its own comment line, which GetValidNameValuePair rejects because the
        ' apostrophe is in the first column.
        If custom(0) <> String.Empty Then sw.WriteLine("' " & custom(0))
    End Sub

    Private Function GetOptionalCommentAndSectionHeader(ByVal field As Reflection.FieldInfo) As String()
        Dim customComment As String = String.Empty
        Dim customSectionHeader As String = String.Empty

        For Each attr In field.GetCustomAttributes(True)
            ' Attributes are matched by type-name text. If a field carries several of the same
            ' kind, the last one wins.
            If attr.GetType().Name = "Comment" Then customComment = (CType(attr, Comment)).Name
            If attr.GetType().Name = "SectionHeader" Then customSectionHeader = (CType(attr, SectionHeader)).Name
        Next

        Return {customSectionHeader, customComment}
    End Function

    Public Function GetFieldInfo(ByVal type As Type, ByVal member As Reflection.MemberInfo) As Reflection.FieldInfo
        ' Static is included, so shared public fields are found as well as instance ones.
        Return type.GetField(member.Name,
                             Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static)
    End Function

    Private Function GetValidNameValuePair(ByVal line As String) As String()
        Dim commentPos As Integer = InStr(line, "'***")       ' signals comment
        ' A pair needs an apostrophe after the first column followed by "***". Lines starting with
        ' an apostrophe are headers or comments and give Nothing. The first "'***" marker ends the
        ' value, so a value may hold a plain apostrophe.
        If commentPos > 1 AndAlso line.Substring(commentPos).Substring(0, 3) = "***" Then
            ' InStr is 1-based and Substring is 0-based. For "12.5 '*** Abc x", commentPos is 6,
            ' the search starts at the A and finds the space at position 14, and the name is
            ' Substring(10, 14-6-5=3), which gives "abc", with value "12.5". A name with no
            ' following space makes the length negative and throws.
            Dim PosOfSpaceAfterValue As Integer = InStr(commentPos + 5, line, " ")
            Return {line.Substring(commentPos + 4, PosOfSpaceAfterValue - commentPos - 5).ToLower,
                           line.Substring(0, commentPos - 1).Trim}
        End If
        Return Nothing
    End Function

    Private Function GetMemberInfoDictionaryLowerCase(type As Type) As Dictionary(Of String, Reflection.MemberInfo)
        Return (From member In type.GetMembers
                Where member.MemberType = Reflection.MemberTypes.Field
                Select member).ToDictionary(Function(member) member.Name.Trim.ToLower)
    End Function

    Private Function GetMemberInfoDictionaryNormalCase(type As Type) As Dictionary(Of String, Reflection.MemberInfo)
        Return (From member In type.GetMembers
                Where member.MemberType = Reflection.MemberTypes.Field
                Select member).ToDictionary(Function(member) member.Name.Trim)
    End Function

    Private Function HasLargeRange(value As Object) As Boolean
        ' These are hashed through the Double overload, which scales by 10. Whole numbers beyond
        ' about 214 million overflow there and contribute 0.
        Return TypeOf value Is UInteger OrElse TypeOf value Is Long OrElse
            TypeOf value Is ULong OrElse TypeOf value Is Single OrElse TypeOf value Is Double
    End Function

    Private Function HasSmallRange(value As Object) As Boolean
        ' Enums are included here, so they hash by their underlying integer.
        Return TypeOf value Is SByte OrElse TypeOf value Is Byte OrElse
            TypeOf value Is Short OrElse TypeOf value Is UShort OrElse TypeOf value Is Integer OrElse
            value.GetType().IsEnum
    End Function

    Private Function GetObjectValue(ByVal field As Reflection.FieldInfo, ByVal fieldValue As String) As Object

        Dim objValue As Object = Nothing

        ' Enum fields must hold the numeric value in the file. The Integer is boxed as is, and
        ' FieldInfo.SetValue is left to accept it for the enum field.
        If field.FieldType.IsEnum Then   ' binary enums
            objValue = CInt(fieldValue)
        Else
            ' all other types
            objValue = GetStringIntBoolOrDateObjValue(field, fieldValue, objValue)
        End If

        Return objValue
    End Function

    ''' <summary>
    ''' The switch is on the CLR type name. Any other type returns the incoming Nothing, which makes
    ''' DeserializeFromStream skip the line.
    ''' </summary>
    Private Function GetStringIntBoolOrDateObjValue(field As System.Reflection.FieldInfo, fieldValue As String, objValue As Object) As Object
        Select Case field.FieldType.Name.ToString.Trim
            Case "String"
                objValue = fieldValue
            Case "TimeSpan"
                objValue = TimeSpan.Parse(fieldValue)
            Case "Single"
                objValue = CType(fieldValue, Single)
            Case "Double"
                objValue = CDbl(fieldValue)    ' NOTE data in PC platform "SETUP.DAT" file store "Single" as "Double"
            Case "Int16"
                objValue = Convert.ToInt16(fieldValue)
            Case "Int32"
                objValue = CInt(fieldValue)
            Case "Int64"
                objValue = Convert.ToInt64(fieldValue)
            Case "UInt16"
                objValue = Convert.ToUInt16(fieldValue)
            Case "UInt32"
                objValue = Convert.ToUInt32(fieldValue)
            Case "UInt64"
                objValue = Convert.ToUInt64(fieldValue)
            Case "Byte"
                objValue = Convert.ToByte(fieldValue)
            Case "Boolean"
                objValue = CBool(fieldValue)
            Case "DateTime"
                ' A date that fails to parse returns Nothing, so the field keeps its prior value
                ' and the checksum is unaffected.
                Try                    ' just ignore error setting date does not affect crc record integrity so does not part of a class data 
                    objValue = CType(fieldValue, DateTime)
                Catch ex As Exception
                End Try
            Case Else
        End Select

        Return objValue
    End Function

    ''' <summary>
    ''' Feeds the low three bytes of ival, least significant first, into the checksum. The top byte
    ''' never takes part. Each pass swaps the checksum's bytes, XORs in the byte and mixes shifted
    ''' copies back in. Every shift result is cast back to UInt16, which keeps it inside 16 bits.
    ''' </summary>
    Private Function ComputeChecksum(usCSum As UInt16, ival As Integer) As UInt16
        Dim ucVal As Byte
        Dim i As Integer
        For i = 1 To 3
            ucVal = 255 And ival
            usCSum = CType(usCSum >> 8 Or CType(usCSum << 8, UInt16), UInt16)
            usCSum = CType(usCSum Xor ucVal, UInt16)
            usCSum = CType(usCSum Xor ((usCSum >> 4) And 15), UInt16)
            usCSum = CType(usCSum Xor CType(usCSum << 12, UInt16), UInt16)
            usCSum = CType(usCSum Xor CType((usCSum And 255) << 5, UInt16), UInt16)
            ' This is an arithmetic shift, so negative values such as -1 feed 255 in each of the
            ' three passes.
            ival = CType(ival >> 8, Int32)
        Next i
        Return usCSum
    End Function

    ''' <summary>
    ''' Values count only to one decimal place. For example, 12.34 and 12.31 both become 123 and
    ''' give the same checksum.
    ''' </summary>
    Private Function ComputeChecksum(usCSum As UInt16, ByVal dval As Double) As UInt16
        Static ival As Integer
        Try
            ' CInt rounds half to even, and values whose scaled form exceeds the Integer range
            ' fall into the Catch branch and hash as 0.
            ival = CInt(dval * 10)
        Catch ex As Exception
            ival = 0
        End Try

        Return ComputeChecksum(usCSum, ival)
    End Function
End Module

End Namespace
