' Stand-in for the Visual Basic Power Packs line shapes (ShapeContainer, Shape, LineShape), which
' can't be had here. Only the members that Page Wunder calls are written. A ShapeContainer's own
' window is a single transparent pixel that takes the key focus for its shapes: it draws its shapes
' over its parent and the parent's other children, and hands the parent's mouse messages to the
' shape under the pointer and its keys to the shape that has the focus.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.PowerPacks

    Public Class ShapeContainer
        Inherits Control

        Public ReadOnly Shapes As New ShapeCollection(Me)
        Private Host As Control
        Private Pressed As Shape
        Private Hovered As Shape
        Friend FocusedShape As Shape
        Private Drawn As Boolean = True

        Shared Sub New()
            Application.AddMessageFilter(New MouseRouter)
        End Sub

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            BackColor = Color.Transparent
            TabStop = False
        End Sub

        Protected Overrides Sub SetBoundsCore(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal specified As BoundsSpecified)
            MyBase.SetBoundsCore(0, 0, 1, 1, specified)
        End Sub

        ' Whether the shapes are drawn; the container's own window stays a transparent pixel.
        Public Shadows Property Visible() As Boolean
            Get
                Return Drawn
            End Get
            Set(ByVal value As Boolean)
                Drawn = value
                Redraw()
            End Set
        End Property

        ' The container's own window stays hidden; it works through the control it is placed on.
        Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
            MyBase.OnParentChanged(e)
            If Host IsNot Nothing Then
                RemoveHandler Host.Paint, AddressOf HostPaint
                RemoveHandler Host.ControlAdded, AddressOf HostControlAdded
                For Each c As Control In Host.Controls
                    RemoveHandler c.Paint, AddressOf HostPaint
                Next
            End If
            Host = Parent
            If Host Is Nothing Then Exit Sub
            AddHandler Host.Paint, AddressOf HostPaint
            AddHandler Host.ControlAdded, AddressOf HostControlAdded
            For Each c As Control In Host.Controls
                If c IsNot Me Then AddHandler c.Paint, AddressOf HostPaint
            Next
        End Sub

        Private Sub HostControlAdded(ByVal sender As Object, ByVal e As ControlEventArgs)
            If e.Control IsNot Me Then AddHandler e.Control.Paint, AddressOf HostPaint
        End Sub

        ' Draws every visible shape on the parent, or on a child of it shifted by the child's place.
        Private Sub HostPaint(ByVal sender As Object, ByVal e As PaintEventArgs)
            If Not Drawn Then Exit Sub
            Dim target As Control = CType(sender, Control)
            Dim state As GraphicsState = e.Graphics.Save()
            If target IsNot Host Then e.Graphics.TranslateTransform(-target.Left, -target.Top)
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            For Each s As Shape In Shapes
                If s.Visible Then
                    s.Draw(e.Graphics)
                    s.OnPaint(New PaintEventArgs(e.Graphics, e.ClipRectangle))
                End If
            Next
            e.Graphics.Restore(state)
        End Sub

        Friend Sub Redraw()
            If Host Is Nothing Then Exit Sub
            Host.Invalidate(True)
        End Sub

        Friend Function ShapeAt(ByVal p As Point) As Shape
            For i As Integer = Shapes.Count - 1 To 0 Step -1
                If Shapes(i).Visible AndAlso Shapes(i).HitTest(p) Then Return Shapes(i)
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If FocusedShape IsNot Nothing Then FocusedShape.OnKeyDown(e)
        End Sub

        ' Mouse messages for a window that holds shape containers go to the shape under the pointer.
        Private Class MouseRouter
            Implements IMessageFilter
            Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
                If m.Msg < &H200 OrElse m.Msg > &H209 Then Return False
                Dim host As Control = Control.FromHandle(m.HWnd)
                If host Is Nothing Then Return False
                For Each c As Control In host.Controls
                    If TypeOf c Is ShapeContainer AndAlso CType(c, ShapeContainer).HandleMouse(m) Then Return True
                Next
                Return False
            End Function
        End Class

        ' A message goes to the shape under the pointer, or to the shape that took the button, and
        ' the parent does not see it; any other message passes on to the parent.
        Friend Function HandleMouse(ByVal m As Message) As Boolean
            Const WM_MOUSEMOVE As Integer = &H200
            If Not Drawn Then Return False
            Dim lp As Long = m.LParam.ToInt64()
            Dim p As New Point(CShort(lp And &HFFFF), CShort((lp >> 16) And &HFFFF))
            Dim target As Shape = If(Pressed, ShapeAt(p))
            If m.Msg = WM_MOUSEMOVE AndAlso target IsNot Hovered Then
                If Hovered IsNot Nothing Then Host.Cursor = Cursors.Default
                Hovered = target
            End If
            If target Is Nothing Then
                ' A press on the bare parent takes the key focus from any shape.
                If m.Msg <> WM_MOUSEMOVE Then FocusedShape = Nothing
                Return False
            End If
            Dim button As MouseButtons = MouseButtons.None
            Select Case m.Msg
                Case &H201, &H202, &H203 : button = MouseButtons.Left
                Case &H204, &H205, &H206 : button = MouseButtons.Right
                Case &H207, &H208, &H209 : button = MouseButtons.Middle
            End Select
            Dim down As Boolean = (m.Msg = &H201 OrElse m.Msg = &H204 OrElse m.Msg = &H207)
            Dim dbl As Boolean = (m.Msg = &H203 OrElse m.Msg = &H206 OrElse m.Msg = &H209)
            Dim args As New MouseEventArgs(button, If(dbl, 2, 1), p.X - target.Origin.X, p.Y - target.Origin.Y, 0)
            If m.Msg = WM_MOUSEMOVE Then
                target.OnMouseMove(args)
                Host.Cursor = target.Cursor
            ElseIf down Or dbl Then
                Pressed = target
                Host.Capture = True
                target.OnMouseDown(args)
            Else
                Pressed = Nothing
                Host.Capture = False
                target.OnMouseUp(args)
                If target.HitTest(p) Then target.OnClick(EventArgs.Empty)
            End If
            Return True
        End Function
    End Class

    Public Class ShapeCollection
        Inherits System.Collections.ObjectModel.Collection(Of Shape)

        Private ReadOnly Owner As ShapeContainer

        Friend Sub New(ByVal owner As ShapeContainer)
            Me.Owner = owner
        End Sub

        Public Sub AddRange(ByVal shapes() As Shape)
            For Each s As Shape In shapes
                Add(s)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Shape)
            If item.Container IsNot Nothing Then item.Container.Shapes.Remove(item)
            MyBase.InsertItem(index, item)
            item.Container = Owner
            Owner.Redraw()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Dim item As Shape = Me(index)
            MyBase.RemoveItem(index)
            item.Container = Nothing
            If Owner.FocusedShape Is item Then Owner.FocusedShape = Nothing
            Owner.Redraw()
        End Sub
    End Class

    Public MustInherit Class Shape
        Implements IDisposable

        Public Event Click As EventHandler
        Public Event MouseDown As MouseEventHandler
        Public Event MouseMove As MouseEventHandler
        Public Event MouseUp As MouseEventHandler
        Public Event Paint As PaintEventHandler
        Public Event KeyDown As KeyEventHandler

        Public Name As String
        Friend Container As ShapeContainer
        Private _Visible As Boolean = True
        Private _BorderColor As Color = Color.Black
        Private _BorderWidth As Integer = 1
        Private _Cursor As Cursor = Cursors.Arrow

        Public Property Parent() As ShapeContainer
            Get
                Return Container
            End Get
            Set(ByVal value As ShapeContainer)
                If value Is Container Then Exit Property
                If Container IsNot Nothing Then Container.Shapes.Remove(Me)
                If value IsNot Nothing Then value.Shapes.Add(Me)
            End Set
        End Property

        Public Property Visible() As Boolean
            Get
                Return _Visible
            End Get
            Set(ByVal value As Boolean)
                _Visible = value
                Refresh()
            End Set
        End Property

        Public Property BorderColor() As Color
            Get
                Return _BorderColor
            End Get
            Set(ByVal value As Color)
                _BorderColor = value
                Refresh()
            End Set
        End Property

        Public Property BorderWidth() As Integer
            Get
                Return _BorderWidth
            End Get
            Set(ByVal value As Integer)
                _BorderWidth = value
                Refresh()
            End Set
        End Property

        ' As on Windows, the default cursor is the arrow.
        Public Property Cursor() As Cursor
            Get
                Return _Cursor
            End Get
            Set(ByVal value As Cursor)
                _Cursor = If(value Is Cursors.Default, Cursors.Arrow, value)
            End Set
        End Property

        Friend MustOverride ReadOnly Property Origin() As Point
        Friend MustOverride Function HitTest(ByVal p As Point) As Boolean
        Friend MustOverride Sub Draw(ByVal g As Graphics)

        Public Sub Refresh()
            If Container IsNot Nothing Then Container.Redraw()
        End Sub

        Public Sub Show()
            Visible = True
        End Sub

        ' The shape takes the key focus through its container.
        Public Function Focus() As Boolean
            If Container Is Nothing Then Return False
            Container.FocusedShape = Me
            Return Container.Focus()
        End Function

        Public Sub [Select]()
            Focus()
        End Sub

        Public Sub BringToFront()
            If Container Is Nothing Then Exit Sub
            Dim owner As ShapeContainer = Container
            owner.Shapes.Remove(Me)
            owner.Shapes.Add(Me)
            owner.BringToFront()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Parent = Nothing
        End Sub

        Friend Sub OnClick(ByVal e As EventArgs)
            RaiseEvent Click(Me, e)
        End Sub
        Friend Sub OnMouseDown(ByVal e As MouseEventArgs)
            RaiseEvent MouseDown(Me, e)
        End Sub
        Friend Sub OnMouseMove(ByVal e As MouseEventArgs)
            RaiseEvent MouseMove(Me, e)
        End Sub
        Friend Sub OnMouseUp(ByVal e As MouseEventArgs)
            RaiseEvent MouseUp(Me, e)
        End Sub
        Friend Sub OnPaint(ByVal e As PaintEventArgs)
            RaiseEvent Paint(Me, e)
        End Sub
        Friend Sub OnKeyDown(ByVal e As KeyEventArgs)
            RaiseEvent KeyDown(Me, e)
        End Sub
    End Class

    Public Class LineShape
        Inherits Shape

        Private P1, P2 As Point

        Public Property X1() As Integer
            Get
                Return P1.X
            End Get
            Set(ByVal value As Integer)
                StartPoint = New Point(value, P1.Y)
            End Set
        End Property
        Public Property Y1() As Integer
            Get
                Return P1.Y
            End Get
            Set(ByVal value As Integer)
                StartPoint = New Point(P1.X, value)
            End Set
        End Property
        Public Property X2() As Integer
            Get
                Return P2.X
            End Get
            Set(ByVal value As Integer)
                EndPoint = New Point(value, P2.Y)
            End Set
        End Property
        Public Property Y2() As Integer
            Get
                Return P2.Y
            End Get
            Set(ByVal value As Integer)
                EndPoint = New Point(P2.X, value)
            End Set
        End Property

        Public Property StartPoint() As Point
            Get
                Return P1
            End Get
            Set(ByVal value As Point)
                P1 = value
                Refresh()
            End Set
        End Property
        Public Property EndPoint() As Point
            Get
                Return P2
            End Get
            Set(ByVal value As Point)
                P2 = value
                Refresh()
            End Set
        End Property

        ' Mouse positions handed to a line are measured from its start point.
        Friend Overrides ReadOnly Property Origin() As Point
            Get
                Return P1
            End Get
        End Property

        ' A press counts when it falls within a few pixels of the segment.
        Friend Overrides Function HitTest(ByVal p As Point) As Boolean
            Dim dx As Double = P2.X - P1.X, dy As Double = P2.Y - P1.Y
            Dim len2 As Double = dx * dx + dy * dy
            Dim t As Double = If(len2 = 0, 0, Math.Max(0, Math.Min(1, ((p.X - P1.X) * dx + (p.Y - P1.Y) * dy) / len2)))
            Dim ex As Double = p.X - (P1.X + t * dx), ey As Double = p.Y - (P1.Y + t * dy)
            Return Math.Sqrt(ex * ex + ey * ey) <= BorderWidth / 2 + 3
        End Function

        Friend Overrides Sub Draw(ByVal g As Graphics)
            Using pen As New Pen(BorderColor, BorderWidth)
                g.DrawLine(pen, P1, P2)
            End Using
        End Sub
    End Class
End Namespace
