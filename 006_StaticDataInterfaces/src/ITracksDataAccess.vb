''' <summary>
''' Two read-only values, an Integer enable flag and the stabiliser option enum.
''' </summary>
Public Interface ITracksDataAccess

    ReadOnly Property SafetySystemEnabled() As Integer

    ReadOnly Property StabiliserOption() As Global.Support.SharedSystemTypes.EStabiliserOption

End Interface
