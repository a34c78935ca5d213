' Base for tipping calibration decoders: DecodeLine returns False unless overridden. The two flags
' are Shared, so every decoder instance reads and writes the same values, which are set from
' outside through the static properties.
Namespace TeldeVio.DataFiles.Tipping


Public MustInherit Class CalibrationRecordDecoderBase
    Implements ICalibrationRecordDecoder

    ''' <summary>
    ''' The fewest comma-separated items a line must have before a decoder tries to read it.
    ''' </summary>
    Protected Const MinFieldsOfOldestFormatSupported As Integer = 9
    Protected Shared _isTwinUnlockedData As Boolean
    Protected Shared _forcedRecomputationRequired As Boolean = False

    Public Overridable Function DecodeLine(ByVal stringRead As String) As Boolean Implements ICalibrationRecordDecoder.DecodeLine
        Return False
    End Function

    Public Shared WriteOnly Property ForceTipLineRecomputation() As Boolean
        Set(ByVal value As Boolean)
            _forcedRecomputationRequired = value
        End Set
    End Property

    Public Shared Property IsTwinUnlockedData() As Boolean
        Get
            Return _isTwinUnlockedData
        End Get
        Set(ByVal value As Boolean)
            _isTwinUnlockedData = value
        End Set
    End Property
End Class
End Namespace
