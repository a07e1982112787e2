''' <summary>
''' Lets the user choose which blocks to send and checks that they fit before opening PlcDownload.
''' On load, DataGridView1 lists every block with a positive size in AnaSayfa.Blok_Epr_Adr, and
''' DataGridView2 is preset to the block named in AnaSayfa.TextBox2. Button2 and its menu item copy
''' selected names from the first grid to the second. CheckBox1 takes all blocks, and CheckBox2 is
''' set when AnaSayfa's tab 4 is active; either one disables manual choice, and Button1 sums the
''' sizes, checks the limits and runs PlcDownload modally.
''' </summary>
Public Class Download_Manager

    ''' <summary>
    ''' Decodes a single byte with the system default code page; a value outside 0 to 255 fails with
    ''' an overflow error at the Byte assignment.
    ''' </summary>
    Public Function Chr(i As Integer)
        Dim b(0) As Byte
        b(0) = i
        Return System.Text.Encoding.Default.GetString(b, 0, 1)
    End Function
    ''' <summary>
    ''' Encodes with the default code page and returns only the first byte, so a character that
    ''' takes several bytes yields just its lead byte.
    ''' </summary>
    Public Function Asc(c As Char)
        Dim a() As Byte
        a = System.Text.Encoding.Default.GetBytes(c)
        Return a(0)
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If (AnaSayfa.plc_mem_size = 0) Then MsgBox(AnaSayfa.mesaj(24)) : Exit Sub
        ' With CheckBox2 set the second grid may be empty, so the empty-selection check applies
        ' only in manual mode without CheckBox1.
        If (CheckBox2.Checked = False) Then
            If ((DataGridView2.RowCount < 1) And (CheckBox1.Checked = False)) Then MsgBox(AnaSayfa.mesaj(25)) : Exit Sub
        End If
        Dim toplan As Integer
        ' Top_Byte_Sayısı is reset before each sum and assigned before PlcDownload opens.
        PlcDownload.Top_Byte_Sayısı = 0
        If (CheckBox1.Checked = True) Then
            For i = 0 To DataGridView1.RowCount - 1
                PlcDownload.Top_Byte_Sayısı += DataGridView1.Rows.Item(i).Cells(1).Value
            Next
            toplan = PlcDownload.Top_Byte_Sayısı
        Else
            ' Each chosen name is looked up in the first grid for its size; Exit For stops at the
            ' first match, so a name listed twice there is counted once.
            For k = 0 To DataGridView2.RowCount - 1
                For g = 0 To DataGridView1.RowCount - 1
                    If (DataGridView1.Rows.Item(g).Cells(0).Value = DataGridView2.Rows.Item(k).Cells(0).Value) Then
                        PlcDownload.Top_Byte_Sayısı += DataGridView1.Rows.Item(g).Cells(1).Value
                        Exit For
                    End If
                Next
            Next

            ' In this branch the capacity total adds the sizes of every listed block, not only the
            ' chosen ones.
            For length = 0 To DataGridView1.RowCount - 1
                toplan += DataGridView1.Rows.Item(length).Cells(1).Value
            Next
        End If
        ' A fixed 1024 is added before the comparison; for example, blocks of 500 and 700 bytes
        ' give 2224.
        toplan = (toplan + 1024)
        If (toplan > AnaSayfa.plc_mem_size) Then MsgBox(AnaSayfa.mesaj(26)) : Exit Sub
        ' For plc_tip 1 or 2, MyVariable picks a further limit: with 2224, case 0 (2048) rejects
        ' while case 1 (8192) passes, and other MyVariable values add no limit.
        If ((AnaSayfa.plc_tip > 0) And (AnaSayfa.plc_tip < 3)) Then
            Select Case (AnaSayfa.MyVariable)
                Case 0
                    If (toplan > 2048) Then MsgBox(AnaSayfa.mesaj(96)) : Exit Sub
                Case 1
                    If (toplan > 8192) Then MsgBox(AnaSayfa.mesaj(98)) : Exit Sub
                Case 2
                    If (toplan > 32768) Then MsgBox(AnaSayfa.mesaj(100)) : Exit Sub
            End Select
        End If
        ' ShowDialog blocks until PlcDownload closes, and then this form closes as well.
        PlcDownload.ShowDialog()
        Close() ' Download manager kapatılıyor
    End Sub

    Private Sub EkleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EkleToolStripMenuItem.Click
        Button2.PerformClick()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        For i = 0 To DataGridView1.RowCount - 1
            ' A row counts as selected if the row or either of its two cells is selected, so
            ' clicking a single cell is enough.
            If ((DataGridView1.Rows.Item(i).Selected = True) Or (DataGridView1.Rows.Item(i).Cells(0).Selected = True) Or (DataGridView1.Rows.Item(i).Cells(1).Selected = True)) Then
                For k = 0 To DataGridView2.RowCount - 1
                    ' GoTo sonraki skips the Add when the name is already in the second grid,
                    ' which keeps that list free of duplicates.
                    If (DataGridView1.Rows.Item(i).Cells(0).Value = DataGridView2.Rows.Item(k).Cells(0).Value) Then GoTo sonraki
                Next
                DataGridView2.Rows.Add(DataGridView1.Rows.Item(i).Cells(0).Value)
            End If
sonraki:
        Next
    End Sub

    Private Sub Download_Manager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DataGridView1.Rows.Clear()
        DataGridView2.Rows.Clear()
        ' If CheckBox1 was set, clearing it here raises its handler, which re-evaluates Button2.
        CheckBox1.Checked = False
        Dim indis() As String
        If (AnaSayfa.TabControl1.SelectedIndex = 4) Then
            CheckBox2.Checked = True
        Else
            CheckBox2.Checked = False
        End If

        ' Column 1 of Blok_Epr_Adr is read as a size, and only positive sizes are listed; rows 0
        ' to 3 pair with the first four children of the tree's first node.
        If (AnaSayfa.Blok_Epr_Adr(0, 1) > 0) Then
            DataGridView1.Rows.Add(AnaSayfa.TreeView1.Nodes.Item(0).Nodes.Item(0).Text, AnaSayfa.Blok_Epr_Adr(0, 1))
        End If

        If (AnaSayfa.Blok_Epr_Adr(1, 1) > 0) Then
            DataGridView1.Rows.Add(AnaSayfa.TreeView1.Nodes.Item(0).Nodes.Item(1).Text, AnaSayfa.Blok_Epr_Adr(1, 1))
        End If

        If (AnaSayfa.Blok_Epr_Adr(2, 1) > 0) Then
            DataGridView1.Rows.Add(AnaSayfa.TreeView1.Nodes.Item(0).Nodes.Item(2).Text, AnaSayfa.Blok_Epr_Adr(2, 1))
        End If

        If (AnaSayfa.Blok_Epr_Adr(3, 1) > 0) Then
            DataGridView1.Rows.Add(AnaSayfa.TreeView1.Nodes.Item(0).Nodes.Item(3).Text, AnaSayfa.Blok_Epr_Adr(3, 1))
        End If
        For i = 0 To AnaSayfa.TreeView1.Nodes.Item(0).Nodes.Item(4).Nodes.Count - 1
            ' Text is cut at the first apostrophe and then split on spaces, and the second token
            ' is the block number; for example, "PB 3" maps to row 3 + 4 = 7.
            indis = Split(AnaSayfa.TreeView1.Nodes.Item(0).Nodes.Item(4).Nodes.Item(i).Text, "'")
            indis = Split(indis(0), " ")
            If (AnaSayfa.Blok_Epr_Adr(indis(1) + 4, 1) > 0) Then
                DataGridView1.Rows.Add(AnaSayfa.TreeView1.Nodes.Item(0).Nodes.Item(4).Nodes.Item(i).Text, AnaSayfa.Blok_Epr_Adr(indis(1) + 4, 1))
            End If
        Next
        ' Children of node 5 are offset by 260 and those of node 6 by 516, so "FB 2" reads row
        ' 262.
        For i = 0 To AnaSayfa.TreeView1.Nodes.Item(0).Nodes.Item(5).Nodes.Count - 1
            indis = Split(AnaSayfa.TreeView1.Nodes.Item(0).Nodes.Item(5).Nodes.Item(i).Text, "'")
            indis = Split(indis(0), " ")
            If (AnaSayfa.Blok_Epr_Adr(indis(1) + 260, 1) > 0) Then
                DataGridView1.Rows.Add(AnaSayfa.TreeView1.Nodes.Item(0).Nodes.Item(5).Nodes.Item(i).Text, AnaSayfa.Blok_Epr_Adr(indis(1) + 260, 1))
            End If
        Next
        ' This loop starts at 1, so the first child of node 6 is never listed.
        For i = 1 To AnaSayfa.TreeView1.Nodes.Item(0).Nodes.Item(6).Nodes.Count - 1
            indis = Split(AnaSayfa.TreeView1.Nodes.Item(0).Nodes.Item(6).Nodes.Item(i).Text, "'")
            indis = Split(indis(0), " ")
            If (AnaSayfa.Blok_Epr_Adr(indis(1) + 516, 1) > 0) Then
                DataGridView1.Rows.Add(AnaSayfa.TreeView1.Nodes.Item(0).Nodes.Item(6).Nodes.Item(i).Text, AnaSayfa.Blok_Epr_Adr(indis(1) + 516, 1))
            End If
        Next

        ' With CheckBox2 set the second grid stays empty and nothing is preselected.
        If (CheckBox2.Checked = True) Then Exit Sub

        ' TextBox2 is parsed like the tree nodes, and its block is preselected when its prefix
        ' matches a block kind and that block's size is positive.
        indis = Split(AnaSayfa.TextBox2.Text, "'")
        indis = Split(indis(0), " ")
        If (AnaSayfa.TextBox2.Text.StartsWith("St") = True) Then
            If (AnaSayfa.Blok_Epr_Adr(0, 1) > 0) Then DataGridView2.Rows.Add(AnaSayfa.TextBox2.Text)
        End If
        If (AnaSayfa.TextBox2.Text.StartsWith("Sh") = True) Then
            If (AnaSayfa.Blok_Epr_Adr(1, 1) > 0) Then DataGridView2.Rows.Add(AnaSayfa.TextBox2.Text)
        End If
        If (AnaSayfa.TextBox2.Text.StartsWith("In") = True) Then
            If (AnaSayfa.Blok_Epr_Adr(2, 1) > 0) Then DataGridView2.Rows.Add(AnaSayfa.TextBox2.Text)
        End If
        If (AnaSayfa.TextBox2.Text.StartsWith("Ma") = True) Then
            If (AnaSayfa.Blok_Epr_Adr(3, 1) > 0) Then DataGridView2.Rows.Add(AnaSayfa.TextBox2.Text)
        End If
        If (AnaSayfa.TextBox2.Text.StartsWith("PB") = True) Then
            If (AnaSayfa.Blok_Epr_Adr(indis(1) + 4, 1) > 0) Then DataGridView2.Rows.Add(AnaSayfa.TextBox2.Text)
        End If
        If (AnaSayfa.TextBox2.Text.StartsWith("FB") = True) Then
            If (AnaSayfa.Blok_Epr_Adr(indis(1) + 260, 1) > 0) Then DataGridView2.Rows.Add(AnaSayfa.TextBox2.Text)
        End If
        If (AnaSayfa.TextBox2.Text.StartsWith("DB") = True) Then
            ' A name starting with "DB 0" is never preselected.
            If (AnaSayfa.TextBox2.Text.StartsWith("DB 0") = False) Then If (AnaSayfa.Blok_Epr_Adr(indis(1) + 516, 1) > 0) Then DataGridView2.Rows.Add(AnaSayfa.TextBox2.Text)
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' Button2 is enabled only while both check boxes are clear, and checking either one
        ' empties the second grid.
        If (CheckBox1.Checked = True) Then
            DataGridView2.Rows.Clear()
            Button2.Enabled = False
        Else
            If (CheckBox2.Checked = False) Then
                Button2.Enabled = True
            Else
                Button2.Enabled = False
            End If
        End If
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        ' Mirrors CheckBox1's handler, so Button2's state does not depend on which box changed
        ' last.
        If (CheckBox2.Checked = True) Then
            DataGridView2.Rows.Clear()
            Button2.Enabled = False

        Else
            If (CheckBox1.Checked = False) Then
                Button2.Enabled = True

            Else
                Button2.Enabled = False
            End If
        End If
    End Sub
End Class
