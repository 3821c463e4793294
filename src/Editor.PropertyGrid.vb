Partial Public Class Editor
    Inherits System.Windows.Forms.Form

#Region " Property Grid "
    ''' <summary>
    ''' The settings that PopulateProperties lists for each kind of object, as
    ''' "Setting|member of MyControl|how it is changed". Text settings are typed into the grid
    ''' (CellBeginEdit lets only those through); the others are chosen from the menu that
    ''' PropertyList_MouseMove offers; a setting without a way is shown only.
    ''' </summary>
    Private Function PropertyRows(ByVal TheType As String) As String()
        Dim Border() As String = {"Border|DrawBorder|Boolean", "Double Border|DrawBorderDouble|Boolean", "Border Width|BorderWidth|Text", "Border Color|BorderColor|Color", "Border Style|BorderDashStyle|Dash"}
        Select Case TheType
            Case "SuperDocument"
                Return New String() {"Name|Name|", "Width|Width|", "Height|Height|", "Setup|SetupType|", "Back Color|BackColor|Color", "Background Image|ImageFileName|Image", "Image Mode|BackgroundImageLayout|Mode"}
            Case "SuperLabel"
                Return New String() {"Name|Name|Text", "Text|Text|Text", "Font|Font|Font", "Font Size|Font|Text", "Fore Color|ForeColor|Color", "Back Color|BackColor|Color"}.Concat(Border).ToArray()
            Case "SuperArtText"
                ' PollTimer writes the rotation into row 15.
                Return New String() {"Name|Name|Text", "Text|ArtText|Text", "Font|Font|Font", "Font Size|Font|Text", "Fore Color|ForeColor|Color", "Back Color|BackColor|Color",
                    "Opacity|Opacity|Text", "Anti-Aliasing|AntiAliasing|Boolean", "Texture|FillTextureFile|Image", "Stretch Texture|StretchTexture|Boolean",
                    "Outline|Outline|Boolean", "Outline Size|OutlineSize|Text", "Outline Color|OutlineColor|Color", "Outline Opacity|OutlineOpacity|Text",
                    "Outline Texture|OutlineTextureFile|Image", "Rotation|Rotation|", "Shadow|Shadow|Boolean", "Shadow Distance|ShadowDistance|Text",
                    "Shadow Orientation|ShadowOrientation1|Shadow"}.Concat(Border).ToArray()
            Case "SuperPictureBox"
                Return New String() {"Name|Name|Text", "Image|ImageFileName|", "Back Color|BackColor|Color"}.Concat(Border).ToArray()
            Case "Super3dText"
                Return New String() {"Name|Name|Text", "3D Text|TheText|", "Font|FontName|", "Extrusion|Extrusion|"}.Concat(Border).ToArray()
            Case "SuperLineShape"
                Return New String() {"Name|Name|Text", "Line Width|BorderWidth|Text", "Line Color|BorderColor|Color", "X1|X1|", "Y1|Y1|", "X2|X2|", "Y2|Y2|"}
        End Select
        Return New String() {}
    End Function

    ''' <summary>
    ''' The value of one setting of MyControl as the grid shows it.
    ''' </summary>
    Private Function PropertyText(ByVal Setting As String, ByVal Member As String) As String
        If MyControl.type = "SuperDocument" And Setting = "Name" Then Return "[Background]"
        Dim Value As Object = CallByName(MyControl, Member, CallType.Get)
        If TypeOf Value Is Font Then Return If(Setting = "Font Size", Value.Size, Value.Name)
        If TypeOf Value Is Color Then Return CType(Value, Color).Name
        Return CStr(If(Value, ""))
    End Function

    ''' <summary>
    ''' Fills PropertyList with MyControl's settings. Each row's Tag holds "member|way".
    ''' </summary>
    Public Sub PopulateProperties()
        PropertyList.Rows.Clear()
        If IsNothing(MyControl) Then Exit Sub
        For Each Row As String In PropertyRows(MyControl.type)
            Dim Parts() As String = Row.Split("|"c)
            Dim Index As Integer = PropertyList.Rows.Add(Parts(0), PropertyText(Parts(0), Parts(1)))
            PropertyList.Rows(Index).Tag = Parts(1) & "|" & Parts(2)
        Next
    End Sub

    ''' <summary>
    ''' A typed value is applied to MyControl when the edit ends. A new name also renames the
    ''' object's entry in ObjectList and in the z-order. A value that does not fit is put back.
    ''' </summary>
    Private Sub PropertyList_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PropertyList.CellEndEdit
        Dim Row As DataGridViewRow = PropertyList.Rows(e.RowIndex)
        Dim Member As String = Split(Row.Tag, "|")(0)
        Dim NewValue As String = CStr(If(Row.Cells(1).Value, ""))
        Try
            Select Case SelectedCell
                Case "Name"
                    If NewValue <> PreviousValue Then
                        MyControl.Name = NewValue
                        ObjectList.Items(ObjectList.Items.IndexOf(PreviousValue)) = NewValue
                        ChangeZorderName(PreviousValue, NewValue)
                    End If
                Case "Font Size"
                    MyControl.Font = New Font(CType(MyControl.Font, Font).FontFamily, CSng(NewValue), CType(MyControl.Font.Style, FontStyle))
                Case Else
                    CallByName(MyControl, Member, CallType.Let, NewValue)
            End Select
        Catch
        End Try
        Row.Cells(1).Value = PropertyText(Row.Cells(0).Value, Member)
        If SelectedCell = "Text" Then ControlText.Text = Row.Cells(1).Value
        MyControl.Refresh()
        UpdateBlits = True
    End Sub

    ''' <summary>
    ''' The setting under the pointer offers its menu: True/False, a colour, a font, an image, the
    ''' layout of the page's image, a shadow orientation or a dash style.
    ''' </summary>
    Private Sub PropertyList_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PropertyList.MouseMove
        PropListCursor = e.Location
        Dim Hit As DataGridView.HitTestInfo = PropertyList.HitTest(e.X, e.Y)
        PropertyList.ContextMenuStrip = Nothing
        If Hit.RowIndex < 0 Then Exit Sub
        Select Case Split(PropertyList.Rows(Hit.RowIndex).Tag, "|")(1)
            Case "Boolean"
                PropertyList.ContextMenuStrip = Menu_Boolean
            Case "Color"
                PropertyList.ContextMenuStrip = Menu_Color
            Case "Font"
                PropertyList.ContextMenuStrip = Menu_Font
            Case "Image"
                PropertyList.ContextMenuStrip = Menu_Load
            Case "Mode"
                PropertyList.ContextMenuStrip = Menu_PictureMode
            Case "Shadow"
                Menu_RightClick.Items.Clear()
                Menu_RightClick.Items.AddRange(New ToolStripItem() {New ToolStripMenuItem("South West"), New ToolStripMenuItem("South East"), New ToolStripMenuItem("North West"), New ToolStripMenuItem("North East")})
                PropertyList.ContextMenuStrip = Menu_RightClick
            Case "Dash"
                Menu_RightClick.Items.Clear()
                Menu_RightClick.Items.AddRange(New ToolStripItem() {New ToolStripMenuItem("Solid"), New ToolStripMenuItem("Dash"), New ToolStripMenuItem("Dash Dot"), New ToolStripMenuItem("Dash Dot Dot"), New ToolStripMenuItem("Dot")})
                PropertyList.ContextMenuStrip = Menu_RightClick
        End Select
    End Sub

    ''' <summary>
    ''' The setting and member of the row where the grid's menu was opened.
    ''' </summary>
    Private Function MenuSetting(ByRef Member As String) As String
        Dim Hit As DataGridView.HitTestInfo = PropertyList.HitTest(PropListCursor.X, PropListCursor.Y)
        If Hit.RowIndex < 0 Then Return ""
        Member = Split(PropertyList.Rows(Hit.RowIndex).Tag, "|")(0)
        Return PropertyList.Rows(Hit.RowIndex).Cells(0).Value
    End Function

    Private Sub Menu_Boolean_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Menu_Boolean.ItemClicked
        Dim Member As String = ""
        If MenuSetting(Member) = "" Then Exit Sub
        CallByName(MyControl, Member, CallType.Let, e.ClickedItem.Text = "True")
        MyControl.Refresh()
        PopulateProperties()
        UpdateBlits = True
    End Sub

    ''' <summary>
    ''' Set Transparent or a colour from the colour dialog goes to that setting of MyControl, and the
    ''' palette's later choices go to the same setting through ColorDestination.
    ''' </summary>
    Private Sub Menu_Color_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Menu_Color.ItemClicked
        Dim Member As String = ""
        Select Case MenuSetting(Member)
            Case "Fore Color"
                ColorDestination = "Forecolor"
            Case "Back Color"
                ColorDestination = If(MyControl.type = "SuperDocument", "DocBackcolor", "Backcolor")
            Case "Outline Color"
                ColorDestination = "Outline Color"
            Case "Border Color", "Line Color"
                ColorDestination = "Bordercolor"
            Case Else
                Exit Sub
        End Select
        Dim NewColor As Color = Color.Transparent
        If e.ClickedItem.Text = "Select Color" Then
            Menu_Color.Hide()
            If colors.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            NewColor = colors.Color
            SelectedColor.BackColor = NewColor
        End If
        Try
            CallByName(MyControl, Member, CallType.Let, NewColor)
        Catch
        End Try
        MyControl.Refresh()
        PopulateProperties()
        UpdateBlits = True
    End Sub

    Private Sub Menu_Font_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Menu_Font.ItemClicked
        MyControl.Font = New Font(e.ClickedItem.Text, CSng(MyControl.Font.Size), CType(MyControl.Font.Style, FontStyle))
        MyControl.Refresh()
        PopulateProperties()
        UpdateBlits = True
    End Sub

    ''' <summary>
    ''' Open loads an image file into the page's background image or an art text's texture; Reset
    ''' takes it away.
    ''' </summary>
    Private Sub Menu_Load_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Menu_Load.ItemClicked
        Dim Member As String = ""
        Dim ImageMember As String
        Select Case MenuSetting(Member)
            Case "Background Image"
                ImageMember = "BackgroundImage"
            Case "Texture"
                ImageMember = "FillTexture"
            Case "Outline Texture"
                ImageMember = "OutLineTexture"
            Case Else
                Exit Sub
        End Select
        Dim NewImage As Bitmap = Nothing
        Dim FileName As String = ""
        If e.ClickedItem.Text = "Open" Then
            Menu_Load.Hide()
            OpenFile.FileName = ""
            OpenFile.Filter = "Picture Files (.bmp,.jpg,.gif,.png)|*.bmp;*.jpg;*.gif;*.png"
            If OpenFile.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
            FileName = OpenFile.FileName
            NewImage = New Bitmap(FileName)
        End If
        CallByName(MyControl, ImageMember, CallType.Let, NewImage)
        CallByName(MyControl, Member, CallType.Let, FileName)
        MyControl.Refresh()
        PopulateProperties()
        UpdateBlits = True
    End Sub

    Private Sub Menu_PictureMode_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Menu_PictureMode.ItemClicked
        Select Case e.ClickedItem.Text
            Case "Center"
                MyControl.BackgroundImageLayout = ImageLayout.Center
            Case "Stretch"
                MyControl.BackgroundImageLayout = ImageLayout.Stretch
            Case "Tile"
                MyControl.BackgroundImageLayout = ImageLayout.Tile
        End Select
        PopulateProperties()
        UpdateBlits = True
    End Sub
#End Region
End Class
