Imports TeldeVio.Utilities
Imports TeldeVio.SharedSystemTypes
Imports System.Collections.Generic
Imports TeldeVio.InputOutput


Namespace TeldeVio.Protection.Arm
''' <summary>
''' Used to define the interface for a DxR Arm
''' </summary>
Partial Public Interface IVertical

#Region "Test Only Interface"
    ''' <summary>
    ''' Read-only view of the arm. IMachineLoadCoGCalculator.IExecute.Calculate takes this view as
    ''' its arm input.
    ''' </summary>
    Interface ITest


        ReadOnly Property HasForeBoom() As Boolean
        ReadOnly Property AltDipperFitted() As Boolean
        ReadOnly Property JibAttached() As Boolean

        ReadOnly Property HookConfigOption() As EnumHookConfigOption

        'Arm Cog stuff
        Default ReadOnly Property IncludedAngles(ByVal boom As EBooms) As Double

        ''' <summary>
        ''' Per-boom limits, paired with the included angle read through the default indexer above.
        ''' </summary>
        ReadOnly Property MinIncludedAngles(ByVal boom As EBooms) As Double
        ReadOnly Property MaxIncludedAngles(ByVal boom As EBooms) As Double

        ReadOnly Property CogX(ByVal boom As EBooms) As Double
        ReadOnly Property CogY(ByVal boom As EBooms) As Double
        ReadOnly Property ArmCoGToStubPin() As CoG
        ReadOnly Property ArmCoGToCentre() As CoG
        ReadOnly Property Highest() As Double
        ReadOnly Property HighestTarget() As Double
        ReadOnly Property ArmStartPoint() As VerticalPoint
        ReadOnly Property HighestCurrentEnd() As Double
        ReadOnly Property TargetStartPoint(ByVal boom As EBooms) As VerticalPoint
        ReadOnly Property TargetEndPoint(ByVal boom As EBooms) As VerticalPoint
        ReadOnly Property ActualEndPoint(ByVal boom As EBooms) As VerticalPoint
        ReadOnly Property ActualStartPoint(ByVal boom As EBooms) As VerticalPoint
        ReadOnly Property ArmStopped() As Boolean

        'Vertical load stuff
        ReadOnly Property StubPin() As VerticalPoint
        ReadOnly Property EndArmToSlewCentreAhead() As Double
        ReadOnly Property IsDipperArmHeadHigherThanTail() As Boolean
        ReadOnly Property JibHeadHigherThanDipperHead() As Boolean
        ReadOnly Property HookToStubPin() As VerticalPoint
        ReadOnly Property HookToSlewCentre() As VerticalPoint
        ReadOnly Property IsLoadBelowForeBoomPin() As Boolean
        ReadOnly Property IsLoadBelowStubOrigin() As Boolean
        ReadOnly Property EndArmToStubPin() As VerticalPoint
        ReadOnly Property EndArmToSlewCentreCurrent() As Double
        ReadOnly Property EndLastBoomToSlewCentreCurrent() As VerticalPoint
        ReadOnly Property EndLastBoomToSlewCentreAhead() As VerticalPoint

    End Interface
#End Region


#Region "Setup Interface"
    ''' <summary>
    ''' HookConfigOption is read-write here, while IInject only writes it and ITest only reads it.
    ''' </summary>
    Interface ISetup
        Property HookConfigOption() As EnumHookConfigOption
    End Interface
#End Region

#Region "Inject Interface"
    ''' <summary>
    ''' Write-only setters for values that ITest reads back under the same names, such as
    ''' HighestTarget and ArmStopped.
    ''' </summary>
    Interface IInject
        WriteOnly Property HookConfigOption() As EnumHookConfigOption
        WriteOnly Property HighestTarget() As Double
        WriteOnly Property ArmStopped() As Boolean

        ''' <summary>
        ''' Shafts at the same point must be written after all other points have been set
        ''' </summary>
        '''<param name="boom"></param>
        Default WriteOnly Property ActualPoint(ByVal boom As EBooms) As VerticalPoint

        WriteOnly Property HookToSlewCentre() As VerticalPoint
        WriteOnly Property HookToStubPin() As VerticalPoint
        WriteOnly Property EndArmToSlewCentreCurrent() As Double
        WriteOnly Property EndLastBoomToSlewCentreCurrent() As VerticalPoint
    End Interface
#End Region

#Region "Test 4 Boom only Inject Interface"
    ''' <summary>
    ''' Only JibAttached is settable here. ITest reads it back.
    ''' </summary>
    Interface IInjectFourBoom
        WriteOnly Property JibAttached() As Boolean

    End Interface
#End Region

#Region "Plot Interface"
    ''' <summary>
    ''' Plot outputs for boom lines and CoGs, plus a few positions also exposed by ITest.
    ''' </summary>
    Interface IPlot

        Function GetCurrentBoomPlots() As IPlotPoints
        ''' <summary>
        ''' 'CoGs must be the actual possible position between the current pin 
        ''' and the end of the boom that can be the fully extended boom should and DAT end 
        ''' be hit. The actual rod length is still used in the movement calculations and DAT 
        ''' simulations and fault finding.
        ''' </summary>
        Function GetPreemptiveBoomPlots() As IPlotPoints
        ''' <summary>
        ''' Must be correct to shortest part of the boom that the could be reached.
        ''' </summary>
        Function GetBoomCoGs() As IPlotPoints

        ReadOnly Property ArmCoGToCentre() As CoG
        ReadOnly Property HighestTarget() As Double
        ReadOnly Property StubPin() As VerticalPoint
        ReadOnly Property EndArmToSlewCentreAhead() As Double
        ''' <summary>
        ''' Hook assumed to be at origin for now. If hook points are required either 
        ''' move hook to origin or subtract the yOrigin
        ''' </summary>
        ReadOnly Property HookToSlewCentre() As VerticalPoint


    End Interface
#End Region

#Region "Operate Interface"
    ''' <summary>
    ''' Single entry point that recalculates the arm.
    ''' </summary>
    Interface IExecute
        Sub Execute()
    End Interface
#End Region

#Region "BoomPlotsStruct"
    ''' <summary>
    ''' Booms is a List, which is a reference type. Copying the structure shares the list rather
    ''' than copying the points, and a default value holds Nothing.
    ''' </summary>
    Structure BoomPlotsStruct
        Public Booms As List(Of VerticalPoint)
        Public BoomAngleNotInRange As Boolean

    End Structure
#End Region

#Region "ExcavatorInject"
    ''' <summary>
    ''' Sets AltDipperFitted, the flag that ITest and ISystemState.IRead also expose.
    ''' </summary>
    Interface IExcavatorInject
        WriteOnly Property AltDipperFitted() As Boolean
    End Interface
#End Region

End Interface
   
End Namespace
