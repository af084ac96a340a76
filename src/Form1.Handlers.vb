' Handles the main form's controls for a serial device session, where ConnectMenu's text serves as
' the connection state. The mode menu items pick a baud rate and open SP1 on the port named in
' selectedcom, then rearrange the tab pages for that mode. Button and checkbox handlers turn user
' actions into register writes through WriteSingleRegister and WriteMultipleRegisters, always with
' 100 as the first argument. The relay toggles share the relay1 and relay2 flags and write one
' combined register. Input handlers filter numeric, IP and port fields, and closing the form shuts
' the port down.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Net

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Port name given to SP1 when a session opens. While it is Nothing, closing the form leaves
    ''' the port alone.
    ''' </summary>
    Friend selectedcom As String

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private Sub CalibSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CalibSave.Click
        ' Grows modwrite to six elements (0 to 5), keeping its contents, so Count below is 6 and
        ' six values are written starting at register 38.
        ReDim Preserve modwrite(0 To 5)
        modwrite(0) = genscale.Text
        modwrite(1) = utilscale.Text
        modwrite(2) = an1off.Text
        modwrite(3) = an1scale.Text
        modwrite(4) = an2off.Text
        modwrite(5) = an2scale.Text
        WriteMultipleRegisters(100, 38, modwrite.Count, IntByte(modwrite))
        ' Register 0 is cleared only after the six calibration values have been sent.
        WriteSingleRegister(100, 0, 0)
    End Sub
    Private Sub RL2State_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RL2State.Click
        ' Both relay handlers build the whole value of register 2 from the two flags: relay1 adds
        ' Lbit8 and relay2 adds Lbit7. With relay1 = 1 and relay2 = 0, clicking here sets relay2
        ' to 1 and writes Lbit8 Or Lbit7. The other relay's flag must still be current, because
        ' its bit is rewritten too.
        If relay2 = 1 Then relay2 = 0 Else relay2 = 1
        If relay1 = 1 Then
            If relay2 = 1 Then
                WriteSingleRegister(100, 2, Lbit8 Or Lbit7)
            Else
                WriteSingleRegister(100, 2, Lbit8)
            End If
        Else
            If relay2 = 1 Then
                WriteSingleRegister(100, 2, Lbit7)
            Else
                WriteSingleRegister(100, 2, 0)
            End If

        End If
    End Sub

    Private Sub RL1State_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RL1State.Click
        ' Same logic as the relay 2 handler, except that relay1 is flipped first.
        If relay1 = 1 Then relay1 = 0 Else relay1 = 1
        If relay1 = 1 Then
            If relay2 = 1 Then
                WriteSingleRegister(100, 2, Lbit8 Or Lbit7)
            Else
                WriteSingleRegister(100, 2, Lbit8)
            End If
        Else
            If relay2 = 1 Then
                WriteSingleRegister(100, 2, Lbit7)
            Else
                WriteSingleRegister(100, 2, 0)
            End If

        End If
    End Sub
    Private Sub genscale_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles genscale.KeyPress
        ' Lets through digits and control keys such as Backspace, so a minus sign or decimal point
        ' can't be typed. The five handlers below apply the same rule.
        If Char.IsNumber(e.KeyChar) = False AndAlso Char.IsControl(e.KeyChar) = False Then e.Handled = True
    End Sub

    Private Sub utilscale_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles utilscale.KeyPress
        If Char.IsNumber(e.KeyChar) = False AndAlso Char.IsControl(e.KeyChar) = False Then e.Handled = True
    End Sub

    Private Sub an1off_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles an1off.KeyPress
        If Char.IsNumber(e.KeyChar) = False AndAlso Char.IsControl(e.KeyChar) = False Then e.Handled = True
    End Sub

    Private Sub an1scale_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles an1scale.KeyPress
        If Char.IsNumber(e.KeyChar) = False AndAlso Char.IsControl(e.KeyChar) = False Then e.Handled = True
    End Sub

    Private Sub an2off_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles an2off.KeyPress
        If Char.IsNumber(e.KeyChar) = False AndAlso Char.IsControl(e.KeyChar) = False Then e.Handled = True
    End Sub

    Private Sub an2scale_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles an2scale.KeyPress
        If Char.IsNumber(e.KeyChar) = False AndAlso Char.IsControl(e.KeyChar) = False Then e.Handled = True
    End Sub
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        ' In VB, = Nothing on a String is also true for an empty string, so an unset or empty port
        ' name skips the cleanup.
        If selectedcom = Nothing Then
        Else
            If SP1.IsOpen = True Then
                ' EchoDisabled runs while the port is still open, before Close.
                EchoDisabled()
                SP1.Close()
            End If
        End If
    End Sub
    Public Function ToDec(ByVal HexNumber As String) As Byte
        ' The function name is the result variable and receives the parsed value. "1A" gives 26
        ' and "FF" gives 255, while "100" is too large for a Byte, so TryParse fails and the
        ' exception is thrown.
        If Byte.TryParse(HexNumber, NumberStyles.HexNumber, CultureInfo.InvariantCulture, ToDec) Then Return ToDec
        Throw New ArgumentException("Argument is invalid")
    End Function

    Private Sub Upgrade_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Upgrade.Click
        FirmwareUpdate()
    End Sub

    Private Sub UpdateToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UpdateToolStripMenuItem.Click
        ' A dashboard's polls would take the bootloader's answers, so they stop while the update runs.
        Dim polling As Boolean = DataUpdate.Enabled
        DataUpdate.Stop()
        ScreenUpdate.Stop()
        FirmwareUpdate()
        If polling Then
            DataUpdate.Start()
            ScreenUpdate.Start()
        End If
    End Sub

    Private Sub dash_Click(ByVal sender As Object, ByVal e As EventArgs) Handles dash.Click
        ' The page is there only with Genpulse Only or after a good read; the ASCO 300 poll's
        ' error path also presses this button.
        If TabControl1.TabPages.Contains(GenpulseDashTab) Then TabControl1.SelectTab(GenpulseDashTab)
    End Sub

    Private Sub Fault_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Fault.Click
        ' Writes 0 to register 1.
        WriteSingleRegister(100, 1, 0)
    End Sub

    Private Sub Label34_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label34.Click
        ' Random.Next excludes its upper bound, so the index runs from 0 to Length - 1.
        MsgBox(Phrases.phrasearray(random.Next(0, Phrases.phrasearray.Length)), MsgBoxStyle.Information, "Contoso M2M Setup")
    End Sub

    Private Sub VCOI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles VCOI.Click
        ' An empty box gets its caret placed at position 0.
        If VCOI.Text.Length = 0 Then VCOI.Select(VCOI.Text.Length, 0)
    End Sub

    Private Sub VCOP_Click(ByVal sender As Object, ByVal e As EventArgs) Handles VCOP.Click
        If VCOP.Text.Length = 0 Then VCOP.Select(VCOP.Text.Length, 0)
    End Sub
    ''' <summary>
    ''' Has no Handles clause, so it runs only if wired elsewhere. It reads 24 registers starting at
    ''' 20, and any exception is discarded.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ReadHoldingRegisters(100, 20, 24)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Drops pending received and unsent bytes.
        f1.SP1.DiscardInBuffer()
        f1.SP1.DiscardOutBuffer()
    End Sub
    Private Sub HighBaud_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HighBaud.Click
        ' The string is converted to an Integer when assigned. Each of the three baud items
        ' unchecks the other two, so they behave as one choice.
        SP1.BaudRate = "115200"
        MidBaud.Checked = False
        LowBaud.Checked = False
        HighBaud.Checked = True
    End Sub

    Private Sub MidBaud_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MidBaud.Click
        SP1.BaudRate = "19200"
        HighBaud.Checked = False
        LowBaud.Checked = False
        MidBaud.Checked = True
    End Sub

    Private Sub LowBaud_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LowBaud.Click
        SP1.BaudRate = "9600"
        MidBaud.Checked = False
        HighBaud.Checked = False
        LowBaud.Checked = True
    End Sub
    Private Sub VCWI_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles VCWI.Leave
        Dim address As IPAddress = Nothing
        ' IPAddress.TryParse also accepts short forms such as "10.1" and IPv6 text, so exactly
        ' three dots are also required. For example, "192.168.1" parses but has two dots, so focus
        ' returns to the box. Empty text fails too, so an enabled field can't be left blank.
        If IPAddress.TryParse(VCWI.Text, address) = False Or VCWI.Text.Count(Function(c) c = ".") <> 3 Then
            VCWI.Focus()
        End If
    End Sub
    Private Sub VCWM_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles VCWM.Leave
        Dim address As IPAddress = Nothing
        If IPAddress.TryParse(VCWM.Text, address) = False Or VCWM.Text.Count(Function(c) c = ".") <> 3 Then
            VCWM.Focus()
        End If
    End Sub
    Private Sub VCWG_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles VCWG.Leave
        Dim address As IPAddress = Nothing
        If IPAddress.TryParse(VCWG.Text, address) = False Or VCWG.Text.Count(Function(c) c = ".") <> 3 Then
            VCWG.Focus()
        End If
    End Sub

    Private Sub DHCPButtonW_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DHCPButtonW.Click
        ' The DHCP and Static buttons clear each other. DHCP disables the three address boxes, so
        ' their Leave checks no longer hold focus.
        StaticButtonW.Checked = False
        VCWI.Enabled = False
        VCWM.Enabled = False
        VCWG.Enabled = False
    End Sub

    Private Sub StaticButtonW_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StaticButtonW.Click
        DHCPButtonW.Checked = False
        VCWI.Enabled = True
        VCWM.Enabled = True
        VCWG.Enabled = True
    End Sub

    Private Sub DHCPButtonE_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DHCPButtonE.Click
        ' Same pattern for the second set of address boxes.
        StaticButtonE.Checked = False
        VCEI.Enabled = False
        VCEM.Enabled = False
        VCEG.Enabled = False
    End Sub

    Private Sub StaticButtonE_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StaticButtonE.Click
        DHCPButtonE.Checked = False
        VCEI.Enabled = True
        VCEM.Enabled = True
        VCEG.Enabled = True
    End Sub
    Private Sub VCEI_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles VCEI.Leave
        Dim address As IPAddress = Nothing
        ' Same check as the first set of address boxes.
        If IPAddress.TryParse(VCEI.Text, address) = False Or VCEI.Text.Count(Function(c) c = ".") <> 3 Then
            VCEI.Focus()
        End If
    End Sub
    Private Sub VCEM_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles VCEM.Leave
        Dim address As IPAddress = Nothing
        If IPAddress.TryParse(VCEM.Text, address) = False Or VCEM.Text.Count(Function(c) c = ".") <> 3 Then
            VCEM.Focus()
        End If
    End Sub
    Private Sub VCEG_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles VCEG.Leave
        Dim address As IPAddress = Nothing
        If IPAddress.TryParse(VCEG.Text, address) = False Or VCEG.Text.Count(Function(c) c = ".") <> 3 Then
            VCEG.Focus()
        End If
    End Sub

    Private Sub GenpulseOnlyMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GenpulseOnlyMenuItem1.Click
        f1.GenpulseOnlyMenuItem1.Checked = True
        f1.ASCOOnlyMenuItem1.Checked = False
        ' Sets 19200 before the port opens, so the port opens at that rate. If already connected,
        ' only the check marks and the rate change.
        MidBaud.PerformClick()
        If ConnectMenu.Text = "Connect" Then
            ' The port opens first, so a port that fails to open leaves the form as it was.
            If Not OpenSelectedPort() Then Exit Sub
            ' Unlike the mode below, BaudMenu and ComMenu stay enabled here.
            UpdateToolStripMenuItem.Enabled = True
            statusbx.Text = "Connected"
            statusbx.ForeColor = Color.Green

            ConnectMenu.Text = "Disconnect"
            LoadDefaultsToolStripMenuItem.Enabled = False
            SaveSettingsToolStripMenuItem.Enabled = False
            ReadSettingsToolStripMenuItem.Enabled = False
            WithModemToolStripMenuItem.Visible = False
            NoModemToolStripMenuItem1.Visible = False
            ' This mode's two pages are added, then the general setting pages are removed.
            TabControl1.TabPages.Add(GenpulseTab)
            TabControl1.TabPages.Add(GenpulseDashTab)
            ' Selected before the other pages go: Mono keeps index 0 when the selected first page is
            ' removed, and would neither show this page nor raise Selected for it.
            TabControl1.SelectTab(GenpulseTab)
            TabControl1.TabPages.Remove(EthernetTab)
            TabControl1.TabPages.Remove(WirelessTab)
            TabControl1.TabPages.Remove(ModemPage)
            TabControl1.TabPages.Remove(ModbusTab)

        End If
    End Sub

    ''' <summary>
    ''' Opens the chosen port for a No Modem session. A port left open by a firmware update while
    ''' disconnected is closed first, as With Modem does. A port that fails to open shows
    ''' Connection Failed and gives False.
    ''' </summary>
    Private Function OpenSelectedPort() As Boolean
        Try
            ' Any exception from Close, from setting PortName (for example, Nothing in
            ' selectedcom) or from Open lands in the Catch.
            If SP1.IsOpen = True Then SP1.Close()
            SP1.PortName = selectedcom
            SP1.Open()
            Return True
        Catch ex As Exception
            statusbx.Text = "Connection Failed"
            statusbx.ForeColor = Color.Red
            Return False
        End Try
    End Function

    Private Sub ASCOOnlyMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASCOOnlyMenuItem1.Click
        f1.GenpulseOnlyMenuItem1.Checked = False
        f1.ASCOOnlyMenuItem1.Checked = True
        ' Sets 9600 before opening. After connecting, BaudMenu and ComMenu are disabled, so the
        ' rate and port can't change during the session.
        LowBaud.PerformClick()
        If ConnectMenu.Text = "Connect" Then
            ' The port opens first, so a port that fails to open leaves the form as it was.
            If Not OpenSelectedPort() Then Exit Sub
            UpdateToolStripMenuItem.Enabled = True
            statusbx.Text = "Connected"
            statusbx.ForeColor = Color.Green

            ConnectMenu.Text = "Disconnect"
            BaudMenu.Enabled = False
            ComMenu.Enabled = False
            LoadDefaultsToolStripMenuItem.Enabled = False
            SaveSettingsToolStripMenuItem.Enabled = False
            ReadSettingsToolStripMenuItem.Enabled = False
            WithModemToolStripMenuItem.Visible = False
            NoModemToolStripMenuItem1.Visible = False

            TabControl1.TabPages.Add(ASCODashTab)
            ' Selected before the other pages go: Mono keeps index 0 when the selected first page is
            ' removed, and would neither show this page nor raise Selected for it.
            TabControl1.SelectTab(ASCODashTab)
            ' Removes every other page, leaving only this dashboard.
            TabControl1.TabPages.Remove(GenpulseTab)
            TabControl1.TabPages.Remove(GenpulseDashTab)
            TabControl1.TabPages.Remove(EthernetTab)
            TabControl1.TabPages.Remove(WirelessTab)
            TabControl1.TabPages.Remove(ModemPage)
            TabControl1.TabPages.Remove(ModbusTab)

        End If
    End Sub
    Private Sub WithModemToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WithModemToolStripMenuItem.Click
        If ConnectMenu.Text = "Connect" Then
            If SP1.IsOpen = True Then SP1.Close()
            ' Records the session type for other code.
            currentconnection = 1
            SP1.PortName = selectedcom
            ' Sets NewLine to a single NUL character, so line-based reads and writes on SP1 end at
            ' byte 0.
            SP1.NewLine = System.Text.Encoding.ASCII.GetChars(New Byte() {0})
            ' A port that fails to open stays closed, and the Else branch below reports it.
            Try
                SP1.Open()
            Catch ex As Exception
            End Try
            If SP1.IsOpen = True Then
                ' Going through -1 and back makes SelectedIndexChanged fire for the same item,
                ' because reassigning an unchanged index raises no event.
                If Not VCOD.SelectedIndex = -1 Then
                    Dim index As Integer = VCOD.SelectedIndex
                    VCOD.SelectedIndex = -1
                    VCOD.ResetText()
                    VCOD.SelectedIndex = index
                End If
                statusbx.Text = "Connected"
                statusbx.ForeColor = Color.Green

                ConnectMenu.Text = "Disconnect"
                LoadDefaultsToolStripMenuItem.Enabled = True
                SaveSettingsToolStripMenuItem.Enabled = True
                ReadSettingsToolStripMenuItem.Enabled = True

                BaudMenu.Enabled = False
                ' GetGeneral runs only after the port is open and the status shows Connected.
                GetGeneral()
                UpdateToolStripMenuItem.Enabled = True
                WithModemToolStripMenuItem.Visible = False
                NoModemToolStripMenuItem1.Visible = False
            Else
                ' Leaves the menu ready for another attempt.
                ConnectMenu.Text = "Connect"
                statusbx.Text = "Connection Failed"
                statusbx.ForeColor = Color.Red
            End If
        End If

    End Sub
    Private Sub VCWL_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles VCWL.TextChanged
        ' Val reads the leading number, so "70000" becomes "65535" and empty text counts as 0. The
        ' assignment raises TextChanged again, but 65535 passes, so it stops there.
        If Val(VCWL.Text) > 65535 Then
            VCWL.Text = "65535"
        End If
    End Sub

    Private Sub VCEL_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles VCEL.TextChanged
        If Val(VCEL.Text) > 65535 Then
            VCEL.Text = "65535"
        End If
    End Sub
    Private Sub Button1_Click_1(ByVal sender As Object, ByVal e As EventArgs)
        ' Reads the text as hex, so "FF" becomes 255, stored back as text. Non-hex text throws
        ' FormatException. Like the other Button1 handler, it has no Handles clause.
        f1.VCWL.Text = Convert.ToInt32(VCWL.Text, 16)
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Finally makes sure the base Dispose runs even if disposing the components throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
