''' <summary>
''' Resolves the active factory configuration from two sources and derives product-family flags from
''' it. The GUID in the settings object wins whenever it names a known configuration, and each such
''' read also copies it into the data-access store. The stored id is used only on a desktop whose
''' settings GUID is not recognised. Every flag property reads Configuration afresh, and because Or
''' does not short-circuit, each one evaluates it once per term, repeating the lookup and the store
''' write each time.
''' </summary>
Public Class ConfigurationIdSetting
    Implements IConfigurationId

    Private ReadOnly _settings As ISettings
    Private ReadOnly _dataAccess As IConfigurationIdSettingDataAccess

    Public Sub New(ByVal settings As ISettings, ByVal dataAccess As IConfigurationIdSettingDataAccess)
        _settings = settings
        _dataAccess = dataAccess
    End Sub

    Public Property Configuration As FactoryConfigurations.EConfigurations Implements IConfigurationId.Configuration
        Get
            ' The configuration in the setting table is the master, rather than the last screen.
            ' Except for the desktop when the setting is -1.
            ' If the desktop is -1, the configuration will be read from the settings table,  
            ' which is set from the Factory Setup screen in the embedded application.
            If FactoryConfigurations.GetConfigurationFromGuiD(_settings.ConfigurationGuid.Trim) >= _
               FactoryConfigurations.EConfigurations.RoadOnly Then

                ' Reached when the trimmed settings GUID is one of the fourteen table entries:
                ' RoadOnly is 0 and an unknown or blank GUID maps to -1, so the test means
                ' "found". Each read that takes this branch overwrites the stored id.
                _dataAccess.ConfigurationId = _settings.ConfigurationGuid.Trim
                Return FactoryConfigurations.GetConfigurationFromGuiD(_settings.ConfigurationGuid.Trim)

            ElseIf _settings.IsDesktop Then
                ' Desktop fallback to the stored id. A stored id that is not in the table also
                ' yields -1 here, and a Nothing id throws at Trim.
                Return FactoryConfigurations.GetConfigurationFromGuiD(_dataAccess.ConfigurationId.Trim)
            End If

            ' -1 is not a named member, so every Is flag and TandemFeatureEnabled come out False
            ' and HasLiftRam comes out True.
            Return CType(-1, FactoryConfigurations.EConfigurations)
        End Get
        Set(value As FactoryConfigurations.EConfigurations)
            ' Only the store is written. When the settings GUID is valid, the next read of
            ' Configuration returns the settings value and overwrites this one.
            _dataAccess.ConfigurationId = FactoryConfigurations.GetGuidFromConfiguration(value)
        End Set
    End Property

    Public Property ConfigurationId As String Implements IConfigurationId.ConfigurationId
        Get
            ' Follows the same precedence as Configuration. The -1 result has no entry in the GUID
            ' table, so a GUID comes back only for a resolved configuration.
            Return FactoryConfigurations.GetGuidFromConfiguration(Configuration)
        End Get
        Set(value As String)
            ' Stores the trimmed string without checking it against the table. An unknown id later
            ' resolves to -1 on the desktop path.
            _dataAccess.ConfigurationId = value.Trim
        End Set
    End Property

    Public ReadOnly Property IsCivils As Boolean Implements IConfigurationId.IsCivils
        Get
            ' The six road-only members across the base, MEWP and SSH families.
            Return Configuration = FactoryConfigurations.EConfigurations.RoadOnly Or _
                   Configuration = FactoryConfigurations.EConfigurations.RoadOnlyToPld Or _
                   Configuration = FactoryConfigurations.EConfigurations.MEWPRoadOnly Or _
                   Configuration = FactoryConfigurations.EConfigurations.MEWPRoadOnlyToPLD Or _
                   Configuration = FactoryConfigurations.EConfigurations.SSHRoadOnly Or _
                   Configuration = FactoryConfigurations.EConfigurations.SSHRoadOnlyToPLD
        End Get
    End Property

    Public ReadOnly Property IsMEWP As Boolean Implements IConfigurationId.IsMEWP
        Get
            Return Configuration = FactoryConfigurations.EConfigurations.MEWPRoadOnly Or _
                   Configuration = FactoryConfigurations.EConfigurations.MEWPRoadOnlyToPLD Or _
                   Configuration = FactoryConfigurations.EConfigurations.MEWPRoadRail Or _
                   Configuration = FactoryConfigurations.EConfigurations.MEWPRoadRailToPLD
        End Get
    End Property

    Public ReadOnly Property HasLiftRam As Boolean Implements IConfigurationId.HasLiftRam
        Get
            ' True for the base road and road-rail members and for -1. False for all eight MEWP
            ' and SSH members.
            Return Not (Configuration = FactoryConfigurations.EConfigurations.MEWPRoadOnly Or _
                        Configuration = FactoryConfigurations.EConfigurations.MEWPRoadOnlyToPLD Or _
                        Configuration = FactoryConfigurations.EConfigurations.MEWPRoadRail Or _
                        Configuration = FactoryConfigurations.EConfigurations.MEWPRoadRailToPLD Or _
                        Configuration = FactoryConfigurations.EConfigurations.SSHRoadOnly Or _
                        Configuration = FactoryConfigurations.EConfigurations.SSHRoadOnlyToPLD Or _
                        Configuration = FactoryConfigurations.EConfigurations.SSHRoadRail Or _
                        Configuration = FactoryConfigurations.EConfigurations.SSHRoadRailToPLD)
        End Get
    End Property

    Public ReadOnly Property IsSsh As Boolean Implements IConfigurationId.IsSsh
        Get
            Return Configuration = FactoryConfigurations.EConfigurations.SSHRoadOnly Or _
                   Configuration = FactoryConfigurations.EConfigurations.SSHRoadOnlyToPLD Or _
                   Configuration = FactoryConfigurations.EConfigurations.SSHRoadRail Or _
                   Configuration = FactoryConfigurations.EConfigurations.SSHRoadRailToPLD
        End Get
    End Property

    Public ReadOnly Property IsExcavator As Boolean Implements IConfigurationId.IsExcavator
        Get
            ' Only the base road-rail members, with or without PLD or RfTandem. The base road-only
            ' members are excluded.
            Return Configuration = FactoryConfigurations.EConfigurations.RoadRail Or _
                    Configuration = FactoryConfigurations.EConfigurations.RoadRailToPld Or _
                    Configuration = FactoryConfigurations.EConfigurations.RoadRailWithRfTandem Or _
                    Configuration = FactoryConfigurations.EConfigurations.RoadRailToPldWithRfTandem
        End Get
    End Property

    Public ReadOnly Property IsPld As Boolean Implements IConfigurationId.IsPld
        Get
            ' The seven members whose names end in ToPld or ToPLD.
            Return Configuration = FactoryConfigurations.EConfigurations.RoadOnlyToPld Or _
                   Configuration = FactoryConfigurations.EConfigurations.RoadRailToPld Or _
                   Configuration = FactoryConfigurations.EConfigurations.RoadRailToPldWithRfTandem Or _
                   Configuration = FactoryConfigurations.EConfigurations.MEWPRoadOnlyToPLD Or _
                   Configuration = FactoryConfigurations.EConfigurations.MEWPRoadRailToPLD Or _
                   Configuration = FactoryConfigurations.EConfigurations.SSHRoadOnlyToPLD Or _
                   Configuration = FactoryConfigurations.EConfigurations.SSHRoadRailToPLD
        End Get
    End Property

    Public ReadOnly Property TandemFeatureEnabled As Boolean Implements IConfigurationId.TandemFeatureEnabled
        Get
            Return Configuration = FactoryConfigurations.EConfigurations.RoadRailToPldWithRfTandem Or _
                   Configuration = FactoryConfigurations.EConfigurations.RoadRailWithRfTandem
        End Get
    End Property

End Class
