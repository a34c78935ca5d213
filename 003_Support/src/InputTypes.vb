Public Module InputTypes
    'this module contains all the input types together with the input array that is going to be cascaded.  This module is important
    'as it is specific to the current system so really helps to set the scene in terms of which logical types are actually used and need
    'to be referred to in the cascader 
    Public Enum ELogicalInput
        SafetyRelayFeedback '' this is a pwm action and the rabbit does it
        UnlockRequest '' this is a pwm action and the rabbit does it - checked
        UnlockAxleRequestFrontRail
        UnlockAxleRequestRearRail
        UnlockAxleRequestRoad
        AxleFrontRailUnLocked '' Checked
        AxleRearRailUnLocked '' Checked
        AxleRoadUnLocked   '' Checked
        EngineOn '' Checked
        Lul '' Checked
        TravelReverse '' agree stable to raise when travelling reverse - rail feature
        InhibitBoomsTravel
        AxleLockFeedBack '' Checked
        CwtIn '' Checked
        CwtIn2
        CwtOut '' Checked
        TwinExtension '' Checked
        DriverSlewRight '' Checked
        DriverSlewLeft '' Checked
        SpeedControlModuleFault '' Checked
        SwitchedOffsetBoom '' Checked
        SwitchedOffsetBoom2 '' Checked
        TravelInGauge '' Checked
        LowRail
        LowRail2
        ZBoom1
        ZBoom2
        ZBoom3
        ZBoom4
        SafetyRoadPlc
        EmergencyStop
        GearFrontDown
        GearFrontUp
        GearRearDown
        GearRearUp
        AirBraked
        Breakaway
        TracksOut
        TracksIn1
        TracksIn2
        TracksIn3
        TracksIn4
        StabilisersFrontRightDown
        StabilisersFrontLeftDown
        StabilisersRearRightDown
        StabilisersRearLeftDown
        StabilisersNotStowed
        Estop1
        Estop2
        Estop3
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
        OffsetSwivelLeftAllow
        OffsetSwivelRightAllow
        EhErrorKeyswitch
        EhErrorTabGains
        EhErrorJoystickLeft
        EhErrorJoystickRight
        Overloaded

        ''pws inputs
        PwsDuty
        DeadMansHandle
        SupervisorsKey
    End Enum

    Public Enum EPhysicalInput
        ModuleFiveIp1 = 4 '' 4
        ModuleFiveIp2
        ModuleFiveIp3
        ModuleFiveIp4 ''7
        ModuleFiveIp5 ''8
        ModuleFiveIp6
        ModuleFiveIp7
        ModuleFiveIp8
        ModuleFiveIp9
        ModuleFiveIp10 ''13 - to lower rail
        ModuleFiveIp11 ''14
        ModuleFiveIp12
        ModuleNineIp1 ''16 - cwt in
        ModuleNineIp2 ''17
        ModuleNineIp3 ''18
        ModuleNineIp4 ''19
        ModuleNineIp5 ''20
        ModuleNineIp6 ''21
        ModuleNineIp7 ''22
        ModuleNineIp8 ''23
        ModuleNineIp9 ''24
        ModuleElevenIp1 ''25
        ModuleElevenIp2 ''26
        ModuleElevenIp3 ''27
        ModuleElevenIp4 ''28
        ModuleElevenIp5 ''29
        ModuleElevenIp6 ''30
        ModuleElevenIp7 ''31
        ModuleElevenIp8 ''32
        ModuleElevenIp9 ''33
        ModuleElevenIp10 ''34
        ModuleElevenIp11 ''35
        ModuleElevenIp12 ''36
        ModuleElevenIp13 ''37
        ModuleElevenIp14 ''38
        EHControllerIp1 ''39
        EHControllerIp2 ''40
        EHControllerIp3 ''41
        EHControllerIp4 ''42
        EHControllerIp5 ''43
        EHControllerIp6 ''44
        EHControllerIp7 ''45
        EHControllerIp8 ''46
        EHControllerIp9 ''47
        EHControllerIp10 ''48
        EHControllerIp11 ''49
        EHControllerIp12 ''50
        EHControllerIp13 ''51
        EHControllerIp14 ''52
        EHControllerIp15 ''53
        EHControllerIp16 ''54
        EHControllerIp17 ''55
        EHControllerIp18 ''56
        EHControllerIp19 ''57
        EHControllerIp20 ''58
    End Enum

    Public ReadOnly PhysicalInputArray() As [Enum] = EnumToArray(New EPhysicalInput)
    Public ReadOnly LogicalInputArray() As [Enum] = EnumToArray(New ELogicalInput)

End Module
