Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The data block ("DB 3") whose variables the Datablock page of the reference pane lists.
    ''' </summary>
    Private DataBlokViewDB As String = ""

    ''' <summary>
    ''' A symbol typed in the reference pane (column 1, editable while a ladder block is shown) is
    ''' the symbol of the address in column 0: a data block variable keeps it in its entry in
    ''' Bloklar, any other address in the symbol table DataGridView3, which is where symbol_getir
    ''' reads them. The rows of that address and the ladder then show it.
    ''' </summary>
    Private Sub ReferansDTGrid_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ReferansDTGrid.CellEndEdit
        If e.ColumnIndex <> 1 Then Exit Sub
        Dim adres As String = ReferansDTGrid.Rows(e.RowIndex).Cells(0).Value
        Dim sembol As String = Convert.ToString(ReferansDTGrid.Rows(e.RowIndex).Cells(1).Value)
        Dim i, j As Integer
        If adres.StartsWith("D") And Not adres.StartsWith("DB") Then
            ' D1.W2 is a variable of DB 1; its entry is "address Æ symbol Æ type ...".
            Dim blok As String = "DB " & Mid(Split(adres, ".")(0), 2)
            For i = 0 To Bloklar.RowCount - 1
                If Bloklar.Rows(i).Cells(0).Value = blok Then
                    For j = 3 To 258
                        Dim alan() As String = Split(Convert.ToString(Bloklar.Rows(i).Cells(j).Value), ChrW(198))
                        If alan(0) = adres And alan.Length > 1 Then
                            alan(1) = sembol
                            Bloklar.Rows(i).Cells(j).Value = Join(alan, ChrW(198))
                        End If
                    Next
                End If
            Next
        Else
            For i = 0 To DataGridView3.RowCount - 2
                If DataGridView3.Rows(i).Cells(0).Value = adres Then Exit For
            Next
            If i > DataGridView3.RowCount - 2 Then DataGridView3.Rows.Add(adres, "", "")
            DataGridView3.Rows(i).Cells(1).Value = sembol
            symbol_gotur()
        End If
        For Each satir As DataGridViewRow In ReferansDTGrid.Rows
            If satir.Cells(0).Value = adres Then satir.Cells(1).Value = symbol_getir(adres)
        Next
        kaydedilmedi = True
        ' SymbolChanged makes reload redraw the other networks of the block too.
        SymbolChanged = True
        reload()
    End Sub

    ''' <summary>
    ''' The Datablock page lists the variables of a data block: address, symbol and type.
    ''' </summary>
    Private Sub TabControl4_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl4.SelectedIndexChanged
        If TabControl4.SelectedTab Is TabPage7 Then DataBlokView_doldur()
    End Sub

    ''' <summary>
    ''' A click on the Datablock tab while it is already open ("Click me for change DB No") lists
    ''' the next data block. TabControl4OldIndex is the page open before the click.
    ''' </summary>
    Private Sub TabControl4_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabControl4.MouseClick
        If TabControl4.SelectedTab Is TabPage7 And TabControl4OldIndex = TabControl4.SelectedIndex Then
            If TabControl4.GetTabRect(TabControl4.SelectedIndex).Contains(e.Location) Then
                Dim dblar As TreeNodeCollection = TreeView1.Nodes(0).Nodes(6).Nodes
                Dim k As Integer
                For k = 0 To dblar.Count - 1
                    If Split(dblar(k).Text, " '")(0) = DataBlokViewDB Then Exit For
                Next
                ' After the last data block (or one since deleted) the first comes again.
                If k >= dblar.Count - 1 Then k = -1
                DataBlokViewDB = Split(dblar(k + 1).Text, " '")(0)
                DataBlokView_doldur()
            End If
        End If
        TabControl4OldIndex = TabControl4.SelectedIndex
    End Sub

    ''' <summary>
    ''' Fills DataBlokView with the variables of DataBlokViewDB (the first data block until one is
    ''' chosen) from their entries in Bloklar.
    ''' </summary>
    Private Sub DataBlokView_doldur()
        If DataBlokViewDB = "" Then DataBlokViewDB = Split(TreeView1.Nodes(0).Nodes(6).Nodes(0).Text, " '")(0)
        DataBlokView.Rows.Clear()
        For i As Integer = 0 To Bloklar.RowCount - 1
            If Bloklar.Rows(i).Cells(0).Value = DataBlokViewDB Then
                For j As Integer = 3 To 258
                    Dim alan() As String = Split(Convert.ToString(Bloklar.Rows(i).Cells(j).Value), ChrW(198))
                    ' The first empty entry ends the block, as in db_getir.
                    If alan.Length < 3 Then Exit For
                    DataBlokView.Rows.Add(alan(0), alan(1), alan(2))
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' The PLC clock box: a click starts the clock error (its tooltip) afresh. SorguCoz keeps the
    ''' shortest round trip seen in the Tag and measures the error from it; the start value is the
    ''' one Status_On sets.
    ''' </summary>
    Private Sub TextBox5_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox5.MouseClick
        TextBox5.Tag = 1000000000
    End Sub

End Class
