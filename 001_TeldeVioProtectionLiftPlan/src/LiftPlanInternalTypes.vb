''' <summary>
''' Holds three integer step constants, RadiusStep, HeightStep and SlewStep, and a structure that
''' records the capacity, geometry, slew, cant and grad values and a PressureLtd integer found at
''' the point of lowest capacity.
''' </summary>
Public Module LiftPlanInternalTypes

    Public Const RadiusStep As Integer = 100
    Public Const HeightStep As Integer = 100

    Public Const SlewStep As Integer = 1

    Public Structure DataAtLowestCapacity
        Dim Capacity As Double
        Dim Radius As Double
        Dim Stub As Double
        Dim Fore As Double
        Dim Dipp As Double
        Dim Jib As Double
        Dim Height As Double
        Dim Slew As Double
        Dim Cant As Double
        Dim Grad As Double
        Dim PressureLtd As Integer
    End Structure

End Module
