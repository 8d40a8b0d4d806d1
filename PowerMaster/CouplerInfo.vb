''' <summary>
''' One coupler's forward and reflected trims (-15 to 15), kept in a file of the coupler's own in
''' the user's application data folder, the forward trim on the first line and the reflected on
''' the second. A coupler with no file keeps 0 and 0.
''' </summary>
Public Class CouplerInfo
    Public Forwardtrim As Integer
    Public Reflectedtrim As Integer
    Dim trimfile As String

    Public Sub New(ByVal name As String)
        trimfile = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "PowerMaster", name & ".trim")
    End Sub

    Public Sub ReadTrimFromFile()
        If Not IO.File.Exists(trimfile) Then Exit Sub
        Dim trims() As String = IO.File.ReadAllLines(trimfile)
        Forwardtrim = Integer.Parse(trims(0))
        Reflectedtrim = Integer.Parse(trims(1))
    End Sub

    Public Sub WriteTrimToFile()
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(trimfile))
        IO.File.WriteAllLines(trimfile, New String() {CStr(Forwardtrim), CStr(Reflectedtrim)})
    End Sub
End Class
