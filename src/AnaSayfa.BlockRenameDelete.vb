' Renames, deletes, cuts, copies and pastes ladder blocks chosen in TreeView1, keeping the Bloklar
' grid and the tree in step. Each block is a set of Bloklar rows whose column 0 holds a name such
' as "PB 12" or "FB 3", and PB and FB nodes sit under the fifth and sixth children of the root
' node. An FB node's child labels are also kept as a ";"-separated list in the column 0 Tag of
' that block's first row. Each handler first stores the open editor with net_gotur or db_gotur,
' then rewrites the rows and nodes, then reloads with blok_diz and blok_getir. undoredo_sil runs
' while the old node is still in the tree, because it counts the PB and FB nodes to size the undo
' slots.
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Renumbers the selected block by moving its rows out to a scratch grid, replacing its tree
    ''' node, and adding the rows back under the new name, so the rows end up after all other
    ''' blocks.
    ''' </summary>
    Private Sub RenameToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles RenameToolStripMenuItem1.Click
        Dim search As String
        Dim Block_no As Integer
        Dim text1 As String
        Dim Temp1 As String
        Dim sameblock As Boolean
        Dim Childnode() As String
        Dim new_rows_ As DataGridView
        Cursor = Cursors.WaitCursor
        TreeViewDoubleclik()
        search = TreeView1.SelectedNode.Text
        ' The number sits between the "XX " prefix and the " '" before the symbol. For "PB 12
        ' 'Motor'", the quote is at 7 and the length is 13, so Mid(search, 4, 13 - (3 + 6 + 2))
        ' gives "12".
        For a1 = 1 To search.Length
            If Mid(search, a1, 1) = "'" Then
                search = Mid(search, 4, search.Length - (3 + (search.Length - a1) + 2))
                Exit For
            End If
        Next
        ' Block numbers are limited to 0 through 255, and the dialog starts at the current number.
        BlockName.NumericUpDown1.Minimum = 0
        BlockName.NumericUpDown1.Maximum = 255
        BlockName.NumericUpDown1.Value = Val(search)
        If TreeView1.SelectedNode.Text.StartsWith("PB") Then
            BlockName.TextBox1.Text = "PB"
            text1 = "PB "
        Else
            BlockName.TextBox1.Text = "FB"
            text1 = "FB "
        End If
        If BlockName.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' Runs only on OK, before the node is removed, so this block's undo slot is dropped
            ' while the PB and FB counts still include it.
            undoredo_sil(TreeView1.SelectedNode.Text)
            new_rows_ = New DataGridView
            new_rows_.ColumnCount = Bloklar.ColumnCount
            new_rows_.AllowUserToAddRows = False
            ' Each removal shifts the later rows up, so a1 - Block_no stays on the next unread
            ' row. If the matches are at 1 and 2, both are read at index 1, and the next row is
            ' then read at index 1 as well.
            For a1 = 0 To Bloklar.RowCount - 1
                If Bloklar.Rows(a1 - Block_no).Cells(0).Value = text1 + search Then
                    new_rows_.Rows.Add()
                    For a2 = 0 To Bloklar.ColumnCount - 1
                        new_rows_.Rows(new_rows_.RowCount - 1).Cells(a2).Value = Bloklar.Rows(a1 - Block_no).Cells(a2).Value
                    Next
                    ' Only the first FB row carries the label Tag, so only that one is kept.
                    If text1 = "FB " And sameblock = False Then
                        sameblock = True
                        new_rows_.Rows(new_rows_.RowCount - 1).Cells(0).Tag = Bloklar.Rows(a1 - Block_no).Cells(0).Tag
                    End If

                    Bloklar.Rows.Remove(Bloklar.Rows(a1 - Block_no))
                    Block_no += 1
                End If
            Next
            ' The flag is held True only while the old node is removed, since removing it can
            ' change the selection.
            TreeviewAfterSelectBlock = True
            ' The child label texts are saved before the removal so they can be rebuilt under the
            ' new FB node.
            ReDim Childnode(TreeView1.SelectedNode.Nodes.Count - 1)
            For z = 0 To TreeView1.SelectedNode.Nodes.Count - 1
                Childnode(z) = TreeView1.SelectedNode.Nodes(z).Text
            Next
            TreeView1.SelectedNode.Remove()
            TreeviewAfterSelectBlock = False
            If text1 = "PB " Then
                Temp1 = "PB " & BlockName.NumericUpDown1.Value
                TreeView1.Nodes(0).Nodes.Item(4).Nodes.Add(Temp1)
                TextBox2.Text = Temp1 & " '" & symbol_getir(Temp1 & " (Block)") & "'"
                TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes.Item(4).Nodes(TreeView1.Nodes(0).Nodes.Item(4).Nodes.Count - 1)

            Else
                Temp1 = "FB " & BlockName.NumericUpDown1.Value
                TreeView1.Nodes(0).Nodes.Item(5).Nodes.Add(Temp1)
                TextBox2.Text = Temp1 & " '" & symbol_getir(Temp1 & " (Block)") & "'"
                TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes.Item(5).Nodes(TreeView1.Nodes(0).Nodes.Item(5).Nodes.Count - 1)
                For z = 0 To Childnode.Length - 1
                    TreeView1.SelectedNode.Nodes.Add(Childnode(z))
                Next
            End If

            ' Column 0 is rewritten with the new name rather than copied, and the saved Tag goes
            ' back on the first re-added row.
            For z = 0 To new_rows_.RowCount - 1
                Bloklar.Rows.Add()
                Bloklar.Rows(Bloklar.RowCount - 1).Cells(0).Value = Temp1
                If text1 = "FB " And sameblock = True Then
                    sameblock = False
                    Bloklar.Rows(Bloklar.RowCount - 1).Cells(0).Tag = new_rows_.Rows(0).Cells(0).Tag
                End If
                For z1 = 1 To Bloklar.ColumnCount - 1
                    Bloklar.Rows(Bloklar.RowCount - 1).Cells(z1).Value = new_rows_.Rows(z).Cells(z1).Value
                Next
            Next

            ' Records an undo slot under the new name before the grid is rebuilt and the block is
            ' reopened.
            undoredo_array_ekle(TreeView1.SelectedNode.Text)
            net_gotur()
            blok_diz()
            blok_comment()
            ' Selecting the new node opened the block before its rows were back, so it is opened again.
            blok_getir()
            TreeView1.Focus()
        End If

        Cursor = Cursors.Default
        ' Passing 0 turns window drawing back on in case it was locked.
        LockWindowUpdate(0)
        Refresh()
    End Sub
    ''' <summary>
    ''' Removes a block's undo history by moving every later slot down one place in the last
    ''' dimension of the undo arrays. ReDim Preserve can resize only that last dimension.
    ''' </summary>
    Sub undoredo_sil(ByVal blok_name As String)
        'delete işleminde SFC, Multiline comment, subroutine, st ve user sayfalarının silinmesine gerek yok.
        Dim dongu As Integer = 3 + TreeView1.Nodes(0).Nodes(4).Nodes.Count + TreeView1.Nodes(0).Nodes(5).Nodes.Count
        Dim yeni_index As Integer
        Dim bulunan_unit_no As Integer = blok_no_bul(blok_name)
        For a As Integer = bulunan_unit_no To dongu - 1
            yeni_index = a + 1
            For z As Integer = 0 To 31
                undoredo_cnt_(z, yeni_index - 1) = undoredo_cnt_(z, yeni_index)
                undoredo_max_(z, yeni_index - 1) = undoredo_max_(z, yeni_index)
                For z1 As Integer = 0 To 100
                    undoredo_index_(z, z1, 0, yeni_index - 1) = undoredo_index_(z, z1, 0, yeni_index)
                    undoredo_index_(z, z1, 1, yeni_index - 1) = undoredo_index_(z, z1, 1, yeni_index)
                    For z2 As Integer = 0 To 15
                        For z3 As Integer = 0 To 15
                            undoredo_(z, z2, z3, z1, yeni_index - 1) = undoredo_(z, z2, z3, z1, yeni_index)
                        Next
                    Next
                Next
            Next
        Next
        ' The arrays are cut back to upper bound dongu - 1 after the shift.
        ReDim Preserve undoredo_(31, 15, 15, 100, dongu - 1)
        ReDim Preserve undoredo_index_(31, 100, 1, dongu - 1)
        ReDim Preserve undoredo_cnt_(31, dongu - 1)
        ReDim Preserve undoredo_max_(31, dongu - 1)
        ' Both buttons are turned off because the remaining histories have moved slots.
        ToolStripButtonUndo.Enabled = False
        ToolStripButtonRedo.Enabled = False
    End Sub

    Private Sub DeleteToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles DeleteToolStripMenuItem1.Click
        Dim sw As Boolean
        Dim header As String
        Dim Sayi As Integer
        Dim Delete() As Integer
        ' Nothing changes unless the user confirms. Cut reaches this prompt too.
        If MsgBox(TreeView1.SelectedNode.Text + mesaj(69), MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        treeviewdoubleclikBlock = True
        Cursor = Cursors.WaitCursor
        ' Marks the project as unsaved.
        kaydedilmedi = True
        ' If the block is open in the editor, its contents are stored first so the rows below are
        ' up to date.
        If TreeView1.SelectedNode.Text = TextBox2.Text Then
            sw = True
            If data_bloklar.Visible = True Then db_gotur() : DataOrLadder(False) Else net_gotur()
        End If
        ' There is room for one matching row index per row of Bloklar.
        ReDim Delete(Bloklar.RowCount)
        header = TreeView1.SelectedNode.Text
        undoredo_sil(TreeView1.SelectedNode.Text)
        ' Keeps the text before " '", so "FB 3 'Pump'" becomes "FB 3".
        For a As Integer = 1 To header.Length
            If Mid(header, a, 1) = "'" Then header = Mid(header, 1, a - 2) : Exit For
        Next

        Dim Searh As String = header

        ' Indexes are collected in ascending order, and removal waits until the scan ends.
        For i As Integer = 0 To Bloklar.RowCount - 1
            If Searh = Bloklar.Rows.Item(i).Cells(0).Value Then
                Delete(Sayi) = i
                Sayi += 1
            End If
        Next
        ' Each earlier removal shifts later rows up by one. Matches at 2 and 5 are removed at 2
        ' and then at 4.
        For i As Integer = 0 To Sayi - 1
            Bloklar.Rows.RemoveAt(Delete(i) - i)
        Next


        TreeView1.SelectedNode.Remove()
        ' If the deleted block was open, the StartUp Block is shown. Otherwise the node named in
        ' TextBox2 is selected again from the root's children or grandchildren, and GoTo leaves
        ' both loops.
        If sw = True Then
            TextBox2.Text = "StartUp Block"
            blok_getir()
            TreeView1.SelectedNode = TreeView1.Nodes.Item(0).Nodes.Item(0)
        Else
            For i As Integer = 0 To TreeView1.Nodes(0).Nodes.Count - 1
                If TextBox2.Text = TreeView1.Nodes(0).Nodes(i).Text Then TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(i) : Exit For

                For i1 As Integer = 0 To TreeView1.Nodes(0).Nodes(i).Nodes.Count - 1
                    If TextBox2.Text = TreeView1.Nodes(0).Nodes(i).Nodes(i1).Text Then TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(i).Nodes(i1) : GoTo son
                Next
            Next

        End If
son:
        TreeView1.Focus()

        treeviewdoubleclikBlock = False
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copy runs first, so the clipboard holds the block before Delete asks for confirmation and
    ''' removes it.
    ''' </summary>
    Private Sub CutToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem3.Click
        CopyToolStripMenuItem.PerformClick()
        DeleteToolStripMenuItem1.PerformClick()
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        Cursor = Cursors.WaitCursor
        ' The open editor is stored so the copy includes unsaved edits.
        If data_bloklar.Visible = False Then net_gotur() Else db_gotur()
        Dim header As String = TreeView1.SelectedNode.Text
        For a As Integer = 1 To header.Length
            If Mid(header, a, 1) = "'" Then header = Mid(header, 1, a - 2) : Exit For
        Next
        Dim text2 As String = ""
        Dim fb_flag As Boolean = False
        ' Each row becomes cells 1 to 258, each ended by "§", and then "¶". The first FB row adds
        ' its label Tag before the "¶", so field 258 of a row is the Tag or empty.
        For z As Integer = 0 To Bloklar.RowCount - 1
            If Bloklar.Rows(z).Cells(0).Value = header Then
                For z1 As Integer = 1 To 258
                    text2 &= Bloklar.Rows(z).Cells(z1).Value & "§"
                Next
                If Bloklar.Rows(z).Cells(0).Value.ToString.StartsWith("FB") And fb_flag = False Then
                    text2 &= Bloklar.Rows(z).Cells(0).Tag
                    fb_flag = True
                End If
                text2 += "¶"
            End If
        Next
        ' A custom clipboard format name is used, and only Paste reads it.
        Clipboard.SetData("Ladder_Lad_Block", text2)
        Cursor = Cursors.Default
    End Sub

    Private Sub PasteToolStripMenuItem__Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem_.Click
        ' Paste replaces every row of the selected block with the clipboard rows, renamed to that
        ' block.
        If Not Clipboard.ContainsData("Ladder_Lad_Block") Then Exit Sub
        kaydedilmedi = True
        If data_bloklar.Visible = True Then db_gotur() : DataOrLadder(False) Else net_gotur()
        Dim Delete() As Integer
        ReDim Delete(Bloklar.RowCount)
        Dim header As String = TreeView1.SelectedNode.Text
        For a As Integer = 1 To header.Length
            If Mid(header, a, 1) = "'" Then header = Mid(header, 1, a - 2) : Exit For
        Next

        Dim Sayi As Integer = 0

        For j As Integer = 0 To Bloklar.RowCount - 1
            If header = Bloklar.Rows.Item(j).Cells(0).Value Then
                Delete(Sayi) = j
                Sayi += 1
            End If
        Next

        ' Removes the collected rows, using the same index shift as Delete.
        For j As Integer = 0 To Sayi - 1

            Bloklar.Rows.Remove(Bloklar.Rows(Delete(j) - j))
        Next

        ' The text ends with "¶", so the last split piece is empty and is skipped.
        Dim paste_data() As String = Split(Clipboard.GetData("Ladder_Lad_Block"), "¶")
        Dim fb_flag As Boolean = False
        For z As Integer = 0 To paste_data.Length - 2
            Bloklar.Rows.Add()
            Bloklar.Rows(Bloklar.RowCount - 1).Cells(0).Value = header
            Dim paste_data1() As String = Split(paste_data(z), "§")
            ' Pieces 0 to 257 fill cells 1 to 258. Piece 258 is the Tag field and is left out
            ' here.
            For z1 As Integer = 0 To paste_data1.Length - 2
                Bloklar.Rows(Bloklar.RowCount - 1).Cells(z1 + 1).Value = paste_data1(z1)
            Next
            ' Only when the target is an FB block, its child labels are rebuilt from the first
            ' pasted row's Tag. The piece after the last ";" is empty and is skipped. A Tag from
            ' an FB block is ignored when pasting into a PB block.
            If Bloklar.Rows(Bloklar.RowCount - 1).Cells(0).Value.ToString.StartsWith("FB") And fb_flag = False Then
                fb_flag = True
                TreeView1.SelectedNode.Nodes.Clear()
                Bloklar.Rows(Bloklar.RowCount - 1).Cells(0).Tag = paste_data1(258)
                If Bloklar.Rows(Bloklar.RowCount - 1).Cells(0).Tag <> "" Then
                    Dim label_data() As String = Split(Bloklar.Rows(Bloklar.RowCount - 1).Cells(0).Tag, ";")
                    For z1 As Integer = 0 To label_data.Length - 2
                        TreeView1.SelectedNode.Nodes.Add(label_data(z1))
                    Next
                End If
            End If
        Next

        ' The pasted block becomes the open block and is reloaded into the editor.
        TextBox2.Text = TreeView1.SelectedNode.Text
        blok_diz()
        blok_getir()
        TreeView1.Focus()
    End Sub

End Class
