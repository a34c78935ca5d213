' Builds an array of all members of an enum type from any value of that type.
Imports System.Reflection

Namespace TeldeVio.Utilities
    Public Module EnumOperations
        ''' <summary>
        ''' Only the argument's type matters. The public static fields of an enum are its members,
        ''' so the flags leave out the instance value__ field.
        ''' </summary>
        Public Function EnumToArray(ByVal enumeration As [Enum]) As [Enum]()
            Dim enumType As Type

            enumType = enumeration.GetType()

            Dim fields As FieldInfo() = enumType.GetFields( _
             BindingFlags.Static Or BindingFlags.Public)

            Dim fieldValues(fields.Length - 1) As [Enum]

            For i As Integer = 0 To fields.Length - 1
                fieldValues(i) = DirectCast(fields(i).GetValue(enumeration), [Enum])
            Next

            Return (fieldValues)
        End Function

    End Module
End Namespace
