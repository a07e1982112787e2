Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

#Region "Status tablosu"
    ''' <summary>
    ''' Offline a changed line is checked again (status_satir_kontrol). Online only the Write Value
    ''' column can be edited: its value is checked against the line's type and queued in Yaz_val, as
    ''' data_bloklar_CellEndEdit does for a data block.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Dim satir As DataGridViewRow = DataGridView1.Rows(e.RowIndex)
        If Status_On.Visible Then
            kaydedilmedi = True
            ' Mono ends the edit of the new row before the typed text is in it, so the line is
            ' checked once the edit is over.
            BeginInvoke(New Action(Of Integer)(AddressOf status_satir_kontrol), e.RowIndex)
        ElseIf e.ColumnIndex = 4 Then
            ' A line marked by HataKontrol is not read online, and it is not written either.
            If satir.Cells(0).ErrorText <> "" Or satir.Cells(2).ErrorText <> "" Then
                satir.Cells(4).Value = ""
                Exit Sub
            End If
            ' The status table's UInteger and SInteger take their width from the address, which
            ' gives the data block type names Db_val_kontrol knows: IW 2 as UInteger is a
            ' "UInteger Word".
            Dim tip As String = satir.Cells(2).Value
            If tip = "UInteger" Or tip = "SInteger" Then tip &= Choose(adr_boy(satir.Cells(0).Value), " Byte", " Word", "", " DWord")
            Try
                ' A value that starts with a space clears the cell and queues nothing.
                If satir.Cells(4).Value.ToString.StartsWith(" ") Then
                    satir.Cells(4).Value = ""
                    Exit Sub
                End If
                satir.Cells(4).Value = Db_val_kontrol(satir.Cells(4).Value, tip)
            Catch ex As Exception
                satir.Cells(4).Value = ""
                Exit Sub
            End Try
            If satir.Cells(4).Value.ToString = "" Then Exit Sub
            Yaz_val(Yaz_cnt) = Yaz_Str_Yap(satir.Cells(0).Value, satir.Cells(4).Value, satir.Cells(2).Value)
            If Yaz_cnt < 256 Then Yaz_cnt += 1
        End If
    End Sub

    ''' <summary>
    ''' Normalises the address of status line i with AdressDuzelt, fills its symbol and, when empty,
    ''' its type (Type_Getir), then marks its errors with HataKontrol. An address AdressDuzelt
    ''' refuses keeps the typed text and gets mesaj(84), also where HataKontrol would let it pass
    ''' (IB 2000 lies beyond the 1024 bytes).
    ''' </summary>
    Private Sub status_satir_kontrol(ByVal i As Integer)
        Dim satir As DataGridViewRow = DataGridView1.Rows(i)
        ' The new-row placeholder holds no line yet.
        If satir.IsNewRow Then Exit Sub
        Dim adres As String = AdressDuzelt(Convert.ToString(satir.Cells(0).Value))
        If adres <> "" Then
            satir.Cells(0).Value = adres
            satir.Cells(2).Value = Type_Getir(i)
        End If
        ' The symbol always follows the address, as status_getir fills it.
        satir.Cells(1).Value = symbol_getir(adres)
        HataKontrol(i)
        If adres = "" Then satir.Cells(0).ErrorText = mesaj(84)
    End Sub

    Private Sub DataGridView1_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.CurrentCellChanged
        ' With no current cell (the table was just cleared) lines go in at the end.
        If DataGridView1.CurrentCell Is Nothing Then
            status_row = DataGridView1.RowCount - 1
            status_col = 0
        Else
            status_row = DataGridView1.CurrentCell.RowIndex
            status_col = DataGridView1.CurrentCell.ColumnIndex
        End If
    End Sub

    Private Sub DataGridView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyUp
        If Not e.Control Then
            controlkey_status = False
        End If
    End Sub

    ''' <summary>
    ''' Ctrl+C, Ctrl+X and Ctrl+V, Del and F1 go through the items of Status_flex_menu, as
    ''' data_bloklar_KeyDown does, so they work only while those items are enabled (offline).
    ''' </summary>
    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
        If controlkey_status Then
            If e.KeyCode = Keys.C Then
                Status_Line_Copy.PerformClick()
                e.Handled = True
            End If
            If e.KeyCode = Keys.X Then
                Status_Line_Cut.PerformClick()
            End If
            If e.KeyCode = Keys.V Then
                If Clipboard.GetData("Ladder_Status_Line") <> "" Then
                    Status_Line_Paste.Enabled = True
                    Status_Line_Paste.PerformClick()
                End If
            End If
        End If
        If e.KeyCode = Keys.ControlKey Then
            controlkey_status = True
        End If
        ' Handled keeps the grid from also deleting a selected row by itself.
        If e.KeyCode = Keys.Delete Then
            Status_Line_Delete.PerformClick()
            e.Handled = True
        End If
        If e.KeyCode = Keys.F1 Then
            help_komut = "Status"
            GetHelpPage()
        End If
    End Sub

    ''' <summary>
    ''' Offline every line item is enabled, Paste only while the clipboard holds status lines, and
    ''' the chart items only for a line with a readable address; online all of them are off.
    ''' </summary>
    Private Sub DataGridView1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseUp
        If e.Button = MouseButtons.Right Then
            Dim test As DataGridView.HitTestInfo = DataGridView1.HitTest(e.X, e.Y)
            If test.Type = DataGridViewHitTestType.Cell Then
                DataGridView1.CurrentCell = DataGridView1.Rows(test.RowIndex).Cells(test.ColumnIndex)
            End If
            Dim offline As Boolean = Status_On.Visible
            Status_Line_Insert.Enabled = offline
            Status_Line_Cut.Enabled = offline
            Status_Line_Copy.Enabled = offline
            Status_Line_Delete.Enabled = offline
            Status_Line_Paste.Enabled = offline And Clipboard.GetData("Ladder_Status_Line") <> ""
            Dim adresli As Boolean = offline AndAlso status_row >= 0 AndAlso status_row < DataGridView1.RowCount AndAlso
                Convert.ToString(DataGridView1.Rows(status_row).Cells(0).Value) <> "" AndAlso DataGridView1.Rows(status_row).Cells(0).ErrorText = ""
            AddChart1.Enabled = adresli
            AddChart2.Enabled = adresli
            Status_flex_menu.Show(MousePosition)
        End If
    End Sub

    Private Sub Status_Line_Insert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Status_Line_Insert.Click
        kaydedilmedi = True
        DataGridView1.Rows.Insert(status_row, 1)
    End Sub

    Private Sub Status_Line_Cut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Status_Line_Cut.Click
        Status_Line_Copy.PerformClick()
        Status_Line_Delete.PerformClick()
    End Sub

    ''' <summary>
    ''' The lines Copy and Delete act on: whole rows selected, or their cell in the current column
    ''' (as Db_Line_Copy), never the new-row placeholder.
    ''' </summary>
    Private Function status_secili(ByVal i As Integer) As Boolean
        Return Not DataGridView1.Rows(i).IsNewRow AndAlso (DataGridView1.Rows(i).Selected Or DataGridView1.Rows(i).Cells(status_col).Selected)
    End Function

    Private Sub Status_Line_Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Status_Line_Copy.Click
        Dim satir As String = ""
        ' Address, type and write value, each followed by "¶", and "§" ends the line; the symbol
        ' is looked up again on paste.
        For i As Integer = 0 To DataGridView1.RowCount - 1
            If status_secili(i) Then
                satir &= DataGridView1.Rows(i).Cells(0).Value & "¶" & DataGridView1.Rows(i).Cells(2).Value & "¶" & DataGridView1.Rows(i).Cells(4).Value & "§"
            End If
        Next
        Clipboard.SetData("Ladder_Status_Line", satir)
    End Sub

    Private Sub Status_Line_Paste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Status_Line_Paste.Click
        kaydedilmedi = True
        Dim hangi() As String = Split(Clipboard.GetData("Ladder_Status_Line"), "§")
        Dim tut() As String
        ' The lines go in before the current line, in clipboard order.
        Dim satir As Integer = status_row
        For c As Integer = 0 To hangi.Length - 2
            tut = Split(hangi(c), "¶")
            DataGridView1.Rows.Insert(satir, 1)
            DataGridView1.Rows(satir).Cells(0).Value = tut(0)
            DataGridView1.Rows(satir).Cells(2).Value = tut(1)
            DataGridView1.Rows(satir).Cells(4).Value = tut(2)
            status_satir_kontrol(satir)
            satir += 1
        Next
    End Sub

    Private Sub Status_Line_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Status_Line_Delete.Click
        kaydedilmedi = True
        For i As Integer = DataGridView1.RowCount - 1 To 0 Step -1
            If status_secili(i) Then DataGridView1.Rows.RemoveAt(i)
        Next
    End Sub

    Private Sub Status_Line_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Status_Line_Help.Click, HelpToolStripMenuItem7.Click
        help_komut = "Status"
        GetHelpPage()
    End Sub
#End Region

#Region "Status grupları"
    ''' <summary>
    ''' Selects the group under the mouse and opens StatusMenü; "Default" cannot be deleted, and
    ''' offline only.
    ''' </summary>
    Private Sub TreeView3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView3.MouseUp
        If e.Button = MouseButtons.Right Then
            Dim grup As TreeNode = TreeView3.GetNodeAt(e.X, e.Y)
            If grup IsNot Nothing Then TreeView3.SelectedNode = grup
            DeleteToolStripMenuItem4.Enabled = TreeView3.SelectedNode IsNot Nothing AndAlso TreeView3.SelectedNode.Name <> "Default" AndAlso Status_On.Visible
            StatusMenü.Show(MousePosition)
        End If
    End Sub

    ''' <summary>
    ''' Adds a status group named in StatusDialog and shows its (empty) table. The node's Name is
    ''' the key of its lines in DataGridView9, so a name already in use shows that group instead.
    ''' </summary>
    Private Sub AddToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem1.Click
        StatusDialog.TextBox1.Text = ""
        If StatusDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        Dim ad As String = StatusDialog.TextBox1.Text.Trim
        If TreeView3.Nodes.ContainsKey(ad) Then
            TreeView3.SelectedNode = TreeView3.Nodes(ad)
            Exit Sub
        End If
        kaydedilmedi = True
        ' AfterSelect stores the shown table under the old group and shows the new one.
        TreeView3.SelectedNode = TreeView3.Nodes.Add(ad, ad)
    End Sub

    ''' <summary>
    ''' Deletes the selected status group and its lines, never "Default", then shows the first
    ''' group.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem4.Click
        Dim grup As TreeNode = TreeView3.SelectedNode
        If grup Is Nothing OrElse grup.Name = "Default" Then Exit Sub
        If MsgBox(grup.Text & mesaj(72), MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        kaydedilmedi = True
        For i As Integer = DataGridView9.RowCount - 1 To 0 Step -1
            If DataGridView9.Rows(i).Cells(0).Value = grup.Name Then DataGridView9.Rows.RemoveAt(i)
        Next
        ' With last_node at -1 no AfterSelect stores the shown lines again under a group; whether
        ' or not removing the node raised one, the first group is then shown.
        last_node = -1
        grup.Remove()
        TreeView3.SelectedNode = TreeView3.Nodes(0)
        last_node = 0
        status_getir()
    End Sub
#End Region

End Class
