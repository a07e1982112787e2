' Tracks selection and double-clicks in the DataGridView4 grid, whose cell positions index the
' matching cells of DataGridView5. A selection change stores the current cell in the shared fields
' row and col, and the double-click handler reads those fields, so it depends on a selection
' change having run first. Which work is done depends on whether Status_On or Status_Of is
' visible.
Imports System.Xml.XPath
Imports Microsoft.Win32
Imports System.CodeDom
Imports System.CodeDom.Compiler
Imports Renci.SshNet
Imports Microsoft.VisualBasic
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form


    Private Sub DataGridView4_SelectionChanged(sender As System.Object, e As System.EventArgs) Handles DataGridView4.SelectionChanged

        ' A runtime error in any statement below continues at the next statement instead of ending
        ' the handler.
        On Error Resume Next

        If Status_On.Visible Then
            InstructionCombo.Visible = False
            If DataGridView4.CurrentCell Is Nothing Then
                ' A value of -1 marks no selection, and the double-click handler exits when it
                ' sees it.
                row = -1
                col = -1
            Else
                row = DataGridView4.CurrentCell.RowIndex
                col = DataGridView4.CurrentCell.ColumnIndex
                ' When undoredo_dan is True, the handler records the position but skips reload.
                If undoredo_dan = False Then
                    reload()
                End If
            End If
        Else
            CellStatus_Refresh()
        End If

        If BlokGetSelectedIns = False Then
            ' The instruction text sits in DataGridView5 at the same position as the selected
            ' DataGridView4 cell. An empty cell clears ReferansDTGrid instead of running a usage
            ' lookup.
            If DataGridView5.Rows(DataGridView4.CurrentCell.RowIndex).Cells(DataGridView4.CurrentCell.ColumnIndex).Value <> "" Then
                GetUsageForSelectedInstruction(CStr(DataGridView5.Rows(DataGridView4.CurrentCell.RowIndex).Cells(DataGridView4.CurrentCell.ColumnIndex).Value))
            Else
                ReferansDTGrid.Rows.Clear()

            End If
        End If
    End Sub

    Private Sub DataGridView4_CellMouseDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView4.CellMouseDoubleClick

        If Status_Of.Visible Then
            GetStatusVariable(e)
        ElseIf row = -1 Or col = -1 Then
            Exit Sub
        Else
            ' The handler uses the stored row and col rather than the indices in e, and it opens
            ' the dialog only when that DataGridView5 cell is empty.
            If DataGridView5.Rows(row).Cells(col).Value = "" Then Element_Dialog(False, e)
        End If
    End Sub



End Class
