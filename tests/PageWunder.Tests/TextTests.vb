<Collection("Editor")>
Public Class TextTests
    Private ReadOnly Doc As SuperDocument = Docs(CurrentDoc)

    ''' <summary>The text tool (TextButton) or the art-text tool (ArtTextButton), then a drag on the page.</summary>
    Public Shared Function AddByDragging(ByVal Tool As Button, ByVal Area As Rectangle) As Object
        Dim Doc As SuperDocument = Docs(CurrentDoc)
        ParkPointer()
        WhileRunning(Sub() Click(Tool),
                     Sub() Mouse(Doc, "Down", Area.Right, Area.Bottom),
                     Sub() Mouse(Doc, "Move", Area.Left, Area.Top),
                     Sub() Mouse(Doc, "Up", Area.Left, Area.Top))
        Return MyControl
    End Function

    Private Sub ChangeByDoubleClick(ByVal Target As Control, ByVal NewText As String)
        Mouse(Target, "Down", 5, 5, MouseButtons.Left, 2)
        Dim Entry As EntryBox = Application.OpenForms.OfType(Of EntryBox)().Single()
        Assert.True(EntryBoxVisible)
        Entry.TextBox1.Text = NewText
        Entry.OKButton.PerformClick()
        Pump(100)
        Assert.False(EntryBoxVisible)
    End Sub

    <Fact>
    Public Sub ATextBoxIsDrawnThenItsTextIsTypedAndEntered()
        Dim Box As SuperLabel = AddByDragging(MainEditor.TextButton, New Rectangle(50, 400, 200, 60))
        Assert.Equal(New Rectangle(50, 400, 200, 60), Box.Bounds)
        Assert.Equal("[Enter Text]", Box.Text)
        Assert.Equal(Box.Name, MainEditor.ObjectList.SelectedItem)
        MainEditor.ControlText.Text = "Typed"
        Assert.Equal("Typed", Box.Text)
        ChangeByDoubleClick(Box, "Entered")
        Assert.Equal("Entered", Box.Text)
        Assert.Equal("Entered", MainEditor.ControlText.Text)
    End Sub

    <Fact>
    Public Sub ArtTextIsDrawnThenItsTextIsTypedAndEntered()
        Dim Art As SuperArtText = AddByDragging(MainEditor.ArtTextButton, New Rectangle(300, 400, 220, 80))
        Assert.StartsWith("CoolerText", Art.Name)
        Assert.Equal(New Point(300, 400), Art.Location)
        MainEditor.ControlText.Text = "Cool"
        Assert.Equal("Cool", Art.ArtText)
        ChangeByDoubleClick(Art, "Cooler")
        Assert.Equal("Cooler", Art.ArtText)
    End Sub

    <Fact>
    Public Sub TheTextToolsChangeTheSelection()
        Dim Box As SuperLabel = AddByDragging(MainEditor.TextButton, New Rectangle(50, 500, 200, 60))
        MainEditor.Fonts.Text = MainEditor.Fonts.Items(1)
        MainEditor.FontSize.Text = "20"
        Assert.Equal(MainEditor.Fonts.Items(1), Box.Font.Name)
        Assert.Equal(20, Box.Font.Size)
        Click(MainEditor.Bold)
        Click(MainEditor.Italics)
        Click(MainEditor.UnderLine)
        Assert.Equal(FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline, Box.Font.Style)
        Click(MainEditor.Bold)
        Assert.False(Box.Font.Bold)
        Click(MainEditor.CenterJustify)
        Assert.Equal(ContentAlignment.MiddleCenter, Box.TextAlign)
        Click(MainEditor.LeftJustify)
        Assert.Equal(ContentAlignment.MiddleLeft, Box.TextAlign)
        Click(MainEditor.RightJustify)
        Assert.Equal(ContentAlignment.MiddleRight, Box.TextAlign)
        MainEditor.SelectedColor.BackColor = Color.Green
        Click(MainEditor.FontColor)
        MainEditor.SelectedColor.BackColor = Color.Yellow
        Click(MainEditor.FontBackColor)
        Assert.Equal(Color.Green, Box.ForeColor)
        Assert.Equal(Color.Yellow, Box.BackColor)
    End Sub

    ''' <summary>
    ''' Right-clicks the object and takes the choice from its menu, then moves the pointer and
    ''' clicks, as a user does on the X display while the program runs.
    ''' </summary>
    Public Shared Sub FromTheMenu(ByVal Target As Control, ByVal Choice As String, Optional ByVal DX As Integer = 0, Optional ByVal DY As Integer = 0)
        Xdo("mousemove " & At(Target, Target.Width \ 2, Target.Height \ 2) & " click 3")
        Dim Chosen As ToolStripItem = MainEditor.Menu_RightClick.Items.Cast(Of ToolStripItem).Single(Function(i) i.Text = Choice)
        Xdo("mousemove " & At(MainEditor.Menu_RightClick, Chosen.Bounds.X + 20, Chosen.Bounds.Y + Chosen.Height \ 2) & " click 1 sleep 0.3" &
            If(DX = 0 And DY = 0, "", " mousemove_relative " & DX & " " & DY & " sleep 0.3 mousedown 1 sleep 0.15 mouseup 1"))
        ParkPointer()
    End Sub

    <Fact>
    Public Sub SizeFromTheMenuFollowsThePointerUntilTheNextClick()
        OnANewPage(Sub(Page)
                       Dim Box As SuperLabel = AddByDragging(MainEditor.TextButton, New Rectangle(50, 50, 200, 40))
                       FromTheMenu(Box, "Size", 60, 30)
                       Assert.Equal(New Size(260, 70), Box.Size)
                   End Sub)
    End Sub

    <Fact>
    Public Sub RotateFromTheMenuFollowsThePointerUntilTheNextClick()
        OnANewPage(Sub(Page)
                       Dim Art As SuperArtText = AddByDragging(MainEditor.ArtTextButton, New Rectangle(50, 50, 200, 60))
                       FromTheMenu(Art, "Rotate", 45, 0)
                       Assert.Equal(CShort(45), Art.Rotation)
                   End Sub)
    End Sub

    ''' <summary>
    ''' Under a window manager each resize of the off-screen form closes the open menus, so the page
    ''' is redrawn only once the menu is closed.
    ''' </summary>
    <Fact>
    Public Sub TheOffScreenFormIsNotResizedWhileAMenuIsOpen()
        OnANewPage(Sub(Page)
                       Dim Art As SuperArtText = AddByDragging(MainEditor.ArtTextButton, New Rectangle(50, 50, 150, 40))
                       Pump(1500)
                       Dim Resized As Integer = 0
                       Dim Count As EventHandler = Sub() Resized += 1
                       AddHandler Offs.Resize, Count
                       Try
                           Xdo("mousemove " & At(Art, 10, 8) & " click 3 sleep 0.8")
                           Assert.True(MainEditor.Menu_RightClick.Visible)
                           Assert.Equal(0, Resized)
                           MainEditor.Menu_RightClick.Close()
                           Pump(1500)
                           Assert.NotEqual(0, Resized)
                       Finally
                           RemoveHandler Offs.Resize, Count
                       End Try
                   End Sub)
    End Sub
End Class
