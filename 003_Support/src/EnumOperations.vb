Imports System.Reflection

Public Module EnumOperations
    ''' <summary>
    ''' Return an array of Enum elements. Only static public elements are found.
    ''' To get all elements of an enumeration E.g. For ddl binding exercises
    ''' </summary>
    ''' <param name="enumeration">Enumeration of interest</param>
    ''' <returns>Array of Enum objects</returns>
    Public Function EnumToArray(enumeration As [Enum]) As [Enum]()
        ' An enum's public static fields are exactly its named members. The backing value field is
        ' an instance field, so it is left out.
        Dim fields As FieldInfo() = enumeration.[GetType]().GetFields(BindingFlags.[Static] Or BindingFlags.[Public])
        Dim values As [Enum]() = New [Enum](fields.Length - 1) {}
        For i As Integer = 0 To fields.Length - 1
            ' GetValue on a static field ignores the instance argument and returns the boxed
            ' member.
            values(i) = DirectCast(fields(i).GetValue(enumeration), [Enum])
        Next

        Return values
    End Function
End Module
