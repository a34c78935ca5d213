Imports System.Drawing

Public Class CtlRailCant

    Private _cantAngleDegrees As Double = 0
    ''' <summary>
    ''' Copied once from the designer image in the constructor and rotated on every paint.
    ''' </summary>
    ReadOnly _bmRail As Bitmap

    Public Sub New()
        InitializeComponent()
        DoubleBuffered = True
        _bmRail = New Bitmap(picRailCant.Image)
    End Sub

    ''' <summary>
    ''' Does nothing, so only the CantAngleDegrees setter triggers a repaint, through
    ''' MyBase.Refresh.
    ''' </summary>
    Public Overrides Sub Refresh()

    End Sub

    Public Property CantAngleDegrees As Double
        Set(value As Double)

            _cantAngleDegrees = value
            ' Removing before adding leaves exactly one MePaint subscription however often the
            ' angle is set.
            RemoveHandler Paint, AddressOf MePaint
            AddHandler Paint, AddressOf MePaint
            MyBase.Refresh()
        End Set
        Get
            Return _cantAngleDegrees
        End Get
    End Property

    Private Sub MePaint(sender As Object, e As PaintEventArgs)


        e.Graphics.Clear(Color.White)
        ' No translation is applied, so the image turns about the control's top-left corner.
        e.Graphics.RotateTransform(CSng(-_cantAngleDegrees))


        Try
            e.Graphics.DrawImage(_bmRail, 0, 0)

        Catch
        End Try

    End Sub
End Class
