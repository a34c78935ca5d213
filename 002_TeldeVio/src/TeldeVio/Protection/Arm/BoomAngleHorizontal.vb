Option Strict On
Option Explicit On
Option Infer Off

Imports Interfaces.Sensor
Imports TeldeVio.Utilities
Imports TeldeVio.Sensors.BoomAngles
Imports TeldeVio.SharedSystemTypes

Namespace TeldeVio.Protection.Arm

''' <summary>
''' The quickhitch extends horizontally.  To allow the same code to calculate
''' the points, we fake it into believing that the quickhitch's rotation is
''' horizontal.
''' </summary>
Partial Public Class VerticalExcavator

    ''' <summary>
    ''' Every read returns 0 for any sensor and writes are dropped, so the quick hitch keeps the
    ''' same angle in both the live and predicted lists.
    ''' </summary>
    Private Class BoomAngleHorizontal
        Implements IBoomAngleBase


        Public Property FilteredCalibratedAngle(ByVal sensor As EBooms) As Double Implements TeldeVio.Sensors.BoomAngles.IBoomAngleBase.FilteredCalibratedAngle
            Get
                Return 0
            End Get

            Set(ByVal value As Double)

            End Set
        End Property

    End Class

End Class
End Namespace
