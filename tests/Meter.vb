''' <summary>
''' The cable (a socat pseudo-terminal pair) and the wattmeter stand-in on its far end, started as
''' ./start starts them, at 100 W forward and 4 W reflected; PowerMaster connects to Port.
''' </summary>
Public MustInherit Class MeterTest
    Inherits FormTest

    Protected ReadOnly Port As String
    Private ReadOnly cable As Process
    Private ReadOnly meter As Process

    Protected Sub New()
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(folder)
        Port = IO.Path.Combine(folder, "powermaster")
        Dim meterEnd As String = IO.Path.Combine(folder, "meter")
        cable = Process.Start("socat", "pty,raw,echo=0,link=" & Port & " pty,raw,echo=0,link=" & meterEnd)
        Assert.True(WaitUntil(Function() IO.File.Exists(meterEnd)))
        Dim exe As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WattMeter.exe")
        meter = Process.Start(New ProcessStartInfo("mono", """" & exe & """ """ & meterEnd & """ 100 4") With {.UseShellExecute = False, .RedirectStandardInput = True})
    End Sub

    ''' <summary>Settings > Communications > COM Port, the cable's end typed, Connect; waits for
    ''' the version reply to turn the port display green and for the callsign to come.</summary>
    Protected Sub ConnectToMeter()
        pm.COMPortToolStripMenuItem.PerformClick()
        pm.ComPortBox.Text = Port
        pm.Connect.PerformClick()
        Assert.True(WaitUntil(Function() pm.ComPortDisp.BackColor = Color.LightGreen))
        Assert.True(WaitUntil(Function() pm.CallBox.Text <> ""))
    End Sub

    ''' <summary>Closes PowerMaster and starts it again with the saved settings, as a user
    ''' restarts it, then connects again.</summary>
    Protected Sub ReconnectAfterRestart()
        pm.Close()
        OpenPowerMaster()
        ConnectToMeter()
    End Sub

    ''' <summary>Whether a reply that holds the text came from the meter (the form keeps them all
    ''' in its hidden Received box).</summary>
    Protected Function MeterReplied(ByVal text As String) As Boolean
        Return WaitUntil(Function() pm.Received.Text.Contains(text))
    End Function

    ''' <summary>Changes the watts that the stand-in measures.</summary>
    Protected Sub SetWatts(ByVal forward As String, ByVal reflected As String)
        meter.StandardInput.WriteLine(forward & " " & reflected)
        meter.StandardInput.Flush()
    End Sub

    Public Overrides Sub Dispose()
        MyBase.Dispose()
        meter.Kill()
        cable.Kill()
    End Sub
End Class
