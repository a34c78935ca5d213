' Controls the axle lock through three roles. IExecute holds five parameterless actions, including
' an unlock request, locking road axles on rail and forcing the axles locked. IInject writes the
' lock state and two flags, and IRead reads them back with SafeToUnlock and errors.
Imports Support
Imports Support.SharedSystemTypes

Namespace Interfaces.Protection.AxleLock
    Public Interface IAxleLock

        Interface IExecute
            Sub DoAxleUnlockRequest()
            Sub LockRoadAxlesOnRail()
            Sub ReleaseRoadAxlesLockOnRail()
            ''' <summary>
            ''' A Sub that shares its name with the Boolean property in IInject and IRead, so an
            ''' implementer must keep the two members apart.
            ''' </summary>
            Sub AxleUnlockIsAllowedForCalibration()
            Sub ForceAxlesLocked()
        End Interface

        Interface IInject
            WriteOnly Property AxleLockState As EnumAxleLockState
            WriteOnly Property DisplayBStabIconAxUnlock As Boolean
            WriteOnly Property AxleUnlockIsAllowedForCalibration As Boolean
        End Interface

        Interface IRead
            ReadOnly Property AxleLockState As EnumAxleLockState
            ReadOnly Property DisplayBStabIconAxUnlock As Boolean
            ReadOnly Property AxleUnlockIsAllowedForCalibration As Boolean
            ReadOnly Property SafeToUnlock As Boolean
            Function GetErrors() As List(Of ErrorReport)
        End Interface

    End Interface
End Namespace
