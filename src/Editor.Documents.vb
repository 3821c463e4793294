' Creates and closes the editor's documents. Opening a document grows the shared Docs array and
' the per-document counter arrays together, then builds a white 850x1100 page, adds its tab to
' OpenFilesList and shows it. Closing a document empties its slot and makes the highest-numbered
' remaining document current. TotalDocs only grows, so closed slots stay Nothing.
Imports System.Drawing.Color
Partial Public Class Editor
    Inherits System.Windows.Forms.Form

#Region "CreateDocuments"
    Private Sub NewDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewDocument.Click
        ' The limit counts tab buttons, not array slots, so closed documents do not count toward
        ' the 15.
        If OpenFilesList.AvailButtons.Count = 15 Then 'If 15 files are already open...
            MsgBox("You may not have more than 15 documents open at the same time, Close one of the open documents and try again.")
            Exit Sub
        Else
            'Create the new document
            TotalDocs += 1
            ' ReDim Preserve keeps the existing documents, and all these arrays stay indexed by
            ' the same document number.
            ReDim Preserve Docs(TotalDocs), Super3dTextIncrement(TotalDocs), SuperLabelNameIncrement(TotalDocs), superPictureBoxIncrement(TotalDocs), SuperPanelNameIncrement(TotalDocs), SuperCoolTextIncrement(TotalDocs), SuperLineShapeNameIncrement(TotalDocs)
            CurrentDoc = TotalDocs
            Docs(TotalDocs) = New SuperDocument
            Docs(TotalDocs).ItsContextMenu = Me.Menu_RightClick
            Docs(TotalDocs).Name = "SuperDocument" & TotalDocs
            ' Because + binds tighter than &, the label number is the slot index plus one, so slot
            ' 2 becomes "New Document 3".
            Docs(TotalDocs).DocTag = "New Document " & TotalDocs + 1
            Docs(TotalDocs).Left = 0 + VertRuler.Width
            Docs(TotalDocs).ComponentList = ObjectList
            Docs(TotalDocs).Top = 0
            DocumentContainer.Controls.Add(Docs(TotalDocs))
            Docs(TotalDocs).Width = 850
            Docs(TotalDocs).Height = 1100
            Docs(TotalDocs).BackColor = White
            OpenFilesList.AddButton(Docs(TotalDocs).DocTag)
            ' Closing removes the tab by this name, so it must stay in step with the current
            ' document.
            SelectedFilesTabName = Docs(TotalDocs).DocTag
            HoldCommandCenter = True
            OpenFilesList.DrawButtons()
            HoldCommandCenter = True
            ChangeViewedDocument(Docs(TotalDocs).Name)
            EditorPanel.Visible = True
            ToolboxPanel.Visible = True
            ObjectPanel.Visible = True
            OpenFilesContainer.Visible = True
            HoldCommandCenter = True
            Editor_Resize(sender, e)
        End If
    End Sub


    Private Sub OpenFilesTab_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

#End Region
#Region "CloseDocuments"
    Private Sub CloseDocumentButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseDocumentButton.Click
        ObjectList.Items.Clear()
        Docs(CurrentDoc).Visible = False
        Docs(CurrentDoc) = Nothing
        OpenFilesList.RemoveButton(SelectedFilesTabName)
        Dim IdentifyObject As Boolean = True
        CurrentDoc = 0
        ' Counts down from TotalDocs, so with slot 3 just closed and slots 0 to 2 open, slot 2
        ' becomes current.
        For A As Short = 0 To TotalDocs
            If Not IsNothing(Docs(TotalDocs - A)) Then
                IdentifyObject = False
                CurrentDoc = TotalDocs - A
                Docs(CurrentDoc).Visible = True
                OpenFilesList.DrawButtons()
                Exit For
            End If
        Next
        ' Still True only if every slot was Nothing, meaning no documents remain.
        If IdentifyObject = True Then
            EditorPanel.Visible = False
            ToolboxPanel.Visible = False
            ObjectPanel.Visible = False
            OpenFilesContainer.Visible = False
        End If

    End Sub

#End Region
End Class
