<Collection("Editor")>
Public Class OutputTests
    ''' <summary>A page with a red picture at 600,900, outside the first view of the page.</summary>
    Private Shared Function RedPicture() As SuperDocument
        Click(MainEditor.NewDocument)
        Pump(100)
        Dim Picture As SuperPictureBox = AddPicture(Color.Red)
        Picture.Location = New Point(600, 900)
        Pump(200)
        Return Docs(CurrentDoc)
    End Function

    <Fact>
    Public Sub OutputPreviewShowsThePageAndZooms()
        Dim Doc As SuperDocument = RedPicture()
        Try
            Click(MainEditor.OutPutPreview)
            Dim Preview As Preview1 = PreviewForm
            Dim Shown As Bitmap = Preview.PictureBox1.BackgroundImage
            Assert.Equal(Doc.Size, Shown.Size)
            Assert.Equal(Color.Red.ToArgb(), Shown.GetPixel(610, 910).ToArgb())
            Assert.Equal(Color.White.ToArgb(), Shown.GetPixel(110, 110).ToArgb())
            Dim Start As Size = Preview.PictureBox1.Size
            Preview.ZoomInButton.PerformClick()
            Assert.Equal(CInt(Start.Width * 1.25), Preview.PictureBox1.Width)
            Preview.ZoomOutButton.PerformClick()
            Preview.ZoomOutButton.PerformClick()
            Assert.True(Preview.PictureBox1.Width < Start.Width)
            Preview.Close()
        Finally
            Click(MainEditor.CloseDocumentButton)
        End Try
    End Sub

    <Fact>
    Public Sub SaveAsImageWritesABitmapOfTheWholePage()
        Dim Doc As SuperDocument = RedPicture()
        Try
            Dim File As String = IO.Path.Combine(IO.Path.GetTempPath(), "pagewunder-page.bmp")
            IO.File.Delete(File)
            WhileRunning(Sub() Click(MainEditor.SaveImageof), ChooseFile(File))
            Assert.Equal("BM", Text.Encoding.ASCII.GetString(IO.File.ReadAllBytes(File), 0, 2))
            Using Saved As New Bitmap(File)
                Assert.Equal(Doc.Size, Saved.Size)
                Assert.Equal(Color.Red.ToArgb(), Saved.GetPixel(610, 910).ToArgb())
                Assert.Equal(Color.White.ToArgb(), Saved.GetPixel(110, 110).ToArgb())
            End Using
        Finally
            Click(MainEditor.CloseDocumentButton)
        End Try
    End Sub

    <Fact>
    Public Sub PrintSendsThePageToThePrinter()
        Dim Folder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "PDF")
        Dim Before As Integer = If(IO.Directory.Exists(Folder), IO.Directory.GetFiles(Folder, "*.pdf").Length, 0)
        RedPicture()
        Try
            WhileRunning(Sub() Click(MainEditor.Command_Print),
                         Sub()
                             Dim d = WaitForForm(Function(f) f.GetType().Name = "DialogForm")
                             AllControls(d).OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                         End Sub)
            Dim Until As Date = Now.AddSeconds(20)
            Do While Now < Until AndAlso Not (IO.Directory.Exists(Folder) AndAlso IO.Directory.GetFiles(Folder, "*.pdf").Length > Before)
                Pump(200)
            Loop
            Assert.True(IO.Directory.GetFiles(Folder, "*.pdf").Length > Before)
        Finally
            Click(MainEditor.CloseDocumentButton)
        End Try
    End Sub
End Class
