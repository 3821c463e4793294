<Collection("Editor")>
Public Class ClipboardTests
    Private ReadOnly Property Doc As SuperDocument
        Get
            Return Docs(CurrentDoc)
        End Get
    End Property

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
        Dim Box As SuperLabel = TextTests.AddByDragging(MainEditor.TextButton, New Rectangle(60, 700, 120, 40))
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
    Public Sub ALineCopiedFirstLeavesTheObjectsAfterItAtThePoint()
        OnANewPage(Sub(Page)
                       Dim Box As SuperLabel = TextTests.AddByDragging(MainEditor.TextButton, New Rectangle(300, 100, 100, 30))
                       PageTests.DrawLine(50, 50, 150, 50)
                       SelectionTests.HoldingCtrl(Sub() SelectionTests.ClickAt(Box, 20, 15))
                       Assert.Equal(2, SelectedObjects.Count)
                       Menu("Copy")
                       PasteAt(400, 400)
                       Assert.Contains(Page.Controls.OfType(Of SuperLabel)(), Function(c) c IsNot Box And c.Location = New Point(400, 400))
                   End Sub)
    End Sub

    <Fact>
    Public Sub CutTakesTheObjectAwayAndPasteBringsItBackUnderItsName()
        Dim Box As SuperLabel = TextTests.AddByDragging(MainEditor.TextButton, New Rectangle(60, 800, 120, 40))
        Menu("Cut")
        Assert.False(Doc.Controls.Contains(Box))
        Assert.False(MainEditor.ObjectList.Items.Contains(Box.Name))
        PasteAt(500, 820)
        Dim Pasted As Control = Item(Box.Name)
        Assert.Equal(New Point(500, 820), Pasted.Location)
        Assert.True(MainEditor.ObjectList.Items.Contains(Box.Name))
    End Sub

    <Fact>
    Public Sub CopyFromTheMenuOfABoxThatWasNotSelectedCopiesThatBox()
        OnANewPage(Sub(Page)
                       Dim First As SuperLabel = TextTests.AddByDragging(MainEditor.TextButton, New Rectangle(50, 50, 150, 40))
                       First.Text = "Alpha note"
                       Dim Second As SuperLabel = TextTests.AddByDragging(MainEditor.TextButton, New Rectangle(50, 150, 150, 40))
                       Second.Text = "Beta note"
                       TextTests.FromTheMenu(First, "Copy")
                       PasteAt(300, 300)
                       Assert.Contains(Page.Controls.OfType(Of SuperLabel)(), Function(c) c IsNot First And c.Text = "Alpha note")
                   End Sub)
    End Sub
End Class
