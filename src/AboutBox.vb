''' <summary>
''' Shows the program's title, version, copyright and description from its assembly information.
''' </summary>
Public Class AboutBox
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The four labels sit 24 pixels apart down the left edge and size to their text, which stays
    ''' empty until the Load handler fills it from the assembly information.
    ''' </summary>
    Friend WithEvents LabelTitle As New Label With {.AutoSize = True, .Location = New Point(12, 12)}
    Friend WithEvents LabelVersion As New Label With {.AutoSize = True, .Location = New Point(12, 36)}
    Friend WithEvents LabelCopyright As New Label With {.AutoSize = True, .Location = New Point(12, 60)}
    Friend WithEvents LabelDescription As New Label With {.AutoSize = True, .Location = New Point(12, 84)}
    Friend WithEvents OKButton As New Button With {.Text = "OK", .Location = New Point(297, 116)}

    Public Sub New()
        ClientSize = New Size(384, 151)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ' With AcceptButton set, pressing Enter clicks OK, which runs the same Close as a mouse
        ' click.
        AcceptButton = OKButton
        Controls.AddRange(New Control() {LabelTitle, LabelVersion, LabelCopyright, LabelDescription, OKButton})
    End Sub

    Private Sub AboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = "About " & My.Application.Info.Title
        LabelTitle.Text = My.Application.Info.Title
        LabelVersion.Text = "Version " & My.Application.Info.Version.ToString
        LabelCopyright.Text = My.Application.Info.Copyright
        LabelDescription.Text = My.Application.Info.Description
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        ' The form is opened with Show, so Close also disposes it, and it cannot be shown again
        ' through the same object.
        Close()
    End Sub

End Class
