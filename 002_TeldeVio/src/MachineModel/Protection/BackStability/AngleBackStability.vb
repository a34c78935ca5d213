Imports MachineModel.Interfaces.Protection
Imports MachineModel.Interfaces.Protection.Arm
Imports MachineModel.Interfaces.Protection.LiftRam
Imports StaticDataInterfaces
Imports Support
Imports Support.Sensors.CantGrad
Imports Support.Protection
Imports Support.Protection.SystemTypes
Imports Support.SharedSystemTypes
Imports Support.Sensors.BoomAngles
Imports Support.Sensors

Namespace MachineModel.Protection.BackStability
    ''' <summary>
    ''' Decides rear stability in the cut-left and cut-right slew bands from stub angle, load and
    ''' cant.
    ''' </summary>
    Public Class AngleBackStability
        Private ReadOnly _verticalArm As IVertical.ITest
        Private ReadOnly _boomAngles As IBoomAngleCurrent
        Private ReadOnly _liftRam As ILiftRam
        Private ReadOnly _slewAngles As Slew.ISlewAngles
        Private ReadOnly _cantGradAngles As ICantGradAnglesValue

#Region "Constructor"  'used by IBackStabilityExecute to calculate protections
        Public Sub New(verticalArm As IVertical.ITest, boomAngles As IBoomAngleCurrent, liftRam As ILiftRam,
                       slewAngles As Slew.ISlewAngles, cantGradAngles As ICantGradAnglesValue)
            _verticalArm = verticalArm
            _boomAngles = boomAngles
            _liftRam = liftRam
            _slewAngles = slewAngles
            _cantGradAngles = cantGradAngles
        End Sub
#End Region

        ''' <summary>
        ''' Stable unless the arm is beyond the exclusion zone and the stub angle fails the cant
        ''' limit in a slew band.
        ''' </summary>
        Default Public ReadOnly Property StabilityState(dataAccess As IBackStabilityDataAccess.AngleBackStabilityStruct) As EStablityState
            Get
                'Front of cab stable by exception
                Dim eReturn As EStablityState = EStablityState.Stable

                'BELOW is to check for 2800/2850 machines where we stub back , exclude really short stubs using
                '     the hnd radius This computation are only done on slews that may be incorrect

                Dim dChk As Double
                Dim iSwing As Integer

                ' Equal slew bounds mean no band is set, so the result stays Stable.
                If dataAccess.SlewPlus = dataAccess.SlewMinus Then Return eReturn

                'Work out angle cant
                '=====================   Start Cant test     ========================
                'required fudge for cant here is a sort of un published fact that 
                '     position 3 (low end) of b /s cant has to be lower than cant position 1 
                '     to simulate customer fear of tipping rippers back and start gettng their load
                '       ie at 0.1 less bk stab valve 6 is stable by exception 
                '     at 0.0 bk stub goes against 5 b / s 
                '      +.0 goes against 4 b/s cant ( we use all 3 for all calcs)

                'number 2 on cut left & right slews is due to stub search entering cut slews/ Cab in the way approach  
                '======================================================================

                'front of cab
                'tests for slew cans at slew points closer to front of cab 
                'or on cut sides (we assume pitch is going to beat any rock liner that is no 
                '     longer needed on cutlefts or stub flat )

                If _verticalArm.EndLastBoomToSlewCentreCurrent.Y/1000 > dataAccess.ExclusionZone _
                Then 'do nothing if equal or less

                    ' Only reached when the last boom end is further out than the exclusion zone.
                    ' Y is in mm and the zone is in metres.
                    dChk = _boomAngles.FilteredCalibratedAngle(EBooms.StubBoom)

                    'Add any load presence (ie add margin) to Sub Boom angle.
                    '     These weights would load the stub down through the cylinder( ie reduce the indicated angle 
                    '    and give stab25 alarm too early) here we offset the Stab angle UP for a given load.
                    'Angle_back type 1 has 2 optional load levels

                    If _liftRam.LoadMass >= dataAccess.LoadLimit1 Then
                        ' LoadLimit2 is only tested once LoadLimit1 is met, so a load below
                        ' LoadLimit1 gets no margin at all.
                        If _liftRam.LoadMass >= dataAccess.LoadLimit2 Then
                            ' For example, a stub at 40 with a margin of 2 is compared as 38.
                            dChk -= dataAccess.StubMargin2
                        Else
                            dChk -= dataAccess.StubMargin1
                        End If
                    End If

                    'REAR OF CAB Slew Limit Checking  known as Cut Left/Cut Right 90 Slew
                    '=====================================================================
                    'check for Cut Left Slew 90
                    iSwing = CInt(_slewAngles.FilteredCalibratedAngle)

                    'Do cut left search 
                    If iSwing >= dataAccess.SlewMinus And iSwing <= dataAccess.SlewPlus _
                    Then
                        'it is a cutleft
                        If Not IsStable(dChk, _cantGradAngles.FilteredCalibratedAngle(ECantGradType.Cant),
                            dataAccess) Then
                            'load the valve number to disable pressing
                            If iSwing < (dataAccess.SlewPlus - dataAccess.SlewMinus)/2 + dataAccess.SlewMinus Then
                                ' Below the band midpoint the state is CutRightSlew. With a band
                                ' of 80..100 the midpoint is 90, so 85 gives CutRightSlew.
                                eReturn = EStablityState.CutRightSlew
                            Else
                                eReturn = EStablityState.CutLeftSlew
                            End If
                        End If
                    End If

                    'Check for Cut Right Slew 90
                    '===========================
                    'The cut slews mirror each other
                    iSwing = 360 - CInt(_slewAngles.FilteredCalibratedAngle)

                    ' Mirrored test: a slew of 270 becomes 90. If both tests fail, this second
                    ' result wins.
                    If iSwing >= dataAccess.SlewMinus And iSwing <= dataAccess.SlewPlus _
                    Then
                        ' Cant is negated because the mirrored side tilts the opposite way.
                        If Not IsStable(dChk, -_cantGradAngles.FilteredCalibratedAngle(ECantGradType.Cant), dataAccess) _
                        Then
                            'it is a cut right
                            If iSwing < (dataAccess.SlewPlus - dataAccess.SlewMinus)/2 + dataAccess.SlewMinus Then
                                ' Labels are the reverse of the first test for the same half of
                                ' the band.
                                eReturn = EStablityState.CutLeftSlew
                            Else
                                eReturn = EStablityState.CutRightSlew
                            End If
                        End If
                    End If
                End If

                Return eReturn
            End Get
        End Property

        'only distinguishes cutleft from cutright - they 
        'both use the same stub value lookups as each other
        'and for when trying to calculate restricted stub for alarm 37 (no cant)
        Public ReadOnly Property MaxStubAngle(hookHeight As Double,
                                              dataAccess As IBackStabilityDataAccess.AngleBackStabilityStruct) _
            As Double?
            Get
                Dim swing As Double
                Dim slope As Double
                ' Stays Nothing when the hook is below the exclusion zone or the swing is outside
                ' the band.
                Dim maxStabAngle As Double? = Nothing
                ' Below 180 the slew is used as it is; otherwise it is mirrored with the cant
                ' negated. Cant is rounded to 1 dp, so -0.04 counts as 0 and gets Limit3.
                If _slewAngles.FilteredCalibratedAngle < 180 Then
                    swing = CInt(_slewAngles.FilteredCalibratedAngle)
                    slope = Math.Round(_cantGradAngles.FilteredCalibratedAngle(ECantGradType.Cant), 1)
                Else
                    swing = 360 - CInt(_slewAngles.FilteredCalibratedAngle)
                    slope = -Math.Round(_cantGradAngles.FilteredCalibratedAngle(ECantGradType.Cant), 1)
                    'make cut left on 2800 series the same as cutright and usecut airs support valve specs for both
                End If

                'check slew type is only cut left or cut right
                If hookHeight/1000 >= dataAccess.ExclusionZone AndAlso (swing >= dataAccess.SlewMinus _
                   And swing <= dataAccess.SlewPlus) Then
                    ' Bands are only all reachable when UpCant2 >= UpCant1 >= 0 and DownCant2 >=
                    ' DownCant1 >= 0. Down-cant edges here use >=, while IsStable uses >, so a
                    ' cant of exactly -DownCant1 gets Limit4 here but Limit5 there.
                    If slope >= dataAccess.UpCant2 Then
                        'strongest cant limit
                        maxStabAngle = dataAccess.Limit1
                    ElseIf slope >= dataAccess.UpCant1 Then
                        maxStabAngle = dataAccess.Limit2
                    ElseIf slope >= 0 Then
                        maxStabAngle = dataAccess.Limit3
                    ElseIf slope >= -dataAccess.DownCant1 Then
                        maxStabAngle = dataAccess.Limit4
                    ElseIf slope >= -dataAccess.DownCant2 Then
                        maxStabAngle = dataAccess.Limit5
                    Else
                        'rear cant 2
                        maxStabAngle = dataAccess.Limit6
                    End If
                End If
                Return maxStabAngle
            End Get
        End Property

        ''' <summary>
        ''' Picks the limit for the given cant without rounding it. Stable only when the stub angle
        ''' is strictly below the limit, so an equal angle is unstable.
        ''' </summary>
        Private Function IsStable(stubChk As Double, fCant As Double,
                                  dataAccess As IBackStabilityDataAccess.AngleBackStabilityStruct) As Boolean
            'Based on the slope of this cutleft/cutright we check if the angle is within the angle limit
            Dim stabAngle As Double

            ' revert back to cant_values for stub_values
            If fCant >= dataAccess.UpCant2 Then
                stabAngle = dataAccess.Limit1
            ElseIf fCant >= dataAccess.UpCant1 Then
                stabAngle = dataAccess.Limit2
            ElseIf fCant >= 0 Then
                stabAngle = dataAccess.Limit3
            ElseIf fCant > -dataAccess.DownCant1 Then
                stabAngle = dataAccess.Limit4
            ElseIf fCant > -dataAccess.DownCant2 Then
                stabAngle = dataAccess.Limit5
            Else
                stabAngle = dataAccess.Limit6
            End If

            Return stubChk < stabAngle
        End Function
    End Class
End Namespace
