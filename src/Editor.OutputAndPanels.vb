' Renders the current document to a bitmap, prints it or saves it, keeps the document, rulers and
' scroll bars lined up, and resizes or repaints the side panels. GetSnapShot hides the grid,
' helpers, rulers and panels. It then scrolls the document tile by tile inside DocumentContainer,
' copying each visible tile into an off-screen bitmap, and restores the view before storing the
' result in DocumentToPrint. The print and save commands call it first, and PrintDoc_PrintPage
' later draws whatever DocumentToPrint holds. The panel drag and the rotate buttons share the
' MouseIsDown flag and run their own DoEvents loops inside the MouseDown handler until the
' matching MouseUp clears it.
Partial Public Class Editor
    Inherits System.Windows.Forms.Form

    Private Sub TickTock_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' PrintDoc.Print in Command_Print_Click raises this handler, which draws the bitmap already
    ''' held in DocumentToPrint, so a snapshot has to be taken before printing starts.
    ''' </summary>
    Private Sub PrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDoc.PrintPage
        Dim PrintArea As RectangleF = e.Graphics.VisibleClipBounds
        ' Mono's printer graphics has no clip of its own: there the page is the area to draw on.
        If PrintArea.IsEmpty Then PrintArea = e.PageBounds
        Dim PageWidth As Short = PrintArea.Width
        Dim PageHeight As Short = PrintArea.Height

        ' A document exactly 1100 wide is turned 270 degrees before drawing; RotateFlip turns the
        ' stored bitmap itself rather than a copy of it.
        If Docs(CurrentDoc).Width = 1100 Then
            DocumentToPrint.RotateFlip(RotateFlipType.Rotate270FlipNone)
        End If
        ' The image is shifted left and up by the printable-area margins and widened by twice each
        ' margin, so it spans the whole sheet rather than only the printable part. With a left
        ' margin of 25 and a page width of 800 it is drawn from x = -25 and is 850 wide.
        e.Graphics.DrawImage(DocumentToPrint, -PrintDoc.DefaultPageSettings.PrintableArea.Left, -PrintDoc.DefaultPageSettings.PrintableArea.Top, PageWidth + (PrintDoc.DefaultPageSettings.PrintableArea.Left * 2), PageHeight + (PrintDoc.DefaultPageSettings.PrintableArea.Top * 2))

    End Sub

    ''' <summary>
    ''' Renders the current document at full size into a new bitmap, stores it in DocumentToPrint
    ''' and returns it. Grid, helpers, panels, rulers and the scroll offset all change while it
    ''' runs, and they are set back before it returns.
    ''' </summary>
    Private Function GetSnapShot(ByVal sender As System.Object, ByVal e As System.EventArgs) As Bitmap

        ' Records which overlays were on, so that only those are switched back on at the end.
        Dim GridWasShown As Boolean = False
        Dim HelpersWereShown As Boolean = False
        If Docs(CurrentDoc).Grid Then
            Docs(CurrentDoc).Grid = False
            GridWasShown = True
        End If
        If Docs(CurrentDoc).ShowHelperStuff Then
            Docs(CurrentDoc).ShowHelperStuff = False
            HelpersWereShown = True
        End If

        Dim Snapshot As New Bitmap(Docs(CurrentDoc).Width, Docs(CurrentDoc).Height)
        Dim SnapshotGraphics As Graphics = Graphics.FromImage(Snapshot)

        ' Hides each control that could overlap the document, so the screen copy holds only the
        ' page.
        HorzRuler.Visible = False
        VertRuler.Visible = False
        Panel_ObjectCaptoin.Visible = False
        ToolboxPanel.Visible = False
        ObjectPanel.Visible = False
        ColorPaletPanel.Visible = False
        ' memImage is created to match the container's graphics and receives the tiles; Snapshot,
        ' a plain bitmap of the same size, is the image kept at the end.
        Dim Tempgraphic As Graphics = DocumentContainer.CreateGraphics
        Dim memImage As New Bitmap(Docs(CurrentDoc).Width, Docs(CurrentDoc).Height, Tempgraphic)
        Dim memIgraphic As Graphics = Graphics.FromImage(memImage)


        ' Both device contexts stay acquired for the whole tile loop; a Graphics can't be drawn on
        ' through GDI+ while its handle is held.
        Dim hdc As IntPtr = memIgraphic.GetHdc
        Dim hdcDest As IntPtr = Tempgraphic.GetHdc
        Dim PageHeight As Integer = Docs(CurrentDoc).Height
        Dim PageWidth As Integer = Docs(CurrentDoc).Width
        ObjectList.SelectedItem = "[Background]"


        ' The document is copied one container-sized tile at a time. For each tile it is scrolled
        ' so that tile fills the container, repainted, then copied to the same offset in memImage.
        ' Under Mono the scrolled page is painted on screen only once its events are handled, hence
        ' the DoEvents before each copy.
        Dim FullRows As Integer = PageHeight \ DocumentContainer.Height
        ' Worked example: a page 1100 high in a container 500 high gives FullRows = 2 and
        ' RowRemainder = 100.
        Dim RowRemainder As Single = PageHeight Mod DocumentContainer.Height

        Dim FullColumns As Integer = PageWidth \ DocumentContainer.Width
        Dim ColumnRemainder As Single = PageWidth Mod DocumentContainer.Width
        Dim Row As Short
        Dim Column As Short
        Dim TileX As Short
        Dim TileY As Short
        ' Columns and rows both run to the full count inclusive, so one more tile starts at the
        ' last full boundary; any part of it past memImage's edge is clipped by the copy.
        For Column = 0 To CShort(FullColumns)
            TileX = CShort(Column * DocumentContainer.Width)
            ' Setting a negative Left on the document slides the wanted tile into the container's
            ' view.
            Docs(CurrentDoc).Left = -(TileX)

            ' With a page 1100 high and a container 500 high, the rows copy at TileY 0, 500 and
            ' 1000. The last one holds the final 100 pixels, and the rest of that tile falls
            ' outside memImage.
            For Row = 0 To CShort(FullRows)
                TileY = CShort(Row * DocumentContainer.Height)
                Docs(CurrentDoc).Top = -(TileY)
                DocumentContainer.Refresh()
                Application.DoEvents()
                ' Copies the whole visible container area, starting at its top-left corner, into
                ' memImage at the tile's offset.
                BitBlt(hdc, TileX, TileY, DocumentContainer.Width, DocumentContainer.Height, hdcDest, 0, 0, SRC)
            Next

            ' For a partial last row the copy starts Height - RowRemainder pixels down the
            ' container. With 1100 and 500 that is 400.
            If RowRemainder > 0 Then
                ' Here TileY is FullRows * Height + RowRemainder, which is 1100 for a page 1100
                ' high and a container 500 high.
                TileY = CShort(FullRows * DocumentContainer.Height + RowRemainder)

                Docs(CurrentDoc).Top = -(TileY)
                DocumentContainer.Refresh()
                Application.DoEvents()
                BitBlt(hdc, TileX, TileY, DocumentContainer.Width, DocumentContainer.Height, hdcDest, 0, CType(DocumentContainer.Height - RowRemainder, Int32), SRC)
            End If
        Next

        ' A leftover strip ColumnRemainder wide is copied as one last column, tile by tile down
        ' the page, with the same partial-row step at its foot. Its source starts Width -
        ' ColumnRemainder pixels across the container.
        If ColumnRemainder > 0 Then
            TileX = CShort(FullColumns * DocumentContainer.Width + ColumnRemainder)
            For Row = 0 To CShort(FullRows)
                TileY = CShort(Row * DocumentContainer.Height)
                Docs(CurrentDoc).Top = -(TileY)
                DocumentContainer.Refresh()
                Application.DoEvents()
                BitBlt(hdc, TileX, TileY, DocumentContainer.Width, DocumentContainer.Height, hdcDest, CType(DocumentContainer.Width - ColumnRemainder, Int32), 0, SRC)
            Next
            If RowRemainder > 0 Then
                TileY = CShort(FullRows * DocumentContainer.Height + RowRemainder)
                Docs(CurrentDoc).Top = -(TileY)
                DocumentContainer.Refresh()
                Application.DoEvents()

                BitBlt(hdc, TileX, TileY, DocumentContainer.Width, DocumentContainer.Height, hdcDest, CType(DocumentContainer.Width - ColumnRemainder, Int32), CType(DocumentContainer.Height - RowRemainder, Int32), SRC)

            End If
        End If
        ' Calling the scroll handlers puts the document and rulers back at the positions the
        ' scroll bars still hold, which undoes the tiling offsets.
        VScrollBar1_Scroll(sender, Nothing)
        HScrollBar1_Scroll(sender, Nothing)
        ' Both device contexts must be released before their Graphics are drawn on or disposed
        ' below.
        Tempgraphic.ReleaseHdc()
        memIgraphic.ReleaseHdc()


        Dim SnapshotArea As RectangleF = SnapshotGraphics.VisibleClipBounds
        ' SnapshotArea is the bitmap's own bounds, the same size as memImage, so the centring
        ' offset comes to 0, 0. For 850 by 1100, the halves 425 and 550 cancel.
        Dim Centre As New PointF(CSng(SnapshotArea.Width / 2 - memImage.Width / 2), CSng(SnapshotArea.Height / 2 - memImage.Height / 2))
        SnapshotGraphics.DrawImage(memImage, Centre)
        SnapshotGraphics.Dispose()
        memIgraphic.Dispose()
        memImage.Dispose()
        Tempgraphic.Dispose()

        ' The print handler and the save command read DocumentToPrint, not the value this function
        ' returns.
        DocumentToPrint = Snapshot


        Panel_ObjectCaptoin.Visible = True
        ToolboxPanel.Visible = True

        ObjectPanel.Visible = True
        ColorPaletPanel.Visible = True
        ' Editor_Resize lays the form out again now that the panels are visible.
        Editor_Resize(sender, e)
        HorzRuler.Visible = True
        VertRuler.Visible = True
        If GridWasShown Then Docs(CurrentDoc).Grid = True
        If HelpersWereShown Then Docs(CurrentDoc).ShowHelperStuff = True
        Return Snapshot
    End Function

    ''' <summary>
    ''' Saves the current document as a .bmp. A fresh snapshot is taken first, and the dialog then
    ''' opens in the Pictures folder with the document's tag, minus ".apm", as the file name.
    ''' </summary>
    Private Sub SaveImageof_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveImageof.Click
        UnSelectControls()
        GetSnapShot(sender, e)


        ' Reset clears any filter or name left over from other uses of the shared dialog.
        SaveFile.Reset()
        SaveFile.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyPictures.ToString
        SaveFile.FileName = Docs(CurrentDoc).DocTag.Replace(".apm", "")
        SaveFile.Filter = "Bitmap|*.bmp"
        If SaveFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Nothing is written when the dialog is cancelled.
            DocumentToPrint.Save(SaveFile.FileName, System.Drawing.Imaging.ImageFormat.Bmp)
        End If

    End Sub

    ''' <summary>
    ''' Text that can't be taken as a height makes the document as high as the container.
    ''' </summary>
    Private Sub DocHeight_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DocHeight.TextChanged
        Try
            Docs(CurrentDoc).Height = DocHeight.Text
            VertRuler.Height = CInt(DocHeight.Text)
        Catch
            Docs(CurrentDoc).Height = DocumentContainer.Height

        End Try
        ' The scroll range is the part of the page below the container: a page 1100 high in a
        ' container 500 high gives Maximum 600. Value goes back to 0 before Maximum changes.
        VScrollBar1.Minimum = 0
        VScrollBar1.Value = 0
        VScrollBar1.Maximum = CInt(Docs(CurrentDoc).Height - DocumentContainer.Height)


    End Sub

    Private Sub DocWidth_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DocWidth.TextChanged
        Try
            Docs(CurrentDoc).Width = DocWidth.Text
            HorzRuler.Width = CInt(DocWidth.Text)
        Catch
            Docs(CurrentDoc).Width = DocumentContainer.Width


        End Try

        HScrollBar1.Minimum = 0
        HScrollBar1.Value = 0
        ' The horizontal range also adds VScrollBar1.Width: a page 850 wide in a container 600
        ' wide with a bar 17 wide gives 267.
        HScrollBar1.Maximum = CInt(Docs(CurrentDoc).Width - DocumentContainer.Width + VScrollBar1.Width)
    End Sub
    ''' <summary>
    ''' Moves the document up inside the container by the bar's value and moves the vertical ruler
    ''' with it. A value of 200 puts the document at Top -200 and the ruler 200 above the
    ''' container's top. Other handlers also call it directly with Nothing as the event argument.
    ''' </summary>
    Private Sub VScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
        Docs(CurrentDoc).Top = -(VScrollBar1.Value)
        VertRuler.Top = Docs(CurrentDoc).Top + DocumentContainer.Top

        VertRuler.Refresh()

    End Sub

    ''' <summary>
    ''' Does the same as the vertical handler for the horizontal axis; any exception while moving
    ''' the document or ruler is caught and ignored.
    ''' </summary>
    Private Sub HScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll
        Try
            Docs(CurrentDoc).Left = -(HScrollBar1.Value)
            HorzRuler.Left = DocumentContainer.Left + Docs(CurrentDoc).Left
            HorzRuler.Refresh()
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Takes a snapshot first. For business and greeting cards it then replaces DocumentToPrint
    ''' with the image their compile functions return; other setup types print the snapshot as it
    ''' is.
    ''' </summary>
    Private Sub Command_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command_Print.Click
        UnSelectControls()

        Select Case Docs(CurrentDoc).SetupType
            Case "BusinessCard"
                Dim snapshot As Bitmap = GetSnapShot(sender, e)
                DocumentToPrint = CompileBusinessCard(snapshot, False)
            Case "GreetingCard"
                Dim snapshot As Bitmap = GetSnapShot(sender, e)
                DocumentToPrint = CompileGreetingCard(snapshot)
            Case Else
                GetSnapShot(sender, e)
        End Select


        ' Failures from the print dialog or the printer are shown to the user.
        Try
            Dim Printresult As DialogResult = PrintDialog1.ShowDialog
            If Printresult = Windows.Forms.DialogResult.OK Then
                ' The chosen printer settings reach PrintDoc only when the dialog returns OK;
                ' otherwise nothing is printed.
                PrintDoc.PrinterSettings = PrintDialog1.PrinterSettings
                PrintDoc.Print()

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' UpdateBlits is the same flag that the rotate and 3D text handlers set once they have
        ' changed the picture.
        UpdateBlits = True

    End Sub



    Private Sub Menu_Boolean_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Menu_Boolean.Opening

    End Sub

    Private Sub PropertyList_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PropertyList.CellContentClick


    End Sub


    Private Sub Menu_RightClick_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Menu_RightClick.Opening


    End Sub

    Private Sub RevertImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RevertImage.Click
        ' Only these two object types have stored original sizes restored; any other selected
        ' object is left untouched.
        If MyControl.type = "SuperPictureBox" Or MyControl.type = "Super3dText" Then
            MyControl.height = MyControl.origheight
            MyControl.width = MyControl.origwidth
        End If
    End Sub

    ''' <summary>
    ''' Draws a 2-pixel frame inset by 1 pixel, lime in the Black colour mode and blue otherwise,
    ''' and disposes the pen afterwards.
    ''' </summary>
    Private Sub ToolboxPanel_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ToolboxPanel.Paint
        Dim Bounds As New Rectangle(1, 1, ToolboxPanel.Width - 2, ToolboxPanel.Height - 2)
        Dim p As Pen
        If ColorMode = "Black" Then
            p = New Pen(Color.Lime, 2)
        Else
            p = New Pen(Color.Blue, 2)
        End If
        e.Graphics.DrawRectangle(p, Bounds)
        p.Dispose()
    End Sub

    Private Sub Editor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        ' MainformFocused is cleared here and set again by Editor_PreviewKeyDown on the next key
        ' press.
        MainformFocused = False
    End Sub

    Private Sub Editor_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp


    End Sub

    Private Sub ExpandLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExpandLeft.Click


    End Sub

    Private Sub ObjectPanel_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ObjectPanel.MouseDown
        ' BringToFront runs on every press, even when no resize follows.
        Me.BringToFront()
        ' Only a press on the drag edge that MouseMove found resizes the panel.
        If adjustobjectpanel = False Then Exit Sub
        Dim MouseX As Short = Cursor.Position.X
        MouseIsDown = True
        Dim MyStartWidth As Short = ObjectPanel.Width
        Dim Mouse_Start As Short = Cursor.Position.X
        ' The resize runs inside this handler, pumping messages until MouseUp clears MouseIsDown.
        ' The rotate buttons use the same flag.
        While MouseIsDown
            System.Windows.Forms.Application.DoEvents()
            ' The new width is the start width plus how far the cursor has moved since the press,
            ' both read in screen coordinates; starting at 200 and moving 40 to the right gives
            ' 240.
            ObjectPanel.Width = MyStartWidth + (Cursor.Position.X - Mouse_Start)

            ' The child controls follow the panel, 5 pixels narrower than it.
            ObjectList.Width = ObjectPanel.Width - 5
            ObjectListLabel.Width = ObjectPanel.Width - 5
            ObjectSettingsLabel.Width = ObjectPanel.Width - 5
            PropertyList.Width = ObjectPanel.Width - 5

            ObjectPanel.Refresh()

            If ObjectPanel.Width < 10 Then
                ObjectPanel.Width = 10
            End If

        End While


    End Sub

    Private Sub ObjectPanel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ObjectPanel.MouseLeave
        ObjectPanel.Cursor = Cursors.Default
    End Sub

    Private Sub ObjectPanel_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ObjectPanel.MouseMove


        ' The last 3 pixels of the panel act as the drag edge. With a width of 200, e.X from 197
        ' upward shows the resize cursor and arms ObjectPanel_MouseDown.
        If e.X >= ObjectPanel.Width - 3 Then
            ObjectPanel.Cursor = Cursors.SizeWE
            adjustobjectpanel = True
        Else
            ObjectPanel.Cursor = Cursors.Default
            adjustobjectpanel = False
        End If


    End Sub

    Private Sub ObjectPanel_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ObjectPanel.MouseUp
        ' Clearing MouseIsDown ends the resize loop in ObjectPanel_MouseDown.
        MouseIsDown = False

    End Sub

    ''' <summary>
    ''' Draws the same 2-pixel border as the toolbox panel, in the colour of the current mode.
    ''' </summary>
    Private Sub ObjectPanel_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ObjectPanel.Paint
        Dim bounds As New Rectangle(1, 1, ObjectPanel.Width - 2, ObjectPanel.Height - 2)
        If ColorMode = "Black" Then

            Dim p As New Pen(Color.Lime, 2)
            e.Graphics.DrawRectangle(p, bounds)
        Else
            Dim p As New Pen(Color.Blue, 2)
            e.Graphics.DrawRectangle(p, bounds)
        End If
    End Sub

    Private Sub DocumentContainer_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles DocumentContainer.Paint

    End Sub

    ''' <summary>
    ''' Opens the 3D text dialog with the editor's font list and the document's back colour. Unless
    ''' the dialog reports "Cancel", the new object is then added to the list, the z-order and the
    ''' selection.
    ''' </summary>
    Private Sub Text3dButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text3dButton.Click
        Text3dForm = New _3dText
        ' Text3dName is reset to "None" before the dialog opens; the loop below waits until
        ' something sets it to another value.
        Text3dName = "None"
        Text3dForm.EditType = False
        Text3dForm.Fonts.Items.Clear()
        For i As Short = 0 To Fonts.Items.Count - 1
            Text3dForm.Fonts.Items.Add(Fonts.Items(CInt(i)))
        Next
        With Text3dForm
            .LightingType.SelectedText = "Omni"
            .LightingType.Text = "Omni"
            .ClearColor = Docs(CurrentDoc).BackColor
            .ShowDialog()
        End With
        ' ShowDialog is modal, so this loop only spins if Text3dName is still "None" after the
        ' dialog has closed, pumping messages until the name changes.
        While Text3dName = "None"
            System.Windows.Forms.Application.DoEvents()
        End While
        If Text3dName <> "Cancel" Then
            ObjectList.Items.Add(Text3dName)
            ' Under Mono the sorted list re-selects its selected item when one is added before it.
            MyControl = Docs(CurrentDoc).Controls(Text3dName)
            AddZorder(Text3dName)
            UnSelectControls()
            SelectedObjects.Add(MyControl, Nothing)
            ObjectList.SelectedItem = MyControl.name
            Objectlist_SelectedIndexChanged(sender, e)
        Else
            ' On cancel nothing is added, and UpdateBlits is set instead.
            UpdateBlits = True
        End If
    End Sub

    Private Sub RotateDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RotateDown.Click

    End Sub

    ''' <summary>
    ''' Turns the selected object down one degree about every 15 ms while the button is held, until
    ''' RotateDown_MouseUp clears MouseIsDown. The wait between steps pumps messages, so the form
    ''' and its MouseUp stay live.
    ''' </summary>
    Private Sub RotateDown_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RotateDown.MouseDown
        MouseIsDown = True

        While MouseIsDown
            Windows.Forms.Application.DoEvents()
            Dim starttimex As Date = Now()
            Dim timepassed As TimeSpan = Nothing
            ' A TimeSpan set to Nothing is zero, so this wait always runs at least once.
            While (timepassed.Milliseconds < 15)
                timepassed = Now().Subtract(starttimex)
                Windows.Forms.Application.DoEvents()
            End While
            Try
                ' A rotation at 0 or below is set to 359 before the decrement, so the stored angle
                ' doesn't go negative: 0 becomes 358.
                If MyControl.rotation <= 0 Then
                    MyControl.rotation = 359
                End If
                MyControl.rotation = MyControl.rotation - 1
                MyControl.rotationchanged = True
                MyControl.refresh()
            Catch
            End Try
        End While


    End Sub

    Private Sub RotateDown_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RotateDown.MouseUp
        MouseIsDown = False
        ' Once the hold loop has ended, UpdateBlits is set a single time.
        UpdateBlits = True
    End Sub

    ''' <summary>
    ''' Turns the selected object up one degree per step, waiting about 250 ms between steps; this
    ''' is the counterpart of RotateDown.
    ''' </summary>
    Private Sub RotateUp_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RotateUp.MouseDown
        MouseIsDown = True

        While MouseIsDown
            Windows.Forms.Application.DoEvents()
            Dim starttimex As Date = Now()
            Dim timepassed As TimeSpan = Nothing
            Dim currenttime As Date
            While (timepassed.Milliseconds < 250)
                currenttime = Now()
                timepassed = currenttime.Subtract(starttimex)
                Windows.Forms.Application.DoEvents()
            End While
            MyControl.rotation = MyControl.rotation + 1
            MyControl.rotationchanged = True
            MyControl.refresh()
            ' The wrap is checked after the refresh, so an angle that reaches 359 is drawn at 359
            ' and only then set to 0.
            If MyControl.rotation >= 359 Then
                MyControl.rotation = 0
            End If
        End While
    End Sub

    Private Sub RotateUp_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RotateUp.MouseUp
        MouseIsDown = False

        UpdateBlits = True
    End Sub

    Private Sub FontSize_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FontSize.TextChanged
        ' Applies the typed size and the font named in Fonts to each selected object while keeping
        ' that object's own style; nothing happens while DoNotExecute is set.
        If DoNotExecute Then Exit Sub
        Dim SelectedObject As Object
        Dim newfont As Font = Nothing
        Try
            For Each SelectedObject In SelectedObjects
                ' A size that CSng can't convert throws on the first object, and the Catch then
                ' leaves every object unchanged. A failure partway through leaves the earlier
                ' objects already updated.
                newfont = New Font(Fonts.Text, CSng(FontSize.Text), CType(SelectedObject.font.style, FontStyle))
                SelectedObject.Font = newfont
            Next
        Catch
        End Try
    End Sub

    Private Sub ObjectListLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ObjectListLabel.Click

    End Sub

    Private Sub ObjectListLabel_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ObjectListLabel.Paint



    End Sub

    Private Sub ObjectSettingsLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ObjectSettingsLabel.Click

    End Sub

    Private Sub ObjectSettingsLabel_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ObjectSettingsLabel.Paint
        ' Besides drawing the border, this paint handler sets the label's colours for the current
        ' mode.
        Dim Bounds As New Rectangle(1, 1, ObjectSettingsLabel.Width - 1, ObjectSettingsLabel.Height - 1)
        If ColorMode = "Black" Then


            Dim p As New Pen(Color.Lime, 2)
            e.Graphics.DrawRectangle(p, Bounds)
            ' 255 / 4 is 63.75, which the Integer parameters round to 64, giving a dark grey.
            ObjectSettingsLabel.BackColor = Color.FromArgb(255 / 4, 255 / 4, 255 / 4)
            ObjectSettingsLabel.ForeColor = Color.Lime
        Else
            Dim p As New Pen(Color.Blue, 2)
            e.Graphics.DrawRectangle(p, Bounds)

            ObjectSettingsLabel.BackColor = Color.GhostWhite
            ObjectSettingsLabel.ForeColor = Color.Blue
        End If
    End Sub

    Private Sub Editor_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel

        ' A positive delta scrolls up, a negative one down, and each step is 15 pixels, clamped to
        ' the bar's range.
        If e.Delta > 0 Then
            If VScrollBar1.Value > 15 Then
                VScrollBar1.Value = VScrollBar1.Value - 15
            Else
                VScrollBar1.Value = 0
            End If

        Else
            If VScrollBar1.Value < VScrollBar1.Maximum - 15 Then
                VScrollBar1.Value = VScrollBar1.Value + 15
            Else
                VScrollBar1.Value = VScrollBar1.Maximum
            End If
        End If
        ' Setting Value in code doesn't raise Scroll, so the handler is called directly to move
        ' the document and the ruler.
        VScrollBar1_Scroll(sender, Nothing)
    End Sub

    ''' <summary>
    ''' Draws a 1-pixel frame 2 pixels outside EditorPanel, lime in the Black mode and navy
    ''' otherwise.
    ''' </summary>
    Private Sub Editor_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        If ColorMode = "Black" Then
            e.Graphics.DrawRectangle(Pens.Lime, EditorPanel.Left - 2, EditorPanel.Top - 2, EditorPanel.Width + 4, EditorPanel.Height + 4)
        Else
            e.Graphics.DrawRectangle(Pens.Navy, EditorPanel.Left - 2, EditorPanel.Top - 2, EditorPanel.Width + 4, EditorPanel.Height + 4)

        End If
    End Sub

    Private Sub Editor_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Me.PreviewKeyDown
        MainformFocused = True
    End Sub
End Class
