' Stand-in for the Managed DirectX renderer that the 3D-text dialog was written for, which is not
' rebuilt here. It draws the text with GDI+: the outline of the text is turned in three dimensions,
' seen straight on, pushed back once for each step of extrusion in a darker shade, and its face is filled
' with the colour or the texture, lit by the angle between the face and the light.
Imports System.Drawing
Imports System.Drawing.Drawing2D

Public Class Text3DRenderer

    Public Shared Function Render(ByVal Text As String, ByVal FontName As String, ByVal Bold As Boolean, ByVal Italic As Boolean,
                                  ByVal TextColor As Color, ByVal Texture As Image, ByVal Extrusion As Integer,
                                  ByVal RotX As Double, ByVal RotY As Double, ByVal RotZ As Double, ByVal Zoom As Double,
                                  ByVal LightX As Single, ByVal LightY As Single, ByVal LightZ As Single,
                                  ByVal ClearColor As Color, ByVal Alignment As StringAlignment) As Bitmap
        Dim style As FontStyle = If(Bold, FontStyle.Bold, FontStyle.Regular) Or If(Italic, FontStyle.Italic, FontStyle.Regular)
        Dim family As FontFamily
        Try
            family = New FontFamily(FontName)
        Catch
            family = FontFamily.GenericSansSerif
        End Try
        If Not family.IsStyleAvailable(style) Then style = FontStyle.Regular
        Dim path As New GraphicsPath
        Dim format As New StringFormat With {.Alignment = Alignment}
        path.AddString(If(Text, ""), family, style, CSng(72 * Math.Max(0.1, Zoom)), New PointF(0, 0), format)
        Dim bounds As RectangleF = path.GetBounds()
        If bounds.Width <= 0 OrElse bounds.Height <= 0 Then Return New Bitmap(1, 1)
        Dim depth As Single = Math.Max(0, Extrusion)

        ' The turn about the text's centre, X then Y then Z, in degrees.
        Dim ax As Double = RotX * Math.PI / 180, ay As Double = RotY * Math.PI / 180, az As Double = RotZ * Math.PI / 180
        Dim cx As Single = bounds.X + bounds.Width / 2, cy As Single = bounds.Y + bounds.Height / 2
        Dim turn = Function(x As Double, y As Double, z As Double) As Double()
                       Dim y1 As Double = y * Math.Cos(ax) - z * Math.Sin(ax), z1 As Double = y * Math.Sin(ax) + z * Math.Cos(ax)
                       Dim x2 As Double = x * Math.Cos(ay) + z1 * Math.Sin(ay), z2 As Double = -x * Math.Sin(ay) + z1 * Math.Cos(ay)
                       Return New Double() {x2 * Math.Cos(az) - y1 * Math.Sin(az), x2 * Math.Sin(az) + y1 * Math.Cos(az), z2}
                   End Function
        ' Each layer of the extrusion is the outline turned and seen straight on: for a flat layer that
        ' is one affine transform, from where the turned axes point.
        Dim ax1 As Double() = turn(1, 0, 0), ay1 As Double() = turn(0, 1, 0), az1 As Double() = turn(0, 0, 1)
        Dim layer = Function(z As Single) As GraphicsPath
                        Dim l As GraphicsPath = CType(path.Clone(), GraphicsPath)
                        l.Transform(New Matrix(CSng(ax1(0)), CSng(ax1(1)), CSng(ay1(0)), CSng(ay1(1)),
                                               CSng(-ax1(0) * cx - ay1(0) * cy + az1(0) * z), CSng(-ax1(1) * cx - ay1(1) * cy + az1(1) * z)))
                        Return l
                    End Function

        ' The face's brightness follows the angle between its normal and the light.
        Dim normal As Double() = turn(0, 0, -1)
        Dim lx As Double = LightX, ly As Double = LightY, lz As Double = LightZ
        Dim llen As Double = Math.Sqrt(lx * lx + ly * ly + lz * lz)
        Dim lit As Double = 1
        If llen > 0 Then lit = Math.Max(0.3, Math.Abs(normal(0) * lx + normal(1) * ly + normal(2) * lz) / llen)
        Dim shade = Function(c As Color, f As Double) Color.FromArgb(c.A, CInt(c.R * f), CInt(c.G * f), CInt(c.B * f))

        Dim layers As New List(Of GraphicsPath)
        For z As Single = depth To 0 Step -1
            layers.Add(layer(z))
        Next
        Dim all As RectangleF = layers(0).GetBounds()
        For Each l As GraphicsPath In layers
            all = RectangleF.Union(all, l.GetBounds())
        Next
        Dim picture As New Bitmap(CInt(Math.Ceiling(all.Width)) + 8, CInt(Math.Ceiling(all.Height)) + 8)
        Using g As Graphics = Graphics.FromImage(picture)
            g.Clear(ClearColor)
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.TranslateTransform(4 - all.X, 4 - all.Y)
            For i As Integer = 0 To layers.Count - 2
                Using side As New SolidBrush(shade(TextColor, lit * (0.35 + 0.3 * i / Math.Max(1, layers.Count - 1))))
                    g.FillPath(side, layers(i))
                End Using
            Next
            Dim face As Brush
            If Texture IsNot Nothing Then
                face = New TextureBrush(Texture, WrapMode.Tile)
            Else
                face = New SolidBrush(shade(TextColor, lit))
            End If
            g.FillPath(face, layers(layers.Count - 1))
            face.Dispose()
        End Using
        Return picture
    End Function
End Class
