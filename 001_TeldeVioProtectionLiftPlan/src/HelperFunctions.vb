' Answers reach and slew-limit questions for a lift plan by driving a shared machine model. Sensor
' values are written into the model, the turret is executed, and a boom-angle solver is queried
' against the resulting turret pitch, stub pin and hook point. The reach searches first sweep
' every whole slew degree of the requested arcs, with each cant and grad variant, to find the
' lowest and highest turret pitch. They then step height or radius down by 100 under each of those
' pitches and keep the smaller result. Most calls overwrite the model's sensors and arm pose, so
' each result depends on the state left by earlier calls, and interleaved calls on one instance
' interfere.
Imports TeldeVio.Protection.Arm
Imports TeldeVio.Protection.LiftPlanTypes
Imports TeldeVio.Protection.MachineModel
Imports TeldeVio.Utilities

Public Class HelperFunctions
	Implements IHelperFunctions

	''' <summary>
	''' Shared mutable model. The sensor setters, TurretExecute and
	''' CalculateArmHeightSolutionForBoomAngles change what later reads such as GetTurretPitch,
	''' HighestTarget, DipperHeight and EndArmToSlewCentreCurrent return.
	''' </summary>
	Private ReadOnly _machineModel As MachineModel.MachineModel
	Private ReadOnly _boomAngleSolutions As BoomAngleSolutions
	Private ReadOnly _armConfigurations As IArmConfigurations
	''' <summary>
	''' Running extremes of turret pitch for FindMinMaxTurretPitches. They are reset to Nothing at
	''' the start of each search and read by GetResult.
	''' </summary>
	Private _minPitch As IHelperFunctions.SlewCantGradAtPitch?
	Private _maxPitch As IHelperFunctions.SlewCantGradAtPitch?

	Public Sub New(machineModel As MachineModel.MachineModel, boomAngleSolutions As BoomAngleSolutions, armConfigurations As IArmConfigurations)
		_machineModel = machineModel
		_boomAngleSolutions = boomAngleSolutions
		_armConfigurations = armConfigurations
	End Sub

	''' <summary>
	''' TurretExecute follows the three setters, so later reads of turret pitch in this class see
	''' the new combination. SetMinMaxPitch uses the same order.
	''' </summary>
	Public Sub SetSensors(slewCantGradAtPitch As IHelperFunctions.SlewCantGradAtPitch) Implements IHelperFunctions.SetSensors
		_machineModel.SetSlewSensor(slewCantGradAtPitch.Slew)
		_machineModel.SetCantSensor(slewCantGradAtPitch.Cant)
		_machineModel.SetGradSensor(slewCantGradAtPitch.Grad)
		_machineModel.TurretExecute()
	End Sub

	Public Function GetMaxReachableHeightAtMaxRadius(liftConditions As LiftConditions) As Integer Implements IHelperFunctions.GetMaxReachableHeightAtMaxRadius
		' The start is the fully extended arm length rounded to a multiple of 100 by CInt, which
		' rounds to nearest. For 12340, (12340 + 100) / 100 is 124.4, which gives 12400; for 12360
		' it is 124.6, which gives 12500.
		Dim heightLimit As Integer = CInt((_machineModel.ArmUtilities.MaxExtendedLength() + 100) / 100) * 100
		Dim heightLimit2 As Integer = heightLimit
		Dim minMaxTurretPitches As SortedList(Of Double, IHelperFunctions.SlewCantGradAtPitch) = FindMinMaxTurretPitches(liftConditions)

		' Values(0) is the lowest pitch because SortedList keeps keys ascending. The height steps
		' down by 100 until reachable, and stops at 0 if nothing fits.
		SetSensors(minMaxTurretPitches.Values(0))
		While Not IsHeightRadiusReachable(liftConditions.RadiusMax, heightLimit, liftConditions.HeightRestriction) And heightLimit > 0
			heightLimit -= 100
		End While
		' A second entry exists only when min and max pitch differ. Otherwise heightLimit2 keeps
		' its start value, and Min returns the first result.
		If minMaxTurretPitches.Count > 1 Then
			SetSensors(minMaxTurretPitches.Values(1))
			While Not IsHeightRadiusReachable(liftConditions.RadiusMax, heightLimit2, liftConditions.HeightRestriction) And heightLimit2 > 0
				heightLimit2 -= 100
			End While
		End If
		Return System.Math.Min(heightLimit, heightLimit2)
	End Function

	Public Function GetMaxReachableRadiusAtMaxHeight(liftConditions As LiftConditions) As Double Implements IHelperFunctions.GetMaxReachableRadiusAtMaxHeight
		' Same search as the height version with the roles swapped: height is fixed at HeightMax
		' and radius is stepped down from the rounded extended length.
		Dim radiusLimitmm As Integer = CInt((_machineModel.ArmUtilities.MaxExtendedLength() + 100) / 100) * 100
		Dim radiusLimit2mm As Integer = radiusLimitmm
		Dim minMaxTurretPitches As SortedList(Of Double, IHelperFunctions.SlewCantGradAtPitch) = FindMinMaxTurretPitches(liftConditions)

		SetSensors(minMaxTurretPitches.Values(0))
		While Not IsHeightRadiusReachable(radiusLimitmm, liftConditions.HeightMax, liftConditions.HeightRestriction) And radiusLimitmm > 0
			radiusLimitmm -= 100
		End While
		If minMaxTurretPitches.Count > 1 Then
			SetSensors(minMaxTurretPitches.Values(1))
			While Not IsHeightRadiusReachable(radiusLimit2mm, liftConditions.HeightMax, liftConditions.HeightRestriction) And radiusLimit2mm > 0
				radiusLimit2mm -= 100
			End While
		End If
		Return System.Math.Min(radiusLimitmm, radiusLimit2mm)
	End Function

	Public Function IsHeightRadiusReachable(pradiusmm As Integer, pheightmm As Integer, heightRestriction As Integer?) As Boolean _
		Implements IHelperFunctions.IsHeightRadiusReachable
		' Reachable means the solver, with any height restriction applied, returned angles for the
		' current turret state.
		Return Not CalculateBoomAngles(pradiusmm, pheightmm, heightRestriction) Is Nothing
	End Function


	Public Function CalculateDipperEndHeight(pradiusmm As Integer, pheightmm As Integer, heightRestriction As Integer?) As Integer _
		Implements IHelperFunctions.CalculateDipperEndHeight
		' When a solution exists, the model is posed at those angles so DipperHeight reflects
		' them. Otherwise the function returns 0.
		Dim angles As Double() = CalculateBoomAngles(pradiusmm, pheightmm, heightRestriction)
		If Not angles Is Nothing Then
			_machineModel.CalculateArmHeightSolutionForBoomAngles(angles, 0, 0, 0)
			Return CInt(_machineModel.DipperHeight())
		Else
			Return 0
		End If
	End Function


	Public Function CalculateBoomAngles(pradiusmm As Integer, pheightmm As Integer, heightRestriction As Integer?) As Double() _
		Implements IHelperFunctions.CalculateBoomAngles
		Dim angles As Double()

		' Every solver input besides radius and height comes from the model's current state, so
		' the answer depends on the sensors last set. Nothing means no angles were found within
		' the stub boom limits.
		If heightRestriction IsNot Nothing Then
			angles = CalculateBoomAnglesWithHeightRestriction(pradiusmm, pheightmm, heightRestriction.Value)
		Else
			angles = _boomAngleSolutions.CalculateBoomAnglesForRadiusHeight(pradiusmm, pheightmm,
																			_machineModel.AltDipperFitted(),
																			_machineModel.JibAttached(),
																			_machineModel.GetDipperExtension(),
																			_machineModel.GetJibExtension(),
																			_armConfigurations.
																				StubBoomMinAngleRelativeToBase,
																			_armConfigurations.
																				StubBoomMaxAngleRelativeToBase,
																			_machineModel.GetStubPin(_machineModel.GetTurretPitch()),
																			_machineModel.GetTurretPitch(),
																			_machineModel.HookPoint())
		End If
		Return angles
	End Function

	''' <summary>
	''' Lowers the stub boom's upper angle limit by one degree per try, from
	''' StubBoomMaxAngleRelativeToBase toward the minimum. It stops once a solution's HighestTarget
	''' is at or below heightRestriction. With limits 80 and 0, that is at most 80 further solves,
	''' at 79 down to 0.
	''' </summary>
	Private Function CalculateBoomAnglesWithHeightRestriction(pradiusmm As Integer, pheightmm As Integer,
	                                                         heightRestriction As Integer) As Double()
		Dim maxAngle As Double = _armConfigurations.StubBoomMaxAngleRelativeToBase
		Dim angles As Double() = _boomAngleSolutions.CalculateBoomAnglesForRadiusHeight(pradiusmm, pheightmm,
		                                                                                _machineModel.
		                                                                                   AltDipperFitted(),
		                                                                                _machineModel.
		                                                                                   JibAttached(),
		                                                                                _machineModel.
		                                                                                   GetDipperExtension(),
		                                                                                _machineModel.
		                                                                                   GetJibExtension(),
		                                                                                _armConfigurations.
		                                                                                   StubBoomMinAngleRelativeToBase,
		                                                                                maxAngle,
		                                                                                _machineModel.GetStubPin(_machineModel.GetTurretPitch()),
		                                                                                _machineModel.GetTurretPitch(),
		                                                                                _machineModel.HookPoint())
		' Posing the model is needed so that HighestTarget reflects these angles and not an
		' earlier pose.
		If Not angles Is Nothing Then
			_machineModel.CalculateArmHeightSolutionForBoomAngles(angles, 0, 0, 0)
		End If
		' OrElse keeps HighestTarget from being consulted while there is no solution.
		While (maxAngle > _armConfigurations.StubBoomMinAngleRelativeToBase) And (angles Is Nothing OrElse _
			_machineModel.HighestTarget() > heightRestriction)
			maxAngle -= 1
			angles = _boomAngleSolutions.CalculateBoomAnglesForRadiusHeight(pradiusmm, pheightmm, _
			                                                                _machineModel.AltDipperFitted(), _
			                                                                _machineModel.JibAttached(), _
			                                                                _machineModel.GetDipperExtension(), _
			                                                                _machineModel.GetJibExtension(), _
			                                                                _armConfigurations.StubBoomMinAngleRelativeToBase, _
			                                                                maxAngle, _
			                                                                _machineModel.GetStubPin(_machineModel.GetTurretPitch()), _
			                                                                _machineModel.GetTurretPitch(), _
			                                                                _machineModel.HookPoint())

			If Not angles Is Nothing Then
				_machineModel.CalculateArmHeightSolutionForBoomAngles(angles, 0, 0, 0)
			End If
		End While
		' A result is kept only if the limit is still above the minimum angle and the final pose
		' clears the restriction. A fit first found at the minimum angle itself yields Nothing.
		If maxAngle <= _armConfigurations.StubBoomMinAngleRelativeToBase Or _machineModel.HighestTarget() > heightRestriction Then
			angles = Nothing
		End If

		Return angles
	End Function

	''' <summary>
	''' Min 0 and max 5000 give [5000]; 3000 and 3000 give [3000]; 0 and 0 give an empty list.
	''' </summary>
	Public Function GetRadiiRequest(liftConditions As LiftConditions) As List(Of Integer) _
		Implements IHelperFunctions.GetRadiiRequest
		Dim radiiRequests As New List(Of Integer)
		If liftConditions.RadiusMin > 0 Then
			radiiRequests.Add(liftConditions.RadiusMin)
		End If
		If liftConditions.RadiusMax > liftConditions.RadiusMin Then
			radiiRequests.Add(liftConditions.RadiusMax)
		End If
		Return radiiRequests
	End Function

	Public Function GetCantRequests(liftConditions As LiftConditions) As List(Of Double) _
		Implements IHelperFunctions.GetCantRequests
		Dim cantRequests As New List(Of Double)
		' With the up-down option checked both signs are tried, so 2 degrees gives [-2, 2].
		' Otherwise only the given value is used.
		If liftConditions.CantUdChecked Then
			cantRequests.Add(-liftConditions.CantDegrees)
			cantRequests.Add(liftConditions.CantDegrees)
		Else
			cantRequests.Add(liftConditions.CantDegrees)
		End If
		Return cantRequests
	End Function

	Public Function GetGradRequests(liftConditions As LiftConditions) As List(Of Double) _
		Implements IHelperFunctions.GetGradRequests
		Dim gradRequests As New List(Of Double)
		' Same rule as cant: checked gives the negative and positive value, unchecked gives the
		' value alone.
		If liftConditions.GradUdChecked Then
			gradRequests.Add(-liftConditions.GradDegrees)
			gradRequests.Add(liftConditions.GradDegrees)
		Else
			gradRequests.Add(liftConditions.GradDegrees)
		End If
		Return gradRequests
	End Function

	Public Function GetUnwrappedSlewRequest(requestedArc As SlewArcStruct) As SlewArcStruct _
		Implements IHelperFunctions.GetUnwrappedSlewRequest
		Dim retVal As SlewArcStruct = requestedArc
		' An arc crossing 0 gets 360 added to its end, so 350 to 10 becomes 350 to 370 and an
		' ascending integer sweep covers it. SetMinMaxPitch applies Mod360 to each step.
		If retVal.MaxAngle < retVal.MinAngle Then
			retVal.MaxAngle += 360
		End If
		Return retVal
	End Function

	Public Function ComputeRightSlewMinForWall(liftconditions As LiftConditions, txtRightWallDistance As Double) _
		As SlewArcStruct Implements IHelperFunctions.ComputeRightSlewMinForWall
		Dim rightSlewMin As Integer = 0

		' The wall limit uses the longest end-arm reach found over the height range. A 30-degree
		' result gives the arc 30 to 150. If no height is reachable, the angle stays 0 and the arc
		' is 0 to 180.
		Dim asdf = MaxArmRadiusOverHeight(liftconditions)
		If asdf IsNot Nothing Then
			rightSlewMin = GetWallSlewAngleForWall(asdf.Value, txtRightWallDistance)
		End If

		Dim slewDegrees As New SlewArcStruct(rightSlewMin, 180 - rightSlewMin)
		Return slewDegrees
	End Function

	Public Function ComputeLeftSlewMinForWall(liftconditions As LiftConditions, txtLeftWallDistance As Double) _
		As SlewArcStruct Implements IHelperFunctions.ComputeLeftSlewMinForWall
		Dim leftSlewMin As Integer = 0

		Dim asdf = MaxArmRadiusOverHeight(liftconditions)
		If asdf IsNot Nothing Then
			leftSlewMin = GetWallSlewAngleForWall(asdf.Value, txtLeftWallDistance)
		End If
		' Mirror of the right-side arc on the other half: 30 degrees gives 210 to 330.
		Dim slewDegrees = New SlewArcStruct(leftSlewMin + 180, 360 - leftSlewMin)

		Return slewDegrees
	End Function

	Public Function ComputeLeftSlewMinForDistance(liftconditions As LiftConditions, txtLeftWallDistance As Double) _
		As SlewArcStruct Implements IHelperFunctions.ComputeLeftSlewMinForDistance
		' Uses RadiusMax directly, without searching over heights.
		Dim leftSlewMin As Integer = GetWallSlewAngleForWall(liftconditions.RadiusMax, txtLeftWallDistance)

		Dim slewDegrees As New SlewArcStruct(leftSlewMin + 180, 360 - leftSlewMin)

		Return slewDegrees
	End Function

	Public Function ComputeRightSlewMinForDistance(liftconditions As LiftConditions, txtRightWallDistance As Double) _
		As SlewArcStruct Implements IHelperFunctions.ComputeRightSlewMinForDistance
		Dim rightSlewMin As Integer = GetWallSlewAngleForWall(liftconditions.RadiusMax, txtRightWallDistance)

		Dim slewDegrees As New SlewArcStruct(rightSlewMin, 180 - rightSlewMin)

		Return slewDegrees
	End Function

	Private Function GetWallSlewAngleForWall(maxRadius As Integer, wallDistance As Double) As Integer
		' The angle whose sine is wall distance over reach, in degrees. A
		' distance of 2500 at radius 5000 gives 30 degrees. A wall beyond reach clamps the
		' ratio to 1, giving 90 degrees and a zero-width arc from 90 to 90.
		Dim ratio As Double = wallDistance / maxRadius
		ratio = If(ratio > 1, 1, ratio)
		Return CInt(System.Math.Round(System.Math.Asin(ratio) * SharedSystemTypes.Radtodeg))
	End Function

	''' <summary>
	''' Tests RadiusMax at heights from HeightMax down to HeightMin in steps of 100, posing the
	''' model at each solvable height and keeping the largest EndArmToSlewCentreCurrent. A HeightMin
	''' off that grid is not tested itself: 5050 to 1000 tests 5050, 4950 down to 1050. Returns
	''' Nothing when no height solves or HeightMax is below HeightMin.
	''' </summary>
	Public Function MaxArmRadiusOverHeight(liftConditions As LiftConditions) As Integer? _
		Implements IHelperFunctions.MaxArmRadiusOverHeight
		Dim result As Integer? = Nothing
		Dim testHeight As Integer = liftConditions.HeightMax
		Do While testHeight >= liftConditions.HeightMin
			Dim angles As Double() = CalculateBoomAngles(liftConditions.RadiusMax, testHeight, liftConditions.HeightRestriction)
			If Not angles Is Nothing Then
				_machineModel.CalculateArmHeightSolutionForBoomAngles(angles, 0, 0, 0)
				Dim currentEndToSlewCentre As Double = _machineModel.EndArmToSlewCentreCurrent()
				If result Is Nothing OrElse currentEndToSlewCentre > result Then
					result = CInt(_machineModel.EndArmToSlewCentreCurrent())
				End If
			End If
			testHeight -= 100
		Loop
		Return result
	End Function


	''' <summary>
	''' Leaves the model's sensors at the last sampled combination. The reach searches therefore
	''' call SetSensors before solving.
	''' </summary>
	Public Function FindMinMaxTurretPitches(liftConditions As LiftConditions) As SortedList(Of Double, _
		                                                                                     IHelperFunctions.SlewCantGradAtPitch) _
		Implements IHelperFunctions.FindMinMaxTurretPitches
		_minPitch = Nothing
		_maxPitch = Nothing

		For Each arc In liftConditions.RequestedArcs
			Dim unwrapped = GetUnwrappedSlewRequest(arc)
			For spotSlew As Integer = unwrapped.MinAngle To unwrapped.MaxAngle
				SetMinMaxPitch(spotSlew, liftConditions)
			Next
		Next
		Return GetResult()
	End Function

	''' <summary>
	''' Needs at least one sample. With no requested arcs, _minPitch is Nothing and .Value throws
	''' InvalidOperationException. Equal min and max pitch collapse into one entry.
	''' </summary>
	Private Function GetResult() As SortedList(Of Double, IHelperFunctions.SlewCantGradAtPitch)
		Dim results As New SortedList(Of Double, IHelperFunctions.SlewCantGradAtPitch)
		results.Add(_minPitch.Value.Pitch, _minPitch.Value)
		If Not results.ContainsKey(_maxPitch.Value.Pitch) Then
			results.Add(_maxPitch.Value.Pitch, _maxPitch.Value)
		End If
		Return results
	End Function

	''' <summary>
	''' Each slew step is tried with every cant and grad pairing. With both options checked, that is
	''' four turret evaluations per degree.
	''' </summary>
	Private Sub SetMinMaxPitch(spotSlew As Integer, liftConditions As LiftConditions)
		_machineModel.SetSlewSensor(CDbl(spotSlew.Mod360()))
		For Each cantValue As Double In GetCantRequests(liftConditions)
			_machineModel.SetCantSensor(cantValue)
			For Each gradValue As Double In GetGradRequests(liftConditions)
				_machineModel.SetGradSensor(gradValue)
				_machineModel.TurretExecute()
				GetMinPitch(spotSlew, cantValue, gradValue)
				GetMaxPitch(spotSlew, cantValue, gradValue)
			Next
		Next
	End Sub

	Private Sub GetMaxPitch(spotSlew As Integer, cantValue As Double, gradValue As Double)
		' Strict comparisons keep the first sample that reaches an extreme, so a later tie does
		' not replace it.
		If _maxPitch Is Nothing OrElse _machineModel.GetTurretPitch() > _maxPitch.Value.Pitch Then
			_maxPitch = New IHelperFunctions.SlewCantGradAtPitch(_machineModel.GetTurretPitch(), spotSlew.Mod360(), cantValue,
			                                                     gradValue)
		End If
	End Sub

	Private Sub GetMinPitch(spotSlew As Integer, cantValue As Double, gradValue As Double)
		If _minPitch Is Nothing OrElse _machineModel.GetTurretPitch() < _minPitch.Value.Pitch Then
			_minPitch = New IHelperFunctions.SlewCantGradAtPitch(_machineModel.GetTurretPitch(), spotSlew.Mod360(), cantValue,
			                                                     gradValue)
		End If
	End Sub
End Class
