' Rebuilds graphical network rows for program and function blocks from their uploaded instruction
' bytes, writing the result into the AnaSayfa Bloklar grid and its tree view. For each selected
' block it removes the block's old rows, walks its byte stream one instruction at a time, and lays
' each network out in a 16x16 cell grid. It then runs three passes over that grid: connector lines
' and codes inside rows, links between rows, and jump targets. Each finished network becomes one
' Bloklar row with the cells in columns 3 onward. The tree nodes are added afterwards, then
' blok_diz runs once at the end.
Imports System.Net.WebRequestMethods
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.IO.Ports
Imports System.Data.OleDb


Partial Public Class Upload_Manager
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Per-network state (pb_txt, array2, instadr, instadrz, instdataz, instdata, blok_sira_eski)
    ''' is reset after every network ends, while network_det_calc runs on across all networks of the
    ''' same block name.
    ''' </summary>
    Private Sub PB_BlokCoz()

        ' Set when TextBox2 names a block that was decoded, so blok_getir runs once after every
        ' block is done.
        Dim Jumpvar As Boolean
        ' Slot of the current instruction within the open network; it indexes pb_txt, instperdaynb
        ' and instsize.
        Dim blok_sira_eski As Integer
        ' Holds the previous block name, so the per-block network counter restarts when several
        ' net indexes share one name.
        Dim name As String, name_eski As String = ""
        ' The arrays indexed by grid position (0 to 255, row*16+column) hold each placed
        ' instruction's start offset (instdataz), size (instdata) and its two branch addresses
        ' relative to the block base (instadr, instadrz).
        Dim instperdaynb(255), instsize(255), instadr(255), instdataz(255) As Integer
        Dim instdata(255), instadrz(255) As Integer
        Dim instcoz(31) As String
        Dim Isplit(258) As String
        Dim kkk As Integer
        ' Network grid of 16 rows by 16 columns; each non-empty cell is a semicolon-separated
        ' record whose field 21 holds a connection code from 0 to 3.
        Dim array2(,) As String
        Dim instcoz1, dtpr As Integer
        Dim instcoz22() As String
        Dim BlocksayfasCellY, BlocksatirX, BlocksatirY As Integer
        Dim Down_ornek_bitis, Instruction_Data_Size, Down_ornek_bitis_tmp, Down_ornek_basmak As Integer
        Dim bulx, bulab1, bulab2 As Integer
        Dim instcoz_rung_eprdata_start, instcoz_rung_eprdata As Integer
        Dim ngg, ngy, nyy, exx As Integer
        Dim dtpr2 As UInt32
        Dim myi As Integer
        Dim pb_txt() As String
        Dim network_det_calc As Integer

        ''''''''''''''''   Instruction List     ''''''''''''''''''`


        For net As Integer = 0 To 515
            ' Blocks whose address entry is below 4 are skipped and get no rows.
            If AnaSayfa.Up_Blok_Epr_Adr(net, 1) < 4 Then Continue For
            name = AnaSayfa.Blok_Name_Yap(net)

            ' A new name restarts the network numbering written to column 1 of the output rows.
            If name <> name_eski Then
                network_det_calc = 0
                name_eski = name
            End If

            ' When CheckBox1 is cleared, only blocks listed in column 0 of DataGridView2 are
            ' decoded; when it is checked, every block is.
            If CheckBox1.Checked = False Then
                For myi = 0 To DataGridView2.RowCount - 1
                    If name = DataGridView2.Rows.Item(myi).Cells(0).Value Then GoTo blokbulundu
                Next
                Continue For
            End If
blokbulundu:

            kkk = 0
            instcoz = New String(31) {}
            ' Deletes every existing Bloklar row whose column 0 equals the name exactly;
            ' StartsWith plus the equal-length test rejects longer names that share the prefix.
            ' Each removal shifts later rows up, so the row is read at i - kkk. For example, after
            ' two removals, loop index 5 reads row 3.
            For i = 0 To AnaSayfa.Bloklar.RowCount - 1
                If AnaSayfa.Bloklar.Rows.Item(i - kkk).Cells(0).Value.StartsWith(name) Then
                    If AnaSayfa.Bloklar.Rows.Item(i - kkk).Cells(0).Value.ToString.Length = name.Length Then
                        If kkk > instcoz.GetUpperBound(0) Then ReDim Preserve instcoz(kkk)
                        instcoz(kkk) = AnaSayfa.Bloklar.Rows.Item(i - kkk).Cells(2).Value
                        AnaSayfa.Bloklar.Rows.Remove(AnaSayfa.Bloklar.Rows.Item(i - kkk))
                        kkk += 1
                    End If
                End If
            Next

            pb_txt = New String(255) {}
            array2 = New String(15, 15) {}
            instcoz_rung_eprdata_start = 0

            ' Nets 260 to 515 begin decoding at byte 3 instead of byte 0.
            If net > 259 And net < 516 Then
                instcoz_rung_eprdata_start = 3
            End If

            ' The loop variable is also moved forward at the bottom of the body, so each pass
            ' lands on the next instruction's opcode byte; the last byte of the range is never
            ' decoded.
            For instcoz_rung_eprdata = instcoz_rung_eprdata_start To AnaSayfa.Up_Blok_Epr_Adr(net, 1) - 1 'instcoz a ait epr data üzerinde gezer. 
                If AnaSayfa.Up_Blok_Epr_Adr(net, 1) - 1 <= instcoz_rung_eprdata Then Exit For
                ' Reads the display record for this instruction into its network slot.
                pb_txt(blok_sira_eski) = Instruction_Tag_bul(net, instcoz_rung_eprdata, blok_sira_eski)  'Jump etiket tagi okur.satır adresini bulmak için 

                ' The instruction length comes from its opcode through Tip_yap and EprSize. Opcode
                ' &H37 is variable length: the byte two places past the opcode is added to it.
                Instruction_Data_Size = (AnaSayfa.EprSize(AnaSayfa.Tip_yap(AnaSayfa.Up_Blok_Epr_Data(net, instcoz_rung_eprdata))))

                If AnaSayfa.Up_Blok_Epr_Data(net, instcoz_rung_eprdata) = &H37 Then
                    Instruction_Data_Size += AnaSayfa.Up_Blok_Epr_Data(net, instcoz_rung_eprdata + 2)
                End If

                ' Records where this instruction starts and how long it is, for placement once the
                ' network is complete.
                instperdaynb(blok_sira_eski) = instcoz_rung_eprdata
                instsize(blok_sira_eski) = Instruction_Data_Size

                ' A zero byte right after an instruction ends the network. The size grows by one
                ' so that the loop step also skips the terminator.
                If AnaSayfa.Up_Blok_Epr_Data(net, instcoz_rung_eprdata + Instruction_Data_Size) = 0 Then
                    Instruction_Data_Size += 1

                    ' Places every collected instruction, stopping at the first unset slot. Each
                    ' instruction's own last byte gives its grid position 0 to 255.
                    For inc = 0 To 255
                        If pb_txt(inc) = "" Then Exit For
                        Down_ornek_bitis_tmp = instperdaynb(inc) + instsize(inc)

                        Down_ornek_bitis = AnaSayfa.Up_Blok_Epr_Data(net, Down_ornek_bitis_tmp - 1)
                        instdataz(Down_ornek_bitis) = instperdaynb(inc)
                        instdata(Down_ornek_bitis) = instsize(inc)
                        ' Both branch addresses are made relative to the block base at
                        ' Up_Blok_Epr_Adr(net, 0), so they compare directly with the byte offsets
                        ' in instdataz.
                        instadr(Down_ornek_bitis) = Instruction_olumlu_adr_tmp(inc) - AnaSayfa.Up_Blok_Epr_Adr(net, 0)
                        instadrz(Down_ornek_bitis) = Instruction_olumluz_adr_tmp(inc) - AnaSayfa.Up_Blok_Epr_Adr(net, 0)
                        ' Integer assignment of "/" rounds half to even, so the row is corrected
                        ' downward. Position 24 gives 1.5, which rounds to 2; since 32 > 24 the
                        ' row becomes 1 and the column 24 - 16 = 8. Position 40 gives 2.5, which
                        ' rounds to 2, column 8.
                        BlocksayfasCellY = Down_ornek_bitis / 16
                        If BlocksayfasCellY * 16 > Down_ornek_bitis Then BlocksayfasCellY -= 1
                        BlocksatirY = Down_ornek_bitis - BlocksayfasCellY * 16
                        array2(BlocksayfasCellY, BlocksatirY) = pb_txt(inc)
                    Next

                    ' First pass, row by row: fills gaps with horizontal lines and appends each
                    ' instruction's trailing connection code.
                    For BlocksayfasCellY = 0 To 15
                        For BlocksatirY = 0 To 15
                            Down_ornek_bitis = BlocksayfasCellY * 16 + BlocksatirY
                            ' For an empty cell, any later filled cell in the same row decides
                            ' whether the gap becomes line cells.
                            If array2(BlocksayfasCellY, BlocksatirY) = "" Then
                                For BlocksatirX = BlocksatirY + 1 To 15
                                    If Not array2(BlocksayfasCellY, BlocksatirX) = "" Then
                                        ' Only grid position 0 has no previous cell to test, so it
                                        ' becomes a line whenever its row has content to the
                                        ' right.
                                        If Down_ornek_bitis = 0 Then
                                            array2(BlocksayfasCellY, BlocksatirY) = "Horizontal Line;;;;;;;;;;;;;;;;;;;;;0;"
                                        Else
                                            Down_ornek_basmak = BlocksayfasCellY * 16 + BlocksatirX
                                            ' The gap is bridged when the cell before it branches
                                            ' to the start offset of the filled cell to its right.
                                            ' BlocksatirY is moved to the last filled cell so the
                                            ' outer loop resumes after the bridge.
                                            If instadr(Down_ornek_bitis - 1) = instdataz(Down_ornek_basmak) Then
                                                For bl = BlocksatirY To BlocksatirX - 1
                                                    array2(BlocksayfasCellY, bl) = "Horizontal Line;;;;;;;;;;;;;;;;;;;;;0;"
                                                    BlocksatirY = bl
                                                Next
                                            End If
                                        End If

                                    End If
                                Next
                                Continue For
                            End If

                            ' Offset just past this instruction. If it equals the branch address,
                            ' the instruction flows into the next byte and takes code 0.
                            Down_ornek_bitis_tmp = instdataz(Down_ornek_bitis) + instdata(Down_ornek_bitis)
                            If Down_ornek_bitis_tmp = instadr(Down_ornek_bitis) Then
                                array2(BlocksayfasCellY, BlocksatirY) += "0;"
                            ElseIf Down_ornek_bitis_tmp > instadr(Down_ornek_bitis) And Not array2(BlocksayfasCellY, BlocksatirY).StartsWith("JUMP") And Not array2(BlocksayfasCellY, BlocksatirY).StartsWith("RET BL") Then 'şimdi okunan instruction lara geldi. pozitif çıkış varsa. bir birlerine olan çizgilerde eksiklik var. 
                                ' A branch past the next instruction (JUMP and RET BL excepted) is
                                ' matched against instructions in rows above, searching from the
                                ' nearest row upward.
                                For bulab1 = 0 To BlocksayfasCellY - 1
                                    For bulab2 = 0 To 15
                                        Down_ornek_basmak = (BlocksayfasCellY - (bulab1 + 1)) * 16 + bulab2
                                        If instdataz(Down_ornek_basmak) = instadr(Down_ornek_bitis) Then
                                            ' If the target sits more than one column to the
                                            ' right, code 0 is appended here and horizontal lines
                                            ' are laid up to the column just before the target.
                                            ' The last line takes code 1, and BlocksatirY ends on
                                            ' that column.
                                            If bulab2 - 1 > BlocksatirY Then
                                                array2(BlocksayfasCellY, BlocksatirY) += "0;"
                                                For bulx = BlocksatirY + 1 To bulab2 - 1
                                                    If bulx < bulab2 - 1 Then
                                                        array2(BlocksayfasCellY, bulx) = "Horizontal Line;;;;;;;;;;;;;;;;;;;;;0;"
                                                    Else
                                                        array2(BlocksayfasCellY, bulx) = "Horizontal Line;;;;;;;;;;;;;;;;;;;;;1;"
                                                    End If
                                                    BlocksatirY += 1
                                                Next

                                                ' Climbs the column: empty cells above become
                                                ' vertical lines with code 3. The first filled cell
                                                ' keeps fields 0 to 20, and its field 21 is
                                                ' rewritten, 0 becoming 2 and anything else 3; the
                                                ' climb stops there.
                                                For bulx = 0 To BlocksayfasCellY - 1
                                                    If array2(BlocksayfasCellY - (bulx + 1), BlocksatirY) = "" Then
                                                        array2(BlocksayfasCellY - (bulx + 1), BlocksatirY) = "Vertical Line;;;;;;;;;;;;;;;;;;;;;3;"
                                                    Else
                                                        instcoz22 = Split(array2(BlocksayfasCellY - (bulx + 1), BlocksatirY), ";")
                                                        array2(BlocksayfasCellY - (bulx + 1), BlocksatirY) = ""
                                                        For instcoz1 = 0 To 20
                                                            array2(BlocksayfasCellY - (bulx + 1), BlocksatirY) += instcoz22(instcoz1) & ";"
                                                        Next
                                                        If instcoz22(21) = "0" Then
                                                            array2(BlocksayfasCellY - (bulx + 1), BlocksatirY) += "2;"
                                                        Else
                                                            array2(BlocksayfasCellY - (bulx + 1), BlocksatirY) += "3;"
                                                        End If
                                                        GoTo buksadd
                                                    End If
                                                Next
                                                GoTo buksadd
                                            Else 'OPEN_STD yazarsa
                                                ' A target one column to the right or nearer gets
                                                ' code 1 on this cell, and the same upward climb
                                                ' runs in this column.
                                                array2(BlocksayfasCellY, BlocksatirY) += "1;"
                                                For bulx = 0 To BlocksayfasCellY - 1
                                                    If array2(BlocksayfasCellY - (bulx + 1), BlocksatirY) = "" Then
                                                        array2(BlocksayfasCellY - (bulx + 1), BlocksatirY) = "Vertical Line;;;;;;;;;;;;;;;;;;;;;3;"
                                                    Else
                                                        instcoz22 = Split(array2(BlocksayfasCellY - (bulx + 1), BlocksatirY), ";")
                                                        array2(BlocksayfasCellY - (bulx + 1), BlocksatirY) = ""
                                                        For instcoz1 = 0 To 20
                                                            array2(BlocksayfasCellY - (bulx + 1), BlocksatirY) += instcoz22(instcoz1) & ";"
                                                        Next
                                                        If instcoz22(21) = "0" Then
                                                            array2(BlocksayfasCellY - (bulx + 1), BlocksatirY) += "2;"
                                                        Else
                                                            array2(BlocksayfasCellY - (bulx + 1), BlocksatirY) += "3;"
                                                        End If
                                                        GoTo buksadd
                                                    End If
                                                Next
                                                GoTo buksadd
                                            End If
                                        End If
                                    Next
                                Next
                            Else
                                ' Branches that point backwards, and JUMP or RET BL cells, get
                                ' code 0.
                                array2(BlocksayfasCellY, BlocksatirY) += "0;"
                            End If
buksadd:


                        Next
                    Next

                    ' Second pass links rows: every filled cell below row 0 with an empty cell on
                    ' its left looks up the cell that branches to it, at row exx and column nyy.
                    For dny = 1 To 15
                        For dnx = 1 To 15
                            If array2(dny, dnx) = "" Then Continue For
                            nyy = 15
                            exx = 0


                            If array2(dny, dnx - 1) = "" Then
                                Down_ornek_bitis = dny * 16 + dnx
                                Isplit = Split(array2(dny, dnx), ";")
                                ' When In_Out is false for the element name, the matches on
                                ' instadrz in rows 0 to dny and columns 0 to dnx give the leftmost
                                ' column and the lowest row.
                                If AnaSayfa.In_Out(Isplit(0)) = False Then
                                    For ara_satir = 0 To dny
                                        For ara_sutun = 0 To dnx
                                            Down_ornek_basmak = ara_satir * 16 + ara_sutun
                                            If instdataz(Down_ornek_bitis) = instadrz(Down_ornek_basmak) Then
                                                If nyy > ara_sutun Then nyy = ara_sutun
                                                If exx < ara_satir Then exx = ara_satir
                                            End If
                                        Next
                                    Next
                                    ' With no such match, the first cell whose instadr points here
                                    ' and whose element passes In_Out is used. Failing that, the
                                    ' nearest filled cell to the left in the same row sets the
                                    ' column, and the row is taken as the one above.
                                    If nyy = 15 Then
                                        For ara_satir = 0 To dny
                                            For ara_sutun = 0 To 15
                                                Down_ornek_basmak = ara_satir * 16 + ara_sutun
                                                If instdataz(Down_ornek_bitis) = instadr(Down_ornek_basmak) Then
                                                    instcoz22 = Split(array2(ara_satir, ara_sutun), ";")
                                                    If AnaSayfa.In_Out(instcoz22(0)) = True Then
                                                        nyy = ara_sutun
                                                        exx = ara_satir
                                                        GoTo linesrc
                                                    End If
                                                End If
                                            Next
                                        Next

                                        For ara_sutun = 1 To dnx
                                            If array2(dny, dnx - ara_sutun) <> "" Then
                                                nyy = dnx - ara_sutun + 1
                                                exx = dny - 1
                                                GoTo linesrc
                                            End If
                                        Next
                                    End If
                                Else
                                    ' For In_Out elements, the first match on instadrz is used,
                                    ' then the first on instadr, both searched row by row from the
                                    ' top.
                                    For ara_satir = 0 To dny
                                        For ara_sutun = 0 To 15

                                            Down_ornek_basmak = ara_satir * 16 + ara_sutun
                                            If instdataz(Down_ornek_bitis) = instadrz(Down_ornek_basmak) Then
                                                nyy = ara_sutun
                                                exx = ara_satir
                                                GoTo linesrc
                                            End If
                                        Next
                                    Next
                                    For ara_satir = 0 To dny
                                        For ara_sutun = 0 To 15
                                            Down_ornek_basmak = ara_satir * 16 + ara_sutun
                                            If instdataz(Down_ornek_bitis) = instadr(Down_ornek_basmak) Then
                                                nyy = ara_sutun
                                                exx = ara_satir
                                                GoTo linesrc
                                            End If
                                        Next
                                    Next
                                End If

linesrc:
                                ' Draws from row exx down to the row above the cell, over columns
                                ' nyy to dnx. nyy is capped at dnx, so a search that found nothing
                                ' (nyy still 15) draws only in this cell's column.
                                For ngg = exx To dny - 1
                                    If nyy > dnx Then nyy = dnx
                                    For ngy = nyy To dnx

                                        If ngy > 0 Then

                                            ' In the start column, an empty cell below gets a
                                            ' vertical line with code 1. The cell above it is
                                            ' re-coded: 0 or empty becomes 2, and any other value
                                            ' 3.
                                            If ngy = nyy Then
                                                If array2(ngg + 1, ngy - 1) = "" Then
                                                    array2(ngg + 1, ngy - 1) = "Vertical Line;;;;;;;;;;;;;;;;;;;;;1;"
                                                    Isplit = Split(array2(ngg, ngy - 1), ";")
                                                    array2(ngg, ngy - 1) = ""
                                                    For kk = 0 To 20
                                                        array2(ngg, ngy - 1) += Isplit(kk) & ";"
                                                    Next
                                                    If Isplit(21) = "0" Or Isplit(21) = "" Then
                                                        array2(ngg, ngy - 1) += "2;"
                                                    Else
                                                        array2(ngg, ngy - 1) += "3;"
                                                    End If
                                                End If
                                            Else
                                                ' Other columns in the range are overwritten with
                                                ' horizontal lines one row down, shifted one column
                                                ' left; column 0 writes in place.
                                                array2(ngg + 1, ngy - 1) = "Horizontal Line;;;;;;;;;;;;;;;;;;;;;0;"
                                            End If

                                        Else
                                            array2(ngg + 1, ngy) = "Horizontal Line;;;;;;;;;;;;;;;;;;;;;0;"
                                        End If
                                    Next
                                Next
                            End If
                        Next
                    Next


                    ''''''''''''''''jump bağlantısı için 
                    AnaSayfa.Bloklar.Rows.Add({name, network_det_calc, "Network Comment:"})
                    ' Blanks every grid column of the new row before the 256 cells are written
                    ' into it.
                    For iko = 3 To AnaSayfa.Bloklar.ColumnCount - 1
                        AnaSayfa.Bloklar.Rows.Item(AnaSayfa.Bloklar.Rows.Count - 1).Cells(iko).Value = ""
                    Next

                    For BlocksayfasCellY = 0 To 15
                        For BlocksatirY = 0 To 15
                            If Not array2(BlocksayfasCellY, BlocksatirY) = "" Then
                                ' Third pass resolves JUMP cells: the jump's branch address is
                                ' matched against instruction start offsets to find the target
                                ' cell.
                                If array2(BlocksayfasCellY, BlocksatirY).StartsWith("JUMP") Then

                                    dtpr2 = instadr(BlocksayfasCellY * 16 + BlocksatirY)
                                    For dtpr = 0 To 255
                                        If instdataz(dtpr) = dtpr2 Then
                                            dtpr2 = dtpr
                                            ' Same rounding correction as in placement. Fields 1
                                            ' and 2 are rewritten as a 1-based row and column.
                                            ' Target position 37 gives row 3 and column 6.
                                            instcoz1 = dtpr2 / 16
                                            If instcoz1 * 16 > dtpr2 Then instcoz1 -= 1
                                            Isplit = Split(array2(BlocksayfasCellY, BlocksatirY), ";")
                                            Isplit(1) = instcoz1 + 1
                                            Isplit(2) = dtpr2 - instcoz1 * 16 + 1
                                            ' Keeps the element name and the field-21 code from
                                            ' the original record, with empty fields in between.
                                            array2(BlocksayfasCellY, BlocksatirY) = Isplit(0) & ";" & Isplit(1) & ";" & Isplit(2) & ";;;;;;;;;;;;;;;;;;;" & Isplit(21) & ";"
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                            ' Cell (row, column) goes to column row*16 + column + 3, after the
                            ' name, network number and comment columns.
                            AnaSayfa.Bloklar.Rows.Item(AnaSayfa.Bloklar.RowCount - 1).Cells((BlocksayfasCellY * 16) + BlocksatirY + 3).Value = array2(BlocksayfasCellY, BlocksatirY)
                        Next
                    Next
                    ' Clears per-network state, so grid positions from one network never leak into
                    ' the next; instperdaynb and instsize are simply overwritten from slot 0.
                    network_det_calc += 1

                    pb_txt = New String(255) {}
                    array2 = New String(15, 15) {}
                    instadr = New Integer(255) {}
                    instadrz = New Integer(255) {}
                    instdataz = New Integer(255) {}
                    instdata = New Integer(255) {}
                    blok_sira_eski = 0
                Else
                    ' The network is not finished, so the next instruction takes the next slot.
                    blok_sira_eski += 1
                End If
                ' Adds the instruction length minus one; the For step supplies the last byte. An
                ' instruction of size 4 at offset 10 moves decoding to offset 14.
                instcoz_rung_eprdata += Instruction_Data_Size - 1
                If AnaSayfa.TextBox2.Text.StartsWith(name) Then Jumpvar = True
            Next

            ' PB blocks go under tree node 4 and FB blocks under node 5. A node already present,
            ' matched by name plus a space, is not added again.
            If name.StartsWith("PB") Then
                For network = 0 To AnaSayfa.TreeView1.Nodes(0).Nodes(4).Nodes.Count - 1
                    If AnaSayfa.TreeView1.Nodes(0).Nodes(4).Nodes(network).Text.StartsWith(name & " ") Then
                        GoTo atla
                    End If
                Next
                ' New nodes show the block symbol in quotes and are registered with
                ' undoredo_array_ekle.
                AnaSayfa.TreeView1.Nodes(0).Nodes(4).Nodes.Add(name & " '" & AnaSayfa.symbol_getir(name & " (Block)") & "'")
                AnaSayfa.undoredo_array_ekle(name)

            ElseIf name.StartsWith("FB") Then

                For network = 0 To AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1
                    If AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(network).Text.StartsWith(name & " ") Then
                        ' FB parameters are added to the tree for both existing and new FB nodes.
                        FbPrmAddInTreeview(name, net)
                        GoTo atla
                    End If
                Next
                AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes.Add(name & " '" & AnaSayfa.symbol_getir(name & " (Block)") & "'")
                AnaSayfa.undoredo_array_ekle(name)
                FbPrmAddInTreeview(name, net)

            End If
atla:

        Next
        ' blok_diz runs once after every block is rebuilt; blok_getir follows only when a decoded
        ' block matched TextBox2.
        AnaSayfa.blok_diz()
        If Jumpvar = True Then
            AnaSayfa.blok_getir()
        End If

    End Sub


End Class
