''' <summary>
''' 3D text on the page: a picture of text rendered by the 3D-text dialog, with the settings it was
''' rendered from so that the dialog can open it again. A double click opens it for editing.
''' </summary>
Public Class Super3dText
    Inherits SuperPictureBox

    Public FontColor As Color = Color.Black
    Public Extrusion As Integer
    Public TheText As String
    Public RotX As Double
    Public RotY As Double
    Public RotZ As Double
    Public Zoom As Long
    Public TextureOn As Boolean
    Public TextureFile As String
    Public Texture As Image
    Public FontName As String
    Public FontBold As Boolean
    Public FontItalic As Boolean
    Public Centered As Boolean
    Public RightJust As Boolean
    Public LightingType As String
    Public LightX As Single
    Public LightY As Single
    Public LightZ As Single

    Public Sub New()
        Type = "Super3dText"
    End Sub

    Private Sub Super3dText_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If e.Clicks = 2 Then
            MyControl = Me
            MainEditor.Load3dText()
        End If
    End Sub
End Class
