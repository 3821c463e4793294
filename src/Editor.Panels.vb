' Partial code for the editor form that nudges selected objects with the arrow keys, drags the
' floating panels by their title labels, changes the current document's page size, previews a
' snapshot of the page and toggles the color scheme. A timer polls the key state and moves each
' selected object by one pixel, then records that position as its original position. Each panel
' drag runs a loop that pumps messages until the matching MouseUp handler clears the shared
' MoveTbox flag. Page setup and preview both end by calling Editor_Resize so the layout follows
' the document's new state.
Imports System.Windows.Forms
Imports System.Drawing

Partial Public Class Editor
    Inherits System.Windows.Forms.Form

#Region " Editor Panel & All of the Settings Related to it "
    Private Sub ArrowKeyTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ArrowKeyTimer.Tick
        ' Nudging happens only when the text box and property list lack focus, no entry box is
        ' shown and the main form has focus, so arrow keys typed into those inputs do not move
        ' objects.
        If ControlText.Focused = False And PropertyList.Focused = False And EntryBoxVisible = False And MainformFocused = True Then
            ' Key state is polled on every tick, so holding a key repeats the move at the timer's
            ' interval. Each direction is checked separately, so Up and Left held together move
            ' objects diagonally by one pixel each way.
            If GetAsyncKeyState(Keys.Up) Then
                For Each i In SelectedObjects
                    ' Line shapes are placed by two endpoints, so both y values shift and the line
                    ' keeps its length and angle. Other objects move by their top edge.
                    If i.type = "SuperLineShape" Then
                        i.y1 = i.y1 - 1
                        i.y2 = i.y2 - 1
                        Application.DoEvents()
                        ' After the move, all four original endpoint fields are overwritten with
                        ' the current coordinates, so the nudged position becomes the baseline
                        ' that later code reads.
                        i.originalx1 = i.x1
                        i.originaly1 = i.y1
                        i.originalx2 = i.x2
                        i.originaly2 = i.y2
                    Else
                        i.top = i.top - 1
                        Application.DoEvents()
                        i.originalleft1 = i.left
                        i.originaltop1 = i.top
                    End If
                Next
            End If
            If GetAsyncKeyState(Keys.Down) Then
                For Each i In SelectedObjects
                    If i.type = "SuperLineShape" Then
                        ' Down adds 1 because screen y grows downward. For example, endpoints at y
                        ' 40 and 90 become 41 and 91.
                        i.y1 = i.y1 + 1
                        i.y2 = i.y2 + 1
                        Application.DoEvents()
                        i.originalx1 = i.x1
                        i.originaly1 = i.y1
                        i.originalx2 = i.x2
                        i.originaly2 = i.y2
                    Else
                        i.top = i.top + 1
                        Application.DoEvents()
                        i.originalleft1 = i.left
                        i.originaltop1 = i.top
                    End If
                Next
            End If
            If GetAsyncKeyState(Keys.Left) Then
                For Each i In SelectedObjects
                    If i.type = "SuperLineShape" Then
                        ' Horizontal nudges change only the x values, but all four original fields
                        ' are still refreshed, as in the vertical case.
                        i.x1 = i.x1 - 1
                        i.x2 = i.x2 - 1
                        Application.DoEvents()
                        i.originalx1 = i.x1
                        i.originaly1 = i.y1
                        i.originalx2 = i.x2
                        i.originaly2 = i.y2
                    Else
                        i.left = i.left - 1
                        Application.DoEvents()
                        i.originalleft1 = i.left
                        i.originaltop1 = i.top
                    End If
                Next
            End If
            If GetAsyncKeyState(Keys.Right) Then
                For Each i In SelectedObjects
                    If i.type = "SuperLineShape" Then
                        i.x1 = i.x1 + 1
                        i.x2 = i.x2 + 1
                        Application.DoEvents()
                        i.originalx1 = i.x1
                        i.originaly1 = i.y1
                        i.originalx2 = i.x2
                        i.originaly2 = i.y2
                    Else
                        i.left = i.left + 1
                        Application.DoEvents()
                        i.originalleft1 = i.left
                        i.originaltop1 = i.top
                    End If
                Next
            End If
        End If
    End Sub
    Private Sub EditorPanel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles EditorPanel.Paint

    End Sub
#End Region
#Region " ToolBox "
    Private Sub ToolBoxLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBoxLabel.Click
    End Sub
    Private Sub ToolBoxLabel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolBoxLabel.MouseDown
        ' MoveTbox is shared by all three panel drags. The loop below runs until a MouseUp handler
        ' sets it to False, and the DoEvents call inside the loop is what lets that MouseUp be
        ' handled.
        MoveTbox = True
        Dim tStartX As Int16 = e.X
        Dim tStartY As Int16 = e.Y
        ToolboxPanel.BringToFront()
        Do While MoveTbox
            Application.DoEvents()
            ' The top is the cursor's screen Y minus the form's Top, the grab offset, the label's
            ' Top and a fixed 25. For example, cursor Y 400, form Top 100, e.Y 5 and label Top 0
            ' give 400-100-5-0-25 = 270.
            ToolboxPanel.Top = Cursor.Position.Y - Top - e.Y - ToolBoxLabel.Top - 25
            ' Only the form's Left and the grab offset are subtracted here, so the horizontal
            ' point that was clicked stays under the cursor.
            ToolboxPanel.Left = Cursor.Position.X - Left - e.X
        Loop
    End Sub
    Private Sub ToolBoxLabel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolBoxLabel.MouseUp
        MoveTbox = False
    End Sub
#End Region
#Region " Object List Properties "
    Private Sub ObjectListLabel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ObjectListLabel.MouseDown
        MoveTbox = True
        ObjectPanel.BringToFront()
        Dim tStartX As Int16 = e.X
        Dim tStartY As Int16 = e.Y
        Do While MoveTbox
            Application.DoEvents()
            ' The vertical offset uses ToolBoxLabel.Top, the same formula as the toolbox drag.
            ObjectPanel.Top = Cursor.Position.Y - Top - e.Y - ToolBoxLabel.Top - 25
            ObjectPanel.Left = Cursor.Position.X - Left - e.X
        Loop
    End Sub
    Private Sub ObjectListLabel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ObjectListLabel.MouseUp
        MoveTbox = False
    End Sub
    ''' <summary>
    ''' Each index sets a fixed width, height and setup type. Indexes 0 and 1 share 850 by 1100, and
    ''' indexes 3 and 4 share 1100 by 850, so within each pair only the setup type differs.
    ''' OutPutPreview_Click reads that setup type to choose a compile routine. An index outside 0 to
    ''' 4 changes nothing but still reaches the refresh steps.
    ''' </summary>
    Private Sub PageSetupList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageSetupList.SelectedIndexChanged
        Try
            If PageSetupList.SelectedIndex = 0 Then ''normal
                Docs(CurrentDoc).Width = 850
                Docs(CurrentDoc).Height = 1100
                Docs(CurrentDoc).SetupType = "Normal"
            End If
            If PageSetupList.SelectedIndex = 1 Then ''Greeting Card
                Docs(CurrentDoc).Width = 850
                Docs(CurrentDoc).Height = 1100
                Docs(CurrentDoc).SetupType = "GreetingCard"
            End If
            If PageSetupList.SelectedIndex = 2 Then ''Business Card
                Docs(CurrentDoc).Width = 350
                Docs(CurrentDoc).Height = 200
                Docs(CurrentDoc).SetupType = "BusinessCard"
            End If
            If PageSetupList.SelectedIndex = 3 Then ''horizontall
                Docs(CurrentDoc).Width = 1100
                Docs(CurrentDoc).Height = 850
                Docs(CurrentDoc).SetupType = "Normal"
            End If
            If PageSetupList.SelectedIndex = 4 Then ''horizontall
                Docs(CurrentDoc).Width = 1100
                Docs(CurrentDoc).Height = 850
                Docs(CurrentDoc).SetupType = "TriFold"
            End If
            ' The refresh, HoldCommandCenter and Editor_Resize run after the size change so the
            ' layout is recalculated for the new page. Any exception in the whole handler is
            ' swallowed by the empty Catch.
            Refresh()
            HoldCommandCenter = True
            Editor_Resize(sender, e)
        Catch
        End Try
    End Sub
    Private Sub Zorder2_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Zorder2.CellContentClick
    End Sub
    Private Sub OutPutPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OutPutPreview.Click
        ' Selection is cleared before GetSnapShot captures the page.
        UnSelectControls()
        ' Business and greeting cards pass the snapshot through their compile routine, and any
        ' other setup type previews the raw snapshot. In every branch the picture box is sized to
        ' the bitmap.
        If Docs(CurrentDoc).SetupType = "BusinessCard" Then
            Dim snapshot As System.Drawing.Bitmap = GetSnapShot(sender, e)
            Dim CBusinessCard As Bitmap = CompileBusinessCard(snapshot, False)
            ' Each click creates and shows a new Preview1 and stores it in PreviewForm, replacing
            ' the previous reference.
            PreviewForm = New Preview1
            PreviewForm.PictureBox1.BackgroundImage = CBusinessCard
            PreviewForm.PictureBox1.Height = CBusinessCard.Height
            PreviewForm.PictureBox1.Width = CBusinessCard.Width
            PreviewForm.Show()
            Editor_Resize(sender, e)

        ElseIf Docs(CurrentDoc).SetupType = "GreetingCard" Then
            Dim snapshot As System.Drawing.Bitmap = GetSnapShot(sender, e)
            Dim CGreetCard As Bitmap = CompileGreetingCard(snapshot)
            PreviewForm = New Preview1
            PreviewForm.PictureBox1.BackgroundImage = CGreetCard
            PreviewForm.PictureBox1.Height = CGreetCard.Height
            PreviewForm.PictureBox1.Width = CGreetCard.Width
            PreviewForm.Show()
            Editor_Resize(sender, e)

        Else
            Dim snapshot As System.Drawing.Bitmap = GetSnapShot(sender, e)
            PreviewForm = New Preview1
            PreviewForm.PictureBox1.BackgroundImage = snapshot
            PreviewForm.PictureBox1.Height = snapshot.Height
            PreviewForm.PictureBox1.Width = snapshot.Width
            PreviewForm.Show()
            Editor_Resize(sender, e)
        End If
    End Sub
#End Region
#Region "Help Menu"
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim preloadedForm As New Preloaded
        preloadedForm.Show()
    End Sub
    Private Sub Editor_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Window drawing is locked on the form's handle while the first document loads, then
        ' passing Nothing releases the lock so the form repaints once.
        LockWindowUpdate(Handle)
        ChangeViewedDocument("New Document 1")
        LockWindowUpdate(Nothing)
    End Sub
#End Region
#Region " Color Setters "
    Private Sub ColorSchemePicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorSchemePicture.Click
        ' "White" becomes "Black", and any other value becomes "White", whether through the
        ' "black" case or Case Else. SetColorScheme then applies the result.
        Select Case (ColorMode)
            Case "White"
                ColorMode = "Black"
            Case "black"
                ColorMode = "White"
            Case Else
                ColorMode = "White"
        End Select
        SetColorScheme(ColorMode)
    End Sub
#End Region
    Private Sub ObjectCaptionLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ObjectCaptionLabel.Click

    End Sub
    Private Sub ObjectCaptionLabel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ObjectCaptionLabel.MouseDown
        MoveTbox = True
        Dim tStartX As Int16 = e.X
        Dim tStartY As Int16 = e.Y
        Panel_ObjectCaptoin.BringToFront()
        Do While MoveTbox
            Application.DoEvents()
            Panel_ObjectCaptoin.Top = Cursor.Position.Y - Top - e.Y - ToolBoxLabel.Top - 25
            Panel_ObjectCaptoin.Left = Cursor.Position.X - Left - e.X
        Loop
    End Sub
    Private Sub ObjectCaptionLabel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ObjectCaptionLabel.MouseUp
        MoveTbox = False
    End Sub
    Private Sub ObjectCaptionLabel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ObjectCaptionLabel.Paint
        Dim DrawPen As Pen
        ' The pen's color follows the color mode, lime for "Black" and blue otherwise, and the pen
        ' is disposed before the handler returns.
        If ColorMode = "Black" Then
            DrawPen = New Pen(Color.Lime, 2)
        Else
            DrawPen = New Pen(Color.Blue, 2)
        End If
        DrawPen.Dispose()
    End Sub

    Private Sub ToolBoxLabel_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolBoxLabel.Move

    End Sub

    Private Sub ToolBoxLabel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ToolBoxLabel.Paint

    End Sub

    Private Sub PropertyList_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles PropertyList.Resize
        Try
            With PropertyList
                ' The width is split between the two columns, with the second made 3 pixels
                ' narrower. The division gives a Double that is rounded to even when stored, so a
                ' width of 301 gives 150 and 148. Errors, such as fewer than two columns, are
                ' ignored by the empty Catch.
                .Columns(0).Width = PropertyList.Width / 2
                .Columns(1).Width = PropertyList.Width / 2 - 3
            End With
        Catch
        End Try
    End Sub
End Class
