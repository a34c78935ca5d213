Imports TeldeVio.Protection.SystemState
Imports TeldeVio.Protection.ZBoom

'as you continue to carve strangler fig to separate data from algo you should continue to use an isystemstate
'interface but here, now, when you cannot just "new"a systemstate object( it needs a syscofig) so the idea just occured to me,
'lets create a surrogatesystemstate class in the canonical machine, which implements the isystemstate interface and has 
'only a native object model, even better, it can have algo independent data that changes with cwt etc. that might be useful for taking some
'software only decisions about machine usage etc.

Namespace TeldeVio.Protection.MachineModel
''' <summary>
''' this is an algo free class
''' it first showed up as a replacement for systemstate in the JibCapacity application
''' in time, the algo will transition into system state
''' so that systemstate shrinks and eventually becomes part of this namespace
''' please do not place any logic into this class until the system state has been migrated over
''' </summary>
Public Class SurrogateSystemState : Implements TeldeVio.Protection.SystemState.ISystemState.IRead

    'SystemState needed these field replacements
    Private _liftRam As TeldeVio.Protection.LiftRam.ILiftRam

    ''' <summary>
    ''' These public fields are the settable state that the interface properties below return. By
    ''' default the machine has Cwt20, an unlocked axle, and every flag false.
    ''' </summary>
    Public Alt As SharedSystemTypes.ECwt = SharedSystemTypes.ECwt.WithCwt
    Public AltDipFitted As Boolean = False
    Public LockState As SharedSystemTypes.EnumAxleLockState = SharedSystemTypes.EnumAxleLockState.AllUnlocked
    Public InTandLift As Boolean = False
    Public IsLul As Boolean = False
    Public IsLoRail As Boolean = False
    Public IsRoadMode As Boolean = False
    Public IsJibAttached As Boolean = False
    Public IsOneStabiliserLegDown As Boolean = False
    Public StabDuty As Boolean = False


    'SystemState needed this implementation
    Public WriteOnly Property LiftRam As TeldeVio.Protection.LiftRam.ILiftRam
        Set(ByVal value As TeldeVio.Protection.LiftRam.ILiftRam)
            ' HydLoadMax reads through this lift ram and there is no default. It must be set
            ' before HydLoadMax is read, or that read fails on Nothing.
            _liftRam = value
        End Set
    End Property


#Region "ISystemState"

    Public ReadOnly Property AltData As SharedSystemTypes.ECwt Implements ISystemState.IRead.AltData
        Get
            Return Alt
        End Get
    End Property

    Public ReadOnly Property AltDipperFitted As Boolean Implements ISystemState.IRead.AltDipperFitted
        Get
            Return AltDipFitted
        End Get
    End Property

    Public ReadOnly Property AxleLockState As SharedSystemTypes.EnumAxleLockState Implements ISystemState.IRead.AxleLockState
        Get
            Return LockState
        End Get
    End Property

    ''' <summary>
    ''' Taken from the lift ram rather than stored here, so it follows whatever lift ram was last
    ''' assigned.
    ''' </summary>
    Public ReadOnly Property HydLoadMax() As Double Implements ISystemState.IRead.HydLoadMax
        Get
            Return _liftRam.HydLoadMax
        End Get
    End Property

    Public ReadOnly Property InTandemLift As Boolean Implements ISystemState.IRead.InTandemLift
        Get
            Return InTandLift
        End Get
    End Property

    Public ReadOnly Property IsDigMode As Boolean Implements ISystemState.IRead.IsDigMode
        Get
            'assume all surrogate VB6 machines lack dig mode
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Always False, so anything gated on a detected error never fires for this state.
    ''' </summary>
    Public ReadOnly Property IsErrorDetected() As Boolean Implements ISystemState.IRead.IsErrorDetected
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property IsLondonUnderground As Boolean Implements ISystemState.IRead.IsLondonUnderground
        Get
            Return IsLul
        End Get
    End Property

    Public ReadOnly Property IsLowRail As Boolean Implements ISystemState.IRead.IsLowRail
        Get
            Return IsLoRail
        End Get
    End Property

    ''' <summary>
    ''' Always False, so override handling never takes effect through this state.
    ''' </summary>
    Public ReadOnly Property IsOverride As Boolean Implements ISystemState.IRead.IsOverride
        Get
            'not used during load chart calculations
            Return False
        End Get
    End Property

    Public ReadOnly Property IsRoad As Boolean Implements ISystemState.IRead.IsRoad
        Get
            Return IsRoadMode
        End Get
    End Property

    ''' <summary>
    ''' Always False, so paired tandem behaviour is never selected, even when InTandLift is True.
    ''' </summary>
    Public ReadOnly Property IsTandemPaired As Boolean Implements ISystemState.IRead.IsTandemPaired
        Get
            'Ignore
            Return False
        End Get
    End Property

    Public ReadOnly Property JibAttached As Boolean Implements ISystemState.IRead.JibAttached
        Get
            Return IsJibAttached
        End Get
    End Property

    Public ReadOnly Property OneStabiliserLegDown As Boolean Implements ISystemState.IRead.OneStabiliserLegDown
        Get
            Return IsOneStabiliserLegDown
        End Get
    End Property

    Public ReadOnly Property StabiliserDuty() As Boolean Implements ISystemState.IRead.StabiliserDuty
        Get
            Return StabDuty
        End Get
    End Property

    ''' <summary>
    ''' Always Straight, so no Z-boom position-dependent branch is ever taken.
    ''' </summary>
    Public ReadOnly Property ZBoomPosition() As IZBoomMode.EzBoomPosition Implements ISystemState.IRead.ZBoomPosition
        Get
            'superlift does not have this
            Return IZBoomMode.EzBoomPosition.Straight
        End Get
    End Property

#End Region

End Class
End Namespace
