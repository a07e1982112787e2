' Compiles the 16-column cell grid in blok_derle_grid into bytes in Blok_Epr_Data for the current
' block_cnt, appending at the shared cursor epr_adr. A first pass gives every non-empty cell a
' start address from EprSize and groups consecutive rows into spans. A span closes at a row that
' has no downward link. The second pass writes each cell's operand bytes through TipKode and
' AdrÇöz, followed by 3-byte targets taken from those precomputed addresses. A last walk over the
' written bytes through olumlu_adr_bul fails if the address recorded for any In_Out cell is never
' visited.
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Data.OleDb
Imports System.Text
Imports System.Net.Sockets
Imports System.IO.Ports
Imports System.Resources
Imports System.Type
Imports Dundas.Charting.WinControl
Partial Public Class AnaSayfa
    Inherits Form

    ''' <summary>
    ''' Returns True after appending a closing 0 byte. It returns False on an empty grid, on a cell
    ''' that breaks a layout rule, on an unvisited In_Out cell or on any runtime error. The declared
    ''' type is Object, but only Boolean values come back. test_byt_ofset is the address the final
    ''' walk starts from.
    ''' </summary>
    Function derle(ByVal test_byt_ofset As Integer) As Object

        ' Every runtime error goes here and returns False, with row_ and col_ left at whatever
        ' cell was being processed. Examples are an entry with fewer than 22 fields, CDbl on a
        ' non-numeric field, an index past column 15 or an overflow.
        On Error GoTo attention

        ' On a block with nothing written yet, block_cnt values 260 to 515 get AddFBParameterType
        ' first. The final walk then starts at address 3, whatever the caller passed.
        If epr_adr = 0 Then
            If block_cnt > 259 And block_cnt < 516 Then
                AddFBParameterType()
                test_byt_ofset = 3
            End If
        End If


        Dim veri_b(3) As Byte
        Dim ret_deg As Boolean
        Dim ret_dng As Boolean

        ' toplam ends as one past the highest end address of the first pass. It serves as the
        ' fallback target and as the RET NT target.
        Dim toplam As Integer
        Dim devam As Integer = -1

        Dim uzak_adr As Integer
        Dim unic As Integer
        Dim stop_adr As Integer
        Dim unal As Integer

        Dim tur_ayir As Integer

        ' unt(k) holds the address right after the last cell of the k-th span of rows, and
        ' coilform(row) gives each row's span index k. A span that never closes leaves its unt
        ' entry at 0.
        Dim unt(15) As Integer

        ' Start address of each non-empty cell by (row, column). Empty cells stay 0, and the
        ' second pass treats a 0 target as an error.
        Dim startadr_(15, 15) As Integer


        Dim m As Integer
        Dim d As Integer
        Dim d_ As Integer

        Dim maxs As Integer
        Dim ayniz As Integer
        Dim y_In_Out As Integer
        Dim u As Byte
        Dim cnt As Integer
        Dim bul As Byte
        Dim ifX As Byte
        Dim Ify As Byte
        ' Caches a target already written for a cell position, so that a later upward search
        ' stopping at that position reuses it instead of recomputing it.
        Dim line_count(,) As Integer

        Dim entry() As String
        Dim str() As String
        ' str_, row and cll are parallel lists indexed by u. For each In_Out cell they hold the
        ' address before its operand bytes (stored as a string), its row and its column. The final
        ' walk zeroes the entries it visits.
        Dim str_(255) As String


        Dim cll() As Byte
        Dim row(255) As Byte


        Dim coilform() As Byte

        tur_ayir = -1

        cll = New Byte(255) {}
        ReDim coilform(16)

        line_count = New Integer(15, 15) {}
        uzak_adr = epr_adr

        ' First pass: no bytes are written. uzak_adr starts at the cursor and grows by each cell's
        ' size, so the second pass can write forward references to cells not yet emitted. Example:
        ' from epr_adr 10, cells of size 5 and 4 get start addresses 10 and 15, and toplam becomes
        ' 19 (20 after the later increment).
        For row_ = 0 To blok_derle_grid.RowCount - 1
            ret_deg = True
            For col_ = 0 To 15
                If blok_derle_grid.Rows(row_).Cells(col_).Value = "" Then
                Else
                    entry = Split(blok_derle_grid.Rows(row_).Cells(col_).Value, ";")
                    ' Field 21 is used throughout as a link flag. The code treats 2 and 3 as
                    ' joining the row below, and 1 and 3 as joining the row above. Any value of 2
                    ' or more therefore keeps this row's span open.
                    If CDbl(entry(21)) >= 2 Then ret_deg = False
                    ifX = col_
                    Ify = row_
                    ' ifX and Ify end on the row's last non-empty cell. Ify is not reset between
                    ' rows, so an all-empty row still points at an earlier row.
                    startadr_(row_, col_) = uzak_adr
                    uzak_adr = uzak_adr + EprSize(entry(0))
                    ' Call FB cells also reserve the header size that GetFbHeaderSize returns for
                    ' their entry.
                    If entry(0).StartsWith("Call FB") Then uzak_adr = uzak_adr + GetFbHeaderSize(entry)

                    If uzak_adr > toplam Then toplam = uzak_adr
                End If
            Next

            ' Rows share a span index until a row with no downward link closes the span. Example:
            ' if row 0 links down and row 1 does not, both get span 0, and the end of row 1
            ' becomes unt(0).
            coilform(row_) = cnt

            If ret_deg Then
                entry = Split(blok_derle_grid.Rows(Ify).Cells(ifX).Value, ";")
                ' The span end is the start of the row's last cell plus its size, which is the
                ' address right after that cell.
                unt(cnt) = startadr_(Ify, ifX) + EprSize(entry(0))
                If entry(0).StartsWith("Call FB") Then unt(cnt) = unt(cnt) + GetFbHeaderSize(entry)

                cnt = cnt + 1
            End If
            col_ = 0
            ifX = 0
        Next

        ' An empty grid leaves toplam at 0 and fails before anything is written.
        If toplam = 0 Then Return False

        toplam = toplam + 1

        Dim arr As Object
        Dim varmi As Boolean = False

        arr = DataGridView10.Rows(0).Cells(0).Value
        ' When the first cell of DataGridView10 starts with "Raspberry", any of the names listed
        ' below stops the compile with a message box. Bytes already appended for earlier cells
        ' remain in Blok_Epr_Data.
        If DataGridView10.Rows(0).Cells(0).Value.ToString.StartsWith("Raspberry") Then varmi = True

        ' Second pass: cells are emitted row by row, left to right. tur_ayir is -1 until the row's
        ' path has started, which happens in column 0 or at a cell that joins the row above. An
        ' empty cell resets it.
        For row_ = 0 To blok_derle_grid.RowCount - 1
            tur_ayir = -1
            For col_ = 0 To 15

                If blok_derle_grid.Rows(row_).Cells(col_).Value = "" Then
                    tur_ayir = -1
                Else

                    entry = Split(blok_derle_grid.Rows(row_).Cells(col_).Value, ";")
                    ' A cell whose name starts with Ver and whose flag is 2 is refused at this
                    ' point, because the label ilk only returns False.
                    If CDbl(entry(21)) = 2 And entry(0).StartsWith("Ver") Then
                        GoTo ilk
                    End If
                    If varmi Then

                        Select Case entry(0)
                            Case "TRCV", "TSEND", "TSERVER", "TCLIENT", _
                                "URCV", "USEND", "USERVER", "UCLIENT", _
                                "MC_INIT", "MC_HOME", "MC_HALT", "MC_MV_ABS", _
                                "MC_MV_REL", "MC_MV_VEL", "MC_JOG", "MC_WRITE", _
                                 "MC_READ", "CREATE_F", "DELETE_F", "OPEN_F", _
                                 "CLOSE_F", "APPEND_F", "READ_F", "REPLACE_F", _
                                 "NumOfLine", "FILE_SIZE"
                                MsgBox("Raspberry Not support " + entry(0) + "!")
                                Return False
                            Case Else

                        End Select
                    End If
                    If col_ = 0 Then tur_ayir = 0
                    ' After a gap, a cell away from column 0 must carry flag 1 or 3. Otherwise the
                    ' compile fails with row_ moved one row down, up to a maximum of 15.
                    If tur_ayir < 0 Then
                        If CDbl(entry(21)) <> 3 And CDbl(entry(21)) <> 1 Then
                            If row_ < 15 Then row_ = row_ + 1
                            GoTo ilk
                        End If
                        tur_ayir = 0
                    End If

                    ' And binds tighter than Or. This branch therefore takes cells that have an
                    ' operand in field 1, or are NOT, but never JUMP. Line cells, returns and JUMP
                    ' go to the Else branch.
                    If Not (entry(1) = "" And entry(0) <> "NOT" Or entry(0) = "JUMP") Then

                        Dim ucuz As String = entry(1)
                        ' A False from TipKode fails at this cell before any of its bytes are
                        ' written.
                        If TipKode(entry) = False Then GoTo ilk
                        If In_Out(entry(0)) = True Then
                            ' The cursor minus one is recorded before AdrÇöz appends the operand
                            ' bytes. The final walk must produce this exact address for the
                            ' compile to succeed.
                            str_(u) = epr_adr - 1
                            row(u) = row_
                            cll(u) = col_

                            ' u is a Byte, so a 257th In_Out cell overflows it and the error
                            ' handler returns False. str_ has exactly 256 slots.
                            u = u + 1
                            AdrÇöz(entry)

                            ' If the cell to the right is filled, its start address is the single
                            ' target. A 0 address there fails and points at that cell.
                            If col_ < 15 Then
                                If blok_derle_grid.Rows(row_).Cells(col_ + 1).Value <> "" Then
                                    Dim adr As Integer = startadr_(row_, col_ + 1)

                                    If adr = 0 Then
                                        col_ = col_ + 1 'devam et
                                        GoTo ilk
                                    End If
                                    ' Addresses are written as three bytes, most significant
                                    ' first. On a little-endian host BitConverter puts the low
                                    ' byte at index 0, so writing indexes 2, 1, 0 turns 70000
                                    ' (0x011170) into 01 11 70. Only the low 24 bits are kept.
                                    veri_b = BitConverter.GetBytes(adr)
                                    Blok_Epr_Data(block_cnt, epr_adr) = veri_b(2)
                                    epr_adr = epr_adr + 1
                                    Blok_Epr_Data(block_cnt, epr_adr) = veri_b(1)
                                    epr_adr = epr_adr + 1
                                    Blok_Epr_Data(block_cnt, epr_adr) = veri_b(0)
                                    epr_adr = epr_adr + 1
                                    GoTo ile
                                End If
                            End If

                            ' On the last grid row, with nothing to the right, the target is
                            ' toplam.
                            If row_ = blok_derle_grid.RowCount - 1 Then   'son satir ise
                                veri_b = BitConverter.GetBytes(toplam)
                                Blok_Epr_Data(block_cnt, epr_adr) = veri_b(2)
                                epr_adr = epr_adr + 1
                                Blok_Epr_Data(block_cnt, epr_adr) = veri_b(1)
                                epr_adr = epr_adr + 1
                                Blok_Epr_Data(block_cnt, epr_adr) = veri_b(0)
                                epr_adr = epr_adr + 1
                            Else
                                ' Otherwise the code scans left from col_ - 1 for a cell that
                                ' links down, following links into lower rows via maxs. y_In_Out
                                ' tracks the pattern seen so far: 1 after a cell without In_Out, 2
                                ' after an In_Out cell that follows it, 3 after any further cell.
                                y_In_Out = 0

                                d = 0
                                maxs = 0
                                ayniz = False
                                For m = 0 To col_ - 1
1:                                  If blok_derle_grid.Rows(row_ + maxs).Cells((col_ - m) - 1).Value <> "" Then

                                        entry = Split(blok_derle_grid.Rows(row_ + maxs).Cells(col_ - m - 1).Value, ";")
                                        If y_In_Out = 2 Then y_In_Out = 3
                                        If In_Out(entry(0)) Then
                                            If y_In_Out = 1 Then y_In_Out = 2
                                        Else
                                            If y_In_Out = 0 Then y_In_Out = 1
                                        End If

                                        ' A cell that links down and has a filled cell below it in
                                        ' column col_ - m offers a branch. The While walks that
                                        ' lower row to see whether it joins back upward or reaches
                                        ' the current column.
                                        If CDbl(entry(21)) > 1 Then
                                            If blok_derle_grid.Rows(row_ + 1 + maxs).Cells(col_ - m).Value <> "" Then

                                                cnt = 0

                                                While blok_derle_grid.Rows(row_ + 1 + maxs - cnt).Cells(col_ - m + d).Value <> "" '< aşagı
                                                    entry = Split(blok_derle_grid.Rows(row_ + 1 + maxs - cnt).Cells(col_ - m + d).Value, ";")
                                                    If CDbl(entry(21)) = 1 Or CDbl(entry(21)) = 3 Then
                                                        If row_ + maxs < 1 - cnt - 1 Then 'aşagı
                                                            cnt = cnt + 1
                                                        ElseIf row_ + 1 + maxs + 1 < blok_derle_grid.RowCount Then
                                                            ' When the lower cell joins the row above and
                                                            ' another row exists below, maxs moves one row
                                                            ' further down and the jump to label 1 re-examines
                                                            ' the same column there. With no row left, the scan
                                                            ' ends at Exit_.
                                                            maxs = maxs + 1
                                                            GoTo 1

                                                        Else
                                                            GoTo Exit_
                                                        End If
                                                    ElseIf blok_derle_grid.Rows(row_ + 1 + maxs - cnt).Cells(col_ - m + 1 + d).Value = "" Then
                                                        Exit While
                                                    ElseIf (col_ - m + 1 + d) >= col_ Then ''sağa 
                                                        Exit While
                                                    Else
                                                        d = d + 1
                                                    End If

                                                    If blok_derle_grid.Rows(row_ + 1 + maxs - cnt).Cells((col_ - m + d)).Value <> "" Then

Ayni:

                                                    End If
                                                End While

                                                ' Pattern 3 means an In_Out cell already lies
                                                ' between here and the branch. Landing on another
                                                ' In_Out cell below is refused and reported at that
                                                ' cell.
                                                If y_In_Out = 3 Then
                                                    entry = Split(blok_derle_grid.Rows(row_ + 1 + maxs).Cells(col_ - m).Value, ";")
                                                    If In_Out(entry(0)) = True Then
                                                        row_ = row_ + 1
                                                        col_ = col_ - m
                                                        GoTo ilk
                                                    End If
                                                End If

                                                ' The target is the start address of the lower-row
                                                ' cell that the scan settled on. A 0 address fails
                                                ' and points at that cell.
                                                Dim adr As Integer = startadr_(row_ + 1 + maxs, col_ - m)

                                                If adr = 0 Then
                                                    row_ = row_ + (1 + maxs)
                                                    col_ = col_ - m
                                                    GoTo ilk
                                                End If
                                                veri_b = BitConverter.GetBytes(adr)
                                                Blok_Epr_Data(block_cnt, epr_adr) = veri_b(2)
                                                epr_adr = epr_adr + 1
                                                Blok_Epr_Data(block_cnt, epr_adr) = veri_b(1)
                                                epr_adr = epr_adr + 1
                                                Blok_Epr_Data(block_cnt, epr_adr) = veri_b(0)
                                                epr_adr = epr_adr + 1
                                                GoTo ile
                                            End If
                                        End If
                                    End If
                                Next
Exit_:
                                ' When the scan finds nothing, the fallback is this row's span
                                ' end, or toplam if that span never closed and unt stayed 0.
                                Dim adr_dir As Integer = unt(coilform(row_))
                                If adr_dir = 0 Then adr_dir = toplam


                                veri_b = BitConverter.GetBytes(adr_dir)
                                Blok_Epr_Data(block_cnt, epr_adr) = veri_b(2)
                                epr_adr = epr_adr + 1
                                Blok_Epr_Data(block_cnt, epr_adr) = veri_b(1)
                                epr_adr = epr_adr + 1
                                Blok_Epr_Data(block_cnt, epr_adr) = veri_b(0)
                                epr_adr = epr_adr + 1

                            End If
                        Else


                            ' Cells without In_Out also get their operand bytes here, except NOT,
                            ' which gets no AdrÇöz call.
                            If entry(0) <> "NOT" Then AdrÇöz(entry)

                            '########## aşağı ##############################################
                            If CDbl(entry(21)) = 1 Or CDbl(entry(21)) = 3 Then

                                ' A cell joining the row above takes the target of the nearest
                                ' cell above it in this column with flag exactly 2. It uses that
                                ' cell's cached line_count, or else the start of the cell to its
                                ' right.
                                For m = 0 To row_ - 1
                                    If blok_derle_grid.Rows(row_ - m - 1).Cells(col_).Value <> "" Then
                                        entry = Split(blok_derle_grid.Rows(row_ - m - 1).Cells(col_).Value, ";")

                                        If CDbl(entry(21)) = 2 Then
                                            Dim fark As Integer

                                            If line_count(row_ - m - 1, col_) > 0 Then
                                                fark = line_count(row_ - m - 1, col_)
                                            Else
                                                fark = startadr_(row_ - m - 1, col_ + 1)

                                            End If

                                            ' A 0 target fails and points at the cell to the right
                                            ' of that linking cell.
                                            If fark = 0 Then
                                                row_ = row_ - m - 1
                                                col_ = col_ + 1
                                                GoTo ilk
                                            End If

                                            ' The value is cached at this position so a later
                                            ' upward search that stops here can reuse it.
                                            line_count(row_, col_) = fark
                                            veri_b = BitConverter.GetBytes(fark)
                                            Blok_Epr_Data(block_cnt, epr_adr) = veri_b(2)
                                            epr_adr = epr_adr + 1
                                            Blok_Epr_Data(block_cnt, epr_adr) = veri_b(1)
                                            epr_adr = epr_adr + 1
                                            Blok_Epr_Data(block_cnt, epr_adr) = veri_b(0)
                                            epr_adr = epr_adr + 1

                                            GoTo ilk1
                                        End If
                                    End If
                                Next
                            Else

                                '####################### aşağı değilde ####################################
                                For m = col_ + 1 To 15

                                    ' Otherwise the row is scanned to the right. Cells with an
                                    ' empty field 1 are skipped unless they join the row above.
                                    ' The first cell with an operand, or a NOT, RET NT or RET BL,
                                    ' supplies the target directly.
                                    entry = Split(blok_derle_grid.Rows(row_).Cells(m).Value, ";")

                                    If entry(1) = "" And entry(0) <> "NOT" And entry(0) <> "RET NT" And entry(0) <> "RET BL" Then
                                        If CDbl(entry(21)) = 1 Or CDbl(entry(21)) = 3 Then


                                            ' For a cell that joins the row above, the search
                                            ' climbs column m to the cell with flag 2 and uses the
                                            ' same cached-or-right-neighbour rule as the upward
                                            ' case.
                                            For key As Byte = 0 To row_
                                                If blok_derle_grid.Rows(row_ - key).Cells(m).Value <> "" Then
                                                    entry = Split(blok_derle_grid.Rows(row_ - key).Cells(m).Value, ";")
                                                    If CDbl(entry(21)) = 2 Then
                                                        Dim fark As Integer
                                                        If line_count(row_ - key, m) > 0 Then
                                                            fark = line_count(row_ - key, m)
                                                        Else
                                                            fark = startadr_(row_ - key, m + 1)
                                                        End If

                                                        If fark = 0 Then
                                                            row_ = row_ - key
                                                            col_ = m + 1
                                                            GoTo ilk
                                                        End If

                                                        line_count(row_, col_) = fark
                                                        veri_b = BitConverter.GetBytes(fark)
                                                        Blok_Epr_Data(block_cnt, epr_adr) = veri_b(2)
                                                        epr_adr = epr_adr + 1
                                                        Blok_Epr_Data(block_cnt, epr_adr) = veri_b(1)
                                                        epr_adr = epr_adr + 1
                                                        Blok_Epr_Data(block_cnt, epr_adr) = veri_b(0)
                                                        epr_adr = epr_adr + 1
                                                        GoTo ilk1
                                                    End If
                                                End If
                                            Next

                                        End If
                                    Else
                                        Dim fark As Integer
                                        ' A 0 start address for the target cell fails and points
                                        ' at it.
                                        fark = startadr_(row_, m)

                                        If fark = 0 Then
                                            col_ = m
                                            GoTo ilk
                                        End If

                                        line_count(row_, col_) = fark
                                        veri_b = BitConverter.GetBytes(fark)
                                        Blok_Epr_Data(block_cnt, epr_adr) = veri_b(2)
                                        epr_adr = epr_adr + 1
                                        Blok_Epr_Data(block_cnt, epr_adr) = veri_b(1)
                                        epr_adr = epr_adr + 1
                                        Blok_Epr_Data(block_cnt, epr_adr) = veri_b(0)
                                        epr_adr = epr_adr + 1
                                        GoTo ilk1
                                    End If
                                Next
                                ' Reaching column 15 without finding a target fails at the current
                                ' cell.
                                GoTo ilk
                            End If

                            ' Used for a cell joining the row above with no flag-2 cell over it.
                            ' The 3 bytes written here, the 3 address bytes plus flag byte from a
                            ' path below, and the position byte at ile add up to 8. The target is
                            ' therefore just past this cell's encoding when ile writes that byte.
                            Dim adresi As Integer = epr_adr + 8
                            line_count(row_, col_) = adresi
                            veri_b = BitConverter.GetBytes(adresi)
                            Blok_Epr_Data(block_cnt, epr_adr) = veri_b(2)
                            epr_adr = epr_adr + 1
                            Blok_Epr_Data(block_cnt, epr_adr) = veri_b(1)
                            epr_adr = epr_adr + 1
                            Blok_Epr_Data(block_cnt, epr_adr) = veri_b(0)
                            epr_adr = epr_adr + 1
1234:
ilk1:

                            ' ilk1 looks for a second target lower in the grid that this row can
                            ' branch to. Row 15 has nothing below it and falls straight through to
                            ' the span-end write at 345.
                            If row_ = 15 Then

                            Else

                                bul = 0
                                cnt = 0
                                d = 0

Loop1:
                                ' Columns left of the current one are scanned. For each cell that
                                ' links down, the While steps down through row row_ + cnt + bul +
                                ' 1, and goes further down only while the cell there carries flag
                                ' 3.
                                For m = 0 To col_ - 1 - d
                                    If blok_derle_grid.Rows(row_ + cnt).Cells(col_ - m - 1 - d).Value = "" Then
                                    Else
                                        entry = Split(blok_derle_grid.Rows(row_ + cnt).Cells(col_ - m - 1 - d).Value, ";")

                                        If CDbl(entry(21)) >= 2 Then 'alt verticel var mı
                                            While 1
kll:
                                                ret_dng = False
                                                If blok_derle_grid.Rows(row_ + bul + 1 + cnt).Cells(col_ - m - 1 - d).Value = "" Then GoTo 3487 '<<

                                                entry = Split(blok_derle_grid.Rows(row_ + bul + 1 + cnt).Cells(col_ - m - 1 - d).Value, ";")
                                                '0 ise yön al değilse çış
                                                If CDbl(entry(21)) = 3 Then
                                                    ret_dng = True
                                                Else
3487:                                               ret_dng = False
                                                End If
                                                ' In that lower row, the columns from the linking
                                                ' cell up to col_ - d are checked, skipping
                                                ' Horizontal Line runs to the right. An In_Out cell
                                                ' there fails and reports its position. A Vertical
                                                ' Line is passed over.
                                                For d_ = (col_ - m - d) To col_ - d
                                                    If blok_derle_grid.Rows(row_ + bul + 1 + cnt).Cells(d_).Value = "" Then
                                                    Else
                                                        While 1
                                                            entry = Split(blok_derle_grid.Rows(row_ + bul + 1 + cnt).Cells(d_).Value, ";")
                                                            If entry(0) = "Horizontal Line" Then
                                                                If d_ < 15 Then
                                                                    d_ = d_ + 1
                                                                Else
                                                                    GoTo 3489
                                                                End If
                                                            Else
                                                                Exit While
                                                            End If
                                                        End While
3489:
                                                        If In_Out(entry(0)) Then 'AYNİ Y' YÖNDE ÇIK
                                                            row_ = row_ + bul + 1 + cnt 'AYNİ Y' YÖNDE ÇIK
                                                            col_ = d_
                                                            GoTo ilk
                                                        ElseIf entry(0) = "Vertical Line" Then
                                                            GoTo 3490

                                                        Else
                                                            'direkt inmiş
                                                            Dim ss_1 As Integer = row_ + bul + 1 + cnt
                                                            Dim cc_1 As Integer = d_

                                                            ' Walks back up from the found row towards row_,
                                                            ' checking columns up to col_ for a cell that joins
                                                            ' the row above. Such a cell directly under row_ and
                                                            ' left of col_ means this column is no branch
                                                            ' target, so the scan moves to the next one.
                                                            For tt As Integer = row_ To ss_1

                                                                For ss As Integer = cc_1 To col_

                                                                    Dim sut As Integer = ss_1 - (tt - row_)
                                                                    If blok_derle_grid.Rows(ss_1 - (tt - row_)).Cells(ss).Value = "" Then
                                                                    Else
                                                                        entry = Split(blok_derle_grid.Rows(ss_1 - (tt - row_)).Cells(ss).Value, ";")

                                                                        If CDbl(entry(21)) = 3 Or CDbl(entry(21)) = 1 Then '<<<<<<<<<<<<
                                                                            If row_ = (ss_1 - (tt - row_) - 1) And col_ > ss Then

                                                                                GoTo 3490  ''<<<<<<<<<<<<<<<<<<<<<<<<<<<
                                                                            End If
                                                                            cc_1 = ss
                                                                            Exit For
                                                                        End If
                                                                    End If
                                                                Next
                                                            Next
3491:
                                                            ' Only targets ahead of the current cell are
                                                            ' written. A target at or past the span end also
                                                            ' needs rever_power_flow() to return True, or the
                                                            ' compile fails.
                                                            Dim adr As Integer = startadr_(row_ + bul + 1 + cnt, d_)

                                                            If adr > startadr_(row_, col_) Then
                                                                If adr >= unt(coilform(row_)) Then
                                                                    If rever_power_flow() = False Then GoTo ilk
                                                                End If

                                                                veri_b = BitConverter.GetBytes(adr)
                                                                Blok_Epr_Data(block_cnt, epr_adr) = veri_b(2)
                                                                epr_adr = epr_adr + 1
                                                                Blok_Epr_Data(block_cnt, epr_adr) = veri_b(1)
                                                                epr_adr = epr_adr + 1
                                                                Blok_Epr_Data(block_cnt, epr_adr) = veri_b(0)
                                                                epr_adr = epr_adr + 1

                                                                ' The byte after the address comes from the cell in
                                                                ' the branch row under col_: empty gives 1 and a
                                                                ' cell joining the row above gives 0. Any other cell
                                                                ' gives 1, unless a Horizontal Line with flag above
                                                                ' 1 is met on row_ to the right before any other
                                                                ' kind of cell. Example: such a line at col_ + 1
                                                                ' gives 0.
                                                                If blok_derle_grid.Rows(row_ + bul + 1 + cnt).Cells(col_).Value = "" Then
                                                                    Blok_Epr_Data(block_cnt, epr_adr) = 1
                                                                Else
                                                                    entry = Split(blok_derle_grid.Rows(row_ + bul + 1 + cnt).Cells(col_).Value, ";")
                                                                    If CDbl(entry(21)) = 1 Or CDbl(entry(21)) = 3 Then
                                                                        Blok_Epr_Data(block_cnt, epr_adr) = 0
                                                                    Else
                                                                        Blok_Epr_Data(block_cnt, epr_adr) = 1


                                                                        For ss_1 = col_ + 1 To 15
                                                                            If blok_derle_grid.Rows(row_).Cells(ss_1).Value = "" Then
                                                                            Else
                                                                                entry = Split(blok_derle_grid.Rows(row_).Cells(ss_1).Value, ";")
                                                                                If entry(0) <> "Horizontal Line" Then
                                                                                    Blok_Epr_Data(block_cnt, epr_adr) = 1
                                                                                    Exit For
                                                                                Else
                                                                                    If CDbl(entry(21)) > 1 Then
                                                                                        Blok_Epr_Data(block_cnt, epr_adr) = 0
                                                                                        Exit For
                                                                                    End If
                                                                                End If
                                                                            End If
                                                                        Next
                                                                    End If
                                                                End If

                                                                epr_adr = epr_adr + 1
                                                                GoTo ile
                                                            End If
                                                            ' A target not ahead of the current cell ends the
                                                            ' search and falls to the span-end write at 345.
                                                            GoTo 345
                                                        End If

                                                    End If
3490:
                                                Next

                                                ' Without flag 3 on the lower cell, the downward
                                                ' walk stops after one row.
                                                If ret_dng = False Then Exit While
                                                bul = bul + 1
                                            End While

                                        End If

                                        ' A Vertical Line with flag 1 moves the scan one row up
                                        ' and one column further left and restarts it at Loop1.
                                        ' Going above row 0 jumps to the row-start search instead.
                                        If CDbl(entry(21)) = 1 And entry(0) = "Vertical Line" Then

                                            cnt = cnt - 1

                                            If row_ + cnt < 0 Then GoTo 3462
                                            d = d + 1
                                            If (row_ + cnt >= 0 And col_ - d >= 0) Then
                                                GoTo Loop1
                                            End If

                                        End If
                                    End If
                                Next
3462:
                                'aşağı evetse
                                For m = row_ + 1 To blok_derle_grid.RowCount - 1
                                    ' Fallback search: the first row below whose column 0 is not a
                                    ' Vertical Line is the candidate, and its column-0 address is
                                    ' the target. If a cell left of col_ in that row joins the row
                                    ' above, the next row is tried instead.
                                    If blok_derle_grid.Rows(m).Cells(0).Value = "" Then
                                    Else
                                        entry = Split(blok_derle_grid.Rows(m).Cells(0).Value, ";")
                                        If entry(0) <> "Vertical Line" Then
                                            ayniz = 0

                                            For d = ayniz To col_
                                                If blok_derle_grid.Rows(m).Cells(d).Value = "" Then
                                                Else
                                                    entry = Split(blok_derle_grid.Rows(m).Cells(d).Value, ";")
                                                    If CDbl(entry(21)) = 3 Or CDbl(entry(21)) = 1 Then
                                                        If col_ > d Then GoTo 5678
                                                        ayniz = d
                                                        Exit For

                                                    End If
                                                End If
                                            Next

                                            Dim adr As Integer = startadr_(m, 0)

                                            ' The same forward-only and span-end rules apply as in
                                            ' the column search above.
                                            If adr > startadr_(row_, col_) Then
                                                If adr >= unt(coilform(row_)) Then
                                                    If rever_power_flow() = False Then GoTo ilk
                                                End If

                                                veri_b = BitConverter.GetBytes(adr)
                                                Blok_Epr_Data(block_cnt, epr_adr) = veri_b(2)
                                                epr_adr = epr_adr + 1
                                                Blok_Epr_Data(block_cnt, epr_adr) = veri_b(1)
                                                epr_adr = epr_adr + 1
                                                Blok_Epr_Data(block_cnt, epr_adr) = veri_b(0)
                                                epr_adr = epr_adr + 1

                                                ' The flag byte follows the same rules, except that
                                                ' the rightward check on row_ only runs when both
                                                ' rows share a span. There, any cell with flag above
                                                ' 1 sets the byte to 0.
                                                If blok_derle_grid.Rows(m).Cells(col_).Value = "" Then

                                                    Blok_Epr_Data(block_cnt, epr_adr) = 1
                                                Else

                                                    entry = Split(blok_derle_grid.Rows(m).Cells(col_).Value, ";")
                                                    If CDbl(entry(21)) = 1 Or CDbl(entry(21)) = 3 Then
                                                        Blok_Epr_Data(block_cnt, epr_adr) = 0
                                                    Else
                                                        Blok_Epr_Data(block_cnt, epr_adr) = 1
                                                        If coilform(row_) = coilform(m) Then
                                                            For d_ = col_ + 1 To 15
                                                                If blok_derle_grid.Rows(row_).Cells(d_).Value = "" Then
                                                                Else
                                                                    entry = Split(blok_derle_grid.Rows(row_).Cells(d_).Value, ";")
                                                                    If CDbl(entry(21)) > 1 Then
                                                                        Blok_Epr_Data(block_cnt, epr_adr) = 0
                                                                        Exit For
                                                                    End If
                                                                End If
                                                            Next
                                                        End If
                                                    End If
                                                End If

                                                epr_adr = epr_adr + 1
                                                GoTo ile
                                            End If
                                            Exit For
                                        End If
                                    End If
5678:
                                Next
                            End If
345:
                            ' Default target: the span end (or toplam) followed by flag byte 1.
                            ' rever_power_flow() must return True before anything is written.
                            If rever_power_flow() = False Then GoTo ilk

                            Dim y_a As Integer = unt(coilform(row_))
                            If y_a = 0 Then y_a = toplam
                            veri_b = BitConverter.GetBytes(y_a)


                            Blok_Epr_Data(block_cnt, epr_adr) = veri_b(2)
                            epr_adr = epr_adr + 1
                            Blok_Epr_Data(block_cnt, epr_adr) = veri_b(1)
                            epr_adr = epr_adr + 1
                            Blok_Epr_Data(block_cnt, epr_adr) = veri_b(0)
                            epr_adr = epr_adr + 1
                            Blok_Epr_Data(block_cnt, epr_adr) = 1
                            epr_adr = epr_adr + 1

                        End If
                    Else 'JUMP ise
                        '###########################################################'
                        Select Case entry(0)
                            Case "JUMP"
                                ' JUMP must be the last cell of its row. A filled cell to its
                                ' right fails at that cell.
                                If col_ < 15 Then
                                    If blok_derle_grid.Rows(row_).Cells(col_ + 1).Value <> "" Then
                                        col_ = col_ + 1
                                        GoTo ilk
                                    End If
                                End If
                                For m = 0 To col_ - 1
                                    If blok_derle_grid.Rows(row_).Cells(col_ - 1 - m).Value <> "" Then
                                        str = Split(blok_derle_grid.Rows(row_).Cells(col_ - 1 - m).Value, ";")
                                        If CDbl(str(21)) > 1 Then
                                            Exit For
                                        End If
                                    End If
                                Next

                                ' Fields 1 and 2 hold the target row and column, counting from 1.
                                ' A jump to itself, to an empty cell or to a line cell is refused.
                                If CDbl(entry(1)) - 1 = row_ And CDbl(entry(2)) - 1 = col_ Then
                                    GoTo ilk
                                End If

                                ' A field outside 0 to 255 fails in CByte. A 0 indexes row or
                                ' column -1. Both end in the error handler.
                                Dim Jump_rw As Byte = CByte(entry(1))
                                Dim Jump_cl As Byte = CByte(entry(2))

                                If blok_derle_grid.Rows(Jump_rw - 1).Cells(Jump_cl - 1).Value <> "" Then
                                    str = Split(blok_derle_grid.Rows(Jump_rw - 1).Cells(Jump_cl - 1).Value, ";")
                                    If str(0) = "Vertical Line" Then
                                        GoTo ilk
                                    ElseIf str(0) = "Horizontal Line" Then
                                        GoTo ilk
                                    End If
                                Else
                                    GoTo ilk
                                End If




                                ' Encoded as byte 253 followed by the target's 3-byte start
                                ' address. A target starting at 300 gives FD 00 01 2C.
                                Blok_Epr_Data(block_cnt, epr_adr) = 253
                                epr_adr = epr_adr + 1

                                Dim adresi As Integer = startadr_(CInt(entry(1) - 1), CInt(entry(2) - 1))

                                veri_b = BitConverter.GetBytes(adresi)
                                Blok_Epr_Data(block_cnt, epr_adr) = veri_b(2)
                                epr_adr = epr_adr + 1
                                Blok_Epr_Data(block_cnt, epr_adr) = veri_b(1)
                                epr_adr = epr_adr + 1
                                Blok_Epr_Data(block_cnt, epr_adr) = veri_b(0)
                                epr_adr = epr_adr + 1

                            ' RET BL must also end its row and is encoded as the single byte 255.
                            Case "RET BL"
                                If col_ < 15 Then
                                    If blok_derle_grid.Rows(row_).Cells(col_ + 1).Value <> "" Then
                                        col_ = col_ + 1
                                        GoTo ilk
                                    End If
                                End If

                                For m = 0 To col_ - 1
                                    If blok_derle_grid.Rows(row_).Cells(col_ - 1 - m).Value <> "" Then
                                        entry = Split(blok_derle_grid.Rows(row_).Cells(col_ - 1 - m).Value, ";")
                                        If CDbl(entry(21)) > 1 Then
                                            Exit For
                                        End If
                                    End If
                                Next

                                Blok_Epr_Data(block_cnt, epr_adr) = 255
                                epr_adr = epr_adr + 1

                            ' RET NT must end its row and is encoded as byte 254 followed by
                            ' toplam in three bytes.
                            Case "RET NT"
                                If col_ < 15 Then
                                    If blok_derle_grid.Rows(row_).Cells(col_ + 1).Value <> "" Then
                                        col_ = col_ + 1
                                        GoTo ilk
                                    End If
                                End If

                                For m = 0 To col_ - 1
                                    If blok_derle_grid.Rows(row_).Cells(col_ - 1 - m).Value <> "" Then
                                        entry = Split(blok_derle_grid.Rows(row_).Cells(col_ - 1 - m).Value, ";")
                                        If CDbl(entry(21)) > 1 Then
                                            Exit For
                                        End If
                                    End If
                                Next
                                Blok_Epr_Data(block_cnt, epr_adr) = 254
                                epr_adr = epr_adr + 1

                                Dim adr As Integer = toplam
                                veri_b = BitConverter.GetBytes(adr)
                                Blok_Epr_Data(block_cnt, epr_adr) = veri_b(2)
                                epr_adr = epr_adr + 1
                                Blok_Epr_Data(block_cnt, epr_adr) = veri_b(1)
                                epr_adr = epr_adr + 1
                                Blok_Epr_Data(block_cnt, epr_adr) = veri_b(0)
                                epr_adr = epr_adr + 1
                            ' Line cells emit nothing of their own but still reach ile. Any other
                            ' name without an operand fails.
                            Case "Vertical Line"
                                GoTo ile
                            Case "Horizontal Line"
                                GoTo ile
                            Case Else
                                GoTo ilk

                        End Select
                        '###########################################################'

                    End If
                End If

ile:

                ' On a started path, a cell whose EprSize is above 1 is followed by one position
                ' byte, row * 16 + col. Row 2, column 5 gives 37, and rows and columns up to 15
                ' keep the value within one byte.
                If tur_ayir > -1 Then


                    entry = Split(blok_derle_grid.Rows(row_).Cells(col_).Value, ";")
                    If EprSize(entry(0)) > 1 Then
                        Blok_Epr_Data(block_cnt, epr_adr) = row_ * 16 + col_
                        epr_adr = epr_adr + 1
                    End If
                End If
            Next
ret_nt_ofset:
        Next
        ' Final walk: olumlu_adr_bul(m) gives the next address to visit. m is set so that the For
        ' step lands on it: stop_adr 40 with epr_adr 100 sets m to 39, and the next pass visits
        ' 40. A stop_adr at or past epr_adr ends the loop.
        Dim mm As Integer = test_byt_ofset

        For m = mm To epr_adr

            unic = unic + 1
            ' Caps the walk at 10000 steps, so a cycle of addresses fails instead of looping
            ' forever.
            If unic > 10000 Then
                Return False
            End If

            stop_adr = CInt(olumlu_adr_bul(m))

            ' Array.IndexOf matches the string form, so stop_adr is converted first. Only the
            ' first equal entry is cleared per step.
            unal = Array.IndexOf(str_, stop_adr.ToString)
            If unal > -1 Then str_(unal) = 0

            If stop_adr < epr_adr Then
                m = stop_adr - 1
            Else
                m = stop_adr
            End If

        Next

        ' Any entry still above 0 is an In_Out cell the walk never visited. row_ and col_ are set
        ' to that cell before failing.
        For m = 0 To 255
            If str_(m) > 0 Then
                col_ = cll(m)
                row_ = row(m)
                Return False
            End If
        Next
        ' A trailing 0 byte ends the bytes written for this block, and epr_adr moves past it.
        Blok_Epr_Data(block_cnt, epr_adr) = 0
        epr_adr = epr_adr + 1

        Return True
' Common failure exit: every GoTo ilk returns False, in most cases after setting row_ and col_ to
' the cell at fault.
ilk:
attention:
        Return False
    End Function

End Class
