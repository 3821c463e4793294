' Keeps a grid of control names and stacking numbers in step with the controls of the current
' document. Column 0 of Zorder1 holds a name and column 1 its z-order number. Each change
' renumbers the rows and then copies them out to Zorder2 and back into fresh rows. During that
' copy-back, each control in Docs(CurrentDoc) whose name matches a row gets that row's number in
' its zorder.
Option Explicit On
Option Infer Off

Imports System.Collections.Generic
Imports System.Drawing.Drawing2D
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class Editor
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Moves Key to the top (number TotalControls) or to the bottom (number 0), shifting the other
    ''' rows to close the gap it leaves.
    ''' </summary>
    Private Sub ChangeZorder(ByVal Key As String, ByVal SendToBack As Boolean)
        If SendToBack = False Then
            'Store old zorder
            Dim OldZorder As Short
            ' If Key has no row, OldZorder stays 0, so bringing to front then lowers every row
            ' numbered above 0.
            For Each zord As DataGridViewRow In Zorder1.Rows
                If zord.Cells(0).Value = Key Then OldZorder = CShort(zord.Cells(1).Value)
            Next

            ' Example with numbers 0,1,2,3 and Key at 1: rows 2 and 3 become 1 and 2, and Key then
            ' takes TotalControls.
            For Each zord As DataGridViewRow In Zorder1.Rows
                Dim zordVal As DataGridViewTextBoxCell = CType(zord.Cells(1), DataGridViewTextBoxCell)
                If zordVal.Value > OldZorder Then
                    zordVal.Value -= 1
                    zord.Cells(1).Value = zordVal.Value
                End If
            Next

            For Each zord As DataGridViewRow In Zorder1.Rows
                If zord.Cells(0).Value = Key Then
                    Dim zordVal As DataGridViewTextBoxCell = CType(zord.Cells(1), DataGridViewTextBoxCell)
                    zordVal.Value = TotalControls
                    zord.Cells(1).Value = zordVal.Value
                End If
            Next
        Else
            'store old order
            Dim OldZorder As Short
            For Each zord As DataGridViewRow In Zorder1.Rows
                If zord.Cells(0).Value = Key Then OldZorder = CShort(zord.Cells(1).Value)
            Next

            ' Example with numbers 0,1,2,3 and Key at 2: rows 0 and 1 become 1 and 2, row 3 is
            ' unchanged, and Key then takes 0.
            For Each zord As DataGridViewRow In Zorder1.Rows
                Dim zordVal As Short = CShort(zord.Cells(1).Value)
                If zordVal < OldZorder Then
                    zordVal += CShort(1)
                    zord.Cells(1).Value = zordVal
                End If
            Next

            For Each zord As DataGridViewRow In Zorder1.Rows
                If zord.Cells(0).Value = Key Then
                    zord.Cells(1).Value = 0
                End If
            Next
        End If

        ''Refresh fields 

        Zorder2.Rows.Clear()

        ' The round trip through Zorder2 rebuilds every row so that its order cell holds an
        ' Integer, since the steps above stored Short and Integer values.
        For i As Short = 0 To Zorder1.Rows.Count - 1
            Dim newRow As New DataGridViewRow
            Dim NewCell As New DataGridViewTextBoxCell

            NewCell.Value = Zorder1.Rows(i).Cells(0).Value
            newRow.Cells.Add(NewCell)

            NewCell = New DataGridViewTextBoxCell
            NewCell.Value = CInt(Zorder1.Rows(i).Cells(1).Value)
            newRow.Cells.Add(NewCell)

            Zorder2.Rows.Add(newRow)
        Next
        Zorder1.Rows.Clear()
        For i As Short = 0 To Zorder2.Rows.Count - 1
            Dim newRow As New DataGridViewRow
            Dim NewCell As New DataGridViewTextBoxCell

            NewCell.Value = Zorder2.Rows(i).Cells(0).Value
            newRow.Cells.Add(NewCell)


            NewCell = New DataGridViewTextBoxCell
            NewCell.Value = CInt(Zorder2.Rows(i).Cells(1).Value)
            newRow.Cells.Add(NewCell)

            Zorder1.Rows.Add(newRow)

            ' Controls are reached late-bound through Object, so name and zorder are resolved by
            ' name at run time.
            For Each ctrl As Object In Docs(CurrentDoc).Controls
                If ctrl.name = newRow.Cells(0).Value Then
                    ctrl.zorder = newRow.Cells(1).Value
                End If
            Next
        Next
        ' Sorting ascending on column 1 lists the rows from bottom to top.
        Zorder1.Sort(Zorder1.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
        Zorder1.Refresh()

    End Sub
    ''' <summary>
    ''' Renames every row matching PrivousName; the controls' zorder values are left as they are.
    ''' </summary>
    Private Sub ChangeZorderName(ByVal PrivousName As String, ByVal Key As String)
        For Each Zorder As DataGridViewRow In Me.Zorder1.Rows
            If Zorder.Cells(0).Value = PrivousName Then
                Zorder.Cells(0).Value = Key
            End If
        Next
    End Sub


    ''' <summary>
    ''' Deletes Key's row and lowers every number above it by one, then rebuilds and applies the
    ''' numbers as ChangeZorder does, though without sorting.
    ''' </summary>
    Private Sub RemoveZorder(ByVal Key As String)
        Dim ZorderNum As Short
        For Each zord As DataGridViewRow In Zorder1.Rows
            If zord.Cells(0).Value = Key Then
                ZorderNum = CShort(zord.Cells(1).Value)
                ' Exit For is needed because removing a row changes the collection that the For
                ' Each is reading.
                Zorder1.Rows.Remove(zord)
                Exit For
            End If
        Next

        ' Example with numbers 0,1,2,3 and Key at 1 removed: rows 2 and 3 become 1 and 2.
        For Each zord As DataGridViewRow In Zorder1.Rows
            Dim Num As Short = CShort(zord.Cells(1).Value)
            If Num > ZorderNum Then
                Num -= CShort(1)
                zord.Cells(1).Value = Num
            End If
        Next

        ''Refresh fields 
        Zorder2.Rows.Clear()

        For i As Short = 0 To Zorder1.Rows.Count - 1
            Dim newRow As New DataGridViewRow
            Dim NewCell As New DataGridViewTextBoxCell

            NewCell.Value = Zorder1.Rows(i).Cells(0).Value
            newRow.Cells.Add(NewCell)

            NewCell = New DataGridViewTextBoxCell
            NewCell.Value = CInt(Zorder1.Rows(i).Cells(1).Value)
            newRow.Cells.Add(NewCell)

            Zorder2.Rows.Add(newRow)
        Next
        Zorder1.Rows.Clear()

        For i As Short = 0 To Zorder2.Rows.Count - 1
            Dim newRow As New DataGridViewRow
            Dim NewCell As New DataGridViewTextBoxCell

            NewCell.Value = Zorder2.Rows(i).Cells(0).Value
            newRow.Cells.Add(NewCell)


            NewCell = New DataGridViewTextBoxCell
            NewCell.Value = CInt(Zorder2.Rows(i).Cells(1).Value)
            newRow.Cells.Add(NewCell)

            Zorder1.Rows.Add(newRow)
            For Each ctrl As Object In Docs(CurrentDoc).Controls
                If ctrl.name = newRow.Cells(0).Value Then
                    ctrl.zorder = newRow.Cells(1).Value
                End If
            Next
        Next

    End Sub

End Class
