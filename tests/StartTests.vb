Imports System.IO.Ports

Public Class StartTests
    <Fact>
    Sub LoadsWithTheThreeConfigPagesAndThePortList()
        UI.Run(Sub(f)
                   ' A new form shows only the three config pages and no device page.
                   Assert.Equal({"Modem Config", "Ethernet Config", "Wireless Config"}, Pages(f))
                   Assert.Equal("Not Connected", f.statusbx.Text)
                   Assert.Equal(Color.Red, f.statusbx.ForeColor)
                   Dim names = f.ComMenu.DropDownItems.Cast(Of ToolStripItem)().Select(Function(i) i.Text).ToList()
                   ' The port menu lists the system's serial ports, then a separator with empty
                   ' text, then Refresh.
                   Assert.Equal(My.Computer.Ports.SerialPortNames.Concat({"", "Refresh"}), names)
                   ' The item before Refresh is a separator, not an empty menu item.
                   Assert.IsType(Of ToolStripSeparator)(f.ComMenu.DropDownItems(names.Count - 2))
               End Sub)
    End Sub
End Class

Public Class FormTests
    <Fact>
    Sub ChoosingAPortChecksItAloneAndEnablesConnect()
        UI.Run(Sub(f)
                   ' Only items naming /dev/ ports are taken, which leaves out the separator and
                   ' Refresh, and the test needs at least two of them.
                   Dim ports = f.ComMenu.DropDownItems.OfType(Of ToolStripMenuItem)().Where(Function(i) i.Text.StartsWith("/dev/")).ToList()
                   ports(0).PerformClick()
                   ' Clicking a second port unchecks the first.
                   ports(1).PerformClick()
                   Assert.Equal({False, True}, ports.Take(2).Select(Function(p) p.Checked))
                   Assert.True(f.ConnectMenu.Enabled)
                   ' Picking a port also enables the device list.
                   Assert.True(f.VCOD.Enabled)
                   UI.Item(f.ComMenu, "Refresh").PerformClick()
                   ' Refresh rebuilds the menu and turns the device list off again.
                   Assert.False(f.VCOD.Enabled)
                   ' The rebuilt menu holds the ports plus the separator and Refresh, but as new
                   ' items, so the old item is gone.
                   Assert.Equal(ports.Count + 2, f.ComMenu.DropDownItems.Count)
                   Assert.DoesNotContain(ports(1), f.ComMenu.DropDownItems.Cast(Of ToolStripItem)())
               End Sub)
    End Sub

    <Fact>
    Sub EachBaudItemSetsTheRateAndIsTheOnlyOneChecked()
        UI.Run(Sub(f)
                   ' Going high, then low, then mid means each click must uncheck a different
                   ' earlier item.
                   For Each pair In {(f.HighBaud, 115200), (f.LowBaud, 9600), (f.MidBaud, 19200)}
                       pair.Item1.PerformClick()
                       Assert.Equal(pair.Item2, f.SP1.BaudRate)
                       Assert.Equal({pair.Item1}, {f.HighBaud, f.MidBaud, f.LowBaud}.Where(Function(i) i.Checked))
                   Next
               End Sub)
    End Sub

    <Fact>
    Sub EachDeviceTypeShowsItsPageAndTakesTheOthersAway()
        UI.Run(Sub(f)
                   Dim config = {"Modem Config", "Ethernet Config", "Wireless Config"}
                   ' Index 1 is GenPulse, 0 is Modbus and 2 is ASCO 300; each choice adds only its
                   ' own page after the config pages and removes the one before.
                   f.VCOD.SelectedIndex = 1
                   Assert.Equal(config.Concat({"GenPulse"}), Pages(f))
                   f.VCOD.SelectedIndex = 0
                   Assert.Equal(config.Concat({"Modbus"}), Pages(f))
                   f.VCOD.SelectedIndex = 2
                   Assert.Equal(config.Concat({"ASCO 300"}), Pages(f))
               End Sub)
    End Sub

    <Fact>
    Sub ClearAllEmptiesTheModemBoxesAndListsUntilTheNextRead()
        UI.Run(Sub(f)
                   Connect(f, "/dev/ttyUSB0", f.WithModemToolStripMenuItem)
                   f.VCNN.Text = "x"
                   f.VCMS.Text = "y"
                   f.VCOZ.SelectedIndex = 1
                   f.VCWS.SelectedIndex = 1
                   f.VCOD.SelectedIndex = 1
                   ' Clear All empties the text of boxes and drop-downs alike.
                   UI.Item(f.FileMenu, "Clear All").PerformClick()
                   Assert.All({f.VCNN.Text, f.VCMS.Text, f.VCOZ.Text, f.VCWS.Text, f.VCOD.Text}, Sub(t) Assert.Equal("", t))
                   UI.Item(f.FileMenu, "Read Settings").PerformClick()
                   ' A read fills the cleared lists again, with device Genpulse, VCOZ at 1 and
                   ' WPA2.
                   Assert.Equal({"Genpulse", "1", "WPA2"}, {f.VCOD.Text, f.VCOZ.Text, f.VCWS.Text})
               End Sub)
    End Sub

    <Fact>
    Sub APortGoneBeforeConnectingSaysConnectionFailed()
        WithSilentPort(Sub(link) UI.Run(Sub(f)
                                            ' The port is chosen while it still exists, then
                                            ' removed before any connect.
                                            UI.Item(f.ComMenu, link).PerformClick()
                                            IO.File.Delete(link)
                                            For Each choice In {f.WithModemToolStripMenuItem, f.GenpulseOnlyMenuItem1, f.ASCOOnlyMenuItem1}
                                                choice.PerformClick()
                                                ' All three connect choices fail the same way:
                                                ' Connection Failed, the menu still offering
                                                ' Connect, the port closed and only the config pages
                                                ' shown.
                                                Assert.Equal({"Connection Failed", "Connect"}, {f.statusbx.Text, f.ConnectMenu.Text})
                                                Assert.False(f.SP1.IsOpen)
                                                Assert.Equal({"Modem Config", "Ethernet Config", "Wireless Config"}, Pages(f))
                                            Next
                                        End Sub))
    End Sub

    <Fact>
    Sub KeyFiltersTakeDigitsAndADotOnlyWhereAllowed()
        UI.Run(Sub(f)
                   For Each box In {f.FUnder, f.FOver, f.An1H, f.An1L, f.An2H, f.An2L}
                       ' Frequency and analog limit boxes take digits, a dot and backspace, but
                       ' not letters.
                       Assert.Equal({True, True, True, False}, {"7"c, "."c, ChrW(8), "a"c}.Select(Function(k) Takes(box, k)))
                   Next
                   For Each box In {f.GVOver, f.GVUnder, f.UVOver, f.UVUnder, f.PF, f.EF, f.ET, f.MH, f.AB,
                                    f.genscale, f.utilscale, f.an1off, f.an1scale, f.an2off, f.an2scale}
                       ' The other number boxes take digits and backspace but refuse the dot.
                       Assert.Equal({True, True, False, False}, {"7"c, ChrW(8), "."c, "a"c}.Select(Function(k) Takes(box, k)))
                   Next
               End Sub)
    End Sub

    <Fact>
    Sub AddressBoxesKeepTheFocusUntilTheAddressHasFourParts()
        UI.Run(Sub(f)
                   ' The form is activated so that focus can move between its controls.
                   f.Activate()
                   For Each box In {f.VCWI, f.VCWM, f.VCWG, f.VCEI, f.VCEM, f.VCEG}
                       ' Each box sits in a GroupBox on a tab page, and that page is selected and
                       ' shown before focus is moved.
                       f.TabControl1.SelectTab(DirectCast(box.Parent.Parent, TabPage))
                       Application.DoEvents()
                       For Each entry In {("10.1", True), ("", True), ("127.0.0.9", False)}
                           box.Text = entry.Item1
                           ' Focus goes to a label and ActiveControl is cleared, so after the
                           ' leave event only the box taking focus back can make it active.
                           f.Label34.Select()
                           f.ActiveControl = Nothing
                           Raise(box, "OnLeave", EventArgs.Empty)
                           ' Two parts, or an empty box, keep the focus, and a four-part address
                           ' lets it go.
                           Assert.Equal(entry.Item2, f.ActiveControl Is box)
                       Next
                   Next
               End Sub)
    End Sub

    <Fact>
    Sub DhcpDisablesAndStaticEnablesTheAddressBoxes()
        UI.Run(Sub(f)
                   For Each g In {({f.DHCPButtonW, f.StaticButtonW}, {f.VCWI, f.VCWM, f.VCWG}), ({f.DHCPButtonE, f.StaticButtonE}, {f.VCEI, f.VCEM, f.VCEG})}
                       ' DHCP turns off the three address boxes on its page.
                       g.Item1(0).PerformClick()
                       Assert.All(g.Item2, Sub(b) Assert.False(b.Enabled))
                       g.Item1(1).PerformClick()
                       Assert.All(g.Item2, Sub(b) Assert.True(b.Enabled))
                       ' The two buttons exclude each other, so Static unchecks DHCP.
                       Assert.False(g.Item1(0).Checked)
                   Next
               End Sub)
    End Sub

    <Fact>
    Sub PortBoxesAreClampedTo65535AndTheUnitIdTo1To255()
        UI.Run(Sub(f)
                   ' The port boxes clamp as the text is set, with no focus event: 99999 and 70000
                   ' both become 65535.
                   f.VCWL.Text = "99999"
                   f.VCEL.Text = "70000"
                   Assert.Equal({"65535", "65535"}, {f.VCWL.Text, f.VCEL.Text})
                   f.VCWL.Text = "65535"
                   ' 65535 itself is kept.
                   Assert.Equal("65535", f.VCWL.Text)
                   For Each entry In {("abc", "1"), ("0", "1"), ("300", "255")}
                       f.VCOI.Text = entry.Item1
                       ' The Unit ID is corrected on losing focus: text that is not a number and 0
                       ' become 1, and 300 becomes 255.
                       Raise(f.VCOI, "OnLostFocus", EventArgs.Empty)
                       Assert.Equal(entry.Item2, f.VCOI.Text)
                   Next
               End Sub)
    End Sub

    <Fact>
    Sub ShowCalibrationTogglesThePanelAndItsSaveButton()
        UI.Run(Sub(f)
                   ' The dashboard page is not among the starting pages, so it is added before
                   ' being selected.
                   f.TabControl1.TabPages.Add(f.GenpulseDashTab)
                   f.TabControl1.SelectTab(f.GenpulseDashTab)
                   f.Calib.PerformClick()
                   Assert.True(f.CalibPanel.Visible AndAlso f.CalibSave.Visible)
                   Assert.Equal("Hide Calibration", f.Calib.Text)
                   f.Calib.PerformClick()
                   Assert.False(f.CalibPanel.Visible OrElse f.CalibSave.Visible)
                   Assert.Equal("Show Calibration", f.Calib.Text)
               End Sub)
    End Sub

    <Fact>
    Sub ToDecReadsOneHexByte()
        UI.Run(Sub(f)
                   ' ToDec reads two hex digits into a byte, so FF gives 255.
                   Assert.Equal(CByte(255), f.ToDec("FF"))
                   ' Three digits are refused with an ArgumentException.
                   Assert.Throws(Of ArgumentException)(Function() f.ToDec("100"))
               End Sub)
    End Sub

    <Fact>
    Sub ResolverReturnsLoadedAssembliesAndNothingForUnknownNames()
        Dim loaded = GetType(Form1).Assembly
        ' A second copy loaded from bytes shares the full name of the first.
        Reflection.Assembly.Load(IO.File.ReadAllBytes(loaded.Location))
        ' Of the two copies with this name, the resolver returns the one Form1 comes from.
        Assert.Same(loaded, ResolveAppDomainAssemblies(Nothing, New ResolveEventArgs(loaded.FullName)))
        ' An unknown name gives Nothing rather than an exception.
        Assert.Null(ResolveAppDomainAssemblies(Nothing, New ResolveEventArgs("Nowhere, Version=1.0.0.0")))
    End Sub
End Class
