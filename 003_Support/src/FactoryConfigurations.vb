' Maps the fourteen configuration members and the two authentication types to fixed GUID strings
' and back, using each enum's numeric value as an array index. Lookups by GUID trim the input and
' need an exact, case-sensitive match. An unknown GUID comes back as -1 cast to the enum.
Option Explicit On
Option Strict On

Public Module FactoryConfigurations
    ''' <summary>
    ''' Member order is the index into StrConfigurationIDs, so a new member needs its GUID at the
    ''' same position in that array.
    ''' </summary>
    Public Enum EConfigurations
        RoadOnly
        RoadOnlyToPld
        RoadRail
        RoadRailToPld
        RoadRailWithRfTandem
        RoadRailToPldWithRfTandem
        MEWPRoadOnly
        MEWPRoadOnlyToPLD
        MEWPRoadRail
        MEWPRoadRailToPLD
        SSHRoadOnly
        SSHRoadOnlyToPLD
        SSHRoadRail
        SSHRoadRailToPLD
    End Enum

    Public Enum EAuthenticationTypes
        ''' <summary>
        ''' Installer is 0, so it lines up with the first authentication GUID.
        ''' </summary>
        Installer = 0
        FieldServiceEngineer
    End Enum

    ReadOnly StrConfigurationIDs As String() = _
        New String() {"AEB0381D-8A14-4D80-A78B-BADF7A1A3A9F", "E9E37492-D02A-460D-AE48-D8587A9CA14F", _
                      "7CA81BBA-9F14-4A9E-A93B-62E08879904E", "C6A0C3CF-FD9E-4FD0-A77B-0583984F51C3", _
                      "92EA10F8-7B47-4BBF-B5D4-EA2F09DBE459", "87AF0EB9-700F-4AE3-80C8-9CFCE2117E21", _
                      "236196AF-F4DF-4621-B33A-6F115A4DB682", "E7DCC6F0-A627-4DDA-A80E-446A01485930", _
                      "BCBD04D5-4DBF-4D26-AABA-C6AD72926D47", "F120C920-FA1E-4169-A8A8-ACE66AFEC39A", _
                      "068040B4-B979-4B07-9C94-E3A8BD658FB7", "002BEB88-E51C-408B-9627-C284D75B3EDB", _
                      "12F7636D-FEBB-43CD-B06A-7F5DDAA56EBD", "DAE89F68-5EAB-44B9-A94D-9C2F683F8733"}

    ReadOnly StrAuthenticationIds As String() = _
        New String() {"D0E97DBA-6927-4DD4-9914-38127E68F383", "3910E231-EA0D-4D79-8285-4654464A4750"}


    ''' <summary>
    ''' Array.IndexOf returns -1 when nothing matches, for example for a blank string. Nothing
    ''' throws at Trim.
    ''' </summary>
    Public Function GetConfigurationFromGuiD(ByVal value As String) As EConfigurations
        Return CType(Array.IndexOf(StrConfigurationIDs, value.Trim), EConfigurations)
    End Function

    ''' <summary>
    ''' Only the values 0 to 13 index the table. -1 or any other value throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Public Function GetGuidFromConfiguration(ByVal configuration As EConfigurations) As String
        Return StrConfigurationIDs(CInt(configuration))
    End Function

    Public Function GetAuthenticationFromGuiD(ByVal value As String) As EAuthenticationTypes
        Return CType(Array.IndexOf(StrAuthenticationIds, value.Trim), EAuthenticationTypes)
    End Function

    Public Function GetGuidFromAuthentication(ByVal auth As EAuthenticationTypes) As String
        Return StrAuthenticationIds(CInt(auth))
    End Function

End Module
