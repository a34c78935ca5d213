Namespace TeldeVio.DataFiles
''' <summary>
''' Attribute that carries a field's comment, written after the field name in a data file.
''' SerializeDeserialize finds it by the type name "Comment".
''' </summary>
<AttributeUsage(AttributeTargets.All)>
Public Class Comment
    Inherits Attribute

    Private ReadOnly _name As String

    Public Sub New(ByVal name As String)
        _name = name
    End Sub

    Public ReadOnly Property Name() As String
        Get
            Return _name
        End Get
    End Property
End Class
End Namespace
