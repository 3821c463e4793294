''' <summary>
''' The 3D-text dialog. The editor fills its settings before ShowDialog; OK renders the text and
''' either adds a new Super3dText to the page (EditType False) or updates MyControl (EditType True).
''' Every way of closing it sets Text3dName, which Button3_Click_2 waits for.
''' </summary>
Public Class _3dText
    Inherits System.Windows.Forms.Form

    Public Structure LightPosition
        Public x As Single
        Public y As Single
        Public z As Single
    End Structure

    Friend TickCount As PastTicks
    Public Extrusion As Integer = 10
    Public Textured As Boolean
    Public TextureFile As String
    Public theTex As Image
    Public TextColor As Color = Color.Black
    Public FontName As String
    Public FontBold As Boolean
    Public FontItalic As Boolean
    Public ClearColor As Color = Color.White
    Public Centered As Boolean
    Public RightJustified As Boolean
    Public LightInfo As LightPosition
    Public EditType As Boolean

    Friend WithEvents TextBox2 As New TextBox With {.Multiline = True, .Text = "3D Text", .Bounds = New Rectangle(10, 10, 360, 50)}
    Friend WithEvents Fonts As New ComboBox With {.Bounds = New Rectangle(10, 70, 200, 21)}
    Friend WithEvents LightingType As New ComboBox With {.Bounds = New Rectangle(220, 70, 150, 21)}
    Friend WithEvents BoldBox As New CheckBox With {.Text = "Bold", .Bounds = New Rectangle(10, 100, 60, 20)}
    Friend WithEvents ItalicBox As New CheckBox With {.Text = "Italic", .Bounds = New Rectangle(75, 100, 60, 20)}
    Friend WithEvents AlignmentBox As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Bounds = New Rectangle(140, 100, 90, 21)}
    Friend WithEvents ColorButton As New Button With {.Text = "Colour...", .Bounds = New Rectangle(240, 98, 130, 24)}
    Friend WithEvents TexturedBox As New CheckBox With {.Text = "Texture", .Bounds = New Rectangle(10, 130, 70, 20)}
    Friend WithEvents TextureButton As New Button With {.Text = "Open...", .Bounds = New Rectangle(85, 128, 70, 24)}
    Friend WithEvents TextureDisplay As New PictureBox With {.SizeMode = PictureBoxSizeMode.StretchImage, .BorderStyle = BorderStyle.FixedSingle, .Bounds = New Rectangle(160, 128, 40, 40)}
    Friend WithEvents OKButton As New Button With {.Text = "OK", .Bounds = New Rectangle(210, 300, 75, 25)}
    Friend WithEvents CancelButton1 As New Button With {.Text = "Cancel", .Bounds = New Rectangle(295, 300, 75, 25)}
    Private Numbers As New Dictionary(Of String, NumericUpDown)

    Public Sub New()
        Text = "3D Text"
        FormBorderStyle = FormBorderStyle.FixedDialog
        ClientSize = New Size(380, 335)
        LightingType.Items.AddRange(New Object() {"Omni", "Directional"})
        AlignmentBox.Items.AddRange(New Object() {"Left", "Center", "Right"})
        Controls.AddRange(New Control() {TextBox2, Fonts, LightingType, BoldBox, ItalicBox, AlignmentBox, ColorButton, TexturedBox, TextureButton, TextureDisplay, OKButton, CancelButton1})
        Dim names() As String = {"Extrusion", "Rotation X", "Rotation Y", "Rotation Z", "Zoom", "Light X", "Light Y", "Light Z"}
        For i As Integer = 0 To names.Length - 1
            Dim label As New Label With {.Text = names(i), .Bounds = New Rectangle(10 + (i Mod 2) * 185, 180 + (i \ 2) * 28, 80, 20)}
            Dim box As New NumericUpDown With {.Minimum = -360, .Maximum = 360, .Bounds = New Rectangle(95 + (i Mod 2) * 185, 178 + (i \ 2) * 28, 80, 20)}
            Numbers(names(i)) = box
            Controls.Add(label)
            Controls.Add(box)
        Next
        LightInfo.z = -1
        AcceptButton = OKButton
        CancelButton = CancelButton1
    End Sub

    Private Sub _3dText_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Fonts.Text = If(String.IsNullOrEmpty(FontName), Font.Name, FontName)
        BoldBox.Checked = FontBold
        ItalicBox.Checked = FontItalic
        AlignmentBox.SelectedIndex = If(Centered, 1, If(RightJustified, 2, 0))
        ColorButton.BackColor = TextColor
        TexturedBox.Checked = Textured
        TextureDisplay.Image = theTex
        Numbers("Extrusion").Value = Extrusion
        Numbers("Rotation X").Value = CDec(TickCount.Rotationx)
        Numbers("Rotation Y").Value = CDec(TickCount.Rotationy)
        Numbers("Rotation Z").Value = CDec(TickCount.Rotationz)
        Numbers("Zoom").Value = TickCount.Zoom
        Numbers("Light X").Value = CDec(LightInfo.x)
        Numbers("Light Y").Value = CDec(LightInfo.y)
        Numbers("Light Z").Value = CDec(LightInfo.z)
    End Sub

    Private Sub ColorButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColorButton.Click
        Dim picker As New ColorDialog With {.Color = TextColor}
        If picker.ShowDialog() = DialogResult.OK Then
            TextColor = picker.Color
            ColorButton.BackColor = TextColor
        End If
    End Sub

    Private Sub TextureButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextureButton.Click
        Dim picker As New OpenFileDialog With {.Filter = "Picture Files (.bmp,.jpg,.gif,.png)|*.bmp;*.jpg;*.gif;*.png"}
        If picker.ShowDialog() = DialogResult.OK Then
            TextureFile = picker.FileName
            theTex = Image.FromFile(TextureFile)
            TextureDisplay.Image = theTex
            TexturedBox.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Renders the text from the dialog's settings onto a new 3D text, or onto MyControl when
    ''' editing, and keeps those settings on it.
    ''' </summary>
    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OKButton.Click
        FontName = Fonts.Text
        FontBold = BoldBox.Checked
        FontItalic = ItalicBox.Checked
        Centered = AlignmentBox.SelectedIndex = 1
        RightJustified = AlignmentBox.SelectedIndex = 2
        Textured = TexturedBox.Checked AndAlso theTex IsNot Nothing
        Extrusion = Numbers("Extrusion").Value
        TickCount.Rotationx = Numbers("Rotation X").Value
        TickCount.Rotationy = Numbers("Rotation Y").Value
        TickCount.Rotationz = Numbers("Rotation Z").Value
        TickCount.Zoom = Numbers("Zoom").Value
        LightInfo.x = Numbers("Light X").Value
        LightInfo.y = Numbers("Light Y").Value
        LightInfo.z = Numbers("Light Z").Value
        Dim Alignment As StringAlignment = If(Centered, StringAlignment.Center, If(RightJustified, StringAlignment.Far, StringAlignment.Near))
        Dim Picture As Bitmap = Text3DRenderer.Render(TextBox2.Text, FontName, FontBold, FontItalic, TextColor, If(Textured, theTex, Nothing), Extrusion,
            TickCount.Rotationx, TickCount.Rotationy, TickCount.Rotationz, 1 + TickCount.Zoom / 10, LightInfo.x, LightInfo.y, LightInfo.z, ClearColor, Alignment)
        Dim Item
        If EditType Then
            Item = MyControl
        Else
            Item = New Super3dText
            Super3dTextIncrement(CurrentDoc) += 1
            Item.Name = "Text3d" & Super3dTextIncrement(CurrentDoc)
            Item.SizeMode = PictureBoxSizeMode.StretchImage
            Item.BackColor = Color.Transparent
            Item.ItsContextMenu = TheContextMenu
            Docs(CurrentDoc).Controls.Add(Item)
            MyControl = Item
        End If
        With Item
            .Image = Picture
            .OrigWidth = Picture.Width
            .OrigHeight = Picture.Height
            .Width = Picture.Width
            .Height = Picture.Height
            .TheText = TextBox2.Text
            .FontColor = TextColor
            .Extrusion = Extrusion
            .RotX = TickCount.Rotationx
            .RotY = TickCount.Rotationy
            .RotZ = TickCount.Rotationz
            .Zoom = TickCount.Zoom
            .TextureOn = Textured
            .TextureFile = TextureFile
            .Texture = theTex
            .FontName = FontName
            .FontBold = FontBold
            .FontItalic = FontItalic
            .Centered = Centered
            .RightJust = RightJustified
            .LightingType = LightingType.Text
            .LightX = LightInfo.x
            .LightY = LightInfo.y
            .LightZ = LightInfo.z
        End With
        UpdateBlits = True
        Text3dName = Item.Name
        Close()
    End Sub

    Private Sub CancelButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton1.Click
        Close()
    End Sub

    Private Sub _3dText_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If Text3dName = "None" Then Text3dName = "Cancel"
    End Sub
End Class
