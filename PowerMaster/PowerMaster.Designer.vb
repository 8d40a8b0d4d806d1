Partial Class PowerMaster
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PowerMaster))
        Me.Transmitted = New System.Windows.Forms.TextBox
        Me.Received = New System.Windows.Forms.TextBox
        Me.SendButton = New System.Windows.Forms.Button
        Me.TransmittedLabel = New System.Windows.Forms.Label
        Me.ReceivedLabel = New System.Windows.Forms.Label
        Me.ComPortLabel = New System.Windows.Forms.Label
        Me.ClearButton = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FirmwareUpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CommunicationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.COMPortToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BaudRateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MeterSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BarGraphRangeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MeterDisplayResetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LowPowerAlarmToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HighPowerAlarmToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VSWRAlarmThresholdToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PowerDisplayModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HighPowerRelayMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AlarmClosesRelayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AlarmResetIntervalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CouplerTrimToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CouplerSelectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DisplayMessageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SoftwareSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DisplayRateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SWBarGraphToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UnitsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.KeepPowerMasterOnTopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.FullDisplayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PowerAndVSWROnlyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CompressedBarGraphToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ComGroup = New System.Windows.Forms.GroupBox
        Me.ComPortDisp = New System.Windows.Forms.Label
        Me.BaudRateLabel = New System.Windows.Forms.Label
        Me.BitGroup = New System.Windows.Forms.GroupBox
        Me.Connect = New System.Windows.Forms.Button
        Me.CouplerTrimBox = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.CouplerEntry = New System.Windows.Forms.ComboBox
        Me.ReversePowerTrimSelection = New System.Windows.Forms.NumericUpDown
        Me.ForwardPowerTrimSelection = New System.Windows.Forms.NumericUpDown
        Me.CouplerTrimCancel = New System.Windows.Forms.Button
        Me.CouplerTrimApply = New System.Windows.Forms.Button
        Me.MeterDisplayBox = New System.Windows.Forms.GroupBox
        Me.MeterDisplayCancel = New System.Windows.Forms.Button
        Me.MeterDisplayApply = New System.Windows.Forms.Button
        Me.MeterDisplayOff = New System.Windows.Forms.RadioButton
        Me.MeterDisplayOn = New System.Windows.Forms.RadioButton
        Me.MeterDisplayText = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Reflectedpwrover = New System.Windows.Forms.Label
        Me.Forwardpwrover = New System.Windows.Forms.Label
        Me.VSWRAlarm = New System.Windows.Forms.GroupBox
        Me.HPAlarm = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.LPAlarm = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.ForwardPowerLabel = New System.Windows.Forms.Label
        Me.ReflectedPowerLabel = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.VSWRLabel = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.forwardpwr = New System.Windows.Forms.Label
        Me.reflectedpwr = New System.Windows.Forms.Label
        Me.vswrdisp = New System.Windows.Forms.Label
        Me.vswrlowbar = New WindowsControlLibrary1.ImprovedProgressBar
        Me.vswrhibar = New WindowsControlLibrary1.ImprovedProgressBar
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ReflectedProgressBar = New WindowsControlLibrary1.ImprovedProgressBar
        Me.ForwardProgressBar = New WindowsControlLibrary1.ImprovedProgressBar
        Me.Arraylogo1 = New System.Windows.Forms.PictureBox
        Me.Version = New System.Windows.Forms.Label
        Me.Fwdpwrmaxlabel = New System.Windows.Forms.Label
        Me.Refpwrmaxlabel = New System.Windows.Forms.Label
        Me.swrmaxlabel = New System.Windows.Forms.Label
        Me.Reflectedpwrminlabel = New System.Windows.Forms.Label
        Me.swrminlabel = New System.Windows.Forms.Label
        Me.Fwdpwrminlabel = New System.Windows.Forms.Label
        Me.UnitsBox = New System.Windows.Forms.GroupBox
        Me.Unitscancel = New System.Windows.Forms.Button
        Me.Unitapply = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.UnitRL = New System.Windows.Forms.RadioButton
        Me.Unitvswr = New System.Windows.Forms.RadioButton
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Unitdbw = New System.Windows.Forms.RadioButton
        Me.Unitdbm = New System.Windows.Forms.RadioButton
        Me.Unitwatts = New System.Windows.Forms.RadioButton
        Me.Arraylogo2 = New System.Windows.Forms.PictureBox
        Me.LabelF = New System.Windows.Forms.Label
        Me.LabelR = New System.Windows.Forms.Label
        Me.CallBox = New System.Windows.Forms.Label
        Me.CouplerSelection = New System.Windows.Forms.ListBox
        Me.CouplerSelectionGroup = New System.Windows.Forms.GroupBox
        Me.CouplerSelectionApply = New System.Windows.Forms.Button
        Me.BaudRateBox = New System.Windows.Forms.ComboBox
        Me.ComPortBox = New System.Windows.Forms.ComboBox
        Me.MenuStrip1.SuspendLayout()
        Me.ComGroup.SuspendLayout()
        Me.BitGroup.SuspendLayout()
        Me.CouplerTrimBox.SuspendLayout()
        CType(Me.ReversePowerTrimSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ForwardPowerTrimSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MeterDisplayBox.SuspendLayout()
        Me.VSWRAlarm.SuspendLayout()
        Me.HPAlarm.SuspendLayout()
        Me.LPAlarm.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.Arraylogo1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UnitsBox.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.Arraylogo2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CouplerSelectionGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'Transmitted
        '
        Me.Transmitted.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Transmitted.Location = New System.Drawing.Point(24, 424)
        Me.Transmitted.Multiline = True
        Me.Transmitted.Name = "Transmitted"
        Me.Transmitted.Size = New System.Drawing.Size(97, 87)
        Me.Transmitted.TabIndex = 0
        Me.Transmitted.Visible = False
        '
        'Received
        '
        Me.Received.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Received.Location = New System.Drawing.Point(720, 450)
        Me.Received.Multiline = True
        Me.Received.Name = "Received"
        Me.Received.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Received.Size = New System.Drawing.Size(124, 82)
        Me.Received.TabIndex = 1
        Me.Received.Visible = False
        '
        'SendButton
        '
        Me.SendButton.Location = New System.Drawing.Point(152, 459)
        Me.SendButton.Name = "SendButton"
        Me.SendButton.Size = New System.Drawing.Size(75, 23)
        Me.SendButton.TabIndex = 2
        Me.SendButton.Text = "Send"
        Me.SendButton.UseVisualStyleBackColor = True
        Me.SendButton.Visible = False
        '
        'TransmittedLabel
        '
        Me.TransmittedLabel.AutoSize = True
        Me.TransmittedLabel.Location = New System.Drawing.Point(21, 408)
        Me.TransmittedLabel.Name = "TransmittedLabel"
        Me.TransmittedLabel.Size = New System.Drawing.Size(62, 13)
        Me.TransmittedLabel.TabIndex = 3
        Me.TransmittedLabel.Text = "Transmitted"
        Me.TransmittedLabel.Visible = False
        '
        'ReceivedLabel
        '
        Me.ReceivedLabel.AutoSize = True
        Me.ReceivedLabel.Location = New System.Drawing.Point(819, 469)
        Me.ReceivedLabel.Name = "ReceivedLabel"
        Me.ReceivedLabel.Size = New System.Drawing.Size(53, 13)
        Me.ReceivedLabel.TabIndex = 4
        Me.ReceivedLabel.Text = "Received"
        Me.ReceivedLabel.Visible = False
        '
        'ComPortLabel
        '
        Me.ComPortLabel.AutoSize = True
        Me.ComPortLabel.Location = New System.Drawing.Point(25, 16)
        Me.ComPortLabel.Name = "ComPortLabel"
        Me.ComPortLabel.Size = New System.Drawing.Size(100, 13)
        Me.ComPortLabel.TabIndex = 8
        Me.ComPortLabel.Text = "COM Port Selection"
        Me.ComPortLabel.Visible = False
        '
        'ClearButton
        '
        Me.ClearButton.Location = New System.Drawing.Point(381, 464)
        Me.ClearButton.Name = "ClearButton"
        Me.ClearButton.Size = New System.Drawing.Size(75, 23)
        Me.ClearButton.TabIndex = 9
        Me.ClearButton.Text = "Clear"
        Me.ClearButton.UseVisualStyleBackColor = True
        Me.ClearButton.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(475, 464)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 21
        Me.Button1.Text = "Save"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.SettingsToolStripMenuItem, Me.ToolStripMenuItem1, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1042, 24)
        Me.MenuStrip1.TabIndex = 25
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FirmwareUpdateToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'FirmwareUpdateToolStripMenuItem
        '
        Me.FirmwareUpdateToolStripMenuItem.Name = "FirmwareUpdateToolStripMenuItem"
        Me.FirmwareUpdateToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.FirmwareUpdateToolStripMenuItem.Text = "Firmware Update"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CommunicationsToolStripMenuItem, Me.MeterSettingsToolStripMenuItem, Me.SoftwareSettingsToolStripMenuItem})
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(58, 20)
        Me.SettingsToolStripMenuItem.Text = "Settings"
        '
        'CommunicationsToolStripMenuItem
        '
        Me.CommunicationsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.COMPortToolStripMenuItem, Me.BaudRateToolStripMenuItem})
        Me.CommunicationsToolStripMenuItem.Name = "CommunicationsToolStripMenuItem"
        Me.CommunicationsToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.CommunicationsToolStripMenuItem.Text = "Communications"
        '
        'COMPortToolStripMenuItem
        '
        Me.COMPortToolStripMenuItem.Name = "COMPortToolStripMenuItem"
        Me.COMPortToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.COMPortToolStripMenuItem.Text = "COM Port"
        '
        'BaudRateToolStripMenuItem
        '
        Me.BaudRateToolStripMenuItem.Name = "BaudRateToolStripMenuItem"
        Me.BaudRateToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.BaudRateToolStripMenuItem.Text = "Baud Rate"
        '
        'MeterSettingsToolStripMenuItem
        '
        Me.MeterSettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BarGraphRangeToolStripMenuItem, Me.MeterDisplayResetToolStripMenuItem, Me.LowPowerAlarmToolStripMenuItem, Me.HighPowerAlarmToolStripMenuItem, Me.VSWRAlarmThresholdToolStripMenuItem, Me.PowerDisplayModeToolStripMenuItem, Me.HighPowerRelayMenuItem, Me.AlarmClosesRelayToolStripMenuItem, Me.AlarmResetIntervalToolStripMenuItem, Me.CouplerTrimToolStripMenuItem, Me.CouplerSelectionToolStripMenuItem, Me.DisplayMessageToolStripMenuItem})
        Me.MeterSettingsToolStripMenuItem.Name = "MeterSettingsToolStripMenuItem"
        Me.MeterSettingsToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.MeterSettingsToolStripMenuItem.Text = "Meter Settings"
        '
        'BarGraphRangeToolStripMenuItem
        '
        Me.BarGraphRangeToolStripMenuItem.Name = "BarGraphRangeToolStripMenuItem"
        Me.BarGraphRangeToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.BarGraphRangeToolStripMenuItem.Text = "Bar Graph Range"
        '
        'MeterDisplayResetToolStripMenuItem
        '
        Me.MeterDisplayResetToolStripMenuItem.Name = "MeterDisplayResetToolStripMenuItem"
        Me.MeterDisplayResetToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.MeterDisplayResetToolStripMenuItem.Text = "Meter Display Reset Rate"
        '
        'LowPowerAlarmToolStripMenuItem
        '
        Me.LowPowerAlarmToolStripMenuItem.Name = "LowPowerAlarmToolStripMenuItem"
        Me.LowPowerAlarmToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.LowPowerAlarmToolStripMenuItem.Text = "Low Power Alarm Level"
        '
        'HighPowerAlarmToolStripMenuItem
        '
        Me.HighPowerAlarmToolStripMenuItem.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.HighPowerAlarmToolStripMenuItem.Name = "HighPowerAlarmToolStripMenuItem"
        Me.HighPowerAlarmToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.HighPowerAlarmToolStripMenuItem.Text = "High Power Alarm Level"
        '
        'VSWRAlarmThresholdToolStripMenuItem
        '
        Me.VSWRAlarmThresholdToolStripMenuItem.Name = "VSWRAlarmThresholdToolStripMenuItem"
        Me.VSWRAlarmThresholdToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.VSWRAlarmThresholdToolStripMenuItem.Text = "VSWR Alarm Threshold"
        '
        'PowerDisplayModeToolStripMenuItem
        '
        Me.PowerDisplayModeToolStripMenuItem.Name = "PowerDisplayModeToolStripMenuItem"
        Me.PowerDisplayModeToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.PowerDisplayModeToolStripMenuItem.Text = "Power Display Mode"
        '
        'HighPowerRelayMenuItem
        '
        Me.HighPowerRelayMenuItem.CheckOnClick = True
        Me.HighPowerRelayMenuItem.Name = "HighPowerRelayMenuItem"
        Me.HighPowerRelayMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.HighPowerRelayMenuItem.Text = "High Power Alarm Disables PTT ?"
        '
        'AlarmClosesRelayToolStripMenuItem
        '
        Me.AlarmClosesRelayToolStripMenuItem.CheckOnClick = True
        Me.AlarmClosesRelayToolStripMenuItem.Name = "AlarmClosesRelayToolStripMenuItem"
        Me.AlarmClosesRelayToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.AlarmClosesRelayToolStripMenuItem.Text = "Alarm Disconnects PTT ?"
        '
        'AlarmResetIntervalToolStripMenuItem
        '
        Me.AlarmResetIntervalToolStripMenuItem.Name = "AlarmResetIntervalToolStripMenuItem"
        Me.AlarmResetIntervalToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.AlarmResetIntervalToolStripMenuItem.Text = "Alarm Reset Interval"
        '
        'CouplerTrimToolStripMenuItem
        '
        Me.CouplerTrimToolStripMenuItem.Name = "CouplerTrimToolStripMenuItem"
        Me.CouplerTrimToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.CouplerTrimToolStripMenuItem.Text = "Coupler Trim Adjustment"
        '
        'CouplerSelectionToolStripMenuItem
        '
        Me.CouplerSelectionToolStripMenuItem.Name = "CouplerSelectionToolStripMenuItem"
        Me.CouplerSelectionToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.CouplerSelectionToolStripMenuItem.Text = "Coupler Selection"
        '
        'DisplayMessageToolStripMenuItem
        '
        Me.DisplayMessageToolStripMenuItem.Name = "DisplayMessageToolStripMenuItem"
        Me.DisplayMessageToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.DisplayMessageToolStripMenuItem.Text = "Display Message"
        '
        'SoftwareSettingsToolStripMenuItem
        '
        Me.SoftwareSettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DisplayRateToolStripMenuItem, Me.SWBarGraphToolStripMenuItem, Me.UnitsToolStripMenuItem, Me.KeepPowerMasterOnTopToolStripMenuItem})
        Me.SoftwareSettingsToolStripMenuItem.Name = "SoftwareSettingsToolStripMenuItem"
        Me.SoftwareSettingsToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.SoftwareSettingsToolStripMenuItem.Text = "PowerMaster Basic Software Settings"
        '
        'DisplayRateToolStripMenuItem
        '
        Me.DisplayRateToolStripMenuItem.Name = "DisplayRateToolStripMenuItem"
        Me.DisplayRateToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.DisplayRateToolStripMenuItem.Text = "Display Rate"
        '
        'SWBarGraphToolStripMenuItem
        '
        Me.SWBarGraphToolStripMenuItem.Name = "SWBarGraphToolStripMenuItem"
        Me.SWBarGraphToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.SWBarGraphToolStripMenuItem.Text = "Bar Graph Range"
        '
        'UnitsToolStripMenuItem
        '
        Me.UnitsToolStripMenuItem.Name = "UnitsToolStripMenuItem"
        Me.UnitsToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.UnitsToolStripMenuItem.Text = "Units"
        '
        'KeepPowerMasterOnTopToolStripMenuItem
        '
        Me.KeepPowerMasterOnTopToolStripMenuItem.Name = "KeepPowerMasterOnTopToolStripMenuItem"
        Me.KeepPowerMasterOnTopToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.KeepPowerMasterOnTopToolStripMenuItem.Text = "Keep PowerMaster on Top"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FullDisplayToolStripMenuItem, Me.PowerAndVSWROnlyToolStripMenuItem, Me.CompressedBarGraphToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(41, 20)
        Me.ToolStripMenuItem1.Text = "View"
        '
        'FullDisplayToolStripMenuItem
        '
        Me.FullDisplayToolStripMenuItem.Name = "FullDisplayToolStripMenuItem"
        Me.FullDisplayToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.FullDisplayToolStripMenuItem.Text = "Full Display"
        '
        'PowerAndVSWROnlyToolStripMenuItem
        '
        Me.PowerAndVSWROnlyToolStripMenuItem.Name = "PowerAndVSWROnlyToolStripMenuItem"
        Me.PowerAndVSWROnlyToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.PowerAndVSWROnlyToolStripMenuItem.Text = "Power and VSWR Only"
        '
        'CompressedBarGraphToolStripMenuItem
        '
        Me.CompressedBarGraphToolStripMenuItem.Name = "CompressedBarGraphToolStripMenuItem"
        Me.CompressedBarGraphToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.CompressedBarGraphToolStripMenuItem.Text = "Compressed Bar Graph"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem1, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'HelpToolStripMenuItem1
        '
        Me.HelpToolStripMenuItem1.Name = "HelpToolStripMenuItem1"
        Me.HelpToolStripMenuItem1.Size = New System.Drawing.Size(114, 22)
        Me.HelpToolStripMenuItem1.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'ComGroup
        '
        Me.ComGroup.BackColor = System.Drawing.SystemColors.Control
        Me.ComGroup.Controls.Add(Me.ComPortBox)
        Me.ComGroup.Controls.Add(Me.ComPortLabel)
        Me.ComGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComGroup.Location = New System.Drawing.Point(930, 538)
        Me.ComGroup.Name = "ComGroup"
        Me.ComGroup.Size = New System.Drawing.Size(147, 76)
        Me.ComGroup.TabIndex = 26
        Me.ComGroup.TabStop = False
        Me.ComGroup.Visible = False
        '
        'ComPortDisp
        '
        Me.ComPortDisp.Location = New System.Drawing.Point(30, 61)
        Me.ComPortDisp.Name = "ComPortDisp"
        Me.ComPortDisp.Size = New System.Drawing.Size(75, 23)
        Me.ComPortDisp.TabIndex = 27
        Me.ComPortDisp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BaudRateLabel
        '
        Me.BaudRateLabel.AutoSize = True
        Me.BaudRateLabel.Location = New System.Drawing.Point(39, 16)
        Me.BaudRateLabel.Name = "BaudRateLabel"
        Me.BaudRateLabel.Size = New System.Drawing.Size(61, 13)
        Me.BaudRateLabel.TabIndex = 6
        Me.BaudRateLabel.Text = "Baud Rate "
        Me.BaudRateLabel.Visible = False
        '
        'BitGroup
        '
        Me.BitGroup.BackColor = System.Drawing.SystemColors.Control
        Me.BitGroup.Controls.Add(Me.BaudRateBox)
        Me.BitGroup.Controls.Add(Me.BaudRateLabel)
        Me.BitGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BitGroup.Location = New System.Drawing.Point(792, 554)
        Me.BitGroup.Name = "BitGroup"
        Me.BitGroup.Size = New System.Drawing.Size(132, 70)
        Me.BitGroup.TabIndex = 27
        Me.BitGroup.TabStop = False
        Me.BitGroup.Visible = False
        '
        'Connect
        '
        Me.Connect.Location = New System.Drawing.Point(30, 35)
        Me.Connect.Name = "Connect"
        Me.Connect.Size = New System.Drawing.Size(75, 23)
        Me.Connect.TabIndex = 28
        Me.Connect.Text = "Connect"
        Me.Connect.UseVisualStyleBackColor = True
        '
        'CouplerTrimBox
        '
        Me.CouplerTrimBox.Controls.Add(Me.Label6)
        Me.CouplerTrimBox.Controls.Add(Me.Label3)
        Me.CouplerTrimBox.Controls.Add(Me.Label2)
        Me.CouplerTrimBox.Controls.Add(Me.CouplerEntry)
        Me.CouplerTrimBox.Controls.Add(Me.ReversePowerTrimSelection)
        Me.CouplerTrimBox.Controls.Add(Me.ForwardPowerTrimSelection)
        Me.CouplerTrimBox.Controls.Add(Me.CouplerTrimCancel)
        Me.CouplerTrimBox.Controls.Add(Me.CouplerTrimApply)
        Me.CouplerTrimBox.Location = New System.Drawing.Point(322, 538)
        Me.CouplerTrimBox.Name = "CouplerTrimBox"
        Me.CouplerTrimBox.Size = New System.Drawing.Size(259, 100)
        Me.CouplerTrimBox.TabIndex = 32
        Me.CouplerTrimBox.TabStop = False
        Me.CouplerTrimBox.Text = "Coupler Trim"
        Me.CouplerTrimBox.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(192, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 13)
        Me.Label6.TabIndex = 39
        Me.Label6.Text = "Reflected"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(135, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 38
        Me.Label3.Text = "Forward"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(34, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 13)
        Me.Label2.TabIndex = 37
        Me.Label2.Text = "Coupler"
        '
        'CouplerEntry
        '
        Me.CouplerEntry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CouplerEntry.FormattingEnabled = True
        Me.CouplerEntry.Location = New System.Drawing.Point(6, 19)
        Me.CouplerEntry.Name = "CouplerEntry"
        Me.CouplerEntry.Size = New System.Drawing.Size(121, 21)
        Me.CouplerEntry.TabIndex = 36
        '
        'ReversePowerTrimSelection
        '
        Me.ReversePowerTrimSelection.Location = New System.Drawing.Point(196, 19)
        Me.ReversePowerTrimSelection.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.ReversePowerTrimSelection.Minimum = New Decimal(New Integer() {15, 0, 0, -2147483648})
        Me.ReversePowerTrimSelection.Name = "ReversePowerTrimSelection"
        Me.ReversePowerTrimSelection.Size = New System.Drawing.Size(39, 20)
        Me.ReversePowerTrimSelection.TabIndex = 35
        '
        'ForwardPowerTrimSelection
        '
        Me.ForwardPowerTrimSelection.Location = New System.Drawing.Point(139, 19)
        Me.ForwardPowerTrimSelection.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.ForwardPowerTrimSelection.Minimum = New Decimal(New Integer() {15, 0, 0, -2147483648})
        Me.ForwardPowerTrimSelection.Name = "ForwardPowerTrimSelection"
        Me.ForwardPowerTrimSelection.Size = New System.Drawing.Size(39, 20)
        Me.ForwardPowerTrimSelection.TabIndex = 35
        '
        'CouplerTrimCancel
        '
        Me.CouplerTrimCancel.Location = New System.Drawing.Point(146, 71)
        Me.CouplerTrimCancel.Name = "CouplerTrimCancel"
        Me.CouplerTrimCancel.Size = New System.Drawing.Size(75, 23)
        Me.CouplerTrimCancel.TabIndex = 34
        Me.CouplerTrimCancel.Text = "Cancel"
        Me.CouplerTrimCancel.UseVisualStyleBackColor = True
        '
        'CouplerTrimApply
        '
        Me.CouplerTrimApply.Location = New System.Drawing.Point(37, 71)
        Me.CouplerTrimApply.Name = "CouplerTrimApply"
        Me.CouplerTrimApply.Size = New System.Drawing.Size(75, 23)
        Me.CouplerTrimApply.TabIndex = 33
        Me.CouplerTrimApply.Text = "Apply"
        Me.CouplerTrimApply.UseVisualStyleBackColor = True
        '
        'MeterDisplayBox
        '
        Me.MeterDisplayBox.Controls.Add(Me.MeterDisplayCancel)
        Me.MeterDisplayBox.Controls.Add(Me.MeterDisplayApply)
        Me.MeterDisplayBox.Controls.Add(Me.MeterDisplayOff)
        Me.MeterDisplayBox.Controls.Add(Me.MeterDisplayOn)
        Me.MeterDisplayBox.Controls.Add(Me.MeterDisplayText)
        Me.MeterDisplayBox.Location = New System.Drawing.Point(586, 538)
        Me.MeterDisplayBox.Name = "MeterDisplayBox"
        Me.MeterDisplayBox.Size = New System.Drawing.Size(200, 121)
        Me.MeterDisplayBox.TabIndex = 37
        Me.MeterDisplayBox.TabStop = False
        Me.MeterDisplayBox.Text = "Meter Display"
        Me.MeterDisplayBox.Visible = False
        '
        'MeterDisplayCancel
        '
        Me.MeterDisplayCancel.Location = New System.Drawing.Point(111, 82)
        Me.MeterDisplayCancel.Name = "MeterDisplayCancel"
        Me.MeterDisplayCancel.Size = New System.Drawing.Size(75, 23)
        Me.MeterDisplayCancel.TabIndex = 41
        Me.MeterDisplayCancel.Text = "Cancel"
        Me.MeterDisplayCancel.UseVisualStyleBackColor = True
        '
        'MeterDisplayApply
        '
        Me.MeterDisplayApply.Location = New System.Drawing.Point(10, 82)
        Me.MeterDisplayApply.Name = "MeterDisplayApply"
        Me.MeterDisplayApply.Size = New System.Drawing.Size(75, 23)
        Me.MeterDisplayApply.TabIndex = 38
        Me.MeterDisplayApply.Text = "Apply"
        Me.MeterDisplayApply.UseVisualStyleBackColor = True
        '
        'MeterDisplayOff
        '
        Me.MeterDisplayOff.AutoSize = True
        Me.MeterDisplayOff.Location = New System.Drawing.Point(111, 59)
        Me.MeterDisplayOff.Name = "MeterDisplayOff"
        Me.MeterDisplayOff.Size = New System.Drawing.Size(39, 17)
        Me.MeterDisplayOff.TabIndex = 40
        Me.MeterDisplayOff.TabStop = True
        Me.MeterDisplayOff.Text = "Off"
        Me.MeterDisplayOff.UseVisualStyleBackColor = True
        '
        'MeterDisplayOn
        '
        Me.MeterDisplayOn.AutoSize = True
        Me.MeterDisplayOn.Location = New System.Drawing.Point(46, 59)
        Me.MeterDisplayOn.Name = "MeterDisplayOn"
        Me.MeterDisplayOn.Size = New System.Drawing.Size(39, 17)
        Me.MeterDisplayOn.TabIndex = 39
        Me.MeterDisplayOn.TabStop = True
        Me.MeterDisplayOn.Text = "On"
        Me.MeterDisplayOn.UseVisualStyleBackColor = True
        '
        'MeterDisplayText
        '
        Me.MeterDisplayText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MeterDisplayText.Location = New System.Drawing.Point(30, 30)
        Me.MeterDisplayText.MaxLength = 16
        Me.MeterDisplayText.Name = "MeterDisplayText"
        Me.MeterDisplayText.Size = New System.Drawing.Size(137, 20)
        Me.MeterDisplayText.TabIndex = 38
        Me.MeterDisplayText.WordWrap = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Wingdings", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(32, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 26)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "l"
        '
        'Reflectedpwrover
        '
        Me.Reflectedpwrover.AutoSize = True
        Me.Reflectedpwrover.Font = New System.Drawing.Font("Wingdings", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Reflectedpwrover.ForeColor = System.Drawing.Color.Red
        Me.Reflectedpwrover.Location = New System.Drawing.Point(513, 249)
        Me.Reflectedpwrover.Name = "Reflectedpwrover"
        Me.Reflectedpwrover.Size = New System.Drawing.Size(30, 26)
        Me.Reflectedpwrover.TabIndex = 39
        Me.Reflectedpwrover.Text = "l"
        Me.Reflectedpwrover.Visible = False
        '
        'Forwardpwrover
        '
        Me.Forwardpwrover.AutoSize = True
        Me.Forwardpwrover.Font = New System.Drawing.Font("Wingdings", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Forwardpwrover.ForeColor = System.Drawing.Color.Red
        Me.Forwardpwrover.Location = New System.Drawing.Point(512, 111)
        Me.Forwardpwrover.Name = "Forwardpwrover"
        Me.Forwardpwrover.Size = New System.Drawing.Size(30, 26)
        Me.Forwardpwrover.TabIndex = 40
        Me.Forwardpwrover.Text = "l"
        Me.Forwardpwrover.Visible = False
        '
        'VSWRAlarm
        '
        Me.VSWRAlarm.Controls.Add(Me.Label1)
        Me.VSWRAlarm.Location = New System.Drawing.Point(141, 27)
        Me.VSWRAlarm.Name = "VSWRAlarm"
        Me.VSWRAlarm.Size = New System.Drawing.Size(86, 37)
        Me.VSWRAlarm.TabIndex = 41
        Me.VSWRAlarm.TabStop = False
        Me.VSWRAlarm.Text = "VSWR Alarm"
        Me.VSWRAlarm.Visible = False
        '
        'HPAlarm
        '
        Me.HPAlarm.Controls.Add(Me.Label4)
        Me.HPAlarm.Location = New System.Drawing.Point(242, 27)
        Me.HPAlarm.Name = "HPAlarm"
        Me.HPAlarm.Size = New System.Drawing.Size(97, 37)
        Me.HPAlarm.TabIndex = 42
        Me.HPAlarm.TabStop = False
        Me.HPAlarm.Text = "Hi Power Alarm"
        Me.HPAlarm.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Wingdings", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(32, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 26)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "l"
        '
        'LPAlarm
        '
        Me.LPAlarm.Controls.Add(Me.Label5)
        Me.LPAlarm.Location = New System.Drawing.Point(353, 27)
        Me.LPAlarm.Name = "LPAlarm"
        Me.LPAlarm.Size = New System.Drawing.Size(103, 37)
        Me.LPAlarm.TabIndex = 43
        Me.LPAlarm.TabStop = False
        Me.LPAlarm.Text = "Low Power Alarm"
        Me.LPAlarm.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Wingdings", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(32, 11)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(30, 26)
        Me.Label5.TabIndex = 38
        Me.Label5.Text = "l"
        '
        'ForwardPowerLabel
        '
        Me.ForwardPowerLabel.AutoSize = True
        Me.ForwardPowerLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForwardPowerLabel.Location = New System.Drawing.Point(628, 177)
        Me.ForwardPowerLabel.Name = "ForwardPowerLabel"
        Me.ForwardPowerLabel.Size = New System.Drawing.Size(77, 24)
        Me.ForwardPowerLabel.TabIndex = 46
        Me.ForwardPowerLabel.Text = "WATTS"
        Me.ForwardPowerLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ReflectedPowerLabel
        '
        Me.ReflectedPowerLabel.AutoSize = True
        Me.ReflectedPowerLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReflectedPowerLabel.Location = New System.Drawing.Point(628, 323)
        Me.ReflectedPowerLabel.Name = "ReflectedPowerLabel"
        Me.ReflectedPowerLabel.Size = New System.Drawing.Size(77, 24)
        Me.ReflectedPowerLabel.TabIndex = 47
        Me.ReflectedPowerLabel.Text = "WATTS"
        Me.ReflectedPowerLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(29, 113)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(139, 24)
        Me.Label8.TabIndex = 48
        Me.Label8.Text = "Forward Power"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(29, 251)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(148, 24)
        Me.Label9.TabIndex = 49
        Me.Label9.Text = "Reflected Power"
        '
        'VSWRLabel
        '
        Me.VSWRLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VSWRLabel.Location = New System.Drawing.Point(582, 485)
        Me.VSWRLabel.Name = "VSWRLabel"
        Me.VSWRLabel.Size = New System.Drawing.Size(168, 24)
        Me.VSWRLabel.TabIndex = 51
        Me.VSWRLabel.Text = "VSWR"
        Me.VSWRLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(59, 397)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(66, 24)
        Me.Label11.TabIndex = 53
        Me.Label11.Text = "VSWR"
        '
        'forwardpwr
        '
        Me.forwardpwr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.forwardpwr.Font = New System.Drawing.Font("Microsoft Sans Serif", 60.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.forwardpwr.Location = New System.Drawing.Point(549, 76)
        Me.forwardpwr.Margin = New System.Windows.Forms.Padding(3)
        Me.forwardpwr.Name = "forwardpwr"
        Me.forwardpwr.Size = New System.Drawing.Size(249, 98)
        Me.forwardpwr.TabIndex = 54
        '
        'reflectedpwr
        '
        Me.reflectedpwr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.reflectedpwr.Font = New System.Drawing.Font("Microsoft Sans Serif", 60.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.reflectedpwr.Location = New System.Drawing.Point(549, 222)
        Me.reflectedpwr.Margin = New System.Windows.Forms.Padding(3)
        Me.reflectedpwr.Name = "reflectedpwr"
        Me.reflectedpwr.Size = New System.Drawing.Size(249, 98)
        Me.reflectedpwr.TabIndex = 55
        '
        'vswrdisp
        '
        Me.vswrdisp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.vswrdisp.Font = New System.Drawing.Font("Microsoft Sans Serif", 60.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vswrdisp.Location = New System.Drawing.Point(556, 384)
        Me.vswrdisp.Margin = New System.Windows.Forms.Padding(3)
        Me.vswrdisp.Name = "vswrdisp"
        Me.vswrdisp.Size = New System.Drawing.Size(230, 98)
        Me.vswrdisp.TabIndex = 56
        '
        'vswrlowbar
        '
        Me.vswrlowbar.BarColor = System.Drawing.Color.LawnGreen
        Me.vswrlowbar.BGColor = System.Drawing.SystemColors.Control
        Me.vswrlowbar.BorderColor = System.Drawing.Color.Transparent
        Me.vswrlowbar.Location = New System.Drawing.Point(0, -1)
        Me.vswrlowbar.Margin = New System.Windows.Forms.Padding(0)
        Me.vswrlowbar.Maximum = CType(100, Long)
        Me.vswrlowbar.Minimum = CType(0, Long)
        Me.vswrlowbar.Name = "vswrlowbar"
        Me.vswrlowbar.Size = New System.Drawing.Size(205, 42)
        Me.vswrlowbar.TabIndex = 58
        Me.vswrlowbar.Value = CType(0, Long)
        '
        'vswrhibar
        '
        Me.vswrhibar.BarColor = System.Drawing.Color.Red
        Me.vswrhibar.BGColor = System.Drawing.SystemColors.Control
        Me.vswrhibar.BorderColor = System.Drawing.Color.Transparent
        Me.vswrhibar.Location = New System.Drawing.Point(205, -1)
        Me.vswrhibar.Margin = New System.Windows.Forms.Padding(0)
        Me.vswrhibar.Maximum = CType(100, Long)
        Me.vswrhibar.Minimum = CType(0, Long)
        Me.vswrhibar.Name = "vswrhibar"
        Me.vswrhibar.Size = New System.Drawing.Size(115, 42)
        Me.vswrhibar.TabIndex = 59
        Me.vswrhibar.Value = CType(0, Long)
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.vswrlowbar)
        Me.Panel1.Controls.Add(Me.vswrhibar)
        Me.Panel1.Location = New System.Drawing.Point(189, 384)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(321, 42)
        Me.Panel1.TabIndex = 60
        '
        'ReflectedProgressBar
        '
        Me.ReflectedProgressBar.BarColor = System.Drawing.Color.DarkTurquoise
        Me.ReflectedProgressBar.BGColor = System.Drawing.SystemColors.Control
        Me.ReflectedProgressBar.BorderColor = System.Drawing.Color.Black
        Me.ReflectedProgressBar.Location = New System.Drawing.Point(189, 249)
        Me.ReflectedProgressBar.Margin = New System.Windows.Forms.Padding(0)
        Me.ReflectedProgressBar.Maximum = CType(100, Long)
        Me.ReflectedProgressBar.Minimum = CType(0, Long)
        Me.ReflectedProgressBar.Name = "ReflectedProgressBar"
        Me.ReflectedProgressBar.Size = New System.Drawing.Size(320, 42)
        Me.ReflectedProgressBar.TabIndex = 60
        Me.ReflectedProgressBar.Value = CType(0, Long)
        '
        'ForwardProgressBar
        '
        Me.ForwardProgressBar.BarColor = System.Drawing.Color.DarkTurquoise
        Me.ForwardProgressBar.BGColor = System.Drawing.SystemColors.Control
        Me.ForwardProgressBar.BorderColor = System.Drawing.Color.Black
        Me.ForwardProgressBar.Location = New System.Drawing.Point(189, 104)
        Me.ForwardProgressBar.Margin = New System.Windows.Forms.Padding(0)
        Me.ForwardProgressBar.Maximum = CType(100, Long)
        Me.ForwardProgressBar.Minimum = CType(0, Long)
        Me.ForwardProgressBar.Name = "ForwardProgressBar"
        Me.ForwardProgressBar.Size = New System.Drawing.Size(320, 42)
        Me.ForwardProgressBar.TabIndex = 61
        Me.ForwardProgressBar.Value = CType(0, Long)
        '
        'Arraylogo1
        '
        Me.Arraylogo1.Image = CType(resources.GetObject("Arraylogo1.Image"), System.Drawing.Image)
        Me.Arraylogo1.Location = New System.Drawing.Point(874, 136)
        Me.Arraylogo1.Name = "Arraylogo1"
        Me.Arraylogo1.Size = New System.Drawing.Size(100, 97)
        Me.Arraylogo1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Arraylogo1.TabIndex = 62
        Me.Arraylogo1.TabStop = False
        '
        'Version
        '
        Me.Version.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Version.Location = New System.Drawing.Point(484, 38)
        Me.Version.Name = "Version"
        Me.Version.Size = New System.Drawing.Size(233, 20)
        Me.Version.TabIndex = 24
        Me.Version.Visible = False
        '
        'Fwdpwrmaxlabel
        '
        Me.Fwdpwrmaxlabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Fwdpwrmaxlabel.Location = New System.Drawing.Point(481, 161)
        Me.Fwdpwrmaxlabel.Name = "Fwdpwrmaxlabel"
        Me.Fwdpwrmaxlabel.Size = New System.Drawing.Size(42, 16)
        Me.Fwdpwrmaxlabel.TabIndex = 63
        '
        'Refpwrmaxlabel
        '
        Me.Refpwrmaxlabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Refpwrmaxlabel.Location = New System.Drawing.Point(484, 304)
        Me.Refpwrmaxlabel.Name = "Refpwrmaxlabel"
        Me.Refpwrmaxlabel.Size = New System.Drawing.Size(49, 16)
        Me.Refpwrmaxlabel.TabIndex = 64
        '
        'swrmaxlabel
        '
        Me.swrmaxlabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swrmaxlabel.Location = New System.Drawing.Point(494, 429)
        Me.swrmaxlabel.Name = "swrmaxlabel"
        Me.swrmaxlabel.Size = New System.Drawing.Size(49, 16)
        Me.swrmaxlabel.TabIndex = 65
        '
        'Reflectedpwrminlabel
        '
        Me.Reflectedpwrminlabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Reflectedpwrminlabel.Location = New System.Drawing.Point(187, 304)
        Me.Reflectedpwrminlabel.Name = "Reflectedpwrminlabel"
        Me.Reflectedpwrminlabel.Size = New System.Drawing.Size(49, 16)
        Me.Reflectedpwrminlabel.TabIndex = 66
        '
        'swrminlabel
        '
        Me.swrminlabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.swrminlabel.Location = New System.Drawing.Point(187, 429)
        Me.swrminlabel.Name = "swrminlabel"
        Me.swrminlabel.Size = New System.Drawing.Size(49, 16)
        Me.swrminlabel.TabIndex = 67
        '
        'Fwdpwrminlabel
        '
        Me.Fwdpwrminlabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Fwdpwrminlabel.Location = New System.Drawing.Point(187, 158)
        Me.Fwdpwrminlabel.Name = "Fwdpwrminlabel"
        Me.Fwdpwrminlabel.Size = New System.Drawing.Size(49, 16)
        Me.Fwdpwrminlabel.TabIndex = 68
        '
        'UnitsBox
        '
        Me.UnitsBox.Controls.Add(Me.Unitscancel)
        Me.UnitsBox.Controls.Add(Me.Unitapply)
        Me.UnitsBox.Controls.Add(Me.Panel3)
        Me.UnitsBox.Controls.Add(Me.Panel2)
        Me.UnitsBox.Location = New System.Drawing.Point(63, 177)
        Me.UnitsBox.Name = "UnitsBox"
        Me.UnitsBox.Size = New System.Drawing.Size(227, 171)
        Me.UnitsBox.TabIndex = 69
        Me.UnitsBox.TabStop = False
        Me.UnitsBox.Text = "Units"
        Me.UnitsBox.Visible = False
        '
        'Unitscancel
        '
        Me.Unitscancel.Location = New System.Drawing.Point(124, 132)
        Me.Unitscancel.Name = "Unitscancel"
        Me.Unitscancel.Size = New System.Drawing.Size(75, 23)
        Me.Unitscancel.TabIndex = 73
        Me.Unitscancel.Text = "Cancel"
        Me.Unitscancel.UseVisualStyleBackColor = True
        '
        'Unitapply
        '
        Me.Unitapply.Location = New System.Drawing.Point(16, 132)
        Me.Unitapply.Name = "Unitapply"
        Me.Unitapply.Size = New System.Drawing.Size(75, 23)
        Me.Unitapply.TabIndex = 72
        Me.Unitapply.Text = "Apply"
        Me.Unitapply.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.UnitRL)
        Me.Panel3.Controls.Add(Me.Unitvswr)
        Me.Panel3.Location = New System.Drawing.Point(105, 15)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(112, 79)
        Me.Panel3.TabIndex = 71
        '
        'UnitRL
        '
        Me.UnitRL.AutoSize = True
        Me.UnitRL.Location = New System.Drawing.Point(11, 36)
        Me.UnitRL.Name = "UnitRL"
        Me.UnitRL.Size = New System.Drawing.Size(82, 17)
        Me.UnitRL.TabIndex = 72
        Me.UnitRL.TabStop = True
        Me.UnitRL.Text = "Return Loss"
        Me.UnitRL.UseVisualStyleBackColor = True
        '
        'Unitvswr
        '
        Me.Unitvswr.AutoSize = True
        Me.Unitvswr.Location = New System.Drawing.Point(11, 4)
        Me.Unitvswr.Name = "Unitvswr"
        Me.Unitvswr.Size = New System.Drawing.Size(58, 17)
        Me.Unitvswr.TabIndex = 72
        Me.Unitvswr.TabStop = True
        Me.Unitvswr.Text = "VSWR"
        Me.Unitvswr.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Unitdbw)
        Me.Panel2.Controls.Add(Me.Unitdbm)
        Me.Panel2.Controls.Add(Me.Unitwatts)
        Me.Panel2.Location = New System.Drawing.Point(6, 15)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(83, 97)
        Me.Panel2.TabIndex = 70
        '
        'Unitdbw
        '
        Me.Unitdbw.AutoSize = True
        Me.Unitdbw.Location = New System.Drawing.Point(12, 69)
        Me.Unitdbw.Name = "Unitdbw"
        Me.Unitdbw.Size = New System.Drawing.Size(49, 17)
        Me.Unitdbw.TabIndex = 72
        Me.Unitdbw.TabStop = True
        Me.Unitdbw.Text = "dBW"
        Me.Unitdbw.UseVisualStyleBackColor = True
        '
        'Unitdbm
        '
        Me.Unitdbm.AutoSize = True
        Me.Unitdbm.Location = New System.Drawing.Point(12, 36)
        Me.Unitdbm.Name = "Unitdbm"
        Me.Unitdbm.Size = New System.Drawing.Size(46, 17)
        Me.Unitdbm.TabIndex = 71
        Me.Unitdbm.TabStop = True
        Me.Unitdbm.Text = "dBm"
        Me.Unitdbm.UseVisualStyleBackColor = True
        '
        'Unitwatts
        '
        Me.Unitwatts.AutoSize = True
        Me.Unitwatts.Location = New System.Drawing.Point(12, 4)
        Me.Unitwatts.Name = "Unitwatts"
        Me.Unitwatts.Size = New System.Drawing.Size(53, 17)
        Me.Unitwatts.TabIndex = 70
        Me.Unitwatts.TabStop = True
        Me.Unitwatts.Text = "Watts"
        Me.Unitwatts.UseVisualStyleBackColor = True
        '
        'Arraylogo2
        '
        Me.Arraylogo2.Image = CType(resources.GetObject("Arraylogo2.Image"), System.Drawing.Image)
        Me.Arraylogo2.Location = New System.Drawing.Point(34, 87)
        Me.Arraylogo2.Name = "Arraylogo2"
        Me.Arraylogo2.Size = New System.Drawing.Size(71, 71)
        Me.Arraylogo2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Arraylogo2.TabIndex = 70
        Me.Arraylogo2.TabStop = False
        '
        'LabelF
        '
        Me.LabelF.AutoSize = True
        Me.LabelF.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelF.Location = New System.Drawing.Point(134, 87)
        Me.LabelF.Name = "LabelF"
        Me.LabelF.Size = New System.Drawing.Size(19, 20)
        Me.LabelF.TabIndex = 71
        Me.LabelF.Text = "F"
        Me.LabelF.Visible = False
        '
        'LabelR
        '
        Me.LabelR.AutoSize = True
        Me.LabelR.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelR.Location = New System.Drawing.Point(134, 107)
        Me.LabelR.Name = "LabelR"
        Me.LabelR.Size = New System.Drawing.Size(21, 20)
        Me.LabelR.TabIndex = 72
        Me.LabelR.Text = "R"
        Me.LabelR.Visible = False
        '
        'CallBox
        '
        Me.CallBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CallBox.Location = New System.Drawing.Point(242, 435)
        Me.CallBox.Margin = New System.Windows.Forms.Padding(3)
        Me.CallBox.Name = "CallBox"
        Me.CallBox.Size = New System.Drawing.Size(186, 38)
        Me.CallBox.TabIndex = 73
        Me.CallBox.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CallBox.Visible = False
        '
        'CouplerSelection
        '
        Me.CouplerSelection.FormattingEnabled = True
        Me.CouplerSelection.Location = New System.Drawing.Point(24, 19)
        Me.CouplerSelection.Name = "CouplerSelection"
        Me.CouplerSelection.Size = New System.Drawing.Size(99, 82)
        Me.CouplerSelection.TabIndex = 74
        '
        'CouplerSelectionGroup
        '
        Me.CouplerSelectionGroup.Controls.Add(Me.CouplerSelectionApply)
        Me.CouplerSelectionGroup.Controls.Add(Me.CouplerSelection)
        Me.CouplerSelectionGroup.Location = New System.Drawing.Point(91, 529)
        Me.CouplerSelectionGroup.Name = "CouplerSelectionGroup"
        Me.CouplerSelectionGroup.Size = New System.Drawing.Size(147, 150)
        Me.CouplerSelectionGroup.TabIndex = 75
        Me.CouplerSelectionGroup.TabStop = False
        Me.CouplerSelectionGroup.Text = "Coupler Selection"
        Me.CouplerSelectionGroup.Visible = False
        '
        'CouplerSelectionApply
        '
        Me.CouplerSelectionApply.Location = New System.Drawing.Point(34, 109)
        Me.CouplerSelectionApply.Name = "CouplerSelectionApply"
        Me.CouplerSelectionApply.Size = New System.Drawing.Size(75, 23)
        Me.CouplerSelectionApply.TabIndex = 40
        Me.CouplerSelectionApply.Text = "Apply"
        Me.CouplerSelectionApply.UseVisualStyleBackColor = True
        '
        'BaudRateBox
        '
        Me.BaudRateBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "baudrate", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.BaudRateBox.FormattingEnabled = True
        Me.BaudRateBox.Location = New System.Drawing.Point(30, 32)
        Me.BaudRateBox.Name = "BaudRateBox"
        Me.BaudRateBox.Size = New System.Drawing.Size(83, 21)
        Me.BaudRateBox.TabIndex = 5
        Me.BaudRateBox.Text = My.MySettings.Default.baudrate
        Me.BaudRateBox.Visible = False
        '
        'ComPortBox
        '
        Me.ComPortBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "comport", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.ComPortBox.FormattingEnabled = True
        Me.ComPortBox.Location = New System.Drawing.Point(38, 38)
        Me.ComPortBox.Name = "ComPortBox"
        Me.ComPortBox.Size = New System.Drawing.Size(74, 21)
        Me.ComPortBox.TabIndex = 9
        Me.ComPortBox.Text = My.MySettings.Default.comport
        '
        'PowerMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(1042, 866)
        Me.Controls.Add(Me.CouplerSelectionGroup)
        Me.Controls.Add(Me.CallBox)
        Me.Controls.Add(Me.LabelR)
        Me.Controls.Add(Me.LabelF)
        Me.Controls.Add(Me.Arraylogo2)
        Me.Controls.Add(Me.UnitsBox)
        Me.Controls.Add(Me.Fwdpwrminlabel)
        Me.Controls.Add(Me.swrminlabel)
        Me.Controls.Add(Me.Reflectedpwrminlabel)
        Me.Controls.Add(Me.swrmaxlabel)
        Me.Controls.Add(Me.Refpwrmaxlabel)
        Me.Controls.Add(Me.Fwdpwrmaxlabel)
        Me.Controls.Add(Me.Arraylogo1)
        Me.Controls.Add(Me.ForwardProgressBar)
        Me.Controls.Add(Me.ReflectedProgressBar)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.vswrdisp)
        Me.Controls.Add(Me.reflectedpwr)
        Me.Controls.Add(Me.forwardpwr)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.VSWRLabel)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.ReflectedPowerLabel)
        Me.Controls.Add(Me.ForwardPowerLabel)
        Me.Controls.Add(Me.LPAlarm)
        Me.Controls.Add(Me.HPAlarm)
        Me.Controls.Add(Me.VSWRAlarm)
        Me.Controls.Add(Me.Forwardpwrover)
        Me.Controls.Add(Me.Reflectedpwrover)
        Me.Controls.Add(Me.MeterDisplayBox)
        Me.Controls.Add(Me.CouplerTrimBox)
        Me.Controls.Add(Me.Connect)
        Me.Controls.Add(Me.BitGroup)
        Me.Controls.Add(Me.ComPortDisp)
        Me.Controls.Add(Me.ComGroup)
        Me.Controls.Add(Me.Version)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ClearButton)
        Me.Controls.Add(Me.ReceivedLabel)
        Me.Controls.Add(Me.TransmittedLabel)
        Me.Controls.Add(Me.SendButton)
        Me.Controls.Add(Me.Received)
        Me.Controls.Add(Me.Transmitted)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "PowerMaster"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.Text = "PowerMaster Basic"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ComGroup.ResumeLayout(False)
        Me.ComGroup.PerformLayout()
        Me.BitGroup.ResumeLayout(False)
        Me.BitGroup.PerformLayout()
        Me.CouplerTrimBox.ResumeLayout(False)
        Me.CouplerTrimBox.PerformLayout()
        CType(Me.ReversePowerTrimSelection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ForwardPowerTrimSelection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MeterDisplayBox.ResumeLayout(False)
        Me.MeterDisplayBox.PerformLayout()
        Me.VSWRAlarm.ResumeLayout(False)
        Me.VSWRAlarm.PerformLayout()
        Me.HPAlarm.ResumeLayout(False)
        Me.HPAlarm.PerformLayout()
        Me.LPAlarm.ResumeLayout(False)
        Me.LPAlarm.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.Arraylogo1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UnitsBox.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.Arraylogo2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CouplerSelectionGroup.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
