Imports LBSoft.IndustrialCtrls.Meters

''' <summary>The ASCO 300 page against the stand-in controller on /dev/ttyUSB1.</summary>
Public Class AscoTests
    ''' <summary>
    ''' The ASCO tests talk to the controller answering on this port, while the version-zero test
    ''' also uses /dev/ttyUSB0 for the GenPulse page.
    ''' </summary>
    Const Port As String = "/dev/ttyUSB1"

    ''' <summary>
    ''' Loads the controller's registers: from register 1 the fault word, status word, three
    ''' generator and three utility voltages in tenths, the two frequencies and the timer; from 18
    ''' the values 3 and mode; from 32 the settings, raw readings and, at register 52, the version
    ''' 520.
    ''' </summary>
    Private Shared Sub Seed(fault As Integer, status As Integer, timer As Integer, mode As Integer, volts As Integer)
        ' With volts at 2080 the generator lines hold 2080, 2090 and 2070, shown below as 208, 209
        ' and 207, and the frequency 600 is shown as 60.
        SetRegisters(1, fault, status, volts, volts + 10, volts - 10, 600, volts, volts, volts, 601, timer, 132, 125, 300, 61)
        SetRegisters(18, 3, mode)
        SetRegisters(32, 1870, 1560, 1870, 1460, 450, 480, 100, 101, 0, 0, 1, 7, 2079, 2081, 2080, 2078, 2082, 2080, 512, 511, 520)
    End Sub

    <Fact>
    Sub AscoOnlyOpensTheAscoPageAt9600AndPolls()
        UI.Run(Sub(f)
                   Connect(f, Port, f.ASCOOnlyMenuItem1)
                   Assert.Equal(9600, f.SP1.BaudRate)
                   Assert.False(f.ComMenu.Enabled OrElse f.BaudMenu.Enabled)
                   Assert.Equal({"ASCO 300"}, Pages(f))
                   Assert.True(f.DataUpdate.Enabled)
                   ' Once connected, the poll timer runs every 300 ms, so each one-second pump
                   ' below spans several polls.
                   Assert.Equal(300, f.DataUpdate.Interval)
               End Sub)
    End Sub

    <Fact>
    Sub ThePollShowsTheControllersValues()
        UI.Run(Sub(f)
                   Connect(f, Port, f.ASCOOnlyMenuItem1)
                   ' Status &H1 lights the normal-status button green, mode 99 has no name and is
                   ' shown as the number, and timer 18 shows Transfer Test.
                   Seed(0, &H1, 18, 99, 2080)
                   Pump(1000)
                   Assert.Equal({208, 209, 207, 60, 208, 208, 208, 60}, {f.ASGENAB, f.ASGENBC, f.ASGENCA, f.ASGENHZ, f.ASUTILAB, f.ASUTILBC, f.ASUTILCA, f.ASUTILHZ}.Select(Function(m) CInt(m.Value)))
                   Assert.Equal({205, 500, 101}, {f.ASRTDELAY, f.ASTRDELAY, f.ASTIMER}.Select(Function(m) CInt(m.Value)))
                   ' Register 52 holds 520: ASSOFT shows it as is and VCCY divides it by 100 as
                   ' 5.2, while the pickup and dropout settings are shown in tenths with one
                   ' decimal, so 1870 becomes 187.0.
                   Assert.Equal({"Transfer Test", "99", "13.2", "3", "187.0", "156.0", "187.0", "146.0", "45.0", "48.0", "100", "101", "0", "0", "1", "7",
                                 "2079", "2081", "2080", "2078", "2082", "2080", "512", "511", "520", "5.2"},
                                {f.ASACTIVETD, f.ASMODE, f.ASBATT, f.ASEXERCISE, f.ASGENPICK, f.ASGENDROP, f.ASUTILPICK, f.ASUTILDROP, f.ASFREQDROP, f.ASFREQPICK,
                                 f.ASGENSCALE, f.ASUTILSCALE, f.ASMCPORT1, f.ASMCPORT2, f.ASMCPORT3, f.ASID, f.ASGENABRAW, f.ASGENBCRAW, f.ASGENCARAW,
                                 f.ASUTILABRAW, f.ASUTILBCRAW, f.ASUTILCARAW, f.ASAN1RAW, f.ASAN2RAW, f.ASSOFT, f.VCCY}.Select(Function(c) c.Text))
                   Assert.Equal({Color.Gray, Color.Green, Color.Gray}, {f.ASFAULTIND, f.ASNSTATUS, f.ASESTATUS}.Select(Function(b) b.ButtonColor))
                   ' Fault 4 turns the fault button red, status &H100 moves the lit status from
                   ' the normal button to the orange one, and timer 34 with mode 7 both read
                   ' Cooldown.
                   Seed(4, &H100, 34, 7, 4800)
                   Pump(1000)
                   Assert.Equal({"Cooldown", "Cooldown"}, {f.ASACTIVETD.Text, f.ASMODE.Text})
                   ' Utility volts of 4800 show as 480, and generator BC at 4810 shows as 481.
                   Assert.Equal({480, 481}, {CInt(f.ASUTILAB.Value), CInt(f.ASGENBC.Value)})
                   Assert.Equal({Color.Red, Color.Gray, Color.Orange}, {f.ASFAULTIND, f.ASNSTATUS, f.ASESTATUS}.Select(Function(b) b.ButtonColor))
               End Sub)
    End Sub

    <Fact>
    Sub SettingsInsideTheirWindowAreHighlighted()
        UI.Run(Sub(f)
                   Dim six = {f.ASGENPICK, f.ASUTILPICK, f.ASFREQPICK, f.ASGENDROP, f.ASUTILDROP, f.ASFREQDROP}
                   Dim paint = Function(utility As Integer, ports As String(), values As String()) As Color()
                                   f.ASUTILAB.Value = utility
                                   f.ASMCPORT1.Text = ports(0)
                                   f.ASMCPORT2.Text = ports(1)
                                   f.ASMCPORT3.Text = ports(2)
                                   For i = 0 To 5
                                       six(i).Text = values(i)
                                       ' Each label goes back to black first, so white or green
                                       ' afterwards can only come from TestValues.
                                       six(i).ForeColor = Color.Black
                                   Next
                                   ASCO300.TestValues()
                                   Return six.Select(Function(l) l.ForeColor).ToArray()
                               End Function
                   Dim g = Color.PaleGreen, w = Color.White
                   ' At 240 V with ports 0, 0, 1, the generator pickup 216.0, frequency pickup
                   ' 48.0 and utility dropout 168.0 are highlighted, while 218.0, 178.0 and 47.0
                   ' are not.
                   Assert.Equal({g, w, g, w, g, w}, paint(240, {"0", "0", "1"}, {"216.0", "218.0", "48.0", "178.0", "168.0", "47.0"}))
                   ' Ports 255, 255, 254 at 208 V give the opposite pattern.
                   Assert.Equal({w, g, w, g, w, g}, paint(208, {"255", "255", "254"}, {"181.0", "189.0", "60.0", "150.0", "181.0", "55.0"}))
                   Assert.Equal({g, g, g, g, g, g}, paint(480, {"5", "154", "161"}, {"432.0", "432.0", "58.0", "360.0", "408.0", "55.0"}))
                   ' Other port values, or a 300 V utility, highlight none of the six, even with
                   ' values that are highlighted at 240 V with ports 0, 0, 1.
                   Assert.Equal({w, w, w, w, w, w}, paint(240, {"1", "2", "3"}, {"216.0", "216.0", "48.0", "180.0", "168.0", "45.0"}))
                   Assert.Equal({w, w, w, w, w, w}, paint(300, {"0", "0", "1"}, {"216.0", "216.0", "48.0", "180.0", "168.0", "45.0"}))
               End Sub)
    End Sub

    <Fact>
    Sub AVersionOfZeroIsAModbusError()
        UI.Run(Sub(f)
                   ' Also after the GenPulse page, whose Dashboard button the error path presses, was shown.
                   Connect(f, "/dev/ttyUSB0", f.GenpulseOnlyMenuItem1)
                   f.ConnectMenu.PerformClick()
                   Connect(f, Port, f.ASCOOnlyMenuItem1)
                   Seed(0, 1, 0, 1, 2080)
                   ' A version of zero in register 52 is what the poll must turn into the Modbus
                   ' error.
                   SetRegisters(52, 0)
                   Pump(1000)
                   ' Puts back the 520 that Seed writes there, so the zero version does not stay
                   ' in the controller's registers after this test.
                   SetRegisters(52, 520)
                   Assert.Equal("MODBUS ERROR", f.statusbx.Text)
                   Assert.Equal(Color.Red, f.statusbx.ForeColor)
               End Sub)
    End Sub

    <Fact>
    Sub WithModemTheDeviceListShowsTheAscoPageAndItPolls()
        UI.Run(Sub(f)
                   ' With Modem on this port reads the device type from the modem as ASCO 300,
                   ' which adds the ASCO page beside the config pages.
                   Connect(f, Port, f.WithModemToolStripMenuItem)
                   Assert.Equal("ASCO 300", f.VCOD.Text)
                   Assert.Contains("ASCO 300", Pages(f))
                   Seed(0, 1, 2, 4, 2400)
                   f.TabControl1.SelectTab(f.ASCODashTab)
                   Pump(1000)
                   ' Timer 2 reads Engine Starting and mode 4 Self Exercise, and 2400 shows as
                   ' 240.
                   Assert.Equal({"Engine Starting", "Self Exercise"}, {f.ASACTIVETD.Text, f.ASMODE.Text})
                   Assert.Equal(240, CInt(f.ASGENAB.Value))
               End Sub)
    End Sub
End Class
