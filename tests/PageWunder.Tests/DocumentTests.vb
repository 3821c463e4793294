<Collection("Editor")>
Public Class DocumentTests
    Private Shared Function Tab(ByVal Text As String) As ExtremeButton
        Return OpenFilesList.AvailButtons.Cast(Of ExtremeButton).Single(Function(b) b.Text = Text)
    End Function

    <Fact>
    Public Sub NewDocumentsOpenInTabsThatSwitchAndClose()
        Dim First As SuperDocument = Docs(CurrentDoc)
        Dim Second As SuperDocument = NewDocument()
        Assert.Equal("New Document " & TotalDocs + 1, Second.DocTag)
        Assert.True(Second.Visible)
        Assert.False(First.Visible)
        Click(Tab(First.DocTag))
        Pump(100)
        Assert.Same(First, Docs(CurrentDoc))
        Assert.True(First.Visible)
        Click(Tab(Second.DocTag))
        Pump(100)
        Assert.Same(Second, Docs(CurrentDoc))
        CloseDocument()
        Assert.Same(First, Docs(CurrentDoc))
        Assert.False(OpenFilesList.AvailButtons.Cast(Of ExtremeButton).Any(Function(b) b.Text = Second.DocTag))
    End Sub

    <Fact>
    Public Sub EachPageSetupAndTypedSizeShapesThePage()
        OnANewPage(Sub(Doc)
                       Dim Setups() As String = {"Normal", "GreetingCard", "BusinessCard", "Normal", "TriFold"}
                       Dim Sizes() As Size = {New Size(850, 1100), New Size(850, 1100), New Size(350, 200), New Size(1100, 850), New Size(1100, 850)}
                       For i As Integer = 0 To 4
                           MainEditor.PageSetupList.SelectedIndex = i
                           Assert.Equal(Setups(i), Doc.SetupType)
                           Assert.Equal(Sizes(i), Doc.Size)
                       Next
                       MainEditor.DocWidth.Text = "600"
                       MainEditor.DocHeight.Text = "400"
                       Assert.Equal(New Size(600, 400), Doc.Size)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ADocumentIsSavedClosedAndOpenedWithEveryObject()
        Dim Doc As SuperDocument = NewDocument()
        Dim Box As SuperLabel = TextTests.AddByDragging(MainEditor.TextButton, New Rectangle(20, 30, 150, 40))
        Box.Text = "Saved text"
        Box.ForeColor = Color.Red
        Box.DrawBorder = True
        Dim Art As SuperArtText = TextTests.AddByDragging(MainEditor.ArtTextButton, New Rectangle(200, 30, 150, 40))
        Art.ArtText = "Saved art"
        Art.Rotation = 30
        Art.Shadow = True
        Dim Picture As SuperPictureBox = AddPicture(Color.Blue)
        Picture.Location = New Point(20, 200)
        Dim Text3d As Super3dText = Add3dText("Saved 3D")
        Text3d.Location = New Point(200, 200)
        Text3d.Extrusion = 7
        WhileRunning(Sub() Click(MainEditor.DrawLineButton), Sub() Mouse(Doc, "Down", 20, 400), Sub() Mouse(Doc, "Move", 300, 450), Sub() Mouse(Doc, "Up", 300, 450))
        Dim File As String = IO.Path.Combine(IO.Path.GetTempPath(), "pagewunder-saved.apm")
        IO.File.Delete(File)
        WhileRunning(Sub() Click(MainEditor.Command_Save), ChooseFile(File))
        Assert.True(IO.File.Exists(File))
        Assert.Equal("pagewunder-saved.apm", Doc.DocTag)
        Assert.True(OpenFilesList.AvailButtons.Cast(Of ExtremeButton).Any(Function(b) b.Text = "pagewunder-saved.apm"))
        CloseDocument()

        WhileRunning(Sub() Click(MainEditor.Command_Open), ChooseFile(File))
        Dim Opened As SuperDocument = Docs(CurrentDoc)
        Assert.NotSame(Doc, Opened)
        Assert.Equal("pagewunder-saved.apm", Opened.DocTag)
        Dim Box2 As SuperLabel = Item(Box.Name)
        Assert.Equal(Box.Bounds, Box2.Bounds)
        Assert.Equal("Saved text", Box2.Text)
        Assert.Equal(Color.Red.ToArgb(), Box2.ForeColor.ToArgb())
        Assert.True(Box2.DrawBorder)
        Assert.Equal(8.25F, Box2.Font.Size)
        Dim Art2 As SuperArtText = Item(Art.Name)
        Assert.Equal(Art.Location, Art2.Location)
        Assert.Equal("Saved art", Art2.ArtText)
        Assert.Equal(CShort(30), Art2.Rotation)
        Assert.Equal(Art.Font.Size, Art2.Font.Size)
        Assert.True(Art2.Shadow)
        Dim Picture2 As SuperPictureBox = Item(Picture.Name)
        Assert.Equal(Picture.Bounds, Picture2.Bounds)
        Assert.Equal(Color.Blue.ToArgb(), CType(Picture2.Image, Bitmap).GetPixel(5, 5).ToArgb())
        Dim Text3d2 As Super3dText = Item(Text3d.Name)
        Assert.Equal(Text3d.Bounds, Text3d2.Bounds)
        Assert.Equal("Saved 3D", Text3d2.TheText)
        Assert.Equal(7, Text3d2.Extrusion)
        Assert.Equal(Text3d.Image.Size, Text3d2.Image.Size)
        Dim Line As SuperLineShape = Opened.LineShapeCollection(1)
        Assert.Equal(New Point(20, 400), Line.StartPoint)
        Assert.Equal(New Point(300, 450), Line.EndPoint)
        Assert.True(MainEditor.ObjectList.Items.Contains(Line.Name))
        CloseDocument()
    End Sub

    <Fact>
    Public Sub AnUnreadableFileIsReportedAndTheEditorGoesOn()
        Dim File As String = IO.Path.Combine(IO.Path.GetTempPath(), "pagewunder-broken.apm")
        IO.File.WriteAllText(File, "this is not a page")
        Dim Seen As New List(Of String)
        WhileRunning(Sub() MainEditor.OpenTheFile(File, Nothing, EventArgs.Empty), Reply(DialogResult.OK, Seen))
        Assert.Contains("Unable To Load Document", Seen.Single())
        Assert.True(MainEditor.Visible)
        CloseDocument()
    End Sub
End Class
