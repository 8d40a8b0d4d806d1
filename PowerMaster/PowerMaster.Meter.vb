' Drives a wattmeter over a serial port: it frames outgoing commands, decodes the meter's replies
' and lays the form out in its power-only and compressed modes. Commands pass through SendtoPM,
' which wraps the text with a start byte, an end byte, a two-character checksum and a carriage
' return. Replies come back framed the same way, and ParseResponse strips that framing and
' branches on the first message character to update readouts, alarm labels and menu ticks. A 'v'
' reply completes a connection: it records the firmware digit, turns the port indicator green and
' calls GetSettingsFromMeter, whose queries come back through ParseResponse. The menu click
' handlers untick a whole item array, tick the entry named by the sender's Tag and mostly forward
' that choice as a letter plus a digit, while a few choices are kept only in My.Settings.
Imports System.ComponentModel
Imports System.Threading
Imports System.Text

Partial Public Class PowerMaster
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Sets a fixed 650x230 window, because an equal minimum and maximum size stops resizing. It
    ''' hides the bar graphs, the scale labels and the reflected readout, and enlarges the forward
    ''' power and VSWR readouts to 60-point text side by side. The mode is recorded in
    ''' My.Settings.display_type, and the three layout menu items are re-ticked so that only the
    ''' power-only entry shows checked.
    ''' </summary>
    Private Sub DrawPowerOnlyDisplay()
        Dim formsize As System.Drawing.Size
        formsize.Height = 230
        formsize.Width = 650

        Me.Size = formsize
        Me.MaximumSize = formsize
        Me.MinimumSize = formsize
        ' Position comes from the saved form_location setting, not from where the window currently
        ' is.
        Me.Location = My.Settings.form_location
        My.Settings.display_type = DISPLAY_POWER_ONLY
        Label11.Visible = False
        Label8.Visible = False
        Label9.Visible = False
        ForwardProgressBar.Visible = False
        forwardpwr.Location = New System.Drawing.Point(113, 29)
        forwardpwr.Size = New System.Drawing.Size(249, 98)
        forwardpwr.Font = New System.Drawing.Font("Microsoft Sans Serif", 60.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        forwardpwr.Visible = True
        ReflectedProgressBar.Visible = False
        reflectedpwr.Visible = False
        vswrlowbar.Visible = False
        vswrhibar.Visible = False
        vswrdisp.Location = New System.Drawing.Point(380, 29)
        vswrdisp.Size = New System.Drawing.Size(230, 98)
        vswrdisp.Font = New System.Drawing.Font("Microsoft Sans Serif", 60.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        vswrdisp.Visible = True
        ReflectedPowerLabel.Visible = False
        ForwardPowerLabel.Location = New System.Drawing.Point(192, 130)
        ForwardPowerLabel.Visible = True
        VSWRLabel.Location = New System.Drawing.Point(406, 130)
        VSWRLabel.Visible = True
        Arraylogo1.Visible = False
        Arraylogo2.Visible = True
        Fwdpwrmaxlabel.Visible = False
        Fwdpwrminlabel.Visible = False
        LabelF.Visible = False
        LabelR.Visible = False
        CallBox.Location = New System.Drawing.Point(240, 150)
        CallBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CallBox.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        CallBox.Size = New System.Drawing.Size(300, 38)
        CallBox.Visible = True
        FullDisplayToolStripMenuItem.Checked = False
        PowerAndVSWROnlyToolStripMenuItem.Checked = True
        CompressedBarGraphToolStripMenuItem.Checked = False

    End Sub

    ''' <summary>
    ''' Sets a fixed 650x200 window with the forward and reflected bars stacked at y 82 and 103,
    ''' each 320x21, beside 26-point forward power and VSWR readouts. It also shows the min/max
    ''' scale labels and the F and R bar captions. Display type and menu ticks are recorded the same
    ''' way as in DrawPowerOnlyDisplay.
    ''' </summary>
    Private Sub DrawCompressedDisplay()
        Dim formsize As System.Drawing.Size
        formsize.Height = 200
        formsize.Width = 650

        Me.Size = formsize
        Me.MaximumSize = formsize
        Me.MinimumSize = formsize
        Me.Location = My.Settings.form_location
        My.Settings.display_type = DISPLAY_COMPRESS
        Label11.Visible = False
        Label8.Visible = False
        Label9.Visible = False
        ForwardProgressBar.Size = New Size(320, 21)
        ForwardProgressBar.Location = New System.Drawing.Point(155, 82)
        ForwardProgressBar.Visible = True
        forwardpwr.Location = New System.Drawing.Point(510, 20)
        forwardpwr.Size = New System.Drawing.Size(96, 44)
        forwardpwr.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        forwardpwr.Visible = True
        ReflectedProgressBar.Size = New Size(320, 21)
        ReflectedProgressBar.Location = New System.Drawing.Point(155, 103)
        ' The reflected bar is recoloured here so that it stands apart from the forward bar.
        ReflectedProgressBar.BarColor = Color.OrangeRed
        ReflectedProgressBar.Visible = True
        reflectedpwr.Visible = False
        vswrlowbar.Visible = False
        vswrhibar.Visible = False
        vswrdisp.Location = New System.Drawing.Point(510, 90)
        vswrdisp.Size = New System.Drawing.Size(96, 44)
        vswrdisp.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        vswrdisp.Visible = True
        ReflectedPowerLabel.Visible = False
        ForwardPowerLabel.Location = New System.Drawing.Point(520, 67)
        ForwardPowerLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ForwardPowerLabel.Visible = True
        VSWRLabel.Location = New System.Drawing.Point(476, 137)
        VSWRLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        VSWRLabel.Visible = True
        Arraylogo1.Visible = False
        Arraylogo2.Visible = True
        Fwdpwrmaxlabel.Location = New System.Drawing.Point(450, 130)
        Fwdpwrmaxlabel.Visible = True
        Fwdpwrminlabel.Location = New System.Drawing.Point(150, 130)
        Fwdpwrminlabel.Visible = True
        LabelF.Visible = True
        LabelR.Visible = True
        CallBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))

        CallBox.Location = New System.Drawing.Point(220, 124)
        CallBox.Size = New System.Drawing.Size(214, 38)
        CallBox.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        CallBox.Visible = True
        FullDisplayToolStripMenuItem.Checked = False
        PowerAndVSWROnlyToolStripMenuItem.Checked = False
        CompressedBarGraphToolStripMenuItem.Checked = True
    End Sub

    ''' <summary>
    ''' Runs on the worker thread started by PowerMasterClosing. port_closing is set here after
    ''' Close returns, and it is also set before the thread starts, so the flag is true whichever of
    ''' the two runs first.
    ''' </summary>
    Private Sub ClosePort()
        If COMPort.IsOpen Then
            COMPort.Close()
        End If
        port_closing = True

    End Sub

    Private Sub PowerMasterClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        port_closing = True
        My.Settings.form_size = Me.Size
        ' The port is closed on its own thread, so this Closing handler returns without waiting on
        ' COMPort.Close. The form size is saved before that thread starts.
        Dim portthread As System.Threading.Thread = New System.Threading.Thread( _
            New System.Threading.ThreadStart(AddressOf ClosePort))
        portthread.Start()
    End Sub


    Private Sub ClearReceivedText(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClearButton.Click
        Received.Text = ""
        ' SpaceCount is the received-data count that SendtoPM also zeroes, so clearing the text
        ' resets it as well.
        SpaceCount = 0
    End Sub

    Private Sub SendBreak(ByVal sender As Object, ByVal e As System.EventArgs)
        'convenience method to get back to menu state when we are lost
        Dim breaktime As Integer

        If COMPort.IsOpen Then
            COMPort.BreakState = True
            ' Break length is the time of 11 bit periods in milliseconds plus 10 ms. At 9600 baud,
            ' 11000/9600 is about 1.15, so CInt(11.15) gives an 11 ms break.
            breaktime = CInt(11000 / COMPort.BaudRate + 10)
            Thread.Sleep(breaktime)
            COMPort.BreakState = False
        Else
            MsgBox("No COM Port Selected")
        End If

    End Sub

    Private Sub BaudRateSelection(ByVal sender As Object, ByVal e As System.EventArgs) Handles BaudRateBox.SelectedIndexChanged
        'we want to select a baud rate - 
        'close the port if it is open, and open it with the NEW selected baud rate. 


        If BaudRateBox.Text = "" Then
            ' An empty selection falls back to the saved rate, so the CInt below parses the stored
            ' text instead of an empty string.
            BaudRateBox.Text = My.Settings.baudrate

        End If

        ' The new rate is applied to COMPort and saved at once. The panel is then hidden, the
        ' version text cleared and the indicator turned pink with Connect shown; the 'v' case of
        ' ParseResponse later hides Connect and turns the indicator green.
        COMPort.BaudRate = CInt(BaudRateBox.Text)
        My.Settings.baudrate = BaudRateBox.Text
        My.Settings.Save()


        BaudRateBox.Visible = False
        BaudRateLabel.Visible = False
        BitGroup.Visible = False
        Version.Text = ""
        Connect.Visible = True
        ComPortDisp.BackColor = Color.LightPink


    End Sub


    Private Sub ModemLamps(ByVal sender As Object, ByVal e As System.IO.Ports.SerialPinChangedEventArgs) Handles COMPort.PinChanged

        If COMPort.IsOpen Then

        End If

    End Sub


    ''' <summary>
    ''' The received text is written whole to the chosen file, and any existing content is replaced
    ''' because append is False.
    ''' </summary>
    Private Sub SaveText(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim SaveFileDialog1 As New SaveFileDialog
        SaveFileDialog1.Filter = "Text Files (*.txt)|*.txt"
        SaveFileDialog1.Title = "Save Received As"
        If SaveFileDialog1.ShowDialog() = DialogResult.OK And _
         SaveFileDialog1.FileName.Length > 0 Then
            My.Computer.FileSystem.WriteAllText(SaveFileDialog1.FileName, Received.Text, False)
        End If
    End Sub

    ''' <summary>
    ''' Table-driven checksum over the message bytes of a frame. Index 0, the start byte, is
    ''' skipped, and the loop stops at the first byte equal to 3 (the end marker SendtoPM writes
    ''' after the text) or at the end of the array. Each step indexes CRC8REVTAB with the running
    ''' value XOR the byte, and the final value is bitwise inverted. SendtoPM passes its whole
    ''' 2048-byte buffer, so the stop on 3 is what limits the sum to the message.
    ''' </summary>
    Private Function CRC(ByVal b As Byte()) As Byte
        'compute crc checksum on a byte array containing a response from the device
        'b is the byte array of the string received from the device.
        Dim lresult As Byte
        Dim length As Integer
        Dim pos As Integer
        lresult = 0
        length = b.Length       'get length of string

        pos = 1
        Do While pos < length And Not b(pos) = 3                    'when end of string code is detected, exit
            lresult = CRC8REVTAB(lresult Xor b(pos))            'do CRC computation on each character
            pos = pos + 1
        Loop
        CRC = Not lresult
    End Function

    ''' <summary>
    ''' Turns a nibble 0-15 into an upper-case hex digit. Values 0-9 become 48-57 ('0'-'9'). Values
    ''' 10-15 land on 58-63, and the extra 7 lifts them to 65-70 ('A'-'F'); for example 12 gives 60,
    ''' then 67, which is 'C'. SendtoPM passes only the high and low nibbles of the checksum.
    ''' </summary>
    Private Function ByteToAscii(ByVal b As Byte) As Byte
        Dim lresult As Byte


        lresult = b + 48
        If lresult > 57 Then
            lresult = lresult + 7

        End If
        ByteToAscii = lresult

    End Function

    ''' <summary>
    ''' Takes one whole reply frame: the start byte at index 0, then the message text, then four
    ''' trailing characters (end byte, two checksum characters and carriage return). The first
    ''' message character, rstring(1), picks the case. Payload positions below count from the start
    ''' of the frame, so index 2 is the first character after the command letter.
    ''' </summary>
    Private Sub ParseResponse(ByVal rstring As String)
        'this routine parses a response received from the wattmeter

        Dim davals As Integer
        Dim dhvals As Integer
        Dim dfvals As Integer
        Dim commatokens() As String
        Dim spacetokens() As String
        Dim swrval As Single
        Dim fwdpower As Single
        Dim alarmreset As Integer
        Dim rpwr As Single
        Dim vvals() As String
        Dim lpvals() As String
        Dim hpvals() As String
        Dim fwdpwrlimit As Integer
        Dim lpk As Integer
        Dim vswrthreshold As Integer
        Dim vpvals() As String
        Dim db As Double
        Dim separators() As Char
        Dim rcvstring As String
        Dim hardware_form As String
        Dim fw_version_date As String

        Dim sb As StringBuilder

        sb = New StringBuilder(rstring)

        'strip off the terminator, then check 1st 2 characters.
        rcvstring = sb.ToString(1, sb.Length - 5)

        ' Received text is logged with 0, while SendtoPM logs outgoing text with 1.
        WriteLog(rcvstring, 0)

        ' A reply counts as a meter error when it starts with two letters or with '!'. Replies led
        ' by 'C' or 'v' are excepted and go on to the Select Case. An error reply is shown against
        ' LastSentMessage, and nothing else is updated.
        If rcvstring.Length >= 2 Then
            If Not CStr(rcvstring(0)) = "C" And Not CStr(rcvstring(0)) = "v" Then
                If Char.IsLetter(rcvstring(0)) And Char.IsLetter(rcvstring(1)) Or CStr(rcvstring(0)) = "!" Then
                    HandlePMErrorResponse(rcvstring)
                    Exit Sub
                End If
            End If
        End If

        Select Case rstring(1)
            Case "a"
                ' The digit at frame index 2 is used directly as an index into AlarmResetItems, so
                ' it must lie within 0 to MAXALARMRESETINTERVALS. The loop bound is inclusive.
                alarmreset = Integer.Parse(sb.ToString(2, 1))

                Dim alarmresetindex As Integer
                For alarmresetindex = 0 To MAXALARMRESETINTERVALS
                    AlarmResetItems(alarmresetindex).Checked = False
                Next
                AlarmResetItems(alarmreset).Checked = True

            Case "B"
                rcvstring = sb.ToString(2, rstring.Length - 6)
                separators = ",".ToCharArray
                commatokens = rcvstring.Split(separators, MAXELEMENTS)

            Case "b"
                ' dhvals is reused here as the bar graph index; the 'b' command sent by
                ' BarGraphRange_Click ticks the same array.
                dhvals = Integer.Parse(sb.ToString(2, 1))
                Dim barindex As Integer
                For barindex = 0 To MAXBARGRAPHITEMS                ' make all unticked before we tick a selection
                    BarGraphItems(barindex).Checked = False
                Next
                BarGraphItems(dhvals).Checked = True

                ' rstring start with C for current callsign in eeprom
                ' note that it may not be displayed
            Case "C"
                ' Payload length is the frame length minus 6: the start byte, the command letter
                ' and the four trailing characters. The callsign fills both the meter text box and
                ' CallBox.
                callsign = sb.ToString(2, rstring.Length - 6)
                MeterDisplayText.Text = callsign
                CallBox.Text = callsign

            Case "D"
                ' The 'D' reading is fixed-width. Forward power takes 7 characters from frame
                ' index 3, reflected power 7 from index 11 and SWR 5 from index 19, followed by
                ' single-digit flags at 25, 27, 29, 31 and 33, with one character between fields.
                ' A shorter frame makes ToString throw.
                fwdpower = Single.Parse(sb.ToString(3, 7))
                rpwr = Single.Parse(sb.ToString(11, 7))
                swrval = Single.Parse(sb.ToString(19, 5))
                davals = Integer.Parse(sb.ToString(25, 1))       'swr boolean
                ' Each flag digit is 0 for off, and any other digit shows its alarm label.
                If davals = 0 Then
                    VSWRAlarm.Visible = False
                Else
                    VSWRAlarm.Visible = True
                End If

                dfvals = Integer.Parse(sb.ToString(27, 1))       'lp boolean
                If dfvals = 0 Then
                    LPAlarm.Visible = False
                Else
                    LPAlarm.Visible = True
                End If

                dhvals = Integer.Parse(sb.ToString(29, 1))     'hp boolean
                If dhvals = 0 Then
                    HPAlarm.Visible = False
                Else
                    HPAlarm.Visible = True
                End If
                lpk = Integer.Parse(sb.ToString(31, 1))
                fwdpwrlimit = Integer.Parse(sb.ToString(33, 1))
                'now handle power display, vswr display, bargraphs for power and swr
                If My.Settings.pwr_unit = 0 Then
                    forwardpwr.Text = fwdpower.ToString("f1")
                    reflectedpwr.Text = rpwr.ToString("f1")
                Else
                    Dim pwrunit As Double
                    If My.Settings.pwr_unit = 1 Then
                        pwrunit = 0.001         'convert to dbm
                    Else
                        pwrunit = 1             'convert to dbw
                    End If
                    ' Zero power is shown as 0.0 instead of taking Log10(0), which is negative
                    ' infinity. Otherwise the value is 10*log10(P/ref); 100 W gives 50.0 in dBm
                    ' (100/0.001 = 100000) or 20.0 in dBW.
                    If fwdpower = 0 Then
                        db = 0
                    Else
                        db = Math.Log10(fwdpower / pwrunit)
                        db = db * 10
                    End If
                    forwardpwr.Text = db.ToString("f1")
                    If rpwr = 0 Then
                        db = 0
                    Else
                        db = Math.Log10(rpwr / pwrunit)
                        db = db * 10
                    End If

                    reflectedpwr.Text = db.ToString("f1")

                End If

                'display vswr
                If My.Settings.swr_unit = 0 Then
                    'showing ratio swr
                    If swrval = 0 Then
                        vswrdisp.Text = ""
                    Else
                        vswrdisp.Text = swrval.ToString("f2")

                    End If
                Else
                    'showing db swr
                    If swrval = 0 Then
                        vswrdisp.Text = ""
                    Else
                        ' Decibel SWR is shown as -20*log10((s-1)/(s+1)). An SWR of exactly 1
                        ' would need Log10(0), so 100 is shown in its place. For s = 2 the ratio
                        ' is 1/3 and the result is about 9.54, displayed as 9.5.
                        If swrval = 1 Then
                            db = 100
                        Else
                            db = (swrval - 1) / (swrval + 1)
                            db = Math.Log10(db)
                            db = db * -20
                        End If

                        vswrdisp.Text = db.ToString("f1")
                    End If
                End If

                ' The over labels show when a reading exceeds the full scale chosen in
                ' SwBarGraphRange_Click, while WriteBarGraph clamps the bars themselves at full.
                If fwdpower > SwBarGraphEnums(My.Settings.swbargraphrange) Then
                    Forwardpwrover.Visible = True
                Else
                    Forwardpwrover.Visible = False
                End If

                If rpwr > SwBarGraphEnums(My.Settings.swbargraphrange) Then
                    Reflectedpwrover.Visible = True
                Else
                    Reflectedpwrover.Visible = False
                End If


                WriteBarGraph(ForwardProgressBar, SwBarGraphEnums(My.Settings.swbargraphrange), fwdpower)
                WriteBarGraph(ReflectedProgressBar, SwBarGraphEnums(My.Settings.swbargraphrange), rpwr)

                ' SWR is graphed against a fixed top of 5, split across the low and high bars.
                SwrBarGraph(5, swrval)

            Case "d"
                pwr_dispmode = Integer.Parse(sb.ToString(2, 1))      '0 = cycle lp/hp, 1 = hp only, 2 = lp only

                Dim di As Integer
                For di = 0 To MAXPOWERDISPMODES             ' make all unticked before we tick a selection
                    PowerDispModeItems(di).Checked = False
                Next

                PowerDispModeItems(pwr_dispmode).Checked = True

            Case "F"                                                '  = necessary form, fw ver and date if fw90 or greater
                rcvstring = sb.ToString(2, rstring.Length - 6)
                separators = " ".ToCharArray
                spacetokens = rcvstring.Split(separators, MAXELEMENTS, StringSplitOptions.RemoveEmptyEntries)
                hardware_form = spacetokens(0)
                fw_version_date = spacetokens(1)

            Case "H"
                rcvstring = sb.ToString(2, rstring.Length - 6)
                separators = ",".ToCharArray
                hpvals = rcvstring.Split(separators, MAXELEMENTS)

            Case "h"
                highpwr_vector_index = Integer.Parse(sb.ToString(2, 1))
                '0 = off, 1 = 20w, 2 = 30w, 3 = 300w, 4 = 400w
                If fw_version = 1 Then
                    amp_disable_relay = Integer.Parse(sb.ToString(3, 1))
                Else
                    amp_disable_relay = Integer.Parse(sb.ToString(4, 1))
                End If
                If amp_disable_relay = 0 Then
                    HighPowerRelayMenuItem.Checked = False
                Else
                    HighPowerRelayMenuItem.Checked = True
                End If

                Dim di As Integer
                For di = 0 To MAXHIPOWERALARMITEMS             ' make all unticked before we tick a selectionn
                    HighPowerAlarmItems(di).Checked = False
                Next

                ' The alarm index digit must lie within 0 to MAXHIPOWERALARMITEMS, since it
                ' indexes the array directly.
                HighPowerAlarmItems(highpwr_vector_index).Checked = True


            Case "I"
                Dim display_rate_vector As Integer
                display_rate_vector = Integer.Parse(sb.ToString(2, 1))           '0=off, 1=fast, 2=med, 3=slow

            Case "L"
                rcvstring = sb.ToString(2, rstring.Length - 6)
                separators = ",".ToCharArray
                lpvals = rcvstring.Split(separators, MAXELEMENTS)

            Case "l"
                lpk = Integer.Parse(sb.ToString(2, 1))

                Dim lpi As Integer
                For lpi = 0 To MAXLOWPOWERALARMITEMS             ' make all unticked before we tick a selection
                    LowPowerAlarmItems(lpi).Checked = False
                Next

                LowPowerAlarmItems(lpk).Checked = True

            Case "M"
                '               This is the display rate - it gets a single digit
                fwdpwrlimit = Integer.Parse(sb.ToString(2, 1))       '0 = off, 1 = 9.9w, 2 = 99w, 3 = 999w
                Dim fi As Integer
                For fi = 0 To MAXMETERDISPLAYRATEITEMS             ' make all unticked before we tick a selection
                    MeterDisplayRateItems(fi).Checked = False
                Next

                MeterDisplayRateItems(fwdpwrlimit).Checked = True

            Case "P"
                alarm_relay_polarity = Integer.Parse(sb.ToString(2, 1))
                ' Polarity 1 clears the alarm-closes-relay tick, and 0 or any other value sets it.
                If alarm_relay_polarity = 1 Then
                    AlarmClosesRelayToolStripMenuItem.Checked = False
                Else
                    AlarmClosesRelayToolStripMenuItem.Checked = True
                End If
            Case "R"
                Dim display_skew_vector As Integer
                display_skew_vector = Integer.Parse(sb.ToString(2, 1))           '0 to 5, 0 = right skew, 5 = left

            Case "S"
                callsign_display = Integer.Parse(sb.ToString(2, 1))
                If callsign_display = 0 Then
                    MeterDisplayOff.Checked = True
                Else
                    MeterDisplayOn.Checked = True
                End If

            Case "T"
                ' Trim is three characters from frame index 2, parsed as an integer into the
                ' forward trim control; the 't' case below does the same for reflected trim.
                ForwardPowerTrimSelection.Value = Integer.Parse(sb.ToString(2, 3))

            Case "t"
                ReversePowerTrimSelection.Value = Integer.Parse(sb.ToString(2, 3))


            Case "U"
                rcvstring = sb.ToString(2, rstring.Length - 6)
                separators = ",".ToCharArray
                vpvals = rcvstring.Split(separators, MAXELEMENTS)

            Case "V"
                vswrthreshold = Integer.Parse(sb.ToString(2, 1))
                Dim vi As Integer
                For vi = 0 To MAXVSWRTHRESHOLDS             ' make all unticked before we tick a selection
                    VswrAlarmItems(vi).Checked = False
                Next

                VswrAlarmItems(vswrthreshold).Checked = True

            Case "v"
                rcvstring = sb.ToString(2, rstring.Length - 6)
                separators = ",".ToCharArray
                commatokens = rcvstring.Split(separators, MAXELEMENTS)
                ' The firmware digit is the single character at position 23 of the payload, and
                ' the version text needs at least three comma-separated fields. Handling this
                ' reply completes a connection: Connect is hidden, the port box turns green and
                ' the meter's settings are requested.
                fw_version = Integer.Parse(CStr(rcvstring(23)))
                Version.Text = commatokens(0)
                My.Settings.fw_version = commatokens(0) + " " + commatokens(1) + " " + commatokens(2)
                Connect.Visible = False
                ComPortDisp.BackColor = Color.LightGreen
                GetSettingsFromMeter()

            Case "W"
                rcvstring = sb.ToString(2, rstring.Length - 6)
                separators = ",".ToCharArray
                vvals = rcvstring.Split(separators, MAXELEMENTS)

            Case Else
        End Select

    End Sub

    Private Sub HandlePMErrorResponse(ByVal errorstr As String)
        ' LastSentMessage holds the last command sent, the one that the error answers.
        MsgBox("The meter refused the command " & LastSentMessage & ": " & errorstr, MsgBoxStyle.Exclamation)
    End Sub

    ''' <summary>
    ''' Rounds to one decimal and appends '.0' to whole numbers, which ToString would show without a
    ''' decimal. For example, 12.04 rounds to 12 and becomes '12.0', while 12.34 becomes '12.3'.
    ''' </summary>
    Private Function OneDecimalPlaceString(ByVal num As Single) As String
        num = Math.Round(num, 1)
        If num - Math.Floor(num) = 0 Then
            OneDecimalPlaceString = (num.ToString + ".0")
        Else
            OneDecimalPlaceString = (num.ToString)
        End If

    End Function

    ''' <summary>
    ''' Clamps a reading to max and then scales it onto the bar's own Maximum. With max 100 and a
    ''' bar Maximum of 100, a reading of 150 sets the bar full at 100, and a reading of 25 gives 25.
    ''' </summary>
    Private Sub WriteBarGraph(ByRef bargraph As WindowsControlLibrary1.ImprovedProgressBar, ByVal max As Integer, ByVal curval As Single)

        If curval > max Then
            curval = max
        End If

        bargraph.Value = CInt(curval / max * bargraph.Maximum)

    End Sub

    ''' <summary>
    ''' Two bars share the SWR range. The low bar covers 0 to 3, and the high bar covers from 3 over
    ''' a span of 2, so it fills at 5, the max that ParseResponse passes. An SWR of 2 fills the low
    ''' bar to two thirds and leaves the high bar empty; 4 fills the low bar and half the high bar;
    ''' 7 is clamped to 5 and fills both.
    ''' </summary>
    Private Sub SwrBarGraph(ByVal max As Integer, ByVal curval As Single)
        If curval > max Then
            curval = max
        End If
        If curval < 3 Then
            vswrlowbar.Value = CInt(curval / 3 * vswrlowbar.Maximum)
            vswrhibar.Value = 0
        Else
            vswrlowbar.Value = 1 * vswrlowbar.Maximum
            vswrhibar.Value = CInt((curval - 3) / 2 * vswrhibar.Maximum)
        End If

    End Sub

    ''' <summary>
    ''' Builds and writes one frame: byte 2, the ASCII message, byte 3, the checksum as two hex
    ''' characters and carriage return 13, so msg.Length + 5 bytes go out. Sending 'b?' gives 02,
    ''' 'b', '?', 03, two hex digits and 0D. The 2048-byte buffer limits a message to at most 2043
    ''' characters.
    ''' </summary>
    Private Sub SendtoPM(ByVal msg As String)
        'when we send something, zero out the received data count.
        'We look by count now, not time.
        Dim frame(2047) As Byte
        Dim crcresult As Byte

        SpaceCount = 0          ' zero out count so we can mark tx time



        crcresult = 0
        If COMPort.IsOpen Then              '  fix a hang if this is false

            ' Each send waits 100 ms first. The fifteen sends in GetSettingsFromMeter are
            ' therefore spaced at least that far apart and block the calling thread for about 1.5
            ' s in all.
            Thread.Sleep(100)

            WriteLog(msg, 1)
            LastSentMessage = msg               'save each send for a possible use when we get an error response
            frame(0) = 2      'start char 
            'form the string including esc, count, CCRC, CRC, and CR, as a byte array
            'that can be sent through the com port

            System.Text.Encoding.ASCII.GetBytes(msg, 0, msg.Length, frame, 1)
            frame(msg.Length + 1) = 3           'etx char
            ' The checksum reads from index 1 up to the byte 3 just written, so it covers only the
            ' message characters.
            crcresult = CRC(frame)

            ' The high nibble goes first, and each nibble becomes an upper-case hex digit through
            ' ByteToAscii.
            frame(msg.Length + 2) = (ByteToAscii(crcresult >> 4))
            frame(msg.Length + 3) = (ByteToAscii(crcresult And &HF))
            frame(msg.Length + 4) = 13        'cr char

            ' A failed write is reported in a message box, and the frame is not resent.
            Try
                COMPort.Write(frame, 0, msg.Length + 5)
            Catch ex As Exception
                MsgBox(ex.Message + "  Check CTS signal or set Flow Control to None.")
            End Try

        Else
            MsgBox("COM port is closed. Please select a COM port")

        End If

    End Sub

    ''' <summary>
    ''' The COM and baud panels both appear at (300, 18) and are brought to the front;
    ''' SettingsToolStripMenuItem_Click hides both.
    ''' </summary>
    Private Sub COMPortToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COMPortToolStripMenuItem.Click

        ComGroup.Location = New Point(300, 18)
        ComGroup.BringToFront()
        ComPortBox.Visible = True
        ComPortLabel.Visible = True
        ComGroup.Visible = True
    End Sub


    Private Sub BaudRateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BaudRateToolStripMenuItem.Click

        BitGroup.Location = New Point(300, 18)
        BitGroup.BringToFront()
        BaudRateBox.Visible = True
        BaudRateLabel.Visible = True
        BitGroup.Visible = True
    End Sub

    Private Sub SettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsToolStripMenuItem.Click
        BaudRateBox.Visible = False
        BaudRateLabel.Visible = False
        BitGroup.Visible = False
        ComPortBox.Visible = False
        ComPortLabel.Visible = False
        ComGroup.Visible = False

    End Sub

    Private Sub DisplayOffToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SendtoPM("D0")
    End Sub

    Private Sub DisplayRate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' This menu is the meter display rate:

        Dim dri As Integer
        For dri = 0 To MAXDISPLAYRATEITEMS             ' make all unticked before we tick a selection
            DisplayRateItems(dri).Checked = False
        Next
        Dim disprate As Integer
        ' sender.Tag holds the menu index, and it must lie within 0 to MAXDISPLAYRATEITEMS or the
        ' array access fails. The rate is also saved so that GetSettingsFromMeter re-sends it as
        ' 'D' plus the digit.
        disprate = CInt(sender.Tag)
        DisplayRateItems(disprate).Checked = True
        SendtoPM("D" + CStr(disprate))
        My.Settings.displayrate = disprate
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Sends 'b' plus the Tag index. The meter's 'b' reply ticks the same BarGraphItems array in
    ''' ParseResponse.
    ''' </summary>
    Private Sub BarGraphRange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim bri As Integer
        For bri = 0 To MAXBARGRAPHITEMS             ' make all unticked before we tick a selection
            BarGraphItems(bri).Checked = False
        Next
        Dim bargraphrange As Integer
        bargraphrange = CInt(sender.Tag)
        BarGraphItems(bargraphrange).Checked = True
        SendtoPM("b" + CStr(bargraphrange))
    End Sub

    Private Sub MeterDisplayRate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'This sets the number of readings that the display shows before displaying the average

        Dim fri As Integer
        For fri = 0 To MAXMETERDISPLAYRATEITEMS             ' make all unticked before we tick a selection
            MeterDisplayRateItems(fri).Checked = False
        Next
        Dim disprate As Integer
        disprate = CInt(sender.Tag)
        MeterDisplayRateItems(disprate).Checked = True
        SendtoPM("M" + CStr(disprate))
    End Sub

    ''' <summary>
    ''' This range stays local, and nothing is sent to the meter. The index is saved to
    ''' swbargraphrange, where the 'D' case of ParseResponse reads SwBarGraphEnums for the bar full
    ''' scale and the over-range labels. Both max labels show the same value.
    ''' </summary>
    Private Sub SwBarGraphRange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim bri As Integer
        For bri = 0 To MAXSWBARGRAPHITEMS             ' make all unticked before we tick a selection
            SwBarGraphItems(bri).Checked = False
        Next
        Dim bargraphrange As Integer
        bargraphrange = CInt(sender.Tag)
        SwBarGraphItems(bargraphrange).Checked = True
        My.Settings.swbargraphrange = bargraphrange
        Fwdpwrmaxlabel.Text = CStr(SwBarGraphEnums(bargraphrange))
        Refpwrmaxlabel.Text = CStr(SwBarGraphEnums(bargraphrange))
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Sends the queries first, each with a '?' suffix, and each answer is handled by the
    ''' ParseResponse case of the same letter. It then pushes the saved display rate and the chosen
    ''' coupler's forward and reflected trims to the meter. All fifteen sends run one after another
    ''' through SendtoPM.
    ''' </summary>
    Private Sub GetSettingsFromMeter()
        SendtoPM("b?")
        SendtoPM("l?")
        SendtoPM("h?")
        SendtoPM("P?")
        SendtoPM("V?")
        SendtoPM("a?")
        SendtoPM("T?")
        SendtoPM("t?")
        SendtoPM("d?")
        SendtoPM("C?")
        SendtoPM("S?")
        SendtoPM("M?")
        SendtoPM("D" + CStr(My.Settings.displayrate))
        SendtoPM("T" + CStr(Couplers(My.Settings.coupler_chosen).Forwardtrim))
        SendtoPM("t" + CStr(Couplers(My.Settings.coupler_chosen).Reflectedtrim))


    End Sub

    ''' <summary>
    ''' Sends 'l' plus the Tag index. A meter 'l' reply ticks the same LowPowerAlarmItems array in
    ''' ParseResponse.
    ''' </summary>
    Private Sub LowAlarm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim lai As Integer
        For lai = 0 To MAXLOWPOWERALARMITEMS             ' make all unticked before we tick a selection
            LowPowerAlarmItems(lai).Checked = False
        Next
        Dim lowalarm As Integer
        lowalarm = CInt(sender.Tag)
        LowPowerAlarmItems(lowalarm).Checked = True
        SendtoPM("l" + CStr(lowalarm))

    End Sub

End Class
