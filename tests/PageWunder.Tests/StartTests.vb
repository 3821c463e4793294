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
            Click(MainEditor.ColorSchemePicture)
            Assert.Equal(Color.White, MainEditor.BackColor)
            Assert.Equal(Color.Blue, MainEditor.PropertyList.DefaultCellStyle.ForeColor)
            Assert.Equal("White", GetSetting("Theme"))
            Assert.NotNull(MainEditor.Command_Save.Image)
            Click(MainEditor.ColorSchemePicture)
            Assert.Equal(Color.Black, MainEditor.BackColor)
            Assert.Equal(Color.White, MainEditor.PropertyList.DefaultCellStyle.ForeColor)
            Assert.Equal("Black", GetSetting("Theme"))
        Finally
            Run(MainEditor, "SetColorScheme", "Black")
        End Try
    End Sub

    <Fact>
    Public Sub AnArrowKeyMovesTheSelectionOnePixelATick()
        Dim Box As SuperLabel = TextTests.AddByDragging(MainEditor.TextButton, New Rectangle(400, 300, 80, 30))
        MainEditor.Activate()
        MainformFocused = True
        Xdo("keydown Right sleep 0.5 keyup Right")
        Assert.InRange(Box.Left, 402, 410)
        Xdo("keydown Down sleep 0.3 keyup Down")
        Assert.True(Box.Top > 300)
    End Sub

    <Fact>
    Public Sub TheFullScreenButtonGivesThePageTheWholeFormAndBack()
        Dim Normal As Rectangle = MainEditor.EditorPanel.Bounds
        Click(MainEditor.FullScreenButton)
        Assert.Equal(New Rectangle(Point.Empty, MainEditor.Size), MainEditor.EditorPanel.Bounds)
        Click(MainEditor.FullScreenButton)
        Assert.Equal(Normal, MainEditor.EditorPanel.Bounds)
    End Sub

    <Fact>
    Public Sub EachPanelMovesWhenItsCaptionIsDragged()
        Dim Captions() As Label = {MainEditor.ToolBoxLabel, MainEditor.ObjectListLabel, MainEditor.ObjectCaptionLabel, MainEditor.ColorPaleteLabel}
        For Each Caption As Label In Captions
            Dim Panel As Control = Caption.Parent
            Dim Before As Point = Panel.Location
            ' A user takes the caption where it shows: without a window manager the form is small
            ' and the panels overlap.
            Dim Shows As Func(Of Point, Boolean) = Function(p)
                                                      Dim OnForm As Point = MainEditor.PointToClient(Caption.PointToScreen(p))
                                                      Return MainEditor.ClientRectangle.Contains(OnForm) AndAlso MainEditor.GetChildAtPoint(OnForm) Is Panel
                                                  End Function
            Dim Grab As Point = (From X In Enumerable.Range(1, Caption.Width \ 10 - 1) From Y In {3, Caption.Height - 3} Select New Point(X * 10, Y)).First(Shows)
            Xdo(InTheEditor() & "mousemove " & At(Caption, Grab.X, Grab.Y) & " sleep 0.2 mousedown 1 sleep 0.2 mousemove " & At(Caption, Grab.X + 20, Grab.Y + 30) &
                 " sleep 0.2 mousemove " & At(Caption, Grab.X + 40, Grab.Y + 60) & " sleep 0.2 mouseup 1")
            ' The panel follows the pointer 40 across; 60 down, less the 25 that the code takes for a title bar.
            Assert.InRange(Panel.Left - Before.X, 40, 44)
            Assert.InRange(Panel.Top - Before.Y, 30, 65)
        Next
    End Sub
End Class
