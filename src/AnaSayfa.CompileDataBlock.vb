' Compiles the typed values of a data block, held in the Bloklar grid and the project tree, into
' the byte table Blok_Epr_Data at row block_cnt. Each byte is written at epr_adr, which then
' advances. Db_Derle encodes one grid row per call. Boolean values are gathered in the shared bit
' array and bitno counter and packed eight to a byte, so a partial byte can carry over to the next
' row of the same block, and rows must be compiled in order. AddFBParameterType writes a function
' block's parameter count and packed size codes, and the two size functions report five bytes per
' parameter of a named function block.
Imports System.IO.Ports
Imports System.Text
Imports System.Security.Cryptography

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    '==============================================================
    '===============================================================

    Function Db_Derle(ByVal rw_no As Integer) As Object
        ' Any failure in the row jumps to the label that returns False: a cell with fewer than
        ' four Æ-separated fields, a value that will not convert or overflows its type, or an
        ' index outside Blok_Epr_Data. Bytes already written and the advance of epr_adr are not
        ' undone. On success the boxed result is True.
        On Error GoTo Error_veri_uzunluk
        Dim Vbyte As Byte
        Dim tmp_data() As String
        Dim cll As Integer = 3
        Dim cnt As Integer
        Dim data_SByte As SByte
        Dim byt_Sbyte() As Byte
        Dim data_UWord As UShort
        Dim byt_UWord() As Byte
        Dim data_SWord As Short
        Dim byt_SWord() As Byte
        Dim data_SDWord As UInteger
        Dim byt_SDWord() As Byte
        Dim data_AnDWord As Integer
        Dim byt_AnDWord() As Byte
        Dim data_Flo As Single
        Dim byt_Flo() As Byte
        Dim Baslangic As Date
        Dim sonuc As Date
        Dim result As TimeSpan
        Dim data_Date As UShort
        Dim byt_Date() As Byte
        Dim tmp_tmp_data() As String
        Dim data_Time As UInteger
        ' Columns 3 to 258 hold up to 256 entries. Field 2 of each entry is the type name and
        ' field 3 its value. The first empty cell ends the row.
        While cll <= 258
            If Bloklar.Rows(rw_no).Cells(cll).Value = "" Then
                Exit While
            Else
                tmp_data = Split(Bloklar.Rows(rw_no).Cells(cll).Value, "Æ")
                ' And binds tighter than Or, so pending bits are flushed in two cases: a
                ' non-Boolean entry arrives, or eight bits are already waiting, whatever the new
                ' type. Eight Booleans in a row are thus flushed when the ninth entry is read.
                If tmp_data(2) <> "Bool" And bitno > 0 Or bitno >= 8 Then
                    Vbyte = 0
                    For cnt = 0 To bitno - 1
                        ' Bit cnt carries weight 2^cnt, so the first Boolean is the least
                        ' significant bit: values 1, 0, 1 give 1 + 0 + 4 = 5. Each slot is cleared
                        ' for the next byte.
                        Vbyte = Vbyte + Convert.ToByte(bit(cnt)).ToString() * (2 ^ cnt)
                        bit(cnt) = 0
                    Next
                    Blok_Epr_Data(block_cnt, epr_adr) = Vbyte
                    epr_adr = epr_adr + 1
                    bitno = 0
                End If
                Select Case tmp_data(2)
                    Case "Bool"
                        bit(bitno) = tmp_data(3)
                        bitno = bitno + 1
                    Case "UInteger Byte"
                        Blok_Epr_Data(block_cnt, epr_adr) = tmp_data(3)
                        epr_adr += 1
                    Case "SInteger Byte"
                        ' The value is widened to Short and only byte 0 is kept. On a
                        ' little-endian machine that is the low byte, which holds the
                        ' two's-complement form: -5 gives FFFB and 0xFB is written.
                        data_SByte = tmp_data(3)
                        ReDim byt_Sbyte(1)
                        byt_Sbyte = BitConverter.GetBytes(CShort(data_SByte))
                        Blok_Epr_Data(block_cnt, epr_adr) = byt_Sbyte(0)
                        epr_adr += 1
                    Case "UInteger Word"
                        data_UWord = tmp_data(3)
                        ReDim byt_UWord(1)
                        byt_UWord = BitConverter.GetBytes(data_UWord)
                        ' Byte 1 is written before byte 0, reversing BitConverter's order. On a
                        ' little-endian machine this puts the most significant byte first, so 258
                        ' (0x0102) is stored as 01 02. Every multi-byte type below uses the same
                        ' reversal.
                        Blok_Epr_Data(block_cnt, epr_adr) = byt_UWord(1)
                        epr_adr += 1
                        Blok_Epr_Data(block_cnt, epr_adr) = byt_UWord(0)
                        epr_adr += 1
                    Case "SInteger Word"
                        data_SWord = tmp_data(3)
                        ReDim byt_SWord(1)
                        byt_SWord = BitConverter.GetBytes(data_SWord)
                        Blok_Epr_Data(block_cnt, epr_adr) = byt_SWord(1)
                        epr_adr += 1
                        Blok_Epr_Data(block_cnt, epr_adr) = byt_SWord(0)
                        epr_adr += 1
                    Case "UInteger DWord"
                        data_SDWord = tmp_data(3)
                        ReDim byt_SDWord(3)
                        byt_SDWord = BitConverter.GetBytes(data_SDWord)
                        ' Four-byte values follow the same high-byte-first order: 0x01020304 is
                        ' stored as 01 02 03 04.
                        Blok_Epr_Data(block_cnt, epr_adr) = byt_SDWord(3)
                        epr_adr += 1
                        Blok_Epr_Data(block_cnt, epr_adr) = byt_SDWord(2)
                        epr_adr += 1
                        Blok_Epr_Data(block_cnt, epr_adr) = byt_SDWord(1)
                        epr_adr += 1
                        Blok_Epr_Data(block_cnt, epr_adr) = byt_SDWord(0)
                        epr_adr += 1
                    Case "SInteger DWord"
                        data_AnDWord = tmp_data(3)
                        ReDim byt_AnDWord(3)
                        byt_AnDWord = BitConverter.GetBytes(data_AnDWord)
                        Blok_Epr_Data(block_cnt, epr_adr) = byt_AnDWord(3)
                        epr_adr += 1
                        Blok_Epr_Data(block_cnt, epr_adr) = byt_AnDWord(2)
                        epr_adr += 1
                        Blok_Epr_Data(block_cnt, epr_adr) = byt_AnDWord(1)
                        epr_adr += 1
                        Blok_Epr_Data(block_cnt, epr_adr) = byt_AnDWord(0)
                        epr_adr += 1
                    Case "Floating"
                        data_Flo = tmp_data(3)
                        ReDim byt_Flo(3)
                        byt_Flo = BitConverter.GetBytes(data_Flo)
                        Blok_Epr_Data(block_cnt, epr_adr) = byt_Flo(3)
                        epr_adr += 1
                        Blok_Epr_Data(block_cnt, epr_adr) = byt_Flo(2)
                        epr_adr += 1
                        Blok_Epr_Data(block_cnt, epr_adr) = byt_Flo(1)
                        epr_adr += 1
                        Blok_Epr_Data(block_cnt, epr_adr) = byt_Flo(0)
                        epr_adr += 1
                    Case "Date"
                        ReDim byt_Date(1)
                        ' Dates are stored as a two-byte day count from 1 January 1990: 11 January
                        ' 1990 gives 10, stored as 00 0A. A date before 1990 gives a negative
                        ' count, and a date more than 65535 days later overflows. Both fail the
                        ' UShort conversion and make the function return False. A fractional day
                        ' count is rounded by the conversion.
                        Baslangic = New Date(1990, 1, 1)
                        sonuc = tmp_data(3)
                        result = (sonuc - Baslangic)
                        data_Date = result.TotalDays
                        byt_Date = BitConverter.GetBytes(data_Date)
                        Blok_Epr_Data(block_cnt, epr_adr) = byt_Date(1)
                        epr_adr += 1
                        Blok_Epr_Data(block_cnt, epr_adr) = byt_Date(0)
                        epr_adr += 1
                    Case "Time Of Day"
                        ' The value is split on AyracTime into hours, minutes and seconds, and the
                        ' seconds on "." into whole seconds and an optional fraction, giving
                        ' milliseconds since midnight. For example, "10:30:15.250" gives 36000000
                        ' + 1800000 + 15000 + 250 = 37815250. tmp_data is reused because the
                        ' entry's own fields are no longer needed.
                        tmp_tmp_data = Split(tmp_data(3), AyracTime)
                        data_Time = tmp_tmp_data(0) * 3600000
                        data_Time += tmp_tmp_data(1) * 60000
                        tmp_data = Split(tmp_tmp_data(2), ".")
                        data_Time += (tmp_data(0) * 1000)
                        If tmp_data.Length > 1 Then
                            ' The digits after the dot are added as a millisecond count exactly as
                            ' written, so "15.250" adds 250.
                            data_Time += tmp_data(1)
                        End If
                        ReDim byt_SDWord(3)
                        byt_SDWord = BitConverter.GetBytes(data_Time)
                        Blok_Epr_Data(block_cnt, epr_adr) = byt_SDWord(3)
                        epr_adr += 1
                        Blok_Epr_Data(block_cnt, epr_adr) = byt_SDWord(2)
                        epr_adr += 1
                        Blok_Epr_Data(block_cnt, epr_adr) = byt_SDWord(1)
                        epr_adr += 1
                        Blok_Epr_Data(block_cnt, epr_adr) = byt_SDWord(0)
                        epr_adr += 1
                End Select
            End If
            cll += 1
        End While
        '===========================================================================================
        If bitno >= 8 Then GoTo ep_yaz
        If bitno > 0 Then
            If rw_no = Bloklar.RowCount - 1 Then GoTo ep_yaz
            ' The bits stay open only when all 256 columns were used, the next row has the same
            ' column 0 value, and that row's first entry is a Boolean. The next call then keeps
            ' filling the same byte. In every other case control falls to ep_yaz, and the partial
            ' byte is written with its unused high bits zero. This includes the last row, a row
            ' that ended at an empty cell, and a next row with an empty first cell.
            If cll >= 259 Then
                If Bloklar.Rows(rw_no).Cells(0).Value = Bloklar.Rows(rw_no + 1).Cells(0).Value Then
                    If Bloklar.Rows(rw_no + 1).Cells(3).Value <> "" Then
                        tmp_data = Split(Bloklar.Rows(rw_no + 1).Cells(3).Value, "Æ")
                        If tmp_data(2) = "Bool" Then
                            GoTo Exit_Try
                        Else
                            GoTo ep_yaz
                        End If
                    End If
                End If
            End If
ep_yaz:
            Vbyte = 0
            For cnt = 0 To bitno - 1
                Vbyte = Vbyte + Convert.ToByte(bit(cnt)).ToString() * (2 ^ cnt)
                bit(cnt) = 0
            Next
            Blok_Epr_Data(block_cnt, epr_adr) = Vbyte
            epr_adr = epr_adr + 1
            bitno = 0
        End If
Exit_Try:
        Return True
Error_veri_uzunluk:
        Return False
    End Function

    ''' <summary>
    ''' Finds each node under the sixth child of the tree's first root whose text starts with "FB n
    ''' ", where n is block_cnt minus 260. For each match it writes three bytes: the number of
    ''' parameter nodes, then two bytes holding a two-bit size code for each of the first eight
    ''' parameters. The code comes from the text after the dot in the parameter's first word: B
    ''' gives 1, W gives 2, D gives 3, anything else 0. Parameter i sits at bits 2*(i mod 4), with
    ''' parameters 0 to 3 in the first byte and 4 to 7 in the second.
    ''' </summary>
    Public Sub AddFBParameterType()
        Dim bForLoop As Integer = 0
        Dim h_byt As Byte = 0
        For bForLoop = 0 To TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1
            ' The trailing space in the prefix keeps "FB 1 " from matching "FB 12". The loop does
            ' not stop at a match, so every matching node writes its own three bytes.
            If TreeView1.Nodes(0).Nodes(5).Nodes(bForLoop).Text.StartsWith("FB " & block_cnt - 260 & " ") = True Then
                ' The count is stored in one byte. Parameters past the eighth are counted but get
                ' no size code.
                Blok_Epr_Data(block_cnt, epr_adr) = TreeView1.Nodes(0).Nodes(5).Nodes(bForLoop).Nodes.Count
                epr_adr += 1
                h_byt = 0
                Dim temp_var_str() As String
                If TreeView1.Nodes(0).Nodes(5).Nodes(bForLoop).Nodes.Count > 0 Then
                    temp_var_str = Split(TreeView1.Nodes(0).Nodes(5).Nodes(bForLoop).Nodes(0).Text, " ")
                    temp_var_str = Split(temp_var_str(0), ".")
                    ' Example: parameters of types B, D and W give 1 Or 12 Or 32 = 45 (0x2D) in
                    ' the first byte. A parameter whose first word has no dot raises an exception
                    ' here, since this method has no error handler.
                    Select Case temp_var_str(1)
                        Case "B"
                            h_byt = h_byt Or 1
                        Case "W"
                            h_byt = h_byt Or 2
                        Case "D"
                            h_byt = h_byt Or 3
                    End Select
                End If
                If TreeView1.Nodes(0).Nodes(5).Nodes(bForLoop).Nodes.Count > 1 Then
                    temp_var_str = Split(TreeView1.Nodes(0).Nodes(5).Nodes(bForLoop).Nodes(1).Text, " ")
                    temp_var_str = Split(temp_var_str(0), ".")
                    Select Case temp_var_str(1)
                        Case "B"
                            h_byt = h_byt Or 4
                        Case "W"
                            h_byt = h_byt Or 8
                        Case "D"
                            h_byt = h_byt Or 12
                    End Select
                End If
                If TreeView1.Nodes(0).Nodes(5).Nodes(bForLoop).Nodes.Count > 2 Then
                    temp_var_str = Split(TreeView1.Nodes(0).Nodes(5).Nodes(bForLoop).Nodes(2).Text, " ")
                    temp_var_str = Split(temp_var_str(0), ".")
                    Select Case temp_var_str(1)
                        Case "B"
                            h_byt = h_byt Or 16
                        Case "W"
                            h_byt = h_byt Or 32
                        Case "D"
                            h_byt = h_byt Or 48
                    End Select
                End If
                If TreeView1.Nodes(0).Nodes(5).Nodes(bForLoop).Nodes.Count > 3 Then
                    temp_var_str = Split(TreeView1.Nodes(0).Nodes(5).Nodes(bForLoop).Nodes(3).Text, " ")
                    temp_var_str = Split(temp_var_str(0), ".")
                    Select Case temp_var_str(1)
                        Case "B"
                            h_byt = h_byt Or 64
                        Case "W"
                            h_byt = h_byt Or 128
                        Case "D"
                            h_byt = h_byt Or 192
                    End Select
                End If
                Blok_Epr_Data(block_cnt, epr_adr) = h_byt
                epr_adr += 1
                ' Reset so the second byte starts empty. With four or fewer parameters it is
                ' written as 0.
                h_byt = 0
                If TreeView1.Nodes(0).Nodes(5).Nodes(bForLoop).Nodes.Count > 4 Then
                    temp_var_str = Split(TreeView1.Nodes(0).Nodes(5).Nodes(bForLoop).Nodes(4).Text, " ")
                    temp_var_str = Split(temp_var_str(0), ".")
                    Select Case temp_var_str(1)
                        Case "B"
                            h_byt = h_byt Or 1
                        Case "W"
                            h_byt = h_byt Or 2
                        Case "D"
                            h_byt = h_byt Or 3
                    End Select
                End If
                If TreeView1.Nodes(0).Nodes(5).Nodes(bForLoop).Nodes.Count > 5 Then
                    temp_var_str = Split(TreeView1.Nodes(0).Nodes(5).Nodes(bForLoop).Nodes(5).Text, " ")
                    temp_var_str = Split(temp_var_str(0), ".")
                    Select Case temp_var_str(1)
                        Case "B"
                            h_byt = h_byt Or 4
                        Case "W"
                            h_byt = h_byt Or 8
                        Case "D"
                            h_byt = h_byt Or 12
                    End Select
                End If
                If TreeView1.Nodes(0).Nodes(5).Nodes(bForLoop).Nodes.Count > 6 Then
                    temp_var_str = Split(TreeView1.Nodes(0).Nodes(5).Nodes(bForLoop).Nodes(6).Text, " ")
                    temp_var_str = Split(temp_var_str(0), ".")
                    Select Case temp_var_str(1)
                        Case "B"
                            h_byt = h_byt Or 16
                        Case "W"
                            h_byt = h_byt Or 32
                        Case "D"
                            h_byt = h_byt Or 48
                    End Select
                End If
                If TreeView1.Nodes(0).Nodes(5).Nodes(bForLoop).Nodes.Count > 7 Then
                    temp_var_str = Split(TreeView1.Nodes(0).Nodes(5).Nodes(bForLoop).Nodes(7).Text, " ")
                    temp_var_str = Split(temp_var_str(0), ".")
                    Select Case temp_var_str(1)
                        Case "B"
                            h_byt = h_byt Or 64
                        Case "W"
                            h_byt = h_byt Or 128
                        Case "D"
                            h_byt = h_byt Or 192
                    End Select
                End If
                Blok_Epr_Data(block_cnt, epr_adr) = h_byt
                epr_adr += 1
            End If
        Next
    End Sub


    ''' <summary>
    ''' Reads the function-block number from the byte after address in the current block's data. It
    ''' returns five bytes per parameter node of the first matching "FB n " node, or 0 when none
    ''' matches. Example: a block with three parameters gives 15.
    ''' </summary>
    Public Function GetFbHeaderSizeFromEprom(address As UInteger)
        Dim fb_block_no As Byte
        fb_block_no = Blok_Epr_Data(block_cnt, address + 1)
        Dim bForLoop As Integer = 0
        For bForLoop = 0 To TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1
            If TreeView1.Nodes(0).Nodes(5).Nodes(bForLoop).Text.StartsWith("FB " & fb_block_no & " ") = True Then
                Return TreeView1.Nodes(0).Nodes(5).Nodes(bForLoop).Nodes.Count * 5
            End If
        Next
        Return 0
    End Function
    ''' <summary>
    ''' Same lookup as GetFbHeaderSizeFromEprom, but the block number is taken as text from element
    ''' 1 of str_sp. No match gives 0. If element 1 does not exist, the call raises an exception.
    ''' </summary>
    Public Function GetFbHeaderSize(str_sp As String())
        Dim bForLoop As Integer = 0
        For bForLoop = 0 To TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1
            If TreeView1.Nodes(0).Nodes(5).Nodes(bForLoop).Text.StartsWith("FB " & str_sp(1) & " ") = True Then
                Return TreeView1.Nodes(0).Nodes(5).Nodes(bForLoop).Nodes.Count * 5
            End If
        Next
        Return 0
    End Function
End Class
