' Builds the plain-text lines of a lift-plan report from lift conditions, lift results, the
' lowest-capacity record and machine data read through the injected data access and machine model.
' InputSettings joins private Get helpers into a fixed-order settings block, each line a padded
' label followed by a value. The other public functions each format one message of their own.
' Lengths, radii and heights arrive in millimetres and capacities and loads in kilograms, and are
' divided by 1000 to show metres and tonnes. SafeArcs reuses one instance-level sorted list, so
' calls to it on the same instance must not overlap.
Imports TeldeVio.Protection.LiftPlan.LiftPlanTypes

Public Class ReportingStrings

#Region "Constructor,Dependency Injection"
    Private ReadOnly _dataAccess As IPlannerDataAccess
    Private ReadOnly _machineModel As MachineModel.MachineModel
    ''' <summary>
    ''' The data access supplies make, model, serial number and boom lengths. The machine model
    ''' supplies the hook point and the counterweight and extension positions.
    ''' </summary>
    Public Sub New(ByVal dataAccess As IPlannerDataAccess,
                   ByVal machineModel As MachineModel.MachineModel)
        _dataAccess = dataAccess
        _machineModel = machineModel
    End Sub
#End Region


    ''' <summary>
    ''' Line terminator for report lines; OutofReachMaxHeightMaxRadius writes vbCrLf directly, which
    ''' is the same sequence.
    ''' </summary>
    Private ReadOnly _termstr As String = vbCrLf


    ''' <summary>
    ''' Indexed by LiftConditions.AxleLockState when twin unlock rail axles are enabled, so that
    ''' state must lie in 0..3; any other index throws IndexOutOfRangeException.
    ''' </summary>
    Private ReadOnly _twinUnlockAxleState() As String = {"/Both Axles unlocked",
                                                         "/Both Axles locked",
                                                         "/Front Axle locked, rear axle unlocked",
                                                         "/Front Axle unlocked, rear axle locked"}

    ''' <summary>
    ''' Used when twin unlock is disabled, so AxleLockState must then be 0 or 1.
    ''' </summary>
    Private ReadOnly _axleState() As String = {"/Axle Unlocked",
                                               "/Axle Locked"}

    ''' <summary>
    ''' Working buffer for SafeArcs, cleared at the start of each call and keyed by arc start angle
    ''' so arcs come out in ascending start order.
    ''' </summary>
    Private ReadOnly _orderedSlewArcs As New SortedList(Of Integer, SlewArcStruct)

    ''' <summary>
    ''' Rounds to a whole number, so 37.6 gives "38".
    ''' </summary>
    Public Function FormatNoDp(ByVal value As Double) As String
        Return Format(value, "0")
    End Function

    ''' <summary>
    ''' One decimal place, so 12.34 gives "12.3"; Format2Dp below gives two, so 3.456 gives "3.46".
    ''' </summary>
    Public Function Format1Dp(ByVal value As Double) As String
        Return Format(value, "0.0")
    End Function

    Public Function Format2Dp(ByVal value As Double) As String
        Return Format(value, "0.00")
    End Function

    ''' <summary>
    ''' Rounds to a whole number, right-aligned in two characters before the percent sign, so 7.6
    ''' gives " 8%" and 85 gives "85%".
    ''' </summary>
    Public Function FormatPercentage(ByVal value As Double) As String
        Dim numberString As String = String.Format("{0,2:##}", value) + "%"
        Return numberString
    End Function

    ''' <summary>
    ''' For example, a minimum of 30 and a maximum of 120 give "30° to 120°".
    ''' </summary>
    Public Function BackStabilityArc(ByVal arc As SlewArcStruct) As String
        Return arc.MinAngle & "° to " & arc.MaxAngle & "°"
    End Function

    Public Function InputSettings(ByVal liftConditions As LiftConditions) As String
        ' Identity line followed by an empty line.
        Dim result As String = GetMakeModelSerialNo() & _termstr & _termstr
        ' These three helpers return fragments without terminators, so they share one line, e.g. "
        ' Rail Mode/Axle Locked/Lo Rail".
        result = result & GetMode(liftConditions) &
                 GetAxleLockState(liftConditions) &
                 GetStabLoRail(liftConditions) & _termstr
        result = result & GetStubLength() & _termstr
        ' The fore boom line is left out when ForeLength is zero or negative.
        If (_dataAccess.ForeLength > 0.0) Then
            result = result & GetForeLength() & _termstr
        End If
        result = result & GetDipperLength(liftConditions) & _termstr
        If (liftConditions.RadJibChecked) Then
            result = result & GetJibLength() & _termstr
        End If
        ' Counterweight and extension lines appear only for switched counterweight machines.
        If (_dataAccess.CounterWeightOptions = SharedSystemTypes.ECounterWeightOptions.Switched) Then
            result = result & GetCwtPosition() & _termstr
            result = result & GetExtenstionLength() & _termstr
        End If
        result = result & GetRequestedArc(liftConditions) & _termstr
        result = result & GetCantAngle(liftConditions) & _termstr
        result = result & GetGradAngle(liftConditions) & _termstr
        result = result & GetMinMaxRadius(liftConditions) & _termstr
        result = result & GetMinMaxHeight(liftConditions) & _termstr
        ' The last line gets no terminator, so the caller decides what follows.
        result = result & GetHookPoint(liftConditions)

        Return result
    End Function

    ''' <summary>
    ''' The jib extended or retracted suffix depends on ExtChecked, and it is added only when the
    ''' jib is selected.
    ''' </summary>
    Private Function GetHookPoint(ByVal liftConditions As LiftConditions) As String

        Dim result As String = " Hook point          " & _machineModel.HookPoint().ToString()
        If liftConditions.RadJibChecked Then
            If liftConditions.ExtChecked Then
                result = result & ", jib extended"
            Else
                result = result & ", jib retracted"
            End If
        End If

        Return result

    End Function

    ''' <summary>
    ''' Millimetres to metres at one decimal place, so HeightMin 2500 and HeightMax 12700 give "2.5
    ''' to 12.7 m".
    ''' </summary>
    Private Function GetMinMaxHeight(ByVal liftConditions As LiftConditions) As String
        Return " Height              " & Format(liftConditions.HeightMin / 1000, "0.0") & " to " & Format(liftConditions.HeightMax / 1000, "0.0") & " m"
    End Function

    Private Function GetMinMaxRadius(ByVal liftConditions As LiftConditions) As String
        Return " Radius              " & Format(liftConditions.RadiusMin / 1000, "0.0") & " to " & Format(liftConditions.RadiusMax / 1000, "0.0") & " m"
    End Function

    ''' <summary>
    ''' Shows the grad text that the conditions supply, beside the angle in degrees at one decimal
    ''' place.
    ''' </summary>
    Private Function GetGradAngle(ByVal liftConditions As LiftConditions) As String
        Return " Grad/Angle          " & liftConditions.GradString & " /" & Format(liftConditions.GradDegrees, "0.0°")
    End Function

    Private Function GetCantAngle(ByVal liftConditions As LiftConditions) As String
        Return " Cant mm/Angle       " & liftConditions.CantString & " /" & Format(liftConditions.CantDegrees, "0.0°")
    End Function


    ''' <summary>
    ''' Uses only the first requested arc, so RequestedArcs must hold at least one entry. The " to "
    ''' text sits inside the first format string as literal characters, so 30 and 120 give "30° to
    ''' 120°".
    ''' </summary>
    Private Function GetRequestedArc(ByVal liftConditions As LiftConditions) As String
        Return " Slew Angle          " & Format(liftConditions.RequestedArcs(0).MinAngle, "0° to ") + Format(liftConditions.RequestedArcs(0).MaxAngle, "0°")
    End Function

    Private Function GetExtenstionLength() As String
        Return " Extension pos       " & CStr(_machineModel.GetExtensionLength()) & " mm"
    End Function

    Private Function GetCwtPosition() As String
        Return " Counter-weight pos  " & CStr(_machineModel.GetCounterWeightReadCoGx()) & " mm"
    End Function

    Private Function GetJibLength() As String
        Return " Jib length          " & CStr(_dataAccess.AltDipJibLength) & " mm"
    End Function

    ''' <summary>
    ''' A non-standard dipper reports AltDipJibLength, the same field the jib line uses.
    ''' </summary>
    Private Function GetDipperLength(ByVal liftConditions As LiftConditions) As String
        If liftConditions.RadStandardDipperChecked Then
            Return " Dipper boom length  " & CStr(_dataAccess.DipperLength) & " mm"
        End If

        Return " Dipper boom length  " & CStr(_dataAccess.AltDipJibLength) & " mm"
    End Function

    Private Function GetForeLength() As String
        Return " Fore boom length    " & CStr(_dataAccess.ForeLength) & " mm"
    End Function

    Private Function GetStubLength() As String
        Return " Stub boom length    " & CStr(_dataAccess.StubLength) & " mm"
    End Function

    ''' <summary>
    ''' Stabiliser takes precedence if both flags are set; with neither set, no suffix is added.
    ''' </summary>
    Private Function GetStabLoRail(ByVal liftConditions As LiftConditions) As String
        If liftConditions.IsStabiliser Then
            Return "/Stabiliser"
        End If

        If liftConditions.IsLoRail Then
            Return "/Lo Rail"
        End If

        Return ""

    End Function

    Private Function GetAxleLockState(ByVal liftConditions As LiftConditions) As String

        If _dataAccess.TwinUnlockRailAxlesEnabled Then
            Return _twinUnlockAxleState(liftConditions.AxleLockState)
        End If

        Return _axleState(liftConditions.AxleLockState)

    End Function

    ''' <summary>
    ''' Road is checked before LUL, and anything else is reported as Rail Mode.
    ''' </summary>
    Private Function GetMode(ByVal liftConditions As LiftConditions) As String
        If liftConditions.IsRoad Then
            Return " Road Mode"
        End If

        If liftConditions.IsLul Then
            Return " LUL Mode"
        End If

        Return " Rail Mode"
    End Function

    Private Function GetMakeModelSerialNo() As String
        Dim result As String
        result = " " + _dataAccess.Make + " " + _dataAccess.Model + " Serial No. " + _dataAccess.SerialNumber
        Return result
    End Function

    ''' <summary>
    ''' When both requests produce a label, the second request's text wins; when neither does, the
    ''' result is "".
    ''' </summary>
    Public Function SafeArcTop(ByVal liftResult As LiftResult) As String

        Dim firstArcString As String = GetLblArcTopText(liftResult.SafeArcsFirstArcRequest)

        Dim secondArcString As String = GetLblArcTopText(liftResult.SafeArcsSecondArcRequest)

        'this should only occur once...
        Return If(If(secondArcString, firstArcString), "")

    End Function

    ''' <summary>
    ''' Matches only a first arc that wraps through 0°, ending at or before 90 and starting at or
    ''' after 270, e.g. 300 to 60. Any other arc, or an empty list, gives Nothing.
    ''' </summary>
    Private Function GetLblArcTopText(ByVal slewArcList As List(Of SlewArcStruct)) As String
        If slewArcList.Count > 0 AndAlso
           (slewArcList(0).MaxAngle <= 90 And
           slewArcList(0).MinAngle >= 270) Then

            Return " Safe arc " & slewArcList(0).MinAngle & " - " & slewArcList(0).MaxAngle

        End If

        Return Nothing

    End Function

    Public Function SafeArcBottom(ByVal liftResult As LiftResult) As String
        Dim firstArcString As String = GetLblArcBottomText(liftResult.SafeArcsFirstArcRequest)

        Dim secondArcString As String = GetLblArcBottomText(liftResult.SafeArcsSecondArcRequest)

        'this should only occur once...
        Return If(If(secondArcString, firstArcString), "")
    End Function

    ''' <summary>
    ''' Matches only a first arc with both ends strictly between 90 and 270, e.g. 120 to 240. An arc
    ''' that fits neither this nor the top test gets no label from either function.
    ''' </summary>
    Private Function GetLblArcBottomText(ByVal slewArcList As List(Of SlewArcStruct)) As String
        If slewArcList.Count > 0 AndAlso
       (slewArcList(0).MaxAngle < 270 And
       slewArcList(0).MinAngle > 90) Then

            Return " Safe arc " & slewArcList(0).MinAngle & " - " & slewArcList(0).MaxAngle
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Branches on the total arc count across both requests. Zero gives the no-arcs message, and
    ''' exactly two reports HeightMax. One, or more than two, reports the height stored in the
    ''' lowest-capacity record.
    ''' </summary>
    Public Function NumberOfSafeArcsAtHeight(ByVal liftConditions As LiftConditions,
                                             ByVal liftResult As LiftResult,
                                             ByVal dataFoundAtLowestCapacity As DataAtLowestCapacity) As String
        If liftResult.SafeArcsFirstArcRequest.Count + liftResult.SafeArcsSecondArcRequest.Count = 0 Then
            Return " No safe arcs found"
        End If

        If liftResult.SafeArcsFirstArcRequest.Count + liftResult.SafeArcsSecondArcRequest.Count = 2 Then
            Return " Two safe arcs at height " & Format(liftConditions.HeightMax / 1000, "0.0") & " m"
        End If

        Return " Safe arcs at height " & Format(dataFoundAtLowestCapacity.Height / 1000, "0.0") & " m"
    End Function

    ''' <summary>
    ''' Merges both result lists into one line per arc in ascending start angle, so arcs 200–250 and
    ''' 10–80 produce the "from 10" line first.
    ''' </summary>
    Public Function SafeArcs(ByVal liftResult As LiftResult) As String
        _orderedSlewArcs.Clear()

        AddSafeArcs(liftResult.SafeArcsFirstArcRequest)
        AddSafeArcs(liftResult.SafeArcsSecondArcRequest)

        Dim result As String = _orderedSlewArcs.Aggregate("",
            Function(current As String, slewArc As KeyValuePair(Of Integer, SlewArcStruct)) _
                current &
                "   from " & slewArc.Value.MinAngle &
                "° clockwise to " & slewArc.Value.MaxAngle &
                "° slew" & _termstr)


        Return result

    End Function

    ''' <summary>
    ''' SortedList.Add throws ArgumentException on a repeated key. Because both lists feed one
    ''' buffer, two arcs that share a MinAngle fail even when they come from different requests.
    ''' </summary>
    Private Sub AddSafeArcs(ByVal listSlewArcs As List(Of SlewArcStruct))
        Dim slewArc As SlewArcStruct
        'sort slew arc into slew order           
        For Each slewArc In listSlewArcs
            _orderedSlewArcs.Add(slewArc.MinAngle, slewArc)
        Next
    End Sub

    ''' <summary>
    ''' Capacity is shown with two decimals, radius with two, height with one and stub in degrees.
    ''' Loads are divided without Format, so 1250 kg shows as "1.25 t". The text begins with two
    ''' empty lines.
    ''' </summary>
    Public Function MinCapacityHeightLoad(ByVal liftConditions As LiftConditions,
                                          ByVal dataFoundAtLowestCapacity As DataAtLowestCapacity) As String
        ' Capacity and loads are held in kg and shown in tonnes.
        Return _termstr + _termstr +
               " Rated Min. Capacity " & Format(dataFoundAtLowestCapacity.Capacity / 1000, "0.00 t") & _termstr +
               "  (at slew " & Format(dataFoundAtLowestCapacity.Slew, "0°") & ", height " &
               Format(dataFoundAtLowestCapacity.Height / 1000, "0.0m") & ", radius " &
               Format(dataFoundAtLowestCapacity.Radius / 1000, "0.00m") & ", stub " &
               Format(dataFoundAtLowestCapacity.Stub, "0") & "°)" & _termstr +
               _termstr +
               " Load, wgt panel s/c  " & liftConditions.PickLoad / 1000 & " t" & _termstr +
               " Wgt of attachments   " & liftConditions.AttachLoad / 1000 & " t" & _termstr +
               " Total Load          " & liftConditions.TotalLoad / 1000 & " t" & _termstr
    End Function

    ''' <summary>
    ''' The leading space lets this text follow a caller's prefix. Radius and height go from
    ''' millimetres to metres at one decimal place.
    ''' </summary>
    Public Function FormatBackStabWarning(ByVal backStabArc As SlewArcStruct, ByVal radius As Double, ByVal hookHeight As Double) As String
        Return " at Radius " & Format(radius / 1000, "0.0m") & ", Height " & Format(hookHeight / 1000, "0.0m") & ", in angle range " & backStabArc.MinAngle & " to " & backStabArc.MaxAngle
    End Function

    ''' <summary>
    ''' Capacity is shown in tonnes at two decimals with no unit after it.
    ''' </summary>
    Public Function DataFoundAtLowestCapacity(ByVal data As DataAtLowestCapacity) As String
        Return "Min available capacity in lift range " + Format2Dp(data.Capacity / 1000) + " at slew " +
               FormatNoDp(data.Slew) + "°, radius " + Format1Dp(data.Radius / 1000) + "m, height " +
               Format1Dp(data.Height / 1000) + "m, stub " +
               FormatNoDp(data.Stub) + "°"
    End Function

    ''' <summary>
    ''' Reports the lower-left corner of the requested range, RadiusMin at HeightMin.
    ''' </summary>
    Public Function OutOfReachMinHeightMinRadius(
        ByVal liftConditions As LiftConditions
        ) As String
        Return "Radius " + Format2Dp(liftConditions.RadiusMin / 1000) + "m, Height " + Format2Dp(liftConditions.HeightMin / 1000) + "m, out of reach."
    End Function

    Public Function OutOfReachMaxHeightMinRadius(
        ByVal liftConditions As LiftConditions) As String
        Return "Radius " + Format2Dp(liftConditions.RadiusMin / 1000) + "m, Height " + Format2Dp(liftConditions.HeightMax / 1000) + "m, out of reach."
    End Function

    ''' <summary>
    ''' The second sentence appears only when the reachable radius exceeds RadiusMin. For example,
    ''' radius 8500 with RadiusMin 5000 adds "Can reach Radius 8.50m at this Height."; otherwise the
    ''' text ends after the terminator.
    ''' </summary>
    Public Function OutOfReachMinHeightMaxRadius(ByVal liftConditions As LiftConditions,
                                                 ByVal radius As Integer) As String
        Return "Radius " + Format2Dp(liftConditions.RadiusMax / 1000) + "m, Height " + Format2Dp(liftConditions.HeightMin / 1000) + "m, out of reach. " & _termstr + _
               If((radius > liftConditions.RadiusMin), "Can reach Radius " + Format2Dp(radius / 1000) + "m" +
               " at this Height.", "")
    End Function

    ''' <summary>
    ''' The radius and height hints are each conditional, but both separators are always written, so
    ''' a missing hint leaves an empty line.
    ''' </summary>
    Public Function OutofReachMaxHeightMaxRadius(ByVal liftConditions As LiftConditions,
                                                 ByVal radius As Integer, ByVal height As Integer) _
        As String
        Return "Radius " + Format2Dp(liftConditions.RadiusMax / 1000) + "m, Height " + Format2Dp(liftConditions.HeightMax / 1000) + "m, out of reach. " & vbCrLf +
            If((radius > liftConditions.RadiusMin), "Can reach Radius " + Format2Dp(radius / 1000) + "m" +
               " at this Height.", "") & vbCrLf +
            If((height > liftConditions.HeightMin),
               "Can reach Height " + Format2Dp(height / 1000) + "m at this Radius.", "")
    End Function

    ''' <summary>
    ''' Depth is taken in millimetres as a positive amount below the floor, reported with the radius
    ''' and HeightMin.
    ''' </summary>
    Public Function DipperEndBelowFloor(ByVal depth As Double, ByVal liftConditions As LiftConditions, ByVal radius As Integer) As String
        Return "Dipper below floor by " + Format2Dp(depth / 1000) + "m, Radius " + Format2Dp(radius / 1000) + "m, Height " + Format2Dp(liftConditions.HeightMin / 1000) + "m."

    End Function
End Class
