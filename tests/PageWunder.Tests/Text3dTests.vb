<Collection("Editor")>
Public Class Text3dTests
    <Fact>
    Public Sub The3dTextToolPutsTheRenderedTextOnThePage()
        Dim Text3d As Super3dText = Add3dText("Hello")
        Assert.StartsWith("Text3d", Text3d.Name)
        Assert.Same(Docs(CurrentDoc), Text3d.Parent)
        Assert.True(MainEditor.ObjectList.Items.Contains(Text3d.Name))
        Assert.Equal(Text3d.Image.Size, Text3d.Size)
        Dim Face As Bitmap = Text3d.Image
        Assert.True(Enumerable.Range(0, Face.Width).Any(Function(x) Face.GetPixel(x, Face.Height \ 2).ToArgb() <> Docs(CurrentDoc).BackColor.ToArgb()))
        Dim First As Size = Text3d.Size
        Text3d.Size = New Size(First.Width * 2, First.Height * 2)
        Click(MainEditor.RevertImage)
        Assert.Equal(First, Text3d.Size)
    End Sub

    <Fact>
    Public Sub ADoubleClickOpensTheTextForEditing()
        Dim Text3d As Super3dText = Add3dText("Old")
        Dim Before As Size = Text3d.Image.Size
        WhileRunning(Sub() Mouse(Text3d, "Down", 5, 5, MouseButtons.Left, 2),
                     Sub()
                         Dim Form As _3dText = WaitForForm(Function(f) TypeOf f Is _3dText)
                         Assert.Equal("Old", Form.TextBox2.Text)
                         Form.TextBox2.Text = "Much longer text"
                         Form.OKButton.PerformClick()
                     End Sub)
        Assert.Equal("Much longer text", Text3d.TheText)
        Assert.True(Text3d.Image.Width > Before.Width)
    End Sub

    <Fact>
    Public Sub MoreExtrusionDrawsMoreDepth()
        Dim Flat As Bitmap = Text3DRenderer.Render("E", "DejaVu Sans", False, False, Color.Red, Nothing, 0, 0, 0, 0, 1, 0, 0, -1, Color.White, StringAlignment.Near)
        Dim Deep As Bitmap = Text3DRenderer.Render("E", "DejaVu Sans", False, False, Color.Red, Nothing, 20, 30, 30, 0, 1, 0, 0, -1, Color.White, StringAlignment.Near)
        Assert.True(Deep.Width > Flat.Width)
    End Sub

    <Fact>
    Public Sub CancelAddsNothingAndTheEditorGoesOn()
        Dim Count As Integer = Docs(CurrentDoc).Controls.Count
        WhileRunning(Sub() Click(MainEditor.Text3dButton),
                     Sub() CType(WaitForForm(Function(f) TypeOf f Is _3dText), _3dText).CancelButton1.PerformClick())
        Assert.Equal("Cancel", Text3dName)
        Assert.Equal(Count, Docs(CurrentDoc).Controls.Count)
    End Sub
End Class
