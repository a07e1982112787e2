' Handles the toolbar and menu commands that move the selection up or down in a 16-by-16 grid of
' instruction cells, and delete cells, lines, rows, columns or the whole network. Each cell of
' DataGridView5 holds semicolon-separated text that string_çöz decodes into the shared komut and
' tag fields, so it must run before those fields are read. The move handlers set updown and
' updown_duble before calling pic_yap(True), then move row and DataGridView4's current cell. Every
' edit ends with reload so the display follows the changed grid, and the delete commands set
' kaydedilmedi first.
Imports MySql.Data
Imports System.Drawing.Drawing2D
Imports System.Management
Imports System.IO.Ports
Imports System.Drawing.Printing
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves the selection one row up, first drawing from the current cell when allowed. Row 0 has
    ''' nothing above it and column 15 is excluded, so the handler returns early for those without
    ''' changing anything.
    ''' </summary>
    Private Sub ToolStripButton13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton13.Click
        SetVariableTextBox.Visible = False
        ' While TextBox2 shows message 164, editing is refused with message 60.
        If TextBox2.Text = mesaj(164) Then
            MsgBox(mesaj(60)) : Exit Sub
        End If
        If row = 0 Then Exit Sub
        If col > 14 Then Exit Sub
        Dim visible_ As Integer = -1
        ' Fills komut and the tag fields for the current cell; every check below reads them, so
        ' this call must come first.
        string_çöz(True, DataGridView5.Rows(row).Cells(col).Value)

        ' Every instruction name listed here ends the handler. Only a cell whose komut is not in
        ' the list, including an empty cell, reaches the drawing step.
        If komut = "Q" Then Exit Sub
        If komut = "S" Then Exit Sub
        If komut = "R" Then Exit Sub

        If komut = "INV_B" Then Exit Sub
        If komut = "INV_W" Then Exit Sub
        If komut = "INV_D" Then Exit Sub
        If komut = "AND_B" Then Exit Sub
        If komut = "AND_W" Then Exit Sub
        If komut = "AND_D" Then Exit Sub
        If komut = "OR_B" Then Exit Sub
        If komut = "OR_W" Then Exit Sub
        If komut = "OR_D" Then Exit Sub
        If komut = "XOR_B" Then Exit Sub
        If komut = "XOR_W" Then Exit Sub
        If komut = "XOR_D" Then Exit Sub
        If komut = "SHR_B" Then Exit Sub
        If komut = "SHR_W" Then Exit Sub
        If komut = "SHR_D" Then Exit Sub
        If komut = "SHL_B" Then Exit Sub
        If komut = "SHL_W" Then Exit Sub
        If komut = "SHL_D" Then Exit Sub
        If komut = "ROR_B" Then Exit Sub
        If komut = "ROR_W" Then Exit Sub
        If komut = "ROR_D" Then Exit Sub
        If komut = "ROL_B" Then Exit Sub
        If komut = "ROL_W" Then Exit Sub
        If komut = "ROL_D" Then Exit Sub

        If komut = "RCV" Then Exit Sub
        If komut = "SEND" Then Exit Sub
        If komut = "UI_F" Then Exit Sub
        If komut = "F_UI" Then Exit Sub
        If komut = "SI_F" Then Exit Sub
        If komut = "F_SI" Then Exit Sub
        If komut = "SCALE" Then Exit Sub
        If komut = "CTU" Then Exit Sub
        If komut = "CTD" Then Exit Sub
        If komut = "CTUD" Then Exit Sub

        If komut = "ADD_UI" Then Exit Sub
        If komut = "SUB_UI" Then Exit Sub
        If komut = "MUL_UI" Then Exit Sub
        If komut = "DIV_UI" Then Exit Sub
        If komut = "INC_UI" Then Exit Sub
        If komut = "DEC_UI" Then Exit Sub
        If komut = "ADD_SI" Then Exit Sub
        If komut = "SUB_SI" Then Exit Sub
        If komut = "MUL_SI" Then Exit Sub
        If komut = "DIV_SI" Then Exit Sub
        If komut = "INC_SI" Then Exit Sub
        If komut = "DEC_SI" Then Exit Sub
        If komut = "NEG_IB" Then Exit Sub
        If komut = "NEG_IW" Then Exit Sub
        If komut = "NEG_ID" Then Exit Sub
        If komut = "ABS_IB" Then Exit Sub
        If komut = "ABS_IW" Then Exit Sub
        If komut = "ABS_ID" Then Exit Sub
        If komut = "MOD_UI" Then Exit Sub
        If komut = "MOD_SI" Then Exit Sub

        If komut = "ADD_F" Then Exit Sub
        If komut = "SUB_F" Then Exit Sub
        If komut = "MUL_F" Then Exit Sub
        If komut = "DIV_F" Then Exit Sub
        If komut = "NEG_F" Then Exit Sub
        If komut = "ABS_F" Then Exit Sub
        If komut = "SQRT" Then Exit Sub
        If komut = "SIN" Then Exit Sub
        If komut = "ASIN" Then Exit Sub
        If komut = "TAN" Then Exit Sub
        If komut = "ATAN" Then Exit Sub
        If komut = "COS" Then Exit Sub
        If komut = "ACOS" Then Exit Sub
        If komut = "LN" Then Exit Sub
        If komut = "LOG_10" Then Exit Sub
        If komut = "EXP" Then Exit Sub
        If komut = "EXPT" Then Exit Sub

        If komut = "PID" Then Exit Sub
        If komut = "PWM" Then Exit Sub

        If komut = "MOV_B" Then Exit Sub
        If komut = "MOV_W" Then Exit Sub
        If komut = "MOV_D" Then Exit Sub

        If komut = "TON" Then Exit Sub
        If komut = "TOF" Then Exit Sub
        If komut = "Call PB" Then Exit Sub
        If komut = "Call FB" Then Exit Sub
        If komut = "RET BL" Then Exit Sub
        If komut = "RET NT" Then Exit Sub
        If komut = "JUMP" Then Exit Sub

        If komut = "SR" Then Exit Sub
        If komut = "RS" Then Exit Sub

        If komut = "SET_BF" Then Exit Sub
        If komut = "RST_BF" Then Exit Sub

        If komut = "MASTER" Then Exit Sub
        If komut = "SLAVE" Then Exit Sub

        If komut = "TSEND" Then Exit Sub
        If komut = "TRCV" Then Exit Sub
        If komut = "TSERVER" Then Exit Sub
        If komut = "TCLIENT" Then Exit Sub
        If komut = "USEND" Then Exit Sub
        If komut = "URCV" Then Exit Sub
        If komut = "USERVER" Then Exit Sub
        If komut = "UCLIENT" Then Exit Sub
        If komut = "SPI" Then Exit Sub

        If komut = "BCD_UI" Then Exit Sub
        If komut = "UI_BCD" Then Exit Sub

        If komut = "VAL_STR" Then Exit Sub
        If komut = "STR_VAL" Then Exit Sub

        If komut = "PID_STEP" Then Exit Sub

        If komut = "LIM_UI" Then Exit Sub
        If komut = "LIM_SI" Then Exit Sub
        If komut = "LIM_F" Then Exit Sub

        If komut = "MOV_BLK" Then Exit Sub
        If komut = "FILL_BLK" Then Exit Sub

        If komut = "FIELD_R" Then Exit Sub
        If komut = "FIELD_W" Then Exit Sub

        If komut = "MC_INIT" Then Exit Sub
        If komut = "MC_HOME" Then Exit Sub
        If komut = "MC_HALT" Then Exit Sub
        If komut = "MC_MV_ABS" Then Exit Sub
        If komut = "MC_MV_REL" Then Exit Sub
        If komut = "MC_MV_VEL" Then Exit Sub
        If komut = "MC_JOG" Then Exit Sub
        If komut = "MC_WRITE" Then Exit Sub
        If komut = "MC_READ" Then Exit Sub

        If komut = "CREATE_F" Then Exit Sub
        If komut = "DELETE_F" Then Exit Sub
        If komut = "OPEN_F" Then Exit Sub
        If komut = "CLOSE_F" Then Exit Sub
        If komut = "APPEND_F" Then Exit Sub
        If komut = "READ_F" Then Exit Sub
        If komut = "REPLACE_F" Then Exit Sub
        If komut = "NumOfLine" Then Exit Sub
        If komut = "FILE_SIZE" Then Exit Sub

        If komut = "TP" Then Exit Sub
        ' Drawing runs only when tag_updown is 0 or 2. For an empty cell ToolStripButton14's
        ' handler runs first and may change col, so col is saved in visible_ and restored
        ' afterward.
        If (tag_updown = 2 Or tag_updown = 0) Then
            If komut = "" And col < 15 Then
                visible_ = col
                ToolStripButton14.PerformClick()
                col = visible_
            End If
            ' Sets 1 for an upward move before pic_yap(True) draws; the down handler sets 2.
            updown = 1
            updown_duble = 1
            ' An empty cell is drawn as "Vertical Line".
            If DataGridView5.Rows(row).Cells(col).Value = "" Then komut = "Vertical Line"
            pic_yap(True)
        End If
        row = row - 1
        ' visible_ stays -1 unless the empty-cell branch ran. In that case col steps one left, so
        ' col 3 becomes 2, while col 0 stays 0.
        If visible_ > -1 And col > 0 Then col = col - 1
        ' Places the grid's current cell at the new row and column before reload redraws.
        DataGridView4.CurrentCell = DataGridView4.Rows(row).Cells(col)
        reload()
    End Sub

    ''' <summary>
    ''' Moves the selection one row down, first drawing from the current cell when allowed. Row 15
    ''' is the last row, so the row + 1 read below stays within the 16 rows.
    ''' </summary>
    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        SetVariableTextBox.Visible = False
        If TextBox2.Text = mesaj(164) Then
            MsgBox(mesaj(60)) : Exit Sub
        End If
        If row = 15 Then Exit Sub
        If col > 14 Then Exit Sub
        string_çöz(True, DataGridView5.Rows(row).Cells(col).Value)
        ' These three instructions cannot be extended downward, so the move stops for them.
        If komut = "RET BL" Then Exit Sub
        If komut = "RET NT" Then Exit Sub
        If komut = "JUMP" Then Exit Sub
        ' Splits the cell directly below on ";" and passes its first field, the instruction name,
        ' to In_Out. A True result stops the move.
        Dim istr() As String
        istr = Split(DataGridView5.Rows(row + 1).Cells(col).Value, ";")
        If In_Out(istr(0)) Then Exit Sub
        ' Drawing runs only when tag_updown is 0 or 1, with updown set to 2 for a downward move.
        If tag_updown < 2 Then
            updown = 2
            updown_duble = 2
            If DataGridView5.Rows(row).Cells(col).Value = "" Then komut = "Vertical Line"
            pic_yap(True)
        End If
        row = row + 1
        DataGridView4.CurrentCell = DataGridView4.Rows(row).Cells(col)
        reload()
    End Sub

    ''' <summary>
    ''' Sets kaydedilmedi, then runs ToolStripButton16's handler.
    ''' </summary>
    Private Sub CellToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CellToolStripMenuItem.Click
        kaydedilmedi = True
        ToolStripButton16.PerformClick()
    End Sub

    ''' <summary>
    ''' Sets kaydedilmedi, then runs ToolStripButton15's handler.
    ''' </summary>
    Private Sub LineToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LineToolStripMenuItem.Click
        kaydedilmedi = True
        ToolStripButton15.PerformClick()
    End Sub

    ''' <summary>
    ''' Deletes the current row by copying each row below it up one place, then blanking row 15.
    ''' With row 3, rows 4 to 15 land in 3 to 14. With row 15 the copy loop is empty and only the
    ''' blanking runs.
    ''' </summary>
    Private Sub RowToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RowToolStripMenuItem1.Click
        kaydedilmedi = True
        For i = row To 14
            For j = 0 To 15
                DataGridView5.Rows(i).Cells(j).Value = DataGridView5.Rows(i + 1).Cells(j).Value
            Next
        Next
        For j = 0 To 15
            DataGridView5.Rows(15).Cells(j).Value = ""
        Next
        ' When row 0 was deleted, each non-empty cell of the new top row is decoded again, and its
        ' last field may be rewritten.
        If row = 0 Then
            For j = 0 To 15
                If DataGridView5.Rows(row).Cells(j).Value <> "" Then
                    col = j
                    string_çöz(True, DataGridView5.Rows(row).Cells(col).Value)
                    ' The rebuilt text is komut, tag_1 to tag_20 and a final value, each followed
                    ' by ";". Only the final value changes: 1 becomes 0 and 3 becomes 2, which
                    ' clears its lowest bit. Cells with 0 or 2 are left as they were.
                    If tag_updown = 1 Then DataGridView5.Rows(row).Cells(j).Value = komut & ";" & tag_1 & ";" & tag_2 & ";" & tag_3 & ";" & tag_4 & ";" & tag_5 & ";" & tag_6 & ";" & tag_7 & ";" & tag_8 & ";" & tag_9 & ";" & tag_10 & ";" & tag_11 & ";" & tag_12 & ";" & tag_13 & ";" & tag_14 & ";" & tag_15 & ";" & tag_16 & ";" & tag_17 & ";" & tag_18 & ";" & tag_19 & ";" & tag_20 & ";" & 0 & ";"
                    If tag_updown = 3 Then DataGridView5.Rows(row).Cells(j).Value = komut & ";" & tag_1 & ";" & tag_2 & ";" & tag_3 & ";" & tag_4 & ";" & tag_5 & ";" & tag_6 & ";" & tag_7 & ";" & tag_8 & ";" & tag_9 & ";" & tag_10 & ";" & tag_11 & ";" & tag_12 & ";" & tag_13 & ";" & tag_14 & ";" & tag_15 & ";" & tag_16 & ";" & tag_17 & ";" & tag_18 & ";" & tag_19 & ";" & tag_20 & ";" & 2 & ";"
                End If
            Next
        End If
        ' Runs after the shift and before reload, so reload draws the grid as bos_vert_temizle
        ' left it.
        bos_vert_temizle()
        reload()
    End Sub

    ''' <summary>
    ''' Deletes the current column by copying each column to its right one place left, then blanking
    ''' column 15. With col 15 only the blanking runs.
    ''' </summary>
    Private Sub ColumnToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColumnToolStripMenuItem1.Click
        kaydedilmedi = True
        For j = col To 14
            For i = 0 To 15
                DataGridView5.Rows(i).Cells(j).Value = DataGridView5.Rows(i).Cells(j + 1).Value
            Next
        Next
        For i = 0 To 15
            DataGridView5.Rows(i).Cells(15).Value = ""
        Next
        reload()
    End Sub

    Private Sub NetworkToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NetworkToolStripMenuItem.Click
        ' Any answer other than Yes leaves the grid untouched.
        If MsgBox(mesaj(61), MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        kaydedilmedi = True
        ' Clearing the rows and then setting RowCount to 16 leaves sixteen empty rows, the count
        ' the other handlers index up to.
        DataGridView5.Rows.Clear()
        DataGridView5.RowCount = 16
        TextBox1.Text = "Network Comment"
        reload()
    End Sub

    ''' <summary>
    ''' Sets kaydedilmedi, then runs DEnemeToolStripMenuItem's handler followed by
    ''' ToolStripButton16's, in that order.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        kaydedilmedi = True
        DEnemeToolStripMenuItem.PerformClick()
        ToolStripButton16.PerformClick()
    End Sub

End Class
