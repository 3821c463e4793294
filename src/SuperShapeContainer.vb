Imports System.Windows.Forms
Imports System.Drawing

''' <summary>
''' Holds shape settings only. It inherits from no control class, so it has no events and does no
''' drawing of its own.
''' </summary>
Public Class SuperShapeContainer
#Region "Properties"
    'Declare our local variables
    Public Selected As Boolean
    Public Type As String
    Private MouseOver As Boolean 'To decide wether to enclose the image in a colored rectangle
    Public ImageFileName As String
    Public Moved As Boolean  'To decide wether or not to select the object
    Public deleted As Boolean
    Public Zorder As Short
    Public Origy2 As Integer
    Public Origx2 As Integer
    Public ItsContextMenu As ContextMenuStrip
    Public SizeOrientation As String
    Public DrawSelector As Boolean
    Public DrawBorder As Boolean
    Public DrawBorderDouble As Boolean
    Public BorderWidth As Integer
    Public BorderDashStyle As System.Drawing.Drawing2D.DashStyle
    Public BorderColor As Color
#End Region
#Region "Initialize label"
    'Constructor
    Public Sub New()
        'Assign the default values to our local variables
        Type = "SuperShapeContainer"
        DrawSelector = False
        DrawBorder = False
        DrawBorderDouble = False
        ' Default border width for the shape is one pixel, solid and black, matching the text box
        ' defaults.
        BorderWidth = 1
        BorderDashStyle = Drawing2D.DashStyle.Solid
        BorderColor = Color.Black
    End Sub


#End Region

End Class
