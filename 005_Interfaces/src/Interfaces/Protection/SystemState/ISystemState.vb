' Holds system state in three roles. IExecute enters and leaves dig mode, sets and clears the
' override, and reads IsOverride. IInject sets three configuration flags. IRead gathers read-only
' facts such as dig mode, errors, axle lock, stabiliser and tandem status, with a warnings list.
Imports Support
Imports Support.SharedSystemTypes

Namespace Interfaces.Protection.SystemState
    Public Interface ISystemState


        Interface IExecute
            Sub StartDigMode()
            Sub ExitDigMode()
            Sub SetOverride()
            Sub ClearOverride()
            ReadOnly Property IsOverride As Boolean
        End Interface

        Interface IInject
            WriteOnly Property AltDipperFitted As Boolean
            WriteOnly Property IsLondonUnderground As Boolean
            WriteOnly Property IsLowRail As Boolean
        End Interface

        ''' <summary>
        ''' IsOverride appears in both IExecute and IRead, and the three flags written by IInject
        ''' are read back here.
        ''' </summary>
        Interface IRead
            ReadOnly Property AltDipperFitted As Boolean
            ReadOnly Property JibAttached As Boolean
            ReadOnly Property IsDigMode As Boolean
            ReadOnly Property IsErrorDetected As Boolean
            ''' <summary>
            ''' Reuses the EzBoomPosition enum nested in Arm.IZBoomMode, so both interfaces report
            ''' the same four values.
            ''' </summary>
            ReadOnly Property ZBoomPosition As Arm.IZBoomMode.EzBoomPosition
            ReadOnly Property HydLoadMax As Double
            ReadOnly Property IsLowRail As Boolean
            ReadOnly Property IsLondonUnderground As Boolean
            ReadOnly Property AxleLockState As EnumAxleLockState
            ReadOnly Property AltData As ECwt
            ReadOnly Property IsRoad As Boolean
            ReadOnly Property StabiliserDuty As Boolean
            ReadOnly Property OneStabiliserLegDown As Boolean
            ReadOnly Property InTandemLift As Boolean
            ReadOnly Property IsTandemPaired As Boolean
            ReadOnly Property IsCop0008Tandem As Boolean
            ReadOnly Property IsOverride As Boolean
            Function GetWarnings() As List(Of ErrorReport)
        End Interface

    End Interface
End Namespace
