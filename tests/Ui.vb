Imports System.Reflection
Imports System.Threading

''' <summary>
''' Opens the PowerMaster form as the program does, with settings reset to their defaults, and
''' answers the message boxes that it shows.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Protected pm As PowerMaster.PowerMaster
    Friend ReadOnly Settings As PowerMaster.My.MySettings = PowerMaster.My.MySettings.Default

    Protected Sub New()
        Settings.Reset()
        Settings.first_time = False
        Dim trims As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "PowerMaster")
        If IO.Directory.Exists(trims) Then IO.Directory.Delete(trims, True)
    End Sub

    ''' <summary>Saves the settings, as Load reloads them, then shows the form; returns the text of
    ''' the message box that Load showed, if any.</summary>
    Protected Function OpenPowerMaster() As String
        Settings.Save()
        pm = New PowerMaster.PowerMaster
        Return AnswerMessageBox(Sub() pm.Show())
    End Function

    ''' <summary>Runs the action, closes the first message box that it shows, within the seconds
    ''' given after it when the box comes later, and returns its text, or Nothing when none came.</summary>
    Protected Shared Function AnswerMessageBox(ByVal action As Action, Optional ByVal seconds As Integer = 0) As String
        Dim text As String = Nothing
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each open As Form In Application.OpenForms
                                       Dim message As PropertyInfo = open.GetType().GetProperty("UIAMessage", BindingFlags.NonPublic Or BindingFlags.Instance)
                                       ' Boxes that the port's reading thread shows are not this action's.
                                       If message IsNot Nothing AndAlso Not open.InvokeRequired Then
                                           timer.Stop()
                                           text = CStr(message.GetValue(open))
                                           open.Close()
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
        action()
        WaitUntil(Function() text IsNot Nothing, seconds)
        timer.Dispose()
        Return text
    End Function

    ''' <summary>Lets the form handle its messages until the condition holds or the time-out
    ''' passes.</summary>
    Protected Shared Function WaitUntil(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 15) As Boolean
        Dim waited As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        Do Until condition()
            If waited.Elapsed.TotalSeconds > seconds Then Return False
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
        Return True
    End Function

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        If pm IsNot Nothing Then
            pm.Close()
            pm.Dispose()
        End If
    End Sub
End Class
