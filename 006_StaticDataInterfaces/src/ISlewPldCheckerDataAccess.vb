Imports Support

''' <summary>
''' Four read-only Double values, plus UserRead, which has the same name and signature as the
''' IProtectionDataAccess subroutine, so one implementation can serve both.
''' </summary>
Public Interface ISlewPldCheckerDataAccess



    ReadOnly Property PeriodWhenLoadLessThan500Kg() As Double

    ReadOnly Property PeriodWhenLoadGreaterThan500Kg() As Double

    ReadOnly Property SlowestSlewRate() As Double

    ReadOnly Property BrakedSlowestSlewRate() As Double

    Sub UserRead()

End Interface
