<Collection("Editor")>
Public Class ClipboardTests
    Private ReadOnly Doc As SuperDocument = Docs(CurrentDoc)

    Private Sub Menu(ByVal Choice As String)
        Run(MainEditor, "Menu_RightClick_ItemClicked", MainEditor.Menu_RightClick, New ToolStripItemClickedEventArgs(New ToolStripMenuItem(Choice)))
    End Sub

    ''' <summary>A right-click on the empty page, then Paste from the menu it offers.</summary>
    Private Sub PasteAt(ByVal X As Integer, ByVal Y As Integer)
        Mouse(Doc, "Down", X, Y, MouseButtons.Right)
        Dim Offered As ToolStripItem = MainEditor.Menu_RightClick.Items.Cast(Of ToolStripItem).Single()
        Assert.Equal("Paste", Offered.Text)
        MainEditor.Menu_RightClick.Close()
        Menu(Offered.Text)
    End Sub

    <Fact>
    Public Sub CopyPastesANewObjectAtThePoint()
        Dim Box As SuperLabel = TextTests.AddByDragging(MainEditor.Button1, New Rectangle(60, 700, 120, 40))
        Box.Text = "Copied"
        Menu("Copy")
        PasteAt(400, 750)
        Dim Copy As SuperLabel = Doc.Controls.OfType(Of SuperLabel)().Single(Function(c) c.Location = New Point(400, 750))
        Assert.NotEqual(Box.Name, Copy.Name)
        Assert.Equal("Copied", Copy.Text)
        Assert.Equal(Box.Size, Copy.Size)
        Assert.True(MainEditor.ObjectList.Items.Contains(Copy.Name))
    End Sub

    <Fact>
    Public Sub CutTakesTheObjectAwayAndPasteBringsItBackUnderItsName()
        Dim Box As SuperLabel = TextTests.AddByDragging(MainEditor.Button1, New Rectangle(60, 800, 120, 40))
        Menu("Cut")
        Assert.False(Doc.Controls.Contains(Box))
        Assert.False(MainEditor.ObjectList.Items.Contains(Box.Name))
        PasteAt(500, 820)
        Dim Pasted As Control = Item(Box.Name)
        Assert.Equal(New Point(500, 820), Pasted.Location)
        Assert.True(MainEditor.ObjectList.Items.Contains(Box.Name))
    End Sub
End Class
