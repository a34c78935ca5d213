' Sine and cosine in radians, passed straight to System.Math with nothing stored between calls.
Namespace TeldeVio.Utilities
Public Module TrigCache

    Public Function Sine(ByVal radians As Double) As Double
        Return System.Math.Sin(radians)
    End Function

    Public Function Cosine(ByVal radians As Double) As Double
        Return System.Math.Cos(radians)
    End Function

End Module
End Namespace
