''' <summary>
''' Finds where an operand is used in the program and function blocks with AnaSayfa's own usage
''' search (GetUsage) and replaces it in the rows ticked in column 0.
''' </summary>
Public Class ReplaceDialog

    ''' <summary>
    ''' The operand of the last search; the rows of DataGridView1 are its uses.
    ''' </summary>
    Private aranan As String

    ''' <summary>
    ''' Addresses are written the way the editor stores them ("i0.0" becomes "I 0.0"). Text that
    ''' AdressDuzelt does not take as an address is used as typed.
    ''' </summary>
    Private Function Operand(ByVal yazı As String) As String
        Operand = AnaSayfa.AdressDuzelt(yazı)
        If Operand = "" Then Operand = yazı.Trim
    End Function

    Friend Sub Listele()
        DataGridView1.Rows.Clear()
        aranan = Operand(TextBox1.Text)
        If aranan = "" Then Exit Sub
        ' The network being edited is stored in Bloklar first, so the search sees it.
        AnaSayfa.net_gotur()
        AnaSayfa.DataGridView2.Rows.Clear()
        AnaSayfa.GetUsage(aranan, AnaSayfa.symbol_getir(aranan), False)
        For Each r As DataGridViewRow In AnaSayfa.DataGridView2.Rows
            DataGridView1.Rows.Add(True, r.Cells(0).Value, r.Cells(1).Value, r.Cells(2).Value, r.Cells(3).Value)
        Next
    End Sub

    ''' <summary>
    ''' Replaces the operand in every ticked row, then redraws the network on screen. False means
    ''' nothing to replace with, or a row that could not take the new operand.
    ''' </summary>
    Friend Function Değiştir() As Boolean
        Dim yeni As String = Operand(TextBox2.Text)
        If yeni = "" Or aranan = "" Then Return False
        Değiştir = True
        For Each r As DataGridViewRow In DataGridView1.Rows
            If r.Cells(0).Value = True Then
                If Not AnaSayfa.operand_değiştir(aranan, yeni, r.Cells(2).Value, r.Cells(3).Value) Then Değiştir = False
            End If
        Next
        If AnaSayfa.TabControl2.Visible Then AnaSayfa.net_getir()
    End Function

    Private Sub ReplaceDialog_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' A list from an earlier opening may no longer match the program.
        If Me.Visible Then DataGridView1.Rows.Clear() : aranan = ""
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Listele()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Değiştir() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' What is left listed is what was not replaced.
            Listele()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
