Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes the lines Db_Line_Copy takes (whole rows selected, or their cell in the current
    ''' column), never the new-row placeholder; data_bloklar_RowsRemoved then gives the remaining
    ''' variables their addresses again. data_bloklar_MouseUp disables the item online and in DB 0.
    ''' </summary>
    Private Sub Db_Line_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Db_Line_Delete.Click
        kaydedilmedi = True
        Dim sutun As Integer = data_bloklar.CurrentCell.ColumnIndex
        For i As Integer = data_bloklar.RowCount - 1 To 0 Step -1
            If Not data_bloklar.Rows(i).IsNewRow AndAlso (data_bloklar.Rows(i).Selected Or data_bloklar.Rows(i).Cells(sutun).Selected) Then
                data_bloklar.Rows.RemoveAt(i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' DataBlockString shows the bytes from the current line on as a string and sets a new one:
    ''' offline as the initial values (checked then as after an edit), online as queued writes.
    ''' </summary>
    Private Sub DbStringDialog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DbStringDialog.Click
        If DataBlockString.ShowDialog() = Windows.Forms.DialogResult.OK And Status_On.Visible Then
            kaydedilmedi = True
            initial_kontrol()
        End If
    End Sub

End Class
