' Stand-in for the outside library AGauge: a plain dial that writes its Text and Value.
' Only the members the program uses.
Namespace AGauge
    Public Class AGauge
        Inherits Control

        Private _value As Single

        Public Property Value As Single
            Get
                Return _value
            End Get
            Set(value As Single)
                _value = value
                Invalidate()
            End Set
        End Property

        Public Property CapColors As Color() = {Color.Black, Color.Black, Color.Black, Color.Black, Color.Black}

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            e.Graphics.DrawEllipse(Pens.Black, 1, 1, Width - 3, Height - 3)
            TextRenderer.DrawText(e.Graphics, Text & vbCrLf & _value.ToString("0.0"), Font, ClientRectangle, ForeColor,
                                  TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End Sub
    End Class
End Namespace
