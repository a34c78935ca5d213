Namespace Interfaces.RFTandem
    Public Interface ITandemLiftInterface
        ReadOnly Property HasRfLink As Boolean 'Check for physical RF link to chances of receiving a message
        ReadOnly Property InTandemLift As Boolean 'Check boom is in a tandem lift situation (angle, rail, jib off, stabs)
        ReadOnly Property HasTimedOut As Boolean 'Check for last successful message
        ReadOnly Property HasCheckSumErrors As Boolean
        ReadOnly Property IsPaired As Boolean
        ReadOnly Property Load As Double
        ReadOnly Property IndicatorPercentage As Integer 'Send percentage of rated SWL to other machine
        ReadOnly Property SentRequestToCut As Boolean
        ReadOnly Property RequestToCutReceived As Boolean

        ''' <summary>
        ''' The cut and release commands pair with SentRequestToCut and RequestToCutReceived, which
        ''' report each direction of a cut request.
        ''' </summary>
        Sub CutOtherMachine()
        Sub ReleaseOtherMachine()
        Sub ClearRequestToCut()

        'Send is done every 500 ms as part of the ECan events
        Sub GetLoadandIndicator()
        Sub Send() 'Send a message

        Interface IInject
            WriteOnly Property HasRfLink As Boolean
            WriteOnly Property InTandemLift As Boolean
            WriteOnly Property IsPaired As Boolean
            WriteOnly Property Load As Double
            ''' <summary>
            ''' This setter is named IndicatorPercentageInject, unlike the other injected values,
            ''' which keep their read names.
            ''' </summary>
            WriteOnly Property IndicatorPercentageInject As Integer
            WriteOnly Property RequestToCutReceived As Boolean
            WriteOnly Property HasTimedOut As Boolean
        End Interface

    End Interface
End Namespace
