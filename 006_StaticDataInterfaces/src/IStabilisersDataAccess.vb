''' <summary>
''' Read-only stabiliser options, two Integer angles and several String texts, including four
''' per-corner strings; nothing can be written or saved through it.
''' </summary>
Public Interface IStabilisersDataAccess

    ReadOnly Property StabiliserOption() As Global.Support.SharedSystemTypes.EStabiliserOption

    ''' <summary>
    ''' An Integer enable flag is paired with the Double DblLohDutyChangeRatedMax, which
    ''' IProtectionDataAccess also exposes read-only with the same type.
    ''' </summary>
    ReadOnly Property LohDutyChangeRatedMaxEnabled() As Integer

    ReadOnly Property DblLohDutyChangeRatedMax() As Double

    ReadOnly Property dsLOHModeChangeWarn() As String

    ReadOnly Property DsNo1Leg() As String

    ReadOnly Property Ds2LegsNoAdj() As String

    ReadOnly Property DsStabLoss() As String

    ReadOnly Property DsAllStabLegsUp() As String

    ReadOnly Property EntryAngle() As Integer

    ReadOnly Property ExitAngle() As Integer

    ReadOnly Property StabiliserType() As Global.Support.SharedSystemTypes.EnumStabiliserType


    ReadOnly Property Dsfrontleft() As String

    ReadOnly Property Dsfrontright() As String

    ReadOnly Property Dsrearleft() As String

    ReadOnly Property Dsrearright() As String
End Interface
