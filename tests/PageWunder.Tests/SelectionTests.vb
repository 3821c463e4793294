<Collection("Editor")>
Public Class SelectionTests
    ''' <summary>A click with the real pointer at a point of a control, in the editor's window.</summary>
    Public Shared Sub ClickAt(ByVal Target As Control, ByVal X As Integer, ByVal Y As Integer)
        Xdo(InTheEditor() & "mousemove " & At(Target, X, Y) & " mousedown 1 sleep 0.15 mouseup 1")
    End Sub

    ''' <summary>Runs Action while Ctrl is held down in the editor's window.</summary>
    Public Shared Sub HoldingCtrl(ByVal Action As Action)
        Xdo(InTheEditor() & "keydown ctrl")
        Action()
        Xdo("keyup ctrl")
    End Sub

    <Fact>
    Public Sub AClickSelectsCtrlClicksAddAndTheGroupMovesAndIsDeletedTogether()
        OnANewPage(Sub(Page)
                       Dim First As SuperLabel = TextTests.AddByDragging(MainEditor.TextButton, New Rectangle(50, 50, 120, 30))
                       Dim Second As SuperLabel = TextTests.AddByDragging(MainEditor.TextButton, New Rectangle(250, 50, 120, 30))
                       Dim Line As SuperLineShape = PageTests.DrawLine(50, 200, 250, 200)
                       ClickAt(First, 20, 15)
                       Assert.Same(First, MyControl)
                       Assert.Equal(First.Name, MainEditor.ObjectList.SelectedItem)
                       HoldingCtrl(Sub()
                                       ClickAt(Second, 20, 15)
                                       ClickAt(Page, 150, 200)
                                   End Sub)
                       Assert.Equal(3, SelectedObjects.Count)
                       HoldingCtrl(Sub() DragBy(First, 20, 15, 40, 30))
                       Assert.Equal(New Point(90, 80), First.Location)
                       Assert.Equal(New Point(290, 80), Second.Location)
                       Assert.Equal(New Point(90, 230), Line.StartPoint)
                       Xdo(InTheEditor() & "key Delete")
                       Assert.Empty(Page.Controls.OfType(Of SuperLabel))
                       Assert.Equal(0, Page.LineShapeCollection.Count)
                       Assert.Equal({"[Background]"}, MainEditor.ObjectList.Items.Cast(Of String).ToArray())
                   End Sub)
    End Sub

    <Fact>
    Public Sub AnObjectChosenInTheListTakesTheSelectorFromTheCurrentOne()
        OnANewPage(Sub(Page)
                       Dim First As SuperLabel = TextTests.AddByDragging(MainEditor.TextButton, New Rectangle(50, 50, 120, 30))
                       Dim Second As SuperLabel = TextTests.AddByDragging(MainEditor.TextButton, New Rectangle(250, 50, 120, 30))
                       Assert.True(Second.DrawSelector)
                       MainEditor.ObjectList.SelectedItem = First.Name
                       Assert.Same(First, MyControl)
                       Assert.True(First.DrawSelector)
                       Assert.False(Second.DrawSelector)
                   End Sub)
    End Sub

    <Fact>
    Public Sub TheAlignButtonsArrangeTheSelectionThatThenMovesTogether()
        OnANewPage(Sub(Page)
                       MainEditor.PageSetupList.SelectedIndex = 2
                       Dim Boxes() As SuperLabel = {TextTests.AddByDragging(MainEditor.TextButton, New Rectangle(20, 20, 60, 20)),
                                                    TextTests.AddByDragging(MainEditor.TextButton, New Rectangle(150, 60, 80, 30)),
                                                    TextTests.AddByDragging(MainEditor.TextButton, New Rectangle(60, 120, 40, 16))}
                       ClickAt(Boxes(0), 10, 10)
                       HoldingCtrl(Sub()
                                       ClickAt(Boxes(1), 10, 10)
                                       ClickAt(Boxes(2), 10, 8)
                                   End Sub)
                       Dim Lefts = Function() Boxes.Select(Function(b) b.Left).ToArray()
                       Dim Tops = Function() Boxes.Select(Function(b) b.Top).ToArray()
                       Click(MainEditor.AlignLeftButton)
                       Assert.Equal({20, 20, 20}, Lefts())
                       Click(MainEditor.AlignRightButton)
                       Assert.Equal({20, 0, 40}, Lefts())
                       Click(MainEditor.AlignTops)
                       Assert.Equal({20, 20, 20}, Tops())
                       Click(MainEditor.AlignBottoms)
                       Assert.Equal({20, 10, 24}, Tops())
                       Click(MainEditor.MakeSameSize)
                       Assert.All(Boxes, Sub(b) Assert.Equal(New Size(60, 20), b.Size))
                       Click(MainEditor.CenterHorizontal)
                       Click(MainEditor.CenterVertical)
                       Assert.Equal({145, 145, 145}, Lefts())
                       Assert.Equal({90, 90, 90}, Tops())
                       Pump(500)
                       HoldingCtrl(Sub() DragBy(Page, 160, 100, 30, 20))
                       Assert.Equal({175, 175, 175}, Lefts())
                       Assert.Equal({110, 110, 110}, Tops())
                   End Sub)
    End Sub

    <Fact>
    Public Sub BringToFrontAndSendToBackOrderOverlappingObjectsOnThePageAndInTheFile()
        OnANewPage(Sub(Page)
                       Dim First As SuperPictureBox = AddPicture(Color.Red)
                       Dim Second As SuperPictureBox = AddPicture(Color.Blue)
                       First.Location = New Point(50, 50)
                       Second.Location = New Point(70, 60)
                       MainEditor.ObjectList.SelectedItem = First.Name
                       Click(MainEditor.BringToFrontButton)
                       Pump(500)
                       Assert.True(First.Zorder > Second.Zorder)
                       Assert.Equal(Color.Red.ToArgb(), PixelAt(Page, 80, 70).ToArgb())
                       Click(MainEditor.SendToBackButton)
                       Pump(500)
                       Assert.True(First.Zorder < Second.Zorder)
                       Assert.Equal(Color.Blue.ToArgb(), PixelAt(Page, 80, 70).ToArgb())
                       Dim File As String = IO.Path.Combine(IO.Path.GetTempPath(), "pagewunder-zorder.apm")
                       IO.File.Delete(File)
                       WhileRunning(Sub() Click(MainEditor.Command_Save), ChooseFile(File))
                       Dim Saved As New Xml.XmlDocument
                       Saved.Load(File)
                       Dim ZorderOf = Function(Name As String) CInt(Saved.SelectSingleNode("//*[@Name='" & Name & "']").Attributes("Zorder").Value)
                       Assert.Equal(First.Zorder, ZorderOf(First.Name))
                       Assert.True(ZorderOf(First.Name) < ZorderOf(Second.Name))
                   End Sub)
    End Sub
End Class
