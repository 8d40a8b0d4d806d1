''' <summary>
''' Help > About: the program's title, version, copyright and description from the assembly's
''' information, and an OK button that closes the box.
''' </summary>
Public Class AboutBox1
    Inherits System.Windows.Forms.Form

    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents VersionLabel As System.Windows.Forms.Label
    Friend WithEvents CopyrightLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents OKButton As System.Windows.Forms.Button

    ''' <summary>
    ''' The constructor creates and places every control with fixed pixel bounds. Only the button's
    ''' text is set here; the Load handler fills in the labels.
    ''' </summary>
    Public Sub New()
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.VersionLabel = New System.Windows.Forms.Label
        Me.CopyrightLabel = New System.Windows.Forms.Label
        Me.DescriptionLabel = New System.Windows.Forms.Label
        Me.OKButton = New System.Windows.Forms.Button
        Me.TitleLabel.SetBounds(12, 12, 360, 23)
        Me.TitleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.VersionLabel.SetBounds(12, 42, 360, 20)
        Me.CopyrightLabel.SetBounds(12, 66, 360, 20)
        Me.DescriptionLabel.SetBounds(12, 94, 360, 60)
        Me.OKButton.SetBounds(297, 164, 75, 23)
        Me.OKButton.Text = "&OK"
        ' AcceptButton makes the Enter key press OK, so Enter also closes the box.
        Me.AcceptButton = Me.OKButton
        ' 384 x 199 leaves a 12-pixel margin on the right of the 360-wide labels (12 + 360 = 372)
        ' and below the button (164 + 23 = 187).
        Me.ClientSize = New System.Drawing.Size(384, 199)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TitleLabel, Me.VersionLabel, Me.CopyrightLabel, Me.DescriptionLabel, Me.OKButton})
        ' A fixed dialog border with no maximize or minimize box keeps this layout at one size.
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    End Sub

    ''' <summary>
    ''' The texts are read from the assembly's information each time the box loads.
    ''' </summary>
    Private Sub AboutBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "About " & My.Application.Info.Title
        TitleLabel.Text = My.Application.Info.ProductName
        VersionLabel.Text = "Version " & My.Application.Info.Version.ToString
        CopyrightLabel.Text = My.Application.Info.Copyright
        DescriptionLabel.Text = My.Application.Info.Description
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub
End Class
