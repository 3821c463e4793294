''' <summary>
''' Opened by a double click on a text box or an art text, with TextBox1 holding its text. OK puts
''' the edited text back on that object (ArtText for art text, Text for a text box) and closes.
''' </summary>
Public Class EntryBox
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox1 As New TextBox With {.Multiline = True, .ScrollBars = ScrollBars.Vertical, .Bounds = New Rectangle(5, 5, 290, 80)}
    Friend WithEvents OKButton As New Button With {.Text = "OK", .Bounds = New Rectangle(220, 90, 75, 25)}
    Private Target

    Public Sub New()
        Text = "Enter Text"
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        StartPosition = FormStartPosition.Manual
        ClientSize = New Size(300, 120)
        Controls.Add(TextBox1)
        Controls.Add(OKButton)
        AcceptButton = OKButton
        Target = MyControl
    End Sub

    Private Sub EntryBox_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        EntryBoxVisible = True
    End Sub

    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OKButton.Click
        If Target.Type = "SuperArtText" Then
            Target.ArtText = TextBox1.Text
        Else
            Target.Text = TextBox1.Text
        End If
        Target.Refresh()
        ' The text box and the settings of the selection show the new text too.
        If Target Is MyControl Then
            MainEditor.ControlText.Text = TextBox1.Text
            MainEditor.PopulateProperties()
        End If
        UpdateBlits = True
        Close()
    End Sub

    Private Sub EntryBox_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        EntryBoxVisible = False
    End Sub
End Class
