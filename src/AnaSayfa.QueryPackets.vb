' Builds the request frames for PLC read commands from the grids and tree on the main form. Each
' builder starts a frame with the PLC address and a function byte, then appends encoded addresses
' from adr_kodla. A frame is closed once an entry count or the rcv_data_len budget is reached.
' Hard_String_yap appends finished frames to hrd_Query_Str, adding a CRC in RTU mode.
' Blok_String_yap returns an array of frames for one block, resuming where the last full frame
' stopped. Db_String_yap and Status_String_yap each return one frame, starting at an index kept
' elsewhere.
Imports System.Text
Imports RtuComm
Imports ModbusTcp
Imports ModbusTCPSlave
Imports System.IO.Ports
Imports MySql.Data.MySqlClient
Imports System.Security.Cryptography
Imports System.Threading.Thread
Imports System.Drawing.Printing
Imports ZenneLio.Dialog
Imports ZenneLio.RecipeCls
Imports Renci.SshNet


Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Collects every I/O byte used by the modules listed in DataGridView10, then packs one request
    ''' per byte into frames of about 240 bytes.
    ''' </summary>
    Private Sub Hard_String_yap()
        ' Each array marks used byte numbers 0..1023, so each configured start plus count must
        ' stay within 1023.
        Dim output(1023), input(1023) As Boolean
        Dim data_al() As String
        Dim strbtn As String = ""

        For i As Integer = 0 To DataGridView10.RowCount - 1

            For j As Integer = 0 To DataGridView10.ColumnCount - 1
                If DataGridView10.Rows(i).Cells(j).Value = "" Then
                    Continue For
                End If
                data_al = Split(DataGridView10.Rows(i).Cells(j).Value, ";")

                ' Field 0 names the module type, which decides which fields hold the byte ranges.
                Select Case data_al(0)
                    Case "Raspberry Pi (SC-00808-00)"
                        ' A Raspberry Pi module always uses four bytes each way. For example,
                        ' field 11 = 8 marks output bytes 8 to 11.
                        output(data_al(11)) = True
                        output(data_al(11) + 1) = True
                        output(data_al(11) + 2) = True
                        output(data_al(11) + 3) = True
                        input(data_al(13)) = True
                        input(data_al(13) + 1) = True
                        input(data_al(13) + 2) = True
                        input(data_al(13) + 3) = True

                    Case "STM 407 (SC-03210-80)", "CPU ZERO (SC-03210-00)", "CPU ONE (SC-00604-00)", "CPU 100 (SC-10808-00)", "CPU 100F (SC-10808-20)", "CPU 100R (SC-10808-40)" _
                    , "CPU 101 (SC-11410-00)", "CPU 101F (SC-11410-20)", "CPU 101R (SC-11410-40)", "CPU 102 (SC-11210-00)", "CPU 102F (SC-11210-20)", "CPU 102R (SC-11210-40)" _
                     , "CPU 200 (SC-20808-00)", "CPU 200F (SC-20808-20)", "CPU 200R (SC-20808-40)", "CPU 201 (SC-21410-00)", "CPU 201F (SC-21410-20)", "CPU 201R (SC-21410-40)" _
                     , "CPU 202 (SC-21210-00)", "CPU 202F (SC-21210-20)", "CPU 202R (SC-21210-40)", "CPU 301 (SC-31410-00)" _
                     , "HMI Basic L0 (xB-xxxxxx-0x)", "HMI Basic L1 (xB-xxxxxx-1x)", "HMI Basic L2 (xB-xxxxxx-2x)", "HMI Plus L0 (xP-xxxxxx-0x)", "HMI Plus L1 (xP-xxxxxx-1x)", "HMI Plus L2 (xP-xxxxxx-2x)"
                        ' Each range is start field plus count field. For example, field 9 = 4 and
                        ' field 10 = 2 mark output bytes 4 and 5.
                        For x As Integer = 1 To data_al(10)
                            output(CInt(data_al(9) - 1 + x)) = True
                        Next

                        For x As Integer = 1 To data_al(12)
                            input(CInt(data_al(11) - 1 + x)) = True
                        Next

                        ' These cells need at least 96 fields, because a second output and input
                        ' range sits in fields 92 to 95.
                        For x As Integer = 1 To data_al(93)
                            output(CInt(data_al(92) - 1 + x)) = True
                        Next

                        For x As Integer = 1 To data_al(95)
                            input(CInt(data_al(94) - 1 + x)) = True
                        Next

                    Case Else
                        ' For other modules, fields 3 and 4 are the counts and fields 5 and 6 are
                        ' the starts.
                        For x As Integer = 1 To data_al(3)
                            output(CInt(data_al(5) - 1 + x)) = True
                        Next

                        For x As Integer = 1 To data_al(4)
                            input(CInt(data_al(6) - 1 + x)) = True
                        Next

                End Select


            Next

        Next

        ' Only the first frame carries D0.B18 after the header, and its budget starts at 2 instead
        ' of 0.
        strbtn = Chr(PlcAdres) & Chr(&H36) & Chr(1) & Chr(32) & Chr(1)
        strbtn = strbtn & adr_kodla("D0.B18")

        rcv_data_len = 2

        ' Bytes marked in output are requested as IB and bytes marked in input as QB. One x can
        ' add both.
        For x As Integer = 0 To 1023
            If output(x) = True Then
                strbtn = strbtn & adr_kodla("IB " & x)
            End If
            If input(x) = True Then
                strbtn = strbtn & adr_kodla("QB " & x)
            End If
            ' The check runs after both appends, so a frame can pass 240 by up to two addresses
            ' before it is closed.
            If rcv_data_len >= 240 Or strbtn.Length > 240 Then
                send_str = strbtn
                ' strbtn is passed through send_str and read back after CRC_16, so what CRC_16
                ' leaves there is what gets stored.
                If rtu_or_tcp = False Then CRC_16()
                strbtn = send_str
                ' hrd_Query_Str must already be an array, even an empty one. It grows by one and
                ' keeps the earlier frames.
                ReDim Preserve hrd_Query_Str(hrd_Query_Str.Length)
                hrd_Query_Str(hrd_Query_Str.Length - 1) = strbtn
                strbtn = Chr(PlcAdres) & Chr(&H36) & Chr(1) & Chr(32) & Chr(1)
                rcv_data_len = 0
            End If

        Next

        ' Any leftover addresses are flushed. Because the first frame carries D0.B18, at least one
        ' frame is stored even when nothing is marked.
        If strbtn <> Chr(PlcAdres) & Chr(&H36) & Chr(1) & Chr(32) & Chr(1) Then
            send_str = strbtn
            If rtu_or_tcp = False Then CRC_16()
            strbtn = send_str
            ReDim Preserve hrd_Query_Str(hrd_Query_Str.Length)
            hrd_Query_Str(hrd_Query_Str.Length - 1) = strbtn
        End If


    End Sub

    ''' <summary>
    ''' Returns "" for an unrecognised TextBox2 text. Otherwise it returns an array of 0x3A frames
    ''' that cover every address in DataGridView5 for the selected block.
    ''' </summary>
    Public Function Blok_String_yap()


        Dim blok_dizi() As String
        blok_dizi = {}

        Dim strbtn As String
        Dim bstart As Integer

        strbtn = Chr(PlcAdres) & Chr(&H3A)

        Dim yerel_boy(7) As Integer

        ' Fixed blocks send type 1 plus a block number. bstart indexes Blok_Net_Start_Adr and
        ' Blok_Net_Boy and does not follow that number.
        Select Case TextBox2.Text
            Case "StartUp Block"
                strbtn = strbtn & Chr(1) & Chr(1)
                bstart = 0
            Case "Main Block"
                strbtn = strbtn & Chr(1) & Chr(2)
                bstart = 3
            Case "ShutDown Block"
                strbtn = strbtn & Chr(1) & Chr(3)
                bstart = 1
            Case "Interrupt"
                strbtn = strbtn & Chr(1) & Chr(4)
                bstart = 2
            Case Else
                ' "PB n" sends type 2 and then n as one byte.
                If TextBox2.Text.StartsWith("PB") Then
                    strbtn = strbtn & Chr(2)
                    Dim data_al() As String
                    data_al = Split(TextBox2.Text, " ")
                    strbtn = strbtn & Chr(CInt(data_al(1)))
                ElseIf TextBox2.Text.StartsWith("FB") Then
                    strbtn = strbtn & Chr(3)
                    Dim data_al() As String
                    data_al = Split(TextBox2.Text, " ")
                    strbtn = strbtn & Chr(CInt(data_al(1)))

                    ' For "FB n", the matching child of node 5 is searched. Its parameter nodes
                    ' give the byte size of each Temp slot.
                    For i As Integer = 0 To TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1
                        If TreeView1.Nodes(0).Nodes(5).Nodes(i).Text.StartsWith("FB " & data_al(1) & " ") Then
                            For j As Integer = 0 To TreeView1.Nodes(0).Nodes(5).Nodes(i).Nodes.Count - 1
                                Dim data_pass() As String
                                data_pass = Split(TreeView1.Nodes(0).Nodes(5).Nodes(i).Nodes(j).Text, " ")
                                data_pass = Split(data_pass(0), ".")
                                ' The first word's text after the dot picks the size. For example,
                                ' "IN.W x" gives 2. yerel_boy holds 8 slots, so a block can have
                                ' at most 8 parameters.
                                Select Case data_pass(1)
                                    Case "X", "B"
                                        yerel_boy(j) = 1

                                    Case "W"
                                        yerel_boy(j) = 2

                                    Case "D"
                                        yerel_boy(j) = 4

                                End Select

                            Next
                        End If
                    Next
                Else
                    Return ""
                End If
        End Select

        If TextBox2.Text.StartsWith("PB") Then
            Dim data_al() As String
            data_al = Split(TextBox2.Text, " ")
            ' PB n maps to table index n+4 and FB n to n+260. For example, "PB 2" gives 6.
            bstart = data_al(1) + 4

        End If

        If TextBox2.Text.StartsWith("FB") Then
            Dim data_al() As String
            data_al = Split(TextBox2.Text, " ")
            bstart = data_al(1) + 260

        End If

        Dim byte_dizi(3) As Byte
        Dim Uint32_val As UInt32
        ' Only the low three bytes of the start address are sent, high byte first. For example,
        ' 0x012345 becomes 01 23 45.
        Uint32_val = Blok_Net_Start_Adr(bstart, TabControl2.SelectedIndex)
        byte_dizi = BitConverter.GetBytes(Uint32_val)
        strbtn = strbtn & Chr(byte_dizi(2)) & Chr(byte_dizi(1)) & Chr(byte_dizi(0))

        ' The length is sent as two bytes, high byte first.
        Uint32_val = Blok_Net_Boy(bstart, TabControl2.SelectedIndex)
        byte_dizi = BitConverter.GetBytes(Uint32_val)
        strbtn = strbtn & Chr(byte_dizi(1)) & Chr(byte_dizi(0))

        strbtn = strbtn & Chr(1) & Chr(32) & Chr(1)

Muhattap:
        ' Each pass starts from the fixed header, because send_first is reset when the GoTo lands
        ' here.
        Dim send_first As String = strbtn

        ' The Dim lines without an initializer do not reset these locals when GoTo runs them
        ' again. That is how io_index, var_index and fld_index carry the resume point into the
        ' next pass.
        Dim slv_index As Integer
        Dim io_index As Byte
        Dim var_index As Byte
        Dim fld_index As Integer

        slv_index = 1
        rcv_data_len = 1

        For i As Integer = io_index To 15

            For j As Integer = var_index To 15

                ' The j loop's start is read once, so clearing var_index makes only later rows
                ' start at column 0.
                var_index = 0
                If DataGridView5.Rows(i).Cells(j).Value <> "" Then

                    Dim data_al() As String
                    data_al = Split(DataGridView5.Rows(i).Cells(j).Value, ";")

                    ' Field 0 is never sent. After a resume, k continues just past the last field
                    ' already sent.
                    For k As Integer = fld_index + 1 To data_al.Length - 1
                        fld_index = 0
                        If Not data_al(k) = "" Then

                            ' Empty, numeric, True and False fields are values, not addresses, so
                            ' they are skipped.
                            If Not IsNumeric(data_al(k)) And Not data_al(k) = "False" And Not data_al(k) = "True" Then

                                If data_al(k).StartsWith("Temp") Then
                                    ' "TempN" is sent as 0x00 and then 0x1000+N, high byte first.
                                    ' For example, Temp3 gives 00 10 03.
                                    send_first = send_first & Chr(&H0)
                                    Dim temp_val_Int16 As UInt16 = &H1000
                                    Dim tmp As Integer = Mid(data_al(k), 5, data_al(k).Length)
                                    temp_val_Int16 = temp_val_Int16 + tmp
                                    ' The reply budget grows by that parameter's size, so N must
                                    ' be 0 to 7.
                                    rcv_data_len = rcv_data_len + yerel_boy(tmp)

                                    Dim temp_val_byte_dizi(1) As Byte
                                    temp_val_byte_dizi = BitConverter.GetBytes(temp_val_Int16)
                                    send_first = send_first & Chr(temp_val_byte_dizi(1)) & Chr(temp_val_byte_dizi(0))

                                Else
                                    send_first = send_first & adr_kodla(data_al(k))

                                End If

                                slv_index = slv_index + 1

                                ' A frame holds at most 80 entries (slv_index starts at 1) or a
                                ' budget of 251.
                                If slv_index >= 81 Or rcv_data_len >= 251 Then
                                    ReDim Preserve blok_dizi(blok_dizi.Length)
                                    blok_dizi(blok_dizi.Length - 1) = send_first
                                    ' The resume point is the next field of the same cell, the
                                    ' next cell, or the next row. The function returns once the
                                    ' last field of row 15, column 15 is stored.
                                    If k < data_al.Length - 1 Then
                                        io_index = i
                                        var_index = j
                                        fld_index = k
                                    ElseIf j = 15 Then
                                        If i = 15 Then
                                            Return blok_dizi
                                        Else
                                            io_index = i + 1
                                            var_index = 0
                                        End If

                                    Else
                                        io_index = i
                                        var_index = j + 1

                                    End If

                                    GoTo Muhattap

                                End If

                            End If

                        End If
                    Next

                End If
            Next
        Next

        ' When the final pass added nothing, including after a full frame was stored, a frame
        ' requesting only I 0.0 is appended.
        If Not send_first = strbtn Then
            ReDim Preserve blok_dizi(blok_dizi.Length)
            blok_dizi(blok_dizi.Length - 1) = send_first
        Else
            send_first = strbtn & adr_kodla("I 0.0")
            ReDim Preserve blok_dizi(blok_dizi.Length)
            blok_dizi(blok_dizi.Length - 1) = send_first
        End If

        Return blok_dizi

    End Function

    ''' <summary>
    ''' Builds one frame from data_bloklar, starting at send_db_last_index. That index is read here
    ''' but not advanced.
    ''' </summary>
    Public Function Db_String_yap()

        Dim strbtn As String

        strbtn = Chr(PlcAdres) & Chr(&H36) & Chr(1) & Chr(32) & Chr(1)
        Dim slv_index As Integer

        slv_index = 1
        rcv_data_len = 1
        For X As Integer = send_db_last_index To data_bloklar.RowCount - 1

            strbtn = strbtn & adr_kodla(data_bloklar.Rows(X).Cells(0).Value)

            slv_index = slv_index + 1

            ' slv_index starts at 1, so a frame stops after 82 addresses or once the budget
            ' reaches 249. The address that hits a limit is still included.
            If slv_index >= 83 Then
                Exit For
            End If

            If rcv_data_len >= 249 Then
                Exit For
            End If

        Next

        Return strbtn
    End Function

    ''' <summary>
    ''' Builds one frame from DataGridView1, starting at send_status_last_index.
    ''' </summary>
    Public Function Status_String_yap()

        Dim strbtn As String

        strbtn = Chr(PlcAdres) & Chr(&H36) & Chr(1) & Chr(32) & Chr(1)

        ' slv_index starts at 0, so up to 83 addresses fit before the loop exits.
        Dim slv_index As Integer

        rcv_data_len = 0


        For x As Integer = send_status_last_index To DataGridView1.RowCount - 1

            ' A row with error text on cell 0 or 2 discards the whole frame, and "" is returned.
            If Not DataGridView1.Rows(x).Cells(2).ErrorText = String.Empty Then
                GoTo muhattap
            End If

            If Not DataGridView1.Rows(x).Cells(0).ErrorText = String.Empty Then
                GoTo muhattap
            End If

            strbtn = strbtn & adr_kodla(DataGridView1.Rows(x).Cells(0).Value)



            slv_index = slv_index + 1

            If slv_index >= 83 Then
                Exit For
            End If

            ' The budget limit is 251, and the address that reaches it stays in the frame.
            If rcv_data_len >= 251 Then
                Exit For
            End If


        Next

        Return strbtn

muhattap:
        Return ""

    End Function


End Class
