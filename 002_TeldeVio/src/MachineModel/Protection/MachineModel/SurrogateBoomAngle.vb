' Stores boom angles in a five-slot array indexed by the integer value of the EBooms key, serving
' as both the current and the preemptive angle source, so a value written for a boom reads back
' unchanged.
Imports Support
Imports Support.Sensors.BoomAngles

Namespace MachineModel.Protection.MachineModel
Public Class SurrogateBoomAngle
    Implements IBoomAngleCurrent
    Implements IBoomAnglePreemptive

    Private ReadOnly _angle() As Double = New Double(4) {}

    Public Property FilteredCalibratedAngle(ByVal sensor As SharedSystemTypes.EBooms) As Double Implements Sensors.BoomAngles.IBoomAngleCurrent.FilteredCalibratedAngle, Sensors.BoomAngles.IBoomAnglePreemptive.FilteredCalibratedAngle
        Get
            Return _angle(CInt(sensor))
        End Get
        Set(ByVal value As Double)
            _angle(CInt(sensor)) = value
        End Set
    End Property

End Class
End Namespace
