Imports System.Drawing.Drawing2D
Partial Public Class Editor
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Runs when the pick in ObjectList changes. It finds the object whose Name equals the picked
    ''' text, first among the current document's controls and then among its line shapes, and moves
    ''' the selection flags from the old MyControl to that object. It then sets the toolbar, text
    ''' box, rotate and revert buttons from the object's type string and loads its properties. The
    ''' outer Try swallows any error.
    ''' </summary>
    Private Sub Objectlist_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ObjectList.SelectedIndexChanged
        Try

            ' Rows are cleared here, before PopulateProperties is called further down for the
            ' newly chosen object.
            PropertyList.Rows.Clear()

            ' sht has no declared type, so it is an Object and Name, selected and the other
            ' members are resolved at run time. This lets it hold both form controls and
            ' SuperLineShape items.
            Dim sht
            Dim i As Integer


            Try

                If ControlDown = True Then
                End If
                For i = 0 To Docs(CurrentDoc).Controls.Count - 1
                    ' Lets the form handle pending messages on each pass of the search.
                    Application.DoEvents()

                    sht = Docs(CurrentDoc).Controls.Item(i)

                    ' Matching is by name against the list text. The first matching control wins
                    ' because of the Exit For below.
                    If sht.Name = ObjectList.SelectedItem Then
                        ' The control that was current gives up its selection, as for a line below.
                        Try
                            MyControl.selected = False
                            MyControl.DrawSelector = False
                        Catch
                        End Try
                        MyControl.refresh()
                        MyControl = sht

                        MyControl.selected = True
                        Try
                            MyControl.DrawSelector = True
                        Catch
                        End Try

                        MyControl.refresh()
                        Exit For
                    End If
                Next i

                'setting object in line layer drawing...
                Dim sh2 As SuperLineShape
                ' This loop runs even after a control matched, and it has no Exit For. So a line
                ' shape with the same name replaces that control as MyControl, and if several line
                ' shapes share the name, the last one stays selected.
                For Each sh2 In Docs(CurrentDoc).LineShapeCollection

                    Application.DoEvents()

                    sht = sh2

                    If sht.Name = ObjectList.SelectedItem Then
                        Try
                            MyControl.selected = False
                            MyControl.drawselector = False
                        Catch
                        End Try
                        MyControl.refresh()

                        MyControl = sht
                        ' Only line shapes get Select called. Controls found in the loop above are
                        ' only flagged and redrawn.
                        MyControl.select()
                        MyControl.selected = True
                        MyControl.refresh()
                    End If
                Next


            Catch ex As Exception

            End Try
            ' "[Drawing Layer]" and "[Background]" are list entries for the shape container and
            ' the document itself. Both turn off the toolbar and clear and disable the text box.
            If ObjectList.SelectedItem = "[Drawing Layer]" Then
                MyControl = Docs(CurrentDoc).MyShapeContainer
                EditorToolBar.Enabled = False
                ControlText.Text = ""
                ControlText.Enabled = False
            End If
            ' The Else leaves "[Drawing Layer]" out, so the toolbar and text box that the branch
            ' above disabled stay disabled. Later type checks may disable them once more.
            If ObjectList.SelectedItem = "[Background]" Then
                MyControl = Docs(CurrentDoc)
                EditorToolBar.Enabled = False
                ControlText.Text = ""
                ControlText.Enabled = False
            ElseIf ObjectList.SelectedItem <> "[Drawing Layer]" Then
                ' Any other entry turns both back on here. The type checks below then narrow this
                ' per type.
                EditorToolBar.Enabled = True
                ControlText.Enabled = True
            End If

            Try
                ' Unlike the other Try blocks, a failure here is shown to the user in a message
                ' box instead of being ignored.
                PopulateProperties()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try


            Try
                ' RevertImage is shown only for these two types and hidden for every other type
                ' string.
                If MyControl.type = "SuperPictureBox" Or MyControl.type = "Super3dText" Then
                    RevertImage.Visible = True
                    EditorToolBar.Enabled = False
                    ControlText.Text = ""
                    ControlText.Enabled = False
                    RotateDown.Visible = False
                    RotateUp.Visible = False
                Else
                    RevertImage.Visible = False
                End If
            Catch ex As Exception
            End Try


            Try
                ' Each type check is a separate If, so a setting made by a later match overrides
                ' an earlier one. For SuperArtText, the text box shows arttext and the rotate
                ' buttons appear.
                If MyControl.type = "SuperArtText" Then
                    EditorToolBar.Enabled = True
                    ControlText.Enabled = True
                    ControlText.Text = MyControl.arttext
                    RotateDown.Visible = True
                    RotateUp.Visible = True
                End If
                ' For a line shape, the text box is emptied but keeps the Enabled state set above.
                ' After a normal pick, that state is enabled.
                If MyControl.type = "SuperLineShape" Then
                    EditorToolBar.Enabled = False
                    RotateDown.Visible = False
                    RotateUp.Visible = False
                    ControlText.Text = ""
                End If
                If MyControl.type = "SuperLabel" Then
                    ControlText.Enabled = True
                    EditorToolBar.Enabled = True
                    RotateDown.Visible = False
                    RotateUp.Visible = False
                    ControlText.Text = MyControl.text
                End If
                If MyControl.type = "SuperPictureBox" Or MyControl.type = "Super3dText" Then
                    ControlText.Text = ""
                    ControlText.Enabled = False
                    EditorToolBar.Enabled = False
                    RotateDown.Visible = False
                    RotateUp.Visible = False
                End If


                ' The document type only hides the rotate buttons and RevertImage and turns off
                ' the toolbar. The text box keeps whatever state the earlier branches gave it.
                If MyControl.type = "SuperDocument" Then
                    Try
                        RotateDown.Visible = False
                        RotateUp.Visible = False
                        EditorToolBar.Enabled = False
                        RevertImage.Visible = False
                        RotateDown.Visible = False
                        RotateUp.Visible = False
                    Catch ex As Exception
                    End Try
                End If
                Try
                    ' Only the three middle alignments change the justify buttons. Any other
                    ' alignment leaves their borders as they were. If the object has no textalign,
                    ' the Catch skips the font fields too.
                    If MyControl.textalign = ContentAlignment.MiddleCenter Then
                        CenterJustify.BorderStyle = BorderStyle.FixedSingle
                        LeftJustify.BorderStyle = BorderStyle.None
                        RightJustify.BorderStyle = BorderStyle.None
                    End If
                    If MyControl.textalign = ContentAlignment.MiddleLeft Then
                        LeftJustify.BorderStyle = BorderStyle.FixedSingle
                        CenterJustify.BorderStyle = BorderStyle.None
                        RightJustify.BorderStyle = BorderStyle.None
                    End If
                    If MyControl.textalign = ContentAlignment.MiddleRight Then
                        CenterJustify.BorderStyle = BorderStyle.None
                        RightJustify.BorderStyle = BorderStyle.FixedSingle
                        LeftJustify.BorderStyle = BorderStyle.None
                    End If
                    ' DoNotExecute is True only while the font name and size boxes are written.
                    ' For example, a 12 point font sets FontSize.Text to "12".
                    DoNotExecute = True
                    Fonts.Text = MyControl.font.name
                    FontSize.Text = MyControl.font.size
                    DoNotExecute = False
                Catch
                End Try
            Catch ex As Exception
            End Try

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' A tick does work only when UpdateBlits has been set, so several requests made between ticks
    ''' lead to a single update.
    ''' </summary>
    Private Sub RedrawTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RedrawTimer.Tick

        ' The page is redrawn once no menu is open: under a window manager each move or resize of
        ' the off-screen form closes the application's open menus.
        If UpdateBlits = True And Not {Menu_RightClick, Menu_Boolean, Menu_Color, Menu_Font, Menu_Load, Menu_PictureMode}.Any(Function(m) m.Visible) Then
            If UpdatingTransperancy = False Then
                UpdateTransperancy()
            End If
            ' The flag is cleared even when UpdateTransperancy was skipped because an update was
            ' already running. That request is therefore not retried on the next tick.
            UpdateBlits = False
        End If

    End Sub

End Class
