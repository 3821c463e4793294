' Applies a chosen color to the current document or to the selected objects, and lines up, resizes
' or centers the selected objects. Each align and same-size method takes its reference value from
' the first usable object in SelectedObjects order and moves the rest to match it. Objects of type
' "SuperLineShape" are moved through their endpoint coordinates, keeping the line's span. Members
' are late-bound, so an object without a property raises an error that is swallowed. Every method
' that moves objects calls UpdateOriginals afterwards; only the align and same-size methods also
' set UpdateBlits.
Partial Public Class Editor
    Inherits System.Windows.Forms.Form

    Public Sub SetColor()
        ' For the document background only the document's color changes, and the selection is
        ' ignored.
        If ColorDestination = "DocBackcolor" Then
            docs(currentdoc).backcolor = SelectedColor.BackColor
            Exit Sub
        End If
        For Each o In SelectedObjects
            Try
                ' The color always comes from SelectedColor's BackColor; a destination matching no
                ' case leaves the object unchanged.
                Select Case ColorDestination
                    Case "Forecolor"
                        o.forecolor = SelectedColor.BackColor
                    Case "Backcolor"
                        o.backcolor = SelectedColor.BackColor
                    Case "Outline Color"
                        o.outlinecolor = SelectedColor.BackColor
                    Case "Bordercolor"
                        o.bordercolor = SelectedColor.BackColor
                End Select
            Catch
                ' If the object lacks the requested property, forecolor is tried instead; if that
                ' fails too, the object is skipped.
                Try
                    o.forecolor = SelectedColor.BackColor
                Catch
                End Try
            End Try
        Next
    End Sub
    Public Sub Aligntop()
        Dim TopVal As Short = 0
        For Each o In SelectedObjects
            Try
                ' A TopVal of 0 counts as unset, so an object at top 0 leaves it unset and the
                ' next object is read instead. Example: tops 0, 40, 70 leave the first at 0, make
                ' 40 the reference and move the third to 40.
                If TopVal = 0 Then
                    TopVal = o.top
                Else
                    o.top = TopVal
                End If
            Catch
            End Try
        Next
        UpdateOriginals()
        UpdateBlits = True
    End Sub
    Public Sub AlignBottom()
        Dim bottomVal As Short = 0
        For Each o In SelectedObjects
            Try
                If bottomVal = 0 Then
                    ' Example: reference top 10 and height 30 give bottom 40; an object of height
                    ' 15 then gets top 25.
                    bottomVal = o.top + o.height
                Else
                    o.top = bottomVal - o.height
                End If
            Catch
            End Try
        Next
        UpdateOriginals()
        UpdateBlits = True
    End Sub
    Public Sub AlignLeft()
        Dim LeftVal As Short = 0
        Dim TempVal As Short
        For Each o In SelectedObjects
            Try
                If LeftVal = 0 Then
                    ' For a line, x1 serves as its left edge.
                    If o.type = "SuperLineShape" Then
                        LeftVal = o.x1
                    Else
                        LeftVal = o.left
                    End If
                Else
                    If o.type = "SuperLineShape" Then
                        ' Keeps the line's horizontal span: x1 10, x2 50 and LeftVal 30 give x1
                        ' 30, x2 70.
                        TempVal = o.x2 - o.x1
                        o.x1 = LeftVal
                        o.x2 = o.x1 + TempVal
                    Else
                        o.left = LeftVal
                    End If
                End If
            Catch
            End Try
        Next
        UpdateOriginals()
        UpdateBlits = True
    End Sub
    Public Sub AlignRight()
        Dim rightval As Short = 0
        Dim TempVal As Short
        For Each o In SelectedObjects
            Try
                If rightval = 0 Then
                    If o.type = "SuperLineShape" Then
                        rightval = o.x2
                    Else
                        rightval = o.left + o.width
                    End If
                Else
                    If o.type = "SuperLineShape" Then
                        ' Example: x1 10, x2 50 and rightval 80 give x2 80, x1 40.
                        TempVal = o.x2 - o.x1
                        o.x2 = rightval
                        o.x1 = o.x2 - TempVal
                    Else
                        o.left = rightval - o.width
                    End If
                End If
            Catch
            End Try
        Next
        UpdateOriginals()
        UpdateBlits = True
    End Sub
    Public Sub MakeObjectsSameSize()
        Dim Width As Short = 0
        Dim height As Short = 0
        For Each o In SelectedObjects
            Try
                If Width = 0 Then
                    ' Lines are passed over while the reference is picked, so the first non-line
                    ' object sets the size; lines seen later get the same width and height
                    ' assignment, and any error is ignored.
                    If o.type = "SuperLineShape" Then
                    Else
                        Width = o.Width
                        height = o.height
                    End If
                Else
                    o.width = Width
                    o.height = height
                End If
            Catch
            End Try
        Next

        UpdateOriginals()
        UpdateBlits = True
    End Sub
    Public Sub CenterVertControls()
        Try
            ' One Try wraps the whole loop, so an error stops the remaining objects from being
            ' moved.
            For Each o In SelectedObjects
                Dim tempwidth As Short
                Dim tempHeight As Short
                If o.type = "SuperLineShape" Then
                    tempwidth = o.x2 - o.x1
                    tempHeight = o.y2 - o.y1
                    ' Lines center on the document's height, other objects on their parent's;
                    ' integer division truncates. Example: height 301 and span 21 give y1 140, y2
                    ' 161.
                    o.y1 = (docs(currentdoc).height \ 2) - tempHeight \ 2
                    o.y2 = o.y1 + tempHeight
                Else
                    o.top = o.parent.height \ 2 - o.height \ 2
                End If
            Next
        Catch ex As Exception
        End Try
        UpdateOriginals()
    End Sub
    Public Sub centercontrols()
        Try
            For Each o In SelectedObjects
                Dim TempWidth As Short
                Dim TempHeight As Short
                If o.type = "SuperLineShape" Then
                    TempWidth = o.x2 - o.x1
                    TempHeight = o.y2 - o.y1
                    ' Example: document width 400 and span 100 give x1 150, x2 250.
                    o.x1 = (docs(currentdoc).width \ 2) - TempWidth \ 2
                    o.x2 = o.x1 + TempWidth
                Else
                    o.left = o.parent.width \ 2 - o.width \ 2
                End If
            Next
        Catch ex As Exception
        End Try
        UpdateOriginals()
    End Sub
End Class
