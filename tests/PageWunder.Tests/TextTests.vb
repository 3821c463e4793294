<Collection("Editor")>
Public Class TextTests
    Private ReadOnly Doc As SuperDocument = Docs(CurrentDoc)

    ''' <summary>The text tool (Button1) or the art-text tool (Button5), then a drag on the page.</summary>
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
        Dim Box As SuperLabel = AddByDragging(MainEditor.Button1, New Rectangle(50, 400, 200, 60))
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
        Dim Art As SuperArtText = AddByDragging(MainEditor.Button5, New Rectangle(300, 400, 220, 80))
        Assert.StartsWith("CoolerText", Art.Name)
        Assert.Equal(New Point(300, 400), Art.Location)
        MainEditor.ControlText.Text = "Cool"
        Assert.Equal("Cool", Art.ArtText)
        ChangeByDoubleClick(Art, "Cooler")
        Assert.Equal("Cooler", Art.ArtText)
    End Sub

    <Fact>
    Public Sub TheTextToolsChangeTheSelection()
        Dim Box As SuperLabel = AddByDragging(MainEditor.Button1, New Rectangle(50, 500, 200, 60))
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
    ''' Right-clicks the object, checks that its menu offers the choice, takes it, moves the pointer
    ''' and releases the mouse on the object.
    ''' </summary>
    Private Sub FromTheMenu(ByVal Target As Control, ByVal Choice As String, ByVal DX As Integer, ByVal DY As Integer)
        Mouse(Target, "Down", 5, 5, MouseButtons.Right)
        Assert.True(MainEditor.Menu_RightClick.Items.Cast(Of ToolStripItem).Any(Function(i) i.Text = Choice))
        MainEditor.Menu_RightClick.Close()
        Dim Start As Point = Cursor.Position
        ' As after a drag that the object's own MouseUp ended; Timer2 would end the loop at once
        ' while the left button is up.
        DestroyMouseEvent = False
        MainEditor.Timer2.Stop()
        Try
            WhileRunning(Sub() Run(MainEditor, "Menu_RightClick_ItemClicked", MainEditor.Menu_RightClick, New ToolStripItemClickedEventArgs(New ToolStripMenuItem(Choice))),
                         Sub() Cursor.Position = New Point(Start.X + DX, Start.Y + DY),
                         Sub() Mouse(Target, "Up", 5, 5))
        Finally
            MainEditor.Timer2.Start()
        End Try
    End Sub

    <Fact>
    Public Sub SizeFromTheMenuFollowsThePointerUntilTheMouseIsReleased()
        Dim Box As SuperLabel = AddByDragging(MainEditor.Button1, New Rectangle(50, 600, 100, 40))
        FromTheMenu(Box, "Size", 30, 20)
        Assert.Equal(New Size(130, 60), Box.Size)
    End Sub

    <Fact>
    Public Sub RotateFromTheMenuFollowsThePointerUntilTheMouseIsReleased()
        Dim Art As SuperArtText = AddByDragging(MainEditor.Button5, New Rectangle(300, 600, 200, 60))
        FromTheMenu(Art, "Rotate", 45, 0)
        Assert.Equal(CShort(45), Art.Rotation)
    End Sub
End Class
