''' <summary>
''' Checks the three display layouts, and that the last view, the window's place and its size come
''' back after a full restart. EachViewShowsItsLayout switches views on a form opened by
''' OpenPowerMaster and checks sizes and visible controls. RunProgram starts the whole application
''' through My.MyApplication.Run, so the program's own start and end, including its settings save,
''' both take place. The three runs must go in order, because each one checks what the one before it
''' stored.
''' </summary>
Public Class ViewTests
    Inherits FormTest

    <Fact>
    Public Sub EachViewShowsItsLayout()
        OpenPowerMaster()
        pm.PowerAndVSWROnlyToolStripMenuItem.PerformClick()
        Assert.Equal(New Size(650, 230), pm.Size)
        ' Any one of these controls being shown fails the check.
        Assert.False(pm.ForwardProgressBar.Visible Or pm.reflectedpwr.Visible Or pm.vswrlowbar.Visible)
        Assert.True(pm.forwardpwr.Visible And pm.vswrdisp.Visible And pm.Arraylogo2.Visible)
        pm.CompressedBarGraphToolStripMenuItem.PerformClick()
        Assert.Equal(New Size(650, 200), pm.Size)
        Assert.True(pm.ForwardProgressBar.Visible And pm.ReflectedProgressBar.Visible And pm.LabelF.Visible And pm.LabelR.Visible)
        Assert.False(pm.reflectedpwr.Visible)
        pm.FullDisplayToolStripMenuItem.PerformClick()
        Assert.Equal(New Size(1050, 570), pm.Size)
        Assert.True(pm.reflectedpwr.Visible And pm.vswrlowbar.Visible And pm.vswrhibar.Visible And pm.Arraylogo1.Visible)
        Assert.False(pm.LabelF.Visible Or pm.Arraylogo2.Visible)
        Assert.True(pm.FullDisplayToolStripMenuItem.Checked)
        Assert.False(pm.CompressedBarGraphToolStripMenuItem.Checked Or pm.PowerAndVSWROnlyToolStripMenuItem.Checked)
    End Sub

    ''' <summary>Runs the program through its own start, as the executable does, lets the action
    ''' work on the main window once it is shown, then closes it; the program saves its settings as
    ''' it ends.</summary>
    Private Sub RunProgram(ByVal action As Action(Of PowerMaster.PowerMaster))
        ' Saving first makes the run start from the defaults set in the constructor.
        Settings.Save()
        Dim program As PowerMaster.My.MyApplication = PowerMaster.My.MyProject.Application
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 100}
        ' Run blocks in the message loop until the main form closes, and this timer ticks inside
        ' that loop. The action therefore runs on the UI thread, but only after the form both
        ' exists and is visible.
        AddHandler timer.Tick, Sub()
                                   Dim main As PowerMaster.PowerMaster = Application.OpenForms.OfType(Of PowerMaster.PowerMaster)().FirstOrDefault()
                                   If main Is Nothing OrElse Not main.Visible Then Exit Sub
                                   ' The timer stops before the action, so a slow action or a
                                   ' failing assert cannot cause a second tick to act on the form
                                   ' again.
                                   timer.Stop()
                                   action(main)
                                   ' Closing the main form ends Run, and the program saves its
                                   ' settings as it exits.
                                   main.Close()
                               End Sub
        timer.Start()
        program.Run(New String() {})
        timer.Dispose()
        ' Reload makes the test's settings match what the program stored, so the next RunProgram's
        ' Save writes those values back.
        Settings.Reload()
    End Sub

    <Fact>
    Public Sub TheLastViewAndTheWindowsPlaceAndSizeComeBackAtTheNextStart()
        RunProgram(Sub(main)
                       main.CompressedBarGraphToolStripMenuItem.PerformClick()
                       main.Location = New Point(120, 90)
                   End Sub)
        RunProgram(Sub(main)
                       Assert.True(main.CompressedBarGraphToolStripMenuItem.Checked)
                       Assert.Equal(New Size(650, 200), main.Size)
                       Assert.Equal(New Point(120, 90), main.Location)
                       main.FullDisplayToolStripMenuItem.PerformClick()
                       ' The size is set after the view switch, because that click resizes the
                       ' form to 1050x570. The third run must bring back 1100x600, not the view's
                       ' default size.
                       main.Size = New Size(1100, 600)
                   End Sub)
        Dim restored As Size
        RunProgram(Sub(main)
                       Assert.True(main.FullDisplayToolStripMenuItem.Checked)
                       ' The size is only captured here; it is checked after Run returns and the
                       ' form has closed.
                       restored = main.Size
                   End Sub)
        Assert.Equal(New Size(1100, 600), restored)
    End Sub
End Class
