''' <summary>
''' The tab button that ListThing makes for each open document. A click makes its document the
''' current one: PollTimer switches to it once SelectedFilesTabName changes.
''' </summary>
Public Class ExtremeButton
    Inherits Button

    Private Sub ExtremeButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        SelectedFilesTabName = Text
        OpenFilesList.DrawButtons()
    End Sub
End Class
