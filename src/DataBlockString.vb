''' <summary>
''' Shows a run of byte rows from the main form's data_bloklar grid as text, and writes new text
''' back as one byte per row. Load reads the selected row's address into NumericUpDown1 and decodes
''' consecutive "UInteger Byte" values into TextBox1. The OK handler finds the row with that address
''' again and spreads TextBox2's characters over it and the rows after it. Depending on whether
''' AnaSayfa.Status_On is visible, the bytes go only into grid column 3, or into column 5 and also
''' into AnaSayfa's queue of write strings counted by Yaz_cnt.
''' </summary>
Public Class DataBlockString

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Dim i As Integer
        ' The text starts at the line of the Start Byte Address, the line Load reads from.
        Do While i < AnaSayfa.data_bloklar.RowCount - 1 AndAlso CDec(Mid(Split(AnaSayfa.data_bloklar.Rows(i).Cells(0).Value, ".")(1), 2)) <> NumericUpDown1.Value
            i += 1
        Loop
        If AnaSayfa.Status_On.Visible = True Then
            Dim sayac As Integer
            sayac = TextBox2.Text.Length
            For d = 1 To sayac
                ' Rows are filled only up to RowCount - 2, and characters beyond them are dropped.
                If i <= AnaSayfa.data_bloklar.RowCount - 2 Then
                    ' Each character is encoded with the system's default code page and only the
                    ' first byte is kept, so "AB" puts 65 and 66 into two rows.
                    Dim send_val() As Byte = System.Text.Encoding.Default.GetBytes(Mid(TextBox2.Text, d, 1))
                    AnaSayfa.data_bloklar.Rows(i).Cells(3).Value = send_val(0).ToString
                    i = i + 1
                Else
                    Exit For
                End If
            Next
        Else
            Dim adr_lst As Integer
            adr_lst = i

            Dim adr_split() As String = Split(AnaSayfa.data_bloklar.Rows(adr_lst).Cells(0).Value, ".")
            Dim blok_adi As String
            Dim blok_adres As Integer
            blok_adi = adr_split(0)
            ' The byte number is read from the start row once and then counted up per character,
            ' rather than read from each following row.
            blok_adres = CInt(Mid(adr_split(1), 2, adr_split(1).Length))

            Dim sayac As Integer
            sayac = TextBox2.Text.Length
            For d = 1 To sayac
                If adr_lst <= AnaSayfa.data_bloklar.RowCount - 1 Then
                    Dim send_val() As Byte = System.Text.Encoding.Default.GetBytes(Mid(TextBox2.Text, d, 1))
                    AnaSayfa.data_bloklar.Rows(adr_lst).Cells(5).Value = send_val(0).ToString
                    AnaSayfa.Yaz_val(AnaSayfa.Yaz_cnt) = AnaSayfa.Yaz_Str_Yap(blok_adi & ".B" & blok_adres, send_val(0), "UInteger Byte")   ' Yaz str için burada başlıyorum.
                    ' At 256 the entry just stored stays in Yaz_val, a message is shown, and no
                    ' more characters are taken.
                    If AnaSayfa.Yaz_cnt < 256 Then
                        AnaSayfa.Yaz_cnt += 1
                    Else
                        MsgBox("Ooops! Maximum 256 bytes can be written at a time.")
                        Exit For
                    End If
                    blok_adres = blok_adres + 1
                    adr_lst = adr_lst + 1
                Else
                    Exit For
                End If
            Next
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub DataBlockString_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim yazi_text As String = ""
        Me.TextBox2.Text = ""
        ' With at most one row there is no address to read, so OK stays disabled.
        If AnaSayfa.data_bloklar.RowCount <= 1 Then
            Me.TextBox1.Text = ""
            Me.OK_Button.Enabled = False
            Me.TextBox1.Text = ""
            Me.NumericUpDown1.Value = 0
            Me.NumericUpDown2.Value = 0
        Else

            Me.OK_Button.Enabled = True
            Dim adr_split() As String = Split(AnaSayfa.data_bloklar.Rows(AnaSayfa.data_bloklar.CurrentCell.RowIndex).Cells(0).Value, ".")
            Me.NumericUpDown1.Value = CDec(Mid(adr_split(1), 2, adr_split(1).Length))
            Dim deger_col As Int32 = 3
            ' Text is read from column 4 only when that column is selected, otherwise from column
            ' 3.
            If AnaSayfa.data_bloklar.CurrentCell.ColumnIndex = 4 Then
                deger_col = 4
            End If
            For j = AnaSayfa.data_bloklar.CurrentCell.RowIndex To AnaSayfa.data_bloklar.RowCount - 1
                If AnaSayfa.data_bloklar.Rows(j).Cells(2).Value = "UInteger Byte" Then
                    Dim word_val(0) As Byte
                    ' A zero byte ends the text, as does any row of another type.
                    If AnaSayfa.data_bloklar.Rows(j).Cells(deger_col).Value = 0 Then
                        Exit For
                    End If
                    word_val(0) = AnaSayfa.data_bloklar.Rows(j).Cells(deger_col).Value
                    yazi_text = yazi_text & System.Text.Encoding.Default.GetString(word_val, 0, 1)
                Else
                    Exit For
                End If
            Next

            Me.TextBox1.Text = yazi_text
            Me.NumericUpDown2.Value = TextBox1.Text.Length
        End If
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        ' Keeps the length display in step with the typed text, which is the most rows OK will
        ' fill.
        Me.NumericUpDown2.Value = TextBox2.Text.Length
    End Sub
End Class
