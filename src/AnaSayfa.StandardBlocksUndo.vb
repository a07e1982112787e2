' Supplies the main form's default block table and the toolbar handlers that edit a 16 by 16
' ladder grid. Blok_Standart fills Bloklar with four fixed program blocks and two rows for data
' block 0, each variable one Æ-separated string of address, name, type, initial value and two
' empty fields. The edit handlers change cell strings in DataGridView5, take selection and current
' cell from DataGridView4, and then call reload. Undo and redo index their snapshot arrays by
' TabControl2's selected tab and the block number blok_no_bul derives from TextBox2, so both must
' match the block being edited.
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds Bloklar as six rows: cell 0 holds the block name, cell 1 a number, cell 2 the
    ''' comment, and variables start at cell 3. On Error Resume Next makes any failing assignment,
    ''' such as a cell index past the grid's columns, be skipped while the rest still run.
    ''' </summary>
    Friend Sub Blok_Standart()
        On Error Resume Next
        Bloklar.RowCount = 6
        Bloklar.Rows(0).Cells(0).Value = "StartUp Block"
        Bloklar.Rows(0).Cells(1).Value = 0
        Bloklar.Rows(0).Cells(2).Value = "Network Comment:"
        Bloklar.Rows(1).Cells(0).Value = "ShutDown Block"
        Bloklar.Rows(1).Cells(1).Value = 0
        Bloklar.Rows(1).Cells(2).Value = "Network Comment:"
        Bloklar.Rows(2).Cells(0).Value = "Interrupt"
        Bloklar.Rows(2).Cells(1).Value = 0
        Bloklar.Rows(2).Cells(2).Value = "Network Comment:"
        Bloklar.Rows(3).Cells(0).Value = "Main Block"
        Bloklar.Rows(3).Cells(1).Value = 0
        Bloklar.Rows(3).Cells(2).Value = "Network Comment:"
        ' DB 0 spans rows 4 and 5; cell 1 is 0 here and 1 on row 5, and row 5's addresses carry on
        ' from where this row stops.
        Bloklar.Rows(4).Cells(0).Value = "DB 0"
        Bloklar.Rows(4).Cells(1).Value = 0
        Bloklar.Rows(4).Cells(2).Value = "Block Comment: Plc System Data Block"
        Bloklar.Rows(4).Cells(3).Value = "D0.X0.0ÆStart UpÆBoolÆFalseÆÆ"
        Bloklar.Rows(4).Cells(4).Value = "D0.X0.1Æ500 Hz.ÆBoolÆFalseÆÆ"
        Bloklar.Rows(4).Cells(5).Value = "D0.X0.2Æ50 Hz.ÆBoolÆFalseÆÆ"
        Bloklar.Rows(4).Cells(6).Value = "D0.X0.3Æ10 Hz.ÆBoolÆFalseÆÆ"
        Bloklar.Rows(4).Cells(7).Value = "D0.X0.4Æ5 Hz.ÆBoolÆFalseÆÆ"
        Bloklar.Rows(4).Cells(8).Value = "D0.X0.5Æ2 Hz.ÆBoolÆFalseÆÆ"
        Bloklar.Rows(4).Cells(9).Value = "D0.X0.6Æ1 Hz.ÆBoolÆFalseÆÆ"
        Bloklar.Rows(4).Cells(10).Value = "D0.X0.7Æ0.5 Hz.ÆBoolÆFalseÆÆ"
        Bloklar.Rows(4).Cells(11).Value = "D0.B1ÆOperation ModeÆUInteger ByteÆ0ÆÆ"
        Bloklar.Rows(4).Cells(12).Value = "D0.W2ÆYearÆUInteger WordÆ1999ÆÆ"
        Bloklar.Rows(4).Cells(13).Value = "D0.B4ÆMounthÆUInteger ByteÆ2ÆÆ"
        Bloklar.Rows(4).Cells(14).Value = "D0.B5ÆDayÆUInteger ByteÆ17ÆÆ"
        Bloklar.Rows(4).Cells(15).Value = "D0.B6ÆHourÆUInteger ByteÆ8ÆÆ"
        Bloklar.Rows(4).Cells(16).Value = "D0.B7ÆMinuteÆUInteger ByteÆ30ÆÆ"
        Bloklar.Rows(4).Cells(17).Value = "D0.B8ÆSecondÆUInteger ByteÆ0ÆÆ"
        Bloklar.Rows(4).Cells(18).Value = "D0.B9ÆDays Of WeekÆUInteger ByteÆ4ÆÆ"
        Bloklar.Rows(4).Cells(19).Value = "D0.W10ÆMilisecondÆUInteger WordÆ0ÆÆ"
        Bloklar.Rows(4).Cells(20).Value = "D0.W12ÆCycle TimeÆUInteger WordÆ0ÆÆ"
        Bloklar.Rows(4).Cells(21).Value = "D0.W14ÆMax.Cycle TimeÆUInteger WordÆ0ÆÆ"
        Bloklar.Rows(4).Cells(22).Value = "D0.W16ÆRTC Calibration ValueÆSInteger WordÆ0ÆÆ"
        Bloklar.Rows(4).Cells(23).Value = "D0.X18.0ÆRTC Battery ErrorÆBoolÆFalseÆÆ"
        Bloklar.Rows(4).Cells(24).Value = "D0.X18.1ÆIO Module RW Error For The First AttemptÆBoolÆFalseÆÆ"
        Bloklar.Rows(4).Cells(25).Value = "D0.X18.2ÆIO Module Could Not Be Read In Any WayÆBoolÆFalseÆÆ"
        Bloklar.Rows(4).Cells(26).Value = "D0.X18.3ÆRemote IO Module Could Not Be ReadÆBoolÆFalseÆÆ"
        Bloklar.Rows(4).Cells(27).Value = "D0.X18.4ÆReservedÆBoolÆFalseÆÆ"
        Bloklar.Rows(4).Cells(28).Value = "D0.X18.5ÆReservedÆBoolÆFalseÆÆ"
        Bloklar.Rows(4).Cells(29).Value = "D0.X18.6ÆReservedÆBoolÆFalseÆÆ"
        Bloklar.Rows(4).Cells(30).Value = "D0.X18.7ÆReservedÆBoolÆFalseÆÆ"
        Bloklar.Rows(4).Cells(31).Value = "D0.X19.0ÆEthernet Link DownÆBoolÆFalseÆÆ"
        Bloklar.Rows(4).Cells(32).Value = "D0.X19.1ÆReservedÆBoolÆFalseÆÆ"
        Bloklar.Rows(4).Cells(33).Value = "D0.X19.2ÆReservedÆBoolÆFalseÆÆ"
        Bloklar.Rows(4).Cells(34).Value = "D0.X19.3ÆReservedÆBoolÆFalseÆÆ"
        Bloklar.Rows(4).Cells(35).Value = "D0.X19.4ÆReservedÆBoolÆFalseÆÆ"
        Bloklar.Rows(4).Cells(36).Value = "D0.X19.5ÆReservedÆBoolÆFalseÆÆ"
        Bloklar.Rows(4).Cells(37).Value = "D0.X19.6ÆReservedÆBoolÆFalseÆÆ"
        Bloklar.Rows(4).Cells(38).Value = "D0.X19.7ÆReservedÆBoolÆFalseÆÆ"

        ' Date and time are read once, so all 32 message records get the same stamp; the time
        ' string is the short time, the AyracTime separator, then "0.0".
        Dim tarih As String = Now.ToShortDateString()
        Dim zaman As String = Now.ToShortTimeString() & AyracTime & "0.0"
        ' Each of the 32 message records takes six cells and ten bytes: four bytes, a date word at
        ' +4 and a time-of-day double word at +6. For i = 31 the cells are 225 to 230 and the
        ' addresses B330 to D336, so the records end at byte 339 and the MAC entries start at cell
        ' 231, byte 340.
        For i As Integer = 0 To 31
            Bloklar.Rows(4).Cells(39 + i * 6).Value = "D0.B" & (20 + i * 10) & "ÆCpu Message Byte 1ÆUInteger ByteÆ0ÆÆ"
            Bloklar.Rows(4).Cells(40 + i * 6).Value = "D0.B" & (21 + i * 10) & "ÆCpu Message Byte 2ÆUInteger ByteÆ0ÆÆ"
            Bloklar.Rows(4).Cells(41 + i * 6).Value = "D0.B" & (22 + i * 10) & "ÆCpu Message Byte 3ÆUInteger ByteÆ0ÆÆ"
            Bloklar.Rows(4).Cells(42 + i * 6).Value = "D0.B" & (23 + i * 10) & "ÆCpu Message Byte 4ÆUInteger ByteÆ0ÆÆ"
            Bloklar.Rows(4).Cells(43 + i * 6).Value = "D0.W" & (24 + i * 10) & "ÆMsg. DateÆDateÆ" & tarih & "ÆÆ"
            Bloklar.Rows(4).Cells(44 + i * 6).Value = "D0.D" & (26 + i * 10) & "ÆMsg. TimeÆTime Of DayÆ" & zaman & "ÆÆ"
        Next
        Bloklar.Rows(4).Cells(231).Value = "D0.B340ÆMAC 0ÆUInteger ByteÆ30ÆÆ"
        Bloklar.Rows(4).Cells(232).Value = "D0.B341ÆMAC 1ÆUInteger ByteÆ48ÆÆ"
        Bloklar.Rows(4).Cells(233).Value = "D0.B342ÆMAC 2ÆUInteger ByteÆ108ÆÆ"
        Bloklar.Rows(4).Cells(234).Value = "D0.B343ÆMAC 3ÆUInteger ByteÆ0ÆÆ"
        Bloklar.Rows(4).Cells(235).Value = "D0.B344ÆMAC 4ÆUInteger ByteÆ0ÆÆ"
        Bloklar.Rows(4).Cells(236).Value = "D0.B345ÆMAC 5ÆUInteger ByteÆ0ÆÆ"
        Bloklar.Rows(4).Cells(237).Value = "D0.W346ÆRTC Total DaysÆDateÆ0ÆÆ"
        Bloklar.Rows(4).Cells(238).Value = "D0.D348ÆRTC Total MillisecondsÆTime Of DayÆ0ÆÆ"
        Bloklar.Rows(4).Cells(239).Value = "D0.W352ÆHMI Analog CH 2 OfsetÆSInteger WordÆ0ÆÆ"
        Bloklar.Rows(4).Cells(240).Value = "D0.W354ÆHMI Analog CH 3 OfsetÆSInteger WordÆ0ÆÆ"
        Bloklar.Rows(4).Cells(241).Value = "D0.W356ÆHMI Analog CH 4 OfsetÆSInteger WordÆ0ÆÆ"
        Bloklar.Rows(4).Cells(242).Value = "D0.W358ÆHMI Analog CH 5 OfsetÆSInteger WordÆ0ÆÆ"
        ' Each gain's initial value is "1", the AyracSayı separator, then "0".
        Bloklar.Rows(4).Cells(243).Value = "D0.D360ÆHMI Analog CH 2 GainÆFloatingÆ1" & AyracSayı & "0ÆÆ"
        Bloklar.Rows(4).Cells(244).Value = "D0.D364ÆHMI Analog CH 3 GainÆFloatingÆ1" & AyracSayı & "0ÆÆ"
        Bloklar.Rows(4).Cells(245).Value = "D0.D368ÆHMI Analog CH 4 GainÆFloatingÆ1" & AyracSayı & "0ÆÆ"
        Bloklar.Rows(4).Cells(246).Value = "D0.D372ÆHMI Analog CH 5 GainÆFloatingÆ1" & AyracSayı & "0ÆÆ"
        Bloklar.Rows(4).Cells(247).Value = "D0.D376ÆHMI Analog CH 2 Gain 0-20 MAÆFloatingÆ1" & AyracSayı & "0ÆÆ"
        Bloklar.Rows(4).Cells(248).Value = "D0.D380ÆHMI Analog CH 3 Gain 0-20 MAÆFloatingÆ1" & AyracSayı & "0ÆÆ"
        Bloklar.Rows(4).Cells(249).Value = "D0.D384ÆHMI Analog CH 4 Gain 0-20 MAÆFloatingÆ1" & AyracSayı & "0ÆÆ"
        Bloklar.Rows(4).Cells(250).Value = "D0.D388ÆHMI Analog CH 5 Gain 0-20 MAÆFloatingÆ1" & AyracSayı & "0ÆÆ"
        Bloklar.Rows(4).Cells(251).Value = "D0.D392ÆHMI Analog CH 2 Gain 0-0VÆFloatingÆ1" & AyracSayı & "0ÆÆ"
        Bloklar.Rows(4).Cells(252).Value = "D0.D396ÆHMI Analog CH 3 Gain 0-0VÆFloatingÆ1" & AyracSayı & "0ÆÆ"
        Bloklar.Rows(4).Cells(253).Value = "D0.D400ÆHMI Analog CH 4 Gain 0-0VÆFloatingÆ1" & AyracSayı & "0ÆÆ"
        Bloklar.Rows(4).Cells(254).Value = "D0.D404ÆHMI Analog CH 5 Gain 0-0VÆFloatingÆ1" & AyracSayı & "0ÆÆ"

        ' Four reserved double words, D408 to D420, fill cells 255 to 258 and end at byte 423.
        For j As Integer = 0 To 3
            Bloklar.Rows(4).Cells(255 + j).Value = "D0.D" & (408 + j * 4) & "ÆReservedÆUInteger DWordÆ0ÆÆ"
        Next

        Bloklar.Rows(5).Cells(0).Value = "DB 0"
        Bloklar.Rows(5).Cells(1).Value = 1
        Bloklar.Rows(5).Cells(2).Value = "Block Comment: Plc System Data Block"

        ' 150 reserved double words continue from D424; j = 149 gives cell 152 and address D1020,
        ' so the block ends at byte 1023.
        For j As Integer = 0 To 149
            Bloklar.Rows(5).Cells(3 + j).Value = "D0.D" & (424 + j * 4) & "ÆReservedÆUInteger DWordÆ0ÆÆ"
        Next

    End Sub

    ''' <summary>
    ''' Deletes the element at the current row and col. komut is tested only after string_çöz has
    ''' run on the cell text. Line elements go through pic_yap with komut set to Delete; any other
    ''' element keeps its text but has the digit before its closing ';' set to 0.
    ''' </summary>
    Private Sub ToolStripButton15_Click(sender As Object, e As EventArgs) Handles ToolStripButton15.Click
        SetVariableTextBox.Visible = False
        string_çöz(True, DataGridView5.Rows(row).Cells(col).Value)
        Dim eski As String
        If komut = "Vertical Line" Or komut = "Horizontal Line" Then

            komut = "Delete" : pic_yap(False)
        Else
            eski = DataGridView5.Rows(row).Cells(col).Value
            If Not eski = "" Then
                ' Replacing the last two characters with "0;" clears the link digit, e.g. a cell
                ' ending "...;3;" becomes "...;0;".
                DataGridView5.Rows(row).Cells(col).Value = Mid(eski, 1, eski.Length - 2) & "0;"
                ' The digit acts as two bits: the cell above loses its 2 bit (2 becomes 0, 3
                ' becomes 1) and the cell below loses its 1 bit (1 becomes 0, 3 becomes 2), so
                ' neither neighbour keeps the bit facing this cell. The bounds 0 and 15 keep both
                ' lookups inside the 16-row grid.
                If row > 0 Then
                    eski = DataGridView5.Rows(row - 1).Cells(col).Value
                    If Not eski = "" Then
                        If (Mid(eski, eski.Length - 1, 1)) = 2 Then DataGridView5.Rows(row - 1).Cells(col).Value = Mid(eski, 1, eski.Length - 2) & "0;"
                        If (Mid(eski, eski.Length - 1, 1)) = 3 Then DataGridView5.Rows(row - 1).Cells(col).Value = Mid(eski, 1, eski.Length - 2) & "1;"
                    End If
                End If
                If row < 15 Then
                    eski = DataGridView5.Rows(row + 1).Cells(col).Value
                    If Not eski = "" Then
                        If (Mid(eski, eski.Length - 1, 1)) = 1 Then DataGridView5.Rows(row + 1).Cells(col).Value = Mid(eski, 1, eski.Length - 2) & "0;"
                        If (Mid(eski, eski.Length - 1, 1)) = 3 Then DataGridView5.Rows(row + 1).Cells(col).Value = Mid(eski, 1, eski.Length - 2) & "2;"
                    End If
                End If
                reload()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears every DataGridView5 cell whose matching DataGridView4 cell is selected, using the
    ''' same row and column in both grids, then runs bos_vert_temizle and reload. On Error Resume
    ''' Next skips any cell that cannot be reached.
    ''' </summary>
    Private Sub ToolStripButton16_Click(sender As Object, e As EventArgs) Handles ToolStripButton16.Click
        SetVariableTextBox.Visible = False
        On Error Resume Next
        For j As Integer = 0 To 15
            For k As Integer = 0 To 15
                If DataGridView4.Rows(j).Cells(k).Selected Then
                    DataGridView5.Rows(j).Cells(k).Value = ""
                End If
            Next
        Next
        bos_vert_temizle()
        reload()
    End Sub

    ''' <summary>
    ''' Runs only the cleanup and reload steps the delete handlers run after editing.
    ''' </summary>
    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        SetVariableTextBox.Visible = False
        bos_vert_temizle()
        reload()
    End Sub

    ''' <summary>
    ''' Maps a block name to the number used as the last undo-array index: the fixed blocks are 0 to
    ''' 3, then children of TreeView1's root Nodes(4) follow from 4, then those of Nodes(5). A name
    ''' with no apostrophe gets " ''" appended, so "FB 1" is matched as "FB 1 ''". With 3 nodes
    ''' under Nodes(4), the second node of Nodes(5) gives 1 + 4 + 3 = 8. An unknown name returns 0,
    ''' the same as StartUp Block; no return type is declared, so the result is an Object.
    ''' </summary>
    Public Function blok_no_bul(blok_adı As String)
        If blok_adı = "StartUp Block" Then
            Return 0
        ElseIf blok_adı = "ShutDown Block" Then
            Return 1
        ElseIf blok_adı = "Interrupt" Then
            Return 2
        ElseIf blok_adı = "Main Block" Then
            Return 3
        Else
            Dim say() As String = Split(blok_adı, "'")
            If say.Length = 1 Then blok_adı = blok_adı & " ''"
            For i As Integer = 0 To TreeView1.Nodes(0).Nodes(4).Nodes.Count - 1
                If TreeView1.Nodes(0).Nodes(4).Nodes(i).Text = blok_adı Then
                    Return i + 4
                End If
            Next
            For i As Integer = 0 To TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1
                If TreeView1.Nodes(0).Nodes(5).Nodes(i).Text = blok_adı Then
                    Return i + 4 + TreeView1.Nodes(0).Nodes(4).Nodes.Count
                End If
            Next
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Steps this tab and block's undo counter back by one and loads that snapshot into
    ''' DataGridView5. When the counter reaches 0 the grid is left as it is, but the cell position
    ''' saved in slot 0 is still selected. A counter already at 0 makes the click do nothing.
    ''' </summary>
    Private Sub ToolStripButtonUndo_Click(sender As Object, e As EventArgs) Handles ToolStripButtonUndo.Click
        SetVariableTextBox.Visible = False
        Dim blok_say As Integer = blok_no_bul(TextBox2.Text), blok_tab As Byte
        blok_tab = TabControl2.SelectedIndex
        If undoredo_cnt_(blok_tab, blok_say) > 0 Then
            undoredo_cnt_(blok_tab, blok_say) -= 1
            If undoredo_cnt_(blok_tab, blok_say) <> 0 Then
                For j As Integer = 0 To 15
                    For k As Integer = 0 To 15
                        DataGridView5.Rows(j).Cells(k).Value = undoredo_(blok_tab, j, k, undoredo_cnt_(blok_tab, blok_say), blok_say)
                    Next
                Next
            End If
            ' undoredo_dan is True only while the cell is selected and reload runs, then reset, so
            ' anything reading it during those steps sees an undo or redo in progress.
            undoredo_dan = True
            ' undoredo_index_ holds the row (index 0) and column (index 1) stored with each
            ' snapshot; a hidden row or column is shown first because DataGridView rejects an
            ' invisible cell as CurrentCell.
            If Not DataGridView4.Rows(undoredo_index_(blok_tab, undoredo_cnt_(blok_tab, blok_say), 0, blok_say)).Cells(undoredo_index_(blok_tab, undoredo_cnt_(blok_tab, blok_say), 1, blok_say)).Visible Then
                DataGridView4.Rows(undoredo_index_(blok_tab, undoredo_cnt_(blok_tab, blok_say), 0, blok_say)).Visible = True
                DataGridView4.Columns(undoredo_index_(blok_tab, undoredo_cnt_(blok_tab, blok_say), 1, blok_say)).Visible = True
            End If
            DataGridView4.CurrentCell = DataGridView4.Rows(undoredo_index_(blok_tab, undoredo_cnt_(blok_tab, blok_say), 0, blok_say)).Cells(undoredo_index_(blok_tab, undoredo_cnt_(blok_tab, blok_say), 1, blok_say))
            ' Stepping back always leaves a step to redo, so Redo is enabled again.
            ToolStripButtonRedo.Enabled = True
            reload()
            undoredo_dan = False
        End If
    End Sub
    ''' <summary>
    ''' Moves forward one snapshot while the counter is below undoredo_max_, restoring grid and
    ''' current cell as undo does. With max 3 and counter 2 the counter becomes 3, snapshot 3 is
    ''' loaded, and the final check disables Redo because 3 &lt;= 3.
    ''' </summary>
    Private Sub ToolStripButtonRedo_Click(sender As Object, e As EventArgs) Handles ToolStripButtonRedo.Click
        SetVariableTextBox.Visible = False
        Dim blok_say As Integer = blok_no_bul(TextBox2.Text), blok_tab As Byte
        blok_tab = TabControl2.SelectedIndex
        If undoredo_max_(blok_tab, blok_say) <= undoredo_cnt_(blok_tab, blok_say) Then Return
        undoredo_cnt_(blok_tab, blok_say) += 1
        For j As Integer = 0 To 15
            For k As Integer = 0 To 15
                DataGridView5.Rows(j).Cells(k).Value = undoredo_(blok_tab, j, k, undoredo_cnt_(blok_tab, blok_say), blok_say)
            Next
        Next
        undoredo_dan = True
        If Not DataGridView4.Rows(undoredo_index_(blok_tab, undoredo_cnt_(blok_tab, blok_say), 0, blok_say)).Cells(undoredo_index_(blok_tab, undoredo_cnt_(blok_tab, blok_say), 1, blok_say)).Visible Then
            DataGridView4.Rows(undoredo_index_(blok_tab, undoredo_cnt_(blok_tab, blok_say), 0, blok_say)).Visible = True
            DataGridView4.Columns(undoredo_index_(blok_tab, undoredo_cnt_(blok_tab, blok_say), 1, blok_say)).Visible = True
        End If
        DataGridView4.CurrentCell = DataGridView4.Rows(undoredo_index_(blok_tab, undoredo_cnt_(blok_tab, blok_say), 0, blok_say)).Cells(undoredo_index_(blok_tab, undoredo_cnt_(blok_tab, blok_say), 1, blok_say))
        reload()
        undoredo_dan = False
        If undoredo_max_(blok_tab, blok_say) <= undoredo_cnt_(blok_tab, blok_say) Then ToolStripButtonRedo.Enabled = False
    End Sub

    ''' <summary>
    ''' Turns the current cell into a horizontal line and moves one column right. When TextBox2
    ''' shows mesaj(164) it only shows mesaj(60). A col above 14 returns at once, since col + 1 must
    ''' stay within columns 0 to 15.
    ''' </summary>
    Private Sub ToolStripButton14_Click(sender As Object, e As EventArgs) Handles ToolStripButton14.Click
        SetVariableTextBox.Visible = False
        If TextBox2.Text = mesaj(164) Then MsgBox(mesaj(60)) : Exit Sub
        Dim say() As String
        If col > 14 Then Return
        If DataGridView5.Rows(row).Cells(col).Value <> "" Then
            say = Split(DataGridView5.Rows(row).Cells(col).Value, ";")
            ' An existing element is replaced by "Horizontal Line" with empty fields, keeping only
            ' field 21 and a closing ';'; the cell text must split into at least 22 parts or
            ' say(21) is out of range.
            DataGridView5.Rows(row).Cells(col).Value = "Horizontal Line;;;;;;;;;;;;;;;;;;;;;" & say(21) & ";"
        End If
        komut = "Horizontal Line"
        pic_yap(False)
        ' The next column becomes current, so repeated clicks extend the line rightwards up to
        ' column 15.
        col = col + 1
        DataGridView4.CurrentCell = DataGridView4.Rows(row).Cells(col)
        reload()
    End Sub


End Class
