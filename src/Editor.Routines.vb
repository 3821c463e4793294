' Routines for the Editor form that edit, lay out and render documents, sharing the Docs array,
' the CurrentDoc index, the SelectedObjects list and the UpdateBlits flag. Undo and redo read one
' history record and write its stored "a:b" pair back onto every control with the recorded name.
' Opening a file grows the per-document arrays, loads the new document, hides the others and shows
' it as a tab. Other routines compose print sheets from bitmaps, build the colour palette image,
' place the drawing-selection guides and clear the selection.
Imports System.Drawing

Imports System.Drawing.Drawing2D



Imports System.Windows.Forms



Imports System.Net

Imports System.Media

Imports System.ComponentModel


Imports Microsoft.VisualBasic.PowerPacks


Partial Public Class Editor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Preview line that UpdateDrawingSelection stretches from the drawing rectangle's top-left
    ''' corner to its bottom-right corner while DrawLine is set.
    ''' </summary>
    Private WithEvents ModelLine As Microsoft.VisualBasic.PowerPacks.LineShape
    Private WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer

    ''' <summary>
    ''' GetRecord must run after Index is set, because it loads ControlName, Action and AFrom for
    ''' that step. AFrom holds "x:y", such as "120:45": InStr returns 4, so Mid gives "120" and
    ''' "45", and late binding turns both into numbers. AFrom needs a colon, because with none
    ''' GetAttributes is 0 and Mid gets a length of -1 and throws.
    ''' </summary>
    Public Sub UndoMove(ByVal TheStep As Short)
        Dim CurrentObject As Object

        Dim GetAttributes As Short

        With Docs(CurrentDoc).History

            .Index = TheStep
            .GetRecord()

            For Each CurrentObject In Docs(CurrentDoc).Controls

                ' Every control with the recorded name is changed, not just the first one. Actions
                ' other than "Move" and "Resize" change nothing.
                If CurrentObject.name = .ControlName Then

                    GetAttributes = InStr(.AFrom, ":")

                    If .Action = "Move" Then

                        CurrentObject.left = Mid(.AFrom, 1, GetAttributes - 1)
                        CurrentObject.top = Mid(.AFrom, GetAttributes + 1)

                    End If

                    If .Action = "Resize" Then
                        CurrentObject.width = Mid(.AFrom, 1, GetAttributes - 1)
                        CurrentObject.height = Mid(.AFrom, GetAttributes + 1)
                    End If

                End If

            Next

        End With
        ' Sets the shared flag after the layout change, the same as the other editing routines in
        ' this file.
        UpdateBlits = True


    End Sub
    ''' <summary>
    ''' Mirrors UndoMove but applies the ATo pair, the state after the step, with the same "a:b"
    ''' parsing and the same need for a colon.
    ''' </summary>
    Public Sub RedoMove(ByVal TheStep As Short)

        Dim CurrentObject As Object
        Dim GetAttributes As Short


        With Docs(CurrentDoc).History

            .Index = TheStep
            .GetRecord()


            For Each CurrentObject In Docs(CurrentDoc).Controls

                If CurrentObject.name = .ControlName Then

                    GetAttributes = InStr(.ATo, ":")

                    If .Action = "Move" Then

                        CurrentObject.left = Mid(.ATo, 1, GetAttributes - 1)
                        CurrentObject.top = Mid(.ATo, GetAttributes + 1)

                    End If

                    If .Action = "Resize" Then
                        CurrentObject.width = Mid(.ATo, 1, GetAttributes - 1)
                        CurrentObject.height = Mid(.ATo, GetAttributes + 1)
                    End If

                End If

            Next

        End With
        UpdateBlits = True

    End Sub

    ''' <summary>
    ''' Records each selected object's current geometry as its original values. Line shapes keep
    ''' both endpoints, and all other objects keep only left and top.
    ''' </summary>
    Public Sub UpdateOriginals()

        Dim CurrentObject


        For Each CurrentObject In SelectedObjects
            ' Lets the UI handle pending messages once for each object.
            Application.DoEvents()
            If CurrentObject.type = "SuperLineShape" Then

                CurrentObject.originalx1 = CurrentObject.x1
                CurrentObject.originaly1 = CurrentObject.y1
                CurrentObject.originalx2 = CurrentObject.x2
                CurrentObject.originaly2 = CurrentObject.y2

            Else

                CurrentObject.originalleft1 = CurrentObject.left
                CurrentObject.originaltop1 = CurrentObject.top

            End If


        Next
    End Sub
    ''' <summary>
    ''' The input must be at least 850 by 550 pixels, because both 425 by 550 halves are cloned from
    ''' it. FlipXY turns each half 180 degrees, and each is drawn back at its own place. The result
    ''' is the same input bitmap with both halves upside down where they were.
    ''' </summary>
    Public Function CompileGreetingCard(ByVal inputimage As Bitmap) As Bitmap

        Dim FrontInside As New Bitmap(425, 550)
        Dim FrontOutside As New Bitmap(425, 550)

        Dim OutlineRectangle As New Rectangle(0, 0, 425, 550)

        FrontInside = inputimage.Clone(OutlineRectangle, Imaging.PixelFormat.DontCare)

        OutlineRectangle = New Rectangle(425, 0, 425, 550)

        FrontOutside = inputimage.Clone(OutlineRectangle, Imaging.PixelFormat.DontCare)

        FrontOutside.RotateFlip(RotateFlipType.RotateNoneFlipXY)


        FrontInside.RotateFlip(RotateFlipType.RotateNoneFlipXY)

        Dim DestinationGraphics As Graphics

        DestinationGraphics = Graphics.FromImage(inputimage)

        DestinationGraphics.DrawImage(FrontInside, 0, 0)

        DestinationGraphics.DrawImage(FrontOutside, 425, 0)


        Return inputimage

    End Function
    ''' <summary>
    ''' Tiles ten copies of the card onto an 850 by 1100 sheet, in two columns at x 75 and 425 and
    ''' five rows at y 50, 250, 450, 650 and 850. Each slot is 350 pixels wide and 200 pixels high.
    ''' </summary>
    Public Function CompileBusinessCard(ByVal BizCard As Bitmap, Optional ByVal DrawLines As Boolean = False) As Bitmap


        Dim DestinationGraphics As Graphics

        Dim PrintDoc As New Bitmap(850, 1100)

        DestinationGraphics = Graphics.FromImage(PrintDoc)

        Dim CompilePoint As New PointF()

        CompilePoint.X = 75
        CompilePoint.Y = 50

        DestinationGraphics.DrawImage(BizCard, CompilePoint)


        CompilePoint.X = 425
        CompilePoint.Y = 50


        DestinationGraphics.DrawImage(BizCard, CompilePoint)

        CompilePoint.X = 75
        CompilePoint.Y = 250

        DestinationGraphics.DrawImage(BizCard, CompilePoint)


        CompilePoint.X = 425
        CompilePoint.Y = 250

        DestinationGraphics.DrawImage(BizCard, CompilePoint)


        CompilePoint.X = 75
        CompilePoint.Y = 450

        DestinationGraphics.DrawImage(BizCard, CompilePoint)


        CompilePoint.X = 425
        CompilePoint.Y = 450

        DestinationGraphics.DrawImage(BizCard, CompilePoint)


        CompilePoint.X = 75
        CompilePoint.Y = 650

        DestinationGraphics.DrawImage(BizCard, CompilePoint)


        CompilePoint.X = 425
        CompilePoint.Y = 650

        DestinationGraphics.DrawImage(BizCard, CompilePoint)


        CompilePoint.X = 75
        CompilePoint.Y = 850

        DestinationGraphics.DrawImage(BizCard, CompilePoint)


        CompilePoint.X = 425
        CompilePoint.Y = 850

        DestinationGraphics.DrawImage(BizCard, CompilePoint)


        DestinationGraphics.Dispose()
        Return PrintDoc
    End Function
    Public Sub OpenTheFile(ByVal FileName As String, ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim ScaleView As Short
        Dim existingcontrol As Boolean

        ' Screen updates for the form stay locked until LockWindowUpdate(0) at the end, so the new
        ' document appears in one repaint.
        LockWindowUpdate(Handle)
        TotalDocs += 1

        ' The counter arrays are resized together with Docs so that each stays indexed by document
        ' number. The new document goes into slot TotalDocs, and Preserve keeps the earlier ones.
        ReDim Preserve Docs(TotalDocs)
        ReDim Preserve Super3dTextIncrement(TotalDocs)
        ReDim Preserve SuperLabelNameIncrement(TotalDocs)
        ReDim Preserve superPictureBoxIncrement(TotalDocs)
        ReDim Preserve SuperPanelNameIncrement(TotalDocs)
        ReDim Preserve SuperCoolTextIncrement(TotalDocs)
        ReDim Preserve SuperLineShapeNameIncrement(TotalDocs)
        Docs(TotalDocs) = New SuperDocument
        CurrentDoc = TotalDocs


        ' The document is loaded before it is named, placed or added to the container.
        LoadDocument(Docs(CurrentDoc), FileName, ObjectList, Zorder1)


        ' Hides every earlier document and skips empty slots, so only the new one stays visible.
        For idx As Short = 0 To TotalDocs - 1
            If Not IsNothing(Docs(idx)) Then

                Docs(idx).Visible = False
            End If
        Next

        If Not DocumentContainer.Visible Then
            EditorPanel.Visible = True
            ToolboxPanel.Visible = True
            ObjectPanel.Visible = True
            OpenFilesContainer.Visible = True

        End If

        existingcontrol = False

        Docs(TotalDocs).ItsContextMenu = Menu_RightClick

        ' With TotalDocs at 3, the name becomes "SuperDocument3".
        Docs(TotalDocs).Name = "SuperDocument" & CStr(TotalDocs)

        ' Offsets the document by the vertical ruler's width so that it sits to the right of the
        ' ruler.
        Docs(TotalDocs).Left = 0 + VertRuler.Width

        Docs(TotalDocs).ComponentList = ObjectList

        Docs(TotalDocs).Top = 0

        DocumentContainer.Controls.Add(Docs(TotalDocs))


        ' DocTag is the key for the tab button, the selected tab name and ChangeViewedDocument.
        OpenFilesList.AddButton(Docs(TotalDocs).DocTag)

        SelectedFilesTabName = Docs(TotalDocs).DocTag


        OpenFilesList.DrawButtons()

        ChangeViewedDocument(Docs(TotalDocs).DocTag)
        ScaleView = 2


        ApplyZorder()

        UpdateBlits = True

        ' Runs the page-setup handler with the caller's sender and arguments so that it applies to
        ' the document now shown.
        PageSetupList_SelectedIndexChanged(sender, e)

        LockWindowUpdate(0)


    End Sub
    ''' <summary>
    ''' Builds the palette by drawing each pixel as a short diagonal line whose colour is (SetSat,
    ''' SetHue, DrawHue) as red, green and blue. The row band chooses which channels climb by 1 per
    ''' column, so a channel ramps from 0 to 255 across a row. The loops run one step past the
    ''' bitmap's 255 by 68 size, and the extra strokes fall outside it.
    ''' </summary>
    Public Sub FillColorPalete()

        Dim DrawHue As Short = 0
        Dim PaletteBitmap As New Bitmap(255, 68)
        Dim SetHue As Short = 0
        Dim PaletteGraphics As Graphics = Graphics.FromImage(PaletteBitmap)
        Dim SetSat As Short = 0


        For Tint As Short = 0 To 68
            Application.DoEvents()
            For Saturation As Short = 0 To 255
                ' Pumps messages for every pixel, so the form keeps responding during the fill.
                Application.DoEvents()

                Dim PalettePen As New Pen(Color.FromArgb(SetSat, SetHue, DrawHue))
                PaletteGraphics.DrawLine(PalettePen, Saturation, Tint, Saturation + 2, Tint + 2)
                PalettePen.Dispose()
                ' Row bands: rows 0 to 7 raise red, rows 8 to 14 green, and rows 16 to 23 blue.
                ' Rows 24 to 33 raise red and blue, rows 34 to 40 red and green, rows 41 to 48
                ' green and blue, and rows 49 to 56 all three. Rows 15 and 65 to 68 change no
                ' channel and stay black. For example, column 100 in row 30 is drawn as (100, 0,
                ' 100).
                If Tint <= 7 And Tint > -1 Then
                    SetSat += 1
                End If
                If Tint > 7 And Tint <= 14 Then
                    SetHue += 1

                End If
                If Tint > 15 And Tint <= 23 Then
                    DrawHue += 1

                End If
                If Tint >= 24 And Tint <= 33 Then
                    DrawHue += 1
                    SetSat += 1
                End If
                If Tint >= 34 And Tint <= 40 Then
                    SetHue += 1
                    SetSat += 1
                End If
                If Tint >= 41 And Tint <= 48 Then
                    SetHue += 1
                    DrawHue += 1
                End If
                If Tint >= 49 And Tint <= 56 Then
                    SetSat += 1
                    SetHue += 1
                    DrawHue += 1
                End If

                ' In these rows red is fixed at 255 from column 1 on, and green ramps, which gives
                ' a red-to-yellow band. Column 0 is still drawn black, because the values change
                ' only after each draw.
                If Tint >= 57 And Tint <= 64 Then
                    SetSat = 255
                    SetHue += 1
                    DrawHue = 0

                End If

            Next

            ' Resets all channels so that every row starts its ramp at 0.
            SetSat = 0
            SetHue = 0
            DrawHue = 0

        Next

        PaletteGraphics.Dispose()
        ExtenedColorPalete.BackgroundImage = PaletteBitmap


    End Sub
    Public Sub UpdateDrawingSelection()


        If DrawLine Then
            ModelLine.Visible = True
            ' DrawingRect is relative to the document, so the document's Left and Top are added to
            ' get container coordinates. For example, 20 + 30 = 50.
            ModelLine.StartPoint = New Point(Docs(CurrentDoc).Left + Docs(CurrentDoc).DrawingRect.Left, Docs(CurrentDoc).Top + Docs(CurrentDoc).DrawingRect.Top)
            ' The end point adds the rectangle's width and height, so the line runs to the
            ' opposite corner.
            ModelLine.EndPoint = New Point(Docs(CurrentDoc).Left + Docs(CurrentDoc).DrawingRect.Left + Docs(CurrentDoc).DrawingRect.Width, Docs(CurrentDoc).Top + Docs(CurrentDoc).DrawingRect.Top + Docs(CurrentDoc).DrawingRect.Height)
        End If
        If DrawRect Then

            ' Four guides form the rectangle's outline: left and right edges as tall strips at its
            ' left and right x, top and bottom edges as wide strips at its top and bottom y. All
            ' are offset by the document position.
            DSL.Visible = True
            DSR.Visible = True
            DST.Visible = True
            DSB.Visible = True

            DSL.Top = Docs(CurrentDoc).Top + Docs(CurrentDoc).DrawingRect.Top
            DSL.Left = Docs(CurrentDoc).Left + Docs(CurrentDoc).DrawingRect.Left
            DSL.Height = Docs(CurrentDoc).DrawingRect.Height

            DSR.Top = Docs(CurrentDoc).Top + Docs(CurrentDoc).DrawingRect.Top
            DSR.Left = Docs(CurrentDoc).DrawingRect.Left + Docs(CurrentDoc).DrawingRect.Width + Docs(CurrentDoc).Left

            DSR.Height = Docs(CurrentDoc).DrawingRect.Height


            DST.Left = Docs(CurrentDoc).Left + Docs(CurrentDoc).DrawingRect.Left
            DST.Top = Docs(CurrentDoc).Top + Docs(CurrentDoc).DrawingRect.Top
            DST.Width = Docs(CurrentDoc).DrawingRect.Width

            DSB.Left = Docs(CurrentDoc).Left + Docs(CurrentDoc).DrawingRect.Left
            DSB.Top = Docs(CurrentDoc).Top + Docs(CurrentDoc).DrawingRect.Top + Docs(CurrentDoc).DrawingRect.Height
            DSB.Width = Docs(CurrentDoc).DrawingRect.Width


        End If

    End Sub
    ''' <summary>
    ''' Empties the selection list, then turns off the selector on every control except the three
    ''' excluded by name. Refresh repaints the document without the selection marks.
    ''' </summary>
    Public Sub UnSelectControls()

        SelectedObjects.Clear()

        Dim CurrentObject As Object
        For Each CurrentObject In Docs(CurrentDoc).Controls

            If CurrentObject.name <> "[Background]" And CurrentObject.name <> "[Drawing Layer]" And CurrentObject.Name <> "ShapeContainer777" Then
                CurrentObject.DrawSelector = False
            End If
        Next
        Docs(CurrentDoc).Refresh()

    End Sub

End Class
