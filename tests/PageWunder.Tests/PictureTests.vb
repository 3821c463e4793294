<Collection("Editor")>
Public Class PictureTests
    <Fact>
    Public Sub AChosenPictureIsPlacedAtItsOwnSizeAndItsMenuActsOnIt()
        OnANewPage(Sub(Page)
                       Dim First As SuperPictureBox = AddPicture(Color.Orange)
                       Dim Second As SuperPictureBox = AddPicture(Color.Teal)
                       Assert.Matches("^Image[0-9]+$", Second.Name)
                       Assert.NotEqual(First.Name, Second.Name)
                       Assert.Equal(New Rectangle(0, 0, 40, 30), Second.Bounds)
                       First.Location = New Point(50, 50)
                       Second.Location = New Point(150, 50)
                       ' The first picture is current; the second one's menu acts on the second.
                       MainEditor.ObjectList.SelectedItem = First.Name
                       TextTests.FromTheMenu(Second, "Resize to %50")
                       Assert.Equal(New Size(20, 15), Second.Size)
                       Assert.Equal(New Size(40, 30), First.Size)
                       CType(Second.Image, Bitmap).SetPixel(0, 0, Color.Red)
                       TextTests.FromTheMenu(Second, "Flip Vertically")
                       Assert.Equal(Color.Red.ToArgb(), CType(Second.Image, Bitmap).GetPixel(0, 29).ToArgb())
                       TextTests.FromTheMenu(Second, "Flip Horizontally")
                       Assert.Equal(Color.Red.ToArgb(), CType(Second.Image, Bitmap).GetPixel(39, 29).ToArgb())
                       Click(MainEditor.RevertImage)
                       Assert.Equal(New Size(40, 30), Second.Size)
                   End Sub)
    End Sub
End Class
