Partial Public Class Editor
    Inherits System.Windows.Forms.Form

#Region " Text Tools "
    ''' <summary>
    ''' The text box shows the selected object's text, as Objectlist_SelectedIndexChanged fills it,
    ''' and typing in it changes that text.
    ''' </summary>
    Private Sub ControlText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ControlText.TextChanged
        If IsNothing(MyControl) Then Exit Sub
        If MyControl.type = "SuperArtText" Then
            MyControl.ArtText = ControlText.Text
            MyControl.Refresh()
        ElseIf MyControl.type = "SuperLabel" Then
            MyControl.Text = ControlText.Text
        End If
    End Sub

    ''' <summary>
    ''' Enter ends the typing: the page and the settings are brought up to date.
    ''' </summary>
    Private Sub ControlText_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ControlText.KeyDown
        If e.KeyCode = Keys.Enter Then
            PopulateProperties()
            UpdateBlits = True
        End If
    End Sub

    Private Sub Fonts_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Fonts.SelectedIndexChanged, Fonts.TextChanged
        If DoNotExecute Then Exit Sub
        Try
            For Each SelectedObject As Object In SelectedObjects
                SelectedObject.Font = New Font(Fonts.Text, CSng(SelectedObject.font.size), CType(SelectedObject.font.style, FontStyle))
            Next
        Catch
        End Try
        UpdateBlits = True
    End Sub

    ''' <summary>
    ''' Bold, Italics and UnderLine switch their style on each selected object that has a font.
    ''' </summary>
    Private Sub FontStyle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Bold.Click, Italics.Click, UnderLine.Click
        Dim Style As FontStyle = FontStyle.Bold
        If sender Is Italics Then Style = FontStyle.Italic
        If sender Is UnderLine Then Style = FontStyle.Underline
        For Each SelectedObject As Object In SelectedObjects
            Try
                SelectedObject.Font = New Font(CType(SelectedObject.Font, Font), CType(SelectedObject.Font.Style, FontStyle) Xor Style)
            Catch
            End Try
        Next
        UpdateBlits = True
    End Sub

    ''' <summary>
    ''' LeftJustify and CenterJustify, as RightJustify_Click: the chosen button is highlighted and the
    ''' selected object's text takes that alignment.
    ''' </summary>
    Private Sub Justify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LeftJustify.Click, CenterJustify.Click
        LeftJustify.BorderStyle = If(sender Is LeftJustify, BorderStyle.FixedSingle, BorderStyle.None)
        CenterJustify.BorderStyle = If(sender Is CenterJustify, BorderStyle.FixedSingle, BorderStyle.None)
        RightJustify.BorderStyle = BorderStyle.None
        If Not IsNothing(MyControl) Then
            MyControl.textalign = If(sender Is LeftJustify, ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter)
            UpdateBlits = True
        End If
    End Sub

    ''' <summary>
    ''' The selected colour becomes the fore colour (FontColor) or the back colour (FontBackColor)
    ''' of the selection.
    ''' </summary>
    Private Sub FontColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FontColor.Click, FontBackColor.Click
        ColorDestination = If(sender Is FontColor, "Forecolor", "Backcolor")
        SetColor()
        UpdateBlits = True
    End Sub
#End Region

#Region " Files "
    Private Sub Command_Open_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Command_Open.Click
        OpenFile.FileName = ""
        OpenFile.Filter = "Page Wunder Documents (*.apm)|*.apm"
        If OpenFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            OpenTheFile(OpenFile.FileName, sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Saves the current document; its tab and DocTag take the file's name.
    ''' </summary>
    Private Sub Command_Save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Command_Save.Click
        SaveFile.Reset()
        SaveFile.Filter = "Page Wunder Documents (*.apm)|*.apm"
        SaveFile.FileName = Docs(CurrentDoc).DocTag
        If SaveFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim OldTag As String = Docs(CurrentDoc).DocTag
            Docs(CurrentDoc).DocTag = IO.Path.GetFileName(SaveFile.FileName)
            SaveDocument(Docs(CurrentDoc), SaveFile.FileName)
            OpenFilesList.ChangeButton(OldTag, Docs(CurrentDoc).DocTag)
        End If
    End Sub

    Private Sub CloseDocumentButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseDocumentButton.MouseEnter
        CloseDocumentButton.Image = Pic_CloseHover.Image
    End Sub

    Private Sub CloseDocumentButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseDocumentButton.MouseLeave
        CloseDocumentButton.Image = Pic_Close.Image
    End Sub
#End Region
End Class
