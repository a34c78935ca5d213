' Virtual wall identifiers Wall1 (0) to Wall4 (3), with a member array filled by the module
' constructor.
Namespace TeldeVio.Protection
    Partial Public Module SystemTypes
        Public Enum EVirtualWalls
            Wall1
            Wall2
            Wall3
            Wall4
        End Enum

        Public ReadOnly VirtualWallsArray() As System.Enum

    End Module
End Namespace
