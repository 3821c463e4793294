<Collection("Editor")>
Public Class PageTests
    Private ReadOnly Doc As SuperDocument = Docs(CurrentDoc)

    Public Shared Function DrawLine(ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As SuperLineShape
        Dim Doc As SuperDocument = Docs(CurrentDoc)
        ParkPointer()
        WhileRunning(Sub() Click(MainEditor.DrawLineButton),
                     Sub() Mouse(Doc, "Down", X1, Y1),
                     Sub() Mouse(Doc, "Move", X2, Y2),
                     Sub() Mouse(Doc, "Up", X2, Y2))
        Return Doc.LineShapeCollection(Doc.LineShapeCollection.Count)
    End Function

    <Fact>
    Public Sub DrawLineMakesALineFromTheDragInTheSelectedColour()
        MainEditor.SelectedColor.BackColor = Color.Red
        Dim Line As SuperLineShape = DrawLine(40, 60, 240, 160)
        Pump(300)
        Assert.Equal(New Point(40, 60), Line.StartPoint)
        Assert.Equal(New Point(240, 160), Line.EndPoint)
        Assert.Equal(3, Line.BorderWidth)
        Assert.True(MainEditor.ObjectList.Items.Contains(Line.Name))
        Assert.Equal(Color.Red.ToArgb(), PixelAt(Doc, 140, 110).ToArgb())
    End Sub

    <Fact>
    Public Sub ALineIsDraggedLengthenedAndDeletedWithThePointer()
        OnANewPage(Sub(Page)
                       Dim Line As SuperLineShape = DrawLine(60, 300, 260, 300)
                       Xdo("mousemove " & At(Page, 160, 300) & " mousedown 1 sleep 0.3 mousemove " & At(Page, 170, 320) & " sleep 0.3 mousemove " & At(Page, 180, 340) & " sleep 0.3 mouseup 1")
                       Assert.Equal(New Point(80, 340), Line.StartPoint)
                       Assert.Equal(New Point(280, 340), Line.EndPoint)
                       Xdo("mousemove " & At(Page, 278, 340) & " mousedown 1 sleep 0.3 mousemove " & At(Page, 300, 340) & " sleep 0.3 mousemove " & At(Page, 320, 340) & " sleep 0.3 mouseup 1")
                       Assert.Equal(New Point(80, 340), Line.StartPoint)
                       Assert.Equal(322, Line.X2)
                       Xdo("mousemove " & At(Page, 200, 340) & " click 1 key Delete", False)
                       Assert.DoesNotContain(Line, Page.LineShapeCollection.Cast(Of SuperLineShape))
                       Assert.False(MainEditor.ObjectList.Items.Contains(Line.Name))
                   End Sub)
    End Sub

    <Fact>
    Public Sub ASecondClickOnDrawLineCancelsItAndLeavesThePageAsItWas()
        OnANewPage(Sub(Page)
                       Dim Background As Image = Image.FromFile(PictureFile(Color.Green))
                       Page.BackgroundImage = Background
                       WhileRunning(Sub() Click(MainEditor.DrawLineButton), Sub() Click(MainEditor.DrawLineButton))
                       Assert.True(cancel)
                       Assert.Same(Background, Page.BackgroundImage)
                       Assert.Equal(Cursors.Arrow, Page.Cursor)
                       Xdo("mousemove " & At(Page, 100, 100) & " mousedown 1 sleep 0.2 mousemove " & At(Page, 150, 125) &
                           " sleep 0.2 mousemove " & At(Page, 200, 150) & " sleep 0.2 mouseup 1")
                       ParkPointer()
                       Assert.Equal(0, Page.LineShapeCollection.Count)
                       Assert.Equal(Color.Green.ToArgb(), PixelAt(Page, 150, 125).ToArgb())
                   End Sub)
    End Sub

    <Fact>
    Public Sub TheWheelTurnedUpScrollsThePageUpWhateverItsStep()
        MainEditor.VScrollBar1.Value = 100
        Run(MainEditor, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, 240))
        Assert.Equal(-85, Doc.Top)
        Run(MainEditor, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, -120))
        Assert.Equal(-100, Doc.Top)
        MainEditor.VScrollBar1.Value = 0
        Run(MainEditor, "VScrollBar1_Scroll", MainEditor.VScrollBar1, Nothing)
    End Sub

    <Fact>
    Public Sub ViewGridDrawsTheGridAndUntickingRemovesIt()
        MainEditor.ViewGridCheckBox.Checked = True
        Pump(2000)
        Assert.Equal(Color.LightBlue.ToArgb(), PixelAt(Doc, Doc.GridStep, 7).ToArgb())
        MainEditor.ViewGridCheckBox.Checked = False
        Pump(300)
        Assert.Equal(Color.White.ToArgb(), PixelAt(Doc, Doc.GridStep, 7).ToArgb())
    End Sub

    <Fact>
    Public Sub TriFoldAndGreetingCardShowTheirGuides()
        MainEditor.PageSetupList.SelectedIndex = 4
        Pump(300)
        Assert.Equal(New Size(1100, 850), Doc.Size)
        Assert.Equal(Color.LightGray.ToArgb(), PixelAt(Doc, 367, 7).ToArgb())
        MainEditor.PageSetupList.SelectedIndex = 1
        Pump(300)
        Assert.Equal(Color.LightGray.ToArgb(), PixelAt(Doc, 425, 40).ToArgb())
        MainEditor.PageSetupList.SelectedIndex = 0
        Pump(300)
        Assert.Equal(Color.White.ToArgb(), PixelAt(Doc, 425, 40).ToArgb())
    End Sub

    <Fact>
    Public Sub AClickOnTheEmptyPageSelectsTheBackground()
        Run(Doc, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 500, 700, 0))
        Pump(100)
        Assert.Same(Doc, MyControl)
        Assert.Equal("[Background]", MainEditor.ObjectList.SelectedItem)
        Assert.Equal("Width", MainEditor.PropertyList.Rows(1).Cells(0).Value)
    End Sub
End Class
