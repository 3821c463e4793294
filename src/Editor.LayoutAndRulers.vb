' Keeps the editor window laid out for its current size and view mode, and draws rulers along the
' top and left edges of the current document. On each resize the form is held at a minimum size
' and screen redraw is locked. The editor panel is then placed for normal or full-screen mode, and
' the floating panels are re-centred unless a hold flag is set. After that the document container,
' scroll bars and open-files strip are sized, the current document is centred in its container,
' and the rulers are moved to touch the document's edges. Each ruler's Paint handler sizes the
' ruler to the document and picks its tick spacing from the document's exact width or height. The
' methods share state through ViewMode, HoldCommandCenter, Docs and CurrentDoc.
Partial Public Class Editor
    Inherits System.Windows.Forms.Form

    Private Sub Editor_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Clamping to 931 by 758 keeps the fixed offsets below positive: at the minimum, the
        ' normal-mode panel is 931 - 157 - 195 = 579 px wide and 758 - 153 - 50 = 555 px high.
        If Me.Width < 931 Then
            Me.Width = 931
        End If

        If Me.Height < 758 Then
            Me.Height = 758
        End If


        ' LockWindowUpdate suspends drawing of the form while many controls move, and the
        ' IntPtr.Zero call at the end releases it. Both calls sit outside the Try blocks, and
        ' those blocks swallow their errors, so the lock is released even when the layout fails
        ' partway.
        LockWindowUpdate(Me.Handle)

        Try
            ' ViewMode is matched as a string, so any value other than "Normal" or "FullScreen"
            ' leaves the editor panel where it was.
            Select Case ViewMode
                Case "Normal"
                    FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                    ' Top and Left are put back first, as full screen sets them to 0, and Width and
                    ' Height are taken from them. The panel leaves 180 + 15 px free on the right
                    ' and 50 px below.
                    EditorPanel.Top = 153
                    EditorPanel.Left = 157
                    EditorPanel.Width = Me.Width - EditorPanel.Left - 180 - 15
                    EditorPanel.Height = Me.Height - EditorPanel.Top - 50


                Case "FullScreen"
                    ' In full screen the border is removed and the panel covers the whole form.
                    ' The floating panels and markers are then brought to the front one by one, so
                    ' the last one called ends up on top.
                    FormBorderStyle = Windows.Forms.FormBorderStyle.None
                    EditorPanel.BringToFront()
                    EditorPanel.Left = 0
                    EditorPanel.Width = Me.Width
                    EditorPanel.Top = 0
                    EditorPanel.Height = Me.Height


                    ToolboxPanel.BringToFront()
                    ObjectPanel.BringToFront()
                    Panel_ObjectCaptoin.BringToFront()
                    ColorPaletPanel.BringToFront()
                    VertMaker.BringToFront()
                    HorzMarker.BringToFront()
                    VertMaker2.BringToFront()
                    HorzMarker2.BringToFront()

            End Select


            ' A True HoldCommandCenter skips re-centring the floating panels for one resize only,
            ' because the flag is cleared right after this block.
            If HoldCommandCenter = True Then

            Else
                ' The caption panel and palette are centred as a pair. Example: form 1000, caption
                ' 200, palette 100 gives caption Left 500 - 150 = 350 and palette Left 350 + 200 +
                ' 5 = 555, so the 5 px gap pushes the pair slightly right of centre.
                Panel_ObjectCaptoin.Left = Me.Width / 2 - (Panel_ObjectCaptoin.Width / 2 + ColorPaletPanel.Width / 2)
                ColorPaletPanel.Left = Panel_ObjectCaptoin.Left + Panel_ObjectCaptoin.Width + 5


                ' The object panel sits 10 px from the right edge and is centred vertically,
                ' shifted down by the toolbar's Top. The toolbox gets the same vertical centring,
                ' but its Left is never changed here.
                ObjectPanel.Left = Me.Width - ObjectPanel.Width - 10
                ObjectPanel.Top = Me.Height / 2 - ObjectPanel.Height / 2 + EditorToolBar.Top

                ToolboxPanel.Top = Me.Height / 2 - ToolboxPanel.Height / 2 + EditorToolBar.Top
            End If
            HoldCommandCenter = False


            ' The container fills the panel to the right of its own Left, minus the vertical
            ' scroll bar. Its height leaves room for the horizontal scroll bar, the horizontal
            ' ruler and 20 px more.
            DocumentContainer.Width = EditorPanel.Width - DocumentContainer.Left - VScrollBar1.Width
            DocumentContainer.Height = EditorPanel.Height - HScrollBar1.Height - HorzRuler.Height - 20

            VScrollBar1.Left = EditorPanel.Width - VScrollBar1.Width
            VScrollBar1.Height = EditorPanel.Height - HScrollBar1.Height

            HScrollBar1.Top = EditorPanel.Height - HScrollBar1.Height

            ' A document shorter than the container is centred vertically. Example: container 600,
            ' document 350 gives Top 125. The / operator yields a Double, which is rounded when it
            ' is stored in the Integer Top.
            If Docs(CurrentDoc).Height < DocumentContainer.Height Then
                Docs(CurrentDoc).Top = (DocumentContainer.Height / 2) - Docs(CurrentDoc).Height / 2
            Else
                Docs(CurrentDoc).Top = 0
            End If

            ' Horizontal scrolling is enabled only when the document is at least as wide as the
            ' container. A narrower document is centred instead, using the same arithmetic as the
            ' vertical case.
            If Docs(CurrentDoc).Width < DocumentContainer.Width Then
                HScrollBar1.Enabled = False
                Docs(CurrentDoc).Left = (DocumentContainer.Width / 2) - Docs(CurrentDoc).Width / 2
            Else
                HScrollBar1.Enabled = True
                Docs(CurrentDoc).Left = 0
            End If

            ' Runs only after the document's Top and Left are final, so the call works with the
            ' settled position.
            ChangeViewedDocument(Docs(CurrentDoc).DocTag)


        Catch

        End Try

        ' These lines sit outside the Try, so the scroll bar and open-files strip are still sized
        ' even if the block above stopped early.
        HScrollBar1.Width = EditorPanel.Width - VScrollBar1.Width
        OpenFilesContainer.Width = EditorPanel.Width - DocumentListPicture.Width

        ' The list's width ends where the close button begins, so the button sits in the last 30
        ' px of the strip without overlapping the list.
        CloseDocumentButton.Left = OpenFilesContainer.Width - 30


        Try
            OpenFilesList.Width = CloseDocumentButton.Left
        Catch

        End Try

        Try
            ' The horizontal ruler sits 1 px above the document. Example: container Top 40, ruler
            ' height 25, document Top 125 gives 40 - 25 - 1 + 125 = 139.
            HorzRuler.Top = (DocumentContainer.Top - HorzRuler.Height) - 1 + Docs(CurrentDoc).Top
            HorzRuler.Left = (DocumentContainer.Left + Docs(CurrentDoc).Left)
            HorzRuler.Width = Docs(CurrentDoc).Width

            ' The vertical ruler's top lines up with the document, and its right edge ends 1 px
            ' left of the document's left edge.
            VertRuler.Top = Docs(CurrentDoc).Top + DocumentContainer.Top
            VertRuler.Height = Docs(CurrentDoc).Height
            VertRuler.Left = DocumentContainer.Left + Docs(CurrentDoc).Left - VertRuler.Width - 1

        Catch

        End Try

        LockWindowUpdate(IntPtr.Zero)


    End Sub

    ''' <summary>
    ''' Left empty, so the panel's own resize does no layout; all sizing happens in Editor_Resize.
    ''' </summary>
    Private Sub EditorPanel_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditorPanel.Resize
    End Sub

    Private Sub HorzRuler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HorzRuler.Click
    End Sub

    ''' <summary>
    ''' The ruler is resized to the document's width on every paint. Ticks are drawn only when that
    ''' width is exactly 350, 850 or 1100, so any other width gives a blank ruler.
    ''' </summary>
    Private Sub HorzRuler_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles HorzRuler.Paint
        HorzRuler.Width = Docs(CurrentDoc).Width
        If Docs(CurrentDoc).Width = 350 Then
            Dim Spacer As Single
            Dim Counter As Single
            ' 350 / 3.5 = 100 px per labelled division. The finer passes below divide by 7, 14 and
            ' 28, giving ticks every 50, 25 and 12.5 px.
            Spacer = HorzRuler.Width / 3.5
            e.Graphics.DrawLine(Pens.Black, 0, 0, 0, HorzRuler.Height)

            For I = 1 To 8
                ' DoEvents lets pending window messages run between ticks while the ruler is being
                ' painted.
                Application.DoEvents()
                Counter = Spacer * I
                e.Graphics.DrawLine(Pens.Blue, Counter, 0, Counter, HorzRuler.Height)
                ' The number is converted to text implicitly and drawn at the top edge, 10 px left
                ' of its tick.
                e.Graphics.DrawString(I, New Font("Arial", 10, FontStyle.Regular), Brushes.Black, Counter - 10, 0)
            Next

            Spacer = HorzRuler.Width / 7
            For I = 1 To 17
                Application.DoEvents()
                Counter = Spacer * I
                ' The finer passes shorten each level of tick: half-height ticks here,
                ' quarter-height blue ticks next, and red eighth-height ticks last, all rising
                ' from the bottom edge.
                e.Graphics.DrawLine(Pens.Blue, Counter, HorzRuler.Height \ 2, Counter, HorzRuler.Height)

            Next

            Spacer = HorzRuler.Width / 14
            For I = 1 To 34
                Application.DoEvents()
                Counter = Spacer * I
                e.Graphics.DrawLine(Pens.Blue, Counter, HorzRuler.Height - HorzRuler.Height \ 4, Counter, HorzRuler.Height)

            Next

            Spacer = HorzRuler.Width / 28
            For I = 1 To 68
                Application.DoEvents()
                Counter = Spacer * I
                e.Graphics.DrawLine(Pens.Red, Counter, HorzRuler.Height - HorzRuler.Height \ 8, Counter, HorzRuler.Height)

            Next
        End If

        If Docs(CurrentDoc).Width = 850 Then
            Dim Spacer As Single
            Dim Counter As Single
            ' 850 / 8.5 = 100 px per labelled division, followed by passes at 50, 25 and 12.5 px.
            Spacer = HorzRuler.Width / 8.5
            e.Graphics.DrawLine(Pens.Black, 0, 0, 0, HorzRuler.Height)

            For I = 1 To 8
                Application.DoEvents()
                Counter = Spacer * I
                e.Graphics.DrawLine(Pens.Blue, Counter, 0, Counter, HorzRuler.Height)
                e.Graphics.DrawString(I, New Font("Arial", 10, FontStyle.Regular), Brushes.Black, Counter - 10, 0)
            Next

            Spacer = HorzRuler.Width / 17
            For I = 1 To 17
                Application.DoEvents()
                Counter = Spacer * I
                e.Graphics.DrawLine(Pens.Blue, Counter, HorzRuler.Height \ 2, Counter, HorzRuler.Height)

            Next

            Spacer = HorzRuler.Width / 34
            For I = 1 To 34
                Application.DoEvents()
                Counter = Spacer * I
                e.Graphics.DrawLine(Pens.Blue, Counter, HorzRuler.Height - HorzRuler.Height \ 4, Counter, HorzRuler.Height)

            Next

            Spacer = HorzRuler.Width / 68
            For I = 1 To 68
                Application.DoEvents()
                Counter = Spacer * I
                e.Graphics.DrawLine(Pens.Red, Counter, HorzRuler.Height - HorzRuler.Height \ 8, Counter, HorzRuler.Height)

            Next
        End If

        If Docs(CurrentDoc).Width = 1100 Then
            Dim Spacer As Single
            Dim Counter As Single
            ' 1100 / 11 = 100 px per division. The two-digit labels 10 and 11 are moved 20 px left
            ' instead of 10 so they sit left of their tick.
            Spacer = HorzRuler.Width / 11
            e.Graphics.DrawLine(Pens.Black, 0, 0, 0, HorzRuler.Height)

            For I = 1 To 11
                Application.DoEvents()
                Counter = Spacer * I
                e.Graphics.DrawLine(Pens.Blue, Counter, 0, Counter, HorzRuler.Height)
                If I < 10 Then
                    e.Graphics.DrawString(I, New Font("Arial", 10, FontStyle.Regular), Brushes.Black, Counter - 10, 0)
                Else
                    e.Graphics.DrawString(I, New Font("Arial", 10, FontStyle.Regular), Brushes.Black, Counter - 20, 0)
                End If
            Next

            Spacer = HorzRuler.Width / 22
            For I = 1 To 22
                Application.DoEvents()
                Counter = Spacer * I
                e.Graphics.DrawLine(Pens.Blue, Counter, HorzRuler.Height \ 2, Counter, HorzRuler.Height)

            Next

            Spacer = HorzRuler.Width / 44
            For I = 1 To 44
                Application.DoEvents()
                Counter = Spacer * I
                e.Graphics.DrawLine(Pens.Blue, Counter, HorzRuler.Height - HorzRuler.Height \ 4, Counter, HorzRuler.Height)

            Next

            Spacer = HorzRuler.Width / 88
            For I = 1 To 88
                Application.DoEvents()
                Counter = Spacer * I
                e.Graphics.DrawLine(Pens.Red, Counter, HorzRuler.Height - HorzRuler.Height \ 8, Counter, HorzRuler.Height)

            Next
        End If


    End Sub

    ''' <summary>
    ''' Mirrors the horizontal ruler: the height follows the document's, and the lines run in from
    ''' the left edge at full, half, quarter and eighth of the ruler's width. Only document heights
    ''' of exactly 1100, 850 or 200 draw anything.
    ''' </summary>
    Private Sub VertRuler_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles VertRuler.Paint
        VertRuler.Height = Docs(CurrentDoc).Height
        If Docs(CurrentDoc).Height = 1100 Then
            Dim Spacer As Single
            Dim Counter As Single

            Spacer = VertRuler.Height / 11
            For I = 1 To 11
                Application.DoEvents()
                Counter = Spacer * I
                e.Graphics.DrawLine(Pens.Black, 0, Counter, VertRuler.Width, Counter)

                ' The label sits at the left edge, 15 px above its line.
                e.Graphics.DrawString(I, New Font("Arial", 10, FontStyle.Regular), Brushes.Black, 0, Counter - 15)
            Next

            Spacer = VertRuler.Height / 22
            For I = 1 To 22
                Application.DoEvents()
                Counter = Spacer * I
                e.Graphics.DrawLine(Pens.Black, 0, Counter, VertRuler.Width \ 2, Counter)

            Next

            Spacer = VertRuler.Height / 44
            For I = 1 To 44
                Application.DoEvents()
                Counter = Spacer * I
                e.Graphics.DrawLine(Pens.Black, 0, Counter, VertRuler.Width \ 4, Counter)

            Next

            Spacer = VertRuler.Height / 88
            For I = 1 To 88
                Application.DoEvents()
                Counter = Spacer * I
                e.Graphics.DrawLine(Pens.Black, 0, Counter, VertRuler.Width \ 8, Counter)

            Next


        End If
        If Docs(CurrentDoc).Height = 850 Then
            Dim Spacer As Single
            Dim Counter As Single

            ' 850 / 8.5 = 100 px between labelled lines, followed by passes at 50, 25 and 12.5 px.
            Spacer = VertRuler.Height / 8.5
            For I = 1 To 8
                Application.DoEvents()
                Counter = Spacer * I
                e.Graphics.DrawLine(Pens.Black, 0, Counter, VertRuler.Width, Counter)

                e.Graphics.DrawString(I, New Font("Arial", 10, FontStyle.Regular), Brushes.Black, 0, Counter - 15)
            Next

            Spacer = VertRuler.Height / 17
            For I = 1 To 22
                Application.DoEvents()
                Counter = Spacer * I
                e.Graphics.DrawLine(Pens.Black, 0, Counter, VertRuler.Width \ 2, Counter)

            Next

            Spacer = VertRuler.Height / 34
            For I = 1 To 44
                Application.DoEvents()
                Counter = Spacer * I
                e.Graphics.DrawLine(Pens.Black, 0, Counter, VertRuler.Width \ 4, Counter)

            Next

            Spacer = VertRuler.Height / 68
            For I = 1 To 88
                Application.DoEvents()
                Counter = Spacer * I
                e.Graphics.DrawLine(Pens.Black, 0, Counter, VertRuler.Width \ 8, Counter)

            Next

        End If
        If Docs(CurrentDoc).Height = 200 Then
            Dim Spacer As Single
            Dim Counter As Single

            ' 200 / 2 = 100 px between labelled lines, followed by passes at 50, 25 and 12.5 px.
            Spacer = VertRuler.Height / 2
            For I = 1 To 8
                Application.DoEvents()
                Counter = Spacer * I
                e.Graphics.DrawLine(Pens.Black, 0, Counter, VertRuler.Width, Counter)

                e.Graphics.DrawString(I, New Font("Arial", 10, FontStyle.Regular), Brushes.Black, 0, Counter - 15)
            Next

            Spacer = VertRuler.Height / 4
            For I = 1 To 22
                Application.DoEvents()
                Counter = Spacer * I
                e.Graphics.DrawLine(Pens.Black, 0, Counter, VertRuler.Width \ 2, Counter)

            Next

            Spacer = VertRuler.Height / 8
            For I = 1 To 44
                Application.DoEvents()
                Counter = Spacer * I
                e.Graphics.DrawLine(Pens.Black, 0, Counter, VertRuler.Width \ 4, Counter)

            Next

            Spacer = VertRuler.Height / 16
            For I = 1 To 88
                Application.DoEvents()
                Counter = Spacer * I
                e.Graphics.DrawLine(Pens.Black, 0, Counter, VertRuler.Width \ 8, Counter)

            Next

        End If
    End Sub

    Private Sub Panel2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint
    End Sub

    Private Sub VertRuler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles VertRuler.Click

    End Sub

End Class
