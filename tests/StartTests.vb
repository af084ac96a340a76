Imports System.IO.Ports

Public Class StartTests
    <Fact>
    Sub LoadsWithTheThreeConfigPagesAndThePortList()
        UI.Run(Sub(f)
                   Assert.Equal({"Modem Config", "Ethernet Config", "Wireless Config"}, Pages(f))
                   Assert.Equal("Not Connected", f.statusbx.Text)
                   Assert.Equal(Color.Red, f.statusbx.ForeColor)
                   Dim names = f.ComMenu.DropDownItems.Cast(Of ToolStripItem)().Select(Function(i) i.Text).ToList()
                   Assert.Equal(My.Computer.Ports.SerialPortNames.Concat({"", "Refresh"}), names)
                   Assert.IsType(Of ToolStripSeparator)(f.ComMenu.DropDownItems(names.Count - 2))
               End Sub)
    End Sub
End Class
