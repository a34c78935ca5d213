''' <summary>
''' Read-only thresholds for twist, cant, grade and load checks, each Double limit paired with an
''' Integer enable flag, plus an Integer minimum period.
''' </summary>
Public Interface ITrackTwistDataAccess
    ReadOnly Property TrackTwistProtectionEnabled() As Integer
    ReadOnly Property MaxTwistAllowedBeforeCut() As Double
    ''' <summary>
    ''' Read-only here, while IProtectionDataAccess declares this, the rear cant and the twist value
    ''' WriteOnly, so a shared implementation needs both accessors.
    ''' </summary>
    ReadOnly Property MaxFrontCantDifferenceBeforeError() As Double
    ReadOnly Property MaxRearCantDifferenceBeforeError() As Double
    ReadOnly Property MinPeriodFastOutputCut() As Integer
    ReadOnly Property LoadOnHookProtectionEnabled() As Integer
    ReadOnly Property MaxLoadCutsTrackTwistFastOutput() As Double
    ReadOnly Property MaxCantProtectionEnabled() As Integer
    ReadOnly Property MaxCantCutsTrackTwistFastOutput() As Double
    ReadOnly Property MaxGradProtectionEnabled() As Integer
    ReadOnly Property MaxGradCutsTrackTwistFastOutput() As Double
End Interface
