' Handles the editor's arrange and insert toolbar, the property grid's edit gate, and the 3D text
' dialog setup. Every handler works on shared form state: MyControl is the control being edited,
' ItemToAdd is the control being created, Docs(CurrentDoc) is the open page, and ObjectList holds
' every item name. Inserting a picture picks a name that is not yet in ObjectList, then places the
' control on the page, selects it and registers it for z-ordering. The z-order buttons change that
' order by name and then apply it. Most edits raise UpdateBlits after changing a control.
Partial Public Class Editor
    Inherits System.Windows.Forms.Form

    Private Sub RightJustify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RightJustify.Click
        ' The bordered button marks the active alignment, so only one of the three justify buttons
        ' has FixedSingle at a time; if this one already has it, nothing changes.
        If RightJustify.BorderStyle = BorderStyle.None Then
            LeftJustify.BorderStyle = BorderStyle.None
            RightJustify.BorderStyle = BorderStyle.FixedSingle
            CenterJustify.BorderStyle = BorderStyle.None
        End If
        If Not IsNothing(MyControl) Then
            MyControl.textalign = ContentAlignment.MiddleRight
            UpdateBlits = True
        End If
    End Sub
    Private Sub PictureButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureButton.Click
        ItemToAdd = New SuperPictureBox
        ' The per-document counter is raised before the dialog opens, so a cancelled dialog still
        ' uses up a number.
        superPictureBoxIncrement(CurrentDoc) += 1
        ItemToAdd.Name = "Image" & superPictureBoxIncrement(CurrentDoc)
        ItemToAdd.BackColor = Color.Transparent
        ItemToAdd.ForeColor = Color.DarkBlue
        ItemToAdd.AutoSize = False
        ItemToAdd.BackColor = Color.Transparent
        ItemToAdd.itscontextmenu = Menu_RightClick
        Dim match As Boolean = False
        ' Keeps raising the counter until the name is not in ObjectList. For example, if the
        ' counter reaches 3 and "Image3" is already listed, the next try is "Image4"; that name is
        ' free, so the loop exits.
        Do While 1
            match = False
            For X As Int16 = 0 To ObjectList.Items.Count - 1
                If ObjectList.Items.Item(X) = ItemToAdd.Name Then
                    match = True
                    Exit For
                End If
                ' Pumps messages on each comparison, so the interface keeps responding during long
                ' scans of the list.
                Application.DoEvents()
            Next X

            If match = True Then
                superPictureBoxIncrement(CurrentDoc) += 1
                ItemToAdd.name = "Image" & superPictureBoxIncrement(CurrentDoc)
            Else
                Exit Do
            End If
        Loop
        ' AutoSize is set back to True only after the name is settled, before the image is loaded.
        ItemToAdd.AutoSize = True
        OpenFile.FileName = ""
        OpenFile.Filter = "Picture Files (.bmp,.jpg,.gif,.png,.wmf)|*.bmp;*.jpg;*.gif;*.png;*.wmf|Bitmap|*.bmp|Jpeg|*.jpg|Gif|*.gif|Png|*.png|Metafile|*.wmf"
        Dim SelectResult As DialogResult = OpenFile.ShowDialog
        ' Any result other than Cancel loads the chosen file.
        If Not SelectResult = DialogResult.Cancel Then
            ItemToAdd.Image = Bitmap.FromFile(OpenFile.FileName)
            ItemToAdd.ImageFileName = OpenFile.FileName
            ItemToAdd.SizeMode = PictureBoxSizeMode.StretchImage
            ObjectList.Items.Add(ItemToAdd.Name)
            Docs(CurrentDoc).Focus()
            ItemToAdd.Left = 0
            ItemToAdd.Top = 0
            ' The image's own pixel size is stored in origheight and origwidth. The control is
            ' then sized to match, so StretchImage first draws the picture at 1:1.
            ItemToAdd.origheight = ItemToAdd.Image.Height
            ItemToAdd.origwidth = ItemToAdd.image.Width
            ItemToAdd.Height = ItemToAdd.Image.Height
            ItemToAdd.Width = ItemToAdd.image.Width
            Docs(CurrentDoc).Controls.Add(ItemToAdd)
            ' The old selection is cleared before the new control is added, which leaves the new
            ' picture as the only selected object.
            MyControl = ItemToAdd : UnSelectControls() : SelectedObjects.Add(ItemToAdd)
            ObjectList.SelectedItem = ItemToAdd.name
            ' Calls the list's selection handler directly, so the new item goes through the same
            ' path as an item the user picks.
            Objectlist_SelectedIndexChanged(sender, e)
            MyControl.drawselector = True
            UpdateBlits = True
            ' Z-order entries are looked up by name, which is why the naming loop above keeps
            ' names unique.
            AddZorder(ItemToAdd.Name)

        End If
        ' These four indicators are hidden whether or not a picture was added.
        DsL.Visible = False
        DsR.Visible = False
        DsT.Visible = False
        DsB.Visible = False

    End Sub
    Private Sub BringToFront_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BringToFrontButton.Click
        If Not IsNothing(MyControl) Then
            ' The Boolean picks the direction: False here and True in SendToBack. ApplyZorder then
            ' applies the updated order to the page.
            ChangeZorder(MyControl.name, False)
            UpdateBlits = True
            ApplyZorder()
        End If
    End Sub
    Private Sub SendToBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendToBackButton.Click
        If Not IsNothing(MyControl) Then
            ChangeZorder(MyControl.name, True)
            UpdateBlits = True
            ApplyZorder()
        End If
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' A container is created and named, and its name is listed before any size is known.
            ItemToAdd = New SuperPanel
            SuperPanelNameIncrement(CurrentDoc) += 1
            ItemToAdd.Name = "Container" & SuperPanelNameIncrement(CurrentDoc)
            ObjectList.Items.Add(ItemToAdd.Name)
            DrawRect = True
            Docs(CurrentDoc).Focus()
            ' Spins until DrawRect turns False. That can only happen in handlers that run while
            ' DoEvents pumps messages; Rect is then read as the container's bounds.
            While DrawRect
                Application.DoEvents()
            End While

            ItemToAdd.Left = Rect.Left
            ItemToAdd.Top = Rect.Top
            ItemToAdd.Height = Rect.Height
            ItemToAdd.Width = Rect.Width
            Docs(CurrentDoc).Controls.Add(ItemToAdd)
            MyControl = ItemToAdd
            ItemToAdd.Text = ""
            ItemToAdd.AutoSize = False
            ItemToAdd.BackColor = Color.Transparent
        Catch
        End Try
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not IsNothing(MyControl) Then
            MyControl.backcolor = Color.Transparent
            ' Asks the page to lay out again so the cleared background shows.
            Docs(CurrentDoc).PerformLayout()
        End If
    End Sub
    Private Sub BringToFront_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BringToFrontButton.MouseDown
        ' The border gives the button a pressed look, and MouseUp removes it again; the other
        ' image buttons below work the same way.
        BringToFrontButton.BorderStyle = BorderStyle.FixedSingle
    End Sub

    Private Sub BringToFront_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BringToFrontButton.MouseUp
        BringToFrontButton.BorderStyle = BorderStyle.None
    End Sub

    Private Sub SendToBack_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SendToBackButton.MouseDown
        SendToBackButton.BorderStyle = BorderStyle.FixedSingle
    End Sub

    Private Sub SendToBack_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SendToBackButton.MouseUp
        SendToBackButton.BorderStyle = BorderStyle.None
    End Sub

    Private Sub CenterHorizontal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenterHorizontal.Click
        Centercontrols()
    End Sub

    Private Sub CenterHorizontal_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CenterHorizontal.MouseDown
        CenterHorizontal.BorderStyle = BorderStyle.FixedSingle
    End Sub

    Private Sub CenterHorizontal_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CenterHorizontal.MouseUp
        CenterHorizontal.BorderStyle = BorderStyle.None
    End Sub

    Private Sub CenterVertical_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenterVertical.Click
        CenterVertControls()
    End Sub

    Private Sub CenterVertical_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CenterVertical.MouseDown
        CenterVertical.BorderStyle = BorderStyle.FixedSingle
    End Sub

    Private Sub CenterVertical_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CenterVertical.MouseUp
        CenterVertical.BorderStyle = BorderStyle.None
    End Sub

    Private Sub PropertyList_CellBeginEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles PropertyList.CellBeginEdit
        ' Reads the property name from column 0 of the first selected row, so at least one row
        ' must be selected. Any property not listed here is cancelled, which makes it read-only in
        ' the grid.
        Select Case PropertyList.SelectedRows.Item(0).Cells(0).Value
            Case "Font Size"
                ' Font Size is the only editable property that does not record PreviousValue.
                SelectedCell = "Font Size"
            Case "Name"
                SelectedCell = "Name"
                ' The page background's name cannot be edited. PreviousValue is still recorded.
                If PropertyList.SelectedRows.Item(0).Cells(1).Value = "[Background]" Then
                    e.Cancel = True
                End If
                ' The value from before the edit is kept in PreviousValue, and SelectedCell
                ' records which property is being edited.
                PreviousValue = PropertyList.SelectedRows.Item(0).Cells(1).Value
            Case "Text"
                SelectedCell = "Text"
                PreviousValue = PropertyList.SelectedRows.Item(0).Cells(1).Value
            Case "Outline Size"
                SelectedCell = "Outline Size"
                PreviousValue = PropertyList.SelectedRows.Item(0).Cells(1).Value
            Case "Shadow Distance"
                SelectedCell = "Shadow Distance"
                PreviousValue = PropertyList.SelectedRows.Item(0).Cells(1).Value
            Case "Opacity"
                SelectedCell = "Opacity"
                PreviousValue = PropertyList.SelectedRows.Item(0).Cells(1).Value
            Case "Outline Opacity"
                SelectedCell = "Outline Opacity"
                PreviousValue = PropertyList.SelectedRows.Item(0).Cells(1).Value
            Case "Border Width"
                SelectedCell = "Border Width"
                PreviousValue = PropertyList.SelectedRows.Item(0).Cells(1).Value
            Case "Line Width"
                SelectedCell = "Line Width"
                PreviousValue = PropertyList.SelectedRows.Item(0).Cells(1).Value
            Case Else
                e.Cancel = True
        End Select
    End Sub
    ''' <summary>
    ''' Copies this form's font list and MyControl's 3D settings into Text3dForm, then opens it
    ''' modally. MyControl must not be Nothing.
    ''' </summary>
    Public Sub Load3dText()
        With Text3dForm
            .Fonts.Items.Clear()
            ' The dialog's font list is rebuilt from this form's list, so both lists hold the same
            ' entries in the same order.
            For X As Int16 = 0 To Fonts.Items.Count - 1
                .Fonts.Items.Add(Fonts.Items(X))
            Next
            .TickCount.Rotationx = MyControl.rotx
            .TickCount.Rotationy = MyControl.roty
            .TickCount.Rotationz = MyControl.rotz
            .TickCount.Zoom = MyControl.zoom
            .Extrusion = MyControl.extrusion

            .TextBox2.Text = MyControl.thetext

            .Textured = MyControl.textureon
            .TextureFile = MyControl.texturefile
            ' If reading the texture throws, theTex keeps whatever value it held before, and that
            ' image is shown in the next step.
            Try
                .theTex = MyControl.texture
            Catch

            End Try
            .TextureDisplay.Image = .theTex
            .TextColor = MyControl.fontcolor
            .FontName = MyControl.fontname
            .FontBold = MyControl.fontbold
            ' The dialog's clear color comes from the current page's background, not from the
            ' control.
            .ClearColor = Docs(CurrentDoc).BackColor
            .FontItalic = MyControl.fontitalic
            .Centered = MyControl.centered
            .RightJustified = MyControl.rightjust
            ' The lighting type is written to both SelectedText and Text on the dialog's
            ' LightingType control.
            .LightingType.SelectedText = MyControl.lightingtype
            .LightingType.Text = MyControl.lightingType
            .LightInfo.x = MyControl.lightx
            .LightInfo.y = MyControl.lighty
            .LightInfo.z = MyControl.lightz
            .EditType = True
            ' ShowDialog opens the dialog modally, so this method returns only after the dialog
            ' closes.
            .ShowDialog()
        End With
    End Sub
End Class
