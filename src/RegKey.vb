''' <summary>
''' Activation: the key is checked with the licence server (My.Settings.LicenseServer) through
''' GetURL. Only an answer of "ACCEPTED" stores the key as "ACT"; a refusal, no answer or an empty
''' key is told to the user and stores nothing. The dialog answers OK only for an accepted key.
''' </summary>
Public Class RegKey
    Inherits System.Windows.Forms.Form

    Friend WithEvents KeyBox As New TextBox With {.Bounds = New Rectangle(20, 40, 260, 20)}
    Friend WithEvents ActivateButton As New Button With {.Text = "Activate", .Bounds = New Rectangle(120, 70, 75, 25)}
    Friend WithEvents CloseButton As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Bounds = New Rectangle(205, 70, 75, 25)}

    Public Sub New()
        Text = "Enter Registration Key"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(300, 110)
        Controls.Add(New Label With {.Text = "Registration key:", .Bounds = New Rectangle(20, 15, 260, 20)})
        Controls.Add(KeyBox)
        Controls.Add(ActivateButton)
        Controls.Add(CloseButton)
        AcceptButton = ActivateButton
        CancelButton = CloseButton
    End Sub

    Private Sub ActivateButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ActivateButton.Click
        Dim Key As String = KeyBox.Text.Trim()
        If Key = "" Then
            MsgBox("Please enter your registration key.", MsgBoxStyle.Exclamation, "Registration")
            Exit Sub
        End If
        Dim Answer As String = GetURL(My.Settings.LicenseServer & "?key=" & Uri.EscapeDataString(Key), Nothing, 0)
        If Answer IsNot Nothing AndAlso Answer.Trim() = "ACCEPTED" Then
            SetSetting("ACT", Key)
            MsgBox("Page Wunder is activated. Thank you.", MsgBoxStyle.Information, "Registration")
            DialogResult = DialogResult.OK
        Else
            MsgBox("The registration key could not be activated.", MsgBoxStyle.Critical, "Registration")
        End If
    End Sub
End Class
