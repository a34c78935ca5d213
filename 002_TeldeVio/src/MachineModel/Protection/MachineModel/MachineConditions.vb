' Plain record of machine state flags and angles with public fields and no logic; Clone returns a
' MemberwiseClone copy, so changing a Boolean or Double field of the copy leaves the original
' unchanged.
Imports Support.SharedSystemTypes

Namespace MachineModel.Protection.MachineModel
    Public Class MachineConditions
        Implements ICloneable

        Public IsRoad As Boolean
        Public AxleLockState As EnumAxleLockState
        Public IsLul As Boolean
        'Has the counterweight been lifted?
        Public IsCwtOut As Boolean
        Public IsLoRail As Boolean
        Public IsTandem As Boolean
        Public IsCop0008TandemPaired As Boolean
        Public IsStabiliser As Boolean
        Public CantDegrees As Double
        Public GradDegrees As Double
        'Has the machine had it's jib attached.
        Public HasJib As Boolean
        Public ExtChecked As Boolean
        Public ExtnPos As Double
        Public HasStandardDipper As Boolean
        Public HookPoint As EnumHookOn

        Public Function Clone() As Object Implements ICloneable.Clone
            Return MemberwiseClone()
        End Function
    End Class
End Namespace
