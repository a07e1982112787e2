' Rebuilds the symbol table in DataGridView3 from the operands used in the Bloklar grid and the
' block nodes of TreeView1, and shows symbols as cell tooltips. using_element_symbol calls
' element_çıkar once per non-empty cell, which fills the shared fields tag_1 to tag_20 that the
' caller reads right after each call. It then merges the collected names into DataGridView3, using
' each column-0 cell's Tag as a used flag (0 or 1), and diverts names starting with "D" into
' Db_Referans instead. The scroll handlers move the floating edit controls by the scroll delta so
' they stay over their cells.
Imports System.IO.Ports
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.VisualStyles
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.ComponentModel

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the tooltip for a DataGridView4 cell from the cell at the same row and column in
    ''' DataGridView5, not from DataGridView4 itself. On Error Resume Next skips any failing
    ''' statement, such as a missing row or a Nothing value, and carries on with the next one.
    ''' </summary>
    Private Sub DataGridView4_CellFormatting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridView4.CellFormatting
        On Error Resume Next
        If Status_Of.Visible = True Then Exit Sub
        ' The cell text is a ";"-separated record: field 0 is the operation and the later fields
        ' are its operands.
        Dim cel_element() As String = Split(DataGridView5.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, ";")
        ' Records with fewer than 23 fields get no tooltip, and the existing ToolTipText is left
        ' unchanged.
        If cel_element.Length < 23 Then Exit Sub
        Dim tooltip As String = ""
        ' Fields 1 to Length-2 are read, so the last field is never included in the tooltip.
        For i = 1 To cel_element.Length - 2
            If cel_element(i) <> "" Then
                If IsNumeric(cel_element(i)) = False Then
                    ' Each non-numeric operand adds one line with its symbol in quotes. For
                    ' example, "X" gives the line: X '<symbol_getir("X")>'.
                    tooltip = tooltip & cel_element(i) & " '" & symbol_getir(cel_element(i)) & "'" & vbNewLine
                Else
                    ' A numeric operand is only listed when it is field 1 of a PID or PWM record,
                    ' joined to the operation name. For example, "PID;3;..." is looked up as "PID
                    ' 3". Numeric operands of other operations are left out.
                    If i = 1 Then
                        If cel_element(0) = "PID" Or cel_element(0) = "PWM" Then
                            tooltip = tooltip & cel_element(0) & " " & cel_element(i) & " '" & symbol_getir(cel_element(0) & " " & cel_element(i)) & "'" & vbNewLine
                        End If
                    End If

                End If
            End If
        Next
        DataGridView4.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = tooltip
    End Sub

    ''' <summary>
    ''' Collects every distinct operand name used in the Bloklar grid, plus block names from tree
    ''' nodes 4, 5 and 6. It adds missing names to DataGridView3 and flags or removes rows that
    ''' nothing uses, then calls symbol_gotur on the updated table.
    ''' </summary>
    Sub using_element_symbol()
        Dim m As Integer
        ' Db_Referans is cleared on every rebuild, and m later counts the "D" names stored in it.
        ReDim Db_Referans(1000000)
        Dim c As Integer = 0
        Dim nodeindex, i, k As Integer
        Dim element_name() As String
        ' Eleman holds the distinct names found so far in slots 0 to c-1. Array.IndexOf scans all
        ' of it, but the unused Nothing slots never match a non-empty name.
        Dim Eleman(1000000) As String
        Dim cell_str As String
        For satır = 0 To Bloklar.RowCount - 1 Step 1
            ' Rows whose column 0 starts with "D" are skipped entirely by jumping to atla, the end
            ' of the row loop.
            If Bloklar.Rows(satır).Cells(0).Value.ToString.StartsWith("D") = True Then
                GoTo atla
            End If
            ' Columns 3 to 258 hold one record each, which gives 256 cells per row.
            For sütun = 3 To 258 Step 1
                cell_str = Bloklar.Rows(satır).Cells(sütun).Value
                ' An empty or Nothing cell jumps to atla1, which skips only that cell. The loop
                ' then goes on to the next column, not the next row.
                If cell_str = "" Then GoTo atla1
                ' element_çıkar overwrites all twenty tag fields, so the checks below always see
                ' only this cell's operands.
                element_çıkar(cell_str)
                ' Each tag is kept only if it is non-empty, non-numeric and does not start with
                ' "Temp", "True" or "False", and only if it is not already in Eleman. The same
                ' test is repeated for tag_2 to tag_20. A bare number is dropped here, but
                ' element_çıkar has already turned numeric first operands of calls, timers,
                ' counters, PWM and PID into names like "T 7".
                If tag_1 <> "" Then
                    If IsNumeric(tag_1) = False Then
                        If tag_1.StartsWith("Temp") = False And tag_1.StartsWith("True") = False And tag_1.StartsWith("False") = False Then
                            m = Array.IndexOf(Eleman, tag_1)
                            If m = -1 Then
                                Eleman(c) = tag_1 : c = c + 1
                            End If
                        End If
                    End If
                End If
                If tag_2 <> "" Then
                    If IsNumeric(tag_2) = False Then
                        If tag_2.StartsWith("Temp") = False And tag_2.StartsWith("True") = False And tag_2.StartsWith("False") = False Then
                            m = Array.IndexOf(Eleman, tag_2)
                            If m = -1 Then
                                Eleman(c) = tag_2 : c = c + 1
                            End If
                        End If
                    End If
                End If
                If tag_3 <> "" Then
                    If IsNumeric(tag_3) = False Then
                        If tag_3.StartsWith("Temp") = False And tag_3.StartsWith("True") = False And tag_3.StartsWith("False") = False Then
                            m = Array.IndexOf(Eleman, tag_3)
                            If m = -1 Then
                                Eleman(c) = tag_3 : c = c + 1
                            End If
                        End If
                    End If
                End If
                If tag_4 <> "" Then
                    If IsNumeric(tag_4) = False Then
                        If tag_4.StartsWith("Temp") = False And tag_4.StartsWith("True") = False And tag_4.StartsWith("False") = False Then
                            m = Array.IndexOf(Eleman, tag_4)
                            If m = -1 Then
                                Eleman(c) = tag_4 : c = c + 1
                            End If
                        End If
                    End If
                End If
                If tag_5 <> "" Then
                    If IsNumeric(tag_5) = False Then
                        If tag_5.StartsWith("Temp") = False And tag_5.StartsWith("True") = False And tag_5.StartsWith("False") = False Then
                            m = Array.IndexOf(Eleman, tag_5)
                            If m = -1 Then
                                Eleman(c) = tag_5 : c = c + 1
                            End If
                        End If
                    End If
                End If
                If tag_6 <> "" Then
                    If IsNumeric(tag_6) = False Then
                        If tag_6.StartsWith("Temp") = False And tag_6.StartsWith("True") = False And tag_6.StartsWith("False") = False Then
                            m = Array.IndexOf(Eleman, tag_6)
                            If m = -1 Then
                                Eleman(c) = tag_6 : c = c + 1
                            End If
                        End If
                    End If
                End If
                If tag_7 <> "" Then
                    If IsNumeric(tag_7) = False Then
                        If tag_7.StartsWith("Temp") = False And tag_7.StartsWith("True") = False And tag_7.StartsWith("False") = False Then
                            m = Array.IndexOf(Eleman, tag_7)
                            If m = -1 Then
                                Eleman(c) = tag_7 : c = c + 1
                            End If
                        End If
                    End If
                End If
                If tag_8 <> "" Then
                    If IsNumeric(tag_8) = False Then
                        If tag_8.StartsWith("Temp") = False And tag_8.StartsWith("True") = False And tag_8.StartsWith("False") = False Then
                            m = Array.IndexOf(Eleman, tag_8)
                            If m = -1 Then
                                Eleman(c) = tag_8 : c = c + 1
                            End If
                        End If
                    End If
                End If
                If tag_9 <> "" Then
                    If IsNumeric(tag_9) = False Then
                        If tag_9.StartsWith("Temp") = False And tag_9.StartsWith("True") = False And tag_9.StartsWith("False") = False Then
                            m = Array.IndexOf(Eleman, tag_9)
                            If m = -1 Then
                                Eleman(c) = tag_9 : c = c + 1
                            End If
                        End If
                    End If
                End If
                If tag_10 <> "" Then
                    If IsNumeric(tag_10) = False Then
                        If tag_10.StartsWith("Temp") = False And tag_10.StartsWith("True") = False And tag_10.StartsWith("False") = False Then
                            m = Array.IndexOf(Eleman, tag_10)
                            If m = -1 Then
                                Eleman(c) = tag_10 : c = c + 1
                            End If
                        End If
                    End If
                End If
                If tag_11 <> "" Then
                    If IsNumeric(tag_11) = False Then
                        If tag_11.StartsWith("Temp") = False And tag_11.StartsWith("True") = False And tag_11.StartsWith("False") = False Then
                            m = Array.IndexOf(Eleman, tag_11)
                            If m = -1 Then
                                Eleman(c) = tag_11 : c = c + 1
                            End If
                        End If
                    End If
                End If
                If tag_12 <> "" Then
                    If IsNumeric(tag_12) = False Then
                        If tag_12.StartsWith("Temp") = False And tag_12.StartsWith("True") = False And tag_12.StartsWith("False") = False Then
                            m = Array.IndexOf(Eleman, tag_12)
                            If m = -1 Then
                                Eleman(c) = tag_12 : c = c + 1
                            End If
                        End If
                    End If
                End If
                If tag_13 <> "" Then
                    If IsNumeric(tag_13) = False Then
                        If tag_13.StartsWith("Temp") = False And tag_13.StartsWith("True") = False And tag_13.StartsWith("False") = False Then
                            m = Array.IndexOf(Eleman, tag_13)
                            If m = -1 Then
                                Eleman(c) = tag_13 : c = c + 1
                            End If
                        End If
                    End If
                End If
                If tag_14 <> "" Then
                    If IsNumeric(tag_14) = False Then
                        If tag_14.StartsWith("Temp") = False And tag_14.StartsWith("True") = False And tag_14.StartsWith("False") = False Then
                            m = Array.IndexOf(Eleman, tag_14)
                            If m = -1 Then
                                Eleman(c) = tag_14 : c = c + 1
                            End If
                        End If
                    End If
                End If
                If tag_15 <> "" Then
                    If IsNumeric(tag_15) = False Then
                        If tag_15.StartsWith("Temp") = False And tag_15.StartsWith("True") = False And tag_15.StartsWith("False") = False Then
                            m = Array.IndexOf(Eleman, tag_15)
                            If m = -1 Then
                                Eleman(c) = tag_15 : c = c + 1
                            End If
                        End If
                    End If
                End If
                If tag_16 <> "" Then
                    If IsNumeric(tag_16) = False Then
                        If tag_16.StartsWith("Temp") = False And tag_16.StartsWith("True") = False And tag_16.StartsWith("False") = False Then
                            m = Array.IndexOf(Eleman, tag_16)
                            If m = -1 Then
                                Eleman(c) = tag_16 : c = c + 1
                            End If
                        End If
                    End If
                End If
                If tag_17 <> "" Then
                    If IsNumeric(tag_17) = False Then
                        If tag_17.StartsWith("Temp") = False And tag_17.StartsWith("True") = False And tag_17.StartsWith("False") = False Then
                            m = Array.IndexOf(Eleman, tag_17)
                            If m = -1 Then
                                Eleman(c) = tag_17 : c = c + 1
                            End If
                        End If
                    End If
                End If
                If tag_18 <> "" Then
                    If IsNumeric(tag_18) = False Then
                        If tag_18.StartsWith("Temp") = False And tag_18.StartsWith("True") = False And tag_18.StartsWith("False") = False Then
                            m = Array.IndexOf(Eleman, tag_18)
                            If m = -1 Then
                                Eleman(c) = tag_18 : c = c + 1
                            End If
                        End If
                    End If
                End If
                If tag_19 <> "" Then
                    If IsNumeric(tag_19) = False Then
                        If tag_19.StartsWith("Temp") = False And tag_19.StartsWith("True") = False And tag_19.StartsWith("False") = False Then
                            m = Array.IndexOf(Eleman, tag_19)
                            If m = -1 Then
                                Eleman(c) = tag_19 : c = c + 1
                            End If
                        End If
                    End If
                End If
                If tag_20 <> "" Then
                    If IsNumeric(tag_20) = False Then
                        If tag_20.StartsWith("Temp") = False And tag_20.StartsWith("True") = False And tag_20.StartsWith("False") = False Then
                            m = Array.IndexOf(Eleman, tag_20)
                            If m = -1 Then
                                Eleman(c) = tag_20 : c = c + 1
                            End If
                        End If
                    End If
                End If
atla1:
            Next
atla:
        Next
        ' Every child of tree node 4 is added as "<name> (Block)". This is the same form
        ' element_çıkar gives a "Call PB" or "Call FB" operand, so a called block and its tree
        ' entry become one name.
        For i = 0 To TreeView1.Nodes(0).Nodes(4).Nodes.Count - 1
            ' The name ends at " '": "FB 2 'Pump'" yields "FB 2", then "FB 2 (Block)". A node New has
            ' just added has no symbol part until blok_comment: "FB 2" stays "FB 2".
            element_name = Split(TreeView1.Nodes(0).Nodes(4).Nodes(i).Text, " '")
            cell_str = element_name(0) & " (Block)"
            m = Array.IndexOf(Eleman, cell_str)
            If m = -1 Then
                Eleman(c) = cell_str
                c = c + 1
            End If
        Next
        ' Tree node 5 is handled like node 4, and its names are deduplicated against the same
        ' Eleman list.
        For k = 0 To TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1
            element_name = Split(TreeView1.Nodes(0).Nodes(5).Nodes(k).Text, " '")
            cell_str = element_name(0) & " (Block)"
            m = Array.IndexOf(Eleman, cell_str)
            If m = -1 Then
                Eleman(c) = cell_str
                c = c + 1
            End If
        Next
        m = 0
        ' Every existing symbol row starts as unused (Tag 0). RowCount-2 is the last data row,
        ' because the last row is the grid's new-row placeholder.
        For k = 0 To DataGridView3.RowCount - 2
            DataGridView3.Rows(k).Cells(0).Tag = 0
        Next
        For k = 0 To c - 1
            ' Names starting with "D" go only to Db_Referans and never become rows in
            ' DataGridView3.
            If Eleman(k).StartsWith("D") = True Then
                Db_Referans(m) = Eleman(k) : m = m + 1 : GoTo TAMAM
            End If
            For j = 0 To DataGridView3.RowCount - 2
                ' A name that is already present only marks its row as used, so symbols and
                ' comments already typed in columns 1 and 2 are kept.
                If Eleman(k) = DataGridView3.Rows(j).Cells(0).Value Then
                    DataGridView3.Rows(j).Cells(0).Tag = 1
                    GoTo TAMAM
                End If

            Next
            DataGridView3.Rows.Add(Eleman(k), "", "")
            ' After Rows.Add, the new row sits at RowCount-2, just above the placeholder row,
            ' which is why it is tagged there.
            DataGridView3.Rows(DataGridView3.RowCount - 2).Cells(0).Tag = 1
TAMAM:
        Next

        ' Names from tree node 6 are marked or added directly in the grid. They are not checked
        ' against Eleman and are not diverted for a leading "D".
        For i = 0 To TreeView1.Nodes(0).Nodes(6).Nodes.Count - 1
            element_name = Split(TreeView1.Nodes(0).Nodes(6).Nodes(i).Text, " '")
            cell_str = element_name(0) & " (Block)"
            For j = 0 To DataGridView3.RowCount - 2
                If cell_str = DataGridView3.Rows(j).Cells(0).Value Then
                    DataGridView3.Rows(j).Cells(0).Tag = 1
                    GoTo TAMAM_2
                End If

            Next
            DataGridView3.Rows.Add(cell_str, "", "")
            DataGridView3.Rows(DataGridView3.RowCount - 2).Cells(0).Tag = 1
TAMAM_2:
        Next

        ' Sorting happens after the flags are set. The Tag values move with their cells, so the
        ' flags still match their rows after sorting.
        DataGridView3.Sort(Adress_3, ComponentModel.ListSortDirection.Ascending)
        Dim sil As New ArrayList

        ' An unused row that still has a symbol or comment is kept and marked "X" in its header.
        ' An unused row whose columns 1 and 2 are both empty is queued for deletion. A used row
        ' has its header cleared.
        For i = 0 To DataGridView3.RowCount - 2
            If DataGridView3.Rows(i).Cells(0).Tag = 0 Then
                If DataGridView3.Rows(i).Cells(1).Value <> "" Or DataGridView3.Rows(i).Cells(2).Value <> "" Then
                    DataGridView3.Rows(i).HeaderCell.Value = "X"
                Else
                    sil.Add(i)
                End If
            Else
                DataGridView3.Rows(i).HeaderCell.Value = ""
            End If
        Next

        ' sil holds indices in ascending order, so rows are removed from the last one back. For
        ' example, with sil = {2, 5}, row 5 goes first. If row 2 went first, the old row 5 would
        ' move up to 4 and the wrong row would be removed.
        For i = 0 To sil.Count - 1
            DataGridView3.Rows.Remove(DataGridView3.Rows(sil(sil.Count - i - 1)))
        Next

        ' symbol_gotur runs only after the table has been fully merged, sorted and pruned.
        symbol_gotur()
    End Sub

    ''' <summary>
    ''' Splits one block cell on ";" and stores fields 1 to 20 in tag_1 to tag_20. Field 0, the
    ''' operation, decides how field 1 is named. All tags are cleared first, so any field that is
    ''' not reached stays "".
    ''' </summary>
    Private Sub element_çıkar(ByVal cell_str As String)
        tag_1 = "" : tag_2 = "" : tag_3 = "" : tag_4 = "" : tag_5 = "" : tag_6 = "" : tag_7 = "" : tag_8 = "" : tag_9 = "" : tag_10 = ""
        tag_11 = "" : tag_12 = "" : tag_13 = "" : tag_14 = "" : tag_15 = "" : tag_16 = "" : tag_17 = "" : tag_18 = "" : tag_19 = "" : tag_20 = ""
        Dim element_n() As String = Split(cell_str, ";")
        For i = 1 To 20
            ' Fields are read in order until the first empty one. The record must therefore
            ' contain an empty field, or have at least 21 fields, before the index goes out of
            ' range.
            Dim element As String = element_n(i)
            ' When field 0 is empty or "???", no tags are set. The loop still walks the fields
            ' until it meets an empty one.
            If element_n(0) <> "" And element_n(0) <> "???" Then
                If i = 1 Then
                    If element_n(0) = "Call PB" Or element_n(0) = "Call FB" Then
                        If IsNumeric(element_n(1)) = True Then
                            ' Mid starting at character 6 drops the "Call " prefix. For example,
                            ' "Call PB;4" gives Mid("Call PB", 6, 2) = "PB", so the operand
                            ' becomes "PB 4 (Block)".
                            element = Mid(element_n(0), 6, element_n(0).Length - 5) & " " & element & " (Block)"
                        End If
                    End If
                    ' A numeric first operand of TON, TOF or TP becomes "T <n>". Counters become
                    ' "C <n>", and PWM, PID and PID_STEP get their own name as a prefix. In each
                    ' case the result is no longer numeric, so the caller's filter keeps it.
                    If element_n(0) = "TON" Or element_n(0) = "TOF" Or element_n(0) = "TP" Then
                        If IsNumeric(element_n(1)) = True Then
                            element = "T " & element
                        End If
                    End If
                    If element_n(0) = "CTU" Or element_n(0) = "CTD" Or element_n(0) = "CTUD" Then
                        If IsNumeric(element_n(1)) = True Then
                            element = "C " & element
                        End If
                    End If
                    If element_n(0) = "PWM" Then
                        If IsNumeric(element_n(1)) = True Then
                            element = "PWM " & element
                        End If
                    End If
                    If element_n(0) = "PID" Then
                        If IsNumeric(element_n(1)) = True Then
                            element = "PID " & element
                        End If
                    End If
                    If element_n(0) = "PID_STEP" Then
                        If IsNumeric(element_n(1)) = True Then
                            element = "PID_STEP " & element
                        End If
                    End If
                    tag_1 = element
                End If

                If i = 2 Then tag_2 = element
                If i = 3 Then tag_3 = element
                If i = 4 Then tag_4 = element
                If i = 5 Then tag_5 = element
                If i = 6 Then tag_6 = element
                If i = 7 Then tag_7 = element
                If i = 8 Then tag_8 = element
                If i = 9 Then tag_9 = element
                If i = 10 Then tag_10 = element
                If i = 11 Then tag_11 = element
                If i = 12 Then tag_12 = element
                If i = 13 Then tag_13 = element
                If i = 14 Then tag_14 = element
                If i = 15 Then tag_15 = element
                If i = 16 Then tag_16 = element
                If i = 17 Then tag_17 = element
                If i = 18 Then tag_18 = element
                If i = 19 Then tag_19 = element
                If i = 20 Then tag_20 = element
            End If

            ' Stops at the first empty field, which leaves the later tags empty even if fields
            ' after the gap have text. A rewritten field 1 is never empty, so it cannot end the
            ' loop.
            If element = "" Then
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Moves the visible floating editors by the same amount the grid scrolled, so they stay over
    ''' the cell they edit. A negative delta moves them up or left.
    ''' </summary>
    Private Sub DataGridView4_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles DataGridView4.Scroll
        On Error Resume Next
        Dim h As Integer = e.OldValue - e.NewValue
        If e.ScrollOrientation = ScrollOrientation.VerticalScroll Then
            ' The vertical delta counts rows, so it is turned into pixels using the current row's
            ' height. For example, scrolling from 10 to 12 gives h = -2, and with 22-pixel rows
            ' the editors move up by 44. If there is no current cell, this line fails and is
            ' skipped, and h keeps the unscaled row count.
            h = DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Height * h
            If SetVariableTextBox.Visible = True Then SetVariableTextBox.Top = SetVariableTextBox.Top + h
            If StatusSetTextBox.Visible = True Then StatusSetTextBox.Top = StatusSetTextBox.Top + h
            If StatusSetTypeCombo.Visible = True Then StatusSetTypeCombo.Top = StatusSetTypeCombo.Top + h
        Else
            ' Horizontal scrolling applies the delta as it is, and StatusSetTypeCombo is not moved
            ' sideways.
            If SetVariableTextBox.Visible = True Then SetVariableTextBox.Left = SetVariableTextBox.Left + h
            If StatusSetTextBox.Visible = True Then StatusSetTextBox.Left = StatusSetTextBox.Left + h
        End If
    End Sub
    ''' <summary>
    ''' Has no Handles clause, so it runs only where it has been attached with AddHandler. Only
    ''' vertical scrolling moves the editors, by the raw delta, and StatusSetTypeCombo is not moved.
    ''' </summary>
    Private Sub LadderPanel_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        On Error Resume Next
        Dim h As Integer = e.OldValue - e.NewValue
        If e.ScrollOrientation = ScrollOrientation.VerticalScroll Then
            If SetVariableTextBox.Visible = True Then SetVariableTextBox.Top = SetVariableTextBox.Top + h
            If StatusSetTextBox.Visible = True Then StatusSetTextBox.Top = StatusSetTextBox.Top + h
        End If
    End Sub

End Class
