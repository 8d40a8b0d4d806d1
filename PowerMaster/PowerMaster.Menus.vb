' Handlers for the main form's menus and pop-up panels that turn user choices into short commands
' for the meter and into saved settings. Most handlers build a command string from one letter plus
' values and pass it to SendtoPM. Radio-style menu groups share one pattern: uncheck every item in
' the group's array, read the clicked item's Tag as its index, check that item and send the index.
' The "h" command is built from two shared fields, highpwr_vector_index and amp_disable_relay, so
' changing either one resends both. The trim, message, units and coupler panels are shown at a
' fixed point and hidden again by their Apply or Cancel buttons.
Imports System.IO.Ports
Imports System.IO
Partial Public Class PowerMaster
    Inherits System.Windows.Forms.Form
    'some simple helper subs for tool menu checkboxes

    Public Delegate Sub StringSubPointer(ByVal Buffer As String)

    ''' <summary>
    ''' Click handler for each high-power alarm item, which has no Handles clause here; the item's
    ''' Tag holds its position in HighPowerAlarmItems.
    ''' </summary>
    Private Sub HighAlarm_Click(ByVal sender As Object, ByVal e As EventArgs)

        Dim i As Integer
        Dim j As Integer

        'remove and re-install checkbox
        For j = 0 To MAXHIPOWERALARMITEMS
            ' The loop bound is inclusive, so items 0 through MAXHIPOWERALARMITEMS must all exist.
            HighPowerAlarmItems(j).Checked = False
        Next

        ' Tag is converted to Integer through late binding; a Tag outside the array's range would
        ' throw at the next index.
        i = sender.Tag

        ' Kept in a field so the relay handler can resend the same threshold with a new relay
        ' setting.
        highpwr_vector_index = i
        ' The command joins both values as text, for example Tag 3 with relay 1 gives "h31".
        HighPowerAlarmItems(i).Checked = True
        'send to PM
        SendtoPM("h" & highpwr_vector_index & amp_disable_relay)
    End Sub

    Private Sub HighPowerRelayMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HighPowerRelayMenuItem.Click
        ' Checked maps to 1; with index 2 and the item checked, the command becomes "h21".
        If sender.Checked = True Then
            amp_disable_relay = 1
        Else
            amp_disable_relay = 0
        End If
        'Send to PM
        SendtoPM("h" & highpwr_vector_index & amp_disable_relay)
    End Sub

    Private Sub AlarmClosesRelayToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlarmClosesRelayToolStripMenuItem.Click
        ' The mapping is inverted: checked sends "P0" and unchecked sends "P1".
        If sender.Checked = True Then
            alarm_relay_polarity = 0
        Else
            alarm_relay_polarity = 1
        End If
        'Send to PM
        SendtoPM("P" & alarm_relay_polarity)
    End Sub

    Private Sub VswrAlarm_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim i As Integer
        Dim j As Integer

        ' Same radio pattern as the high-power alarm, over VswrAlarmItems, sending "V" plus the
        ' index.
        For j = 0 To MAXVSWRTHRESHOLDS
            VswrAlarmItems(j).Checked = False
        Next

        i = sender.Tag

        VswrAlarmItems(i).Checked = True
        SendtoPM("V" & i)
    End Sub
    ''' <summary>
    ''' Same radio pattern over AlarmResetItems; the index goes out after "a".
    ''' </summary>
    Private Sub AlarmReset_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim i As Integer
        Dim j As Integer

        'remove and re-install checkbox
        For j = 0 To MAXALARMRESETINTERVALS
            AlarmResetItems(j).Checked = False
        Next

        i = sender.Tag
        'add the check back on
        AlarmResetItems(i).Checked = True
        'send to PM
        SendtoPM("a" & i)
    End Sub
    Private Sub CouplerTrimApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CouplerTrimApply.Click
        ' Without a selection the Couplers index would be -1, so the handler stops here.
        If CouplerEntry.SelectedIndex < 0 Then MsgBox("A coupler must be selected") : Exit Sub
        Couplers(CouplerEntry.SelectedIndex).Forwardtrim = ForwardPowerTrimSelection.Value
        Couplers(CouplerEntry.SelectedIndex).Reflectedtrim = ReversePowerTrimSelection.Value
        ' The new trims are stored on the coupler and written to its file before anything is sent.
        Couplers(CouplerEntry.SelectedIndex).WriteTrimToFile()
        ' Only the coupler currently in use has its trims pushed to the meter; editing any other
        ' coupler just updates its saved values.
        If CouplerEntry.SelectedIndex = My.Settings.coupler_chosen Then
            SendtoPM("T" & Couplers(CouplerEntry.SelectedIndex).Forwardtrim)
            SendtoPM("t" & Couplers(CouplerEntry.SelectedIndex).Reflectedtrim)
        End If
        CouplerTrimBox.Visible = False

    End Sub

    Private Sub CouplerTrimCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CouplerTrimCancel.Click
        CouplerTrimBox.Visible = False
    End Sub

    Private Sub CouplerTrimToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CouplerTrimToolStripMenuItem.Click
        CouplerTrimBox.Location = New Point(300, 18)
        CouplerTrimBox.BringToFront()
        ' Selecting the coupler in use can raise CouplerEntry_SelectedIndexChanged, which loads
        ' its trims into the two spin boxes.
        CouplerEntry.SelectedIndex = My.Settings.coupler_chosen
        CouplerTrimBox.Visible = True
    End Sub

    ''' <summary>
    ''' Same radio pattern over PowerDispModeItems; the index goes out after "d".
    ''' </summary>
    Private Sub PowerDispMode_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim i As Integer
        Dim j As Integer

        'remove and re-install checkbox
        For j = 0 To MAXPOWERDISPMODES
            PowerDispModeItems(j).Checked = False
        Next

        i = sender.Tag
        'add the check back on
        PowerDispModeItems(i).Checked = True
        SendtoPM("d" & i)
    End Sub
    Private Sub MeterDisplayOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MeterDisplayOn.CheckedChanged
        ' Only the temporary flag changes here; callsign_display takes it on Apply, so Cancel
        ' leaves the sent value alone.
        If sender.Checked = True Then
            callsign_display_temp = 1
        Else
            callsign_display_temp = 0
        End If
    End Sub

    Private Sub DisplayMessageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayMessageToolStripMenuItem.Click
        MeterDisplayBox.Location = New Point(300, 18)
        MeterDisplayBox.BringToFront()
        MeterDisplayBox.Visible = True
    End Sub


    ''' <summary>
    ''' The text goes out as "C" plus the callsign and the flag as "S0" or "S1", then the main
    ''' form's CallBox shows the same text.
    ''' </summary>
    Private Sub MeterDisplayApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MeterDisplayApply.Click
        callsign = MeterDisplayText.Text
        callsign_display = callsign_display_temp
        SendtoPM("C" & callsign)
        SendtoPM("S" & callsign_display)
        CallBox.Text = callsign
        MeterDisplayBox.Visible = False
    End Sub

    Private Sub MeterDisplayCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MeterDisplayCancel.Click
        MeterDisplayBox.Visible = False
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        AboutBox1.Show()

    End Sub
    Private Sub UnitsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnitsToolStripMenuItem.Click
        UnitsBox.Location = New Point(300, 10)
        UnitsBox.BringToFront()
        UnitsBox.Visible = True
    End Sub

    Private Sub Unitapply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Unitapply.Click
        ' pwr_unit is 0 for watts, 1 for dBm and 2 for dBW; dBW is the fallback when neither of
        ' the other two is checked.
        If Unitwatts.Checked = True Then
            My.Settings.pwr_unit = 0
            ForwardPowerLabel.Text = "WATTS"
            ReflectedPowerLabel.Text = "WATTS"
        ElseIf Unitdbm.Checked = True Then
            ForwardPowerLabel.Text = "dBm"
            ReflectedPowerLabel.Text = "dBm"
            My.Settings.pwr_unit = 1
        Else
            ForwardPowerLabel.Text = "dBW"
            ReflectedPowerLabel.Text = "dBW"
            My.Settings.pwr_unit = 2
        End If

        ' swr_unit is 0 for VSWR and 1 for return loss.
        If Unitvswr.Checked = True Then
            VSWRLabel.Text = "VSWR"
            My.Settings.swr_unit = 0
        Else
            VSWRLabel.Text = "RETURN LOSS"
            My.Settings.swr_unit = 1
        End If
        My.Settings.Save()

        UnitsBox.Visible = False

    End Sub

    Private Sub Unitscancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Unitscancel.Click
        UnitsBox.Visible = False
    End Sub

    Private Sub PowerMaster_Move(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Move
        ' The location is recorded on every move but not saved here.
        My.Settings.form_location = Me.Location
    End Sub

    Private Sub FullDisplayToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FullDisplayToolStripMenuItem.Click

        DrawFullDisplay(0, 0)

    End Sub
    Private Sub PowerAndVSWROnlyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PowerAndVSWROnlyToolStripMenuItem.Click
        DrawPowerOnlyDisplay()
    End Sub

    Private Sub CompressedBarGraphToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CompressedBarGraphToolStripMenuItem.Click
        DrawCompressedDisplay()
    End Sub
    Private Sub CouplerSelectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CouplerSelectionToolStripMenuItem.Click
        CouplerSelectionGroup.Location = New Point(300, 18)
        CouplerSelectionGroup.BringToFront()
        CouplerSelectionGroup.Visible = True
    End Sub

    Private Sub CouplerSelectionApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CouplerSelectionApply.Click


        ' Same guard as the trim panel; no selection means no valid Couplers index.
        If CouplerSelection.SelectedIndex < 0 Then MsgBox("A coupler must be selected") : Exit Sub
        ' CouplerTrimApply compares against this saved index to decide whether edited trims go to
        ' the meter.
        My.Settings.coupler_chosen = CouplerSelection.SelectedIndex
        My.Settings.Save()

        ' Sends the newly chosen coupler's stored trims so the meter takes up its calibration.
        SendtoPM("T" & Couplers(CouplerSelection.SelectedIndex).Forwardtrim)
        SendtoPM("t" & Couplers(CouplerSelection.SelectedIndex).Reflectedtrim)

        CouplerSelectionGroup.Visible = False
    End Sub

    Private Sub CouplerEntry_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CouplerEntry.SelectedIndexChanged
        ' Copies the selected coupler's stored trims into the spin boxes so Apply starts from its
        ' current values.
        ForwardPowerTrimSelection.Value = Couplers(sender.SelectedIndex).Forwardtrim
        ReversePowerTrimSelection.Value = Couplers(sender.SelectedIndex).Reflectedtrim
    End Sub

    Private Sub HelpToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem1.Click
        Help.ShowHelp(Me, "PMBasic.chm", HelpNavigator.TableOfContents)
    End Sub

    Private Sub KeepPowerMasterOnTopToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeepPowerMasterOnTopToolStripMenuItem.Click

        ' The handler flips the state itself from the current check, keeping the menu check, the
        ' saved setting and TopMost in step.
        If sender.Checked = True Then 'Need to turn it off
            KeepPowerMasterOnTopToolStripMenuItem.Checked = False
            My.Settings.pm_on_top = False
            Me.TopMost = False
        Else 'Need to turn it on
            KeepPowerMasterOnTopToolStripMenuItem.Checked = True
            My.Settings.pm_on_top = True
            Me.TopMost = True
        End If
        My.Settings.Save()

    End Sub

    ''' <summary>
    ''' Writes only when debug_test is set; direction 1 gets the prefix "&gt; " and any other value
    ''' "&lt; ", and each entry is followed by a line holding a single space.
    ''' </summary>
    Private Sub WriteLog(ByVal logentry As String, ByVal direction As Integer)
        If debug_test Then
            If direction = 1 Then file_writer.Write("> ") Else file_writer.Write("< ")
            file_writer.WriteLine(logentry)
            file_writer.WriteLine(" ")
        End If
    End Sub

    Private Sub FirmwareUpdateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirmwareUpdateToolStripMenuItem.Click
        ' Starts the updater from the application's own folder, then End stops this program at
        ' once without the usual form closing.
        System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\PMFirmUpdate.exe")
        End
    End Sub


End Class
