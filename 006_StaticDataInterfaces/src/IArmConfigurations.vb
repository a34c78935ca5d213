Namespace Global.TeldeVio.Protection.Arm
''' <summary>
''' Lengths, masses, centres of gravity, angle limits and lift points of the stub, fore,
''' dipper, alternative dipper or jib and quick hitch, in mm, kg and degrees.
''' </summary>
Public Interface IArmConfigurations
    ''' <summary>
    ''' ICounterWeightDataAccess inherits this interface, so every counterweight data source must
    ''' also supply these arm figures. Members are in alphabetical order up to StubPinXToOrigin,
    ''' with HasForeBoom and SpecialSensorOpt after it.
    ''' </summary>
    ReadOnly Property AltDipJibCoGx() As Double
    ReadOnly Property AltDipJibCoGy() As Double
    ReadOnly Property AltDipJibLength() As Double
    ReadOnly Property AltDipJibMass() As Double
    ''' <summary>
    ''' By name, each boom's angle limits use a different reference: the alternative dipper or jib
    ''' and the dipper are measured from the stub-fore, the fore from the stub, and the stub from
    ''' the base.
    ''' </summary>
    ReadOnly Property AltDipJibMaxAngleRelativeToStubFore() As Double
    ReadOnly Property AltDipJibMinAngleRelativeToStubFore() As Double
    ReadOnly Property AltDipJibOffsetStepY() As Double
    ReadOnly Property AltDipJibRamCoGx() As Double
    ReadOnly Property AltDipJibRamCoGy() As Double
    ReadOnly Property AltDipJibRamMass() As Double
    ReadOnly Property AltDipJibTailLength() As Double
    ReadOnly Property ArmNoseClearance() As Double
    ReadOnly Property ConsolidatedAltDipJibMass() As Double
    ReadOnly Property ConsolidatedAltDipperJibCoGx() As Double
    ReadOnly Property ConsolidatedAltDipperJibCoGy() As Double
    ReadOnly Property ConsolidatedDipperBoomCoGx() As Double
    ReadOnly Property ConsolidatedDipperBoomCoGy() As Double
    ReadOnly Property ConsolidatedDipperBoomMass() As Double
    ReadOnly Property ConsolidatedForeBoomMass() As Double
    ReadOnly Property ConsolidatedForeCoGx() As Double
    ReadOnly Property ConsolidatedForeCoGy() As Double
    ReadOnly Property ConsolidatedStubBoomCoGx() As Double
    ReadOnly Property ConsolidatedStubBoomCoGy() As Double
    ReadOnly Property ConsolidatedStubBoomMass() As Double
    ReadOnly Property DipperBoomMaxAngleRelativeToStubFore() As Double
    ReadOnly Property DipperBoomMinAngleRelativeToStubFore() As Double
    ReadOnly Property DipperLength() As Double
    ReadOnly Property DipperOffsetStepY() As Double
    ReadOnly Property DipperTailLength() As Double
    ReadOnly Property ForeBoomMaxAngleRelativeToStub() As Double
    ReadOnly Property ForeBoomMinAngleRelativeToStub() As Double
    ReadOnly Property ForeLength() As Double
    ReadOnly Property ForeTailLength() As Double
    ''' <summary>
    ''' Each lift point is an X and Y pair; there are two, Alp and Alp2, for the alternative dipper
    ''' and two for the dipper.
    ''' </summary>
    ReadOnly Property LiftPointAltDipperAlp2X() As Double
    ReadOnly Property LiftPointAltDipperAlp2Y() As Double
    ReadOnly Property LiftPointAltDipperAlpX() As Double
    ReadOnly Property LiftPointAltDipperAlpY() As Double
    ReadOnly Property LiftPointDipperAlp2X() As Double
    ReadOnly Property LiftPointDipperAlp2Y() As Double
    ReadOnly Property LiftPointDipperAlpX() As Double
    ReadOnly Property LiftPointDipperAlpY() As Double
    ReadOnly Property MonoBoomBendX() As Double
    ReadOnly Property MonoBoomBendY() As Double
    ReadOnly Property QuickHitchCoGx() As Double
    ReadOnly Property QuickHitchCoGy() As Double
    ReadOnly Property QuickHitchLength() As Double
    ReadOnly Property QuickHitchMass() As Double
    ReadOnly Property StubBoomMaxAngleRelativeToBase() As Double
    ReadOnly Property StubBoomMinAngleRelativeToBase() As Double
    ReadOnly Property StubLength() As Double
    ReadOnly Property StubPinXToOrigin() As Double
    ''' <summary>
    ''' Of the data interfaces here, only this one declares HasForeBoom and SpecialSensorOpt;
    ''' IMachineProperties carries the other members but not these two.
    ''' </summary>
    ReadOnly Property HasForeBoom() As Boolean
    ''' <summary>
    ''' The Global prefix makes the type resolve from the root namespace, not from inside
    ''' TeldeVio.Protection.Arm.
    ''' </summary>
    ReadOnly Property SpecialSensorOpt() As Global.Support.SharedSystemTypes.ESpecialSensorOpt
End Interface
End Namespace
