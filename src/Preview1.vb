' Shows a background image in a picture box that can be zoomed and dragged inside the form. Load
' sizes the box to the image, stretches the image to fit, then zooms out once. Each zoom step
' scales the box by 1.25 and re-centres it, as do resize and show. Dragging runs inside MouseDown,
' which loops until MouseUp clears the shared moveme flag.
Imports System.Drawing.Imaging

Public Class Preview1


    ''' <summary>
    ''' Set by MouseDown and cleared by MouseUp; the drag loop polls it to know when to stop.
    ''' </summary>
    Private moveme As Boolean
    Private CapX, CapY As Short
    ''' <summary>
    ''' Counts zoom steps, kept between -6 and 6; zero is the image's own size.
    ''' </summary>
    Dim ZoomLevel As Short = 0

    Private Sub ZoomOutButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomOutButton.Click
        If ZoomLevel = -6 Then Exit Sub
        ZoomLevel -= 1
        With PictureBox1
            ' For example, a width of 500 becomes 400, and the result is rounded to a whole pixel.
            .Width /= 1.25
            .Height /= 1.25
        End With


        ' Centres on the form's outer size; a 400-wide box in an 800-wide form gets a Left of 200.
        PictureBox1.Left = (((Me.Width) / 2) - (PictureBox1.Width) / 2)
        PictureBox1.Top = (((Me.Height) / 2) - (PictureBox1.Height) / 2)

    End Sub

    Private Sub ZoomInButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomInButton.Click
        If ZoomLevel = 6 Then Exit Sub
        ZoomLevel += 1
        With PictureBox1
            .Width *= 1.25
            .Height *= 1.25
        End With


        PictureBox1.Left = (((Me.Width) / 2) - (PictureBox1.Width) / 2)
        PictureBox1.Top = (((Me.Height) / 2) - (PictureBox1.Height) / 2)

    End Sub

    Private Sub Preview1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.PictureBox1.CreateGraphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
        Me.PictureBox1.CreateGraphics.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
        Me.PictureBox1.CreateGraphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        PictureBox1.Width = PictureBox1.BackgroundImage.Width
        PictureBox1.Height = PictureBox1.BackgroundImage.Height
        PictureBox1.BackgroundImageLayout = ImageLayout.Stretch
        ' The preview starts one step smaller, at level -1.
        ZoomOutButton_Click(sender, e)
    End Sub

    Private Sub Preview1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

    End Sub

    Private Sub Preview1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        PictureBox1.Left = (((Me.Width) / 2) - (PictureBox1.Width) / 2)
        PictureBox1.Top = (((Me.Height) / 2) - (PictureBox1.Height) / 2)
    End Sub

    Private Sub Preview1_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        PictureBox1.Left = (((Me.Width) / 2) - (PictureBox1.Width) / 2)
        PictureBox1.Top = (((Me.Height) / 2) - (PictureBox1.Height) / 2)
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        moveme = True
        CapX = Cursor.Position.X
        CapY = Cursor.Position.Y
        Timer1.Start()
        Dim bLeft, bTop As Short
        bLeft = PictureBox1.Left
        bTop = PictureBox1.Top
        ' DoEvents lets MouseUp run and clear moveme. The box moves by the cursor's screen offset,
        ' so with bLeft 100, CapX 300 and the cursor at 350, Left becomes 150.
        While 1
            Application.DoEvents()
            Application.DoEvents()

            If moveme = False Then Exit Sub
            PictureBox1.Left = bLeft + Cursor.Position.X - CapX
            PictureBox1.Top = bTop + Cursor.Position.Y - CapY
        End While
    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        moveme = False
        Timer1.Stop()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

    End Sub
End Class
