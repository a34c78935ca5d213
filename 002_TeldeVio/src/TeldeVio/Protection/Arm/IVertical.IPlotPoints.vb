Namespace TeldeVio.Protection.Arm
Partial Public Interface IVertical

    ''' <summary>
    ''' The points of a plot, one per boom, read with For Each.
    ''' </summary>
    Interface IPlotPoints
        Function GetEnumerator() As IEnumerator
    End Interface

End Interface
End Namespace
