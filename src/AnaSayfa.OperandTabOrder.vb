' Implements custom field-to-field keyboard navigation for the operand editor on the main form.
' The set-variable text box's Tab, Down and Up keys call GetNexIndex or GetLastIndex. Each of
' those looks up the operation keyword of the selected DataGridView4 cell and maps the current
' field index VarIndex to the index of the next or previous field, VarSetIndex. The handlers then
' focus DataGridView4, raise BlockValidated and call GetSelectedVariable so the editor moves to
' that field. When the combo list is dropped down, Up and Down step through its items instead of
' moving between fields.
Imports RtuServer
Imports RtuSlave
Imports System.Data.OleDb
Imports excel_flash
Imports System.Threading

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Computes the forward tab target. For each keyword the Select Case table lists only the jumps
    ''' that break plain +1 order, and every other index advances by one. For example, MASTER visits
    ''' 1→2→3→4→5→11→6→7→10→8→9→12→13.
    ''' </summary>
    Sub GetNexIndex()
        ' Any runtime error, such as DataGridView4 having no current cell, jumps to fin and leaves
        ' VarSetIndex as it was.
        On Error GoTo fin
        ' The DataGridView5 cell at the same row and column as DataGridView4's current cell is
        ' passed to string_çöz before komut is examined.
        string_çöz(True, DataGridView5.Rows(DataGridView4.CurrentCell.RowIndex).Cells(DataGridView4.CurrentCell.ColumnIndex).Value)
        Select Case komut
            Case "MASTER"
                ' Each keyword opens with two guards on VarSetIndex, the index set by the previous
                ' move. At or past the final index nothing changes, so the last field is a stop.
                ' The second guard sends the second-to-last visited field to the final one, and it
                ' is checked before the table.
                If VarSetIndex >= 13 Then Exit Sub
                If VarSetIndex = 12 Then
                    VarSetIndex = 13
                    Exit Sub
                End If
                ' This table must stay the exact reverse of the MASTER table in GetLastIndex. If
                ' it does not, Tab followed by Up no longer returns to the same field.
                Select Case VarIndex
                    Case 7 : VarSetIndex = 10
                    Case 5 : VarSetIndex = 11
                    Case 9 : VarSetIndex = 12
                    Case 11 : VarSetIndex = 6
                    Case 10 : VarSetIndex = 8
                    Case Else : VarSetIndex = VarIndex + 1
                End Select
            ' SLAVE order: 1→4→5→11→2→3→6→10→7→8→9→12.
            Case "SLAVE"
                If VarSetIndex >= 12 Then Exit Sub
                If VarSetIndex = 9 Then
                    VarSetIndex = 12
                    Exit Sub
                End If
                Select Case VarIndex
                    Case 1 : VarSetIndex = 4
                    Case 5 : VarSetIndex = 11
                    Case 11 : VarSetIndex = 2
                    Case 3 : VarSetIndex = 6
                    Case 6 : VarSetIndex = 10
                    Case 10 : VarSetIndex = 7
                    Case Else : VarSetIndex = VarIndex + 1
                End Select
            ' Both receive keywords share one order: 3→4→5→1→6→2→7→9→8→10. GetLastIndex stops
            ' backward movement at 3.
            Case "URCV", "TRCV"
                If VarSetIndex >= 10 Then Exit Sub
                If VarSetIndex = 8 Then
                    VarSetIndex = 10
                    Exit Sub
                End If
                Select Case VarIndex
                    Case 5 : VarSetIndex = 1
                    Case 1 : VarSetIndex = 6
                    Case 6 : VarSetIndex = 2
                    Case 2 : VarSetIndex = 7
                    Case 7 : VarSetIndex = 9
                    Case 9 : VarSetIndex = 8
                    Case Else : VarSetIndex = VarIndex + 1
                End Select
            ' TSEND order: 2→3→4→5→9→1→6→8→7→10→11.
            Case "TSEND"
                If VarSetIndex >= 11 Then Exit Sub
                If VarSetIndex = 10 Then
                    VarSetIndex = 11
                    Exit Sub
                End If
                Select Case VarIndex
                    Case 5 : VarSetIndex = 9
                    Case 9 : VarSetIndex = 1
                    Case 1 : VarSetIndex = 6
                    Case 6 : VarSetIndex = 8
                    Case 8 : VarSetIndex = 7
                    Case 7 : VarSetIndex = 10
                    Case Else : VarSetIndex = VarIndex + 1
                End Select
            ' TSERVER order: 2→3→4→8→9→10→1→5→6→7→11→14→12→13→15. Index 15 is reached only through
            ' the early guard at 13.
            Case "TSERVER"
                If VarSetIndex >= 15 Then Exit Sub
                If VarSetIndex = 13 Then
                    VarSetIndex = 15
                    Exit Sub
                End If
                Select Case VarIndex
                    Case 4 : VarSetIndex = 8
                    Case 10 : VarSetIndex = 1
                    Case 1 : VarSetIndex = 5
                    Case 7 : VarSetIndex = 11
                    Case 11 : VarSetIndex = 14
                    Case 14 : VarSetIndex = 12
                    Case Else : VarSetIndex = VarIndex + 1
                End Select
            ' TCLIENT order: 2…7→14→1→8→9→12→13→10→11→15→16.
            Case "TCLIENT"
                If VarSetIndex >= 16 Then Exit Sub
                If VarSetIndex = 15 Then
                    VarSetIndex = 16
                    Exit Sub
                End If
                Select Case VarIndex
                    Case 7 : VarSetIndex = 14
                    Case 14 : VarSetIndex = 1
                    Case 1 : VarSetIndex = 8
                    Case 9 : VarSetIndex = 12
                    Case 13 : VarSetIndex = 10
                    Case 11 : VarSetIndex = 15
                    Case Else : VarSetIndex = VarIndex + 1
                End Select
            ' USERVER matches the first part of TSERVER and then runs 11→12→13→14 in plain order.
            Case "USERVER"
                If VarSetIndex >= 14 Then Exit Sub
                If VarSetIndex = 13 Then
                    VarSetIndex = 14
                    Exit Sub
                End If
                Select Case VarIndex
                    Case 4 : VarSetIndex = 8
                    Case 10 : VarSetIndex = 1
                    Case 1 : VarSetIndex = 5
                    Case 7 : VarSetIndex = 11
                    Case Else : VarSetIndex = VarIndex + 1
                End Select
            ' UCLIENT order: 2…7→12→1→8→9→10→11→13→14.
            Case "UCLIENT"
                If VarSetIndex >= 14 Then Exit Sub
                If VarSetIndex = 13 Then
                    VarSetIndex = 14
                    Exit Sub
                End If
                Select Case VarIndex
                    Case 7 : VarSetIndex = 12
                    Case 12 : VarSetIndex = 1
                    Case 1 : VarSetIndex = 8
                    Case 11 : VarSetIndex = 13
                    Case Else : VarSetIndex = VarIndex + 1
                End Select
            ' SCALE order: 1→2→3→5→6→4→7.
            Case "SCALE"
                If VarSetIndex >= 7 Then Exit Sub
                If VarSetIndex = 4 Then
                    VarSetIndex = 7
                    Exit Sub
                End If
                Select Case VarIndex
                    Case 3 : VarSetIndex = 5
                    Case 6 : VarSetIndex = 4
                    Case Else : VarSetIndex = VarIndex + 1
                End Select
            ' PID order: 1…5→7→8→9→10→11→6→12.
            Case "PID"
                If VarSetIndex >= 12 Then Exit Sub
                If VarSetIndex = 6 Then
                    VarSetIndex = 12
                    Exit Sub
                End If
                Select Case VarIndex
                    Case 5 : VarSetIndex = 7
                    Case 11 : VarSetIndex = 6
                    Case Else : VarSetIndex = VarIndex + 1
                End Select
            ' PID_STEP order: 1…7→9→10…15→8→16→17→18→19→20.
            Case "PID_STEP"
                If VarSetIndex >= 20 Then Exit Sub
                If VarSetIndex = 19 Then
                    VarSetIndex = 20
                    Exit Sub
                End If
                Select Case VarIndex
                    Case 7 : VarSetIndex = 9
                    Case 15 : VarSetIndex = 8
                    Case 8 : VarSetIndex = 16
                    Case Else : VarSetIndex = VarIndex + 1
                End Select
            ' Unrecognised keywords step forward with no upper limit. Callers compare the result
            ' against VarSetMaxIndex.
            Case Else
                VarSetIndex = VarIndex + 1
        End Select
fin:
    End Sub
    ''' <summary>
    ''' Computes the backward tab target by running each forward chain in reverse. It stops when
    ''' VarSetIndex already equals the keyword's first field: 1 for MASTER, SLAVE, SCALE, PID and
    ''' PID_STEP, 3 for URCV/TRCV, and 2 for the rest.
    ''' </summary>
    Sub GetLastIndex()
        On Error GoTo fin
        string_çöz(True, DataGridView5.Rows(DataGridView4.CurrentCell.RowIndex).Cells(DataGridView4.CurrentCell.ColumnIndex).Value)
        Select Case komut
            Case "MASTER"
                ' There are no upper-end guards here. The table's own entries cover the jump back
                ' from the final index, for example MASTER 12→9.
                If VarSetIndex = 1 Then Exit Sub
                Select Case VarIndex
                    Case 8 : VarSetIndex = 10
                    Case 10 : VarSetIndex = 7
                    Case 6 : VarSetIndex = 11
                    Case 11 : VarSetIndex = 5
                    Case 12 : VarSetIndex = 9
                    Case Else : VarSetIndex = VarIndex - 1
                End Select
            Case "SLAVE"
                If VarSetIndex = 1 Then Exit Sub
                Select Case VarIndex
                    Case 7 : VarSetIndex = 10
                    Case 10 : VarSetIndex = 6
                    Case 2 : VarSetIndex = 11
                    Case 11 : VarSetIndex = 5
                    Case 4 : VarSetIndex = 1
                    Case 6 : VarSetIndex = 3
                    Case 12 : VarSetIndex = 9
                    Case Else : VarSetIndex = VarIndex - 1
                End Select
            Case "URCV", "TRCV"
                ' The reverse of the receive order: 10→8→9→7→2→6→1→5→4→3.
                If VarSetIndex = 3 Then Exit Sub
                Select Case VarIndex
                    Case 10 : VarSetIndex = 8
                    Case 8 : VarSetIndex = 9
                    Case 9 : VarSetIndex = 7
                    Case 7 : VarSetIndex = 2
                    Case 2 : VarSetIndex = 6
                    Case 6 : VarSetIndex = 1
                    Case 1 : VarSetIndex = 5
                    Case Else : VarSetIndex = VarIndex - 1
                End Select
            Case "TSEND"
                If VarSetIndex = 2 Then Exit Sub
                Select Case VarIndex
                    Case 7 : VarSetIndex = 8
                    Case 8 : VarSetIndex = 6
                    Case 6 : VarSetIndex = 1
                    Case 1 : VarSetIndex = 9
                    Case 10 : VarSetIndex = 7
                    Case 9 : VarSetIndex = 5
                    Case Else : VarSetIndex = VarIndex - 1
                End Select
            ' 15 goes back to 13, skipping 14, because going forward 13 jumps straight to 15.
            Case "TSERVER"
                If VarSetIndex = 2 Then Exit Sub
                Select Case VarIndex
                    Case 15 : VarSetIndex = 13
                    Case 12 : VarSetIndex = 14
                    Case 14 : VarSetIndex = 11
                    Case 11 : VarSetIndex = 7
                    Case 5 : VarSetIndex = 1
                    Case 1 : VarSetIndex = 10
                    Case 8 : VarSetIndex = 4
                    Case Else : VarSetIndex = VarIndex - 1
                End Select
            Case "TCLIENT"
                If VarSetIndex = 2 Then Exit Sub
                Select Case VarIndex
                    Case 10 : VarSetIndex = 13
                    Case 12 : VarSetIndex = 9
                    Case 8 : VarSetIndex = 1
                    Case 1 : VarSetIndex = 14
                    Case 14 : VarSetIndex = 7
                    Case 15 : VarSetIndex = 11
                    Case Else : VarSetIndex = VarIndex - 1
                End Select
            Case "USERVER"
                If VarSetIndex = 2 Then Exit Sub
                Select Case VarIndex
                    Case 11 : VarSetIndex = 7
                    Case 5 : VarSetIndex = 1
                    Case 1 : VarSetIndex = 10
                    Case 8 : VarSetIndex = 4
                    Case Else : VarSetIndex = VarIndex - 1
                End Select
            Case "UCLIENT"
                If VarSetIndex = 2 Then Exit Sub
                Select Case VarIndex
                    Case 8 : VarSetIndex = 1
                    Case 1 : VarSetIndex = 12
                    Case 12 : VarSetIndex = 7
                    Case 13 : VarSetIndex = 11
                    Case Else : VarSetIndex = VarIndex - 1
                End Select
            Case "SCALE"
                If VarSetIndex = 1 Then Exit Sub
                Select Case VarIndex
                    Case 7 : VarSetIndex = 4
                    Case 4 : VarSetIndex = 6
                    Case 5 : VarSetIndex = 3
                    Case Else : VarSetIndex = VarIndex - 1
                End Select
            Case "PID"
                If VarSetIndex = 1 Then Exit Sub
                Select Case VarIndex
                    Case 12 : VarSetIndex = 6
                    Case 6 : VarSetIndex = 11
                    Case 7 : VarSetIndex = 5
                    Case Else : VarSetIndex = VarIndex - 1
                End Select
            Case "PID_STEP"
                If VarSetIndex = 1 Then Exit Sub
                Select Case VarIndex
                    Case 16 : VarSetIndex = 8
                    Case 8 : VarSetIndex = 15
                    Case 9 : VarSetIndex = 7
                    Case Else : VarSetIndex = VarIndex - 1
                End Select
            Case Else
                ' Unrecognised keywords are clamped at 1. Because of this, the Up handler needs no
                ' lower-bound check.
                If VarIndex > 1 Then
                    VarSetIndex = VarIndex - 1
                Else
                    VarSetIndex = 1
                End If
        End Select
fin:
    End Sub
    ''' <summary>
    ''' Tab is handled in PreviewKeyDown because WinForms normally uses Tab for focus navigation,
    ''' and then KeyDown never sees it.
    ''' </summary>
    Private Sub SetVariableTextBox_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles SetVariableTextBox.PreviewKeyDown
        If e.KeyData = Keys.Tab Then
            GetNexIndex()
            ' If the computed target lies beyond the operand's last field, focus stays in the text
            ' box. VarSetIndex keeps the out-of-range value until the next move recalculates it.
            If VarSetIndex > VarSetMaxIndex Then Exit Sub
            DataGridView4.Select()
            ' BlockValidated is raised around GetSelectedVariable. Unlike the Down and Up
            ' branches, this handler does not reset it to False afterwards.
            BlockValidated = True
            GetSelectedVariable(Nothing, False)
        End If
    End Sub
    ''' <summary>
    ''' Up and Down have two roles. While the suggestion combo is open they move its selection;
    ''' otherwise they move between operand fields like Tab and Shift-style backward navigation.
    ''' </summary>
    Private Sub SetVariableTextBox_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SetVariableTextBox.KeyDown
        If e.KeyData = Keys.Down Then
            If SetVariableCombo.DroppedDown Then
                ' Only advances while a next item exists. At the last item the key does nothing.
                If SetVariableCombo.Items.Count > SetVariableCombo.SelectedIndex + 1 Then
                    SetVariableCombo.SelectedIndex += 1
                    ' The chosen item is copied into the text box with the caret at its end, so
                    ' further typing appends to it.
                    SetVariableTextBox.Text = SetVariableCombo.SelectedItem
                    SetVariableTextBox.SelectionStart = SetVariableTextBox.Text.Length
                    ' The timer is armed with the direction in Tag, which its handler can read.
                    SetVariableTimer.Enabled = True
                    SetVariableTimer.Tag = "Down"
                End If
            Else
                ' The same sequence as the Tab handler, except that BlockValidated is cleared once
                ' the new field is selected.
                GetNexIndex()
                If VarSetIndex > VarSetMaxIndex Then Exit Sub
                DataGridView4.Select()
                BlockValidated = True
                GetSelectedVariable(Nothing, False)
                BlockValidated = False
            End If
        ElseIf e.KeyData = Keys.Up Then
            If SetVariableCombo.DroppedDown Then
                ' The guard stops at item 0, so the selection never goes to -1.
                If SetVariableCombo.SelectedIndex > 0 Then
                    SetVariableCombo.SelectedIndex -= 1
                    SetVariableTextBox.Text = SetVariableCombo.SelectedItem
                    SetVariableTextBox.SelectionStart = SetVariableTextBox.Text.Length
                    SetVariableTimer.Enabled = True
                    SetVariableTimer.Tag = "Up"
                End If
            Else
                ' No VarSetMaxIndex check is needed here, because GetLastIndex never goes below
                ' the first field.
                GetLastIndex()
                DataGridView4.Select()
                BlockValidated = True
                GetSelectedVariable(Nothing, False)
                BlockValidated = False
            End If
        ElseIf e.KeyData = Keys.Return Or e.KeyData = Keys.Escape Then
            ' SuppressKeyPress keeps Enter and Escape from reaching the text box as key presses.
            e.SuppressKeyPress = True
        End If
    End Sub
End Class
