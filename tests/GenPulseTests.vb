Imports LBSoft.IndustrialCtrls.Leds

''' <summary>Connect ▸ No Modem ▸ Genpulse Only against the stand-in controller on /dev/ttyUSB0.</summary>
Public Class GenPulseTests
    ''' <summary>
    ''' The GenPulse controller and the modem both answer on this port, while the ASCO tests use
    ''' /dev/ttyUSB1.
    ''' </summary>
    Const Port As String = "/dev/ttyUSB0"

    <Fact>
    Sub GenpulseOnlyOpensTheControllerPagesAt19200()
        UI.Run(Sub(f)
                   Connect(f, Port, f.GenpulseOnlyMenuItem1)
                   Assert.True(f.SP1.IsOpen)
                   ' Genpulse Only opens at 19200 baud, where ASCO Only opens at 9600.
                   Assert.Equal(19200, f.SP1.BaudRate)
                   Assert.Equal({"GenPulse", "Genpulse Dashboard"}, Pages(f))
                   Assert.Same(f.GenpulseTab, f.TabControl1.SelectedTab)
               End Sub)
    End Sub

    <Fact>
    Sub ReadShowsTheControllerSettings()
        UI.Run(Sub(f)
                   Connect(f, Port, f.GenpulseOnlyMenuItem1)
                   ' Registers 21 and 22 hold the two packed words, 23 to 27 the five plain
                   ' settings, then the analog limits, the voltage and frequency limits in tenths,
                   ' and the six calibration values up to register 42.
                   SetRegisters(21, &H8061, &HA000 + 2048 + 128 + 4, 11, 12, 13, 14, 15, 125, 5, 250, 30,
                                2500, 2000, 2450, 2050, 575, 625, 101, 102, 3, 104, 5, 106)
                   ' Version 1230 in register 52 shows as 1.23.
                   SetRegisters(52, 1230)
                   f.ReadModSettings.PerformClick()
                   ' Compared with SelectionsPackIntoTheirBits, the extra &H60 in the first word
                   ' shows up as An1EN at index 2, and the extra 4 in the second word as GStartEN
                   ' checked.
                   Assert.Equal({2, 0, 0, 0, 2, 1}, {f.Dg1EN, f.Dg2EN, f.Dg3EN, f.Dg4EN, f.An1EN, f.An2EN}.Select(Function(c) c.SelectedIndex))
                   Assert.Equal({1, 0, 1, 0}, {f.Dg1P, f.Dg2P, f.Dg3P, f.Dg4P}.Select(Function(c) c.SelectedIndex))
                   Assert.Equal({True, False, False, True, False, False, False, False, True, False},
                                {f.GenFreq, f.GenPhase, f.UtilPhase, f.PFEN, f.PREN, f.EFEN, f.EPEN, f.MREN, f.GStartEN, f.GStopEN}.Select(Function(c) c.Checked))
                   ' Limits come back divided by ten: 125 gives 12.5 and 2500 gives 250, and the
                   ' frequency limits 575 and 625 give 58 and 62, so each half is rounded to the
                   ' even neighbour.
                   Assert.Equal({"11", "12", "13", "14", "15", "12.5", "0.5", "25", "3", "250", "200", "245", "205", "58", "62",
                                 "101", "102", "3", "104", "5", "106", "1.23"},
                                {f.PF, f.EF, f.ET, f.MH, f.AB, f.An1H, f.An1L, f.An2H, f.An2L, f.GVOver, f.GVUnder, f.UVOver, f.UVUnder, f.FUnder, f.FOver,
                                 f.genscale, f.utilscale, f.an1off, f.an1scale, f.an2off, f.an2scale, f.VCCY}.Select(Function(c) c.Text))
                   ' The six input names match the first six held in inputlabels, in the order
                   ' An1, An2, then Dg1 to Dg4.
                   Assert.Equal(f.inputlabels.Take(6), {f.An1Name, f.An2Name, f.Dg1Name, f.Dg2Name, f.Dg3Name, f.Dg4Name}.Select(Function(c) c.Text))
                   Assert.True(f.SaveModSettings.Enabled AndAlso f.Upgrade.Enabled)
                   ' A good read leaves 24 registers in Modbus.modread and enables both Save and
                   ' Upgrade.
                   Assert.Equal(24, Modbus.modread.Length)
               End Sub)
    End Sub

    <Fact>
    Sub ReadWithNoControllerAnsweringOrThePortGoneSaysSoAndDisablesSave()
        WithSilentPort(Sub(link) UI.Run(Sub(f)
                                            Connect(f, link, f.GenpulseOnlyMenuItem1)
                                            Dim read = Sub()
                                                           ' Save is switched on first, so finding it off
                                                           ' afterwards shows that the failed read turned it
                                                           ' off.
                                                           f.SaveModSettings.Enabled = True
                                                           Using answer = AnswerDialogs()
                                                               f.ReadModSettings.PerformClick()
                                                           End Using
                                                           Assert.Equal(1, Answered)
                                                           ' The dashboard button goes off together with Save.
                                                           Assert.False(f.SaveModSettings.Enabled OrElse f.dash.Enabled)
                                                       End Sub
                                            read()
                                            ' Disconnected, with the port unplugged, the GenPulse page of the device list reads and says so.
                                            f.ConnectMenu.PerformClick()
                                            ' Deleting the link removes the port, so the second
                                            ' read meets a port that no longer exists rather than
                                            ' a silent one.
                                            IO.File.Delete(link)
                                            ' Index 1 of the device list adds the GenPulse page
                                            ' while disconnected.
                                            f.VCOD.SelectedIndex = 1
                                            f.TabControl1.SelectTab(f.GenpulseTab)
                                            read()
                                            ' So does a firmware update.
                                            Dim file = IO.Path.GetTempFileName()
                                            Using answer = AnswerDialogs(file)
                                                f.UpdateToolStripMenuItem.PerformClick()
                                            End Using
                                            IO.File.Delete(file)
                                            Assert.Equal(2, Answered)
                                            Assert.Equal("Firmware Update Failed", f.statusbx.Text)
                                        End Sub))
    End Sub

    <Fact>
    Sub SavedSettingsComeBackOnTheNextRead()
        UI.Run(Sub(f)
                   Connect(f, Port, f.GenpulseOnlyMenuItem1)
                   ' Reading first fills the settings that are not changed here, before they are
                   ' saved.
                   f.ReadModSettings.PerformClick()
                   f.Dg2EN.SelectedIndex = 1
                   f.Dg4P.SelectedIndex = 1
                   f.EPEN.Checked = True
                   f.PF.Text = "21"
                   f.An2H.Text = "7.5"
                   f.GVOver.Text = "255"
                   f.FOver.Text = "61"
                   f.Dg3Name.Text = "Door"
                   f.SaveModSettings.PerformClick()
                   Assert.Equal("Save Complete", f.statusbx.Text)
                   ' The boxes are changed or emptied after the save, so only the read below can
                   ' restore them.
                   f.Dg2EN.SelectedIndex = 0
                   f.Dg4P.SelectedIndex = 0
                   f.EPEN.Checked = False
                   f.PF.Text = ""
                   f.An2H.Text = ""
                   f.ReadModSettings.PerformClick()
                   Assert.Equal({1, 1}, {f.Dg2EN.SelectedIndex, f.Dg4P.SelectedIndex})
                   Assert.True(f.EPEN.Checked)
                   Assert.Equal({"21", "7.5", "255", "61", "Door"}, {f.PF.Text, f.An2H.Text, f.GVOver.Text, f.FOver.Text, f.Dg3Name.Text})
                   ' The name typed into Dg3Name is asked back over the port with VCA5? and comes
                   ' back as Door.
                   f.SP1.WriteLine("VCA5?")
                   Assert.Equal("Door", f.SP1.ReadLine())
                   ' An empty box stops the save, and nothing is written.
                   Dim ef = f.EF.Text
                   f.PF.Text = ""
                   ' EF gets a valid new value, so the read below can tell whether any part of the
                   ' save went through.
                   f.EF.Text = ef & "1"
                   f.SaveModSettings.PerformClick()
                   Assert.Equal("Write Failed", f.statusbx.Text)
                   f.ReadModSettings.PerformClick()
                   Assert.Equal({"21", ef}, {f.PF.Text, f.EF.Text})
               End Sub)
    End Sub

    <Fact>
    Sub DashboardShowsFaultsStatusRelaysAndReadings()
        UI.Run(Sub(f)
                   ' With the modem, the dashboard page comes with a good Read; Dashboard before it leaves the pages as they are.
                   Connect(f, Port, f.WithModemToolStripMenuItem)
                   ' Dashboard is pressed while the GenPulse page is shown and before any Read has
                   ' been done.
                   f.TabControl1.SelectTab(f.GenpulseTab)
                   Dim before = Pages(f)
                   f.dash.PerformClick()
                   Assert.Equal(before, Pages(f))
                   SetRegisters(22, &H300)
                   f.ReadModSettings.PerformClick()
                   SetRegisters(1, &HC000, &HA000 + 128, 2400, 2390, 2410, 600, 2380, 2370, 2360, 590, 125, 48, 132, 120, 12)
                   ' Register 20 holds total hours in tenths, so 12345 shows as 1234.5.
                   SetRegisters(20, 12345)
                   f.dash.PerformClick()
                   Assert.Same(f.GenpulseDashTab, f.TabControl1.SelectedTab)
                   Pump(4000)
                   ' Each fault shown is its name followed by three spaces, and &HC000 gives two
                   ' names.
                   Assert.Equal("Generator Volts AC   Generator Frequency   ", f.Faultbx.Text)
                   Assert.Equal(Color.Red, f.Fault.LedColor)
                   Assert.Equal("Gen OK   Utility OK   ", f.statuslb.Text)
                   Assert.Equal({"Relay 1 Closed", "Relay 2 Open"}, {f.rly1.Text, f.rly2.Text})
                   Assert.Equal({LBLed.LedState.On, LBLed.LedState.Off}, {f.RL1State.State, f.RL2State.State})
                   Assert.Equal({240, 239, 241, 60, 238, 237, 236, 59}, {f.GENAB, f.GENBC, f.GENCA, f.GENHZ, f.UTILAB, f.UTILBC, f.UTILCA, f.UTILHZ}.Select(Function(g) CInt(g.Value)))
                   Assert.Equal({12.5, 4.8, 13.2, 12, 12, 1234.5}, {f.AN1Volts, f.AN2volts, f.BattVolts, f.LoadVolts, f.EXHours, f.Hours}.Select(Function(m) Math.Round(m.Value, 1)))
                   ' Only registers 1 to 11 are rewritten, so readings from register 12 on keep
                   ' their earlier values, and 135 in register 11 shows as 13.5.
                   SetRegisters(1, &HC00, 0, 2080, 2080, 2080, 500, 0, 0, 0, 550, 135)
                   Pump(4000)
                   Assert.Equal("Power Failure   Failure to Transfer   ", f.Faultbx.Text)
                   ' A status word of 0 shows Status Clear instead of a list of names.
                   Assert.Equal("Status Clear", f.statuslb.Text)
                   Assert.Equal({208, 208, 208, 50, 0, 0, 0, 55}, {f.GENAB, f.GENBC, f.GENCA, f.GENHZ, f.UTILAB, f.UTILBC, f.UTILCA, f.UTILHZ}.Select(Function(g) CInt(g.Value)))
                   Assert.Equal(13.5, Math.Round(f.AN1Volts.Value, 1))
               End Sub)
    End Sub

    <Fact>
    Sub RelayLedsSwitchTheRelays()
        UI.Run(Sub(f)
                   Connect(f, Port, f.GenpulseOnlyMenuItem1)
                   SetRegisters(2, 0)
                   ' The relay states are shared fields, so they are reset here to make the first
                   ' click on each LED start from open.
                   GenPulse.relay1 = 0
                   GenPulse.relay2 = 0
                   f.TabControl1.SelectTab(f.GenpulseDashTab)
                   ' OnClick is raised directly on the LED, and each raise toggles that relay.
                   Raise(f.RL1State, "OnClick", EventArgs.Empty)
                   Pump(1500)
                   Assert.Equal({"Relay 1 Closed", "Relay 2 Open"}, {f.rly1.Text, f.rly2.Text})
                   ' Relay 2 closes, and relay 1 opens again from its closed state.
                   Raise(f.RL2State, "OnClick", EventArgs.Empty)
                   Raise(f.RL1State, "OnClick", EventArgs.Empty)
                   Pump(1500)
                   Assert.Equal({"Relay 1 Open", "Relay 2 Closed"}, {f.rly1.Text, f.rly2.Text})
               End Sub)
    End Sub

    <Fact>
    Sub FaultLedResetsTheFaults()
        UI.Run(Sub(f)
                   Connect(f, Port, f.GenpulseOnlyMenuItem1)
                   ' A fault word of 1 and a status word of 1 both read Digital 4.
                   SetRegisters(1, 1, 1)
                   f.TabControl1.SelectTab(f.GenpulseDashTab)
                   Pump(1500)
                   Assert.Equal({"Digital 4   ", "Digital 4   "}, {f.Faultbx.Text, f.statuslb.Text})
                   Assert.Equal(Color.Red, f.Fault.LedColor)
                   ' Clicking the fault LED resets the faults, and the next polls show No Faults
                   ' with a green LED.
                   Raise(f.Fault, "OnClick", EventArgs.Empty)
                   Pump(1500)
                   Assert.Equal("No Faults", f.Faultbx.Text)
                   Assert.Equal(Color.Green, f.Fault.LedColor)
               End Sub)
    End Sub

    <Fact>
    Sub SavedCalibrationComesBackOnRead()
        UI.Run(Sub(f)
                   Connect(f, Port, f.GenpulseOnlyMenuItem1)
                   f.TabControl1.SelectTab(f.GenpulseDashTab)
                   ' Calib shows the calibration boxes and CalibSave, which is pressed below.
                   f.Calib.PerformClick()
                   Dim boxes = {f.genscale, f.utilscale, f.an1off, f.an1scale, f.an2off, f.an2scale}
                   For i = 0 To 5
                       ' Each box gets a distinct value from 110 to 115, so a swapped pair would
                       ' show on the read.
                       boxes(i).Text = (110 + i).ToString()
                   Next
                   f.CalibSave.PerformClick()
                   For Each b In boxes
                       b.Text = ""
                   Next
                   ' The read is done from the GenPulse page, after the boxes were emptied.
                   f.TabControl1.SelectTab(f.GenpulseTab)
                   f.ReadModSettings.PerformClick()
                   Assert.Equal({"110", "111", "112", "113", "114", "115"}, boxes.Select(Function(b) b.Text))
               End Sub)
    End Sub

    <Fact>
    Sub FirmwareGoesToTheBootloaderFromTheButtonAndTheMenuAlsoOnTheDashboardAndDisconnected()
        Dim file = IO.Path.GetTempFileName()
        ' A hex file ends in its end-of-file record and a line end.
        IO.File.WriteAllText(file, Record(0) & Record(63) & ":00000001FF" & vbCrLf)
        UI.Run(Sub(f)
                   Connect(f, Port, f.GenpulseOnlyMenuItem1)
                   f.ReadModSettings.PerformClick()
                   ' fromDashboard runs the update while the dashboard polls, then checks that
                   ' both timers are running after it.
                   Dim fromDashboard = Sub()
                                           f.TabControl1.SelectTab(f.GenpulseDashTab)
                                           Pump(1500)
                                           f.UpdateToolStripMenuItem.PerformClick()
                                           Assert.True(f.DataUpdate.Enabled AndAlso f.ScreenUpdate.Enabled)
                                       End Sub
                   Dim disconnected = Sub()
                                          ' disconnected starts the update from the menu with the
                                          ' port closed.
                                          f.ConnectMenu.PerformClick()
                                          f.UpdateToolStripMenuItem.PerformClick()
                                      End Sub
                   For Each click In {Sub() f.Upgrade.PerformClick(), Sub() f.UpdateToolStripMenuItem.PerformClick(), fromDashboard, disconnected}
                       ' The status is cleared before each path, so the Complete message must come
                       ' from that run.
                       f.statusbx.Text = ""
                       Using answer = AnswerDialogs(file)
                           click()
                       End Using
                       ' Each of the four paths must leave Answered at three.
                       Assert.Equal(3, Answered)
                       Assert.Equal("Firmware Update Complete", f.statusbx.Text)
                   Next
                   ' The update opened the port; connecting again takes it over.
                   f.GenpulseOnlyMenuItem1.PerformClick()
                   Assert.Equal({"Connected", "Disconnect"}, {f.statusbx.Text, f.ConnectMenu.Text})
               End Sub)
        IO.File.Delete(file)
    End Sub

    ''' <summary>One Intel HEX record of 63 data bytes: 68 bytes once parsed, one bootloader block.</summary>
    Private Shared Function Record(address As Integer) As String
        ' The record opens with its count, the address high byte, the address low byte and record
        ' type 0.
        Dim bytes As New List(Of Integer) From {63, address >> 8, address And &HFF, 0}
        ' Data bytes run upward from the address, kept to one byte each, so the record at 63 holds
        ' 63 to 125.
        bytes.AddRange(Enumerable.Range(address, 63).Select(Function(b) b And &HFF))
        ' The checksum makes all bytes sum to a multiple of 256; Mod binds tighter than the minus,
        ' and And &HFF turns 256 into 0 when the sum already is a multiple. For address 0 the sum
        ' is 63 + 1953 = 2016, and 2016 Mod 256 = 224, so the checksum is 32, hex 20.
        bytes.Add((256 - bytes.Sum() Mod 256) And &HFF)
        Return ":" & String.Concat(bytes.Select(Function(b) b.ToString("X2")))
    End Function

    <Fact>
    Sub FramesCarryTheCrcLowByteFirstAndValuesHighByteFirst()
        ' The CRC of the six-byte frame comes back low byte first, &HA4 then &HF5.
        Assert.Equal(New Byte() {&HA4, &HF5}, Modbus.CRC(New Byte() {100, 66, 39, 12, 0, 0}))
        ' Each value becomes two bytes, high byte first: 300 is &H012C, giving 1 and &H2C, and 5
        ' gives 0 and 5.
        Assert.Equal(New Byte() {1, &H2C, 0, 5}, Modbus.IntByte({300, 5}))
    End Sub

    <Fact>
    Sub SelectionsPackIntoTheirBits()
        UI.Run(Sub(f)
                   ' Every selection not chosen below is set to index 0 explicitly, so no leftover
                   ' choice adds bits.
                   For Each c In {f.Dg2EN, f.Dg3EN, f.Dg4EN, f.An1EN, f.Dg2P, f.Dg4P}
                       c.SelectedIndex = 0
                   Next
                   f.Dg1EN.SelectedIndex = 2
                   f.An2EN.SelectedIndex = 1
                   f.Dg1P.SelectedIndex = 1
                   f.Dg3P.SelectedIndex = 1
                   f.GenFreq.Checked = True
                   f.PFEN.Checked = True
                   f.packbits1()
                   f.packbits2()
                   Assert.Equal({&H8001, &HA000 + 2048 + 128}, {CInt(f.packedbits1), CInt(f.packedbits2)})
                   ' EnableMode turns two flags into an index: neither flag gives 0, the second
                   ' alone gives 1 and the first alone gives 2.
                   Assert.Equal({0, 1, 2}, {f.EnableMode(0, 0), f.EnableMode(0, 1), f.EnableMode(1, 0)})
               End Sub)
    End Sub
End Class
