''' <summary>
''' All exchanges go through GenPulse.f1.SP1 one command at a time. A line "NAME?" is answered
''' by a line, and "NAME=value" is answered by "OK".
''' </summary>
Module Modem

    ''' <summary>
    ''' Shared by GetGeneral and WriteGeneral, these hold the selected index of VCWS, VCOZ and
    ''' VCOD as text.
    ''' </summary>
    Private wifi As String
    Private zone As String
    Private slave As String

#Region "Wirless and Ethernet tab Point Map and configurations"

    ''' <summary>
    ''' This sub routine performs a series of serial port query/read functions.
    ''' The data is then passed onto the graphical interface of the Wireless Tab.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetWireless()


        With GenPulse.f1

            ' Groups and boxes are queried in Tag order. The Tags must be of one comparable
            ' type, or the sort throws.
            For Each gp In (From t In .TabControl1.TabPages("WirelessTab").Controls.OfType(Of GroupBox)()
                            Order By t.Tag)
                For Each t In (From tb In gp.Controls.OfType(Of TextBox)()
                               Order By tb.Tag)
                    'save this for last
                    If t.Name <> "VCWX" Then
                        ' Clearing both buffers first keeps a stale reply from being read as
                        ' the answer to this query.
                        .SP1.DiscardInBuffer()
                        .SP1.DiscardOutBuffer()
                        .SP1.WriteLine(t.Name & "?")
                        t.Text = .SP1.ReadLine
                    End If
                Next
                ' Lets the form repaint the group just filled before the next group is
                ' queried.
                Application.DoEvents()
            Next

            'Set Vicon module selection
            .SP1.DiscardInBuffer()
            .SP1.WriteLine("VCB4?")
            Dim baudrate As String = .SP1.ReadLine()
            ' An empty, missing or "OK" reply carries no value, so "Unknown" is added as an
            ' item and selected. Each such read adds another "Unknown" entry.
            If baudrate = "" Or baudrate = Nothing Or baudrate = "OK" Then
                baudrate = "Unknown"
                .VCB4.Items.Add("Unknown")
            End If
            .VCB4.SelectedItem = baudrate

            'Set DHCP mode
            If .VCWI.Text = "0.0.0.0" Or .VCWI.Text = "0" Or .VCWI.Text = Nothing Then
                .DHCPButtonW.Select()
            Else
                .StaticButtonW.Select()
            End If

            'Make desciminal
            .VCWL.Text = Convert.ToInt32(.VCWL.Text, 16)


        End With

    End Sub
    ''' <summary>
    ''' This sub routine performs a series of serial port query/read functions.
    ''' The data is then passed onto the graphical interface of the Ethernet Tab.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetEthernet()


        With GenPulse.f1

            For Each gp In (From t In .TabControl1.TabPages("EthernetTab").Controls.OfType(Of GroupBox)()
                            Order By t.Tag)
                For Each t In (From tb In gp.Controls.OfType(Of TextBox)()
                               Order By tb.Tag)
                    'save this for last
                    If t.Name <> "VCEX" Then
                        .SP1.DiscardInBuffer()
                        .SP1.DiscardOutBuffer()
                        .SP1.WriteLine(t.Name & "?")
                        t.Text = .SP1.ReadLine
                    End If
                Next
                Application.DoEvents()
            Next

            'Set Vicon module selection
            .SP1.DiscardInBuffer()
            .SP1.WriteLine("VCB3?")
            Dim baudrate As String = .SP1.ReadLine()
            If baudrate = "" Or baudrate = Nothing Or baudrate = "OK" Then
                baudrate = "Unknown"
                .VCB3.Items.Add("Unknown")
            End If
            .VCB3.SelectedItem = baudrate

            'Set DHCP mode
            If .VCEI.Text = "0.0.0.0" Or .VCEI.Text = "0" Or .VCEI.Text = Nothing Then
                .DHCPButtonE.Checked = False
                .DHCPButtonE.Select()
            Else
                .StaticButtonE.Checked = False
                .StaticButtonE.Select()
            End If

        End With

    End Sub
    ''' <summary>
    ''' This sub routine requests Serial Port information and loads ports speeds into the graphical user interface combo boxes.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetSerial()
        With GenPulse.f1

            .SP1.DiscardInBuffer()
            .SP1.WriteLine("VCB1?")
            Dim baudrate As String = .SP1.ReadLine()
            If baudrate = "" Or baudrate = Nothing Or baudrate = "OK" Then
                baudrate = "Unknown"
                .VCB1.Items.Add("Unknown")
            End If
            .VCB1.SelectedItem = baudrate


            .SP1.DiscardInBuffer()
            .SP1.WriteLine("VCB2?")
            baudrate = .SP1.ReadLine()
            If baudrate = "" Or baudrate = Nothing Or baudrate = "OK" Then
                baudrate = "Unknown"
                .VCB2.Items.Add("Unknown")
            End If
            .VCB2.SelectedItem = baudrate

            .SP1.DiscardInBuffer()
            .SP1.WriteLine("VCBC?")
            baudrate = .SP1.ReadLine()
            If baudrate = "" Or baudrate = Nothing Or baudrate = "OK" Then
                baudrate = "Unknown"
                .VCBC.Items.Add("Unknown")
            End If
            .VCBC.SelectedItem = baudrate


        End With
    End Sub
    ''' <summary>
    ''' This sub reads commands from the graphical user interface and writes them directly to the serial port
    ''' to change wireless settings.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub WriteWireless()

        ' This goes back to hex for the modem, so 161 becomes "A1". Val reads the box as a
        ' decimal number, and an empty or non-numeric box counts as 0. If a timeout is thrown
        ' before the end of this sub, the box is left showing hex.
        GenPulse.f1.VCWL.Text = Hex(Val(GenPulse.f1.VCWL.Text))

        For Each gp In (From t In GenPulse.f1.TabControl1.TabPages("WirelessTab").Controls.OfType(Of GroupBox)()
                        Order By t.Tag)
            For Each t In (From tb In gp.Controls.OfType(Of TextBox)()
                           Order By tb.Tag)
                With GenPulse.f1
                    .SP1.DiscardInBuffer()
                    .SP1.DiscardOutBuffer()
                    If t.Name = "VCWI" And .DHCPButtonW.Checked = True Then
                        'Rewrite mode settings based on DHCP selection
                        .SP1.WriteLine(t.Name & "=0.0.0.0")
                    ElseIf t.Name = "VCWI" Then
                        .SP1.WriteLine(t.Name & "=" & t.Text)
                    ElseIf t.Name <> "VCWX" Then
                        .SP1.WriteLine(t.Name & "=" & t.Text)
                    End If
                End With
                AwaitModemResponse()
            Next
            Application.DoEvents()
        Next

        GenPulse.f1.SP1.DiscardInBuffer()
        ' SelectedItem must not be Nothing here, or ToString throws.
        GenPulse.f1.SP1.WriteLine("VCB4=" & GenPulse.f1.VCB4.SelectedItem.ToString)
        AwaitModemResponse()

        'return to decimal
        GenPulse.f1.VCWL.Text = Convert.ToInt32(GenPulse.f1.VCWL.Text, 16)

    End Sub
    ''' <summary>
    ''' This sub reads commands from the graphical user interface and writes them directly to the serial port
    ''' to change ethernet settings.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub WriteEthernet()

        For Each gp In (From t In GenPulse.f1.TabControl1.TabPages("EthernetTab").Controls.OfType(Of GroupBox)()
                        Order By t.Tag)
            For Each t In (From tb In gp.Controls.OfType(Of TextBox)()
                           Order By tb.Tag)
                With GenPulse.f1
                    .SP1.DiscardInBuffer()
                    .SP1.DiscardOutBuffer()
                    If t.Name = "VCEI" And .DHCPButtonE.Checked = True Then
                        'Rewrite mode settings based on DHCP selection
                        .SP1.WriteLine(t.Name & "=0.0.0.0")
                    ElseIf t.Name = "VCEI" Then
                        .SP1.WriteLine(t.Name & "=" & t.Text)
                    ElseIf t.Name <> "VCEX" Then
                        .SP1.WriteLine(t.Name & "=" & t.Text)
                    End If
                End With
                AwaitModemResponse()
            Next
            Application.DoEvents()
        Next

        GenPulse.f1.SP1.DiscardInBuffer()
        GenPulse.f1.SP1.WriteLine("VCB3=" & GenPulse.f1.VCB3.SelectedItem.ToString)
        AwaitModemResponse()

    End Sub
    ''' <summary>
    ''' This sub reads commands from the graphical user interface and writes them directly to a serial port
    ''' that changes serial port settings.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub WriteSerial()
        With GenPulse.f1
            .SP1.DiscardInBuffer()
            ' All three lists must have a selected item, or ToString throws.
            .SP1.WriteLine("VCB1=" & .VCB1.SelectedItem.ToString)
            AwaitModemResponse()
            .SP1.DiscardInBuffer()
            .SP1.WriteLine("VCB2=" & .VCB2.SelectedItem.ToString)
            AwaitModemResponse()
            .SP1.DiscardInBuffer()
            .SP1.WriteLine("VCBC=" & .VCBC.SelectedItem.ToString)
            AwaitModemResponse()

        End With
    End Sub
    ''' <summary>
    ''' Reads VCEX and VCWX, the two boxes the Ethernet and wireless loops skip. GetGeneral
    ''' calls this last.
    ''' </summary>
    Public Sub GetModuleInfo()
        System.Threading.Thread.Sleep(100)
        With GenPulse.f1
            .SP1.DiscardInBuffer()
            .SP1.DiscardOutBuffer()
            .SP1.WriteLine("VCEX?")
            .VCEX.Text = .SP1.ReadLine()
        End With
        System.Threading.Thread.Sleep(100)
        With GenPulse.f1
            .SP1.DiscardInBuffer()
            .SP1.DiscardOutBuffer()
            .SP1.WriteLine("VCWX?")
            .VCWX.Text = .SP1.ReadLine()
        End With
    End Sub

#End Region

#Region "Sending and receiving most of the Data concurrently"


    ''' <summary>
    ''' This sub routine reads commands from the graphical user interface and writes them directly to the serial port
    ''' to change general and informational module settings. The Wireless, Ethernet and Serial Port subroutines are also called
    ''' by this subroutine.
    ''' </summary>
    ''' <remarks></remarks>

    Public Sub WriteGeneral()

        Try
            ' Nothing is sent when the port is closed. Only TimeoutException is caught; other
            ' exceptions leave the sub.
            If GenPulse.f1.SP1.IsOpen Then
                GenPulse.f1.statusbx.Text = "Sending Data"
                GenPulse.f1.statusbx.ForeColor = Drawing.Color.Blue

                For Each gp In (From t In GenPulse.f1.TabControl1.TabPages("ModemPage").Controls.OfType(Of GroupBox)()
                                Order By t.Tag)
                    For Each t In (From tb In gp.Controls.OfType(Of TextBox)()
                                   Order By tb.Tag)
                        Application.DoEvents()
                        GenPulse.f1.SP1.DiscardInBuffer()
                        GenPulse.f1.SP1.DiscardOutBuffer()
                        GenPulse.f1.SP1.WriteLine(t.Name & "=" & t.Text)
                        AwaitModemResponse()

                    Next
                Next

                GenPulse.f1.SP1.DiscardInBuffer()
                GenPulse.f1.SP1.DiscardOutBuffer()
                ' wifi, zone and slave are strings. The selected index is sent as its number
                ' text, the same form GetGeneral reads back into SelectedIndex.
                wifi = GenPulse.f1.VCWS.SelectedIndex
                zone = GenPulse.f1.VCOZ.SelectedIndex
                slave = GenPulse.f1.VCOD.SelectedIndex
                GenPulse.f1.SP1.WriteLine("VCWS=" & wifi)
                AwaitModemResponse()
                GenPulse.f1.SP1.DiscardInBuffer()
                GenPulse.f1.SP1.WriteLine("VCOZ=" & zone)
                AwaitModemResponse()
                GenPulse.f1.SP1.DiscardInBuffer()
                GenPulse.f1.SP1.WriteLine("VCOD=" & slave)
                AwaitModemResponse()
                GenPulse.f1.SP1.DiscardInBuffer()
                ' VCOI goes out as one character whose code is the number in the box. For
                ' example, "65" is sent as "A".
                GenPulse.f1.SP1.WriteLine("VCOI=" & Convert.ToChar(Convert.ToInt32(GenPulse.f1.VCOI.Text)))
                AwaitModemResponse()

                GenPulse.f1.SP1.DiscardInBuffer()
                ' The status reads "Sending Complete" before the wireless, Ethernet and serial
                ' writes below. A failed reply there changes it to "Write Failed".
                GenPulse.f1.statusbx.Text = "Sending Complete"
                GenPulse.f1.statusbx.ForeColor = Drawing.Color.Blue
                GenPulse.f1.LabelTimer.Start() 'Reset timer
                WriteWireless()
                WriteEthernet()
                WriteSerial()
            End If

        Catch ex As TimeoutException
            GenPulse.f1.statusbx.Text = "No Response"
            GenPulse.f1.statusbx.ForeColor = Drawing.Color.Red
        End Try

    End Sub
    ''' <summary>
    ''' This sub routine reads the module settings from the serial port and shows them in the graphical user interface.
    ''' The Wireless, Ethernet, Serial Port and module information subroutines are also called by this subroutine.
    ''' Sorting is based on the Tag values of the tab's GroupBoxes and the GroupBoxes' TextBoxes.
    ''' </summary>
    ''' <remarks>The modem firmware version is checked first; a modem that answers "WHAT?" must be updated.
    ''' If the modem reports unset settings, new defaults are written before the settings are read.</remarks>

    Public Sub GetGeneral()
        Try
            If GenPulse.f1.SP1.IsOpen Then

                GenPulse.f1.statusbx.Text = "Reading Data"
                GenPulse.f1.statusbx.ForeColor = Drawing.Color.Blue
                GenPulse.f1.SP1.DiscardInBuffer()
                GenPulse.f1.SP1.WriteLine("VCCV?")
                Dim ver As String = GenPulse.f1.SP1.ReadLine()
                ' Firmware that does not know VCCV answers "WHAT?". The read stops here,
                ' before any other command is sent.
                If ver = "WHAT?" Then
                    GenPulse.f1.statusbx.Text = "Must Update"
                    GenPulse.f1.statusbx.ForeColor = Drawing.Color.Red
                    MsgBox("You must update this modem to the latest version to use this software. Please use DfUsE to update.")
                    Exit Sub
                End If
                'VCCV
                GenPulse.f1.VCCV.Text = ver

                GenPulse.f1.SP1.DiscardInBuffer()
                GenPulse.f1.SP1.WriteLine("VCBC")
                ' VCBC without "?" is answered here by a single byte. 255 means the settings
                ' are unset, so the defaults are written before anything is read. The rest of
                ' the reply is dropped by the next DiscardInBuffer.
                Dim up As String = GenPulse.f1.SP1.ReadByte()
                If up = "255" Then
                    GenPulse.f1.statusbx.Text = "Updating New Settings "
                    GenPulse.f1.statusbx.ForeColor = Drawing.Color.Blue
                    WriteNewDefaults()
                End If
                For Each gp In (From t In GenPulse.f1.TabControl1.TabPages("ModemPage").Controls.OfType(Of GroupBox)()
                                Order By t.Tag)
                    For Each t In (From tb In gp.Controls.OfType(Of TextBox)()
                                   Order By tb.Tag)
                        GenPulse.f1.SP1.DiscardInBuffer()
                        GenPulse.f1.SP1.DiscardOutBuffer()
                        GenPulse.f1.SP1.WriteLine(t.Name & "?")
                        t.Text = GenPulse.f1.SP1.ReadLine

                    Next
                    Application.DoEvents() 'without this general will not update
                Next

                GenPulse.f1.SP1.DiscardInBuffer()
                GenPulse.f1.SP1.DiscardOutBuffer()
                GenPulse.f1.SP1.WriteLine("VCOI?")
                ' This reverses WriteGeneral: the one-character reply becomes its code, so "A"
                ' shows as 65. A reply that is not exactly one character, or a code over 255,
                ' throws, and only TimeoutException is caught here.
                GenPulse.f1.VCOI.Text = Convert.ToByte(Convert.ToChar(GenPulse.f1.SP1.ReadLine()))

                'Zone Unit wifi

                GenPulse.f1.SP1.DiscardInBuffer()
                GenPulse.f1.SP1.WriteLine("VCWS?")
                wifi = GenPulse.f1.SP1.ReadLine()
                GenPulse.f1.SP1.DiscardInBuffer()
                GenPulse.f1.SP1.WriteLine("VCOZ?")
                zone = GenPulse.f1.SP1.ReadLine()
                GenPulse.f1.SP1.DiscardInBuffer()
                GenPulse.f1.SP1.WriteLine("VCOD?")
                slave = GenPulse.f1.SP1.ReadLine()

                ' An empty reply counts as index 0. Any other reply must be a whole number
                ' within the list's range, or setting SelectedIndex throws.
                If wifi = "" Then
                    wifi = 0
                End If
                If zone = "" Then
                    zone = 0
                End If
                If slave = "" Then
                    slave = 0
                End If
                GenPulse.f1.VCWS.SelectedIndex = wifi
                GenPulse.f1.VCOZ.SelectedIndex = zone
                GenPulse.f1.VCOD.SelectedIndex = slave

                ' Get module labels
                GenPulse.f1.SP1.DiscardInBuffer()
                ' Replies to VCA1 through VCA6 fill inputlabels 0 to 5 in order.
                GenPulse.f1.SP1.WriteLine("VCA1?")
                GenPulse.f1.inputlabels(0) = GenPulse.f1.SP1.ReadLine()
                GenPulse.f1.SP1.DiscardInBuffer()
                GenPulse.f1.SP1.WriteLine("VCA2?")
                GenPulse.f1.inputlabels(1) = GenPulse.f1.SP1.ReadLine()
                GenPulse.f1.SP1.DiscardInBuffer()
                GenPulse.f1.SP1.WriteLine("VCA3?")
                GenPulse.f1.inputlabels(2) = GenPulse.f1.SP1.ReadLine()
                GenPulse.f1.SP1.DiscardInBuffer()
                GenPulse.f1.SP1.WriteLine("VCA4?")
                GenPulse.f1.inputlabels(3) = GenPulse.f1.SP1.ReadLine()
                GenPulse.f1.SP1.DiscardInBuffer()
                GenPulse.f1.SP1.WriteLine("VCA5?")
                GenPulse.f1.inputlabels(4) = GenPulse.f1.SP1.ReadLine()
                GenPulse.f1.SP1.DiscardInBuffer()
                GenPulse.f1.SP1.WriteLine("VCA6?")
                GenPulse.f1.inputlabels(5) = GenPulse.f1.SP1.ReadLine()

                GenPulse.f1.labelflag = False 'reset labelflag

                GenPulse.f1.SP1.DiscardInBuffer()
                GenPulse.f1.SP1.DiscardOutBuffer()

                GetWireless()
                GetEthernet()
                GetSerial()
                GetModuleInfo()
                GenPulse.f1.statusbx.Text = "Reading Complete"
                GenPulse.f1.statusbx.ForeColor = Drawing.Color.Blue
            Else
                MsgBox("Port Open Failed")
                GenPulse.f1.statusbx.Text = "Read Failed"
                GenPulse.f1.statusbx.ForeColor = Drawing.Color.Red
            End If
            GenPulse.f1.LabelTimer.Start() 'Reset timer
        Catch ex As TimeoutException
            GenPulse.f1.statusbx.Text = "Comm Timeout"
            GenPulse.f1.statusbx.ForeColor = Drawing.Color.Red
        End Try

    End Sub

    Public Sub EchoEnabled()
        GenPulse.f1.SP1.DiscardInBuffer()
        GenPulse.f1.SP1.DiscardOutBuffer()
        GenPulse.f1.SP1.WriteLine("VCCE=1")
        AwaitModemResponse()
    End Sub

    Public Sub EchoDisabled()
        GenPulse.f1.SP1.DiscardInBuffer()
        GenPulse.f1.SP1.DiscardOutBuffer()
        GenPulse.f1.SP1.WriteLine("VCCE")
        AwaitModemResponse()
    End Sub

    ''' <summary>
    ''' Sent when the modem reports unset settings. Each write waits for the modem's reply
    ''' before the next one starts.
    ''' </summary>
    Public Sub WriteNewDefaults()
        GenPulse.f1.SP1.DiscardInBuffer()
        GenPulse.f1.SP1.WriteLine("VCB1=19200")
        AwaitModemResponse()
        GenPulse.f1.SP1.DiscardInBuffer()
        GenPulse.f1.SP1.WriteLine("VCB2=19200")
        AwaitModemResponse()
        GenPulse.f1.SP1.DiscardInBuffer()
        GenPulse.f1.SP1.WriteLine("VCB3=115200")
        AwaitModemResponse()
        GenPulse.f1.SP1.DiscardInBuffer()
        GenPulse.f1.SP1.WriteLine("VCB4=115200")
        AwaitModemResponse()
        GenPulse.f1.SP1.DiscardInBuffer()
        GenPulse.f1.SP1.WriteLine("VCBC=250000")
        AwaitModemResponse()
        GenPulse.f1.SP1.DiscardInBuffer()
        GenPulse.f1.SP1.WriteLine("VCEL=161")
        AwaitModemResponse()
        GenPulse.f1.SP1.DiscardInBuffer()
        ' VCWL is sent in hex, the form WriteWireless uses.
        GenPulse.f1.SP1.WriteLine("VCWL=A1")
        AwaitModemResponse()
        GenPulse.f1.SP1.DiscardInBuffer()
        GenPulse.f1.SP1.WriteLine("VCWS=2")
        AwaitModemResponse()

    End Sub
    ''' <summary>
    ''' This subroutine reads the modem's answer from the serial port after a command has been sent.
    ''' There is a counter for trying; if no answer arrives, the subroutine gives up when the counter runs out.
    ''' </summary>
    ''' <remarks>Very Important for communicating with Vicon Modems. You must wait for a modem to
    ''' respond relative to data it has been sent. Without this command there are many bytes that get sent
    ''' to the serial port before the Vicon module has a chance to respond.
    ''' </remarks>
    Public Sub AwaitModemResponse()
        ' Waits for the two-byte "OK" reply. The limit counts loop passes, not time, so how
        ' long it waits depends on the machine's speed.
        Dim counter As Integer
        Dim buffer(1) As Byte
        'wait for modem to return OK
        Do While GenPulse.f1.SP1.BytesToRead < 2 And counter < 100000
            counter += 1
        Loop
        ' If no byte arrives before the count runs out, nothing is read and the status is left
        ' as it was. If only one byte has arrived, Read may return just that one, and
        ' buffer(1) stays 0.
        If GenPulse.f1.SP1.BytesToRead > 0 Then
            GenPulse.f1.SP1.Read(buffer, 0, 2)
            ' 79 is ASCII "O", the first byte of "OK". Only that byte is checked.
            If buffer(0) <> 79 Then

                GenPulse.f1.statusbx.Text = "Write Failed"
                GenPulse.f1.statusbx.ForeColor = Drawing.Color.Red
                GenPulse.f1.LabelTimer.Start()
                Application.DoEvents()
            Else

            End If
        Else

        End If
    End Sub
#End Region
End Module
