''' <summary>
''' Shown at start until the licence is agreed to. Agree stores "LA" so that the next start skips
''' it; Decline ends the program.
''' </summary>
Public Class LicenseAgreement
    Inherits System.Windows.Forms.Form

    Friend WithEvents LicenseText As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .Bounds = New Rectangle(10, 10, 460, 250)}
    Friend WithEvents AgreeButton As New Button With {.Text = "Agree", .Bounds = New Rectangle(300, 270, 80, 25)}
    Friend WithEvents DeclineButton As New Button With {.Text = "Decline", .Bounds = New Rectangle(390, 270, 80, 25)}

    Public Sub New()
        Text = "Page Wunder Licence Agreement"
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(480, 305)
        LicenseText.Text = "Page Wunder is licensed, not sold." & vbCrLf & vbCrLf &
            "You may install and use Page Wunder for a trial period of 30 days from the day it was first run. " &
            "To use it after the trial period you must obtain a registration key and activate the program." & vbCrLf & vbCrLf &
            "You may not copy, modify, rent or distribute the program, or reverse engineer it." & vbCrLf & vbCrLf &
            "The program is provided as is, without warranty of any kind. In no event shall its makers be liable " &
            "for any damages arising from its use." & vbCrLf & vbCrLf &
            "By clicking Agree you accept these terms. If you do not accept them, click Decline."
        Controls.AddRange(New Control() {LicenseText, AgreeButton, DeclineButton})
    End Sub

    Private Sub AgreeButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AgreeButton.Click
        SetSetting("LA", "Agreed")
        Close()
    End Sub

    Private Sub DeclineButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeclineButton.Click
        End
    End Sub
End Class
