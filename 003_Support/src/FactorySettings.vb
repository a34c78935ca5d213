<Serializable()>
Public Class FactorySettings

    Public Enum ECanDevice As UInt16
        None
        Pcan
        Fm07
        Pipe
        BestView
        ''' <summary>
        ''' PipeButNotDesktop is fixed at 99. The other members take 0 to 4 in declaration order, so
        ''' inserting a member shifts their values.
        ''' </summary>
        PipeButNotDesktop = 99
    End Enum

    ''' <summary>
    '''     Construction of the product:
    '''     The configuration defines the product you have (E.g. cw27, no pld, pads)
    ''' </summary>
    Public ConfigurationGuid As String = StrDup(36, " ")

    Public CanDevice As ECanDevice = ECanDevice.Pipe
    Public CanSpeed As UInt16 = 0
    Public CanDeviceIndex As UInt16 = 0
    ''' <summary>
    ''' The folder strings start as 40 spaces, in the same way as ConfigurationGuid starts as 36,
    ''' which is the length of a hyphenated GUID.
    ''' </summary>
    Public DataSetFolder As String = StrDup(40, " ")
    Public LoggerFolder As String = StrDup(40, " ")

    ''' <summary>
    ''' These counts are UInt16, so they cannot go above 65535.
    ''' </summary>
    Public NumberOfFilesLoggerNearlyFull As UInt16 = 20000
    Public NumberOfFilesLoggerFull As UInt16 = 30000
    Public MinimumDiskSpaceKb As ULong = 1000000
    Public MaximumEventLogFileSizeBytes As ULong = 20000

    Public ScreenWidth As UInt16 = 1024
    Public ScreenHeight As UInt16 = 600
End Class
