' Holds extension and pressure values in a plain array and exposes them through the
' extensions-and-pressures value interface. Geometry code that reads sensor values therefore gets
' whatever the machine model wrote. Readers index the array by the numeric value of the channel
' enum.
Imports Support
Imports Support.Sensors.Slew
Imports Interfaces.Protection.CounterWeight
Imports Interfaces.Protection.CW
Imports StaticDataInterfaces
Imports Support.Sensors.CantGrad
Imports Interfaces.Protection.SystemState
Imports Interfaces.Protection.LiftRam
Imports MachineModel.Protection.Counterweight

Namespace MachineModel.Protection.MachineModel
    Public Class SurrogateExtensionsAndPressures
        Implements Support.Sensors.ExtensionsAndPressures.IExtensionsAndPressuresValue
        ''' <summary>
        ''' Seven slots, indices 0 to 6; the machine model uses slot 1 for the dipper extension and
        ''' slot 2 for the jib. ReadOnly fixes only the array reference, so the elements stay
        ''' writable.
        ''' </summary>
        Public ReadOnly ExtensionOrPressure(6) As Double
        ''' <summary>
        ''' Reports every channel as allocated, so callers treat each slot as a live reading,
        ''' including slots left at 0.
        ''' </summary>
        Public ReadOnly Property IsAllocated(sensor As EAnalogInputChannels) As Boolean Implements Support.Sensors.ExtensionsAndPressures.IExtensionsAndPressuresValue.IsAllocated
            Get
                Return True
            End Get
        End Property
        Public ReadOnly Property IsAllocated(sensor As EAnalogInputChannels, side As ESensorType) As Boolean Implements Support.Sensors.ExtensionsAndPressures.IExtensionsAndPressuresValue.IsAllocated
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        ''' <summary>
        ''' The getter returns the stored value itself, so the maximum and the filtered reading of a
        ''' channel are identical. A channel whose enum value lies outside 0 to 6 raises an index
        ''' error.
        ''' </summary>
        Public Property MaxPressureOrLength(sensor As EAnalogInputChannels) As Double Implements Support.Sensors.ExtensionsAndPressures.IExtensionsAndPressuresValue.MaxPressureOrLength
            Get
                Return ExtensionOrPressure(sensor)
            End Get
            Set(value As Double)
                Throw New NotImplementedException()
            End Set
        End Property
        Public Property MinPressureOrLength(sensor As EAnalogInputChannels) As Double Implements Support.Sensors.ExtensionsAndPressures.IExtensionsAndPressuresValue.MinPressureOrLength
            Get
                Throw New NotImplementedException()
            End Get
            Set(value As Double)
                Throw New NotImplementedException()
            End Set
        End Property
        Public ReadOnly Property RawValue(sensor As EAnalogInputChannels) As Double Implements Support.Sensors.ExtensionsAndPressures.IExtensionsAndPressuresValue.RawValue
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property UnfilteredCalibratedValue(sensor As EAnalogInputChannels) As Double Implements Support.Sensors.ExtensionsAndPressures.IExtensionsAndPressuresValue.UnfilteredCalibratedValue
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        ''' <summary>
        ''' Uses the same array lookup as MaxPressureOrLength, indexing by the channel's numeric
        ''' value. A slot that Update cleared therefore reads as 0 here.
        ''' </summary>
        Public ReadOnly Property FilteredAndCalibratedValue(sensor As EAnalogInputChannels) As Double Implements Support.Sensors.ExtensionsAndPressures.IExtensionsAndPressuresValue.FilteredAndCalibratedValue
            Get
                Return ExtensionOrPressure(sensor)
            End Get
        End Property
    End Class
End Namespace
