' Stand-in for the outside library LBSoft.IndustrialCtrls (LBButton): a round button painted in
' ButtonColor. Only the members the program uses.
Namespace LBSoft.IndustrialCtrls.Buttons
    Public Class LBButton
        Inherits Control

        Private _color As Color = Color.Gray

        Public Property ButtonColor As Color
            Get
                Return _color
            End Get
            Set(value As Color)
                _color = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim d As Integer = Math.Min(Width, Height) - 2
            Using b As New SolidBrush(_color)
                e.Graphics.FillEllipse(b, 0, 0, d, d)
            End Using
            e.Graphics.DrawEllipse(Pens.Black, 0, 0, d, d)
        End Sub
    End Class
End Namespace
