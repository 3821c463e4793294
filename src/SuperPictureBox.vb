' A PictureBox that an editor canvas can select, drag and resize with the mouse, and that paints
' its own border, hover outline and eight-handle selection frame. MouseMove maps the cursor
' position to a handle name in SizeOrientation and a matching cursor. MouseDown then reads that
' cursor to choose between resizing and moving, and runs a polling loop with Application.DoEvents
' until MouseUp clears the shared MoveItem flag. With Ctrl held (ControlDown, set in
' PreviewKeyDown), a press adds the control to the shared SelectedObjects list and drags every
' selected object together. Each finished move or resize is written to the current document's
' History as old and new "a:b" strings, and UpdateBlits is raised.
Imports System.Drawing.Drawing2D
''' <summary>
''' Drag, resize and selection state is kept partly in these public fields and partly in shared
''' variables such as MoveItem, ControlDown, SelectedObjects and MyControl, which is how several
''' controls coordinate.
''' </summary>
Public Class SuperPictureBox
    Inherits PictureBox

    ''' <summary>
    ''' True from a left or right press until MouseUp clears it.
    ''' </summary>
    Public Selected As Boolean
    ''' <summary>
    ''' Tag read by the group drag to tell ordinary controls from line shapes, which move by their
    ''' endpoints instead of Left and Top.
    ''' </summary>
    Public Type As String = "SuperPictureBox"
    ''' <summary>
    ''' True only between MouseEnter and MouseLeave; Paint uses it for the hover outline.
    ''' </summary>
    Private MouseOver As Boolean
    Public ImageFileName As String
    Public Moved As Boolean
    Public deleted As Boolean
    Public Zorder As Int16
    Public OrigHeight As Integer
    Public OrigWidth As Integer
    ''' <summary>
    ''' Rebuilt with fresh items on each right-click; it must be assigned before the first right
    ''' press, since MouseDown uses it without a check.
    ''' </summary>
    Public ItsContextMenu As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' Drag origin: the position before the current move, used as the old value in History and as
    ''' the base the group drag adds offsets to. It is reset to the final position after each drag.
    ''' </summary>
    Public OriginalLeft1 As Int16
    Public OriginalTop1 As Int16
    ''' <summary>
    ''' Cursor offset from the press point during a Ctrl group drag, applied to every selected
    ''' object's origin.
    ''' </summary>
    Public DifferenceX As Int16
    Public Differencey As Int16
    ''' <summary>
    ''' Handle under the cursor as chosen by MouseMove: a corner name, Left, Right, Top, Bottom, or
    ''' empty over the body.
    ''' </summary>
    Public SizeOrientation As String
    ''' <summary>
    ''' When True, Paint draws the selection frame with handles instead of the hover outline.
    ''' </summary>
    Public DrawSelector As Boolean = False
    ''' <summary>
    ''' Border settings read by Paint; BorderWidth is the pen width of the outer rectangle and also
    ''' sets the inset of the inner one when DrawBorderDouble is True.
    ''' </summary>
    Public DrawBorder As Boolean = False
    Public DrawBorderDouble As Boolean = False
    Public BorderWidth As Integer = 1
    Public BorderDashStyle As DashStyle = DashStyle.Solid
    Public BorderColor As Color = Color.Black
    ''' <summary>
    ''' Hover start: set the flag and repaint at once so Paint adds the outline.
    ''' </summary>
    Private Sub SuperPictureBox_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter

        MouseOver = True
        Me.Refresh()

    End Sub
    ''' <summary>
    ''' Hit-tests the handles: each zone is about 4 pixels deep at a corner or at the middle of an
    ''' edge, and the tests run in order so a later match overrides an earlier one. For Width and
    ''' Height 100, a point at (2, 50) fails both left corners, since Y is not within 4 of the top
    ''' or bottom, and matches the Left zone, since 50 lies in [48, 52).
    ''' </summary>
    Private Sub SuperPictureBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

        ' The cursor is reset to the plain one only while no drag is running, so moves outside
        ' every zone during a drag do not clear the handle chosen at the press.
        If MoveItem = False Then
            Me.Cursor = Cursors.Arrow
            SizeOrientation = ""
        End If

        If e.X >= 0 And e.X <= 4 And e.Y >= 0 And e.Y <= 4 Then
            Me.Cursor = Cursors.SizeNWSE
            SizeOrientation = "UpperLeft"
        End If
        If e.X >= Me.Width - 4 And e.X <= Me.Width And e.Y >= 0 And e.Y <= 4 Then
            Me.Cursor = Cursors.SizeNESW
            SizeOrientation = "UpperRight"
        End If
        If e.X >= 0 And e.X <= 4 And e.Y >= Me.Height - 4 And e.Y <= Me.Height Then
            Me.Cursor = Cursors.SizeNESW
            SizeOrientation = "LowerLeft"
        End If
        If e.X >= Me.Width - 4 And e.X <= Me.Width And e.Y >= Me.Height - 4 And e.Y <= Me.Height Then
            Me.Cursor = Cursors.SizeNWSE
            SizeOrientation = "LowerRight"
        End If
        ' Division here is floating point, so odd heights give half-pixel bounds; Height 101 puts
        ' the Left zone at Y from 48.5 up to, but not including, 52.5.
        If e.X >= 0 And e.X <= 4 And e.Y >= (Me.Height / 2) - 2 And e.Y < (Me.Height / 2) + 2 Then
            Me.Cursor = Cursors.SizeWE
            SizeOrientation = "Left"
        End If
        If e.X >= Me.Width - 4 And e.X <= Me.Width And e.Y >= (Me.Height / 2) - 2 And e.Y < (Me.Height / 2) + 2 Then
            Me.Cursor = Cursors.SizeWE
            SizeOrientation = "Right"
        End If
        ' Top and Bottom are tested last, so on very small boxes, where the midpoint zones overlap
        ' the corner zones, they win.
        If e.X >= Me.Width / 2 - 2 And e.X <= (Me.Width / 2) + 2 And e.Y >= 0 And e.Y <= 4 Then
            Me.Cursor = Cursors.SizeNS
            SizeOrientation = "Top"
        End If
        If e.X >= Me.Width / 2 - 2 And e.X <= (Me.Width / 2) + 2 And e.Y >= Me.Height - 4 And e.Y <= Me.Height Then
            Me.Cursor = Cursors.SizeNS
            SizeOrientation = "Bottom"
        End If
        
    End Sub

    ''' <summary>
    ''' Ctrl sets the shared ControlDown flag that MouseDown reads to switch to multi-select; this
    ''' handler only ever sets it to True. Delete sets the deleted field and does nothing else here.
    ''' </summary>
    Private Sub SuperPictureBox_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Me.PreviewKeyDown
        If e.KeyCode = Keys.ControlKey Then
            ControlDown = True
            
        End If
        If e.KeyValue = Keys.Delete Then
            deleted = True
        End If

    End Sub
    ''' <summary>
    ''' Handles every selection, move and resize. Ctrl+left drags the whole selection, and
    ''' Ctrl+right shows a short menu. A plain right press selects the control and shows the full
    ''' menu. A plain left press replaces the selection, then resizes or moves this control
    ''' depending on the cursor that MouseMove left in place. The drag branches block inside loops
    ''' that call Application.DoEvents until MouseUp sets MoveItem to False.
    ''' </summary>
    Private Sub SuperPictureBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Dim AlreadySelected As Boolean
        Dim StartLeft As Int16
        Dim StartTop As Int16

        MoveItem = False




        MainformFocused = True

        ' This control's origin is taken at the press, so in a group drag it starts from where it
        ' is now; the other selected objects depend on origins rebased after their last drag.
        OriginalLeft1 = Me.Left
        OriginalTop1 = Me.Top

        If ControlDown = True Then
            DrawSelector = True
            Select Case e.Button
                Case Windows.Forms.MouseButtons.Left


                    AlreadySelected = False
                    ' Membership is checked by Name, so a second control with the same Name is
                    ' treated as already selected.
                    For Each Crl In SelectedObjects
                        If Crl.name = Me.name Then
                            AlreadySelected = True
                        End If
                    Next

                    If AlreadySelected = False Then
                        SelectedObjects.Add(Me)



                    End If

                    ' Screen coordinates, so the offset is the same for every selected object
                    ' whatever its parent.
                    StartLeft = CShort(System.Windows.Forms.Cursor.Position.X)
                    StartTop = CShort(System.Windows.Forms.Cursor.Position.Y)
                    MoveItem = True

                    ' Each pass moves every selected object to its origin plus the offset, and
                    ' DoEvents inside the inner loop lets MouseUp run and clear MoveItem, which is
                    ' the only way out. Example: press at (400, 300) with the cursor now at (420,
                    ' 290) gives an offset of (20, -10). A box with origin (50, 60) goes to (70,
                    ' 50), and a line shape shifts both endpoints by the same amount.
                    While MoveItem = True


                        DifferenceX = CShort(System.Windows.Forms.Cursor.Position.X - StartLeft)
                        Differencey = CShort(System.Windows.Forms.Cursor.Position.Y - StartTop)
                        For Each Chj In SelectedObjects


                            ' Entries are accessed late-bound, so each must expose type plus
                            ' either Left, Top and the OriginalLeft1/OriginalTop1 pair, or x1, x2,
                            ' y1, y2 and their original counterparts.
                            If Chj.type = "SuperLineShape" Then

                                Chj.x1 = Chj.originalx1 + DifferenceX
                                Chj.x2 = Chj.originalx2 + DifferenceX

                                Chj.y1 = Chj.originaly1 + Differencey
                                Chj.y2 = Chj.originaly2 + Differencey
                            Else
                                Chj.Left = Chj.OriginalLeft1 + DifferenceX
                                Chj.Top = Chj.originaltop1 + Differencey
                            End If


                            Application.DoEvents()
                        Next


                    End While



                    ' Line shapes get no History entry here; other objects record origin and final
                    ' position as "Left:Top" strings, such as "50:60" to "70:50".
                    For Each Chj In SelectedObjects

                        If Chj.type <> "SuperLineShape" Then
                            Docs(CurrentDoc).History.Add(Chj.Name, "Move", Chj.originalLeft1 & ":" & Chj.originaltop1, Chj.Left & ":" & Chj.Top)
                        End If

                    Next


                    UpdateBlits = True
                    ' Every origin is rebased to the final position, so the next group drag adds
                    ' its offset to where objects now are rather than where they began.
                    For Each Chj In SelectedObjects

                        If Chj.type = "SuperLineShape" Then
                            Chj.originalx1 = Chj.x1
                            Chj.originalx2 = Chj.x2
                            Chj.originaly1 = Chj.y1
                            Chj.originaly2 = Chj.y2

                        Else

                            Chj.OriginalLeft1 = Chj.Left
                            Chj.OriginalTop1 = Chj.Top

                        End If
                        Application.DoEvents()


                    Next

                    MoveItem = False


                    Me.Refresh()

                    Exit Sub
                ' Ctrl+right offers only Copy and Cut and leaves Selected and MyControl unchanged.
                Case Windows.Forms.MouseButtons.Right
                    ItsContextMenu.Items.Clear()
                    ItsContextMenu.Items.Add("Copy")
                    ItsContextMenu.Items.Add("Cut")
                    ItsContextMenu.Show(Me, e.Location)
                    Exit Sub
          
            End Select


        Else

            ' A plain right press adds this control to the selection without clearing it, makes it
            ' the current control and shows the full menu.
            If e.Button = Windows.Forms.MouseButtons.Right Then

                AlreadySelected = False
                For Each Crl In SelectedObjects
                    If Crl.name = Me.name Then
                        AlreadySelected = True
                    End If
                Next

                If AlreadySelected = False Then
                    SelectedObjects.Add(Me)
                End If

                Selected = True
                DrawSelector = True
                MyControl = Me
                ItsContextMenu.Items.Clear()
                ItsContextMenu.Items.Add("Copy")
                ItsContextMenu.Items.Add("Cut")
                ItsContextMenu.Items.Add("Resize to %25")
                ItsContextMenu.Items.Add("Resize to %50")
                ItsContextMenu.Items.Add("Resize to %75")
                ItsContextMenu.Items.Add("Flip Vertically")
                ItsContextMenu.Items.Add("Flip Horizontally")
                ItsContextMenu.Show(Me, e.Location)
                UpdateBlits = True
                Exit Sub
            Else

                ' A plain left press replaces the whole selection with this control and mirrors it
                ' in the editor's object list.
                MainEditor.UnSelectControls()
                SelectedObjects.Add(Me)
                MainEditor.ObjectList.SelectedItem = Me.Name
            End If

        End If

        Me.Focus()

        Moved = False

        Selected = True
        Me.Focus()

        ' Removes the selection frame from the previous current control, ignoring any exception
        ' from it. This control becomes current only when its BorderStyle is None; otherwise
        ' MyControl still points at the earlier control, with its frame now hidden.
        If IsNothing(MyControl) = False Then
            Try
                MyControl.DrawSelector = False
                MyControl.refresh()
            Catch ex As Exception

            End Try

            If Me.BorderStyle = Windows.Forms.BorderStyle.None Then
                DrawSelector = True
                MyControl = Me
            End If
        Else
            DrawSelector = True
            MyControl = Me
        End If


        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                ' A cursor other than Arrow means MouseMove put the pointer on a handle, so this
                ' is a resize and SizeOrientation names the handle. Each pass measures from the
                ' old bounds and the screen press point.
                If Me.Cursor <> Cursors.Arrow Then
                    Dim OldTop As Integer = Me.Top
                    Dim OldHeight As Integer = Me.Height
                    Dim OldLeft As Integer = Me.Left
                    Dim OldWidth As Integer = Me.Width
                    Dim moux As Integer = System.Windows.Forms.Cursor.Position.X
                    Dim mouy As Integer = System.Windows.Forms.Cursor.Position.Y
                    ' These start at 0, so the first pass of a guarded loop applies unless the
                    ' cursor sits at 0 on that axis; after that, passes where the cursor has not
                    ' moved are skipped.
                    Dim Lastmoux As Integer
                    Dim Lastmouy As Integer
                    MoveItem = True
                    Select Case SizeOrientation
                        Case "Top"
                            ' Dragging the top edge up by 30 (cursor Y from 300 to 270) lowers Top
                            ' by 30 and adds 30 to Height, so the bottom edge stays put.
                            Do While MoveItem = True
                                Application.DoEvents()


                                If System.Windows.Forms.Cursor.Position.Y <> Lastmouy Then
                                    Me.BackgroundImage = Nothing
                                    Me.Top = OldTop - (mouy - System.Windows.Forms.Cursor.Position.Y)
                                    Me.Height = OldHeight + mouy - System.Windows.Forms.Cursor.Position.Y
                                    Lastmouy = System.Windows.Forms.Cursor.Position.Y
                                    ' The minimum height is 10. When this clamp applies, Top stays
                                    ' 10 above the bottom edge.
                                    If Me.Height < 10 Then
                                        Me.Height = 10
                                        Me.Top = OldTop + OldHeight - 10
                                    End If
                                End If


                            Loop

                        Case "Bottom"
                            
                            ' Bottom and Right have no last-position check and reassign the size
                            ' on every pass. Only the size changes, so Top or Left stays fixed,
                            ' and the size is held at 10 or more.
                            Do While MoveItem = True
                                Me.BackgroundImage = Nothing
                                Application.DoEvents()
                                Me.Height = OldHeight + (System.Windows.Forms.Cursor.Position.Y - mouy)
                                If Me.Height < 10 Then
                                    Me.Height = 10
                                End If


                            Loop

                        ' Left shifts by the cursor movement while Width grows by the opposite
                        ' amount, which keeps the right edge fixed until the width clamp applies.
                        Case "Left"
                            Do While MoveItem = True
                                Application.DoEvents()


                                If System.Windows.Forms.Cursor.Position.X <> Lastmoux Then
                                    Me.BackgroundImage = Nothing
                                    Me.Left = OldLeft - (moux - System.Windows.Forms.Cursor.Position.X)
                                    Me.Width = OldWidth + (moux - System.Windows.Forms.Cursor.Position.X)
                                    Lastmoux = System.Windows.Forms.Cursor.Position.X

                                    If Me.Width < 10 Then
                                        Me.Width = 10
                                    End If
                                End If


                            Loop

                        Case "Right"
                            Do While MoveItem = True
                                Application.DoEvents()
                                Me.BackgroundImage = Nothing
                                Me.Width = OldWidth + (System.Windows.Forms.Cursor.Position.X - moux)

                                If Me.Width < 10 Then
                                    Me.Width = 10
                                End If

                            Loop

                        ' Corner handles follow only horizontal cursor movement and change Width
                        ' and Height by the same amount. Here, moving left by 20 shifts Left and
                        ' Top by -20 and adds 20 to both sizes.
                        Case "UpperLeft"
                            Do While MoveItem = True
                                Application.DoEvents()

                                If System.Windows.Forms.Cursor.Position.X <> Lastmoux Then
                                    Me.BackgroundImage = Nothing
                                    Me.Left = OldLeft - (moux - System.Windows.Forms.Cursor.Position.X)
                                    Me.Top = OldTop - (moux - System.Windows.Forms.Cursor.Position.X)
                                    Me.Width = OldWidth + (moux - System.Windows.Forms.Cursor.Position.X)
                                    Me.Height = OldHeight + (moux - System.Windows.Forms.Cursor.Position.X)
                                    Lastmoux = System.Windows.Forms.Cursor.Position.X

                                    If Me.Width < 10 Then
                                        Me.Width = 10
                                    End If
                                    If Me.Height < 10 Then
                                        Me.Height = 10
                                    End If
                                End If


                            Loop

                        ' Moving right by 20 adds 20 to Width and Height and lowers Top by 20, so
                        ' the box grows up and to the right.
                        Case "UpperRight"
                            Do While MoveItem = True
                                Application.DoEvents()
                                If System.Windows.Forms.Cursor.Position.X <> Lastmoux Then


                                    Me.BackgroundImage = Nothing
                                    Me.Top = OldTop - (System.Windows.Forms.Cursor.Position.X - moux)
                                    Me.Width = OldWidth + (System.Windows.Forms.Cursor.Position.X - moux)
                                    Me.Height = OldHeight + (System.Windows.Forms.Cursor.Position.X - moux)
                                    Lastmoux = System.Windows.Forms.Cursor.Position.X

                                    If Me.Width < 10 Then
                                        Me.Width = 10
                                    End If
                                    If Me.Height < 10 Then
                                        Me.Height = 10
                                    End If
                                End If
                            Loop

                        ' Moving left by 20 shifts Left by -20 and adds 20 to Width and Height;
                        ' Top is unchanged, so the box grows down and to the left.
                        Case "LowerLeft"
                            Do While MoveItem = True
                                Application.DoEvents()
                                If System.Windows.Forms.Cursor.Position.X <> Lastmoux Then
                                    Me.BackgroundImage = Nothing
                                    Me.Left = OldLeft - (moux - System.Windows.Forms.Cursor.Position.X)
                                    Me.Width = OldWidth + (moux - System.Windows.Forms.Cursor.Position.X)
                                    Me.Height = OldHeight + (moux - System.Windows.Forms.Cursor.Position.X)
                                    Lastmoux = System.Windows.Forms.Cursor.Position.X
                                    If Me.Width < 10 Then
                                        Me.Width = 10
                                    End If

                                    If Me.Height < 10 Then
                                        Me.Height = 10
                                    End If
                                End If
                            Loop

                        ' Moving right by 20 adds 20 to Width and Height, with Left and Top
                        ' unchanged.
                        Case "LowerRight"
                            Do While MoveItem = True
                                Application.DoEvents()
                                If System.Windows.Forms.Cursor.Position.X <> Lastmoux Then
                                    Me.BackgroundImage = Nothing
                                    Me.Height = OldHeight + (System.Windows.Forms.Cursor.Position.X - moux)
                                    Me.Width = OldWidth + (System.Windows.Forms.Cursor.Position.X - moux)
                                    Lastmoux = System.Windows.Forms.Cursor.Position.X
                                    If Me.Width < 10 Then
                                        Me.Width = 10
                                    End If

                                    If Me.Height < 10 Then
                                        Me.Height = 10
                                    End If
                                End If
                            Loop

                    End Select
                    ' Each resize adds one History entry as "Width:Height" strings, old then new.
                    ' A 100 by 80 box widened by 20 through the Right handle gives "100:80" and
                    ' "120:80".
                    Docs(CurrentDoc).History.Add(Me.Name, "Resize", OldWidth & ":" & OldHeight, Me.Width & ":" & Me.Height)
                    Docs(CurrentDoc).History.Index = 20

                    UpdateBlits = True
                    ' Cursor and handle are reset, so the next press counts as a move unless
                    ' MouseMove finds a handle again.
                    Me.Cursor = Cursors.Arrow
                    SizeOrientation = ""
                    Exit Select
                End If

                ' Plain move of this control only; ItemName names the control being dragged and
                ' MouseUp clears it again.
                If Me.Cursor = Cursors.Arrow Then
                    Dim moux As Integer
                    Dim mouy As Integer
                    Dim OldLeft As Integer
                    Dim OldTop As Integer


                    ItemName = Me.Name
                    MoveItem = True
                    Moved = False
                    moux = System.Windows.Forms.Cursor.Position.X
                    mouy = System.Windows.Forms.Cursor.Position.Y


                    OldLeft = Me.Left
                    OldTop = Me.Top
                    ' Reset before the loop. If it becomes True while DoEvents runs, the loop ends
                    ' through the MouseUp handler as if the button had been released.
                    DestroyMouseEvent = False
                    Do While MoveItem = True
                        Application.DoEvents()

                        If DestroyMouseEvent = True Then
                            SuperPictureBox_MouseUp(sender, e)
                            Exit Do
                        End If

                        ' Left follows the cursor offset. Left 200 with the cursor moved from 500
                        ' to 530 gives 230. When the cursor X equals the start, Left is OldLeft
                        ' again.
                        If System.Windows.Forms.Cursor.Position.X >= moux Then
                            Me.Left = OldLeft + (System.Windows.Forms.Cursor.Position.X - moux)

                        End If
                        If System.Windows.Forms.Cursor.Position.X < moux Then
                            Me.Left = OldLeft - (moux - System.Windows.Forms.Cursor.Position.X)

                        End If

                        ' Top follows the same rule as Left: OldTop plus the vertical cursor
                        ' offset, whichever branch runs.
                        If System.Windows.Forms.Cursor.Position.Y >= mouy Then
                            Me.Top = OldTop + (System.Windows.Forms.Cursor.Position.Y - mouy)
                        End If
                        If System.Windows.Forms.Cursor.Position.Y < mouy Then
                            Me.Top = OldTop - (mouy - System.Windows.Forms.Cursor.Position.Y)

                        End If
                    Loop

                    ' The old value comes from OriginalLeft1/OriginalTop1, which match
                    ' OldLeft/OldTop because both were read at the same press. The origin is then
                    ' rebased to the final position.
                    Docs(CurrentDoc).History.Index = 20
                    Docs(CurrentDoc).History.Add(Me.Name, "Move", OriginalLeft1 & ":" & OriginalTop1, Me.Left & ":" & Me.Top)
                    OriginalLeft1 = Me.Left
                    OriginalTop1 = Me.Top

                End If

                ' Raised after both a resize and a move, so the canvas redraws.
                UpdateBlits = True
        End Select


    End Sub

    ''' <summary>
    ''' Ends every drag loop in MouseDown by clearing MoveItem; those loops reach this handler
    ''' through DoEvents or, when DestroyMouseEvent is set, by a direct call.
    ''' </summary>
    Private Sub SuperPictureBox_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp

        Selected = False
        ItemName = vbNullString
        MoveItem = False

      
    End Sub


    ''' <summary>
    ''' Draws the optional border first, then either the selection frame or, when not selected and
    ''' hovered, the hover outline, so the frame or outline sits on top of the border.
    ''' </summary>
    Private Sub SuperPictureBox_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        If DrawBorder = True Then

            ' The outer border is inset by 1 pixel and made 3 pixels smaller than the control so a
            ' thin pen stays inside the client area.
            Dim MyRect As New Rectangle(1, 1, Me.Width - 3, Me.Height - 3)
            Dim myPen As New Pen(BorderColor, BorderWidth)
            myPen.DashStyle = BorderDashStyle
            e.Graphics.DrawRectangle(myPen, MyRect)
            myPen.Dispose()
            If DrawBorderDouble = True Then
                ' The inner rectangle sits BorderWidth plus 3 pixels inside. Its sizes mix in 6.5,
                ' so they are Double and round to even when converted: Width 100 with BorderWidth
                ' 2 gives 100 - 10.5 = 89.5, which becomes 90.
                Dim MyRect1 As New Rectangle(BorderWidth + 3, BorderWidth + 3, Me.Width - ((BorderWidth * 2) + 6.5), Me.Height - ((BorderWidth * 2) + 6.5))
                ' The inner line is always 1 pixel wide and shares the outer dash style.
                Dim myPen1 As New Pen(BorderColor, 1)
                myPen1.DashStyle = BorderDashStyle
                e.Graphics.DrawRectangle(myPen1, MyRect1)
                myPen1.Dispose()
            End If

        End If

        ' The hover outline appears only when no selection frame is drawn.
        If DrawSelector = False Then
            If MouseOver = True Then

                Dim MyRect As New Rectangle(0, 0, Me.Width, Me.Height)
                Dim myPen As New Pen(Color.BlueViolet, 2)


                e.Graphics.DrawRectangle(myPen, MyRect)
                myPen.Dispose()

            End If
        Else

            ' The selection frame is a green inner rectangle, a black outline and eight handles at
            ' the corners and edge midpoints, each a 4-pixel black square with a green centre;
            ' they line up with the hit zones MouseMove tests.
            Dim lgreen As New Pen(Color.LightGreen, 2)
            Dim black As New Pen(Color.Black, 1)

            Dim MyRect As New Rectangle(2, 2, Me.Width - 4, Me.Height - 4)
            e.Graphics.DrawRectangle(lgreen, MyRect)
            MyRect = New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
            e.Graphics.DrawRectangle(black, MyRect)
            MyRect = New Rectangle(1, 1, 2, 2)
            e.Graphics.DrawRectangle(lgreen, MyRect)
            MyRect = New Rectangle(0, 0, 4, 4)
            e.Graphics.DrawRectangle(black, MyRect)
            ' Midpoints use floating division converted to Integer, so odd sizes round to even:
            ' Width 101 gives 50.5 - 1 = 49.5, which becomes 50.
            MyRect = New Rectangle((Me.Width / 2) - 1, 1, 2, 2)
            e.Graphics.DrawRectangle(lgreen, MyRect)
            MyRect = New Rectangle((Me.Width / 2) - 2, 0, 4, 4)
            e.Graphics.DrawRectangle(black, MyRect)
            MyRect = New Rectangle((Me.Width - 3), 1, 2, 2)
            e.Graphics.DrawRectangle(lgreen, MyRect)
            MyRect = New Rectangle((Me.Width - 5), 0, 4, 4)
            e.Graphics.DrawRectangle(black, MyRect)
            MyRect = New Rectangle(1, (Me.Height - 3), 2, 2)
            e.Graphics.DrawRectangle(lgreen, MyRect)
            MyRect = New Rectangle(0, (Me.Height - 5), 4, 4)
            e.Graphics.DrawRectangle(black, MyRect)
            MyRect = New Rectangle((Me.Width / 2) - 1, (Me.Height - 3), 2, 2)
            e.Graphics.DrawRectangle(lgreen, MyRect)
            MyRect = New Rectangle((Me.Width / 2) - 2, (Me.Height - 5), 4, 4)
            e.Graphics.DrawRectangle(black, MyRect)
            MyRect = New Rectangle((Me.Width - 3), (Me.Height - 3), 2, 2)
            e.Graphics.DrawRectangle(lgreen, MyRect)
            MyRect = New Rectangle((Me.Width - 5), (Me.Height - 5), 4, 4)
            e.Graphics.DrawRectangle(black, MyRect)
            MyRect = New Rectangle(0, (Me.Height / 2) - 1, 2, 2)
            e.Graphics.DrawRectangle(lgreen, MyRect)

            MyRect = New Rectangle(0, (Me.Height / 2) - 2, 4, 4)
            e.Graphics.DrawRectangle(black, MyRect)
            MyRect = New Rectangle((Me.Width - 3), (Me.Height / 2) - 1, 2, 2)
            e.Graphics.DrawRectangle(lgreen, MyRect)
            MyRect = New Rectangle((Me.Width - 5), (Me.Height / 2) - 2, 4, 4)
            e.Graphics.DrawRectangle(black, MyRect)
            lgreen.Dispose()
            black.Dispose()

        End If
    End Sub


    ''' <summary>
    ''' Hover end: clear the flag and repaint to drop the outline.
    ''' </summary>
    Private Sub SuperPictureBox_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave

        MouseOver = False

        Me.Refresh()

    End Sub

End Class
