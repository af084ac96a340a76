' Drives one device over a serial port. It reads and saves the device's settings registers through
' Modbus, polls its live registers into fault, status, relay and hour readouts, eases dashboard
' gauges toward the polled values, and sends a firmware file to its bootloader. The routines work
' through the default Form1 instance, its SP1 port and the shared Modbus.modread, modwrite and
' meterval arrays, so what a modread index means depends on which read ran last.
' GenpulseDataUpdate fills modread before determinefaults and determinestatus decode it, and
' before GenpulseScreenUpdate moves the gauges. FirmwareUpdate calls ParseFile to turn the file
' into bytes, then sends them in 68-byte blocks with a handshake after each block.
Imports System.Threading
Imports System.Math
Imports System.IO.Ports
Imports System.IO
Imports LBSoft.IndustrialCtrls.Leds
Imports LBSoft.IndustrialCtrls.Meters
Imports AGauge

Public Module GenPulse
    ''' <summary>
    ''' Points at Form1's default instance, so every routine here reads and writes the same window's
    ''' controls and the same SP1 port.
    ''' </summary>
    Public f1 As Form1 = Form1
    ''' <summary>
    ''' Holds one 68-byte block for the bootloader at indices 0 to 67; the block is written to the
    ''' port in two 34-byte halves.
    ''' </summary>
    Private writebuffer(68) As Byte
    Public relay1 As Integer
    Public relay2 As Integer
    Private faults As String
    Private status As String
    Private updatefile As String
    ''' <summary>
    ''' File bytes as read from disk; ParseFile strips them into removalbytes and decodes them into
    ''' datacompress, which FirmwareUpdate sends.
    ''' </summary>
    Private updatebytes As Byte()
    Private datacompress As Byte()
    Private removalbytes As Byte()
    ''' <summary>
    ''' Counts the abort messages sent after a failed update; it is module-level, so both exit paths
    ''' of FirmwareUpdate reset it to 0.
    ''' </summary>
    Private counter As Integer
    ''' <summary>
    ''' Set to 1 after a timed-out update so the next attempt skips the bootloader prompt, the file
    ''' parse and the start handshake, and resends the datacompress left from the last parse.
    ''' </summary>
    Private failattempt As Integer

    ''' <summary>
    ''' Reads the settings block into modread and copies each word into its form control; any
    ''' exception, including a port that will not open, lands in the single handler below.
    ''' </summary>
    Sub ReadGenPulseSet()
        f1.statusbx.Text = "Reading MODBUS"
        f1.statusbx.ForeColor = Color.Blue
        f1.LabelTimer.Start()
        Try
            ' A port that fails to open is reported by the message below as well.
            If f1.SP1.IsOpen = False Then
                f1.SP1.Open()
            End If
            ' Stale bytes are cleared and a short pause follows, so leftover traffic is not taken
            ' as the reply to the read.
            f1.SP1.DiscardInBuffer()
            f1.SP1.DiscardOutBuffer()
            Thread.Sleep(50)
            Modbus.ReadHoldingRegisters(100, 20, 24)
            ' Each analog and digital input has a pair of enable bits in word 1, passed high bit
            ' first to EnableMode to pick the list entry; bits 7, 6, 3 and 2 of that word are not
            ' read here.
            f1.Dg1EN.SelectedIndex = f1.EnableMode((Modbus.modread(1) And (2 ^ 15)) >> 15, (Modbus.modread(1) And (2 ^ 14)) >> 14)
            f1.Dg2EN.SelectedIndex = f1.EnableMode((Modbus.modread(1) And (2 ^ 13)) >> 13, (Modbus.modread(1) And (2 ^ 12)) >> 12)
            f1.Dg3EN.SelectedIndex = f1.EnableMode((Modbus.modread(1) And (2 ^ 11)) >> 11, (Modbus.modread(1) And (2 ^ 10)) >> 10)
            f1.Dg4EN.SelectedIndex = f1.EnableMode((Modbus.modread(1) And (2 ^ 9)) >> 9, (Modbus.modread(1) And (2 ^ 8)) >> 8)
            f1.An1EN.SelectedIndex = f1.EnableMode((Modbus.modread(1) And (2 ^ 5)) >> 5, (Modbus.modread(1) And (2 ^ 4)) >> 4)
            f1.An2EN.SelectedIndex = f1.EnableMode((Modbus.modread(1) And (2 ^ 1)) >> 1, (Modbus.modread(1) And (2 ^ 0)))
            ' Each flag is masked out of word 2 and shifted down to 0 or 1, which sets a list
            ' index or converts to a checkbox state.
            f1.Dg1P.SelectedIndex = (Modbus.modread(2) And (2 ^ 15)) >> 15
            f1.Dg2P.SelectedIndex = (Modbus.modread(2) And (2 ^ 14)) >> 14
            f1.Dg3P.SelectedIndex = (Modbus.modread(2) And (2 ^ 13)) >> 13
            f1.Dg4P.SelectedIndex = (Modbus.modread(2) And (2 ^ 12)) >> 12
            f1.GenFreq.Checked = (Modbus.modread(2) And (2 ^ 11)) >> 11
            f1.GenPhase.Checked = (Modbus.modread(2) And (2 ^ 9)) >> 9
            f1.UtilPhase.Checked = (Modbus.modread(2) And (2 ^ 8)) >> 8
            f1.PFEN.Checked = (Modbus.modread(2) And (2 ^ 7)) >> 7
            f1.PREN.Checked = (Modbus.modread(2) And (2 ^ 6)) >> 6
            f1.EFEN.Checked = (Modbus.modread(2) And (2 ^ 5)) >> 5
            f1.EPEN.Checked = (Modbus.modread(2) And (2 ^ 4)) >> 4
            f1.MREN.Checked = (Modbus.modread(2) And (2 ^ 3)) >> 3
            f1.GStartEN.Checked = (Modbus.modread(2) And (2 ^ 2)) >> 2
            f1.GStopEN.Checked = (Modbus.modread(2) And (2 ^ 1)) >> 1
            f1.PF.Text = Modbus.modread(3)
            f1.EF.Text = Modbus.modread(4)
            f1.ET.Text = Modbus.modread(5)
            f1.MH.Text = Modbus.modread(6)
            f1.AB.Text = Modbus.modread(7)
            ' These registers hold tenths, so a raw 1234 is shown as 123.4; SaveGenPulseSet
            ' multiplies by 10 to write them back.
            f1.An1H.Text = Modbus.modread(8) / 10
            f1.An1L.Text = Modbus.modread(9) / 10
            f1.An2H.Text = Modbus.modread(10) / 10
            f1.An2L.Text = Modbus.modread(11) / 10
            f1.GVOver.Text = Modbus.modread(12) / 10
            f1.GVUnder.Text = Modbus.modread(13) / 10
            f1.UVOver.Text = Modbus.modread(14) / 10
            f1.UVUnder.Text = Modbus.modread(15) / 10
            f1.FUnder.Text = CInt(Modbus.modread(16) / 10)
            f1.FOver.Text = CInt(Modbus.modread(17) / 10)
            f1.genscale.Text = Modbus.modread(18)
            f1.utilscale.Text = Modbus.modread(19)
            f1.an1off.Text = Modbus.modread(20)
            f1.an1scale.Text = Modbus.modread(21)
            f1.an2off.Text = Modbus.modread(22)
            f1.an2scale.Text = Modbus.modread(23)
            f1.SaveModSettings.Enabled = True
            ' Removing the dashboard tab before adding it shows it once, at the end of the tab
            ' strip, however many times the settings are read.
            f1.TabControl1.TabPages.Remove(f1.GenpulseDashTab)
            f1.TabControl1.TabPages.Add(f1.GenpulseDashTab)
            ' The single register's text loses its trailing zeros and gains a point after the
            ' first character, so a value that prints as 120 is shown as 1.2.
            f1.VCCY.Text = Modbus.ReadHoldingRegisters(100, 52, 1).ToString.TrimEnd("0"c).Insert(1, ".")
        Catch e As Exception


            ' The wording depends on whether the modem menu item is ticked; in both cases the
            ' dashboard and save buttons are disabled until a read succeeds.
            If f1.WithModemToolStripMenuItem.Checked = True Then
                MsgBox("No response from MODBUS slave. Please allow 30 seconds for radio to boot, then try again.")
            Else
                MsgBox("No response from MODBUS slave.")
            End If
            f1.dash.Enabled = False
            f1.SaveModSettings.Enabled = False



            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Packs the form's settings into 17 words and writes them as one block, then, if the input
    ''' names changed, sends each name to the device as a text line.
    ''' </summary>
    Sub SaveGenPulseSet()
        f1.statusbx.Text = "Saving MODBUS"
        f1.statusbx.ForeColor = Color.Blue
        f1.LabelTimer.Start()


        ' Gives modwrite 17 entries, indices 0 to 16; modwrite(n) holds the value that
        ' ReadGenPulseSet shows from modread(n + 1).
        ReDim Preserve Modbus.modwrite(16)
        f1.packbits2()
        f1.packbits1()
        Modbus.modwrite(0) = f1.packedbits1
        Modbus.modwrite(1) = f1.packedbits2
        Try
            Modbus.modwrite(2) = f1.PF.Text
            Modbus.modwrite(3) = f1.EF.Text
            Modbus.modwrite(4) = f1.ET.Text
            Modbus.modwrite(5) = f1.MH.Text
            Modbus.modwrite(6) = f1.AB.Text
            ' The screen shows tenths, so 12.5 is written as 125.
            Modbus.modwrite(7) = f1.An1H.Text * 10
            Modbus.modwrite(8) = f1.An1L.Text * 10
            Modbus.modwrite(9) = f1.An2H.Text * 10
            Modbus.modwrite(10) = f1.An2L.Text * 10
            Modbus.modwrite(11) = CInt(f1.GVOver.Text) * 10
            Modbus.modwrite(12) = CInt(f1.GVUnder.Text) * 10
            Modbus.modwrite(13) = CInt(f1.UVOver.Text) * 10
            Modbus.modwrite(14) = CInt(f1.UVUnder.Text) * 10
            Modbus.modwrite(15) = f1.FUnder.Text * 10
            Modbus.modwrite(16) = f1.FOver.Text * 10
        Catch ex As InvalidCastException
            ' An empty or non-numeric box stops the save before anything is written.
            f1.statusbx.Text = "Write Failed"
            f1.statusbx.ForeColor = Color.Red
            Exit Sub
        End Try


        f1.SP1.DiscardInBuffer()
        f1.SP1.DiscardOutBuffer()
        ' The 17 words go out in one multiple-register write starting at register 21, and the
        ' reply is awaited before the single register write that follows.
        Modbus.WriteMultipleRegisters(100, 21, Modbus.modwrite.Count, Modbus.IntByte(Modbus.modwrite))
        Modbus.AwaitModbusResponse()
        Modbus.WriteSingleRegister(100, 0, 0)

        'assign labels here
        If f1.labelflag = True Then
            Try
                f1.SP1.DiscardInBuffer()
                f1.SP1.DiscardOutBuffer()
                f1.SP1.WriteLine("VCA1=" & f1.An1Name.Text)
                Modem.AwaitModemResponse()
                f1.SP1.DiscardInBuffer()
                f1.SP1.DiscardOutBuffer()
                f1.SP1.WriteLine("VCA2=" & f1.An2Name.Text)
                Modem.AwaitModemResponse()
                f1.SP1.DiscardInBuffer()
                f1.SP1.DiscardOutBuffer()
                f1.SP1.WriteLine("VCA3=" & f1.Dg1Name.Text)
                Modem.AwaitModemResponse()
                f1.SP1.DiscardInBuffer()
                f1.SP1.DiscardOutBuffer()
                f1.SP1.WriteLine("VCA4=" & f1.Dg2Name.Text)
                Modem.AwaitModemResponse()
                f1.SP1.DiscardInBuffer()
                f1.SP1.DiscardOutBuffer()
                f1.SP1.WriteLine("VCA5=" & f1.Dg3Name.Text)
                Modem.AwaitModemResponse()
                f1.SP1.DiscardInBuffer()
                f1.SP1.DiscardOutBuffer()
                f1.SP1.WriteLine("VCA6=" & f1.Dg4Name.Text)
                Modem.AwaitModemResponse()

                f1.SP1.DiscardInBuffer()
                f1.SP1.DiscardOutBuffer()
                ' The stored labels are updated and labelflag cleared only after all six replies
                ' arrive; a timeout exits first, so the flag stays set and the next save sends the
                ' names again.
                f1.writemem()
                f1.labelflag = False
                f1.inputlabels(0) = f1.An1Name.Text
                f1.inputlabels(1) = f1.An2Name.Text
                f1.inputlabels(2) = f1.Dg1Name.Text
                f1.inputlabels(3) = f1.Dg2Name.Text
                f1.inputlabels(4) = f1.Dg3Name.Text
                f1.inputlabels(5) = f1.Dg4Name.Text

            Catch ex As TimeoutException
                f1.statusbx.Text = "No Response"
                f1.statusbx.ForeColor = Color.Red
                Exit Sub
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Turns each set bit of word 1, from bit 15 down to bit 0, into a fault name joined by three
    ''' spaces; 0x8001, for example, gives "Generator Volts AC   Digital 4   ". Word 1 here is the
    ''' live register set read by GenpulseDataUpdate, not the settings word.
    ''' </summary>
    Sub determinefaults()
        faults = ""

        If (Modbus.modread(1) And (2 ^ 15)) >> 15 Then faults = faults & "Generator Volts AC   "
        If (Modbus.modread(1) And (2 ^ 14)) >> 14 Then faults = faults & "Generator Frequency   "
        If (Modbus.modread(1) And (2 ^ 13)) >> 13 Then faults = faults & "Utility Volts AC   "
        If (Modbus.modread(1) And (2 ^ 12)) >> 12 Then faults = faults & "Utility Frequency   "
        If (Modbus.modread(1) And (2 ^ 11)) >> 11 Then faults = faults & "Power Failure   "
        If (Modbus.modread(1) And (2 ^ 10)) >> 10 Then faults = faults & "Failure to Transfer   "
        If (Modbus.modread(1) And (2 ^ 9)) >> 9 Then faults = faults & "Exercise Failure   "
        If (Modbus.modread(1) And (2 ^ 8)) >> 8 Then faults = faults & "Battery Failure   "
        If (Modbus.modread(1) And (2 ^ 7)) >> 7 Then faults = faults & "Analog 1 High   "
        If (Modbus.modread(1) And (2 ^ 6)) >> 6 Then faults = faults & "Analog 1 Low   "
        If (Modbus.modread(1) And (2 ^ 5)) >> 5 Then faults = faults & "Analog 2 High   "
        If (Modbus.modread(1) And (2 ^ 4)) >> 4 Then faults = faults & "Analog 2 Low   "
        If (Modbus.modread(1) And (2 ^ 3)) >> 3 Then faults = faults & "Digital 1   "
        If (Modbus.modread(1) And (2 ^ 2)) >> 2 Then faults = faults & "Digital 2   "
        If (Modbus.modread(1) And (2 ^ 1)) >> 1 Then faults = faults & "Digital 3   "
        If (Modbus.modread(1) And (2 ^ 0)) Then faults = faults & "Digital 4   "
        ' A zero word gives no names at all, so the empty text is replaced by the clear message
        ' that the LED test below looks for.
        If Modbus.modread(1) = 0 Then
            faults = "No Faults"
        End If

        If faults = "No Faults" Then
            f1.Fault.LedColor = Color.Green
            f1.Fault.State = LBLed.LedState.On
        Else
            f1.Fault.LedColor = Color.Red
        End If
        f1.Faultbx.Text = faults

    End Sub
    ''' <summary>
    ''' Builds the status text from word 2 the same way; bits 7 and 6 of that word drive the relay
    ''' LEDs in GenpulseDataUpdate instead.
    ''' </summary>
    Sub determinestatus()
        status = ""

        If (Modbus.modread(2) And (2 ^ 15)) >> 15 Then status = status & "Gen OK   "
        If (Modbus.modread(2) And (2 ^ 13)) >> 13 Then status = status & "Utility OK   "
        If (Modbus.modread(2) And (2 ^ 11)) >> 11 Then status = status & "Load Side OK   "
        If (Modbus.modread(2) And (2 ^ 10)) >> 10 Then status = status & "Exercising   "
        If (Modbus.modread(2) And (2 ^ 9)) >> 9 Then status = status & "Battery OK   "
        If (Modbus.modread(2) And (2 ^ 3)) >> 3 Then status = status & "Digital 1   "
        If (Modbus.modread(2) And (2 ^ 2)) >> 2 Then status = status & "Digital 2   "
        If (Modbus.modread(2) And (2 ^ 1)) >> 1 Then status = status & "Digital 3   "
        If (Modbus.modread(2) And (2 ^ 0)) Then status = status & "Digital 4   "
        If Modbus.modread(2) = 0 Then
            status = "Status Clear"
        End If

        If status = "Status Clear" Then
            f1.stat.LedColor = Color.Green
            f1.stat.State = LBLed.LedState.On
        Else
            f1.stat.LedColor = Color.Green
        End If
        f1.statuslb.Text = status

    End Sub

    ''' <summary>
    ''' Sends the chosen file to the device's bootloader: confirm, open the port, optionally switch
    ''' the device into bootloader mode, parse the file, wait for the start bytes, then send the
    ''' blocks. A TimeoutException from any ReadChar leads to the abort handler.
    ''' </summary>
    Sub FirmwareUpdate()
        Dim x As Integer = 0
        Dim i As Integer
        Dim k As Integer
        Dim bootmode As Byte() = {100, &H42, 39, 12, &HA4, &HF5}
        f1.UpdateDialog.ShowDialog()
        updatefile = f1.UpdateDialog.FileName
        ' A cancelled dialog or a missing file leaves the routine at once without touching the
        ' port.
        If File.Exists(updatefile) Then
            Dim response As Integer
            Dim response2 As Integer
            response = MsgBox("Are you sure you want update the device?", vbYesNo)
            If response = vbNo Then
                Exit Sub
            End If

            Try
                ' The port opens before anything is sent to it; one that is gone ends the update.
                Try
                    If f1.SP1.IsOpen = False Then
                        f1.SP1.Open()
                    End If
                Catch ex As IOException
                    f1.statusbx.Text = "Firmware Update Failed"
                    f1.statusbx.ForeColor = Color.Red
                    Exit Sub
                End Try
                If failattempt <> 1 Then
                    response2 = MsgBox("Enter bootloader mode?" & vbCrLf & "Press NO if you have already entered bootloader mode manually.", vbYesNo)
                    If response2 = vbYes Then
                        Thread.Sleep(500)
                        ' The six-byte sequence is sent with half-second pauses on each side, and
                        ' the window's menus, tabs and close box are locked until the update ends
                        ' on either exit path.
                        f1.SP1.Write(bootmode, 0, 6)
                        Thread.Sleep(500)
                        f1.TabControl1.Enabled = False
                        f1.FileMenu.Enabled = False
                        f1.ConnectMenu.Enabled = False
                        f1.ComMenu.Enabled = False
                        f1.ControlBox = False
                    End If
                    updatebytes = File.ReadAllBytes(updatefile)
                    ParseFile()

                    f1.SP1.DiscardInBuffer()
                    f1.SP1.DiscardOutBuffer()
                    Thread.Sleep(500)
                    ' ReadChar blocks until a byte arrives; the loop drops every byte until the
                    ' value 67 turns up, and the port's read timeout, if set, ends the wait with a
                    ' TimeoutException.
                    While x <> 67
                        x = f1.SP1.ReadChar 'look for start comm signal from chip in bootloader mode
                    End While
                    f1.statusbx.ForeColor = Color.Blue
                    f1.statusbx.Text = "Sending Update Request"
                    Application.DoEvents()
                    Thread.Sleep(500)
                    ' After the request is written, the loop waits for the value 83 before any
                    ' data is sent.
                    f1.SP1.Write("K")
                    While x <> 83
                        x = f1.SP1.ReadChar 'look for confirmation
                    End While
                    f1.statusbx.ForeColor = Color.Blue
                    f1.statusbx.Text = "Clear To Send"
                    Application.DoEvents()
                    Thread.Sleep(500)
                End If
                Dim counter2 As Integer = 0
                ' The first 68 bytes of datacompress are held back and sent last; sending starts
                ' at index 68 and fills writebuffer from 0.
                For y = 68 To datacompress.Length - 1

                    writebuffer(i) = datacompress(y)

                    ' A full block goes out in two halves 20 ms apart, then the loop waits for the
                    ' value 75 before filling the next block.
                    If i = 67 Then 'expecting 68 bytes. C++ starts from 0.
                        f1.SP1.DiscardInBuffer()
                        f1.SP1.DiscardOutBuffer()
                        f1.SP1.Write(writebuffer, 0, 34)
                        Thread.Sleep(20)
                        f1.SP1.Write(writebuffer, 34, 34)
                        Application.DoEvents()

                        f1.statusbx.ForeColor = Color.Blue
                        ' Progress is the share of datacompress passed; at y = 500 of 1000 bytes
                        ' the text shows 50%.
                        f1.statusbx.Text = "Updating Firmware: " & CInt(y / datacompress.Length * 100) & "%"
                        Application.DoEvents()
                        While x <> 75
                            x = f1.SP1.ReadChar 'look for confirmation
                        End While
                        ' x is set to 1 so the next block's wait cannot be met by the reply just
                        ' read; counter2 = 1 skips the increment once so the next byte lands at
                        ' index 0.
                        x = 1
                        i = 0
                        counter2 = 1
                        Thread.Sleep(20)
                    End If
                    If counter2 <> 1 Then
                        i = i + 1
                    End If

                    counter2 = 0
                Next y
                ' The held-back block fills the buffer from index 0. Bytes left over from a last
                ' record shorter than a block, such as the end-of-file record, are not sent.
                i = 0
                k = 0


                ' Copies datacompress(0) to (67) into the buffer and sends it as the last block
                ' once index 67 is reached.
                Do
                    writebuffer(i) = datacompress(k)

                    If i = 67 Then 'expecting 68 bytes. C++ starts from 0.
                        f1.SP1.DiscardInBuffer()
                        f1.SP1.DiscardOutBuffer()
                        f1.SP1.Write(writebuffer, 0, 34)
                        Thread.Sleep(20)
                        f1.SP1.Write(writebuffer, 34, 34)
                        ' The value 70 after this block marks the end, and the success message
                        ' below tests x for it.
                        While x <> 70
                            x = f1.SP1.ReadChar 'look for confirmation
                        End While
                        i = 0
                    End If
                    i = i + 1
                    k = k + 1

                Loop While k <= 67
                If x = 70 Then
                    f1.statusbx.Text = "Firmware Update Complete"
                    f1.statusbx.ForeColor = Color.Green
                    f1.LabelTimer.Start()
                    failattempt = 0
                End If

            Catch ex As TimeoutException
                f1.SP1.DiscardInBuffer()
                f1.SP1.DiscardOutBuffer()
                f1.statusbx.ForeColor = Color.Red
                f1.statusbx.Text = "Comm Error - Aborting"
                Application.DoEvents()
                ' Sends "1" every 200 ms until the byte &H45 is read or &H4B (75) tries pass,
                ' about 15 seconds at most; a read happens only when bytes are waiting, so this
                ' loop does not block.
                While Not x = &H45 And counter < &H4B
                    f1.SP1.Write("1")
                    Thread.Sleep(200)
                    If f1.SP1.BytesToRead > 0 Then
                        x = f1.SP1.ReadChar
                    End If
                    counter = counter + 1
                End While

                counter = 0
                ' Marks the failure so the next call resends the same parsed data straight away,
                ' without the bootloader prompt or the start handshake.
                failattempt = 1
                f1.statusbx.Text = "Firmware Update Failed"
                f1.statusbx.ForeColor = Color.Red
                f1.LabelTimer.Start()

                f1.TabControl1.Enabled = True
                f1.FileMenu.Enabled = True
                f1.ConnectMenu.Enabled = True
                f1.ComMenu.Enabled = True
                f1.ControlBox = True

                Exit Sub

            End Try
            ' Re-enables the window after a finished update; this runs even when no bootloader
            ' prompt locked it.
            f1.TabControl1.Enabled = True
            f1.FileMenu.Enabled = True
            f1.ConnectMenu.Enabled = True
            f1.ComMenu.Enabled = True
            f1.ControlBox = True
            counter = 0
        End If
    End Sub

    ''' <summary>
    ''' Decodes the text file in updatebytes into bytes: colons, LF and CR bytes are dropped, and
    ''' each remaining pair of characters becomes one byte in datacompress.
    ''' </summary>
    Sub ParseFile()


        ReDim removalbytes(updatebytes.Length - 1)
        ' Half the raw length plus one entry is room enough, since two text characters make one
        ' byte.
        ReDim datacompress(removalbytes.Length / 2)

        Dim j As Integer
        Dim i As Integer
        Dim k As Integer
        Dim byte2 As Integer
        Dim headercount As Integer
        ' Colons and line ends are dropped and counted; every other byte stays in the stream to be
        ' converted.
        For i = 0 To removalbytes.Length - 1
            If updatebytes(i) <> &H3A And updatebytes(i) <> &HA And updatebytes(i) <> &HD Then
                removalbytes(k) = updatebytes(i)
                k = k + 1
            Else
                headercount = headercount + 1
            End If
        Next i
        ' Only the kept bytes are converted, and the count of dropped bytes sets where that run
        ' stops.
        For j = 0 To removalbytes.Length - headercount - 1 Step 2
            'for even values - shift left
            'for next byte which would be odd values - no shift.
            If removalbytes(j) > &H39 Then
                removalbytes(j) = removalbytes(j) - &H37
            Else
                removalbytes(j) = removalbytes(j) - &H30
            End If
            If removalbytes(j + 1) > &H39 Then
                removalbytes(j + 1) = removalbytes(j + 1) - &H37

            Else
                removalbytes(j + 1) = removalbytes(j + 1) - &H30


            End If

            ' The first digit gives the high four bits, so "1F" becomes 1 * 16 + 15 = 31.
            datacompress(byte2) = (removalbytes(j) << 4) + removalbytes(j + 1)
            byte2 = byte2 + 1
        Next j

        ' Trims the buffer by half the dropped count (CInt rounds halves to even) plus one more
        ' entry, so the converted bytes remain; the rounding can leave one entry more or fewer at
        ' the end, which falls in a last short record.
        ReDim Preserve datacompress(datacompress.Length - CInt(headercount / 2) - 2)
    End Sub

    ''' <summary>
    ''' Polls 21 live registers from address 0, scales them, and updates the fault, status, hour and
    ''' relay readouts; any exception clicks the dashboard control and shows a Modbus error.
    ''' </summary>
    Sub GenpulseDataUpdate()

        Try
            Modbus.ReadHoldingRegisters(100, 0, 21)


            Dim i As Integer
            Dim j As Integer
            ' Words 3 to 10 are divided in place, so the gauges read scaled values straight from
            ' modread.
            For i = 3 To 10
                'divide by 10 because value range is 0 - 20.00
                Modbus.modread(i) = Modbus.modread(i) / 10
            Next i
            ' Words 11 to 14 go into meterval scaled, and modread keeps their raw values.
            For j = 11 To 14
                'divide by 10 because value range is 0 - 20.00
                Modbus.meterval(j) = Modbus.modread(j) / 10
            Next j
            ' With a phase box unchecked, the two extra phase readings are zeroed so their gauges
            ' fall to 0.
            If f1.GenPhase.Checked = False Then
                Modbus.modread(4) = 0
                Modbus.modread(5) = 0
            End If
            If f1.UtilPhase.Checked = False Then
                Modbus.modread(8) = 0
                Modbus.modread(9) = 0
            End If

            determinefaults()
            determinestatus()
            ' The hour count arrives in tenths, so 12345 is shown as 1234.5; word 15 goes to its
            ' meter unscaled.
            f1.Hours.Value = Modbus.modread(20) / 10
            Modbus.meterval(15) = Modbus.modread(15)
            If (Modbus.modread(2) And (2 ^ 7)) >> 7 Then
                f1.RL1State.State = LBLed.LedState.On
                f1.rly1.Text = "Relay 1 Closed"
            Else
                f1.RL1State.State = LBLed.LedState.Off
                f1.rly1.Text = "Relay 1 Open"
            End If
            If (Modbus.modread(2) And (2 ^ 6)) >> 6 Then
                f1.RL2State.State = LBLed.LedState.On
                f1.rly2.Text = "Relay 2 Closed"
            Else
                f1.RL2State.State = LBLed.LedState.Off
                f1.rly2.Text = "Relay 2 Open"
            End If
        Catch
            f1.dash.PerformClick()
            f1.statusbx.Text = "MODBUS ERROR"
            f1.statusbx.ForeColor = Color.Red
            f1.LabelTimer.Start()
            Exit Sub
        End Try
    End Sub


    ''' <summary>
    ''' Moves each dashboard gauge and meter one step toward its polled value on every call, so
    ''' readings slide rather than jump; it does nothing until a good read has filled modread.
    ''' </summary>
    Sub GenpulseScreenUpdate()
        If Modbus.modread Is Nothing Or Modbus.GoodData = False Then
            Exit Sub
        End If

        ' Each gauge's Tag is the modread index it follows.
        For Each item As AGauge.AGauge In f1.TabControl1.TabPages(f1.TabControl1.TabPages.IndexOf(f1.GenpulseDashTab)).Controls.OfType(Of AGauge.AGauge)()
            ' Gauges step by 10 and snap once within 10; from 120 toward 125 the value goes to
            ' 130, back to 120, then snaps to 125 within one call.
            If item.Tag <> 6 And item.Tag <> 10 Then
                If item.Value < Modbus.modread(item.Tag) Then
                    item.Value = item.Value + 10
                End If
                If item.Value > Modbus.modread(item.Tag) Then
                    item.Value = item.Value - 10
                End If
                If Abs(item.Value - Modbus.modread(item.Tag)) < 10 Then
                    item.Value = Modbus.modread(item.Tag)
                End If
            Else
                If item.Value < Modbus.modread(item.Tag) Then
                    item.Value = item.Value + 2
                End If
                If item.Value > Modbus.modread(item.Tag) Then
                    item.Value = item.Value - 2
                End If
                If Abs(item.Value - Modbus.modread(item.Tag)) < 2 Then
                    item.Value = Modbus.modread(item.Tag)
                End If
            End If
        Next

        ' Meters follow meterval by their Tag, stepping by 5 and snapping when within 10; a meter
        ' tagged 20 is left alone here.
        For Each item As LBSoft.IndustrialCtrls.Meters.LBDigitalMeter In f1.TabControl1.TabPages(f1.TabControl1.TabPages.IndexOf(f1.GenpulseDashTab)).Controls.OfType(Of LBSoft.IndustrialCtrls.Meters.LBDigitalMeter)()
            If item.Tag <> 20 Then
                If item.Value < Modbus.meterval(item.Tag) Then
                    item.Value = item.Value + 5
                End If
                If item.Value > Modbus.meterval(item.Tag) Then
                    item.Value = item.Value - 5
                End If
                If Abs(item.Value - Modbus.meterval(item.Tag)) < 10 Then
                    item.Value = Modbus.meterval(item.Tag)
                End If
            End If

        Next

        ' The tooltips show each gauge's current value, which may still be short of its target
        ' while it moves.
        f1.ToolTip1.SetToolTip(f1.GENAB, f1.GENAB.Value)
        f1.ToolTip1.SetToolTip(f1.GENBC, f1.GENBC.Value)
        f1.ToolTip1.SetToolTip(f1.GENCA, f1.GENCA.Value)
        f1.ToolTip1.SetToolTip(f1.UTILAB, f1.UTILAB.Value)
        f1.ToolTip1.SetToolTip(f1.UTILBC, f1.UTILBC.Value)
        f1.ToolTip1.SetToolTip(f1.UTILCA, f1.UTILCA.Value)
        f1.ToolTip1.SetToolTip(f1.GENHZ, f1.GENHZ.Value)
        f1.ToolTip1.SetToolTip(f1.UTILHZ, f1.UTILHZ.Value)
    End Sub
End Module
