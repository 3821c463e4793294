' A Label subclass that draws its text as a rotated graphics path, with an optional shadow, a
' texture or solid fill, an outline, a border and a selection frame. The user can move, resize and
' rotate it with the mouse. The mouse handlers run modal loops that pump Application.DoEvents and
' poll Cursor.Position until MouseUp clears the shared MoveItem flag; DestroyMouseEvent or a left
' button press also ends some loops. The shared names MoveItem, ItemName, MyControl,
' SelectedObjects, ControlDown, UpdateBlits and Docs(CurrentDoc).History tie the control to the
' editor. Paint recalculates the control's own size from the measured text and the rotation on
' every repaint.
Imports System
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Windows.Forms

Public Class SuperArtText
    Inherits Label
    ''' <summary>
    ''' Chooses the corner toward which Paint offsets the shadow; each value adds or subtracts
    ''' ShadowDistance on x and y.
    ''' </summary>
    Public Enum ShadowDirE
        SouthWest
        SouthEast
        NorthWest
        NorthEast
    End Enum

    Public Selected As Boolean
    Public Moved As Boolean
    ''' <summary>
    ''' The group drag compares each selected object's type with "SuperLineShape" to decide whether
    ''' to move the line's end points or its Left and Top.
    ''' </summary>
    Public Type As String = "SuperArtText"
    Public ArtText As String = "[Enter Text]"
    ''' <summary>
    ''' Angle in degrees. DoRotate keeps it in 0 to 359, and Paint's size bands cover only that
    ''' range; any other value leaves Width and Height as they were.
    ''' </summary>
    Public Rotation As Short = 0
    Public AntiAliasing As Boolean = True
    Public Outline As Boolean = False
    Public OutlineSize As Short = 1
    ''' <summary>
    ''' When Outline is on and this is set, the outline pen uses it as a texture; when it is
    ''' Nothing, the pen uses OutlineColor with OutlineOpacity as alpha.
    ''' </summary>
    Public OutLineTexture As System.Drawing.Bitmap
    Public OutlineTextureFile As String
    Public OutlineColor As Color = Color.Black
    Public OutlineOpacity As Byte = 255
    Public OutlineTextureStretch As Boolean = False
    Public OutlineTextureScale As Short = 0
    ''' <summary>
    ''' When set, this replaces the solid fill. StretchTexture chooses between scaling it to the
    ''' control's size with clamping and tiling it at its own size.
    ''' </summary>
    Public FillTexture As System.Drawing.Image
    Public FillTextureFile As String
    Public TextureScale As Short = 0
    Public StretchTexture As Boolean = False
    Public ItsContextMenu As ContextMenuStrip
    ''' <summary>
    ''' Alpha of the solid ForeColor fill only, from 0 to 255; texture fills ignore it.
    ''' </summary>
    Public Opacity As Byte = 255
    Public RotationChanged As Boolean = False
    ''' <summary>
    ''' Paint applies this as a ScaleTransform first, so it scales the border and the frames. The
    ''' text is drawn after Graphics.Transform is replaced by the rotation matrix, so the scale does
    ''' not reach the text.
    ''' </summary>
    Public ScaleFactor As Single = 1.0F
    Public Shadow As Boolean
    ''' <summary>
    ''' Serves as both the shadow offset and extra space that Paint adds to Width and Height, so it
    ''' enlarges the box even when Shadow is False.
    ''' </summary>
    Public ShadowDistance As Short = 4
    Public ShadowOrientation1 As ShadowDirE = ShadowDirE.SouthEast
    ''' <summary>
    ''' Set by MouseEnter and cleared by MouseLeave; Paint draws the hover frame only while this is
    ''' True and DrawSelector is False.
    ''' </summary>
    Dim MouseOver As Boolean
    Public Deleted As Boolean
    Public Zorder As Short
    ''' <summary>
    ''' The committed position. Moves compute the new Left and Top from these fields, and "Move"
    ''' history entries use them as the before value. They are reset after every move and resize.
    ''' </summary>
    Public originalLeft1 As Short
    Public originalTop1 As Short
    ''' <summary>
    ''' Cursor offset from the start of a Ctrl group drag; it is added to every selected object's
    ''' committed position.
    ''' </summary>
    Public DifferenceX As Short
    Public DifferenceY As Short
    ''' <summary>
    ''' Names the edge or corner being resized ("Top", "LowerRight" and so on). MouseDown picks its
    ''' resize loop from this value, and MouseMove clears it when no drag is running.
    ''' </summary>
    Public SizeOrientation As String
    ''' <summary>
    ''' When True, Paint draws the green and black selection frame instead of the hover frame.
    ''' MouseDown hands the frame from the previous MyControl to this one.
    ''' </summary>
    Public DrawSelector As Boolean = False
    ''' <summary>
    ''' DrawBorder, DrawBorderDouble, BorderWidth, BorderDashStyle and BorderColor are read only by
    ''' Paint's border block.
    ''' </summary>
    Public DrawBorder As Boolean = False
    Public DrawBorderDouble As Boolean = False
    Public BorderWidth As Integer = 1
    Public BorderDashStyle As System.Drawing.Drawing2D.DashStyle = _
      Drawing2D.DashStyle.Solid
    Public BorderColor As System.Drawing.Color = Color.Black


    ''' <summary>
    ''' Rotates the text as the pointer moves horizontally. The loop ends on the next click (the left
    ''' button pressed) or DestroyMouseEvent.
    ''' RotationChanged is set afterwards, and no history entry is written here.
    ''' </summary>
    Public Sub DoRotate()
        'Make sure AutoSize is False at the start.
        AutoSize = False
        ' Marks this control as the active item in the shared ItemName and MoveItem flags while
        ' the rotation runs.
        ItemName = Name
        MoveItem = True
        Dim OriginalLeft As Integer
        Dim OriginalHeight As Integer

        Dim MoveStartX, MoveStartY As Integer

        'get the current cursor position
        MoveStartX = Cursor.Position.X
        MoveStartY = Cursor.Position.Y
        'store the current control dimensions
        OriginalLeft = Width
        OriginalHeight = Height

        ' Clears the Label's Image, so the base class draws nothing beneath the text path.
        Image = Nothing
        ' This loop is modal. It runs until the left button is pressed, or DestroyMouseEvent is
        ' raised while DoEvents is pumping messages.
        DestroyMouseEvent = False
        ' GetAsyncKeyState returns zero while the left button has not been pressed, so the loop
        ' continues until the next click.
        While GetAsyncKeyState(Keys.LButton) = 0
            Application.DoEvents()
            If DestroyMouseEvent = True Then
                DestroyMouseEvent = False
                Exit While
            End If

            'check the difference between Current Cursor position and the
            'start move position and change the rotation accordingly
            If Cursor.Position.X >= MoveStartX Then
                Rotation += Cursor.Position.X - MoveStartX
                If Rotation > 359 Then Rotation -= 360

                MoveStartX = Cursor.Position.X
            End If
            If MoveStartX > Cursor.Position.X Then
                Rotation -= MoveStartX - Cursor.Position.X
                If Rotation < 0 Then Rotation += 360
                MoveStartX = Cursor.Position.X
            End If

            ' Refresh repaints at once, so Paint's size recalculation and rotated drawing follow
            ' the pointer.
            Refresh()
        End While
        RotationChanged = True


    End Sub

    ''' <summary>
    ''' Outside a drag, this resets the arrow cursor and clears SizeOrientation. MouseDown treats
    ''' any cursor other than the arrow as a resize request, so this keeps a stale edge from being
    ''' resized.
    ''' </summary>
    Private Sub SuperArtText_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' Reset the cursor when nothing is being moved
        If MoveItem = False Then
            Cursor = Cursors.Arrow
            SizeOrientation = ""
        End If
    End Sub

    ''' <summary>
    ''' ControlDown is the shared flag that sends MouseDown down its multi-select path. Delete only
    ''' sets Deleted; nothing in this class removes the control.
    ''' </summary>
    Private Sub SuperArtText_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Me.PreviewKeyDown
        'Check for the 'Ctrl' key being pressed.
        If e.KeyCode = Keys.ControlKey Then
            ControlDown = True
        End If
        If e.KeyValue = Keys.Delete Then
            Deleted = True
        End If


    End Sub


    ''' <summary>
    ''' There are three paths. With Ctrl held, a left press drags all selected objects and a right
    ''' press shows a short menu. A right press without Ctrl adds this control to the selection and
    ''' shows the full menu. Otherwise the control becomes the only selection, and then a
    ''' double-click opens the text editor, a left press resizes or moves it, and the handler ends.
    ''' </summary>
    Private Sub SuperLabel_MouseDown(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles Me.MouseDown
        ' Cleared first, so no one sees this control as moving until one of the loops below sets
        ' the flag again.
        MoveItem = False
        MainformFocused = True

        If ControlDown = True Then
            DrawSelector = True
            Select Case e.Button
                Case Windows.Forms.MouseButtons.Left
                    ' Selected objects are matched by Name, so this control is added to
                    ' SelectedObjects only once.
                    Dim Found As Boolean = False
                    For Each ControlA In SelectedObjects
                        If ControlA.name = Name Then
                            Found = True
                        End If
                    Next
                    If Found = False Then
                        SelectedObjects.Add(Me)
                    End If

                    Dim StartDifferenceX As Short = Cursor.Position.X
                    Dim StartDifferenceY As Short = Cursor.Position.Y

                    MoveItem = True

                    ' Runs until MouseUp clears MoveItem. Each object is placed at its committed
                    ' origin plus the cursor offset, so positions never build up across passes.
                    ' Example: originalLeft1 100 and a cursor moved from 400 to 430 give Left 130.
                    ' Lines move both end points by the same offset.
                    While MoveItem = True
                        DifferenceX = Cursor.Position.X - StartDifferenceX
                        DifferenceY = Cursor.Position.Y - StartDifferenceY
                        For Each Control In SelectedObjects
                            If Control.type = "SuperLineShape" Then
                                Control.x1 = Control.originalx1 + DifferenceX
                                Control.x2 = Control.originalx2 + DifferenceX
                                Control.y1 = Control.originaly1 + DifferenceY
                                Control.y2 = Control.originaly2 + DifferenceY

                            Else
                                Control.Left = Control.OriginalLeft1 + DifferenceX
                                Control.Top = Control.originaltop1 + DifferenceY
                            End If
                            ' This control was just added, so the list is never empty and DoEvents
                            ' runs on each pass. Without DoEvents, MouseUp could not run to clear
                            ' MoveItem and the loop would never end.
                            Application.DoEvents()
                        Next
                    End While

                    Docs(CurrentDoc).History.Index = 20

                    ' Writes one "Move" entry for each selected object that is not a line, as
                    ' "left:top" before and after, for example "100:50" to "130:50". Lines get no
                    ' entry here.
                    For Each Control In SelectedObjects
                        If Control.type <> "SuperLineShape" Then
                            Docs(CurrentDoc).History.Add(Control.Name, "Move", Control.originalLeft1 & ":" & Control.originaltop1, Control.Left & ":" & Control.Top)
                        End If
                    Next
                    UpdateBlits = True
                    ' Makes the new positions the committed origins, so the next group drag starts
                    ' from them.
                    For Each Control In SelectedObjects

                        If Control.type = "SuperLineShape" Then
                            Control.originalx1 = Control.x1
                            Control.originalx2 = Control.x2
                            Control.originaly1 = Control.y1
                            Control.originaly2 = Control.y2
                        Else
                            Control.OriginalLeft1 = Control.Left
                            Control.OriginalTop1 = Control.Top

                        End If
                        Application.DoEvents()
                    Next
                    MoveItem = False
                    Refresh()
                    Exit Sub

                ' With Ctrl held, the right-click menu offers only Copy and Cut, with no Rotate.
                Case Windows.Forms.MouseButtons.Right
                    'show context
                    ItsContextMenu.Items.Clear()
                    ItsContextMenu.Items.Add("Copy")
                    ItsContextMenu.Items.Add("Cut")
                    ItsContextMenu.Show(Me, e.Location)
                    Exit Sub
            End Select
        Else
            ' A right press without Ctrl keeps the other selected objects, makes this control the
            ' frame owner through MyControl, and offers Rotate as well.
            If e.Button = Windows.Forms.MouseButtons.Right Then

                Dim C As Boolean = False
                For Each ControlA In SelectedObjects
                    If ControlA.name = Name Then
                        C = True
                    End If
                Next
                If C = False Then
                    SelectedObjects.Add(Me)
                End If
                Selected = True
                DrawSelector = True
                MyControl = Me
                ItsContextMenu.Items.Clear()
                ItsContextMenu.Items.Add("Copy")
                ItsContextMenu.Items.Add("Cut")
                ItsContextMenu.Items.Add("Rotate")
                ItsContextMenu.Show(Me, e.Location)
                UpdateBlits = True
                Exit Sub
            Else
                ' MainEditor.UnSelectControls runs first. This control is then added without a
                ' duplicate check, and ObjectList selects it by Name.
                MainEditor.UnSelectControls()
                SelectedObjects.Add(Me)
                MainEditor.ObjectList.SelectedItem = Name
            End If

        End If
        Focus()
        ' A double-click stops any drag and opens an EntryBox centred on the cursor, filled with
        ' ArtText. It returns before the selection hand-off and the move or resize code.
        If e.Clicks = 2 Then
            ItemName = Nothing
            MoveItem = False
            Dim EntryBox As New EntryBox
            EntryBox.Show()
            EntryBox.Left = Cursor.Position.X - EntryBox.Width / 2
            EntryBox.Top = Cursor.Position.Y - EntryBox.Height / 2

            EntryBox.TextBox1.Text = ArtText


            Exit Sub
        End If

        'First - if another control has my selector, remove it
        Selected = True
        Focus()
        ' Hands the frame over. The previous owner loses its frame and repaints, and any exception
        ' it raises is ignored. If the previous owner was this control, that step cleared its own
        ' DrawSelector, so the check below turns it back on and keeps MyControl on this control.
        If IsNothing(MyControl) = False Then
            Try
                MyControl.DrawSelector = False
                MyControl.refresh()
            Catch

            End Try
            If DrawSelector = False Then
                MyControl = Me
                DrawSelector = True
            End If
        Else
            DrawSelector = True
            MyControl = Me
        End If


        Dim OriginalTop, OriginalHeight, OriginalLeft, _
            OriginalWidth, LastPosX, LastPosY As Integer

        Image = Nothing
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                ' With the left button, any cursor other than the arrow means the pointer is on an
                ' edge or corner, so the control is resized; otherwise it is moved.
                If Cursor <> Cursors.Arrow Then
                    'Handling the resize process
                    OriginalTop = Top
                    OriginalHeight = Height
                    OriginalLeft = Left
                    OriginalWidth = Width

                    Dim MoveStartX, MoveStartY As Integer

                    'The Current position of cursor
                    MoveStartX = Cursor.Position.X
                    MoveStartY = Cursor.Position.Y

                    'Set the MoveItem Flag to true to allow resizing 
                    MoveItem = True
                    AutoSize = False

                    ' Each case polls until MouseUp clears MoveItem. Width and Height have a floor
                    ' of 10, and the font becomes 0.75 of Height in points, so Height 40 gives 30
                    ' pt. Paint then sets Width and Height again from the measured text, so the
                    ' box follows the new font size.
                    Select Case SizeOrientation
                        Case "Top"
                            'resize the top of the control when cursor is on the top margin
                            While MoveItem = True
                                Application.DoEvents()
                                ' LastPosY starts at 0 and skips the work while the cursor's Y is
                                ' unchanged. Example: start Y 300 and cursor Y 280 move Top up by
                                ' 20 and add 20 to Height, so the bottom edge stays in place.
                                If Not Cursor.Position.Y = LastPosY Then
                                    Image = Nothing
                                    Top = OriginalTop - (MoveStartY - Cursor.Position.Y)
                                    Height = OriginalHeight + MoveStartY - Cursor.Position.Y
                                    LastPosY = Cursor.Position.Y

                                    If Height < 10 Then Height = 10

                                    Font = New Font(Font.FontFamily.Name, CSng(Height * 0.75), Font.Style)

                                End If
                            End While


                        ' Unlike "Top", this updates on every pass without a change check.
                        Case "Bottom"
                            'resize the bottom of the control when cursor is on the bottom margin
                            While MoveItem = True
                                Application.DoEvents()
                                Height = OriginalHeight + Cursor.Position.Y - MoveStartY

                                If Height < 10 Then Height = 10
                                Font = New Font(Font.FontFamily.Name, CSng(Height * 0.75), Font.Style)
                            End While

                        ' Mirrors "Top" on the X axis: Left follows the cursor and Width grows by
                        ' the same amount. The font is still derived from Height.
                        Case "Left"
                            'resize the left of the control when cursor is on the left margin
                            While MoveItem = True
                                Application.DoEvents()

                                If Cursor.Position.X <> LastPosX Then

                                    Image = Nothing
                                    Left = OriginalLeft - (MoveStartX - Cursor.Position.X)
                                    Width = OriginalWidth + MoveStartX - Cursor.Position.X
                                    LastPosX = Cursor.Position.X

                                    If Width < 10 Then Width = 10
                                    Font = New Font(Font.FontFamily.Name, CSng(Height * 0.75), Font.Style)

                                End If
                            End While

                        Case "Right"
                            'resize the right of the control when cursor is on the right margin
                            While MoveItem = True
                                Application.DoEvents()
                                Image = Nothing
                                Width = OriginalWidth + Cursor.Position.X - MoveStartX
                                If Width < 10 Then Width = 10
                                Font = New Font(Font.FontFamily.Name, CSng(Height * 0.75), Font.Style)

                            End While
                        ' All four values follow horizontal movement only. Moving 10 px left
                        ' shifts Left and Top by -10 and adds 10 to Width and Height.
                        Case "UpperLeft"
                            'resize the control when cursor is on the upper left corner
                            While MoveItem = True
                                Application.DoEvents()


                                If Not Cursor.Position.X = LastPosX Then
                                    Image = Nothing

                                    Left = OriginalLeft - (MoveStartX - Cursor.Position.X)
                                    Top = OriginalTop - (MoveStartX - Cursor.Position.X)
                                    Width = OriginalWidth + MoveStartX - Cursor.Position.X
                                    Height = OriginalHeight + MoveStartX - Cursor.Position.X
                                    LastPosX = Cursor.Position.X

                                    If Width < 10 Then Width = 10
                                    If Height < 10 Then Height = 10
                                    Font = New Font(Font.FontFamily.Name, CSng(Height * 0.75), Font.Style)

                                End If
                            End While
                        ' Moving 10 px right adds 10 to Width and Height and moves Top up by 10;
                        ' Left stays where it is.
                        Case "UpperRight"
                            'resize the control when cursor is on the upper right corner
                            While MoveItem = True
                                Application.DoEvents()


                                If Not Cursor.Position.X = LastPosX Then
                                    Image = Nothing

                                    Top = OriginalTop - (Cursor.Position.X - MoveStartX)
                                    Width = OriginalWidth + Cursor.Position.X - MoveStartX
                                    Height = OriginalHeight + Cursor.Position.X - MoveStartX
                                    LastPosX = Cursor.Position.X

                                    If Width < 10 Then Width = 10
                                    If Height < 10 Then Height = 10
                                    Font = New Font(Font.FontFamily.Name, CSng(Height * 0.75), Font.Style)

                                End If
                            End While
                        ' Moving 10 px left shifts Left by -10 and adds 10 to Width and Height;
                        ' Top stays where it is.
                        Case "LowerLeft"
                            'resize the control when cursor is on the lower left corner
                            While MoveItem = True
                                Application.DoEvents()


                                If Not Cursor.Position.X = LastPosX Then
                                    Image = Nothing

                                    Left = OriginalLeft - (MoveStartX - Cursor.Position.X)
                                    Width = OriginalWidth + MoveStartX - Cursor.Position.X
                                    Height = OriginalHeight + MoveStartX - Cursor.Position.X
                                    LastPosX = Cursor.Position.X

                                    If Width < 10 Then Width = 10
                                    If Height < 10 Then Height = 10
                                    Font = New Font(Font.FontFamily.Name, CSng(Height * 0.75), Font.Style)

                                End If
                            End While

                        ' Moving 10 px right adds 10 to both Width and Height; the top-left corner
                        ' stays fixed.
                        Case "LowerRight"
                            'resize the control when cursor is on the lower right corner
                            While MoveItem = True
                                Application.DoEvents()
                                If Not Cursor.Position.X = LastPosX Then
                                    Image = Nothing
                                    Height = OriginalHeight + Cursor.Position.X - MoveStartX
                                    Width = OriginalWidth + Cursor.Position.X - MoveStartX
                                    LastPosX = Cursor.Position.X
                                    If Width < 10 Then Width = 10
                                    If Height < 10 Then Height = 10
                                    Font = New Font(Font.FontFamily.Name, CSng(Height * 0.75), Font.Style)

                                End If
                            End While

                    End Select
                    ' One history entry is written per resize, as "width:height" before and after,
                    ' for example "120:40" to "150:50". A resize at the top or left moves the
                    ' control too, and its new place becomes the committed one.
                    Docs(CurrentDoc).History.Add(Name, "Resize", OriginalWidth & ":" & OriginalHeight, Width & ":" & Height)
                    Docs(CurrentDoc).History.Index = 20
                    originalLeft1 = Left
                    originaltop1 = Top

                    UpdateBlits = True
                    ' With the arrow cursor restored and SizeOrientation cleared, the next press
                    ' moves the control unless the pointer is on an edge again.
                    Cursor = Cursors.Arrow
                    SizeOrientation = ""
                Else 'We handle the moving here
                    ' Each axis has two branches, and both give origin plus cursor offset.
                    ' Example: OriginalLeft 100, start X 400 and cursor X 370 give Left 70. The
                    ' loop ends when MouseUp clears MoveItem or DestroyMouseEvent is raised.
                    Dim MoveStartX, MoveStartY As Integer
                    MyControl = Me
                    ItemName = Name 'set the current Sender as Active Control
                    MoveItem = True 'set the Move Item flag to True
                    MoveStartX = Cursor.Position.X 'Set the current position of Cursor
                    MoveStartY = Cursor.Position.Y
                    OriginalLeft = Left 'Set the Current Position of Control 
                    OriginalTop = Top
                    DestroyMouseEvent = False

                    Moved = False

                    While MoveItem = True
                        Application.DoEvents()
                        If DestroyMouseEvent = True Then
                            DestroyMouseEvent = False
                            Exit While
                        End If


                        'If the cursor is moved horizontally then move the control left or right
                        If Cursor.Position.X >= MoveStartX Then
                            Left = OriginalLeft + Cursor.Position.X - MoveStartX

                        End If

                        If Cursor.Position.X < MoveStartX Then
                            Left = OriginalLeft - (MoveStartX - Cursor.Position.X)
                        End If
                        'Update the control position only when mouse cursor is moving vertically
                        If Cursor.Position.Y >= MoveStartY Then
                            Top = OriginalTop + Cursor.Position.Y - MoveStartY

                        End If

                        If Cursor.Position.Y < MoveStartY Then
                            Top = OriginalTop - (MoveStartY - Cursor.Position.Y)

                        End If

                    End While
                    Docs(CurrentDoc).History.Index = 20

                    ' The before value comes from the committed originalLeft1 and originaltop1,
                    ' not from the local start position; both fields are then moved to the new
                    ' place.
                    Docs(CurrentDoc).History.Add(Name, "Move", originalLeft1 & ":" & originaltop1, Left & ":" & Top)
                    originalLeft1 = Left
                    originaltop1 = Top
                    UpdateBlits = True
                End If

            Case Windows.Forms.MouseButtons.Right
                Dim Found As Boolean = False
                MyControl = Me
                ItsContextMenu.Items.Clear()
                ItsContextMenu.Items.Add("Copy")
                ItsContextMenu.Items.Add("Cut")
                ItsContextMenu.Items.Add("Rotate")
                ItsContextMenu.Show(Me, e.Location)

        End Select
    End Sub

    ''' <summary>
    ''' Clears MoveItem, which ends every polling loop in MouseDown. The DoEvents calls inside those
    ''' loops let this handler run while MouseDown is still on the stack.
    ''' </summary>
    Private Sub SuperLabel_MouseUp(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles Me.MouseUp
        Selected = False
        ItemName = Nothing 'set the active control flag back to nothing
        MoveItem = False 'set the moveitem frag to false
    End Sub

    ''' <summary>
    ''' Draws the border and the frame, resizes the control to fit the rotated text, builds a text
    ''' path centred in the control, rotates it about the centre, and then draws the shadow, the
    ''' fill and the outline in that order.
    ''' </summary>
    Private Sub SuperArtText_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        e.Graphics.ScaleTransform(ScaleFactor, ScaleFactor)


        ' The border rectangle is inset 1 px and is 3 px smaller, so the pen stays inside the
        ' control. The inner double line starts at BorderWidth + 3, for example (5,5) when
        ' BorderWidth is 2.
        If DrawBorder = True Then
            Dim rect As New Rectangle(1,  _
              1, Me.Width - 3, Me.Height - 3)
            Dim p As New Pen(BorderColor, BorderWidth)
            p.DashStyle = BorderDashStyle
            e.Graphics.DrawRectangle(p, rect)

            If DrawBorderDouble = True Then
                Dim recta As New Rectangle(BorderWidth + 3,  _
                      BorderWidth + 3, Me.Width - (BorderWidth * 2 + 7.5), Me.Height - (BorderWidth * 2 + 6.5))
                Dim pa As New Pen(BorderColor, 1)
                pa.DashStyle = BorderDashStyle
                e.Graphics.DrawRectangle(pa, recta)
            End If
        End If
        Try


            ' The BlueViolet hover frame appears only on a control that is not selected; a
            ' selected control gets a green inner frame and a black outer one.
            If Not DrawSelector Then
                If MouseOver Then
                    Dim ec As New Rectangle(0, 0, Width, Height)
                    Dim penc As New Pen(Color.BlueViolet, 2)
                    e.Graphics.DrawRectangle(penc, ec)

                End If
            Else
                Dim pena As New Pen(Color.LightGreen, 2)
                Dim penb As New Pen(Color.Black, 1)
                Dim recta As New Rectangle(2, 2, Width - 4, Height - 4)
                e.Graphics.DrawRectangle(pena, recta)
                recta = New Rectangle(0, 0, Width - 1, Height - 1)
                e.Graphics.DrawRectangle(penb, recta)
            End If


            ' An empty ArtText is replaced in the field itself, not only for this repaint.
            If ArtText = "" Then ArtText = "Enter Text"
            Dim m As New Matrix()

            Dim sizeF As New SizeF()
            Dim path As New GraphicsPath()
            ' Converts the font's point size to pixels at the screen's vertical DPI, because
            ' GraphicsPath.AddString takes an em size in drawing units; 12 pt at 96 dpi gives 16.
            Dim fontSize As Single = Me.CreateGraphics().DpiY * MyBase.Font.SizeInPoints / 72

            sizeF = e.Graphics.MeasureString(ArtText, MyBase.Font)
            ' wf and hf spread the growth over 45 degrees toward a side of 0.825 times (width +
            ' height). Example: text 100x20 gives 99 for that side, so wf is about -0.022 and hf
            ' about 1.756.
            Dim wf As Single = (((sizeF.Width + sizeF.Height) * 0.825) - sizeF.Width) / 45
            Dim hf As Single = (((sizeF.Width + sizeF.Height) * 0.825) - sizeF.Height) / 45

            MyBase.AutoSize = False
            ' The measured width and height swap every 45 degrees, and the size rises or falls in
            ' a straight line in between. With 100x20 text and ShadowDistance 4, Rotation 30 gives
            ' 103x77, Rotation 60 gives 77x103, and Rotation 90 gives 24x104. At 45 the two bands
            ' meet at 103x103.
            If Rotation > -1 And Rotation < 45 Then
                Width = CInt(sizeF.Width + ShadowDistance + (wf * Rotation))
                Height = CInt(sizeF.Height + ShadowDistance + (hf * Rotation))
            End If
            If Rotation >= 45 And Rotation < 90 Then
                Width = CInt(sizeF.Height + ShadowDistance + (hf * (90 - Rotation)))
                Height = CInt(sizeF.Width + ShadowDistance + (wf * (90 - Rotation)))
            End If
            If Rotation >= 90 And Rotation < 135 Then
                Width = CInt(sizeF.Height + ShadowDistance + (hf * (Rotation - 90)))
                Height = CInt(sizeF.Width + ShadowDistance + (wf * (Rotation - 90)))
            End If
            If Rotation >= 135 And Rotation < 180 Then
                Width = CInt(sizeF.Width + ShadowDistance + (wf * (180 - Rotation)))
                Height = CInt(sizeF.Height + ShadowDistance + (hf * (180 - Rotation)))
            End If

            If Rotation >= 180 And Rotation < 225 Then
                Width = CInt(sizeF.Width + ShadowDistance + (wf * (Rotation - 180)))
                Height = CInt(sizeF.Height + ShadowDistance + (hf * (Rotation - 180)))
            End If
            If Rotation >= 225 And Rotation < 270 Then
                Width = CInt(sizeF.Height + ShadowDistance + (hf * (270 - Rotation)))
                Height = CInt(sizeF.Width + ShadowDistance + (wf * (270 - Rotation)))
            End If
            If Rotation >= 270 And Rotation < 315 Then
                Width = CInt(sizeF.Height + ShadowDistance + (hf * (Rotation - 270)))
                Height = CInt(sizeF.Width + ShadowDistance + (wf * (Rotation - 270)))
            End If
            If Rotation >= 315 And Rotation < 360 Then
                Width = CInt(sizeF.Width + ShadowDistance + (wf * (360 - Rotation)))
                Height = CInt(sizeF.Height + ShadowDistance + (hf * (360 - Rotation)))
            End If

            ' Centres the unrotated text box in the newly sized control; the rotation below turns
            ' it about the same centre.
            Dim rf As New RectangleF(((width / 2) - (sizeF.Width / 2)), ((height / 2) - (sizeF.Height / 2)), sizeF.Width, sizeF.Height)

            Dim rfx As Short = CShort((Width / 2) - (sizeF.Width / 2))
            Dim rfy As Short = CShort((Height / 2) - (sizeF.Height / 2))

            Dim textFormat As New StringFormat()

            ' Only the three Middle alignments are mapped; any other TextAlign keeps
            ' StringFormat's default Near alignment.
            Select Case MyBase.TextAlign

                Case ContentAlignment.MiddleCenter
                    textFormat.Alignment = StringAlignment.Center
                Case ContentAlignment.MiddleLeft
                    textFormat.Alignment = StringAlignment.Near
                Case ContentAlignment.MiddleRight
                    textFormat.Alignment = StringAlignment.Far

            End Select


            If AntiAliasing = True Then
                e.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
            Else
                e.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.Default
            End If
            ' Rotates about the control's centre. Assigning Graphics.Transform replaces the
            ' earlier ScaleTransform rather than combining with it.
            m.RotateAt(Rotation, New Point(Width / 2, Height / 2))

            e.Graphics.Transform = m
            'draw the shadow
            If Shadow Then
                Dim rfa As RectangleF
                Select Case ShadowOrientation1
                    Case ShadowDirE.SouthWest
                        rfa = New RectangleF(rf.Left - ShadowDistance,  _
                        rf.Top + ShadowDistance, rf.Width, rf.Height)
                    Case ShadowDirE.SouthEast
                        rfa = New RectangleF(rf.Left + ShadowDistance,  _
                        rf.Top + ShadowDistance, rf.Width, rf.Height)
                    Case ShadowDirE.NorthWest
                        rfa = New RectangleF(rf.Left - ShadowDistance,  _
                        rf.Top - ShadowDistance, rf.Width, rf.Height)
                    Case ShadowDirE.NorthEast
                        rfa = New RectangleF(rf.Left + ShadowDistance,  _
                        rf.Top - ShadowDistance, rf.Width, rf.Height)
                End Select
                Dim shadowPath As New GraphicsPath()
                Dim shadowBrush As New SolidBrush(Color.FromArgb(34, 34, 34))
                shadowPath.AddString(ArtText, MyBase.Font.FontFamily,  _
                CInt(MyBase.Font.Style), fontSize, rfa, textFormat)
                e.Graphics.FillPath(shadowBrush, shadowPath)
            End If

            path.AddString(ArtText, MyBase.Font.FontFamily,  _
              CInt(MyBase.Font.Style), fontSize, rf, textFormat)

            ' A stretched texture is resampled to the control's size and clamped; otherwise it
            ' tiles at its own size. Both brushes take the rotation matrix, so the texture turns
            ' with the text. Without a texture, the fill is ForeColor with Opacity as alpha.
            If Not IsNothing(FillTexture) Then
                If StretchTexture Then
                    Dim myBitmap As New Bitmap(FillTexture, Width, Height)
                    Dim fillBrush As New TextureBrush(myBitmap)
                    fillBrush.WrapMode = WrapMode.Clamp
                    fillBrush.Transform = m
                    e.Graphics.FillPath(fillBrush, path)
                Else
                    Dim fillBrush As New TextureBrush(FillTexture)
                    fillBrush.WrapMode = WrapMode.Tile
                    fillBrush.Transform = m
                    e.Graphics.FillPath(fillBrush, path)
                End If
            Else
                Dim fillBrush As New SolidBrush(Color.FromArgb(CInt(Opacity), MyBase.ForeColor))
                e.Graphics.FillPath(fillBrush, path)

            End If
            ' The outline is drawn after the fill, so its OutlineSize-wide stroke lies over the
            ' edges of the glyphs.
            If Outline Then
                If Not IsNothing(OutLineTexture) Then
                    If OutlineTextureStretch Then
                        Dim outlinetex As New Bitmap(OutLineTexture, Rect.Width, Rect.Height)
                        Dim outlineBrush As New TextureBrush(outlinetex)
                        Dim outlinePen As New Pen(outlineBrush, OutlineSize)
                        outlineBrush.WrapMode = WrapMode.Tile
                        outlineBrush.Transform = m
                        e.Graphics.DrawPath(outlinePen, path)

                    Else
                        Dim outlineBrush As New TextureBrush(OutLineTexture)
                        Dim outlinePen As New Pen(outlineBrush, OutlineSize)
                        outlineBrush.WrapMode = WrapMode.Tile
                        outlineBrush.Transform = m
                        e.Graphics.DrawPath(outlinePen, path)

                    End If
                Else
                    Dim outlinePen As New Pen(Color.FromArgb(CInt(OutlineOpacity), OutlineColor), OutlineSize)
                    e.Graphics.DrawPath(outlinePen, path)

                End If
            End If

        Catch EX1 As Exception

        End Try
    End Sub
    ''' <summary>
    ''' MouseEnter and MouseLeave toggle the hover frame and repaint at once, instead of waiting for
    ''' the next invalidation.
    ''' </summary>
    Private Sub Superlabel_MouseEnter(ByVal Sender As Object, _
       ByVal e As System.EventArgs) Handles Me.MouseEnter
        MouseOver = True
        Me.Refresh()
    End Sub
    Private Sub Superlabel_MouseLeave(ByVal Sender As Object, _
          ByVal e As System.EventArgs) Handles Me.MouseLeave
        MouseOver = False
        Me.Refresh()
    End Sub
End Class
