' Stand-in for the outside library LBSoft.IndustrialCtrls (LBLed): a plain round lamp, filled in
' LedColor when On and grey when Off. Only the members the program uses.
Namespace LBSoft.IndustrialCtrls.Leds
    Public Class LBLed
        Inherits Control

        Public Enum LedState
            Off
            [On]
        End Enum

        Private _state As LedState
        Private _color As Color = Color.Red

        Public Property State As LedState
            Get
                Return _state
            End Get
            Set(value As LedState)
                _state = value
                Invalidate()
            End Set
        End Property

        Public Property LedColor As Color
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
            Using b As New SolidBrush(If(_state = LedState.On, _color, Color.DimGray))
                e.Graphics.FillEllipse(b, 0, 0, d, d)
            End Using
            e.Graphics.DrawEllipse(Pens.Black, 0, 0, d, d)
        End Sub
    End Class
End Namespace
