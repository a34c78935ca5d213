' Pairs ApplyDefault with four parameterless capability queries and IsCritical, which answers for
' one ELogicalOutput.
Imports Support.OutputTypes

Namespace Interfaces.IOMapping
    Public Interface IOutputDefaults
        Function ApplyDefault() As Boolean
        Function IsHeightLimitCapable() As Boolean
        Function IsSlewLimitCapable() As Boolean
        Function IsStabilityCapable() As Boolean
        Function IsWallLimitCapable() As Boolean
        Function IsCritical(logical As ELogicalOutput) As Boolean
    End Interface
End Namespace
