Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices

Partial Class OffScreenForm

    Public TheShapeContainer As New PowerPacks.ShapeContainer
    Public Doc As New SuperDocument

    Private C As Short

    Private Declare Function CreateCompatibleBitmap Lib "GDI32" (ByVal hDC As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer) As Integer
    Private Declare Function SelectObject Lib "GDI32" (ByVal hDC As Integer, ByVal hObject As Integer) As Integer
    Private Declare Function DeleteObject Lib "GDI32" (ByVal hObj As Integer) As Integer
    Private Declare Function BitBlt Lib "GDI32" (ByVal hDestDC As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As Integer, ByVal SrcX As Integer, ByVal SrcY As Integer, ByVal Rop As Integer) As Integer
    Private Declare Function GetForegroundWindow Lib "user32" () As Integer

    Private Const PW_CLIENTONLY = 1
    Private Declare Function PrintWindow Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal hdcBlt As IntPtr, ByVal nFlags As UInteger) As Boolean

    Private Declare Function CreateDC Lib "gdi32" Alias "CreateDCA" (ByVal lpDriverName As String, ByVal lpDeviceName As String, ByVal lpOutput As String, ByVal lpInitData As String) As Integer
    Private Declare Function CreateCompatibleDC Lib "GDI32" (ByVal hDC As Integer) As Integer
    Private Declare Function DeleteDC Lib "GDI32" (ByVal hDC As Integer) As Integer
    Private Declare Function GetWindowDC Lib "user32" (ByVal hwnd As Long) As Integer
    Private Declare Function ReleaseDC Lib "user32" (ByVal hwnd As Long, ByVal hdc As Long) As Long
    Private Declare Function GetDeviceCaps Lib "gdi32" (ByVal hdc As Integer, ByVal nIndex As Integer) As Integer
    Private Declare Function IsWindow Lib "user32" (ByVal hwnd As Long) As Integer

    Private Structure RECT
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure
    Private Declare Function GetWindowRect Lib "user32.dll" (ByVal hWnd As Integer, ByRef lpRect As RECT) As Integer
    Private Const SRCCOPY = &HCC0020
    Private Const SRCINVERT As Integer = &H660046

    Public Declare Function GetWindow Lib "user32.dll" (ByVal hwnd As Long, ByVal wCmd As Long) As Long
    Public Declare Function GetDC Lib "user32.dll" (ByVal hWnd As IntPtr) As IntPtr

    ''' <summary>
    ''' Returns Nothing when the handle is zero, is not a window, or any GDI step fails. The copy is
    ''' always 850 by 1100 pixels from the window's top-left corner; the rectangle read into PS does
    ''' not affect it.
    ''' </summary>
    Public Shared Function GrabWindow(ByVal hWnd As Integer) As System.Drawing.Bitmap
        Dim CopyDC, NewBMP As Integer
        Dim OldBMPinDC As Integer
        Dim W As Integer
        Dim H As Integer
        Dim PS As RECT
        Dim DC As Integer
        If hWnd <> 0 And IsWindow(hWnd) Then
            DC = GetWindowDC(hWnd)
            If DC <> 0 Then
                'Get window coords
                If GetWindowRect(hWnd, PS) = 0 Then GoTo ET

                W = 850
                H = 1100
                'Create a memory DC to copy bits
                CopyDC = CreateCompatibleDC(DC)
                If CopyDC = 0 Then GoTo ET
                'Create A compatible bitmap for the copy DC
                NewBMP = CreateCompatibleBitmap(DC, W, H)
                If NewBMP = 0 Then GoTo DD
                'Select the bitmap into the copy DC
                OldBMPinDC = SelectObject(CopyDC, NewBMP)
                'Copy the bits
                BitBlt(CopyDC, 0, 0, W, H, DC, 0, 0, SRCCOPY)
                'Create the Image
                Dim NBMP As New IntPtr(NewBMP)
                GrabWindow = System.Drawing.Image.FromHbitmap(NBMP)
                'Restore the old bmp in CopyDC and delete the new one
                DeleteObject(SelectObject(CopyDC, OldBMPinDC))
' Reached when the bitmap cannot be created, so the memory DC is still deleted.
DD:
                'Delete CopyDC
                DeleteDC(CopyDC)
' Every path that got a window DC releases it here.
ET:
                ReleaseDC(hWnd, DC)
            End If
        End If
    End Function

    Private Function GetSnapShot() As Bitmap
        Dim GridWasShown As Boolean = False

        ' The grid is hidden during the capture and turned back on at the end, so it never shows
        ' in the snapshot.
        If Doc.Grid Then
            Doc.Grid = False
            GridWasShown = True
        End If

        Dim P2 As New Bitmap(Doc.Width, Doc.Height)
        Dim G2 As Graphics = Graphics.FromImage(P2)

        Dim G1 As Graphics = Me.CreateGraphics
        ' Passing G1 gives the bitmap the same resolution as the form's screen graphics.
        Dim P1 As New Bitmap(Doc.Width, Doc.Height, G1)
        Dim G0 As Graphics = Graphics.FromImage(P1)

        Dim hdc0 As IntPtr = G0.GetHdc

        Dim OSHdc As IntPtr = G1.GetHdc
        Dim WindowHeight As Integer = Doc.Height
        Dim WindowWidth As Integer = Doc.Width
        ' The document is copied in form-sized tiles. Example: Doc.Width 2000 and form width 815
        ' give a count of 2 and a remainder of 370.
        Dim WindowHeightCount As Integer = WindowHeight \ Me.Height
        Dim WindowHeightRemainder As Single = WindowHeight Mod Me.Height
        Dim WindowWidthCount As Integer = WindowWidth \ Me.Width
        Dim WindowWidthRemainder As Single = WindowWidth Mod Me.Width
        Dim recAll As RectangleF
        ' Tile positions and loop counters are Int16, so offsets above 32767 throw an overflow.
        Dim ScrollPosX As Int16
        Dim ScrollPosY As Int16
        For Count1 As Int16 = 0 To WindowWidthCount
            ScrollPosX = Count1 * Me.Width
            ' The document is moved by negative offsets so that each tile sits at the form's
            ' origin, where BitBlt reads from.
            Doc.Left = -ScrollPosX
            For Count2 As Int16 = 0 To WindowHeightCount
                ScrollPosY = Count2 * Me.Height
                Doc.Top = -ScrollPosY
                ' Refresh repaints at once, so the blit copies the tile just scrolled into view.
                Me.Refresh()
                BitBlt(hdc0, ScrollPosX, ScrollPosY, Me.Width, Me.Height, OSHdc, 0, 0, SRCCOPY)
            Next

            If WindowHeightRemainder > 0 Then
                ScrollPosY = WindowHeightCount * Me.Height + WindowHeightRemainder
                Doc.Top = -ScrollPosY
                Me.Refresh()
                BitBlt(hdc0, ScrollPosX, ScrollPosY, Me.Width, Me.Height, OSHdc, 0, Me.Height - WindowHeightRemainder, SRCCOPY)
            End If
        Next

        If WindowWidthRemainder > 0 Then
            ScrollPosX = WindowWidthCount * Me.Width + WindowWidthRemainder
            For Count2 As Int16 = 0 To WindowHeightCount
                ScrollPosY = Count2 * Me.Height
                Doc.Top = -ScrollPosY
                Me.Refresh()
                BitBlt(hdc0, ScrollPosX, ScrollPosY, Me.Width, Me.Height, OSHdc, Me.Width - WindowWidthRemainder, 0, SRCCOPY)
            Next

            If WindowHeightRemainder > 0 Then
                ScrollPosY = WindowHeightCount * Me.Height + WindowHeightRemainder
                Doc.Top = -ScrollPosY
                Me.Refresh()
                BitBlt(hdc0, ScrollPosX, ScrollPosY, Me.Width, Me.Height, OSHdc, Me.Width - WindowWidthRemainder, Me.Height - WindowHeightRemainder, SRCCOPY)
            End If
        End If

        ' Both DCs must be released before P1 is drawn. GDI+ cannot use a Graphics while its HDC
        ' is held.
        G1.ReleaseHdc()
        G0.ReleaseHdc()

        recAll = G2.VisibleClipBounds

        ' P1 and P2 are both Doc.Width by Doc.Height, so this offset works out to 0,0.
        Dim PtF As New PointF((recAll.Width / 2) - (P1.Width / 2), (recAll.Height / 2) - (P1.Height / 2))

        G2.DrawImage(P1, PtF)

        If GridWasShown Then Doc.Grid = True
        Me.Top = 0
        Me.Left = 0
        Return P2
    End Function

    Public Function ApplyZorder()
        Try
            ' The designer caps the form at 2000 by 2000, so larger documents are clipped to that
            ' size.
            Me.Height = Doc.Height
            Me.Width = Doc.Width

            UpdatingTransperancy = True

            ' Rows are handled in ascending order of column 1. Each matching control is brought to
            ' the front in turn, so later rows end up on top.
            DataGridView1.Sort(DataGridView1.Columns(1), System.ComponentModel.ListSortDirection.Ascending)

            For Each Ctrl In Doc.Controls
                ' Everything except the shape container starts hidden. When a control is captured,
                ' only the background and the controls already re-shown beneath it are visible.
                If Ctrl.name <> "ShapeContainer777" Then Ctrl.visible = False
            Next

            Dim BPP As New PictureBox
            BPP.BorderStyle = BorderStyle.None
            BPP.BackgroundImage = Doc.BackgroundImage
            BPP.BackgroundImageLayout = Doc.BackgroundImageLayout

            BPP.Left = 0
            BPP.Top = 0
            BPP.Height = Doc.Height
            BPP.Width = Doc.Width
            BPP.Name = "BackgroundPicture122"

            ' The document background and all line shapes are flattened into one picture at the
            ' very back. The shape container is hidden so the lines are not drawn twice.
            Dim NewBmp As New Bitmap(BPP.Width, BPP.Height)
            Dim NewBmpG As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(NewBmp)
            NewBmpG.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

            For Each LineShp As SuperLineShape In Doc.LineShapeCollection
                NewBmpG.DrawLine(New Pen(LineShp.BorderColor, LineShp.BorderWidth), LineShp.StartPoint, LineShp.EndPoint)
            Next

            Doc.MyShapeContainer.Visible = False
            BPP.SizeMode = PictureBoxSizeMode.StretchImage
            BPP.Image = NewBmp
            Doc.Controls.Add(BPP)
            Doc.Controls.Find("BackgroundPicture122", False)(0).SendToBack()

            For Each Row As DataGridViewRow In DataGridView1.Rows
                System.Windows.Forms.Application.DoEvents()
                For Each Ctrl In Doc.Controls
                    System.Windows.Forms.Application.DoEvents()
                    If Ctrl.name = Row.Cells(0).Value Then
                        If Ctrl.name <> "BackgroundPicture122" Or Ctrl.name <> "ShapeContainer777" Then
                            Ctrl.bringtofront()
                            If CType(Ctrl.BackColor, Color) = Color.Transparent Or Ctrl.type = "SuperPictureBox" Or Ctrl.type = "Super3dText" Then
                                ' The control is hidden first so that the capture holds only what
                                ' lies behind it.
                                Ctrl.Visible = False
                                Dim G1 As Graphics = Me.CreateGraphics
                                Dim P1 As New Bitmap(Doc.Width, Doc.Height, G1)
                                Dim G0 As Graphics = Graphics.FromImage(P1)
                                Dim hdc0 As IntPtr = G0.GetHdc

                                Dim NewImg As New Bitmap(CInt(Ctrl.Width), CInt(Ctrl.Height), G1)
                                Dim NewG As Graphics = Graphics.FromImage(NewImg)
                                Dim hdc As IntPtr = NewG.GetHdc

                                ' Shifting the document by the control's position and shrinking
                                ' the form to the control's size puts exactly the area behind it
                                ' at the origin.
                                Doc.Top = -Ctrl.top
                                Doc.Left = -Ctrl.left
                                Me.Height = Ctrl.height
                                Me.Width = Ctrl.width
                                ' Flag 0 renders the whole window. The form has no border, so the
                                ' window and its client area are the same.
                                PrintWindow(Me.Handle, hdc0, 0)
                                StretchBlt(hdc, 0, 0, Ctrl.Width, Ctrl.Height, hdc0, 0, 0, Ctrl.Width, Ctrl.Height, SRCCOPY)
                                ' Both HDCs are released before NewImg is handed to the control.
                                G0.ReleaseHdc(hdc0)
                                NewG.ReleaseHdc(hdc)
                                Select Case Ctrl.Type
                                    Case "SuperLabel"
                                        Ctrl.Image = NewImg
                                    Case "SuperPictureBox"
                                        Ctrl.Backgroundimage = NewImg
                                    Case "SuperArtText"
                                        Ctrl.Image = NewImg
                                    Case "Super3dText"
                                        Ctrl.Backgroundimage = NewImg
                                End Select
                            ElseIf Ctrl.name <> "SuperContainer777" Then
                                ' Opaque controls lose any baked image, so a stale background is
                                ' not left behind.
                                Select Case Ctrl.Type
                                    Case "SuperLabel"
                                        Ctrl.Image = Nothing
                                    Case "SuperPictureBox"
                                        Ctrl.Backgroundimage = Nothing
                                    Case "SuperArtText"
                                        Ctrl.Image = Nothing
                                    Case "Super3dText"
                                        Ctrl.Backgroundimage = Nothing
                                End Select
                            End If
                        End If
                        ' The control is shown again so that controls later in the order capture
                        ' it as part of their background.
                        Ctrl.Visible = True
                    End If
                Next
            Next

            Dim OsCtrl As Object

            For Each Ctrl In Doc.Controls
                System.Windows.Forms.Application.DoEvents()
                ' Each control here needs a same-named control in Docs(CurrentDoc). Find otherwise
                ' returns an empty array, OsCtrl(0) throws, and the Catch ends the pass.
                OsCtrl = Docs(CurrentDoc).Controls.Find(Ctrl.Name, False)
                If Not IsNothing(OsCtrl) And Ctrl.name <> "BackgroundPicture122" Then
                    If OsCtrl(0).name <> "ShapeContainer777" Then
                        If CType(OsCtrl(0).BackColor, Color) = Color.Transparent Then
                            Select Case OsCtrl(0).Type
                                Case "SuperLabel"
                                    OsCtrl(0).Image = Ctrl.image
                                Case "SuperPictureBox"
                                    OsCtrl(0).Backgroundimage = Ctrl.backgroundimage
                                Case "SuperArtText"
                                    OsCtrl(0).Image = Ctrl.image
                                Case "Super3dText"
                                    OsCtrl(0).Backgroundimage = Ctrl.backgroundimage
                            End Select
                        Else
                            Select Case OsCtrl(0).Type
                                Case "SuperLabel"
                                    OsCtrl(0).Image = Nothing
                                Case "SuperPictureBox"
                                    OsCtrl(0).Backgroundimage = Nothing
                                Case "SuperArtText"
                                    OsCtrl(0).Image = Nothing
                                Case "Super3dText"
                                    OsCtrl(0).Backgroundimage = Nothing
                            End Select
                        End If
                    End If
                End If
            Next
        Catch
        End Try
    End Function

    Private Sub OffScreenForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = 0
        ' This keeps the whole 553-pixel-high form above the visible screen while it renders.
        Me.Top = -2000

        TheShapeContainer.Parent = Me
    End Sub
End Class
