' Handles editing of data blocks: renaming, copying, cutting, pasting and deleting whole blocks,
' exporting the open block to Excel, and line-level editing inside the data_bloklar grid. Whole
' blocks live as rows of the Bloklar grid, and cell 0 of each row holds the block name, such as
' "DB 12". TreeView1 lists the blocks under Nodes(0).Nodes(6), and TextBox2 holds the name of the
' block that is open. Block handlers first call db_gotur or net_gotur, depending on which editor
' is visible, and only then read or replace Bloklar rows. Line edits call data_adres_yap and
' usually initial_kontrol afterwards, and two custom clipboard formats carry data between copy and
' paste.
Imports system.io
Imports System.Globalization
Imports Dundas.Charting.WinControl
Imports Dundas.Charting.WinControl.ChartTypes
Imports Dundas.Gauges.WinControl
Imports RtuSlave
Imports System.Threading
Imports Microsoft.Office
Imports System.Net.Mail
Imports System.Management

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    Private Sub RenameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenameToolStripMenuItem.Click

        ' Eski is first the count of rows already removed, then it is reused as the column index
        ' of the DataGridView10 scan.
        Dim Satir, Eski As Integer
        Dim stl As String
        treeviewdoubleclik()

        Dim sel As String = TreeView1.SelectedNode.Text
        ' The node text is taken as "DB n 'symbol'" and cut down to the number alone: for "DB 12
        ' 'x'" the apostrophe is at i = 7, so Mid(sel, 4, 7 - 5) gives "12".
        For i As Integer = 1 To sel.Length
            If Mid(sel, i, 1) = "'" Then
                sel = Mid(sel, 4, sel.Length - (3 + (sel.Length - i) + 2))
                Exit For
            End If
        Next
        BlockName.NumericUpDown1.Minimum = 1
        BlockName.NumericUpDown1.Maximum = 254
        BlockName.NumericUpDown1.Value = Val(sel)
        BlockName.TextBox1.Text = "DB"
        If BlockName.ShowDialog = Windows.Forms.DialogResult.OK Then
            For i As Integer = 0 To Bloklar.RowCount - 1
                ' Each removal shifts the following rows up by one, so the index is offset by the
                ' number of rows already removed. The loop bound stays at the original row count.
                If Bloklar.Rows(i - Eski).Cells(0).Value = "DB " & sel Then
                    Bloklar.Rows.Remove(Bloklar.Rows(i - Eski))
                    Eski += 1
                End If
            Next
            ' The flag is raised only while the old node is removed, so other handlers that read
            ' it can tell this selection change apart.
            TreeviewAfterSelectBlock = True
            TreeView1.SelectedNode.Remove()
            TreeviewAfterSelectBlock = False
            TreeView1.Nodes(0).Nodes(6).Nodes.Add("DB " & BlockName.NumericUpDown1.Value)
            ' TextBox2 takes the new name before db_gotur and blok_diz run.
            TextBox2.Text = "DB " & BlockName.NumericUpDown1.Value & " '" & symbol_getir("DB " & BlockName.NumericUpDown1.Value & " (Block)") & "'"
            db_gotur()
            blok_diz()
            ' Selects the last child of the DB folder, which is where the new node was added.
            TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(6).Nodes(TreeView1.Nodes(0).Nodes(6).Nodes.Count - 1)
            blok_comment()
            TreeView1.Focus()
            ' Scans every cell of DataGridView10 for CP100/CP101 communication entries whose
            ' ";"-separated fields 11 to 14 refer to the old block number. Only the first matching
            ' field of the first matching cell is rewritten, because each branch exits the sub.
            For Satir = 0 To DataGridView10.Rows.Count - 1
                For Eski = 0 To DataGridView10.ColumnCount - 1
                    stl = DataGridView10.Rows(Satir).Cells(Eski).Value
                    If Not stl Is Nothing Then
                        If stl.StartsWith("CP100 Communication") Or stl.StartsWith("CP101 Communication") Then     'communication blokları
                            Dim aa() As String
                            aa = Split(stl, ";")
                            If sel = aa(11) Then
                                stl = ""
                                aa(11) = BlockName.NumericUpDown1.Value
                                ' Rejoins the fields with ";", with no separator after the last
                                ' one. For example, "a;5;b" with 5 renamed to 9 becomes "a;9;b".
                                For z = 0 To aa.Length - 2
                                    stl = stl & aa(z) & ";"
                                Next
                                stl = stl & aa(aa.Length - 1)
                                DataGridView10.Rows(Satir).Cells(Eski).Value = stl
                                Exit Sub
                            ElseIf sel = aa(12) Then
                                stl = ""
                                aa(12) = BlockName.NumericUpDown1.Value
                                For z = 0 To aa.Length - 2
                                    stl = stl & aa(z) & ";"
                                Next
                                stl = stl & aa(aa.Length - 1)
                                DataGridView10.Rows(Satir).Cells(Eski).Value = stl
                                Exit Sub
                            ElseIf sel = aa(13) Then
                                stl = ""
                                aa(13) = BlockName.NumericUpDown1.Value

                                For z = 0 To aa.Length - 2
                                    stl = stl & aa(z) & ";"
                                Next
                                stl = stl & aa(aa.Length - 1)
                                DataGridView10.Rows(Satir).Cells(Eski).Value = stl
                                Exit Sub
                            ElseIf sel = aa(14) Then
                                stl = ""
                                aa(14) = BlockName.NumericUpDown1.Value

                                For z = 0 To aa.Length - 2
                                    stl = stl & aa(z) & ";"
                                Next
                                stl = stl & aa(aa.Length - 1)
                                DataGridView10.Rows(Satir).Cells(Eski).Value = stl
                                Exit Sub
                            End If
                        End If
                    End If
                Next
            Next
        End If

    End Sub
    Private Sub CutToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem2.Click
        ' Copies the block and then asks to delete it. If the deletion is refused, the block has
        ' still been copied.
        ToolStripMenuItem3.PerformClick()
        ToolStripMenuItem5.PerformClick()
    End Sub
    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        Dim satir As String
        ' The visible editor is stored first, so Bloklar holds the current contents before it is
        ' read.
        If data_bloklar.Visible = False Then
            net_gotur()
        Else
            db_gotur()
        End If


        Dim sel As String
        sel = TreeView1.SelectedNode.Text
        For i = 1 To sel.Length
            If Mid(sel, i, 1) = "'" Then
                ' Keeps the text before " '": "DB 12 'x'" gives "DB 12".
                sel = Mid(sel, 1, i - 2)
                Exit For
            End If
        Next


        satir = ""
        For K = 0 To Bloklar.RowCount - 1
            If Bloklar.Rows(K).Cells(0).Value = sel Then
                ' Each matching Bloklar row is written as cells 1 to 258, each followed by "§",
                ' and the row ends with "¶". Cell 0, the name, is left out so the rows can be
                ' pasted under any block.
                For s = 1 To 258
                    satir = satir & Bloklar.Rows(K).Cells(s).Value & "§"
                Next
                satir = satir & "¶"
            End If
        Next
        Clipboard.SetData("Ladder_DB_Block", satir)
    End Sub
    Private Sub PasteToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem3.Click
        ' Absent clipboard data compares equal to "" under VB comparison, so this also exits when
        ' nothing was copied.
        If Clipboard.GetData("Ladder_Db_Block") = "" Then Exit Sub
        kaydedilmedi = True
        If data_bloklar.Visible Then
            db_gotur()
        Else
            net_gotur()
            DataOrLadder(True)
        End If

        Dim satir, sayac As Integer
        Dim bb() As String
        Dim cc() As String
        ' This holds one row index for each row of the target block in Bloklar.
        Dim dizi(Bloklar.RowCount) As Integer
        Dim sel As String
        sel = TreeView1.SelectedNode.Text
        For i = 1 To sel.Length
            If Mid(sel, i, 1) = "'" Then
                sel = Mid(sel, 1, i - 2)
                Exit For
            End If
        Next
        Dim hesap As Integer = 0
        For satir = 0 To Bloklar.RowCount - 1
            If sel = Bloklar.Rows(satir).Cells(0).Value Then
                dizi(hesap) = satir
                hesap += 1
            End If
        Next
        For sayac = 0 To hesap - 1
            ' Indices were collected in ascending order, and each earlier removal shifts the later
            ' rows down by one. For example, rows 3, 4 and 7 are removed as 3, then 4-1=3, then
            ' 7-2=5.
            Bloklar.Rows.Remove(Bloklar.Rows(dizi(sayac) - sayac))
        Next
        bb = Split(Clipboard.GetData("Ladder_Db_Block"), "¶")
        ' The trailing "¶" leaves an empty last element, so it is skipped. The same holds for the
        ' trailing "§" of each row.
        For satir = 0 To bb.Length - 2
            Bloklar.Rows.Add()
            ' Pasted rows take the target block's name in cell 0, which replaces the block's old
            ' contents.
            Bloklar.Rows(Bloklar.RowCount - 1).Cells(0).Value = sel
            cc = Split(bb(satir), "§")
            For sayac = 0 To cc.Length - 2
                Bloklar.Rows(Bloklar.RowCount - 1).Cells(sayac + 1).Value = cc(sayac)
            Next
        Next
        TextBox2.Text = TreeView1.SelectedNode.Text
        DataOrLadder(True)
        blok_diz()
        db_getir()
        data_adres_yap()
        TreeView1.Focus()
    End Sub
    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        ' The confirmation text is the node text followed by message 72.
        If MsgBox(TreeView1.SelectedNode.Text & mesaj(72), MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        Dim sayi, eski, silinen As Integer
        kaydedilmedi = True

        treeviewdoubleclikBlock = True
        Dim sel As String
        sel = TreeView1.SelectedNode.Text
        Dim tbl2 As String = sel
        For i = 1 To sel.Length
            If Mid(sel, i, 1) = "'" Then
                sel = Mid(sel, 1, i - 2)
                Exit For
            End If
        Next
        eski = 0
        For sayi = 0 To Bloklar.RowCount - 1
            ' Same shifting-index removal as in the rename: the offset counts rows already
            ' removed.
            If sel = Bloklar.Rows(sayi - eski).Cells(0).Value Then
                Bloklar.Rows.Remove(Bloklar.Rows(sayi - eski))
                eski = eski + 1
            End If
        Next

        TreeView1.SelectedNode.Remove()
        ' tbl2 is the full node text, so this case means the open block itself was deleted. The
        ' first DB node is then opened in its place.
        If TextBox2.Text = tbl2 Then
            TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(6).Nodes(0)
            TextBox2.Text = TreeView1.SelectedNode.Text
            DataOrLadder(True)
            db_getir()
        Else
            silinen = 0
            ' Otherwise the selection is restored to the node that matches the open block. The
            ' search covers top-level children 0 to 6 and their children, and it stops without a
            ' match after the seventh.
            Do
                If TreeView1.Nodes(0).Nodes(silinen).Text = TextBox2.Text Then
                    TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(silinen)
                    Exit Do
                End If
                For eski = 0 To TreeView1.Nodes(0).Nodes(silinen).Nodes.Count - 1
                    If TreeView1.Nodes(0).Nodes(silinen).Nodes(eski).Text = TextBox2.Text Then
                        TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(silinen).Nodes(eski)
                        Exit Do
                    End If
                Next
                silinen += 1
            Loop While silinen <= 6
        End If

        treeviewdoubleclikBlock = False
        TreeView1.Focus()
    End Sub
    Private Sub ExportExcelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportExcelToolStripMenuItem.Click
        ' Nothing is exported unless the grid has more than one row.
        If data_bloklar.RowCount <= 1 Then Exit Sub
        Dim aCulture As CultureInfo = Thread.CurrentThread.CurrentCulture
        Dim regKey As Microsoft.Win32.RegistryKey
        regKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("Excel.Application")

        If regKey Is Nothing Then
            MsgBox("Excel not installed on this computer!")
        Else
            regKey.Close()
            Try
                Dim oApp As New Microsoft.Office.Interop.Excel.Application

                Dim culture As New CultureInfo(oApp.Application.LanguageSettings.LanguageID(Microsoft.Office.Core.MsoAppLanguageID.msoLanguageIDUI))
                oApp.Quit()
                System.Threading.Thread.CurrentThread.CurrentCulture = culture

                Dim objApp As New Microsoft.Office.Interop.Excel.Application
                objApp.Workbooks.Add()

                ' Write out the column header values from the datagrid. 
                For C As Integer = 0 To 5
                    objApp.Worksheets(1).cells(1, C + 1).value = data_bloklar.Columns(C).HeaderText
                Next

                ' The array is sized to the grid's column count but only columns 0 to 5 are
                ' filled. Each row is written with a single Resize range assignment, starting at
                ' sheet row 2 below the headers.
                Dim siz(data_bloklar.ColumnCount - 1) As String
                For K As Integer = 0 To data_bloklar.RowCount - 1
                    For C As Integer = 0 To 5
                        siz(C) = data_bloklar.Rows(K).Cells(C).Value
                    Next
                    objApp.Worksheets(1).Cells(K + 2, 1).Resize(1, data_bloklar.ColumnCount).Value = siz
                Next


                ' Make the Excel window visible
                objApp.Visible = True

                ' Release the Excel object reference
                objApp = Nothing

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
        Thread.CurrentThread.CurrentCulture = aCulture
    End Sub
    Private Sub HelpToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem2.Click
        help_komut = "Data Block"
        GetHelpPage()
    End Sub


    Private Sub data_bloklar_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles data_bloklar.CellEndEdit
        If Status_On.Visible Then
            ' Mono ends the edit of the new row before the typed value is in it, so the block is
            ' addressed and checked once the edit is over.
            BeginInvoke(New MethodInvoker(Sub()
                                              data_adres_yap()
                                              initial_kontrol()
                                          End Sub))
        Else
            ' Only an edit of column 5, the value, is checked and queued. A leading space clears
            ' the cell, and otherwise the value is normalised by Db_val_kontrol against the type
            ' in column 2.
            If e.ColumnIndex = 5 Then
                Try
                    If data_bloklar.Rows(e.RowIndex).Cells(5).Value.ToString.StartsWith(" ") Then
                        data_bloklar.Rows(e.RowIndex).Cells(5).Value = ""
                        Exit Sub
                    Else
                        data_bloklar.Rows(e.RowIndex).Cells(5).Value = Db_val_kontrol(data_bloklar.Rows(e.RowIndex).Cells(5).Value, data_bloklar.Rows(e.RowIndex).Cells(2).Value)
                    End If
                Catch ex As Exception
                    ' Any failure, such as an empty cell whose ToString throws, clears the value
                    ' and stops here.
                    data_bloklar.Rows(e.RowIndex).Cells(5).Value = ""
                    Exit Sub
                End Try
                Dim bb() As String = Split(TextBox2.Text, " ")
                If data_bloklar.Rows(e.RowIndex).Cells(5).Value.ToString = "" Then Exit Sub
                ' Queues a write string built from columns 0, 5 and 2. The counter stops at 256,
                ' so once it reaches 256 later writes overwrite that last slot.
                Yaz_val(Yaz_cnt) = Yaz_Str_Yap(data_bloklar.Rows(e.RowIndex).Cells(0).Value, data_bloklar.Rows(e.RowIndex).Cells(5).Value, data_bloklar.Rows(e.RowIndex).Cells(2).Value)
                If Yaz_cnt < 256 Then Yaz_cnt += 1
            End If
        End If

    End Sub
    Private Sub data_bloklar_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles data_bloklar.KeyUp
        If Not e.Control Then
            ' Ctrl combinations are tracked through this flag rather than e.Control. It is set
            ' when ControlKey goes down and cleared on any key release without Control.
            controlkey_db_line = False
        End If
    End Sub
    Private Sub data_bloklar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles data_bloklar.KeyDown
        If controlkey_db_line Then
            If e.KeyCode = Keys.C Then
                Db_Line_Copy.PerformClick()
                ' Handled stops the grid's own Ctrl+C copy.
                e.Handled = True
            End If
            If e.KeyCode = Keys.X Then
                Db_Line_Cut.PerformClick()
            End If
            If e.KeyCode = Keys.V Then
                ' Paste follows the same rules as the context menu. The item is enabled first,
                ' because PerformClick does nothing on a disabled ToolStripItem.
                If Not Status_Of.Visible AndAlso Not TreeView1.SelectedNode.Text.StartsWith("DB 0") AndAlso Clipboard.GetData("Ladder_Db_Line") <> "" Then
                    Db_Line_Paste.Enabled = True
                    Db_Line_Paste.PerformClick()
                End If
            End If
        End If
        If e.KeyCode = Keys.ControlKey Then
            controlkey_db_line = True
        End If
        If e.KeyCode = Keys.F1 Then
            help_komut = "Data Block"
            GetHelpPage()
        End If
    End Sub

    Private Sub data_bloklar_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles data_bloklar.MouseUp
        If e.Button = MouseButtons.Right Then
            Dim test As DataGridView.HitTestInfo = data_bloklar.HitTest(e.X, e.Y)
            ' A right click first moves the current cell to the clicked cell, so menu actions
            ' apply to that row.
            If test.Type = DataGridViewHitTestType.Cell Then
                data_bloklar.CurrentCell = data_bloklar.Rows(test.RowIndex).Cells(test.ColumnIndex)
            End If
            ' While Status_Of is visible, every line action is disabled. DB 0 allows copying only,
            ' and other blocks allow everything, with paste enabled only if line data is on the
            ' clipboard.
            If Status_Of.Visible Then
                Db_Line_Insert.Enabled = False
                Db_Line_Cut.Enabled = False
                Db_Line_Delete.Enabled = False
                Db_Line_Paste.Enabled = False
                Db_Line_Copy.Enabled = False
            ElseIf TreeView1.SelectedNode.Text.StartsWith("DB 0") Then
                Db_Line_Insert.Enabled = False
                Db_Line_Cut.Enabled = False
                Db_Line_Delete.Enabled = False
                Db_Line_Paste.Enabled = False
                Db_Line_Copy.Enabled = True
            Else
                Db_Line_Copy.Enabled = True
                Db_Line_Insert.Enabled = True
                Db_Line_Cut.Enabled = True
                Db_Line_Delete.Enabled = True
                If Clipboard.GetData("Ladder_Db_Line") <> "" Then
                    Db_Line_Paste.Enabled = True
                Else
                    Db_Line_Paste.Enabled = False
                End If

            End If



            data_flex_menu.Show(MousePosition)

        End If
    End Sub
    Private Sub data_bloklar_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles data_bloklar.RowsRemoved
        ' Every row removal, including the one done by Db_Line_Delete, is followed by
        ' re-addressing.
        data_adres_yap()
    End Sub
    Private Sub Db_Line_Insert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Db_Line_Insert.Click
        kaydedilmedi = True
        ' The empty row is inserted above the current row.
        data_bloklar.Rows.Insert(data_bloklar.CurrentCellAddress.Y)
        data_adres_yap()
        initial_kontrol()
    End Sub
    Private Sub Db_Line_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Db_Line_Help.Click
        help_komut = "Data Block"
        GetHelpPage()
    End Sub

    Private Sub Db_Line_Cut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Db_Line_Cut.Click
        Db_Line_Copy.PerformClick()
        Db_Line_Delete.PerformClick()
    End Sub
    Private Sub Db_Line_Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Db_Line_Copy.Click
        Dim satir As String = ""
        ' The last row is not copied. A row is taken if the row itself or its cell in the current
        ' column is selected.
        For i As Integer = 0 To data_bloklar.RowCount - 2
            If data_bloklar.Rows(i).Selected Or data_bloklar.Rows(i).Cells(data_bloklar.CurrentCell.ColumnIndex).Selected Then
                ' Only columns 1 to 4 are copied, as "c1¶c2¶c3¶c4§", so a line holds four fields
                ' and lines are separated by "§".
                satir = satir & data_bloklar.Rows(i).Cells(1).Value & "¶"
                satir = satir & data_bloklar.Rows(i).Cells(2).Value & "¶"
                satir = satir & data_bloklar.Rows(i).Cells(3).Value & "¶"
                satir = satir & data_bloklar.Rows(i).Cells(4).Value & "§"
            End If
        Next
        Clipboard.SetData("Ladder_Db_Line", satir)
    End Sub
    Private Sub Db_Line_Paste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Db_Line_Paste.Click
        Dim hangi() As String = Split(Clipboard.GetData("Ladder_Db_Line"), "§")
        Dim tut() As String
        For c As Integer = 0 To hangi.Length - 2
            tut = Split(hangi(c), "¶")
            ' Inserting above the current row pushes the current cell down by one, so the new row
            ' is at RowIndex - 1. With the current row at 5, the first line goes to row 5 and the
            ' second to row 6, which keeps the clipboard order.
            data_bloklar.Rows.Insert(data_bloklar.CurrentCell.RowIndex)
            ' Each line needs four "¶"-separated fields, as Db_Line_Copy writes them.
            data_bloklar.Rows(data_bloklar.CurrentCell.RowIndex - 1).Cells(1).Value = tut(0)
            data_bloklar.Rows(data_bloklar.CurrentCell.RowIndex - 1).Cells(2).Value = tut(1)
            data_bloklar.Rows(data_bloklar.CurrentCell.RowIndex - 1).Cells(3).Value = tut(2)
            data_bloklar.Rows(data_bloklar.CurrentCell.RowIndex - 1).Cells(4).Value = tut(3)
        Next
        data_adres_yap()
        initial_kontrol()
    End Sub
End Class
