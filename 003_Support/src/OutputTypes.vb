Public Module OutputTypes
    'this module defines all the output logical types.  This is important as this is where the physical and 
    'logical types are brought togher in a cascaded way thus making the system highly expandable by the use
    'of enums.  Make sure that the logical value is the same name as the value for the logical output type
    Public Enum ELogicalOutput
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

        RedFrontLight
        WhiteFrontLight
        RedRearLight
        WhiteRearLight

        PwsSystemActive
        PwsInstrusionAlarm

        SelfLevelLock
    End Enum

    'public enum member, stores the physical output which would come from a PLC on the current system
    Public Enum EPhysicalOutput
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
        AlarmUnitOneOp1
        AlarmUnitOneOp2
        BeaconUnitOneOp1
        BeaconUnitOneOp2
    End Enum

    'The output array is the array of enums that is used for the output of the physical types to logical types - 
    'this can be examined in the cascader class
    Public ReadOnly PhysicalOutputArray() As [Enum] = EnumToArray(New EPhysicalOutput)

    Public ReadOnly LogicalOutputArray() As [Enum] = EnumToArray(New ELogicalOutput)
End Module
