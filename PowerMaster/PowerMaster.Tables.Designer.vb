Partial Class PowerMaster
    Inherits System.Windows.Forms.Form

    Friend WithEvents Transmitted As System.Windows.Forms.TextBox
    Friend WithEvents Received As System.Windows.Forms.TextBox
    Friend WithEvents SendButton As System.Windows.Forms.Button
    Friend WithEvents TransmittedLabel As System.Windows.Forms.Label
    Friend WithEvents ReceivedLabel As System.Windows.Forms.Label
    Friend WithEvents COMPortsBox As System.Windows.Forms.ComboBox
    Friend WithEvents ComPortLabel As System.Windows.Forms.Label
    Friend WithEvents ClearButton As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Version As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CommunicationsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents COMPortToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BaudRateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MeterSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SoftwareSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ComPortDisp As System.Windows.Forms.Label
    Friend WithEvents BaudRateLabel As System.Windows.Forms.Label
    Friend WithEvents BaudRateBox As System.Windows.Forms.ComboBox
    Friend WithEvents BitGroup As System.Windows.Forms.GroupBox
    Friend WithEvents Connect As System.Windows.Forms.Button
    Friend WithEvents DisplayRateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComPortBox As System.Windows.Forms.ComboBox
    Friend WithEvents BarGraphRangeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LowPowerAlarmToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HighPowerAlarmToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HighPowerRelayMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlarmClosesRelayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VSWRAlarmThresholdToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlarmResetIntervalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CouplerTrimToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CouplerTrimBox As System.Windows.Forms.GroupBox
    Friend WithEvents CouplerTrimCancel As System.Windows.Forms.Button
    Friend WithEvents CouplerTrimApply As System.Windows.Forms.Button

    Dim SpaceCount As Integer = 0
    Dim LookUpTable As String = "0123456789ABCDEF"
    Dim MAXELEMENTS As Integer = 15

    Dim MAXBARGRAPHITEMS As Integer = 3
    Dim BarGraphItems(MAXBARGRAPHITEMS) As ToolStripMenuItem
    Dim BarGraphItemsEnums() As String = {"50 250 1250", "100 500 2500", "200 1000 3000", "400 2000 3000"}

    Dim MAXMETERDISPLAYRATEITEMS As Integer = 4
    Dim MeterDisplayRateItems(MAXMETERDISPLAYRATEITEMS) As ToolStripMenuItem
    Dim MeterDisplayRateItemsEnums() As String = {"Fast", "Medium", "Slow", "Long", "VSWR Dip Mode"}

    Dim MAXLOWPOWERALARMITEMS As Integer = 7
    Dim LowPowerAlarmItems(MAXLOWPOWERALARMITEMS) As ToolStripMenuItem
    Dim LowPowerAlarmEnums() As String = {"Off", "5", "50", "100", "250", "500", "1000", "2000"}

    Dim MAXHIPOWERALARMITEMS As Integer = 7
    Dim HighPowerAlarmItems(MAXHIPOWERALARMITEMS) As ToolStripMenuItem
    Dim HighPowerAlarmEnums() As String = {"Off", "175", "225", "700", "1100", "1600", "2600", "3000"}

    Dim MAXVSWRTHRESHOLDS As Integer = 4
    Dim VswrAlarmItems(MAXVSWRTHRESHOLDS) As ToolStripMenuItem
    Dim VswrAlarmEnums() As String = {"Off", "1.5", "2.0", "2.5", "3.0"}

    Dim MAXALARMRESETINTERVALS As Integer = 3
    Dim AlarmResetItems(MAXALARMRESETINTERVALS) As ToolStripMenuItem
    Dim AlarmResetEnums() As String = {"Manual only", "1", "2", "5"}

    Dim MAXPOWERDISPMODES As Integer = 1
    Dim PowerDispModeItems(MAXPOWERDISPMODES) As ToolStripMenuItem
    Dim PowerDispModeEnums() As String = {"Net Power", "Forward Power"}

    Dim MAXSWBARGRAPHITEMS As Integer = 3
    Dim SwBarGraphEnums() As Integer = {100, 500, 2000, 3000}
    Dim SwBarGraphItems(MAXSWBARGRAPHITEMS) As ToolStripMenuItem

    Dim MAXDISPLAYRATEITEMS As Integer = 4
    Dim DisplayRateEnums() As String = {"Display Off", "35 msec update", "70 msec update", "140 msec update", "280 msec update"}
    Dim DisplayRateItems(MAXDISPLAYRATEITEMS) As ToolStripMenuItem

    Dim MAXCOUPLERS As Integer = 5
    Dim CouplerTypeEnums() As String = {"HF", "50 MHz", "144 MHz", "222 MHz", "432 MHz", "User Defined 1"}
    Dim Couplers(MAXCOUPLERS) As CouplerInfo

    Dim DISPLAY_FULL As Integer = 0
    Dim DISPLAY_POWER_ONLY As Integer = 1
    Dim DISPLAY_COMPRESS As Integer = 2

    Dim CRC8REVTAB() As Byte = { _
        0, 177, 211, 98, 23, 166, 196, 117, 46, 159, 253, 76, 57, 136, 234, 91, _
        92, 237, 143, 62, 75, 250, 152, 41, 114, 195, 161, 16, 101, 212, 182, 7, _
        184, 9, 107, 218, 175, 30, 124, 205, 150, 39, 69, 244, 129, 48, 82, 227, _
        228, 85, 55, 134, 243, 66, 32, 145, 202, 123, 25, 168, 221, 108, 14, 191, _
        193, 112, 18, 163, 214, 103, 5, 180, 239, 94, 60, 141, 248, 73, 43, 154, _
        157, 44, 78, 255, 138, 59, 89, 232, 179, 2, 96, 209, 164, 21, 119, 198, _
        121, 200, 170, 27, 110, 223, 189, 12, 87, 230, 132, 53, 64, 241, 147, 34, _
        37, 148, 246, 71, 50, 131, 225, 80, 11, 186, 216, 105, 28, 173, 207, 126, _
        51, 130, 224, 81, 36, 149, 247, 70, 29, 172, 206, 127, 10, 187, 217, 104, _
        111, 222, 188, 13, 120, 201, 171, 26, 65, 240, 146, 35, 86, 231, 133, 52, _
        139, 58, 88, 233, 156, 45, 79, 254, 165, 20, 118, 199, 178, 3, 97, 208, _
        215, 102, 4, 181, 192, 113, 19, 162, 249, 72, 42, 155, 238, 95, 61, 140, _
        242, 67, 33, 144, 229, 84, 54, 135, 220, 109, 15, 190, 203, 122, 24, 169, _
        174, 31, 125, 204, 185, 8, 106, 219, 128, 49, 83, 226, 151, 38, 68, 245, _
        74, 251, 153, 40, 93, 236, 142, 63, 100, 213, 183, 6, 115, 194, 160, 17, _
        22, 167, 197, 116, 1, 176, 210, 99, 56, 137, 235, 90, 47, 158, 252, 77}

    Dim RXArray(2047) As Char
    Dim log_file As String = "C:\pmlogfile.txt"
    Dim debug_test As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
