''' <summary>
''' A vertical bar for Form1: the fill rises from the bottom in proportion to Value between
''' Minimum and Maximum, and the control repaints whenever Value changes.
''' </summary>
Public Class VerticalProgressBar
    Inherits Control

    Public Property Minimum As Integer = 0
    Public Property Maximum As Integer = 100

    Private _value As Integer = 0
    Public Property Value As Integer
        Get
            Return _value
        End Get
        Set(ByVal v As Integer)
            _value = v
            Invalidate()
        End Set
    End Property

    Public Sub New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        e.Graphics.Clear(Color.FromArgb(40, 40, 40))
        If Maximum <= Minimum Then Return
        Dim fill As Integer = CInt(Height * (Math.Min(Math.Max(_value, Minimum), Maximum) - Minimum) / (Maximum - Minimum))
        e.Graphics.FillRectangle(Brushes.LimeGreen, 0, Height - fill, Width, fill)
    End Sub
End Class
