Imports WindowsControlLibrary1

Public Class ImprovedProgressBarTests

    <Fact>
    Public Sub SettersRefuseValuesOutOfRangeWithTheirMessages()
        Dim bar As New ImprovedProgressBar
        ' The setters throw a plain Exception, which Assert.Throws(Of Exception) needs exactly.
        ' The defaults are 0 to 100, as the last three asserts show.
        Assert.Equal("Value exceeds maximum allowed.", Assert.Throws(Of Exception)(Sub() bar.Value = 101).Message)
        Assert.Equal("Value is less than minimum.", Assert.Throws(Of Exception)(Sub() bar.Value = -1).Message)
        bar.Value = 50
        Assert.Equal("Maximums's value can not be less than value.", Assert.Throws(Of Exception)(Sub() bar.Maximum = 40).Message)
        ' Maximum 0 is also below the value 50, yet the equal-minimum message comes, so that check
        ' runs first. Likewise, Minimum 100 equals the maximum before the exceed-value check is
        ' reached.
        Assert.Equal("Maximums's value can not equal minimum.", Assert.Throws(Of Exception)(Sub() bar.Maximum = 0).Message)
        Assert.Equal("Minimum can not exceed maximum.", Assert.Throws(Of Exception)(Sub() bar.Minimum = 101).Message)
        Assert.Equal("Minimum's value can not equal maximum.", Assert.Throws(Of Exception)(Sub() bar.Minimum = 100).Message)
        Assert.Equal("Minimum's value can not exceed value.", Assert.Throws(Of Exception)(Sub() bar.Minimum = 60).Message)
        ' Refused settings leave all three values as they were.
        Assert.Equal(50L, bar.Value)
        Assert.Equal(0L, bar.Minimum)
        Assert.Equal(100L, bar.Maximum)
    End Sub

    <Fact>
    Public Sub RepaintFillsTheValuesShareOfTheWidth()
        Dim bar As New ImprovedProgressBar With {.Size = New Size(200, 20), .BarColor = Color.Red, .BGColor = Color.White}
        ' Order matters here: Value 150 would exceed the default maximum of 100, and Minimum 100
        ' set first would equal that maximum.
        bar.Maximum = 300
        bar.Value = 150
        bar.Minimum = 100
        Dim drawn As New Bitmap(200, 20)
        bar.DrawToBitmap(drawn, New Rectangle(0, 0, 200, 20))
        ' The filled share is (150 − 100) / (300 − 100) = 0.25 of 200 px, so the red ends near x =
        ' 50, between the probes at 48 and 52.
        Assert.Equal(Color.Red.ToArgb, drawn.GetPixel(5, 10).ToArgb)
        Assert.Equal(Color.Red.ToArgb, drawn.GetPixel(48, 10).ToArgb)
        Assert.Equal(Color.White.ToArgb, drawn.GetPixel(52, 10).ToArgb)
        Assert.Equal(Color.White.ToArgb, drawn.GetPixel(190, 10).ToArgb)
    End Sub

End Class
