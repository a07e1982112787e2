' Decodes device data uploaded into byte buffers and writes the results into the main form's grids
' and tree. GetModuleData splits a raw dump starting at offset &HF1 into length-prefixed records.
' It hands each record, as a semicolon-joined string, to ModuleMake, which matches it to an
' ExtensionModule entry and puts a formatted string into the first empty cell of the grid row
' named by the record's last byte. DB_BlokCoz walks block addresses &H204 to 770 and rebuilds the
' Bloklar rows from the uploaded block bytes, decoding each byte by the type of the entry already
' in that row. It then updates the block tree and reloads or reselects the block shown in
' TextBox2.
Imports System.Math
Imports ZenneLio.AnaSayfa

Partial Public Class Upload_Manager
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each record is length-prefixed: a first byte n means n+1 bytes in all. Example: bytes
    ''' 3,10,20,30,2 at &amp;HF1 give ";3;10;20;30" for the first record and start a new record "2"
    ''' at &amp;HF5. A record is flushed to ModuleMake when the next one begins, and any record that
    ''' fails to match stops the whole decode with a message.
    ''' </summary>
    Sub GetModuleData(ByVal Hard_Data As Byte(), ByVal ModulDataSize As Integer)
        ' The first record's size comes from its own prefix byte; later sizes are taken whenever a
        ' new record starts.
        Dim DataBlok_Size As Integer = Hard_Data(&HF1) + 1
        Dim DataBlok_Start As Integer = &HF1
        Dim Module_Data As String = ""
        Dim DataPoint As Integer = &HF1
        ' i only bounds the pass; DataPoint is the index actually read, and it advances in step
        ' with i.
        For i = &HF1 To &HF0 + ModulDataSize - 1
            ' Stops before reading past the array when ModulDataSize claims more bytes than were
            ' received.
            If (Hard_Data.Length <= DataPoint) Then
                MsgBox("Invalid module data size!")
                Exit Sub
            End If
            ' Still inside the current record, so the byte is appended.
            If (DataBlok_Start + DataBlok_Size > DataPoint) Then
                Module_Data &= ";" & Hard_Data(DataPoint)
            Else
                ' DataPoint is the first byte after the record, so the collected record is
                ' complete and is processed before the next one starts.
                If (ModuleMake(Module_Data) = -1) Then
                    MsgBox("Invalid module data!")
                    Exit Sub
                End If
                ' Unlike the first record, this one has no leading ";", and ModuleMake accepts
                ' either form.
                Module_Data = Hard_Data(DataPoint)
                DataBlok_Size = Hard_Data(DataPoint) + 1
                DataBlok_Start = DataPoint
            End If
            DataPoint += 1
        Next
        ' No following prefix byte triggers the flush of the last record, so it is processed after
        ' the loop.
        If (ModuleMake(Module_Data) = -1) Then
            MsgBox("Invalid module data!")
        End If
    End Sub

    ''' <summary>
    ''' Fields of the input are: 0 the length prefix; 1 compared with field 3 of each
    ''' ExtensionModule entry; 2 and 3 flags that say whether two optional 16-bit values follow;
    ''' then payload bytes; and last a row number. On success it returns field 0 + 1, the record
    ''' length, as a Double. It returns -1 when no entry matches or when every matching entry finds
    ''' its row already full.
    ''' </summary>
    Public Function ModuleMake(ByVal data As String) As Object
        ' The leading separator is stripped so that field indexes line up for both first and later
        ' records.
        If (data.StartsWith(";")) Then
            data = Mid(data, 2, data.Length - 1)
        End If
        For i = 0 To AnaSayfa.ExtensionModule.Count - 1
            Dim ddt As String() = Split(data, ";")
            Dim dtt As String() = Split(AnaSayfa.ExtensionModule(i), ";")
            ' A matching entry whose target row has no empty cell falls through to later entries.
            If ddt(1) = dtt(3) Then
                Dim mtns As String
                Dim mtns_bytes(3) As Byte
                Dim regstart As Integer
                ' The built string starts with field 1 of the matched entry, followed by the four
                ' header bytes.
                mtns = dtt(1)
                mtns &= ";" & ddt(0)
                mtns &= ";" & ddt(1)
                mtns &= ";" & ddt(2)
                mtns &= ";" & ddt(3)
                ' ddt(2) and ddt(3) are strings compared with 0 by late-bound conversion; a
                ' nonzero value means the optional value is present.
                If (ddt(2) > 0) Then
                    ' Values arrive high byte first. Putting the high byte at index 1 lets
                    ' BitConverter read 4,16 as 4*256+16 = 1040.
                    mtns_bytes(1) = ddt(4)
                    mtns_bytes(0) = ddt(5)
                    Dim dTime As UInt16 = BitConverter.ToUInt16(mtns_bytes, 0)
                    mtns &= ";" & dTime
                    If (ddt(3) > 0) Then
                        mtns_bytes(1) = ddt(6)
                        mtns_bytes(0) = ddt(7)
                        ' The value is stored with an offset of 1024, so raw 1040 becomes 16.
                        Dim ainet As UInt16 = BitConverter.ToUInt16(mtns_bytes, 0) - 1024
                        mtns &= ";" & ainet
                        ' Both optional values took bytes 4 to 7, so the payload starts at 8.
                        regstart = 8
                    Else
                        ' An absent value is written as 0, so the string always has the same
                        ' number of fields before the payload.
                        mtns &= ";0"
                        regstart = 6
                    End If
                Else
                    If (ddt(3) > 0) Then
                        mtns_bytes(1) = ddt(4)
                        mtns_bytes(0) = ddt(5)
                        Dim ainet As UInt16 = BitConverter.ToUInt16(mtns_bytes, 0) - 1024
                        ' With only the second value present, it occupies bytes 4 and 5 and a 0
                        ' fills the first slot.
                        mtns &= ";0;" & ainet
                        regstart = 6
                    Else
                        mtns &= ";0;0"
                        regstart = 4
                    End If
                End If
                ' Copies the payload bytes but not the final field, which is the row number.
                For a = regstart To ddt.Length - 2
                    mtns &= ";" & ddt(a)
                Next
                Dim blokpcfind As Integer = CInt(ddt(ddt.Length - 1))
                ' When the row index is at or past HardwareDtGrid's row count, the
                ' AddToolStripMenuItem3 click is performed before DataGridView10 is indexed with
                ' it.
                If (blokpcfind >= AnaSayfa.HardwareDtGrid.RowCount) Then
                    AnaSayfa.AddToolStripMenuItem3.PerformClick()
                End If
                ' The column count comes from HardwareDtGrid while the cells are read from
                ' DataGridView10. The first empty cell receives the string, its position goes into
                ' hrd_r/hrd_c, and then make_picture is called.
                For col As Integer = 0 To AnaSayfa.HardwareDtGrid.Columns.Count - 1
                    If (AnaSayfa.DataGridView10.Rows(blokpcfind).Cells(col).Value = "") Then
                        AnaSayfa.DataGridView10.Rows(blokpcfind).Cells(col).Value = mtns
                        AnaSayfa.hrd_r = blokpcfind
                        AnaSayfa.hrd_c = col
                        AnaSayfa.make_picture()
                        Return CDbl(ddt(0)) + 1
                    End If
                Next
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' For each block address with a nonzero length, the Bloklar rows are rewritten in segments of
    ''' up to 256 entries, in columns 3 to 258. Each existing entry keeps its name and type, and its
    ''' value fields are replaced with the uploaded bytes. With CheckBox1 unchecked, only blocks
    ''' listed in DataGridView2 are processed. Afterwards, missing tree nodes are added and the
    ''' shown block is reloaded or reselected.
    ''' </summary>
    Private Sub DB_BlokCoz()
        ' Holds one Bloklar row: name, segment number, comment, then 256 entries.
        Dim font_findstr(258) As String
        ' Scratch space for multi-byte values. Each type overwrites exactly the indexes its
        ' BitConverter call reads.
        Dim bytesarray(3) As Byte
        Dim del_point As String = ""
        ' Addresses run from &H204 to 770 inclusive, so the block offset kaynak_data_start - &H204
        ' ranges from 0 to 254.
        Dim kaynak_data_start As Integer = &H204
        Dim BlockName As String = ""
        Dim varf As Boolean = False
        Do
            ' Up_Blok_Epr_Adr(addr, 1) is used throughout as the block's byte count, and zero
            ' means there is no block.
            If AnaSayfa.Up_Blok_Epr_Adr(kaynak_data_start, 1) >= 1 Then
                'blok varligi kontrolu yapiliyor.
                BlockName = AnaSayfa.Blok_Name_Yap(kaynak_data_start)
                If (CheckBox1.Checked = False) Then
                    Dim blokBulundu As Boolean = False
                    For rowd = 0 To DataGridView2.RowCount - 1
                        If (BlockName = DataGridView2.Rows(rowd).Cells(0).Value) Then
                            blokBulundu = True
                            Exit For 'bulundu varsa
                        End If
                    Next
                    If blokBulundu = False Then
                        GoTo devam
                    End If
                End If
                del_point = ""
                Dim beginpointbul As Integer = 0
                ' A match needs StartsWith plus equal length, which makes it an exact name match.
                ' If no row matches, the loop leaves beginpointbul at RowCount, so every entry
                ' takes the default layout and the new row is appended.
                For beginpointbul = 0 To AnaSayfa.Bloklar.RowCount - 1
                    If AnaSayfa.Bloklar.Rows(beginpointbul).Cells(0).Value.StartsWith(BlockName) Then
                        If AnaSayfa.Bloklar.Rows(beginpointbul).Cells(0).Value.ToString.Length = BlockName.Length Then
                            del_point = AnaSayfa.Bloklar.Rows(beginpointbul).Cells(2).Value
                            Exit For
                        End If
                    End If
                Next
                If del_point = "" Then
                    del_point = "Block Comment:"
                End If
                Dim varialbelet As Integer = 0
                Dim global_varialbelet As Integer = 0 'Eğer 258 bellek sonuna gelinmişse bunu global_varilabelet "0"'layalaçak.
                Dim globalJump As Boolean = False
                Dim kayit_split() As String
                Dim kayit_ekle As Integer
                ' Each pass builds one row. A block longer than 256 bytes continues in further
                ' rows whose column 1 counts 0, 1, 2 and so on.
                Do
                    font_findstr = New String(258) {}
                    font_findstr(0) = BlockName
                    font_findstr(2) = del_point
                    font_findstr(1) = global_varialbelet
                    kayit_ekle = 3
                    ' varialbelet is the byte offset within the block and carries across rows,
                    ' while kayit_ekle is the column being filled.
                    Do While varialbelet <= AnaSayfa.Up_Blok_Epr_Adr(kaynak_data_start, 1) - 1
                        ' The default entry is used when this block has no existing row or an
                        ' earlier entry was malformed. It names the byte D<block offset>.B<byte>,
                        ' types it UInteger Byte, and stores the byte in both value fields.
                        ' Example: byte 3 with value 7 in the block at &H205 gives "D1.B3ÆBayt
                        ' 3ÆUInteger ByteÆ7Æ7ÆÆ".
                        If (beginpointbul > AnaSayfa.Bloklar.RowCount - 1 Or globalJump = True) Then
                            'Bu bölümde eğer bir blok 258 Alan Genişliğinden Fazla Var ise Eklenen Bellek Alanlarını Yazıyoruz.
                            font_findstr(kayit_ekle) = "D" & kaynak_data_start - &H204 & ".B" & varialbelet & "Æ" _
                                & "Bayt " & varialbelet & "ÆUInteger ByteÆ" & AnaSayfa.Up_Blok_Epr_Data(kaynak_data_start, varialbelet) & "Æ" _
                                & AnaSayfa.Up_Blok_Epr_Data(kaynak_data_start, varialbelet) & "ÆÆ"

                        Else
                            ' In the existing entry, field 2 is the type and fields 3 and 4 are
                            ' the values replaced below.
                            kayit_split = Split(AnaSayfa.Bloklar.Rows(beginpointbul).Cells(kayit_ekle).Value, "Æ")
                            ' A malformed entry switches all remaining entries of this block to
                            ' the default layout. Continue Do re-runs the inner loop with the same
                            ' byte and column, so nothing is skipped.
                            If kayit_split.Length < 5 Then
                                globalJump = True 'Geçmişstik Kodlara Siz Tekrar Altdaki Kod Satırına Uğramayın! Yourey Türkçe!
                                Continue Do
                            End If
                            ' Multi-byte types are read high byte first and reversed into
                            ' bytesarray. Each case advances varialbelet by its extra bytes, and
                            ' the +1 at the end of the loop covers the first byte.
                            Select Case kayit_split(2)
                                Case "Bool"
                                    ' The bit number is the third dot-separated part of the entry
                                    ' name; for example, a name ending in .5 reads bit 5 of the
                                    ' byte. The value is stored as True or False text.
                                    Dim dB_Bit As Byte = AnaSayfa.Up_Blok_Epr_Data(kaynak_data_start, varialbelet)
                                    Dim dB_BitArry() As Byte = BitConverter.GetBytes(dB_Bit)
                                    Dim dB_BitArray As New System.Collections.BitArray(dB_BitArry)
                                    Dim ptt_px() As String = Split(kayit_split(0), ".")
                                    kayit_split(3) = dB_BitArray(ptt_px(2))
                                    kayit_split(4) = kayit_split(3)
                                    ' For bits 0 to 6, if the next entry also has a bit part,
                                    ' varialbelet steps back one so the loop's +1 stays on the
                                    ' same byte. This lets consecutive Bool entries share one
                                    ' byte, while bit 7 moves on.
                                    If ptt_px(2) < 7 Then
                                        Dim kayit_split2() As String
                                        ' In the last column, the next entry is column 3 of the
                                        ' following row, checked only when that row belongs to the
                                        ' same block.
                                        If (kayit_ekle < 258) Then
                                            kayit_split2 = Split(AnaSayfa.Bloklar.Rows(beginpointbul).Cells(kayit_ekle + 1).Value, "Æ")
                                            ptt_px = Split(kayit_split2(0), ".")
                                            If ptt_px.Length > 2 Then
                                                varialbelet -= 1
                                            End If
                                        Else
                                            If beginpointbul + 1 <= AnaSayfa.Bloklar.RowCount - 1 Then
                                                If BlockName = AnaSayfa.Bloklar.Rows(beginpointbul + 1).Cells(0).Value Then
                                                    kayit_split2 = Split(AnaSayfa.Bloklar.Rows(beginpointbul + 1).Cells(3).Value, "Æ")
                                                    ptt_px = Split(kayit_split2(0), ".")
                                                    If ptt_px.Length > 2 Then
                                                        varialbelet -= 1
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                Case "UInteger Byte"
                                    kayit_split(3) = AnaSayfa.Up_Blok_Epr_Data(kaynak_data_start, varialbelet)
                                    kayit_split(4) = kayit_split(3)
                                Case "SInteger Byte"
                                    bytesarray(0) = AnaSayfa.Up_Blok_Epr_Data(kaynak_data_start, varialbelet)
                                    ' Two's complement: 200 becomes 200 - 256 = -56.
                                    If bytesarray(0) < 128 Then
                                        kayit_split(3) = bytesarray(0)
                                    Else
                                        kayit_split(3) = bytesarray(0) - 256
                                    End If
                                    kayit_split(4) = kayit_split(3)
                                Case "UInteger Word"
                                    bytesarray(1) = AnaSayfa.Up_Blok_Epr_Data(kaynak_data_start, varialbelet)
                                    bytesarray(0) = AnaSayfa.Up_Blok_Epr_Data(kaynak_data_start, varialbelet + 1)
                                    ' Example: bytes 1, 2 give bytesarray {2, 1}, which reads as
                                    ' 258.
                                    kayit_split(3) = BitConverter.ToUInt16(bytesarray, 0)
                                    kayit_split(4) = kayit_split(3)
                                    varialbelet += 1
                                Case "SInteger Word"
                                    bytesarray(1) = AnaSayfa.Up_Blok_Epr_Data(kaynak_data_start, varialbelet)
                                    bytesarray(0) = AnaSayfa.Up_Blok_Epr_Data(kaynak_data_start, varialbelet + 1)
                                    kayit_split(3) = BitConverter.ToInt16(bytesarray, 0)
                                    kayit_split(4) = kayit_split(3)
                                    varialbelet += 1
                                Case "UInteger DWord"
                                    ' Four bytes, first most significant, are reversed into
                                    ' indexes 3 down to 0.
                                    bytesarray(3) = AnaSayfa.Up_Blok_Epr_Data(kaynak_data_start, varialbelet)
                                    bytesarray(2) = AnaSayfa.Up_Blok_Epr_Data(kaynak_data_start, varialbelet + 1)
                                    bytesarray(1) = AnaSayfa.Up_Blok_Epr_Data(kaynak_data_start, varialbelet + 2)
                                    bytesarray(0) = AnaSayfa.Up_Blok_Epr_Data(kaynak_data_start, varialbelet + 3)
                                    kayit_split(3) = BitConverter.ToUInt32(bytesarray, 0)
                                    kayit_split(4) = kayit_split(3)
                                    varialbelet += 3
                                Case "SIntegerDWord"
                                    bytesarray(3) = AnaSayfa.Up_Blok_Epr_Data(kaynak_data_start, varialbelet)
                                    bytesarray(2) = AnaSayfa.Up_Blok_Epr_Data(kaynak_data_start, varialbelet + 1)
                                    bytesarray(1) = AnaSayfa.Up_Blok_Epr_Data(kaynak_data_start, varialbelet + 2)
                                    bytesarray(0) = AnaSayfa.Up_Blok_Epr_Data(kaynak_data_start, varialbelet + 3)
                                    kayit_split(3) = BitConverter.ToInt32(bytesarray, 0)
                                    kayit_split(4) = kayit_split(3)
                                    varialbelet += 3
                                Case "Floating"
                                    bytesarray(3) = AnaSayfa.Up_Blok_Epr_Data(kaynak_data_start, varialbelet)
                                    bytesarray(2) = AnaSayfa.Up_Blok_Epr_Data(kaynak_data_start, varialbelet + 1)
                                    bytesarray(1) = AnaSayfa.Up_Blok_Epr_Data(kaynak_data_start, varialbelet + 2)
                                    bytesarray(0) = AnaSayfa.Up_Blok_Epr_Data(kaynak_data_start, varialbelet + 3)
                                    kayit_split(3) = CheckDecimalPlace(BitConverter.ToSingle(bytesarray, 0))
                                    kayit_split(4) = kayit_split(3)
                                    varialbelet += 3
                                Case "Date"
                                    ' A day count that cannot be added leaves the entry's old
                                    ' value fields in place, and both bytes are still consumed.
                                    Try
                                        bytesarray(1) = AnaSayfa.Up_Blok_Epr_Data(kaynak_data_start, varialbelet)
                                        bytesarray(0) = AnaSayfa.Up_Blok_Epr_Data(kaynak_data_start, varialbelet + 1)
                                        Dim myDate As New DateTime(627667488000000000) ' 01/01/1990 start point.
                                        ' The 16-bit value is a number of days added to the base
                                        ' date.
                                        myDate = myDate.AddDays(BitConverter.ToUInt16(bytesarray, 0))
                                        kayit_split(3) = myDate.ToShortDateString.ToString
                                        kayit_split(4) = kayit_split(3)
                                    Catch ex As Exception
                                    End Try
                                    varialbelet += 1
                                Case "Time Of Day"
                                    bytesarray(3) = AnaSayfa.Up_Blok_Epr_Data(kaynak_data_start, varialbelet)
                                    bytesarray(2) = AnaSayfa.Up_Blok_Epr_Data(kaynak_data_start, varialbelet + 1)
                                    bytesarray(1) = AnaSayfa.Up_Blok_Epr_Data(kaynak_data_start, varialbelet + 2)
                                    bytesarray(0) = AnaSayfa.Up_Blok_Epr_Data(kaynak_data_start, varialbelet + 3)
                                    ' Conversion errors from AnaSayfa.TimeOfDay likewise keep the
                                    ' old values, and all four bytes are consumed regardless.
                                    Try
                                        kayit_split(3) = AnaSayfa.TimeOfDay(BitConverter.ToUInt32(bytesarray, 0))
                                        kayit_split(4) = kayit_split(3)
                                    Catch ex As Exception
                                    End Try
                                    varialbelet += 3
                            End Select
                            ' Rejoins all fields except the last. Because entries end with "Æ",
                            ' the last part is the empty tail, and the loop restores the trailing
                            ' separator.
                            For dss = 0 To kayit_split.Length - 2
                                font_findstr(kayit_ekle) &= kayit_split(dss) & "Æ"
                            Next
                        End If
                        kayit_ekle += 1
                        ' Column 258 was the last slot, so the row is full. The byte just written
                        ' is counted by the +1 after the loop.
                        If kayit_ekle > 258 Then
                            Exit Do
                        End If
                        varialbelet += 1
                    Loop
                    ' An existing row is replaced in place. With no existing row, beginpointbul
                    ' equals RowCount and the insert appends.
                    If beginpointbul <= AnaSayfa.Bloklar.RowCount - 1 Then
                        AnaSayfa.Bloklar.Rows.Remove(AnaSayfa.Bloklar.Rows(beginpointbul))
                    End If
                    varialbelet += 1
                    AnaSayfa.Bloklar.Rows.Insert(beginpointbul, font_findstr)
                    ' The next segment overwrites the following row.
                    beginpointbul += 1
                    global_varialbelet += 1 'Eğer 258 bellek sonuna gelinmişse bunu global_varilabelet "0"'layalaçak.
                Loop While varialbelet < AnaSayfa.Up_Blok_Epr_Adr(kaynak_data_start, 1)
                ' Rows of this block after the rewritten segments are removed. silinen shifts the
                ' index because each removal moves later rows up while the For bound stays fixed.
                Dim silinen As Integer = 0
                For rows = beginpointbul To AnaSayfa.Bloklar.RowCount - 1
                    If BlockName = AnaSayfa.Bloklar.Rows(rows - silinen).Cells(0).Value Then
                        AnaSayfa.Bloklar.Rows.Remove(AnaSayfa.Bloklar.Rows(rows - silinen)) 'Kalanları Silsin Amk.
                        silinen += 1
                    End If
                Next
                ' Nodes under Nodes(0).Nodes(6) are labelled with the name plus the symbol in
                ' quotes, and an existing node is not added again. When it already exists and
                ' TextBox2 shows this block, varf is set so the block is reloaded after the loop.
                BlockName &= " " & "'" & AnaSayfa.symbol_getir(BlockName & " (Block)") & "'"
                For bsear = 0 To AnaSayfa.TreeView1.Nodes(0).Nodes(6).Nodes.Count - 1
                    If AnaSayfa.TreeView1.Nodes(0).Nodes(6).Nodes(bsear).Text.StartsWith(BlockName) Then
                        If AnaSayfa.TextBox2.Text.StartsWith(BlockName) Then
                            varf = True
                        End If
                        GoTo devam
                    End If
                Next
                AnaSayfa.TreeView1.Nodes(0).Nodes(6).Nodes.Add(BlockName)
            End If
devam:
            kaynak_data_start += 1
        Loop While kaynak_data_start <= 770
        ' The shown data block is reloaded if it was updated. Otherwise, with CheckBox1 checked,
        ' the node whose text equals TextBox2 is searched first among the first four top-level
        ' children, then among the children of nodes 4 to 6. It is loaded with db_getir for node 6
        ' and with blok_getir otherwise.
        If varf Then
            AnaSayfa.db_getir()
        ElseIf CheckBox1.Checked = True Then
            For rowd = 0 To 3
                If AnaSayfa.TextBox2.Text = AnaSayfa.TreeView1.Nodes(0).Nodes(rowd).Text Then
                    AnaSayfa.TreeView1.SelectedNode = AnaSayfa.TreeView1.Nodes(0).Nodes(rowd)
                    AnaSayfa.blok_getir()
                    GoTo bitir
                End If
            Next
            For subdev = 4 To 6
                For rowd = 0 To AnaSayfa.TreeView1.Nodes(0).Nodes(subdev).Nodes.Count - 1
                    If AnaSayfa.TextBox2.Text = AnaSayfa.TreeView1.Nodes(0).Nodes(subdev).Nodes(rowd).Text Then
                        If subdev = 6 Then
                            AnaSayfa.db_getir()
                        Else
                            AnaSayfa.blok_getir()
                        End If
                        AnaSayfa.TreeView1.SelectedNode = AnaSayfa.TreeView1.Nodes(0).Nodes(subdev).Nodes(rowd)
                        GoTo bitir
                    End If
                Next
            Next
            ' When nothing matches, the view falls back to the first node as the StartUp Block.
            AnaSayfa.TreeView1.SelectedNode = AnaSayfa.TreeView1.Nodes(0).Nodes(0)
            AnaSayfa.TextBox2.Text = "StartUp Block"
            AnaSayfa.data_bloklar.Visible = False
            AnaSayfa.TabControl2.Visible = True
            AnaSayfa.blok_getir()
        End If
bitir:
        ' Runs on every path, whether or not a node was reselected.
        AnaSayfa.blok_diz()
    End Sub
End Class
