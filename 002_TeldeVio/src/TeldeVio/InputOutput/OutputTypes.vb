Imports TeldeVio.Utilities.EnumOperations

Namespace TeldeVio.InputOutput

    ''' <summary>
    ''' Holds the logical and physical output enums and an array built from each. As a Public
    ''' Module, its members can be used without the module name wherever the namespace is imported.
    ''' </summary>
    Public Module OutputTypes

        ''' <summary>
        ''' ReadOnly module fields are set once, on first use of the module, and stay fixed for the
        ''' life of the process.
        ''' </summary>
        Public ReadOnly PhysicalOutputArray() As [Enum] = EnumToArray(New EPhysicalOutput)
        ''' <summary>
        ''' New on an enum gives its zero member, here SlewLeftAllow, so EnumToArray receives a
        ''' value of ELogicalOutput rather than a chosen output. The physical array above is fed
        ''' ModuleOneOp1 in the same way.
        ''' </summary>
        Public ReadOnly LogicalOutputArray() As [Enum] = EnumToArray(New ELogicalOutput)


        ''' <summary>
        ''' Members have no explicit values, so each takes its position from 0: SlewLeftAllow = 0,
        ''' SafeToRaiseStabilisers = 16. Inserting or reordering a member renumbers every later one
        ''' and shifts anything stored or mapped by number.
        ''' </summary>
        Public Enum ELogicalOutput As Integer

            ''' <summary>
            ''' The first block runs from SlewLeftAllow = 0 to SlewReleaseAllow = 15, sixteen
            ''' members in all.
            ''' </summary>
            SlewLeftAllow
            SlewRightAllow
            StubUpAllow
            StubDownAllow
            ForeUpAllow
            ForeDownAllow
            DipperOutAllow
            DipperInAllow
            BucketJibDownAllow
            BucketJibUpAllow
            DriveAllow
            TrackExtendAllow
            OffsetSwivelLeftAllow
            OffsetSwivelRightAllow
            SafetyOffAllow
            SlewReleaseAllow

            SafeToRaiseStabilisers

            ''' <summary>
            ''' Counting goes on across the blank line: SlewFastAllow = 17, CwtRetract = 29,
            ''' SafeToUnlock = 36, WhiteBeacon = 37 and RailGearAllow = 45.
            ''' </summary>
            SlewFastAllow
            PreBoomFastAllow
            ForeFastAllow
            DipperFastAllow
            SlewFastestAllow
            SafetyOverrideAllow
            TrackTwistFastAllow
            TurretStowedAllow
            DipperRetractAllow
            DipperExtendAllow
            JibRetractAllow
            JibExtendAllow
            CwtRetract
            CwtExtend
            BucketJibFastUpAllow
            BucketJibFastDownAllow
            RailFrontSafeToUnlock
            RailRearSafeToUnlock
            RoadSafeToUnlock
            SafeToUnlock
            WhiteBeacon
            TurretWarning
            RedBeacon
            RailLight
            BlueBeacon
            AlarmOverLoad
            LimitSet
            AlarmBreakaway
            RailGearAllow

            ''' <summary>
            ''' Blank lines do not reset the count, so this group runs from RedFrontLight = 46 to
            ''' WhiteRearLight = 49.
            ''' </summary>
            RedFrontLight
            WhiteFrontLight
            RedRearLight
            WhiteRearLight

            ''' <summary>
            ''' PwsSystemActive = 50 and SelfLevelLock = 52 close the enum, which gives 53 members
            ''' in all, valued 0 to 52.
            ''' </summary>
            PwsSystemActive
            PwsInstrusionAlarm
            SelfLevelLock

        End Enum

        ''' <summary>
        ''' Numbered by position in the same way: ModuleOneOp1 = 0, ModuleTwoOp1 = 16, ModuleFiveOp1
        ''' = 32, ModuleNineOp1 = 40, ModuleElevenOp1 = 46, EHControllerOp1 = 54, ProportionalOp1 =
        ''' 70, ProportionalOp9 = 78. Adding an output inside a block moves every later block.
        ''' </summary>
        Public Enum EPhysicalOutput As Integer

            ''' <summary>
            ''' ModuleOneOp1 to ModuleOneOp16 take 0 to 15. The blocks then differ in size: 16, 16,
            ''' 8, 6, 8, 16 and 9 outputs, in that order.
            ''' </summary>
            ModuleOneOp1
            ModuleOneOp2
            ModuleOneOp3
            ModuleOneOp4
            ModuleOneOp5
            ModuleOneOp6
            ModuleOneOp7
            ModuleOneOp8
            ModuleOneOp9
            ModuleOneOp10
            ModuleOneOp11
            ModuleOneOp12
            ModuleOneOp13
            ModuleOneOp14
            ModuleOneOp15
            ModuleOneOp16
            ModuleTwoOp1
            ModuleTwoOp2
            ModuleTwoOp3
            ModuleTwoOp4
            ModuleTwoOp5
            ModuleTwoOp6
            ModuleTwoOp7
            ModuleTwoOp8
            ModuleTwoOp9
            ModuleTwoOp10
            ModuleTwoOp11
            ModuleTwoOp12
            ModuleTwoOp13
            ModuleTwoOp14
            ModuleTwoOp15
            ModuleTwoOp16
            ModuleFiveOp1
            ModuleFiveOp2
            ModuleFiveOp3
            ModuleFiveOp4
            ModuleFiveOp5
            ModuleFiveOp6
            ModuleFiveOp7
            ModuleFiveOp8
            ModuleNineOp1
            ModuleNineOp2
            ModuleNineOp3
            ModuleNineOp4
            ModuleNineOp5
            ModuleNineOp6
            ModuleElevenOp1
            ModuleElevenOp2
            ModuleElevenOp3
            ModuleElevenOp4
            ModuleElevenOp5
            ModuleElevenOp6
            ModuleElevenOp7
            ModuleElevenOp8
            ''' <summary>
            ''' The EH controller block runs from EHControllerOp1 = 54 to EHControllerOp16 = 69.
            ''' </summary>
            EHControllerOp1
            EHControllerOp2
            EHControllerOp3
            EHControllerOp4
            EHControllerOp5
            EHControllerOp6
            EHControllerOp7
            EHControllerOp8
            EHControllerOp9
            EHControllerOp10
            EHControllerOp11
            EHControllerOp12
            EHControllerOp13
            EHControllerOp14
            EHControllerOp15
            EHControllerOp16

            ''' <summary>
            ''' The blank line above leaves no gap, so ProportionalOp1 follows straight on at 70.
            ''' </summary>
            ProportionalOp1
            ProportionalOp2
            ProportionalOp3
            ProportionalOp4
            ProportionalOp5
            ProportionalOp6
            ProportionalOp7
            ProportionalOp8
            ''' <summary>
            ''' ProportionalOp9 = 78 is the highest value, which gives 79 physical outputs against
            ''' 53 logical ones.
            ''' </summary>
            ProportionalOp9

        End Enum

    End Module

End Namespace
