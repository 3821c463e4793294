' Form event handlers for a document editor that places controls on a SuperDocument canvas and
' keeps a name list (ObjectList) in step with them. On load it builds the font lists and the first
' document, starts the timers, opens any ".apm" file given on the command line and applies the
' saved theme. The text buttons wait, pumping messages, until a rectangle is drawn on the current
' document, then create a uniquely named label or art text there and select it. Focus handlers
' keep MainformFocused current, and deleting from ObjectList removes the matching control.
Partial Public Class Editor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selects the named entry and calls the selection handler directly, so code picks a control
    ''' through the same path as a user click in the list.
    ''' </summary>
    Sub SetControl(ByVal Name As String, ByVal sender As Object, ByVal e As System.EventArgs)
        ObjectList.SelectedItem = Name
        Objectlist_SelectedIndexChanged(sender, e)
    End Sub
    Private Sub AddText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextButton.Click, ArtTextButton.Click
        DrawRect = True
        Docs(CurrentDoc).Cursor = Cursors.Cross
        AddaControl = True
        ' The cancel flag makes the button a toggle: a click while a placement is waiting (cancel
        ' False) re-enters here through DoEvents, resets the flags and exits, and the waiting loop
        ' below then sees cancel True and stops too.
        If cancel = False Then
            cancel = True
            AddaControl = False
            DrawRect = False
            DisableControls(False)
            Exit Sub
        Else
            cancel = False
            DisableControls(True)
        End If
        DisableControls(False)
        DisableControls(True)
        ' Waits, keeping the UI responsive, until DrawRect turns False once the user has drawn the
        ' rectangle, keeping the current document focused so it gets the mouse input.
        Do While DrawRect = True
            Application.DoEvents()
            If Docs(CurrentDoc).Focused = False Then
                Docs(CurrentDoc).Enabled = True
                Docs(CurrentDoc).Select()
                Docs(CurrentDoc).Focus()
            End If
            If cancel = True Then Exit Sub
        Loop
        AddaControl = False
        DSL.Visible = False
        DSR.Visible = False
        DST.Visible = False
        DSB.Visible = False
        ' ArtTextButton adds art text the same way, named as Paste names art text.
        Dim Prefix As String = If(sender Is ArtTextButton, "CoolerText", "Text")
        ' Arrays are reference types, so incrementing NameIncrement updates the shared
        ' per-document counter for that control kind.
        Dim NameIncrement() As Integer = If(sender Is ArtTextButton, SuperCoolTextIncrement, SuperLabelNameIncrement)
        If sender Is ArtTextButton Then
            ItemToAdd = New SuperArtText
        Else
            ItemToAdd = New SuperLabel
            ItemToAdd.Text = "[Enter Text]"
        End If
        ' The counter is raised before use, so with a counter of 0 the first label in a document
        ' is "Text1".
        NameIncrement(CurrentDoc) += 1
        ItemToAdd.Name = Prefix & NameIncrement(CurrentDoc)
        ItemToAdd.BackColor = Color.Transparent
        ItemToAdd.ForeColor = SelectedColor.BackColor
        ItemToAdd.AutoSize = False
        ItemToAdd.AutoEllipsis = True
        ItemToAdd.TextAlign = ContentAlignment.MiddleLeft
        Dim TheSame As Boolean
        Dim ListCounter As Short
        Dim NewName As Boolean = False
        ' Name collision loop: with the counter at 3 and "Text3" already in ObjectList, the name
        ' becomes "Text4" and the list is checked again, repeating until no entry matches.
        Do While NewName = False
            TheSame = False
            For ListCounter = 0 To ObjectList.Items.Count - 1
                If ObjectList.Items.Item(ListCounter) = ItemToAdd.Name Then TheSame = True : Exit For
                Application.DoEvents()
            Next
            If TheSame = True Then
                NameIncrement(CurrentDoc) += 1
                ItemToAdd.name = Prefix & NameIncrement(CurrentDoc)
            Else
                Exit Do
            End If
        Loop
        ObjectList.Items.Add(ItemToAdd.Name)
        Docs(CurrentDoc).Cursor = Cursors.Arrow
        ' Position and size come from the rectangle the document recorded during the waiting loop.
        ItemToAdd.left = Docs(CurrentDoc).DrawingRect.Left
        ItemToAdd.top = Docs(CurrentDoc).DrawingRect.Top
        ItemToAdd.height = Docs(CurrentDoc).DrawingRect.Height
        ItemToAdd.width = Docs(CurrentDoc).DrawingRect.Width
        ItemToAdd.ItsContextMenu = Menu_RightClick
        Docs(CurrentDoc).Controls.Add(ItemToAdd)
        MyControl = ItemToAdd
        ' Order matters: the old selection is cleared before the new control is added to
        ' SelectedObjects and shown as selected in ObjectList.
        UnSelectControls()
        SelectedObjects.Add(ItemToAdd)
        ObjectList.SelectedItem = ItemToAdd.name
        Objectlist_SelectedIndexChanged(sender, e)
        MyControl.drawselector = True
        UpdateOriginals()
        AddZorder(ItemToAdd.Name)
        DisableControls(False)
        cancel = True
    End Sub
    Private Sub Editor_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        MainformFocused = True
    End Sub
    Private Sub Editor_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        MainformFocused = False
    End Sub
    Private Sub Editor_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        MainformFocused = True
    End Sub
    ''' <summary>
    ''' End stops the whole process, so closing this form ends the application.
    ''' </summary>
    Private Sub Editor_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        End
    End Sub
    Private Sub Editor_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        MainformFocused = True
    End Sub
    Private Sub Editor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        MainformFocused = True
        If e.KeyCode = Keys.Escape Then
            ' Escape only raises DestroyMouseEvent; whatever mouse operation checks that flag does
            ' the cancelling.
            DestroyMouseEvent = True
        End If
    End Sub
    Private Sub Editor_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Any key release clears ControlDown and asks for a redraw through UpdateBlits.
        ControlDown = False
        UpdateBlits = True
    End Sub
    Private Sub Editor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ColorDestination = "Forecolor"
        Dim fontFamilies As FontFamily()
        ' Each family is tried by building a Font at the size in FontSize; any family whose Font
        ' construction throws is left out of the list.
        fontFamilies = FontFamily.GetFamilies(Me.CreateGraphics)
        Dim baseFont As Font
        Dim t As Short
        For t = 0 To UBound(fontFamilies)
            Try
                baseFont = New Font(fontFamilies(t).Name, FontSize.Text)
                baseFont.Dispose()
                Fonts.Items.Add(fontFamilies(t).Name)
            Catch
            End Try
        Next
        PageSetupList.SelectedIndex = 0
        ' Starts with one document slot at index 0; each per-document name counter is sized to
        ' TotalDocs + 1 entries so it can be indexed by CurrentDoc.
        TotalDocs = 0 'just a default setting
        ReDim Docs(TotalDocs)
        ReDim Preserve Super3dTextIncrement(TotalDocs)
        ReDim Preserve SuperLabelNameIncrement(TotalDocs)
        ReDim Preserve superPictureBoxIncrement(TotalDocs)
        ReDim Preserve SuperPanelNameIncrement(TotalDocs)
        ReDim Preserve SuperCoolTextIncrement(TotalDocs)
        ReDim Preserve SuperLineShapeNameIncrement(TotalDocs)
        CurrentDoc = 0
        Docs(0) = New SuperDocument
        Docs(0).ItsContextMenu = Menu_RightClick
        Docs(0).Name = "SuperDocument0"
        Docs(0).DocTag = "New Document " & TotalDocs + 1
        Docs(0).Left = 0
        Docs(0).ComponentList = ObjectList
        Docs(0).Top = 0
        DocumentContainer.Controls.Add(Docs(0))
        Docs(0).Width = 850
        Docs(0).Height = 1100
        Docs(0).BackColor = Color.White
        Controls.Add(PlacementThing)
        PlacementThing.Height = 2
        PlacementThing.Width = 2
        PlacementThing.BringToFront()
        PlacementThing.Visible = False
        Dim s As Short
        ' Menu_Font is filled from Fonts after the filtering above, so both lists offer the same
        ' families.
        For s = 0 To Fonts.Items.Count - 1
            Menu_Font.Items.Add(Fonts.Items(s).ToString)
        Next s
        RedrawTimer.Interval = 100
        RedrawTimer.Start()
        TheContextMenu = Menu_RightClick
        Editor_Resize(sender, e)
        HRulerGraph = HorzRuler.CreateGraphics
        VRulerGraph = VertRuler.CreateGraphics
        PollTimer.Start()
        ArrowKeyTimer.Start()
        OpenFilesList = New ListThing
        OpenFilesList.Left = 1
        OpenFilesList.Top = 1
        OpenFilesList.Width = CloseDocumentButton.Left
        OpenFilesList.Height = 30
        OpenFilesList.Visible = True
        OpenFilesList.BringToFront()
        OpenFilesContainer.Controls.Add(OpenFilesList)
        OpenFilesList.BringToFront()
        OpenFilesList.AddButton(Docs(0).DocTag)
        OpenFilesList.DrawButtons()
        ' The new document's DocTag is used both as the tab button text and as the key for
        ' switching the viewed document.
        ChangeViewedDocument(Docs(0).DocTag)
        SelectedFilesTabName = Docs(0).DocTag
        Me.Width = 931
        Me.Height = 758
        FillColorPalete()
        Dim parts() As String
        Dim part As String
        parts = System.Environment.GetCommandLineArgs()
        ' Every argument containing ".apm" is opened, so several files can be passed at once.
        For Each part In parts
            If part.Contains(".apm") Then
                OpenTheFile(part, sender, e)
            End If
        Next part
        ' Any stored theme other than "White", including none, gives the black scheme.
        If GetSetting("Theme") = "White" Then
            ColorMode = "White"
            SetColorScheme(ColorMode)
        Else
            ColorMode = "Black"
            SetColorScheme(ColorMode)
        End If
        If VideoMode = True Then VideoTimer.Start()
        GridTimer.Interval = 750
        GridTimer.Start()
        Offs.StartPosition = FormStartPosition.Manual
        Offs.Show()

    End Sub
    Private Sub ObjectList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ObjectList.KeyDown
        If e.KeyCode = Keys.Delete Then
            Dim Counter As Short
            ' The search stops at the first control whose name matches the selected list entry.
            For Counter = 0 To Docs(CurrentDoc).Controls.Count - 1
                Dim thecontrol As Object = Docs(CurrentDoc).Controls(Counter)
                If thecontrol.name = ObjectList.SelectedItem Then
                    Docs(CurrentDoc).Controls.Remove(MyControl)
                    Exit For
                End If
            Next
            ' The "[Background]" entry is never removed from the list; selection then returns to
            ' it and the selection handler runs so the editor shows the background as current.
            If ObjectList.SelectedItem <> "[Background]" Then ObjectList.Items.Remove(ObjectList.SelectedItem)
            ObjectList.SelectedItem = "[Background]"
            Objectlist_SelectedIndexChanged(sender, e)
        End If
    End Sub
    Private Sub ObjectList_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ObjectList.MouseClick
        ' A click in the list clears the canvas selection.
        UnSelectControls()
    End Sub
End Class
