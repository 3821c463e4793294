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

    <Fact>
    Public Sub TheNightDayPictureSwitchesBetweenTheThemes()
        Try
            Click(MainEditor.PictureBox2)
            Assert.Equal(Color.White, MainEditor.BackColor)
            Assert.Equal(Color.Blue, MainEditor.PropertyList.DefaultCellStyle.ForeColor)
            Assert.Equal("White", GetSetting("Theme"))
            Assert.NotNull(MainEditor.Command_Save.Image)
            Click(MainEditor.PictureBox2)
            Assert.Equal(Color.Black, MainEditor.BackColor)
            Assert.Equal(Color.White, MainEditor.PropertyList.DefaultCellStyle.ForeColor)
            Assert.Equal("Black", GetSetting("Theme"))
        Finally
            Run(MainEditor, "SetColorScheme", "Black")
        End Try
    End Sub

    <Fact>
    Public Sub AnArrowKeyMovesTheSelectionOnePixelATick()
        Dim Box As SuperLabel = TextTests.AddByDragging(MainEditor.Button1, New Rectangle(400, 300, 80, 30))
        MainEditor.Activate()
        MainformFocused = True
        Xdo("keydown Right sleep 0.5 keyup Right")
        Assert.InRange(Box.Left, 402, 410)
        Xdo("keydown Down sleep 0.3 keyup Down")
        Assert.True(Box.Top > 300)
    End Sub
End Class
