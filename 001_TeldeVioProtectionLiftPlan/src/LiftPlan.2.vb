Partial Public Class LiftPlan

    ''' <summary>
    ''' Runs the reach, wall and distance-to-hook checks and leaves their outcome in the result:
    ''' InReachResult, a short ErrorReason and the full ErrorText. A dipper end below the floor
    ''' counts as out of reach.
    ''' </summary>
    Private Function ValidInput() As Boolean
        Dim msg As String = String.Empty
        _liftResult.ErrorReason = String.Empty
        _liftResult.InReachResult = _inputValidation.TestReach(_liftConditions, msg)
        _liftResult.ErrorText = msg
        If Not _liftResult.InReachResult.InReach Then
            _liftResult.ErrorReason = "Out Of Reach"
            Return False
        End If

        msg = String.Empty
        If _inputValidation.IsWallTooFar(_liftConditions, msg) OrElse
           _inputValidation.IsWallTooClose(_liftConditions, _liftResult, msg) OrElse
           _inputValidation.IsDistanceToHookTooClose(_liftConditions, _liftResult, msg) Then
            _liftResult.InReachResult = New LiftPlanTypes.InReachResult(False, False)
            _liftResult.ErrorReason = msg
            _liftResult.ErrorText = msg
            Return False
        End If
        Return True
    End Function

End Class
