' Makes a line shape editable on a design surface: mouse handlers drag the whole line, drag one
' end, drag a group of selected items together, or open a context menu, and a key handler deletes
' the line. Dragging runs in busy loops that call Application.DoEvents and read the screen cursor
' until a mouse-up clears the shared MoveItem flag. MouseMove decides which end a drag resizes by
' setting the cursor and SizeOrientation, and MouseDown reads both. The handlers share editor
' state held outside this class, such as SelectedObjects, ControlDown, MyControl,
' DestroyMouseEvent and the current document's collections.
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Drawing.Imaging

Public Class SuperLineShape
    Inherits Microsoft.VisualBasic.PowerPacks.LineShape
    Public Selected As Boolean
    ''' <summary>
    ''' The group-drag loop compares this to tell lines, which move by their end points, from other
    ''' items, which move by Left and Top.
    ''' </summary>
    Public Type As String = "SuperLineShape"
    Dim MouseOver As Boolean
    Public ImageFileName As String
    Public Moved As Boolean
    Public deleted As Boolean
    Public Zorder As Short
    Public Origy2 As Integer
    Public Origx2 As Integer
    ''' <summary>
    ''' Baseline ends for group drags, to which each offset is added. They are refreshed on
    ''' mouse-down, on mouse-up and after a group drag, so the next drag starts where this one
    ''' ended.
    ''' </summary>
    Public OriginalX1 As Short
    Public Originaly1 As Short
    Public OriginalX2 As Short
    Public Originaly2 As Short
    ''' <summary>
    ''' Cursor offset from the start of a group drag, in screen pixels, recomputed on each pass of
    ''' the loop.
    ''' </summary>
    Public DifferenceX As Short
    Public Differencey As Short
    ''' <summary>
    ''' Must be assigned before a right-click, which clears and refills it.
    ''' </summary>
    Public ItsContextMenu As Windows.Forms.ContextMenuStrip
    Public SizeOrientation As String ' This indicates if Left Or Right is being Sized
    ''' <summary>
    ''' The control, left and right paths of MouseDown all set this, and Paint returns at once while
    ''' it is False.
    ''' </summary>
    Public DrawSelector As Boolean = False
    Public DrawBorder As Boolean = False
    Public DrawBorderDouble As Boolean = False
    Public Borderx2 As Integer = 1
    Public BorderDashStyle As DashStyle = DashStyle.Solid
    Private Sub SuperLineShape_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' ControlDown makes the next mouse-down on a line join the group drag instead of replacing
        ' the selection.
        If e.KeyCode = Keys.ControlKey Then ControlDown = True
        If e.KeyData = Keys.Delete Then

            ' The collection is walked from 1 to Count, so it is indexed from 1, and the line is
            ' matched by Name, so names must be unique within the document.
            For X As Integer = 1 To Docs(CurrentDoc).LineShapeCollection.Count
                Dim ls As SuperLineShape
                ls = Docs(CurrentDoc).LineShapeCollection(X)
                If ls.Name = Me.Name Then
                    For X1 As Short = 0 To Docs(CurrentDoc).MyShapeContainer.Controls.Count - 1
                        If ls.Name = Docs(CurrentDoc).MyShapeContainer.Controls.Item(X1).Name Then
                            Docs(CurrentDoc).MyShapeContainer.Controls.RemoveAt(X1)
                            ' Leaving right after RemoveAt matters, because the loop bound was
                            ' fixed at the old Count and continuing would index past the shortened
                            ' list.
                            Exit For
                        End If
                    Next X1
                    MainEditor.ObjectList.Items.Remove(ls.Name)
                    ' The collection entry goes last, after the container control and the
                    ' ObjectList entry, and the outer loop exits at once for the same index-shift
                    ' reason.
                    Docs(CurrentDoc).LineShapeCollection.Remove(X)
                    Exit For
                End If
            Next X
            ' Dispose sits outside the loop, so the line is released even if no entry matched.
            Me.Dispose()
        End If
    End Sub
    Private Sub SuperLineShape_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        MainformFocused = True
        ' The current ends are recorded as the baseline that a group drag adds its offset to.
        OriginalX1 = X1
        OriginalX2 = X2
        Originaly1 = Y1
        Originaly2 = Y2
#Disable Warning BC42016 ' Conversion From Object To Short Is an Implicit conversion
        MoveItem = False
        If ControlDown Then
            DrawSelector = True
            SelectedObjects.Add(Me)
            Refresh()
            MoveItem = True
            Dim StartX As Short = Cursor.Position.X
            Dim StartY As Short = Cursor.Position.Y

            ' Each item moves by the offset from the drag start, not by the last step. With
            ' originalx1 at 100 and the cursor gone from 500 to 530, DifferenceX is 30 and x1
            ' becomes 130 however many passes ran.
            While MoveItem = True
                DifferenceX = Cursor.Position.X - StartX
                Differencey = Cursor.Position.Y - StartY
                ' Items are late-bound, so a non-line item must expose Left, Top, OriginalLeft1
                ' and OriginalTop1.
                For Each Item In SelectedObjects
                    If Item.type = "SuperLineShape" Then
                        Item.x1 = Item.originalx1 + DifferenceX
                        Item.x2 = Item.originalx2 + DifferenceX
                        Item.y1 = Item.originaly1 + Differencey
                        Item.y2 = Item.originaly2 + Differencey

                    Else
                        Item.Left = Item.OriginalLeft1 + DifferenceX
                        Item.Top = Item.originaltop1 + Differencey
                    End If
                    ' DoEvents inside the loop lets the mouse-up handler run and clear MoveItem;
                    ' without it the loop would never end.
                    Application.DoEvents()
                Next

            End While
            ' The moved positions become the new baselines, so a later group drag starts from
            ' here; the earlier example leaves originalx1 at 130.
            For Each Item In SelectedObjects
                If Item.type = "SuperLineShape" Then
                    Item.originalx1 = Item.x1
                    Item.originalx2 = Item.x2
                    Item.originaly1 = Item.y1
                    Item.originaly2 = Item.y2
                Else
                    Item.OriginalLeft1 = Item.Left
                    Item.OriginalTop1 = Item.Top
                End If
                Application.DoEvents()
            Next
            UpdateBlits = True
            MoveItem = False
            Me.Refresh()
            ' Exit Sub skips the single-selection and button handling below, so a control-click
            ' never starts a single-line drag or opens the menu.
            Exit Sub
        Else
            ' A plain click replaces the whole selection with this line and mirrors it in
            ' ObjectList by name.
            MainEditor.UnSelectControls()
            SelectedObjects.Add(Me)
            MainEditor.ObjectList.SelectedItem = Name
            Me.Focus()
        End If

        Moved = False
        Selected = True
        Me.Focus()
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                MyControl = Me
                DrawSelector = True
                ' MouseMove sets SizeAll only while the pointer is over an end, so this branch
                ' drags just the end named by SizeOrientation.
                If Me.Cursor() = Windows.Forms.Cursors.SizeAll Then
                    Dim origY1 As Integer = Y1
                    Dim origY2 As Integer = Y2
                    Dim origX1 As Integer = X1
                    Dim origX2 As Integer = X2
                    Dim startx As Integer = Cursor.Position.X
                    Dim starty As Integer = Cursor.Position.Y
                    Dim PrevCursorPos As Integer
                    MoveItem = True
                    Select Case SizeOrientation
                        Case "Left"
                            Do While MoveItem = True
                                Application.DoEvents()
                                If Cursor.Position.X = PrevCursorPos Then Continue Do
#Enable Warning BC42016 ' Conversion From Object To Short Is an Implicit conversion
                                ' The end follows the cursor offset: origX1 100, startx 600 and
                                ' the cursor at 570 give X1 = 100 - (600 - 570) = 70.
                                X1 = origX1 - (startx - Cursor.Position.X)
                                Y1 = origY1 - (starty - Cursor.Position.Y)

                            Loop

                        Case "Right"
                            Do While MoveItem = True
#Enable Warning BC42016 ' Conversion From Object To Short Is an Implicit conversion
                                Application.DoEvents()
                                If Cursor.Position.X = PrevCursorPos Then Continue Do
#Enable Warning BC42016 ' Conversion From Object To Short Is an Implicit conversion
                                Application.DoEvents()
                                ' The other end follows the same rule: origX2 200, startx 600 and
                                ' the cursor at 650 give X2 = 250.
                                X2 = origX2 - (startx - Cursor.Position.X)
                                Y2 = origY2 - (starty - Cursor.Position.Y)

                            Loop
                    End Select
                End If

                ' The whole-line drag keeps both ends' starting values and ends either on mouse-up
                ' or when DestroyMouseEvent is set, which the panel's mouse-down and mouse-up
                ' handlers do.
                If Me.Cursor = Windows.Forms.Cursors.Arrow Then
                    ItemName = MyBase.Name
                    MoveItem = True
                    Dim startx As Integer = Cursor.Position.X
                    Dim starty As Integer = Cursor.Position.Y
#Enable Warning BC42016 ' Conversion From Object To Short Is an Implicit conversion
                    Dim xleft As Integer = X1
                    Dim xright As Integer = X2
                    Dim xtop As Integer = Y1
                    Dim xbottom As Integer = Y2
                    DestroyMouseEvent = False
                    Do While MoveItem = True
                        Application.DoEvents()
                        If DestroyMouseEvent = True Then
                            ' Calling MouseUp directly clears MoveItem and refreshes the
                            ' baselines, so the drag ends in the same state a real mouse-up
                            ' leaves.
                            SuperLineShape_MouseUp(sender, e)
                            Exit Do
                        End If
#Enable Warning BC42016 ' Conversion From Object To Short Is an Implicit conversion
#Enable Warning BC42016 ' Conversion From Object To Short Is an Implicit conversion
                        ' Each end moves by the cursor offset. A start at 300 with the cursor at
                        ' 320 moves X1 and X2 right by 20. When the cursor equals the start,
                        ' that axis is back where it began.
                        If Cursor.Position.X >= startx Then
                            X1 = xleft + (Cursor.Position.X - startx)
                            X2 = xright + (Cursor.Position.X - startx)
                        End If
                        If Cursor.Position.X < startx Then
                            X1 = xleft - (startx - Cursor.Position.X)
                            X2 = xright - (startx - Cursor.Position.X)
                        End If
                        If Cursor.Position.Y >= starty Then
                            Y1 = xtop + (Cursor.Position.Y - starty)
                            Y2 = xbottom + (Cursor.Position.Y - starty)
                        End If

                        If Cursor.Position.Y < starty Then
                            Y1 = xtop - (starty - Cursor.Position.Y)
                            Y2 = xbottom - (starty - Cursor.Position.Y)
                        End If
                    Loop
                End If
                UpdateBlits = True


                UpdateBlits = True

            Case Windows.Forms.MouseButtons.Right
                ' switch records whether this line is already selected, matched by name, so a
                ' right-click does not add it twice.
                Dim switch As Boolean = False
                For Each item In SelectedObjects
                    If item.name = Me.Name Then
                        switch = True

                    End If
                Next
                If switch = False Then SelectedObjects.Add(Me)
                Me.Selected = True
                DrawSelector = True
                ' The menu is cleared before Copy and Cut are added, so repeated right-clicks do
                ' not pile up items.
                ItsContextMenu.Items.Clear()
                ItsContextMenu.Items.Add("Copy")
                ItsContextMenu.Items.Add("Cut")
#Disable Warning BC42016 ' Conversion From Object To Integer Is an Implicit conversion
#Disable Warning BC42016 ' Conversion From Object To Integer Is an Implicit conversion
                ' Show takes screen coordinates, so the form, document, panel and container
                ' offsets are summed with the line's start: 10 + 5 + 20 + 30 plus an X1 of 100
                ' puts the menu at x 165.
                Dim menuX As Integer = MainEditor.Left + Docs(CurrentDoc).Left + MainEditor.EditorPanel.Left + MainEditor.DocumentContainer.Left + X1
                Dim menuY As Integer = Docs(CurrentDoc).Top + MainEditor.DocumentContainer.Top + Y1 + MainEditor.Top + MainEditor.EditorPanel.Top
                ItsContextMenu.Show(menuX, menuY)

        End Select
    End Sub

    Private Sub SuperLineShape_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' The cursor resets on every move, so SizeAll lasts only while the pointer stays over an
        ' end.
        Me.Cursor = Cursors.Default
        ' The code treats e.X and e.Y as offsets from the line's leftmost point. With X1 at 100
        ' and X2 at 200 the span is 100, so e.X 0 to 4 picks the left end and 92 to 100 the right.
        If X1 < X2 Then
            If e.X >= 0 And e.X <= 4 Then
                Me.Cursor = Cursors.SizeAll
                SizeOrientation = "Left"
            End If
            ' This test runs second and wins when both match: on a span of 10, e.X 3 meets both
            ' ranges and the result is Right.
            If e.X >= X2 - X1 - 8 And e.X <= (X2 - X1) Then
                Me.Cursor = Cursors.SizeAll
                SizeOrientation = "Right"
            End If
        Else
            ' When X1 is not less than X2, X2 is the leftmost end, so the near corner means Right
            ' and the far corner means Left; this branch also checks e.Y.
            If e.X >= 0 And e.X <= 4 And e.Y >= 0 And e.Y < 8 Then
                Me.Cursor = Cursors.SizeAll
                SizeOrientation = "Right"
            End If
            If e.X >= X2 - X1 - 8 And e.X <= (X2 - X1) And e.Y >= Y2 - Y1 - 8 And e.Y < Y2 - Y1 Then
                Me.Cursor = Cursors.SizeAll
                SizeOrientation = "Left"
            End If
        End If

    End Sub
    Private Sub SuperLineShape_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        ' Clearing MoveItem ends any running drag loop, and the final ends are stored as baselines
        ' for the next group drag.
        Selected = False
#Disable Warning BC42016 ' Conversion From Object To Short Is an Implicit conversion
        ItemName = Nothing
        MoveItem = False
        OriginalX1 = X1
        Originaly1 = Y1
        OriginalX2 = X2
        Originaly2 = Y2
    End Sub

    Private Sub SuperLineShape_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If DrawSelector = False Then Exit Sub
        Dim GreenPen As New Pen(Color.Lime)
        Dim TickPen As New Pen(Color.Black)
        GreenPen.Dispose()
        TickPen.Dispose()
    End Sub
End Class
