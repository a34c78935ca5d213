' Maps logical outputs onto physical output channels and drives them. Most members are overloaded
' on both ELogicalOutput and EPhysicalOutput, so an output can be addressed either way. The two
' Mapping overloads return the opposite enum, which converts in each direction. State and Invert
' are settable, RawState and ReadRawState are read-only, and the default indexer gives the name of
' a logical output.
Imports Support.OutputTypes
Imports Support.Protection.SystemTypes

Namespace Interfaces.IOMapping
    Public Interface IOutput

        Event Written()

        Default ReadOnly Property LogicalName(logical As ELogicalOutput) As String
        ReadOnly Property PhysicalName(physical As EPhysicalOutput) As String
        Property State(output As EPhysicalOutput) As Boolean
        Property State(logical As ELogicalOutput) As Boolean
        ReadOnly Property ReadRawState(output As EPhysicalOutput) As Boolean
        ReadOnly Property RawState(output As EPhysicalOutput) As Boolean
        ReadOnly Property RawState(logical As ELogicalOutput) As Boolean
        ReadOnly Property IsAvailable(logical As ELogicalOutput) As Boolean
        ReadOnly Property IsAvailable(output As EPhysicalOutput) As Boolean
        ReadOnly Property Mapping(logical As ELogicalOutput) As EPhysicalOutput
        ReadOnly Property Mapping(output As EPhysicalOutput) As ELogicalOutput

        Property Invert(output As EPhysicalOutput) As Boolean
        Property Invert(logical As ELogicalOutput) As Boolean

        '/Defines the allocation of output modules on the hydraulic Modulebus
        ReadOnly Property OutputModuleAllocation(m As EModule) As Integer

        Sub Write()
        Sub Map(physical As EPhysicalOutput, logical As ELogicalOutput)
        Sub Clear()
        Sub Clear(logical As ELogicalOutput)
        Sub Reset()
        Sub Allow()
        Sub Remap()

        ''' <summary>
        ''' Exception that carries only a message, nested in the interface so that callers refer to
        ''' it as IOutput.MapError.
        ''' </summary>
        Class MapError
            Inherits Exception
            Public Sub New(message As String)
                MyBase.New(message)
            End Sub
        End Class

    End Interface
End Namespace
