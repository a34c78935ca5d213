Imports MachineModel.Interfaces.Protection.Arm
Imports Support
Imports StaticDataInterfaces
Imports Support.SharedSystemTypes

Namespace MachineModel.Protection.Arm
    ''' <summary>
    ''' Alternative dipper or jib geometry and mass.
    ''' </summary>
    Public Class JibBoomConfiguration
        Implements IBoomConfigurations


#Region "Constructor" 
        ''' <summary>
        ''' Each property reads this configuration on every get, and the class holds no other state.
        ''' </summary>
        Private ReadOnly _armConfigurations As IArmConfigurations
        ''' <summary>
        ''' The reference is stored without a check, so a Nothing argument only fails when a
        ''' property is first read.
        ''' </summary>
        Public Sub New(armConfigurations As IArmConfigurations)
            _armConfigurations = armConfigurations
        End Sub
#End Region

        ''' <summary>
        ''' The fore, stub and quick hitch sections return zero lift points, but this section reads
        ''' real coordinates from the alternate dipper configuration.
        ''' </summary>
        Public ReadOnly Property Alp1 As VerticalPoint Implements IBoomConfigurations.Alp1
            Get
                ' Same points AltDipperLiftPoints uses for Hook_Point1 and Hook_Point2.
                Return New VerticalPoint(_armConfigurations.LiftPointAltDipperAlpX, _armConfigurations.LiftPointAltDipperAlpY)
            End Get
        End Property

        ''' <summary>
        ''' The second lift point is built the same way, from the Alp2 X and Y pair.
        ''' </summary>
        Public ReadOnly Property Alp2 As VerticalPoint Implements IBoomConfigurations.Alp2
            Get
                Return New VerticalPoint(_armConfigurations.LiftPointAltDipperAlp2X, _armConfigurations.LiftPointAltDipperAlp2Y)
            End Get
        End Property

        ''' <summary>
        ''' The nose clearance serves as the head length, and CInt rounds it to the nearest integer,
        ''' with halves going to even.
        ''' </summary>
        Public ReadOnly Property HeadLength As Integer Implements IBoomConfigurations.HeadLength
            Get
                return CInt(_armConfigurations.AltDipJibArmNoseClearance)
            End Get
        End Property

        Public ReadOnly Property Length As Integer Implements IBoomConfigurations.Length
            Get
                ' Excludes extension. BoomAngleSolutions adds the jib extension itself.
                return CInt(_armConfigurations.AltDipJibLength)
            End Get
        End Property

        ''' <summary>
        ''' There is no bend point for this section.
        ''' </summary>
        Public ReadOnly Property MonoBoomBendAtZeroDegrees As VerticalPoint Implements IBoomConfigurations.MonoBoomBendAtZeroDegrees
            Get
                Return New VerticalPoint(0, 0)
            End Get
        End Property

        Public ReadOnly Property PinToPinCoGAtZeroDegrees As CoG Implements IBoomConfigurations.PinToPinCoGAtZeroDegrees 
            Get
                ' Unlike the other sections, the ram is not folded in here. It is given separately
                ' by AltDipJibRamCoG.
                Return New CoG(_armConfigurations.AltDipJibMass, _armConfigurations.AltDipJibCoGx, _armConfigurations.AltDipJibCoGy, 0)
            End Get
        End Property

        Public ReadOnly Property MinIncludedAngle As Double Implements IBoomConfigurations.MinIncludedAngle
            Get
                ' Raw limits. BoomAngleSolutions subtracts the jib fudge angle from them.
                Return _armConfigurations.AltDipJibMinAngleRelativeToStubFore
            End Get
        End Property

        ''' <summary>
        ''' This is the stored maximum, returned as is with no fudge or pitch adjustment, the same
        ''' as MinIncludedAngle.
        ''' </summary>
        Public ReadOnly Property MaxIncludedAngle As Double Implements IBoomConfigurations.MaxIncludedAngle
            Get
                Return _armConfigurations.AltDipJibMaxAngleRelativeToStubFore
            End Get
        End Property

        ''' <summary>
        ''' This property is not part of IBoomConfigurations, so a caller that needs the ram mass
        ''' must hold a JibBoomConfiguration. Code that only sees PinToPinCoGAtZeroDegrees through
        ''' the interface leaves the ram out.
        ''' </summary>
        Public ReadOnly Property AltDipJibRamCoG as CoG
            Get
                Return new CoG(_armConfigurations.AltDipJibRamMass, _armConfigurations.AltDipJibRamCoGx, _armConfigurations.AltDipJibRamCoGy, 0)
            End Get
        End Property

        ''' <summary>
        ''' The tail length is rounded by CInt in the same way as Length and HeadLength.
        ''' </summary>
        Public ReadOnly Property TailLength As Integer Implements IBoomConfigurations.TailLength
            Get
                Return CInt(_armConfigurations.AltDipJibTailLength)
            End Get
        End Property

        ''' <summary>
        ''' Only Y comes from configuration and X is always zero. For example, an
        ''' AltDipJibOffsetStepY of 150 gives (0, 150).
        ''' </summary>
        Public ReadOnly Property YStep As VerticalPoint Implements IBoomConfigurations.YStep
            Get
                Return New VerticalPoint(0, _armConfigurations.AltDipJibOffsetStepY)
            End Get
        End Property
    End Class
End Namespace
