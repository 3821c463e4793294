' Turns a Windows Forms Label into a canvas item that is selected, dragged, resized and outlined
' with the mouse. MouseDown does most of the work. With Ctrl held it adds the label to the shared
' SelectedObjects and moves every selected item together; otherwise it makes the label the sole
' selection, then resizes it by the edge named in SizeOrientation or drags it alone. Drags and
' resizes are polling loops that pump Application.DoEvents and read Cursor.Position until MoveItem
' turns False, as MouseUp does, or DestroyMouseEvent is raised; DoSize polls the same way but
' stops on a left click. The mouse handlers only set flags such as MouseOver and DrawSelector and
' call Refresh, and Paint turns those flags into the border, hover frame or selection handles.
Imports System.Windows.Forms
Imports System.Drawing

Public Class SuperLabel
#Region "Properties"
    Inherits Label

    'Declare our local variables
    Public Selected As Boolean
    Public MouseOver As Boolean 'To decide wether to enclose the image in a colored rectangle
    Public Deleted As Boolean
    Public Moved As Boolean  'To decide wether or not to select the object
    Public DrawBorder As Boolean
    Public DrawBorderDouble As Boolean
    Public BorderWidth As Integer
    Public BorderDashStyle As System.Drawing.Drawing2D.DashStyle
    Public BorderColor As Color
    Public DrawStarburts1 As Boolean
    Public DrawSelector As Boolean
    ''' <summary>
    ''' Position at the start of the current move: the Ctrl group move adds the pointer offset to
    ''' it, and the single drag logs it as the "from" half of its Move history entry.
    ''' </summary>
    Public OriginalLeft1 As Short
    Public OriginalTop1 As Short
    ''' <summary>
    ''' Pointer travel since the Ctrl press, in screen pixels, added to every selected object's
    ''' stored original position.
    ''' </summary>
    Public DifferenceX As Short
    Public Differencey As Short
    ''' <summary>
    ''' Must be assigned by the owner before any right click, because MouseDown fills and shows it
    ''' directly; the constructor leaves it Nothing.
    ''' </summary>
    Public ItsContextMenu As ContextMenuStrip
    ''' <summary>
    ''' Checked against "SuperLineShape" during a group move; a label's own value "SuperLabel" sends
    ''' it down the Left/Top branch.
    ''' </summary>
    Public Type As String
    Public Zorder As Short
    Public ScaleFactor As Single
    ''' <summary>
    ''' True while the pointer is inside the label, so only the first MouseEnter of a visit sets
    ''' Moved.
    ''' </summary>
    Public MovedIn As Boolean
    ''' <summary>
    ''' Names the edge or corner dragged when MouseDown finds a non-arrow cursor: Top, Bottom, Left,
    ''' Right, UpperLeft, UpperRight, LowerLeft or LowerRight. Any other value, Nothing included,
    ''' resizes nothing.
    ''' </summary>
    Public SizeOrientation As String
    Public RoundedCorners As Boolean
#End Region
#Region "Initialize label"
    'Constructor
    Public Sub New()
        'Assign the default values to our local variables
        MouseOver = False
        Deleted = False
        DrawBorder = False
        DrawBorderDouble = False
        BorderWidth = 1
        BorderDashStyle = Drawing2D.DashStyle.Solid
        BorderColor = Color.Black
        DrawStarburts1 = True
        DrawSelector = False
        Type = "SuperLabel"
        ' The arrow, as Windows gives a label, so that a press drags the box.
        Cursor = Cursors.Arrow
        ScaleFactor = 1
        RoundedCorners = True
    End Sub
#End Region
   
    ''' <summary>
    ''' Sizes the box by the pointer, as SuperArtText.DoRotate rotates: the width and height follow the
    ''' pointer's travel until the next click or DestroyMouseEvent is raised.
    ''' </summary>
    Public Sub DoSize()
        ' ItemName and MoveItem are set as a drag sets them, though the loop below watches the
        ' left button rather than MoveItem.
        ItemName = Name
        MoveItem = True
        Dim MoveStartX As Integer = Cursor.Position.X
        Dim MoveStartY As Integer = Cursor.Position.Y
        Dim OriginalWidth As Integer = Width
        Dim OriginalHeight As Integer = Height
        DestroyMouseEvent = False
        ' GetAsyncKeyState returns zero while the left button is up and has not been pressed since
        ' the previous call, so the first left click ends the loop.
        While GetAsyncKeyState(Keys.LButton) = 0
            Application.DoEvents()
            If DestroyMouseEvent = True Then
                DestroyMouseEvent = False
                Exit While
            End If
            ' Size is the start size plus pointer travel, floored at 10: a start width of 100 with
            ' the pointer 120 px left of where it began gives Max(10, -20) = 10.
            Width = Math.Max(10, OriginalWidth + Cursor.Position.X - MoveStartX)
            Height = Math.Max(10, OriginalHeight + Cursor.Position.Y - MoveStartY)
            Refresh()
        End While
        UpdateBlits = True
    End Sub

#Region "Mouse handling"
    Private Sub SuperLabel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' Recorded before any branch, so both the group move and the history entry of a single
        ' drag start from where the label was at the press.
        OriginalLeft1 = Me.Left
        OriginalTop1 = Me.Top
        Dim ipx As Short
        Dim ipY As Short
        MoveItem = False
        MainformFocused = True
        Dim ItemAlreadySelected As Boolean
        If ControlDown = True Then
            DrawSelector = True
            ipx = Cursor.Position.X
            ipY = Cursor.Position.Y
            ' Ctrl with a button other than left or right falls out of this Select and continues
            ' into the double-click and selection code below.
            Select Case e.Button
                Case MouseButtons.Left
                    'In the code below we see if the item beeing selected is already in the SelectedObjects collection
                    ItemAlreadySelected = False
                    ' Matching is by Name, so repeated Ctrl-clicks add the label only once.
                    For Each o In SelectedObjects
                        If o.name = Me.Name Then
                            ItemAlreadySelected = True
                        End If
                    Next
                    If ItemAlreadySelected = False Then
                        'It is not selected already, so we apply it as a selected item
                        SelectedObjects.Add(Me)
                    End If
                    MoveItem = True
                    'Move all selected items
                    While MoveItem = True
                        DifferenceX = (Cursor.Position.X - ipx)
                        Differencey = (Cursor.Position.Y - ipY)
                        For Each o In SelectedObjects
                            ' Line shapes move both endpoints by the same offset; every other
                            ' object moves by Left and Top.
                            If o.type = "SuperLineShape" Then
                                o.x1 = o.originalx1 + DifferenceX
                                o.x2 = o.originalx2 + DifferenceX
                                o.y1 = o.originaly1 + Differencey
                                o.y2 = o.originaly2 + Differencey
                            Else
                                o.Left = o.OriginalLeft1 + DifferenceX
                                o.Top = o.originaltop1 + Differencey
                            End If
                            Application.DoEvents()
                        Next o
                    End While
                    UpdateBlits = True
                    ' Rebase each stored original on the new position, so the next group move
                    ' starts from here rather than from the old place.
                    For Each toSet In SelectedObjects
                        If toSet.type = "SuperLineShape" Then
                            toSet.originalx1 = toSet.x1
                            toSet.originalx2 = toSet.x2
                            toSet.originaly1 = toSet.y1
                            toSet.originaly2 = toSet.y2
                        Else
                            toSet.OriginalLeft1 = toSet.Left
                            toSet.OriginalTop1 = toSet.Top
                        End If
                        Application.DoEvents()
                    Next
                    MoveItem = False
                    Me.Refresh()
                    Exit Sub
                ' Ctrl with a right click offers only Copy and Cut. Unlike the plain right click,
                ' it neither selects the label nor sets UpdateBlits.
                Case MouseButtons.Right
                    'Draw the objects context menu in the location of the control when right clicked
                    Me.ItsContextMenu.Items.Clear()
                    Me.ItsContextMenu.Items.Add("Copy")
                    Me.ItsContextMenu.Items.Add("Cut")
                    Me.ItsContextMenu.Show(Me, e.Location)
                    Exit Sub
            End Select
        Else 'If control key is not down
            ' Plain right click: makes this label MyControl, adds it once to SelectedObjects,
            ' turns on its selector and offers Size as a third menu item.
            If e.Button = MouseButtons.Right Then
                MyControl = Me
                ' Selected as the art text's right-click selects it, so that Copy and Cut act on it.
                ItemAlreadySelected = False
                For Each o In SelectedObjects
                    If o.name = Me.Name Then ItemAlreadySelected = True
                Next
                If ItemAlreadySelected = False Then SelectedObjects.Add(Me)
                DrawSelector = True
                Me.ItsContextMenu.Items.Clear()
                Me.ItsContextMenu.Items.Add("Copy")
                Me.ItsContextMenu.Items.Add("Cut")
                Me.ItsContextMenu.Items.Add("Size")
                Me.ItsContextMenu.Show(Me, e.Location)
                UpdateBlits = True
                Exit Sub
            End If
            ' Any other plain press clears the previous selection first, then makes this label the
            ' sole selected object and shows its name in ObjectList.
            OriginalLeft1 = Me.Left
            OriginalTop1 = Me.Top
            MainEditor.UnSelectControls()
            SelectedObjects.Add(Me)
            MainEditor.ObjectList.SelectedItem = Me.Name
            MyControl = Me
        End If

        ' ItemName and MoveItem are cleared so no drag starts. The box is centred on the pointer;
        ' for example, a 200-wide box at pointer X 500 gets Left 400.
        If e.Clicks = 2 Then ' If item is doubleclicked we popup a textbox 
            'where we can modify the text in the label
            ItemName = Nothing
            MoveItem = False
            Dim Entry As New EntryBox
            Entry.Show()
            Entry.Left = (Cursor.Position.X) - (Entry.Width / 2)
            Entry.Top = (Cursor.Position.Y) - (Entry.Height / 2)
            Entry.TextBox1.Text = Me.Text
            Exit Sub
        End If
        Me.Selected = True
        Me.Focus()
        Me.Moved = False
        'First  we unsetected the previous selected object
        If Not MyControl Is Nothing Then
            ' Errors from clearing the old selector are swallowed, so the click carries on.
            Try
                MyControl.DrawSelector = False
                MyControl.refresh()
            Catch ex As Exception
            End Try
            ' When MyControl is already this label, its selector was just cleared; it comes back
            ' only if the label has no Windows border.
            If Me.BorderStyle = Windows.Forms.BorderStyle.None Then
                Me.DrawSelector = True
                MyControl = Me
            End If
        Else
            Me.DrawSelector = True
            MyControl = Me
        End If
        Me.Refresh()
        'Perform move or resize depending on button pressed
        MoveItem = False
        Select Case e.Button
            Case MouseButtons.Left
                'Check if we are creating a new object
                If Me.Cursor <> Cursors.Arrow Then
                    Dim OldTop As Integer = Me.Top
                    Dim OldHeight As Integer = Me.Height
                    Dim OldLeft As Integer = Me.Left
                    Dim OldWidth As Integer = Me.Width
                    Dim StartX As Integer = Cursor.Position.X
                    Dim StartY As Integer = Cursor.Position.Y
                    ' Last pointer coordinate acted on. It starts at 0, so the first pass applies
                    ' unless the pointer sits at 0, and later passes skip unchanged positions.
                    Dim newsize As Integer
                    MoveItem = True
                    ' These loops end only when MoveItem turns False, as MouseUp does; they do not
                    ' watch DestroyMouseEvent.
                    Select Case Me.SizeOrientation
                        Case Is = "Top" 'Adjust the height of the Superline shape
                            While MoveItem = True
                                System.Windows.Forms.Application.DoEvents()
                                If Cursor.Position.Y <> newsize Then
                                    ' The bottom edge stays put: with OldTop 50, OldHeight 40,
                                    ' StartY 300 and the pointer at 280, Top becomes 30 and Height
                                    ' 60, so the bottom remains at 90.
                                    Me.Top = OldTop - (StartY - Cursor.Position.Y)
                                    Me.Height = (OldHeight + StartY) - Cursor.Position.Y
                                    newsize = Cursor.Position.Y
                                    If Me.Height < 10 Then Me.Height = 10
                                End If
                            End While
                        Case Is = "Bottom"
                            While MoveItem = True
                                System.Windows.Forms.Application.DoEvents()
                                Me.Height = OldHeight + (Cursor.Position.Y - StartY)
                                If Me.Height < 10 Then Me.Height = 10
                            End While
                        Case Is = "Left"
                            While MoveItem = True
                                System.Windows.Forms.Application.DoEvents()
                                If Cursor.Position.X <> newsize Then
                                    Me.Left = OldLeft - (StartX - Cursor.Position.X)
                                    Me.Width = OldWidth + (StartX - Cursor.Position.X)
                                    newsize = Cursor.Position.X
                                    If Me.Width < 10 Then Me.Width = 10
                                End If
                            End While
                        Case Is = "Right"
                            While MoveItem = True
                                System.Windows.Forms.Application.DoEvents()
                                Me.Width = OldWidth + (Cursor.Position.X - StartX)
                                If Me.Width < 10 Then Me.Width = 10
                            End While
                        ' Corner cases follow only the pointer's X travel and apply it to both
                        ' dimensions: moving 15 px left here gives Left-15, Top-15, Width+15 and
                        ' Height+15.
                        Case Is = "UpperLeft"
                            While MoveItem = True
                                System.Windows.Forms.Application.DoEvents()
                                If Cursor.Position.X <> newsize Then
                                    Me.Left = OldLeft - (StartX - Cursor.Position.X)
                                    Me.Top = OldTop - (StartX - Cursor.Position.X)
                                    Me.Width = OldWidth + (StartX - Cursor.Position.X)
                                    Me.Height = OldHeight + (StartX - Cursor.Position.X)
                                    newsize = Cursor.Position.X
                                    If Me.Width < 10 Then Me.Width = 10
                                    If Me.Height < 10 Then Me.Height = 10
                                End If
                            End While
                        ' Moving right by d lifts Top by d and adds d to both width and height,
                        ' keeping Left fixed.
                        Case Is = "UpperRight"
                            While MoveItem = True
                                System.Windows.Forms.Application.DoEvents()
                                If Cursor.Position.X <> newsize Then
                                    Me.Top = OldTop - (Cursor.Position.X - StartX)
                                    Me.Width = OldWidth + (Cursor.Position.X - StartX)
                                    Me.Height = OldHeight + (Cursor.Position.X - StartX)
                                    newsize = Cursor.Position.X
                                    If Me.Width < 10 Then Me.Width = 10
                                    If Me.Height < 10 Then Me.Height = 10
                                End If
                            End While
                        ' Moving left by d shifts Left by d and adds d to both width and height,
                        ' keeping Top fixed.
                        Case Is = "LowerLeft"
                            While MoveItem = True
                                System.Windows.Forms.Application.DoEvents()
                                If Cursor.Position.X <> newsize Then
                                    Me.Left = OldLeft - (StartX - Cursor.Position.X)
                                    Me.Width = OldWidth + (StartX - Cursor.Position.X)
                                    Me.Height = OldHeight + (StartX - Cursor.Position.X)
                                    newsize = Cursor.Position.X
                                    If Me.Width < 10 Then Me.Width = 10
                                    If Me.Height < 10 Then Me.Height = 10
                                End If
                            End While
                        ' Both sizes grow by the X travel, with Left and Top fixed.
                        Case Is = "LowerRight"
                            While MoveItem = True
                                System.Windows.Forms.Application.DoEvents()
                                If Cursor.Position.X <> newsize Then
                                    Me.Height = OldHeight + (Cursor.Position.X - StartX)
                                    Me.Width = OldWidth + (Cursor.Position.X - StartX)
                                    newsize = Cursor.Position.X
                                    If Me.Width < 10 Then Me.Width = 10
                                    If Me.Height < 10 Then Me.Height = 10
                                End If
                            End While
                    End Select
                    UpdateBlits = True
                    Me.Cursor = Cursors.Arrow
                    SizeOrientation = ""
                    Exit Sub
                ElseIf Me.Cursor = Cursors.Arrow Then
                    MyControl = Me
                    ItemName = Me.Name
                    MoveItem = True
                    Moved = False
                    ' Screen coordinates at the press. For example, origx 100, MouseX 400 and the
                    ' pointer at 370 give Left = 70.
                    Dim MouseX As Integer = Cursor.Position.X
                    Dim MouseY As Integer = Cursor.Position.Y
                    Dim origx As Integer = Me.Left
                    Dim origy As Integer = Me.Top
                    Drag = True
                    ' Reset before the loop, so only a raise during this drag ends it.
                    DestroyMouseEvent = False
                    While MoveItem = True
                        Application.DoEvents()
                        If DestroyMouseEvent = True Then
                            DestroyMouseEvent = False
                            ' Calling the MouseUp handler directly clears MoveItem and ItemName,
                            ' as a real release would.
                            SuperLabel_MouseUp(sender, e)
                            Exit While
                        End If
                        ' Both X branches work out origx plus the cursor offset. When the cursor
                        ' is back at MouseX, Left is origx again.
                        If Cursor.Position.X >= MouseX Then
                            Me.Left = origx + (Cursor.Position.X - MouseX)
                        End If
                        If Cursor.Position.X < MouseX Then
                            Me.Left = origx - (MouseX - Cursor.Position.X)
                        End If
                        If Cursor.Position.Y >= MouseY Then
                            Me.Top = origy + (Cursor.Position.Y - MouseY)
                        End If
                        If Cursor.Position.Y < MouseY Then
                            Me.Top = origy - (MouseY - Cursor.Position.Y)
                        End If
                        ' RulerTop and RulerLeft are kept equal to the label's position on every
                        ' pass.
                        RulerTop = Me.Top
                        RulerLeft = Me.Left
                    End While
                    ' Recorded as the art text records its move, so that Undo Move and Redo Move
                    ' replay it.
                    Docs(CurrentDoc).History.Index = 20
                    ' The before and after positions are stored as "left:top" strings, for example
                    ' "100:50" and "70:50".
                    Docs(CurrentDoc).History.Add(Name, "Move", OriginalLeft1 & ":" & OriginalTop1, Left & ":" & Top)
                    ' Rebased so that the next drag's history entry starts from here.
                    OriginalLeft1 = Me.Left
                    OriginalTop1 = Me.Top
                End If
                UpdateBlits = True
            Case MouseButtons.Right
                Me.ItsContextMenu.Items.Clear()
                Me.ItsContextMenu.Items.Add("Copy")
                Me.ItsContextMenu.Items.Add("Cut")
                Me.ItsContextMenu.Items.Add("Size")
                Me.ItsContextMenu.Show(Me, e.Location)
        End Select
    End Sub

    ''' <summary>
    ''' The release ends any running drag or resize loop, because those loops poll MoveItem while
    ''' DoEvents runs this handler.
    ''' </summary>
    Private Sub SuperLabel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        Me.Selected = False
        ItemName = Nothing
        MoveItem = False
    End Sub

    Private Sub Superlabel_MouseEnter(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
        'When the cursor moves over the control, we make the reactangle appear
        Me.MouseOver = True
        ' Moved is set only on the first enter of a visit; MouseLeave clears MovedIn to allow the
        ' next one, and MouseDown sets Moved back to False.
        If MovedIn = False Then
            Me.Moved = True
        End If
        Me.MovedIn = True
        Me.Refresh()
    End Sub

    Private Sub Superlabel_MouseLeave(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        'When the cursor moves off the control, we make the reactangle disappear
        Me.MouseOver = False
        Me.MovedIn = False
        Me.Refresh()
    End Sub
#End Region

    ''' <summary>
    ''' Draws in two layers from the flags: first the optional border, then either the hover frame
    ''' or the selection handles on top.
    ''' </summary>
    Private Sub SuperLabel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        If Me.DrawBorder = True Then
            ' Inset by 1 and shrunk by 3 so the line stays inside the client area; for example, a
            ' 100x40 label gets a 97x37 box at (1,1).
            Dim Rect As New Rectangle(1, 1, Me.Width - 3, Me.Height - 3)
            Dim pen As New Pen(BorderColor, Me.BorderWidth)
            pen.DashStyle = BorderDashStyle
            e.Graphics.DrawRectangle(pen, Rect)
            pen.Dispose()
            If DrawBorderDouble = True Then
                ' The inner line sits BorderWidth+3 in. The .5 makes the size a Double that VB
                ' rounds to even, so BorderWidth 1 and Width 100 give 91.5, rounded to 92, at
                ' (4,4).
                Dim Rect2 As New Rectangle(Me.BorderWidth + 3, Me.BorderWidth + 3, (Me.Width - ((Me.BorderWidth * 2) + 6.5)), (Me.Height - ((Me.BorderWidth * 2) + 6.5)))
                Dim pen2 As New Pen(BorderColor, 1)
                pen2.DashStyle = BorderDashStyle
                e.Graphics.DrawRectangle(pen2, Rect2)
                pen2.Dispose()
            End If
        End If
        ' With no selector, the 2-pixel BlueViolet frame appears only while MouseOver is True; its
        ' pen is created and disposed inside that test.
        If DrawSelector = False Then
            'We need to draw a rectangle to divide this image from the other controls in the screen
            Dim MyRect As Rectangle
                Dim mypen As Pen
                If MouseOver = True Then
                    mypen = New Pen(System.Drawing.Color.BlueViolet, 2)
                    MyRect = New Rectangle(0, 0, Me.Width, Me.Height)
                    e.Graphics.DrawRectangle(mypen, MyRect)
                    mypen.Dispose()
                End If

        Else
            'This draws the object selector
            Dim StarPen As New Pen(Color.LightGreen, 2)
            Dim blackpen As New Pen(Color.Black, 1)
            Dim MySquare As Rectangle = New Rectangle(2, 2, Me.Width - 4, Me.Height - 4)
            e.Graphics.DrawRectangle(StarPen, MySquare)
            MySquare = New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
            e.Graphics.DrawRectangle(blackpen, MySquare)
            MySquare = New Rectangle(1, 1, 2, 2)
            e.Graphics.DrawRectangle(StarPen, MySquare)
            MySquare = New Rectangle(0, 0, 4, 4)
            e.Graphics.DrawRectangle(blackpen, MySquare)
            MySquare = New Rectangle((Me.Width / 2) - 1, 1, 2, 2)
            e.Graphics.DrawRectangle(StarPen, MySquare)
            ' Width / 2 is a Double that is rounded to even on conversion, so for Width 101 the X
            ' here is 48.5, which becomes 48.
            MySquare = New Rectangle((Me.Width / 2) - 2, 0, 4, 4)
            e.Graphics.DrawRectangle(blackpen, MySquare)
            MySquare = New Rectangle(Me.Width - 3, 1, 2, 2)
            e.Graphics.DrawRectangle(StarPen, MySquare)
            MySquare = New Rectangle(Me.Width - 5, 0, 4, 4)
            e.Graphics.DrawRectangle(blackpen, MySquare)
            MySquare = New Rectangle(1, Me.Height - 3, 2, 2)
            e.Graphics.DrawRectangle(StarPen, MySquare)
            MySquare = New Rectangle(0, Me.Height - 5, 4, 4)
            e.Graphics.DrawRectangle(blackpen, MySquare)
            MySquare = New Rectangle((Me.Width / 2) - 1, Me.Height - 3, 2, 2)
            e.Graphics.DrawRectangle(StarPen, MySquare)
            MySquare = New Rectangle((Me.Width / 2) - 2, Me.Height - 5, 4, 4)
            e.Graphics.DrawRectangle(blackpen, MySquare)
            MySquare = New Rectangle(Me.Width - 3, Me.Height - 3, 2, 2)
            e.Graphics.DrawRectangle(StarPen, MySquare)
            MySquare = New Rectangle(Me.Width - 5, Me.Height - 5, 4, 4)
            e.Graphics.DrawRectangle(blackpen, MySquare)
            MySquare = New Rectangle(0, (Me.Height / 2) - 1, 2, 2)
            e.Graphics.DrawRectangle(StarPen, MySquare)
            MySquare = New Rectangle(0, (Me.Height / 2) - 2, 4, 4)
            e.Graphics.DrawRectangle(blackpen, MySquare)
            MySquare = New Rectangle(Me.Width - 3, (Me.Height / 2) - 1, 2, 2)
            e.Graphics.DrawRectangle(StarPen, MySquare)
            MySquare = New Rectangle(Me.Width - 5, (Me.Height / 2) - 2, 4, 4)
            e.Graphics.DrawRectangle(blackpen, MySquare)
            StarPen.Dispose()
            blackpen.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Only raises flags: this handler sets ControlDown and Deleted to True and never resets
    ''' either.
    ''' </summary>
    Private Sub SuperLabel_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Me.PreviewKeyDown
        If e.KeyCode = Keys.ControlKey Then  'If the user hits the control for-Shift key then this sub sets the ControlDown variable to true, so it can be used for other funcitons in the program
            ControlDown = True

        End If

        If e.KeyValue = Keys.Delete Then  'If the user hits the delete key then this sub sets the Deleted variable to true, so it can be used for other funcitons in the program
            Me.Deleted = True
        End If
    End Sub

End Class
