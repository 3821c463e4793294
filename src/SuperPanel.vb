' Makes a panel movable and resizable on a design surface: a left-button drag moves it and a
' right-button drag resizes it. Both run in busy loops that call DoEvents and read the screen
' cursor until the shared MoveItem flag is cleared. Mouse-down and mouse-up also set the shared
' DestroyMouseEvent flag, which a line shape's whole-line drag checks in order to stop. Mouse-down
' marks this panel as the selected control through MyControl and its border. Painting draws a
' hover outline, or a dashed outline when the panel would not stand out from its parent, and skips
' both while the panel has its single border.
Imports System.Drawing.Drawing2D
Public Class SuperPanel
    Inherits Panel
    Public Type As String = "SuperPanel"
    Public ImageFileName As String
    Public ItsContextMenu As System.Windows.Forms.ContextMenuStrip
    Public Selected As Boolean
    Dim MouseOver As Boolean
    Public Deleted As Boolean
    Public Zorder As Short
    Private Sub SuperPanel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Me.Focus()
        ' DestroyMouseEvent goes True here and again on mouse-up, and a line's whole-line drag
        ' loop stops when it sees it True.
        DestroyMouseEvent = True

        ' The previous control loses its border before this one gains it. If this panel was
        ' already MyControl, its border is cleared and then set again, so a repeated click keeps
        ' it bordered.
        If IsNothing(MyControl) = False Then
            MyControl.BorderStyle = BorderStyle.None
            If Me.BorderStyle = BorderStyle.None Then
                Me.BorderStyle = BorderStyle.FixedSingle
                MyControl = Me
            End If
        Else
            MyControl = Me
        End If
        Dim tmpimage As Bitmap = Nothing
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                ' The panel drags without its background image, and the same bitmap goes back
                ' after the loop; the image must be a Bitmap, or the CType throws.
                If Not IsNothing(Me.BackgroundImage) Then
                    tmpimage = CType(Me.BackgroundImage, Bitmap)
                    Me.BackgroundImage = Nothing
                    Me.Refresh()
                End If
                MyControl = Me
                ItemName = Me.Name
#Disable Warning BC42016 ' Conversion From Object To Short Is an Implicit conversion
                MoveItem = True
                Dim startx As Integer = Cursor.Position.X
                Dim starty As Integer = Cursor.Position.Y
                Dim xleft As Integer = Me.Left
                Dim xtop As Integer = Me.Top
                ' This is cleared just before the loop because the start of this handler set it
                ' True, which would otherwise end the drag at once.
                DestroyMouseEvent = False
                Do While MoveItem = True
                    System.Windows.Forms.Application.DoEvents()
                    If DestroyMouseEvent = True Then
                        ' It is reset on exit so the flag does not cut short the next drag that
                        ' checks it.
                        DestroyMouseEvent = False
                        Exit Do
                    End If
#Disable Warning BC42016 ' Conversion From Object To Integer Is an Implicit conversion
#Disable Warning BC42016 ' Conversion From Object To Integer Is an Implicit conversion
                    If Cursor.Position.X >= startx Then
                        ' For example, starting at 400 with the cursor at 430 moves Left from
                        ' xleft to xleft + 30. Returning to the start puts that axis back.
                        Me.Left = xleft + (Cursor.Position.X - startx)
                    End If
                    If Cursor.Position.X < startx Then
                        Me.Left = xleft - (startx - Cursor.Position.X)
                    End If
                    If Cursor.Position.Y >= starty Then
                        Me.Top = xtop + (Cursor.Position.Y - starty)
                    End If
                    If Cursor.Position.Y < starty Then
                        Me.Top = xtop - (starty - Cursor.Position.Y)
                    End If
                Loop
                If IsNothing(tmpimage) = False Then
                    Me.BackgroundImage = tmpimage
                    Me.Refresh()
                End If
            Case Windows.Forms.MouseButtons.Right
                ItemName = Me.Name
#Disable Warning BC42016 ' Conversion From Object To Short Is an Implicit conversion
                ' Resizing follows the same offset rule: width 200, drag start 500 and the cursor
                ' at 460 give Width = 200 - 40 = 160. This loop ignores DestroyMouseEvent, so only
                ' a cleared MoveItem ends it.
                MoveItem = True
                Dim startx As Integer = Cursor.Position.X
                Dim starty As Integer = Cursor.Position.Y
                Dim xwidth As Integer = Me.Width
                Dim xheight As Integer = Me.Height
                Do While MoveItem = True
                    System.Windows.Forms.Application.DoEvents()
#Disable Warning BC42016 ' Conversion From Object To Integer Is an Implicit conversion
                    If Cursor.Position.X >= startx Then
                        Me.Width = xwidth + (Cursor.Position.X - startx)
                    End If
                    If Cursor.Position.X < startx Then
                        Me.Width = xwidth - (startx - Cursor.Position.X)
                    End If
                    If Cursor.Position.Y >= starty Then
                        Me.Height = xheight + (Cursor.Position.Y - starty)
                    End If
                    If Cursor.Position.Y < starty Then
                        Me.Height = xheight - (starty - Cursor.Position.Y)
                    End If
                Loop

        End Select

    End Sub

    Private Sub SuperPanel_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        Selected = False
        ItemName = Nothing
        MoveItem = False
        ' Besides clearing MoveItem, mouse-up raises DestroyMouseEvent, so a left-drag loop here
        ' or a line's whole-line drag also exits.
        DestroyMouseEvent = True
    End Sub

    Private Sub SuperPanel_MouseEnter(ByVal Sender As Object, ByVal e As EventArgs) Handles Me.MouseEnter
        ' A hover change forces a repaint, so the outline appears and disappears at once.
        MouseOver = True
        Me.Refresh()
    End Sub
    Private Sub SuperPanel_MouseLeave(ByVal Sender As Object, ByVal e As EventArgs) Handles Me.MouseLeave
        MouseOver = False
        Me.Refresh()
    End Sub

    Private Sub SuperPanel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim BlueBrush As New SolidBrush(Color.Blue)
        ' A panel with the single border, which it gets when clicked, gets no painted outline.
        If Me.BorderStyle = Windows.Forms.BorderStyle.FixedSingle Then Exit Sub
        If MouseOver = True Then
            Dim RedRectangle As New Rectangle(0, 0, Me.Width, Me.Height)
            Dim RedPen As New Pen(HoverColor, 2)
            ' When the parent already uses HoverColor, AlternateHoverColor keeps the outline
            ' visible against it.
            If Me.Parent.BackColor = HoverColor Then RedPen.Color = AlternateHoverColor
            e.Graphics.DrawRectangle(RedPen, RedRectangle)
            RedPen.Dispose()
        End If
        If MouseOver = False Then
            ' Without hover, the dashed outline appears only when the panel matches its parent's
            ' color or is transparent; Parent must be set for either check.
            If Me.Parent.BackColor = Me.BackColor Or Me.BackColor = Color.Transparent Then
                Dim RedRectangle As New Rectangle(0, 0, Me.Width, Me.Height)
                Dim RedPen As New Pen(Color.CornflowerBlue, 2)
                RedPen.DashStyle = DashStyle.DashDot
                e.Graphics.DrawRectangle(RedPen, RedRectangle)
                RedPen.Dispose()
            End If

        End If

    End Sub
    Private Sub SuperPanel_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Me.PreviewKeyDown
        ' Only the Deleted flag is set; the panel is not removed or disposed here.
        If e.KeyValue = 46 Then
            Deleted = True

        End If
    End Sub
End Class
