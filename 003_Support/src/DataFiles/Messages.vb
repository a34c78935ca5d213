' Holds the program's user-facing text as public read-only string fields of one class, Messages,
' with English wording as each field's initial value. The fields are grouped by screen or purpose,
' and the first field of each group carries a SectionHeader attribute with that group's title. A
' few fields ending in _English are set from another field declared earlier, which depends on VB
' running instance field initializers from top to bottom, so those pairs must keep their order.
' The class has no methods, so callers read the fields directly. Some texts are fragments whose
' leading or trailing spaces, colons or hyphens only read properly once joined with other text or
' numbers.
Namespace DataFiles
''' <summary>
''' Every field is ReadOnly and takes its value from its initializer, so ordinary code outside the
''' class can read the fields but not assign them, and each new instance starts with the same texts.
''' The class only stores wording and performs no checks or formatting. Several fields share
''' identical text, but they remain separate members, so each one can be reworded without affecting
''' the others.
''' </summary>
Public Class Messages

    ''' <summary>
    ''' SectionHeader appears once per group, on the group's first field, and carries the same title
    ''' as the comment above it. The fields that follow in that group carry no attribute.
    ''' </summary>
    <SectionHeader("Language and version in this file")>
    Public ReadOnly dsLanguage As String = ""

    'Front screen messages
    <SectionHeader("Front screen messages")>
    Public ReadOnly dsLEVEL As String = "LEVEL"
    ''' <summary>
    ''' Holds the same text as dsGrad in the mode screen group, but the two are independent fields,
    ''' so rewording one leaves the other unchanged.
    ''' </summary>
    Public ReadOnly dsGradient As String = "Gradient"
    ''' <summary>
    ''' The hyphen joins the two phrases with no spaces, so the whole notice is a single unbroken
    ''' token on each side of the hyphen.
    ''' </summary>
    Public ReadOnly dsBoomOffset As String = "Boom Offset-Capacity Reduced"
    Public ReadOnly dsTravel As String = "Travel-Capacity Reduced"
    Public ReadOnly dsTandem As String = "Tandem"
    Public ReadOnly dsCapacity As String = "Capacity"
    ''' <summary>
    ''' The text ends in a colon with no trailing space, so anything appended directly touches it:
    ''' appending "5.0" gives "Limit:5.0".
    ''' </summary>
    Public ReadOnly dsLIM As String = "Limit:"
    Public ReadOnly dsLOAD As String = "Load"
    Public ReadOnly dsCant As String = "Cant"
    Public ReadOnly dsRoll As String = "Roll"
    Public ReadOnly dsSWL As String = "SWL"
    Public ReadOnly dsOK As String = "OK"
    ''' <summary>
    ''' Set from dsOK, which is declared above it. Instance initializers run in declaration order,
    ''' so this field receives "OK". If this line moved above dsOK, it would read dsOK before dsOK's
    ''' initializer ran and would get Nothing. Editing dsOK's literal changes this field as well.
    ''' </summary>
    Public ReadOnly dsOK_English As String = dsOK
    Public ReadOnly dsINOUT As String = "IN/OUT"
    Public ReadOnly dsLOW As String = "LOW"
    Public ReadOnly dsHIGH As String = "HIGH"
    ''' <summary>
    ''' The bars and angle brackets are part of the stored text. This marker is 6 characters long,
    ''' dsWallOUT is 7 and dsWallWALL is 8, so the three markers differ in width.
    ''' </summary>
    Public ReadOnly dsWallIN As String = ">|IN|<"
    Public ReadOnly dsWallOUT As String = "|<OUT>|"
    Public ReadOnly dsWallWALL As String = "|<WALL>|"
    Public ReadOnly dsHeight As String = "Height"
    Public ReadOnly dsIn As String = "In"
    Public ReadOnly dsSLEWLEFT As String = "SLEW LEFT"
    Public ReadOnly dsSLEWRIGHT As String = "SLEW RIGHT"
    Public ReadOnly dsUNSTABLE As String = "UNSTABLE"
    ''' <summary>
    ''' These short codes also appear inside dsDistancetoBP, dsDistancetoQH and dsLiftPointInvalid
    ''' as literal text, so changing one here does not change those longer texts.
    ''' </summary>
    Public ReadOnly dsBP As String = "BP"
    Public ReadOnly dsALP1 As String = "ALP1"
    Public ReadOnly dsALP2 As String = "ALP2"
    Public ReadOnly dsQH As String = "QH"
    ''' <summary>
    ''' Unlike its neighbours, this text starts with a space. Appending it straight after another
    ''' code, for example "ALP1", gives "ALP1 JIBLP".
    ''' </summary>
    Public ReadOnly dsJIBLP As String = " JIBLP"
    ''' <summary>
    ''' Ends in a hyphen with no space. Joined with dsRide below it reads "OVER-RIDE", and joined
    ''' with dsRidden it reads "OVER-RIDDEN".
    ''' </summary>
    Public ReadOnly dsOver As String = "OVER-"
    Public ReadOnly dsRide As String = "RIDE"
    Public ReadOnly dsRidden As String = "RIDDEN"
    Public ReadOnly dsLoggingDigMode As String = "LOGGING DIG MODE"
    Public ReadOnly dsAngle As String = "Angle"
    Public ReadOnly dsDistancetoBP As String = "Distance to BP"
    Public ReadOnly dsDistancetoQH As String = "Distance to QH"
    Public ReadOnly dsDistancetoBasket As String = "Distance to Basket"
    Public ReadOnly dsDistancetoTurret As String = "Distance to Turret"
    Public ReadOnly dsSwing As String = "Swing"
    Public ReadOnly dsZBoom As String = "Z-Bm"
    Public ReadOnly dsOffset As String = "Offset"
    Public ReadOnly dsWelder As String = "Welder"
    ''' <summary>
    ''' The stored text is an abbreviation with a hyphen, shorter than the field name suggests, so
    ''' the displayed width is set by this literal.
    ''' </summary>
    Public ReadOnly dsSwitched As String = "Sw-Off"

    'mode screen messages
    <SectionHeader("mode screen messages")>
    Public ReadOnly dsExit As String = "Exit"
    ''' <summary>
    ''' Same pattern as dsOK_English. It copies dsExit's value when its initializer runs, so it must
    ''' stay below dsExit or it would receive Nothing.
    ''' </summary>
    Public ReadOnly dsExit_English As String = dsExit
    Public ReadOnly dsService As String = "Service"
    Public ReadOnly dsSlewAngleOFF As String = "Slew Angle is OFF"
    Public ReadOnly dsVirtualWall As String = "Virtual Wall"
    Public ReadOnly dsHeightLimitOFF As String = "Height Limit is OFF"
    Public ReadOnly dsSelectHeightLimit As String = "Select height limit"
    Public ReadOnly dsSelectSlewLimit As String = "Select slew limit"
    ''' <summary>
    ''' These four texts hold fixed figures as literal wording, and nothing in this class computes
    ''' them. The degree signs in the slew pair are non-ASCII characters, so the file's encoding
    ''' must keep them intact.
    ''' </summary>
    Public ReadOnly dsOBLAZAHeightLimit1 As String = "3.92 metres"
    Public ReadOnly dsOBLAZAHeightLimit2 As String = "4.28 metres"
    Public ReadOnly dsOBLAZASlewLimit1 As String = "10° to 170°"
    Public ReadOnly dsOBLAZASlewLimit2 As String = "190° to 350°"
    Public ReadOnly dsBucketRelease As String = "Bucket Release"
    Public ReadOnly dsAlarmTest As String = "Alarm Test"
    Public ReadOnly dsDigRoadOnly As String = "Dig Road Only"
    Public ReadOnly dsDigDepth As String = "Dig Depth"
    ''' <summary>
    ''' The trailing space lets a following word be appended without a separator: followed by dsOff
    ''' this gives "RESTRICTIONS Off". dsSTATUS and dsMORE end in a space the same way.
    ''' </summary>
    Public ReadOnly dsRESTRICTIONS As String = "RESTRICTIONS "
    Public ReadOnly dsHeightLimitUnavailable As String = "Height Limit Unavailable"
    Public ReadOnly dsWallLimitUnavailable As String = "Wall Limit Unavailable"
    ''' <summary>
    ''' A lowercase sentence tail with no leading space. Joining it after dsHeightLimitUnavailable
    ''' needs a space added between them to read "Height Limit Unavailable as swivel off centre".
    ''' </summary>
    Public ReadOnly dsSwivelOff As String = "as swivel off centre"
    ''' <summary>
    ''' Same text as dsOffset in the front screen group, but the field is separate, so the mode
    ''' screen wording can change on its own.
    ''' </summary>
    Public ReadOnly dsOffsetB As String = "Offset"
    Public ReadOnly dsTandemOFF As String = "Tandem is OFF"
    Public ReadOnly dsSTATUS As String = "STATUS "
    ''' <summary>
    ''' The stored word is shorter than the field name. dsStubBoom works the same way, holding only
    ''' "Stub".
    ''' </summary>
    Public ReadOnly dsForeBoom As String = "Fore"
    Public ReadOnly dsSlew As String = "Slew"
    Public ReadOnly dsFast As String = "Fast"
    Public ReadOnly dsRight As String = "Right"
    Public ReadOnly dsCentral As String = "Central"
    Public ReadOnly dsHeightLimit As String = "Height Limit"
    Public ReadOnly dsLeft As String = "Left"
    Public ReadOnly dsSlewLimit As String = "Slew Limit"
    Public ReadOnly dsRSPressure As String = "RS Pressure"
    Public ReadOnly dsStubBoom As String = "Stub"
    Public ReadOnly dsGrad As String = "Gradient"
    Public ReadOnly dsPitch As String = "Pitch"
    Public ReadOnly dsDipper As String = "Dipper"
    Public ReadOnly dsFSPressure As String = "FS Pressure"
    Public ReadOnly dsMORE As String = "MORE "
    Public ReadOnly dsErrorAnalysis As String = "Error Analysis"
    Public ReadOnly dsTest As String = "Test"
    Public ReadOnly dsRGIS As String = "RGIS"
    Public ReadOnly dsOutputs As String = "Outputs"
    Public ReadOnly dsRailGearStatus As String = "Rail Gear Status"
    Public ReadOnly dsInputs As String = "Inputs"
    ''' <summary>
    ''' Like dsFrontPivot below, this text ends in a colon with no space, so an appended value
    ''' follows it directly.
    ''' </summary>
    Public ReadOnly dsRearFixed As String = "Rear/Fixed:"
    Public ReadOnly dsFrontPivot As String = "Front/Pivot:"
    Public ReadOnly dsLiftON As String = "Lift ON"
    Public ReadOnly dsSlewLimitUnavailable As String = "Slew Limit Unavailable"
    ''' <summary>
    ''' Holds only the heading text. No version number is part of this string.
    ''' </summary>
    Public ReadOnly dsMODESETTING As String = "MODE SETTING - SOFTWARE VERSION"
    Public ReadOnly dsHeightLimitON As String = "Height Limit is ON"
    Public ReadOnly dsBucketReleasing As String = "Releasing Bucket"
    Public ReadOnly dsExt As String = "Ext"
    Public ReadOnly dsRet As String = "Ret"
    Public ReadOnly dsCwt As String = "Cwt"
    Public ReadOnly dsWeldingMode As String = "Welding Mode"
    Public ReadOnly dsOffsetLimit As String = "Offset Limit"
    Public ReadOnly dsTelejib As String = "Telejib"
    Public ReadOnly dsJib As String = "Jib"
    Public ReadOnly dsSwivel As String = "Swivel"
    Public ReadOnly dsLift As String = "Lift"
    Public ReadOnly dsLower As String = "Lower"
    Public ReadOnly dsUp As String = "Up"
    Public ReadOnly dsDown As String = "Down"
    Public ReadOnly dsGearallow As String = "Gear allow"
    Public ReadOnly dsOff As String = "Off"
    Public ReadOnly dsSlewAngleON As String = "Slew Angle is ON"
    Public ReadOnly dsVirtualWallsON As String = "Virtual Walls ON"
    Public ReadOnly dsLeftWallON As String = "Left Wall ON"
    Public ReadOnly dsRightWallON As String = "Right Wall ON"
    Public ReadOnly dsBothWallsON As String = "Both Walls ON"
    Public ReadOnly dsVirtualWallsOFF As String = "Virtual Walls OFF"
    Public ReadOnly dsTandemON As String = "Tandem is ON"
    ''' <summary>
    ''' Despite the field name, the text is the bare word "RELEASE", with nothing about tandem in
    ''' the wording itself.
    ''' </summary>
    Public ReadOnly dsTandemRelease As String = "RELEASE"
    Public ReadOnly dsNobrakes As String = "No brakes!"
    ''' <summary>
    ''' Each output state is stored as a whole phrase rather than built from a shared word plus on
    ''' or off, so the two texts of each pair down to dsRedLEDOff are edited independently.
    ''' </summary>
    Public ReadOnly dsBlueLightOn As String = "Blue Light On"
    Public ReadOnly dsBlueLightOff As String = "Blue Light Off"
    Public ReadOnly dsRedLightOn As String = "Red Light On"
    Public ReadOnly dsRedLightOff As String = "Red Light Off"
    Public ReadOnly dsWhiteLightOn As String = "White Light On"
    Public ReadOnly dsWhiteLightOff As String = "White Light Off"
    Public ReadOnly dsTippingAlarmOn As String = "Tipping Alarm On"
    Public ReadOnly dsTippingAlarmOff As String = "Tipping Alarm Off"
    Public ReadOnly dsBreakawayOn As String = "Breakaway On"
    Public ReadOnly dsBreakawayOff As String = "Breakaway Off"
    Public ReadOnly dsAmberLEDOn As String = "Amber LED On"
    Public ReadOnly dsAmberLEDOff As String = "Amber LED Off"
    Public ReadOnly dsRedLEDOn As String = "Red LED On"
    Public ReadOnly dsRedLEDOff As String = "Red LED Off"
    Public ReadOnly dsDigRailMode As String = "Dig Rail Mode"
    Public ReadOnly dsDigOFF As String = "Dig is OFF"
    Public ReadOnly dsShort As String = "Short"
    Public ReadOnly dsLong As String = "Long"
    Public ReadOnly dsSelectLimits As String = "Select Limits"
    Public ReadOnly dsCabProtectionLimit As String = "Cab Protection Limit"
    Public ReadOnly dsCabProtectionOff As String = "Cab Protection Off"
    ''' <summary>
    ''' Phrased as a yes/no question, matching the Yes and No texts held in the slew verification
    ''' and other-words groups.
    ''' </summary>
    Public ReadOnly dsDoYouReallyWantToTurnCabProtectionOff As String = "Do you really want to turn cab protection off?"
    ''' <summary>
    ''' The dsBtn fields hold short button captions. Several repeat texts stored elsewhere, such as
    ''' dsBtnAlarmTest and dsAlarmTest, yet remain separate members.
    ''' </summary>
    Public ReadOnly dsBtnTippingChoice As String = "Tipping Choice"
    Public ReadOnly dsBtnArmView As String = "Arm View"
    Public ReadOnly dsBtnMaxChart As String = "Max Chart"
    Public ReadOnly dsBtnLoadChart As String = "Load Chart"
    Public ReadOnly dsBtnSafetySystem As String = "Safety System"
    Public ReadOnly dsBtnAlarmTest As String = "Alarm Test"
    Public ReadOnly dsBtnSlewVerification As String = "Slew Verification"
    ''' <summary>
    ''' VB identifiers ignore letter case, so this lowercase-b name would clash with any new field
    ''' named dsBtnAngleInputs. The same applies to dsbtnBuildInfo.
    ''' </summary>
    Public ReadOnly dsbtnAngleInputs As String = "Angle Inputs"
    Public ReadOnly dsbtnBuildInfo As String = "Build Info"
    Public ReadOnly dsBtnShowIssues As String = "Show Issues"
    Public ReadOnly dsBtnDateTime As String = "Date/Time"
    Public ReadOnly dsBtnOffloadLog As String = "Offload Log"
    Public ReadOnly dsBtnSlewView As String = "Slew View"

    'brightness screen
    <SectionHeader("brightness screen")>
    Public ReadOnly dsBrightness As String = "Brightness"
    ''' <summary>
    ''' Stored in capitals, unlike the mixed-case dsBrightness heading above.
    ''' </summary>
    Public ReadOnly dsDAY As String = "DAY"
    Public ReadOnly dsNIGHT As String = "NIGHT"
    Public ReadOnly dsEnableAutomaticBrightness As String = "Enable Automatic Brightness"

    'slew verification screen
    <SectionHeader("slew verification screen")>
    Public ReadOnly dsSlewVerification As String = "Slew Verification"
    ''' <summary>
    ''' This sentence ends in a full stop and dsPleaseRepositionMachineAndRety has none. Shown
    ''' together, they need a space between them to read as two sentences.
    ''' </summary>
    Public ReadOnly dsSlewLimitsWillBeExceeded As String = "Slew limits will be exceeded."
    Public ReadOnly dsPleaseRepositionMachineAndRety As String = "Please reposition the machine and retry"
    ''' <summary>
    ''' The letter x stands literally in the stored text. This class does no substitution, so the
    ''' string reads "at x°" unless some other code replaces that letter.
    ''' </summary>
    Public ReadOnly dsSelectDirectionToSlew As String = "Select direction to slew from datum at x°"
    Public ReadOnly dsEnsureDirectionIsClear As String = "(Ensure direction is clear and arm retracted)"
    Public ReadOnly dsSlewLeftPastDatumPoint As String = "Slew left just past datum at x° and STOP"
    Public ReadOnly dsSlewRightPastDatumPoint As String = "Slew right just past datum at x° and STOP"
    ''' <summary>
    ''' Holds two literal letters, y and x, in one sentence. Both remain in the text exactly as
    ''' written here.
    ''' </summary>
    Public ReadOnly dsSlewToX As String = "Slew y to x° and STOP"
    Public ReadOnly dsFailedRepeat As String = "Verification failed. Repeat?"
    Public ReadOnly dsPassedConfirmPass As String = "Verification passed. Confirm pass?"
    Public ReadOnly dsSeconds As String = "Seconds"
    ''' <summary>
    ''' Mixed-case Yes and No, as opposed to the capitalised dsYES and dsNO in the other-words
    ''' group. They are distinct fields with different text.
    ''' </summary>
    Public ReadOnly dsLowerYes As String = "Yes"
    Public ReadOnly dsLowerNo As String = "No"
    Public ReadOnly dsConfirm As String = "Confirm"
    Public ReadOnly dsReject As String = "Reject"
    Public ReadOnly dsNext As String = "Next"
    Public ReadOnly dsFailed As String = "Failed"
    Public ReadOnly dsPassed As String = "Passed"
    Public ReadOnly dsDeferred As String = "Slew Verification Deferred by Operator"
    ''' <summary>
    ''' The trailing space here and the leading space in dsDeferredInfo2 let a count sit between
    ''' them: joined around 2, they read "This Can Only Be Done 2 More Times".
    ''' </summary>
    Public ReadOnly dsDeferredInfo As String = "This Can Only Be Done "
    Public ReadOnly dsDeferredInfo2 As String = " More Times"
    Public ReadOnly dsCannotDefer As String = "Slew Verification Cannot be Deferred"
    ''' <summary>
    ''' Completes dsCannotDefer as a second line of instruction and carries no leading space of its
    ''' own.
    ''' </summary>
    Public ReadOnly dsCannotDeferInfo As String = "Move The Machine To A Safe Place And Complete The Process"

    'PWS messages
    <SectionHeader("PWS messages")>
    Public ReadOnly dsDriversTagMissing As String = "Driver's tag missing"
    ''' <summary>
    ''' dsE168 in the error group reports the same condition with different wording, "startup"
    ''' without the hyphen. The two are separate fields.
    ''' </summary>
    Public ReadOnly dsTooManyTagsInZoneAtStartup As String = "Too many tags in zone at start-up"
    Public ReadOnly dsDriversTagNotAcknowledged As String = "Driver's tag not acknowledged"
    ''' <summary>
    ''' Positive counterpart of dsDriversTagNotAcknowledged above. The two differ only by the word
    ''' "not".
    ''' </summary>
    Public ReadOnly dsDriversTagAcknowledged As String = "Driver's tag acknowledged"
    Public ReadOnly dsProximityAlertWarning As String = "Proximity Alert"
    ''' <summary>
    ''' dsTotalIncursions and dsUnacknowledgedIncursions are bare labels with no trailing colon or
    ''' space.
    ''' </summary>
    Public ReadOnly dsTotalIncursions As String = "Total Incursions"
    Public ReadOnly dsUnacknowledgedIncursions As String = "Unacknowledged Incursions"

    'Logon
    <SectionHeader("Logon")>
    Public ReadOnly dsCE As String = "CE"
    ''' <summary>
    ''' Same ordering rule as dsOK_English: it copies dsCE when initialized, so it must stay below
    ''' dsCE. dsKEYPAD_English follows the same rule.
    ''' </summary>
    Public ReadOnly dsCE_English As String = dsCE
    Public ReadOnly dsKEYPAD As String = "KEYPAD"
    Public ReadOnly dsKEYPAD_English As String = dsKEYPAD
    ''' <summary>
    ''' The digit count appears as literal text here and again in dsEPTSCode. Nothing derives it, so
    ''' both texts change separately if the count changes.
    ''' </summary>
    Public ReadOnly dsPTSnot8 As String = "8 digits please, try again"
    Public ReadOnly dsDriverId As String = "Driver Id"
    Public ReadOnly dsEPTSCode As String = "Please enter your 8 digit PTS code"

    'Lift Point Menu Screen
    <SectionHeader("Lift Point Menu Screen")>
    Public ReadOnly dsLiftPointMenu As String = "LIFT POINT MENU"
    ''' <summary>
    ''' Title case here, while dsLiftPointMenu above is all capitals.
    ''' </summary>
    Public ReadOnly dsAvailableLiftPoints As String = "Available Lift Points"

    'Splash screens
    <SectionHeader("Splash screens")>
    Public ReadOnly dsDATALOGGED As String = "DATA LOGGED"
    ''' <summary>
    ''' The underscore continues the statement onto the next line. The two literals are joined into
    ''' one line of text with no line break, and nothing is inserted between "position." and "Use".
    ''' </summary>
    Public ReadOnly dsPairedMachineInMotionCut As String = "Paired machine in motion cut. Move to safe position." _
                               & "Use paired machine release button only after consultation."
    ''' <summary>
    ''' Built the same way as dsPairedMachineInMotionCut: one string from two literals, joined with
    ''' nothing between them.
    ''' </summary>
    Public ReadOnly dsMachineBecameUnpaired As String = "Unpaired machines with all motions cut." _
              & "Release with override key after consultation and move to safe position."
    Public ReadOnly dsPairedMachineInOverload As String = "Paired machine in overload." _
           & "All motion cuts are enabled until stability has been restored."
    ''' <summary>
    ''' Again one single-line string from two literals joined with nothing inserted between them.
    ''' </summary>
    Public ReadOnly dsOperateSlow As String = "Operating the machine at speed will overshoot the set limit." _
       & "Operate at slow speed.Move back from limits."
    ''' <summary>
    ''' ACCEPT, Warning and Information are single words stored separately from the long notices
    ''' they appear alongside.
    ''' </summary>
    Public ReadOnly dsACCEPT As String = "ACCEPT"
    Public ReadOnly dsWarning As String = "Warning"
    Public ReadOnly dsInformation As String = "Information"
    Public ReadOnly dsSolenoidsOverridden As String = "Solenoids overridden by Keyswitch."
    Public ReadOnly dsDoNotOperateThisMachineToLiftLoads As String = "Do not operate this machine to lift loads."
    Public ReadOnly dsNoProtection As String = "There is no protection against exceeding safe heights or radius."
    Public ReadOnly dsNoSlewLimits As String = "No slew limits or virtual wall protection. Axle unlock is manual unprotected."
    Public ReadOnly dsSecsToCut As String = "seconds to motion cut"
    ''' <summary>
    ''' The &amp; at each line end lets the statement continue without an underscore. The two vbCrLf
    ''' values break the result into exactly three lines: the first ends in "overridden " with a
    ''' trailing space, and the last begins "Do Not".
    ''' </summary>
    Public ReadOnly dsNoBstab As String = "The backwards stability protection is overridden " &
        vbCrLf & "by load/bucket position when this icon is shown." &
        vbCrLf & "Do Not remove load, risk of overturning."
    Public ReadOnly dsSafetyDifferent As String = "The safety system Is giving different results And motion has been disabled."
    Public ReadOnly dsNo1Leg As String = "Operation Cancelled: Deployment of 1 stabiliser leg Is Not allowed!"
    Public ReadOnly ds2LegsNoAdj As String = "Operation Cancelled: 2 legs are Not adjacent!"
    ''' <summary>
    ''' A standalone alert. The leg names below are separate lowercase fragments that do not appear
    ''' in this text.
    ''' </summary>
    Public ReadOnly dsStabLoss As String = "Loss of stabiliser footing! Redeploy legs."
    ''' <summary>
    ''' The four leg names are lowercase with no punctuation. dsLegsFound ends in ": ", so joining
    ''' it with dsfrontleft gives "The following legs are sensed as deployed: front left".
    ''' </summary>
    Public ReadOnly dsfrontleft As String = "front left"
    Public ReadOnly dsfrontright As String = "front right"
    Public ReadOnly dsrearleft As String = "rear left"
    Public ReadOnly dsrearright As String = "rear right"
    Public ReadOnly dsLegsFound As String = "The following legs are sensed as deployed: "
    Public ReadOnly dsAllStabLegsUp As String = "All Stabiliser legs retracted, duty exited"
    ''' <summary>
    ''' Holds an instruction only. It states no counterweight position values.
    ''' </summary>
    Public ReadOnly dsNoMiddle As String = "Fully Extend Or Retract the Counterweight"
    Public ReadOnly dsTandemRFConnected As String = "Is the Tandem RF link available?"
    ''' <summary>
    ''' A long yes/no question. dsTandemRFConnected above is also phrased as a question.
    ''' </summary>
    Public ReadOnly dsLeavingTandem As String = "Leaving Tandem mode will increase the lifting capacity And make it unsafe for Tandem operation - are you sure?"
    Public ReadOnly dsJibOn As String = "Jib Is attached without full Safety System so working ALO Is Not allowed"
    Public ReadOnly dsJibOnSafety As String = "Jib Is attached with full safety system, ALO allowed"
    Public ReadOnly dsJibOff As String = "Jib Is removed"
    ''' <summary>
    ''' Capitals with an exclamation mark, the same style as dsSystemError, dsMismatchError and
    ''' dsSystemFailure below.
    ''' </summary>
    Public ReadOnly dsBeyond As String = "BEYOND LIMIT!"
    Public ReadOnly dsDATALOGGINGFAILED As String = "LOGGING FAILED"
    Public ReadOnly dsErrorCuts As String = "Error with limit set - motion has been disabled"
    Public ReadOnly dsSystemError As String = "SYSTEM ERROR!"
    Public ReadOnly dsMismatchError As String = "MISMATCH ERROR!"
    Public ReadOnly dsOverride As String = "OVERRIDE"
    Public ReadOnly dsSystemFailure As String = "SYSTEM FAILURE!"
    ''' <summary>
    ''' dsSafetyRelayFailureOn and dsSafetyRelayFailureOff are a pair whose texts state opposite
    ''' expected states, so the right one depends on which state was seen.
    ''' </summary>
    Public ReadOnly dsSafetyRelayFailureOn As String = "Safety Relay ON; should be OFF!"
    Public ReadOnly dsSafetyRelayFailureOff As String = "Safety Relay OFF; should be ON!"
    Public ReadOnly dsConfirmBogiesDownAndLockRoadAxles As String = "Rail Bogies Down, Road Axle Now Locked"
    Public ReadOnly dsSafetySystemError As String = "Safety System Error, limit Not set"
    Public ReadOnly dsSlewTooFast As String = "Warning! Slew Overspeed detected, slew motions cut!"
    ''' <summary>
    ''' A single sentence joined by commas that includes the operator instruction for clearing the
    ''' condition.
    ''' </summary>
    Public ReadOnly dsRemoteKillSwitchActivated As String = "Remote Kill Switch Activated, Release both joysticks And press the red button on the Keyfob"
    Public ReadOnly dsNotPairedWarning As String = "Tandem machines are Not paired. Lower capacity may apply."

    'File handling
    <SectionHeader("File handling")>
    Public ReadOnly dsNofile As String = "No file"
    ''' <summary>
    ''' dstoread below is a lowercase fragment with no leading space, so joining it after dsNofile
    ''' needs a space: "No file to read".
    ''' </summary>
    Public ReadOnly dsFileUpgraded As String = "File upgraded"
    Public ReadOnly dstoread As String = "to read"
    ''' <summary>
    ''' Holds only the notice text. No count or file name is part of it.
    ''' </summary>
    Public ReadOnly dsLogfileRemoved As String = "Memory full, oldest Trace log file removed"
    Public ReadOnly dsNotraces As String = "Storage card traces Not found"

    'Dialog Messages
    <SectionHeader("Dialog Messages")>
    Public ReadOnly dsTurnOffSlew As String = "Turn off slew limit, are you sure?"
    ''' <summary>
    ''' Tells the user to "select Yes" in plain text. The wording is not linked to the Yes field, so
    ''' the two can drift apart.
    ''' </summary>
    Public ReadOnly dsEnterSlew As String = "Enter slew limits select Yes"
    Public ReadOnly dsInhibitTravelWithSlewLimits As String = "Do you want to inhibit travel select Yes"
    ''' <summary>
    ''' dsCWLarge and dsCCWLarge differ only by their first word, and each pairs with dsCWDeg and
    ''' dsCCWDeg further down.
    ''' </summary>
    Public ReadOnly dsCWLarge As String = "CW Limit too large Re Enter"
    Public ReadOnly dsCCWLarge As String = "CCW Limit too large Re Enter"
    ''' <summary>
    ''' The double angle brackets point in the slew direction: "&gt;&gt;" for clockwise here and
    ''' "&lt;&lt;" for anticlockwise in dsSlewCCW.
    ''' </summary>
    Public ReadOnly dsSlewCW As String = "Slew >> CLOCKWISE >> limit And Set"
    Public ReadOnly dsSlewCCW As String = "Slew << ANTICLOCKWISE << limit And Set"
    Public ReadOnly dsHeightOff As String = "Turn off height limit, are you sure?"
    Public ReadOnly dsHeightYes As String = "Enter Height select Yes"
    Public ReadOnly dsHeightLarge As String = "Height Limit Too Large Re Enter"
    ''' <summary>
    ''' The instruction text has no height value in it, and dsHeightM below is the matching entry
    ''' prompt.
    ''' </summary>
    Public ReadOnly dsMaxHeight As String = "Move Excavator To MAX Height limit"
    Public ReadOnly dsNoTandem As String = "Cannot have tandem mode with dig mode"
    Public ReadOnly dsPressOK As String = "Press OK to terminate buzzer"
    Public ReadOnly dsTurnOffWall As String = "Turn off wall limit, are you sure?"
    Public ReadOnly dsCWDeg As String = "CW Limit in degrees"
    Public ReadOnly dsCCWDeg As String = "CCW Limit in degrees"
    ''' <summary>
    ''' Units are part of the prompt text, here metres and in dsCabProtectionRadius millimetres, so
    ''' a number entered against it is read in that unit only as far as the wording says.
    ''' </summary>
    Public ReadOnly dsHeightM As String = "Height in Meters"
    Public ReadOnly dsDepthM As String = "Dig depth in Meters"
    ''' <summary>
    ''' States a sign rule in words for the value asked for by dsDepthM. This class holds the
    ''' wording only.
    ''' </summary>
    Public ReadOnly dsDepthRange As String = "Dig depth must be negative"
    ''' <summary>
    ''' Ends in "with lift at" with no trailing space, so a value appended directly would touch
    ''' "at". Adding a space first gives "... with lift at 30".
    ''' </summary>
    Public ReadOnly dsQHRad As String = "QH is assumed horizontal in front of bucket pin, but with lift at"
    Public ReadOnly dsQHHor As String = "Lift only with quick hitch horizontal And in front of bucket pin"
    ''' <summary>
    ''' Holds fixed wording for a detection notice. It names no dipper length or value.
    ''' </summary>
    Public ReadOnly dsLongDip As String = "New normal dipper option detected"
    Public ReadOnly dsShortDip As String = "New alt dipper option detected"
    Public ReadOnly dsLiftPointInvalid As String = "Invalid lift point, BP selected"
    Public ReadOnly dsCabProtectionRadius As String = "Cab protection radius(mm)"
    Public ReadOnly dsBackStabHeavyLoad As String = "Back Stability Heavy load setting has been set to equal Medium Load setting"
    ''' <summary>
    ''' dsZOrOffsetSwingBoomCentral, dsLimitsDisabled and dsTracksMismatch are notices only, with no
    ''' values embedded.
    ''' </summary>
    Public ReadOnly dsZOrOffsetSwingBoomCentral As String = "Boom must be in central position to set Limit"
    Public ReadOnly dsLimitsDisabled As String = "Tracks Not Retracted, All limits will be disabled"
    Public ReadOnly dsTracksMismatch As String = "Tracks Mismatch:  Tracks Must be Fully Retracted or Extended In Rail Duty"
    ''' <summary>
    ''' dsStopMarginExceedsSlewLimitsWarn and dsSlowMarginExceedsSlewLimitsWarn differ by one word,
    ''' Stop versus Slow.
    ''' </summary>
    Public ReadOnly dsStopMarginExceedsSlewLimitsWarn As String = "Slew Limits within Stop Margins"
    Public ReadOnly dsSlowMarginExceedsSlewLimitsWarn As String = "Slew Limits within Slow Margins"
    Public ReadOnly dsLOHModeChangeWarn As String = "Reduce load to change duty"
    Public ReadOnly dsAnalogInputsReset As String = "Analog Inputs have been reset due to use of SigQuest sensors"
    Public ReadOnly dsIncompatibleModule2 As String = "The version of Module 2 must be greater than 5.3"
    ''' <summary>
    ''' dsChange and dsTo are single capitalised words with no spaces, so joining them with other
    ''' text needs separators added.
    ''' </summary>
    Public ReadOnly dsChange As String = "Change"
    Public ReadOnly dsTo As String = "To"
    Public ReadOnly dsSelectAWall As String = "Select a wall"
    ''' <summary>
    ''' Ends with a question mark like the other yes/no prompts in this group, such as
    ''' dsDisableSlewLimits and dsClearWallSettings.
    ''' </summary>
    Public ReadOnly dsWallLimitsDisabled As String = "Wall Limits are disabled, continue?"
    Public ReadOnly dsSelectLeftRightWall As String = "Select left/right wall or mark bucket"
    Public ReadOnly dsDisableSlewLimits As String = "Disable Slew Limits?"
    Public ReadOnly dsClearWallSettings As String = "Clear Wall settings?"
    Public ReadOnly dsDisableSlewEnableWall As String = "Disable Slew Limits and Enable Walls?"
    Public ReadOnly dsEnableAllWalls As String = "Enable all Wall Limits?"
    Public ReadOnly dsDisableAllWalls As String = "Disable all Wall Limits?"
    Public ReadOnly dsClickWallAgainToActivate As String = "Click wall again to activate"
    Public ReadOnly dsMoveBoomAndMark As String = "Move boom and mark"
    ''' <summary>
    ''' The unit "(m)" is part of the prompt, as in dsEnterRightWall below.
    ''' </summary>
    Public ReadOnly dsEnterLeftWall As String = "Enter left wall distance (m)"
    Public ReadOnly dsEnterRightWall As String = "Enter right wall distance (m)"
    Public ReadOnly dsWallIsTooClose As String = "Wall is too close, cancel?"
    Public ReadOnly dsWallIsTooFar As String = "Wall is too far"
    Public ReadOnly dsWallHitsTracks As String = "Warning: extended tracks hit wall"
    ''' <summary>
    ''' The text tells the user that cancel ignores the mismatch. The wording is kept here as one
    ''' string.
    ''' </summary>
    Public ReadOnly dsConfirmSlewDriverJoystickMismatch As String = "CAUTION: Slew/Joystick mismatch, cancel to ignore"

    'Legal Disclaimer
    <SectionHeader("Legal Disclaimer")>
    Public ReadOnly dsLeg1 As String = "This indicator is not certified to work"
    ''' <summary>
    ''' dsLeg1 and dsLeg5 are sentence openings with no trailing space, and dsLeg8 and dsLeg12 are
    ''' endings. For example, dsLeg5, a space and dsLeg12 read "This indicator is certified to work
    ''' under OLE but not on ALO when in Height Limit."
    ''' </summary>
    Public ReadOnly dsLeg5 As String = "This indicator is certified to work"
    ''' <summary>
    ''' OLE and ALO are kept as separate fields, yet the same letters also appear literally inside
    ''' dsLeg8, dsLeg12, dsJibOn and dsJibOnSafety, so changing these fields does not change those
    ''' texts.
    ''' </summary>
    Public ReadOnly dsOLE As String = "OLE"
    Public ReadOnly dsLeg8 As String = "under OLE or on ALO."
    Public ReadOnly dsLeg9 As String = "Limits can be exceeded if operating at speed."
    ''' <summary>
    ''' dsLeg10 ends mid-sentence and dsLeg11 completes it, so the two must be shown in that order.
    ''' </summary>
    Public ReadOnly dsLeg10 As String = "It is the operator's responsibility to allow for"
    Public ReadOnly dsLeg11 As String = "attachments and load."
    Public ReadOnly dsLeg12 As String = "under OLE but not on ALO when in Height Limit."
    Public ReadOnly dsALO As String = "ALO"

    'Other Messages/words/names
    <SectionHeader("Other Messages/words/names")>
    Public ReadOnly dsRadius As String = "Radius"
    ''' <summary>
    ''' Short labels; each is one word with no trailing space or unit.
    ''' </summary>
    Public ReadOnly dsExtn As String = "Extn"
    Public ReadOnly dsBar As String = "Bar"
    Public ReadOnly dsOut As String = "Out"
    Public ReadOnly dsCancel As String = "Cancel"
    Public ReadOnly dsClose As String = "Close"
    ''' <summary>
    ''' Copies dsCancel, so it must stay below dsCancel; dsClose sitting in between does not matter,
    ''' since only the order counts.
    ''' </summary>
    Public ReadOnly dsCancel_English As String = dsCancel
    Public ReadOnly dsYES As String = "YES"
    ''' <summary>
    ''' dsYES_English and dsNO_English copy the field just above them, so each must stay below its
    ''' source.
    ''' </summary>
    Public ReadOnly dsYES_English As String = dsYES
    Public ReadOnly dsNO As String = "NO"
    Public ReadOnly dsNO_English As String = dsNO

    'Information Messages
    <SectionHeader("Information Messages")>
    Public ReadOnly dsI1 As String = "I1 Counter-wt intermediate!"
    ''' <summary>
    ''' Each text starts with its own code, and that code matches the number in the field name, for
    ''' example dsI13 holds "I13 Emergency stop!". The numbers are not contiguous, so a code cannot
    ''' be found by counting fields, and renumbering means changing both the name and the text.
    ''' </summary>
    Public ReadOnly dsI2 As String = "I2 500kg margin applied"
    Public ReadOnly dsI3 As String = "I3 Stub limit!"
    ''' <summary>
    ''' The bracketed "(drive cut)" is part of the text, as it is in dsI14.
    ''' </summary>
    Public ReadOnly dsI4 As String = "I4 Stabilisers not stowed (drive cut)"
    Public ReadOnly dsI5 As String = "I5 Engine off!"
    Public ReadOnly dsI6 As String = "I6 Rail gear switch!"
    Public ReadOnly dsI7 As String = "I7 Bad rail gear!"
    Public ReadOnly dsI13 As String = "I13 Emergency stop!"
    Public ReadOnly dsI14 As String = "I14 Air brakes! (drive cut)"
    ''' <summary>
    ''' The code prefix comes first and the rest is a plain instruction.
    ''' </summary>
    Public ReadOnly dsI15 As String = "I15 Menu test tab for screen brightness"
    Public ReadOnly dsI18 As String = "I18 Trailer breakaway!"
    Public ReadOnly dsI19 As String = "I19 Tracks In/Out mismatch!"
    Public ReadOnly dsI22 As String = "I22 Attachment over pressure!"
    Public ReadOnly dsI23 As String = "I23 Attachment Pressure comms"
    Public ReadOnly dsI26 As String = "I26 Max Track Twist Exceeded"
    ''' <summary>
    ''' dsI27, dsI28 and dsI29 share the ending "output slowed", but each holds its own full copy.
    ''' </summary>
    Public ReadOnly dsI27 As String = "I27 Load exceeds max. output slowed"
    Public ReadOnly dsI28 As String = "I28 Max. Cant exceeded, output slowed"
    Public ReadOnly dsI29 As String = "I29 Max. Grad exceeded, output slowed"
    Public ReadOnly dsI30 As String = "I30 CAN Comms Errors"
    Public ReadOnly dsI34 As String = "I34 Hi/Lo Rail Input mismatch"
    Public ReadOnly dsI35 As String = "I35 Speed U/C comms error"
    Public ReadOnly dsI36 As String = "I36 Tandem Lift Interface comms"
    Public ReadOnly dsI37 As String = "I37 Tandem Lift Interface checksum"
    Public ReadOnly dsI38 As String = "I38 Paired machine in overload"
    Public ReadOnly dsI39 As String = "I39 Paired machine in motion cut"
    Public ReadOnly dsI40 As String = "I40 Unpaired machine in motion cut."
    Public ReadOnly dsI41 As String = "I41 Static data not backed-up."
    ''' <summary>
    ''' The one entry in this group with no code prefix. It is plain text for the empty case.
    ''' </summary>
    Public ReadOnly dsNoErrors As String = "No Errors"

    'Error Messages
    <SectionHeader("Error Messages")>
    Public ReadOnly dsE2 As String = "E2 Offset boom not straight!"
    ''' <summary>
    ''' Same convention as the information codes: the text begins with the code that matches the
    ''' field name's number, and the sequence has gaps, so dsE2 is followed by dsE3 but dsE6 by
    ''' dsE8.
    ''' </summary>
    Public ReadOnly dsE3 As String = "E3 Slew not straight!"
    Public ReadOnly dsE4 As String = "E4 Axles not locked!"
    Public ReadOnly dsE5 As String = "E5 Counterweight mismatch!"
    Public ReadOnly dsE6 As String = "E6 Backwards stability!"
    Public ReadOnly dsE8 As String = "E8 Dipper mismatch!"
    Public ReadOnly dsE9 As String = "E9 Fore-boom mismatch!"
    Public ReadOnly dsE10 As String = "E10 Pre-boom mismatch!"
    Public ReadOnly dsE11 As String = "E11 Height mismatch!"
    Public ReadOnly dsE12 As String = "E12 Radius mismatch!"
    Public ReadOnly dsE13 As String = "E13 Slew mismatch!"
    Public ReadOnly dsE14 As String = "E14 Safety mismatch!"
    Public ReadOnly dsE15 As String = "E15 Mismatched safety!"
    Public ReadOnly dsE20 As String = "E20 Slew left into limit!"
    Public ReadOnly dsE21 As String = "E21 Slew right into limit!"
    Public ReadOnly dsE22 As String = "E22 Offset mismatch!"
    Public ReadOnly dsE27 As String = "E27 RS dual over pressure!"
    Public ReadOnly dsE28 As String = "E28 RS dual pressure mismatch!"
    ''' <summary>
    ''' dsE29 to dsE32 cover out-of-range sensor readings. The limits quoted are literal text, and
    ''' this class compares nothing.
    ''' </summary>
    Public ReadOnly dsE29 As String = "E29 RS dual pressure over 20mA!"
    Public ReadOnly dsE30 As String = "E30 RS dual press sensor below 4mA!"
    Public ReadOnly dsE31 As String = "E31 RS dual press sensor 0!"
    Public ReadOnly dsE32 As String = "E32 RS dual press sensor 1023!"
    Public ReadOnly dsE33 As String = "E33 RS over pressure!"
    Public ReadOnly dsE34 As String = "E34 RS 20mA press sensor over 20mA!"
    Public ReadOnly dsE35 As String = "E35 RS press sensor below 4mA!"
    Public ReadOnly dsE36 As String = "E36 RS press sensor 0!"
    Public ReadOnly dsE37 As String = "E37 RS press sensor 1023!"
    Public ReadOnly dsE38 As String = "E38 FS dual pressure over 20mA!"
    Public ReadOnly dsE39 As String = "E39 FS dual press sensor below 4mA!"
    Public ReadOnly dsE40 As String = "E40 FS dual press sensor 1023!"
    Public ReadOnly dsE41 As String = "E41 FS dual press sensor 0!"
    Public ReadOnly dsE42 As String = "E42 FS dual pressure mismatch!"
    Public ReadOnly dsE43 As String = "E43 FS dual low pressure!"
    Public ReadOnly dsE44 As String = "E44 FS dual over pressure!"
    Public ReadOnly dsE45 As String = "E45 FS 20mA press sensor over 20mA!"
    Public ReadOnly dsE46 As String = "E46 FS press sensor below 4mA!"
    Public ReadOnly dsE47 As String = "E47 FS press sensor 1023!"
    Public ReadOnly dsE48 As String = "E48 FS press sensor 0!"
    Public ReadOnly dsE49 As String = "E49 FS low pressure!"
    Public ReadOnly dsE50 As String = "E50 FS over pressure!"
    Public ReadOnly dsE57 As String = "E57 Boom Ang out of range!"
    ''' <summary>
    ''' "Op" and "connection!" appear inside this text and again as the separate fields dsOp and
    ''' dsConnection at the end of the class. Those fields do not change this literal.
    ''' </summary>
    Public ReadOnly dsE68 As String = "E68 MOD1 Op 9-16 connection!"
    Public ReadOnly dsE70 As String = "E70 MOD1 Op 1-8 connection!"
    Public ReadOnly dsE71 As String = "E71 MOD1 Comms!"
    Public ReadOnly dsE72 As String = "E72 MOD2 Comms!"
    Public ReadOnly dsE75 As String = "E75 MOD5 Comms!"
    Public ReadOnly dsE77 As String = "E77 MOD9 Comms!"
    Public ReadOnly dsE78 As String = "E78 MOD11 Comms!"
    Public ReadOnly dsE81 As String = "E81 alt/jib #4 Errors!!"
    Public ReadOnly dsE82 As String = "E82 Safety alt/jib #8 Errors!"
    Public ReadOnly dsE83 As String = "E83 Safety dipper #7 Errors!"
    Public ReadOnly dsE84 As String = "E84 Safety fore #6 Errors!"
    ''' <summary>
    ''' This text ends with a space after the exclamation mark, as does dsE89, so an exact string
    ''' comparison against text without that space would not match.
    ''' </summary>
    Public ReadOnly dsE85 As String = "E85 Safety stub #5 Errors! "
    Public ReadOnly dsE86 As String = "E86 Offset Errors!"
    Public ReadOnly dsE87 As String = "E87 Dipper #3 Errors!"
    Public ReadOnly dsE88 As String = "E88 Fore #2 Errors!"
    Public ReadOnly dsE89 As String = "E89 Stub #1 Errors! "
    Public ReadOnly dsE90 As String = "E90 Encoder Sensor Comms!"
    Public ReadOnly dsE92 As String = "E92 Safety offset Comms!"
    Public ReadOnly dsE93 As String = "E93 Safety dipper #7 Comms!"
    Public ReadOnly dsE94 As String = "E94 Safety fore #6 Comms!"
    Public ReadOnly dsE95 As String = "E95 Safety stub #5 Comms!"
    Public ReadOnly dsE96 As String = "E96 Offset Comms!"
    Public ReadOnly dsE97 As String = "E97 Dipper #3 Comms!"
    Public ReadOnly dsE98 As String = "E98 Fore #2 Comms!"
    Public ReadOnly dsE99 As String = "E99 Stub #1 Comms!"
    Public ReadOnly dsE104 As String = "E104 alt/jib Sensor Comms!"
    Public ReadOnly dsE105 As String = "E105 Unlock feedback mismatch!"
    Public ReadOnly dsE106 As String = "E106 PLC Comms lost x5!"
    ''' <summary>
    ''' U/C is written with a slash here and in dsE109 and dsE110, as in dsI35 in the information
    ''' group.
    ''' </summary>
    Public ReadOnly dsE107 As String = "E107 Under Carriage Comms!"
    Public ReadOnly dsE109 As String = "E109 U/C dual CG mismatch!"
    Public ReadOnly dsE110 As String = "E110 U/C dual CG safety comms!"
    Public ReadOnly dsE120 As String = "E120 MOD2 Op 9-16 connection!"
    Public ReadOnly dsE122 As String = "E122 MOD2 Op 1-8 connection!"
    Public ReadOnly dsE124 As String = "E124 Dipper Reeler Comms!"
    Public ReadOnly dsE125 As String = "E125 Jib Reeler Comms!"
    Public ReadOnly dsE127 As String = "E127 Dipper reeler out of range!"
    Public ReadOnly dsE128 As String = "E128 Dual swivel fault!"
    Public ReadOnly dsE129 As String = "E129 Attachment press sensor"
    Public ReadOnly dsE132 As String = "E132 Z-Boom Invalid inputs!"
    Public ReadOnly dsE133 As String = "E133 Jib reeler out of range!"
    Public ReadOnly dsE134 As String = "E134 System Failure during Updates!"
    Public ReadOnly dsE135 As String = "E135 Front Track Twist Cant comms error!"
    Public ReadOnly dsE136 As String = "E136 Rear Track Twist Cant comms error!"
    Public ReadOnly dsE138 As String = "E138 Front Track Twist Mismatch!"
    Public ReadOnly dsE139 As String = "E139 Rear Track Twist Mismatch!"
    Public ReadOnly dsE140 As String = "E140 Cant out of range!"
    Public ReadOnly dsE141 As String = "E141 Grad out of range!"
    Public ReadOnly dsE142 As String = "E142 Front Track Twist Cant range!"
    Public ReadOnly dsE143 As String = "E143 Rear Track Twist Cant range!"
    Public ReadOnly dsE144 As String = "E144 Speed Control Module Fault!"
    Public ReadOnly dsE145 As String = "E145 Slew Teeth Error!"
    Public ReadOnly dsE146 As String = "E146 Slew Teeth comms!"
    Public ReadOnly dsE147 As String = "E147 Encoder Sensor Error!"
    Public ReadOnly dsE148 As String = "E148 Safety Slew Teeth Error!"
    Public ReadOnly dsE149 As String = "E149 Safety Slew Teeth comms!"
    Public ReadOnly dsE150 As String = "E150 Front Track Twist Cant Error!"
    Public ReadOnly dsE151 As String = "E151 Rear Track Twist Cant Error!"
    Public ReadOnly dsE152 As String = "E152 Cant/Grad Error!"
    Public ReadOnly dsE153 As String = "E153 Safety Cant/Grad Error!"
    Public ReadOnly dsE154 As String = "E154 Cant/Grad comms!"
    Public ReadOnly dsE155 As String = "E155 Dual Pressure comms!"
    Public ReadOnly dsE156 As String = "E156 Incorrect Tipping files."
    ''' <summary>
    ''' dsE157 and dsE158 read as full sentences ending in a full stop, unlike most error texts,
    ''' which end with an exclamation mark.
    ''' </summary>
    Public ReadOnly dsE157 As String = "E157 Slew Verification must be run successfully."
    Public ReadOnly dsE158 As String = "E158 Safety System not checked."
    Public ReadOnly dsE159 As String = "E159 Remote Kill Switch Fault."
    Public ReadOnly dsE160 As String = "E160 EH Controller Comms!"
    Public ReadOnly dsE161 As String = "E161 EH Controller Mismatch!"
    Public ReadOnly dsE162 As String = "E162 EH Controller Keyswitch!"
    Public ReadOnly dsE163 As String = "E163 EH Controller Tab Gains!"
    Public ReadOnly dsE164 As String = "E164 EH Controller Joystick Left!"
    Public ReadOnly dsE165 As String = "E165 EH Controller Joystick Right!"
    Public ReadOnly dsE166 As String = "E166 Joystick slew mismatch!"
    ''' <summary>
    ''' dsE167 to dsE170 report conditions also worded in the PWS messages group. Each set is its
    ''' own fields, so changing one set does not change the other.
    ''' </summary>
    Public ReadOnly dsE167 As String = "E167 Driver tag not received!"
    Public ReadOnly dsE168 As String = "E168 Too many tags at startup!"
    Public ReadOnly dsE169 As String = "E169 Driver tag not acknowledged!"
    Public ReadOnly dsE170 As String = "E170 PWS Base Station timeout!"
    Public ReadOnly dsE171 As String = "E171 Bosch Comms!"
    Public ReadOnly dsE172 As String = "E172 Missing Dongle!"
    Public ReadOnly dsE173 As String = "E173 Alarm Unit Comms!"
    Public ReadOnly dsE174 As String = "E174 Beacon Unit Comms!"
    ''' <summary>
    ''' The lowercase word with its exclamation mark matches the ending of connection texts such as
    ''' dsE68 and dsE120. It is stored on its own, with no leading space.
    ''' </summary>
    Public ReadOnly dsConnection As String = "connection!"
    ''' <summary>
    ''' Holds the same two letters that appear within dsE68, dsE70, dsE120 and dsE122, stored as a
    ''' separate field.
    ''' </summary>
    Public ReadOnly dsOp As String = "Op"

End Class
End Namespace
