<Collection("Editor")>
Public Class PropertyTests
    Private ReadOnly Grid As DataGridView = MainEditor.PropertyList

    Private Sub SelectObject(ByVal Target As Object)
        MainEditor.ObjectList.SelectedItem = If(TypeOf Target Is SuperDocument, "[Background]", Target.Name)
        Pump(50)
    End Sub

    Private Function RowOf(ByVal Setting As String) As DataGridViewRow
        Return Grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells(0).Value = Setting)
    End Function

    Private Function Value(ByVal Setting As String) As String
        Return RowOf(Setting).Cells(1).Value
    End Function

    ''' <summary>Types a value into the grid as a user does: the edit begins, the text, the edit ends.</summary>
    Private Sub TypeIn(ByVal Setting As String, ByVal Text As String)
        Dim Row As DataGridViewRow = RowOf(Setting)
        Grid.FirstDisplayedScrollingRowIndex = Row.Index
        Grid.CurrentCell = Row.Cells(1)
        Assert.True(Grid.BeginEdit(True))
        Grid.EditingControl.Text = Text
        Grid.EndEdit()
    End Sub

    ''' <summary>Points at a setting, then picks an item from the menu that it offers.</summary>
    Private Sub Choose(ByVal Setting As String, ByVal Choice As String)
        Dim Row As DataGridViewRow = RowOf(Setting)
        Grid.FirstDisplayedScrollingRowIndex = Row.Index
        Dim Cell As Rectangle = Grid.GetCellDisplayRectangle(1, Row.Index, False)
        Mouse(Grid, "Move", Cell.X + 5, Cell.Y + 5)
        Dim Menu As ContextMenuStrip = Grid.ContextMenuStrip
        Dim Offered As ToolStripItem = Menu.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = Choice)
        Dim Handler As String = New Dictionary(Of ContextMenuStrip, String) From {
            {MainEditor.Menu_Boolean, "Menu_Boolean"}, {MainEditor.Menu_Color, "Menu_Color"}, {MainEditor.Menu_Font, "Menu_Font"},
            {MainEditor.Menu_Load, "Menu_Load"}, {MainEditor.Menu_PictureMode, "Menu_PictureMode"}, {MainEditor.Menu_RightClick, "Menu_RightClick"}}(Menu)
        Run(MainEditor, Handler & "_ItemClicked", Menu, New ToolStripItemClickedEventArgs(Offered))
    End Sub

    <Fact>
    Public Sub EachKindOfObjectShowsItsSettings()
        Dim Art As SuperArtText = TextTests.AddByDragging(MainEditor.ArtTextButton, New Rectangle(100, 100, 100, 40))
        Assert.Equal("Rotation", Grid.Rows(15).Cells(0).Value)
        Assert.Equal(Art.ArtText, Value("Text"))
        Dim Box As SuperLabel = TextTests.AddByDragging(MainEditor.TextButton, New Rectangle(100, 200, 100, 40))
        Assert.Equal(Box.Name, Value("Name"))
        Assert.Equal(Box.Font.Size.ToString(), Value("Font Size"))
        Dim Picture As SuperPictureBox = AddPicture(Color.Red)
        Assert.Equal(Picture.ImageFileName, Value("Image"))
        Dim Text3d As Super3dText = Add3dText("Deep")
        Assert.Equal("Deep", Value("3D Text"))
        SelectObject(Docs(CurrentDoc))
        Assert.Equal("[Background]", Value("Name"))
        Assert.Equal(Docs(CurrentDoc).Width.ToString(), Value("Width"))
        Dim Line As SuperLineShape = Docs(CurrentDoc).LineShapeCollection.Cast(Of SuperLineShape).LastOrDefault()
        If Line IsNot Nothing Then
            SelectObject(Line)
            Assert.Equal(Line.BorderWidth.ToString(), Value("Line Width"))
        End If
    End Sub

    <Fact>
    Public Sub ANewNameRenamesTheObjectInTheListAndTheZorder()
        Dim Box As SuperLabel = TextTests.AddByDragging(MainEditor.TextButton, New Rectangle(100, 300, 100, 40))
        Dim OldName As String = Box.Name
        TypeIn("Name", "Headline")
        Assert.Equal("Headline", Box.Name)
        Assert.True(MainEditor.ObjectList.Items.Contains("Headline"))
        Assert.False(MainEditor.ObjectList.Items.Contains(OldName))
        Assert.True(MainEditor.Zorder1.Rows.Cast(Of DataGridViewRow).Any(Function(r) r.Cells(0).Value = "Headline"))
    End Sub

    <Fact>
    Public Sub TypedValuesAreApplied()
        Dim Art As SuperArtText = TextTests.AddByDragging(MainEditor.ArtTextButton, New Rectangle(100, 400, 100, 40))
        TypeIn("Text", "Typed in")
        TypeIn("Font Size", "30")
        TypeIn("Border Width", "4")
        TypeIn("Opacity", "128")
        TypeIn("Outline Size", "3")
        TypeIn("Shadow Distance", "9")
        Assert.Equal("Typed in", Art.ArtText)
        Assert.Equal("Typed in", MainEditor.ControlText.Text)
        Assert.Equal(30, Art.Font.Size)
        Assert.Equal(4, Art.BorderWidth)
        Assert.Equal(CByte(128), Art.Opacity)
        Assert.Equal(CShort(3), Art.OutlineSize)
        Assert.Equal(CShort(9), Art.ShadowDistance)
        TypeIn("Opacity", "not a number")
        Assert.Equal("128", Value("Opacity"))
        Dim Line As SuperLineShape = Docs(CurrentDoc).LineShapeCollection.Cast(Of SuperLineShape).LastOrDefault()
        If Line IsNot Nothing Then
            SelectObject(Line)
            TypeIn("Line Width", "7")
            Assert.Equal(7, Line.BorderWidth)
        End If
    End Sub

    <Fact>
    Public Sub TrueFalseSettingsAreSwitchedFromTheirMenu()
        Dim Art As SuperArtText = TextTests.AddByDragging(MainEditor.ArtTextButton, New Rectangle(100, 500, 100, 40))
        Choose("Border", "True")
        Choose("Double Border", "True")
        Choose("Outline", "True")
        Choose("Shadow", "True")
        Choose("Anti-Aliasing", "False")
        Assert.True(Art.DrawBorder And Art.DrawBorderDouble And Art.Outline And Art.Shadow)
        Assert.False(Art.AntiAliasing)
        Assert.Equal("True", Value("Shadow"))
    End Sub

    <Fact>
    Public Sub AColourSettingIsMadeTransparentTakesThePalettesColourAndOneFromTheDialog()
        Dim Art As SuperArtText = TextTests.AddByDragging(MainEditor.ArtTextButton, New Rectangle(100, 600, 100, 40))
        Choose("Outline Color", "Set Transparent")
        Assert.Equal(Color.Transparent, Art.OutlineColor)
        Click(MainEditor.PictureBox1)
        Assert.Equal(MainEditor.PictureBox1.BackColor, Art.OutlineColor)
        MainEditor.colors.Color = Color.Teal
        WhileRunning(Sub() Choose("Fore Color", "Select Color"),
                     Sub() AllControls(WaitForForm(Function(f) f.GetType().Name = "DialogForm")).OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick())
        Assert.Equal(Color.Teal.ToArgb(), Art.ForeColor.ToArgb())
    End Sub

    <Fact>
    Public Sub MoreColoursTakesTheDialogsColourOnlyOnOK()
        Dim Press = Function(Choice As String) As Action
                        Return Sub() AllControls(WaitForForm(Function(f) f.GetType().Name = "DialogForm")).OfType(Of Button).First(Function(b) b.Text = Choice).PerformClick()
                    End Function
        MainEditor.colors.Color = Color.Teal
        WhileRunning(Sub() Run(MainEditor, "MoreColorsLink_LinkClicked", MainEditor.MoreColorsLink, Nothing), Press("OK"))
        Assert.Equal(Color.Teal.ToArgb(), MainEditor.SelectedColor.BackColor.ToArgb())
        Click(MainEditor.PictureBox1)
        WhileRunning(Sub() Run(MainEditor, "MoreColorsLink_LinkClicked", MainEditor.MoreColorsLink, Nothing), Press("Cancel"))
        Assert.Equal(MainEditor.PictureBox1.BackColor, MainEditor.SelectedColor.BackColor)
    End Sub

    <Fact>
    Public Sub AClickAnywhereOnTheExtendedPaletteTakesTheColourShownThere()
        Dim Palette As Panel = MainEditor.ExtenedColorPalete
        ' In the bottom strip, below the palette picture that is tiled over the panel.
        Dim Corner As New Point(100, Palette.Height - 2)
        Mouse(Palette, "Click", Corner.X, Corner.Y)
        Assert.Equal(PixelAt(Palette, Corner.X, Corner.Y).ToArgb(), MainEditor.SelectedColor.BackColor.ToArgb())
    End Sub

    <Fact>
    Public Sub FontsShadowsAndDashStylesArePickedFromTheirMenus()
        Dim Art As SuperArtText = TextTests.AddByDragging(MainEditor.ArtTextButton, New Rectangle(100, 700, 100, 40))
        Dim Family As String = MainEditor.Menu_Font.Items(1).Text
        Choose("Font", Family)
        Choose("Shadow Orientation", "North West")
        Choose("Border Style", "Dash Dot")
        Assert.Equal(Family, Art.Font.Name)
        Assert.Equal(SuperArtText.ShadowDirE.NorthWest, Art.ShadowOrientation1)
        Assert.Equal(Drawing2D.DashStyle.DashDot, Art.BorderDashStyle)
    End Sub

    <Fact>
    Public Sub ThePagesBackgroundImageIsLoadedLaidOutAndReset()
        Dim Doc As SuperDocument = Docs(CurrentDoc)
        SelectObject(Doc)
        Dim File As String = PictureFile(Color.Blue)
        WhileRunning(Sub() Choose("Background Image", "Open"), ChooseFile(File))
        Assert.NotNull(Doc.BackgroundImage)
        Assert.Equal(File, Doc.ImageFileName)
        Choose("Image Mode", "Stretch")
        Assert.Equal(ImageLayout.Stretch, Doc.BackgroundImageLayout)
        Choose("Image Mode", "Center")
        Assert.Equal(ImageLayout.Center, Doc.BackgroundImageLayout)
        Choose("Image Mode", "Tile")
        Assert.Equal(ImageLayout.Tile, Doc.BackgroundImageLayout)
        Choose("Background Image", "Reset")
        Assert.Null(Doc.BackgroundImage)
    End Sub

    <Fact>
    Public Sub AnArtTextsTextureIsLoadedAndReset()
        Dim Art As SuperArtText = TextTests.AddByDragging(MainEditor.ArtTextButton, New Rectangle(300, 100, 100, 40))
        WhileRunning(Sub() Choose("Texture", "Open"), ChooseFile(PictureFile(Color.Green)))
        Assert.NotNull(Art.FillTexture)
        Choose("Texture", "Reset")
        Assert.Null(Art.FillTexture)
        Assert.Equal("", Art.FillTextureFile)
    End Sub
End Class
