' Decodes one reply frame from the PLC and writes the decoded values into the main form's grids,
' charts, gauges, tree views and shared arrays. SorguCoz reads the frame from rcv_str and checks
' its CRC (when asked), the PLC address and the function byte. It then picks a decoder from
' last_send_type and last_send_value, which the sending side leaves behind. The resume indexes
' send_status_last_index, send_db_last_index and send_diag_last_index let one long request be
' filled over several replies. Multi-byte values arrive most significant byte first and are
' rebuilt through a four-byte scratch buffer. True is returned both for handled and for dropped
' frames; False comes from caught exceptions and from a few explicit aborts.
Imports System.Threading
Imports System.IO.Ports
Imports System.Drawing.Color
Imports Dundas.Gauges.WinControl
Imports Dundas.Charting.WinControl
Imports System.Math
Imports System.Text

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The frame is not passed in: it is read from the form field rcv_str. crc16 says whether the
    ''' last two bytes are a CRC. The function is declared without a return type, so it returns an
    ''' Object holding True or False.
    ''' </summary>
    Public Function SorguCoz(ByVal crc16 As Boolean)
        Dim byt_arr() As Byte
        Dim dta As Byte()
        Dim rcv_val As String
        Dim bt_bit2 As Byte()
        Dim bit_arr2 As System.Collections.BitArray
        Dim bt_bit As Byte()
        Dim db_val_s As Single
        Dim t_arr() As String
        Dim rcv_adr_db As Integer

        Dim cs_okt As UInteger
        Dim ertr As Exception
        Dim datam() As Byte
        Dim trace_ba As UShort
        Dim trace_er As Exception
        Dim trace_time As DateTime
        Dim tcp_rcv_diff As TimeSpan
        Dim tcp_tmp As TimeSpan
        Dim tcp_tmp_time As DateTime
        Dim [of] As Integer
        Dim ofa As Integer
        Dim bstart As Integer
        Dim Adr As Integer
        Dim i As Integer
        Dim bt_kontrol_arr_name As String
        Dim avar As Integer
        Dim k As Integer
        Dim bstart2 As Integer
        Dim block_adr As UInteger
        Dim blok_no As Integer
        Dim a_count As Integer

        ' All decoding runs inside this one Try, so any exception from indexing past the frame or
        ' touching a control ends the call with False from the final Catch instead of reaching the
        ' caller.
        Try
        Dim bt_array() As Byte
        ' Encoding.Default turns the received text back into bytes. The indexes below treat each
        ' resulting byte as one frame position: index 0 is the PLC address, 1 the function byte,
        ' and data begins at 2.
        bt_array = System.Text.Encoding.Default.GetBytes(rcv_str)
        If crc16 = True Then
            ' With checking on, the last two bytes go to CRC_16_Kontrol. A failed check returns
            ' True, so a corrupt frame is dropped quietly instead of being reported as an error.
            If CRC_16_Kontrol(bt_array(bt_array.Length - 2), bt_array(bt_array.Length - 1)) = False Then Return True
        Else
            ' Without a CRC, ReDim Preserve to upper bound Length + 1 appends two zero bytes.
            ' Loops that stop at Length - 3 then still end on the last real data byte, as they
            ' would with two CRC bytes present. Example: a 10-byte frame becomes 12 bytes and the
            ' loops stop at index 9.
            ReDim Preserve bt_array(bt_array.Length + 1)
        End If
        If PlcAdres <> bt_array(0) Then Return True 'Plc Adresi Uyuşmuyorsa Çık

        ' Function byte values above 59 are not decoded; the frame is dropped with True before the
        ' connection lamps change.
        If bt_array(1) > 59 Then
            Return True
        End If

        ' Every frame that gets this far swaps the green and yellow status lamps, so they
        ' alternate once per accepted reply.
        If ConStatus_Green.Visible = True Then
            ConStatus_Green.Visible = False
            ConStatus_Yellow.Visible = True
        Else
            ConStatus_Green.Visible = True
            ConStatus_Yellow.Visible = False
        End If

        ' After a clock-set request no data is decoded: plc_komut_str goes back to 0 and the four
        ' command buttons are enabled again.
        If last_send_value = "saat set" Then
            plc_komut_str = 0
            Button3.Enabled = True
            Button4.Enabled = True
            Button5.Enabled = True
            Button6.Enabled = True
            Return True
        End If

        ' A three-character reply is not decoded as data unless its function byte is 53 or 54. It
        ' only marks the requested item in its tree view or resets the matching resume index.
        If rcv_str.Length = 3 And bt_array(1) <> 54 And bt_array(1) <> 53 Then
            Select Case last_send_type
                Case "Status"
                    ' If the selection in TreeView3 changed after the request was sent, the reply
                    ' is stale and the status resume index restarts at 0. Otherwise the requested
                    ' node is painted Salmon.
                    If last_send_value <> TreeView3.SelectedNode.Text Then
                        send_status_last_index = 0
                        Return True
                    Else
                        TreeView3.SelectedNode.BackColor = Salmon
                        Return True
                    End If

                Case "Block"
                    If last_send_value.StartsWith("D") Then 'D ile başladığında data blok okumak içindir
                        ' A data-block reply counts only while TextBox2 still shows the requested
                        ' name; otherwise data-block reading restarts from row 0.
                        If last_send_value <> TextBox2.Text Then
                            send_db_last_index = 0
                            Return True
                        Else
                            ' Searches the children of node 6 under the first root for the
                            ' requested block and paints the match Salmon. If nothing matches, the
                            ' data-block resume index is reset instead.
                            For i = 0 To TreeView1.Nodes(0).Nodes(6).Nodes.Count - 1
                                If last_send_value = TreeView1.Nodes(0).Nodes(6).Nodes(i).Text Then
                                    TreeView1.Nodes(0).Nodes(6).Nodes(i).BackColor = Salmon
                                    Return True
                                End If
                            Next
                            send_db_last_index = 0
                            Return True
                        End If
                    ElseIf last_send_value <> TextBox2.Text & "*" & TabControl2.SelectedIndex Then
                        send_bl_last_index = 0
                        Return True
                    Else
                        ' The block name is looked for first among the first four nodes under the
                        ' root, then among the children of nodes 4 and 5. The first match is
                        ' painted Salmon and the call ends; Adr only records which group is being
                        ' searched.
                        For Adr = 0 To 3
                            If TreeView1.Nodes(0).Nodes(Adr).Text = TextBox2.Text Then
                                TreeView1.Nodes(0).Nodes(Adr).BackColor = Salmon
                                Return True
                            End If
                        Next
                        Adr = 4
                        For i = 0 To TreeView1.Nodes(0).Nodes(4).Nodes.Count - 1
                            If TextBox2.Text = TreeView1.Nodes(0).Nodes(4).Nodes(i).Text Then
                                TreeView1.Nodes(0).Nodes(4).Nodes(i).BackColor = Salmon
                                Return True
                            End If
                        Next
                        Adr = 5
                        For i = 0 To TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1
                            If TextBox2.Text = TreeView1.Nodes(0).Nodes(5).Nodes(i).Text Then
                                TreeView1.Nodes(0).Nodes(5).Nodes(i).BackColor = Salmon
                                Return True
                            End If
                        Next
                        ' No matching node still counts as a handled frame.
                        Return True
                    End If
            End Select
        End If
        ' Function bytes 55 and 56 only reset the entries at index LastYaz: YazErr goes to 0 and
        ' Yaz_val to an empty string.
        If bt_array(1) = 55 Or bt_array(1) = 56 Then
            YazErr(LastYaz) = 0
            Yaz_val(LastYaz) = ""
            Yaz_val(LastYaz) = ""
            Return True
        ElseIf bt_array(1) = 53 Or bt_array(1) = 57 Then
            ' Function bytes 53 and 57 end a command: plc_komut_str returns to 0 and the four
            ' command buttons are enabled again.
            plc_komut_str = 0
            Button3.Enabled = True
            Button4.Enabled = True
            Button5.Enabled = True
            Button6.Enabled = True
            If bt_array(1) = 57 Then 'Plc Mem Temizleme Yapılmışsa
                ' After the memory clear, DataGridView6 is emptied and gauge 1 is set to 1. Its
                ' percentage indicator becomes 100 / scale maximum, e.g. 1.5625 for a maximum of
                ' 64.
                DataGridView6.Rows.Clear()

                GaugeContainer1.CircularGauges(1).Pointers(0).Value = 1
                GaugeContainer1.NumericIndicators(1).Value = 100 / GaugeContainer1.CircularGauges(1).Scales(0).Maximum
            End If
            Return True
        Else
            ' byt_arr is a four-byte scratch buffer, recreated all zero on every call. Values are
            ' rebuilt by writing the first received byte at index 3 and moving downward.
            ' BitConverter on a little-endian machine then reads them as high byte first.
            ReDim byt_arr(3)
            Select Case last_send_type
                Case "Status"

                    ' A status reply is ignored when the selected TreeView3 node no longer matches
                    ' the request; the row resume index then starts over.
                    If last_send_value <> TreeView3.SelectedNode.Text Then
                        send_status_last_index = 0
                        Return True
                    Else
                        ' Byte 2 is the run state. 0 shows PlcStop and GotoRun and hides the other
                        ' pair; any other value does the opposite. The same switch recurs in the
                        ' other reply types below.
                        If bt_array(2) = 0 Then
                            PlcRun.Visible = False
                            GotoStop.Visible = False
                            PlcStop.Visible = True
                            GotoRun.Visible = True
                        Else
                            PlcStop.Visible = False
                            GotoRun.Visible = False
                            PlcRun.Visible = True
                            GotoStop.Visible = True
                        End If

                        ' rcv_val is a String, so numbers assigned to it are converted to text and
                        ' the grid always receives text.
                        rcv_val = 0
                        ' Bytes from index 3 to the last data byte fill the rows of DataGridView1,
                        ' starting at send_status_last_index, so a long variable list can span
                        ' several replies. Multi-byte types advance i inside the body, and the For
                        ' step then moves to the next value's first byte.
                        For i = 3 To bt_array.Length - 3
                            ' Stops when every row has a value; any bytes left in the frame are
                            ' ignored.
                            If send_status_last_index > DataGridView1.RowCount - 1 Then
                                Exit For
                            End If
                            ' Column 2 holds the type name and column 0 the address text. The type
                            ' decides how many bytes the row consumes: one for Bool and byte
                            ' values, two for words and Date, four for double words, Floating and
                            ' Time Of Day.
                            If DataGridView1.Rows(send_status_last_index).Cells(2).Value.ToString = "Bool" Then 'Bit DataTipleri

                                If DataGridView1.Rows(send_status_last_index).Cells(0).Value.ToString.StartsWith("T") Then 'Timer DataTipleri
                                    ' Timer and counter bits arrive as a whole byte each: zero
                                    ' gives False, any other value True.
                                    If bt_array(i) = 0 Then
                                        rcv_val = "False"
                                    Else
                                        rcv_val = "True"
                                    End If
                                ElseIf DataGridView1.Rows(send_status_last_index).Cells(0).Value.ToString.StartsWith("C") Then
                                    If bt_array(i) = 0 Then
                                        rcv_val = "False"
                                    Else
                                        rcv_val = "True"
                                    End If
                                Else
                                    ' Other bits are picked from the byte by bit number. The byte
                                    ' is widened to a Short and split into a BitArray (index 0 is
                                    ' the least significant bit), and adr_bit_no gives the index
                                    ' from the address. Example: byte 0x05 gives True for bit 2
                                    ' and False for bit 1.
                                    bt_bit = BitConverter.GetBytes(CShort(bt_array(i)))
                                    bit_arr2 = New System.Collections.BitArray(bt_bit)
                                    rcv_val = bit_arr2(adr_bit_no(DataGridView1.Rows(send_status_last_index).Cells(0).Value.ToString))
                                End If
                            ElseIf DataGridView1.Rows(send_status_last_index).Cells(2).Value.ToString = "UInteger" Then 'İşaretsiz DataTipleri
                                ' adr_boy gives the operand size from the address. A size other
                                ' than 1, 2 or 4 decodes nothing, consumes one byte and leaves
                                ' rcv_val unchanged.
                                Select Case adr_boy(DataGridView1.Rows(send_status_last_index).Cells(0).Value.ToString)
                                    Case 1 'byte
                                        rcv_val = bt_array(i)
                                    Case 2 'word
                                        ' Word, high byte first. Bytes 0x12 0x34 set
                                        ' byt_arr(3)=0x12 and byt_arr(2)=0x34, and ToUInt16 at
                                        ' offset 2 yields 0x1234 = 4660.
                                        byt_arr(3) = bt_array(i)
                                        i += 1
                                        byt_arr(2) = bt_array(i)
                                        rcv_val = BitConverter.ToUInt16(byt_arr, 2)
                                    Case 4 ' DWord
                                        ' Double word, high byte first. Bytes 0x00 0x01 0x00 0x02
                                        ' fill indexes 3 down to 0, and ToUInt32 yields 0x00010002
                                        ' = 65538.
                                        byt_arr(3) = bt_array(i)
                                        i += 1
                                        byt_arr(2) = bt_array(i)
                                        i += 1
                                        byt_arr(1) = bt_array(i)
                                        i += 1
                                        byt_arr(0) = bt_array(i)
                                        rcv_val = BitConverter.ToUInt32(byt_arr, 0)
                                End Select
                            ElseIf DataGridView1.Rows(send_status_last_index).Cells(2).Value.ToString = "SInteger" Then 'İşaretli DataTipleri
                                Select Case adr_boy(DataGridView1.Rows(send_status_last_index).Cells(0).Value.ToString)
                                    Case 1 'byte
                                        ' Signed byte by two's complement: 200 becomes 200 - 256 =
                                        ' -56, and values below 128 stay unchanged.
                                        If bt_array(i) < 128 Then
                                            rcv_val = bt_array(i)
                                        Else
                                            rcv_val = bt_array(i) - 256
                                        End If
                                    Case 2 'word
                                        ' Same byte order as the unsigned word but read as Int16,
                                        ' so 0xFF 0xFE gives -2.
                                        byt_arr(3) = bt_array(i)
                                        i += 1
                                        byt_arr(2) = bt_array(i)
                                        rcv_val = BitConverter.ToInt16(byt_arr, 2)
                                    Case 4 ' DWord
                                        byt_arr(3) = bt_array(i)
                                        i += 1
                                        byt_arr(2) = bt_array(i)
                                        i += 1
                                        byt_arr(1) = bt_array(i)
                                        i += 1
                                        byt_arr(0) = bt_array(i)
                                        rcv_val = BitConverter.ToInt32(byt_arr, 0)
                                End Select
                            ElseIf DataGridView1.Rows(send_status_last_index).Cells(2).Value.ToString = "Floating" Then 'Float Data Tipleri

                                ' Four bytes, high first, are rebuilt into an IEEE single: 0x3F
                                ' 0x80 0x00 0x00 gives 1.0.
                                byt_arr(3) = bt_array(i)
                                i += 1
                                byt_arr(2) = bt_array(i)
                                i += 1
                                byt_arr(1) = bt_array(i)
                                i += 1
                                byt_arr(0) = bt_array(i)
                                rcv_val = BitConverter.ToSingle(byt_arr, 0)
                            ElseIf DataGridView1.Rows(send_status_last_index).Cells(2).Value.ToString = "Date" Then 'Date Data Tipleri
                                Try
                                    ' Date is a 16-bit day count added to the base date below; 0
                                    ' gives the base date itself. If this throws, the exception is
                                    ' swallowed and rcv_val keeps its previous text.
                                    byt_arr(3) = bt_array(i)
                                    i += 1
                                    byt_arr(2) = bt_array(i)
                                    Dim dtb As New DateTime(1990, 1, 1) 'Zamanı hesaplama işlemleri
                                    dtb = dtb.AddDays(BitConverter.ToUInt16(byt_arr, 2))
                                    rcv_val = dtb.ToString("dd.MM.yyyy")
                                Catch er As Exception
                                End Try
                            ElseIf DataGridView1.Rows(send_status_last_index).Cells(2).Value.ToString = "Time Of Day" Then 'Time of Day Data Tipleri
                                ' Time Of Day takes four bytes, high first. The 32-bit value is
                                ' passed to TimeOfDay and the result is shown with milliseconds.
                                byt_arr(3) = bt_array(i)
                                i += 1
                                byt_arr(2) = bt_array(i)
                                i += 1
                                byt_arr(1) = bt_array(i)
                                i += 1
                                byt_arr(0) = bt_array(i)
                                Try
                                    Dim dtb3 As DateTime = TimeOfDay(BitConverter.ToUInt32(byt_arr, 0))
                                    rcv_val = dtb3.ToString("HH:mm:ss.fff")
                                Catch er As Exception
                                    ' If TimeOfDay throws, the cell's current text is written
                                    ' back, so the row keeps its old value.
                                    rcv_val = DataGridView1.Rows(send_status_last_index).Cells(3).Value
                                End Try
                            End If
                            ' Column 3 of the status grid receives the decoded text.
                            DataGridView1.Rows(send_status_last_index).Cells(3).Value = rcv_val

                            'Grafik Verilerine Yazma İşlemleri
                            For k = 0 To Chart2.Series.Count - 1 'Grafik Sayısı olmalı
                                ' A Chart2 series named after this row's address gets a point at
                                ' the current time. Bool rows plot 1 or 0, Floating rows are
                                ' converted to Single first, and other types plot rcv_val
                                ' directly. Only the first matching series is updated.
                                If Chart2.Series(k).Name = DataGridView1.Rows(send_status_last_index).Cells(0).Value Then
                                    If DataGridView1.Rows(send_status_last_index).Cells(2).Value = "Bool" Then
                                        If DataGridView1.Rows(send_status_last_index).Cells(3).Value = "True" Then
                                            Chart2.Series(k).Points.AddXY(Now, 1)
                                        Else

                                            Chart2.Series(k).Points.AddXY(Now, 0)
                                        End If
                                    ElseIf DataGridView1.Rows(send_status_last_index).Cells(2).Value = "Floating" Then
                                        db_val_s = rcv_val
                                        Chart2.Series(k).Points.AddXY(Now, db_val_s)
                                    Else
                                        Chart2.Series(k).Points.AddXY(Now, rcv_val)
                                    End If
                                    Exit For
                                End If
                            Next

                            For k = 0 To Chart3.Series.Count - 1 'Grafik Sayısı olmalı
                                ' Chart3 repeats the same lookup and plotting, so one variable can
                                ' be drawn on both charts.
                                If Chart3.Series(k).Name = DataGridView1.Rows(send_status_last_index).Cells(0).Value Then
                                    If DataGridView1.Rows(send_status_last_index).Cells(2).Value = "Bool" Then
                                        If DataGridView1.Rows(send_status_last_index).Cells(3).Value = "True" Then
                                            Chart3.Series(k).Points.AddXY(Now, 1)
                                        Else
                                            Chart3.Series(k).Points.AddXY(Now, 0)
                                        End If
                                    ElseIf DataGridView1.Rows(send_status_last_index).Cells(2).Value = "Floating" Then
                                        db_val_s = rcv_val
                                        Chart3.Series(k).Points.AddXY(Now, db_val_s)
                                    Else
                                        Chart3.Series(k).Points.AddXY(Now, rcv_val)
                                    End If
                                    Exit For
                                End If
                            Next

                            ' Moves to the next grid row. The index is kept between calls, so the
                            ' next status reply continues from here.
                            send_status_last_index += 1
                        Next
                        'ChartAreaX Dinamik Atama
                        If Chart2.Series.Count > 0 Then
                            ' Scrolls the time axis once the newest point reaches its right edge;
                            ' X values are OLE Automation dates counted in days. If the visible
                            ' span exceeds my_max_min, the left edge moves to now - my_max_min.
                            ' The right edge is then set to now plus one twentieth of the span.
                            ' Example: a span of 0.02 days puts the maximum at now + 0.001.
                            If Chart2.ChartAreas(0).AxisX.Maximum <= Now.ToOADate Then
                                If Chart2.ChartAreas(0).AxisX.Maximum > Chart2.ChartAreas(0).AxisX.Minimum + my_max_min Then
                                    Chart2.ChartAreas(0).AxisX.Minimum = Now.ToOADate - my_max_min
                                End If
                                Chart2.ChartAreas(0).AxisX.Maximum = Now.ToOADate + ((Chart2.ChartAreas(0).AxisX.Maximum - Chart2.ChartAreas(0).AxisX.Minimum) / 20)

                            End If
                        End If

                        'ChartAreaX Dinamik Atama
                        If Chart3.Series.Count > 0 Then
                            ' Chart3's axis is scrolled the same way.
                            If Chart3.ChartAreas(0).AxisX.Maximum <= Now.ToOADate Then
                                If Chart3.ChartAreas(0).AxisX.Maximum > Chart3.ChartAreas(0).AxisX.Minimum + my_max_min Then
                                    Chart3.ChartAreas(0).AxisX.Minimum = Now.ToOADate - my_max_min
                                End If
                                Chart3.ChartAreas(0).AxisX.Maximum = Now.ToOADate + ((Chart3.ChartAreas(0).AxisX.Maximum - Chart3.ChartAreas(0).AxisX.Minimum) / 20)

                            End If
                        End If
                    End If
                Case "Block"
                    If last_send_value.StartsWith("D") Then 'D ile başladığında data blok okumak içindir
                        If last_send_value <> TextBox2.Text Then
                            send_db_last_index = 0
                            Return True
                        Else
                            ' When no node matches, the loop leaves i equal to the child count.
                            ' The following test uses that to detect an unknown block and restart
                            ' from row 0.
                            For i = 0 To TreeView1.Nodes(0).Nodes(6).Nodes.Count - 1
                                If last_send_value = TreeView1.Nodes(0).Nodes(6).Nodes(i).Text Then
                                    Exit For
                                End If
                            Next
                            If i > TreeView1.Nodes(0).Nodes(6).Nodes.Count - 1 Then
                                send_db_last_index = 0
                                Return True
                            End If
                            rcv_val = 0

                            If bt_array(2) = 0 Then
                                PlcRun.Visible = False
                                GotoStop.Visible = False
                                PlcStop.Visible = True
                                GotoRun.Visible = True
                            Else
                                PlcStop.Visible = False
                                GotoRun.Visible = False
                                PlcRun.Visible = True
                                GotoStop.Visible = True
                            End If
                            t_arr = Split(last_send_value, " ")
                            ' Data-block rows of data_bloklar are filled from send_db_last_index
                            ' onward. The type name in column 2 also fixes the width (Byte, Word,
                            ' DWord), and the decoded text goes to column 4.
                            For i = 3 To bt_array.Length - 3
                                If send_db_last_index >= data_bloklar.RowCount Then
                                    Exit For
                                End If
                                ' Each Bool row consumes a whole byte and picks one bit of it with
                                ' adr_bit_no, as in the status grid.
                                If data_bloklar.Rows(send_db_last_index).Cells(2).Value.ToString = "Bool" Then 'Bit DataTipleri
                                    bt_bit2 = BitConverter.GetBytes(CShort(bt_array(i)))
                                    bit_arr2 = New System.Collections.BitArray(bt_bit2)
                                    rcv_val = bit_arr2(adr_bit_no(data_bloklar.Rows(send_db_last_index).Cells(0).Value.ToString))
                                ElseIf data_bloklar.Rows(send_db_last_index).Cells(2).Value.ToString = "UInteger Byte" Then 'Byte DataTipleri
                                    rcv_val = bt_array(i)
                                ElseIf data_bloklar.Rows(send_db_last_index).Cells(2).Value.ToString = "SInteger Byte" Then 'Byte DataTipleri
                                    If bt_array(i) < 128 Then
                                        rcv_val = bt_array(i)
                                    Else
                                        rcv_val = bt_array(i) - 256
                                    End If
                                ElseIf data_bloklar.Rows(send_db_last_index).Cells(2).Value.ToString = "UInteger Word" Then ' Word DataTipleri

                                    byt_arr(3) = bt_array(i)
                                    i += 1
                                    byt_arr(2) = bt_array(i)
                                    rcv_val = BitConverter.ToUInt16(byt_arr, 2)
                                ElseIf data_bloklar.Rows(send_db_last_index).Cells(2).Value.ToString = "SInteger Word" Then ' Word DataTipleri   
                                    byt_arr(3) = bt_array(i)
                                    i += 1
                                    byt_arr(2) = bt_array(i)
                                    rcv_val = BitConverter.ToInt16(byt_arr, 2)
                                ElseIf data_bloklar.Rows(send_db_last_index).Cells(2).Value.ToString = "UInteger DWord" Then 'dWord Data Tipleri
                                    byt_arr(3) = bt_array(i)
                                    i += 1
                                    byt_arr(2) = bt_array(i)
                                    i += 1
                                    byt_arr(1) = bt_array(i)
                                    i += 1
                                    byt_arr(0) = bt_array(i)
                                    rcv_val = BitConverter.ToUInt32(byt_arr, 0)
                                ElseIf data_bloklar.Rows(send_db_last_index).Cells(2).Value.ToString = "SInteger DWord" Then 'dWord Data Tipleri
                                    byt_arr(3) = bt_array(i)
                                    i += 1
                                    byt_arr(2) = bt_array(i)
                                    i += 1
                                    byt_arr(1) = bt_array(i)
                                    i += 1
                                    byt_arr(0) = bt_array(i)
                                    rcv_val = BitConverter.ToInt32(byt_arr, 0)
                                ElseIf data_bloklar.Rows(send_db_last_index).Cells(2).Value.ToString = "Floating" Then 'Float Data Tipleri

                                    byt_arr(3) = bt_array(i)
                                    i += 1
                                    byt_arr(2) = bt_array(i)
                                    i += 1
                                    byt_arr(1) = bt_array(i)
                                    i += 1
                                    byt_arr(0) = bt_array(i)
                                    rcv_val = BitConverter.ToSingle(byt_arr, 0)
                                ElseIf data_bloklar.Rows(send_db_last_index).Cells(2).Value.ToString = "Date" Then 'Date Data Tipleri
                                    Try
                                        byt_arr(3) = bt_array(i)
                                        i += 1
                                        byt_arr(2) = bt_array(i)
                                        Dim dtb As New DateTime(1990, 1, 1) 'Zamanı hesaplama işlemleri
                                        dtb = dtb.AddDays(BitConverter.ToUInt16(byt_arr, 2))
                                        rcv_val = dtb.ToString("dd.MM.yyyy")
                                    Catch er As Exception
                                    End Try
                                ElseIf data_bloklar.Rows(send_db_last_index).Cells(2).Value.ToString = "Time Of Day" Then 'Time of Day Data Tipleri
                                    byt_arr(3) = bt_array(i)
                                    i += 1
                                    byt_arr(2) = bt_array(i)
                                    i += 1
                                    byt_arr(1) = bt_array(i)
                                    i += 1
                                    byt_arr(0) = bt_array(i)
                                    Try
                                        Dim dtb3 As DateTime = TimeOfDay(BitConverter.ToUInt32(byt_arr, 0))
                                        rcv_val = dtb3.ToString("HH:mm:ss.fff")
                                    Catch er As Exception
                                        rcv_val = data_bloklar.Rows(send_db_last_index).Cells(4).Value
                                    End Try
                                End If
                                data_bloklar.Rows(send_db_last_index).Cells(4).Value = rcv_val
                                ' Resume point for the next data-block reply, kept between calls.
                                send_db_last_index += 1
                            Next
                        End If
                    Else
                        ' Blocks whose name does not start with D are decoded into the shared
                        ' val_arr_name and val_arr_val arrays instead of a grid. bstart2 walks the
                        ' frame bytes from index 2.
                        bstart2 = 2
                        If bt_array(2) = 0 Then
                            PlcRun.Visible = False
                            GotoStop.Visible = False
                            PlcStop.Visible = True
                            GotoRun.Visible = True
                            ' When the PLC reports stop, nothing is decoded and the call returns
                            ' False.
                            Return False
                        Else
                            PlcStop.Visible = False
                            GotoRun.Visible = False
                            PlcRun.Visible = True
                            GotoStop.Visible = True
                        End If

                        ' From character 10 on, send_str lists the requested addresses in three
                        ' characters each. i += 2 plus the For step moves exactly one address:
                        ' characters 10-12 are the first, 13-15 the second.
                        For i = 10 To send_str.Length - 2
                            bt_kontrol_arr_name = Adrden_isim_yap(Mid(send_str, i, 3))
                            i += 2

                            rcv_adr_db = Array.IndexOf(val_arr_name, bt_kontrol_arr_name) 'Okunan DataBlock varmı kontrol et
                            If rcv_adr_db = -1 Then 'Önceki okumalarda okunup daha sonra değişken silinmediği içindir
                                ' ReDim Preserve to upper bound Length grows both arrays by one
                                ' element each, keeping them the same length. The new name and its
                                ' value therefore share the last index.
                                ReDim Preserve val_arr_name(val_arr_name.Length)
                                ReDim Preserve val_arr_val(val_arr_val.Length)
                                rcv_adr_db = val_arr_name.Length - 1
                                val_arr_name(rcv_adr_db) = bt_kontrol_arr_name
                            End If

                            ' Returns True once the frame has no bytes left for the current
                            ' address.
                            If bstart2 >= bt_array.Length Then
                                Return True
                            End If

                            ' OkunanByteCnt gives the width of every value in this reply: 1, 2 or
                            ' 4 bytes, read high byte first. Any other width stores nothing and
                            ' does not move the read position.
                            Select Case OkunanByteCnt - 1
                                Case 0 'byte
                                    val_arr_val(rcv_adr_db) = bt_array(bstart2)
                                    bstart2 += 1
                                Case 1 'word
                                    byt_arr(3) = bt_array(bstart2)
                                    bstart2 += 1
                                    byt_arr(2) = bt_array(bstart2)
                                    bstart2 += 1
                                    val_arr_val(rcv_adr_db) = BitConverter.ToUInt16(byt_arr, 2)
                                Case 3 ' DWord
                                    byt_arr(3) = bt_array(bstart2)
                                    bstart2 += 1
                                    byt_arr(2) = bt_array(bstart2)
                                    bstart2 += 1
                                    byt_arr(1) = bt_array(bstart2)
                                    bstart2 += 1
                                    byt_arr(0) = bt_array(bstart2)
                                    bstart2 += 1
                                    val_arr_val(rcv_adr_db) = BitConverter.ToUInt32(byt_arr, 0)
                            End Select
                        Next
                    End If
                Case "Hardware"
                    ' Hardware replies fill the same name/value arrays, reading from byte 2, with
                    ' addresses taken from character 3 of send_str. There is no end-of-frame test
                    ' here, so a short frame throws and the call returns False.
                    bstart = 2
                    If bt_array(2) = 0 Then
                        PlcRun.Visible = False
                        GotoStop.Visible = False
                        PlcStop.Visible = True
                        GotoRun.Visible = True
                    Else
                        PlcStop.Visible = False
                        GotoRun.Visible = False
                        PlcRun.Visible = True
                        GotoStop.Visible = True
                    End If
                    For i = 3 To send_str.Length - 2
                        bt_kontrol_arr_name = Adrden_isim_yap(Mid(send_str, i, 3))
                        i += 2

                        avar = Array.IndexOf(val_arr_name, bt_kontrol_arr_name) 'Okunan adres varmı kontrol et
                        If avar = -1 Then 'Önceki okumalarda okunup daha sonra değişken silinmediği içindir
                            ReDim Preserve val_arr_name(val_arr_name.Length)
                            ReDim Preserve val_arr_val(val_arr_val.Length)
                            avar = val_arr_name.Length - 1
                            val_arr_name(avar) = bt_kontrol_arr_name
                        End If

                        Select Case OkunanByteCnt - 1
                            Case 0 'byte
                                val_arr_val(avar) = bt_array(bstart)
                                bstart += 1
                            Case 1 'word
                                byt_arr(3) = bt_array(bstart)
                                bstart += 1
                                byt_arr(2) = bt_array(bstart)
                                bstart += 1
                                val_arr_val(avar) = BitConverter.ToUInt16(byt_arr, 2)
                            Case 3 ' DWord
                                byt_arr(3) = bt_array(bstart)
                                bstart += 1
                                byt_arr(2) = bt_array(bstart)
                                bstart += 1
                                byt_arr(1) = bt_array(bstart)
                                bstart += 1
                                byt_arr(0) = bt_array(bstart)
                                bstart += 1
                                val_arr_val(avar) = BitConverter.ToUInt32(byt_arr, 0)
                        End Select

                    Next
                Case "Diagnostic"
                    ' send_diag_last_index steps through the diagnostic sequence. Step 0 checks
                    ' the PLC and memory size and moves to 1. Steps 1 and 2 then alternate,
                    ' reading 23 and 9 CPU message records respectively.
                    Select Case send_diag_last_index

                        Case 0
                            send_diag_last_index = 1
                            If plc_tip <> bt_array(5) Then 'Yanlış Plc Tipi Girilmiş Demektir
                                ' A wrong type, or a version above or below plc_ver, clicks
                                ' Status_Of, shows a message and returns False.
                                Status_Of.PerformClick()
                                MsgBox(mesaj(130))
                                Return False
                            End If
                            If plc_ver < bt_array(6) Then 'Softwer da V25 bulunuyor.Odadaki Dosya V20
                                Status_Of.PerformClick()
                                MsgBox(mesaj(36), MsgBoxStyle.OkOnly, Nothing)
                                Return False
                            ElseIf plc_ver > bt_array(6) Then
                                Status_Of.PerformClick()
                                MsgBox(mesaj(246), MsgBoxStyle.OkOnly, Nothing)
                                Return False
                            Else
                                If bt_array(7) <> 0 Then 'true ise password protect var demektir.
                                    Try
                                        ' Bytes 8 to 15 hold up to eight password characters; a
                                        ' zero byte is skipped. Each nonzero byte must equal the
                                        ' character at the same position of PlcPassword. If
                                        ' PlcPassword is shorter, Mid returns an empty string and
                                        ' Asc throws, which the Catch handles like a mismatch.
                                        If bt_array(8) > 0 Then
                                            If bt_array(8) <> Asc(Mid(PlcPassword, 1, 1)) Then GoTo password
                                        End If
                                        If bt_array(9) > 0 Then
                                            If bt_array(9) <> Asc(Mid(PlcPassword, 2, 1)) Then GoTo password
                                        End If
                                        If bt_array(10) > 0 Then
                                            If bt_array(10) <> Asc(Mid(PlcPassword, 3, 1)) Then GoTo password
                                        End If
                                        If bt_array(11) > 0 Then
                                            If bt_array(11) <> Asc(Mid(PlcPassword, 4, 1)) Then GoTo password
                                        End If
                                        If bt_array(12) > 0 Then
                                            If bt_array(12) <> Asc(Mid(PlcPassword, 5, 1)) Then GoTo password
                                        End If
                                        If bt_array(13) > 0 Then
                                            If bt_array(13) <> Asc(Mid(PlcPassword, 6, 1)) Then GoTo password
                                        End If
                                        If bt_array(14) > 0 Then
                                            If bt_array(14) <> Asc(Mid(PlcPassword, 7, 1)) Then GoTo password
                                        End If
                                        If bt_array(15) > 0 Then
                                            If bt_array(15) <> Asc(Mid(PlcPassword, 8, 1)) Then GoTo password
                                        End If
                                        GoTo skip
password:
                                        ' On a mismatch, byte 7 = 1 continues with Status_Enable =
                                        ' 1 and the four command buttons disabled. Any other
                                        ' nonzero value stops with a message and returns False.
                                        If bt_array(7) = 1 Then
                                            Status_Enable = 1
                                            Button3.Enabled = False
                                            Button4.Enabled = False
                                            Button5.Enabled = False
                                            Button6.Enabled = False
                                            GoTo panel_ac
                                        Else
                                            Status_Of.PerformClick()
                                            MessageBox.Show(mesaj(132), mesaj(133))
                                            Return False
                                        End If
                                    Catch ex As Exception
                                        ' Handled exactly like a password mismatch.
                                        If bt_array(7) = 1 Then
                                            Status_Enable = 1
                                            Button3.Enabled = False
                                            Button4.Enabled = False
                                            Button5.Enabled = False
                                            Button6.Enabled = False
                                            GoTo panel_ac
                                        Else
                                            Status_Of.PerformClick()
                                            MessageBox.Show(mesaj(132), mesaj(133))
                                            Return False
                                        End If
                                    End Try

                                End If
skip:
                                ' Reached when there is no password or every set character
                                ' matched.
                                Status_Enable = 2
                            End If
panel_ac:
                            Panel_Diagnostic.Enabled = True

                            ' Bytes 17-19 form a 24-bit value, high first; byt_arr(3) is still 0
                            ' from the fresh buffer. Example: 0x00 0x20 0x00 = 8192, shown on
                            ' gauge 1 as 8192 / 1024 = 8 plus its percentage of the scale maximum.
                            byt_arr(2) = bt_array(17)
                            byt_arr(1) = bt_array(18)
                            byt_arr(0) = bt_array(19)
                            cs_okt = BitConverter.ToUInt32(byt_arr, 0)
                            GaugeContainer1.CircularGauges(1).Pointers(0).Value = cs_okt / 1024
                            GaugeContainer1.NumericIndicators(1).Value = (cs_okt / 1024) * 100 / GaugeContainer1.CircularGauges(1).Scales(0).Maximum

                            Chart1.ChartAreas(0).CursorX.IntervalType = DateTimeIntervalType.Milliseconds
                            ' For plc_tip 1 or 2, MyVariable selects a limit of 2048, 8192 or
                            ' 32768. A larger cs_okt shows a message and returns False; other
                            ' MyVariable values set no limit.
                            If plc_tip > 0 And plc_tip < 3 Then
                                Select Case MyVariable
                                    Case 0
                                        If cs_okt > 2048 Then
                                            MsgBox(mesaj(96))
                                            Return False
                                        End If
                                    Case 1
                                        If cs_okt > 8192 Then
                                            MsgBox(mesaj(98))
                                            Return False
                                        End If
                                    Case 2
                                        If cs_okt > 32768 Then
                                            MsgBox(mesaj(100))
                                            Return False
                                        End If
                                End Select
                            End If
                        ' Step 1 hands over to step 2 for the next reply.
                        Case 1
                            send_diag_last_index = 2
                            If bt_array(2) = 0 Then
                                PlcRun.Visible = False
                                GotoStop.Visible = False
                                PlcStop.Visible = True
                                GotoRun.Visible = True
                            Else
                                PlcStop.Visible = False
                                GotoRun.Visible = False
                                PlcRun.Visible = True
                                GotoStop.Visible = True
                            End If
                            ' Byte 2 also drives the three mode pictures: 0 shows stop, 2 shows
                            ' run, and any other value the startup picture.
                            Select Case bt_array(2)
                                Case 0 'stop
                                    PictureBox_Run.Visible = False
                                    PictureBox_Stop.Visible = True
                                    PictureBox_StartUp.Visible = False
                                Case 2 'Run
                                    PictureBox_Run.Visible = True
                                    PictureBox_Stop.Visible = False
                                    PictureBox_StartUp.Visible = False
                                Case Else 'No_exekuzion
                                    PictureBox_Run.Visible = False
                                    PictureBox_Stop.Visible = False
                                    PictureBox_StartUp.Visible = True
                            End Select

                            ' PLC clock fields: bytes 3-4 year, 5 month, 6 day, 7 hour, 8 minute,
                            ' 9 second. trace_time starts at the DateTime default of year 1, month
                            ' 1, day 1, so year - 1, month - 1 and day - 1 are added. Example:
                            ' year 5, month 3, day 4 lands on day 4 of month 3 of year 5.
                            byt_arr(3) = bt_array(3)
                            byt_arr(2) = bt_array(4)
                            trace_ba = BitConverter.ToUInt16(byt_arr, 2)
                            Try
                                ' An out-of-range field throws, and the empty Catch keeps the
                                ' fields added so far.
                                trace_time = trace_time.AddYears(trace_ba - 1)
                                trace_time = trace_time.AddMonths(bt_array(5) - 1)
                                trace_time = trace_time.AddDays(bt_array(6) - 1)
                                trace_time = trace_time.AddHours(bt_array(7))
                                trace_time = trace_time.AddMinutes(bt_array(8))
                                trace_time = trace_time.AddSeconds(bt_array(9))
                            Catch trace_er
                            End Try
                            ' Bytes 11-12 add milliseconds as a 16-bit value.
                            byt_arr(3) = bt_array(11)
                            byt_arr(2) = bt_array(12)
                            trace_ba = BitConverter.ToUInt16(byt_arr, 2)
                            trace_time = trace_time.AddMilliseconds(trace_ba)
                            If rtu_or_tcp = True Then 'Tcp iletişimde araştırıyoruz.
                                ' Over TCP, the PLC clock is compared with the midpoint of the
                                ' send and receive times. Only a round trip shorter than any seen
                                ' so far, kept in TextBox5.Tag, updates the tooltip. Example: sent
                                ' at T and received at T + 40 ms gives midpoint T + 20 ms, and the
                                ' tooltip shows midpoint minus PLC time.
                                tcp_rcv_diff = TcpRcvTime - TcpSendTime
                                If tcp_rcv_diff.TotalMilliseconds < TextBox5.Tag Then 'En düşük değerdeki diff ten yola çıkarak hesaplıyoruz.
                                    TextBox5.Tag = tcp_rcv_diff.TotalMilliseconds
                                    tcp_tmp_time = TcpSendTime.AddMilliseconds(tcp_rcv_diff.TotalMilliseconds / 2)
                                    tcp_tmp = tcp_tmp_time - trace_time
                                    PlcClockToolTip.SetToolTip(TextBox5, "Time Error: " & tcp_tmp.TotalMilliseconds & " ms.")
                                End If
                            End If
                            TextBox5.Text = trace_time.ToString("dd.MM.yyyy HH:mm:ss.fff")
                            ' Byte 10 sets the ListBox1 index when it is 0 to 6; larger values
                            ' leave the selection unchanged.
                            If bt_array(10) < 7 Then ListBox1.SelectedIndex = bt_array(10)

                            ' Bytes 13-14 are a 16-bit value. It is shown on gauge 0 with its
                            ' percentage of the scale maximum and appended to Chart1 after the
                            ' axis scroll.
                            byt_arr(3) = bt_array(13)
                            byt_arr(2) = bt_array(14)
                            trace_ba = BitConverter.ToUInt16(byt_arr, 2)
                            GaugeContainer1.CircularGauges(0).Pointers(0).Value = trace_ba
                            GaugeContainer1.NumericIndicators(0).Value = (trace_ba * 100) / GaugeContainer1.CircularGauges(0).Scales(0).Maximum

                            'ChartAreaX Dinamik Atama
                            If Chart1.Series.Count > 0 Then
                                If Chart1.ChartAreas(0).AxisX.Maximum <= Now.ToOADate Then
                                    If Chart1.ChartAreas(0).AxisX.Maximum > Chart1.ChartAreas(0).AxisX.Minimum + my_max_min Then
                                        Chart1.ChartAreas(0).AxisX.Minimum = Now.ToOADate - my_max_min
                                    End If
                                    Chart1.ChartAreas(0).AxisX.Maximum = Now.ToOADate + ((Chart1.ChartAreas(0).AxisX.Maximum - Chart1.ChartAreas(0).AxisX.Minimum) / 20)

                                End If
                            End If
                            Chart1.Series(0).Points.AddXY(Now, trace_ba)

                            ' Bytes 15-16 go to the numeric indicator of GaugeContainer2.
                            byt_arr(3) = bt_array(15)
                            byt_arr(2) = bt_array(16)
                            trace_ba = BitConverter.ToUInt16(byt_arr, 2)
                            GaugeContainer2.NumericIndicators(0).Value = trace_ba

                            dta = New Byte(9) {}
                            ' CpuMsgJumb is reset to 0 before the first batch of records is
                            ' written.
                            CpuMsgJumb = 0

                            ' Records 0-22 are ten bytes each, starting at byte 17: record n
                            ' starts at 17 + 10n, so the last covers bytes 237-246. The same dta
                            ' buffer is refilled before each CpuMsgYaz call.
                            For [of] = 0 To 22
                                For ofa = 0 To 9
                                    dta(ofa) = bt_array(17 + ofa + ([of] * 10))
                                Next
                                CpuMsgYaz(dta, [of])
                            Next
                        Case 2
                            ' Step 2 returns to step 1, so the two steps alternate.
                            send_diag_last_index = 1
                            datam = New Byte(9) {}
                            ' Records 23-31 follow in this reply, ten bytes each from byte 2:
                            ' record 23 + n starts at 2 + 10n.
                            For [of] = 0 To 8
                                For ofa = 0 To 9
                                    datam(ofa) = bt_array(2 + ofa + ([of] * 10))
                                Next
                                CpuMsgYaz(datam, [of] + 23)
                            Next
                    End Select
                ' Bytes 6-8 give a 24-bit address and bytes 9-10 a 16-bit value. Both are stored
                ' under the block number found from TextBox2; byt_arr(2) is cleared before the
                ' second read so only two bytes count.
                Case "Block Eprom Adr"
                    byt_arr(2) = bt_array(6)
                    byt_arr(1) = bt_array(7)
                    byt_arr(0) = bt_array(8)
                    block_adr = BitConverter.ToUInt32(byt_arr, 0)
                    blok_no = Blok_No_getir(TextBox2.Text)
                    Up_Blok_Epr_Adr(blok_no, 0) = block_adr
                    byt_arr(2) = 0
                    byt_arr(1) = bt_array(9)
                    byt_arr(0) = bt_array(10)
                    block_adr = BitConverter.ToUInt32(byt_arr, 0)
                    Up_Blok_Epr_Adr(blok_no, 1) = block_adr

                Case "Block Eprom Data"
                    ' Bytes 2-4 give the 24-bit address of the first data byte. Subtracting the
                    ' block's stored address plus 8976 gives the offset into Up_Blok_Epr_Data.
                    ' Example: stored 1000 and received 9986 give offset 10.
                    byt_arr(2) = bt_array(2)
                    byt_arr(1) = bt_array(3)
                    byt_arr(0) = bt_array(4)
                    blok_no = Blok_No_getir(TextBox2.Text)
                    block_adr = BitConverter.ToUInt32(byt_arr, 0)
                    block_adr = block_adr - (Up_Blok_Epr_Adr(blok_no, 0) + 8976)
                    ' Bytes 6 to the last data byte are copied to consecutive offsets, and then
                    ' Connect_Step_Alt is advanced by one.
                    For a_count = 6 To bt_array.Length - 3
                        Up_Blok_Epr_Data(blok_no, block_adr) = bt_array(a_count)
                        block_adr += 1
                    Next
                    Connect_Step_Alt += 1
            End Select
        End If

        ' Every decoding path that did not return earlier reports success here.
        Return True
        Catch ertr
            ' Any exception in the decoding above, such as reading past the end of a short frame,
            ' ends the call here with False.
            Return False
        End Try
    End Function

End Class
