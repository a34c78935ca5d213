''' <summary>
''' Read-only boom geometry (segment lengths, tail lengths, offsets) and separate slew, radius
''' and height mismatch limits.
''' </summary>
Public Interface ISpaceGuardDataAccess

    ''' <summary>
    ''' SafetySystemEnabled and SpecialSensorOpt have the same names and types as on
    ''' IWarningsDataAccess, so a class implementing both can satisfy each pair with one property.
    ''' </summary>
    ReadOnly Property SafetySystemEnabled() As Integer

    ReadOnly Property AngleFilterCounter() As Integer

    ReadOnly Property SpecialSensorOpt() As Global.Support.SharedSystemTypes.ESpecialSensorOpt

    ReadOnly Property StubLength() As Double

    ReadOnly Property ForeLength() As Double

    ReadOnly Property DipperLength() As Double

    ''' <summary>
    ''' Fore, Dipper and AltDipJib each have a length and a matching tail length, while the stub has
    ''' a length only.
    ''' </summary>
    ReadOnly Property AltDipJibLength() As Double

    ReadOnly Property ForeTailLength() As Double

    ReadOnly Property DipperTailLength() As Double

    ReadOnly Property AltDipJibTailLength() As Double

    ReadOnly Property StubPinXToOrigin() As Double

    ReadOnly Property SlewMismatchLimit() As Double

    ReadOnly Property RadiusMismatchLimit() As Double

    ReadOnly Property HeightMismatchLimit() As Double

    ReadOnly Property DipperOffsetStepY() As Double

    ReadOnly Property AltDipJibOffsetStepY() As Double

    ReadOnly Property VerticalMEWPLinkageLength() As Double
End Interface
