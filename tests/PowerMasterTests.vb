''' <summary>
''' Opens the PowerMaster form through FormTest, which resets the settings and deletes the trims
''' folder under AppData before each test, so every test starts from defaults. The tests then drive
''' menu items and buttons with PerformClick and check the form, the saved settings and the coupler
''' trim file. StartTests covers the first start. CouplerTrimTests covers trims written by Apply and
''' the message shown when no coupler is picked.
''' </summary>
Public Class StartTests
    Inherits FormTest

    <Fact>
    Public Sub FirstStartOpensTheSavedLayoutWithTheMenusFilledAndAsksForThePortOnce()
        ' first_time makes Load show the port message. display_type 1 goes with the
        ' power-and-VSWR-only layout and its 650x230 size, which are asserted below.
        Settings.first_time = True
        Settings.display_type = 1
        Assert.Equal("Set the COM Port and Baud Rate in the Settings->Communications Menu", OpenPowerMaster())
        Assert.False(Settings.first_time)
        Assert.True(pm.PowerAndVSWROnlyToolStripMenuItem.Checked)
        Assert.Equal(New Size(650, 230), pm.Size)
        Assert.False(pm.ReflectedProgressBar.Visible)
        ' These counts fix how many choices each drop-down and the coupler list hold once Load has
        ' filled them.
        Assert.Equal(4, pm.BarGraphRangeToolStripMenuItem.DropDownItems.Count)
        Assert.Equal(5, pm.MeterDisplayResetToolStripMenuItem.DropDownItems.Count)
        Assert.Equal(8, pm.LowPowerAlarmToolStripMenuItem.DropDownItems.Count)
        Assert.Equal(8, pm.HighPowerAlarmToolStripMenuItem.DropDownItems.Count)
        Assert.Equal(5, pm.VSWRAlarmThresholdToolStripMenuItem.DropDownItems.Count)
        Assert.Equal(4, pm.AlarmResetIntervalToolStripMenuItem.DropDownItems.Count)
        Assert.Equal(2, pm.PowerDisplayModeToolStripMenuItem.DropDownItems.Count)
        Assert.Equal(5, pm.DisplayRateToolStripMenuItem.DropDownItems.Count)
        Assert.Equal(4, pm.SWBarGraphToolStripMenuItem.DropDownItems.Count)
        Assert.Equal(6, pm.CouplerSelection.Items.Count)
        pm.Close()
        ' OpenPowerMaster saves the settings before creating the form, so the cleared first_time
        ' carries over. The second Load then shows no box, and the call returns Nothing.
        Assert.Null(OpenPowerMaster())
    End Sub
End Class

Public Class CouplerTrimTests
    Inherits FormTest

    <Fact>
    Public Sub AppliedTrimsAreInTheCouplersFile()
        OpenPowerMaster()
        pm.CouplerTrimToolStripMenuItem.PerformClick()
        ' Entry 2 is read back below as "144 MHz", so this ties the list's third entry to that
        ' coupler.
        pm.CouplerEntry.SelectedIndex = 2
        pm.ForwardPowerTrimSelection.Value = 7
        pm.ReversePowerTrimSelection.Value = -4
        pm.CouplerTrimApply.PerformClick()
        Assert.False(pm.CouplerTrimBox.Visible)
        ' The trims are read back from the file rather than from the form, which shows that Apply
        ' wrote them. The folder was emptied in the constructor, so no earlier test can supply
        ' these values.
        Dim coupler As New PowerMaster.CouplerInfo("144 MHz")
        coupler.ReadTrimFromFile()
        Assert.Equal(7, coupler.Forwardtrim)
        Assert.Equal(-4, coupler.Reflectedtrim)
    End Sub

    <Fact>
    Public Sub ApplyWithNoCouplerPickedSaysOne()
        OpenPowerMaster()
        pm.CouplerTrimBox.Visible = True
        Assert.Equal("A coupler must be selected", AnswerMessageBox(Sub() pm.CouplerTrimApply.PerformClick()))
        pm.CouplerSelectionToolStripMenuItem.PerformClick()
        ' Index -1 clears the choice, so Apply refuses it and coupler_chosen keeps its reset value
        ' of 0.
        pm.CouplerSelection.SelectedIndex = -1
        Assert.Equal("A coupler must be selected", AnswerMessageBox(Sub() pm.CouplerSelectionApply.PerformClick()))
        Assert.Equal(0, Settings.coupler_chosen)
    End Sub
End Class
