' Handles clicks on the editor's right-click menu by matching each item on its displayed text and
' applying it to MyControl, the current selection or the clipboard list. Shadow direction, border
' dash style and resize choices change one property of MyControl and then call PopulateProperties,
' while rotate, size and the flips act on MyControl directly. Copy and Cut fill ControlsToCopy
' with the objects in SelectedObjects and set FromCut, and Cut also takes those objects out of the
' current document. Paste then rebuilds each entry of ControlsToCopy as a new control of the same
' kind, makes its name unique in ObjectList and places it relative to PastePoint.
Imports System.Math
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Media
Imports PageWunder.SuperArtText
Imports System.Security.Cryptography
Imports Microsoft.Win32

Partial Public Class Editor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each choice is tested in its own If on the item's Text, so the branches depend on the exact
    ''' menu captions. Renaming an item in the menu silently disables its branch here.
    ''' </summary>
    Private Sub Menu_RightClick_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Menu_RightClick.ItemClicked

        If e.ClickedItem.Text = "Rotate" Then
            ' The menu is hidden before dorotate runs, so it is no longer on screen during that
            ' call.
            Menu_RightClick.Hide()

            MyControl.dorotate()

        End If

        ' Static keeps this color across calls. Cut stores a removed line's border color here, and
        ' a later Paste after that cut gives the color back to the rebuilt line.
        Static b As Color

        ' The four shadow directions only set shadoworientation1 on the current control.
        ' PopulateProperties is then called so the properties view shows the new value.
        If e.ClickedItem.Text = "South West" Then
            MyControl.shadoworientation1 = SuperArtText.ShadowDirE.SouthWest
            PopulateProperties()
        End If

        If e.ClickedItem.Text = "South East" Then
            MyControl.shadoworientation1 = SuperArtText.ShadowDirE.SouthEast
            PopulateProperties()
        End If

        If e.ClickedItem.Text = "North West" Then
            MyControl.shadoworientation1 = SuperArtText.ShadowDirE.NorthWest
            PopulateProperties()
        End If


        If e.ClickedItem.Text = "North East" Then
            MyControl.shadoworientation1 = SuperArtText.ShadowDirE.NorthEast
            PopulateProperties()
        End If


        ' The dash style branches work the same way as the shadow ones, each writing one DashStyle
        ' value to BorderDashStyle.
        If e.ClickedItem.Text = "Solid" Then
            MyControl.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Solid
            PopulateProperties()


        End If

        If e.ClickedItem.Text = "Dash" Then
            MyControl.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
            PopulateProperties()
        End If

        If e.ClickedItem.Text = "Dash Dot" Then
            MyControl.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.DashDot
            PopulateProperties()
        End If

        If e.ClickedItem.Text = "Dash Dot Dot" Then
            MyControl.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.DashDotDot
            PopulateProperties()
        End If

        If e.ClickedItem.Text = "Dot" Then
            MyControl.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dot
            PopulateProperties()
        End If

        ' Resizing scales the current size, not an original one, so the choices compound. For
        ' example, 400 by 200 becomes 100 by 50 at 25%, and choosing 50% twice leaves a quarter of
        ' the size.
        If e.ClickedItem.Text = "Resize to %25" Then
            MyControl.width = MyControl.width * 0.25
            MyControl.height = MyControl.Height * 0.25

            PopulateProperties()
        End If

        If e.ClickedItem.Text = "Resize to %50" Then
            MyControl.width = MyControl.width * 0.5
            MyControl.height = MyControl.Height * 0.5

            PopulateProperties()
        End If

        If e.ClickedItem.Text = "Resize to %75" Then
            MyControl.width = MyControl.width * 0.75
            MyControl.height = MyControl.Height * 0.75

            PopulateProperties()
        End If

        If e.ClickedItem.Text = "Flip Vertically" Then

            ' Rotating 180 degrees and then flipping on X gives the same result as a flip on Y,
            ' which is a vertical mirror. The image is flipped as a copy (Mono's libgdiplus does not
            ' flip in place an image that was drawn) and the properties panel is not refreshed.
            MyControl.Image = MyControl.Image.Clone()
            MyControl.Image.RotateFlip(RotateFlipType.Rotate180FlipX)
        End If



        ' Uses the same copy-then-flip step as the vertical flip, mirroring across the vertical
        ' axis without rotation.
        If e.ClickedItem.Text = "Flip Horizontally" Then

            MyControl.Image = MyControl.Image.Clone()
            MyControl.Image.RotateFlip(RotateFlipType.RotateNoneFlipX)
        End If


        ' Copy stores references to the selected objects, not duplicates. New controls are only
        ' built at Paste, so changes made before pasting show in the pasted result.
        If e.ClickedItem.Text = "Copy" Then



            ControlsToCopy.Clear()
            For Each Control As Object In SelectedObjects
                ControlsToCopy.Add(Control)
            Next

            ' With FromCut False, Paste gives each pasted object a fresh numbered name.
            FromCut = False

        End If
        If e.ClickedItem.Text = "Cut" Then

            ' With FromCut True, Paste keeps the original names, since the originals are no longer
            ' in the document.
            FromCut = True

            ControlsToCopy.Clear()
            For Each Control As Object In SelectedObjects
                ControlsToCopy.Add(Control)
                ' After this loop ControlToCopy holds the last selected object, and its type alone
                ' decides which removal branch runs below.
                ControlToCopy = Control
            Next

            If ControlToCopy.type = "SuperLineShape" Then

                Dim int1 As Integer
                ' LineShapeCollection is indexed from 1, as a Visual Basic Collection is.
                For int1 = 1 To Docs(CurrentDoc).LineShapeCollection.Count

                    Dim line1 As SuperLineShape
                    line1 = CType(Docs(CurrentDoc).LineShapeCollection.Item(int1), SuperLineShape)


                    ' The line is matched by name, and its border color is saved into the static b
                    ' before the line is disposed.
                    If line1.Name = ControlToCopy.Name Then
                        b = line1.BorderColor

                        Dim i As Short
                        For i = 0 To Docs(CurrentDoc).MyShapeContainer.Controls.Count - 1S

                            If line1.Name = Docs(CurrentDoc).MyShapeContainer.Controls.Item(i).Name Then
                                ' The loop exits right after RemoveAt, so the indices shifted by
                                ' the removal are never read.
                                Docs(CurrentDoc).MyShapeContainer.Controls.RemoveAt(i)
                                Exit For
                            End If

                        Next

                        MainEditor.ObjectList.Items.Remove(line1.Name)

                        line1.Dispose()

                        ' The line leaves the shape container, the object list and
                        ' LineShapeCollection. The outer loop then ends, so only the first line
                        ' with that name is removed.
                        Docs(CurrentDoc).LineShapeCollection.Remove(int1)
                        Exit For

                    End If
                Next

            Else
                ' Every other kind of selected object is taken off the document's controls, out of
                ' ObjectList and out of the z-order list.
                For Each Control As Object In SelectedObjects
                    Docs(CurrentDoc).Controls.Remove(Control)

                    ObjectList.Items.Remove(Control.name)

                    RemoveZorder(CStr(Control.name))
                Next
            End If


        End If
        If e.ClickedItem.Text = "Size" Then
            Menu_RightClick.Hide()
            ' As with rotate, the menu is hidden before DoSize runs.
            MyControl.DoSize()
        End If
        If e.ClickedItem.Text = "Paste" Then

            Dim int2 As Short
            ' int2 counts non-line objects placed so far. The first of them sets the anchor used
            ' to offset the rest.
            int2 = 0

            Dim anchorx As Short
            Dim anchory As Short
            ' NameSuffix is not reset between pasted items, so suffixes keep rising across one
            ' paste.
            Dim NameSuffix As Short

            For Each Control As Object In ControlsToCopy


                ControlToCopy = Control

                ' The new control is chosen by the type string and filled property by property
                ' from the stored object.
                If ControlToCopy.type = "SuperArtText" Then
                    CopyControl = New PageWunder.SuperArtText()
                    CopyControl.AntiAliasing = ControlToCopy.AntiAliasing
                    CopyControl.ArtText = ControlToCopy.ArtText
                    CopyControl.BackColor = ControlToCopy.backcolor
                    CopyControl.Name = ControlToCopy.Name
                    CopyControl.Left = ControlToCopy.left
                    CopyControl.Top = ControlToCopy.Top
                    CopyControl.Width = ControlToCopy.Width
                    CopyControl.Height = ControlToCopy.Height
                    CopyControl.ForeColor = ControlToCopy.ForeColor
                    CopyControl.Font = ControlToCopy.Font
                    CopyControl.TextAlign = ControlToCopy.TextAlign
                    CopyControl.Rotation = ControlToCopy.Rotation
                    CopyControl.Opacity = ControlToCopy.Opacity
                    CopyControl.FillTexture = ControlToCopy.FillTexture
                    CopyControl.FillTextureFile = ControlToCopy.FillTextureFile
                    CopyControl.StretchTexture = ControlToCopy.stretchTexture
                    CopyControl.Outline = ControlToCopy.Outline
                    CopyControl.OutlineSize = ControlToCopy.OutlineSize
                    CopyControl.OutlineColor = ControlToCopy.OutLineColor
                    CopyControl.OutLineTexture = ControlToCopy.OutlineTexture
                    CopyControl.OutlineTextureFile = ControlToCopy.OutlineTextureFile
                    CopyControl.OutlineTextureStretch = ControlToCopy.OutlineTextureStretch
                    CopyControl.drawborder = ControlToCopy.drawborder
                    CopyControl.drawborderdouble = ControlToCopy.drawborderdouble
                    CopyControl.borderwidth = ControlToCopy.borderwidth
                    CopyControl.BorderDashStyle = ControlToCopy.borderdashstyle
                    CopyControl.bordercolor = ControlToCopy.bordercolor
                    CopyControl.Shadow = ControlToCopy.shadow
                    CopyControl.ShadowDistance = ControlToCopy.shadowdistance
                    CopyControl.ShadowOrientation1 = ControlToCopy.shadoworientation1
                    ' The per-document counter rises on every paste, cut or not, but the new name
                    ' is used only for a copy. For example, a counter of 4 becomes 5 and the copy
                    ' is named CoolerText5.
                    SuperCoolTextIncrement(CurrentDoc) = SuperCoolTextIncrement(CurrentDoc) + 1
                    If FromCut = False Then
                        CopyControl.Name = "CoolerText" & SuperCoolTextIncrement(CurrentDoc)
                    End If

                ElseIf ControlToCopy.type = "SuperLabel" Then
                    CopyControl = New PageWunder.SuperLabel()

                    CopyControl.Name = ControlToCopy.Name
                    CopyControl.Left = ControlToCopy.Left
                    CopyControl.Top = ControlToCopy.Top
                    CopyControl.Width = ControlToCopy.Width
                    CopyControl.Height = ControlToCopy.Height
                    CopyControl.BackColor = ControlToCopy.BackColor
                    CopyControl.ForeColor = ControlToCopy.ForeColor
                    CopyControl.Text = ControlToCopy.Text
                    CopyControl.Font = ControlToCopy.font
                    CopyControl.TextAlign = ControlToCopy.TextAlign


                    CopyControl.drawborder = ControlToCopy.drawborder
                    CopyControl.drawborderdouble = ControlToCopy.drawborderdouble
                    CopyControl.borderwidth = ControlToCopy.borderwidth
                    CopyControl.BorderDashStyle = ControlToCopy.borderdashstyle
                    CopyControl.bordercolor = ControlToCopy.bordercolor

                    ' Label copies follow the same naming rule, giving Text plus the new counter
                    ' value.
                    SuperLabelNameIncrement(CurrentDoc) = SuperLabelNameIncrement(CurrentDoc) + 1

                    If FromCut = False Then
                        CopyControl.Name = "Text" & SuperLabelNameIncrement(CurrentDoc)
                    End If

                ElseIf ControlToCopy.type = "SuperPictureBox" Then

                    CopyControl = New PageWunder.SuperPictureBox()
                    CopyControl.Name = ControlToCopy.Name
                    CopyControl.Left = ControlToCopy.Left
                    CopyControl.Top = ControlToCopy.Top
                    CopyControl.Width = ControlToCopy.Width
                    CopyControl.Height = ControlToCopy.Height
                    CopyControl.BackColor = ControlToCopy.BackColor
                    CopyControl.Image = ControlToCopy.Image
                    CopyControl.ImageFileName = ControlToCopy.ImageFileName
                    CopyControl.SizeMode = ControlToCopy.SizeMode

                    CopyControl.Zorder = ControlToCopy.Zorder

                    CopyControl.DrawBorder = ControlToCopy.DrawBorder
                    CopyControl.DrawBorderDouble = ControlToCopy.DrawBorderDouble
                    CopyControl.BorderWidth = ControlToCopy.BorderWidth
                    CopyControl.BorderDashStyle = ControlToCopy.BorderDashStyle
                    CopyControl.BorderColor = ControlToCopy.BorderColor


                    ' Picture copies are named Picture plus the counter after a copy.
                    superPictureBoxIncrement(CurrentDoc) = superPictureBoxIncrement(CurrentDoc) + 1
                    If FromCut = False Then
                        CopyControl.Name = "Picture" & superPictureBoxIncrement(CurrentDoc)
                    End If

                ElseIf ControlToCopy.type = "Super3dText" Then
                    CopyControl = New PageWunder.Super3dText()
                    ' The 3D text control always gets a transparent background rather than the
                    ' source's color.
                    CopyControl.BackColor = Color.Transparent


                    CopyControl.FontColor = ControlToCopy.fontColor
                    CopyControl.Extrusion = ControlToCopy.Extrusion

                    CopyControl.TheText = ControlToCopy.theText
                    CopyControl.Image = ControlToCopy.Image
                    ' A zero width or height in the image ends the whole handler. Any remaining
                    ' items in ControlsToCopy are then not pasted, and UpdateBlits is not set.
                    If CopyControl.Image.Width = 0 Then Exit Sub
                    If CopyControl.Image.Height = 0 Then Exit Sub

                    CopyControl.Left = ControlToCopy.left
                    CopyControl.Top = ControlToCopy.Top

                    CopyControl.name = ControlToCopy.name
                    ' The 3D text's size comes from its image dimensions, which are stored as
                    ' OrigWidth and OrigHeight and also set as Width and Height.
                    CopyControl.OrigHeight = ControlToCopy.Image.Height
                    CopyControl.OrigWidth = ControlToCopy.Image.Width

                    CopyControl.Width = ControlToCopy.Image.Width
                    CopyControl.Height = ControlToCopy.Image.Height
                    CopyControl.RotX = ControlToCopy.rotx
                    CopyControl.RotY = ControlToCopy.roty
                    CopyControl.RotZ = ControlToCopy.rotz

                    CopyControl.Zoom = ControlToCopy.Zoom
                    CopyControl.Extrusion = ControlToCopy.Extrusion

                    CopyControl.TextureOn = ControlToCopy.Textureon
                    CopyControl.TextureFile = ControlToCopy.TextureFile
                    CopyControl.Texture = ControlToCopy.Texture



                    CopyControl.FontName = ControlToCopy.fontname


                    CopyControl.FontBold = ControlToCopy.FontBold
                    CopyControl.FontItalic = ControlToCopy.FontItalic
                    CopyControl.Centered = ControlToCopy.Centered
                    CopyControl.RightJust = ControlToCopy.RightJust


                    CopyControl.ItsContextMenu = MainEditor.Menu_RightClick

                    CopyControl.LightingType = ControlToCopy.LightingType
                    CopyControl.LightX = ControlToCopy.Lightx
                    CopyControl.LightY = ControlToCopy.Lighty
                    CopyControl.LightZ = ControlToCopy.Lightz

                    ' 3D text copies are named Text3d plus the counter after a copy.
                    Super3dTextIncrement(CurrentDoc) = Super3dTextIncrement(CurrentDoc) + 1
                    If FromCut = False Then
                        CopyControl.Name = "Text3d" & Super3dTextIncrement(CurrentDoc)
                    End If

                ElseIf ControlToCopy.type = "SuperLineShape" Then
                    CopyControl = New SuperLineShape()

                    CopyControl.Name = ControlToCopy.Name
                    CopyControl.x1 = ControlToCopy.x1
                    CopyControl.y1 = ControlToCopy.y1
                    CopyControl.x2 = ControlToCopy.x2
                    CopyControl.y2 = ControlToCopy.y2

                    CopyControl.borderwidth = ControlToCopy.borderwidth

                    CopyControl.Bordercolor = ControlToCopy.Bordercolor

                    ' Line copies are named Line plus the counter. After a cut, the border color
                    ' saved in b is applied instead.
                    SuperLineShapeNameIncrement(CurrentDoc) = SuperLineShapeNameIncrement(CurrentDoc) + 1

                    If FromCut = False Then
                        CopyControl.Name = "Line" & SuperLineShapeNameIncrement(CurrentDoc)
                    Else
                        CopyControl.bordercolor = b
                    End If

                End If
                ' Every pasted control gets this form's menu, which replaces the MainEditor menu
                ' assigned in the 3D text branch.
                CopyControl.ItsContextMenu = Menu_RightClick

                Dim exists As Boolean = True
                Dim I As Short
                ' The name is checked against every ObjectList entry until it matches none. Each
                ' clash appends an underscore and the next suffix. For example, Text3 becomes
                ' Text3_1 and, if that also exists, Text3_1_2.
                While exists = True
                    exists = False
                    For I = 0 To (ObjectList.Items.Count - 1)
                        If (ObjectList.Items.Item(I) = CopyControl.Name) Then
                            exists = True
                            Exit For
                        End If
                        ' DoEvents runs once for each entry compared that does not match, so the
                        ' form keeps handling messages during long name scans.
                        Application.DoEvents()
                    Next
                    If (exists = True) Then
                        NameSuffix = (NameSuffix + 1S)
                        CopyControl.name = (CopyControl.name & "_") & NameSuffix
                    End If
                End While

                If CopyControl.type = "SuperLineShape" Then
                    ' The line is moved so that its first end sits on PastePoint while its length
                    ' and direction stay the same. For example, with x1 10, x2 60 and PastePoint.X
                    ' 100, x2 becomes 150 and x1 becomes 100.
                    CopyControl.x2 = PastePoint.X + CopyControl.x2 - CopyControl.x1
                    CopyControl.y2 = PastePoint.Y + CopyControl.y2 - CopyControl.y1

                    CopyControl.x1 = PastePoint.X
                    CopyControl.y1 = PastePoint.Y

                    Docs(CurrentDoc).LineShapeCollection.Add(CopyControl)

                    ' Lines are not added to the document's Controls. They go into
                    ' LineShapeCollection and are parented to MyShapeContainer, and they get no
                    ' z-order entry.
                    CopyControl.parent = Docs(CurrentDoc).MyShapeContainer
                    CopyControl.visible = True
                    CopyControl.show()
                    ObjectList.Items.Add(CopyControl.name)
                Else
                    ' The first pasted item lands on PastePoint, and every later item keeps its
                    ' offset from that first item's original position. For example, with the
                    ' anchor at left 50, an item at left 80 and PastePoint.X 200, the item goes to
                    ' 230. int2 counts only these objects, not lines, so the anchor is the first of
                    ' them.
                    If int2 = 0 Then
                        anchorx = CopyControl.left
                        anchory = CopyControl.top
                        CopyControl.Left = PastePoint.X
                        CopyControl.Top = PastePoint.Y
                    Else
                        If CopyControl.left > anchorx Then
                            CopyControl.Left = PastePoint.X + (CopyControl.left - anchorx)
                        Else
                            CopyControl.Left = PastePoint.X - (anchorx - CopyControl.left)

                        End If

                        If CopyControl.top > anchory Then
                            CopyControl.Top = PastePoint.Y + (CopyControl.top - anchory)
                        Else
                            CopyControl.Top = PastePoint.Y - (anchory - CopyControl.top)

                        End If
                    End If

                    ' The final placed position is recorded as OriginalLeft1 and originaltop1.
                    CopyControl.OriginalLeft1 = CopyControl.left
                    CopyControl.originaltop1 = CopyControl.top

                    ' The control is added to the document, the z-order list and ObjectList under
                    ' its final unique name.
                    Docs(CurrentDoc).Controls.Add(CopyControl)
                    AddZorder(CStr(CopyControl.name))
                    ObjectList.Items.Add(CopyControl.name)
                End If

                If CopyControl.type <> "SuperLineShape" Then int2 = int2 + 1S
            Next

        End If


        ' This is reached after every menu choice except the early exits in the 3D text paste. Any
        ' exception from setting UpdateBlits is caught and ignored.
        Try
            UpdateBlits = True
        Catch
        End Try

    End Sub

End Class
