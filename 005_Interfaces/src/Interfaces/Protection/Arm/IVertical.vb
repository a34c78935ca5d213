' Describes vertical arm geometry as nested role interfaces that share property names. IExecute
' runs the calculation. ISetup and IInject supply inputs such as the hook configuration, the
' highest point, per-boom actual points and hook offsets. ITest and IPlot read results back, and
' ITest also exposes per-boom angle limits and centre-of-gravity coordinates.
Imports Support
Imports Support.SharedSystemTypes

Namespace Interfaces.Protection.Arm
    Partial Public Interface IVertical

        Interface IExecute
            Sub Execute()
        End Interface

        ''' <summary>
        ''' ISetup is the only role where HookConfigOption can be both read and written: IInject
        ''' only writes it and ITest only reads it.
        ''' </summary>
        Interface ISetup
            Property HookConfigOption As EnumHookConfigOption
        End Interface

        ''' <summary>
        ''' Inputs pushed in from outside. The default indexer takes an EBooms value, so one boom's
        ''' point is set as inject(boom) = point.
        ''' </summary>
        Interface IInject
            WriteOnly Property HookConfigOption As EnumHookConfigOption
            WriteOnly Property Highest As Double
            WriteOnly Property ArmStopped As Boolean
            Default WriteOnly Property ActualPoint(boom As EBooms) As VerticalPoint

            WriteOnly Property HookToSlewCentre As VerticalPoint
            WriteOnly Property HookToStubPin As VerticalPoint

            ''' <summary>
            ''' EndArmToSlewCentreCurrent is a single distance, whereas
            ''' EndLastBoomToSlewCentreCurrent carries a whole VerticalPoint.
            ''' </summary>
            WriteOnly Property EndArmToSlewCentreCurrent As Double
            WriteOnly Property EndLastBoomToSlewCentreCurrent As VerticalPoint

        End Interface

        ''' <summary>
        ''' Kept apart from IInject, so a class that implements IInject alone has no JibAttached
        ''' member; the same split applies to AltDipperFitted below.
        ''' </summary>
        Interface IInjectFourBoom
            WriteOnly Property JibAttached As Boolean
        End Interface

        Interface IExcavatorInject
            WriteOnly Property AltDipperFitted As Boolean
        End Interface

        ''' <summary>
        ''' Read-only view of computed values; ITest reads back AltDipperFitted, JibAttached,
        ''' HookConfigOption and the other injected values.
        ''' </summary>
        Interface ITest

            ReadOnly Property HasForeBoom As Boolean
            ReadOnly Property AltDipperFitted As Boolean
            ReadOnly Property JibAttached As Boolean
            ReadOnly Property IsQuickHitchAttached As Boolean
            ReadOnly Property HookConfigOption As EnumHookConfigOption

            ''' <summary>
            ''' Default indexer, so test(boom) yields the included angle for that boom.
            ''' </summary>
            Default ReadOnly Property IncludedAngles(boom As EBooms) As Double
            '/Test harness needs access to these deep private values to determine min/max from different versions of arm - we're flying blind here!
            ReadOnly Property MinIncludedAngles(boom As EBooms) As Double
            ReadOnly Property MaxIncludedAngles(boom As EBooms) As Double
            ReadOnly Property CogX(boom As EBooms) As Double
            ReadOnly Property CogY(boom As EBooms) As Double

            ReadOnly Property ArmCoGToStubPin As CoG
            ReadOnly Property ArmCoGToCentre As CoG

            ReadOnly Property Highest As Double
            ReadOnly Property ArmStartPoint As VerticalPoint
            ReadOnly Property HighestCurrentEnd As Double

            ReadOnly Property ActualEndPoint(boom As EBooms) As VerticalPoint
            ReadOnly Property ActualStartPoint(boom As EBooms) As VerticalPoint

            ReadOnly Property ArmStopped As Boolean

            ReadOnly Property StubPin As VerticalPoint

            ReadOnly Property IsDipperArmHeadHigherThanTail As Boolean
            ReadOnly Property JibHeadHigherThanDipperHead As Boolean

            ReadOnly Property HookToStubPin As VerticalPoint
            ReadOnly Property HookToSlewCentre As VerticalPoint

            ReadOnly Property IsLoadBelowForeBoomPin As Boolean
            ReadOnly Property IsLoadBelowStubOrigin As Boolean

            ReadOnly Property EndArmToStubPin As VerticalPoint
            ReadOnly Property EndArmToSlewCentreCurrent As Double
            ReadOnly Property EndLastBoomToSlewCentreCurrent As VerticalPoint

            ReadOnly Property MinimumOfEndOfArmAndLiftPointX As Double

        End Interface

        ''' <summary>
        ''' Pairs a list of boom points with a flag for an angle out of range. A default value holds
        ''' Nothing in Booms until a list is assigned.
        ''' </summary>
        Structure BoomPlotsStruct
            Public Booms As List(Of VerticalPoint)
            Public BoomAngleNotInRange As Boolean
        End Structure

        ''' <summary>
        ''' Subset of values used for plotting. Unlike the ITest member, EndArmToSlewCentre here has
        ''' no Current suffix, and both functions return IPlotPoints.
        ''' </summary>
        Interface IPlot
            ReadOnly Property ArmCoGToCentre As CoG
            ReadOnly Property Highest As Double
            ReadOnly Property StubPin As VerticalPoint
            ReadOnly Property HookToSlewCentre As VerticalPoint
            ReadOnly Property EndArmToSlewCentre As Double

            Function GetCurrentBoomPlots() As IPlotPoints
            Function GetBoomCoGs() As IPlotPoints
        End Interface

    End Interface
End Namespace
