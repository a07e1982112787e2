' Shows where a chosen operand is used: clicking a cell of DataGridView7 clears DataGridView2 and
' refills it with usage rows for the operand picked by that cell and the checked radio button. Bit
' areas go to GetBitUsageList, and numbered timers, counters, PID, PWM, PB and FB go to GetUsage.
' Data block addresses are found by scanning the program cells of Bloklar. For each cell of that
' scan, element_çıkar fills tag_1 to tag_20, and GetDbUsageInformation turns each matching tag
' into a row with its block, rung and column.
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView7_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView7.CellMouseClick
        ' Any runtime error, such as a cell whose Value is Nothing, jumps to hata and ends the
        ' handler with no message.
        On Error GoTo hata
        ' Header row and header column clicks carry no operand, so they are ignored.
        If e.RowIndex = -1 Then Exit Sub
        If e.ColumnIndex = -1 Then Exit Sub
        DataGridView2.Rows.Clear()
        If DataGridView7.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString = "" Then Exit Sub

        If RadioButton1.Checked = True Then GetBitUsageList("I", e.RowIndex, e.ColumnIndex)
        If RadioButton2.Checked = True Then GetBitUsageList("Q", e.RowIndex, e.ColumnIndex)
        If RadioButton3.Checked = True Then GetBitUsageList("F", e.RowIndex, e.ColumnIndex)
        ' Column 0 is used only by the bit lookups above; numbered items need a column of 1 or
        ' more.
        If e.ColumnIndex < 1 Then Exit Sub

        If RadioButton9.Checked = True Then 'zamanlayıcı
            ' Eight numbers per row, column 1 first: row 2, column 3 gives 2 * 8 + 3 - 1 = 18, so
            ' "T 18".
            Dim zaman_grup As String = "T " & CStr(e.RowIndex * 8 + e.ColumnIndex - 1)
            GetUsage(zaman_grup, symbol_getir(zaman_grup), False)
        End If

        If RadioButton8.Checked = True Then 'sayıcı
            Dim sayıcı_grup As String = "C " & CStr(e.RowIndex * 8 + e.ColumnIndex - 1)
            GetUsage(sayıcı_grup, symbol_getir(sayıcı_grup), False)
        End If

        If RadioButton7.Checked = True Then 'PID
            Dim PID_grup As String = "PID " & CStr(e.RowIndex * 8 + e.ColumnIndex - 1)
            GetUsage(PID_grup, symbol_getir(PID_grup), False)
        End If

        If RadioButton12.Checked = True Then 'PWM
            Dim pwm_grup As String = "PWM " & CStr(e.RowIndex * 8 + e.ColumnIndex - 1)
            GetUsage(pwm_grup, symbol_getir(pwm_grup), False)
        End If

        If RadioButton4.Checked = True Then 'PB
            Dim PB_grup As String = "PB " & CStr(e.RowIndex * 8 + e.ColumnIndex - 1) & " (Block)"
            GetUsage(PB_grup, symbol_getir(PB_grup), False)
        End If

        If RadioButton5.Checked = True Then 'FB
            Dim FB_grup As String = "FB " & CStr(e.RowIndex * 8 + e.ColumnIndex - 1) & " (Block)"
            GetUsage(FB_grup, symbol_getir(FB_grup), False)
        End If

        If RadioButton6.Checked = True Then 'DB
            ' The trailing dot keeps "D5." from matching tags of D50.
            Dim DB_grup As String = "D" & CStr(e.RowIndex * 8 + e.ColumnIndex - 1) & "."
            Dim i1, i2 As Integer
            Dim str As String
            For i1 = 0 To Bloklar.RowCount - 1
                ' Reaching the first row whose name starts with DB ends the whole handler, so only
                ' block rows above it are searched.
                If Bloklar.Rows(i1).Cells(0).Value.ToString.StartsWith("DB") Then Exit Sub
                ' Columns 3 to 258 are 256 program cells, read by GetDbUsageInformation as 16
                ' rungs of 16 columns.
                For i2 = 3 To 258
                    str = Bloklar.Rows(i1).Cells(i2).Value
                    If str <> "" Then
                        ' element_çıkar sets tag_1 to tag_20 from str, and they are read right
                        ' after, so this call must come first.
                        element_çıkar(str)
                        If tag_1.StartsWith(DB_grup) Then GetDbUsageInformation(tag_1, i1, i2, str)
                        If tag_2.StartsWith(DB_grup) Then GetDbUsageInformation(tag_2, i1, i2, str)
                        If tag_3.StartsWith(DB_grup) Then GetDbUsageInformation(tag_3, i1, i2, str)
                        If tag_4.StartsWith(DB_grup) Then GetDbUsageInformation(tag_4, i1, i2, str)
                        If tag_5.StartsWith(DB_grup) Then GetDbUsageInformation(tag_5, i1, i2, str)
                        If tag_6.StartsWith(DB_grup) Then GetDbUsageInformation(tag_6, i1, i2, str)
                        If tag_7.StartsWith(DB_grup) Then GetDbUsageInformation(tag_7, i1, i2, str)
                        If tag_8.StartsWith(DB_grup) Then GetDbUsageInformation(tag_8, i1, i2, str)
                        If tag_9.StartsWith(DB_grup) Then GetDbUsageInformation(tag_9, i1, i2, str)
                        If tag_10.StartsWith(DB_grup) Then GetDbUsageInformation(tag_10, i1, i2, str)
                        If tag_11.StartsWith(DB_grup) Then GetDbUsageInformation(tag_11, i1, i2, str)
                        If tag_12.StartsWith(DB_grup) Then GetDbUsageInformation(tag_12, i1, i2, str)
                        If tag_13.StartsWith(DB_grup) Then GetDbUsageInformation(tag_13, i1, i2, str)
                        If tag_14.StartsWith(DB_grup) Then GetDbUsageInformation(tag_14, i1, i2, str)
                        If tag_15.StartsWith(DB_grup) Then GetDbUsageInformation(tag_15, i1, i2, str)
                        If tag_16.StartsWith(DB_grup) Then GetDbUsageInformation(tag_16, i1, i2, str)
                        If tag_17.StartsWith(DB_grup) Then GetDbUsageInformation(tag_17, i1, i2, str)
                        If tag_18.StartsWith(DB_grup) Then GetDbUsageInformation(tag_18, i1, i2, str)
                        If tag_19.StartsWith(DB_grup) Then GetDbUsageInformation(tag_19, i1, i2, str)
                        If tag_20.StartsWith(DB_grup) Then GetDbUsageInformation(tag_20, i1, i2, str)
                    End If
                Next
            Next
        End If

        Exit Sub
hata:
    End Sub

    Public Sub GetDbUsageInformation(ByVal TagStr As String, ByVal i1 As Integer, ByVal i2 As Integer, ByVal str As String)
        Dim block_adi As String = Bloklar.Rows(i1).Cells(0).Value
        Dim açıklama As String = symbol_getir(block_adi & " (Block)")
        block_adi = block_adi & " '" & açıklama & "'"
        Dim rung, sütun As Integer
        ' Assigning the result of / to an Integer rounds to nearest, so the next line steps back
        ' when it rounded up: i2 = 12 gives 9 / 16 rounded to 1, 19 > 12, so rung 0 and column 10,
        ' shown as R1C10; i2 = 19 gives rung 1, column 1, shown as R2C1.
        rung = (i2 - 3) / 16
        If rung * 16 + 3 > i2 Then rung = rung - 1
        sütun = i2 - (rung * 16) - 2
        rung = rung + 1
        ' The number in Cells(1) is raised by one before the & joins it, so 0 becomes "1:R1C10".
        Dim yer As String = Bloklar.Rows(i1).Cells(1).Value + 1 & ":R" & rung & "C" & sütun
        Dim output_tag() As String = Split(str, ";")
        Dim açıklamaTAG As String = symbol_getir(TagStr)
        ' The symbol description is added in quotes only when it is not empty.
        If açıklamaTAG <> "" Then TagStr = TagStr & " '" & symbol_getir(TagStr) & "'"
        ' Only the text before the first ";" of the cell goes into the last column.
        DataGridView2.Rows.Add(TagStr, block_adi, yer, output_tag(0))
    End Sub
End Class
