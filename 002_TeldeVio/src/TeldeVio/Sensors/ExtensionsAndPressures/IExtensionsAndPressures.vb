' Interfaces for analog input channels that carry extension lengths and pressures, all keyed by an
' EAnalogInputChannels member. Per side, a logical sensor is bound to a physical channel and
' sub-channel through Allocate and released through Deallocate, and IsAllocated exposes that
' binding in each role. Values appear in three stages by name: raw, unfiltered calibrated and
' filtered calibrated. The value, inject and calibration roles each expose a different subset of
' these stages, and the Execute role has one Read call.
Imports TeldeVio.DataFiles
Imports TeldeVio.Protection.SystemTypes

Namespace TeldeVio.Sensors.ExtensionsAndPressures

    ''' <summary>
    ''' This read interface is narrower than IExtensionsAndPressuresValue: it offers the same two
    ''' per-sensor members, with IsAllocated as the default so callers can write channels(sensor).
    ''' </summary>
    Public Interface IExtensionsAndPressures

        Default ReadOnly Property IsAllocated(ByVal sensor As EAnalogInputChannels) As Boolean

        ReadOnly Property FilteredAndCalibratedValue(ByVal sensor As EAnalogInputChannels) As Double

    End Interface

    Public Interface IExtensionsAndPressuresExecute

        Sub Read()


    End Interface

    Public Interface IExtensionsAndPressuresValue

        ReadOnly Property FilteredAndCalibratedValue(ByVal sensor As EAnalogInputChannels) As Double

        ReadOnly Property IsAllocated(ByVal sensor As EAnalogInputChannels) As Boolean

        ''' <summary>
        ''' Max and min are keyed by sensor only, so both sides of a sensor share one range; the
        ''' same read-write pair appears on the calibration interface.
        ''' </summary>
        Property MaxPressureOrLength(ByVal sensor As EAnalogInputChannels) As Double

        Property MinPressureOrLength(ByVal sensor As EAnalogInputChannels) As Double

        ReadOnly Property RawValue(ByVal sensor As EAnalogInputChannels) As Double

    End Interface

    Public Interface IExtensionsAndPressuresInject

        ''' <summary>
        ''' Allocate has the same signature here as in IExtensionsAndPressuresCalibration and takes
        ''' a PhysicalChannel plus a sub-channel byte for one sensor side.
        ''' </summary>
        Sub Allocate(ByVal sensor As EAnalogInputChannels, ByVal side As ESensorType, ByVal physicalChannel As PhysicalChannel, ByVal subCh As Byte)
        Sub Deallocate(ByVal sensor As EAnalogInputChannels, ByVal side As ESensorType)

        ''' <summary>
        ''' RawValue is read-write and default, so callers can both set and read inject(sensor,
        ''' side).
        ''' </summary>
        Default Property RawValue(ByVal sensor As EAnalogInputChannels, ByVal side As ESensorType) As Double

#Disable Warning BC40000 ' Type or member is obsolete
        WriteOnly Property UnfilteredCalibratedValue(ByVal sensor As EAnalogInputChannels) As Double
#Enable Warning BC40000 ' Type or member is obsolete

        ''' <summary>
        ''' The per-side UnfilteredCalibratedValue is read-write, unlike the side-less overload
        ''' above, which is write-only.
        ''' </summary>
        Property UnfilteredCalibratedValue(ByVal sensor As EAnalogInputChannels, ByVal side As ESensorType) As Double

        ReadOnly Property FilteredAndCalibratedValue(ByVal sensor As EAnalogInputChannels, ByVal side As ESensorType) As Double

        WriteOnly Property HasTimedOut(ByVal sensor As EAnalogInputChannels, ByVal side As ESensorType) As Boolean

        Property OffsetNumberOfBits(ByVal sensor As EAnalogInputChannels, ByVal side As ESensorType) As Double

        ReadOnly Property IsAllocated(ByVal sensor As EAnalogInputChannels, ByVal side As ESensorType) As Boolean

        ReadOnly Property HasRangeError(ByVal sensor As EAnalogInputChannels, ByVal side As ESensorType) As Boolean

    End Interface

    Public Interface IExtensionsAndPressuresErrors

        ''' <summary>
        ''' Each error flag is keyed by sensor and side, except DualPressureMismatch, which takes
        ''' only the sensor.
        ''' </summary>
        Default ReadOnly Property IsAllocated(ByVal sensor As EAnalogInputChannels, ByVal side As ESensorType) As Boolean

        ReadOnly Property HasTimedOut(ByVal sensor As EAnalogInputChannels, ByVal side As ESensorType) As Boolean

        ReadOnly Property OverPressure(ByVal sensor As EAnalogInputChannels, ByVal side As ESensorType) As Boolean

        ReadOnly Property LowPressure(ByVal sensor As EAnalogInputChannels, ByVal side As ESensorType) As Boolean
        ReadOnly Property ZeroPressure(ByVal sensor As EAnalogInputChannels, ByVal side As ESensorType) As Boolean 'two port blocks

        ReadOnly Property Pressure1023(ByVal sensor As EAnalogInputChannels, ByVal side As ESensorType) As Boolean 'two port blocks

        ''' <summary>
        ''' Below4mA and Over20mA name the two limits of a 4 to 20 mA current loop input.
        ''' </summary>
        ReadOnly Property Below4mA(ByVal sensor As EAnalogInputChannels, ByVal side As ESensorType) As Boolean
        ReadOnly Property Over20mA(ByVal sensor As EAnalogInputChannels, ByVal side As ESensorType) As Boolean

        ReadOnly Property DualPressureMismatch (ByVal sensor As EAnalogInputChannels)

        ReadOnly Property HasRangeError(ByVal sensor As EAnalogInputChannels, ByVal side As ESensorType) As Boolean
    End Interface

    Public Interface IExtensionsAndPressuresCalibration

        Sub Allocate(ByVal sensor As EAnalogInputChannels, ByVal side As ESensorType, ByVal physicalChannel As PhysicalChannel, ByVal subCh As Byte)
        Sub Zeroise(ByVal sensor As EAnalogInputChannels)
        ''' <summary>
        ''' This Deallocate overload releases a sensor without naming a side; Zeroise and
        ''' CalibrateFullyExtended likewise take the sensor only.
        ''' </summary>
        Sub Deallocate(ByVal sensor As EAnalogInputChannels)
        Sub Deallocate(ByVal sensor As EAnalogInputChannels, ByVal side As ESensorType)
        Sub CalibrateFullyExtended(ByVal sensor As EAnalogInputChannels)

        ''' <summary>
        ''' Gain and OffsetNumberOfBits are held per side, and OffsetNumberOfBits can also be set
        ''' through the inject interface.
        ''' </summary>
        Property Gain(ByVal sensor As EAnalogInputChannels, side As ESensorType) As Double
        Property OffsetNumberOfBits(ByVal sensor As EAnalogInputChannels, side As ESensorType) As Double

        ''' <summary>
        ''' Channel and SubChannel read back a side's physical channel and sub-channel byte, the
        ''' same pair that Allocate takes.
        ''' </summary>
        Default ReadOnly Property Channel(ByVal sensor As EAnalogInputChannels, side As ESensorType) As PhysicalChannel
        ReadOnly Property IsAllocated(ByVal sensor As EAnalogInputChannels, side As ESensorType) As Boolean
        ReadOnly Property SubChannel(ByVal sensor As EAnalogInputChannels, side As ESensorType) As Byte

        ReadOnly Property RawValue(ByVal sensor As EAnalogInputChannels, side As ESensorType) As Double
        ReadOnly Property UnfilteredCalibratedValue(ByVal sensor As EAnalogInputChannels, side As ESensorType) As Double

        Property MaxPressureOrLength(ByVal sensor As EAnalogInputChannels) As Double
        Property MinPressureOrLength(ByVal sensor As EAnalogInputChannels) As Double

#Disable Warning BC40000 ' Type or member is obsolete
        WriteOnly Property AnalogInputChannelSettings As IAnalogInputChannelSettings
#Enable Warning BC40000 ' Type or member is obsolete

    End Interface


End Namespace
