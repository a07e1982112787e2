' Picks the next request frame to send to the PLC over TCP and leaves it in the shared send_str,
' or leaves send_str empty when there is nothing to send. Each frame is a string in which every
' Chr carries one byte, and multi-byte values go high byte first. The order of precedence is:
' pending write commands, then the diagnostic request while Status_Enable is 0, then one-shot
' run/stop commands, then polling chosen by the selected tab (blocks, status, hardware or
' diagnostics). Each path records what it sent in last_send_type and last_send_value. The next
' call reads these back to decide whether to restart a multi-part block read and which status
' refresh applies. Compare_Blok decides whether a block's uploaded eprom image matches the local
' one before its query frames are cached.
Imports System.IO.Ports
Imports System.IO.IsolatedStorage
Imports System.Management
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Threading
Imports RtuLib
Imports System.Net.NetworkInformation

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns after building at most one frame. The timeout flag is read only when a block's query
    ''' list wraps around, where it picks status_refresh(0) instead of status_refresh(2). Every Exit
    ''' Select taken before a frame is assigned leaves send_str empty. The locals aa and c are not
    ''' used.
    ''' </summary>
    Private Sub TCP_Gonder(ByVal timeout As Boolean)
        Dim comp_blok() As String
        Dim aa, a, index, last_index, c As Integer

        ' Cleared first so that every path ending without a frame, such as a node not found or a
        ' node already marked Salmon, hands back an empty string.
        send_str = ""
        'Yaz KOMUTLARI
        If Status_Enable = 2 Then
            ' Writes are checked only while the last used slot, Yaz_cnt - 1, still holds a value.
            ' Once that slot is empty the queue is treated as drained and Yaz_cnt is reset to 0.
            If Yaz_cnt > 0 Then
                If Yaz_val(Yaz_cnt - 1) <> "" Then
                    ' Slots are scanned in order and the first non-empty one is sent. YazErr
                    ' counts attempts per slot. For example, counts 0 through 9 each send the slot
                    ' and rise to 10, and the next visit clears the slot and its count and moves
                    ' on. LastYaz records which slot went out.
                    For a = 0 To 256
                        If Yaz_val(a) <> "" Then
                            If YazErr(a) < 10 Then
                                send_str = Yaz_val(a)
                                LastYaz = a
                                YazErr(a) += 1
                                ' Returning at once gives a pending write precedence over every
                                ' kind of polling in this cycle.
                                Exit Sub
                            Else
                                YazErr(a) = 0
                                Yaz_val(a) = ""
                            End If
                        End If
                    Next

                Else
                    Yaz_cnt = 0
                End If
            End If
        End If
        ' Status_Enable = 2 with no pending write also falls to the Else branch, because only 0
        ' selects this diagnostic frame (address byte plus &H32). The Poke timer is enabled
        ' alongside it.
        If (Status_Enable = 0) Then
            'diagnostic enable konmalı
            Diagnostic_Str(0) = Chr(PlcAdres) & Chr(&H32)
            send_str = Diagnostic_Str(0)
            Diagnostic_Str(0) = send_str
            last_send_type = "Diagnostic"
            last_send_value = ""
            Poke.Enabled = True

        Else
            ' last_pasif_blok is cleared whenever the block tab (index 0) is not selected.
            If TabControl1.SelectedIndex <> 0 Then
                last_pasif_blok = ""
            End If

            ' Values 1 and 2 of plc_komut_str each send one frame (&H35 followed by 1 or 3). The
            ' flag is then reset to 0, so each command goes out only once.
            If (plc_komut_str = 1) Then
                send_str = Chr(PlcAdres) & Chr(&H35) & Chr(1)
                last_send_type = "Diagnostic"
                last_send_value = ""

                plc_komut_str = 0
            ElseIf (plc_komut_str = 2) Then
                send_str = Chr(PlcAdres) & Chr(&H35) & Chr(3)
                last_send_type = "Diagnostic"
                last_send_value = ""

                plc_komut_str = 0
            Else
                ' Tab 0 polls blocks, 1 polls status, 4 polls hardware and 5 polls diagnostics.
                ' Any other tab index leaves send_str empty.
                Select Case TabControl1.SelectedIndex
                    Case 0
                        'Bloklar
                        ' Aktif Bloklar
                        If TextBox2.Text.StartsWith("D") Then
                            last_pasif_blok = ""
                            ' Names starting with "D" are searched only among the children of root
                            ' node 6. If no match is found, Exit Select leaves nothing to send.
                            For a = 0 To TreeView1.Nodes(0).Nodes(6).Nodes.Count - 1
                                If TextBox2.Text = TreeView1.Nodes(0).Nodes(6).Nodes(a).Text Then
                                    index = a
                                    GoTo aktif_bulundu
                                End If
                            Next
                            Exit Select
aktif_bulundu:
                            ' A Salmon background marks a block that has already failed. It is
                            ' skipped on every later call while that colour stays set.
                            If TreeView1.Nodes(0).Nodes(6).Nodes(a).BackColor = Color.Salmon Then
                                Exit Select
                            End If
                            Dim temp_str_array(3) As Byte
                            Dim blok_no As Integer
                            Dim epr_adr As Integer

                            blok_no = Blok_No_getir(TextBox2.Text)
                            ' Connect_Step_Alt selects the chunk of a long eprom read. It is reset
                            ' to 0 unless the previous request was an eprom request for this same
                            ' block name.
                            If (last_send_type <> "Block Eprom Adr" And last_send_type <> "Block Eprom Data") Or last_send_value <> TextBox2.Text Then
                                Connect_Step_Alt = 0
                            End If
                            ' A length entry of 0 means the block's address record has not arrived
                            ' yet, so 5 bytes of the address table are requested. For example,
                            ' blok_no 12 gives epr_adr 60. GetBytes is little-endian (3C 00 00
                            ' 00), so bytes 2, 1, 0 are sent as 00 00 3C, followed by 05.
                            If Up_Blok_Epr_Adr(blok_no, 1) = 0 Then
                                'adres yazilmamis
                                'istek blogu eprom adresi ve yaz
                                last_send_type = "Block Eprom Adr"
                                last_send_value = TextBox2.Text
                                send_str = Chr(PlcAdres)
                                epr_adr = blok_no * 5  'herbir blok 5 byte alan kapliyor
                                temp_str_array = BitConverter.GetBytes(epr_adr)
                                send_str = send_str & Chr(&H34) & Chr(temp_str_array(2)) & Chr(temp_str_array(1)) & Chr(temp_str_array(0)) & Chr(&H5)
                                Exit Select

                            ElseIf Up_Blok_Epr_Adr(blok_no, 1) <= 1 Then
                                'hata blok ismi
                                TreeView1.Nodes(0).Nodes(6).Nodes(a).BackColor = Color.Salmon
                                Exit Select
                            ElseIf Up_Blok_Epr_Adr(blok_no, 1) <> Blok_Epr_Adr(blok_no, 1) Then
                                'hata blok ismi
                                TreeView1.Nodes(0).Nodes(6).Nodes(a).BackColor = Color.Salmon
                                Exit Select
                            End If

                            ' The row index wraps to 0 once it reaches RowCount - 2. Column 6
                            ' caches the built frame for its row, so Db_String_yap runs only when
                            ' that cell is empty. An empty result marks the block Salmon.
                            If send_db_last_index >= data_bloklar.RowCount - 2 Then send_db_last_index = 0
                            If (data_bloklar.Rows(send_db_last_index).Cells(6).Value = "") Then
                                send_str = Db_String_yap()
                                If send_str = "" Then
                                    'Hata
                                    TreeView1.Nodes(0).Nodes(6).Nodes(a).BackColor = Color.Salmon
                                    Exit Select
                                End If

                                data_bloklar.Rows(send_db_last_index).Cells(6).Value = send_str

                            Else
                                send_str = data_bloklar.Rows(send_db_last_index).Cells(6).Value
                            End If

                            ' For active blocks, last_send_value is the node text. Inactive blocks
                            ' use a "name*net" key instead.
                            last_send_type = "Block"
                            last_send_value = TreeView1.Nodes(0).Nodes(6).Nodes(a).Text

                        Else
                            'aktif olmayan bloklar
                            Dim ilk_dugum, index2, son_index As Integer
                            Dim bagli_blok As Boolean
                            ' The name is tried against root nodes 0 to 3 themselves, then the
                            ' children of node 4, then the children of node 5. Afterwards,
                            ' ilk_dugum greater than 3 means the match is the child at index2,
                            ' otherwise it is the root node ilk_dugum.
                            For ilk_dugum = 0 To 3
                                If TreeView1.Nodes(0).Nodes(ilk_dugum).Text = TextBox2.Text Then GoTo bloklar_bulundu
                            Next
                            ilk_dugum = 4
                            For index2 = 0 To TreeView1.Nodes(0).Nodes(4).Nodes.Count - 1
                                If TextBox2.Text = TreeView1.Nodes(0).Nodes(4).Nodes(index2).Text Then GoTo bloklar_bulundu
                            Next
                            ilk_dugum = 5
                            For index2 = 0 To TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1
                                If TextBox2.Text = TreeView1.Nodes(0).Nodes(5).Nodes(index2).Text Then GoTo bloklar_bulundu
                            Next
                            Exit Select
bloklar_bulundu:
                            If ilk_dugum > 3 Then
                                If TreeView1.Nodes(0).Nodes(ilk_dugum).Nodes(index2).BackColor = Color.Salmon Then
                                    Exit Select
                                End If
                            ElseIf TreeView1.Nodes(0).Nodes(ilk_dugum).BackColor = Color.Salmon Then
                                Exit Select
                            End If
                            Dim temp_str_array(3) As Byte
                            Dim blok_no As Integer
                            Dim epr_adr As Integer

                            blok_no = Blok_No_getir(TextBox2.Text)
                            ' This follows the same chunk-reset rule as active blocks. A new
                            ' block, or a request that was not an eprom read, starts again from
                            ' the first chunk.
                            If (last_send_type <> "Block Eprom Adr" And last_send_type <> "Block Eprom Data") Or last_send_value <> TextBox2.Text Then
                                Connect_Step_Alt = 0
                            End If
                            If Up_Blok_Epr_Adr(blok_no, 1) = 0 Then
                                'adres yazilmamis
                                'istek blogu eprom adresi ve yaz
                                last_send_type = "Block Eprom Adr"
                                last_send_value = TextBox2.Text
                                send_str = Chr(PlcAdres)
                                epr_adr = blok_no * 5  'herbir blok 5 byte alan kapliyor
                                temp_str_array = BitConverter.GetBytes(epr_adr)
                                send_str = send_str & Chr(&H34) & Chr(temp_str_array(2)) & Chr(temp_str_array(1)) & Chr(temp_str_array(0)) & Chr(&H5)
                                Exit Select

                            ElseIf Up_Blok_Epr_Adr(blok_no, 1) <= 1 Then
                                'hata blok ismi
                                If ilk_dugum > 3 Then
                                    TreeView1.Nodes(0).Nodes(ilk_dugum).Nodes(index2).BackColor = Color.Salmon
                                Else
                                    TreeView1.Nodes(0).Nodes(ilk_dugum).BackColor = Color.Salmon
                                End If
                                Exit Select
                            ElseIf Up_Blok_Epr_Data(blok_no, Up_Blok_Epr_Adr(blok_no, 1) - 1) <> &HFF Then

                                last_send_type = "Block Eprom Data"
                                last_send_value = TextBox2.Text
                                send_str = Chr(PlcAdres)
                                Dim blok_baslangici As UInt32
                                Dim blok_uzunlugu As UInt16
                                blok_baslangici = Up_Blok_Epr_Adr(blok_no, 0)
                                blok_uzunlugu = Up_Blok_Epr_Adr(blok_no, 1)
                                ' Blocks longer than 245 bytes are read in 245-byte windows chosen
                                ' by Connect_Step_Alt. For example, a length of 600 at step 1
                                ' starts 245 bytes in and asks for 245 bytes. At step 2 it starts
                                ' 490 bytes in and asks for the remaining 110.
                                If blok_uzunlugu > 245 Then
                                    'connect blok icin
                                    blok_baslangici = blok_baslangici + Connect_Step_Alt * 245
                                    blok_uzunlugu = blok_uzunlugu - (Connect_Step_Alt * 245)
                                    If blok_uzunlugu > 245 Then blok_uzunlugu = 245
                                End If

                                ' The offset 8976 is added after windowing. Then the low three
                                ' bytes of the start go out high byte first, followed by a single
                                ' length byte that is at most 245 for windowed blocks.
                                blok_baslangici += 8976
                                temp_str_array = BitConverter.GetBytes(blok_baslangici)
                                send_str = send_str & Chr(&H34) & Chr(temp_str_array(2)) & Chr(temp_str_array(1)) & Chr(temp_str_array(0)) & Chr(blok_uzunlugu)
                                Exit Select
                            End If

                            ' Keys take the form "name*netIndex", where netIndex is
                            ' TabControl2.SelectedIndex. A key's position in
                            ' compare_blok_name_netno is the row of compare_blok_query that holds
                            ' that block's cached query frames.
                            index = Array.IndexOf(compare_blok_name_netno, TextBox2.Text & "*" & TabControl2.SelectedIndex)
                            If index = -1 Then
                                'ilk defa sorulacak
                                If Compare_Blok(TextBox2.Text) = False Then
                                    'hata blok ismi
                                    If ilk_dugum > 3 Then
                                        TreeView1.Nodes(0).Nodes(ilk_dugum).Nodes(index2).BackColor = Color.Salmon
                                    Else
                                        TreeView1.Nodes(0).Nodes(ilk_dugum).BackColor = Color.Salmon
                                    End If
                                    Exit Select
                                End If
                                comp_blok = Blok_String_yap()
                                ' An empty frame list sends nothing and stores no key, so the
                                ' block is tried again as new on the next call.
                                If (comp_blok.Length = 0) Then Exit Select
                                For index = 0 To compare_blok_name_netno.Length - 1
                                    If compare_blok_name_netno(index) = "" Then
                                        'bulunamadı
                                        compare_blok_name_netno(index) = TextBox2.Text & "*" & TabControl2.SelectedIndex
                                        For last_index = 0 To comp_blok.Length - 1
                                            send_str = comp_blok(last_index)
                                            compare_blok_query(index, last_index) = send_str
                                        Next

                                        Exit For
                                    End If
                                Next index
                                send_bl_last_index = -1
                            End If
                            ' Past 99 the frame index wraps, so the increment below restarts at
                            ' column 0.
                            If send_bl_last_index > 99 Then send_bl_last_index = -1

                            send_bl_last_index += 1
                            ' An empty cell marks the end of this block's frame list, so the index
                            ' returns to 0 and status is refreshed. For example, if
                            ' last_send_value is "X12*1", Split gives "X12". If that equals the
                            ' current name, a timeout calls status_refresh(0) and a normal reply
                            ' calls status_refresh(2). A different block always calls
                            ' status_refresh(0).
                            If compare_blok_query(index, send_bl_last_index) = "" Then
                                send_bl_last_index = 0
                                Dim data As String()
                                data = Split(last_send_value, "*")
                                If data(0) = TextBox2.Text Then
                                    If timeout = True Then
                                        status_refresh(0)
                                    Else
                                        status_refresh(2)
                                    End If
                                Else
                                    status_refresh(0)
                                End If

                            End If
                            ' The key is stored as last_send_value so that the next call can tell
                            ' whether the same block is still being polled.
                            last_send_type = "Block"
                            last_send_value = compare_blok_name_netno(index)
                            send_str = compare_blok_query(index, send_bl_last_index)
                        End If
                        '------------------------------------------STATUS-------------------------------------------
                    Case 1
                        ' The selected status node is skipped once it is marked Salmon. An empty
                        ' grid marks it Salmon.
                        If TreeView3.SelectedNode.BackColor = Color.Salmon Then
                            'hata goster
                            Exit Select
                        End If
                        If DataGridView1.RowCount = 0 Then
                            TreeView3.SelectedNode.BackColor = Color.Salmon
                            Exit Select
                        End If
                        ' This uses the same wrap and caching scheme as the block grid, except
                        ' that the cached frame lives in column 5.
                        If send_status_last_index >= DataGridView1.RowCount - 2 Then send_status_last_index = 0
                        If (DataGridView1.Rows(send_status_last_index).Cells(5).Value = "") Then
                            send_str = Status_String_yap()
                            If send_str = "" Then
                                'Hata
                                TreeView3.SelectedNode.BackColor = Color.Salmon
                                Exit Select
                            End If

                            DataGridView1.Rows(send_status_last_index).Cells(5).Value = send_str

                        Else
                            send_str = DataGridView1.Rows(send_status_last_index).Cells(5).Value
                        End If

                        last_send_type = "Status"
                        last_send_value = TreeView3.SelectedNode.Text

                        '------------------------------------------HARDWARE-----------------------------------------
                    Case 4
                        ' Hardware frames are built once by Hard_String_yap and sent round-robin.
                        ' For example, with 3 frames the index goes 0, 1, 2, then wraps to 0 and
                        ' calls hardware_refresh once per full cycle.
                        If hrd_Query_Str.Length = 0 Then
                            Hard_String_yap()
                            send_hrd_last_index = -1
                        End If
                        send_hrd_last_index += 1
                        If send_hrd_last_index >= hrd_Query_Str.Length Then
                            send_hrd_last_index = 0
                            hardware_refresh()
                        End If

                        send_str = hrd_Query_Str(send_hrd_last_index)
                        last_send_type = "Hardware"
                        last_send_value = ""
                    ' Values 3 and 4 of plc_komut_str send one-off frames and return. They are not
                    ' cleared here, so the same frame is rebuilt on every call until other code
                    ' changes plc_komut_str.
                    Case 5
                        Select Case plc_komut_str
                            Case 1
                                If Not PictureBox_Run.Visible Then
                                    send_str = Chr(PlcAdres) & Chr(&H35) & Chr(1)
                                    last_send_type = "Diagnostic"
                                    last_send_value = ""
                                    Exit Sub
                                Else
                                    plc_komut_str = 0
                                    Button3.Enabled = True
                                    Button4.Enabled = True
                                    Button5.Enabled = True
                                    Button6.Enabled = True
                                End If
                            Case 2
                                If Not PictureBox_Stop.Visible Then
                                    send_str = Chr(PlcAdres) & Chr(&H35) & Chr(3)
                                    last_send_type = "Diagnostic"
                                    last_send_value = ""
                                    Exit Sub
                                Else
                                    plc_komut_str = 0
                                    Button3.Enabled = True
                                    Button4.Enabled = True
                                    Button5.Enabled = True
                                    Button6.Enabled = True
                                End If
                            Case 3
                                send_str = Chr(PlcAdres) & Chr(&H39) & Chr(&H39)
                                last_send_type = "Diagnostic"
                                last_send_value = ""
                                Exit Sub
                            Case 4
                                ' The clock frame is the address, &H3B, year (2 bytes), month,
                                ' day, hour, minute, second, DayOfWeek (Sunday = 0), millisecond
                                ' (2 bytes), then FF FF. Two-byte values go high byte first, so
                                ' 950 ms (&H03B6) is sent as 03 B6.
                                send_str = Chr(PlcAdres) & Chr(&H3B)
                                Dim rcv_send_dif As TimeSpan = TcpRcvTime - TcpSendTime

                                ' When the last send-to-receive gap was between 3 and 500 ms, the
                                ' loop spins until the millisecond part of Now reaches 950. Only
                                ' then is the timestamp taken.
                                If rcv_send_dif.TotalMilliseconds < 500 And rcv_send_dif.TotalMilliseconds > 3 Then
                                    While (Now.Millisecond < 950)
                                        If Now.Millisecond > 950 Then Exit While
                                    End While
                                End If
                                Dim temp_date As DateTime
                                temp_date = Now
                                ' The time sent is the current time plus 2 seconds.
                                temp_date = temp_date.AddSeconds(2)
                                Dim temp_int As UInt16
                                temp_int = temp_date.Year
                                Dim temp_str_array(3) As Byte
                                temp_str_array = BitConverter.GetBytes(temp_int)
                                'year

                                send_str = send_str & Chr(temp_str_array(1)) & Chr(temp_str_array(0))
                                send_str = send_str & Chr(temp_date.Month)
                                send_str = send_str & Chr(temp_date.Day)
                                send_str = send_str & Chr(temp_date.Hour)
                                send_str = send_str & Chr(temp_date.Minute)
                                send_str = send_str & Chr(temp_date.Second)
                                send_str = send_str & Chr(temp_date.DayOfWeek)
                                temp_int = temp_date.Millisecond
                                temp_str_array = BitConverter.GetBytes(temp_int)
                                send_str = send_str & Chr(temp_str_array(1)) & Chr(temp_str_array(0))
                                send_str = send_str & Chr(&HFF) & Chr(&HFF)
                                last_send_type = "Diagnostic"
                                last_send_value = "saat set"

                                Exit Sub

                        End Select

                        ' Diagnostic_Str(1) and (2) are built once, when (1) is empty. They are
                        ' then reused, and send_diag_last_index chooses which cached frame to
                        ' send.
                        If Diagnostic_Str(1) = "" Then
                            Dim it As Integer
                            Diagnostic_Str(1) = Chr(PlcAdres) & Chr(&H36)
                            Diagnostic_Str(1) = Diagnostic_Str(1) & adr_kodla("D0.B1")
                            Diagnostic_Str(1) = Diagnostic_Str(1) & adr_kodla("D0.W2")
                            Diagnostic_Str(1) = Diagnostic_Str(1) & adr_kodla("D0.B4")
                            Diagnostic_Str(1) = Diagnostic_Str(1) & adr_kodla("D0.B5")
                            Diagnostic_Str(1) = Diagnostic_Str(1) & adr_kodla("D0.B6")
                            Diagnostic_Str(1) = Diagnostic_Str(1) & adr_kodla("D0.B7")
                            Diagnostic_Str(1) = Diagnostic_Str(1) & adr_kodla("D0.B8")
                            Diagnostic_Str(1) = Diagnostic_Str(1) & adr_kodla("D0.B9")
                            Diagnostic_Str(1) = Diagnostic_Str(1) & adr_kodla("D0.W10")
                            Diagnostic_Str(1) = Diagnostic_Str(1) & adr_kodla("D0.W12")
                            Diagnostic_Str(1) = Diagnostic_Str(1) & adr_kodla("D0.W14")
                            ' Each group adds D, W and D addresses at offsets 20, 24 and 26 plus
                            ' 10 times the group number. For example, it = 2 gives D0.D40, D0.W44
                            ' and D0.D46. Frame 1 holds groups 0 to 22 after its 11 fixed
                            ' addresses, and frame 2 holds groups 23 to 31.
                            For it = 0 To 22
                                Dim temp_adr As String
                                temp_adr = "D0.D" & (it * 10 + 20)
                                Diagnostic_Str(1) = Diagnostic_Str(1) & adr_kodla(temp_adr)
                                temp_adr = "D0.W" & (it * 10 + 24)
                                Diagnostic_Str(1) = Diagnostic_Str(1) & adr_kodla(temp_adr)
                                temp_adr = "D0.D" & (it * 10 + 26)
                                Diagnostic_Str(1) = Diagnostic_Str(1) & adr_kodla(temp_adr)
                            Next
                            send_str = Diagnostic_Str(1)
                            Diagnostic_Str(1) = send_str


                            Diagnostic_Str(2) = Chr(PlcAdres) & Chr(&H36)
                            For it = 23 To 31
                                Dim temp_adr As String
                                temp_adr = "D0.D" & (it * 10 + 20)
                                Diagnostic_Str(2) = Diagnostic_Str(2) & adr_kodla(temp_adr)
                                temp_adr = "D0.W" & (it * 10 + 24)
                                Diagnostic_Str(2) = Diagnostic_Str(2) & adr_kodla(temp_adr)
                                temp_adr = "D0.D" & (it * 10 + 26)
                                Diagnostic_Str(2) = Diagnostic_Str(2) & adr_kodla(temp_adr)
                            Next

                            send_str = Diagnostic_Str(2)
                            Diagnostic_Str(2) = send_str


                        End If
                        send_str = Diagnostic_Str(send_diag_last_index)
                        last_send_type = "Diagnostic"
                        last_send_value = ""

                End Select

            End If
        End If


    End Sub


    ''' <summary>
    ''' Returns True when the address entry at column 0 is 0, meaning no address has been written
    ''' yet. Returns False when the uploaded length in column 1 differs from the local one.
    ''' Otherwise it calls Blok_Adr_Yap(blok_no, False) and compares the uploaded and local data
    ''' bytes from index 0 up to and including the length, returning False at the first mismatch.
    ''' </summary>
    Public Function Compare_Blok(ByVal Blok_Name As String)
        Dim blok_no As Integer

        blok_no = Blok_No_getir(Blok_Name)
        If Up_Blok_Epr_Adr(blok_no, 0) = 0 Then
            'adres yazilmamis
            Return True
        ElseIf Up_Blok_Epr_Adr(blok_no, 1) <> Blok_Epr_Adr(blok_no, 1) Then
            Return False

        End If
        Blok_Adr_Yap(blok_no, False)
        ' The loop bound is the uploaded length itself, so index length is compared too. For a
        ' length of 5 that means positions 0 through 5.
        For i As Integer = 0 To Up_Blok_Epr_Adr(blok_no, 1)
            If Up_Blok_Epr_Data(blok_no, i) <> Blok_Epr_Data(blok_no, i) Then Return False
        Next

        Return True
    End Function




End Class
