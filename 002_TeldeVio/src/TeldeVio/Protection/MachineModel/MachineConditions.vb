Option Explicit On
Option Infer On

Namespace TeldeVio.Protection.MachineModel
''' <summary>
''' Holds the site conditions chosen for one planning case. MachineModel.Update copies them into the
''' model, and nothing holds a reference to this object afterwards.
''' </summary>
Public Class MachineConditions
    Implements ICloneable

    Public IsRoad As Boolean                'Bool for if machine is on road mode
    Public AxleLockState As SharedSystemTypes.EnumAxleLockState     'Indicate what axle locked state machine is in
    Public IsLul As Boolean                 'Is machine in load under legs mode
    Public IsCwtOut As Boolean              'Bool for if machine is counterweighted
    Public IsLoRail As Boolean              'Bool for if machine has 665 configuration counterweight
    Public IsTandem As Boolean              'Bool for if machine is tandem lift
    Public IsStabiliser As Boolean          'Single Leg stab duty
    Public CantDegrees As Double            'Machine cant angle
    Public GradDegrees As Double            'Machine grad angle
    Public HasJib As Boolean                'True if machine has jib attached
    Public ExtChecked As Boolean            'True if machine has Ext selected in machine setup (M 18/19 options)
    Public ExtnPos As Double                'External Extension position in 0.01m'129=1.29m
    Public HasStandardDipper As Boolean     'Machine has a standard dipper fitted
    Public HookPoint As SharedSystemTypes.EnumHookOn          'hook is for hook point type as shown in enums

    ''' <summary>
    ''' MemberwiseClone copies every field. Changing a Boolean or Double on the copy leaves the
    ''' original untouched.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' create a shallow copy of this object....
        Return DirectCast(MemberwiseClone(), MachineConditions)
    End Function
End Class
End Namespace
