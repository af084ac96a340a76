''' <summary>Connect ▸ With Modem against the stand-in modem on /dev/ttyUSB0.</summary>
Public Class ModemTests
    ''' <summary>
    ''' The modem answers on the same port as the GenPulse controller.
    ''' </summary>
    Const Port As String = "/dev/ttyUSB0"

    ''' <summary>
    ''' Collects only the TextBoxes that sit directly in a GroupBox placed directly on one of the
    ''' three config pages.
    ''' </summary>
    Private Shared Function Boxes(f As Form1) As IEnumerable(Of TextBox)
        Return {f.ModemPage, f.WirelessTab, f.EthernetTab}.SelectMany(Function(p) p.Controls.OfType(Of GroupBox)()).SelectMany(Function(g) g.Controls.OfType(Of TextBox)())
    End Function

    <Fact>
    Sub WithModemReadsEveryModemSetting()
        UI.Run(Sub(f)
                   Connect(f, Port, f.WithModemToolStripMenuItem)
                   ' The modem link uses a null character as its line end.
                   Assert.Equal(vbNullChar, f.SP1.NewLine)
                   Assert.Equal("Disconnect", f.ConnectMenu.Text)
                   Assert.Equal("Reading Complete", f.statusbx.Text)
                   Assert.Equal("2.1", f.VCCV.Text)
                   ' The read must fill every box on the three pages and set every listed
                   ' drop-down.
                   Assert.All(Boxes(f), Sub(b) Assert.NotEqual("", b.Text))
                   Assert.All({f.VCWS, f.VCOZ, f.VCOD, f.VCB1, f.VCB2, f.VCB3, f.VCB4, f.VCBC}, Sub(c) Assert.NotEqual(-1, c.SelectedIndex))
                   Assert.Equal("Genpulse", f.VCOD.Text)
                   Assert.Contains("GenPulse", Pages(f))
                   ' The first six input names held in inputlabels are filled as well.
                   Assert.All(f.inputlabels.Take(6), Sub(l) Assert.NotEqual("", l))
               End Sub)
    End Sub

    <Fact>
    Sub SavedSettingsComeBackOnTheNextRead()
        UI.Run(Sub(f)
                   Connect(f, Port, f.WithModemToolStripMenuItem)
                   f.VCNN.Text = "Pump House"
                   f.VCOI.Text = "255"
                   f.VCWL.Text = "200"
                   f.VCEL.Text = "502"
                   f.VCWS.SelectedIndex = 1
                   f.VCB3.SelectedItem = "57600"
                   ' WriteGeneral runs before writemem, and the wireless port must still read 200
                   ' after it.
                   Modem.WriteGeneral()
                   Assert.Equal("200", f.VCWL.Text)
                   f.writemem()
                   Assert.Equal("Save Complete", f.statusbx.Text)
                   ' The boxes are emptied, so the values below can only come from the read.
                   Clear(f)
                   UI.Item(f.FileMenu, "Read Settings").PerformClick()
                   Assert.Equal({"Pump House", "255", "200", "502", "WEP", "57600"}, {f.VCNN.Text, f.VCOI.Text, f.VCWL.Text, f.VCEL.Text, f.VCWS.Text, f.VCB3.Text})
                   ' Saved from the menu with Unit ID and the wireless port left empty.
                   f.VCOI.Text = ""
                   f.VCWL.Text = ""
                   Using answer = AnswerDialogs()
                       UI.Item(f.FileMenu, "Save Settings").PerformClick()
                   End Using
                   Assert.Equal("Save Complete", f.statusbx.Text)
                   UI.Item(f.FileMenu, "Read Settings").PerformClick()
                   ' The save sends 1 for an empty Unit ID and 0 for an empty wireless port.
                   Assert.Equal({"1", "0"}, {f.VCOI.Text, f.VCWL.Text})
                   ' Ending on Load Defaults keeps the modem from being left with the values saved
                   ' here.
                   UI.Item(f.FileMenu, "Load Defaults").PerformClick()
               End Sub)
    End Sub

    ''' <summary>
    ''' Empties every box that Boxes finds, and VCOI as well.
    ''' </summary>
    Private Shared Sub Clear(f As Form1)
        For Each b In Boxes(f)
            b.Text = ""
        Next
        f.VCOI.Text = ""
    End Sub

    <Fact>
    Sub LoadDefaultsBringsBackTheFactoryValuesOfABlankModem()
        UI.Run(Sub(f)
                   Connect(f, Port, f.WithModemToolStripMenuItem)
                   f.VCNN.Text = "Changed"
                   f.VCBC.SelectedItem = "9600"
                   ' The changed name and rate are written first, so the defaults below must
                   ' overwrite them.
                   Modem.WriteGeneral()
                   UI.Item(f.FileMenu, "Load Defaults").PerformClick()
                   Assert.Equal("Reading Complete", f.statusbx.Text)
                   ' A factory modem has never had VCBC set, so the program writes its new defaults.
                   Assert.Equal({"M2M", "250000", "WPA2", "161"}, {f.VCNN.Text, f.VCBC.Text, f.VCWS.Text, f.VCWL.Text})
               End Sub)
    End Sub

    <Fact>
    Sub DisconnectAndClosingCloseThePort()
        UI.Run(Sub(f)
                   Connect(f, Port, f.WithModemToolStripMenuItem)
                   ' Pressing Connect while connected disconnects.
                   f.ConnectMenu.PerformClick()
                   Assert.False(f.SP1.IsOpen)
                   Assert.Equal("Connect", f.ConnectMenu.Text)
                   ' Disconnecting leaves only the three config pages, with the modem page
                   ' selected.
                   Assert.Equal({"Modem Config", "Ethernet Config", "Wireless Config"}, Pages(f))
                   Assert.Same(f.ModemPage, f.TabControl1.SelectedTab)
                   f.WithModemToolStripMenuItem.PerformClick()
                   Assert.True(f.SP1.IsOpen)
                   ' Closing the form also closes the port.
                   f.Close()
                   Assert.False(f.SP1.IsOpen)
               End Sub)
    End Sub

    <Fact>
    Sub APortWithNothingAnsweringEndsInCommTimeoutAndSaveFailed()
        WithSilentPort(Sub(link) UI.Run(Sub(f)
                                            Connect(f, link, f.WithModemToolStripMenuItem)
                                            ' With nothing answering the read, the status turns
                                            ' red and shows Comm Timeout.
                                            Assert.Equal("Comm Timeout", f.statusbx.Text)
                                            Assert.Equal(Color.Red, f.statusbx.ForeColor)
                                            ' Filled in by hand and saved, the unanswered save to memory fails and the form comes back.
                                            For Each c In {f.VCB1, f.VCB2, f.VCB3, f.VCB4, f.VCBC}
                                                ' Each rate list gets its first entry, since the
                                                ' read that would have filled them timed out.
                                                c.SelectedIndex = 0
                                            Next
                                            Using answer = AnswerDialogs()
                                                UI.Item(f.FileMenu, "Save Settings").PerformClick()
                                            End Using
                                            Assert.Equal("SAVE FAILED", f.statusbx.Text)
                                            Assert.True(f.TabControl1.Enabled AndAlso f.MenuStrip.Enabled)
                                        End Sub))
    End Sub
End Class
