Public Class ConnectTests
    Inherits MeterTest

    <Fact>
    Public Sub ConnectTurnsThePortGreenAndTicksTheMetersSettings()
        OpenPowerMaster()
        ConnectToMeter()
        Assert.Equal("Stand-in wattmeter", pm.Version.Text)
        Assert.Equal("N0CALL", pm.CallBox.Text)
        ' Only this check waits; the menus below are read at once.
        Assert.True(WaitUntil(Function() CType(pm.MeterDisplayResetToolStripMenuItem.DropDownItems(0), ToolStripMenuItem).Checked))
        Assert.True(CType(pm.BarGraphRangeToolStripMenuItem.DropDownItems(1), ToolStripMenuItem).Checked)
        Assert.True(CType(pm.LowPowerAlarmToolStripMenuItem.DropDownItems(0), ToolStripMenuItem).Checked)
        Assert.True(CType(pm.HighPowerAlarmToolStripMenuItem.DropDownItems(0), ToolStripMenuItem).Checked)
        Assert.True(CType(pm.VSWRAlarmThresholdToolStripMenuItem.DropDownItems(0), ToolStripMenuItem).Checked)
        Assert.True(CType(pm.AlarmResetIntervalToolStripMenuItem.DropDownItems(0), ToolStripMenuItem).Checked)
        Assert.True(CType(pm.PowerDisplayModeToolStripMenuItem.DropDownItems(0), ToolStripMenuItem).Checked)
        Assert.False(pm.AlarmClosesRelayToolStripMenuItem.Checked)
        Assert.True(pm.MeterDisplayOn.Checked)
    End Sub

    <Fact>
    Public Sub ConnectingAgainWhileTheMeterStreamsShowsNoBoxAndTheReadingsComeBack()
        Settings.displayrate = 1
        OpenPowerMaster()
        ConnectToMeter()
        Dim portSelection As Reflection.MethodInfo = GetType(PowerMaster.PowerMaster).GetMethod("PortSelection", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For connects As Integer = 1 To 5
            ' PortSelection is private, so it is invoked by reflection with Connect as the sender,
            ' as a click would pass it.
            portSelection.Invoke(pm, New Object() {pm.Connect, EventArgs.Empty})
            ' Cleared so that only a reading after the new connect can make it 100.0 again.
            pm.forwardpwr.Text = ""
            Assert.True(WaitUntil(Function() pm.Version.Text <> "" AndAlso pm.forwardpwr.Text = "100.0"))
            ' A form with a non-public UIAMessage instance property counts as a message box here,
            ' and none may be open.
            Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(open) open.GetType().GetProperty("UIAMessage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) IsNot Nothing)
        Next
    End Sub

    <Fact>
    Public Sub APortThatCannotBeOpenedLeavesTheDisplayPink()
        OpenPowerMaster()
        pm.COMPortToolStripMenuItem.PerformClick()
        pm.ComPortBox.Text = Port & ".missing"
        Assert.Contains("does not exist", AnswerMessageBox(Sub() pm.Connect.PerformClick()))
        Assert.Equal(Color.LightPink, pm.ComPortDisp.BackColor)
        Assert.True(pm.Connect.Visible)
    End Sub
End Class

Public Class LiveReadingTests
    Inherits MeterTest

    Private Sub ApplyUnits(ByVal power As RadioButton, ByVal swr As RadioButton)
        pm.UnitsToolStripMenuItem.PerformClick()
        power.Checked = True
        swr.Checked = True
        pm.Unitapply.PerformClick()
    End Sub

    <Fact>
    Public Sub ReadingsShowInEachUnitWithTheBarsAndOverRangeMarks()
        OpenPowerMaster()
        ConnectToMeter()
        ' SWR from 100 W and 4 W: r = √(4/100) = 0.2, and (1 + 0.2) / (1 − 0.2) = 1.50. The bar
        ' checks assume a 500 W power scale and a 3.0 SWR scale.
        Assert.True(WaitUntil(Function() pm.forwardpwr.Text = "100.0" AndAlso pm.reflectedpwr.Text = "4.0" AndAlso pm.vswrdisp.Text = "1.50"))
        Assert.Equal("WATTS", pm.ForwardPowerLabel.Text)
        Assert.Equal(CLng(100 / 500 * pm.ForwardProgressBar.Maximum), pm.ForwardProgressBar.Value)
        Assert.Equal(CLng(4 / 500 * pm.ReflectedProgressBar.Maximum), pm.ReflectedProgressBar.Value)
        Assert.Equal(CLng(1.5 / 3 * pm.vswrlowbar.Maximum), pm.vswrlowbar.Value)
        Assert.False(pm.Forwardpwrover.Visible)

        ApplyUnits(pm.Unitdbm, pm.UnitRL)
        ' 100 W is 50 dBm and 4 W is about 36.0 dBm. Return loss is 10·log10(100/4) ≈ 14.0 dB, and
        ' in dBW the same watts read 20.0 and 6.0.
        Assert.True(WaitUntil(Function() pm.forwardpwr.Text = "50.0" AndAlso pm.reflectedpwr.Text = "36.0" AndAlso pm.vswrdisp.Text = "14.0"))
        Assert.Equal("dBm", pm.ForwardPowerLabel.Text)
        Assert.Equal("RETURN LOSS", pm.VSWRLabel.Text)
        ApplyUnits(pm.Unitdbw, pm.Unitvswr)
        Assert.True(WaitUntil(Function() pm.forwardpwr.Text = "20.0" AndAlso pm.reflectedpwr.Text = "6.0" AndAlso pm.vswrdisp.Text = "1.50"))

        ' The first range item makes the forward scale 100, so 150 W goes over it and the bar
        ' stops at its maximum.
        pm.SWBarGraphToolStripMenuItem.DropDownItems(0).PerformClick()
        Assert.Equal("100", pm.Fwdpwrmaxlabel.Text)
        SetWatts("150", "120")
        Assert.True(WaitUntil(Function() pm.Forwardpwrover.Visible AndAlso pm.Reflectedpwrover.Visible))
        Assert.Equal(pm.ForwardProgressBar.Maximum, pm.ForwardProgressBar.Value)
    End Sub
End Class

Public Class AlarmBoxTests
    Inherits MeterTest

    <Fact>
    Public Sub AlarmBoxesShowWhenTheReadingsCrossTheChosenLevels()
        OpenPowerMaster()
        ConnectToMeter()
        Assert.True(WaitUntil(Function() pm.forwardpwr.Text = "100.0"))
        Assert.False(pm.VSWRAlarm.Visible Or pm.HPAlarm.Visible Or pm.LPAlarm.Visible)

        pm.VSWRAlarmThresholdToolStripMenuItem.DropDownItems(1).PerformClick()
        Assert.True(WaitUntil(Function() pm.VSWRAlarm.Visible))
        pm.HighPowerAlarmToolStripMenuItem.DropDownItems(1).PerformClick()
        ' High item 1 is 175 W, so 200 W trips it. Meanwhile 2 W reflected gives r = 0.1 and SWR
        ' 1.22, under the threshold.
        SetWatts("200", "2")
        Assert.True(WaitUntil(Function() pm.HPAlarm.Visible AndAlso Not pm.VSWRAlarm.Visible))
        pm.LowPowerAlarmToolStripMenuItem.DropDownItems(3).PerformClick()
        ' Low item 3 is 100 W: 50 W is under it and also under 175 W, so only the low alarm shows.
        SetWatts("50", "1")
        Assert.True(WaitUntil(Function() pm.LPAlarm.Visible AndAlso Not pm.HPAlarm.Visible))
    End Sub
End Class

Public Class ErrorReplyTests
    Inherits MeterTest

    <Fact>
    Public Sub AnErrorReplyNamesTheRefusedCommand()
        OpenPowerMaster()
        ConnectToMeter()
        pm.Transmitted.Text = "x5"
        Dim transmitter As Reflection.MethodInfo = GetType(PowerMaster.PowerMaster).GetMethod("Transmitter", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim message As String = AnswerMessageBox(Sub() transmitter.Invoke(pm, New Object() {pm.SendButton, EventArgs.Empty}), 15)
        Assert.Equal("The meter refused the command x5: !x5", message)
        Assert.False(pm.SendButton.Visible Or pm.Transmitted.Visible)
    End Sub
End Class
