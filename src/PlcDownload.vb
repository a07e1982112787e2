Imports System.Threading
Imports System.IO
Imports System.Text

Public Class PlcDownload

    ''' <summary>
    ''' Runs TcpRead on a pool thread through BeginInvoke, with TcpAlBitti as the completion
    ''' callback that decides whether to start the next exchange.
    ''' </summary>
    Delegate Sub TcpRcv()
    ''' <summary>
    ''' Status text set by the download logic, including from the TCP worker thread, and copied into
    ''' TextBox1 by Poke_Timer on the UI thread.
    ''' </summary>
    Friend mesaj As String
    ''' <summary>
    ''' down_bl_no is the block being sent, an index into AnaSayfa.Blok_Epr_Adr and Blok_Epr_Data.
    ''' down_byt_index is the first byte of that block not yet sent; it is nonzero only between
    ''' chunks of a block longer than 245 bytes.
    ''' </summary>
    Friend down_bl_no, down_byt_index As Integer
    ''' <summary>
    ''' yarım stays True while a block is split across frames, so the next SorguYap continues it
    ''' without relocating it again. yukleme_yapıldı turns True once any block has been sent, and
    ''' decides whether the address table phase runs at all.
    ''' </summary>
    Friend yarım, yukleme_yapıldı As Boolean

    ''' <summary>
    ''' In a full download, counts the 16 frames of the address table: 0 to 15 select the next chunk
    ''' and 16 means the table is done.
    ''' </summary>
    Friend blok_adr_cnt As Byte
    ''' <summary>
    ''' Number of hard_data characters already queued; it is also the offset added to the hardware
    ''' target address.
    ''' </summary>
    Friend hrd_adr_cnt As Integer
    ''' <summary>
    ''' True selects TCP framing and False serial framing; copied from AnaSayfa.rtu_or_tcp at load.
    ''' </summary>
    Friend mod_rtu_or_tcp As Boolean
    ''' <summary>
    ''' Step counter shown on ProgressBar1; it is assigned to the bar only while it is below the
    ''' bar's maximum.
    ''' </summary>
    Friend progresval As Integer
    ''' <summary>
    ''' Next free PLC memory address. The value 0 means the handshake reply hasn't been parsed yet:
    ''' SorguYap then sends command 50 and both reply parsers take their first-reply branch. After
    ''' the handshake the value is at least 1024, and Blok_Adr_Yap advances it by each block's
    ''' length.
    ''' </summary>
    Friend last_epr_adr As Integer
    ''' <summary>
    ''' One flag per block number, redimensioned to 0..771 at load. A flag is set when the block's
    ''' data is sent and cleared again when its address table entry is sent.
    ''' </summary>
    Friend yüklendi_blok(0) As Boolean
    ''' <summary>
    ''' Names of the blocks to download, each made of the first two space-separated tokens of a grid
    ''' cell, for example "DB 5". SorguYap maps the names to block numbers, and the read-back skips
    ''' any data block listed here.
    ''' </summary>
    Friend yükle_blok(0) As String
    Friend bloklar_bitti As Boolean
    ''' <summary>
    ''' Set from the full-download check box, and also forced on by the memory-overflow path
    ''' (mem_over).
    ''' </summary>
    Friend full_yükle As Boolean
    ''' <summary>
    ''' hard_yükle sends hard_data, the string returned by AnaSayfa.HardStrYap, in chunks of 200
    ''' characters. hard_yükle_aktif becomes 1 once the last chunk has been queued.
    ''' </summary>
    Friend hard_yükle As Boolean
    Friend hard_data As String
    Friend hard_yükle_aktif As Byte
    ''' <summary>
    ''' Set once the block-data loop finds nothing left to send, so that later SorguYap calls go
    ''' straight to the address table.
    ''' </summary>
    Friend adres_yükleme_modu As Boolean
    Friend password As String

    ''' <summary>
    ''' Added to last_epr_adr in the post-handshake check against AnaSayfa.plc_mem_size that decides
    ''' whether the overflow question is asked.
    ''' </summary>
    Friend Top_Byte_Sayısı As Integer
    ''' <summary>
    ''' Phase of the read-back and finish sequence. 1 waits for the reply to command 53/3. 2 to 7
    ''' read the PLC's DB address map in six chunks. 8 reads DB contents. 9 and 10 let SorguYap move
    ''' on to hardware data and the final 53/1 command. 11 means that command is queued. 0 is a
    ''' plain partial download.
    ''' </summary>
    Friend compress As Byte
    ''' <summary>
    ''' One-shot request for Poke_Timer to recompute ProgressBar1.Maximum after the phase changes.
    ''' </summary>
    Friend progres_compress As Boolean
    Dim TcpRcv2 As TcpRcv
    Dim stream As Net.Sockets.NetworkStream
    Dim client As New System.Net.Sockets.TcpClient
    ''' <summary>
    ''' True once the socket is connected; TcpRead makes a new connection on every call while it is
    ''' False.
    ''' </summary>
    Friend Tcpilk As Boolean
    ''' <summary>
    ''' Count of consecutive failed replies. On TCP a failure aborts the download when the count is
    ''' already above 3. On serial, Seri_Hata compares the count with TimeOut/20 and TimeOut/40.
    ''' Setting it to 4 makes the next TCP failure abort at once.
    ''' </summary>
    Friend HataSayac As Integer
    ''' <summary>
    ''' Outcome of one TcpRead, read by TcpAlBitti. 0 resends the current frame, 1 builds the next
    ''' frame, 2 is a fatal error, 3 means nothing is left to send and 4 means the read-back is
    ''' finished. Close_Tcp turns it into 5 (normal end) or 6 (after an error) for Poke_Timer.
    ''' </summary>
    Friend Yaz_Okey As Byte
    ''' <summary>
    ''' The current request frame, one character per byte, shared by both transports. An empty
    ''' string means nothing more is to be sent.
    ''' </summary>
    Friend SendTcpString As String
    ''' <summary>
    ''' db_map(0, n) is the PLC address and db_map(1, n) the remaining length of data block n (1 to
    ''' 254). Both are filled from the PLC's address table and consumed 245 bytes at a time by the
    ''' read-back.
    ''' </summary>
    Friend db_map(1, 254) As UInt32
    ''' <summary>
    ''' last_db_no is the data block whose contents the next reply carries. last_db_byt_no is the
    ''' write position inside AnaSayfa.Blok_Epr_Data(last_db_no + 516).
    ''' </summary>
    Friend last_db_no As Byte
    Friend last_db_byt_no As Integer
    ''' <summary>
    ''' Serial reply text gathered by Poke_Timer; it is cleared before each write so that it holds
    ''' exactly one reply.
    ''' </summary>
    Dim oku As String 'com oku
    ''' <summary>
    ''' Minimum serial reply length in the read-back phases: 6 leading bytes, the data and 2 CRC
    ''' bytes. For example, 245 data bytes give 253.
    ''' </summary>
    Dim seri_beklenen_byt As Integer 'beklenen byte sayısı
    ''' <summary>
    ''' Incremented by each SorguYap call; Poke_Timer swaps the two LED pictures whenever the count
    ''' passes 5 and then resets it.
    ''' </summary>
    Friend Com_led_on As Byte
    ''' <summary>
    ''' Written into byte 0 of each TCP frame, wrapping from 255 to 0; the reply must carry the same
    ''' value in its byte 0 or it is rejected.
    ''' </summary>
    Dim TransactionIdentifier As Byte
    ''' <summary>
    ''' Turns a byte value into a one-character string through Encoding.Default, so frames can be
    ''' built as strings and turned back into bytes with the same encoding before sending or
    ''' computing the CRC. i must be 0 to 255 because it is stored in a Byte.
    ''' </summary>
    Public Function Chr(ByVal i As Integer)
        Dim dizi(0) As Byte
        dizi(0) = i
        Return Encoding.Default.GetString(dizi, 0, 1)
    End Function
    ''' <summary>
    ''' Inverse of Chr: returns the first byte that Encoding.Default gives for c. The password
    ''' checks compare reply bytes with this value.
    ''' </summary>
    Public Function Asc(ByVal c As Char)
        Dim bytes As Byte() = Encoding.Default.GetBytes(c)
        Return bytes(0)
    End Function
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing the socket ends a pending TCP exchange, and TcpAlBitti stops the chain once the form
    ''' is no longer Visible. Disabling the timer stops serial polling.
    ''' </summary>
    Private Sub PlcDownload_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Close_Tcp()
        If SerialPort1.IsOpen Then SerialPort1.Close()
        Poke_Timer.Enabled = False
    End Sub
    
    ''' <summary>
    ''' Reads the options, builds yükle_blok, resets all per-download state, opens the chosen
    ''' transport and sends the handshake. Any exception is shown and the dialog closes.
    ''' </summary>
    Private Sub PlcDownload_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Tcpilk = False
            PictureBox1.Visible = False
            PictureBox2.Visible = True
            OK_Button.Enabled = False
            mod_rtu_or_tcp = AnaSayfa.rtu_or_tcp
            ProgressBar1.Value = 0
            full_yükle = Download_Manager.CheckBox1.Checked
            hard_yükle = Download_Manager.CheckBox2.Checked
            hard_yükle_aktif = 0
            Dim dizi(1) As Byte

            If hard_yükle Then
                hard_data = AnaSayfa.HardStrYap()
                ' Hardware data longer than 5118 characters is refused with a message; an empty
                ' string closes the dialog silently.
                If hard_data.Length > 5118 Then
                    MsgBox("Plc IO module memory overflow!")
                    Me.Close()
                    Exit Sub
                ElseIf hard_data.Length = 0 Then
                    Me.Close()
                    Exit Sub
                End If
            End If

            ' A partial download takes its block list from DataGridView2; a full download takes
            ' every row of DataGridView1. Only the first two space-separated tokens of cell 0 are
            ' kept, so "P 3 main" becomes "P 3".
            If Not full_yükle Then
                ProgressBar1.Maximum = Download_Manager.DataGridView2.RowCount * 2 + 1
                ReDim yükle_blok(Download_Manager.DataGridView2.RowCount - 1)

                For dn_i = 0 To Download_Manager.DataGridView2.RowCount - 1
                    Dim degerler() As String = Split(Download_Manager.DataGridView2.Rows.Item(dn_i).Cells(0).Value, " ")
                    If degerler.Length > 1 Then
                        yükle_blok(dn_i) = degerler(0) & " " & degerler(1)
                    Else : yükle_blok(dn_i) = degerler(0)
                    End If
                Next
            Else
                ProgressBar1.Maximum = Download_Manager.DataGridView1.RowCount + 18
                ReDim yükle_blok(Download_Manager.DataGridView1.RowCount - 1)
                For dn_i = 0 To Download_Manager.DataGridView1.RowCount - 1
                    Dim degerler() As String = Split(Download_Manager.DataGridView1.Rows.Item(dn_i).Cells(0).Value, " ")

                    If degerler.Length > 1 Then
                        yükle_blok(dn_i) = degerler(0) & " " & degerler(1)
                    Else : yükle_blok(dn_i) = degerler(0)
                    End If
                Next
            End If

            password = AnaSayfa.PlcPassword
            TextBox1.Text = AnaSayfa.mesaj(31)
            mesaj = AnaSayfa.mesaj(31)
            ' Resets per-download state. Setting last_epr_adr to 0 makes the first SorguYap build
            ' the handshake, and the ReDim gives one flag for each block number from 0 to 771.
            down_bl_no = 0
            down_byt_index = 0
            SendTcpString = ""
            blok_adr_cnt = 0
            last_epr_adr = 0
            bloklar_bitti = False
            hrd_adr_cnt = 0
            adres_yükleme_modu = False
            compress = 0
            last_db_no = 1
            last_db_byt_no = 0
            yarım = False
            yukleme_yapıldı = False
            ReDim yüklendi_blok(771)
            progresval = 0
            HataSayac = 0

            ' Serial: the port uses Encoding.Default, like Chr and Asc, so frame bytes keep their
            ' values. Seri_Gonder sends the handshake, and Poke_Timer ticks collect and process
            ' the reply.
            If Not AnaSayfa.rtu_or_tcp Then

                SerialPort1.Encoding = System.Text.Encoding.Default
                SerialPort1.PortName = AnaSayfa.SerPort
                SerialPort1.BaudRate = AnaSayfa.Baudrate
                If AnaSayfa.Parity = "Even" Then SerialPort1.Parity = IO.Ports.Parity.Even
                If AnaSayfa.Parity = "None" Then SerialPort1.Parity = IO.Ports.Parity.None
                If AnaSayfa.Parity = "Odd" Then SerialPort1.Parity = IO.Ports.Parity.Odd
                If Not AnaSayfa.StpBit Then
                    SerialPort1.StopBits = IO.Ports.StopBits.One
                Else
                    SerialPort1.StopBits = IO.Ports.StopBits.Two
                End If
                SerialPort1.Handshake = IO.Ports.Handshake.None
                If Not SerialPort1.IsOpen Then SerialPort1.Open()
                Seri_Gonder()
            Else
                ' TCP: SorguYap builds the handshake and TcpRead starts on a pool thread. From
                ' then on, TcpAlBitti starts one exchange at a time until Yaz_Okey stops the
                ' chain.
                Poke_Timer.Enabled = True
                SorguYap()
                TcpRcv2 = AddressOf TcpRead
                TcpRcv2.BeginInvoke(AddressOf TcpAlBitti, Nothing)
            End If
            Poke_Timer.Enabled = True
        Catch myerror As Exception
            MsgBox(myerror.Message)
            Me.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Builds the next request in SendTcpString and returns without sending it. Priority order:
    ''' handshake, rest of a split block, next unsent block, address table, hardware data, final
    ''' 53/1 command. Otherwise it leaves an empty string, which ends the download on both
    ''' transports.
    ''' </summary>
    Private Sub SorguYap()

        Com_led_on += 1
        Dim adr As Integer
        Dim dizi(3) As Byte
        ' Serial frames start with the PLC address byte. TCP frames start with six placeholder
        ' bytes and the address; TcpRead overwrites bytes 0 to 2 before sending.
        If Not mod_rtu_or_tcp Then
            SendTcpString = Chr(AnaSayfa.PlcAdres) 'Genel Komut
        Else
            SendTcpString = Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(AnaSayfa.PlcAdres) 'Ethernet Komut
        End If

        ' Command 50 is sent only while last_epr_adr is 0. The other branch sends command 51,
        ' which later paths may replace.
        If last_epr_adr = 0 Then
            SendTcpString &= Chr(50) 'PLC Epr adresini alır
        Else
            SendTcpString &= Chr(51)

            ' A split block skips selection and resumes at blok_gonder from down_byt_index.
            If yarım Then
            Else
                progresval += 1
                ' A hardware-only partial download skips both block data and the address table and
                ' goes straight to the hardware step.
                If hard_yükle And Not full_yükle Then
                Else
                    If adres_yükleme_modu Then
                    Else
                        Dim sf As Byte
                        ' An exception in the scan sleeps 10 ms and restarts the scan; blocks
                        ' already flagged stay flagged. After eleven retries the method returns
                        ' with only the header and command 51 in the frame.
                        While True

                            Try
                                ' Each call sends the first listed block that isn't yet flagged. A
                                ' block of length 0 is flagged and skipped, so it gets no data
                                ' frame but still gets an address table entry.
                                For i As Integer = 0 To yükle_blok.Length - 1
                                    Dim degerler() As String
                                    If yükle_blok(i) <> "" Then degerler = Split(yükle_blok(i), " ")
                                    If degerler.Length < 2 Then degerler = Split(degerler(0) & " 2", " ")

                                    If degerler(0).StartsWith("St") Then degerler(1) = 0
                                    If degerler(0).StartsWith("Sh") Then degerler(1) = 1
                                    If degerler(0).StartsWith("I") Then degerler(1) = 2
                                    If degerler(0).StartsWith("M") Then degerler(1) = 3
                                    ' Adding a number to the string token is a numeric addition,
                                    ' so "P 3" becomes block 7, "F 1" block 261 and "DB 5" block
                                    ' 521. Names beginning with D all land in the 516 range.
                                    If degerler(0).StartsWith("P") Then degerler(1) += 4
                                    If degerler(0).StartsWith("F") Then degerler(1) += 256 + 4
                                    If degerler(0).StartsWith("D") Then degerler(1) += 512 + 4

                                    down_bl_no = degerler(1)
                                    If Not yüklendi_blok(down_bl_no) Then
                                        yüklendi_blok(down_bl_no) = True

                                        If AnaSayfa.Blok_Epr_Adr(down_bl_no, 1) > 0 Then GoTo blok_gonder

                                    End If
                                Next

                            Catch myerror As Exception
                                If sf > 10 Then Exit Sub
                                sf += 1
                                Thread.Sleep(10)
                                Continue While
                            End Try
                            Exit While
                        End While 'adres var

                        ' If no block was sent at all, message 32 and an empty frame end the
                        ' download. Otherwise later calls go straight to the address table.
                        If Not yukleme_yapıldı Then
                            mesaj = AnaSayfa.mesaj(32)
                            SendTcpString = ""
                            Exit Sub
                        Else
                            adres_yükleme_modu = True
                        End If
                    End If
                    ' Partial download: one address table entry per call. The entry for block i is
                    ' written at address i*5: a 3-byte target address, a count of 5, a 3-byte EPR
                    ' address and a 2-byte length. Clearing the flag sends each entry once; when
                    ' none is left, execution falls through to the compress check.
                    If Not full_yükle Then
                        For i As Integer = 0 To 771

                            If yüklendi_blok(i) Then
                                yüklendi_blok(i) = False
                                ' Worked example: block 521 gives target 2605, sent as bytes 0,
                                ' 10, 45.
                                adr = i * 5 'Adres
                                dizi = BitConverter.GetBytes(adr)
                                SendTcpString &= Chr(dizi(2))
                                SendTcpString &= Chr(dizi(1))
                                SendTcpString &= Chr(dizi(0))
                                SendTcpString &= Chr(5)
                                adr = AnaSayfa.Blok_Epr_Adr(i, 0) 'Epr adres
                                dizi = BitConverter.GetBytes(adr)
                                SendTcpString &= Chr(dizi(2))
                                SendTcpString &= Chr(dizi(1))
                                SendTcpString &= Chr(dizi(0))
                                adr = AnaSayfa.Blok_Epr_Adr(i, 1) 'lenght epr
                                dizi = BitConverter.GetBytes(adr)
                                SendTcpString &= Chr(dizi(1))
                                SendTcpString &= Chr(dizi(0))

                                Exit Sub
                            End If
                        Next
                    Else

                        ' Full download: the whole table goes out in 16 frames of 49 entries (245
                        ' bytes each), and each frame's target address steps by 245. Case 2, for
                        ' example, writes at 0, 1, 234, which is 490.
                        Select Case blok_adr_cnt
                            Case 0
                                SendTcpString &= Chr(0) & Chr(0) & Chr(0) & Chr(245)
                                For i As Integer = 0 To 48
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 0) 'Epr adres
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(2)) & Chr(dizi(1)) & Chr(dizi(0))
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 1) 'lenght epr
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(1)) & Chr(dizi(0))
                                Next
                                blok_adr_cnt = 1
                                Exit Sub
                            Case 1
                                SendTcpString &= Chr(0) & Chr(0) & Chr(245) & Chr(245)
                                For i As Integer = 49 To 97
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 0) 'Epr adres
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(2)) & Chr(dizi(1)) & Chr(dizi(0))
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 1) 'lenght epr
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(1)) & Chr(dizi(0))
                                Next
                                blok_adr_cnt = 2
                                Exit Sub
                            Case 2
                                SendTcpString &= Chr(0) & Chr(1) & Chr(234) & Chr(245)
                                For i As Integer = 98 To 146
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 0) 'Epr adres
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(2)) & Chr(dizi(1)) & Chr(dizi(0))
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 1) 'lenght epr
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(1)) & Chr(dizi(0))
                                Next
                                blok_adr_cnt = 3
                                Exit Sub
                            Case 3
                                SendTcpString &= Chr(0) & Chr(2) & Chr(223) & Chr(245)
                                For i As Integer = 147 To 195
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 0) 'Epr adres
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(2)) & Chr(dizi(1)) & Chr(dizi(0))
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 1) 'lenght epr
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(1)) & Chr(dizi(0))
                                Next
                                blok_adr_cnt = 4
                                Exit Sub
                            Case 4
                                SendTcpString &= Chr(0) & Chr(3) & Chr(212) & Chr(245)
                                For i As Integer = 196 To 244
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 0) 'Epr adres
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(2)) & Chr(dizi(1)) & Chr(dizi(0))
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 1) 'lenght epr
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(1)) & Chr(dizi(0))
                                Next
                                blok_adr_cnt = 5
                                Exit Sub
                            Case 5
                                SendTcpString &= Chr(0) & Chr(4) & Chr(201) & Chr(245)
                                For i As Integer = 245 To 293
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 0) 'Epr adres
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(2)) & Chr(dizi(1)) & Chr(dizi(0))
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 1) 'lenght epr
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(1)) & Chr(dizi(0))
                                Next
                                blok_adr_cnt = 6
                                Exit Sub
                            Case 6
                                SendTcpString &= Chr(0) & Chr(5) & Chr(190) & Chr(245)
                                For i As Integer = 294 To 342
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 0) 'Epr adres
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(2)) & Chr(dizi(1)) & Chr(dizi(0))
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 1) 'lenght epr
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(1)) & Chr(dizi(0))
                                Next
                                blok_adr_cnt = 7
                                Exit Sub
                            Case 7
                                SendTcpString &= Chr(0) & Chr(6) & Chr(179) & Chr(245)
                                For i As Integer = 343 To 391
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 0) 'Epr adres
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(2)) & Chr(dizi(1)) & Chr(dizi(0))
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 1) 'lenght epr
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(1)) & Chr(dizi(0))
                                Next
                                blok_adr_cnt = 8
                                Exit Sub
                            Case 8
                                SendTcpString &= Chr(0) & Chr(7) & Chr(168) & Chr(245)
                                For i As Integer = 392 To 440
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 0) 'Epr adres
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(2)) & Chr(dizi(1)) & Chr(dizi(0))
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 1) 'lenght epr
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(1)) & Chr(dizi(0))
                                Next
                                blok_adr_cnt = 9
                                Exit Sub
                            Case 9
                                SendTcpString &= Chr(0) & Chr(8) & Chr(157) & Chr(245)
                                For i As Integer = 441 To 489
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 0) 'Epr adres
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(2)) & Chr(dizi(1)) & Chr(dizi(0))
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 1) 'lenght epr
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(1)) & Chr(dizi(0))
                                Next
                                blok_adr_cnt = 10
                                Exit Sub
                            Case 10
                                SendTcpString &= Chr(0) & Chr(9) & Chr(146) & Chr(245)
                                For i As Integer = 490 To 538
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 0) 'Epr adres
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(2)) & Chr(dizi(1)) & Chr(dizi(0))
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 1) 'lenght epr
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(1)) & Chr(dizi(0))
                                Next
                                blok_adr_cnt = 11
                                Exit Sub
                            Case 11
                                SendTcpString &= Chr(0) & Chr(10) & Chr(135) & Chr(245)

                                For i As Integer = 539 To 587
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 0) 'Epr adres
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(2)) & Chr(dizi(1)) & Chr(dizi(0))
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 1) 'lenght epr
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(1)) & Chr(dizi(0))
                                Next
                                blok_adr_cnt = 12
                                Exit Sub
                            Case 12
                                SendTcpString &= Chr(0) & Chr(11) & Chr(124) & Chr(245)
                                For i As Integer = 588 To 636
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 0) 'Epr adres
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(2)) & Chr(dizi(1)) & Chr(dizi(0))
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 1) 'lenght epr
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(1)) & Chr(dizi(0))
                                Next
                                blok_adr_cnt = 13
                                Exit Sub
                            Case 13
                                SendTcpString &= Chr(0) & Chr(12) & Chr(113) & Chr(245)
                                For i As Integer = 637 To 685
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 0) 'Epr adres
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(2)) & Chr(dizi(1)) & Chr(dizi(0))
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 1) 'lenght epr
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(1)) & Chr(dizi(0))
                                Next
                                blok_adr_cnt = 14
                                Exit Sub
                            Case 14
                                SendTcpString &= Chr(0) & Chr(13) & Chr(102) & Chr(245)
                                For i As Integer = 686 To 734
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 0) 'Epr adres
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(2)) & Chr(dizi(1)) & Chr(dizi(0))
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 1) 'lenght epr
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(1)) & Chr(dizi(0))
                                Next
                                blok_adr_cnt = 15
                                Exit Sub
                            Case 15
                                ' The last chunk covers blocks 735 to 770: 36 entries, so 180
                                ' bytes, written at 14*256 + 91 = 3675 = 15*245.
                                SendTcpString &= Chr(0) & Chr(14) & Chr(91) & Chr(180)
                                For i As Integer = 735 To 770
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 0) 'Epr adres
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(2)) & Chr(dizi(1)) & Chr(dizi(0))
                                    adr = AnaSayfa.Blok_Epr_Adr(i, 1) 'lenght epr
                                    dizi = BitConverter.GetBytes(adr)
                                    SendTcpString &= Chr(dizi(1)) & Chr(dizi(0))
                                Next
                                blok_adr_cnt = 16
                                Exit Sub
                        End Select
                    End If
                End If
                ' Only compress 9 or 10 go on to hardware data and the final command. A plain
                ' partial download (0) and the state after the final command (11) get message 34
                ' and an empty frame, which ends the download.
                If compress = 9 Or compress = 10 Then
                    ' Hardware data goes to address 3857 + hrd_adr_cnt, 200 characters per frame,
                    ' and the last frame carries the remainder. For 450 characters: 200 at 3857,
                    ' 200 at 4057, then 50 at 4257. The length byte fits because it never exceeds
                    ' 200.
                    If hard_yükle And hard_yükle_aktif < 1 Then
                        adr = 3857 + hrd_adr_cnt
                        dizi = BitConverter.GetBytes(adr)
                        SendTcpString &= Chr(dizi(2)) & Chr(dizi(1)) & Chr(dizi(0))

                        If (hrd_adr_cnt + 200) < hard_data.Length Then
                            SendTcpString &= Chr(200)
                            SendTcpString &= Mid(hard_data, hrd_adr_cnt + 1, 200)
                            hrd_adr_cnt += 200
                            Exit Sub
                        Else
                            SendTcpString &= Chr(hard_data.Length - hrd_adr_cnt)
                            SendTcpString &= Mid(hard_data, hrd_adr_cnt + 1, hard_data.Length - hrd_adr_cnt)
                            hrd_adr_cnt = hard_data.Length
                            hard_yükle_aktif = 1
                            Exit Sub
                        End If


                    Else
                        ' The serial timer is paused while the question is open, so ticks can't
                        ' process replies meanwhile. DownloadSimulator skips the question.
                        ' Declining ends with message 34.
                        If Not mod_rtu_or_tcp Then Poke_Timer.Enabled = False
                        If Not AnaSayfa.DownloadSimulator Then
                            If MsgBox(AnaSayfa.mesaj(33), MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                                mesaj = AnaSayfa.mesaj(34)
                                SendTcpString = ""
                                GoTo yazma
                            End If
                        End If

                        If SendTcpString = "" Then Exit Sub
                        ' At this point the frame is the header plus command 51, so dropping its
                        ' last character and appending 53, 1 turns it into that command. Serial
                        ' gets its CRC here because Seri_Gonder won't add one again. compress 11
                        ' makes the next call end the download.
                        SendTcpString = Mid(SendTcpString, 1, (SendTcpString.Length - 1))
                        SendTcpString &= Chr(53) & Chr(1)
                        If Not mod_rtu_or_tcp Then CRC_16()
                        compress = 11
                    End If
yazma:
                    If Not mod_rtu_or_tcp Then Poke_Timer.Enabled = True
                    Exit Sub
                Else
                    mesaj = AnaSayfa.mesaj(34)
                    SendTcpString = ""
                    Exit Sub
                End If
            End If
' The block is relocated once, on its first chunk; block 516 is never relocated or given a new
' address here.
blok_gonder:
            yukleme_yapıldı = True
            If Not yarım Then
                If down_bl_no <> 516 Then Blok_Adr_Yap()
            End If
            yarım = False
            ' Target is the block's EPR address + 8976 + down_byt_index, sent high byte first as 3
            ' bytes. The read-back uses the same 8976 offset.
            adr = AnaSayfa.Blok_Epr_Adr(down_bl_no, 0) + 8976 + down_byt_index
            dizi = BitConverter.GetBytes(adr)
            SendTcpString &= Chr(dizi(2))
            SendTcpString &= Chr(dizi(1))
            SendTcpString &= Chr(dizi(0))
            ' The count byte is the number of bytes remaining, capped at 245.
            adr = AnaSayfa.Blok_Epr_Adr(down_bl_no, 1) - down_byt_index
            If adr <= 245 Then
                dizi = BitConverter.GetBytes(adr)
                SendTcpString &= Chr(dizi(0))
            Else
                SendTcpString &= Chr(245)
            End If
            ' After 245 bytes the frame is cut and yarım is set. Example for a 600-byte block:
            ' bytes 0 to 244, then 245 to 489, then 110 bytes with count 110, after which
            ' down_byt_index returns to 0.
            For i As Integer = down_byt_index To AnaSayfa.Blok_Epr_Adr(down_bl_no, 1) - 1
                SendTcpString &= Chr(AnaSayfa.Blok_Epr_Data(down_bl_no, i))
                If i - down_byt_index >= 244 Then
                    yarım = True
                    down_byt_index = i + 1
                    Exit Sub
                End If
            Next
            down_byt_index = 0
        End If
    End Sub


    ''' <summary>
    ''' Places block down_bl_no at last_epr_adr and advances last_epr_adr by the block's length.
    ''' Blocks above 516 keep their bytes unchanged. Other blocks are walked as an instruction
    ''' stream: each opcode byte fixes the instruction's length and where its 3-byte address
    ''' operands lie, and adres_yap shifts those operands by the block's new base.
    ''' </summary>
    Public Sub Blok_Adr_Yap()
        AnaSayfa.Blok_Epr_Adr(down_bl_no, 0) = last_epr_adr
        If down_bl_no > 516 Then
            last_epr_adr += AnaSayfa.Blok_Epr_Adr(down_bl_no, 1)
            Exit Sub
        End If
        
        Dim a_i, i, bl_no As Integer
        Dim cmd_index As Byte
        Dim m As Integer = 0

        ' Blocks 260 to 515 start their instruction stream after 3 leading bytes.
        If down_bl_no > 259 And down_bl_no < 516 Then m = 3
        a_i = AnaSayfa.Blok_Epr_Adr(down_bl_no, 1) - 1

        ' The For adds 1 after each Case, so i += n makes an instruction n + 1 bytes long. Opcode
        ' 3, for example, has its operand at +5 and takes 9 bytes. Opcode 0 and any value without
        ' a Case advance one byte.
        For i = m To AnaSayfa.Blok_Epr_Adr(down_bl_no, 1) - 1
            cmd_index = AnaSayfa.Blok_Epr_Data(down_bl_no, i)
            Select Case AnaSayfa.Blok_Epr_Data(down_bl_no, i)
                Case 0
                Case 1 : adres_yap(i + 5) : adres_yap(i + 8) : i += 12
                Case 2 : adres_yap(i + 5) : adres_yap(i + 8) : i += 12
                Case 3 : adres_yap(i + 5) : i += 8
                Case 4 : adres_yap(i + 5) : i += 8
                Case 5 : adres_yap(i + 5) : i += 8
                Case 6 : adres_yap(i + 5) : adres_yap(i + 8) : i += 12
                Case 7 : adres_yap(i + 5) : adres_yap(i + 8) : i += 12
                Case 8 : adres_yap(i + 9) : adres_yap(i + 12) : i += 16
                Case 9 : adres_yap(i + 9) : adres_yap(i + 12) : i += 16
                Case 10 : adres_yap(i + 9) : adres_yap(i + 12) : i += 16
                Case 11 : adres_yap(i + 9) : adres_yap(i + 12) : i += 16
                Case 12 : adres_yap(i + 9) : adres_yap(i + 12) : i += 16
                Case 13 : adres_yap(i + 9) : adres_yap(i + 12) : i += 16
                Case 14 : adres_yap(i + 9) : adres_yap(i + 12) : i += 16
                Case 15 : adres_yap(i + 9) : adres_yap(i + 12) : i += 16
                Case 16 : adres_yap(i + 9) : adres_yap(i + 12) : i += 16
                Case 17 : adres_yap(i + 9) : adres_yap(i + 12) : i += 16
                Case 18 : adres_yap(i + 9) : adres_yap(i + 12) : i += 16
                Case 19 : adres_yap(i + 9) : adres_yap(i + 12) : i += 16
                Case 20 : adres_yap(i + 9) : adres_yap(i + 12) : i += 16
                Case 21 : adres_yap(i + 9) : adres_yap(i + 12) : i += 16
                Case 22 : adres_yap(i + 9) : adres_yap(i + 12) : i += 16
                Case 23 : adres_yap(i + 9) : adres_yap(i + 12) : i += 16
                Case 24 : adres_yap(i + 9) : adres_yap(i + 12) : i += 16
                Case 25 : adres_yap(i + 9) : adres_yap(i + 12) : i += 16

                Case 26 : adres_yap(i + 7) : i += 10
                Case 27 : adres_yap(i + 7) : i += 10
                Case 28 : adres_yap(i + 1) : adres_yap(i + 4) : i += 8
                Case 29 : adres_yap(i + 16) : i += 19
                Case 30 : adres_yap(i + 12) : i += 15
                Case 31 : adres_yap(i + 14) : i += 17
                Case 32 : adres_yap(i + 12) : i += 15
                Case 33 : adres_yap(i + 14) : i += 17
                Case 34 : adres_yap(i + 9) : i += 12
                Case 35 : adres_yap(i + 9) : i += 12
                Case 36 : adres_yap(i + 12) : i += 15
                Case 37 : adres_yap(i + 14) : i += 17
                Case 38 : adres_yap(i + 12) : i += 15
                Case 39 : adres_yap(i + 14) : i += 17
                Case 40 : adres_yap(i + 9) : i += 12
                Case 41 : adres_yap(i + 9) : i += 12
                Case 42 : adres_yap(i + 12) : i += 15
                Case 43 : adres_yap(i + 14) : i += 17
                Case 44 : adres_yap(i + 12) : i += 15
                Case 45 : adres_yap(i + 14) : i += 17
                Case 46 : adres_yap(i + 9) : i += 12
                Case 47 : adres_yap(i + 9) : i += 12
                Case 48 : adres_yap(i + 9) : i += 12
                Case 49 : adres_yap(i + 14) : i += 17
                Case 50 : adres_yap(i + 14) : i += 17

                Case 51 : adres_yap(i + 18) : i += 21
                Case 52 : adres_yap(i + 10) : i += 13
                Case 53 : adres_yap(i + 10) : i += 13
                Case 54 : adres_yap(i + 2) : i += 5
                ' Variable length: the byte at i + 2 adds to both the operand offset and the
                ' length. With 4 there, the operand is at i + 7 and the instruction takes 11
                ' bytes.
                Case 55 : bl_no = AnaSayfa.Blok_Epr_Data(down_bl_no, i + 2) : adres_yap(i + 3 + bl_no) : i += 6 + bl_no

                Case 56 : adres_yap(i + 7) : i += 10
                Case 57 : adres_yap(i + 7) : i += 10
                Case 58 : adres_yap(i + 7) : i += 10
                Case 59 : adres_yap(i + 12) : i += 15
                Case 60 : adres_yap(i + 12) : i += 15
                Case 61 : adres_yap(i + 12) : i += 15
                Case 62 : adres_yap(i + 12) : i += 15
                Case 63 : adres_yap(i + 12) : i += 15
                Case 64 : adres_yap(i + 12) : i += 15
                Case 65 : adres_yap(i + 12) : i += 15
                Case 66 : adres_yap(i + 12) : i += 15
                Case 67 : adres_yap(i + 12) : i += 15
                Case 68 : adres_yap(i + 12) : i += 15
                Case 69 : adres_yap(i + 12) : i += 15
                Case 70 : adres_yap(i + 12) : i += 15
                Case 71 : adres_yap(i + 12) : i += 15
                Case 72 : adres_yap(i + 12) : i += 15
                Case 73 : adres_yap(i + 12) : i += 15
                Case 74 : adres_yap(i + 12) : i += 15
                Case 75 : adres_yap(i + 12) : i += 15
                Case 76 : adres_yap(i + 12) : i += 15
                Case 77 : adres_yap(i + 12) : i += 15
                Case 78 : adres_yap(i + 12) : i += 15
                Case 79 : adres_yap(i + 12) : i += 15

                Case 80 : adres_yap(i + 7) : i += 10
                Case 81 : adres_yap(i + 7) : i += 10
                Case 82 : adres_yap(i + 7) : i += 10
                Case 83 : adres_yap(i + 7) : i += 10
                Case 84 : adres_yap(i + 7) : i += 10
                Case 85 : adres_yap(i + 7) : i += 10
                Case 86 : adres_yap(i + 7) : i += 10
                Case 87 : adres_yap(i + 7) : i += 10
                Case 88 : adres_yap(i + 7) : i += 10
                Case 89 : adres_yap(i + 7) : i += 10
                Case 90 : adres_yap(i + 7) : i += 10
                Case 91 : adres_yap(i + 7) : i += 10
                Case 92 : adres_yap(i + 7) : i += 10
                Case 93 : adres_yap(i + 7) : i += 10
                Case 94 : adres_yap(i + 7) : i += 10
                Case 95 : adres_yap(i + 7) : i += 10
                Case 96 : adres_yap(i + 7) : i += 10
                Case 97 : adres_yap(i + 7) : i += 10
                Case 98 : adres_yap(i + 14) : i += 17
                Case 99 : adres_yap(i + 14) : i += 17
                Case 100 : adres_yap(i + 14) : i += 17
                Case 101 : adres_yap(i + 27) : i += 30
                Case 102 : adres_yap(i + 47) : i += 50

                Case 103 : adres_yap(i + 25) : i += 28
                Case 104 : adres_yap(i + 22) : i += 25
                Case 105 : adres_yap(i + 7) : i += 10
                Case 106 : adres_yap(i + 7) : i += 10
                Case 253 : adres_yap(i + 1) : i += 4
                Case 254 : adres_yap(i + 1) : i += 4
                ' Opcode 255 takes two bytes and has no operand.
                Case 255 : i += 1


                Case 107 : adres_yap(i + 13) : i += 16
                Case 108 : adres_yap(i + 13) : i += 16
                Case 109 : adres_yap(i + 9) : adres_yap(i + 12) : i += 16
                Case 110 : adres_yap(i + 9) : adres_yap(i + 12) : i += 16
                Case 111 : adres_yap(i + 10) : i += 13
                Case 112 : adres_yap(i + 10) : i += 13
                Case 113 : adres_yap(i + 10) : i += 13
                Case 114 : adres_yap(i + 17) : i += 20
                Case 115 : adres_yap(i + 17) : i += 20
                Case 116 : adres_yap(i + 17) : i += 20
                Case 117 : adres_yap(i + 7) : i += 10
                Case 118 : adres_yap(i + 7) : i += 10
                Case 119 : adres_yap(i + 12) : i += 15
                Case 120 : adres_yap(i + 14) : i += 17
                Case 121 : adres_yap(i + 12) : i += 15
                Case 122 : adres_yap(i + 14) : i += 17
                Case 123 : adres_yap(i + 55) : i += 58
                Case 124 : adres_yap(i + 61) : i += 64
                Case 125 : adres_yap(i + 42) : i += 45
                Case 126 : adres_yap(i + 35) : i += 38
                Case 127 : adres_yap(i + 51) : i += 54
                Case 128 : adres_yap(i + 53) : i += 56
                Case 129 : adres_yap(i + 27) : i += 30
                Case 130 : adres_yap(i + 35) : i += 38
                Case 131 : adres_yap(i + 21) : i += 24
                Case 132 : adres_yap(i + 45) : i += 48
                Case 133 : adres_yap(i + 41) : i += 44
                Case 134 : adres_yap(i + 12) : i += 15
                Case 135 : adres_yap(i + 12) : i += 15
                Case 136 : adres_yap(i + 77) : i += 80
                Case 137 : adres_yap(i + 76) : i += 79
                Case 138 : adres_yap(i + 38) : i += 41
                Case 139 : adres_yap(i + 14) : i += 17
                Case 140 : adres_yap(i + 24) : i += 27
                Case 141 : adres_yap(i + 24) : i += 27
                Case 142 : adres_yap(i + 24) : i += 27
                Case 143 : adres_yap(i + 27) : i += 30
                Case 144 : adres_yap(i + 20) : i += 23
                Case 145 : adres_yap(i + 18) : i += 21
                Case 146 : adres_yap(i + 24) : i += 27
                Case 147 : adres_yap(i + 14) : i += 17
                Case 148 : adres_yap(i + 19) : i += 22
                Case 149 : adres_yap(i + 10) : i += 13
                Case 150 : adres_yap(i + 18) : i += 21
                Case 151 : adres_yap(i + 28) : i += 31
                Case 152 : adres_yap(i + 28) : i += 31
                Case 153 : adres_yap(i + 13) : i += 16
                Case 154 : adres_yap(i + 13) : i += 16
            End Select

        Next
        ' Runs after every adres_yap call, so operands are shifted by this block's own start
        ' address, not by the next free one.
        last_epr_adr += AnaSayfa.Blok_Epr_Adr(down_bl_no, 1)

    End Sub
    ''' <summary>
    ''' Reads the 3-byte operand at adr, high byte first, adds last_epr_adr and writes back the low
    ''' 24 bits in the same order. Example: bytes 0, 0, 16 with last_epr_adr 1024 give 1040, written
    ''' as 0, 4, 16.
    ''' </summary>
    Public Sub adres_yap(ByVal adr As Integer)
        Dim dizi(3) As Byte
        dizi(2) = AnaSayfa.Blok_Epr_Data(down_bl_no, adr)
        dizi(1) = AnaSayfa.Blok_Epr_Data(down_bl_no, adr + 1)
        dizi(0) = AnaSayfa.Blok_Epr_Data(down_bl_no, adr + 2)

        Dim deg As Integer = BitConverter.ToUInt32(dizi, 0)
        deg += last_epr_adr
        dizi = BitConverter.GetBytes(deg)
        AnaSayfa.Blok_Epr_Data(down_bl_no, adr) = dizi(2)
        AnaSayfa.Blok_Epr_Data(down_bl_no, adr + 1) = dizi(1)
        AnaSayfa.Blok_Epr_Data(down_bl_no, adr + 2) = dizi(0)

    End Sub
    ''' <summary>
    ''' Performs one request/reply exchange on a pool thread and reports the outcome in Yaz_Okey,
    ''' which TcpAlBitti reads. Failures jump to Tcp_hata, which either leaves a resend or aborts.
    ''' The handshake reply and the read-back replies also set up the next frame or phase.
    ''' </summary>
    Private Sub TcpRead()
        Try
            Dim dizi(3) As Byte
            Dim son_db As Byte
            Yaz_Okey = 0
            If Not Tcpilk Then
                client.Close()
                client = New Net.Sockets.TcpClient
                ' Connects with a wait bounded by AnaSayfa.TimeOut; a time-out counts as a failed
                ' attempt, and the next retry reconnects.
                Dim asyncResult As IAsyncResult = client.BeginConnect(AnaSayfa.IpAdr, AnaSayfa.TcpPort, Nothing, Nothing)
                Dim success As Boolean = asyncResult.AsyncWaitHandle.WaitOne(AnaSayfa.TimeOut, True)

                If Not success Then GoTo Tcp_hata
                ' A refused connection returns at once here (on Windows only after about a second), so the
                ' retries would end before the simulator's Java listens: a refusal waits out the time-out.
                If Not client.Connected Then Thread.Sleep(AnaSayfa.TimeOut) : GoTo Tcp_hata
                client.ReceiveTimeout = AnaSayfa.TimeOut
                client.SendTimeout = AnaSayfa.TimeOut

                stream = client.GetStream
                stream.ReadTimeout = AnaSayfa.TimeOut
                stream.WriteTimeout = AnaSayfa.TimeOut
                Tcpilk = True
            End If
            ' An empty frame means SorguYap finished: 3 makes TcpAlBitti close the socket.
            If SendTcpString = "" Then
                Yaz_Okey = 3
                Exit Sub
            End If

            If TransactionIdentifier < 255 Then
                TransactionIdentifier += 1
            Else
                TransactionIdentifier = 0
            End If
            ' Fills the header: byte 0 is the transaction id, and bytes 1 and 2 hold the total
            ' frame length, high byte first. The 8-byte handshake gets 0, 8.
            Dim btr_array As Byte() = Encoding.Default.GetBytes(SendTcpString)
            Dim dizi1(1) As Byte
            Dim strg_lngt As UShort = btr_array.Length
            dizi1 = BitConverter.GetBytes(strg_lngt)
            btr_array(0) = TransactionIdentifier
            btr_array(1) = dizi1(1)
            btr_array(2) = dizi1(0)

            stream.Write(btr_array, 0, btr_array.Length)

            ' Buffer to store the response bytes.
            Dim Data() As Byte
            ' The buffer is the socket's receive buffer size; the read loop stops when the buffer
            ' is full.
            ReDim Data(client.ReceiveBufferSize - 1)

            ' Read the first batch of the TcpServer response bytes.
            Dim bytes As Integer = 0
            ' Pause between reads: TimeOut/100 clamped to 5..50 ms. TimeOut 1000 gives 10 ms, 200
            ' gives 5 and 10000 gives 50.
            Dim okuma_periyot_mlisn As Integer = AnaSayfa.TimeOut / 100.0
            If okuma_periyot_mlisn < 5 Then okuma_periyot_mlisn = 5
            If okuma_periyot_mlisn > 50 Then okuma_periyot_mlisn = 50
            ' Keeps reading while more data arrives within one pause. A Read that times out
            ' throws, and the Catch treats that as a failed attempt.
            Do
                bytes += stream.Read(Data, bytes, Data.Length - bytes)
                Thread.Sleep(okuma_periyot_mlisn)
            Loop While stream.DataAvailable AndAlso bytes < Data.Length
            ' Handshake reply: byte 0 is the id, 6 and 7 echo the address and command, 8 to 10
            ' hold the PLC's next free address, 11 the type, 12 the version, 13 the password flag,
            ' 14 to 21 the password and 22 the flag asked about with mesaj(39). The reply must be
            ' at least 26 bytes.
            If last_epr_adr = 0 Then
                If Not Data(0) = TransactionIdentifier Then GoTo Tcp_hata
                If Not Data(6) = btr_array(6) Then GoTo Tcp_hata
                If Not Data(7) = btr_array(7) Then GoTo Tcp_hata
                If bytes < 26 Then GoTo Tcp_hata
                ' A type or version mismatch is fatal (Yaz_Okey 2) rather than retried.
                If Not Data(11) = AnaSayfa.plc_tip Then
                    Yaz_Okey = 2
                    MsgBox(AnaSayfa.mesaj(35))
                    Exit Sub
                End If
                If Data(12) > AnaSayfa.plc_ver Then
                    Yaz_Okey = 2
                    MsgBox(AnaSayfa.mesaj(36))
                    Exit Sub
                ElseIf Data(12) < AnaSayfa.plc_ver Then
                    Yaz_Okey = 2
                    MsgBox(AnaSayfa.mesaj(246))
                    Exit Sub
                End If

                dizi(2) = Data(8)
                dizi(1) = Data(9)
                dizi(0) = Data(10)
                last_epr_adr = BitConverter.ToUInt32(dizi, 0)
                ' Addresses below 1024 are raised to 1024, the same base the full download
                ' restarts from.
                If last_epr_adr < 1024 Then last_epr_adr = 1024
                ' Each nonzero password byte must equal the character at the same position of
                ' password; zero bytes match anything. An exception during the comparison counts
                ' as a mismatch, and HataSayac = 4 makes Tcp_hata abort at once.
                If Not Data(13) = 0 Then
                    Try
                        If Data(14) > 0 Then If Data(14) <> Asc(Mid(password, 1, 1)) Then GoTo pas_hata

                        If Data(15) > 0 Then
                            If Data(15) <> Asc(Mid(password, 2, 1)) Then GoTo pas_hata
                        End If
                        If Data(16) > 0 Then
                            If Data(16) <> Asc(Mid(password, 3, 1)) Then GoTo pas_hata
                        End If
                        If Data(17) > 0 Then
                            If Data(17) <> Asc(Mid(password, 4, 1)) Then GoTo pas_hata
                        End If
                        If Data(18) > 0 Then
                            If Data(18) <> Asc(Mid(password, 5, 1)) Then GoTo pas_hata
                        End If
                        If Data(19) > 0 Then
                            If Data(19) <> Asc(Mid(password, 6, 1)) Then GoTo pas_hata
                        End If
                        If Data(20) > 0 Then
                            If Data(20) <> Asc(Mid(password, 7, 1)) Then GoTo pas_hata
                        End If
                        If Data(21) > 0 Then
                            If Data(21) <> Asc(Mid(password, 8, 1)) Then GoTo pas_hata
                        End If
                        GoTo tmm
pas_hata:
                        MessageBox.Show(AnaSayfa.mesaj(37), AnaSayfa.mesaj(38))
                        HataSayac = 4
                        GoTo Tcp_hata

                    Catch myerror As Exception
                        HataSayac = 4
                        MessageBox.Show(AnaSayfa.mesaj(37), AnaSayfa.mesaj(38))
                        GoTo Tcp_hata
                    End Try
tmm:
                End If

                ' Full or hardware download restarts placement at 1024, with compress 10. If byte
                ' 22 is nonzero and the user agrees, command 53/3 is queued while Yaz_Okey stays
                ' 0, so TcpAlBitti sends this preset frame instead of calling SorguYap. Declining
                ' aborts.
                If full_yükle Or hard_yükle Then
                    If Not Data(22) = 0 Then
                        If MsgBox(AnaSayfa.mesaj(39), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            last_epr_adr = 1024
                            compress = 10
                            progres_compress = True
                            SendTcpString = Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(AnaSayfa.PlcAdres)
                            SendTcpString &= Chr(53) & Chr(3)
                            HataSayac = 0
                            Exit Sub
                        Else
                            HataSayac = 4
                            GoTo Tcp_hata
                        End If
                    Else
                        last_epr_adr = 1024
                        compress = 10
                        progres_compress = True
                        Yaz_Okey = 1
                        Exit Sub
                    End If
                End If
                ' Partial download that would pass plc_mem_size: with consent it turns into a full
                ' download after reading back the data blocks already in the PLC. Byte 22 decides
                ' whether command 53/3 is sent first (compress 1) or the read-back starts
                ' directly.
                If last_epr_adr + Top_Byte_Sayısı > AnaSayfa.plc_mem_size Then
                    progres_compress = True
                    If MsgBox(AnaSayfa.mesaj(40), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        If Data(22) = 0 Then
                            compress = 1
                            GoTo mem_over
                        End If

                        If MsgBox(AnaSayfa.mesaj(39), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            compress = 1
                            SendTcpString = Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(AnaSayfa.PlcAdres)
                            SendTcpString &= Chr(53) & Chr(3) 'Compres data komut
                            HataSayac = 0
                            Exit Sub
                        Else
                            HataSayac = 4
                            GoTo Tcp_hata
                        End If
                    Else
                        HataSayac = 4
                        GoTo Tcp_hata
                    End If


                Else
                    Yaz_Okey = 1
                    HataSayac = 0
                    Exit Sub
                End If
            Else
                ' Ordinary write replies must echo the id, bytes 6 to 8 and, for compress 0 or 9,
                ' the 3 address bytes 9 to 11. Phases 10 and 11 need only 9 bytes.
                If compress = 0 Or compress >= 9 Then
                    If Not Data(0) = TransactionIdentifier Then GoTo Tcp_hata
                    If Not Data(6) = btr_array(6) Then GoTo Tcp_hata
                    If Not Data(7) = btr_array(7) Then GoTo Tcp_hata
                    If Not Data(8) = btr_array(8) Then GoTo Tcp_hata
                    If compress >= 10 Then
                        If bytes < 9 Then GoTo Tcp_hata
                    Else
                        If bytes < 11 Then GoTo Tcp_hata
                        If Not Data(9) = btr_array(9) Then GoTo Tcp_hata
                        If Not Data(10) = btr_array(10) Then GoTo Tcp_hata
                        If Not Data(11) = btr_array(11) Then GoTo Tcp_hata
                    End If

                    Yaz_Okey = 1
                    HataSayac = 0
                    Exit Sub
                ElseIf compress > 0 Then
                    If Not Data(0) = TransactionIdentifier Then GoTo Tcp_hata
                    If Not Data(6) = btr_array(6) Then GoTo Tcp_hata
                    If Not Data(7) = btr_array(7) Then GoTo Tcp_hata
                    If Not Data(8) = 3 And Not Data(8) = 0 Then GoTo Tcp_hata 'dijital compress
                    ' A DB content reply must hold all the bytes its count announces.
                    If compress = 8 AndAlso bytes < 12 + CInt(Data(11)) Then GoTo Tcp_hata
                    progresval += 1
                    Select Case compress
                        Case 1
                            If bytes < 9 Then GoTo Tcp_hata
                            GoTo mem_over
                        Case 2
                            If bytes < 257 Then GoTo Tcp_hata
                            ' A map reply holds 49 five-byte entries from byte 12, each a 3-byte
                            ' address and a 2-byte length. It needs 12 + 245 = 257 bytes. This
                            ' chunk fills DB 1 to 49, and later chunks fill 50 to 98, and so on.
                            For snc = 0 To 48
                                dizi(2) = Data(12 + (snc * 5))
                                dizi(1) = Data(13 + (snc * 5))
                                dizi(0) = Data(14 + (snc * 5))
                                Dim ikil As UInt32 = BitConverter.ToUInt32(dizi, 0)
                                db_map(0, snc + 1) = ikil
                                dizi(2) = 0
                                dizi(1) = Data(15 + (snc * 5))
                                dizi(0) = Data(16 + (snc * 5))
                                ikil = BitConverter.ToUInt32(dizi, 0)
                                db_map(1, snc + 1) = ikil
                            Next
                            compress = 3
                            SendTcpString = Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(AnaSayfa.PlcAdres)
                            ' Each map request reads the next 245 bytes of the PLC's address
                            ' table: 0, 11, 14 is 2830, which is 245 past the first request.
                            SendTcpString &= Chr(52) & Chr(0) & Chr(11) & Chr(14) & Chr(245) 'Compres data komut
                        Case 3
                            If bytes < 257 Then GoTo Tcp_hata
                            For snc = 0 To 48
                                dizi(2) = Data(12 + (snc * 5) + 0)
                                dizi(1) = Data(13 + (snc * 5) + 0)
                                dizi(0) = Data(14 + (snc * 5) + 0)
                                Dim ikil As UInt32 = BitConverter.ToUInt32(dizi, 0)
                                db_map(0, snc + 50) = ikil
                                dizi(2) = 0
                                dizi(1) = Data(15 + (snc * 5) + 0)
                                dizi(0) = Data(16 + (snc * 5) + 0)
                                ikil = BitConverter.ToUInt32(dizi, 0)
                                db_map(1, snc + 50) = ikil
                            Next
                            compress = 4
                            SendTcpString = Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(AnaSayfa.PlcAdres)
                            SendTcpString &= Chr(52) & Chr(0) & Chr(12) & Chr(3) & Chr(245) 'Compres data komut
                        Case 4
                            If bytes < 257 Then GoTo Tcp_hata
                            For snc = 0 To 48
                                dizi(2) = Data(12 + (snc * 5) + 0)
                                dizi(1) = Data(13 + (snc * 5) + 0)
                                dizi(0) = Data(14 + (snc * 5) + 0)
                                Dim ikil As UInt32 = BitConverter.ToUInt32(dizi, 0)
                                db_map(0, snc + 99) = ikil
                                dizi(2) = 0
                                dizi(1) = Data(15 + (snc * 5) + 0)
                                dizi(0) = Data(16 + (snc * 5) + 0)
                                ikil = BitConverter.ToUInt32(dizi, 0)
                                db_map(1, snc + 99) = ikil
                            Next
                            compress = 5
                            SendTcpString = Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(AnaSayfa.PlcAdres)
                            SendTcpString &= Chr(52) & Chr(0) & Chr(12) & Chr(248) & Chr(245) 'Compres data komut
                        Case 5
                            If bytes < 257 Then GoTo Tcp_hata
                            For snc = 0 To 48
                                dizi(2) = Data(12 + (snc * 5) + 0)
                                dizi(1) = Data(13 + (snc * 5) + 0)
                                dizi(0) = Data(14 + (snc * 5) + 0)
                                Dim ikil As UInt32 = BitConverter.ToUInt32(dizi, 0)
                                db_map(0, snc + 148) = ikil
                                dizi(2) = 0
                                dizi(1) = Data(15 + (snc * 5) + 0)
                                dizi(0) = Data(16 + (snc * 5) + 0)
                                ikil = BitConverter.ToUInt32(dizi, 0)
                                db_map(1, snc + 148) = ikil

                            Next
                            compress = 6
                            SendTcpString = Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(AnaSayfa.PlcAdres)
                            SendTcpString &= Chr(52) & Chr(0) & Chr(13) & Chr(237) & Chr(245) 'Compres data komut
                        Case 6
                            If bytes < 257 Then GoTo Tcp_hata
                            For snc = 0 To 48
                                dizi(2) = Data(12 + (snc * 5) + 0)
                                dizi(1) = Data(13 + (snc * 5) + 0)
                                dizi(0) = Data(14 + (snc * 5) + 0)
                                Dim ikil As UInt32 = BitConverter.ToUInt32(dizi, 0)
                                db_map(0, snc + 197) = ikil
                                dizi(2) = 0
                                dizi(1) = Data(15 + (snc * 5) + 0)
                                dizi(0) = Data(16 + (snc * 5) + 0)
                                ikil = BitConverter.ToUInt32(dizi, 0)
                                db_map(1, snc + 197) = ikil
                            Next
                            compress = 7
                            SendTcpString = Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(AnaSayfa.PlcAdres)
                            ' The last map chunk is 45 bytes, 9 entries for DB 246 to 254, so its
                            ' reply needs 12 + 45 = 57 bytes.
                            SendTcpString &= Chr(52) & Chr(0) & Chr(14) & Chr(226) & Chr(45) 'Compres data komut
                        Case 7
                            If bytes < 57 Then GoTo Tcp_hata
                            For snc = 0 To 8
                                dizi(2) = Data(12 + (snc * 5) + 0)
                                dizi(1) = Data(13 + (snc * 5) + 0)
                                dizi(0) = Data(14 + (snc * 5) + 0)
                                Dim ikil As UInt32
                                ikil = BitConverter.ToUInt32(dizi, 0)
                                db_map(0, snc + 246) = ikil
                                dizi(2) = 0
                                dizi(1) = Data(15 + (snc * 5) + 0)
                                dizi(0) = Data(16 + (snc * 5) + 0)
                                ikil = BitConverter.ToUInt32(dizi, 0)
                                db_map(1, snc + 246) = ikil
                            Next
                            GoTo mr_adj
                        Case 8
                            GoTo b_adj
                        Case 9
                            GoTo yaz_bitti
                    End Select
                    GoTo memadj
mem_over:
                    full_yükle = True
                    compress = 2
                    SendTcpString = Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(AnaSayfa.PlcAdres)
                    ' The first map read starts at 10*256 + 25 = 2585 = 517*5, the table entry
                    ' SorguYap writes for block 517, which the read-back treats as DB 1 (block i +
                    ' 516).
                    SendTcpString &= Chr(52) & Chr(0) & Chr(10) & Chr(25) & Chr(245) 'Compres data komut
                    GoTo memadj
b_adj:
                    progresval += 1
' Builds the next content read: the first DB from last_db_no on that has remaining length, a
' nonempty editor block i + 516 and no "DB i" entry in yükle_blok. It reads up to 245 bytes at
' db_map(0, i) + 8976 and advances the map, so a 600-byte DB takes reads of 245, 245 and 110.
mr_adj:
                    SendTcpString = Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(AnaSayfa.PlcAdres)
                    SendTcpString &= Chr(52)
                    For i As Integer = last_db_no To 254
                        If db_map(1, i) > 0 Then
                            If AnaSayfa.Blok_Epr_Adr(i + 516, 1) > 0 Then
                                Dim blk_sira As Integer = -1
                                blk_sira = Array.IndexOf(yükle_blok, "DB " & i)

                                If blk_sira = -1 Then
                                    dizi = BitConverter.GetBytes(db_map(0, i) + 8976)
                                    SendTcpString &= Chr(dizi(2))
                                    SendTcpString &= Chr(dizi(1))
                                    SendTcpString &= Chr(dizi(0))

                                    If db_map(1, i) > 245 Then
                                        SendTcpString &= Chr(245)  'max olan 244 byte data yazdırılıyor
                                        db_map(1, i) -= 245
                                        db_map(0, i) += 245
                                    Else
                                        dizi = BitConverter.GetBytes(db_map(1, i))
                                        SendTcpString &= Chr(dizi(0))

                                        db_map(1, i) = 0
                                    End If
                                    son_db = i
                                    GoTo donme
                                End If
                            End If
                        End If
                    Next
                    ' With no DB left: if this was the first pass (compress 7), nothing was read
                    ' and the read-back ends at once. Otherwise compress 9 is set and the last
                    ' reply is still stored below.
                    If compress = 7 Then compress = 9 : GoTo yaz_bitti
                    compress = 9
donme:
                    ' The first content request has no data to store yet; compress 8 marks that
                    ' the following replies carry data.
                    If compress = 7 Then last_db_no = son_db : compress = 8 : Exit Sub
                End If
                ' Stores the reply data into block last_db_no + 516 at last_db_byt_no. This comes
                ' after the next request is built, so son_db already names the next DB; when it
                ' differs, the write position restarts at 0 for that DB.
                For i As Integer = 0 To Data(11) - 1
                    AnaSayfa.Blok_Epr_Data(last_db_no + 516, last_db_byt_no) = Data(i + 12)
                    last_db_byt_no += 1
                Next
                If Not last_db_no = son_db Then
                    last_db_byt_no = 0
                    last_db_no = son_db

                End If
                ' Read-back finished: Yaz_Okey 4 stops the TCP chain, and Poke_Timer sees compress
                ' 9 and starts the download proper.
                If compress = 9 Then
yaz_bitti:
                    Yaz_Okey = 4
                End If
memadj:
                HataSayac = 0
                Exit Sub
            End If
        Catch myerror As Exception 'Tcp portu çekmek koparılmış
            GoTo Tcp_hata
        End Try
        Exit Sub
' Below the limit, Yaz_Okey stays 0 and the same frame is resent with a new id. Starting from 0,
' four failures raise HataSayac to 4 and the fifth sets the fatal code 2.
Tcp_hata:
        If HataSayac > 3 Then
            Yaz_Okey = 2
        Else : HataSayac += 1

        End If

    End Sub

    ''' <summary>
    ''' Completion callback of each TcpRead: restarts the exchange for codes 0 and 1, closes the
    ''' socket for 2 and 3, and leaves code 4 to Poke_Timer.
    ''' </summary>
    Private Sub TcpAlBitti(ByVal Result As IAsyncResult)
        If Not Visible Then Exit Sub
        Select Case Yaz_Okey
            Case 0
                TcpRcv2 = AddressOf TcpRead
                TcpRcv2.BeginInvoke(AddressOf TcpAlBitti, Nothing)
            Case 1
                SorguYap()
                TcpRcv2 = AddressOf TcpRead
                TcpRcv2.BeginInvoke(AddressOf TcpAlBitti, Nothing)
            Case 2 'Hata var
                mesaj = AnaSayfa.mesaj(41)
                Close_Tcp()
            Case 3
                Close_Tcp()
            Case 4 'End 


        End Select

    End Sub
    ''' <summary>
    ''' Errors are ignored because stream is Nothing until a connection succeeds. The Yaz_Okey
    ''' mapping keeps 2 distinguishable as 6, so Poke_Timer can tell a normal end (5) from an error
    ''' end.
    ''' </summary>
    Public Sub Close_Tcp()
        Try
            stream.Close()
        Catch myerror As Exception

        End Try
        Try
            client.Close()
        Catch myerror As Exception

        End Try
        If Yaz_Okey <> 2 Then
            Yaz_Okey = 5
        Else : Yaz_Okey = 6
        End If
    End Sub

    ''' <summary>
    ''' Builds and sends the next serial frame with its CRC. Returns True when SorguYap produced
    ''' nothing, which callers treat as download complete.
    ''' </summary>
    Function Seri_Gonder()
        SorguYap()
        If SendTcpString = "" Then Return True
        CRC_16()
        oku = ""
        SerialPort1.Write(SendTcpString)
        Return False
    End Function
    ''' <summary>
    ''' Runs on the UI thread. It blinks the LED pictures, recomputes the progress maximum on
    ''' request and, on serial, detects the end of a reply. On TCP it performs the read-back
    ''' hand-off and mirrors the worker's mesaj and Yaz_Okey into the controls.
    ''' </summary>
    Private Sub Poke_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Poke_Timer.Tick
        Try
            ' Swaps PictureBox1 and PictureBox2 once every six SorguYap calls.
            If Com_led_on > 5 Then
                If Not PictureBox1.Visible Then
                    PictureBox1.Visible = True
                    PictureBox2.Visible = False
                Else
                    PictureBox1.Visible = False
                    PictureBox2.Visible = True
                End If
                Com_led_on = 0
            End If
            If progres_compress Then
                progres_compress = False

                If compress = 10 Then '=10 progresbar yeni atyıyor adres comprece blok adreslerini lıstbox1 deki yapıyor

                    Dim yeni_blok(Download_Manager.DataGridView1.RowCount - 1) As String
                    For dn_i = 0 To Download_Manager.DataGridView1.RowCount - 1
                        Dim degerler() As String = Split(Download_Manager.DataGridView1.Rows.Item(dn_i).Cells(0).Value, " ")

                        If degerler.Length > 1 Then
                            yeni_blok(dn_i) = degerler(0) & " " & degerler(1)
                        Else : yeni_blok(dn_i) = degerler(0)
                        End If
                    Next
                    yükle_blok = yeni_blok
                    ProgressBar1.Maximum = Download_Manager.DataGridView1.RowCount + 24
                Else
                    ProgressBar1.Maximum = Download_Manager.DataGridView1.RowCount + 24 + AnaSayfa.TreeView1.Nodes(0).Nodes(6).Nodes.Count * 2
                End If
            End If

            ' A serial reply counts as complete when a tick brings no new characters. An empty oku
            ' at that point counts as a missed reply, for the retry logic in Seri_Hata.
            If Not mod_rtu_or_tcp Then
                Dim ikil As String = SerialPort1.ReadExisting()
                If ikil = "" Then
                    If oku = "" Then Seri_Hata(False) : Exit Sub
                    Seri_Download()
                    If ProgressBar1.Value < ProgressBar1.Maximum Then If progresval < ProgressBar1.Maximum Then ProgressBar1.Value = progresval
                    Exit Sub
                End If
                oku &= ikil
            Else
                ' TCP hand-off after the read-back: reloads the full block list, restarts
                ' placement at 1024 and restarts the exchange chain. compress 10 then keeps this
                ' branch from running again.
                If compress = 9 Then 'blok adres gondermek icin
                    ReDim yükle_blok(Download_Manager.DataGridView1.RowCount - 1)
                    For dn_i = 0 To Download_Manager.DataGridView1.RowCount - 1
                        Dim degerler() As String = Split(Download_Manager.DataGridView1.Rows.Item(dn_i).Cells(0).Value, " ")

                        If degerler.Length > 1 Then
                            yükle_blok(dn_i) = degerler(0) & " " & degerler(1)
                        Else : yükle_blok(dn_i) = degerler(0)
                        End If
                    Next
                    last_epr_adr = 1024
                    SorguYap()
                    TcpRcv2 = AddressOf TcpRead
                    TcpRcv2.BeginInvoke(AddressOf TcpAlBitti, Nothing)
                    compress = 10
                End If
                If progresval < ProgressBar1.Maximum Then ProgressBar1.Value = progresval
                TextBox1.Text = mesaj
                ' Normal end (Close_Tcp gave 5): enables OK and fills the bar.
                If Yaz_Okey = 5 Then 'Data kopyalama bitti
                    PictureBox1.Visible = True
                    PictureBox2.Visible = False
                    OK_Button.Enabled = True
                    Poke_Timer.Enabled = False
                    ProgressBar1.Value = ProgressBar1.Maximum
                    ' With DownloadSimulator the dialog closes itself. It then takes the port,
                    ' address and password from the semicolon-separated fields of DataGridView10's
                    ' first row; the port is field 16 or 30 depending on the first field's prefix.
                    If AnaSayfa.DownloadSimulator Then
                        OK_Button.PerformClick()
                        Dim degerler() As String = Split(AnaSayfa.DataGridView10.Rows.Item(0).Cells(0).Value, ";")
                        If degerler(0).StartsWith("Raspberry") Then
                            AnaSayfa.TcpPort = degerler(16)
                        Else : AnaSayfa.TcpPort = degerler(30)
                        End If
                        AnaSayfa.PlcAdres = degerler(1)
                        AnaSayfa.PlcPassword = degerler(5)
                    End If

                End If

                ' Error end (Close_Tcp gave 6): stops the timer and fills the bar; mesaj already
                ' holds message 41.
                If Yaz_Okey = 6 Then
                    Poke_Timer.Enabled = False
                    ProgressBar1.Value = ProgressBar1.Maximum
                End If
            End If
        Catch myerror As Exception
            Poke_Timer.Enabled = False
            MsgBox(myerror.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Checks the reply in oku and queues the next serial frame; it mirrors the TCP branches of
    ''' TcpRead. Serial frames have a 1-byte header instead of the 7-byte TCP header, so every reply
    ''' field sits 6 bytes earlier: the PLC address is at byte 2 here and at byte 8 in TcpRead.
    ''' </summary>
    Public Sub Seri_Download()

        Dim son_db As Byte
        Dim btr_array As Byte() = Encoding.Default.GetBytes(oku)
        Dim dizi(3) As Byte

        If last_epr_adr = 0 Then
            If btr_array.Length < 22 Then Seri_Hata(False) : Exit Sub
            ' CRC_16_Kontrol always uses the last two bytes of oku, so the handshake reply must be
            ' exactly 22 bytes, with the CRC at 20 and 21. A longer reply fails as a CRC error and
            ' is resent.
            If CRC_16_Kontrol(btr_array(20), btr_array(21)) = False Then Seri_Hata(True) : Exit Sub

            If Not btr_array(5) = AnaSayfa.plc_tip Then
                Poke_Timer.Enabled = False
                MsgBox(AnaSayfa.mesaj(35))
                Exit Sub
            ElseIf (btr_array(6) > AnaSayfa.plc_ver) Then
                Poke_Timer.Enabled = False
                MsgBox(AnaSayfa.mesaj(36))
                Exit Sub
            ElseIf (btr_array(6) < AnaSayfa.plc_ver) Then
                Poke_Timer.Enabled = False
                MsgBox(AnaSayfa.mesaj(246))
                Exit Sub
            End If
            dizi(2) = btr_array(2)
            dizi(1) = btr_array(3)
            dizi(0) = btr_array(4)
            last_epr_adr = BitConverter.ToUInt32(dizi, 0)
            If last_epr_adr < 1024 Then last_epr_adr = 1024
            dizi(2) = btr_array(17)
            dizi(1) = btr_array(18)
            dizi(0) = btr_array(19)
            Dim top_inc_p As UInt32 = BitConverter.ToUInt32(dizi, 0)
            ' Same password rule as TCP. After the message, the download always ends at seri_hata.
            If Not btr_array(7) = 0 Then
                Try
                    If btr_array(8) > 0 Then If btr_array(8) <> Asc(Mid(password, 1, 1)) Then GoTo pas_hata

                    If btr_array(9) > 0 Then
                        If btr_array(9) <> Asc(Mid(password, 2, 1)) Then GoTo pas_hata
                    End If
                    If btr_array(10) > 0 Then
                        If btr_array(10) <> Asc(Mid(password, 3, 1)) Then GoTo pas_hata
                    End If
                    If btr_array(11) > 0 Then
                        If btr_array(11) <> Asc(Mid(password, 4, 1)) Then GoTo pas_hata
                    End If
                    If btr_array(12) > 0 Then
                        If btr_array(12) <> Asc(Mid(password, 5, 1)) Then GoTo pas_hata
                    End If
                    If btr_array(13) > 0 Then
                        If btr_array(13) <> Asc(Mid(password, 6, 1)) Then GoTo pas_hata
                    End If
                    If btr_array(14) > 0 Then
                        If btr_array(14) <> Asc(Mid(password, 7, 1)) Then GoTo pas_hata
                    End If
                    If btr_array(15) > 0 Then
                        If btr_array(15) <> Asc(Mid(password, 8, 1)) Then GoTo pas_hata
                    End If
                    GoTo tmm
pas_hata:
                    Poke_Timer.Enabled = False
                    MessageBox.Show(AnaSayfa.mesaj(37), AnaSayfa.mesaj(38))
                    Poke_Timer.Enabled = True
                Catch myerror As Exception
                    Poke_Timer.Enabled = False
                    MessageBox.Show(AnaSayfa.mesaj(37), AnaSayfa.mesaj(38))
                    Poke_Timer.Enabled = True
                End Try
                GoTo seri_hata
            End If
tmm:
            If full_yükle Or hard_yükle Then
                If Not btr_array(16) = 0 Then
                    Poke_Timer.Enabled = False
                    If MsgBox(AnaSayfa.mesaj(39), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Poke_Timer.Enabled = True
                        last_epr_adr = 1024

                        compress = 10
                        progres_compress = True
                        ' Serial form of command 53/3. Its reply is 5 bytes and is handled in the
                        ' compress 10 branch below.
                        SendTcpString = Chr(AnaSayfa.PlcAdres) & Chr(53) & Chr(3)
                        CRC_16()
                        oku = ""
                        SerialPort1.Write(SendTcpString)
                        HataSayac = 0
                        progresval += 1
                        HataSayac = 0
                        seri_beklenen_byt = 5

                    Else
                        GoTo seri_hata
                    End If
                Else
                    ' No flag: compress 10 and continue directly with the first block.
                    last_epr_adr = 1024
                    progres_compress = True
                    compress = 10
                    HataSayac = 0
                    oku = ""
                    If Seri_Gonder() = True Then 'hepsi tamam
                        Poke_Timer.Enabled = False
                        TextBox1.Text = AnaSayfa.mesaj(34)
                        SerialPort1.Close()
                        ProgressBar1.Value = ProgressBar1.Maximum
                        OK_Button.Enabled = True
                        PictureBox1.Visible = True
                        PictureBox2.Visible = False
                    End If
                End If

                Exit Sub
            End If
            ' If the user declines the second question, the empty Else falls through to seri_hata
            ' and the download ends.
            If (last_epr_adr + Top_Byte_Sayısı) > AnaSayfa.plc_mem_size Then
                progres_compress = True
                Poke_Timer.Enabled = False
                If MsgBox(AnaSayfa.mesaj(40), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    last_epr_adr = 1024

                    If btr_array(16) = 0 Then
                        compress = 1
                        GoTo mem_over
                    End If

                    If MsgBox(AnaSayfa.mesaj(39), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Poke_Timer.Enabled = True
                        compress = 1
                        SendTcpString = Chr(AnaSayfa.PlcAdres) & Chr(53) & Chr(3)  'Compres data komut
                        CRC_16()
                        oku = ""
                        SerialPort1.Write(SendTcpString)
                        HataSayac = 0
                        progresval += 1
                        seri_beklenen_byt = 5
                        Exit Sub
                    Else

                    End If
                Else
                    GoTo seri_hata

                End If
            Else
                HataSayac = 0
                progresval += 1
                If Seri_Gonder() = True Then 'hepsi tamam
                    Poke_Timer.Enabled = False
                    TextBox1.Text = AnaSayfa.mesaj(34)
                    SerialPort1.Close()
                    ProgressBar1.Value = ProgressBar1.Maximum
                    OK_Button.Enabled = True
                End If
                Exit Sub
            End If

' Ends the serial download with message 34, closes the port and fills the bar.
seri_hata:
            Poke_Timer.Enabled = False
            TextBox1.Text = AnaSayfa.mesaj(34)
            SerialPort1.Close()
            ProgressBar1.Value = ProgressBar1.Maximum
            Exit Sub
        End If

        ' Write replies. At compress 10 the state changes to 9, and the 5-byte reply carries only
        ' the CRC check. At compress 0 or 9 the 8-byte reply must echo request characters 3 to 5,
        ' the target address. compress 11 also ends here, and Seri_Gonder then returns True.
        If compress = 0 Or compress >= 9 Then
            If compress >= 10 Then
                If compress = 10 Then compress = 9
                If btr_array.Length < 5 Then Seri_Hata(False) : Exit Sub
                If CRC_16_Kontrol(btr_array(3), btr_array(4)) = False Then Seri_Hata(True) : Exit Sub
            Else
                If btr_array.Length < 8 Then Seri_Hata(False) : Exit Sub
                If CRC_16_Kontrol(btr_array(6), btr_array(7)) = False Then Seri_Hata(True) : Exit Sub
                If Not Mid(SendTcpString, 3, 3) = Mid(oku, 3, 3) Then Seri_Hata(True) : Exit Sub
            End If

            HataSayac = 0
            progresval += 1
            If Seri_Gonder() = True Then 'hepsi tamam
                Poke_Timer.Enabled = False
                TextBox1.Text = AnaSayfa.mesaj(34)
                SerialPort1.Close()
                OK_Button.Enabled = True
                PictureBox1.Visible = True
                PictureBox2.Visible = False
                ProgressBar1.Value = ProgressBar1.Maximum

            End If
            Exit Sub
        End If

        If compress > 0 Then
            If btr_array.Length < seri_beklenen_byt Then Seri_Hata(False) : Exit Sub
            ' In the read-back the CRC is taken from the last two bytes, so replies of any length
            ' can be checked.
            If CRC_16_Kontrol(btr_array(btr_array.Length - 2), btr_array(btr_array.Length - 1)) = False Then Seri_Hata(True) : Exit Sub 'crc kontrol hatalı ise
            ' Replies longer than 5 bytes must echo request bytes 2 to 5, the 3 address bytes and
            ' the count.
            If seri_beklenen_byt > 5 Then
                If Asc(Mid(SendTcpString, 3, 1)) <> btr_array(2) Or
                Asc(Mid(SendTcpString, 4, 1)) <> btr_array(3) Or
                Asc(Mid(SendTcpString, 5, 1)) <> btr_array(4) Or
                Asc(Mid(SendTcpString, 6, 1)) <> btr_array(5) Then Seri_Hata(True) : Exit Sub
            End If
            If compress = 8 AndAlso btr_array.Length < 8 + CInt(btr_array(5)) Then Seri_Hata(True) : Exit Sub
            progresval += 1
            Select Case compress
                Case 1
                    GoTo mem_over
                Case 2
                    ' Serial map entries start at byte 6 instead of 12, and the expected reply is
                    ' 6 + 245 + 2 = 253 bytes.
                    For snc = 0 To 48
                        dizi(2) = btr_array(6 + (snc * 5))
                        dizi(1) = btr_array(7 + (snc * 5))
                        dizi(0) = btr_array(8 + (snc * 5))
                        Dim ikil As UInt32 = BitConverter.ToUInt32(dizi, 0)
                        db_map(0, snc + 1) = ikil
                        dizi(2) = 0
                        dizi(1) = btr_array(9 + (snc * 5))
                        dizi(0) = btr_array(10 + (snc * 5))
                        ikil = BitConverter.ToUInt32(dizi, 0)
                        db_map(1, snc + 1) = ikil
                    Next
                    compress = 3
                    SendTcpString = Chr(AnaSayfa.PlcAdres) & Chr(52) & Chr(0) & Chr(11) & Chr(14) & Chr(245) 'Compres data komut
                    CRC_16()
                    oku = ""
                    seri_beklenen_byt = 253
                    SerialPort1.Write(SendTcpString)
                Case 3
                    For snc = 0 To 48
                        dizi(2) = btr_array(6 + (snc * 5) + 0)
                        dizi(1) = btr_array(7 + (snc * 5) + 0)
                        dizi(0) = btr_array(8 + (snc * 5) + 0)
                        Dim ikil As UInt32 = BitConverter.ToUInt32(dizi, 0)
                        db_map(0, snc + 50) = ikil
                        dizi(2) = 0
                        dizi(1) = btr_array(9 + (snc * 5) + 0)
                        dizi(0) = btr_array(10 + (snc * 5) + 0)
                        ikil = BitConverter.ToUInt32(dizi, 0)
                        db_map(1, snc + 50) = ikil
                    Next
                    compress = 4
                    SendTcpString = Chr(AnaSayfa.PlcAdres) & Chr(52) & Chr(0) & Chr(12) & Chr(3) & Chr(245) 'Compres data komut
                    CRC_16()
                    oku = ""
                    seri_beklenen_byt = 253
                    SerialPort1.Write(SendTcpString)
                Case 4
                    For snc = 0 To 48
                        dizi(2) = btr_array(6 + (snc * 5) + 0)
                        dizi(1) = btr_array(7 + (snc * 5) + 0)
                        dizi(0) = btr_array(8 + (snc * 5) + 0)
                        Dim ikil As UInt32 = BitConverter.ToUInt32(dizi, 0)
                        db_map(0, snc + 99) = ikil
                        dizi(2) = 0
                        dizi(1) = btr_array(9 + (snc * 5) + 0)
                        dizi(0) = btr_array(10 + (snc * 5) + 0)
                        ikil = BitConverter.ToUInt32(dizi, 0)
                        db_map(1, snc + 99) = ikil
                    Next
                    compress = 5
                    SendTcpString = Chr(AnaSayfa.PlcAdres) & Chr(52) & Chr(0) & Chr(12) & Chr(248) & Chr(245) 'Compres data komut
                    CRC_16()
                    oku = ""
                    seri_beklenen_byt = 253
                    SerialPort1.Write(SendTcpString)
                Case 5
                    For snc = 0 To 48
                        dizi(2) = btr_array(6 + (snc * 5) + 0)
                        dizi(1) = btr_array(7 + (snc * 5) + 0)
                        dizi(0) = btr_array(8 + (snc * 5) + 0)
                        Dim ikil As UInt32 = BitConverter.ToUInt32(dizi, 0)
                        db_map(0, snc + 148) = ikil
                        dizi(2) = 0
                        dizi(1) = btr_array(9 + (snc * 5) + 0)
                        dizi(0) = btr_array(10 + (snc * 5) + 0)
                        ikil = BitConverter.ToUInt32(dizi, 0)
                        db_map(1, snc + 148) = ikil
                    Next
                    compress = 6
                    SendTcpString = Chr(AnaSayfa.PlcAdres) & Chr(52) & Chr(0) & Chr(13) & Chr(237) & Chr(245) 'Compres data komut
                    CRC_16()
                    oku = ""
                    seri_beklenen_byt = 253
                    SerialPort1.Write(SendTcpString)
                Case 6
                    For snc = 0 To 48
                        dizi(2) = btr_array(6 + (snc * 5) + 0)
                        dizi(1) = btr_array(7 + (snc * 5) + 0)
                        dizi(0) = btr_array(8 + (snc * 5) + 0)
                        Dim ikil As UInt32 = BitConverter.ToUInt32(dizi, 0)
                        db_map(0, snc + 197) = ikil
                        dizi(2) = 0
                        dizi(1) = btr_array(9 + (snc * 5) + 0)
                        dizi(0) = btr_array(10 + (snc * 5) + 0)
                        ikil = BitConverter.ToUInt32(dizi, 0)
                        db_map(1, snc + 197) = ikil
                    Next
                    compress = 7
                    SendTcpString = Chr(AnaSayfa.PlcAdres) & Chr(52) & Chr(0) & Chr(14) & Chr(226) & Chr(45) 'Compres data komut
                    CRC_16()
                    oku = ""
                    ' The last map chunk of 45 bytes expects 6 + 45 + 2 = 53.
                    seri_beklenen_byt = 53
                    SerialPort1.Write(SendTcpString)
                Case 7
                    For snc = 0 To 8
                        dizi(2) = btr_array(6 + (snc * 5) + 0)
                        dizi(1) = btr_array(7 + (snc * 5) + 0)
                        dizi(0) = btr_array(8 + (snc * 5) + 0)
                        Dim ikil As UInt32 = BitConverter.ToUInt32(dizi, 0)
                        db_map(0, snc + 246) = ikil
                        dizi(2) = 0
                        dizi(1) = btr_array(9 + (snc * 5) + 0)
                        dizi(0) = btr_array(10 + (snc * 5) + 0)
                        ikil = BitConverter.ToUInt32(dizi, 0)
                        db_map(1, snc + 246) = ikil
                    Next
                    GoTo mr_adj
                Case 8
                    GoTo b_adj
                Case 9
                    GoTo yaz_bitti
            End Select
            GoTo memadj
mem_over:
            full_yükle = True
            Poke_Timer.Enabled = True
            compress = 2
            SendTcpString = Chr(AnaSayfa.PlcAdres) & Chr(52) & Chr(0) & Chr(10) & Chr(25) & Chr(245) 'Compres data komut
            CRC_16()
            oku = ""
            seri_beklenen_byt = 253
            SerialPort1.Write(SendTcpString)
            GoTo memadj
b_adj:
mr_adj:
            ' Serial form of mr_adj. The expected length is 253 for a full chunk, otherwise count
            ' + 8; a 110-byte remainder expects 118.
            SendTcpString = Chr(AnaSayfa.PlcAdres) & Chr(52)
            For i As Integer = last_db_no To 254
                If db_map(1, i) > 0 Then
                    If AnaSayfa.Blok_Epr_Adr(i + 516, 1) > 0 Then
                        Dim blk_sira As Integer = -1
                        blk_sira = Array.IndexOf(yükle_blok, "DB " & i)

                        If blk_sira = -1 Then
                            dizi = BitConverter.GetBytes(db_map(0, i) + 8976)
                            SendTcpString &= Chr(dizi(2))
                            SendTcpString &= Chr(dizi(1))
                            SendTcpString &= Chr(dizi(0))

                            If db_map(1, i) > 245 Then
                                SendTcpString &= Chr(245)  'max olan 244 byte data yazdırılıyor
                                seri_beklenen_byt = 253
                                db_map(1, i) -= 245
                                db_map(0, i) += 245
                            Else
                                dizi = BitConverter.GetBytes(db_map(1, i))
                                SendTcpString &= Chr(dizi(0))
                                seri_beklenen_byt = dizi(0) + 8
                                db_map(1, i) = 0
                            End If
                            CRC_16()
                            oku = ""
                            SerialPort1.Write(SendTcpString)
                            son_db = i
                            GoTo donme
                        End If
                    End If
                End If
            Next
            If compress = 7 Then compress = 9 : GoTo yaz_bitti
            compress = 9
donme:
            If compress = 7 Then last_db_no = son_db : compress = 8 : Exit Sub
            For i As Integer = 0 To btr_array(5) - 1
                AnaSayfa.Blok_Epr_Data(last_db_no + 516, last_db_byt_no) = btr_array(i + 6)
                last_db_byt_no += 1
            Next
            If Not last_db_no = son_db Then
                last_db_byt_no = 0
                last_db_no = son_db

            End If
            If compress = 9 Then


' Read-back finished on serial: reloads the full block list and continues directly with
' Seri_Gonder; TCP does this through Poke_Timer instead.
yaz_bitti:      ReDim yükle_blok(Download_Manager.DataGridView1.RowCount - 1)
                For dn_i = 0 To Download_Manager.DataGridView1.RowCount - 1
                    Dim degerler() As String = Split(Download_Manager.DataGridView1.Rows.Item(dn_i).Cells(0).Value, " ")

                    If degerler.Length > 1 Then
                        yükle_blok(dn_i) = degerler(0) & " " & degerler(1)
                    Else : yükle_blok(dn_i) = degerler(0)
                    End If
                Next
                If Seri_Gonder() = True Then 'hepsi tamam
                    Poke_Timer.Enabled = False
                    TextBox1.Text = AnaSayfa.mesaj(34)

                    SerialPort1.Close()
                    ProgressBar1.Value = ProgressBar1.Maximum
                    OK_Button.Enabled = True
                    PictureBox1.Visible = True
                    PictureBox2.Visible = False
                    Exit Sub
                End If
            End If
memadj:
            HataSayac = 0
        End If
    End Sub
    ''' <summary>
    ''' Called for each tick without a usable reply, or on a CRC or echo mismatch. With TimeOut
    ''' 1000, a frame is resent on every tick once HataSayac passes 25 (or at once after a CRC
    ''' error), and the download stops when it passes 50.
    ''' </summary>
    Public Sub Seri_Hata(ByVal Crc As Boolean)

        If HataSayac > AnaSayfa.TimeOut / 20.0 Then
            TextBox1.Text = AnaSayfa.mesaj(41)
            ProgressBar1.Value = ProgressBar1.Maximum
            SerialPort1.Close()
            Poke_Timer.Enabled = False
        Else
            If HataSayac > AnaSayfa.TimeOut / 40.0 Or Crc Then
                oku = ""
                SerialPort1.Write(SendTcpString)
            End If
            HataSayac += 1
        End If

    End Sub
    ''' <summary>
    ''' Appends the CRC-16 of the whole frame: start value 0xFFFF, reflected polynomial 0xA001, low
    ''' byte first. The Byte counter limits frames to 256 bytes; the longest serial frame built here
    ''' is 251 (address, command, 3 address bytes, count, 245 data bytes).
    ''' </summary>
    Public Sub CRC_16()
        Dim Data() As Byte = Encoding.Default.GetBytes(SendTcpString)
        Dim Crc, Crc1 As UInt16
        Dim j, k As Byte
        Dim byt_sayısı As Byte = Data.Length - 1

        Crc = 65535

        For j = 0 To byt_sayısı
            Crc1 = Crc
            Crc = Crc1 Xor Data(j)
            For k = 0 To 7
                If Crc And &H1 Then
                    Crc = (Crc >> 1) Xor &HA001
                Else
                    Crc = Crc >> 1
                End If
            Next
        Next
        Crc1 = Crc And 65535
        Dim deg(1) As Byte
        deg = BitConverter.GetBytes(Crc1)
        SendTcpString &= Chr(deg(0)) & Chr(deg(1))
    End Sub

    ''' <summary>
    ''' Removes the last two characters from oku, as a side effect, and compares the CRC of the rest
    ''' with byt0 (low) and byt1 (high). Callers therefore pass the reply's final two bytes. For a
    ''' 22-byte reply, bytes 0 to 19 are checked against bytes 20 and 21.
    ''' </summary>
    Public Function CRC_16_Kontrol(ByVal byt0 As Byte, ByVal byt1 As Byte)
        oku = Mid(oku, 1, (oku.Length - 2))
        Dim Data() As Byte = Encoding.Default.GetBytes(oku)
        Dim Crc, crc1 As UInt16
        Dim j, k As Byte
        Dim byt_sayısı As Byte = Data.Length - 1

        Crc = 65535

        For j = 0 To byt_sayısı
            crc1 = Crc
            Crc = crc1 Xor Data(j)
            For k = 0 To 7
                If Crc And &H1 Then
                    Crc = (Crc >> 1) Xor &HA001
                Else
                    Crc = Crc >> 1
                End If
            Next
        Next
        crc1 = Crc And 65535
        Dim deg(1) As Byte
        deg = BitConverter.GetBytes(crc1)
        If byt0 = deg(0) And byt1 = deg(1) Then Return True Else Return False
    End Function

End Class
