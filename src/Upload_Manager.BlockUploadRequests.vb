Imports System.Net.Sockets
Imports System.IO.Ports
Imports System.Threading

Partial Public Class Upload_Manager
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends one request over TCP and parses the reply into the block table. It runs off the UI
    ''' thread through TcpRcv2, and TcpAlBitti reads Yaz_Okey when it returns. Yaz_Okey 1 means the
    ''' reply was used and the next page is due, 3 means every page is read, and 2 means the retries
    ''' are spent. 0 means this try failed and the same SendString goes out again.
    ''' </summary>
    Private Sub TcpRead()
        Try
            Dim SendByte(), sendlenght(), value_byte(), recByte() As Byte
            Dim val_value As UInt32
            Dim recByteLen, i, j, sayi As Integer
            Dim sendLen As UShort
            ' Yaz_Okey is cleared first, so any path that reaches hata without setting it leaves
            ' 0, which TcpAlBitti takes as a retry.
            Yaz_Okey = 0
            ReDim value_byte(3)
            ' Tcpilk is False only before the first request, so one connection is opened and then
            ' kept for the whole transfer. If connecting fails, Tcpilk stays False and the next
            ' try reconnects.
            If Tcpilk = False Then
                Close_Tcp()
                client = New TcpClient
                Dim iar As IAsyncResult = client.BeginConnect(AnaSayfa.IpAdr, AnaSayfa.TcpPort, Nothing, Nothing)
                ' This waits up to TimeOut milliseconds for the connection. A timeout leaves the
                ' Try and is counted as a failure at hata.
                Dim success As Boolean = iar.AsyncWaitHandle.WaitOne(AnaSayfa.TimeOut, True)
                If Not success Then Exit Try
                If Not client.Connected Then Exit Try
                client.ReceiveTimeout = AnaSayfa.TimeOut
                client.SendTimeout = AnaSayfa.TimeOut
                stream = client.GetStream
                stream.ReadTimeout = AnaSayfa.TimeOut
                stream.WriteTimeout = AnaSayfa.TimeOut
                Tcpilk = True
            End If

            ' The identifier counts 1 to 255 and then wraps to 0. Each try, retries included, gets
            ' a new value, so a late reply to an earlier request fails the check on byte 0.
            If TransactionIdentifier < 255 Then
                TransactionIdentifier += 1
            Else
                TransactionIdentifier = 0
            End If

            ' SendString already holds the frame from SorguYap: six zero bytes, the device address
            ' at index 6, then the function byte and the request. Bytes 0 to 2 are overwritten
            ' below.
            SendByte = System.Text.Encoding.Default.GetBytes(SendString)
            ReDim sendlenght(1)
            sendLen = SendByte.Length
            ' GetBytes on a UShort gives the low byte first on a little-endian machine, so index 1
            ' is the high byte. A 12-byte frame gives (12, 0), which is written as 0 then 12.
            sendlenght = BitConverter.GetBytes(sendLen)

            SendByte(0) = TransactionIdentifier
            SendByte(1) = sendlenght(1)
            SendByte(2) = sendlenght(0)

            stream.Write(SendByte, 0, SendByte.Length)
            ReDim recByte(client.ReceiveBufferSize - 1)
            recByteLen = 0
            ' The pause between reads is TimeOut/100 kept within 5 to 50 ms. TimeOut 2000 gives 20
            ' ms.
            sayi = AnaSayfa.TimeOut / 100
            If sayi < 5 Then sayi = 5
            If sayi > 50 Then sayi = 50
            ' Reading goes on while more bytes are waiting after the pause, so a reply that
            ' arrives in pieces is joined in recByte. recByteLen is the total received.
            Do
                recByteLen = recByteLen + stream.Read(recByte, recByteLen, recByte.Length - recByteLen)
                Thread.Sleep(sayi)
            Loop While stream.DataAvailable AndAlso recByteLen < recByte.Length

            ' A reply counts only if it carries this request's identifier and echoes the device
            ' address and function byte. Anything else leaves the Try and counts as a failure.
            If recByte(0) <> TransactionIdentifier Then Exit Try
            If recByte(6) <> SendByte(6) Then Exit Try
            If recByte(7) <> SendByte(7) Then Exit Try

            ' TCP offsets are the serial ones plus six. The flag is at 13 rather than 7, and the
            ' password bytes are at 14 to 21 rather than 8 to 15.
            If Connect_Step = 0 Then
                Connect_Step = 1
                If recByteLen < 26 Then Exit Try
                If recByte(13) = 2 Then
                    Try
                        If recByte(14) > 0 Then
                            If recByte(14) <> Asc(Mid$(password, 1, 1)) Then GoTo sifre_hata
                        End If
                        If recByte(15) > 0 Then
                            If recByte(15) <> Asc(Mid$(password, 2, 1)) Then GoTo sifre_hata
                        End If
                        If recByte(16) > 0 Then
                            If recByte(16) <> Asc(Mid$(password, 3, 1)) Then GoTo sifre_hata
                        End If
                        If recByte(17) > 0 Then
                            If recByte(17) <> Asc(Mid$(password, 4, 1)) Then GoTo sifre_hata
                        End If
                        If recByte(18) > 0 Then
                            If recByte(18) <> Asc(Mid$(password, 5, 1)) Then GoTo sifre_hata
                        End If
                        If recByte(19) > 0 Then
                            If recByte(19) <> Asc(Mid$(password, 6, 1)) Then GoTo sifre_hata
                        End If
                        If recByte(20) > 0 Then
                            If recByte(20) <> Asc(Mid$(password, 7, 1)) Then GoTo sifre_hata
                        End If
                        If recByte(21) > 0 Then
                            If recByte(21) <> Asc(Mid$(password, 8, 1)) Then GoTo sifre_hata
                        End If
                        ' This Exit Try leaves only the inner Try. A matching password goes on to
                        ' the success steps below.
                        Exit Try
' HataSayac is set to 4 so that hata sets Yaz_Okey to 2 at once, and the transfer ends without
' retrying.
sifre_hata:
                        MessageBox.Show(AnaSayfa.mesaj(50), AnaSayfa.mesaj(51))
                        HataSayac = 4
                        GoTo hata
                    Catch ex As Exception
                        MessageBox.Show(AnaSayfa.mesaj(50), AnaSayfa.mesaj(51))
                        HataSayac = 4
                        GoTo hata
                    End Try
                End If
                ' Yaz_Okey 1 makes TcpAlBitti call SorguYap, which builds the page 1 request
                ' because Connect_Step is now 1.
                Yaz_Okey = 1
                HataSayac = 0
                progresval = progresval + 1
                Exit Sub
            End If

            If Connect_Step < 17 Then
                HataSayac = 0
                progresval = progresval + 1
                ' The three request bytes at SendString positions 9 to 11 must be echoed at reply
                ' indexes 8 to 10. On a mismatch Connect_Step stays put, and the same page is
                ' asked for again.
                If Asc(Mid$(SendString, 9, 1)) = recByte(8) Then
                    If Asc(Mid$(SendString, 10, 1)) = recByte(9) Then
                        If Asc(Mid$(SendString, 11, 1)) = recByte(10) Then
                            ' Each page fills 49 rows from (Connect_Step-1)*49, as on the serial
                            ' path.
                            i = (Connect_Step - 1) * 49
                            ' Each entry is 5 bytes: a big-endian 24-bit start and a 16-bit
                            ' length, because the body and Next move j by five. The data starts at
                            ' 12, since there is no CRC to leave out.
                            For j = 12 To recByteLen - 1
                                value_byte(2) = recByte(j)
                                j += 1
                                value_byte(1) = recByte(j)
                                j += 1
                                value_byte(0) = recByte(j)
                                j += 1
                                val_value = BitConverter.ToUInt32(value_byte, 0)
                                AnaSayfa.Up_Blok_Epr_Adr(i, 0) = val_value
                                value_byte(2) = 0
                                value_byte(1) = recByte(j)
                                j += 1
                                value_byte(0) = recByte(j)
                                val_value = BitConverter.ToUInt32(value_byte, 0)
                                AnaSayfa.Up_Blok_Epr_Adr(i, 1) = val_value
                                i += 1
                            Next
                            Connect_Step += 1
                        End If
                    End If
                End If

                ' Yaz_Okey 3 is read by Poke_Timer_Tick, which reports completion and calls
                ' Doldur.
                If Connect_Step >= 17 Then
                    Yaz_Okey = 3
                    Exit Sub
                End If
                Yaz_Okey = 1
            End If
            Exit Sub
        Catch ex As Exception
        End Try
' Failures leave the outer Try and arrive here. Starting from HataSayac 0, four failures in a row
' raise it to 4, and the fifth sets Yaz_Okey 2. Every accepted reply resets it to 0.
hata:
        If HataSayac > 3 Then
            Yaz_Okey = 2
        Else
            HataSayac += 1
        End If
    End Sub
    ''' <summary>
    ''' This is the completion callback of each TcpRcv2 call. It chains the next read, so the TCP
    ''' transfer runs as a loop of asynchronous calls rather than on a timer.
    ''' </summary>
    Private Sub TcpAlBitti(ByVal Result As IAsyncResult)
        ' Once the form is hidden no new call is started, which ends the chain. The socket is not
        ' closed here.
        If Me.Visible = False Then Exit Sub
        Select Case Yaz_Okey
            Case 0
                ' This is a retry, so SendString is not rebuilt and the same request goes out with
                ' a new identifier.
                TcpRcv2 = New TcpRcv(AddressOf TcpRead)
                TcpRcv2.BeginInvoke(New AsyncCallback(AddressOf TcpAlBitti), Nothing)
            ' SorguYap only builds SendString on the TCP path; it writes to the serial port only
            ' when mod_rtu_or_tcp is False.
            Case 1
                SorguYap()
                TcpRcv2 = New TcpRcv(AddressOf TcpRead)
                TcpRcv2.BeginInvoke(New AsyncCallback(AddressOf TcpAlBitti), Nothing)
            ' Both failure and completion close the socket. The message to the user comes from
            ' Poke_Timer_Tick.
            Case 2
                Close_Tcp()
            Case 3
                Close_Tcp()
        End Select
    End Sub
    ''' <summary>
    ''' Each Close has its own Try, so if stream fails the client is still closed.
    ''' </summary>
    Public Sub Close_Tcp()
        Try
            stream.Close()
        Catch ex As Exception
        End Try
        Try
            client.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Starts the upload of the chosen blocks. CheckBox1 takes every block in DataGridView1,
    ''' otherwise the blocks in DataGridView2 are taken. CheckBox2 adds the hardware area, which is
    ''' read first.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i, j, boyut As Integer
        For i = 0 To DataGridView1.RowCount - 1 'BLOK SEÇME SIRASI KISMI
            DataGridView1.Rows(i).DefaultCellStyle.BackColor = Color.White
        Next
        For i = 0 To DataGridView2.RowCount - 1 'BLOK SEÇME SIRASI KISMI
            DataGridView2.Rows(i).DefaultCellStyle.BackColor = Color.White
        Next
        DataGridView1.ClearSelection()
        DataGridView2.ClearSelection()
        CheckBox1.BackColor = Button1.BackColor
        CheckBox2.BackColor = Button2.BackColor
        ' Without the hardware area there must be at least one block. Either CheckBox1 is ticked
        ' or DataGridView2 has a row.
        If CheckBox2.Checked = False Then
            If DataGridView2.RowCount < 1 And CheckBox1.Checked = False Then
                MsgBox(AnaSayfa.mesaj(52))
                Exit Sub
            End If
        End If

        If CheckBox1.Checked = True Then
            j = DataGridView1.RowCount - 1
        Else
            j = DataGridView2.RowCount - 1
        End If
        ' With no rows, j is -1, and ReDim gives an empty array. Seri_Download_2 and TcpRead_2
        ' test Length = 0 to end after the hardware area.
        ReDim upload_blok_no(j)
        If j > -1 Then
            If CheckBox1.Checked = True Then
                For i = 0 To DataGridView1.RowCount - 1
                    upload_blok_no(i) = blok_no_bul(DataGridView1.Rows(i).Cells(0).Value)
                    boyut += DataGridView1.Rows(i).Cells(1).Value
                Next
            Else
                For i = 0 To DataGridView2.RowCount - 1
                    upload_blok_no(i) = blok_no_bul(DataGridView2.Rows(i).Cells(0).Value)
                    ' For each chosen block, its size is found by matching its name against
                    ' DataGridView1 and added to boyut for the progress bar.
                    For j = 0 To DataGridView1.RowCount - 1
                        If DataGridView2.Rows(i).Cells(0).Value = DataGridView1.Rows(j).Cells(0).Value Then
                            boyut += DataGridView1.Rows(j).Cells(1).Value
                        End If
                    Next
                Next
            End If
        End If

        ProgressBar1.Value = 0
        ' Connect_Step 0 is the hardware area. Steps 1 to upload_blok_no.Length are the blocks in
        ' order, so starting at 1 skips the hardware.
        If CheckBox2.Checked = True Then
            Connect_Step = 0
            ProgressBar1.Maximum = boyut + 5145
        Else
            Connect_Step = 1
            ProgressBar1.Maximum = boyut
        End If
        Connect_Step_Alt = 0
        Poke_Timer_2.Enabled = True
        TextBox1.Text = AnaSayfa.mesaj(53)
        progresval = 0
        HataSayac = 0
        ' Tcpilk False makes TcpRead_2 open a fresh connection for this upload.
        Tcpilk = False
        If mod_rtu_or_tcp = False Then
            If SerialPort1.IsOpen = False Then
                SerialPort1.Open()
            End If
            SorguYap_2()
        Else
            ' The first request is built before the first asynchronous read is started. The same
            ' SorguYap_2 call also writes it when the serial path is used.
            SorguYap_2()
            TcpRcv2 = New TcpRcv(AddressOf TcpRead_2)
            TcpRcv2.BeginInvoke(New AsyncCallback(AddressOf TcpAlBitti_2), Nothing)
        End If
        ' The controls stay disabled while the transfer runs. The finish code in Seri_Download_2
        ' enables them again.
        CheckBox1.Enabled = False
        CheckBox2.Enabled = False
        DataGridView1.Enabled = False
        DataGridView2.Enabled = False
        Button1.Enabled = False
        Button2.Enabled = False
    End Sub

#Region "SORGULAR"
    ''' <summary>
    ''' Builds the request for the current Connect_Step and Connect_Step_Alt. The three address
    ''' bytes are sent high byte first, followed by the length byte.
    ''' </summary>
    Friend Sub SorguYap_2()
        Dim i As UInt32
        Dim AdresByte() As Byte
        Dim Len As UShort
        If mod_rtu_or_tcp = False Then
            SendString = Chr(AnaSayfa.PlcAdres)
        Else
            SendString = Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(AnaSayfa.PlcAdres)
        End If
        ReDim AdresByte(3)
        Select Case Connect_Step
            Case 0
                ' The hardware area is read in 200-byte chunks from 3855 through 8975. Alt 25
                ' gives i = 8855, and that last chunk is 8975 - 8855 + 1 = 121 bytes, so 25 * 200
                ' + 121 = 5121 bytes in all.
                i = (Connect_Step_Alt * 200) + 3855
                If i + 200 > 8975 Then
                    Len = 8975 - i + 1
                Else
                    Len = 200
                End If
                AdresByte = BitConverter.GetBytes(i)
                SendString = SendString & Chr(52) & Chr(AdresByte(2)) & Chr(AdresByte(1)) & Chr(AdresByte(0)) & Chr(Len)
            Case Else
                ' A block's start address and length come from the table filled by the block-table
                ' query.
                i = AnaSayfa.Up_Blok_Epr_Adr(upload_blok_no(Connect_Step - 1), 0)
                Len = AnaSayfa.Up_Blok_Epr_Adr(upload_blok_no(Connect_Step - 1), 1)
                ' Blocks longer than 245 bytes are read in 245-byte pieces. A 600-byte block gives
                ' 245 at Alt 0, 245 at Alt 1 and 110 at Alt 2. Shorter blocks are read whole, and
                ' Connect_Step_Alt plays no part.
                If Len > 245 Then
                    i = i + (Connect_Step_Alt * 245)
                    Len = Len - (Connect_Step_Alt * 245)
                    If Len > 245 Then Len = 245
                End If
                ' Block addresses are sent with 8976 added. Seri_Download_2 and TcpRead_2 subtract
                ' it again to find the offset within the block.
                AdresByte = BitConverter.GetBytes(i + 8976)
                SendString = SendString & Chr(52) & Chr(AdresByte(2)) & Chr(AdresByte(1)) & Chr(AdresByte(0)) & Chr(Len)
        End Select
        If mod_rtu_or_tcp = False Then
            CRC_16()
            oku = ""
            SerialPort1.Write(SendString)
        End If
    End Sub
    ''' <summary>
    ''' Parses one serial reply for the upload and then either sends the next request or finishes.
    ''' Byte 5 goes to progress, the data runs from index 6 to Length-3, and the last two bytes are
    ''' the CRC.
    ''' </summary>
    Public Sub Seri_Download_2()
        Dim recByte() As Byte = System.Text.Encoding.Default.GetBytes(oku)
        Dim i As UInt32
        Dim value_byte() As Byte
        Dim j As Integer
        ' recByte was taken before CRC_16_Kontrol shortens oku, so it still holds the CRC bytes.
        ' That is why the data loops stop at Length-3.
        If CRC_16_Kontrol(recByte(recByte.Length - 2), recByte(recByte.Length - 1)) = False Then
            Seri_Hata(True)
            Exit Sub
        End If
        ReDim value_byte(3)
        If Connect_Step = 0 Then
            HataSayac = 0
            progresval = progresval + recByte(5)
            ' The reply's address must echo the request's. Otherwise the counters are left alone,
            ' and the same request is sent again at the end.
            If Asc(Mid$(SendString, 3, 1)) = recByte(2) Then
                If Asc(Mid$(SendString, 4, 1)) = recByte(3) Then
                    If Asc(Mid$(SendString, 5, 1)) = recByte(4) Then
                        value_byte(2) = recByte(2)
                        value_byte(1) = recByte(3)
                        value_byte(0) = recByte(4)
                        i = BitConverter.ToUInt32(value_byte, 0)
                        ' The echoed address minus 3855 gives the offset in Hardware_upload_data,
                        ' so the chunk at 4255 fills entries from 400.
                        i = i - 3855
                        For j = 6 To recByte.Length - 3
                            Hardware_upload_data(i) = recByte(j)
                            i += 1
                        Next
                        ' After the 121-byte chunk the offset reaches 5121, which is above 5120,
                        ' so the hardware area is complete and the blocks begin.
                        If i > 5120 Then
                            Connect_Step += 1
                            Connect_Step_Alt = 0
                            ' With no blocks chosen, the upload ends here.
                            If upload_blok_no.Length = 0 Then GoTo fin
                        Else
                            Connect_Step_Alt += 1
                        End If
                    End If
                End If
            End If
            SorguYap_2()
        Else
            HataSayac = 0
            If Asc(Mid$(SendString, 3, 1)) = recByte(2) Then
                If Asc(Mid$(SendString, 4, 1)) = recByte(3) Then
                    If Asc(Mid$(SendString, 5, 1)) = recByte(4) Then
                        progresval = progresval + recByte(5)
                        value_byte(2) = recByte(2)
                        value_byte(1) = recByte(3)
                        value_byte(0) = recByte(4)
                        i = BitConverter.ToUInt32(value_byte, 0)
                        ' The reply's address minus the block start and 8976 is the offset within
                        ' the block. For a block starting at 100, Alt 1 sends 100+245+8976 = 9321,
                        ' and the reply gives offset 245.
                        i = i - AnaSayfa.Up_Blok_Epr_Adr(upload_blok_no(Connect_Step - 1), 0)
                        i = i - 8976 'seri (PC) de eepromda 1 den baslıyor
                        For j = 6 To recByte.Length - 3
                            AnaSayfa.Up_Blok_Epr_Data(upload_blok_no(Connect_Step - 1), i) = recByte(j)
                            i += 1
                        Next
                        ' The block is done when the offset reaches its length. Otherwise
                        ' Connect_Step_Alt moves on to the next 245-byte piece.
                        If i >= AnaSayfa.Up_Blok_Epr_Adr(upload_blok_no(Connect_Step - 1), 1) Then
                            Connect_Step += 1
                            Connect_Step_Alt = 0
                        Else
                            Connect_Step_Alt += 1
                        End If
                    End If
                End If
            End If
            ' Connect_Step runs from 1 to upload_blok_no.Length, so passing the count means the
            ' last block is read.
            If Connect_Step > upload_blok_no.Length Then
fin:
                Poke_Timer_2.Enabled = False
                TextBox1.Text = AnaSayfa.mesaj(54)
                Button3.Enabled = True
                SerialPort1.Close()
                ProgressBar1.Value = ProgressBar1.Maximum
                ' Only the last row is marked, because the rows are not coloured one by one during
                ' the upload.
                If CheckBox1.Checked = True Then
                    DataGridView1.Rows(DataGridView1.RowCount - 1).DefaultCellStyle.BackColor = Color.Lime
                    CheckBox1.BackColor = Color.Lime
                Else
                    If DataGridView2.RowCount > 0 Then DataGridView2.Rows(DataGridView2.RowCount - 1).DefaultCellStyle.BackColor = Color.Lime
                End If
                CheckBox1.Enabled = True
                CheckBox2.Enabled = True
                DataGridView1.Enabled = True
                DataGridView2.Enabled = True
                Button1.Enabled = True
                Button2.Enabled = True
            Else
                SorguYap_2()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The TCP version of Seri_Download_2, with the frame handling and retry counting of TcpRead.
    ''' Data runs from index 12 to the end of the reply, and the echoed address is at 8 to 10.
    ''' </summary>
    Private Sub TcpRead_2()
        Try
            Dim SendByte(), sendlenght(), value_byte(), recByte() As Byte
            Dim val_value As UInt32
            Dim recByteLen, j, sayi As Integer
            Dim sendLen As UShort
            Yaz_Okey = 0
            ReDim value_byte(3)
            If Tcpilk = False Then
                Close_Tcp()
                client = New TcpClient
                Dim iar As IAsyncResult = client.BeginConnect(AnaSayfa.IpAdr, AnaSayfa.TcpPort, Nothing, Nothing)
                Dim success As Boolean = iar.AsyncWaitHandle.WaitOne(AnaSayfa.TimeOut, True)
                If Not success Then Exit Try
                If Not client.Connected Then Exit Try
                client.ReceiveTimeout = AnaSayfa.TimeOut
                client.SendTimeout = AnaSayfa.TimeOut
                stream = client.GetStream
                stream.ReadTimeout = AnaSayfa.TimeOut
                stream.WriteTimeout = AnaSayfa.TimeOut
                Tcpilk = True
            End If

            If TransactionIdentifier < 255 Then
                TransactionIdentifier += 1
            Else
                TransactionIdentifier = 0
            End If

            SendByte = System.Text.Encoding.Default.GetBytes(SendString)
            ReDim sendlenght(1)
            sendLen = SendByte.Length
            sendlenght = BitConverter.GetBytes(sendLen)

            SendByte(0) = TransactionIdentifier
            SendByte(1) = sendlenght(1)
            SendByte(2) = sendlenght(0)

            stream.Write(SendByte, 0, SendByte.Length)
            ReDim recByte(client.ReceiveBufferSize - 1)
            recByteLen = 0
            ' There is no upper bound on the pause here. TimeOut 10000 gives 100 ms between reads.
            sayi = AnaSayfa.TimeOut / 100
            If sayi < 5 Then sayi = 5
            Do
                recByteLen = recByteLen + stream.Read(recByte, recByteLen, recByte.Length - recByteLen)
                Thread.Sleep(sayi)
            Loop While stream.DataAvailable AndAlso recByteLen < recByte.Length

            If recByte(0) <> TransactionIdentifier Then Exit Try
            If recByte(6) <> SendByte(6) Then Exit Try
            If recByte(7) <> SendByte(7) Then Exit Try

            ' Yaz_Okey is 1 after every accepted reply, even when the address did not match, and
            ' then the counters are unchanged.
            If Connect_Step = 0 Then
                HataSayac = 0
                progresval = progresval + recByte(11)
                If SendByte(8) = recByte(8) Then
                    If SendByte(9) = recByte(9) Then
                        If SendByte(10) = recByte(10) Then
                            value_byte(2) = recByte(8)
                            value_byte(1) = recByte(9)
                            value_byte(0) = recByte(10)
                            val_value = BitConverter.ToUInt32(value_byte, 0)
                            val_value = val_value - 3855
                            For j = 12 To recByteLen - 1
                                Hardware_upload_data(val_value) = recByte(j)
                                val_value += 1
                            Next
                            ' The hardware area ends when the offset passes 5120, and Yaz_Okey 3
                            ' ends the upload at once if no block follows.
                            If val_value > 5120 Then
                                Connect_Step += 1
                                Connect_Step_Alt = 0
                                If upload_blok_no.Length = 0 Then Yaz_Okey = 3 : Exit Sub
                            Else
                                Connect_Step_Alt += 1
                            End If
                        End If
                    End If
                End If
                Yaz_Okey = 1
            Else
                HataSayac = 0
                If SendByte(8) = recByte(8) Then
                    If SendByte(9) = recByte(9) Then
                        If SendByte(10) = recByte(10) Then
                            progresval = progresval + recByte(11)
                            value_byte(2) = recByte(8)
                            value_byte(1) = recByte(9)
                            value_byte(0) = recByte(10)
                            val_value = BitConverter.ToUInt32(value_byte, 0)
                            ' The offset is worked out as on the serial path: the reply address
                            ' minus the block start and 8976.
                            val_value = val_value - AnaSayfa.Up_Blok_Epr_Adr(upload_blok_no(Connect_Step - 1), 0)
                            val_value = val_value - 8976 'seri (PC) de eepromda 1 den baslıyor
                            For j = 12 To recByteLen - 1
                                AnaSayfa.Up_Blok_Epr_Data(upload_blok_no(Connect_Step - 1), val_value) = recByte(j)
                                val_value += 1
                            Next
                            If val_value >= AnaSayfa.Up_Blok_Epr_Adr(upload_blok_no(Connect_Step - 1), 1) Then
                                Connect_Step += 1
                                Connect_Step_Alt = 0
                            Else
                                Connect_Step_Alt += 1
                            End If
                        End If
                    End If
                End If
                ' Yaz_Okey 3 marks the last block read.
                If Connect_Step > upload_blok_no.Length Then Yaz_Okey = 3 : Exit Sub
                Yaz_Okey = 1
            End If
            Exit Sub
        Catch ex As Exception
        End Try
        If HataSayac > 3 Then
            Yaz_Okey = 2
        Else
            HataSayac += 1
        End If
    End Sub
    ''' <summary>
    ''' Unlike TcpAlBitti, this callback starts no further read and builds no request. It only
    ''' raises YazOk_Komut while the form is visible.
    ''' </summary>
    Private Sub TcpAlBitti_2(ByVal Result As IAsyncResult)
        If Me.Visible = False Then Exit Sub
        YazOk_Komut = True
    End Sub
#End Region

End Class
