' Back-stability contract: for an alt flag and axle lock state it reports an EStablityState, and
' with a hook height added it gives a maximum stub angle that may be Nothing.
Namespace MachineModel.Protection.BackStability
    Public Enum EStablityState
        Stable
        CutLeftSlew
        CutRightSlew
    End Enum

    Public Interface IBackStabilityExecute
        ReadOnly Property StabilityState(isAlt As Boolean, lockState As Support.SharedSystemTypes.EnumAxleLockState) As EStablityState
        ReadOnly Property MaxStubAngle(isAlt As Boolean, lockState As Support.SharedSystemTypes.EnumAxleLockState, hookHeight As Double) As Double?
    End Interface
End Namespace
