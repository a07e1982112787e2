' Handles editing of the ladder grid and its network tabs: copying and pasting single cells,
' inserting grid rows and columns, and copying, pasting, adding, inserting and deleting whole
' networks. DataGridView4 provides the cell selection and DataGridView5 holds the 16x16 cell text.
' Data goes through the clipboard in two custom formats, "Ladder_Cell" and "Ladder_Network", built
' with ¶ and § separators. Every edit sets kaydedilmedi, and most edits end with reload(). Tab
' changes must store the current network with net_gotur before net_no moves, and only then load
' the new one with net_getir; the flags Net_close and net_götür_close can skip these steps.
Imports System.Net.Mail
Imports System.Net.Sockets
Imports Microsoft.Win32
Imports MySql.Data.MySqlClient
Imports Microsoft.Office.Interop


Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    '--------------------------------------------------------------
    Private Sub DEnemeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DEnemeToolStripMenuItem.Click
        ' Each selected cell becomes a record of value, row and column joined by ¶ and ended by §;
        ' for example, value "A;b;" at row 2, column 3 gives "A;b;¶2¶3§".
        Dim data As String = ""
        For satır As Integer = 0 To 15
            For sütun As Integer = 0 To 15
                If DataGridView4.Rows(satır).Cells(sütun).Selected = True Then
                    data &= DataGridView5.Rows(satır).Cells(sütun).Value & "¶" & satır & "¶" & sütun & "§"
                End If
            Next
        Next
        Clipboard.SetData("Ladder_Cell", data)
    End Sub
    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        kaydedilmedi = True
        ' An empty string here means nothing has been copied in the cell format.
        Dim clipboard_ As String = Clipboard.GetData("Ladder_Cell")
        If clipboard_ = "" Then Exit Sub
        ' Because every record ends with §, the split leaves an empty last element, which the
        ' record loop below skips by stopping at Length - 2.
        Dim cell_Split() As String = Split(clipboard_, "§")
        Dim min_row As Integer = -1
        Dim min_col As Integer = -1
        Dim row, col As Integer
        ' Exit For leaves only the inner loop, so the paste anchor becomes the first selected
        ' column of the last row that has a selection.
        For satır As Integer = 0 To 15
            For sütun As Integer = 0 To 15
                If DataGridView4.Rows(satır).Cells(sütun).Selected = True Then
                    row = satır
                    col = sütun
                    Exit For
                End If
            Next
        Next
        '--------------- Fare konumu kontrolü------------------
        For b As Integer = 0 To cell_Split.Length - 2
            Dim cell() As String = Split(cell_Split(b), "¶")
            clipboard_ = cell(0)
            ' The first record sets the reference point, and later records keep their offset from
            ' it. For example, copied cells (2,3) and (3,5) pasted at anchor (0,0) land on (0,0)
            ' and (1,2).
            If min_row < 0 Then min_row = cell(1)
            If min_col < 0 Then min_col = cell(2)
            ' This writes the form-level row and col fields, which the row and column insert
            ' handlers also read.
            Me.row = row + (cell(1) - min_row)
            ' Once a record falls past the last row, it is clamped to 15 and the remaining records
            ' are dropped.
            If Me.row > 15 Then
                Me.row = 15
                Exit For
            End If
            Me.col = col + (cell(2) - min_col)
            If Me.col > 15 Then
                Me.col = 15
                Exit For
            End If
            ' The address is the text before the first ";". It stays empty if the value has no
            ' ";".
            Dim adres As String = ""
            For i As Integer = 1 To clipboard_.Length
                If Mid(clipboard_, i, 1) = ";" Then '--- bloknun tag ı silinir
                    adres = Mid(clipboard_, 1, i - 1)
                    Exit For
                End If
            Next
            '------------------------------------
            If col_check(adres) = 0 Then
                reload()
                MsgBox(mesaj(62))
                Exit Sub
            Else
                DataGridView5.Rows(Me.row).Cells(Me.col).Value = clipboard_
                '------ve netler değiştiğinde her blok clear edilir----- çnk bloklar bırakılırken networklerden boş gelir----
                If cell_Split.Length = 2 Then
                    If clipboard_ <> "" Then
                        ' string_çöz splits the cell into komut and tag_1 to tag_20, and the cell
                        ' is then rebuilt from those parts with the final field set to 0.
                        string_çöz(True, DataGridView5.Rows(Me.row).Cells(Me.col).Value)
                        DataGridView5.Rows(Me.row).Cells(Me.col).Value = komut & ";" & tag_1 & ";" & tag_2 & ";" & tag_3 & ";" & tag_4 & ";" & tag_5 & ";" & tag_6 & ";" & tag_7 & ";" & tag_8 & ";" & tag_9 & ";" & tag_10 & ";" & tag_11 & ";" & tag_12 & ";" & tag_13 & ";" & tag_14 & ";" & tag_15 & ";" & tag_16 & ";" & tag_17 & ";" & tag_18 & ";" & tag_19 & ";" & tag_20 & ";" & 0 & ";"
                    End If
                End If
            End If
        Next
        '----------------
        reload()
    End Sub
    ''' <summary>
    ''' Row insert pushes every row from the current row downward by one and blanks the current row.
    ''' Content in row 15 is lost, so the user is asked first.
    ''' </summary>
    Private Sub RowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RowToolStripMenuItem.Click
        kaydedilmedi = True
        For i As Integer = 0 To 15
            If DataGridView5.Rows(15).Cells(i).Value <> "" Then
                If MsgBox(mesaj(63), MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then Exit Sub
                Exit For
            End If
        Next
        ' The copy runs bottom-up so that no row is overwritten before it has moved. For example,
        ' with row = 13, row 14 goes to 15, then row 13 goes to 14.
        For i As Integer = 0 To 14 - row
            For b As Integer = 0 To 15
                DataGridView5.Rows(15 - i).Cells(b).Value = DataGridView5.Rows(15 - i - 1).Cells(b).Value
            Next
        Next
        For i As Integer = 0 To 15
            DataGridView5.Rows(row).Cells(i).Value = ""
        Next
        reload()
    End Sub
    ''' <summary>
    ''' Column insert works like row insert, applied to columns: content in column 15 is lost, so
    ''' the user confirms first, and the current column is blanked afterwards.
    ''' </summary>
    Private Sub ColumnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColumnToolStripMenuItem.Click
        kaydedilmedi = True
        For i As Integer = 0 To 15
            If DataGridView5.Rows(i).Cells(15).Value <> "" Then
                If MsgBox(mesaj(64), MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then Exit Sub
                Exit For
            End If
        Next
        For i As Integer = 0 To 14 - col
            For b As Integer = 0 To 15
                DataGridView5.Rows(b).Cells(15 - i).Value = DataGridView5.Rows(b).Cells(15 - i - 1).Value
            Next
        Next
        For i As Integer = 0 To 15
            DataGridView5.Rows(i).Cells(col).Value = ""
        Next
        reload()
    End Sub
    ''' <summary>
    ''' The tabs are owner-drawn with centred black text, and the selected tab is shown in bold.
    ''' </summary>
    Private Sub TabControl2_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles TabControl2.DrawItem
        Dim page As TabPage = TabControl2.TabPages(e.Index)
        Dim rect As Rectangle = TabControl2.GetTabRect(e.Index)
        Dim brush As New SolidBrush(Color.Black)
        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        If Convert.ToBoolean(e.State And DrawItemState.Selected) Then
            Dim font As New Font(TabControl2.Font.Name, TabControl2.Font.Size, FontStyle.Bold)
            e.Graphics.DrawString(page.Text, font, brush, rect, sf)
        Else
            e.Graphics.DrawString(page.Text, e.Font, brush, rect, sf)
        End If
        brush.Dispose()
    End Sub

    Private Sub TabControl2_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TabControl2.KeyUp
        ' The Ctrl state is cleared only after a key is released without Ctrl held, so Ctrl+C,
        ' Ctrl+X and Ctrl+V work while Ctrl stays down.
        If e.Control = False Then
            controlkey_Net = False
        End If
    End Sub
    Private Sub TabControl2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TabControl2.KeyDown
        If e.KeyCode = Keys.F1 Then
            help_komut = "Ladder Block"
            GetHelpPage()
        End If
        '-----------------------------------------------------------------
        If controlkey_Net = True Then
            TabControl2_Menu_Enable()
            If e.KeyCode = Keys.C Then
                CopyToolStripMenuItem1.PerformClick()
            End If
            If e.KeyCode = Keys.X Then
                CutToolStripMenuItem.PerformClick()
            End If
            If e.KeyCode = Keys.V Then
                PasteToolStripMenuItem1.PerformClick()
            End If

        End If
        '-----------------------------------------------------
        If e.KeyCode = Keys.Delete Then
            TabControl2_Menu_Enable()
            DeleteToolStripMenuItem3.PerformClick()
        End If
        '-------------------------------------
        If e.KeyCode = Keys.ControlKey Then
            controlkey_Net = True
        End If
        '-----------------------------------------------------------------
    End Sub
    Private Sub TabControl2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabControl2.MouseUp
        DataGridView4.ClearSelection()
        ' On a right-click, the tab under the mouse is selected before the Network menu opens, so
        ' the menu acts on that tab.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            TabControl2.SelectedIndex = GetTabIndex(e.Location)
            TabControl2_Menu_Enable()
            Network.Show(MousePosition)
        End If
    End Sub
    ''' <summary>
    ''' Returns the index of the tab whose rectangle contains the point. If no tab contains it, or
    ''' an error occurs, control falls through to the label and the current selection is returned.
    ''' </summary>
    Function GetTabIndex(ByVal p As Point)
        On Error GoTo hata
        For i As Integer = 0 To TabControl2.TabCount - 1
            Dim r As Rectangle
            r = TabControl2.GetTabRect(i)
            If r.Contains(p) = True Then
                Return i
            End If
        Next
hata:
        Return TabControl2.SelectedIndex
    End Function
    Sub TabControl2_Menu_Enable()
        DeleteToolStripMenuItem3.Enabled = True
        CutToolStripMenuItem.Enabled = True
        '-------------------------------------
        If TabControl2.SelectedIndex = 0 Then
            If TabControl2.TabCount = 1 Then
                DeleteToolStripMenuItem3.Enabled = False
                CutToolStripMenuItem.Enabled = False
            End If
        End If
        If Clipboard.GetData("Ladder_Network") <> "" Then PasteToolStripMenuItem1.Enabled = True Else PasteToolStripMenuItem1.Enabled = False
        '-------------------------------------
        If TabControl2.TabCount > 30 Then
            AddToolStripMenuItem.Enabled = False
            InsertToolStripMenuItem1.Enabled = False
        Else
            AddToolStripMenuItem.Enabled = True
            InsertToolStripMenuItem1.Enabled = True
        End If
    End Sub
    Private Sub TabControl2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl2.SelectedIndexChanged
        ' The index is -1 when no tabs are left.
        If TabControl2.SelectedIndex = -1 Then Exit Sub           'tabcontrolun içindeki tüm sekmeler silindiğinde hata vermesi önlenir...
        If Status_On.Visible = False And rtu_or_tcp = True Then
            Close_Tcp()
        End If
        last_pasif_blok = ""
        ' Normally the outgoing network is saved under the old net_no, then net_no moves and the
        ' new network is loaded. When Net_close is set, only net_no is updated. Both flags are
        ' reset at the end for the next change.
        If Net_close = False Then
            If net_götür_close = False Then
                net_gotur()
            End If '         net girildikten sonra tab değiştirildiğinde net kapatılmaz
            net_no = TabControl2.SelectedIndex
            net_getir()
        Else
            net_no = TabControl2.SelectedIndex
        End If
        Net_close = False
        PasteToolStripMenuItem1.Enabled = True 'eğer boş blok eklenip sonra farklı blok kopyalanıp yapıştırılırsa bu olay gerçekleşmiyor....
        net_götür_close = False
    End Sub
    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click
        kaydedilmedi = True
        ' Cut copies first. If the user answers No to the delete prompt, the network is still left
        ' on the clipboard.
        CopyToolStripMenuItem1.PerformClick()
        DeleteToolStripMenuItem3.PerformClick()
    End Sub
    Private Sub CopyToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem1.Click
        ' The format is the comment, then ¶, then 16 rows. Each row is 16 values, each ended by §,
        ' and the row ends with ¶.
        Dim data As String = TextBox1.Text & "¶"

        For row As Integer = 0 To 15
            For col As Integer = 0 To 15
                data &= DataGridView5.Rows(row).Cells(col).Value & "§"
            Next
            data &= "¶"
        Next
        Clipboard.SetData("Ladder_Network", data)
    End Sub
    Private Sub PasteToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem1.Click
        kaydedilmedi = True
        ' Element 0 is the comment, elements 1 to 16 are grid rows, and the empty element after
        ' the last ¶ is skipped. Within each row, the empty element after the final § is skipped
        ' as well.
        Dim clipboard_() As String = Split(Clipboard.GetData("Ladder_Network"), "¶")
        TextBox1.Text = clipboard_(0)
        For i As Integer = 1 To clipboard_.Length - 2
            Dim cell() As String = Split(clipboard_(i), "§")
            For b As Integer = 0 To cell.Length - 2
                DataGridView5.Rows(i - 1).Cells(b).Value = cell(b)
            Next
        Next
        reload()
    End Sub
    Private Sub DeleteToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem3.Click
        If MsgBox(TabControl2.SelectedTab.Text + mesaj(65), MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        kaydedilmedi = True
        ' The block name is cut before the apostrophe, dropping the character in front of it as
        ' well. For example, "Main '..." becomes "Main".
        Dim blok_name As String = TextBox2.Text
        For i As Integer = 1 To blok_name.Length
            If Mid(blok_name, i, 1) = "'" Then
                blok_name = Mid(blok_name, 1, i - 2)
                Exit For
            End If
        Next
        '--kullanılan blogun net sayısı bulunur
        Dim kullanım As Integer
        For i As Integer = 0 To Bloklar.RowCount - 1
            If blok_name = Bloklar.Rows(i).Cells(0).Value Then
                kullanım += 1
            End If
        Next
        '----------------------------
        For i As Integer = 0 To Bloklar.RowCount - 1
            If blok_name = Bloklar.Rows(i).Cells(0).Value Then
                If TabControl2.SelectedIndex = Bloklar.Rows(i).Cells(1).Value Then
                    Bloklar.Rows.Remove(Bloklar.Rows(i))
                    Exit For
                End If
            End If
        Next
        '------------------
        For i As Integer = 0 To Bloklar.RowCount - 1
            If blok_name = Bloklar.Rows(i).Cells(0).Value Then
                If TabControl2.SelectedIndex < Bloklar.Rows(i).Cells(1).Value Then
                    Bloklar.Rows(i).Cells(1).Value = Bloklar.Rows(i).Cells(1).Value - 1
                End If
            End If
        Next
        ' The block's last network falls back to the one before the deleted tab, or to 0 when the
        ' first tab was deleted.
        If TabControl2.SelectedIndex = 0 Then blok_last_net(Blok_No_getir(blok_name)) = 0 Else blok_last_net(Blok_No_getir(blok_name)) = TabControl2.SelectedIndex - 1
        blok_getir()
    End Sub
    Private Sub AddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem.Click
        AddNewNetwork()
    End Sub
    ''' <summary>
    ''' The current network is saved before the grid is cleared. When TextBox2 holds the mesaj(164)
    ''' text, no network is added.
    ''' </summary>
    Sub AddNewNetwork()
        kaydedilmedi = True
        net_gotur()
        If TextBox2.Text = mesaj(164) Then                'reload()' da ilk defa burdaki ifhtan sonra false yapılıyor...
            MsgBox(mesaj(60))
            Exit Sub
        End If
        TextBox1.Text = "Network " & TabControl2.TabCount + 1 & " Comment:"
        TabControl2.TabPages.Add(TabControl2.TabCount + 1)
        For row As Integer = 0 To 15
            For col As Integer = 0 To 15
                DataGridView5.Rows(row).Cells(col).Value = ""
            Next
        Next
        net_götür_close = False
        ' net_no is set to the new index before the selection changes. The SelectedIndexChanged
        ' handler that follows then saves the empty grid under the new network instead of the old
        ' one.
        net_no = TabControl2.TabCount - 1
        TabControl2.SelectedIndex = TabControl2.TabCount - 1
        blok_diz()
    End Sub
    Private Sub InsertToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertToolStripMenuItem1.Click
        kaydedilmedi = True
        net_gotur()
        If TextBox2.Text = mesaj(164) Then
            MsgBox(mesaj(60))
            Exit Sub
        End If
        ' The tab is always added at the end, and the order of networks is handled in Bloklar.
        TabControl2.TabPages.Add(TabControl2.TabCount + 1)
        Dim blok_name As String = TextBox2.Text
        For i As Integer = 1 To blok_name.Length
            If Mid(blok_name, i, 1) = "'" Then
                blok_name = Mid(blok_name, 1, i - 2)
                Exit For
            End If
        Next
        Dim son_secildi As Boolean
        ' This local variable hides the form's net_no and counts this block's rows as they are
        ' met.
        Dim net_no As Integer = -1
        For i As Integer = 0 To Bloklar.RowCount - 1
            If blok_name = Bloklar.Rows(i).Cells(0).Value Then
                net_no += 1
                ' The first matching row at or after the selected tab gets a new row inserted
                ' before it, with the same network number and its comment. From then on, each
                ' matched row is renumbered with the running count.
                If TabControl2.SelectedIndex <= Bloklar.Rows(i).Cells(1).Value Then
                    If son_secildi = False Then
                        Bloklar.Rows.Insert(i, blok_name, Bloklar.Rows(i).Cells(1).Value, "Network " & Bloklar.Rows(i).Cells(1).Value + 1 & " Comment:")
                    End If
                    son_secildi = True
                    Bloklar.Rows(i).Cells(1).Value = net_no ' eşit olanda yapılacak ınteger yapılı =net nosu ayarlanır...
                End If
            End If
        Next
        blok_diz()
        net_getir()
    End Sub
End Class
