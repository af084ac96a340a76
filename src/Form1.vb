' Drives the main window of a configuration tool that talks to a module through SP1. It fills a
' menu with the system's serial port names, tears down the connection, and shows or hides tab
' pages according to connection state and the VCOD choice. Menu commands send short text commands
' through SP1 and call into Modem and GenPulse, and statusbx shows a temporary message that
' LabelTimer later replaces. Selecting a tab turns echo on or off through Modem and starts or
' stops the DataUpdate and ScreenUpdate timers, which poll only while a dashboard is shown.
' writemem shares inc with the timeout timer and relies on Application.DoEvents so that timer's
' ticks arrive during its loop.
Imports System.IO.Ports
Imports System.Text.RegularExpressions
Imports System.Threading
Imports LBSoft.IndustrialCtrls
Partial Public Class Form1

    'This class deals primarily with connecting to the module, and loads the default values on startup.
    'It also stores variables that are generally used across the entire program.

    Dim currentconnection As Integer = 1
    ''' <summary>
    ''' Tick counter shared by timeout_Tick, which raises it, and writemem, which zeroes it and
    ''' gives up once it passes 20.
    ''' </summary>
    Dim inc As Integer = 0
    Dim rgx As New Regex("[0-9 ]") 'this code to check for numbers only. Used on timings textboxes
    ''' <summary>
    ''' Declared with upper bound 6, so it has seven slots; Form1_Load fills indices 0 to 5 with
    ''' default names and ReadModSettings_Click copies those six into the name text boxes.
    ''' </summary>
    Friend inputlabels(6) As String
    ''' <summary>
    ''' Set to True by an edit of any of the six input name boxes and set back to False after
    ''' ReadModSettings_Click has written them, so True means a name changed since the last read.
    ''' </summary>
    Friend labelflag As Boolean = False
    ''' <summary>
    ''' Last character code writemem read from SP1; a value of 79 ends its wait.
    ''' </summary>
    Dim response1 As Integer
    Public WithEvents EAR As New EmbeddedAssemblyResolverClass
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TabControl1.TabPages.Remove(ModbusTab) 'These tabs are removed at load time.
        TabControl1.TabPages.Remove(GenpulseTab)
        TabControl1.TabPages.Remove(GenpulseDashTab)
        TabControl1.TabPages.Remove(ASCODashTab)
        statusbx.Text = "Not Connected"
        statusbx.ForeColor = Color.Red

        ' Each port name becomes a menu item wired to ComClicked by AddHandler, because items made
        ' at run time cannot use a Handles clause.
        For Each s As String In My.Computer.Ports.SerialPortNames 'This populates the drop down menu, from which a COM port is selected
            Dim cm As New ToolStripMenuItem(s) 'The names are written when the class is initialized, and show device names present in the system

            ComMenu.DropDownItems.Add(cm)
            AddHandler cm.Click, _
            New System.EventHandler(AddressOf ComClicked)
        Next
        ' The count is checked before the separator and Refresh are added, so it is zero only when
        ' the system reported no port names.
        If ComMenu.DropDownItems.Count = 0 Then 'if there are no ports set the interface to read COM NOT FOUND, and disable the drop down menu
            ComMenu.DropDownItems.Add("No Ports Found!")
            ComMenu.DropDownItems(0).Enabled = False
            VCOD.Enabled = False
        End If

        ComMenu.DropDownItems.Add(New ToolStripSeparator())
        Dim x As New ToolStripMenuItem("Refresh")
        ComMenu.DropDownItems.Add(x) 'refresh option added at bottom of menu
        AddHandler x.Click, AddressOf RefreshClicked 'while needs to be different because handler is created when the menu is created
        inputlabels(0) = "Analog Input 1"
        inputlabels(1) = "Analog Input 2"
        inputlabels(2) = "Digital Input 1"
        inputlabels(3) = "Digital Input 2"
        inputlabels(4) = "Digital Input 3"
        inputlabels(5) = "Digital Input 4"

        ' Array.Resize keeps any existing elements, and creates a new 50-element array when
        ' meterval is Nothing.
        Array.Resize(meterval, 50) 'used in the ASCO screen


    End Sub
    Private Sub RefreshClicked(sender As Object, e As EventArgs)
        ' Clearing also removes the old separator and Refresh item, so both are rebuilt below;
        ' without this, every refresh would append another copy of them.
        ComMenu.DropDownItems.Clear()

        For Each s As String In My.Computer.Ports.SerialPortNames 'This populates the drop down menu, from which a COM port is selected
            Dim cm As New ToolStripMenuItem(s) 'The names are written when the class is initialized, and show device names present in the system

            ComMenu.DropDownItems.Add(cm)
            AddHandler cm.Click, _
            New System.EventHandler(AddressOf ComClicked)
        Next
        ' Unlike Form1_Load, an empty list here also disables ConnectMenu.
        If ComMenu.DropDownItems.Count = 0 Then 'if there are no ports set the interface to read COM NOT FOUND, and disable the drop down menu
            ComMenu.DropDownItems.Add("No Ports Found!")
            ComMenu.DropDownItems(0).Enabled = False
            ConnectMenu.Enabled = False
        End If
        ' VCOD is disabled after every refresh, whether or not ports were found, and only
        ' ComClicked enables it again once a port is chosen.
        VCOD.Enabled = False
        ComMenu.DropDownItems.Add(New ToolStripSeparator())
        Dim x As New ToolStripMenuItem("Refresh")
        ComMenu.DropDownItems.Add(x)
        AddHandler x.Click, AddressOf RefreshClicked
    End Sub
    Private Sub ComClicked(sender As Object, e As EventArgs)
        ' The TypeOf test skips the separator, which has no Checked property; the checked and text
        ' members used here are resolved late-bound at run time.
        For Each r In ComMenu.DropDownItems
            If TypeOf r Is ToolStripMenuItem Then
                r.checked = False
            End If
        Next
        'This code runs when a COM port is selected from the drop down menu
        sender.checked = True
        ' selectedcom takes the item's text, which is the port name as listed; the disabled No
        ' Ports Found! item has no Click handler, so it never reaches here.
        selectedcom = sender.text
        ConnectMenu.Enabled = True
        VCOD.Enabled = True

    End Sub
    Private Sub ConnectMenu_Click(sender As Object, e As EventArgs) Handles ConnectMenu.Click
        If ConnectMenu.Text = "Disconnect" Then 'order matters - the modem's interface changes depending on whether it is connected to the module or not
            ' Echo is switched off while SP1 is still open, and the 100 ms pause gives that
            ' exchange time before the port closes.
            Modem.EchoDisabled()
            Threading.Thread.Sleep(100)
            SP1.Close()
            ' Remove does nothing for a page that is not shown, so this sequence works from any
            ' mix of pages; it ends with ModemPage first, then any remaining pages, then
            ' EthernetTab and WirelessTab.
            TabControl1.TabPages.Remove(ModemPage)
            TabControl1.TabPages.Remove(WirelessTab)
            TabControl1.TabPages.Remove(EthernetTab)
            TabControl1.TabPages.Add(EthernetTab)
            TabControl1.TabPages.Remove(ASCODashTab)
            TabControl1.TabPages.Remove(GenpulseTab)
            TabControl1.TabPages.Remove(GenpulseDashTab)
            TabControl1.TabPages.Remove(ModbusTab)
            TabControl1.TabPages.Add(WirelessTab)
            TabControl1.TabPages.Insert(0, ModemPage)
            ' Mono does not show a page put in at the selected index until the selection moves.
            TabControl1.SelectTab(EthernetTab)
            ' Each SelectTab raises TabControl1_Selected while ConnectMenu still reads Disconnect,
            ' which for the config pages can enable Read and Load Defaults; the menu updates below
            ' run afterwards and leave them disabled.
            TabControl1.SelectTab(ModemPage)

            BaudMenu.Enabled = True
            ComMenu.Enabled = True
            LabelTimer.Stop()
            ConnectMenu.Text = "Connect"
            statusbx.Text = "Not Connected"
            statusbx.ForeColor = Color.Red
            LoadDefaultsToolStripMenuItem.Enabled = False
            SaveSettingsToolStripMenuItem.Enabled = False
            ReadSettingsToolStripMenuItem.Enabled = False
            ' The With Modem and No Modem items are shown again and the mode items are unchecked,
            ' so the next connection starts with no mode chosen.
            WithModemToolStripMenuItem.Visible = True
            NoModemToolStripMenuItem1.Visible = True
            GenpulseOnlyMenuItem1.Checked = False
            ASCOOnlyMenuItem1.Checked = False
            WithModemToolStripMenuItem.Checked = False
        End If

    End Sub
    Private Sub ClearAll()
        ' Only text boxes placed directly in a GroupBox on the first tab page are cleared; boxes
        ' nested deeper, or on other pages, keep their text.
        For Each grp As GroupBox In TabControl1.TabPages(0).Controls.OfType(Of GroupBox)()
            For Each tb As TextBox In grp.Controls.OfType(Of TextBox)()
                tb.Text = ""
            Next
        Next
        VCOZ.Text = ""
        VCWS.Text = ""
        VCOD.Text = ""
        ' Mono keeps the selection when the text is cleared; .NET does not. With no selection,
        ' the next read shows its answers again.
        VCOZ.SelectedIndex = -1
        VCWS.SelectedIndex = -1
        VCOD.SelectedIndex = -1
    End Sub
    Private Sub SaveSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveSettingsToolStripMenuItem.Click
        Dim result As MsgBoxResult
        ' Tabs and menu stay disabled for the whole save because writemem calls
        ' Application.DoEvents, which would otherwise let clicks start other port traffic during
        ' its wait.
        TabControl1.Enabled = False
        MenuStrip.Enabled = False
        ' A menu click leaves the focus where it was, so Unit ID's range check runs here as well.
        VCOI_LostFocus(VCOI, EventArgs.Empty)
        ' Modem.WriteGeneral runs before the question, so the Yes/No answer only decides whether
        ' writemem is called afterwards.
        Modem.WriteGeneral()
        result = MsgBox("Do you want to write these settings to memory?", vbYesNo)
        If result = vbYes Then
            Try
                ' writemem reports its own success or time-out in statusbx; the catch handles a
                ' ReadChar that raised TimeoutException instead of returning.
                writemem()
            Catch ex As TimeoutException
                ' A modem that does not answer at all ends the wait the same way.
                timeout.Stop()
                statusbx.Text = "SAVE FAILED"
                statusbx.ForeColor = Color.Red
                LabelTimer.Start()
            End Try
        End If
        TabControl1.Enabled = True
        MenuStrip.Enabled = True

    End Sub

    Private Sub ClearAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClearAllToolStripMenuItem.Click
        ClearAll()
    End Sub

    Private Sub ReadSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReadSettingsToolStripMenuItem.Click
        TabControl1.Enabled = False
        ' Tabs are disabled only around the GetGeneral call, so the user cannot switch pages while
        ' it runs.
        Modem.GetGeneral()
        TabControl1.Enabled = True
    End Sub

    Private Sub LoadDefaultsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoadDefaultsToolStripMenuItem.Click
        Dim response As String
        ' Both buffers are emptied first so that the ReadLine below reads the answer to VCCF and
        ' not earlier leftovers.
        SP1.DiscardInBuffer()
        SP1.DiscardOutBuffer()
        SP1.WriteLine("VCCF")
        response = SP1.ReadLine
        ' Only a reply of exactly OK shows Loaded Defaults; any other reply leaves statusbx as it
        ' was, and Modem.GetGeneral is called either way.
        If response = "OK" Then
            statusbx.Text = "Loaded Defaults"
            statusbx.ForeColor = Color.Blue
            LabelTimer.Start()
        End If
        Modem.GetGeneral()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        ' Echo is disabled only when SP1 is open, as on the Disconnect path; End then stops the
        ' program at once, without the form's closing events.
        If SP1.IsOpen Then
            Modem.EchoDisabled()
            SP1.Close()
        End If
        statusbx.Text = "Not Connected"
        statusbx.ForeColor = Color.Red
        End
    End Sub

    Private Sub LabelTimer_Tick(sender As Object, e As EventArgs) Handles LabelTimer.Tick
        ' Restores the connected text after a temporary message; the timer stops itself, so each
        ' Start gives exactly one tick.
        If currentconnection = 1 Then statusbx.Text = "Connected"
        If currentconnection = 2 Then statusbx.Text = "MODBUS Connected"
        statusbx.ForeColor = Color.Green
        LabelTimer.Stop()
        ' The interval is set after the tick, so every later message stays 3000 ms, while the
        ' first one lasts whatever interval LabelTimer started with.
        LabelTimer.Interval = 3000
    End Sub

    Private Sub timeout_Tick(sender As Object, e As EventArgs) Handles timeout.Tick
        ' Only writemem reads this count, and it advances during writemem's loop only because that
        ' loop calls Application.DoEvents, since ticks arrive as UI messages.
        inc += 1
    End Sub
    'code for VCOI - watch this in the future. this should be its own textbox
    Private Sub VCOI_LostFocus(sender As Object, e As EventArgs) Handles VCOI.LostFocus
        ' Val reads the leading number, so an empty box gives 0 and becomes 1, and 300 becomes
        ' 255; values from 1 to 255 are left exactly as typed.
        If Val(VCOI.Text) < 1 Then
            VCOI.Text = 1
        End If
        If Val(VCOI.Text) > 255 Then
            VCOI.Text = 255
        End If

    End Sub


    Private Sub VCOD_SelectedIndexChanged(sender As Object, e As EventArgs) Handles VCOD.SelectedIndexChanged
        ' Each branch removes a page before adding it, so a page is never listed twice and the
        ' added page goes last. A SelectedIndex of -1, as ClearAll leaves it, matches no branch
        ' and keeps the tabs as they are.
        If VCOD.SelectedIndex = 0 Then 'Modbus
            TabControl1.TabPages.Remove(GenpulseDashTab)
            TabControl1.TabPages.Remove(ModbusTab)
            TabControl1.TabPages.Remove(GenpulseTab)
            TabControl1.TabPages.Add(ModbusTab)
            TabControl1.TabPages.Remove(ASCODashTab)
        End If
        ' GenpulseDashTab is neither added nor removed in this branch, so it stays as it was.
        If VCOD.SelectedIndex = 1 Then ''Genpulse
            TabControl1.TabPages.Remove(GenpulseTab)
            TabControl1.TabPages.Add(GenpulseTab)
            TabControl1.TabPages.Remove(ASCODashTab)
            TabControl1.TabPages.Remove(ModbusTab)
        End If
        ' Unlike the other branches, ASCODashTab is added without a Remove first, and
        ' GenpulseDashTab is left untouched.
        If VCOD.SelectedIndex = 2 Then ''ASCO
            TabControl1.TabPages.Remove(GenpulseTab)
            TabControl1.TabPages.Remove(ModbusTab)
            TabControl1.TabPages.Add(ASCODashTab)
        End If
    End Sub

    Private Sub FUnder_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FUnder.KeyPress
        ' Digits, control keys such as Backspace, and the decimal point get through; every other
        ' key is swallowed by setting Handled. Char.IsNumber accepts any Unicode numeric
        ' character, not only 0 to 9. FOver and the four analog limit boxes below use the same
        ' filter.
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "." Then
            e.Handled = True
        End If
    End Sub
    Private Sub FOver_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FOver.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "." Then
            e.Handled = True
        End If
    End Sub
    Private Sub GVOver_KeyPress(sender As Object, e As KeyPressEventArgs) Handles GVOver.KeyPress
        ' Integer-only version of the filter, with no decimal point accepted; GVUnder, UVOver,
        ' UVUnder and the next five handlers apply the same rule.
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub GVUnder_KeyPress(sender As Object, e As KeyPressEventArgs) Handles GVUnder.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub UVOver_KeyPress(sender As Object, e As KeyPressEventArgs) Handles UVOver.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub UVUnder_KeyPress(sender As Object, e As KeyPressEventArgs) Handles UVUnder.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub PF_KeyPress(sender As Object, e As KeyPressEventArgs) Handles PF.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub EF_KeyPress(sender As Object, e As KeyPressEventArgs) Handles EF.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub ET_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ET.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub MH_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MH.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub AB_KeyPress(sender As Object, e As KeyPressEventArgs) Handles AB.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub An1H_KeyPress(sender As Object, e As KeyPressEventArgs) Handles An1H.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "." Then
            e.Handled = True
        End If
    End Sub
    Private Sub An1L_KeyPress(sender As Object, e As KeyPressEventArgs) Handles An1L.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "." Then
            e.Handled = True
        End If
    End Sub
    Private Sub An2H_KeyPress(sender As Object, e As KeyPressEventArgs) Handles An2H.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "." Then
            e.Handled = True
        End If
    End Sub
    Private Sub An2L_KeyPress(sender As Object, e As KeyPressEventArgs) Handles An2L.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "." Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Maps the pair to an index: (0,0) gives 0, (0,1) gives 1 and (1,0) gives 2. Any other pair,
    ''' such as (1,1), matches no branch and returns the function's default of 0.
    ''' </summary>
    Function EnableMode(ByVal pos1 As Integer, ByVal pos2 As Integer) As Integer 'this is used to find out the index of the radio button that is checked
        '                                             when the genpulse data is sent. based on the two param passed into the function
        If pos1 = 0 And pos2 = 0 Then
            EnableMode = 0
        ElseIf pos1 = 0 And pos2 = 1 Then
            EnableMode = 1
        ElseIf pos1 = 1 And pos2 = 0 Then
            EnableMode = 2
        End If
    End Function

    Private Sub Form1_Move(sender As Object, e As EventArgs) Handles Me.Move
    End Sub
    Sub SaveModSettings_Click(sender As Object, e As EventArgs) Handles SaveModSettings.Click
        GenPulse.SaveGenPulseSet()
    End Sub

    Private Sub ReadModSettings_Click(sender As Object, e As EventArgs) Handles ReadModSettings.Click
        ' load the read values from the mod_read1 and mod_read2 functions.
        GenPulse.ReadGenPulseSet()
        ' ReadGenPulseSet runs first and the labels are copied afterwards; writing these boxes
        ' fires their TextChanged handlers, so labelflag is cleared only after all six are set.
        An1Name.Text = inputlabels(0)
        An2Name.Text = inputlabels(1)
        Dg1Name.Text = inputlabels(2)
        Dg2Name.Text = inputlabels(3)
        Dg3Name.Text = inputlabels(4)
        Dg4Name.Text = inputlabels(5)
        labelflag = False
        Upgrade.Enabled = True
    End Sub

    Private Sub TabControl1_Selected(sender As Object, e As TabControlEventArgs) Handles TabControl1.Selected
        ' Pages are told apart by their Text, so changing a tab's text also changes which branch
        ' runs for it.
        If TabControl1.SelectedTab.Text = "GenPulse" Then
            ReadSettingsToolStripMenuItem.Enabled = False
            SaveSettingsToolStripMenuItem.Enabled = False
            LoadDefaultsToolStripMenuItem.Enabled = False
            ' Both polling timers stop whenever a non-dashboard page is chosen, so DataUpdate_Tick
            ' and ScreenUpdate_Tick run only while a dashboard page is selected.
            DataUpdate.Stop()
            ScreenUpdate.Stop()
            If SP1.IsOpen = True Then
                Modem.EchoEnabled()
            End If
        End If
        If TabControl1.SelectedTab.Text = "Modem Config" Then
            ' Echo is turned off only while connected with SP1 open; whether Read and Load
            ' Defaults are enabled depends on ConnectMenu reading Disconnect.
            If ConnectMenu.Text <> "Connect" Then
                If SP1.IsOpen = True Then
                    Modem.EchoDisabled()
                End If
            End If
            If ConnectMenu.Text = "Disconnect" Then
                ReadSettingsToolStripMenuItem.Enabled = True
                LoadDefaultsToolStripMenuItem.Enabled = True
            Else
                ReadSettingsToolStripMenuItem.Enabled = False
                SaveSettingsToolStripMenuItem.Enabled = False
                LoadDefaultsToolStripMenuItem.Enabled = False
            End If
            DataUpdate.Stop()
            ScreenUpdate.Stop()
        End If
        If TabControl1.SelectedTab.Text = "Wireless Config" Then
            If ConnectMenu.Text <> "Connect" Then
                If SP1.IsOpen = True Then
                    Modem.EchoDisabled()
                End If
            End If
            If ConnectMenu.Text = "Disconnect" Then
                ReadSettingsToolStripMenuItem.Enabled = True
                LoadDefaultsToolStripMenuItem.Enabled = True
            Else
                ReadSettingsToolStripMenuItem.Enabled = False
                SaveSettingsToolStripMenuItem.Enabled = False
                LoadDefaultsToolStripMenuItem.Enabled = False
            End If
            DataUpdate.Stop()
            ScreenUpdate.Stop()
        End If
        If TabControl1.SelectedTab.Text = "Ethernet Config" Then
            If ConnectMenu.Text <> "Connect" Then
                If SP1.IsOpen = True Then
                    Modem.EchoDisabled()
                End If
            End If
            If ConnectMenu.Text = "Disconnect" Then
                ReadSettingsToolStripMenuItem.Enabled = True
                LoadDefaultsToolStripMenuItem.Enabled = True
            Else
                ReadSettingsToolStripMenuItem.Enabled = False
                SaveSettingsToolStripMenuItem.Enabled = False
                LoadDefaultsToolStripMenuItem.Enabled = False
            End If
            DataUpdate.Stop()
            ScreenUpdate.Stop()
        End If

        If TabControl1.SelectedTab.Text = "Genpulse Dashboard" Then
            If SP1.IsOpen = True Then
                Modem.EchoEnabled()
            End If
            ReadSettingsToolStripMenuItem.Enabled = False
            LoadDefaultsToolStripMenuItem.Enabled = False
            ' Genpulse Dashboard polls every 1000 ms, while the ASCO 300 page below polls every
            ' 300 ms.
            DataUpdate.Interval = 1000
            DataUpdate.Start()
            ScreenUpdate.Start()
            Fault.State = Leds.LBLed.LedState.On
            stat.State = Leds.LBLed.LedState.On
            CalibPanel.Visible = False
            CalibSave.Visible = False
            ' The five cap colors of each of the eight meters are reset to white every time this
            ' dashboard is entered.
            GENAB.CapColors = {Color.White, Color.White, Color.White, Color.White, Color.White}
            GENBC.CapColors = {Color.White, Color.White, Color.White, Color.White, Color.White}
            GENCA.CapColors = {Color.White, Color.White, Color.White, Color.White, Color.White}
            GENHZ.CapColors = {Color.White, Color.White, Color.White, Color.White, Color.White}

            UTILAB.CapColors = {Color.White, Color.White, Color.White, Color.White, Color.White}
            UTILBC.CapColors = {Color.White, Color.White, Color.White, Color.White, Color.White}
            UTILCA.CapColors = {Color.White, Color.White, Color.White, Color.White, Color.White}
            UTILHZ.CapColors = {Color.White, Color.White, Color.White, Color.White, Color.White}
        End If
        If TabControl1.SelectedTab.Text = "ASCO 300" Then
            If SP1.IsOpen = True Then
                Modem.EchoEnabled()
            End If
            ReadSettingsToolStripMenuItem.Enabled = False
            LoadDefaultsToolStripMenuItem.Enabled = False
            SaveSettingsToolStripMenuItem.Enabled = False
            DataUpdate.Interval = 300
            DataUpdate.Start()
            ' ScreenUpdate is started here as well, although ScreenUpdate_Tick acts only on
            ' Genpulse Dashboard.
            ScreenUpdate.Start()
            Fault.State = Leds.LBLed.LedState.On
            stat.State = Leds.LBLed.LedState.On
            CalibPanel.Visible = False
            CalibSave.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Filled by packbits1 and packbits2 from the GenPulse controls; each call recomputes its value
    ''' starting from zero.
    ''' </summary>
    Friend packedbits1 As UShort
    Friend packedbits2 As UShort
    Sub packbits2() 'these two subs are used to pack the bits in credible format to send to the module. they are only used by the genpulse
        packedbits2 = 0
        For Each c As CheckBox In GroupBox10.Controls.OfType(Of CheckBox)()
            If c.Checked = True Then
                ' Tag is added late-bound, and the sum equals a bitwise OR of the tags only while
                ' no two checked boxes share a bit, including the Hbit values added below.
                packedbits2 = packedbits2 + c.Tag
            End If
        Next
        For Each c As CheckBox In GroupBox11.Controls.OfType(Of CheckBox)()
            If c.Checked = True Then
                packedbits2 = packedbits2 + c.Tag
            End If
        Next
        ' Index 1 on each Dg list adds one Hbit value; index 0, or no selection, adds nothing.
        If Dg4P.SelectedIndex = 1 Then
            packedbits2 = packedbits2 + Hbit5
        End If
        If Dg3P.SelectedIndex = 1 Then
            packedbits2 = packedbits2 + Hbit6
        End If
        If Dg2P.SelectedIndex = 1 Then
            packedbits2 = packedbits2 + Hbit7
        End If
        If Dg1P.SelectedIndex = 1 Then
            packedbits2 = packedbits2 + Hbit8
        End If
    End Sub
    Sub packbits1()
        packedbits1 = 0
        ' Each selected index is shifted into its own field: Dg1EN to bit 14, Dg2EN to 12, Dg3EN
        ' to 10, Dg4EN to 8, An1EN to 4 and An2EN to 0. For example, Dg1EN index 1, Dg4EN index 2
        ' and An2EN index 1 give 16384 + 512 + 1 = 16897.
        packedbits1 = packedbits1 + (Dg1EN.SelectedIndex << 14)
        packedbits1 = packedbits1 + (Dg2EN.SelectedIndex << 12)
        packedbits1 = packedbits1 + (Dg3EN.SelectedIndex << 10)
        packedbits1 = packedbits1 + (Dg4EN.SelectedIndex << 8)
        packedbits1 = packedbits1 + (An1EN.SelectedIndex << 4)
        packedbits1 = packedbits1 + (An2EN.SelectedIndex)
    End Sub
    Public Sub writemem() 'function to write to memory

        ' Output is discarded before the command and input after it, so a reply left in the buffer
        ' from earlier traffic is dropped before the first ReadChar.
        SP1.DiscardOutBuffer()
        SP1.WriteLine("VCCS")
        SP1.DiscardInBuffer()
        ' This first read happens before the timer starts and can raise TimeoutException, which
        ' SaveSettingsToolStripMenuItem_Click catches; if it already returns 79, the loop body
        ' never runs.
        response1 = SP1.ReadChar

        ' timeout_Tick adds one to inc per tick, so the wait gives up once more than 20 ticks
        ' of that timer have passed. inc starts from zero, whatever an earlier wait left.
        inc = 0
        timeout.Start()
        ' ReadChar returns a character code, and 79 is the code of 'O', so the wait ends on
        ' the first 'O' received. Each pass drops whatever else is buffered and reads one more
        ' character. The tabs and menu stay as the caller left them while it runs.
        Do Until response1 = 79
            SP1.DiscardInBuffer()
            response1 = SP1.ReadChar
            Application.DoEvents()
            statusbx.Text = "Writing To Memory"
            statusbx.ForeColor = Color.Blue
            ' The tick limit is checked only after ReadChar returns, so each pass can also wait up
            ' to SP1's read timeout before the count is seen.
            If inc > 20 Then
                timeout.Stop()
                statusbx.Text = "SAVE FAILED"
                statusbx.ForeColor = Color.Red
                LabelTimer.Start()
                inc = 0
                Exit Sub

            End If
        Loop

        ' Reached only after the loop saw 79, because the give-up path leaves through Exit Sub.
        If response1 = 79 Then
            statusbx.Text = "Save Complete"
            statusbx.ForeColor = Color.Blue
            timeout.Stop()
            LabelTimer.Start()
        End If

    End Sub

    ''' <summary>
    ''' Any change marks the names as edited, including changes made by code such as
    ''' ReadModSettings_Click.
    ''' </summary>
    Private Sub An1Name_TextChanged(sender As Object, e As EventArgs) Handles An1Name.TextChanged
        labelflag = True
    End Sub

    Private Sub An2Name_TextChanged(sender As Object, e As EventArgs) Handles An2Name.TextChanged
        labelflag = True
    End Sub

    Private Sub Dg1Name_TextChanged(sender As Object, e As EventArgs) Handles Dg1Name.TextChanged
        labelflag = True
    End Sub

    Private Sub Dg2Name_TextChanged(sender As Object, e As EventArgs) Handles Dg2Name.TextChanged
        labelflag = True
    End Sub

    Private Sub Dg3Name_TextChanged(sender As Object, e As EventArgs) Handles Dg3Name.TextChanged
        labelflag = True
    End Sub

    Private Sub Dg4Name_TextChanged(sender As Object, e As EventArgs) Handles Dg4Name.TextChanged
        labelflag = True
    End Sub

    Private Sub DataUpdate_Tick(sender As Object, e As EventArgs) Handles DataUpdate.Tick
        ' Each tick polls only the dashboard that is currently shown.
        If TabControl1.SelectedTab.Text = "Genpulse Dashboard" Then
            GenPulse.GenpulseDataUpdate()
        End If
        If TabControl1.SelectedTab.Text = "ASCO 300" Then
            ASCO300.ASCODataUpdate()
        End If
    End Sub

    Private Sub ScreenUpdate_Tick(sender As Object, e As EventArgs) Handles ScreenUpdate.Tick

        If TabControl1.SelectedTab.Text = "Genpulse Dashboard" Then
            GenPulse.GenpulseScreenUpdate()
        End If

    End Sub

    Private Sub GENAB_MouseLeave(sender As Object, e As EventArgs) Handles GENAB.MouseLeave
        ' Hides the tooltip for this meter when the pointer leaves it; the seven handlers below do
        ' the same for the other meters.
        ToolTip1.Hide(GENAB)
    End Sub

    Private Sub GENBC_MouseLeave(sender As Object, e As EventArgs) Handles GENBC.MouseLeave
        ToolTip1.Hide(GENBC)
    End Sub

    Private Sub GENCA_MouseLeave(sender As Object, e As EventArgs) Handles GENCA.MouseLeave
        ToolTip1.Hide(GENCA)
    End Sub

    Private Sub GENHZ_MouseLeave(sender As Object, e As EventArgs) Handles GENHZ.MouseLeave
        ToolTip1.Hide(GENHZ)
    End Sub

    Private Sub UTILAB_MouseLeave(sender As Object, e As EventArgs) Handles UTILAB.MouseLeave
        ToolTip1.Hide(UTILAB)
    End Sub

    Private Sub UTILBC_MouseLeave(sender As Object, e As EventArgs) Handles UTILBC.MouseLeave
        ToolTip1.Hide(UTILBC)
    End Sub

    Private Sub UTILCA_MouseLeave(sender As Object, e As EventArgs) Handles UTILCA.MouseLeave
        ToolTip1.Hide(UTILCA)
    End Sub

    Private Sub UTILHZ_MouseLeave(sender As Object, e As EventArgs) Handles UTILHZ.MouseLeave
        ToolTip1.Hide(UTILHZ)
    End Sub


    Private Sub Calib_Click(sender As Object, e As EventArgs) Handles Calib.Click
        ' The button's text is the only toggle state: it decides whether the panel and the save
        ' button are shown or hidden next.
        If Calib.Text = "Show Calibration" Then
            CalibPanel.Show()
            Calib.Text = "Hide Calibration"
            CalibSave.Show()

        Else
            CalibPanel.Hide()
            Calib.Text = "Show Calibration"
            CalibSave.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Declared with upper bound 41, so it holds 42 elements.
    ''' </summary>
    Dim modread2(41) As Integer
    Dim random As New Random()
End Class
