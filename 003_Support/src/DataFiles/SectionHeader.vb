' Declares an attribute that attaches one fixed text label, set at construction and readable
' through Name, to any kind of program element.
Namespace DataFiles
    <AttributeUsage(AttributeTargets.All)>
    Public Class SectionHeader
        Inherits Attribute

        Private _Name As String

        Public Sub New(name As String)
            _Name = name
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return _Name
            End Get
        End Property
    End Class
End Namespace
