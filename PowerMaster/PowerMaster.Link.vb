' Connects the form to a device over a serial port and builds its main screen at load. Settings
' open and configure the port, both at load and when a port is picked. Transmitter frames the
' typed text and writes it. Receiver runs on the port's event thread and hands each line to the UI
' thread, where Display shows it and passes it to ParseResponse. Receiver, Display2 and
' Transmitter share port_closing, RXArray, RXCnt and SpaceCount.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.IO
Imports System.IO.Ports
Imports System.Text
Imports System.Threading


Partial Public Class PowerMaster
    Inherits System.Windows.Forms.Form

    Private WithEvents COMPort As New SerialPort()
    ''' <summary>
    ''' Runs on a serial worker thread, not the UI thread, so all control updates are passed to the
    ''' form through BeginInvoke or Invoke.
    ''' </summary>
    Private Sub Receiver(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs) Handles COMPort.DataReceived

        Dim reply As String
        Dim o_byte As Byte
        ' bytemode is set to 0 right here, so the line-reading branch below is the one taken and
        ' the method returns before the byte branch.
        Dim bytemode As Integer = 0
        If bytemode = 0 Then
            Do While (True)
                ' The flag is checked on each pass so a read loop already running stops reading
                ' once a close has begun.
                If port_closing Then
                    Exit Sub
                End If
                Try
                    ' ReadLine blocks until the newline arrives or the 5000 ms ReadTimeout set
                    ' when the port is opened runs out. A timeout or a closed port raises an
                    ' exception, which ends this event after a message box.
                    reply = COMPort.ReadLine()
                Catch ex As Exception
                    MsgBox(ex.Message)
                    Exit Sub
                End Try

                Try
                    If (reply = "") Then
                        Exit Sub
                    End If

                    ' BeginInvoke queues Display on the UI thread and returns at once, so this
                    ' thread can go on reading. Each reply string is passed by value, so the
                    ' queued calls do not share a buffer.
                    BeginInvoke(New StringSubPointer(AddressOf Display), reply)

                Catch ex As Exception
                    Exit Sub
                End Try

                ' Keeps reading while bytes are waiting, so one event can drain several lines. If
                ' only part of a line is waiting, the next ReadLine waits for the rest or times
                ' out.
                If COMPort.BytesToRead = 0 Then
                    Exit Do
                End If
            Loop

            Exit Sub
        End If
        Do While (True)
            ' Each outer pass rebuilds RXArray from index 0. That is why Display2 must finish
            ' reading it before the next pass.
            RXCnt = 0
            Do While (True)
                o_byte = COMPort.ReadByte()
                ' Each byte becomes two characters, chosen from LookUpTable by its high and low 4
                ' bits, and then a space. That is 3 characters per byte, plus 2 more after every
                ' fourth byte, so RXArray must hold up to 5 characters for each waiting byte.
                RXArray(RXCnt) = LookUpTable(o_byte >> 4)
                RXCnt += 1
                RXArray(RXCnt) = LookUpTable(o_byte And 15)
                RXCnt += 1
                RXArray(RXCnt) = " "c
                RXCnt += 1
                SpaceCount += 1
                ' Masking keeps SpaceCount in 0..31. For example, after the 32nd byte it wraps to
                ' 0 and a CR LF ends the line, while at 4, 8 … 28 two extra spaces split the line
                ' into groups of four bytes.
                SpaceCount = SpaceCount And &H1F
                If SpaceCount = 0 Then
                    RXArray(RXCnt) = vbCr
                    RXCnt += 1
                    RXArray(RXCnt) = vbLf
                    RXCnt += 1
                ElseIf (SpaceCount And 3) = 0 Then
                    RXArray(RXCnt) = " "c
                    RXCnt += 1
                    RXArray(RXCnt) = " "c
                    RXCnt += 1
                End If

                If COMPort.BytesToRead = 0 Then
                    Exit Do
                End If
            Loop
            ' Invoke waits until Display2 has copied RXArray into a string, so the reset of RXCnt
            ' on the next pass cannot overwrite text that has not yet been shown.
            Invoke(New MethodInvoker(AddressOf Display2))

            If COMPort.BytesToRead = 0 Then
                Exit Do
            End If
        Loop
    End Sub

    Private Sub Display(ByVal myString As String)
        'Device sends back messages with \r\n and we display the substring before the \r\n.
        Received.AppendText(myString)
        ' The text is appended before it is parsed, so the raw reply is visible even if
        ' ParseResponse does not act on it.
        Received.AppendText(vbNewLine)
        'Parse the response from PowerMaster
        ParseResponse(myString)
    End Sub

    Private Sub Display2()
        Dim pm_format As String
        ' Copies only the first RXCnt characters, which is the part filled on the last pass of
        ' Receiver.
        pm_format = New String(RXArray, 0, RXCnt)
        Received.AppendText(pm_format)

    End Sub


    Private Sub Transmitter(ByVal sender As Object, ByVal e As System.EventArgs) Handles SendButton.Click
        ' Reset so the byte-dump layout in Receiver starts a fresh 32-byte line for the reply to
        ' this message.
        SpaceCount = 0
        ' The frame is the text plus 5 bytes, so text longer than 2043 characters would not fit in
        ' this buffer.
        Dim byteArray(2047) As Byte
        Dim chkscrc As Byte
        If COMPort.IsOpen Then

            Dim tocomp As String = Transmitted.Text
            LastSentMessage = tocomp

            ' Frame layout for text "v?": byte 0 = 0x02, bytes 1–2 = 'v','?', byte 3 = 0x03, bytes
            ' 4–5 = two checksum characters, byte 6 = CR. That makes 7 bytes, which is Length + 5.
            byteArray(0) = &H2
            ' ASCII encoding writes one byte per character, which keeps the offsets of the bytes
            ' that follow equal to the text length.
            Encoding.ASCII.GetBytes(tocomp, 0, tocomp.Length, byteArray, 1)
            byteArray(tocomp.Length + 1) = &H3
            ' CRC receives the whole 2048-byte buffer. It is filled in only up to the 0x03 byte,
            ' and the rest is still zero.
            chkscrc = CRC(byteArray)
            ' The checksum byte is sent as two characters made by ByteToAscii, one from each of
            ' its 4-bit halves.
            byteArray(tocomp.Length + 2) = ByteToAscii(chkscrc >> 4)
            byteArray(tocomp.Length + 3) = ByteToAscii(chkscrc And 15)
            byteArray(tocomp.Length + 4) = &HD  '13 or CR char (carriage return)

            Try
                ' WriteTimeout is 500 ms. A write blocked by hardware flow control raises the
                ' exception that is reported here.
                COMPort.Write(byteArray, 0, tocomp.Length + 5)
            Catch ex As Exception
                MsgBox(ex.Message & "  Check CTS signal or set Flow Control to None.")
            End Try

        Else
            MsgBox("COM port is closed. Please select a COM port")
        End If
    End Sub

    ''' <summary>
    ''' Handles both a new port choice and the Connect button, so a port that is already open is
    ''' closed and reopened each time.
    ''' </summary>
    Private Sub PortSelection(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComPortBox.SelectedIndexChanged, Connect.Click

        If (COMPort.IsOpen = True) Then
            ' Drops RTS and DTR before ClosePort, then DoEvents lets queued UI calls from Receiver
            ' run, and the 200 ms sleep gives the close time before the port is opened again.
            COMPort.RtsEnable = False
            COMPort.DtrEnable = False
            ClosePort()
            Application.DoEvents()
            Thread.Sleep(200)
        End If

        ' Cleared before opening; otherwise Receiver would return at once on every event for the
        ' new port.
        port_closing = False
        COMPort.Encoding = Encoding.ASCII
        COMPort.RtsEnable = True
        COMPort.DtrEnable = False
        COMPort.PortName = ComPortBox.Text
        ' The port name is saved before Open, so it is kept for the next start even if this open
        ' fails.
        My.Settings.comport = ComPortBox.Text
        My.Settings.Save()
        ' The rate comes from saved settings, not from BaudRateBox. The box is then set to show
        ' the rate actually applied.
        COMPort.BaudRate = My.Settings.baudrate
        COMPort.ReadTimeout = 5000
        COMPort.WriteTimeout = 500
        COMPort.Parity = Parity.None
        COMPort.StopBits = StopBits.One
        COMPort.DataBits = 8
        ' A threshold of 1 raises DataReceived as soon as any byte arrives.
        COMPort.ReceivedBytesThreshold = 1
        Version.Text = ""
        Connect.Visible = True

        Try
            ' An open failure shows a message but the method goes on, so the display below still
            ' shows the chosen port.
            COMPort.Open()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        BaudRateBox.Text = COMPort.BaudRate.ToString

        If (COMPort.IsOpen = True) Then
            COMPort.RtsEnable = True
            COMPort.DtrEnable = False
            ' Runs only when the port opened. It passes "v?" to SendtoPM as the first message on
            ' the new link.
            SendtoPM("v?")
        End If
        ComPortDisp.Text = ComPortBox.Text & "::" & BaudRateBox.Text

        ' Hides the port selection controls once a choice has been made.
        ComPortBox.Visible = False
        ComPortLabel.Visible = False
        ComGroup.Visible = False

    End Sub

    Private Sub PowerMasterLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bgidx As Integer
        Dim height As Integer
        Dim width As Integer
        Dim DisplayChoice As Integer

        ' Loads saved values before any of them are used below.
        My.Settings.Reload()
        debug_test = False
        If debug_test Then
            file_writer = New StreamWriter(log_file)
            file_writer.AutoFlush = True
        End If
        WriteLog("Starting PM Basic", 1)
        ' Fixes number formatting on the UI thread to en-US, so text built and parsed here uses a
        ' period as the decimal point whatever the system locale is.
        Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US", False)

        DisplayChoice = My.Settings.display_type

        ' Only the full display takes the saved form size; the other two layouts take no size.
        If (DisplayChoice = DISPLAY_FULL) Then
            height = My.Settings.form_size.Height
            width = My.Settings.form_size.Width
            DrawFullDisplay(height, width)
        ElseIf (DisplayChoice = DISPLAY_POWER_ONLY) Then
            DrawPowerOnlyDisplay()
        ElseIf (DisplayChoice = DISPLAY_COMPRESS) Then
            DrawCompressedDisplay()
        End If

        If (My.Settings.pm_on_top = True) Then
            KeepPowerMasterOnTopToolStripMenuItem.Checked = True
            Me.TopMost = True
        Else
            KeepPowerMasterOnTopToolStripMenuItem.Checked = False
            Me.TopMost = False
        End If

        ' Each loop runs from 0 to its MAX constant inclusive, so every item and label array needs
        ' MAX + 1 entries. Tag keeps the index so one shared click handler can tell which item was
        ' chosen.
        For bgidx = 0 To MAXBARGRAPHITEMS
            BarGraphItems(bgidx) = New ToolStripMenuItem(BarGraphItemsEnums(bgidx), Nothing, AddressOf BarGraphRange_Click)
            BarGraphItems(bgidx).CheckOnClick = True
            BarGraphItems(bgidx).Tag = bgidx
        Next
        BarGraphRangeToolStripMenuItem.DropDownItems.AddRange(BarGraphItems)

        For bgidx = 0 To MAXMETERDISPLAYRATEITEMS
            MeterDisplayRateItems(bgidx) = New ToolStripMenuItem(MeterDisplayRateItemsEnums(bgidx), Nothing, AddressOf MeterDisplayRate_Click)
            MeterDisplayRateItems(bgidx).CheckOnClick = True
            MeterDisplayRateItems(bgidx).Tag = bgidx
        Next
        MeterDisplayResetToolStripMenuItem.DropDownItems.AddRange(MeterDisplayRateItems)

        For bgidx = 0 To MAXLOWPOWERALARMITEMS
            LowPowerAlarmItems(bgidx) = New ToolStripMenuItem(LowPowerAlarmEnums(bgidx), Nothing, AddressOf LowAlarm_Click)
            LowPowerAlarmItems(bgidx).CheckOnClick = True
            LowPowerAlarmItems(bgidx).Tag = bgidx
        Next
        LowPowerAlarmToolStripMenuItem.DropDownItems.AddRange(LowPowerAlarmItems)

        For bgidx = 0 To MAXHIPOWERALARMITEMS
            HighPowerAlarmItems(bgidx) = New ToolStripMenuItem(HighPowerAlarmEnums(bgidx), Nothing, AddressOf HighAlarm_Click)
            HighPowerAlarmItems(bgidx).CheckOnClick = True
            HighPowerAlarmItems(bgidx).Tag = bgidx
        Next
        HighPowerAlarmToolStripMenuItem.DropDownItems.AddRange(HighPowerAlarmItems)

        For bgidx = 0 To MAXVSWRTHRESHOLDS
            VswrAlarmItems(bgidx) = New ToolStripMenuItem(VswrAlarmEnums(bgidx), Nothing, AddressOf VswrAlarm_Click)
            VswrAlarmItems(bgidx).CheckOnClick = True
            VswrAlarmItems(bgidx).Tag = bgidx
        Next
        VSWRAlarmThresholdToolStripMenuItem.DropDownItems.AddRange(VswrAlarmItems)

        For bgidx = 0 To MAXALARMRESETINTERVALS
            AlarmResetItems(bgidx) = New ToolStripMenuItem(AlarmResetEnums(bgidx), Nothing, AddressOf AlarmReset_Click)
            AlarmResetItems(bgidx).CheckOnClick = True
            AlarmResetItems(bgidx).Tag = bgidx
        Next
        AlarmResetIntervalToolStripMenuItem.DropDownItems.AddRange(AlarmResetItems)

        For bgidx = 0 To MAXPOWERDISPMODES
            PowerDispModeItems(bgidx) = New ToolStripMenuItem(PowerDispModeEnums(bgidx), Nothing, AddressOf PowerDispMode_Click)
            PowerDispModeItems(bgidx).CheckOnClick = True
            PowerDispModeItems(bgidx).Tag = bgidx
        Next
        PowerDisplayModeToolStripMenuItem.DropDownItems.AddRange(PowerDispModeItems)

        For bgidx = 0 To MAXSWBARGRAPHITEMS
            SwBarGraphItems(bgidx) = New ToolStripMenuItem(CStr(SwBarGraphEnums(bgidx)), Nothing, AddressOf SwBarGraphRange_Click)
            SwBarGraphItems(bgidx).CheckOnClick = True
            SwBarGraphItems(bgidx).Tag = bgidx
        Next
        SWBarGraphToolStripMenuItem.DropDownItems.AddRange(SwBarGraphItems)

        For bgidx = 0 To MAXDISPLAYRATEITEMS
            DisplayRateItems(bgidx) = New ToolStripMenuItem(DisplayRateEnums(bgidx), Nothing, AddressOf DisplayRate_Click)
            DisplayRateItems(bgidx).CheckOnClick = True
            DisplayRateItems(bgidx).Tag = bgidx
        Next
        DisplayRateToolStripMenuItem.DropDownItems.AddRange(DisplayRateItems)

        Dim pname As String()

        'Get a list of serial port names.
        pname = SerialPort.GetPortNames()

        'Loop through Ports and display their names.
        For bgidx = 0 To pname.Length - 1
            ComPortBox.Items.Add(pname(bgidx))
        Next
        ' Setting Sorted after the names are added also sorts the items already in the list.
        ComPortBox.Sorted = True

        BaudRateBox.Items.Add("9600")
        BaudRateBox.Items.Add("19200")
        BaudRateBox.Items.Add("38400")
        Version.Text = ""
        Connect.Visible = True
        ComPortDisp.BackColor = Color.LightPink

        ' Same setup as PortSelection, but with the saved port name and no message on failure. A
        ' port that will not open leaves the form running unconnected.
        If (COMPort.IsOpen = True) Then
            COMPort.RtsEnable = False
            COMPort.DtrEnable = False
            ClosePort()
            Application.DoEvents()
            Thread.Sleep(200)
        End If
        port_closing = False
        COMPort.Encoding = Encoding.ASCII
        COMPort.RtsEnable = True
        COMPort.DtrEnable = False
        COMPort.PortName = My.Settings.comport
        COMPort.BaudRate = My.Settings.baudrate
        COMPort.ReadTimeout = 5000
        COMPort.WriteTimeout = 500
        COMPort.Parity = Parity.None
        COMPort.StopBits = StopBits.One
        COMPort.DataBits = 8
        COMPort.ReceivedBytesThreshold = 1
        Try
            COMPort.Open()
        Catch ex As Exception
        End Try
        ComPortBox.Text = COMPort.PortName
        BaudRateBox.Text = COMPort.BaudRate.ToString
        If (COMPort.IsOpen = True) Then
            COMPort.RtsEnable = True
            COMPort.DtrEnable = False
        End If

        For bgidx = 0 To MAXSWBARGRAPHITEMS
            SwBarGraphItems(bgidx).Checked = False
        Next
        ' The saved index must lie in 0..MAXSWBARGRAPHITEMS, or indexing the item array fails
        ' during load.
        SwBarGraphItems(My.Settings.swbargraphrange).Checked = True
        Fwdpwrmaxlabel.Text = SwBarGraphEnums(My.Settings.swbargraphrange)
        Refpwrmaxlabel.Text = SwBarGraphEnums(My.Settings.swbargraphrange)
        For bgidx = 0 To MAXDISPLAYRATEITEMS
            DisplayRateItems(bgidx).Checked = False
        Next
        DisplayRateItems(My.Settings.displayrate).Checked = True


        ' 0 selects watts, 1 selects dBm, and any other value falls to dBW.
        If (My.Settings.pwr_unit = 0) Then
            ForwardPowerLabel.Text = "WATTS"
            ReflectedPowerLabel.Text = "WATTS"
            Unitwatts.Checked = True
        ElseIf (My.Settings.pwr_unit = 1) Then
            ForwardPowerLabel.Text = "dBm"
            ReflectedPowerLabel.Text = "dBm"
            Unitdbm.Checked = True
        Else
            ForwardPowerLabel.Text = "dBW"
            ReflectedPowerLabel.Text = "dBW"
            Unitdbw.Checked = True
        End If

        ' 0 selects VSWR, and any other value selects return loss.
        If (My.Settings.swr_unit = 0) Then
            VSWRLabel.Text = "VSWR"
            Unitvswr.Checked = True
        Else
            VSWRLabel.Text = "RETURN LOSS"
            UnitRL.Checked = True
        End If
        swrminlabel.Text = "1"
        swrmaxlabel.Text = "5"
        Fwdpwrminlabel.Text = "0"
        Reflectedpwrminlabel.Text = "0"

        For bgidx = 0 To MAXCOUPLERS

            ' Both lists get the names in Couplers order, so a list index equals the matching
            ' Couplers index.
            Couplers(bgidx) = New CouplerInfo(CouplerTypeEnums(bgidx))
            CouplerEntry.Items.Add(CouplerTypeEnums(bgidx))
            CouplerSelection.Items.Add(CouplerTypeEnums(bgidx))
            Couplers(bgidx).ReadTrimFromFile()

        Next
        ' Set after all couplers are added, so the saved index can refer to any of them.
        CouplerSelection.SelectedIndex = My.Settings.coupler_chosen

        ' Shown only on the first run; the flag is saved as False so the prompt does not appear
        ' again.
        If (My.Settings.first_time = True) Then
            Call MsgBox("Set the COM Port and Baud Rate in the Settings->Communications Menu", MsgBoxStyle.Exclamation)
            My.Settings.first_time = False
            My.Settings.Save()

        End If

    End Sub

    'routine to set the default form to the full display condition
    Private Sub DrawFullDisplay(Optional ByVal height As Integer = 0, Optional ByVal width As Integer = 0)

        Dim newsize As Size

        ' With both values 0, the default 1050 × 570 size is used. A saved size of zero in both
        ' dimensions also gets the default.
        If (height = 0 And width = 0) Then
            newsize.Height = 570
            newsize.Width = 1050
        Else
            newsize.Height = height
            newsize.Width = width
        End If

        Me.Size = newsize
        ' Pinning minimum and maximum to the new size forces it onto the form. Setting both back
        ' to 0,0 then removes the limits so the user can resize again.
        Me.MaximumSize = newsize
        Me.MinimumSize = newsize
        Me.MaximumSize = New Size(0, 0)
        Me.MinimumSize = New Size(0, 0)
        Me.Location = My.Settings.form_location
        ' Marks full display as current in settings; the value reaches disk only on a later Save.
        My.Settings.display_type = DISPLAY_FULL

        Label11.Visible = True
        Label8.Visible = True
        Label9.Visible = True

        ForwardProgressBar.Location = New System.Drawing.Point(189, 104)
        ForwardProgressBar.Size = New System.Drawing.Size(320, 42)

        ForwardProgressBar.Visible = True

        forwardpwr.Location = New System.Drawing.Point(549, 76)
        forwardpwr.Size = New System.Drawing.Size(249, 98)
        ' The large 60 point font needs the 249 × 98 box set just above; a smaller box could clip
        ' the digits.
        forwardpwr.Font = New Font("Microsoft Sans Serif", 60, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        forwardpwr.Visible = True

        ReflectedProgressBar.Location = New System.Drawing.Point(189, 249)
        ReflectedProgressBar.Size = New System.Drawing.Size(320, 42)
        ReflectedProgressBar.BarColor = Color.DarkTurquoise
        ReflectedProgressBar.Visible = True

        reflectedpwr.Visible = True

        vswrlowbar.Visible = True
        vswrhibar.Visible = True
        vswrdisp.Location = New System.Drawing.Point(556, 384)
        vswrdisp.Size = New System.Drawing.Size(230, 98)
        vswrdisp.Font = New Font("Microsoft Sans Serif", 60, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

        vswrdisp.Visible = True
        ReflectedPowerLabel.Visible = True
        ForwardPowerLabel.Location = New System.Drawing.Point(628, 177)
        ForwardPowerLabel.Visible = True

        VSWRLabel.Location = New System.Drawing.Point(582, 485)
        VSWRLabel.Visible = True
        Arraylogo1.Visible = True
        ' The full layout shows the first logo and hides the second.
        Arraylogo2.Visible = False
        Fwdpwrmaxlabel.Location = New System.Drawing.Point(481, 161)
        Fwdpwrmaxlabel.Visible = True
        Fwdpwrminlabel.Location = New System.Drawing.Point(187, 158)
        Fwdpwrminlabel.Visible = True
        CallBox.Location = New System.Drawing.Point(240, 490)
        ' 50 pixels high: a label too low for a line of its 30 point font shows no text at all
        ' under Mono.
        CallBox.Size = New System.Drawing.Size(350, 50)
        CallBox.TextAlign = ContentAlignment.MiddleCenter
        CallBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 30, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        CallBox.Visible = True
        ' The F and R labels are hidden in this layout.
        LabelF.Visible = False
        LabelR.Visible = False

        ' Exactly one of the three layout menu items is checked, to match the layout just drawn.
        FullDisplayToolStripMenuItem.Checked = True
        PowerAndVSWROnlyToolStripMenuItem.Checked = False
        CompressedBarGraphToolStripMenuItem.Checked = False

    End Sub

End Class
