Public Class HelpTests
    Inherits FormTest

    <Fact>
    Public Sub HelpFileWithItsContentsPageIsBesideTheProgram()
        OpenPowerMaster()
        pm.HelpToolStripMenuItem1.PerformClick()
        Dim help As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(PowerMaster.PowerMaster).Assembly.Location), "PMBasic.chm")
        Dim chm As String = Text.Encoding.ASCII.GetString(IO.File.ReadAllBytes(help))
        Assert.StartsWith("ITSF", chm)
        Assert.Contains("/PMBasic.hhc", chm)
        Assert.Contains("/PMBasic.html", chm)
    End Sub
End Class

Public Class FirmwareUpdateTests

    ''' <summary>
    ''' Each xdotool call runs under timeout, so a search that never finds the window ends after 20
    ''' seconds instead of hanging the test.
    ''' </summary>
    Private Shared Sub Xdotool(ByVal arguments As String)
        Process.Start(New ProcessStartInfo("timeout", "20 xdotool " & arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True}).WaitForExit()
    End Sub

    <Fact>
    Public Sub FirmwareUpdateStartsTheUpdaterAndEndsPowerMaster()
        Dim info As New ProcessStartInfo("mono", "PowerMaster.exe") With {
            .WorkingDirectory = IO.Path.GetDirectoryName(GetType(PowerMaster.PowerMaster).Assembly.Location),
            .UseShellExecute = False, .RedirectStandardOutput = True}
        Dim program As Process = Process.Start(info)
        Dim said As Threading.Tasks.Task(Of String) = program.StandardOutput.ReadToEndAsync()
        ' A first start: the COM port message comes first and Return answers it.
        Xdotool("search --sync --onlyvisible --name ""PowerMaster""")
        Threading.Thread.Sleep(1000)
        Xdotool("key Return")
        ' Clicks the menu bar and then an item below it, up to ten times, giving the program 2 s
        ' to exit after each try.
        For attempt As Integer = 1 To 10
            Xdotool("mousemove 30 14 click 1 sleep 1 mousemove 170 40 click 1")
            If program.WaitForExit(2000) Then Exit For
        Next
        If Not program.HasExited Then program.Kill()
        Assert.True(program.HasExited)
        Assert.Contains("PMFirmUpdate stand-in", said.Result)
    End Sub
End Class
