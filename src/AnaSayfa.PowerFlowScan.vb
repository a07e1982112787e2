' Computes the state of one cell in a command grid shown in DataGridView5 and carries that state
' to the right and downward. The shared fields row_ and col_ select the cell, aktif_kayıt holds a
' 0, 1 or 2 state per cell, and StatusCellBlocked marks cells already evaluated. Each cell's text
' is a semicolon list: field 0 names a command, fields 1 to 20 are its parameters and field 21 is
' a direction code. Cell_Call is given the command, an input state and that code, and its result
' is stored as the state of the cell to the right. When state 1 flows downward, the method calls
' itself for cells below, using row_ and col_ as loop variables and restoring them before it
' returns.
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form


    'İlk değer komutun bulunduğu noktaya değişiyor

    Public Function status_refresh_cell()
        ' ekran refresh 
        StatusCellBlocked(row_, col_) = True

        If row_ = 2 And col_ = 1 Then
            row_ = row_
        End If

        ' Empty cells skip all work and return their stored state; a non-empty cell needs at least
        ' 22 semicolon fields for the indexing below.
        If DataGridView5.Rows(row_).Cells(col_).Value <> "" Then
            Dim EntireRow As String() = Split(DataGridView5.Rows(row_).Cells(col_).Value, ";")

            tag_1 = EntireRow(1)
            tag_2 = EntireRow(2)
            tag_3 = EntireRow(3)
            tag_4 = EntireRow(4)
            tag_5 = EntireRow(5)
            tag_6 = EntireRow(6)
            tag_7 = EntireRow(7)
            tag_8 = EntireRow(8)
            tag_9 = EntireRow(9)
            tag_10 = EntireRow(10)
            tag_11 = EntireRow(11)
            tag_12 = EntireRow(12)
            tag_13 = EntireRow(13)
            tag_14 = EntireRow(14)
            tag_15 = EntireRow(15)
            tag_16 = EntireRow(16)
            tag_17 = EntireRow(17)
            tag_18 = EntireRow(18)
            tag_19 = EntireRow(19)
            tag_20 = EntireRow(20)
            updown = Val(EntireRow(21))

            ' Only a cell with a positive state writes a new input to its right neighbour;
            ' otherwise Cell_Call still runs with the cell's own state, but its result is not
            ' stored.
            If aktif_kayıt(row_, col_) > 0 Then

                'Son hücend değilse bir sonraki hücreyi kendimi gibi yap.
                If col_ < 15 Then

                    If aktif_kayıt(row_, col_) <> 2 Then
                        'Kendimsem ve Bana Bastırılmamış işaretini kullanıyorsam aktif et.
                        If col_ > 0 Then
                            ' With state 1, nothing is written to the right when the cell is in
                            ' column 0 or the cell to its left is empty.
                            If DataGridView5.Rows(row_).Cells(col_ - 1).Value <> "" Then
                                'Kendimsem ve solda bir komut varsa .
                                Dim EntireDirection As String() = Split(DataGridView5.Rows(row_).Cells(col_ - 1).Value, ";")

                                ' The left cell's direction code picks the input: 1 reads the row
                                ' above in the next column, 2 reads the row below, 3 reads either,
                                ' and any other code uses this cell's own state.
                                If EntireDirection(21) = 1 Then
                                    'Komutun ilettiği yön seçili
                                    aktif_kayıt(row_, col_ + 1) = Cell_Call(EntireRow(0), aktif_kayıt(row_ - 1, col_ + 1), EntireRow(21))
                                ElseIf EntireDirection(21) = 2 Then
                                    'Kendime Aşağı
                                    aktif_kayıt(row_, col_ + 1) = Cell_Call(EntireRow(0), aktif_kayıt(row_ + 1, col_ + 1), EntireRow(21))
                                ElseIf EntireDirection(21) = 3 Then
                                    'Kendime Yukardan Aşağıdan
                                    If aktif_kayıt(row_ - 1, col_ + 1) = 2 Or aktif_kayıt(row_ + 1, col_ + 1) = 2 Then
                                        ' Under code 3, a 2 beats a 1. For example, 1 above and 2
                                        ' below gives input 2, 1 above and 0 below gives 1, and 0
                                        ' in both gives 0.
                                        aktif_kayıt(row_, col_ + 1) = Cell_Call(EntireRow(0), 2, EntireRow(21))
                                    ElseIf aktif_kayıt(row_ - 1, col_ + 1) = 1 Or aktif_kayıt(row_ + 1, col_ + 1) = 1 Then
                                        aktif_kayıt(row_, col_ + 1) = Cell_Call(EntireRow(0), 1, EntireRow(21))
                                    Else
                                        aktif_kayıt(row_, col_ + 1) = Cell_Call(EntireRow(0), 0, EntireRow(21))
                                    End If
                                Else
                                    'Kendimden yana
                                    aktif_kayıt(row_, col_ + 1) = Cell_Call(EntireRow(0), aktif_kayıt(row_, col_), EntireRow(21))
                                End If
                            End If
                        End If
                    Else
                        ' With state 2, a right neighbour already at 2 is not overwritten.
                        ' Cell_Call is still called, but its result is not kept, so the earlier 2
                        ' stays.
                        If aktif_kayıt(row_, col_ + 1) = 2 Then
                            Cell_Call(EntireRow(0), aktif_kayıt(row_, col_), EntireRow(21))
                        Else
                            aktif_kayıt(row_, col_ + 1) = Cell_Call(EntireRow(0), aktif_kayıt(row_, col_), EntireRow(21))
                        End If

                        ' Direction 2 or 3 also feeds the next column of the row below. The loop
                        ' then walks down this column, copying the same state into the next
                        ' column. It continues through codes 2 and 3, copies once more and stops
                        ' at code 1, and stops at an empty cell or any other code.
                        If EntireRow(21) = 2 Or EntireRow(21) = 3 Then
                            aktif_kayıt(row_ + 1, col_ + 1) = aktif_kayıt(row_, col_ + 1)

                            For i = row_ + 1 To 15
                                If DataGridView5.Rows(i).Cells(col_).Value = "" Then GoTo kumanda_bitir
                                Dim yukardaki As String() = Split(DataGridView5.Rows(i).Cells(col_).Value, ";")

                                If yukardaki(21) = 2 Or yukardaki(21) = 3 Then
                                    aktif_kayıt(i, col_ + 1) = aktif_kayıt(row_, col_ + 1)
                                Else
                                    If yukardaki(21) = 1 Then
                                        aktif_kayıt(i, col_ + 1) = aktif_kayıt(row_, col_ + 1)
                                    End If
                                    GoTo kumanda_bitir
                                End If
                            Next
                        End If
                    End If
kumanda_bitir:
                        'Bakamadı istenilen adıma istenilen formatı yazdı.
                Else
                    'En son cihaz durum güncelleme
                    Cell_Call(EntireRow(0), aktif_kayıt(row_, col_), EntireRow(21))
                End If

            Else
                'En son cihaz durum güncellem
                Cell_Call(EntireRow(0), aktif_kayıt(row_, col_), EntireRow(21))
            End If

            ' Except in the last column, the right neighbour's state is handed to updown_status
            ' after every evaluation.
            If col_ < 15 Then
                'Tüm Fonksiyonlar içerisinde bitmiş veri varsa temizle
                updown_status(aktif_kayıt(row_, col_ + 1))
            End If

            ' RET NT or RET BL at state 2 resets every state to 0 from the next row through row
            ' 15, in columns col_ through 15.
            If EntireRow(0) = "RET NT" Or EntireRow(0) = "RET BL" Then
                If aktif_kayıt(row_, col_) = 2 Then
                    For j As Integer = (row_ + 1) To 15
                        For ioi As Integer = col_ To 15
                            aktif_kayıt(j, ioi) = 0
                        Next
                    Next
                End If
            End If

            If aktif_kayıt(row_, col_) = 2 Then
                If EntireRow(0) = "JUMP" Then
                    ' JUMP at state 2 reads a 1-based row and column from fields 1 and 2 and sets
                    ' that cell to 2. For example, fields 4 and 3 set aktif_kayıt(3, 2).
                    JumpAktif_R = CDbl(EntireRow(1)) - 1
                    JumpAktif_C = CDbl(EntireRow(2)) - 1
                    aktif_kayıt(JumpAktif_R, JumpAktif_C) = 2
                End If
            End If

            If col_ < 15 Then

                ' The result is 2 when the right neighbour reached 2; in the other paths the
                ' cell's own state is returned.
                If aktif_kayıt(row_, col_ + 1) = 2 Then
                    Return aktif_kayıt(row_, col_ + 1)
                ElseIf aktif_kayıt(row_, col_ + 1) = 1 Then

                    'kendim bitmiş sağdaki hücre 2 ya da 3
                    If EntireRow(21) = 2 Or EntireRow(21) = 3 Then
                        ' row_ and col_ are saved because the scan below uses them as loop
                        ' variables, and the recursive call reads them as its current cell.
                        Dim x As Byte = row_
                        Dim z As Byte = col_

                        ' Scans the rows below, columns 0 through this one, and evaluates each
                        ' non-empty cell that is not yet blocked and does not start with "Ver".
                        ' The blocked flag set at entry stops a cell from being evaluated twice in
                        ' a pass.
                        For row_ = x + 1 To 15
                            For col_ = 0 To z
                                If StatusCellBlocked(row_, col_) = False Then
                                    If DataGridView5.Rows(row_).Cells(col_).Value <> "" Then
                                        If DataGridView5.Rows(row_).Cells(col_).Value.ToString.StartsWith("Ver") = False Then
                                            Dim solakontrol As String() = Split(DataGridView5.Rows(row_).Cells(col_).Value, ";")
                                            aktif_kayıt(row_, col_) = status_refresh_cell()
                                            ' A scanned cell in this column with direction 1 or 3
                                            ' ends the scan. If its right neighbour is 2, that 2
                                            ' is first copied to the right of the row above, and
                                            ' then further up through consecutive code-3 cells in
                                            ' this column.
                                            If solakontrol(21) = 1 Or solakontrol(21) = 3 Then
                                                If z = col_ Then
                                                    If aktif_kayıt(row_, col_ + 1) = 2 Then
                                                        aktif_kayıt(row_ - 1, col_ + 1) = 2
                                                        For i As Integer = (0) To row_ - 2
                                                            If DataGridView5.Rows(row_ - 1 - i).Cells(col_).Value <> "" Then
                                                                Dim arayakontrol As String() = Split(DataGridView5.Rows(row_ - 1 - i).Cells(col_).Value, ";")
                                                                ' Trace from row 5, where rows 4 and 3 hold code 3
                                                                ' and row 2 holds code 1. Rows 4, 3 and 2 get 2 in
                                                                ' the next column, and the walk stops at row 2.
                                                                If arayakontrol(21) = 3 Then
                                                                    aktif_kayıt(row_ - 2 - i, col_ + 1) = 2
                                                                Else
                                                                    GoTo sl
                                                                End If
                                                            Else
                                                                GoTo sl
                                                            End If
                                                        Next
                                                    End If
sl:
                                                    GoTo dnge
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                        Next
dnge:
                        ' Restores the starting cell so that the caller's loop sees the same row_
                        ' and col_, then returns this cell's state.
                        row_ = x
                        col_ = z
                        Return aktif_kayıt(row_, col_)
                    End If
                End If

            End If
        End If
        ' Reached for empty cells, the last column, and any right-neighbour state other than 2
        ' that does not take the downward scan.
        Return aktif_kayıt(row_, col_)
    End Function

End Class
