''' <summary>
''' Shown once by RunOnce: the choice of the Black or the White theme, stored as "Theme" for the
''' editor's Load to read.
''' </summary>
Public Class SelectTheme
    Inherits System.Windows.Forms.Form

    Friend WithEvents BlackButton As New Button With {.Text = "Black", .BackColor = Color.Black, .ForeColor = Color.Lime, .Bounds = New Rectangle(20, 50, 120, 40)}
    Friend WithEvents WhiteButton As New Button With {.Text = "White", .BackColor = Color.White, .ForeColor = Color.Navy, .Bounds = New Rectangle(160, 50, 120, 40)}

    Public Sub New()
        Text = "Select Theme"
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(300, 110)
        Controls.Add(New Label With {.Text = "Choose the editor's colour theme:", .Bounds = New Rectangle(20, 15, 260, 20)})
        Controls.Add(BlackButton)
        Controls.Add(WhiteButton)
    End Sub

    Private Sub ThemeButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BlackButton.Click, WhiteButton.Click
        SetSetting("Theme", sender.Text)
        Close()
    End Sub
End Class
