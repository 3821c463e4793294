<Collection("Editor")>
Public Class UndoTests
    <Fact>
    Public Sub UndoAndRedoAMove()
        Dim Picture As SuperPictureBox = AddPicture(Color.Orange)
        Picture.Location = New Point(300, 150)
        Pump(100)
        DragBy(Picture, 20, 15, 40, 30)
        Assert.Equal(New Point(340, 180), Picture.Location)
        Click(MainEditor.UndoMoves)
        Assert.Equal(New Point(300, 150), Picture.Location)
        Click(MainEditor.RedoMoves)
        Assert.Equal(New Point(340, 180), Picture.Location)
    End Sub

    <Fact>
    Public Sub UndoAndRedoAResize()
        Dim Picture As SuperPictureBox = AddPicture(Color.Purple)
        Picture.Location = New Point(50, 150)
        Pump(100)
        ' The corner follows the pointer's X until the release.
        DragBy(Picture, Picture.Width - 2, Picture.Height - 2, 30, 30)
        Dim Resized As New Size(70, 60)
        Assert.Equal(Resized, Picture.Size)
        Click(MainEditor.UndoMoves)
        Assert.Equal(New Size(40, 30), Picture.Size)
        Click(MainEditor.RedoMoves)
        Assert.Equal(Resized, Picture.Size)
        ' Dragged down past the smallest height, the top handle leaves the bottom edge in place.
        DragBy(Picture, 35, 2, 0, 80)
        Assert.Equal(New Rectangle(50, 200, 70, 10), Picture.Bounds)
    End Sub

    <Fact>
    Public Sub SeveralMovesAreUndoneInReverseOrder()
        Dim Picture As SuperPictureBox = AddPicture(Color.Brown)
        Picture.Location = New Point(200, 300)
        Pump(100)
        DragBy(Picture, 20, 15, 30, 0)
        DragBy(Picture, 20, 15, 0, 40)
        Assert.Equal(New Point(230, 340), Picture.Location)
        Click(MainEditor.UndoMoves)
        Assert.Equal(New Point(230, 300), Picture.Location)
        Click(MainEditor.UndoMoves)
        Assert.Equal(New Point(200, 300), Picture.Location)
    End Sub

    <Fact>
    Public Sub TextBoxMovesAreUndoneInReverseOrderAndRedone()
        OnANewPage(Sub(Page)
                       Dim First As SuperLabel = TextTests.AddByDragging(MainEditor.TextButton, New Rectangle(50, 50, 120, 30))
                       Dim Second As SuperLabel = TextTests.AddByDragging(MainEditor.TextButton, New Rectangle(50, 200, 120, 30))
                       DragBy(First, 30, 15, 60, 40)
                       DragBy(Second, 30, 15, 60, 40)
                       Assert.Equal(New Point(110, 90), First.Location)
                       Assert.Equal(New Point(110, 240), Second.Location)
                       Click(MainEditor.UndoMoves)
                       Assert.Equal(New Point(50, 200), Second.Location)
                       Click(MainEditor.UndoMoves)
                       Assert.Equal(New Point(50, 50), First.Location)
                       Click(MainEditor.RedoMoves)
                       Assert.Equal(New Point(110, 90), First.Location)
                   End Sub)
    End Sub

    <Fact>
    Public Sub UndoOfTheFirstMoveOfArtTextPutsItWhereItWasMade()
        OnANewPage(Sub(Page)
                       Dim Art As SuperArtText = TextTests.AddByDragging(MainEditor.ArtTextButton, New Rectangle(100, 80, 150, 40))
                       DragBy(Art, 10, 8, 60, 40)
                       Assert.Equal(New Point(160, 120), Art.Location)
                       Click(MainEditor.UndoMoves)
                       Assert.Equal(New Point(100, 80), Art.Location)
                   End Sub)
    End Sub

    <Fact>
    Public Sub TheLogKeepsTheNewest21Records()
        Dim Log As New HistoryLog
        For i As Integer = 1 To 25
            Log.Add("Item" & i, "Move", i & ":0", i + 1 & ":0")
        Next
        Log.Index = 20
        Log.GetRecord()
        Assert.Equal("Item25", Log.ControlName)
        Log.Index = 0
        Log.GetRecord()
        Assert.Equal("Item5", Log.ControlName)
        Assert.Equal("5:0", Log.AFrom)
        Assert.Equal("6:0", Log.ATo)
    End Sub
End Class
