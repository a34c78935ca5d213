' Declares the per-line decoding contract and the two exceptions a decoder raises: BadRecord for
' malformed lines and VersionNotSupported for rejected formats.
Namespace TeldeVio.DataFiles.Tipping

Public Interface ICalibrationRecordDecoder
    Function DecodeLine(ByVal stringRead As String) As Boolean

    Class BadRecord : Inherits Exception
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Class VersionNotSupported : Inherits Exception
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

End Interface

End Namespace
