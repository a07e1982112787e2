' Lets the user find an address in the reference tree, list where it is used, jump from a usage
' row to the matching ladder cell, and keep the symbol table's addresses normalized and unique.
' Button1_Click, also fired by Enter in TextBox4, selects the matching TreeView2 node, and that
' selection raises AfterSelect. AfterSelect strips the node's comment, looks up the symbol through
' symbol_getir and passes both to GetUsage. symbol_getir reads SymbolArr, which symbol_gotur fills
' from DataGridView3's address column, so the two must keep the same row order. Double-clicking a
' usage row in DataGridView2 parses its position text and moves the ladder view to that cell.
Imports System
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.io
Imports System.io.Ports
Imports System.Threading.Thread
Imports RtuServer
Imports RtuSlave
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports System.Net.Sockets
Imports Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Array
Imports System.ComponentModel
Imports dbAutoTrack.PDFWriter
Imports Renci.SshNet

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Enter in the search box runs the same search as the button.
    ''' </summary>
    Private Sub TextBox4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox4.KeyDown
        If e.KeyData = Keys.Enter Then Button1.PerformClick()
    End Sub

    ''' <summary>
    ''' Searches TreeView2 down to three levels for the normalized address and selects the first
    ''' match, which raises AfterSelect. Top-level nodes are compared by their whole text, deeper
    ''' nodes by their address part only.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        TextBox4.Text = AdressDuzelt(TextBox4.Text)
        Dim i, j, k As Integer
        Dim bol() As String
        For i = 0 To TreeView2.Nodes.Count - 1 Step 1
            If TextBox4.Text = TreeView2.Nodes(i).Text Then
                TreeView2.Focus()
                TreeView2.SelectedNode = TreeView2.Nodes(i)
                TreeView2.SelectedNode.Expand()
                Exit Sub
            End If
            For j = 0 To TreeView2.Nodes(i).Nodes.Count - 1 Step 1
                ' Keeps the text before the first apostrophe and drops its last character, the
                ' space before the comment, so "I0.0 'Start'" gives "I0.0". A node with no
                ' apostrophe also loses its last character.
                bol = Split(TreeView2.Nodes(i).Nodes(j).Text, "'")
                bol(0) = Mid(bol(0), 1, bol(0).Length - 1)
                If TextBox4.Text = bol(0) Then
                    TreeView2.Focus()
                    TreeView2.SelectedNode = TreeView2.Nodes(i).Nodes(j)
                    TreeView2.SelectedNode.Expand()
                    Exit Sub
                End If
                For k = 0 To TreeView2.Nodes(i).Nodes(j).Nodes.Count - 1 Step 1
                    bol = Split(TreeView2.Nodes(i).Nodes(j).Nodes(k).Text, "'")
                    bol(0) = Mid(bol(0), 1, bol(0).Length - 1)
                    If TextBox4.Text = bol(0) Then
                        TreeView2.Focus()
                        TreeView2.SelectedNode = TreeView2.Nodes(i).Nodes(j).Nodes(k)
                        TreeView2.SelectedNode.Expand()
                        Exit Sub
                    End If
                Next
            Next
        Next
    End Sub
    Private Sub TreeView2_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView2.AfterSelect
        DataGridView2.Rows.Clear()
        ' Root-level nodes are group headings, so the usage grid stays empty for them.
        If TreeView2.SelectedNode.Level = 0 Then Exit Sub
        On Error Resume Next
        If TreeView2.SelectedNode.Text = String.Empty Then Exit Sub
        Dim A As String
        Dim i As Integer
        Dim usg As String = TreeView2.SelectedNode.Text
        ' Cuts at the first apostrophe, dropping it and the character before it, so "M1.0 'Motor'"
        ' becomes "M1.0". Text without an apostrophe is kept whole.
        For i = 1 To usg.Length()
            If Mid(usg, i, 1) = "'" Then
                usg = Mid(usg, 1, i - 2)
                Exit For
            End If
        Next
        A = usg
        Dim block As Boolean
        ' Children of the three block groups get "(Block)" appended and the block flag set. The
        ' suffixed text is what goes to both symbol_getir and GetUsage.
        If TreeView2.SelectedNode.Parent.Text = "Program Block" Or TreeView2.SelectedNode.Parent.Text = "Function Block" Or TreeView2.SelectedNode.Parent.Text = "Data Block" Then
            usg = usg & "(Block)"
            block = True
        End If


        GetUsage(usg, symbol_getir(usg), block)
    End Sub



    ''' <summary>
    ''' Rebuilds the cache from column 0 of the symbol rows, skipping the last grid row, which is
    ''' the empty new row. Index i in SymbolArr matches row i of DataGridView3, and symbol_getir
    ''' depends on that.
    ''' </summary>
    Friend Sub symbol_gotur()
        On Error Resume Next
        Dim i As Integer
        SymbolArr.Clear()
        SymbolArr.TrimToSize()

        For i = 0 To DataGridView3.RowCount - 2 Step 1
            SymbolArr.Add(DataGridView3.Rows(i).Cells(0).Value)
        Next
    End Sub
    ''' <summary>
    ''' Returns the symbol text for an address, or an empty string when none is found or any step
    ''' fails.
    ''' </summary>
    Function symbol_getir(ByVal element As String)
        On Error GoTo HataBulundu
        Dim i, j, ind As Integer
        Dim blk_ins As String
        Dim element_split() As String
        Dim blk_adi As Boolean
        If SymbolArr.Count = 0 Then symbol_gotur()

        ' Addresses that start with D but not DB are looked up in the data block table Bloklar. DB
        ' addresses fall through to the symbol table.
        If element.StartsWith("D") Then
            If element.StartsWith("DB") Then
            Else
                element_split = Split(element, ".")
                ' Builds the block name from the part before the first dot, minus its leading
                ' letter, so an address such as "D5.X0" gives "DB 5".
                blk_ins = "DB " & Mid(element_split(0), 2, element_split(0).Length - 1)
                ' Rows from 4 on are searched, with entries in columns 3 to 258 stored as address
                ' and symbol separated by "Æ". An empty cell ends the entries. A row that no
                ' longer matches after the block's row ends the search. Both cases return an empty
                ' result.
                For i = 4 To Bloklar.RowCount - 1 Step 1
                    If blk_ins = Bloklar.Rows(i).Cells(0).Value Then
                        blk_adi = True
                        For j = 3 To 258 Step 1
                            If Bloklar.Rows(i).Cells(j).Value = "" Then Return ""
                            element_split = Split(Bloklar.Rows(i).Cells(j).Value, "Æ")
                            If element = element_split(0) Then
                                Return element_split(1)
                            End If
                        Next
                    Else
                        If blk_adi = True Then
                            Return ""
                        End If
                    End If
                Next
                ' Reached when no row named the block.
                GoTo HataBulundu
            End If
        End If
        ind = SymbolArr.IndexOf(element)
        If ind = -1 Then Return ""
        ' An index beyond the grid means the cache is out of date, so the stale entry is dropped
        ' and nothing is returned.
        If ind > DataGridView3.RowCount - 1 Then
            SymbolArr.RemoveAt(ind)
            Return ""
        End If
        Return DataGridView3.Rows(ind).Cells(1).Value
HataBulundu:
        Return ""
    End Function


    ''' <summary>
    ''' Opens the ladder view at the instruction a usage row points to. Column 1 holds the block
    ''' name with its comment, and column 2 holds the position.
    ''' </summary>
    Private Sub DataGridView2_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView2.CellMouseDoubleClick
        DataOrLadder(False)
        TabControl1.SelectedIndex = 0
        Dim adr As String
        Dim net, i, j, k, yeri As Integer
        Dim aralik As System.Drawing.Rectangle
        Dim usg As String
        Dim bol() As String
        With DataGridView2
            net = .CurrentCellAddress.Y
            adr = .Rows(net).Cells(1).Value
            bol = Split(adr, " '")
            adr = bol(0)
            ' Looks for the block under TreeView1's first root, among its children and then one
            ' level deeper. The first node whose text starts with the address is selected.
            For i = 0 To TreeView1.Nodes(0).Nodes.Count - 1 Step 1
                If TreeView1.Nodes(0).Nodes(i).Text.StartsWith(adr) Then
                    TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(i)
                    Exit For
                Else
                    For j = 0 To TreeView1.Nodes(0).Nodes(i).Nodes.Count - 1 Step 1
                        If TreeView1.Nodes(0).Nodes(i).Nodes(j).Text.StartsWith(adr) Then
                            TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(i).Nodes(j)
                            GoTo sec
                        End If
                    Next
                End If
            Next
sec:
            ' Parses the position as network, row and column, each 1-based in the text and made
            ' 0-based here. For "3:R5C2", net_no is 2, and yeri is 4, skipping the colon and the
            ' character after it. The C at position 5 gives k = 4, and j = 1.
            usg = .Rows(net).Cells(2).Value
            For i = 1 To usg.Length
                If Mid(usg, i, 1) = ":" Then net_no = Mid(usg, 1, i - 1) - 1 : Exit For
            Next
            yeri = i + 2
            ' Set before the tab change, so anything that change triggers sees it set.
            net_götür_close = True
            TabControl2.SelectedIndex = net_no
            For i = 2 To usg.Length
                If Mid(usg, i, 1) = "C" Then k = Mid(usg, yeri, i - yeri) - 1 : Exit For
            Next
            yeri = i + 1
            j = Mid(usg, yeri, usg.Length - yeri + 1) - 1
            ' Raised only while the ladder cell is selected and its usage read, then lowered
            ' again.
            BlokGetSelectedIns = True
            DataGridView4.CurrentCell = (DataGridView4.Item(j, k))
            ' DataGridView5 holds the instruction text at the same cell position as DataGridView4.
            ' An empty cell clears the reference grid instead.
            If DataGridView5.Rows(DataGridView4.CurrentCell.RowIndex).Cells(DataGridView4.CurrentCell.ColumnIndex).Value <> "" Then
                GetUsageForSelectedInstruction(DataGridView5.Rows(DataGridView4.CurrentCell.RowIndex).Cells(DataGridView4.CurrentCell.ColumnIndex).Value)

            Else
                ReferansDTGrid.Rows.Clear()
            End If

            BlokGetSelectedIns = False
            reload()
            DataGridView4.Focus()
            ' Only the scrolling below runs with errors ignored.
            On Error Resume Next
            ' The display rectangle gives the cell's offset inside the grid. With scroll 100, grid
            ' top 20, cell Y 300 and panel height 400, the new value is 100 + 20 + 300 − 200 =
            ' 220, then limited to the range 0 to Maximum.
            aralik = DataGridView4.GetCellDisplayRectangle(j, k, True)
            ' Scrolls so the cell sits about half the panel height from the top.
            ' Mono's Focus leaves the panel scrolled (Windows shows the grid's top first): a cell near the top scrolls to 0.
            LadderPanel.VerticalScroll.Value = Min(LadderPanel.VerticalScroll.Maximum, Max(0, LadderPanel.VerticalScroll.Value + DataGridView4.Top + aralik.Location.Y - SplitContainer6.Panel2.Height / 2))
        End With


    End Sub

    ''' <summary>
    ''' Normalizes a typed address, drops the row when the address is empty or already present, and
    ''' marks the symbol table as changed.
    ''' </summary>
    Private Sub DataGridView3_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView3.CellEndEdit
        On Error Resume Next
        Dim i As Integer
        With DataGridView3
            ' Mono ends the edit of the new row before the typed value is in it: the row is checked
            ' once the edit is over (sent again with the form as sender).
            If sender IsNot Me AndAlso .Rows(e.RowIndex).IsNewRow Then BeginInvoke(New DataGridViewCellEventHandler(AddressOf DataGridView3_CellEndEdit), Me, e) : Exit Sub
            ' The re-sent call has the form as sender, so it is not queued again. Only the address
            ' column goes through the checks below.
            If e.ColumnIndex = 0 Then
                Dim kont As String = AdressDuzelt(.Rows(e.RowIndex).Cells(0).Value)
                ' An address that normalizes to empty removes the row and moves the cursor to the
                ' new row at the end.
                If kont = "" Then .Rows.Remove(.Rows(e.RowIndex)) : .CurrentCell = .Rows(.RowCount - 1).Cells(0) : Exit Sub
                For i = 0 To .RowCount - 3 Step 1
                    ' On a duplicate, the edited row is removed and the existing row with that
                    ' address is selected.
                    If kont = .Rows(i).Cells(0).Value Then
                        .Rows.Remove(.Rows(e.RowIndex))
                        .CurrentCell = .Rows(i).Cells(0)
                        Exit Sub
                    End If
                Next
                DataGridView3.Rows(e.RowIndex).Cells(0).Value = kont
            End If
            ' Column 0 is locked everywhere but the new row, so an address can only be typed into
            ' a fresh row. This is what lets the duplicate check below skip the last two rows.
            ' Mono edits no cell of a read-only column, so the cells are locked one by one.
            .Rows(e.RowIndex).Cells(0).ReadOnly = Not .Rows(e.RowIndex).IsNewRow
            ' Set after every completed edit, in any column.
            SymbolChanged = True

        End With
    End Sub

    ' A row put into the symbol table gets its address locked; the new row stays open for one.
    Private Sub DataGridView3_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView3.RowsAdded
        ' Loops over the whole range because one event can report several rows added at once.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            DataGridView3.Rows(i).Cells(0).ReadOnly = Not DataGridView3.Rows(i).IsNewRow
        Next
    End Sub

End Class
