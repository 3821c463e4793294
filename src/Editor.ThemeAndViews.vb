' Restyles the editor window for a Black or White theme, switches which open document is shown,
' and keeps the Zorder1 table of control names and stacking values in step with the current
' document. SetColorScheme sets colours and loads theme images from the Themes folder under the
' startup path, saves the choice with SetSetting, then redraws the open-files buttons.
' ChangeViewedDocument hides every document, shows the one whose DocTag matches
' SelectedFilesTabName, rebuilds the object list, calls InitializeZorder and resets the scroll
' bars and page setup. InitializeZorder fills Zorder1 and AddZorder appends to it, with
' TotalControls counting the rows. ApplyZorder and UpdateTransperancy both use that table to
' restack controls.
Imports Microsoft.VisualBasic
Imports System.Collections.Generic
Imports System.ComponentModel

Partial Public Class Editor
    Inherits System.Windows.Forms.Form

''' <summary>
''' Only the exact strings "Black" and "White" change anything. Any other Mode skips both branches
''' but still redraws the open-files buttons and refreshes the form. Each image comes from
''' Image.FromFile, which throws if the file is missing. That exception leaves the rest of the
''' branch undone, including the saved theme setting.
''' </summary>
Sub SetColorScheme(ByVal Mode As String)


    If Mode = "Black" Then
        Me.BackColor = Color.Black

        ' Paths are the startup folder joined to "/Themes/<theme>/file". Each theme folder must
        ' hold every file named in its branch.
        UndoMovesGroup.BackgroundImage = Image.FromFile(Application.StartupPath & "/Themes/Black/undomoves.bmp")
        NewDocument.Image = Image.FromFile(Application.StartupPath & "/Themes/Black/Newdocument.bmp")
        Command_Open.Image = Image.FromFile(Application.StartupPath & "/Themes/Black/OPENFILES.bmp")
        Command_Save.Image = Image.FromFile(Application.StartupPath & "/Themes/Black/SAVE.bmp")
        Command_Print.Image = Image.FromFile(Application.StartupPath & "/Themes/Black/PRINT.bmp")

        MakeSameSize.Image = Image.FromFile(Application.StartupPath & "/Themes/Black/samesize.bmp")
        ViewGridCheckBox.ForeColor = Color.White

        SaveImageof.Image = Image.FromFile(Application.StartupPath & "/Themes/Black/SAVEIMAGE.bmp")

        PageSetupList.ForeColor = Color.Lime
        PageSetupList.BackColor = Color.Black

        MoreColorsLink.LinkColor = Color.Yellow
        MoreColorsLink.BackColor = Color.Black
        Link_Help.LinkColor = Color.Yellow
        Link_Help.BackColor = Color.Black
        OutPutPreview.ForeColor = Color.Lime
        OutPutPreview.BackColor = Color.Black
        Fonts.ForeColor = Color.Lime
        Fonts.BackColor = Color.Black
        FontSize.ForeColor = Color.Lime
        FontSize.BackColor = Color.Black

        ObjectPanel.BackColor = Color.Black
        ToolboxPanel.BackColor = Color.Black

        ObjectCaptionLabel.ForeColor = Color.Yellow
        ObjectCaptionLabel.BackColor = Color.Green
        ToolBoxLabel.ForeColor = Color.Yellow
        ToolBoxLabel.BackColor = Color.Green

        ObjectListLabel.ForeColor = Color.Yellow
        ObjectListLabel.BackColor = Color.Green
        ColorPaleteLabel.ForeColor = Color.Yellow
        ColorPaleteLabel.BackColor = Color.Green

        PropertyList.ForeColor = Color.Lime
        PropertyList.BackgroundColor = Color.Black
        PropertyList.ColumnHeadersDefaultCellStyle.ForeColor = Color.Lime
        PropertyList.ColumnHeadersDefaultCellStyle.BackColor = Color.Black
        ' The columns are looked up by their names "Setting" and "Value". Both must exist on
        ' PropertyList, or Item throws before the remaining Black styling runs.
        PropertyList.Columns.Item("Setting").DefaultCellStyle.BackColor = Color.Black
        PropertyList.Columns.Item("Value").DefaultCellStyle.BackColor = Color.Black
        PropertyList.DefaultCellStyle.ForeColor = Color.White
        ObjectList.ForeColor = Color.Lime
        ObjectList.BackColor = Color.Black

        ' The Black group backgrounds are .jpg files, and the depth-order image is called
        ' layoutorder. The White branch uses .bmp files and z-order for the same groups, so the
        ' two folders are not interchangeable.
        TextStyleGroup.BackgroundImage = Image.FromFile(Application.StartupPath & "/Themes/Black/fontbar.jpg")
        TextAlighnmentGroup.BackgroundImage = Image.FromFile(Application.StartupPath & "/Themes/Black/alighnment.jpg")
        DepthOrderGroup.BackgroundImage = Image.FromFile(Application.StartupPath & "/Themes/Black/layoutorder.jpg")
        CenteringGroup.BackgroundImage = Image.FromFile(Application.StartupPath & "/Themes/Black/centering.jpg")

        RotateDown.BackgroundImage = Image.FromFile(Application.StartupPath & "/Themes/Black/down.bmp")
        RotateUp.Image = Image.FromFile(Application.StartupPath & "/Themes/Black/up.bmp")

        CloseDocumentButton.Image = Image.FromFile(Application.StartupPath & "/Themes/Black/close.bmp")
        Pic_Close.Image = Image.FromFile(Application.StartupPath & "/Themes/Black/close.bmp")
        Pic_CloseHover.Image = Image.FromFile(Application.StartupPath & "/Themes/Black/close_Hover.bmp")

        DocumentListPicture.Image = Image.FromFile(Application.StartupPath & "/Themes/Black/documentlist.png")

        OpenFilesList.BackColor = Color.Black
        ' The open-files list gets its own theme call here. Its buttons are only redrawn later by
        ' DrawButtons, after either branch has run.
        OpenFilesList.SetColorScheme("Black")
        ControlText.ForeColor = Color.Lime
        ControlText.BackColor = Color.FromArgb(0, 64, 0)
        FontBackColor.Image = Image.FromFile(Application.StartupPath & "/Themes/Black/fontbackcolor.jpg")
        ArtTextButton.BackgroundImage = Image.FromFile(Application.StartupPath & "/Themes/Black/coolertext.bmp")
        Text3dButton.BackgroundImage = Image.FromFile(Application.StartupPath & "/Themes/Black/3dtext.bmp")
        ArtTextButton.FlatAppearance.BorderColor = Color.White
        Text3dButton.FlatAppearance.BorderColor = Color.White
        PictureButton.FlatAppearance.BorderColor = Color.White
        SetTransparentLink.LinkColor = Color.Yellow
        PageSizeLabel.ForeColor = Color.Lime

        TextButton.FlatAppearance.BorderColor = Color.White
        TextButton.ForeColor = Color.Green
        DrawLineButton.FlatAppearance.BorderColor = Color.White
        DrawLineButton.ForeColor = Color.Green

        RevertImage.Image = Image.FromFile(Application.StartupPath & "/Themes/Black/RevertImage.bmp")
        AlignLeftButton.Image = Image.FromFile(Application.StartupPath & "/Themes/Black/alignleft.bmp")
        AlignRightButton.Image = Image.FromFile(Application.StartupPath & "/Themes/Black/alignright.bmp")
        AlignTops.Image = Image.FromFile(Application.StartupPath & "/Themes/Black/aligntops.bmp")
        AlignBottoms.Image = Image.FromFile(Application.StartupPath & "/Themes/Black/alignbottoms.bmp")

        ' The theme is stored only after every image above has loaded, so a missing file leaves
        ' the previous setting saved.
        SetSetting("Theme", "Black")
    End If

    ' A separate If rather than ElseIf. Both tests compare the same Mode against different
    ' literals, so at most one branch runs.
    If Mode = "White" Then
        Me.BackColor = Color.White

        UndoMovesGroup.BackgroundImage = Image.FromFile(Application.StartupPath & "/Themes/White/undomoves.bmp")
        NewDocument.Image = Image.FromFile(Application.StartupPath & "/Themes/White/Newdocument.bmp")
        Command_Open.Image = Image.FromFile(Application.StartupPath & "/Themes/White/OPENFILES.bmp")
        Command_Save.Image = Image.FromFile(Application.StartupPath & "/Themes/White/SAVE.bmp")
        Command_Print.Image = Image.FromFile(Application.StartupPath & "/Themes/White/PRINT.bmp")

        SaveImageof.Image = Image.FromFile(Application.StartupPath & "/Themes/White/SAVEIMAGE.bmp")

        MakeSameSize.Image = Image.FromFile(Application.StartupPath & "/Themes/White/samesize.bmp")

        PageSetupList.ForeColor = Color.Blue
        PageSetupList.BackColor = Color.White
        ViewGridCheckBox.ForeColor = Color.Blue

        MoreColorsLink.LinkColor = Color.Blue
        MoreColorsLink.BackColor = Color.White
        Link_Help.LinkColor = Color.Blue
        Link_Help.BackColor = Color.White
        OutPutPreview.ForeColor = Color.Blue
        OutPutPreview.BackColor = Color.White
        Fonts.ForeColor = Color.Blue
        Fonts.BackColor = Color.White
        FontSize.ForeColor = Color.Blue
        FontSize.BackColor = Color.White

        ObjectPanel.BackColor = Color.White
        ToolboxPanel.BackColor = Color.White

        ObjectCaptionLabel.ForeColor = Color.White
        ObjectCaptionLabel.BackColor = Color.Navy
        ToolBoxLabel.ForeColor = Color.White
        ToolBoxLabel.BackColor = Color.Navy

        ObjectListLabel.ForeColor = Color.White
        ObjectListLabel.BackColor = Color.Navy
        PropertyList.ForeColor = Color.Blue
        PropertyList.BackgroundColor = Color.White
        PropertyList.ColumnHeadersDefaultCellStyle.ForeColor = Color.Blue
        PropertyList.ColumnHeadersDefaultCellStyle.BackColor = Color.White
        PropertyList.Columns.Item("Setting").DefaultCellStyle.BackColor = Color.White
        PropertyList.Columns.Item("Value").DefaultCellStyle.BackColor = Color.White
        PropertyList.DefaultCellStyle.ForeColor = Color.Blue
        ObjectList.ForeColor = Color.Blue
        ObjectList.BackColor = Color.White

        TextStyleGroup.BackgroundImage = Image.FromFile(Application.StartupPath & "/Themes/White/fontbar.bmp")
        TextAlighnmentGroup.BackgroundImage = Image.FromFile(Application.StartupPath & "/Themes/White/alighnment.bmp")
        DepthOrderGroup.BackgroundImage = Image.FromFile(Application.StartupPath & "/Themes/White/z-order.bmp")
        CenteringGroup.BackgroundImage = Image.FromFile(Application.StartupPath & "/Themes/White/centering.bmp")

        RotateDown.BackgroundImage = Image.FromFile(Application.StartupPath & "/Themes/White/down.bmp")
        RotateUp.Image = Image.FromFile(Application.StartupPath & "/Themes/White/up.bmp")

        CloseDocumentButton.Image = Image.FromFile(Application.StartupPath & "/Themes/White/close.bmp")
        Pic_Close.Image = Image.FromFile(Application.StartupPath & "/Themes/White/close.bmp")
        Pic_CloseHover.Image = Image.FromFile(Application.StartupPath & "/Themes/White/close_Hover.bmp")

        DocumentListPicture.Image = Image.FromFile(Application.StartupPath & "/Themes/White/documentlist.bmp")

        OpenFilesList.BackColor = Color.White
        OpenFilesList.SetColorScheme("White")
        ControlText.ForeColor = Color.Navy
        ControlText.BackColor = Color.White
        FontBackColor.Image = Image.FromFile(Application.StartupPath & "/Themes/White/fontbackcolor.bmp")

        ArtTextButton.BackgroundImage = Image.FromFile(Application.StartupPath & "/Themes/White/coolertext.bmp")
        Text3dButton.BackgroundImage = Image.FromFile(Application.StartupPath & "/Themes/White/3dtext.bmp")
        ArtTextButton.FlatAppearance.BorderColor = Color.Black
        Text3dButton.FlatAppearance.BorderColor = Color.Black
        PictureButton.FlatAppearance.BorderColor = Color.Black
        TextButton.ForeColor = Color.Black
        TextButton.FlatAppearance.BorderColor = Color.Black
        DrawLineButton.ForeColor = Color.Black
        DrawLineButton.FlatAppearance.BorderColor = Color.Black


        ColorPaleteLabel.ForeColor = Color.White
        ColorPaleteLabel.BackColor = Color.Navy

        SetTransparentLink.LinkColor = Color.Blue
        PageSizeLabel.ForeColor = Color.Blue

        RevertImage.Image = Image.FromFile(Application.StartupPath & "/Themes/White/RevertImage.bmp")
        AlignLeftButton.Image = Image.FromFile(Application.StartupPath & "/Themes/White/alignleft.bmp")
        AlignRightButton.Image = Image.FromFile(Application.StartupPath & "/Themes/White/alignright.bmp")
        AlignTops.Image = Image.FromFile(Application.StartupPath & "/Themes/White/aligntops.bmp")
        AlignBottoms.Image = Image.FromFile(Application.StartupPath & "/Themes/White/alignbottoms.bmp")

        SetSetting("Theme", "White")
    End If

    ' Runs for every Mode, so that OpenFilesList repaints with whatever scheme it now holds.
    OpenFilesList.DrawButtons()
    Me.Refresh()
End Sub
''' <summary>
''' The argument works the other way from what it reads as: True disables every control on the
''' current document, and False enables each one. Only the enable path refreshes each control.
''' Controls are handled late-bound, so enabled and refresh are resolved at run time.
''' </summary>
Sub DisableControls(ByVal State As Boolean)
    If State = False Then
        For Each c In Docs(CurrentDoc).Controls
            c.enabled = True

            c.refresh()
        Next
    ElseIf State = True Then
        For Each c In Docs(CurrentDoc).Controls
            c.enabled = False
        Next
    End If
End Sub
Private Sub ChangeViewedDocument(ByVal DocumentName As String)
    UndoStep = 20
    Try
            ' Scans slots 0 through TotalDocs inclusive, and empty slots are skipped. Every
            ' document is hidden, and CurrentDoc becomes the last slot whose DocTag equals
            ' SelectedFilesTabName. If none match, CurrentDoc keeps its old value and that
            ' document is shown again.
            For i As Int16 = 0 To TotalDocs
                If IsNothing(Docs(i)) = False Then
                    Docs(i).Visible = False
                    If Docs(i).DocTag = SelectedFilesTabName Then
                        CurrentDoc = i
                    End If
                End If

            Next


        ' Any exception from here down jumps to the empty outer Catch and skips the remaining
        ' steps. The grid checkbox after the Try still runs.
        Docs(CurrentDoc).Visible = True

        ObjectList.Items.Clear()
        ' "[Background]" is added first, but the list is sorted further down. Selecting index 0
        ' there picks whichever entry sorts first.
        ObjectList.Items.Add("[Background]")

        InitializeZorder()

        For Each a In Docs(CurrentDoc).Controls
            ' The shape container is left out of the object list. Lines are listed by name from
            ' LineShapeCollection instead.
            If a.name = "ShapeContainer777" Then
            Else
                ObjectList.Items.Add(a.Name)
            End If
        Next
        For Each SuperLine As SuperLineShape In Docs(CurrentDoc).LineShapeCollection
            ObjectList.Items.Add(SuperLine.Name)
        Next

        DocHeight.Text = Docs(CurrentDoc).Height
        DocWidth.Text = Docs(CurrentDoc).Width
        Try
            ' The range is the document height minus the visible container height, plus the
            ' horizontal bar's thickness. For example, a 1100-high document in a 600-high
            ' container with a 17-high bar gives 517. If the assignment throws, the bar is hidden.
            VScrollBar1.Maximum = Docs(CurrentDoc).Height - DocumentContainer.Height + HScrollBar1.Height

            VScrollBar1.Visible = True
        Catch
            VScrollBar1.Visible = False
        End Try
        Try
            ' Unlike the vertical bar, this one is shown before its Maximum is set. A throw still
            ' hides it in the Catch.
            HScrollBar1.Visible = True

            HScrollBar1.Maximum = Docs(CurrentDoc).Width - DocumentContainer.Width + VScrollBar1.Width
        Catch
            HScrollBar1.Visible = False
        End Try
        ' Each Value reset has its own Try, so a value outside the bar's range only skips that one
        ' assignment.
        Try
            HScrollBar1.Minimum = 0
            VScrollBar1.Minimum = 0
            Try
                HScrollBar1.Value = 0
            Catch
            End Try
            Try
                VScrollBar1.Value = 0
            Catch
            End Try
        Catch
        End Try
        ObjectList.Sorted = True
        ObjectList.SelectedIndex = 0
        ' PageSetupList indices picked here are 0 Normal 850x1100, 1 GreetingCard 850x1100, 2
        ' BusinessCard, 3 Normal 1100x850 and 4 TriFold 1100x850. BusinessCard is chosen by setup
        ' type alone, whatever the size. Any other size or type combination leaves the current
        ' selection unchanged.
        If Docs(CurrentDoc).SetupType = "BusinessCard" Then
            PageSetupList.SelectedIndex = 2
        End If

        If Docs(CurrentDoc).Width = 850 And Docs(CurrentDoc).Height = 1100 Then
            If Docs(CurrentDoc).SetupType = "Normal" Then
                PageSetupList.SelectedIndex = 0
            End If
            If Docs(CurrentDoc).SetupType = "GreetingCard" Then
                PageSetupList.SelectedIndex = 1
            End If
        End If
        If Docs(CurrentDoc).Width = 1100 And Docs(CurrentDoc).Height = 850 Then
            If Docs(CurrentDoc).SetupType = "Normal" Then
                PageSetupList.SelectedIndex = 3
            End If
            If Docs(CurrentDoc).SetupType = "TriFold" Then
                PageSetupList.SelectedIndex = 4
            End If
        End If


        ' This repeats the reset without per-line guards, so a failure here falls into the outer
        ' Catch.
        HScrollBar1.Minimum = 0
        VScrollBar1.Minimum = 0
        HScrollBar1.Value = 0
        VScrollBar1.Value = 0
    Catch
    End Try

    ' Outside the Try, so an empty Docs(CurrentDoc) slot raises to the caller here.
    ViewGridCheckBox.Checked = Docs(CurrentDoc).Grid

End Sub

''' <summary>
''' Sorts by the numeric order column, then brings each named control to the front in that order, so
''' the highest value ends on top. For example, rows A=2, B=0 and C=1 bring B, then C, then A
''' forward, leaving A uppermost.
''' </summary>
Private Sub ApplyZorder()
    Zorder1.Sort(Zorder1.Columns(1), ComponentModel.ListSortDirection.Ascending)
    For Each row As DataGridViewRow In Zorder1.Rows
        For Each c In Docs(CurrentDoc).Controls
            ' Controls are matched to rows by Name. A row with no matching control is ignored.
            If c.name = row.Cells(0).Value Then
                c.bringtofront()
            End If
        Next
    Next
    ' Clears the flag that UpdateTransperancy raises.
    UpdatingTransperancy = False
End Sub
''' <summary>
''' Rebuilds the Offs window from a copy of the current document. The old document is removed from
''' Offs first and a new one is built with SetDoc. Zorder1 is copied row by row into
''' Offs.DataGridView1, Offs is sized to the new document and shown, and Offs applies the stacking
''' order to its own copy. UpdatingTransperancy stays True for the whole rebuild.
''' </summary>
Sub UpdateTransperancy()
    UpdatingTransperancy = True
    NewDoc = Nothing
    Offs.Controls.Remove(Offs.Doc)
    NewDoc = SetDoc(Docs(CurrentDoc))


    Offs.DataGridView1.Rows.Clear()

    For Each row2 As DataGridViewRow In Zorder1.Rows
        Dim row As DataGridViewRow = New DataGridViewRow
        Dim cell As DataGridViewTextBoxCell = New DataGridViewTextBoxCell
        cell.Value = row2.Cells(0).Value
        row.Cells.Add(cell)
        cell = New DataGridViewTextBoxCell
        ' The order value is copied as an Integer so the grid sorts numerically. Ten then sorts
        ' after 9, not before it as text would.
        cell.Value = CInt(row2.Cells(1).Value)
        row.Cells.Add(cell)

        Offs.DataGridView1.Rows.Add(row)
    Next

    ' The new document is installed and sized before Show and ApplyZorder. This means Offs
    ' restacks controls that are already on it.
    Offs.Doc = NewDoc
    Offs.Width = NewDoc.Width
    Offs.Height = NewDoc.Height

    Offs.Controls.Add(Offs.Doc)

    Offs.Show()
    Offs.ApplyZorder()

    UpdatingTransperancy = False
End Sub
''' <summary>
''' The new row's order value is TotalControls, the count before this call. After InitializeZorder
''' finds three controls, a new key gets 3 and TotalControls becomes 4. The matching control takes
''' that value and is brought to the front, so the newest control sits on top. A control with this
''' Name must already be in the document, or only the row is added.
''' </summary>
Sub AddZorder(ByVal Key As String)
    Dim row As DataGridViewRow = New DataGridViewRow
    Dim cell As DataGridViewTextBoxCell = New DataGridViewTextBoxCell
    cell.Value = Key
    row.Cells.Add(cell)
    cell = New DataGridViewTextBoxCell
    cell.Value = CInt(TotalControls)
    row.Cells.Add(cell)

    Zorder1.Rows.Add(row)
    For Each c In Docs(CurrentDoc).Controls
        If c.name = row.Cells(0).Value Then
            c.zorder = row.Cells(1).Value
            c.bringtofront()
        End If
    Next

    TotalControls = TotalControls + 1
End Sub
''' <summary>
''' Clears both tables and recounts TotalControls from zero. Each control other than the shape
''' container adds one row holding its Name and its own Zorder value. The final sort is by name;
''' ApplyZorder re-sorts by the order column before restacking.
''' </summary>
Private Sub InitializeZorder()
    Zorder1.Rows.Clear()
    Zorder2.Rows.Clear()
    TotalControls = 0
    For Each c In Docs(CurrentDoc).Controls
        If c.name = "ShapeContainer777" Then
        Else
            Dim row As DataGridViewRow = New DataGridViewRow
            Dim cell As DataGridViewTextBoxCell = New DataGridViewTextBoxCell
            cell.Value = c.Name
            row.Cells.Add(cell)
            cell = New DataGridViewTextBoxCell
            cell.Value = c.Zorder
            row.Cells.Add(cell)

            Zorder1.Rows.Add(row)
            TotalControls = TotalControls + 1
        End If
    Next
    Zorder1.Sort(Zorder1.Columns(0), ComponentModel.ListSortDirection.Ascending)

End Sub
End Class
