' Builds and writes one serial frame to the PLC on each call to Seri_Gonder, chosen by
' Status_Enable, a pending run/stop command in plc_komut_str and the selected tab of TabControl1.
' When Status_Enable is 2, pending write frames in Yaz_val are retried first. Otherwise the call
' sends one of the following: a diagnostic request, a learning-tab block or group poll, a status
' row, a hardware query, or a diagnostic or clock frame. CRC_16 appends each checksum by working
' on the shared send_str field, and many frames are cached in grid cells, compare_blok_query,
' hrd_Query_Str and Diagnostic_Str so later calls resend them without rebuilding. last_send_type
' and last_send_value record what went out so the next call can tell which step of a multi-step
' read is in progress, and tree nodes painted Salmon are skipped on later calls.
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    Private Sub Seri_Gonder(ByVal timeout As Boolean)
        ' send_str is shared with CRC_16, so it is cleared first to keep the previous call's frame
        ' from being reused by mistake.
        send_str = ""
        '*******************Timeout girmis ve send yapmamis bloklari tekrar gonderirir **************************
        If Status_Enable = 2 Then
            If Yaz_cnt > 0 Then
                ' An empty entry at Yaz_cnt − 1 is treated as a drained list, and Yaz_cnt is reset
                ' to 0 instead of scanning.
                If Yaz_val(Yaz_cnt - 1) <> "" Then
                    Dim i As Integer
                    For i = 0 To 256
                        If Yaz_val(i) <> "" Then
                            ' Each entry gets up to 10 sends counted in YazErr. After the tenth
                            ' send, the next call finds YazErr(i) = 10, clears the entry and its
                            ' counter, and the loop continues to the next entry in the same call.
                            If YazErr(i) < 10 Then
                                send_str = Yaz_val(i)
                                ' The stored frame is written as is, with no CRC_16 call, and
                                ' LastYaz keeps the slot index.
                                SerialPort1.Write(send_str)
                                LastYaz = i
                                YazErr(i) += 1
                                Exit Sub
                            Else
                                YazErr(i) = 0
                                Yaz_val(i) = ""
                            End If
                        End If
                    Next
                Else
                    Yaz_cnt = 0
                End If
            End If
        End If
        '*************************************************************************************************

        If Status_Enable = 0 Then
            ' With Status_Enable 0, the PLC address and the byte 50 plus checksum are sent and
            ' cached in Diagnostic_Str(0), and Poke is enabled.
            Diagnostic_Str(0) = Chr(PlcAdres) & Chr(50)
            send_str = Diagnostic_Str(0)
            ' CRC_16 takes no argument and works on send_str, so the frame must be in send_str
            ' before the call, and the checksummed frame is read back from it afterwards.
            CRC_16()
            Diagnostic_Str(0) = send_str
            SerialPort1.Write(send_str)
            last_send_type = "Diagnostic"
            last_send_value = ""
            Poke.Enabled = True
        Else

            ' Leaving the first tab clears last_pasif_blok; the single-block branch below clears
            ' it as well.
            If TabControl1.SelectedIndex <> 0 Then
                last_pasif_blok = ""
            End If
            '*************************Plc run/stop*************************
            If plc_komut_str = 1 Then
                send_str = Chr(PlcAdres) & Chr(53) & Chr(1)
                CRC_16()
                SerialPort1.Write(send_str)
                last_send_type = "Diagnostic"
                last_send_value = ""
                plc_komut_str = 0
            ElseIf plc_komut_str = 2 Then
                send_str = Chr(PlcAdres) & Chr(53) & Chr(3)
                CRC_16()
                SerialPort1.Write(send_str)
                last_send_type = "Diagnostic"
                last_send_value = ""
                plc_komut_str = 0
            Else
                '**************************************************************
                Select Case TabControl1.SelectedIndex
                    Case 0 'Ogrenme / Eğitim
                        '************************ Secili bir Blok varsa *******************************
                        If TextBox2.Text.StartsWith("D") Then 'Blok ise
                            last_pasif_blok = ""
                            Dim Find_Bloken As Integer
                            ' When no node matches, the loop ends with Find_Bloken equal to the
                            ' child count, which the next test treats as not found.
                            For Find_Bloken = 0 To TreeView1.Nodes(0).Nodes(6).Nodes.Count - 1
                                If TextBox2.Text = TreeView1.Nodes(0).Nodes(6).Nodes(Find_Bloken).Text Then
                                    Exit For
                                End If
                            Next
                            If Find_Bloken > TreeView1.Nodes(0).Nodes(6).Nodes.Count - 1 Then 'Blok bulunamadi
                                Exit Select
                            End If
                            '*************************salmon renklilere girmesin***********************
                            If TreeView1.Nodes(0).Nodes(6).Nodes(Find_Bloken).BackColor =
                                Color.Salmon Then 'Eksikleri comport okumaya ve yazmaya kapatir
                                Exit Select
                            End If
                            '***************************************************************************

                            Dim arr_adr(3) As Byte
                            Dim eprom_start_adr As Integer
                            Dim blok_eprom_adr As Integer = Blok_No_getir(TextBox2.Text)
                            '************************** EPROM adres okuyacaksa ************************

                            If last_send_type <> "Block Eprom Adr" And last_send_type <> "Block Eprom Data" Or last_send_value <> TextBox2.Text Then
                                Connect_Step_Alt = 0
                            End If

                            '********************* Eprom Up yapmamissa *********************************
                            If Up_Blok_Epr_Adr(blok_eprom_adr, 1) = 0 Then
                                last_send_type = "Block Eprom Adr"
                                last_send_value = TextBox2.Text
                                send_str = Chr(PlcAdres)
                                ' Each block's address is its number × 5, read with length 5.
                                ' Block 70 gives 350 = &H15E; on a little-endian machine GetBytes
                                ' yields 5E 01 00 00, sent as 00 01 5E after the byte 52.
                                eprom_start_adr = blok_eprom_adr * 5
                                arr_adr = BitConverter.GetBytes(eprom_start_adr)
                                send_str &= Chr(52) & Chr(arr_adr(2)) & Chr(arr_adr(1)) & Chr(arr_adr(0)) & Chr(5)
                                CRC_16()
                                SerialPort1.Write(send_str)
                                Exit Select
                                '********************* Eprom boşsa ******************************
                            ElseIf Up_Blok_Epr_Adr(blok_eprom_adr, 1) <= 1 Then
                                TreeView1.Nodes(0).Nodes(6).Nodes(Find_Bloken).BackColor =
                                Color.Salmon
                                Exit Select
                                '*********************Eprom uyusmuyorsa ***************************
                            ElseIf Up_Blok_Epr_Adr(blok_eprom_adr, 1) <> Blok_Epr_Adr(blok_eprom_adr, 1) Then
                                TreeView1.Nodes(0).Nodes(6).Nodes(Find_Bloken).BackColor =
                                    Color.Salmon 'Eksikleri comport okumaya ve yazmaya kapatir
                                Exit Select
                            End If
                            '****************************** Eprom dogru okunusturn *******************************

                            '*********************** Data okumaya ************************************************
                            'EPROM DA kayıtlı adres var En son basariyla okunduktan sonra kaldirdigi indexden devam etsin
                            If send_db_last_index >= data_bloklar.RowCount - 2 Then
                                send_db_last_index = 0
                            End If
                            'Normal olarak baştan basliyor.
                            If data_bloklar.Rows(send_db_last_index).Cells(6).Value = "" Then 'Son okurken kesilmis ve okunmayan olabilir
                                send_str = Db_String_yap()

                                If send_str = "" Then 'Eğer blok silinmisse ve datasını oluşturamazsa
                                    TreeView1.Nodes(0).Nodes(6).Nodes(Find_Bloken).BackColor =
                                    Color.Salmon 'Eksikleri comport okumaya ve yazmaya kapatir
                                    Exit Select
                                Else
                                    CRC_16()
                                    data_bloklar.Rows(send_db_last_index).Cells(6).Value = send_str
                                End If
                            Else
                                ' Cached frames already carry their checksum, so no CRC_16 call
                                ' precedes the Write; send_db_last_index is not advanced in this
                                ' method.
                                send_str = data_bloklar.Rows(send_db_last_index).Cells(6).Value
                            End If

                            last_send_type = "Block"
                            last_send_value = TreeView1.Nodes(0).Nodes(6).Nodes(Find_Bloken).Text
                            SerialPort1.Write(send_str)
                        Else
                            '*********************************** sec munun icindeki bloklar seciliyorsa ******************************
                            Dim find_group As Integer 'Hangi networkun ici secili kac tane varsa
                            Dim find_network0_Block As Integer
                            ' The first four children of Nodes(0) are compared directly. If none
                            ' matches, the search moves to the children of Nodes(4) and then
                            ' Nodes(5), leaving find_group at 4 or 5 and find_network0_Block as
                            ' the child index.
                            For find_group = 0 To 3
                                If TreeView1.Nodes(0).Nodes(find_group).Text = TextBox2.Text Then
                                    Exit For
                                End If
                            Next
                            If find_group > 3 Then
                                find_group = 4
                                For find_network0_Block = 0 To TreeView1.Nodes(0).Nodes(4).Nodes.Count - 1
                                    If TextBox2.Text = TreeView1.Nodes(0).Nodes(4).Nodes(find_network0_Block).Text Then
                                        Exit For
                                    End If
                                Next
                                If find_network0_Block > TreeView1.Nodes(0).Nodes(4).Nodes.Count - 1 Then
                                    find_group = 5
                                    For find_network0_Block = 0 To TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1
                                        If TextBox2.Text = TreeView1.Nodes(0).Nodes(5).Nodes(find_network0_Block).Text Then
                                            Exit For
                                        End If
                                    Next
                                    If find_network0_Block > TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1 Then 'Blok bulunamadi
                                        Exit Select
                                    End If
                                End If
                            End If
                            '*************************salmon renklilere girmesin***********************
                            If find_group > 3 Then 'networkun altinda bloklar varsa
                                If TreeView1.Nodes(0).Nodes(find_group).Nodes(find_network0_Block).BackColor =
                                Color.Salmon Then 'Eksikleri comport okumaya ve yazmaya kapatir
                                    Exit Select
                                End If
                            Else
                                If TreeView1.Nodes(0).Nodes(find_group).BackColor =
                                Color.Salmon Then 'Eksikleri comport okumaya ve yazmaya kapatir
                                    Exit Select
                                End If
                            End If
                            '***************************************************************************


                            Dim arr_adr(3) As Byte
                            Dim eprom_start_adr As Integer
                            Dim blok_eprom_adr As Integer = Blok_No_getir(TextBox2.Text)
                            '************************** EPROM adres okuyacaksa ************************

                            If last_send_type <> "Block Eprom Adr" And last_send_type <> "Block Eprom Data" Or last_send_value <> TextBox2.Text Then
                                Connect_Step_Alt = 0
                            End If

                            '********************* Eprom Up yapmamissa *********************************
                            If Up_Blok_Epr_Adr(blok_eprom_adr, 1) = 0 Then
                                last_send_type = "Block Eprom Adr"
                                last_send_value = TextBox2.Text
                                send_str = Chr(PlcAdres)
                                eprom_start_adr = blok_eprom_adr * 5
                                arr_adr = BitConverter.GetBytes(eprom_start_adr)
                                send_str &= Chr(52) & Chr(arr_adr(2)) & Chr(arr_adr(1)) & Chr(arr_adr(0)) & Chr(5)
                                CRC_16()
                                SerialPort1.Write(send_str)
                                Exit Select
                                '********************* Eprom boşsa ******************************
                            ElseIf Up_Blok_Epr_Adr(blok_eprom_adr, 1) <= 1 Then
                                If find_group > 3 Then 'networkun altinda bloklar varsa
                                    TreeView1.Nodes(0).Nodes(find_group).Nodes(find_network0_Block).BackColor =
                                        Color.Salmon 'Eksikleri comport okumaya ve yazmaya kapatir
                                Else
                                    TreeView1.Nodes(0).Nodes(find_group).BackColor =
                                        Color.Salmon 'Eksikleri comport okumaya ve yazmaya kapatir
                                End If
                                Exit Select
                            End If
                            '****************************** Eprom dogru okunusturn *******************************

                            If Up_Blok_Epr_Data(blok_eprom_adr, Up_Blok_Epr_Adr(blok_eprom_adr, 1) - 1) <> 255 Then
                                last_send_type = "Block Eprom Data"
                                last_send_value = TextBox2.Text

                                send_str = Chr(PlcAdres)
                                ' Column 0 supplies the start offset and column 1 the length.
                                Dim eprom_data_adr As UInt32 = Up_Blok_Epr_Adr(blok_eprom_adr, 0) 'Adres offsetini yaptık
                                Dim eprom_bin_length As UInt16 = Up_Blok_Epr_Adr(blok_eprom_adr, 1)
                                ' Lengths over 245 are read in 245-byte chunks selected by
                                ' Connect_Step_Alt. For a length of 600, step 1 gives offset + 245
                                ' and 355, capped to 245; step 2 gives offset + 490 and 110.
                                ' Lengths of 245 or less go in one read at the base offset.
                                If eprom_bin_length > 245 Then
                                    eprom_data_adr += Connect_Step_Alt * 245
                                    eprom_bin_length -= Connect_Step_Alt * 245
                                    If eprom_bin_length > 245 Then eprom_bin_length = 245
                                End If
                                ' &H2310 is added after chunking, so it shifts every chunk
                                ' equally; only the low three bytes of the UInt32 are sent, most
                                ' significant first.
                                eprom_data_adr += &H2310

                                arr_adr = BitConverter.GetBytes(eprom_data_adr)
                                send_str &= Chr(52) & Chr(arr_adr(2)) & Chr(arr_adr(1)) & Chr(arr_adr(0)) & Chr(eprom_bin_length)
                                CRC_16()
                                SerialPort1.Write(send_str)
                                Exit Select
                            End If

                            ' The cache key is the block text, "*", and TabControl2's selected
                            ' index; IndexOf returns −1 when this block and network pair has no
                            ' cached queries yet.
                            Dim blokactive_index As Integer = Array.IndexOf(compare_blok_name_netno, TextBox2.Text & "*" & TabControl2.SelectedIndex)

                            '********************* Blok sorgulamalarını listeye aktarma ******************************
                            If blokactive_index = -1 Then 'blok aktif degil
                                If Compare_Blok(TextBox2.Text) = False Then 'blok 9999 donderiyorsa aktif degil
                                    If find_group > 3 Then 'networkun altinda bloklar varsa
                                        TreeView1.Nodes(0).Nodes(find_group).Nodes(find_network0_Block).BackColor =
                                            Color.Salmon 'Eksikleri comport okumaya ve yazmaya kapatir
                                    Else
                                        TreeView1.Nodes(0).Nodes(find_group).BackColor =
                                            Color.Salmon 'Eksikleri comport okumaya ve yazmaya kapatir
                                    End If
                                    Exit Select
                                End If
                                ' An empty array from Blok_String_yap means nothing is sent on
                                ' this call.
                                Dim query() As String = Blok_String_yap()
                                If query.Length = 0 Then
                                    Exit Select
                                Else
                                    ' The key and each checksummed frame go into the first empty
                                    ' slot of compare_blok_name_netno and the same row of
                                    ' compare_blok_query, so later calls find them through
                                    ' IndexOf.
                                    For blokactive_index = 0 To compare_blok_name_netno.Length - 1
                                        If compare_blok_name_netno(blokactive_index) = "" Then
                                            compare_blok_name_netno(blokactive_index) = TextBox2.Text & "*" & CStr(TabControl2.SelectedIndex)
                                            For ii As Integer = 0 To query.Length - 1
                                                send_str = query(ii)
                                                CRC_16()
                                                compare_blok_query(blokactive_index, ii) = send_str
                                            Next
                                            Exit For
                                        End If
                                    Next

                                    ' Starting at −1 lets the increment below land on query 0.
                                    send_bl_last_index = -1
                                End If
                            End If

                            ' After this wrap and the increment, the index lies between 0 and 100.
                            If send_bl_last_index > 99 Then
                                send_bl_last_index = -1
                            End If
                            send_bl_last_index += 1
                            '********************* Her blok okunupsa bastan basla ***********************
                            If compare_blok_query(blokactive_index, send_bl_last_index) = "" Then
                                send_bl_last_index = 0


                                ' last_send_value still holds the previous key here.
                                ' status_refresh(2) is used only when the part before the first
                                ' "*" matches the selected text and the call is not a timeout;
                                ' otherwise status_refresh(0) is used.
                                Dim array_str() As String = Split(last_send_value, "*")

                                If array_str(0) = TextBox2.Text Then
                                    If timeout = True Then
                                        status_refresh(0)
                                    Else
                                        status_refresh(2)
                                    End If
                                Else
                                    status_refresh(0)
                                End If
                            End If

                            last_send_type = "Block"
                            ' The key stored here is what the end-of-cycle check above splits on a
                            ' later call.
                            last_send_value = compare_blok_name_netno(blokactive_index)
                            send_str = compare_blok_query(blokactive_index, send_bl_last_index)
                            SerialPort1.Write(send_str)

                        End If

                    Case 1 'DiğerDurumlar
                        '***************** Listeye boş statu gondermeyecek  ************
                        If TreeView3.SelectedNode.BackColor = Color.Salmon Then
                            Exit Select
                        End If
                        '********** secili terminal belirlenecek ****************
                        If DataGridView1.RowCount = 0 Then
                            TreeView3.SelectedNode.BackColor = Color.Salmon
                            Exit Select
                        End If

                        ' Same wrap rule as the data rows: the index resets at RowCount − 2,
                        ' column 5 caches the checksummed frame, and send_status_last_index is not
                        ' advanced in this method.
                        If send_status_last_index >= DataGridView1.RowCount - 2 Then
                            send_status_last_index = 0
                        End If

                        If DataGridView1.Rows(send_status_last_index).Cells(5).Value = "" Then
                            send_str = Status_String_yap()
                            If send_str = "" Then 'Eğer blok silinmisse ve datasını oluşturamazsa
                                TreeView3.SelectedNode.BackColor = Color.Salmon
                                Exit Select
                            Else
                                CRC_16()
                                DataGridView1.Rows(send_status_last_index).Cells(5).Value = send_str
                            End If
                        Else
                            send_str = DataGridView1.Rows(send_status_last_index).Cells(5).Value
                        End If
                        last_send_type = "Status"
                        last_send_value = TreeView3.SelectedNode.Text
                        SerialPort1.Write(send_str)
                    Case 4 'Haerdware
                        ' hrd_Query_Str is built once when empty, and the index starts at −1 so
                        ' the first call sends entry 0; entries are written without a CRC_16 call
                        ' here.
                        If hrd_Query_Str.Length = 0 Then
                            Hard_String_yap()
                            send_hrd_last_index = -1
                        End If

                        send_hrd_last_index += 1
                        ' Past the last entry, the index wraps to 0 and hardware_refresh runs,
                        ' once per full pass.
                        If send_hrd_last_index >= hrd_Query_Str.Length Then
                            send_hrd_last_index = 0
                            hardware_refresh()
                        End If

                        send_str = hrd_Query_Str(send_hrd_last_index)
                        SerialPort1.Write(send_str)

                        last_send_type = "Hardware"
                        last_send_value = ""

                    Case 5 'Diagnostic
                        Select Case plc_komut_str
                            Case 1 'Run
                                If Not PictureBox_Run.Visible Then
                                    send_str = Chr(PlcAdres) & Chr(53) & Chr(1)
                                    CRC_16()
                                    SerialPort1.Write(send_str)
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
                            Case 2 'Stop
                                If Not PictureBox_Stop.Visible Then
                                    send_str = Chr(PlcAdres) & Chr(53) & Chr(3)
                                    CRC_16()
                                    SerialPort1.Write(send_str)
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
                                ' Command 3 sends the address, 57 and 57 with a checksum, then
                                ' returns.
                                send_str = Chr(PlcAdres) & Chr(57) & Chr(57)
                                CRC_16()
                                SerialPort1.Write(send_str)
                                last_send_type = "Diagnostic"
                                last_send_value = ""
                                Exit Sub
                            Case 4 'Saat Set
                                ' Clock frame layout: address, 59, year high then low byte, month,
                                ' day, hour, minute, second, DayOfWeek (0 for Sunday), millisecond
                                ' high then low byte, two 255 bytes, then the checksum.
                                send_str = Chr(PlcAdres) & Chr(59)
                                ' The loop spins on Now until its millisecond part reaches 950,
                                ' and two seconds are then added to the time read next.
                                While Now.Millisecond < 950
                                End While
                                Dim myTime As DateTime = Now
                                myTime = myTime.AddSeconds(2)
                                Dim hs As UInt16 = myTime.Year 'hs degeri saat seti
                                Dim hs_arr(3) As Byte
                                ' GetBytes on a UInt16 returns two bytes, low first on a
                                ' little-endian machine, so sending (1) then (0) puts the high
                                ' byte first; a millisecond value of 960 = &H3C0 goes out as 03
                                ' C0.
                                hs_arr = BitConverter.GetBytes(hs)
                                send_str &= Chr(hs_arr(1)) & Chr(hs_arr(0)) ' yil
                                send_str &= Chr(myTime.Month) 'ay
                                send_str &= Chr(myTime.Day) 'gun
                                send_str &= Chr(myTime.Hour) 'saat
                                send_str &= Chr(myTime.Minute) 'dakika
                                send_str &= Chr(myTime.Second) 'saniye
                                send_str &= Chr(myTime.DayOfWeek) 'Gun
                                hs = myTime.Millisecond 'msn
                                hs_arr = BitConverter.GetBytes(hs)
                                send_str &= Chr(hs_arr(1)) & Chr(hs_arr(0))
                                send_str &= Chr(255) & Chr(255)

                                CRC_16()
                                SerialPort1.Write(send_str)
                                last_send_type = "Diagnostic"
                                last_send_value = "saat set"
                                Exit Sub
                            Case Else
                        End Select

                        ' Diagnostic_Str(1) and (2) are built only when (1) is empty, then reused.
                        ' Frame 1 holds the address, 54, eleven fixed D0 addresses, and a triple
                        ' for each port 0 to 22: D0.D(n×10+20), D0.W(n×10+24) and D0.D(n×10+26).
                        ' Port 1, for example, gives D0.D30, D0.W34 and D0.D36.
                        If Diagnostic_Str(1) = "" Then
                            Diagnostic_Str(1) = Chr(PlcAdres) & Chr(54)
                            'Pru Soketler
                            Diagnostic_Str(1) &= adr_kodla("D0.B1")
                            Diagnostic_Str(1) &= adr_kodla("D0.W2")
                            Diagnostic_Str(1) &= adr_kodla("D0.B4")
                            Diagnostic_Str(1) &= adr_kodla("D0.B5")
                            Diagnostic_Str(1) &= adr_kodla("D0.B6")
                            Diagnostic_Str(1) &= adr_kodla("D0.B7")
                            Diagnostic_Str(1) &= adr_kodla("D0.B8")
                            Diagnostic_Str(1) &= adr_kodla("D0.B9")
                            Diagnostic_Str(1) &= adr_kodla("D0.W10")
                            Diagnostic_Str(1) &= adr_kodla("D0.W12")
                            Diagnostic_Str(1) &= adr_kodla("D0.W14")
                            Dim seri_str As String = ""
                            'Seri portlar D0.D20 ve D0.D26 arasında 10 şer byte arayla
                            For nu_prt As Integer = 0 To 22
                                seri_str = "D0.D" & CStr(nu_prt * 10 + 20)
                                Diagnostic_Str(1) &= adr_kodla(seri_str)
                                seri_str = "D0.W" & CStr(nu_prt * 10 + 24)
                                Diagnostic_Str(1) &= adr_kodla(seri_str)
                                seri_str = "D0.D" & CStr(nu_prt * 10 + 26)
                                Diagnostic_Str(1) &= adr_kodla(seri_str)
                            Next
                            send_str = Diagnostic_Str(1)
                            CRC_16()
                            Diagnostic_Str(1) = send_str

                            ' Frame 2 carries ports 23 to 31, running from D0.D250, D0.W254,
                            ' D0.D256 up to D0.D330, D0.W334, D0.D336.
                            Diagnostic_Str(2) = Chr(PlcAdres) & Chr(54)
                            'Seri portlar D0.D20 ve D0.D26 arasında 10 şer byte arayla
                            For nu_prt As Integer = 23 To 31
                                seri_str = "D0.D" & CStr(nu_prt * 10 + 20)
                                Diagnostic_Str(2) &= adr_kodla(seri_str)
                                seri_str = "D0.W" & CStr(nu_prt * 10 + 24)
                                Diagnostic_Str(2) &= adr_kodla(seri_str)
                                seri_str = "D0.D" & CStr(nu_prt * 10 + 26)
                                Diagnostic_Str(2) &= adr_kodla(seri_str)
                            Next
                            send_str = Diagnostic_Str(2)
                            CRC_16()
                            Diagnostic_Str(2) = send_str

                        End If

                        ' send_diag_last_index picks which cached frame goes out and is not
                        ' changed here; Diagnostic_Str(0) is the frame built on the Status_Enable
                        ' 0 path.
                        send_str = Diagnostic_Str(send_diag_last_index)
                        SerialPort1.Write(send_str)

                        last_send_type = "Diagnostic"
                        last_send_value = ""


                    Case Else

                End Select
            End If
        End If
    End Sub


End Class
