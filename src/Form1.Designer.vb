<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents ModbusTab As System.Windows.Forms.TabPage
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents ModemPage As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents VCNN As System.Windows.Forms.TextBox
    Friend WithEvents VCNT As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents VCNS As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents VCOI As System.Windows.Forms.MaskedTextBox
    Friend WithEvents VCOD As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents VCOZ As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents VCOL As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents VCR3 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents VCR2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents VCR1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents VCDP As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents VCDU As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents VCDS As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents VCMP As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents VCMU As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents VCMN As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents VCMB As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents VCMS As System.Windows.Forms.TextBox
    Friend WithEvents GenpulseTab As System.Windows.Forms.TabPage
    Friend WithEvents timeout As System.Windows.Forms.Timer
    Friend WithEvents SP1 As System.IO.Ports.SerialPort
    Friend WithEvents ConnectMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReadSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadDefaultsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dash As System.Windows.Forms.Button
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents AB As System.Windows.Forms.TextBox
    Friend WithEvents MH As System.Windows.Forms.TextBox
    Friend WithEvents ET As System.Windows.Forms.TextBox
    Friend WithEvents EF As System.Windows.Forms.TextBox
    Friend WithEvents PF As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ModbusTab = New TabPage()
        Me.ComboBox1 = New ComboBox()
        Me.TabControl1 = New TabControl()
        Me.ModemPage = New TabPage()
        Me.GroupBox5 = New GroupBox()
        Me.Label10 = New Label()
        Me.Label12 = New Label()
        Me.VCNN = New TextBox()
        Me.VCNT = New TextBox()
        Me.Label11 = New Label()
        Me.VCNS = New TextBox()
        Me.GroupBox6 = New GroupBox()
        Me.VCOI = New MaskedTextBox()
        Me.VCOD = New ComboBox()
        Me.Label18 = New Label()
        Me.Label22 = New Label()
        Me.VCOZ = New ComboBox()
        Me.Label13 = New Label()
        Me.VCOL = New TextBox()
        Me.Label14 = New Label()
        Me.Label21 = New Label()
        Me.GroupBox1 = New GroupBox()
        Me.Label3 = New Label()
        Me.VCR3 = New TextBox()
        Me.Label2 = New Label()
        Me.VCR2 = New TextBox()
        Me.Label1 = New Label()
        Me.VCR1 = New TextBox()
        Me.GroupBox2 = New GroupBox()
        Me.Label4 = New Label()
        Me.VCDP = New TextBox()
        Me.Label5 = New Label()
        Me.VCDU = New TextBox()
        Me.Label6 = New Label()
        Me.VCDS = New TextBox()
        Me.GroupBox3 = New GroupBox()
        Me.Label19 = New Label()
        Me.VCMP = New TextBox()
        Me.Label20 = New Label()
        Me.VCMU = New TextBox()
        Me.Label15 = New Label()
        Me.VCMN = New TextBox()
        Me.Label16 = New Label()
        Me.VCMB = New TextBox()
        Me.Label17 = New Label()
        Me.VCMS = New TextBox()
        Me.GenpulseTab = New TabPage()
        Me.timeout = New Timer(Me.components)
        Me.SP1 = New System.IO.Ports.SerialPort(Me.components)
        Me.ConnectMenu = New ToolStripMenuItem()
        Me.MenuStrip = New MenuStrip()
        Me.FileMenu = New ToolStripMenuItem()
        Me.SaveSettingsToolStripMenuItem = New ToolStripMenuItem()
        Me.ReadSettingsToolStripMenuItem = New ToolStripMenuItem()
        Me.LoadDefaultsToolStripMenuItem = New ToolStripMenuItem()
        Me.ClearAllToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStripSeparator1 = New ToolStripSeparator()
        Me.ExitToolStripMenuItem = New ToolStripMenuItem()
        Me.ComMenu = New ToolStripMenuItem()
        Me.dash = New Button()
        Me.GroupBox7 = New GroupBox()
        Me.AB = New TextBox()
        Me.MH = New TextBox()
        Me.ET = New TextBox()
        Me.EF = New TextBox()
        Me.PF = New TextBox()
        Me.Label28 = New Label()
        Me.Label26 = New Label()
        Me.Label25 = New Label()
        Me.Label24 = New Label()
        Me.Label23 = New Label()
        Me.GroupBox11 = New GroupBox()
        Me.UVOver = New TextBox()
        Me.UVUnder = New TextBox()
        Me.GVOver = New TextBox()
        Me.GVUnder = New TextBox()
        Me.FOver = New TextBox()
        Me.FUnder = New TextBox()
        Me.Label40 = New Label()
        Me.Label39 = New Label()
        Me.Label38 = New Label()
        Me.Label37 = New Label()
        Me.Label29 = New Label()
        Me.Label30 = New Label()
        Me.GroupBox8 = New GroupBox()
        Me.An2Name = New TextBox()
        Me.An1Name = New TextBox()
        Me.An2EN = New ComboBox()
        Me.An1EN = New ComboBox()
        Me.Label42 = New Label()
        Me.Label41 = New Label()
        Me.An2H = New TextBox()
        Me.An2L = New TextBox()
        Me.An1H = New TextBox()
        Me.An1L = New TextBox()
        Me.GroupBox10 = New GroupBox()
        Me.GStopEN = New CheckBox()
        Me.GStartEN = New CheckBox()
        Me.MREN = New CheckBox()
        Me.EPEN = New CheckBox()
        Me.EFEN = New CheckBox()
        Me.PREN = New CheckBox()
        Me.PFEN = New CheckBox()
        Me.GroupBox9 = New GroupBox()
        Me.Dg4Name = New TextBox()
        Me.Dg3Name = New TextBox()
        Me.Dg2Name = New TextBox()
        Me.Dg1Name = New TextBox()
        Me.Dg4P = New ComboBox()
        Me.Dg3P = New ComboBox()
        Me.Dg2P = New ComboBox()
        Me.Dg1P = New ComboBox()
        Me.Dg4EN = New ComboBox()
        Me.Dg3EN = New ComboBox()
        Me.Dg2EN = New ComboBox()
        Me.Dg1EN = New ComboBox()
        Me.UtilPhase = New CheckBox()
        Me.Label31 = New Label()
        Me.GenPhase = New CheckBox()
        Me.Label27 = New Label()
        Me.GenFreq = New CheckBox()
        Me.Label32 = New Label()
        Me.SaveModSettings = New Button()
        Me.ReadModSettings = New Button()
        Me.GenpulseDashTab = New TabPage()
        Me.stat = New LBSoft.IndustrialCtrls.Leds.LBLed()
        Me.statuslb = New Label()
        Me.RL2State = New LBSoft.IndustrialCtrls.Leds.LBLed()
        Me.RL1State = New LBSoft.IndustrialCtrls.Leds.LBLed()
        Me.Fault = New LBSoft.IndustrialCtrls.Leds.LBLed()
        Me.Label35 = New Label()
        Me.Label36 = New Label()
        Me.Label43 = New Label()
        Me.Label44 = New Label()
        Me.Hours = New LBSoft.IndustrialCtrls.Meters.LBDigitalMeter()
        Me.AN2volts = New LBSoft.IndustrialCtrls.Meters.LBDigitalMeter()
        Me.AN1Volts = New LBSoft.IndustrialCtrls.Meters.LBDigitalMeter()
        Me.BattVolts = New LBSoft.IndustrialCtrls.Meters.LBDigitalMeter()
        Me.LoadVolts = New LBSoft.IndustrialCtrls.Meters.LBDigitalMeter()
        Me.UTILHZ = New AGauge.AGauge()
        Me.UTILCA = New AGauge.AGauge()
        Me.UTILBC = New AGauge.AGauge()
        Me.UTILAB = New AGauge.AGauge()
        Me.rly2 = New Label()
        Me.Label45 = New Label()
        Me.CalibPanel = New Panel()
        Me.an2off = New TextBox()
        Me.Label46 = New Label()
        Me.an2scale = New TextBox()
        Me.Label47 = New Label()
        Me.an1scale = New TextBox()
        Me.Label48 = New Label()
        Me.an1off = New TextBox()
        Me.Label49 = New Label()
        Me.utilscale = New TextBox()
        Me.Label50 = New Label()
        Me.genscale = New TextBox()
        Me.Label33 = New Label()
        Me.Calib = New Button()
        Me.Faultbx = New Label()
        Me.GENHZ = New AGauge.AGauge()
        Me.GENCA = New AGauge.AGauge()
        Me.GENBC = New AGauge.AGauge()
        Me.GENAB = New AGauge.AGauge()
        Me.CalibSave = New Button()
        Me.rly1 = New Label()
        Me.DataUpdate = New Timer(Me.components)
        Me.ScreenUpdate = New Timer(Me.components)
        Me.ToolTip1 = New ToolTip(Me.components)
        Me.Timer1 = New Timer(Me.components)
        Me.Timer2 = New Timer(Me.components)
        Me.Timer3 = New Timer(Me.components)
        Me.PictureBox1 = New PictureBox()
        Me.PictureBox5 = New PictureBox()
        Me.PictureBox4 = New PictureBox()
        Me.PictureBox3 = New PictureBox()
        Me.PictureBox2 = New PictureBox()
        Me.UpdateToolStripMenuItem = New ToolStripMenuItem()
        Me.UpdateDialog = New OpenFileDialog()
        Me.Upgrade = New Button()
        Me.LabelTimer = New Timer(Me.components)
        Me.statusbx = New Label()
        Me.Label34 = New Label()
        Me.VCOP = New MaskedTextBox()
        Me.Label51 = New Label()
        Me.BaudMenu = New ToolStripMenuItem()
        Me.HighBaud = New ToolStripMenuItem()
        Me.LowBaud = New ToolStripMenuItem()
        Me.ASCODashTab = New TabPage()
        Me.GroupBox12 = New GroupBox()
        Me.ASGENBCRAW = New Label()
        Me.ASGENCARAW = New Label()
        Me.ASGENABRAW = New Label()
        Me.ASUTIL = New GroupBox()
        Me.Label56 = New Label()
        Me.Label57 = New Label()
        Me.Label58 = New Label()
        Me.Label59 = New Label()
        Me.ASUTILAB = New LBSoft.IndustrialCtrls.Meters.LBDigitalMeter()
        Me.ASUTILBC = New LBSoft.IndustrialCtrls.Meters.LBDigitalMeter()
        Me.ASUTILCA = New LBSoft.IndustrialCtrls.Meters.LBDigitalMeter()
        Me.ASUTILHZ = New LBSoft.IndustrialCtrls.Meters.LBDigitalMeter()
        Me.ASTIME = New GroupBox()
        Me.Label62 = New Label()
        Me.ASTRDELAY = New LBSoft.IndustrialCtrls.Meters.LBDigitalMeter()
        Me.Label61 = New Label()
        Me.ASRTDELAY = New LBSoft.IndustrialCtrls.Meters.LBDigitalMeter()
        Me.Label60 = New Label()
        Me.ASACTIVETD = New Label()
        Me.ASMODELABEL = New Label()
        Me.ASTIMER = New LBSoft.IndustrialCtrls.Meters.LBDigitalMeter()
        Me.ASUTILRAW = New GroupBox()
        Me.ASUTILBCRAW = New Label()
        Me.ASUTILCARAW = New Label()
        Me.ASUTILABRAW = New Label()
        Me.ASGEN = New GroupBox()
        Me.Label55 = New Label()
        Me.Label54 = New Label()
        Me.Label53 = New Label()
        Me.Label52 = New Label()
        Me.ASGENAB = New LBSoft.IndustrialCtrls.Meters.LBDigitalMeter()
        Me.ASGENBC = New LBSoft.IndustrialCtrls.Meters.LBDigitalMeter()
        Me.ASGENCA = New LBSoft.IndustrialCtrls.Meters.LBDigitalMeter()
        Me.ASGENHZ = New LBSoft.IndustrialCtrls.Meters.LBDigitalMeter()
        Me.GroupBox13 = New GroupBox()
        Me.Label66 = New Label()
        Me.Label63 = New Label()
        Me.Label64 = New Label()
        Me.Label65 = New Label()
        Me.GroupBox15 = New GroupBox()
        Me.ASAN1RAW = New Label()
        Me.ASAN2RAW = New Label()
        Me.GroupBox14 = New GroupBox()
        Me.MC1LABEL = New Label()
        Me.MC3LABEL = New Label()
        Me.MCLABEL2 = New Label()
        Me.ASMCPORT3 = New Label()
        Me.ASMCPORT2 = New Label()
        Me.ASMCPORT1 = New Label()
        Me.ASBATT = New Label()
        Me.ASEXERCISE = New Label()
        Me.ASSOFT = New Label()
        Me.ASID = New Label()
        Me.Label77 = New Label()
        Me.ASMODE = New Label()
        Me.Label71 = New Label()
        Me.Label70 = New Label()
        Me.Label69 = New Label()
        Me.ASFAULTIND = New LBSoft.IndustrialCtrls.Buttons.LBButton()
        Me.ASESTATUS = New LBSoft.IndustrialCtrls.Buttons.LBButton()
        Me.GroupBox16 = New GroupBox()
        Me.ASUTILSCALE = New Label()
        Me.ASGENSCALE = New Label()
        Me.Label83 = New Label()
        Me.Label84 = New Label()
        Me.ASFREQDROP = New Label()
        Me.ASFREQPICK = New Label()
        Me.Label79 = New Label()
        Me.Label80 = New Label()
        Me.ASUTILDROP = New Label()
        Me.ASUTILPICK = New Label()
        Me.Label74 = New Label()
        Me.Label75 = New Label()
        Me.ASGENDROP = New Label()
        Me.ASGENPICK = New Label()
        Me.Label73 = New Label()
        Me.Label76 = New Label()
        Me.ASNSTATUS = New LBSoft.IndustrialCtrls.Buttons.LBButton()
        Me.MidBaud = New ToolStripMenuItem()
        Me.PictureBox7 = New PictureBox()
        Me.PictureBox6 = New PictureBox()
        Me.PictureBox12 = New PictureBox()
        Me.PictureBox10 = New PictureBox()
        Me.PictureBox13 = New PictureBox()
        Me.PictureBox11 = New PictureBox()
        Me.PictureBox9 = New PictureBox()
        Me.PictureBox8 = New PictureBox()
        Me.EthernetTab = New TabPage()
        Me.WirelessTab = New TabPage()
        Me.GroupBox4 = New GroupBox()
        Me.VCWS = New ComboBox()
        Me.Label7 = New Label()
        Me.Label8 = New Label()
        Me.VCWP = New TextBox()
        Me.Label9 = New Label()
        Me.VCWA = New TextBox()
        Me.GroupBox18 = New GroupBox()
        Me.Label67 = New Label()
        Me.Label68 = New Label()
        Me.Label72 = New Label()
        Me.StaticButtonW = New RadioButton()
        Me.DHCPButtonW = New RadioButton()
        Me.VCWG = New TextBox()
        Me.VCWM = New TextBox()
        Me.VCWI = New TextBox()
        Me.GroupBox19 = New GroupBox()
        Me.Label81 = New Label()
        Me.VCEG = New TextBox()
        Me.VCEM = New TextBox()
        Me.VCEI = New TextBox()
        Me.StaticButtonE = New RadioButton()
        Me.DHCPButtonE = New RadioButton()
        Me.Label82 = New Label()
        Me.Label85 = New Label()
        Me.Label86 = New Label()
        Me.Label78 = New Label()
        Me.VCB3 = New ComboBox()
        Me.VCB4 = New ComboBox()
        Me.VCEL = New TextBox()
        Me.Label90 = New Label()
        Me.VCWL = New TextBox()
        Me.Label91 = New Label()
        Me.VCEX = New TextBox()
        Me.GroupBox21 = New GroupBox()
        Me.GroupBox22 = New GroupBox()
        Me.VCWX = New TextBox()
        Me.WithModemToolStripMenuItem = New ToolStripMenuItem()
        Me.NoModemToolStripMenuItem1 = New ToolStripMenuItem()
        Me.GenpulseOnlyMenuItem1 = New ToolStripMenuItem()
        Me.ASCOOnlyMenuItem1 = New ToolStripMenuItem()
        Me.Label92 = New Label()
        Me.EXHours = New LBSoft.IndustrialCtrls.Meters.LBDigitalMeter()
        Me.VCCY = New Label()
        Me.VCCV = New Label()
        Me.Label94 = New Label()
        Me.Label93 = New Label()
        Me.Label95 = New Label()
        Me.GroupBox20 = New GroupBox()
        Me.VCBC = New ComboBox()
        Me.Label89 = New Label()
        Me.VCB1 = New ComboBox()
        Me.Label88 = New Label()
        Me.VCB2 = New ComboBox()
        Me.Label87 = New Label()
        Me.ModbusTab.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.ModemPage.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GenpulseTab.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GenpulseDashTab.SuspendLayout()
        Me.CalibPanel.SuspendLayout()
        Me.ASCODashTab.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.ASUTIL.SuspendLayout()
        Me.ASTIME.SuspendLayout()
        Me.ASUTILRAW.SuspendLayout()
        Me.ASGEN.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.EthernetTab.SuspendLayout()
        Me.WirelessTab.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.SuspendLayout()
        Me.MenuStrip.Items.AddRange(New ToolStripItem() {Me.FileMenu, Me.ComMenu, Me.BaudMenu, Me.ConnectMenu, Me.UpdateToolStripMenuItem})
        Me.MenuStrip.Name = "MenuStrip"
        Me.FileMenu.DropDownItems.AddRange(New ToolStripItem() {Me.SaveSettingsToolStripMenuItem, Me.ReadSettingsToolStripMenuItem, Me.LoadDefaultsToolStripMenuItem, Me.ClearAllToolStripMenuItem, Me.ToolStripSeparator1, Me.ExitToolStripMenuItem})
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Text = "File"
        Me.SaveSettingsToolStripMenuItem.Name = "SaveSettingsToolStripMenuItem"
        Me.SaveSettingsToolStripMenuItem.Text = "Save Settings"
        Me.SaveSettingsToolStripMenuItem.Enabled = False
        Me.ReadSettingsToolStripMenuItem.Name = "ReadSettingsToolStripMenuItem"
        Me.ReadSettingsToolStripMenuItem.Text = "Read Settings"
        Me.ReadSettingsToolStripMenuItem.Enabled = False
        Me.LoadDefaultsToolStripMenuItem.Name = "LoadDefaultsToolStripMenuItem"
        Me.LoadDefaultsToolStripMenuItem.Text = "Load Defaults"
        Me.LoadDefaultsToolStripMenuItem.Enabled = False
        Me.ClearAllToolStripMenuItem.Name = "ClearAllToolStripMenuItem"
        Me.ClearAllToolStripMenuItem.Text = "Clear All"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Text = "Exit"
        Me.ComMenu.Name = "ComMenu"
        Me.ComMenu.Text = "COM Port"
        Me.BaudMenu.DropDownItems.AddRange(New ToolStripItem() {Me.HighBaud, Me.MidBaud, Me.LowBaud})
        Me.BaudMenu.Name = "BaudMenu"
        Me.BaudMenu.Text = "Baud"
        Me.HighBaud.Name = "HighBaud"
        Me.HighBaud.Text = "115200"
        Me.MidBaud.Name = "MidBaud"
        Me.MidBaud.Text = "19200"
        Me.LowBaud.Name = "LowBaud"
        Me.LowBaud.Text = "9600"
        Me.ConnectMenu.DropDownItems.AddRange(New ToolStripItem() {Me.WithModemToolStripMenuItem, Me.NoModemToolStripMenuItem1})
        Me.ConnectMenu.Name = "ConnectMenu"
        Me.ConnectMenu.Text = "Connect"
        Me.ConnectMenu.Enabled = False
        Me.WithModemToolStripMenuItem.Name = "WithModemToolStripMenuItem"
        Me.WithModemToolStripMenuItem.Text = "With Modem"
        Me.NoModemToolStripMenuItem1.DropDownItems.AddRange(New ToolStripItem() {Me.GenpulseOnlyMenuItem1, Me.ASCOOnlyMenuItem1})
        Me.NoModemToolStripMenuItem1.Name = "NoModemToolStripMenuItem1"
        Me.NoModemToolStripMenuItem1.Text = "No Modem"
        Me.GenpulseOnlyMenuItem1.Name = "GenpulseOnlyMenuItem1"
        Me.GenpulseOnlyMenuItem1.Text = "Genpulse Only"
        Me.ASCOOnlyMenuItem1.Name = "ASCOOnlyMenuItem1"
        Me.ASCOOnlyMenuItem1.Text = "ASCO Only"
        Me.UpdateToolStripMenuItem.Name = "UpdateToolStripMenuItem"
        Me.UpdateToolStripMenuItem.Text = "Update"
        Me.UpdateToolStripMenuItem.Enabled = False
        Me.MenuStrip.Location = New Point(0, 0)
        Me.MenuStrip.Size = New Size(884, 24)
        Me.Label10.Location = New Point(8, 25)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New Size(114, 17)
        Me.Label10.Text = "Network Name"
        Me.VCNN.Location = New Point(126, 22)
        Me.VCNN.Name = "VCNN"
        Me.VCNN.Size = New Size(140, 21)
        Me.VCNN.Tag = "1"
        Me.Label12.Location = New Point(8, 52)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New Size(114, 17)
        Me.Label12.Text = "Network Type"
        Me.VCNT.Location = New Point(126, 49)
        Me.VCNT.Name = "VCNT"
        Me.VCNT.Size = New Size(140, 21)
        Me.VCNT.Tag = "2"
        Me.Label11.Location = New Point(8, 79)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New Size(114, 17)
        Me.Label11.Text = "Network Slot"
        Me.VCNS.Location = New Point(126, 76)
        Me.VCNS.Name = "VCNS"
        Me.VCNS.Size = New Size(140, 21)
        Me.VCNS.Tag = "3"
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.VCNN)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.VCNT)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.VCNS)
        Me.GroupBox5.Location = New Point(8, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New Size(280, 107)
        Me.GroupBox5.Tag = "1"
        Me.GroupBox5.Text = "Network"
        Me.Label13.Location = New Point(8, 25)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New Size(114, 17)
        Me.Label13.Text = "Location"
        Me.VCOL.Location = New Point(126, 22)
        Me.VCOL.Name = "VCOL"
        Me.VCOL.Size = New Size(140, 21)
        Me.VCOL.Tag = "1"
        Me.Label14.Location = New Point(8, 52)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New Size(114, 17)
        Me.Label14.Text = "Unit ID (1-255)"
        Me.VCOI.Location = New Point(126, 49)
        Me.VCOI.Name = "VCOI"
        Me.VCOI.Size = New Size(140, 21)
        Me.Label51.Location = New Point(8, 79)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New Size(114, 17)
        Me.Label51.Text = "Unit PIN"
        Me.VCOP.Location = New Point(126, 76)
        Me.VCOP.Name = "VCOP"
        Me.VCOP.Size = New Size(140, 21)
        Me.Label18.Location = New Point(8, 106)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New Size(114, 17)
        Me.Label18.Text = "Device"
        Me.VCOD.Items.AddRange(New Object() {"Modbus", "Genpulse", "ASCO 300"})
        Me.VCOD.Location = New Point(126, 103)
        Me.VCOD.Name = "VCOD"
        Me.VCOD.Size = New Size(140, 21)
        Me.Label22.Location = New Point(8, 133)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New Size(114, 17)
        Me.Label22.Text = "Zone"
        Me.VCOZ.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8"})
        Me.VCOZ.Location = New Point(126, 130)
        Me.VCOZ.Name = "VCOZ"
        Me.VCOZ.Size = New Size(140, 21)
        Me.GroupBox6.Controls.Add(Me.Label13)
        Me.GroupBox6.Controls.Add(Me.VCOL)
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Controls.Add(Me.VCOI)
        Me.GroupBox6.Controls.Add(Me.Label51)
        Me.GroupBox6.Controls.Add(Me.VCOP)
        Me.GroupBox6.Controls.Add(Me.Label18)
        Me.GroupBox6.Controls.Add(Me.VCOD)
        Me.GroupBox6.Controls.Add(Me.Label22)
        Me.GroupBox6.Controls.Add(Me.VCOZ)
        Me.GroupBox6.Location = New Point(8, 121)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New Size(280, 161)
        Me.GroupBox6.Tag = "2"
        Me.GroupBox6.Text = "Unit"
        Me.Label1.Location = New Point(8, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New Size(114, 17)
        Me.Label1.Text = "Radio 1"
        Me.VCR1.Location = New Point(126, 22)
        Me.VCR1.Name = "VCR1"
        Me.VCR1.Size = New Size(140, 21)
        Me.VCR1.Tag = "1"
        Me.Label2.Location = New Point(8, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New Size(114, 17)
        Me.Label2.Text = "Radio 2"
        Me.VCR2.Location = New Point(126, 49)
        Me.VCR2.Name = "VCR2"
        Me.VCR2.Size = New Size(140, 21)
        Me.VCR2.Tag = "2"
        Me.Label3.Location = New Point(8, 79)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New Size(114, 17)
        Me.Label3.Text = "Radio 3"
        Me.VCR3.Location = New Point(126, 76)
        Me.VCR3.Name = "VCR3"
        Me.VCR3.Size = New Size(140, 21)
        Me.VCR3.Tag = "3"
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.VCR1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.VCR2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.VCR3)
        Me.GroupBox1.Location = New Point(8, 288)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New Size(280, 107)
        Me.GroupBox1.Tag = "3"
        Me.GroupBox1.Text = "Radio"
        Me.Label4.Location = New Point(8, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New Size(114, 17)
        Me.Label4.Text = "Data Port"
        Me.VCDP.Location = New Point(126, 22)
        Me.VCDP.Name = "VCDP"
        Me.VCDP.Size = New Size(140, 21)
        Me.VCDP.Tag = "1"
        Me.Label5.Location = New Point(8, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New Size(114, 17)
        Me.Label5.Text = "Data User"
        Me.VCDU.Location = New Point(126, 49)
        Me.VCDU.Name = "VCDU"
        Me.VCDU.Size = New Size(140, 21)
        Me.VCDU.Tag = "2"
        Me.Label6.Location = New Point(8, 79)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New Size(114, 17)
        Me.Label6.Text = "Data Server"
        Me.VCDS.Location = New Point(126, 76)
        Me.VCDS.Name = "VCDS"
        Me.VCDS.Size = New Size(140, 21)
        Me.VCDS.Tag = "3"
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.VCDP)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.VCDU)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.VCDS)
        Me.GroupBox2.Location = New Point(296, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New Size(280, 107)
        Me.GroupBox2.Tag = "4"
        Me.GroupBox2.Text = "Data"
        Me.Label19.Location = New Point(8, 25)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New Size(114, 17)
        Me.Label19.Text = "Monitor Port"
        Me.VCMP.Location = New Point(126, 22)
        Me.VCMP.Name = "VCMP"
        Me.VCMP.Size = New Size(140, 21)
        Me.VCMP.Tag = "1"
        Me.Label20.Location = New Point(8, 52)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New Size(114, 17)
        Me.Label20.Text = "Monitor User"
        Me.VCMU.Location = New Point(126, 49)
        Me.VCMU.Name = "VCMU"
        Me.VCMU.Size = New Size(140, 21)
        Me.VCMU.Tag = "2"
        Me.Label15.Location = New Point(8, 79)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New Size(114, 17)
        Me.Label15.Text = "Monitor Name"
        Me.VCMN.Location = New Point(126, 76)
        Me.VCMN.Name = "VCMN"
        Me.VCMN.Size = New Size(140, 21)
        Me.VCMN.Tag = "3"
        Me.Label16.Location = New Point(8, 106)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New Size(114, 17)
        Me.Label16.Text = "Monitor Backup"
        Me.VCMB.Location = New Point(126, 103)
        Me.VCMB.Name = "VCMB"
        Me.VCMB.Size = New Size(140, 21)
        Me.VCMB.Tag = "4"
        Me.Label17.Location = New Point(8, 133)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New Size(114, 17)
        Me.Label17.Text = "Monitor Server"
        Me.VCMS.Location = New Point(126, 130)
        Me.VCMS.Name = "VCMS"
        Me.VCMS.Size = New Size(140, 21)
        Me.VCMS.Tag = "5"
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.VCMP)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.VCMU)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.VCMN)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.VCMB)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.VCMS)
        Me.GroupBox3.Location = New Point(296, 121)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New Size(280, 161)
        Me.GroupBox3.Tag = "5"
        Me.GroupBox3.Text = "Monitor"
        Me.Label87.Location = New Point(8, 25)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New Size(114, 17)
        Me.Label87.Text = "Port 1 Baud"
        Me.VCB1.Items.AddRange(New Object() {"9600", "19200", "38400", "57600", "115200", "250000"})
        Me.VCB1.Location = New Point(126, 22)
        Me.VCB1.Name = "VCB1"
        Me.VCB1.Size = New Size(140, 21)
        Me.Label88.Location = New Point(8, 52)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New Size(114, 17)
        Me.Label88.Text = "Port 2 Baud"
        Me.VCB2.Items.AddRange(New Object() {"9600", "19200", "38400", "57600", "115200", "250000"})
        Me.VCB2.Location = New Point(126, 49)
        Me.VCB2.Name = "VCB2"
        Me.VCB2.Size = New Size(140, 21)
        Me.Label89.Location = New Point(8, 79)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New Size(114, 17)
        Me.Label89.Text = "Controller Baud"
        Me.VCBC.Items.AddRange(New Object() {"9600", "19200", "38400", "57600", "115200", "250000"})
        Me.VCBC.Location = New Point(126, 76)
        Me.VCBC.Name = "VCBC"
        Me.VCBC.Size = New Size(140, 21)
        Me.GroupBox20.Controls.Add(Me.Label87)
        Me.GroupBox20.Controls.Add(Me.VCB1)
        Me.GroupBox20.Controls.Add(Me.Label88)
        Me.GroupBox20.Controls.Add(Me.VCB2)
        Me.GroupBox20.Controls.Add(Me.Label89)
        Me.GroupBox20.Controls.Add(Me.VCBC)
        Me.GroupBox20.Location = New Point(584, 8)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New Size(280, 107)
        Me.GroupBox20.Tag = "6"
        Me.GroupBox20.Text = "Serial"
        Me.Label93.Location = New Point(592, 125)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New Size(130, 17)
        Me.Label93.Text = "Modem Version:"
        Me.VCCV.Location = New Point(726, 125)
        Me.VCCV.Name = "VCCV"
        Me.VCCV.Size = New Size(130, 17)
        Me.VCCV.Text = ""
        Me.Label94.Location = New Point(592, 149)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New Size(130, 17)
        Me.Label94.Text = "Controller Version:"
        Me.VCCY.Location = New Point(726, 149)
        Me.VCCY.Name = "VCCY"
        Me.VCCY.Size = New Size(130, 17)
        Me.VCCY.Text = ""
        Me.Label7.Location = New Point(8, 25)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New Size(114, 17)
        Me.Label7.Text = "Security"
        Me.VCWS.Items.AddRange(New Object() {"Open", "WEP", "WPA2"})
        Me.VCWS.Location = New Point(126, 22)
        Me.VCWS.Name = "VCWS"
        Me.VCWS.Size = New Size(140, 21)
        Me.Label8.Location = New Point(8, 52)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New Size(114, 17)
        Me.Label8.Text = "Passphrase"
        Me.VCWP.Location = New Point(126, 49)
        Me.VCWP.Name = "VCWP"
        Me.VCWP.Size = New Size(140, 21)
        Me.VCWP.Tag = "1"
        Me.Label9.Location = New Point(8, 79)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New Size(114, 17)
        Me.Label9.Text = "Access Point"
        Me.VCWA.Location = New Point(126, 76)
        Me.VCWA.Name = "VCWA"
        Me.VCWA.Size = New Size(140, 21)
        Me.VCWA.Tag = "2"
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.VCWS)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.VCWP)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.VCWA)
        Me.GroupBox4.Location = New Point(8, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New Size(300, 107)
        Me.GroupBox4.Tag = "1"
        Me.GroupBox4.Text = "Wireless"
        Me.DHCPButtonW.Location = New Point(126, 22)
        Me.DHCPButtonW.Name = "DHCPButtonW"
        Me.DHCPButtonW.Size = New Size(70, 21)
        Me.DHCPButtonW.Text = "DHCP"
        Me.StaticButtonW.Location = New Point(126, 49)
        Me.StaticButtonW.Name = "StaticButtonW"
        Me.StaticButtonW.Size = New Size(70, 21)
        Me.StaticButtonW.Text = "Static"
        Me.Label67.Location = New Point(8, 79)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New Size(114, 17)
        Me.Label67.Text = "IP Address"
        Me.VCWI.Location = New Point(126, 76)
        Me.VCWI.Name = "VCWI"
        Me.VCWI.Size = New Size(140, 21)
        Me.VCWI.Tag = "1"
        Me.Label68.Location = New Point(8, 106)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New Size(114, 17)
        Me.Label68.Text = "Subnet Mask"
        Me.VCWM.Location = New Point(126, 103)
        Me.VCWM.Name = "VCWM"
        Me.VCWM.Size = New Size(140, 21)
        Me.VCWM.Tag = "2"
        Me.Label72.Location = New Point(8, 133)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New Size(114, 17)
        Me.Label72.Text = "Gateway"
        Me.VCWG.Location = New Point(126, 130)
        Me.VCWG.Name = "VCWG"
        Me.VCWG.Size = New Size(140, 21)
        Me.VCWG.Tag = "3"
        Me.GroupBox18.Controls.Add(Me.DHCPButtonW)
        Me.GroupBox18.Controls.Add(Me.StaticButtonW)
        Me.GroupBox18.Controls.Add(Me.Label67)
        Me.GroupBox18.Controls.Add(Me.VCWI)
        Me.GroupBox18.Controls.Add(Me.Label68)
        Me.GroupBox18.Controls.Add(Me.VCWM)
        Me.GroupBox18.Controls.Add(Me.Label72)
        Me.GroupBox18.Controls.Add(Me.VCWG)
        Me.GroupBox18.Location = New Point(8, 121)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New Size(300, 161)
        Me.GroupBox18.Tag = "2"
        Me.GroupBox18.Text = "Address"
        Me.Label91.Location = New Point(8, 25)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New Size(114, 17)
        Me.Label91.Text = "Port"
        Me.VCWL.Location = New Point(126, 22)
        Me.VCWL.Name = "VCWL"
        Me.VCWL.Size = New Size(140, 21)
        Me.VCWL.Tag = "1"
        Me.Label95.Location = New Point(8, 52)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New Size(114, 17)
        Me.Label95.Text = "MAC Address"
        Me.VCWX.Location = New Point(126, 49)
        Me.VCWX.Name = "VCWX"
        Me.VCWX.Size = New Size(140, 21)
        Me.VCWX.Tag = "2"
        Me.Label21.Location = New Point(8, 79)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New Size(114, 17)
        Me.Label21.Text = "Baud"
        Me.VCB4.Items.AddRange(New Object() {"9600", "19200", "38400", "57600", "115200", "250000"})
        Me.VCB4.Location = New Point(126, 76)
        Me.VCB4.Name = "VCB4"
        Me.VCB4.Size = New Size(140, 21)
        Me.GroupBox22.Controls.Add(Me.Label91)
        Me.GroupBox22.Controls.Add(Me.VCWL)
        Me.GroupBox22.Controls.Add(Me.Label95)
        Me.GroupBox22.Controls.Add(Me.VCWX)
        Me.GroupBox22.Controls.Add(Me.Label21)
        Me.GroupBox22.Controls.Add(Me.VCB4)
        Me.GroupBox22.Location = New Point(316, 8)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New Size(300, 107)
        Me.GroupBox22.Tag = "3"
        Me.GroupBox22.Text = "Port"
        Me.DHCPButtonE.Location = New Point(126, 22)
        Me.DHCPButtonE.Name = "DHCPButtonE"
        Me.DHCPButtonE.Size = New Size(70, 21)
        Me.DHCPButtonE.Text = "DHCP"
        Me.StaticButtonE.Location = New Point(126, 49)
        Me.StaticButtonE.Name = "StaticButtonE"
        Me.StaticButtonE.Size = New Size(70, 21)
        Me.StaticButtonE.Text = "Static"
        Me.Label82.Location = New Point(8, 79)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New Size(114, 17)
        Me.Label82.Text = "IP Address"
        Me.VCEI.Location = New Point(126, 76)
        Me.VCEI.Name = "VCEI"
        Me.VCEI.Size = New Size(140, 21)
        Me.VCEI.Tag = "1"
        Me.Label85.Location = New Point(8, 106)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New Size(114, 17)
        Me.Label85.Text = "Subnet Mask"
        Me.VCEM.Location = New Point(126, 103)
        Me.VCEM.Name = "VCEM"
        Me.VCEM.Size = New Size(140, 21)
        Me.VCEM.Tag = "2"
        Me.Label86.Location = New Point(8, 133)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New Size(114, 17)
        Me.Label86.Text = "Gateway"
        Me.VCEG.Location = New Point(126, 130)
        Me.VCEG.Name = "VCEG"
        Me.VCEG.Size = New Size(140, 21)
        Me.VCEG.Tag = "3"
        Me.GroupBox19.Controls.Add(Me.DHCPButtonE)
        Me.GroupBox19.Controls.Add(Me.StaticButtonE)
        Me.GroupBox19.Controls.Add(Me.Label82)
        Me.GroupBox19.Controls.Add(Me.VCEI)
        Me.GroupBox19.Controls.Add(Me.Label85)
        Me.GroupBox19.Controls.Add(Me.VCEM)
        Me.GroupBox19.Controls.Add(Me.Label86)
        Me.GroupBox19.Controls.Add(Me.VCEG)
        Me.GroupBox19.Location = New Point(8, 8)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New Size(300, 161)
        Me.GroupBox19.Tag = "1"
        Me.GroupBox19.Text = "Address"
        Me.Label90.Location = New Point(8, 25)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New Size(114, 17)
        Me.Label90.Text = "Port"
        Me.VCEL.Location = New Point(126, 22)
        Me.VCEL.Name = "VCEL"
        Me.VCEL.Size = New Size(140, 21)
        Me.VCEL.Tag = "1"
        Me.Label81.Location = New Point(8, 52)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New Size(114, 17)
        Me.Label81.Text = "MAC Address"
        Me.VCEX.Location = New Point(126, 49)
        Me.VCEX.Name = "VCEX"
        Me.VCEX.Size = New Size(140, 21)
        Me.VCEX.Tag = "2"
        Me.Label78.Location = New Point(8, 79)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New Size(114, 17)
        Me.Label78.Text = "Baud"
        Me.VCB3.Items.AddRange(New Object() {"9600", "19200", "38400", "57600", "115200", "250000"})
        Me.VCB3.Location = New Point(126, 76)
        Me.VCB3.Name = "VCB3"
        Me.VCB3.Size = New Size(140, 21)
        Me.GroupBox21.Controls.Add(Me.Label90)
        Me.GroupBox21.Controls.Add(Me.VCEL)
        Me.GroupBox21.Controls.Add(Me.Label81)
        Me.GroupBox21.Controls.Add(Me.VCEX)
        Me.GroupBox21.Controls.Add(Me.Label78)
        Me.GroupBox21.Controls.Add(Me.VCB3)
        Me.GroupBox21.Location = New Point(316, 8)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New Size(300, 107)
        Me.GroupBox21.Tag = "2"
        Me.GroupBox21.Text = "Port"
        Me.ComboBox1.Location = New Point(8, 8)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New Size(200, 21)
        Me.Label23.Location = New Point(8, 25)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New Size(136, 17)
        Me.Label23.Text = "Power Fail Delay"
        Me.PF.Location = New Point(148, 22)
        Me.PF.Name = "PF"
        Me.PF.Size = New Size(120, 21)
        Me.PF.Tag = "1"
        Me.Label24.Location = New Point(8, 52)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New Size(136, 17)
        Me.Label24.Text = "Exercise Every"
        Me.EF.Location = New Point(148, 49)
        Me.EF.Name = "EF"
        Me.EF.Size = New Size(120, 21)
        Me.EF.Tag = "2"
        Me.Label25.Location = New Point(8, 79)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New Size(136, 17)
        Me.Label25.Text = "Exercise Time"
        Me.ET.Location = New Point(148, 76)
        Me.ET.Name = "ET"
        Me.ET.Size = New Size(120, 21)
        Me.ET.Tag = "3"
        Me.Label26.Location = New Point(8, 106)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New Size(136, 17)
        Me.Label26.Text = "Maintenance Hours"
        Me.MH.Location = New Point(148, 103)
        Me.MH.Name = "MH"
        Me.MH.Size = New Size(120, 21)
        Me.MH.Tag = "4"
        Me.Label28.Location = New Point(8, 133)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New Size(136, 17)
        Me.Label28.Text = "Auto Bypass"
        Me.AB.Location = New Point(148, 130)
        Me.AB.Name = "AB"
        Me.AB.Size = New Size(120, 21)
        Me.AB.Tag = "5"
        Me.GroupBox7.Controls.Add(Me.Label23)
        Me.GroupBox7.Controls.Add(Me.PF)
        Me.GroupBox7.Controls.Add(Me.Label24)
        Me.GroupBox7.Controls.Add(Me.EF)
        Me.GroupBox7.Controls.Add(Me.Label25)
        Me.GroupBox7.Controls.Add(Me.ET)
        Me.GroupBox7.Controls.Add(Me.Label26)
        Me.GroupBox7.Controls.Add(Me.MH)
        Me.GroupBox7.Controls.Add(Me.Label28)
        Me.GroupBox7.Controls.Add(Me.AB)
        Me.GroupBox7.Location = New Point(8, 8)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New Size(270, 161)
        Me.GroupBox7.Tag = "False"
        Me.GroupBox7.Text = "Timers"
        Me.Label37.Location = New Point(8, 25)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New Size(136, 17)
        Me.Label37.Text = "Gen Over Volts"
        Me.GVOver.Location = New Point(148, 22)
        Me.GVOver.Name = "GVOver"
        Me.GVOver.Size = New Size(120, 21)
        Me.GVOver.Tag = "1"
        Me.Label38.Location = New Point(8, 52)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New Size(136, 17)
        Me.Label38.Text = "Gen Under Volts"
        Me.GVUnder.Location = New Point(148, 49)
        Me.GVUnder.Name = "GVUnder"
        Me.GVUnder.Size = New Size(120, 21)
        Me.GVUnder.Tag = "2"
        Me.Label39.Location = New Point(8, 79)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New Size(136, 17)
        Me.Label39.Text = "Utility Over Volts"
        Me.UVOver.Location = New Point(148, 76)
        Me.UVOver.Name = "UVOver"
        Me.UVOver.Size = New Size(120, 21)
        Me.UVOver.Tag = "3"
        Me.Label40.Location = New Point(8, 106)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New Size(136, 17)
        Me.Label40.Text = "Utility Under Volts"
        Me.UVUnder.Location = New Point(148, 103)
        Me.UVUnder.Name = "UVUnder"
        Me.UVUnder.Size = New Size(120, 21)
        Me.UVUnder.Tag = "4"
        Me.Label29.Location = New Point(8, 133)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New Size(136, 17)
        Me.Label29.Text = "Freq Over"
        Me.FOver.Location = New Point(148, 130)
        Me.FOver.Name = "FOver"
        Me.FOver.Size = New Size(120, 21)
        Me.FOver.Tag = "5"
        Me.Label30.Location = New Point(8, 160)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New Size(136, 17)
        Me.Label30.Text = "Freq Under"
        Me.FUnder.Location = New Point(148, 157)
        Me.FUnder.Name = "FUnder"
        Me.FUnder.Size = New Size(120, 21)
        Me.FUnder.Tag = "6"
        Me.Label32.Location = New Point(8, 187)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New Size(136, 17)
        Me.Label32.Text = "Gen Frequency"
        Me.GenFreq.Location = New Point(148, 184)
        Me.GenFreq.Name = "GenFreq"
        Me.GenFreq.Size = New Size(20, 21)
        Me.GenFreq.Tag = "2048"
        Me.Label27.Location = New Point(8, 214)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New Size(136, 17)
        Me.Label27.Text = "Gen Three Phase"
        Me.GenPhase.Location = New Point(148, 211)
        Me.GenPhase.Name = "GenPhase"
        Me.GenPhase.Size = New Size(20, 21)
        Me.GenPhase.Tag = "512"
        Me.Label31.Location = New Point(8, 241)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New Size(136, 17)
        Me.Label31.Text = "Utility Three Phase"
        Me.UtilPhase.Location = New Point(148, 238)
        Me.UtilPhase.Name = "UtilPhase"
        Me.UtilPhase.Size = New Size(20, 21)
        Me.UtilPhase.Tag = "256"
        Me.GroupBox11.Controls.Add(Me.Label37)
        Me.GroupBox11.Controls.Add(Me.GVOver)
        Me.GroupBox11.Controls.Add(Me.Label38)
        Me.GroupBox11.Controls.Add(Me.GVUnder)
        Me.GroupBox11.Controls.Add(Me.Label39)
        Me.GroupBox11.Controls.Add(Me.UVOver)
        Me.GroupBox11.Controls.Add(Me.Label40)
        Me.GroupBox11.Controls.Add(Me.UVUnder)
        Me.GroupBox11.Controls.Add(Me.Label29)
        Me.GroupBox11.Controls.Add(Me.FOver)
        Me.GroupBox11.Controls.Add(Me.Label30)
        Me.GroupBox11.Controls.Add(Me.FUnder)
        Me.GroupBox11.Controls.Add(Me.Label32)
        Me.GroupBox11.Controls.Add(Me.GenFreq)
        Me.GroupBox11.Controls.Add(Me.Label27)
        Me.GroupBox11.Controls.Add(Me.GenPhase)
        Me.GroupBox11.Controls.Add(Me.Label31)
        Me.GroupBox11.Controls.Add(Me.UtilPhase)
        Me.GroupBox11.Location = New Point(8, 175)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New Size(270, 269)
        Me.GroupBox11.Tag = "False"
        Me.GroupBox11.Text = "Limits"
        Me.PFEN.Location = New Point(8, 22)
        Me.PFEN.Name = "PFEN"
        Me.PFEN.Size = New Size(180, 21)
        Me.PFEN.Tag = "128"
        Me.PFEN.Text = "Power Fail Alarm"
        Me.PREN.Location = New Point(8, 46)
        Me.PREN.Name = "PREN"
        Me.PREN.Size = New Size(180, 21)
        Me.PREN.Tag = "64"
        Me.PREN.Text = "Power Restore Alarm"
        Me.EFEN.Location = New Point(8, 70)
        Me.EFEN.Name = "EFEN"
        Me.EFEN.Size = New Size(180, 21)
        Me.EFEN.Tag = "32"
        Me.EFEN.Text = "Exercise Fail Alarm"
        Me.EPEN.Location = New Point(8, 94)
        Me.EPEN.Name = "EPEN"
        Me.EPEN.Size = New Size(180, 21)
        Me.EPEN.Tag = "16"
        Me.EPEN.Text = "Exercise Pass Alarm"
        Me.MREN.Location = New Point(8, 118)
        Me.MREN.Name = "MREN"
        Me.MREN.Size = New Size(180, 21)
        Me.MREN.Tag = "8"
        Me.MREN.Text = "Maintenance Alarm"
        Me.GStartEN.Location = New Point(8, 142)
        Me.GStartEN.Name = "GStartEN"
        Me.GStartEN.Size = New Size(180, 21)
        Me.GStartEN.Tag = "4"
        Me.GStartEN.Text = "Gen Start Alarm"
        Me.GStopEN.Location = New Point(8, 166)
        Me.GStopEN.Name = "GStopEN"
        Me.GStopEN.Size = New Size(180, 21)
        Me.GStopEN.Tag = "2"
        Me.GStopEN.Text = "Gen Stop Alarm"
        Me.GroupBox10.Controls.Add(Me.PFEN)
        Me.GroupBox10.Controls.Add(Me.PREN)
        Me.GroupBox10.Controls.Add(Me.EFEN)
        Me.GroupBox10.Controls.Add(Me.EPEN)
        Me.GroupBox10.Controls.Add(Me.MREN)
        Me.GroupBox10.Controls.Add(Me.GStartEN)
        Me.GroupBox10.Controls.Add(Me.GStopEN)
        Me.GroupBox10.Location = New Point(286, 8)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New Size(200, 194)
        Me.GroupBox10.Tag = "False"
        Me.GroupBox10.Text = "Alarms"
        Me.GroupBox8.Controls.Add(Me.Label41)
        Me.GroupBox8.Controls.Add(Me.Label42)
        Me.GroupBox8.Controls.Add(Me.An1Name)
        Me.GroupBox8.Controls.Add(Me.An1EN)
        Me.GroupBox8.Controls.Add(Me.An1H)
        Me.GroupBox8.Controls.Add(Me.An1L)
        Me.GroupBox8.Controls.Add(Me.An2Name)
        Me.GroupBox8.Controls.Add(Me.An2EN)
        Me.GroupBox8.Controls.Add(Me.An2H)
        Me.GroupBox8.Controls.Add(Me.An2L)
        Me.GroupBox8.Location = New Point(494, 8)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New Size(360, 110)
        Me.GroupBox8.Text = "Analog Inputs"
        Me.Label41.Location = New Point(240, 18)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New Size(50, 17)
        Me.Label41.Text = "High"
        Me.Label42.Location = New Point(298, 18)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New Size(50, 17)
        Me.Label42.Text = "Low"
        Me.An1Name.Location = New Point(8, 40)
        Me.An1Name.Name = "An1Name"
        Me.An1Name.Size = New Size(130, 21)
        Me.An1EN.Items.AddRange(New Object() {"Disabled", "Enabled", "Fault"})
        Me.An1EN.Location = New Point(144, 40)
        Me.An1EN.Name = "An1EN"
        Me.An1EN.Size = New Size(90, 21)
        Me.An1H.Location = New Point(240, 40)
        Me.An1H.Name = "An1H"
        Me.An1H.Size = New Size(52, 21)
        Me.An1L.Location = New Point(298, 40)
        Me.An1L.Name = "An1L"
        Me.An1L.Size = New Size(52, 21)
        Me.An2Name.Location = New Point(8, 72)
        Me.An2Name.Name = "An2Name"
        Me.An2Name.Size = New Size(130, 21)
        Me.An2EN.Items.AddRange(New Object() {"Disabled", "Enabled", "Fault"})
        Me.An2EN.Location = New Point(144, 72)
        Me.An2EN.Name = "An2EN"
        Me.An2EN.Size = New Size(90, 21)
        Me.An2H.Location = New Point(240, 72)
        Me.An2H.Name = "An2H"
        Me.An2H.Size = New Size(52, 21)
        Me.An2L.Location = New Point(298, 72)
        Me.An2L.Name = "An2L"
        Me.An2L.Size = New Size(52, 21)
        Me.GroupBox9.Controls.Add(Me.Dg1Name)
        Me.GroupBox9.Controls.Add(Me.Dg1EN)
        Me.GroupBox9.Controls.Add(Me.Dg1P)
        Me.GroupBox9.Controls.Add(Me.Dg2Name)
        Me.GroupBox9.Controls.Add(Me.Dg2EN)
        Me.GroupBox9.Controls.Add(Me.Dg2P)
        Me.GroupBox9.Controls.Add(Me.Dg3Name)
        Me.GroupBox9.Controls.Add(Me.Dg3EN)
        Me.GroupBox9.Controls.Add(Me.Dg3P)
        Me.GroupBox9.Controls.Add(Me.Dg4Name)
        Me.GroupBox9.Controls.Add(Me.Dg4EN)
        Me.GroupBox9.Controls.Add(Me.Dg4P)
        Me.GroupBox9.Location = New Point(494, 126)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New Size(360, 150)
        Me.GroupBox9.Text = "Digital Inputs"
        Me.Dg1Name.Location = New Point(8, 22)
        Me.Dg1Name.Name = "Dg1Name"
        Me.Dg1Name.Size = New Size(120, 21)
        Me.Dg1EN.Items.AddRange(New Object() {"Disabled", "Enabled", "Fault"})
        Me.Dg1EN.Location = New Point(134, 22)
        Me.Dg1EN.Name = "Dg1EN"
        Me.Dg1EN.Size = New Size(90, 21)
        Me.Dg1P.Items.AddRange(New Object() {"Normally Open", "Normally Closed"})
        Me.Dg1P.Location = New Point(230, 22)
        Me.Dg1P.Name = "Dg1P"
        Me.Dg1P.Size = New Size(120, 21)
        Me.Dg2Name.Location = New Point(8, 52)
        Me.Dg2Name.Name = "Dg2Name"
        Me.Dg2Name.Size = New Size(120, 21)
        Me.Dg2EN.Items.AddRange(New Object() {"Disabled", "Enabled", "Fault"})
        Me.Dg2EN.Location = New Point(134, 52)
        Me.Dg2EN.Name = "Dg2EN"
        Me.Dg2EN.Size = New Size(90, 21)
        Me.Dg2P.Items.AddRange(New Object() {"Normally Open", "Normally Closed"})
        Me.Dg2P.Location = New Point(230, 52)
        Me.Dg2P.Name = "Dg2P"
        Me.Dg2P.Size = New Size(120, 21)
        Me.Dg3Name.Location = New Point(8, 82)
        Me.Dg3Name.Name = "Dg3Name"
        Me.Dg3Name.Size = New Size(120, 21)
        Me.Dg3EN.Items.AddRange(New Object() {"Disabled", "Enabled", "Fault"})
        Me.Dg3EN.Location = New Point(134, 82)
        Me.Dg3EN.Name = "Dg3EN"
        Me.Dg3EN.Size = New Size(90, 21)
        Me.Dg3P.Items.AddRange(New Object() {"Normally Open", "Normally Closed"})
        Me.Dg3P.Location = New Point(230, 82)
        Me.Dg3P.Name = "Dg3P"
        Me.Dg3P.Size = New Size(120, 21)
        Me.Dg4Name.Location = New Point(8, 112)
        Me.Dg4Name.Name = "Dg4Name"
        Me.Dg4Name.Size = New Size(120, 21)
        Me.Dg4EN.Items.AddRange(New Object() {"Disabled", "Enabled", "Fault"})
        Me.Dg4EN.Location = New Point(134, 112)
        Me.Dg4EN.Name = "Dg4EN"
        Me.Dg4EN.Size = New Size(90, 21)
        Me.Dg4P.Items.AddRange(New Object() {"Normally Open", "Normally Closed"})
        Me.Dg4P.Location = New Point(230, 112)
        Me.Dg4P.Name = "Dg4P"
        Me.Dg4P.Size = New Size(120, 21)
        Me.ReadModSettings.Location = New Point(494, 290)
        Me.ReadModSettings.Name = "ReadModSettings"
        Me.ReadModSettings.Size = New Size(110, 28)
        Me.ReadModSettings.Text = "Read"
        Me.SaveModSettings.Location = New Point(612, 290)
        Me.SaveModSettings.Name = "SaveModSettings"
        Me.SaveModSettings.Size = New Size(110, 28)
        Me.SaveModSettings.Text = "Save"
        Me.SaveModSettings.Enabled = False
        Me.Upgrade.Location = New Point(494, 326)
        Me.Upgrade.Name = "Upgrade"
        Me.Upgrade.Size = New Size(110, 28)
        Me.Upgrade.Text = "Update Firmware"
        Me.Upgrade.Enabled = False
        Me.dash.Location = New Point(612, 326)
        Me.dash.Name = "dash"
        Me.dash.Size = New Size(110, 28)
        Me.dash.Text = "Dashboard"
        Me.GENAB.Location = New Point(8, 8)
        Me.GENAB.Name = "GENAB"
        Me.GENAB.Size = New Size(120, 120)
        Me.GENAB.Tag = "3"
        Me.GENAB.Text = "Gen A-B"
        Me.GENBC.Location = New Point(136, 8)
        Me.GENBC.Name = "GENBC"
        Me.GENBC.Size = New Size(120, 120)
        Me.GENBC.Tag = "4"
        Me.GENBC.Text = "Gen B-C"
        Me.GENCA.Location = New Point(264, 8)
        Me.GENCA.Name = "GENCA"
        Me.GENCA.Size = New Size(120, 120)
        Me.GENCA.Tag = "5"
        Me.GENCA.Text = "Gen C-A"
        Me.GENHZ.Location = New Point(392, 8)
        Me.GENHZ.Name = "GENHZ"
        Me.GENHZ.Size = New Size(120, 120)
        Me.GENHZ.Tag = "6"
        Me.GENHZ.Text = "Gen Hz"
        Me.UTILAB.Location = New Point(8, 136)
        Me.UTILAB.Name = "UTILAB"
        Me.UTILAB.Size = New Size(120, 120)
        Me.UTILAB.Tag = "7"
        Me.UTILAB.Text = "Util A-B"
        Me.UTILBC.Location = New Point(136, 136)
        Me.UTILBC.Name = "UTILBC"
        Me.UTILBC.Size = New Size(120, 120)
        Me.UTILBC.Tag = "8"
        Me.UTILBC.Text = "Util B-C"
        Me.UTILCA.Location = New Point(264, 136)
        Me.UTILCA.Name = "UTILCA"
        Me.UTILCA.Size = New Size(120, 120)
        Me.UTILCA.Tag = "9"
        Me.UTILCA.Text = "Util C-A"
        Me.UTILHZ.Location = New Point(392, 136)
        Me.UTILHZ.Name = "UTILHZ"
        Me.UTILHZ.Size = New Size(120, 120)
        Me.UTILHZ.Tag = "10"
        Me.UTILHZ.Text = "Util Hz"
        Me.Label35.Location = New Point(530, 12)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New Size(110, 17)
        Me.Label35.Text = "Analog 1"
        Me.AN1Volts.Location = New Point(644, 8)
        Me.AN1Volts.Name = "AN1Volts"
        Me.AN1Volts.Size = New Size(100, 26)
        Me.AN1Volts.Tag = "11"
        Me.Label36.Location = New Point(530, 46)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New Size(110, 17)
        Me.Label36.Text = "Analog 2"
        Me.AN2volts.Location = New Point(644, 42)
        Me.AN2volts.Name = "AN2volts"
        Me.AN2volts.Size = New Size(100, 26)
        Me.AN2volts.Tag = "12"
        Me.Label43.Location = New Point(530, 80)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New Size(110, 17)
        Me.Label43.Text = "Battery Volts"
        Me.BattVolts.Location = New Point(644, 76)
        Me.BattVolts.Name = "BattVolts"
        Me.BattVolts.Size = New Size(100, 26)
        Me.BattVolts.Tag = "13"
        Me.Label44.Location = New Point(530, 114)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New Size(110, 17)
        Me.Label44.Text = "Load Volts"
        Me.LoadVolts.Location = New Point(644, 110)
        Me.LoadVolts.Name = "LoadVolts"
        Me.LoadVolts.Size = New Size(100, 26)
        Me.LoadVolts.Tag = "14"
        Me.Label92.Location = New Point(530, 148)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New Size(110, 17)
        Me.Label92.Text = "Exercise Hours"
        Me.EXHours.Location = New Point(644, 144)
        Me.EXHours.Name = "EXHours"
        Me.EXHours.Size = New Size(100, 26)
        Me.EXHours.Tag = "15"
        Me.Label45.Location = New Point(530, 182)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New Size(110, 17)
        Me.Label45.Text = "Engine Hours"
        Me.Hours.Location = New Point(644, 178)
        Me.Hours.Name = "Hours"
        Me.Hours.Size = New Size(100, 26)
        Me.Hours.Tag = "20"
        Me.Fault.Location = New Point(8, 270)
        Me.Fault.Name = "Fault"
        Me.Fault.Size = New Size(22, 22)
        Me.Fault.LedColor = Color.Red
        Me.Faultbx.Location = New Point(36, 273)
        Me.Faultbx.Name = "Faultbx"
        Me.Faultbx.Size = New Size(480, 17)
        Me.Faultbx.Text = ""
        Me.stat.Location = New Point(8, 300)
        Me.stat.Name = "stat"
        Me.stat.Size = New Size(22, 22)
        Me.stat.LedColor = Color.Green
        Me.statuslb.Location = New Point(36, 303)
        Me.statuslb.Name = "statuslb"
        Me.statuslb.Size = New Size(480, 17)
        Me.statuslb.Text = ""
        Me.RL1State.Location = New Point(8, 330)
        Me.RL1State.Name = "RL1State"
        Me.RL1State.Size = New Size(22, 22)
        Me.RL1State.LedColor = Color.Green
        Me.rly1.Location = New Point(36, 333)
        Me.rly1.Name = "rly1"
        Me.rly1.Size = New Size(480, 17)
        Me.rly1.Text = ""
        Me.RL2State.Location = New Point(8, 360)
        Me.RL2State.Name = "RL2State"
        Me.RL2State.Size = New Size(22, 22)
        Me.RL2State.LedColor = Color.Green
        Me.rly2.Location = New Point(36, 363)
        Me.rly2.Name = "rly2"
        Me.rly2.Size = New Size(480, 17)
        Me.rly2.Text = ""
        Me.Calib.Location = New Point(530, 220)
        Me.Calib.Name = "Calib"
        Me.Calib.Size = New Size(130, 28)
        Me.Calib.Text = "Show Calibration"
        Me.CalibSave.Location = New Point(668, 220)
        Me.CalibSave.Name = "CalibSave"
        Me.CalibSave.Size = New Size(130, 28)
        Me.CalibSave.Text = "Save Calibration"
        Me.CalibSave.Visible = False
        Me.CalibPanel.Controls.Add(Me.Label33)
        Me.CalibPanel.Controls.Add(Me.genscale)
        Me.CalibPanel.Controls.Add(Me.Label46)
        Me.CalibPanel.Controls.Add(Me.utilscale)
        Me.CalibPanel.Controls.Add(Me.Label47)
        Me.CalibPanel.Controls.Add(Me.an1off)
        Me.CalibPanel.Controls.Add(Me.Label48)
        Me.CalibPanel.Controls.Add(Me.an1scale)
        Me.CalibPanel.Controls.Add(Me.Label49)
        Me.CalibPanel.Controls.Add(Me.an2off)
        Me.CalibPanel.Controls.Add(Me.Label50)
        Me.CalibPanel.Controls.Add(Me.an2scale)
        Me.CalibPanel.Location = New Point(530, 256)
        Me.CalibPanel.Name = "CalibPanel"
        Me.CalibPanel.Size = New Size(300, 200)
        Me.CalibPanel.Visible = False
        Me.Label33.Location = New Point(4, 7)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New Size(126, 17)
        Me.Label33.Text = "Gen Scale"
        Me.genscale.Location = New Point(134, 4)
        Me.genscale.Name = "genscale"
        Me.genscale.Size = New Size(120, 21)
        Me.Label46.Location = New Point(4, 34)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New Size(126, 17)
        Me.Label46.Text = "Utility Scale"
        Me.utilscale.Location = New Point(134, 31)
        Me.utilscale.Name = "utilscale"
        Me.utilscale.Size = New Size(120, 21)
        Me.Label47.Location = New Point(4, 61)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New Size(126, 17)
        Me.Label47.Text = "Analog 1 Offset"
        Me.an1off.Location = New Point(134, 58)
        Me.an1off.Name = "an1off"
        Me.an1off.Size = New Size(120, 21)
        Me.Label48.Location = New Point(4, 88)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New Size(126, 17)
        Me.Label48.Text = "Analog 1 Scale"
        Me.an1scale.Location = New Point(134, 85)
        Me.an1scale.Name = "an1scale"
        Me.an1scale.Size = New Size(120, 21)
        Me.Label49.Location = New Point(4, 115)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New Size(126, 17)
        Me.Label49.Text = "Analog 2 Offset"
        Me.an2off.Location = New Point(134, 112)
        Me.an2off.Name = "an2off"
        Me.an2off.Size = New Size(120, 21)
        Me.Label50.Location = New Point(4, 142)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New Size(126, 17)
        Me.Label50.Text = "Analog 2 Scale"
        Me.an2scale.Location = New Point(134, 139)
        Me.an2scale.Name = "an2scale"
        Me.an2scale.Size = New Size(120, 21)
        Me.PictureBox1.Location = New Point(8, 400)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New Size(32, 32)
        Me.PictureBox2.Location = New Point(48, 400)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New Size(32, 32)
        Me.PictureBox3.Location = New Point(88, 400)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New Size(32, 32)
        Me.PictureBox4.Location = New Point(128, 400)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New Size(32, 32)
        Me.PictureBox5.Location = New Point(168, 400)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New Size(32, 32)
        Me.Label52.Location = New Point(8, 25)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New Size(116, 17)
        Me.Label52.Text = "A-B Volts"
        Me.ASGENAB.Location = New Point(128, 22)
        Me.ASGENAB.Name = "ASGENAB"
        Me.ASGENAB.Size = New Size(100, 22)
        Me.Label53.Location = New Point(8, 52)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New Size(116, 17)
        Me.Label53.Text = "B-C Volts"
        Me.ASGENBC.Location = New Point(128, 49)
        Me.ASGENBC.Name = "ASGENBC"
        Me.ASGENBC.Size = New Size(100, 22)
        Me.Label54.Location = New Point(8, 79)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New Size(116, 17)
        Me.Label54.Text = "C-A Volts"
        Me.ASGENCA.Location = New Point(128, 76)
        Me.ASGENCA.Name = "ASGENCA"
        Me.ASGENCA.Size = New Size(100, 22)
        Me.Label55.Location = New Point(8, 106)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New Size(116, 17)
        Me.Label55.Text = "Frequency"
        Me.ASGENHZ.Location = New Point(128, 103)
        Me.ASGENHZ.Name = "ASGENHZ"
        Me.ASGENHZ.Size = New Size(100, 22)
        Me.ASGEN.Controls.Add(Me.Label52)
        Me.ASGEN.Controls.Add(Me.ASGENAB)
        Me.ASGEN.Controls.Add(Me.Label53)
        Me.ASGEN.Controls.Add(Me.ASGENBC)
        Me.ASGEN.Controls.Add(Me.Label54)
        Me.ASGEN.Controls.Add(Me.ASGENCA)
        Me.ASGEN.Controls.Add(Me.Label55)
        Me.ASGEN.Controls.Add(Me.ASGENHZ)
        Me.ASGEN.Location = New Point(8, 8)
        Me.ASGEN.Name = "ASGEN"
        Me.ASGEN.Size = New Size(250, 134)
        Me.ASGEN.Text = "Generator"
        Me.Label56.Location = New Point(8, 25)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New Size(116, 17)
        Me.Label56.Text = "A-B Volts"
        Me.ASUTILAB.Location = New Point(128, 22)
        Me.ASUTILAB.Name = "ASUTILAB"
        Me.ASUTILAB.Size = New Size(100, 22)
        Me.Label57.Location = New Point(8, 52)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New Size(116, 17)
        Me.Label57.Text = "B-C Volts"
        Me.ASUTILBC.Location = New Point(128, 49)
        Me.ASUTILBC.Name = "ASUTILBC"
        Me.ASUTILBC.Size = New Size(100, 22)
        Me.Label58.Location = New Point(8, 79)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New Size(116, 17)
        Me.Label58.Text = "C-A Volts"
        Me.ASUTILCA.Location = New Point(128, 76)
        Me.ASUTILCA.Name = "ASUTILCA"
        Me.ASUTILCA.Size = New Size(100, 22)
        Me.Label59.Location = New Point(8, 106)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New Size(116, 17)
        Me.Label59.Text = "Frequency"
        Me.ASUTILHZ.Location = New Point(128, 103)
        Me.ASUTILHZ.Name = "ASUTILHZ"
        Me.ASUTILHZ.Size = New Size(100, 22)
        Me.ASUTIL.Controls.Add(Me.Label56)
        Me.ASUTIL.Controls.Add(Me.ASUTILAB)
        Me.ASUTIL.Controls.Add(Me.Label57)
        Me.ASUTIL.Controls.Add(Me.ASUTILBC)
        Me.ASUTIL.Controls.Add(Me.Label58)
        Me.ASUTIL.Controls.Add(Me.ASUTILCA)
        Me.ASUTIL.Controls.Add(Me.Label59)
        Me.ASUTIL.Controls.Add(Me.ASUTILHZ)
        Me.ASUTIL.Location = New Point(8, 148)
        Me.ASUTIL.Name = "ASUTIL"
        Me.ASUTIL.Size = New Size(250, 134)
        Me.ASUTIL.Text = "Utility"
        Me.Label60.Location = New Point(8, 25)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New Size(116, 17)
        Me.Label60.Text = "Retransfer Delay"
        Me.ASRTDELAY.Location = New Point(128, 22)
        Me.ASRTDELAY.Name = "ASRTDELAY"
        Me.ASRTDELAY.Size = New Size(100, 22)
        Me.Label61.Location = New Point(8, 52)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New Size(116, 17)
        Me.Label61.Text = "Transfer Delay"
        Me.ASTRDELAY.Location = New Point(128, 49)
        Me.ASTRDELAY.Name = "ASTRDELAY"
        Me.ASTRDELAY.Size = New Size(100, 22)
        Me.Label62.Location = New Point(8, 79)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New Size(116, 17)
        Me.Label62.Text = "Timer"
        Me.ASTIMER.Location = New Point(128, 76)
        Me.ASTIMER.Name = "ASTIMER"
        Me.ASTIMER.Size = New Size(100, 22)
        Me.ASMODELABEL.Location = New Point(8, 106)
        Me.ASMODELABEL.Name = "ASMODELABEL"
        Me.ASMODELABEL.Size = New Size(116, 17)
        Me.ASMODELABEL.Text = "Active Timer"
        Me.ASACTIVETD.Location = New Point(128, 103)
        Me.ASACTIVETD.Name = "ASACTIVETD"
        Me.ASACTIVETD.Size = New Size(110, 21)
        Me.ASACTIVETD.Text = ""
        Me.ASTIME.Controls.Add(Me.Label60)
        Me.ASTIME.Controls.Add(Me.ASRTDELAY)
        Me.ASTIME.Controls.Add(Me.Label61)
        Me.ASTIME.Controls.Add(Me.ASTRDELAY)
        Me.ASTIME.Controls.Add(Me.Label62)
        Me.ASTIME.Controls.Add(Me.ASTIMER)
        Me.ASTIME.Controls.Add(Me.ASMODELABEL)
        Me.ASTIME.Controls.Add(Me.ASACTIVETD)
        Me.ASTIME.Location = New Point(8, 288)
        Me.ASTIME.Name = "ASTIME"
        Me.ASTIME.Size = New Size(250, 134)
        Me.ASTIME.Text = "Timers"
        Me.Label63.Location = New Point(8, 25)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New Size(96, 17)
        Me.Label63.Text = "Battery Volts"
        Me.ASBATT.Location = New Point(108, 22)
        Me.ASBATT.Name = "ASBATT"
        Me.ASBATT.Size = New Size(130, 21)
        Me.ASBATT.Text = ""
        Me.Label64.Location = New Point(8, 52)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New Size(96, 17)
        Me.Label64.Text = "Exercise"
        Me.ASEXERCISE.Location = New Point(108, 49)
        Me.ASEXERCISE.Name = "ASEXERCISE"
        Me.ASEXERCISE.Size = New Size(130, 21)
        Me.ASEXERCISE.Text = ""
        Me.Label65.Location = New Point(8, 79)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New Size(96, 17)
        Me.Label65.Text = "Software"
        Me.ASSOFT.Location = New Point(108, 76)
        Me.ASSOFT.Name = "ASSOFT"
        Me.ASSOFT.Size = New Size(130, 21)
        Me.ASSOFT.Text = ""
        Me.Label66.Location = New Point(8, 106)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New Size(96, 17)
        Me.Label66.Text = "ID"
        Me.ASID.Location = New Point(108, 103)
        Me.ASID.Name = "ASID"
        Me.ASID.Size = New Size(130, 21)
        Me.ASID.Text = ""
        Me.Label77.Location = New Point(8, 133)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New Size(96, 17)
        Me.Label77.Text = "Mode"
        Me.ASMODE.Location = New Point(108, 130)
        Me.ASMODE.Name = "ASMODE"
        Me.ASMODE.Size = New Size(130, 21)
        Me.ASMODE.Text = ""
        Me.GroupBox13.Controls.Add(Me.Label63)
        Me.GroupBox13.Controls.Add(Me.ASBATT)
        Me.GroupBox13.Controls.Add(Me.Label64)
        Me.GroupBox13.Controls.Add(Me.ASEXERCISE)
        Me.GroupBox13.Controls.Add(Me.Label65)
        Me.GroupBox13.Controls.Add(Me.ASSOFT)
        Me.GroupBox13.Controls.Add(Me.Label66)
        Me.GroupBox13.Controls.Add(Me.ASID)
        Me.GroupBox13.Controls.Add(Me.Label77)
        Me.GroupBox13.Controls.Add(Me.ASMODE)
        Me.GroupBox13.Location = New Point(266, 8)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New Size(250, 161)
        Me.GroupBox13.Text = "Controller"
        Me.Label73.Location = New Point(8, 25)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New Size(106, 17)
        Me.Label73.Text = "Gen Pickup"
        Me.ASGENPICK.Location = New Point(118, 22)
        Me.ASGENPICK.Name = "ASGENPICK"
        Me.ASGENPICK.Size = New Size(120, 21)
        Me.ASGENPICK.Text = ""
        Me.Label76.Location = New Point(8, 49)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New Size(106, 17)
        Me.Label76.Text = "Gen Dropout"
        Me.ASGENDROP.Location = New Point(118, 46)
        Me.ASGENDROP.Name = "ASGENDROP"
        Me.ASGENDROP.Size = New Size(120, 21)
        Me.ASGENDROP.Text = ""
        Me.Label74.Location = New Point(8, 73)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New Size(106, 17)
        Me.Label74.Text = "Utility Pickup"
        Me.ASUTILPICK.Location = New Point(118, 70)
        Me.ASUTILPICK.Name = "ASUTILPICK"
        Me.ASUTILPICK.Size = New Size(120, 21)
        Me.ASUTILPICK.Text = ""
        Me.Label75.Location = New Point(8, 97)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New Size(106, 17)
        Me.Label75.Text = "Utility Dropout"
        Me.ASUTILDROP.Location = New Point(118, 94)
        Me.ASUTILDROP.Name = "ASUTILDROP"
        Me.ASUTILDROP.Size = New Size(120, 21)
        Me.ASUTILDROP.Text = ""
        Me.Label80.Location = New Point(8, 121)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New Size(106, 17)
        Me.Label80.Text = "Freq Pickup"
        Me.ASFREQPICK.Location = New Point(118, 118)
        Me.ASFREQPICK.Name = "ASFREQPICK"
        Me.ASFREQPICK.Size = New Size(120, 21)
        Me.ASFREQPICK.Text = ""
        Me.Label79.Location = New Point(8, 145)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New Size(106, 17)
        Me.Label79.Text = "Freq Dropout"
        Me.ASFREQDROP.Location = New Point(118, 142)
        Me.ASFREQDROP.Name = "ASFREQDROP"
        Me.ASFREQDROP.Size = New Size(120, 21)
        Me.ASFREQDROP.Text = ""
        Me.Label83.Location = New Point(8, 169)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New Size(106, 17)
        Me.Label83.Text = "Gen Scale"
        Me.ASGENSCALE.Location = New Point(118, 166)
        Me.ASGENSCALE.Name = "ASGENSCALE"
        Me.ASGENSCALE.Size = New Size(120, 21)
        Me.ASGENSCALE.Text = ""
        Me.Label84.Location = New Point(8, 193)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New Size(106, 17)
        Me.Label84.Text = "Utility Scale"
        Me.ASUTILSCALE.Location = New Point(118, 190)
        Me.ASUTILSCALE.Name = "ASUTILSCALE"
        Me.ASUTILSCALE.Size = New Size(120, 21)
        Me.ASUTILSCALE.Text = ""
        Me.GroupBox16.Controls.Add(Me.Label73)
        Me.GroupBox16.Controls.Add(Me.ASGENPICK)
        Me.GroupBox16.Controls.Add(Me.Label76)
        Me.GroupBox16.Controls.Add(Me.ASGENDROP)
        Me.GroupBox16.Controls.Add(Me.Label74)
        Me.GroupBox16.Controls.Add(Me.ASUTILPICK)
        Me.GroupBox16.Controls.Add(Me.Label75)
        Me.GroupBox16.Controls.Add(Me.ASUTILDROP)
        Me.GroupBox16.Controls.Add(Me.Label80)
        Me.GroupBox16.Controls.Add(Me.ASFREQPICK)
        Me.GroupBox16.Controls.Add(Me.Label79)
        Me.GroupBox16.Controls.Add(Me.ASFREQDROP)
        Me.GroupBox16.Controls.Add(Me.Label83)
        Me.GroupBox16.Controls.Add(Me.ASGENSCALE)
        Me.GroupBox16.Controls.Add(Me.Label84)
        Me.GroupBox16.Controls.Add(Me.ASUTILSCALE)
        Me.GroupBox16.Location = New Point(266, 175)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New Size(250, 218)
        Me.GroupBox16.Text = "Settings"
        Me.GroupBox16.BackColor = Color.DimGray
        Me.GroupBox16.ForeColor = Color.White
        Me.ASGENABRAW.Location = New Point(8, 22)
        Me.ASGENABRAW.Name = "ASGENABRAW"
        Me.ASGENABRAW.Size = New Size(140, 21)
        Me.ASGENABRAW.Text = ""
        Me.ASGENBCRAW.Location = New Point(8, 44)
        Me.ASGENBCRAW.Name = "ASGENBCRAW"
        Me.ASGENBCRAW.Size = New Size(140, 21)
        Me.ASGENBCRAW.Text = ""
        Me.ASGENCARAW.Location = New Point(8, 66)
        Me.ASGENCARAW.Name = "ASGENCARAW"
        Me.ASGENCARAW.Size = New Size(140, 21)
        Me.ASGENCARAW.Text = ""
        Me.GroupBox12.Controls.Add(Me.ASGENABRAW)
        Me.GroupBox12.Controls.Add(Me.ASGENBCRAW)
        Me.GroupBox12.Controls.Add(Me.ASGENCARAW)
        Me.GroupBox12.Location = New Point(524, 8)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New Size(160, 92)
        Me.GroupBox12.Text = "Generator Raw"
        Me.ASUTILABRAW.Location = New Point(8, 22)
        Me.ASUTILABRAW.Name = "ASUTILABRAW"
        Me.ASUTILABRAW.Size = New Size(140, 21)
        Me.ASUTILABRAW.Text = ""
        Me.ASUTILBCRAW.Location = New Point(8, 44)
        Me.ASUTILBCRAW.Name = "ASUTILBCRAW"
        Me.ASUTILBCRAW.Size = New Size(140, 21)
        Me.ASUTILBCRAW.Text = ""
        Me.ASUTILCARAW.Location = New Point(8, 66)
        Me.ASUTILCARAW.Name = "ASUTILCARAW"
        Me.ASUTILCARAW.Size = New Size(140, 21)
        Me.ASUTILCARAW.Text = ""
        Me.ASUTILRAW.Controls.Add(Me.ASUTILABRAW)
        Me.ASUTILRAW.Controls.Add(Me.ASUTILBCRAW)
        Me.ASUTILRAW.Controls.Add(Me.ASUTILCARAW)
        Me.ASUTILRAW.Location = New Point(524, 106)
        Me.ASUTILRAW.Name = "ASUTILRAW"
        Me.ASUTILRAW.Size = New Size(160, 92)
        Me.ASUTILRAW.Text = "Utility Raw"
        Me.ASAN1RAW.Location = New Point(8, 22)
        Me.ASAN1RAW.Name = "ASAN1RAW"
        Me.ASAN1RAW.Size = New Size(140, 21)
        Me.ASAN1RAW.Text = ""
        Me.ASAN2RAW.Location = New Point(8, 44)
        Me.ASAN2RAW.Name = "ASAN2RAW"
        Me.ASAN2RAW.Size = New Size(140, 21)
        Me.ASAN2RAW.Text = ""
        Me.GroupBox15.Controls.Add(Me.ASAN1RAW)
        Me.GroupBox15.Controls.Add(Me.ASAN2RAW)
        Me.GroupBox15.Location = New Point(524, 204)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New Size(160, 70)
        Me.GroupBox15.Text = "Analog Raw"
        Me.MC1LABEL.Location = New Point(8, 25)
        Me.MC1LABEL.Name = "MC1LABEL"
        Me.MC1LABEL.Size = New Size(66, 17)
        Me.MC1LABEL.Text = "Port 1"
        Me.ASMCPORT1.Location = New Point(78, 22)
        Me.ASMCPORT1.Name = "ASMCPORT1"
        Me.ASMCPORT1.Size = New Size(60, 21)
        Me.ASMCPORT1.Text = ""
        Me.MCLABEL2.Location = New Point(8, 52)
        Me.MCLABEL2.Name = "MCLABEL2"
        Me.MCLABEL2.Size = New Size(66, 17)
        Me.MCLABEL2.Text = "Port 2"
        Me.ASMCPORT2.Location = New Point(78, 49)
        Me.ASMCPORT2.Name = "ASMCPORT2"
        Me.ASMCPORT2.Size = New Size(60, 21)
        Me.ASMCPORT2.Text = ""
        Me.MC3LABEL.Location = New Point(8, 79)
        Me.MC3LABEL.Name = "MC3LABEL"
        Me.MC3LABEL.Size = New Size(66, 17)
        Me.MC3LABEL.Text = "Port 3"
        Me.ASMCPORT3.Location = New Point(78, 76)
        Me.ASMCPORT3.Name = "ASMCPORT3"
        Me.ASMCPORT3.Size = New Size(60, 21)
        Me.ASMCPORT3.Text = ""
        Me.GroupBox14.Controls.Add(Me.MC1LABEL)
        Me.GroupBox14.Controls.Add(Me.ASMCPORT1)
        Me.GroupBox14.Controls.Add(Me.MCLABEL2)
        Me.GroupBox14.Controls.Add(Me.ASMCPORT2)
        Me.GroupBox14.Controls.Add(Me.MC3LABEL)
        Me.GroupBox14.Controls.Add(Me.ASMCPORT3)
        Me.GroupBox14.Location = New Point(692, 8)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New Size(160, 107)
        Me.GroupBox14.Text = "MC Ports"
        Me.ASFAULTIND.Location = New Point(692, 130)
        Me.ASFAULTIND.Name = "ASFAULTIND"
        Me.ASFAULTIND.Size = New Size(28, 28)
        Me.Label69.Location = New Point(726, 136)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New Size(100, 17)
        Me.Label69.Text = "Fault"
        Me.ASNSTATUS.Location = New Point(692, 164)
        Me.ASNSTATUS.Name = "ASNSTATUS"
        Me.ASNSTATUS.Size = New Size(28, 28)
        Me.Label70.Location = New Point(726, 170)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New Size(100, 17)
        Me.Label70.Text = "Normal"
        Me.ASESTATUS.Location = New Point(692, 198)
        Me.ASESTATUS.Name = "ASESTATUS"
        Me.ASESTATUS.Size = New Size(28, 28)
        Me.Label71.Location = New Point(726, 204)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New Size(100, 17)
        Me.Label71.Text = "Emergency"
        Me.PictureBox6.Location = New Point(524, 400)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New Size(32, 32)
        Me.PictureBox7.Location = New Point(564, 400)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New Size(32, 32)
        Me.PictureBox8.Location = New Point(604, 400)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New Size(32, 32)
        Me.PictureBox9.Location = New Point(644, 400)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New Size(32, 32)
        Me.PictureBox10.Location = New Point(684, 400)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New Size(32, 32)
        Me.PictureBox11.Location = New Point(724, 400)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New Size(32, 32)
        Me.PictureBox12.Location = New Point(764, 400)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New Size(32, 32)
        Me.PictureBox13.Location = New Point(804, 400)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New Size(32, 32)
        Me.statusbx.Location = New Point(70, 560)
        Me.statusbx.Name = "statusbx"
        Me.statusbx.Size = New Size(400, 20)
        Me.statusbx.Text = ""
        Me.Label34.Location = New Point(8, 560)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New Size(60, 20)
        Me.Label34.Text = "Status:"
        Me.ModemPage.Controls.Add(Me.GroupBox5)
        Me.ModemPage.Controls.Add(Me.GroupBox6)
        Me.ModemPage.Controls.Add(Me.GroupBox1)
        Me.ModemPage.Controls.Add(Me.GroupBox2)
        Me.ModemPage.Controls.Add(Me.GroupBox3)
        Me.ModemPage.Controls.Add(Me.GroupBox20)
        Me.ModemPage.Controls.Add(Me.Label93)
        Me.ModemPage.Controls.Add(Me.VCCV)
        Me.ModemPage.Controls.Add(Me.Label94)
        Me.ModemPage.Controls.Add(Me.VCCY)
        Me.ModemPage.Location = New Point(4, 22)
        Me.ModemPage.Name = "ModemPage"
        Me.ModemPage.Size = New Size(876, 500)
        Me.ModemPage.Text = "Modem Config"
        Me.EthernetTab.Controls.Add(Me.GroupBox19)
        Me.EthernetTab.Controls.Add(Me.GroupBox21)
        Me.EthernetTab.Location = New Point(4, 22)
        Me.EthernetTab.Name = "EthernetTab"
        Me.EthernetTab.Size = New Size(876, 500)
        Me.EthernetTab.Text = "Ethernet Config"
        Me.WirelessTab.Controls.Add(Me.GroupBox4)
        Me.WirelessTab.Controls.Add(Me.GroupBox18)
        Me.WirelessTab.Controls.Add(Me.GroupBox22)
        Me.WirelessTab.Location = New Point(4, 22)
        Me.WirelessTab.Name = "WirelessTab"
        Me.WirelessTab.Size = New Size(876, 500)
        Me.WirelessTab.Text = "Wireless Config"
        Me.ModbusTab.Controls.Add(Me.ComboBox1)
        Me.ModbusTab.Location = New Point(4, 22)
        Me.ModbusTab.Name = "ModbusTab"
        Me.ModbusTab.Size = New Size(876, 500)
        Me.ModbusTab.Text = "Modbus"
        Me.GenpulseTab.Controls.Add(Me.GroupBox7)
        Me.GenpulseTab.Controls.Add(Me.GroupBox11)
        Me.GenpulseTab.Controls.Add(Me.GroupBox10)
        Me.GenpulseTab.Controls.Add(Me.GroupBox8)
        Me.GenpulseTab.Controls.Add(Me.GroupBox9)
        Me.GenpulseTab.Controls.Add(Me.ReadModSettings)
        Me.GenpulseTab.Controls.Add(Me.SaveModSettings)
        Me.GenpulseTab.Controls.Add(Me.Upgrade)
        Me.GenpulseTab.Controls.Add(Me.dash)
        Me.GenpulseTab.Location = New Point(4, 22)
        Me.GenpulseTab.Name = "GenpulseTab"
        Me.GenpulseTab.Size = New Size(876, 500)
        Me.GenpulseTab.Text = "GenPulse"
        Me.GenpulseDashTab.Controls.Add(Me.GENAB)
        Me.GenpulseDashTab.Controls.Add(Me.GENBC)
        Me.GenpulseDashTab.Controls.Add(Me.GENCA)
        Me.GenpulseDashTab.Controls.Add(Me.GENHZ)
        Me.GenpulseDashTab.Controls.Add(Me.UTILAB)
        Me.GenpulseDashTab.Controls.Add(Me.UTILBC)
        Me.GenpulseDashTab.Controls.Add(Me.UTILCA)
        Me.GenpulseDashTab.Controls.Add(Me.UTILHZ)
        Me.GenpulseDashTab.Controls.Add(Me.Label35)
        Me.GenpulseDashTab.Controls.Add(Me.AN1Volts)
        Me.GenpulseDashTab.Controls.Add(Me.Label36)
        Me.GenpulseDashTab.Controls.Add(Me.AN2volts)
        Me.GenpulseDashTab.Controls.Add(Me.Label43)
        Me.GenpulseDashTab.Controls.Add(Me.BattVolts)
        Me.GenpulseDashTab.Controls.Add(Me.Label44)
        Me.GenpulseDashTab.Controls.Add(Me.LoadVolts)
        Me.GenpulseDashTab.Controls.Add(Me.Label92)
        Me.GenpulseDashTab.Controls.Add(Me.EXHours)
        Me.GenpulseDashTab.Controls.Add(Me.Label45)
        Me.GenpulseDashTab.Controls.Add(Me.Hours)
        Me.GenpulseDashTab.Controls.Add(Me.Fault)
        Me.GenpulseDashTab.Controls.Add(Me.Faultbx)
        Me.GenpulseDashTab.Controls.Add(Me.stat)
        Me.GenpulseDashTab.Controls.Add(Me.statuslb)
        Me.GenpulseDashTab.Controls.Add(Me.RL1State)
        Me.GenpulseDashTab.Controls.Add(Me.rly1)
        Me.GenpulseDashTab.Controls.Add(Me.RL2State)
        Me.GenpulseDashTab.Controls.Add(Me.rly2)
        Me.GenpulseDashTab.Controls.Add(Me.Calib)
        Me.GenpulseDashTab.Controls.Add(Me.CalibSave)
        Me.GenpulseDashTab.Controls.Add(Me.CalibPanel)
        Me.GenpulseDashTab.Controls.Add(Me.PictureBox1)
        Me.GenpulseDashTab.Controls.Add(Me.PictureBox2)
        Me.GenpulseDashTab.Controls.Add(Me.PictureBox3)
        Me.GenpulseDashTab.Controls.Add(Me.PictureBox4)
        Me.GenpulseDashTab.Controls.Add(Me.PictureBox5)
        Me.GenpulseDashTab.Location = New Point(4, 22)
        Me.GenpulseDashTab.Name = "GenpulseDashTab"
        Me.GenpulseDashTab.Size = New Size(876, 500)
        Me.GenpulseDashTab.Text = "Genpulse Dashboard"
        Me.ASCODashTab.Controls.Add(Me.ASGEN)
        Me.ASCODashTab.Controls.Add(Me.ASUTIL)
        Me.ASCODashTab.Controls.Add(Me.ASTIME)
        Me.ASCODashTab.Controls.Add(Me.GroupBox13)
        Me.ASCODashTab.Controls.Add(Me.GroupBox16)
        Me.ASCODashTab.Controls.Add(Me.GroupBox12)
        Me.ASCODashTab.Controls.Add(Me.ASUTILRAW)
        Me.ASCODashTab.Controls.Add(Me.GroupBox15)
        Me.ASCODashTab.Controls.Add(Me.GroupBox14)
        Me.ASCODashTab.Controls.Add(Me.ASFAULTIND)
        Me.ASCODashTab.Controls.Add(Me.Label69)
        Me.ASCODashTab.Controls.Add(Me.ASNSTATUS)
        Me.ASCODashTab.Controls.Add(Me.Label70)
        Me.ASCODashTab.Controls.Add(Me.ASESTATUS)
        Me.ASCODashTab.Controls.Add(Me.Label71)
        Me.ASCODashTab.Controls.Add(Me.PictureBox6)
        Me.ASCODashTab.Controls.Add(Me.PictureBox7)
        Me.ASCODashTab.Controls.Add(Me.PictureBox8)
        Me.ASCODashTab.Controls.Add(Me.PictureBox9)
        Me.ASCODashTab.Controls.Add(Me.PictureBox10)
        Me.ASCODashTab.Controls.Add(Me.PictureBox11)
        Me.ASCODashTab.Controls.Add(Me.PictureBox12)
        Me.ASCODashTab.Controls.Add(Me.PictureBox13)
        Me.ASCODashTab.Location = New Point(4, 22)
        Me.ASCODashTab.Name = "ASCODashTab"
        Me.ASCODashTab.Size = New Size(876, 500)
        Me.ASCODashTab.Text = "ASCO 300"
        Me.TabControl1.Controls.Add(Me.ModemPage)
        Me.TabControl1.Controls.Add(Me.EthernetTab)
        Me.TabControl1.Controls.Add(Me.WirelessTab)
        Me.TabControl1.Controls.Add(Me.ModbusTab)
        Me.TabControl1.Controls.Add(Me.GenpulseTab)
        Me.TabControl1.Controls.Add(Me.GenpulseDashTab)
        Me.TabControl1.Controls.Add(Me.ASCODashTab)
        Me.TabControl1.Location = New Point(0, 27)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New Size(884, 530)
        Me.SP1.ReadTimeout = 1000
        Me.SP1.Encoding = System.Text.Encoding.GetEncoding(28591)
        Me.timeout.Interval = 100
        Me.ScreenUpdate.Interval = 100
        Me.LabelTimer.Interval = 2000
        Me.UpdateDialog.Filter = "Firmware (*.hex)|*.hex|All files (*.*)|*.*"
        Me.ClientSize = New Size(884, 590)
        Me.Controls.Add(Me.statusbx)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MenuStrip)
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "Form1"
        Me.Text = "M2M Setup"
        Me.ModbusTab.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.ModemPage.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GenpulseTab.ResumeLayout(False)
        Me.MenuStrip.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GenpulseDashTab.ResumeLayout(False)
        Me.CalibPanel.ResumeLayout(False)
        Me.ASCODashTab.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.ASUTIL.ResumeLayout(False)
        Me.ASTIME.ResumeLayout(False)
        Me.ASUTILRAW.ResumeLayout(False)
        Me.ASGEN.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.EthernetTab.ResumeLayout(False)
        Me.WirelessTab.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox20.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
