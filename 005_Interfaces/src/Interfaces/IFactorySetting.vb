' Holds the machine configuration as an EConfigurations value and as a string id, both writable,
' with seven read-only capability flags.
Imports Support.FactoryConfigurations

Namespace Interfaces
    Public Interface IFactorySetting
        Property Configuration As EConfigurations
        Property ConfigurationId As String
        ReadOnly Property IsMEWP As Boolean
        ReadOnly Property IsCivils As Boolean
        ReadOnly Property HasLiftRam As Boolean
        ReadOnly Property IsSsh As Boolean
        ReadOnly Property IsExcavator As Boolean
        ReadOnly Property IsPld As Boolean
        ReadOnly Property TandemFeatureEnabled As Boolean
    End Interface
End Namespace
