' Adds new program, function and data blocks from the block tree and keeps the function-block
' parameter and block-symbol text in step with the grids. The Bloklar grid is the store: each
' block has one or more rows whose first column holds the block name. TreeView1 is rebuilt from
' that grid after a block is added, and parameter edits are written back into the Tag of the
' block's first row through ParametreKaydet. Each handler acts on TreeView1.SelectedNode, so the
' right node must be selected before a menu command runs.
Imports System.Net.Sockets
Imports System.IO.Ports
Imports System.Windows.Forms
Imports Renci.SshNet

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The block open in the editor is saved first, by the data or network routine matching the
    ''' visible view, so its edits are kept before the selection moves to the new block. After one
    ''' branch runs, SelectedNode is the new block node, so the later category tests fail and only
    ''' one block is created per click.
    ''' </summary>
    Private Sub WewqeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WewqeToolStripMenuItem.Click
        Dim xxx As Integer
        Dim blok_name As String
        Dim blok_name2 As String
        Dim ilk As String
        Dim deger() As String
        Dim kk As Integer
        Me.Cursor = Cursors.WaitCursor
        kaydedilmedi = True
        If data_bloklar.Visible = False Then
            net_gotur()
        Else
            db_gotur()
        End If
        blok_name = ""
        If TreeView1.SelectedNode.Text = "Program Block" Then
            ' More than 255 existing program blocks refuses the add, so at most 256 can exist
            ' after it.
            If TreeView1.Nodes(0).Nodes(4).Nodes.Count > 255 Then
                Me.Cursor = Cursors.Default
                MsgBox(mesaj(66))
                Exit Sub
            End If
            ' BosBlokName gives an empty string when no free name is left, and that aborts before
            ' any row is added.
            blok_name = BosBlokName("PB")
            If blok_name = "" Then
                Me.Cursor = Cursors.Default
                MsgBox(mesaj(67))
                Exit Sub
            End If
            Bloklar.Rows.Add()
            Bloklar.Rows(Bloklar.RowCount - 1).Cells(0).Value = blok_name
            Bloklar.Rows(Bloklar.RowCount - 1).Cells(1).Value = 0
            Bloklar.Rows(Bloklar.RowCount - 1).Cells(2).Value = "Network Comment:"
            ' The subtree is rebuilt from the grid after blok_diz, so node order follows the row
            ' order it leaves.
            blok_diz()
            TreeView1.Nodes(0).Nodes(4).Nodes.Clear()
            ilk = ""
            For xxx = 0 To Bloklar.RowCount - 1
                If Mid(Bloklar.Rows(xxx).Cells(0).Value, 1, 2) = "PB" Then
                    blok_name2 = Bloklar.Rows(xxx).Cells(0).Value
                    ' A block with several rows yields one node, because only a name different
                    ' from the previous row's is added; rows PB1, PB1, PB2 give nodes PB1 and PB2.
                    If ilk <> blok_name2 Then
                        ilk = blok_name2
                        TreeView1.Nodes(0).Nodes(4).Nodes.Add(Bloklar.Rows(xxx).Cells(0).Value)
                    End If
                End If
            Next
            ' If no node matches, the category node stays selected.
            For xxx = 0 To TreeView1.Nodes(0).Nodes(4).Nodes.Count - 1
                If blok_name = TreeView1.Nodes(0).Nodes(4).Nodes(xxx).Text Then
                    TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(4).Nodes(xxx)
                    Exit For
                End If
            Next
        End If
        If TreeView1.SelectedNode.Text = "Function Block" Then
            If TreeView1.Nodes(0).Nodes(5).Nodes.Count > 255 Then
                Me.Cursor = Cursors.Default
                MsgBox(mesaj(66))
                Exit Sub
            End If
            blok_name = BosBlokName("FB")
            If blok_name = "" Then
                Me.Cursor = Cursors.Default
                MsgBox(mesaj(67))
                Exit Sub
            End If
            Bloklar.Rows.Add()
            Bloklar.Rows(Bloklar.RowCount - 1).Cells(0).Value = blok_name
            Bloklar.Rows(Bloklar.RowCount - 1).Cells(1).Value = 0
            Bloklar.Rows(Bloklar.RowCount - 1).Cells(2).Value = "Network Comment:"
            ' Function-block rows also blank every column from index 3 on.
            For xxx = 3 To Bloklar.ColumnCount - 1
                Bloklar.Rows(Bloklar.RowCount - 1).Cells(xxx).Value = ""
            Next
            blok_diz()
            TreeView1.Nodes(0).Nodes(5).Nodes.Clear()
            ilk = ""
            For xxx = 0 To Bloklar.RowCount - 1
                If Mid(Bloklar.Rows(xxx).Cells(0).Value, 1, 2) = "FB" Then
                    blok_name2 = Bloklar.Rows(xxx).Cells(0).Value
                    If ilk <> blok_name2 Then
                        ilk = blok_name2
                        TreeView1.Nodes(0).Nodes(5).Nodes.Add(Bloklar.Rows(xxx).Cells(0).Value)
                        ' Parameters are rebuilt from the Tag that ParametreKaydet writes as
                        ' "text;" per child. Its trailing semicolon leaves an empty last piece,
                        ' hence Length - 2: "Temp0.X;Temp1.W;" splits into three parts and adds
                        ' two children.
                        If Not Bloklar.Rows(xxx).Cells(0) Is Nothing Then
                            If Bloklar.Rows(xxx).Cells(0).Tag <> "" Then
                                deger = Split(Bloklar.Rows(xxx).Cells(0).Tag, ";")
                                For kk = 0 To deger.Length - 2
                                    TreeView1.Nodes(0).Nodes(5).Nodes(TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1).Nodes.Add(deger(kk))
                                Next
                            End If
                        End If
                    End If
                End If
            Next
            For xxx = 0 To TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1
                If blok_name = TreeView1.Nodes(0).Nodes(5).Nodes(xxx).Text Then
                    TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(5).Nodes(xxx)
                    Exit For
                End If
            Next
        End If
        If TreeView1.SelectedNode.Text = "Data Block" Then
            ' The data-block limit is one lower: more than 254 existing blocks refuses the add,
            ' allowing 255.
            If TreeView1.Nodes(0).Nodes(6).Nodes.Count > 254 Then
                Me.Cursor = Cursors.Default
                MsgBox(mesaj(68))
                Exit Sub
            End If
            blok_name = BosBlokName("DB")
            If blok_name = "" Then
                Me.Cursor = Cursors.Default
                MsgBox(mesaj(67))
                Exit Sub
            End If
            Bloklar.Rows.Add()
            Bloklar.Rows(Bloklar.RowCount - 1).Cells(0).Value = blok_name
            Bloklar.Rows(Bloklar.RowCount - 1).Cells(1).Value = 0
            Bloklar.Rows(Bloklar.RowCount - 1).Cells(2).Value = "Block Comment:"
            blok_diz()
            TreeView1.Nodes(0).Nodes(6).Nodes.Clear()
            ilk = ""
            For xxx = 0 To Bloklar.RowCount - 1
                If Mid(Bloklar.Rows(xxx).Cells(0).Value, 1, 2) = "DB" Then
                    blok_name2 = Bloklar.Rows(xxx).Cells(0).Value
                    If ilk <> blok_name2 Then
                        ilk = blok_name2
                        TreeView1.Nodes(0).Nodes(6).Nodes.Add(Bloklar.Rows(xxx).Cells(0).Value)
                    End If
                End If
            Next
            For xxx = 0 To TreeView1.Nodes(0).Nodes(6).Nodes.Count - 1
                If blok_name = TreeView1.Nodes(0).Nodes(6).Nodes(xxx).Text Then
                    TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(6).Nodes(xxx)
                    Exit For
                End If
            Next
        End If
        blok_comment()
        TextBox2.Text = blok_name
        ' Only program and function blocks get an undo slot; data blocks have none.
        If (blok_name.StartsWith("FB") Or (blok_name.StartsWith("PB"))) Then
            undoredo_array_ekle(blok_name)
        End If
        ' A name beginning with D opens the data view, any other the ladder view.
        If blok_name.StartsWith("D") Then
            db_getir()
            DataOrLadder(True)
        Else
            blok_getir()
            DataOrLadder(False)
        End If
        TreeView1.Focus()
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Grows the undo arrays to one slot per program or function block plus 3, using the current
    ''' tree counts. The slot index must be the last dimension because ReDim Preserve can only
    ''' resize that one. For a new function block the resize alone makes room. For a program block,
    ''' the slots from the first function block upward are moved up one so a program slot fits in
    ''' front of them.
    ''' </summary>
    Friend Sub undoredo_array_ekle(ByVal blok_name As String)
        Dim deger2 As Integer
        deger2 = 3 + TreeView1.Nodes(0).Nodes(4).Nodes.Count + TreeView1.Nodes(0).Nodes(5).Nodes.Count

        ReDim Preserve undoredo_(31, 15, 15, 100, deger2)
        ReDim Preserve undoredo_index_(31, 100, 1, deger2)
        ReDim Preserve undoredo_cnt_(31, deger2)
        ReDim Preserve undoredo_max_(31, deger2)

        If blok_name.StartsWith("PB") Then
            ' With no function blocks there is nothing to move, and the resize is enough.
            If TreeView1.Nodes(0).Nodes(5).Nodes.Count = 0 Then
                Exit Sub
            End If
            Dim deger3 As Integer
            ' Slot where the first function block begins: its block number from blok_no_bul minus
            ' 1.
            deger3 = blok_no_bul(TreeView1.Nodes(0).Nodes(5).Nodes(0).Text) - 1
            Dim bb, cc, dd, ff, gg, hh As Integer
            ' Copies run from the top slot downward, so each source is read before it is
            ' overwritten. With deger2 = 6 and deger3 = 4, bb = 4 copies slot 5 into 6, then bb =
            ' 5 copies slot 4 into 5.
            For bb = deger3 To deger2 - 1
                Dim uu As Integer
                uu = deger2 - (bb - deger3)
                For cc = 0 To 31
                    undoredo_cnt_(cc, uu) = undoredo_cnt_(cc, uu - 1)
                    undoredo_max_(cc, uu) = undoredo_max_(cc, uu - 1)
                    For dd = 0 To 100
                        undoredo_index_(cc, dd, 0, uu) = undoredo_index_(cc, dd, 0, uu - 1)
                        undoredo_index_(cc, dd, 1, uu) = undoredo_index_(cc, dd, 1, uu - 1)
                        For ff = 0 To 15
                            For gg = 0 To 15
                                undoredo_(cc, ff, gg, dd, uu) = undoredo_(cc, ff, gg, dd, uu - 1)
                            Next
                        Next
                    Next
                Next
            Next
            ' The freed slot at deger3 is emptied across all 32 × 16 × 16 × 101 entries and its
            ' counters, giving the new program block a blank history.
            For bb = 0 To 31
                undoredo_cnt_(bb, deger3) = 0
                undoredo_max_(bb, deger3) = 0
                For cc = 0 To 100
                    undoredo_index_(bb, cc, 0, deger3) = 0
                    undoredo_index_(bb, cc, 1, deger3) = 0
                    For dd = 0 To 15
                        For ff = 0 To 15
                            undoredo_(bb, dd, ff, cc, deger3) = ""
                        Next
                    Next
                Next
            Next

        End If
    End Sub
    ''' <summary>
    ''' The chosen type becomes the suffix X, B, W or D. The number is the current child count, so
    ''' children stay Temp0 to Tempn-1. The Tag is rewritten even when the dialog is cancelled, from
    ''' the unchanged tree.
    ''' </summary>
    Private Sub AddInputOutputToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddInputOutputToolStripMenuItem.Click
        If FBAddParameter.ShowDialog = Windows.Forms.DialogResult.OK Then
            If FBAddParameter.RadioButton4.Checked Then
                TreeView1.SelectedNode.Nodes.Add("Temp" & TreeView1.SelectedNode.Nodes.Count & ".X")
            ElseIf FBAddParameter.RadioButton1.Checked Then
                TreeView1.SelectedNode.Nodes.Add("Temp" & TreeView1.SelectedNode.Nodes.Count & ".B")
            ElseIf FBAddParameter.RadioButton2.Checked Then
                TreeView1.SelectedNode.Nodes.Add("Temp" & TreeView1.SelectedNode.Nodes.Count & ".W")
            Else
                TreeView1.SelectedNode.Nodes.Add("Temp" & TreeView1.SelectedNode.Nodes.Count & ".D")
            End If
            TreeView1.SelectedNode.Expand()
        End If
        ParametreKaydet()
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click

        Dim secili_inx As Integer
        Dim secili_isim As String
        Dim sec_node As TreeNode
        Dim kk As Integer
        Dim deger() As String

        ' The parent is kept before removal so it can be selected afterwards and its children
        ' renumbered.
        secili_inx = TreeView1.SelectedNode.Index
        secili_isim = TreeView1.SelectedNode.Text
        sec_node = TreeView1.SelectedNode.Parent

        TreeView1.SelectedNode.Remove()
        TreeView1.SelectedNode = sec_node
        ' Renumbering keeps names consecutive and keeps each type suffix: Temp0.X, Temp1.W,
        ' Temp2.D with Temp1 removed becomes Temp0.X, Temp1.D. It needs a dot in every child's
        ' text, or deger(1) does not exist.
        For kk = 0 To TreeView1.SelectedNode.Nodes.Count - 1
            deger = Split(TreeView1.SelectedNode.Nodes(kk).Text, ".")
            TreeView1.SelectedNode.Nodes(kk).Text = "Temp" & kk & "." & deger(1)
        Next
        ParametreKaydet()
    End Sub

    ''' <summary>
    ''' Inserts a parameter before the selected one. The number given at insert is replaced by the
    ''' renumbering below, which sets every sibling to its position.
    ''' </summary>
    Private Sub InsertToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertToolStripMenuItem2.Click


        Dim kk As Integer
        Dim kds() As String
        If FBAddParameter.ShowDialog = Windows.Forms.DialogResult.OK Then
            If FBAddParameter.RadioButton4.Checked Then
                TreeView1.SelectedNode.Parent.Nodes.Insert(TreeView1.SelectedNode.Index, "Temp" & TreeView1.SelectedNode.Nodes.Count & ".X")
            ElseIf FBAddParameter.RadioButton1.Checked Then
                TreeView1.SelectedNode.Parent.Nodes.Insert(TreeView1.SelectedNode.Index, "Temp" & TreeView1.SelectedNode.Nodes.Count & ".B")
            ElseIf FBAddParameter.RadioButton2.Checked Then
                TreeView1.SelectedNode.Parent.Nodes.Insert(TreeView1.SelectedNode.Index, "Temp" & TreeView1.SelectedNode.Nodes.Count & ".W")
            Else
                TreeView1.SelectedNode.Parent.Nodes.Insert(TreeView1.SelectedNode.Index, "Temp" & TreeView1.SelectedNode.Nodes.Count & ".D")
            End If
        Else
            Exit Sub
        End If
        For kk = 0 To TreeView1.SelectedNode.Parent.Nodes.Count - 1
            kds = Split(TreeView1.SelectedNode.Parent.Nodes(kk).Text, ".")
            TreeView1.SelectedNode.Parent.Nodes(kk).Text = "Temp" & kk & "." & kds(1)
        Next
        ParametreKaydet()
    End Sub
    Private Sub SymbolToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymbolToolStripMenuItem.Click
        Dim simbol() As String
        Dim yazi As Object
        Dim simbol_isim As String
        ' Node text has the form name 'symbol'. Splitting on space-quote and dropping the last
        ' character of the second part gives the current symbol as the prompt's default.
        simbol = Split(TreeView1.SelectedNode.Text, " '")
        simbol_isim = ""
        If simbol.Length >= 2 Then
            simbol_isim = Mid(simbol(1), 1, simbol(1).Length - 1)
        End If
        yazi = InputBox(ObjectNameList(507), ObjectNameList(508), simbol_isim)
        ' An empty answer leaves the node unchanged, and an answer over 20 characters is discarded
        ' without a message.
        If yazi <> "" Then
            If yazi.ToString.Length > 20 Then
                Exit Sub
            End If
            TreeView1.SelectedNode.Text = simbol(0) & " '" & yazi & "'"
        End If
    End Sub
    ''' <summary>
    ''' Writes the children of a block node into the Tag of the block's first grid row, where the
    ''' function-block tree rebuild reads them. A level-3 selection is a parameter, so its parent is
    ''' the block. Otherwise the selected node itself is used, which is the case after a delete
    ''' selects the parent. The text before the quoted symbol must equal the row's name, or nothing
    ''' is written.
    ''' </summary>
    Public Sub ParametreKaydet()
        Dim isim() As String
        Dim kk, xx As Integer
        If TreeView1.SelectedNode.Level = 3 Then
            isim = Split(TreeView1.SelectedNode.Parent.Text, " '")
            For xx = 0 To Bloklar.RowCount - 1
                If isim(0) = Bloklar.Rows(xx).Cells(0).Value.ToString Then
                    Bloklar.Rows(xx).Cells(0).Tag = ""
                    For kk = 0 To TreeView1.SelectedNode.Parent.Nodes.Count - 1
                        Bloklar.Rows(xx).Cells(0).Tag &= TreeView1.SelectedNode.Parent.Nodes(kk).Text & ";"
                    Next
                    Exit Sub
                End If
            Next
        Else
            isim = Split(TreeView1.SelectedNode.Text, " '")
            For xx = 0 To Bloklar.RowCount - 1
                If isim(0) = Bloklar.Rows(xx).Cells(0).Value.ToString Then
                    Bloklar.Rows(xx).Cells(0).Tag = ""
                    For kk = 0 To TreeView1.SelectedNode.Nodes.Count - 1
                        Bloklar.Rows(xx).Cells(0).Tag &= TreeView1.SelectedNode.Nodes(kk).Text & ";"
                    Next
                    Exit Sub
                End If
            Next
        End If
    End Sub
    Private Sub BlockSymbolToolStripMenuItem_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlockSymbolToolStripMenuItem.DropDownOpening
        Dim deger2() As String

        ' Prefills the box with the text between the first two quote marks, or empty when the node
        ' has no symbol.
        deger2 = Split(TreeView1.SelectedNode.Text, "'")
        If deger2.Length >= 2 Then
            SymbolToolStripTextBox.Text = deger2(1)
        Else
            SymbolToolStripTextBox.Text = ""
        End If
    End Sub

    ' Mono's drop-down takes the Enter key down and closes: the key up still reaches the box.
    Private Sub SymbolToolStripTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SymbolToolStripTextBox.KeyDown, SymbolToolStripTextBox.KeyUp
        Dim xxx As Integer
        If e.KeyData = Keys.Enter Then
            Blok.Hide()
            ' The name part is trimmed and given one trailing space, so both "PB1 'x'" and "PB1"
            ' give "PB1 ", matching the "PB1 (Block)" key in the symbol grid.
            Dim deger() As String = Split(TreeView1.SelectedNode.Text, "'")
            deger(0) = Trim(deger(0)) & " "
            ' The name box of the open block follows its node, or net_gotur no longer finds the block to save it.
            If TextBox2.Text = TreeView1.SelectedNode.Text Then TextBox2.Text = deger(0) & "'" & SymbolToolStripTextBox.Text & "'"
            ' The last grid row is not checked. An existing entry has its symbol replaced.
            ' Otherwise a new row is added, so when both the key-down and key-up events fire, the
            ' second finds the row the first added.
            For xxx = 0 To DataGridView3.RowCount - 2
                If DataGridView3.Rows(xxx).Cells(0).Value = deger(0) & "(Block)" Then
                    DataGridView3.Rows(xxx).Cells(1).Value = SymbolToolStripTextBox.Text
                    TreeView1.SelectedNode.Text = deger(0) & "'" & SymbolToolStripTextBox.Text & "'"
                    symbol_gotur()
                    Exit Sub
                End If
            Next
            DataGridView3.Rows.Add(deger(0) & "(Block)", SymbolToolStripTextBox.Text, "")
            symbol_gotur()
            TreeView1.SelectedNode.Text = deger(0) & "'" & SymbolToolStripTextBox.Text & "'"
        End If
    End Sub
End Class
