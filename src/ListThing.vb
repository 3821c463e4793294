''' <summary>
''' A tab strip user control that keeps ExtremeButton tabs in AvailButtons, adds, renames and
''' removes them by their text, and lays them out in Panel1. DrawButtons places the buttons left to
''' right and wraps them into rows 28 pixels apart. It raises the button whose text equals
''' Module1.SelectedFilesTabName and colours the buttons for a black or white BackColor. The Up and
''' Down arrows scroll Panel1 one row at a time. AddButton does not redraw, so DrawButtons has to
''' run afterwards, through Load, Resize, ChangeButton, RemoveButton or a direct call, before a new
''' tab appears.
''' </summary>
Public Class ListThing

    Public BorderLineColor As Color = Color.Yellow
    Public HighLightText As Color
    ''' <summary>
    ''' A VB Collection, so indexes start at 1, and button text is the only key used for lookups.
    ''' </summary>
    Public AvailButtons As New Collection()


    Public Sub ChangeButton(ByVal ButtonName As String, ByVal NewName As String)
        ' Only the first button with matching text is renamed and selected; with no match, the
        ' strip is just redrawn.
        For i As Short = 1 To AvailButtons.Count
            Dim tempbutton
            tempbutton = AvailButtons.Item(i)
            If tempbutton.text = ButtonName Then
                AvailButtons.Item(i).text = NewName
                SelectedFilesTabName = NewName
                Exit For
            End If
        Next
        DrawButtons()
    End Sub

    Public Sub RemoveButton(ByVal ButtonName As String)

        ' With one button left, the collection is replaced by an empty one, so the loop below
        ' never runs and that button is dropped whatever ButtonName is.
        If AvailButtons.Count = 1 Then
            AvailButtons = Nothing
            AvailButtons = New Collection()
        End If

        For i As Short = 1 To AvailButtons.Count
            Dim tempbutton
            tempbutton = AvailButtons.Item(i)
            If tempbutton.text = ButtonName Then
                AvailButtons.Remove(i)
                Exit For
            End If
        Next
        ' The last remaining button becomes selected; for example, removing B from A, B, C selects
        ' C.
        If AvailButtons.Count > 0 Then
            Dim LastButton
            LastButton = AvailButtons.Item(AvailButtons.Count)
            SelectedFilesTabName = LastButton.text
        End If
        DrawButtons()
    End Sub

    Public Sub AddButton(ByVal ButtonName As String)
        Dim newbutton As New ExtremeButton
        newbutton.Text = ButtonName
        newbutton.Visible = True
        newbutton.FlatStyle = FlatStyle.Flat
        newbutton.ForeColor = Color.Lime
        newbutton.BackColor = Color.FromArgb(32, 32, 32)
        Dim write As Boolean = False
        ' The search has no early exit, so the new button is skipped if any existing button has
        ' the same text.
        For i As Short = 1 To AvailButtons.Count
            Dim tempbutton
            tempbutton = AvailButtons.Item(i)
            If tempbutton.text = ButtonName Then
                write = True
            End If
        Next
        If write = False Then
            AvailButtons.Add(newbutton)
        End If

    End Sub

    Public Sub SetColorScheme(ByVal Color As String)
        ' Only "White" and "Black" load arrow images from the Themes folder under the startup
        ' path; any other value leaves the images unchanged.
        Select Case Color
            Case "White"
                Up.Image = Image.FromFile(Application.StartupPath & "/Themes/White/up.bmp")
                Down.Image = Image.FromFile(Application.StartupPath & "/Themes/White/down.bmp")
            Case "Black"
                Up.Image = Image.FromFile(Application.StartupPath & "/Themes/Black/up.bmp")
                Down.Image = Image.FromFile(Application.StartupPath & "/Themes/Black/down.bmp")
        End Select
    End Sub

    Public Event SelectedIndexChanged()

    Private Sub ListThing_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DrawButtons()
    End Sub

    ''' <summary>
    ''' Running layout position; Down_MouseDown uses NextTop as its scroll limit.
    ''' </summary>
    Dim NextLeft = 5
    Dim NextTop = 0
    Public Sub DrawButtons()
        NextLeft = 5
        NextTop = 0
        Panel1.Controls.Clear()
        Up.Visible = False
        Down.Visible = False
        Dim Moves As Short = 0
        Dim SelectedMoves As Short = 0
        For Each button As ExtremeButton In AvailButtons
            button.Left = NextLeft
            button.Height = 25
            Dim graphics As Graphics = Me.CreateGraphics
            Dim size As SizeF = graphics.MeasureString(button.Text, button.Font)
            graphics.Dispose()
            ' The width is the measured text width plus 15 pixels of padding.
            button.Width = size.Width + 15
            ' The selected tab sits 2 pixels lower than the others (top 1 instead of -1), and for
            ' any BackColor other than black or white the colours are left as they are.
            If Module1.SelectedFilesTabName = button.Text Then

                button.Top = 1 + NextTop
                If Me.BackColor = Color.Black Then
                    button.ForeColor = Color.Lime
                    button.BackColor = Color.FromArgb(40, 40, 40)
                End If
                ' Moves is the current row index, so this records the row of the selected tab.
                SelectedMoves = Moves
                If Me.BackColor = Color.White Then
                    button.ForeColor = Color.Blue
                    button.BackColor = Color.White
                End If
            Else
                button.Top = -1 + NextTop
                If Me.BackColor = Color.Black Then
                    button.BackColor = Color.FromArgb(40, 40, 40)
                    button.ForeColor = Color.YellowGreen
                End If
                If Me.BackColor = Color.White Then
                    button.BackColor = Color.GhostWhite
                    button.ForeColor = Color.Navy
                End If
            End If
            NextLeft = 5 + button.Left + button.Width
            ' This wrap test decides where the next button goes. With a panel width of 300, a
            ' 120-wide button at left 130 ends at 250, which is more than 155, so the following
            ' button starts a new row 28 pixels lower.
            If button.Left + button.Width > Panel1.Width - button.Width - 25 Then
                NextLeft = 5
                Moves += 1
                NextTop += button.Height + 3
                Panel1.Height = NextTop + 30
            End If
            If NextTop > 0 Then
                Up.Visible = True
                Down.Visible = True
            End If
            Panel1.Controls.Add(button)
        Next

        ' The scroll is reset, then Down is stepped once per row so the selected tab's row comes
        ' into view.
        Panel1.Top = 0
        For i As Short = 1 To SelectedMoves
            Down_MouseDown(Nothing, Nothing)
        Next
    End Sub

    Private Sub ListThing_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If Me.BackColor = Color.White Then
            ' Draws the divider line at half the control's height plus 2, from x = 5 to the right
            ' edge.
            e.Graphics.DrawLine(Pens.Navy, 5, CInt(Me.Height / 2) + 2, Me.Width, CInt(Me.Height / 2) + 2)
        Else
            e.Graphics.DrawLine(Pens.YellowGreen, 5, CInt(Me.Height / 2) + 2, Me.Width, CInt(Me.Height / 2) + 2)
        End If
    End Sub

    Private Sub ListThing_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Up.Left = Me.Width - Up.Width
        Down.Left = Me.Width - Down.Width
        ' Panel width controls wrapping, so the layout is redone after every resize.
        Panel1.Width = Me.Width - Up.Width
        Panel1.Left = 0
        Panel1.Top = 0

        DrawButtons()
    End Sub

    Private Sub Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Down.Click

    End Sub

    Private Sub Down_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Down.MouseDown
        ' Scrolls one row per press until the last row's top is reached; with NextTop 56, Top goes
        ' 0, -28, -56 and then stops.
        If Panel1.Top > -(NextTop) Then
            Panel1.Top -= 28
        End If
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub


    Private Sub Up_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Up.MouseClick
        ' Scrolls back one row per click, stopping at Top 0.
        If Panel1.Top < 0 Then
            Panel1.Top += 28
        End If
    End Sub

End Class
