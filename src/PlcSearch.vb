' Scans for devices that answer a request over either TCP or a serial port, and lists each
' responding address with its connection settings so the user can pick one. Over TCP, a delegate
' chain runs TcpRead on a pool thread for one address after another and marks hits in bulunan,
' while Poke_Timer on the UI thread copies those hits into the grid. Over serial, ara_seri sends
' one CRC-framed request per address and Poke_Timer_Tick polls for the reply, moving to the next
' address on timeout or a bad CRC. After 256 addresses, seri_ara_yrd can step through baud, parity
' and stop-bit settings. adres is the shared cursor, and 256 marks a finished or stopped scan.
' Button3 separately pings every host in each local IPv4 /24 and shows the hosts that reply, with
' their MAC addresses.
Imports System.IO.Ports

Imports System.Management
Imports System.Net
Imports System.Threading

Public Class PlcSearch

    ''' <summary>
    ''' Maps a value from 0 to 255 to a one-character string through the system default code page.
    ''' SerialPort1 is set to the same encoding in the load handler, and the CRC routines use it
    ''' too, so these characters turn back into the same bytes on the wire.
    ''' </summary>
    Function Chr(ByVal i As Integer)
        Chr = System.Text.Encoding.Default.GetString(New Byte() {CByte(i)}, 0, 1)
    End Function

    ''' <summary>
    ''' Returns the first byte of the default-encoding bytes of c, the reverse of Chr for
    ''' single-byte characters.
    ''' </summary>
    Function Asc(ByVal c As Char)
        Asc = System.Text.Encoding.Default.GetBytes(c)(0)
    End Function
    Friend Ayar As String
    ''' <summary>
    ''' Current address being probed. In TCP mode, 0 makes TcpRead open the connection, and in
    ''' serial mode, 0 makes ara_seri apply the settings and open the port. 256 means the scan is
    ''' over.
    ''' </summary>
    Friend adres As Integer
    ''' <summary>
    ''' Hit flags indexed by the address in a TCP reply. ara_tcp resizes it to 256 entries, TcpRead
    ''' sets entries on a pool thread, and Plc_Kayıt_Tcp clears each entry once it has listed it.
    ''' </summary>
    Friend bulunan(0) As Boolean
    Friend IpAdr As String
    Friend Timeout As Integer
    Friend TcpPort As Integer
    Friend IpBaglanıldı As Boolean
    Dim TcpRcv2 As TcpRcv
    ''' <summary>
    ''' Generation number passed as async state to each TCP probe. Close_Tcp increments it, so
    ''' completions from an earlier chain stop instead of starting another probe.
    ''' </summary>
    Dim TcpNesil As Integer
    Dim stream As System.Net.Sockets.NetworkStream
    Dim client As New System.Net.Sockets.TcpClient

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Ayar = DataGridView1.CurrentRow.Cells(0).Value & "," & DataGridView1.CurrentRow.Cells(1).Value
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enables OK once the grid has rows and a cell becomes current. Nothing here disables it
    ''' again, so the scan handlers clear the grid and disable OK themselves.
    ''' </summary>
    Private Sub DataGridView1_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.CurrentCellChanged
        If DataGridView1.RowCount > 0 Then
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub PlcSearch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Errors are ignored so the form still closes when the stream or port was never opened.
        On Error Resume Next
        ' The timer is stopped first so that a tick cannot read from a port or grid while they are
        ' being torn down.
        Poke_Timer.Enabled = False
        If PlcConDialog.ModbusTcp.Checked Then
            Close_Tcp()
        Else
            If SerialPort1.IsOpen Then SerialPort1.Close()
        End If
    End Sub

    ''' <summary>
    ''' Resets every scan counter and control, then starts the first pass with the transport chosen
    ''' in PlcConDialog. Any exception shows a message and closes the dialog.
    ''' </summary>
    Private Sub PlcSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            SerialPort1.Encoding = System.Text.Encoding.Default
            Ayar = ""
            DataGridView1.Rows.Clear()
            OK_Button.Enabled = False
            Button1.Enabled = False
            Button3.Enabled = False
            ProgressBar1.Value = 0
            CheckBox1.Checked = False
            CheckBox1.Enabled = False
            ComboBox1.Enabled = False
            ComboBox2.Enabled = False
            ComboBox1.SelectedIndex = 7
            ComboBox2.SelectedIndex = 3
            adres = 0
            Baud_step = 0
            Parity_step = 0
            Stp_Bit_step = 0
            TextBox1.Text = "0"
            If PlcConDialog.ModbusTcp.Checked Then
                ProgressBar1.Maximum = 255
                CheckBox1.Visible = False
                ComboBox1.Visible = False
                ComboBox2.Visible = False
                Label1.Visible = False
                Label2.Visible = False
                Button3.Visible = True
                ara_tcp()
            Else
                SerialPort1.PortName = PlcConDialog.ComboBox1.Text
                SerialPort1.Handshake = Handshake.None
                ' seri_stp_bit True means one stop bit, and ara_seri maps False to two.
                seri_baud = PlcConDialog.ComboBox2.Text
                seri_parity = PlcConDialog.ComboBox3.Text
                seri_stp_bit = PlcConDialog.RadioButton1.Checked
                CheckBox1.Visible = True
                ComboBox1.Visible = True
                ComboBox2.Visible = True
                Label1.Visible = True
                Label2.Visible = True
                Button3.Visible = False
                ProgressBar1.Maximum = 255
                ara_seri()
            End If
            ' Started only after the first request is sent, because each tick reads the reply to
            ' it (serial) or reports progress (TCP).
            Poke_Timer.Enabled = True

        Catch ex As Exception
            MsgBox(ex.Message)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Restarts a scan with the same reset as the load handler. In serial mode with CheckBox1 set,
    ''' it sweeps baud rates from ComboBox2's index up to ComboBox1's index.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        DataGridView1.Rows.Clear()
        OK_Button.Enabled = False
        Button1.Enabled = False
        Button3.Enabled = False
        CheckBox1.Enabled = False
        ComboBox1.Enabled = False
        ComboBox2.Enabled = False
        ProgressBar1.Value = 0
        adres = 0
        Baud_step = 0
        Parity_step = 0
        Stp_Bit_step = 0
        TextBox1.Text = "0"
        If PlcConDialog.ModbusTcp.Checked Then
            ' Closing first bumps TcpNesil, so a probe chain still running from the last scan ends
            ' instead of racing the new one.
            Close_Tcp()
            adres = 0
            ara_tcp()
        Else
            If CheckBox1.Checked Then
                ' Each setting combination probes 256 addresses for 3 parities and 2 stop-bit
                ' counts, which is 1536 steps per baud rate. For example, with ComboBox1 at index
                ' 7 and ComboBox2 at index 3 the maximum is (7 - 3 + 1) × 1536 = 7680.
                Dim hk As Integer = ((ComboBox1.SelectedIndex) - ComboBox2.SelectedIndex + 1) * 1536
                ProgressBar1.Maximum = hk
                Baud_step = ComboBox2.SelectedIndex
                seri_ara_yrd(True)
            Else
                ProgressBar1.Maximum = 255
                ara_seri()
            End If
        End If
        Poke_Timer.Enabled = True
    End Sub

    ''' <summary>
    ''' Stops the scan. adres = 256 makes the next TcpAlBitti end a TCP chain instead of probing
    ''' further, and the controls are re-enabled for a new run.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If SerialPort1.IsOpen Then SerialPort1.Close()
        Button1.Enabled = True
        Button3.Enabled = True
        CheckBox1.Enabled = True
        ComboBox1.Enabled = True
        ComboBox2.Enabled = True
        Poke_Timer.Enabled = False
        adres = 256
    End Sub
    ''' <summary>
    ''' Prepares a TCP scan and starts the probe chain on a pool thread. The current TcpNesil
    ''' travels as the async state, and TcpAlBitti compares it to decide whether the chain may
    ''' continue.
    ''' </summary>
    Public Sub ara_tcp()
        On Error Resume Next
        ' Errors are ignored here, for example when the previous client is already closed.
        client.Close()
        ReDim bulunan(255)
        IpBaglanıldı = False
        ProgressBar1.Maximum = 255
        IpAdr = PlcConDialog.TextBox4.Text
        Timeout = PlcConDialog.NumericUpDown1.Value
        TcpPort = PlcConDialog.NumericUpDown3.Value

        TcpRcv2 = New TcpRcv(AddressOf TcpRead)
        TcpRcv2.BeginInvoke(AddressOf TcpAlBitti, TcpNesil)
    End Sub

    ''' <summary>
    ''' Probes one address. On the first call (adres 0) it connects within Timeout milliseconds and
    ''' keeps the client and stream in fields for later calls. Any exception, such as a read
    ''' timeout, is swallowed so the chain in TcpAlBitti moves on.
    ''' </summary>
    Private Sub TcpRead()
        Try
            'Bağlantı kurulmadıysa

            If adres = 0 Then
                Dim localClient As New Net.Sockets.TcpClient
                Dim localResult = localClient.BeginConnect(IpAdr, TcpPort, Nothing, Nothing)
                Dim success As Boolean = localResult.AsyncWaitHandle.WaitOne(Timeout, True)
                If Not (success) Then
                    adres = 255
                End If
                localClient.ReceiveTimeout = Timeout
                localClient.SendTimeout = Timeout
                client = localClient
                IpBaglanıldı = True
                stream = client.GetStream
                stream.ReadTimeout = Timeout
                stream.WriteTimeout = Timeout
            End If
            Dim KomutMesaj As Byte()
            Dim kytArr As Byte()
            Dim length As UInt16
            ReDim KomutMesaj(11)
            ReDim kytArr(1)
            ' The frame length 12 is written into bytes 0 and 1, high byte first. On a
            ' little-endian host, GetBytes gives {12, 0}, so byte 0 gets 0 and byte 1 gets 12.
            length = KomutMesaj.Length
            kytArr = BitConverter.GetBytes(length)
            KomutMesaj(0) = kytArr(1)
            KomutMesaj(1) = kytArr(0)
            ' Bytes 2 to 5 and 8 to 10 keep their zero value from ReDim.
            KomutMesaj(6) = adres 'slave id
            KomutMesaj(7) = &H34 'fonksiyon kodu(Analog input reg.)
            KomutMesaj(11) = 1 '1 reg oku
            stream.Write(KomutMesaj, 0, KomutMesaj.Length)
            ' Waits a twentieth of the timeout before reading, for example 50 ms for a 1000 ms
            ' timeout, to let the reply arrive.
            Thread.Sleep(Timeout / 20)
            Dim myReadBuffer(client.ReceiveBufferSize - 1) As Byte
            Dim ByteRead As Integer = 0
            ' Reads until a pause of the same length leaves no more pending data, so a reply that
            ' arrives in pieces is collected into one buffer.
            Do
                ByteRead += stream.Read(myReadBuffer, ByteRead, myReadBuffer.Length - ByteRead)
                Thread.Sleep(Timeout / 20)
            Loop Until stream.DataAvailable = False

            ' Only a reply of exactly 13 bytes counts as a hit. The address is taken from byte 6
            ' of the reply, not from adres.
            If ByteRead = 13 Then
                bulunan(myReadBuffer(6)) = True
            End If


        Catch ex As Exception

        End Try
    End Sub
    Delegate Sub TcpRcv()
    ''' <summary>
    ''' Runs on a pool thread when a probe ends, so probes run one at a time and in order. For
    ''' example, after the probe of 253, adres becomes 254 and is probed; then 254 is not below 254,
    ''' so Close_Tcp ends the chain. Addresses 0 to 254 are covered.
    ''' </summary>
    Private Sub TcpAlBitti(ByVal Result As IAsyncResult)
        If CInt(Result.AsyncState) <> TcpNesil Then Exit Sub
        If adres < 254 Then
            adres += 1
            TcpRcv2 = New TcpRcv(AddressOf TcpRead)
            TcpRcv2.BeginInvoke(AddressOf TcpAlBitti, Result.AsyncState)
        Else
            Close_Tcp()
        End If
    End Sub

    Public Sub Close_Tcp()
        On Error Resume Next
        ' A chain still waiting on the stream closed here ends when its request returns.
        TcpNesil += 1
        stream.Close()
        client.Close()
        adres = 256
    End Sub

    ''' <summary>
    ''' Runs on each timer tick in TCP mode and moves hits from bulunan into the grid on the UI
    ''' thread. Clearing each flag means a hit is listed once. When adres is above 255, it makes a
    ''' final pass over all 256 flags, stops the timer and re-enables the controls.
    ''' </summary>
    Friend Sub Plc_Kayıt_Tcp()
        Dim maxa As Integer
        If adres > 255 Then
            maxa = 255
            Poke_Timer.Enabled = False
            Button1.Enabled = True
            Button3.Enabled = True
            CheckBox1.Enabled = True
            ComboBox1.Enabled = True
            ComboBox2.Enabled = True
        Else
            maxa = adres
        End If
        TextBox1.Text = maxa
        ProgressBar1.Value = maxa
        Dim i As Integer
        For i = 0 To maxa
            If bulunan(i) Then
                bulunan(i) = False
                DataGridView1.Rows.Add()
                DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(0).Value = i
                DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(1).Value = IpAdr & ":" & TcpPort
            End If
        Next
    End Sub

    Dim seri_baud As Integer
    Dim seri_parity As String
    Dim seri_stp_bit As Boolean
    Dim Baud_step As Integer
    Dim Parity_step As Integer
    Dim Stp_Bit_step As Integer
    ''' <summary>
    ''' Drives the serial settings sweep. With ilk True, it starts at ComboBox2's baud rate with no
    ''' parity and one stop bit. Otherwise, it is called after a full address pass and picks the
    ''' next combination. Baud rate changes fastest, then parity goes None, Even, Odd, then stop
    ''' bits go from one to two, and after the last combination the sweep ends.
    ''' </summary>
    Public Sub seri_ara_yrd(ByVal ilk As Boolean)
        Poke_Timer.Enabled = False
        If SerialPort1.IsOpen Then SerialPort1.Close()
        If CheckBox1.Checked Then
            If ilk Then
                seri_baud = ComboBox2.SelectedItem
                seri_parity = "None"
                seri_stp_bit = True
                ara_seri()
            Else
                adres = 0
                'Baud rate 
                'Parity               (none even odd)
                'Stop bit            (1 2)
                Select Case Baud_step
                    ' Each case moves from baud step n to step n+1 only while ComboBox1's index is
                    ' above n, then jumps to ContPrty, keeping the same parity and stop bits. For
                    ' example, from step 3 with ComboBox1 at index 4, the baud becomes 19200 at
                    ' step 4. On the next call, 4 > 4 fails, so the flow falls through to advance
                    ' the parity.
                    Case 0
                        If ComboBox1.SelectedIndex > 0 Then
                            seri_baud = 2400
                            Baud_step = 1
                        Else
                            Exit Select
                        End If
                        GoTo ContPrty
                    Case 1
                        If ComboBox1.SelectedIndex > 1 Then
                            seri_baud = 4800
                            Baud_step = 2
                        Else
                            Exit Select
                        End If
                        GoTo ContPrty
                    Case 2
                        If ComboBox1.SelectedIndex > 2 Then
                            seri_baud = 9600
                            Baud_step = 3
                        Else
                            Exit Select
                        End If
                        GoTo ContPrty
                    Case 3
                        If ComboBox1.SelectedIndex > 3 Then
                            seri_baud = 19200
                            Baud_step = 4
                        Else
                            Exit Select
                        End If
                        GoTo ContPrty
                    Case 4
                        If ComboBox1.SelectedIndex > 4 Then
                            seri_baud = 38400
                            Baud_step = 5
                        Else
                            Exit Select
                        End If
                        GoTo ContPrty
                    Case 5
                        If ComboBox1.SelectedIndex > 5 Then
                            seri_baud = 57600
                            Baud_step = 6
                        Else
                            Exit Select
                        End If
                        GoTo ContPrty
                    Case 6
                        If ComboBox1.SelectedIndex > 6 Then
                            seri_baud = 115200
                            Baud_step = 7
                        Else
                            Exit Select
                        End If
                        GoTo ContPrty
                    Case 7
                        If ComboBox1.SelectedIndex > 7 Then
                            seri_baud = 230400
                            Baud_step = 8
                        Else
                            Exit Select
                        End If
                        GoTo ContPrty
                    Case 8
                        Exit Select
                    ' Steps above 8 jump straight to ContPrty and repeat the pass at the current
                    ' baud rate.
                    Case Else
                        GoTo ContPrty
                End Select

                If Parity_step < 2 Then
                    Parity_step += 1
                Else
                    If Stp_Bit_step < 1 Then
                        Parity_step = 0
                        Stp_Bit_step += 1
                    Else
                        ' Every combination has been tried. The return skips the timer restart at
                        ' the end of the method.
                        Poke_Timer.Enabled = False
                        If SerialPort1.IsOpen Then SerialPort1.Close()
                        Exit Sub
                    End If
                End If
                ' After parity or stop bits change, the baud rate goes back to the lowest chosen
                ' rate.
                seri_baud = ComboBox2.SelectedItem
                Baud_step = ComboBox2.SelectedIndex
ContPrty:          Select Case Parity_step
                    Case 0
                        seri_parity = "None"
                    Case 1
                        seri_parity = "Even"
                    Case 2
                        seri_parity = "Odd"
                End Select

                Select Case Stp_Bit_step
                    Case 0
                        seri_stp_bit = True
                        ara_seri()
                    Case 1
                        seri_stp_bit = False
                        ara_seri()
                End Select
            End If
            Poke_Timer.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Sends the request for the current address. At adres 0, it first applies the chosen baud,
    ''' parity and stop bits and opens the port, which seri_ara_yrd closed before the pass. The
    ''' status text shows the port settings as they are before that step.
    ''' </summary>
    Public Sub ara_seri()
        Try

            TextBox1.Text = adres & vbCrLf
            TextBox1.Text += SerialPort1.PortName & ", " & SerialPort1.BaudRate & ", "
            Select Case SerialPort1.Parity
                Case Parity.Even
                    TextBox1.Text += "Even, "
                Case Parity.None
                    TextBox1.Text += "None, "
                Case Parity.Odd
                    TextBox1.Text += "Odd, "
            End Select
            TextBox1.Text += "Stop Bit " & SerialPort1.StopBits
            ' Capped at Maximum, because setting a ProgressBar value above its Maximum throws.
            If ProgressBar1.Value < ProgressBar1.Maximum Then ProgressBar1.Value += 1

            If adres = 0 Then
                SerialPort1.BaudRate = seri_baud
                If seri_parity = "Even" Then SerialPort1.Parity = Parity.Even
                If seri_parity = "None" Then SerialPort1.Parity = Parity.None
                If seri_parity = "Odd" Then SerialPort1.Parity = Parity.Odd
                If seri_stp_bit Then
                    SerialPort1.StopBits = StopBits.One
                Else
                    SerialPort1.StopBits = StopBits.Two
                End If
                SerialPort1.Open()
            End If
            ' A 6-byte request: address, function byte 0x34, then 0, 0, 0, 1. CRC_16 adds two
            ' bytes, giving an 8-byte frame.
            SendString = Chr(adres) & Chr(&H34) & Chr(0) & Chr(0) & Chr(0) & Chr(1)
            CRC_16()
            SerialPort1.Write(SendString)

            Poke_Timer.Interval = 20
            Poke_Timer.Enabled = True
            ' Reset per request, so the timeout count and the received text apply only to this
            ' address.
            HataSayac = 0
            oku = ""
        Catch ex As Exception
            Poke_Timer.Enabled = False
            Try
                If SerialPort1.IsOpen Then SerialPort1.Close()
            Catch ex1 As Exception

            End Try
            MessageBox.Show(ex.Message, AnaSayfa.mesaj(43))
        End Try
    End Sub
    Dim SendString As String
    ''' <summary>
    ''' Appends a Modbus CRC-16 of SendString: it starts at 0xFFFF and, for each byte, XORs the byte
    ''' in and shifts right eight times, XORing with the reflected polynomial 0xA001 whenever the
    ''' low bit was 1. BitConverter on a little-endian host puts the low byte first, which is the
    ''' order appended.
    ''' </summary>
    Public Sub CRC_16()
        Dim CRC_Byts() As Byte
        Dim CRC As UShort
        Dim Temp As UShort
        Dim charA As Byte
        Dim charB As Byte
        ' Convert to ASCII values
        Dim chars As Byte() = System.Text.Encoding.Default.GetBytes(SendString)

        charA = 0
        charB = 0
        CRC = &HFFFF

        For charA = 0 To chars.Length - 1

            Temp = CRC

            CRC = CRC Xor chars(charA) ' sadece pricode CRC nin ilk 8 biti degistirildiği için bu önemli.
            For charB = 0 To 7
                If CRC And 1 Then
                    CRC = (CRC >> 1) Xor &HA001
                Else
                    CRC = CRC >> 1
                End If
            Next
        Next

        Temp = CRC And &HFFFF
        ReDim CRC_Byts(1)
        CRC_Byts = BitConverter.GetBytes(Temp)
        SendString &= Chr(CRC_Byts(0)) & Chr(CRC_Byts(1))
    End Sub

    ''' <summary>
    ''' Removes the last two characters of oku, recomputes the same CRC over the rest, and compares
    ''' it with the two bytes passed in. The tick passes bytes 7 and 8 of a 9-byte reply, so the CRC
    ''' covers bytes 0 to 6. oku itself is left shortened.
    ''' </summary>
    Public Function CRC_16_Kontrol(ByVal byt0 As Byte, ByVal byt1 As Byte)
        oku = Mid(oku, 1, oku.Length - 2)
        Dim CRC_Byts() As Byte
        Dim CRC As UShort
        Dim Temp As UShort
        Dim charA As Byte
        Dim charB As Byte
        ' Convert to ASCII values
        ' sonuç 10 (crc)2d(bit low) 00 (bit high)
        Dim chars As Byte() = System.Text.Encoding.Default.GetBytes(oku)

        charA = 0
        charB = 0
        CRC = &HFFFF

        For charA = 0 To chars.Length - 1

            Temp = CRC
            CRC = CRC Xor chars(charA) ' sadece pricode CRC nin ilk 8 biti degistirildiği için bu önemli.

            For charB = 0 To 7
                If CRC And 1 Then
                    CRC = (CRC >> 1) Xor &HA001
                Else
                    CRC = CRC >> 1
                End If
            Next
        Next

        Temp = CRC And &HFFFF
        ReDim CRC_Byts(1)
        CRC_Byts = BitConverter.GetBytes(Temp)
        If byt0 = CRC_Byts(0) And byt1 = CRC_Byts(1) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' HataSayac holds the estimated milliseconds waited for the current reply. oku accumulates the
    ''' reply text across ticks.
    ''' </summary>
    Dim HataSayac As Integer
    Dim oku As String
    ''' <summary>
    ''' In TCP mode, each tick only reports progress. In serial mode, each 20 ms tick reads whatever
    ''' has arrived and decides whether to keep waiting, skip to the next address or record a hit.
    ''' </summary>
    Private Sub Poke_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Poke_Timer.Tick
        Try
            If PlcConDialog.ModbusTcp.Checked Then
                Plc_Kayıt_Tcp()
            Else
                'Cevap okunuyor
                Dim ReadString As String = SerialPort1.ReadExisting()
                If ReadString = "" Then
                    HataSayac += 20
                    ' HataSayac grows by 20 per empty tick and is compared with the timeout in
                    ' milliseconds, so the wait lasts about the timeout at the 20 ms interval.
                    If HataSayac > PlcConDialog.NumericUpDown1.Value Then
                        ' Addresses 0 to 255 are probed, which is 256 per combination. After 255,
                        ' seri_ara_yrd either chooses the next settings or ends the sweep.
                        If adres < 255 Then
                            adres += 1
                            ara_seri()
                        Else
                            seri_ara_yrd(False)
                        End If
                    End If
                Else
                    oku &= ReadString
                    Dim okuB() As Byte = System.Text.Encoding.Default.GetBytes(oku)
                    ' Fewer than 9 bytes is treated as a reply still arriving and uses the same
                    ' timeout as silence.
                    If okuB.Length < 9 Then
                        HataSayac += 20
                        If HataSayac > PlcConDialog.NumericUpDown1.Value Then
                            If adres < 255 Then
                                adres += 1
                                ara_seri()
                            Else
                                seri_ara_yrd(False)
                            End If
                        End If
                    Else
                        ' A bad CRC moves on at once, without waiting for the timeout.
                        If CRC_16_Kontrol(okuB(7), okuB(8)) = False Then
                            If adres < 255 Then
                                adres += 1
                                ara_seri()
                            Else
                                seri_ara_yrd(False)
                            End If
                        Else
                            ' A valid reply adds a row but does not advance adres. The following
                            ' empty ticks keep growing HataSayac, and once it passes the timeout
                            ' the scan moves to the next address.
                            DataGridView1.Rows.Add()
                            DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(0).Value = adres
                            DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(1).Value = SerialPort1.BaudRate & ","

                            Select Case SerialPort1.Parity
                                Case Parity.Even
                                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(1).Value &= "Even,"
                                Case Parity.None
                                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(1).Value &= "None,"
                                Case Parity.Odd
                                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(1).Value &= "Odd,"
                            End Select
                            DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(1).Value &= "Stop Bit:" & SerialPort1.StopBits

                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Poke_Timer.Enabled = False
            MsgBox(ex.Message)
        End Try


    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            ComboBox1.Enabled = True
            ComboBox2.Enabled = True
        Else
            ComboBox1.Enabled = False
            ComboBox2.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' HostArr, MacArr and HostResult are parallel lists with the same index for each host.
    ''' RequestIpCnt counts completed ping workers, and reaching HostArr.Count triggers the result
    ''' display.
    ''' </summary>
    Dim RequestIpCnt As Integer
    Dim HostArr As ArrayList = New ArrayList
    Dim MacArr As ArrayList = New ArrayList
    Dim HostResult As ArrayList = New ArrayList

    Dim PingForm As Form
    ''' <summary>
    ''' For each interface that is up, and each unicast address that splits into four dotted parts,
    ''' it queues one BackgroundWorker per host .1 to .254 in that /24. Addresses already queued
    ''' from another interface are skipped. It then shows a modal marquee form, and the completion
    ''' handler later fills that form with the results.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click

        Try

            RequestIpCnt = 0
            HostArr.Clear()
            MacArr.Clear()
            HostResult.Clear()

            'Loop on All NetworkInterface Collection 
            'If the NetworkInterface is UP then loop ip-addresses will be try to check Gateway IP Adress is Ping or not
            'If Status is True then MacAddr is will be search 

            Dim isIpAddr As Boolean

            For Each objNetworkInterface As System.Net.NetworkInformation.NetworkInterface In System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
                If objNetworkInterface.OperationalStatus = System.Net.NetworkInformation.OperationalStatus.Up Then
                    For Each objUnicast As System.Net.NetworkInformation.UnicastIPAddressInformation In objNetworkInterface.GetIPProperties().UnicastAddresses
                        Dim ip As String

                        ' Loopback and unspecified addresses are skipped. Addresses that do not
                        ' split into four parts, such as IPv6 ones, fail the length check below.
                        If objUnicast.Address.ToString <> "127.0.0.1" And objUnicast.Address.ToString <> "0.0.0.0" Then
                            ip = objUnicast.Address.ToString
                            Dim ipArr As String() = ip.Split(".")
                            If ipArr.Length = 4 Then
                                isIpAddr = True
                                For j As Integer = 1 To 254
                                    Dim searchIp As String = ipArr(0) + "." + ipArr(1) + "." + ipArr(2) + "." + j.ToString()

                                    If HostArr.IndexOf(searchIp) = -1 Then

                                        Dim BackWork As New System.ComponentModel.BackgroundWorker
                                        BackWork.WorkerSupportsCancellation = True
                                        AddHandler BackWork.DoWork, AddressOf BackWork_DoWork
                                        AddHandler BackWork.RunWorkerCompleted, AddressOf BackWork_RunWorkerCompleted

                                        Dim TestArr As ArrayList = New ArrayList
                                        TestArr.Add(searchIp)
                                        HostArr.Add(searchIp)

                                        MacArr.Add("")
                                        HostResult.Add(False)

                                        BackWork.RunWorkerAsync(TestArr)
                                    End If
                                Next
                            End If
                        End If
                    Next
                End If
            Next

            ' With no usable address, no workers were started, so there is nothing to wait for.
            If Not isIpAddr Then
                MsgBox(AnaSayfa.mesaj(236))
                Exit Sub
            End If

            PingForm = New Form
            PingForm.Text = AnaSayfa.mesaj(234)
            PingForm.StartPosition = FormStartPosition.CenterParent
            PingForm.Width = 380
            PingForm.Height = 100
            Dim PingProgressBar As ProgressBar = New ProgressBar
            PingProgressBar.Maximum = 100
            PingProgressBar.MarqueeAnimationSpeed = 10
            PingProgressBar.Style = ProgressBarStyle.Marquee
            PingProgressBar.Dock = System.Windows.Forms.DockStyle.Fill
            PingProgressBar.Value = 100
            PingForm.Controls.Add(PingProgressBar)
            ' ShowDialog blocks this handler until the form is closed. Worker completions, raised
            ' on this UI thread, replace its contents in the meantime.
            PingForm.ShowDialog()


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on a worker thread. It pings the host with a 1000 ms timeout and returns a list of the
    ''' address, whether it replied, and the MAC address (empty when there was no reply).
    ''' </summary>
    Private Sub BackWork_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)

        Dim arg As Object = e.Argument
        Dim toc As String = arg(0)
        Dim sonuc As ArrayList = New ArrayList()
        sonuc.Add(toc)

        If My.Computer.Network.Ping(toc, 1000) Then
            sonuc.Add(True)
            sonuc.Add(GetMacAddress(toc))
        Else
            sonuc.Add(False)
            sonuc.Add("")
        End If
        e.Result = sonuc
    End Sub

    ''' <summary>
    ''' Raised on the UI thread, because the workers were started from it. It stores each result at
    ''' the index of its address. When the count reaches the number of queued hosts, it replaces the
    ''' progress bar with a grid of the hosts that replied.
    ''' </summary>
    Private Sub BackWork_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        RequestIpCnt += 1
        Dim IndexCount As Integer = HostArr.IndexOf(e.Result(0).ToString())

        If IndexCount > -1 Then
            HostResult(IndexCount) = e.Result(1)

            MacArr(IndexCount) = e.Result(2)
        End If

        If RequestIpCnt >= HostArr.Count Then
            Try
                PingForm.Controls.Clear()
                PingForm.Text = AnaSayfa.mesaj(235)

                Dim PingGridResult As New DataGridView
                PingGridResult.Columns.Add("IpAddress", "Ip Address")
                PingGridResult.Columns.Add("MacAddress", "Mac Address")
                PingGridResult.AllowUserToAddRows = False
                PingGridResult.Dock = System.Windows.Forms.DockStyle.Fill

                For i = 0 To HostResult.Count - 1
                    If HostResult(i) Then

                        PingGridResult.Rows.Add(HostArr(i), MacArr(i))
                        ' Rows whose MAC address begins with this prefix are highlighted in lime.
                        If MacArr(i).ToString().StartsWith("1E306C") Then
                            PingGridResult.Rows(PingGridResult.RowCount - 1).Cells(0).Style.BackColor = System.Drawing.Color.Lime
                            PingGridResult.Rows(PingGridResult.RowCount - 1).Cells(1).Style.BackColor = System.Drawing.Color.Lime
                        End If
                    End If
                Next
                PingForm.Controls.Add(PingGridResult)
                PingForm.Height = 380
            Catch ex As Exception
                MessageBox.Show(ex.ToString(), ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Runs "arp -a" for the address and rebuilds the MAC address from the output split on hyphens.
    ''' The six octets are taken as the last two characters of piece 3, pieces 4 to 7 whole, and the
    ''' first two characters of piece 8, uppercased and joined without separators. Output with fewer
    ''' than 8 pieces gives "OWN Machine".
    ''' </summary>
    Public Function GetMacAddress(ipAddress As String) As String
        On Error GoTo Errors
        Dim physicalAddress As String = String.Empty
        Dim pProcess As System.Diagnostics.Process = New System.Diagnostics.Process

        pProcess.StartInfo.FileName = "arp"
        pProcess.StartInfo.Arguments = "-a " & ipAddress
        pProcess.StartInfo.UseShellExecute = False
        pProcess.StartInfo.RedirectStandardOutput = True
        pProcess.StartInfo.CreateNoWindow = True
        pProcess.Start()

        Dim strOutput As String = pProcess.StandardOutput.ReadToEnd()
        pProcess.WaitForExit()
        pProcess.Dispose()
        Dim substrings As String() = strOutput.Split("-")

        If substrings.Length >= 8 Then

            physicalAddress = substrings(3).Substring(Math.Max(0, substrings(3).Length - 2)).ToUpper _
                         + substrings(4).ToUpper() + substrings(5).ToUpper() _
                         + substrings(6).ToUpper() + substrings(7).ToUpper() _
                         + substrings(8).Substring(0, 2).ToUpper()

            Return physicalAddress
        Else

            Return "OWN Machine"

        End If
' Any error while running or parsing arp disposes the process and returns an empty string.
Errors:
        If pProcess IsNot Nothing Then pProcess.Dispose()
        Return ""
    End Function

End Class
