' A Panel that serves as an editable page, holding a ShapeContainer for line shapes and drawing
' guide lines straight onto its surface. A press, drag and release traces a rectangle or line into
' DrawingRect. The press fixes DrawStart, each move recomputes the rectangle, and the release
' clears the DrawRect and DrawLine flags and repaints. Paint draws fold guides chosen by SetupType
' when ShowHelperStuff is on. DrawGrid and DrawTriFold draw through the gr field, which only
' Resize creates, so a Resize must come before they are called.
Imports System.Drawing.Drawing2D
Imports Microsoft.VisualBasic.PowerPacks

Public Class SuperDocument
    Inherits Panel

  Public [Type] As String
    Public ImageFileName As String
  Public Selected As Boolean
  Public ComponentList As ListBox

  Public DocTag As String
  Public ItsContextMenu As ContextMenuStrip


  Public Moved As Boolean
  Private isDrawing As Boolean
  ''' <summary>
  ''' Latest cursor position, updated on moves only while DrawRect or DrawLine is set.
  ''' </summary>
  Private CursePos As Point

  ''' <summary>
  ''' In line mode the size can be negative: a press at (50,40) and a cursor at (20,60) give width
  ''' -30 and height 20.
  ''' </summary>
  Public DrawingRect As System.Drawing.Rectangle

  Public MyShapeContainer As PowerPacks.ShapeContainer
  Public ShapeOnTop As Boolean

  Public LineShapeCollection As Microsoft.VisualBasic.Collection

  Public Undo() As SuperDocument
  Public Grid As Boolean
    Public SetupType As String
    Public ShowHelperStuff As Boolean
  ''' <summary>
  ''' Graphics from CreateGraphics, replaced on every Resize; it stays Nothing until the first
  ''' Resize.
  ''' </summary>
  Private gr As Graphics
    Public GridStep As Int16
    Public History As HistoryLog
  ''' <summary>
  ''' Press point that stays fixed as the line's origin or the rectangle's anchor corner for the
  ''' whole drag.
  ''' </summary>
  Private DrawStart As Point

  ''' <summary>
  ''' A page: its line shapes live in ShapeContainer777 and LineShapeCollection, and its mouse,
  ''' paint and key events are joined to the handlers below.
  ''' </summary>
  Public Sub New()
    Type = "SuperDocument"
    GridStep = 25
    ShowHelperStuff = True
    History = New HistoryLog
    LineShapeCollection = New Microsoft.VisualBasic.Collection
    MyShapeContainer = New PowerPacks.ShapeContainer
    MyShapeContainer.Name = "ShapeContainer777"
    Controls.Add(MyShapeContainer)
    AddHandler MouseClick, AddressOf TheClickEvent
    AddHandler MouseMove, AddressOf TheMouseMoveEvent
    AddHandler Paint, AddressOf ThePaintEvent
    AddHandler MouseUp, AddressOf TheMouseup
    AddHandler PreviewKeyDown, AddressOf KeyPreview
  End Sub

  ''' <summary>
  ''' A press starts the rectangle or line being drawn; a right-click on the empty page offers Paste
  ''' at that point.
  ''' </summary>
  Private Sub SuperDocument_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown
    If DrawRect Or DrawLine Then
      DrawStart = e.Location
      ' A zero-size rectangle at the press point, so a press with no movement leaves an empty
      ' selection.
      DrawingRect = New Rectangle(e.Location, Size.Empty)
      isDrawing = True
    ElseIf e.Button = MouseButtons.Right Then
      PastePoint = e.Location
      ItsContextMenu.Items.Clear()
      ItsContextMenu.Items.Add("Paste")
      ItsContextMenu.Show(Me, e.Location)
    End If
  End Sub

  Public Sub DrawGrid()
        ' Lines fall every GridStep pixels, including both edges: a height of 100 with a step of
        ' 25 gives rows at 0, 25, 50, 75 and 100. DoEvents lets pending messages run between
        ' lines.
        For i As Int16 = 0 To Me.Height Step GridStep
            Application.DoEvents()
            gr.DrawLine(Pens.LightBlue, 0, i, Me.Width, i)
        Next
        For i As Int16 = 0 To Me.Width Step GridStep
            Application.DoEvents()
            gr.DrawLine(Pens.LightBlue, i, 0, i, Me.Height)
        Next
    End Sub
    Public Sub DrawTriFold()
        ' Both lines split the width into thirds; a width of 900 puts them at x = 300 and x = 600.
        gr.DrawLine(Pens.LightGray, CSng(Me.Width / 3), 0, CSng(Me.Width / 3), Me.Height)
        gr.DrawLine(Pens.LightGray, CSng((Me.Width / 3) * 2), 0, CSng((Me.Width / 3) * 2), Me.Height)

    End Sub
    Public Sub DrawGreetingCard()
        ' This local Graphics hides the gr field and is disposed at the end, so this method works
        ' before any Resize.
        Dim gr As Graphics = Me.CreateGraphics
        gr.DrawLine(Pens.LightGray, CSng(Me.Width / 2), 0, CSng(Me.Width / 2), Me.Height)
        gr.DrawLine(Pens.LightGray, 0, CSng(Me.Height / 2), Me.Width, CSng(Me.Height / 2))

        Dim f1 As New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Pixel)

        Dim sz As SizeF
        sz = gr.MeasureString("FRONT SIDE", f1)
        ' Each label is centred in its quarter-width column. With a width of 400 and a label 60
        ' wide, the left label starts at 100 - 30 = 70 and the right one at 300 - 30 = 270.
        gr.DrawString("FRONT SIDE", f1, Brushes.LightGray, ((Me.Width / 2) / 2) - sz.Width / 2, 10)

        sz = gr.MeasureString("BACK SIDE", f1)
        gr.DrawString("BACK SIDE", f1, Brushes.LightGray, (Me.Width - ((Me.Width / 2) / 2)) - sz.Width / 2, 10)

        sz = gr.MeasureString("INSIDE LEFT", f1)
        gr.DrawString("INSIDE LEFT", f1, Brushes.LightGray, ((Me.Width / 2) / 2) - sz.Width / 2, (Me.Height / 2) + 10)

        sz = gr.MeasureString("INSIDE RIGHT", f1)
        gr.DrawString("INSIDE RIGHT", f1, Brushes.LightGray, (Me.Width - ((Me.Width / 2) / 2)) - sz.Width / 2, (Me.Height / 2) + 10)
        f1.Dispose()
        gr.Dispose()

    End Sub


    Private Sub SuperDocument_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles Me.ControlAdded


    End Sub

  Private Sub SuperDocument_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
    If DrawRect Then
      Cursor = Cursors.Cross
    Else
      Cursor = Cursors.Arrow
    End If
  End Sub
  Public Sub KeyPreview(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs)
    If e.KeyCode = Keys.Escape Then CancelAdd = True
  End Sub
  Public Sub TheClickEvent(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Taking focus lets key events, such as the Escape check in KeyPreview, reach this page.
        Me.Focus()
        MainEditor.UnSelectControls()
        'Exit if drawing a rectangle
        If DrawRect = True Then Exit Sub

    ' Each property set has its own empty Try, so one failing does not skip the next. MyControl
    ' falls back to the page only when the page has no border.
    If IsNothing(MyControl) = False Then
      Try
        MyControl.DrawSelector = False
      Catch ex As Exception
      End Try
      Try
        MyControl.BorderStyle = BorderStyle.None
      Catch

      End Try
      Try
        UpdateBlits = True
      Catch ex As Exception

      End Try
      If BorderStyle = System.Windows.Forms.BorderStyle.None Then
        MyControl = Me
      End If

    Else
      MyControl = Me
    End If

        ComponentList.SelectedItem = "[Background]"

  End Sub
    Public Sub TheMouseMoveEvent(ByVal sender As Object, ByVal e As MouseEventArgs)
        If (DrawRect Or DrawLine) = True Then
            CursePos = e.Location
            ' A line keeps its direction; a rectangle runs from its smaller corner.
            If isDrawing Then
                If DrawLine Then
                    DrawingRect = New Rectangle(DrawStart.X, DrawStart.Y, CursePos.X - DrawStart.X, CursePos.Y - DrawStart.Y)
                Else
                    DrawingRect = Rectangle.FromLTRB(Math.Min(DrawStart.X, CursePos.X), Math.Min(DrawStart.Y, CursePos.Y), Math.Max(DrawStart.X, CursePos.X), Math.Max(DrawStart.Y, CursePos.Y))
                End If
                MainEditor.UpdateDrawingSelection()
            End If

            ' Only line mode repaints on every move; rectangle mode does not refresh here.
            If DrawLine Then
                Me.Refresh()

            End If
        End If

        ' The cursor follows AddaControl on every move, overriding the choice MouseEnter made.
        If AddaControl Then
            Cursor = Cursors.Cross
        Else
            Cursor = Cursors.Arrow
        End If
    End Sub
    Public Sub ThePaintEvent(ByVal sender As Object, ByVal e As PaintEventArgs)
        ' The comparisons are case-sensitive; any other SetupType draws no guides. DrawTriFold
        ' paints through gr, not e.Graphics.
        If SetupType = "TriFold" Then
            If ShowHelperStuff Then DrawTriFold()
        End If
        If SetupType = "GreetingCard" Then
            If ShowHelperStuff Then DrawGreetingCard()
        End If

    End Sub

    Public Sub TheMouseup(ByVal sender As Object, ByVal e As MouseEventArgs)

    ' Releasing the button ends both drawing modes. A later press starts no drawing until DrawRect
    ' or DrawLine is set again.
    DestroyMouseEvent = True
        DrawRect = False
        DrawLine = False
        Me.Refresh()
        isDrawing = False

        MoveItem = False
  End Sub

  Private Sub SuperDocument_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
  End Sub

  Private Sub SuperDocument_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
    ' The old Graphics is disposed before it is replaced, so the page holds one at a time.
    If gr IsNot Nothing Then gr.Dispose()
    gr = Me.CreateGraphics
  End Sub

End Class
