' Disposable serial link that can be started, stopped and sent strings. Read fills a byte array
' ByRef and returns NoData, ChecksumFailed or Success.
Namespace Interfaces.RFTandem
    Public Interface ISerialComms : Inherits IDisposable

        Enum ReadStatus
            NoData
            ChecksumFailed
            Success
        End Enum

        Sub Start()
        Sub [Stop]()
        Function Read(ByRef out As Byte()) As ReadStatus
        Sub Send(message As String)

    End Interface
End Namespace
