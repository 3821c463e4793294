<Collection("Editor")>
Public Class StartTests
    <Fact>
    Public Sub TheEditorOpensTheFirstDocumentInTheStoredTheme()
        Assert.True(MainEditor.Visible)
        Assert.Equal("New Document 1", Docs(0).DocTag)
        Assert.Equal(New Size(850, 1100), EditorFixture.FirstPage)
        Assert.Equal(Color.Black, MainEditor.BackColor)
        Assert.True(MainEditor.ObjectList.Items.Contains("[Background]"))
    End Sub
End Class
