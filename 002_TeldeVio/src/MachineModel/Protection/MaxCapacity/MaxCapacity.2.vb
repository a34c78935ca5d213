Imports Interfaces.Protection.Arm
Imports Support
Imports Support.SharedSystemTypes
Imports MachineModel.Protection.CoGs
Imports MachineModel.Protection.Height

Namespace MachineModel.Protection.MaxCapacity
    Public Interface IMaxCapacity

        Function GetWarnings() As List(Of ErrorReport)

        ''' <summary>
        ''' Reading this property gives a copy of the structure, so changing a field of what was
        ''' read does not change the stored result; a whole CapacityResult must be assigned back.
        ''' </summary>
        Property MaxCapacityResult() As CapacityResult

        ''' <summary>
        ''' Takes the same inputs as Calculate but returns nothing.
        ''' </summary>
        Sub CalculateCurrent(
            isRadiusInterpolationMethod As Boolean,
            axleLockState As EnumAxleLockState,
            hookToSlewCentre As Double,
            swivelBoomSwitchOn As Boolean)

        ''' <summary>
        ''' Returns the result by value as a structure, so each caller gets its own copy that is
        ''' independent of MaxCapacityResult.
        ''' </summary>
        Function Calculate(
            isRadiusInterpolationMethod As Boolean,
            axleLockState As EnumAxleLockState,
            hookToSlewCentre As Double,
            swivelBoomSwitchOn As Boolean) As CapacityResult

        Sub SetLowRatedCapacity()

        ReadOnly Property TipType As Integer
        ReadOnly Property SelectedMaxCapacity As Double

        ''' <summary>
        ''' PressureLimited, SelectedDuty and MargApplied are Integers, not Booleans.
        ''' </summary>
        Structure CapacityResult
            ''' <summary>
            ''' A new CapacityResult starts with every field at zero, so Capacity is 0 until it is
            ''' set.
            ''' </summary>
            Dim Capacity As Double
            Dim PressureLimited As Integer
            Dim SelectedDuty As Integer
            Dim MargApplied As Integer
        End Structure

    End Interface

    Public Module TypesAndConstants
        Public Const Tt1W As Integer = 4
        Public Const Tt2W As Integer = 8
    End Module
End Namespace
