' Stand-in for the outside library LBSoft.IndustrialCtrls (LBDigitalMeter): shows Value as
' green digits on black. Only the members the program uses.
Namespace LBSoft.IndustrialCtrls.Meters
    Public Class LBDigitalMeter
        Inherits Control

        Private _value As Double

        Public Property Value As Double
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            e.Graphics.Clear(Color.Black)
            TextRenderer.DrawText(e.Graphics, _value.ToString("0.0"), Font, ClientRectangle, Color.Lime,
                                  TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
        End Sub
    End Class
End Namespace
