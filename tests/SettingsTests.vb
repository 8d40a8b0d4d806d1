''' <summary>
''' Drives the meter through MeterTest's connection: each test picks choices in the menus, waits for
''' the meter's expected reply, then restarts and reconnects to check that the form shows the
''' choices again. MeterSettingTests covers settings held by the meter. CouplerMeterTests checks the
''' trims sent as "T" and "t" commands. SoftwareSettingTests checks values kept in the program's own
''' saved settings.
''' </summary>
Public Class MeterSettingTests
    Inherits MeterTest

    ''' <summary>
    ''' CType throws if the item at that index is not a ToolStripMenuItem, such as a separator, so
    ''' callers pass only indexes of choice entries.
    ''' </summary>
    Private Shared Function Ticked(ByVal menu As ToolStripMenuItem, ByVal index As Integer) As Boolean
        Return CType(menu.DropDownItems(index), ToolStripMenuItem).Checked
    End Function

    <Fact>
    Public Sub AlarmChoicesStayInTheMeterAndComeBackAtTheNextConnect()
        OpenPowerMaster()
        ConnectToMeter()
        pm.LowPowerAlarmToolStripMenuItem.DropDownItems(3).PerformClick()
        pm.HighPowerAlarmToolStripMenuItem.DropDownItems(2).PerformClick()
        pm.HighPowerRelayMenuItem.PerformClick()
        pm.AlarmClosesRelayToolStripMenuItem.PerformClick()
        pm.VSWRAlarmThresholdToolStripMenuItem.DropDownItems(4).PerformClick()
        pm.AlarmResetIntervalToolStripMenuItem.DropDownItems(2).PerformClick()
        ' The reply to the last change is waited for before the restart, so the reconnect does not
        ' begin while commands are still outstanding.
        Assert.True(MeterReplied("a2"))

        ReconnectAfterRestart()
        ' This entry keeps its default of 0 in this test, so seeing it ticked means the settings
        ' read back from the meter have reached the menus. The remaining checks then run without
        ' waiting.
        Assert.True(WaitUntil(Function() Ticked(pm.MeterDisplayResetToolStripMenuItem, 0)))
        Assert.True(Ticked(pm.LowPowerAlarmToolStripMenuItem, 3))
        Assert.True(Ticked(pm.HighPowerAlarmToolStripMenuItem, 2))
        Assert.True(pm.HighPowerRelayMenuItem.Checked)
        Assert.True(pm.AlarmClosesRelayToolStripMenuItem.Checked)
        Assert.True(Ticked(pm.VSWRAlarmThresholdToolStripMenuItem, 4))
        Assert.True(Ticked(pm.AlarmResetIntervalToolStripMenuItem, 2))
    End Sub

    <Fact>
    Public Sub DisplayChoicesAndTheMessageStayInTheMeter()
        OpenPowerMaster()
        ConnectToMeter()
        pm.BarGraphRangeToolStripMenuItem.DropDownItems(3).PerformClick()
        pm.MeterDisplayResetToolStripMenuItem.DropDownItems(4).PerformClick()
        pm.PowerDisplayModeToolStripMenuItem.DropDownItems(1).PerformClick()
        pm.DisplayMessageToolStripMenuItem.PerformClick()
        pm.MeterDisplayText.Text = "K1ABC"
        pm.MeterDisplayOff.Checked = True
        ' Both the text and the Off choice go to the meter on Apply. CallBox is checked straight
        ' away because it shows the text without waiting for the meter.
        pm.MeterDisplayApply.PerformClick()
        Assert.Equal("K1ABC", pm.CallBox.Text)
        Assert.True(MeterReplied("S0"))

        ReconnectAfterRestart()
        ' Here entry 4 is the one waited on, since this test changed it from the default.
        Assert.True(WaitUntil(Function() Ticked(pm.MeterDisplayResetToolStripMenuItem, 4)))
        Assert.True(Ticked(pm.BarGraphRangeToolStripMenuItem, 3))
        Assert.True(Ticked(pm.PowerDisplayModeToolStripMenuItem, 1))
        Assert.Equal("K1ABC", pm.CallBox.Text)
        Assert.Equal("K1ABC", pm.MeterDisplayText.Text)
        Assert.True(pm.MeterDisplayOff.Checked)
    End Sub
End Class

Public Class CouplerMeterTests
    Inherits MeterTest

    ''' <summary>
    ''' Writes the trims before the form opens, as if saved in an earlier session.
    ''' </summary>
    Private Sub SaveTrims(ByVal coupler As String, ByVal forward As Integer, ByVal reflected As Integer)
        Dim trims As New PowerMaster.CouplerInfo(coupler) With {.Forwardtrim = forward, .Reflectedtrim = reflected}
        trims.WriteTrimToFile()
    End Sub

    <Fact>
    Public Sub SelectingACouplerSavesItAndSendsItsTrims()
        SaveTrims("222 MHz", 5, -3)
        OpenPowerMaster()
        ConnectToMeter()
        pm.CouplerSelectionToolStripMenuItem.PerformClick()
        pm.CouplerSelection.SelectedIndex = 3
        pm.CouplerSelectionApply.PerformClick()
        ' The trim is right-aligned in two characters after the command letter: 5 becomes "T  5",
        ' and for -3 the minus sign takes the padding place, giving "t -3".
        Assert.True(MeterReplied("T  5"))
        Assert.True(MeterReplied("t -3"))
        Assert.Equal(3, Settings.coupler_chosen)
    End Sub

    <Fact>
    Public Sub TrimsOfTheChosenCouplerGoToTheMeterWhateverTheSelectionListShows()
        SaveTrims("432 MHz", 3, 3)
        OpenPowerMaster()
        ConnectToMeter()
        pm.CouplerSelectionToolStripMenuItem.PerformClick()
        ' The selection list is moved without Apply, so coupler_chosen stays 0. The trim box
        ' therefore opens on entry 0, and Apply sends the edited 7/-2 rather than the 3/3 saved
        ' beforehand.
        pm.CouplerSelection.SelectedIndex = 4
        pm.CouplerTrimToolStripMenuItem.PerformClick()
        Assert.Equal(0, pm.CouplerEntry.SelectedIndex)
        pm.ForwardPowerTrimSelection.Value = 7
        pm.ReversePowerTrimSelection.Value = -2
        pm.CouplerTrimApply.PerformClick()
        Assert.True(MeterReplied("T  7"))
        Assert.True(MeterReplied("t -2"))
    End Sub
End Class

Public Class SoftwareSettingTests
    Inherits MeterTest

    <Fact>
    Public Sub DisplayRateStartsAndStopsTheMetersStreamAndIsSaved()
        OpenPowerMaster()
        ConnectToMeter()
        ' The first reading of 100 W shows the stream is running before the rate is changed.
        Assert.True(WaitUntil(Function() pm.forwardpwr.Text = "100.0"))
        pm.DisplayRateToolStripMenuItem.DropDownItems(0).PerformClick()
        ' A condition that is never true makes WaitUntil simply pump messages for one second,
        ' letting data already in flight land before the length is taken.
        WaitUntil(Function() False, 1)
        Dim stopped As Integer = pm.Received.TextLength
        WaitUntil(Function() False, 1)
        Assert.Equal(stopped, pm.Received.TextLength)
        ' SetWatts changes what the meter reports, so the 150.0 reading can only come from the
        ' restarted stream.
        SetWatts("150", "4")
        pm.DisplayRateToolStripMenuItem.DropDownItems(4).PerformClick()
        Assert.True(WaitUntil(Function() pm.forwardpwr.Text = "150.0"))
        ' Reload reads the stored settings, so the check shows the choice was saved and not just
        ' held in memory.
        Settings.Reload()
        Assert.Equal(4, Settings.displayrate)
    End Sub

    <Fact>
    Public Sub BarGraphRangeUnitsAndOnTopAreSavedAndInForceAtTheNextStart()
        OpenPowerMaster()
        ConnectToMeter()
        pm.SWBarGraphToolStripMenuItem.DropDownItems(2).PerformClick()
        Assert.Equal("2000", pm.Fwdpwrmaxlabel.Text)
        Assert.Equal("2000", pm.Refpwrmaxlabel.Text)
        ' The bar is scaled to the 2000 W range. If Maximum were 1000, a 100 W reading would give
        ' 100/2000*1000 = 50.
        Assert.True(WaitUntil(Function() pm.ForwardProgressBar.Value = CLng(100 / 2000 * pm.ForwardProgressBar.Maximum)))
        pm.UnitsToolStripMenuItem.PerformClick()
        pm.Unitdbm.Checked = True
        pm.UnitRL.Checked = True
        pm.Unitapply.PerformClick()
        pm.KeepPowerMasterOnTopToolStripMenuItem.PerformClick()
        Assert.True(pm.TopMost)

        ReconnectAfterRestart()
        Assert.Equal("2000", pm.Fwdpwrmaxlabel.Text)
        Assert.Equal("dBm", pm.ForwardPowerLabel.Text)
        Assert.Equal("RETURN LOSS", pm.VSWRLabel.Text)
        Assert.True(pm.TopMost)
        Assert.True(pm.KeepPowerMasterOnTopToolStripMenuItem.Checked)
        ' In dBm, 100 W is 10*log10(100 W / 1 mW) = 10*log10(100000) = 50.0.
        Assert.True(WaitUntil(Function() pm.forwardpwr.Text = "50.0" AndAlso pm.vswrdisp.Text = "14.0"))
    End Sub

    <Fact>
    Public Sub BaudRateIsSavedAndSetOnThePort()
        OpenPowerMaster()
        pm.BaudRateToolStripMenuItem.PerformClick()
        ' Picking an entry saves it without any Apply; entry 2 is 38400.
        pm.BaudRateBox.SelectedIndex = 2
        Settings.Reload()
        Assert.Equal(38400, Settings.baudrate)
        ConnectToMeter()
        Assert.EndsWith("::38400", pm.ComPortDisp.Text)
    End Sub
End Class
