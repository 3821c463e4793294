' A timer tick polls the editor's shared state and keeps the UI in step with it. It ends a drag
' once the left mouse button is up, and removes the selected objects when the current control is
' flagged deleted. It copies an art-text rotation change into the property grid and switches the
' viewed document when the files tab changes. While an item is dragged, it places four guide
' markers on that item's edges. MyControl, SelectedObjects, MoveItem, CurrentDoc and the tab-name
' pair link these steps, and a Paint handler draws the caption panel's border in the colour of the
' current mode.
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports System

Partial Public Class Editor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The steps run in a fixed order on every tick. MoveItem is cleared before the marker code
    ''' reads it, so the markers are hidden on the same tick the button is released.
    ''' </summary>
    Private Sub PollTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PollTimer.Tick


        ' A 0 from GetAsyncKeyState means the left mouse button is not down, so the drag
        ' ends as soon as the button is released.
        If GetAsyncKeyState(Keys.LButton) = 0 Then
            MoveItem = False
        End If
        ' With no As clause these variables are Object, so members such as name, type and parent
        ' are resolved at run time.
        Dim ctrl, parentctrl
        ' This guard chain skips the deletion and rotation work when nothing is current, when the
        ' current control is the named shape container, or when it is a SuperDocument. The
        ' deletion block also needs the deleted flag and a name other than "[Background]".
        If IsNothing(MyControl) = False Then
            If Not MyControl.name = "ShapeContainer777" Then
                If Not MyControl.type = "SuperDocument" Then
                    If MyControl.deleted = True Then
                        If Not MyControl.Name = "[Background]" Then
                            ' Each selected object leaves Objectlist by name and then leaves the
                            ' page. The Try sits inside the loop, so a failure on one object does
                            ' not stop the others from being removed.
                            For Each ctrl In SelectedObjects
                                Try

                                    Objectlist.Items.Remove(ctrl.name)
                                    ' A line is no control: it leaves the page as its own Delete
                                    ' key removes it (SuperLineShape_KeyDown).
                                    If ctrl.type = "SuperLineShape" Then
                                        ' The collection is searched by reference from index 1
                                        ' upward. Exit For ends the search at the first match, so
                                        ' only one entry is removed.
                                        For X As Integer = 1 To Docs(CurrentDoc).LineShapeCollection.Count
                                            If Docs(CurrentDoc).LineShapeCollection(X) Is ctrl Then Docs(CurrentDoc).LineShapeCollection.Remove(X) : Exit For
                                        Next
                                        ctrl.Dispose()
                                    Else
                                        ' Every other object is detached from its parent's
                                        ' Controls collection here and is not disposed.
                                        parentctrl = ctrl.parent
                                        parentctrl.controls.remove(ctrl)
                                    End If


                                Catch ex As Exception

                                End Try
                            Next
                            Try

                                ' This sets the list to index 1 and then calls its change handler
                                ' directly, so the rest of the editor follows the new selection.
                                ' Any exception from either step is ignored.
                                Objectlist.SelectedIndex = 1
                                Objectlist_SelectedIndexChanged(sender, e)
                            Catch ex As Exception

                            End Try
                            ' The page is redrawn and the selection cleared only after every
                            ' removal has finished, and UpdateBlits is raised for code that reads
                            ' it.
                            Docs(CurrentDoc).Refresh()
                            UnSelectControls()
                            UpdateBlits = True
                        End If
                    End If
                    ' This check runs whether or not a deletion took place. The rotation goes into
                    ' row 15, cell 1, and the flag is reset so each change is written only once.
                    Try
                        If MyControl.type = "SuperArtText" Then
                            If MyControl.rotationchanged = True Then
                                PropertyList.Rows(15).Cells(1).Value = MyControl.rotation
                                MyControl.rotationchanged = False
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                End If
            End If
        End If


        ' PreviousFilesTabName is updated before the switch, so a later tick with the same tab
        ' does nothing.
        If Not PreviousFilesTabName = SelectedFilesTabName Then

            ' LockWindowUpdate blocks redrawing of the form while the document and page setup
            ' change, and the call with 0 unlocks it.
            LockWindowUpdate(Me.Handle)
            PreviousFilesTabName = SelectedFilesTabName

            ChangeViewedDocument(SelectedFilesTabName)

            PageSetupList_SelectedIndexChanged(sender, e)
            LockWindowUpdate(0)

        End If
        ' VertMaker and VertMaker2 get a width and a top, which marks the item's top and bottom
        ' edges. HorzMarker and HorzMarker2 get the container's full height and a left, which
        ' marks its left and right edges.
        If MoveItem = True Then
            ' Ordinary objects are measured by left, top, width and height, while line shapes use
            ' their endpoints.
            If Not MyControl.type = "SuperLineShape" Then
                If VertMaker.Visible = False Then VertMaker.Visible = True
                If HorzMarker.Visible = False Then HorzMarker.Visible = True
                If VertMaker2.Visible = False Then VertMaker2.Visible = True
                If HorzMarker2.Visible = False Then HorzMarker2.Visible = True
                ' When the page has scrolled past the container's left side, the marker starts at
                ' the container's left plus 4. Otherwise it follows the page: with
                ' EditorPanel.Left 0, DocumentContainer.Left 30 and page Left 100, the result is
                ' 0+4+30+100-15 = 119.
                If Docs(CurrentDoc).Left < 0 Then


                    VertMaker.Left = EditorPanel.Left + 4 + DocumentContainer.Left
                Else

                    VertMaker.Left = EditorPanel.Left + 4 + DocumentContainer.Left + Docs(CurrentDoc).Left - 15
                End If
                ' A page wider than the container gives the container width minus 20. Otherwise,
                ' with a container width of 800 and page Left of 100, the result is 800-200+20 =
                ' 620.
                If Docs(CurrentDoc).Width > DocumentContainer.Width Then

                    VertMaker.Width = DocumentContainer.Width - 20
                Else

                    VertMaker.Width = DocumentContainer.Width - (Docs(CurrentDoc).Left * 2) + 20

                End If
                ' An edge above the visible area is pinned 3 pixels above the container's top.
                ' Otherwise the marker sits at the page's top plus the item's top.
                If Docs(CurrentDoc).Top + MyControl.top < 0 Then


                    VertMaker.Top = EditorPanel.Top + DocumentContainer.Top - 3
                Else

                    VertMaker.Top = EditorPanel.Top + DocumentContainer.Top + Docs(CurrentDoc).Top + MyControl.top
                End If


                'VertMaker 2
                If Docs(CurrentDoc).Left < 0 Then


                    VertMaker2.Left = EditorPanel.Left + 4 + DocumentContainer.Left
                Else

                    VertMaker2.Left = EditorPanel.Left + 4 + DocumentContainer.Left + Docs(CurrentDoc).Left - 15
                End If
                If Docs(CurrentDoc).Width > DocumentContainer.Width Then

                    VertMaker2.Width = DocumentContainer.Width - 20
                Else

                    VertMaker2.Width = DocumentContainer.Width - (Docs(CurrentDoc).Left * 2) + 20

                End If
                ' Adding the height places this marker on the item's bottom edge, with the same
                ' pinning as the top edge.
                If Docs(CurrentDoc).Top + MyControl.top + MyControl.height < 0 Then


                    VertMaker2.Top = EditorPanel.Top + DocumentContainer.Top - 3
                Else

                    VertMaker2.Top = EditorPanel.Top + DocumentContainer.Top + Docs(CurrentDoc).Top + MyControl.top + MyControl.height
                End If


                HorzMarker.Top = EditorPanel.Top + DocumentContainer.Top
                HorzMarker.Height = DocumentContainer.Height
                ' A left edge out of view is pinned just inside the vertical ruler, at its width
                ' minus 3.
                If Docs(CurrentDoc).Left + MyControl.left < 0 Then
                    HorzMarker.Left = EditorPanel.Left + DocumentContainer.Left + VertRuler.Width - 3
                Else
                    HorzMarker.Left = EditorPanel.Left + DocumentContainer.Left + Docs(CurrentDoc).Left + MyControl.left

                End If


                HorzMarker2.Top = EditorPanel.Top + DocumentContainer.Top
                HorzMarker2.Height = DocumentContainer.Height
                ' Adding the width places this marker on the item's right edge, with the same
                ' pinning as the left edge.
                If Docs(CurrentDoc).Left + MyControl.left + MyControl.width < 0 Then

                    HorzMarker2.Left = EditorPanel.Left + DocumentContainer.Left + VertRuler.Width - 3
                Else
                    HorzMarker2.Left = EditorPanel.Left + DocumentContainer.Left + Docs(CurrentDoc).Left + MyControl.left + MyControl.width


                End If
            Else

                ' For a line, the same rules apply to its endpoints: y1 and x1 drive VertMaker and
                ' HorzMarker, and y2 and x2 drive VertMaker2 and HorzMarker2. The endpoints are
                ' not sorted, so the "2" markers can sit above or left of the others.
                If VertMaker.Visible = False Then VertMaker.Visible = True
                If VertMaker2.Visible = False Then VertMaker2.Visible = True
                If HorzMarker2.Visible = False Then HorzMarker2.Visible = True
                If HorzMarker.Visible = False Then HorzMarker.Visible = True

                If Docs(CurrentDoc).Left < 0 Then


                    VertMaker.Left = EditorPanel.Left + 4 + DocumentContainer.Left
                Else

                    VertMaker.Left = EditorPanel.Left + 4 + DocumentContainer.Left + Docs(CurrentDoc).Left - 15
                End If


                If Docs(CurrentDoc).Width > DocumentContainer.Width Then

                    VertMaker.Width = DocumentContainer.Width - 20
                Else

                    VertMaker.Width = DocumentContainer.Width - (Docs(CurrentDoc).Left * 2) + 20

                End If

                If Docs(CurrentDoc).Top + MyControl.y1 < 0 Then


                    VertMaker.Top = EditorPanel.Top + DocumentContainer.Top - 3
                Else

                    VertMaker.Top = EditorPanel.Top + DocumentContainer.Top + Docs(CurrentDoc).Top + MyControl.y1
                End If


                If Docs(CurrentDoc).Left < 0 Then


                    VertMaker2.Left = EditorPanel.Left + 4 + DocumentContainer.Left
                Else

                    VertMaker2.Left = EditorPanel.Left + 4 + DocumentContainer.Left + Docs(CurrentDoc).Left - 15
                End If


                If Docs(CurrentDoc).Width > DocumentContainer.Width Then

                    VertMaker2.Width = DocumentContainer.Width - 20
                Else

                    VertMaker2.Width = DocumentContainer.Width - (Docs(CurrentDoc).Left * 2) + 20

                End If

                If Docs(CurrentDoc).Top + MyControl.y2 < 0 Then


                    VertMaker2.Top = EditorPanel.Top + DocumentContainer.Top - 3
                Else

                    VertMaker2.Top = EditorPanel.Top + DocumentContainer.Top + Docs(CurrentDoc).Top + MyControl.y2
                End If

                HorzMarker.Top = EditorPanel.Top + DocumentContainer.Top
                HorzMarker.Height = DocumentContainer.Height
                If Docs(CurrentDoc).Left + MyControl.x1 < 0 Then
                    HorzMarker.Left = EditorPanel.Left + DocumentContainer.Left + VertRuler.Width - 3
                Else
                    HorzMarker.Left = EditorPanel.Left + DocumentContainer.Left + Docs(CurrentDoc).Left + MyControl.x1

                End If


                HorzMarker2.Top = EditorPanel.Top + DocumentContainer.Top
                HorzMarker2.Height = DocumentContainer.Height
                If Docs(CurrentDoc).Left + MyControl.x2 < 0 Then
                    HorzMarker2.Left = EditorPanel.Left + DocumentContainer.Left + VertRuler.Width - 3
                Else
                    HorzMarker2.Left = EditorPanel.Left + DocumentContainer.Left + Docs(CurrentDoc).Left + MyControl.x2

                End If
            End If
        Else
            ' When nothing is being moved, all four markers are hidden again on every tick.
            VertMaker.Visible = False
            VertMaker2.Visible = False
            HorzMarker.Visible = False
            HorzMarker2.Visible = False
        End If

    End Sub



    Private Sub OpenFilesContainer_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles OpenFilesContainer.Paint


    End Sub

    ''' <summary>
    ''' The rectangle starts at 1 and is 2 pixels smaller than the panel. For a panel 100 wide, the
    ''' stroke covers columns 1 to 99, so the border stays inside the panel.
    ''' </summary>
    Private Sub Panel_ObjectCaptoin_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel_ObjectCaptoin.Paint

        ' Only the value "Black" selects the lime pen, and every other ColorMode falls through to
        ' navy.
        If ColorMode = "Black" Then
            e.Graphics.DrawRectangle(Pens.Lime, 1, 1, Panel_ObjectCaptoin.Width - 2, Panel_ObjectCaptoin.Height - 2)

        Else

            e.Graphics.DrawRectangle(Pens.Navy, 1, 1, Panel_ObjectCaptoin.Width - 2, Panel_ObjectCaptoin.Height - 2)

        End If

    End Sub

End Class
