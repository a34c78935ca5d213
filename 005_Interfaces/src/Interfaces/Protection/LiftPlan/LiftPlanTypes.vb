' Data types exchanged with ILiftPlan, held in a module so they can be named without the module
' prefix. LiftConditions carries the operator's inputs into FindLifts and GetMaxHeightRadius.
' LiftResult and MaxHeightRadius carry results back, and LiftResult embeds InReachResult,
' BackwardsInstabilityStructure and ArmPlotResult by value. SlewArcStruct is the degree range used
' both for requested arcs going in and for safe arcs coming out.
Imports Support.SharedSystemTypes

Namespace TeldeVio.Protection.LiftPlan
    Public Module LiftPlanTypes

        ''' <summary>
        ''' Immutable pair. Both fields are ReadOnly and set only in the constructor, so New(True,
        ''' False) means in reach with no height restriction, and a default value is False, False.
        ''' </summary>
        Public Structure InReachResult
            Public ReadOnly InReach As Boolean
            Public ReadOnly HeightRestricted As Boolean
            Public Sub New(ir As Boolean, hr As Boolean)
                InReach = ir
                HeightRestricted = hr
            End Sub
        End Structure

        ''' <summary>
        ''' Groups the instability verdict, a warning and an optional arc with its condition text
        ''' for each side.
        ''' </summary>
        Public Structure BackwardsInstabilityStructure
            Public Activated As Boolean
            Public Warning As String
            ''' <summary>
            ''' Nullable, so Nothing stands for no arc on this side, and Clear restores that state.
            ''' </summary>
            Public RightHandArc As Nullable(Of SlewArcStruct)
            Public BackstabConditionRightHandArc As String
            Public LeftHandArc As Nullable(Of SlewArcStruct)
            Public BackstabConditionLeftHandArc As String
            ''' <summary>
            ''' Resets Activated, both arcs and Warning. The two BackstabCondition strings keep
            ''' whatever they held. The method changes the structure it is called on, so calling it
            ''' on a copy leaves the original as it was.
            ''' </summary>
            Public Sub Clear()
                Activated = False
                RightHandArc = Nothing
                LeftHandArc = Nothing
                Warning = ""
            End Sub
        End Structure

        ''' <summary>
        ''' Slew range in whole degrees. The constructor copies the values unchanged, so New(30, 90)
        ''' gives MinAngle 30 and MaxAngle 90.
        ''' </summary>
        Public Structure SlewArcStruct
            Public MinAngle As Integer 'Degrees
            Public MaxAngle As Integer 'Degrees
            Public Sub New(min As Integer, max As Integer)
                MinAngle = min
                MaxAngle = max
            End Sub
        End Structure

        ''' <summary>
        ''' Arm geometry for drawing. In a default value the four lists are Nothing and must be
        ''' assigned before anything is added to them.
        ''' </summary>
        Public Structure ArmPlotResult
            Public HighestTarget As Double 'Top of hook upwards is positive
            Public EndArmToSlewCentreAhead As Double 'Horizontal distance to be clear of before dynamic swapping direction
            Public HookToSlewCentre As VerticalCoordinate
            Public StubPinHeight As Double
            Public IsRoad As Boolean
            Public HookText As String
            Public StubPin As VerticalCoordinate
            Public TurretPitch As Double
            Public IsMonoBoom As Boolean
            Public MonoBoomPoints As List(Of VerticalCoordinate)
            Public MonoBoomIntersection As List(Of VerticalCoordinate)
            Public Points As List(Of VerticalCoordinate)
            Public Pins As List(Of VerticalCoordinate)
        End Structure

        ''' <summary>
        ''' Inputs gathered under the Conditions, Arcs, Slew and Height headings, followed by the
        ''' three loads and an optional height restriction.
        ''' </summary>
        Public Structure LiftConditions

            'Conditions
            Public IsRoad As Boolean
            ''' <summary>
            ''' Same EnumAxleLockState type that IAxleLock and ISystemState report, so a current
            ''' state can be copied straight in.
            ''' </summary>
            Public AxleLockState As EnumAxleLockState
            Public IsLul As Boolean
            Public IsCwtOut As Boolean
            Public IsLoRail As Boolean
            Public IsTandem As Boolean
            Public IsCop0008TandemPaired As Boolean
            Public IsStabiliser As Boolean
            Public CantUdChecked As Boolean
            ''' <summary>
            ''' Cant and gradient each carry a checkbox flag, a value in degrees and a string form,
            ''' and nothing here keeps the string in step with the number.
            ''' </summary>
            Public CantDegrees As Double
            Public CantString As String
            Public GradUdChecked As Boolean
            Public GradDegrees As Double
            Public GradString As String

            'Arcs
            Public RequestedArcs As List(Of SlewArcStruct)

            'Slew
            Public HeightMin As Integer
            Public HeightMax As Integer
            ''' <summary>
            ''' Height and radius bounds are whole numbers, unlike the Double cant and gradient
            ''' angles.
            ''' </summary>
            Public RadiusMin As Integer
            Public RadiusMax As Integer
            Public ToggleSlewRange As Boolean
            Public WallLeftChecked As Boolean
            Public WallRightChecked As Boolean
            Public LeftDistanceToHook As Boolean
            Public RightDistanceToHook As Boolean
            Public LeftWallDistance As Integer
            Public RightWallDistance As Integer

            'Height
            Public RadJibChecked As Boolean
            Public ExtChecked As Boolean
            Public ExtnPos As Double
            Public RadStandardDipperChecked As Boolean
            Public BpChecked As Boolean
            Public Alp1Checked As Boolean
            Public QhChecked As Boolean
            Public Alp2Checked As Boolean

            ''' <summary>
            ''' Three independent fields; the structure never derives any one load from the others.
            ''' </summary>
            Public TotalLoad As Double
            Public PickLoad As Double
            Public AttachLoad As Double

            Public HeightRestriction As Nullable(Of Integer) 'User defined height restriction for a wall or distance to hook (for eg)
        End Structure

        ''' <summary>
        ''' Output of FindLifts. It combines numeric slew results, safe arc lists, the instability
        ''' detail, formatted screen and clipboard text, and the arm plot.
        ''' </summary>
        Public Structure LiftResult

            Public InReachResult As InReachResult

            Public ErrorText As String
            Public ErrorReason As String

            Public CalculationCounter As Integer
            Public ExpectedNumberCalculations As Integer

            'Slew Calculations
            Public MaxLeftDistanceToLiftPoint As Integer
            Public MaxRightDistanceToLiftPoint As Integer
            Public MaxLeftDistanceToEndArm As Integer
            Public MaxRightDistanceToEndArm As Integer
            Public LeftWallOrDistanceAngle As Integer
            Public RightWallOrDistanceAngle As Integer

            ''' <summary>
            ''' Safe arcs for the first and second arc request, in the same SlewArcStruct form as
            ''' RequestedArcs.
            ''' </summary>
            Public SafeArcsFirstArcRequest As List(Of SlewArcStruct)
            Public SafeArcsSecondArcRequest As List(Of SlewArcStruct)
            Public TopHighest As Integer

            ''' <summary>
            ''' Embedded by value, so calling Clear on it must go through the LiftResult variable
            ''' itself to change the stored result.
            ''' </summary>
            Public BackwardsInstability As BackwardsInstabilityStructure

            Public PressureLtd As Boolean

            'User interface results
            Public SlewText As String
            Public RadText As String
            Public HeightText As String
            Public CantText As String
            Public GradText As String
            Public StubText As String
            Public ForeText As String
            Public ForeEnabled As Boolean
            Public DippText As String
            Public JibText As String
            Public JibEnabled As Boolean


            Public LiftOk As Boolean
            Public MinRatedCapacitySummary As String
            ''' <summary>
            ''' MinRatedCapacity, MaxArmHeight and MaxHeight are strings, so they hold formatted
            ''' text rather than values to calculate with.
            ''' </summary>
            Public MinRatedCapacity As String
            Public MaxArmHeight As String
            Public MaxHeight As String
            Public AvailableLiftAboveCopStandard As Boolean
            Public AvailableLiftAboveCopStandardWarning As String
            Public Loading As String


            Public ClipboardInputSettings As String
            Public ClipboardMinCapacityHeightLoad As String
            Public ClipboardNumberOfSafeArcsAtHeight As String
            Public ClipboardSafeArcs As String

            ''' <summary>
            ''' String forms of the left and right distances. The Integer MaxLeft and MaxRight
            ''' fields above hold the numbers, and nothing here ties the two together.
            ''' </summary>
            Public MaxLeftDistanceLiftPoint As String
            Public MaxLeftDistanceArm As String
            Public MaxRightDistanceLiftPoint As String
            Public MaxRightDistanceArm As String

            Public ArcTop As String
            Public ArcBot As String
            Public SafeArcs As String

            Public SafeArcsSummary As String

            ''' <summary>
            ''' Copied along with LiftResult, since both are structures; its lists are still shared
            ''' references after a copy.
            ''' </summary>
            Public ArmPlotResult As ArmPlotResult

        End Structure

        ''' <summary>
        ''' The four answers returned by GetMaxHeightRadius, all held as strings.
        ''' </summary>
        Public Structure MaxHeightRadius
            Public MaxGivenRadius As String
            Public MaxGivenHeight As String
            Public MaxHeightGivenRadius As String
            Public MaxRadiusGivenHeight As String
        End Structure

    End Module
End Namespace
