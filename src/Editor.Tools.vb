' Event handlers for the editor form's tool area: picking a colour from a palette image, fixed
' swatches or the colour dialog, dragging the palette panel, drawing a new line shape, aligning
' and resizing objects, showing the grid, and stepping through undo and redo. Most colour handlers
' share one path: the colour goes into SelectedColor.BackColor, SetColor applies it, UpdateBlits
' is set, MyControl is refreshed and Objectlist_SelectedIndexChanged runs again so the object list
' and selection stay in step. The panel drag and the line tool are loops that call
' Application.DoEvents until another handler clears a shared flag (MoveTbox, DrawLine or cancel).
' Every document action works on Docs(CurrentDoc).
Imports System.Drawing.Text
Imports System.Math
Partial Public Class Editor
    Inherits System.Windows.Forms.Form

    Private Sub FullScreenButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FullScreenButton.Click
        ' ViewMode switches between "Normal" and "FullScreen". Any other value is left as it is,
        ' but the resize below still runs.
        Select Case ViewMode
            Case "Normal"
                ViewMode = "FullScreen"
            Case "FullScreen"
                ViewMode = "Normal"

        End Select
        ' HoldCommandCenter is set to True before each of the two Editor_Resize calls, so both
        ' passes start with it True whatever the first pass does to it.
        HoldCommandCenter = True
        Editor_Resize(sender, e)
        HoldCommandCenter = True
        Editor_Resize(sender, e)

    End Sub

    Private Sub ExtenedColorPalete_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExtenedColorPalete.MouseCaptureChanged

    End Sub
    ''' <summary>
    ''' Takes the colour under the mouse from the palette's background image, which is tiled over
    ''' the panel: the pixel is the click point modulo the image's size.
    ''' </summary>
    Private Sub ExtenedColorPalete_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ExtenedColorPalete.MouseClick
        Dim Bm As Bitmap = ExtenedColorPalete.BackgroundImage

        ' The coordinates wrap at the image size. With a 100x50 image, a click at (230,70) reads
        ' pixel (30,20).
        SelectedColor.BackColor = Bm.GetPixel(e.X Mod Bm.Width, e.Y Mod Bm.Height)
        ' CurrentColor is kept in step with the picked colour here. The swatch handlers below
        ' update only SelectedColor.
        CurrentColor = SelectedColor.BackColor
        ' Any exception from SetColor is ignored, so the redraw and the list refresh below still
        ' run.
        Try
            SetColor()
        Catch
        End Try
        UpdateBlits = True
        MyControl.refresh()
        Objectlist_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub ExtenedColorPalete_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ExtenedColorPalete.Paint

    End Sub
    Private Sub ColorPaleteLabel_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ColorPaleteLabel.MouseDown

        ' Drag loop: MoveTbox stays True until ColorPaleteLabel_MouseUp clears it. DoEvents lets
        ' that MouseUp, and painting, run while the panel follows the cursor.
        ColorPaletPanel.BringToFront()
        MoveTbox = True
        Dim xa As Short
        Dim ya As Short
        ' The grab point inside the label is recorded so the panel keeps the same offset under the
        ' cursor for the whole drag.
        xa = e.X
        ya = e.Y
        Do While MoveTbox = True
            Application.DoEvents()
            ' Screen cursor coordinates are converted to form coordinates by subtracting the
            ' form's position and the grab offset, with a further 25 taken off Top. With the
            ' cursor at (500,300), the form at (100,50) and a grab at (10,5), Left = 390 and Top =
            ' 220.
            ColorPaletPanel.Top = Cursor.Position.Y - Me.Top - ya - 25
            ColorPaletPanel.Left = Cursor.Position.X - Me.Left - xa

        Loop
    End Sub

    Private Sub ColorPaleteLabel_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ColorPaleteLabel.MouseUp
        MoveTbox = False
    End Sub

    Private Sub ColorPaletPanel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ColorPaletPanel.Paint
        ' The border colour follows ColorMode: lime when it is "Black", navy otherwise. Width-2
        ' and Height-2 keep the one-pixel outline inside the panel.
        If ColorMode = "Black" Then
            e.Graphics.DrawRectangle(Pens.Lime, 0, 0, ColorPaletPanel.Width - 2, ColorPaletPanel.Height - 2)
        Else
            e.Graphics.DrawRectangle(Pens.Navy, 0, 0, ColorPaletPanel.Width - 2, ColorPaletPanel.Height - 2)
        End If
    End Sub
    Private Sub SetTransparentLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles SetTransparentLink.LinkClicked


        ' The properties are set late-bound, so each selected object must expose the member named
        ' by ColorDestination. If ColorDestination matches none of the three cases, the object is
        ' left unchanged.
        For Each o In SelectedObjects

            Select Case ColorDestination
                Case "Forecolor"
                    o.forecolor = Color.Transparent
                Case "Backcolor"
                    o.backcolor = Color.Transparent
                Case "Outline Color"
                    o.outlinecolor = Color.Transparent
            End Select



        Next
        UpdateBlits = True
        MyControl.refresh()
        Objectlist_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub ColorPaleteLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorPaleteLabel.Click

    End Sub
    ''' <summary>
    ''' Swatch handler: copies the swatch's BackColor into SelectedColor, applies it with SetColor
    ''' and ignores any error, then forces a redraw and reruns the list selection handler. The
    ''' PictureBox swatch handlers below repeat these same steps with their own control.
    ''' </summary>
    Private Sub Color1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Color1.Click
        SelectedColor.BackColor = Color1.BackColor
        Try
            SetColor()
        Catch
        End Try

        UpdateBlits = True
        MyControl.refresh()
        Objectlist_SelectedIndexChanged(sender, e)

    End Sub
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        SelectedColor.BackColor = PictureBox1.BackColor
        Try
            SetColor()
        Catch
        End Try

        UpdateBlits = True
        MyControl.refresh()
        Objectlist_SelectedIndexChanged(sender, e)

    End Sub

    Private Sub PictureBox5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox5.Click

        ' Same steps as the other swatches. The redraw runs even if SetColor fails.
        SelectedColor.BackColor = PictureBox5.BackColor
        Try
            SetColor()
        Catch
        End Try

        UpdateBlits = True
        MyControl.refresh()
        Objectlist_SelectedIndexChanged(sender, e)

    End Sub

    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        SelectedColor.BackColor = PictureBox3.BackColor
        Try
            SetColor()
        Catch
        End Try

        UpdateBlits = True
        MyControl.refresh()
        Objectlist_SelectedIndexChanged(sender, e)

    End Sub

    Private Sub PictureBox7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox7.Click
        SelectedColor.BackColor = PictureBox7.BackColor
        Try
            SetColor()
        Catch
        End Try

        UpdateBlits = True
        MyControl.refresh()
        Objectlist_SelectedIndexChanged(sender, e)

    End Sub

    Private Sub PictureBox6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox6.Click

        SelectedColor.BackColor = PictureBox6.BackColor
        Try
            SetColor()
        Catch
        End Try

        UpdateBlits = True
        MyControl.refresh()
        Objectlist_SelectedIndexChanged(sender, e)
    End Sub


    Private Sub PictureBox9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox9.Click
        SelectedColor.BackColor = PictureBox9.BackColor
        Try
            SetColor()
        Catch
        End Try

        UpdateBlits = True
        MyControl.refresh()
        Objectlist_SelectedIndexChanged(sender, e)

    End Sub

    Private Sub PictureBox8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox8.Click

        ' Same swatch steps, using PictureBox8's colour.
        SelectedColor.BackColor = PictureBox8.BackColor
        Try
            SetColor()
        Catch
        End Try

        UpdateBlits = True
        MyControl.refresh()
        Objectlist_SelectedIndexChanged(sender, e)


    End Sub

    Private Sub PictureBox12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox12.Click
        SelectedColor.BackColor = PictureBox12.BackColor
        Try
            SetColor()
        Catch
        End Try

        UpdateBlits = True
        MyControl.refresh()
        Objectlist_SelectedIndexChanged(sender, e)

    End Sub

    Private Sub PictureBox11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox11.Click
        SelectedColor.BackColor = PictureBox11.BackColor
        Try
            SetColor()
        Catch
        End Try

        UpdateBlits = True
        MyControl.refresh()
        Objectlist_SelectedIndexChanged(sender, e)

    End Sub

    Private Sub PictureBox10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox10.Click
        SelectedColor.BackColor = PictureBox10.BackColor
        Try
            SetColor()
        Catch
        End Try

        UpdateBlits = True
        MyControl.refresh()
        Objectlist_SelectedIndexChanged(sender, e)

    End Sub

    Private Sub PictureBox17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox17.Click
        SelectedColor.BackColor = PictureBox17.BackColor
        Try
            SetColor()
        Catch
        End Try

        UpdateBlits = True
        MyControl.refresh()
        Objectlist_SelectedIndexChanged(sender, e)

    End Sub

    Private Sub PictureBox16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox16.Click
        SelectedColor.BackColor = PictureBox16.BackColor
        Try
            SetColor()
        Catch
        End Try

        UpdateBlits = True
        MyControl.refresh()
        Objectlist_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub PictureBox15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox15.Click
        SelectedColor.BackColor = PictureBox15.BackColor
        Try
            SetColor()
        Catch
        End Try

        UpdateBlits = True
        MyControl.refresh()
        Objectlist_SelectedIndexChanged(sender, e)

    End Sub

    Private Sub PictureBox14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox14.Click
        SelectedColor.BackColor = PictureBox14.BackColor
        Try
            SetColor()
        Catch
        End Try

        UpdateBlits = True
        MyControl.refresh()
        Objectlist_SelectedIndexChanged(sender, e)

    End Sub

    Private Sub PictureBox13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox13.Click
        SelectedColor.BackColor = PictureBox13.BackColor
        Try
            SetColor()
        Catch
        End Try

        UpdateBlits = True
        MyControl.refresh()
        Objectlist_SelectedIndexChanged(sender, e)

    End Sub

    Private Sub MoreColorsLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles MoreColorsLink.LinkClicked
        ' Cancelling the dialog, or any result other than OK, leaves the current colour untouched
        ' and skips the redraw.
        If colors.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        SelectedColor.BackColor = colors.Color
        Try
            SetColor()
        Catch
        End Try

        UpdateBlits = True
        MyControl.refresh()
        Objectlist_SelectedIndexChanged(sender, e)
    End Sub
    Enum ExpandType
        Large
        Normal
        Smush
    End Enum

    Private Sub RotateUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RotateUp.Click


    End Sub

    Private Sub RotateUp_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles RotateUp.MouseEnter

    End Sub

    Private Sub DocumentListPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DocumentListPicture.Click


    End Sub
    Private Sub Button6_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' This is a Boolean toggle. The second case compares DrawState with x, which is True, so a
        ' True DrawState becomes False and a False one becomes True.
        Dim x As Boolean = True
        Dim y As Boolean = DrawState
        Select Case y
            Case False
                DrawState = True


            Case x
                DrawState = False

        End Select
    End Sub

    Private Sub PictureBox18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox18.Click
        SelectedColor.BackColor = PictureBox18.BackColor
        Try
            SetColor()
        Catch
        End Try

        UpdateBlits = True
        MyControl.refresh()
        Objectlist_SelectedIndexChanged(sender, e)

    End Sub

    Private Sub GridTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridTimer.Tick
        Try

            ' Each tick redraws the grid on the current document only while its Grid flag is set.
            ' Any exception, for example from indexing Docs, is ignored and that tick does
            ' nothing.
            If Docs(CurrentDoc).Grid = True Then
                Docs(CurrentDoc).DrawGrid()

            End If
        Catch
        End Try
    End Sub

    Private Sub Menu_Load_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Menu_Load.Opening

    End Sub

    Private Sub LineShape1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub DrawLineButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrawLineButton.Click

        Dim background As Bitmap
        ' cancel acts as a toggle. It is False only while a line draw is in progress, so a click
        ' then ends the waiting loop started by the earlier click. When cancel is True, the click
        ' starts a new draw.
        If cancel = False Then
            cancel = True
            AddaControl = False
            DrawLine = False
            DisableControls(False)
        Else

            cancel = False
            DrawLine = True
            AddaControl = True
            DisableControls(True)
            Docs(CurrentDoc).Cursor = Cursors.Cross
            ModelLine.BringToFront()
            ' The document's background image is taken off for the drawing and kept in background.
            ' It is put back after the loop whether the draw finishes or is cancelled.
            If IsNothing(Docs(CurrentDoc).BackgroundImage) = False Then
                background = Docs(CurrentDoc).BackgroundImage
                Docs(CurrentDoc).BackgroundImage = Nothing
                UpdateBlits = True
            End If
            ' The loop only pumps messages and keeps focus on the document. It ends when another
            ' handler sets DrawLine to False after the drawing gesture, or when cancel becomes
            ' True.
            Do While DrawLine = True

                Application.DoEvents()
                Dim y As Boolean = Docs(CurrentDoc).Focused

                If y = False Then

                    ' If the document loses focus during the draw, it is enabled and focused again
                    ' so it keeps receiving the drawing input.
                    Docs(CurrentDoc).Enabled = True


                    Docs(CurrentDoc).Select()
                    Docs(CurrentDoc).Focus()

                End If

                If cancel = True Then
                    Exit Do
                End If

            Loop
            If IsNothing(background) = False Then
                Docs(CurrentDoc).BackgroundImage = background
                UpdateBlits = True
            End If
            ' On cancel the preview line is hidden and no shape is created.
            If cancel = True Then
                ModelLine.Visible = False
                Docs(CurrentDoc).Cursor = Cursors.Arrow
                Exit Sub
            End If
            Dim x As New SuperLineShape
            With x

                ' The line runs from the top-left to the bottom-right of DrawingRect. A rect at
                ' (10,20) with size 30x40 gives (10,20) to (40,60).
                .StartPoint = New Point(Docs(CurrentDoc).DrawingRect.Left, Docs(CurrentDoc).DrawingRect.Top)
                .EndPoint = New Point(Docs(CurrentDoc).DrawingRect.Left + Docs(CurrentDoc).DrawingRect.Width, Docs(CurrentDoc).DrawingRect.Top + Docs(CurrentDoc).DrawingRect.Height)
                ' The Original coordinates are copied from X1..Y2 after StartPoint and EndPoint
                ' are set, so they record the line as first drawn.
                .OriginalX1 = .X1
                .OriginalX2 = .X2
                .Originaly1 = .Y1
                .Originaly2 = .Y2
                .BorderColor = SelectedColor.BackColor
                .ItsContextMenu = Menu_RightClick
                .BorderWidth = 3
                .Visible = True
                .Parent = Docs(CurrentDoc).MyShapeContainer
            End With
            DisableControls(False)

            ' The per-document counter gives the first name to try. The loop below raises it until
            ' the name is not in ObjectList. With the counter at 2 and "Line3" already listed, the
            ' name goes Line3, then Line4.
            SuperLineShapeNameIncrement(CurrentDoc) += 1
            x.Name = "Line" & SuperLineShapeNameIncrement(CurrentDoc)
            x.Show()
            Docs(CurrentDoc).LineShapeCollection.add(x)
            Dim nametest As Boolean = False
            Do
                nametest = False
                For i As Short = 0 To ObjectList.Items.Count - 1
                    If ObjectList.Items.Item(i) = x.Name Then
                        nametest = True
                        Exit For

                    End If
                    ' DoEvents runs once for each list entry checked, so the form stays responsive
                    ' while a long list is scanned.
                    Application.DoEvents()


                Next

                If nametest = False Then
                    Exit Do
                Else
                    SuperLineShapeNameIncrement(CurrentDoc) += 1
                    x.Name = "Line" & SuperLineShapeNameIncrement(CurrentDoc)
                End If
            Loop

            ObjectList.Items.Add(x.Name)
            ' The new line replaces the current selection and becomes the selected entry in
            ' ObjectList.
            UnSelectControls()

            SelectedObjects.Add(x)
            ObjectList.SelectedItem = x.Name
            Objectlist_SelectedIndexChanged(sender, e)
            UpdateBlits = True
            DrawLine = False
            AddaControl = False
            ModelLine.Visible = False
            Docs(CurrentDoc).Cursor = Cursors.Arrow
            DocumentContainer.Cursor = Cursors.Arrow
            Me.Refresh()
            ' cancel is left True, so the next click on DrawLineButton starts a new draw rather
            ' than cancelling one.
            cancel = True

        End If

    End Sub

    Private Sub ModelLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModelLine.Click

    End Sub

    Private Sub VideoTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VideoTimer.Tick
        ' While VideoMode is on, every tick sets UpdateBlits so the next redraw rebuilds the
        ' image.
        If VideoMode = True Then
            UpdateBlits = True
        End If
    End Sub


    Private Sub AlignLeftButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlignLeftButton.Click
        ' Each align button passes straight to its Align routine, which works on the current
        ' selection.
        AlignLeft()
    End Sub

    Private Sub AlignRightButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlignRightButton.Click
        AlignRight()
    End Sub

    Private Sub AlignTops_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlignTops.Click
        Aligntop()
    End Sub

    Private Sub AlignBottoms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlignBottoms.Click
        AlignBottom()
    End Sub

    Private Sub ViewGridCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewGridCheckBox.CheckedChanged
        ' The document's Grid flag follows the checkbox. Both the form and the document are
        ' refreshed so the grid appears or disappears at once.
        If ViewGridCheckBox.Checked = True Then
            Docs(CurrentDoc).Grid = True

        Else
            Docs(CurrentDoc).Grid = False
        End If
        Me.Refresh()
        Docs(CurrentDoc).Refresh()
    End Sub

    Private Sub Link_Help_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Link_Help.LinkClicked
        ' Starts iexplore.exe as a separate process with the help page address.
        Dim psi As New ProcessStartInfo("iexplore.exe", "http://www.help-site.example/help")
        Process.Start(psi)
    End Sub

    Private Sub PictureBox20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Steps back one snapshot, stopping at index 0. The document's controls are cleared,
        ' Docs(CurrentDoc) is rebuilt from Undos(undostep2) by SetDoc, and the result is added to
        ' DocumentContainer.
        If undostep2 > 0 Then
            undostep2 -= 1

            Docs(CurrentDoc).Controls.Clear()


            Docs(CurrentDoc) = SetDoc(Undos(undostep2))


            DocumentContainer.Controls.Add(Docs(CurrentDoc))

            Docs(CurrentDoc).Refresh()
        End If
    End Sub

    Private Sub PictureBox19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Steps forward one snapshot. undostep2 stays between 0 and 4, so five snapshots can be
        ' reached.
        If undostep2 < 4 Then
            undostep2 += 1

            Docs(CurrentDoc).Controls.Clear()

            Docs(CurrentDoc) = SetDoc(Undos(undostep2))
            Docs(CurrentDoc).Refresh()
        End If
    End Sub
    Private Sub MakeSameSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MakeSameSize.Click
        MakeObjectsSameSize()
    End Sub
    Private Sub Command_Print_ContextMenuChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Command_Print.ContextMenuChanged

    End Sub

    Private Sub FontSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FontSize.SelectedIndexChanged

    End Sub

    Private Sub SelectedColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectedColor.Click
        ' Unlike the swatch handlers, this call is not inside Try, so an exception from SetColor
        ' is not caught here.
        SetColor()
    End Sub

    Private Sub PictureBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TrackBar1_Scroll_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Scales the document, then each of its child controls, by 0.8. A width of 1000 becomes
        ' 800. The loop variable is Object, so c.scale is resolved at run time.
        Dim width As Single = 0.8
        Dim height As Single = 0.8
        Docs(CurrentDoc).Scale(New SizeF(width, height))
        Dim c As Object
        For Each c In Docs(CurrentDoc).Controls

            c.scale(New SizeF(width, height))

        Next

    End Sub

    ''' <summary>
    ''' Advances to the move that the last undo stepped back from and redoes it. The index stops at
    ''' 20, so at 20 every later click redoes entry 20 again.
    ''' </summary>
    Private Sub RedoMoves_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RedoMoves.Click
        If Docs(CurrentDoc).History.Index < 20 Then
            Docs(CurrentDoc).History.Index += 1
        End If
        RedoMove(Docs(CurrentDoc).History.Index)

    End Sub

    Private Sub UndoMoves_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoMoves.Click
        ' The move at the current index is undone before the index drops, and the index stops at
        ' 0. After an undo from index 5 the index is 4, and a redo then raises it to 5 and redoes
        ' that same move. At 0, every further click undoes entry 0 again.
        UndoMove(Docs(CurrentDoc).History.Index)
        If Docs(CurrentDoc).History.Index > 0 Then
            Docs(CurrentDoc).History.Index -= 1
        End If


    End Sub
End Class
