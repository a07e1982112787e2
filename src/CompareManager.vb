Imports System.Net.Sockets

Public Class CompareManager

    ''' <summary>
    ''' Delegate instance that starts TcpRead or TcpRead_2 on a pool thread through BeginInvoke. It
    ''' is reassigned before each launch.
    ''' </summary>
    Dim TcpRcv2 As TcpRcv
    ''' <summary>
    ''' The TCP stream and client are shared by both TCP read routines. They are replaced whenever
    ''' Tcpilk is False and released by Close_Tcp.
    ''' </summary>
    Dim stream As NetworkStream
    Dim client As New System.Net.Sockets.TcpClient
    ''' <summary>
    ''' SendString holds the request being sent, one char per frame byte, built with Chr over
    ''' Encoding.Default. oku accumulates the serial reply the same way and is cleared before each
    ''' write, so every reply starts from empty.
    ''' </summary>
    Friend SendString, oku As String
    ''' <summary>
    ''' False selects the serial port path with CRC framing and True selects the TCP path. The value
    ''' is copied from AnaSayfa.rtu_or_tcp at load.
    ''' </summary>
    Friend mod_rtu_or_tcp As Boolean
    Friend password As String
    ''' <summary>
    ''' In the block-table read, step 0 is the first request with the password check, steps 1 to 16
    ''' are table requests, and 17 means done. In the compare, step 0 is the hardware read and step
    ''' N from 1 up reads block upload_blok_no(N - 1). Connect_Step_Alt counts 245-byte chunks
    ''' inside the current step and goes back to 0 whenever the step advances.
    ''' </summary>
    Friend Connect_Step, Connect_Step_Alt As UInt16
    ''' <summary>
    ''' HataSayac counts consecutive failures, meaning empty serial ticks or failed TCP exchanges,
    ''' and each accepted reply resets it to 0. progresval is the value the timers copy into
    ''' ProgressBar1 while it is below the maximum.
    ''' </summary>
    Friend HataSayac, progresval As Integer
    ''' <summary>
    ''' Written by the TCP worker and read by the callback and timers: 0 repeats the same request, 1
    ''' builds and sends the next one, 2 gives up, and 3 means finished.
    ''' </summary>
    Friend Yaz_Okey As Byte
    ''' <summary>
    ''' False makes the next TCP read open a new connection. It is set True once connected, so later
    ''' requests reuse the same stream.
    ''' </summary>
    Friend Tcpilk As Boolean
    ''' <summary>
    ''' Table indices (0 to 770) of the blocks to compare, one per listed row and in row order.
    ''' Button1_Click sizes and fills it.
    ''' </summary>
    Friend upload_blok_no(-1) As Integer
    Friend Hardware_upload_data As String
    Friend HardData As String
    ''' <summary>
    ''' One flag per listed row, set once Poke_Timer_2_Tick has colored that row. This keeps each
    ''' row from being compared more than once while the read moves on.
    ''' </summary>
    Friend compare_row_no(-1) As Boolean
    ''' <summary>
    ''' Written into byte 0 of each TCP request and required back in byte 0 of the reply. It wraps
    ''' from 255 to 0.
    ''' </summary>
    Dim TransactionIdentifier As Byte
    ''' <summary>
    ''' Turns a byte value into a one-char string through Encoding.Default, so requests are built in
    ''' the same encoding that GetBytes later uses to send them. CByte throws for values outside 0
    ''' to 255.
    ''' </summary>
    Public Function Chr(ByVal i As Integer)
        Dim abcd((0)) As Byte
        abcd((0)) = CByte(i)
        Return System.Text.Encoding.Default.GetString(abcd, 0, 1)
    End Function
    ''' <summary>
    ''' Reverse of Chr: returns the first byte Encoding.Default gives for the char. It is used to
    ''' compare request chars with reply bytes.
    ''' </summary>
    Function Asc(ByVal c As Char)
        Dim i() As Byte
        i = System.Text.Encoding.Default.GetBytes(c)
        Return i(0)
    End Function

    ''' <summary>
    ''' The menu entry does exactly what the add button does.
    ''' </summary>
    Private Sub EkleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EkleToolStripMenuItem.Click
        Button2.PerformClick()
    End Sub

    ''' <summary>
    ''' Copies into DataGridView2 the name of each DataGridView1 row that is selected or has its
    ''' first or second cell selected. Any name DataGridView2 already holds is skipped, so the
    ''' compare list gets no duplicates.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim i, j As Integer
        For i = 0 To DataGridView1.RowCount - 1
            If DataGridView1.Rows(i).Selected Or DataGridView1.Rows(i).Cells(0).Selected Or DataGridView1.Rows(i).Cells(1).Selected Then
                For j = 0 To DataGridView2.RowCount - 1
                    ' A match jumps past the Add to the next outer row.
                    If DataGridView1.Rows(i).Cells(0).Value = DataGridView2.Rows(j).Cells(0).Value Then GoTo sonraki
                Next
                DataGridView2.Rows.Add(DataGridView1.Rows(i).Cells(0).Value)
            End If
sonraki:
        Next
    End Sub

    ''' <summary>
    ''' Shuts both transports and both timers so no tick keeps talking to the PLC after the form
    ''' goes. TcpAlBitti and TcpAlBitti_2 also stop chaining once the form is no longer visible.
    ''' </summary>
    Private Sub Upload_Manager_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Close_Tcp()
        If SerialPort1.IsOpen Then SerialPort1.Close()
        Poke_Timer.Enabled = False
        Poke_Timer_2.Enabled = False
    End Sub

    ''' <summary>
    ''' Builds the local block list in DataGridView3 from AnaSayfa and clears the PLC-side table. It
    ''' then sends the first of 17 requests that read the PLC block table over serial or TCP, and
    ''' Poke_Timer drives the rest.
    ''' </summary>
    Private Sub Download_Manager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim strArr, strBlk As String()
            Dim i, j, k, u As Integer
            DataGridView3.Rows.Clear()
            ' The four fixed blocks sit at indices 0 to 3 and are listed only when their size in
            ' column 1 is above zero.
            If AnaSayfa.Blok_Epr_Adr(0, 1) > 0 Then DataGridView3.Rows.Add(AnaSayfa.TreeView1.Nodes(0).Nodes(0).Text, AnaSayfa.Blok_Epr_Adr(0, 1))
            If AnaSayfa.Blok_Epr_Adr(1, 1) > 0 Then DataGridView3.Rows.Add(AnaSayfa.TreeView1.Nodes(0).Nodes(1).Text, AnaSayfa.Blok_Epr_Adr(1, 1))
            If AnaSayfa.Blok_Epr_Adr(2, 1) > 0 Then DataGridView3.Rows.Add(AnaSayfa.TreeView1.Nodes(0).Nodes(2).Text, AnaSayfa.Blok_Epr_Adr(2, 1))
            If AnaSayfa.Blok_Epr_Adr(3, 1) > 0 Then DataGridView3.Rows.Add(AnaSayfa.TreeView1.Nodes(0).Nodes(3).Text, AnaSayfa.Blok_Epr_Adr(3, 1))
            ' Child node text is cut at the first apostrophe, and its second space-separated word
            ' is the block number. That number is offset by 4 here, 260 in the next group and 516
            ' in the last, matching blok_no_bul; a node starting "FB 7" maps to 267.
            For u = 0 To AnaSayfa.TreeView1.Nodes(0).Nodes(4).Nodes.Count - 1
                strArr = Split(AnaSayfa.TreeView1.Nodes(0).Nodes(4).Nodes(u).Text, "'")
                strBlk = Split(strArr(0), " ")
                If AnaSayfa.Blok_Epr_Adr(strBlk(1) + 4, 1) > 0 Then DataGridView3.Rows.Add(AnaSayfa.TreeView1.Nodes(0).Nodes(4).Nodes(u).Text, AnaSayfa.Blok_Epr_Adr(strBlk(1) + 4, 1))
            Next
            For u = 0 To AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1
                strArr = Split(AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(u).Text, "'")
                strBlk = Split(strArr(0), " ")
                If AnaSayfa.Blok_Epr_Adr(strBlk(1) + 260, 1) > 0 Then DataGridView3.Rows.Add(AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(u).Text, AnaSayfa.Blok_Epr_Adr(strBlk(1) + 260, 1))
            Next
            For u = 0 To AnaSayfa.TreeView1.Nodes(0).Nodes(6).Nodes.Count - 1
                strArr = Split(AnaSayfa.TreeView1.Nodes(0).Nodes(6).Nodes(u).Text, "'")
                strBlk = Split(strArr(0), " ")
                If AnaSayfa.Blok_Epr_Adr(strBlk(1) + 516, 1) > 0 Then DataGridView3.Rows.Add(AnaSayfa.TreeView1.Nodes(0).Nodes(6).Nodes(u).Text, AnaSayfa.Blok_Epr_Adr(strBlk(1) + 516, 1))
            Next
            ' Clears the table the PLC replies fill: 771 rows with the address in column 0 and the
            ' size in column 1. This keeps entries from an earlier read out of Doldur.
            ReDim AnaSayfa.Up_Blok_Epr_Adr(770, 1)
            CheckBox1.BackColor = Button1.BackColor
            CheckBox2.BackColor = Button1.BackColor
            DataGridView1.Rows.Clear()
            DataGridView2.Rows.Clear()
            CheckBox1.Checked = False
            CheckBox2.Checked = False
            ' These controls stay disabled until Doldur has the PLC list.
            DataGridView1.Enabled = False
            DataGridView2.Enabled = False
            CheckBox1.Enabled = False
            CheckBox2.Enabled = False
            Button2.Enabled = False
            Button1.Enabled = False

            mod_rtu_or_tcp = AnaSayfa.rtu_or_tcp
            password = AnaSayfa.PlcPassword
            Connect_Step = 0
            TextBox1.Text = "Plc'den blok listesi alınıyor."
            ' One progress unit per reply: step 0 plus the 16 table steps.
            ProgressBar1.Maximum = 17
            ProgressBar1.Value = 0
            progresval = 0
            HataSayac = 0
            Tcpilk = False
            ' Serial path: settings come from AnaSayfa, and the port is opened only if it is
            ' closed. The first request goes out at once and Poke_Timer collects the reply.
            If mod_rtu_or_tcp = False Then
                SerialPort1.Encoding = System.Text.Encoding.Default
                SerialPort1.PortName = AnaSayfa.SerPort
                SerialPort1.BaudRate = AnaSayfa.Baudrate
                If AnaSayfa.Parity = "Even" Then SerialPort1.Parity = IO.Ports.Parity.Even
                If AnaSayfa.Parity = "None" Then SerialPort1.Parity = IO.Ports.Parity.None
                If AnaSayfa.Parity = "Odd" Then SerialPort1.Parity = IO.Ports.Parity.Odd
                If AnaSayfa.StpBit = False Then SerialPort1.StopBits = IO.Ports.StopBits.One Else SerialPort1.StopBits = IO.Ports.StopBits.Two
                SerialPort1.Handshake = IO.Ports.Handshake.None
                If Not SerialPort1.IsOpen Then SerialPort1.Open()
                SorguYap()
            Else
                SorguYap()
                TcpRcv2 = AddressOf Me.TcpRead
                TcpRcv2.BeginInvoke(New System.AsyncCallback(AddressOf Me.TcpAlBitti), Nothing)
            End If
            Poke_Timer.Enabled = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs once the PLC table is complete. It lists in DataGridView1 every PLC entry whose address
    ''' is below &amp;HFF0000 and whose size is above zero. It then colors each local block in
    ''' DataGridView3 lime when the PLC has a block of that name with the same size, and salmon when
    ''' the size differs or the block is missing.
    ''' </summary>
    Friend Sub Doldur()
        Dim i, j, k As Integer
        DataGridView1.Enabled = True
        ' The row index is the table index, so blok_ad_bul gives each row its display name.
        For i = 0 To 770
            If AnaSayfa.Up_Blok_Epr_Adr(i, 0) < &HFF0000 Then
                If AnaSayfa.Up_Blok_Epr_Adr(i, 1) > 0 Then
                    Dim b_adı As String = blok_ad_bul(i)
                    DataGridView1.Rows.Add(b_adı, AnaSayfa.Up_Blok_Epr_Adr(i, 1))
                End If
            End If
        Next
        For k = 0 To DataGridView3.RowCount - 1
            ' Local names may carry text after the number, so only the first two words are kept
            ' for matching. For example, "PB 12 'x" becomes "PB 12", the form blok_ad_bul
            ' produces.
            Dim uzn_ismi() As String = Split(DataGridView3.Rows(k).Cells(0).Value, " ")
            If uzn_ismi.Length > 1 Then uzn_ismi(0) = uzn_ismi(0) + " " + uzn_ismi(1)
            For j = 0 To DataGridView1.RowCount - 1
                If DataGridView1.Rows(j).Cells(0).Value = uzn_ismi(0) Then
                    If DataGridView1.Rows(j).Cells(1).Value = DataGridView3.Rows(k).Cells(1).Value Then
                        DataGridView3.Rows(k).DefaultCellStyle.BackColor = Color.Lime
                    Else
                        DataGridView3.Rows(k).DefaultCellStyle.BackColor = Color.Salmon
                    End If
                    ' The first name match decides the color, and the jump skips the "not found"
                    ' salmon below.
                    GoTo blok_tamam
                End If
            Next
            DataGridView3.Rows(k).DefaultCellStyle.BackColor = Color.Salmon
blok_tamam:
        Next

        CheckBox1.Checked = False
        CheckBox2.Checked = False
        DataGridView2.Enabled = True
        ' The whole-list option is offered only when the PLC returned at least one block.
        If DataGridView1.RowCount > 0 Then CheckBox1.Enabled = True
        CheckBox2.Enabled = True
        Button2.Enabled = True
        Button1.Enabled = True
    End Sub

    ''' <summary>
    ''' Maps a table index to a display name. Indices 0 to 3 are the fixed names, 4 to 259 become
    ''' "PB 0" to "PB 255", 260 to 515 become "FB 0" to "FB 255", and 516 to 770 become "DB 0" to
    ''' "DB 254". For example, 265 gives "FB 5", and 771 or more gives "Invalid Block".
    ''' </summary>
    Function blok_ad_bul(ByVal blok_no As Integer)
        If blok_no = 0 Then
            Return "StartUp Block"
        ElseIf blok_no = 1 Then
            Return "ShutDown Block"
        ElseIf blok_no = 2 Then
            Return "Interrupt"
        ElseIf blok_no = 3 Then
            Return "Main Block"
        ElseIf blok_no < 260 Then
            Return "PB " & blok_no - 4
        ElseIf blok_no < 516 Then
            Return "FB " & blok_no - 260
        ElseIf blok_no < 771 Then
            Return "DB " & blok_no - 516
        Else
            Return "Invalid Block"
        End If
    End Function

    ''' <summary>
    ''' Reverse of blok_ad_bul, so "FB 5" gives 5 + 260 = 265. A name that is not one of the four
    ''' fixed names and starts with neither PB nor FB is treated as DB. The word after the first
    ''' space is converted implicitly, so a name without it throws.
    ''' </summary>
    Function blok_no_bul(ByVal blok_adı As String)
        If blok_adı = "StartUp Block" Then
            Return 0
        ElseIf blok_adı = "ShutDown Block" Then
            Return 1
        ElseIf blok_adı = "Interrupt" Then
            Return 2
        ElseIf blok_adı = "Main Block" Then
            Return 3
        ElseIf blok_adı.StartsWith("PB") Then
            Dim strArr() As String = Split(blok_adı, " ")
            Return strArr(1) + 4
        ElseIf blok_adı.StartsWith("FB") Then
            Dim strArr() As String = Split(blok_adı, " ")
            Return strArr(1) + 260
        Else
            Dim strArr() As String = Split(blok_adı, " ")
            Return strArr(1) + 516
        End If
    End Function

    ''' <summary>
    ''' Builds the request for the current Connect_Step into SendString. Serial frames start with
    ''' the PLC address. TCP frames start with six placeholder bytes and then the address; TcpRead
    ''' patches the placeholders before sending.
    ''' </summary>
    Friend Sub SorguYap()
        If mod_rtu_or_tcp = False Then
            SendString = Chr(AnaSayfa.PlcAdres)
        Else
            SendString = Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(AnaSayfa.PlcAdres)
        End If

        ' Step 0 adds a single byte, and each of steps 1 to 16 adds its own fixed five bytes. The
        ' first three of those five must come back unchanged in the reply before the reply's rows
        ' are accepted.
        Select Case Connect_Step
            Case 0
                SendString &= Chr(50)
            Case 1
                SendString &= Chr(&H34) & Chr(&H0) & Chr(&H0) & Chr(&H0) & Chr(&HF5)
            Case 2
                SendString &= Chr(&H34) & Chr(&H0) & Chr(&H0) & Chr(&HF5) & Chr(&HF5)
            Case 3
                SendString &= Chr(&H34) & Chr(&H0) & Chr(&H1) & Chr(&HEA) & Chr(&HF5)
            Case 4
                SendString &= Chr(&H34) & Chr(&H0) & Chr(&H2) & Chr(&HDF) & Chr(&HF5)
            Case 5
                SendString &= Chr(&H34) & Chr(&H0) & Chr(&H3) & Chr(&HD4) & Chr(&HF5)
            Case 6
                SendString &= Chr(&H34) & Chr(&H0) & Chr(&H4) & Chr(&HC9) & Chr(&HF5)
            Case 7
                SendString &= Chr(&H34) & Chr(&H0) & Chr(&H5) & Chr(&HBE) & Chr(&HF5)
            Case 8
                SendString &= Chr(&H34) & Chr(&H0) & Chr(&H6) & Chr(&HB3) & Chr(&HF5)
            Case 9
                SendString &= Chr(&H34) & Chr(&H0) & Chr(&H7) & Chr(&HA8) & Chr(&HF5)
            Case 10
                SendString &= Chr(&H34) & Chr(&H0) & Chr(&H8) & Chr(&H9D) & Chr(&HF5)
            Case 11
                SendString &= Chr(&H34) & Chr(&H0) & Chr(&H9) & Chr(&H92) & Chr(&HF5)
            Case 12
                SendString &= Chr(&H34) & Chr(&H0) & Chr(&HA) & Chr(&H87) & Chr(&HF5)
            Case 13
                SendString &= Chr(&H34) & Chr(&H0) & Chr(&HB) & Chr(&H7C) & Chr(&HF5)
            Case 14
                SendString &= Chr(&H34) & Chr(&H0) & Chr(&HC) & Chr(&H71) & Chr(&HF5)
            Case 15
                SendString &= Chr(&H34) & Chr(&H0) & Chr(&HD) & Chr(&H66) & Chr(&HF5)
            Case 16
                SendString &= Chr(&H34) & Chr(&H0) & Chr(&HE) & Chr(&H5B) & Chr(&HB4)
        End Select

        ' Only the serial path sends from here: the CRC is appended, oku is cleared so the reply
        ' builds up from empty, and the whole frame is written.
        If mod_rtu_or_tcp = False Then
            CRC_16()
            oku = ""
            SerialPort1.Write(SendString)
        End If

    End Sub

    ''' <summary>
    ''' Appends a Modbus-style CRC-16 of SendString. It starts at &amp;HFFFF, XORs in each byte,
    ''' then shifts right eight times, XORing with 40961 (&amp;HA001) whenever the low bit was set.
    ''' BitConverter uses the host byte order, little-endian on the usual platforms, so the low CRC
    ''' byte is sent first.
    ''' </summary>
    Sub CRC_16()
        Dim CRC() As Byte
        Dim CRCData = System.Text.Encoding.Default.GetBytes(SendString)
        Dim Temp, Flag As UInt16
        Dim I, J As Byte
        Flag = 0 : Temp = 65535
        For I = 0 To CRCData.Length - 1
            Flag = Temp : Temp = Flag Xor CRCData(I)
            For J = 0 To 7
                If (Temp And 1) <> 0 Then Temp = (Temp >> 1) Xor 40961 Else Temp = Temp >> 1
            Next
        Next
        Flag = Temp And 65535
        ReDim CRC(1)
        CRC = BitConverter.GetBytes(Flag)
        SendString &= Chr(CRC(0)) & Chr(CRC(1))
    End Sub

    ''' <summary>
    ''' Cuts the last two chars off oku and checks that the CRC of the rest, computed as in CRC_16,
    ''' equals byt0 and byt1, the received low and high bytes. Any runtime error lands on HATALI and
    ''' returns False. oku is shortened in place, but callers take its bytes before calling.
    ''' </summary>
    Function CRC_16_Kontrol(ByVal byt0 As Byte, ByVal byt1 As Byte)
        On Error GoTo HATALI
        oku = Mid(oku, 1, oku.Length - 2)   '2 byte crc
        Dim CRC() As Byte
        Dim CRCData = System.Text.Encoding.Default.GetBytes(oku)
        Dim Temp, Flag As UInt16
        Dim I, J As Byte
        Flag = 0 : Temp = 65535
        For I = 0 To CRCData.Length - 1
            Flag = Temp : Temp = Flag Xor CRCData(I)
            For J = 0 To 7
                If (Temp And 1) <> 0 Then Temp = (Temp >> 1) Xor 40961 Else Temp = Temp >> 1
            Next
        Next
        Flag = Temp And 65535
        ReDim CRC(1)
        CRC = BitConverter.GetBytes(Flag)
        ' Byte order matches CRC_16, so a frame built there and echoed back passes.
        If byt0 = CRC(0) And byt1 = CRC(1) Then Return True
HATALI:
        Return False
    End Function

    ''' <summary>
    ''' Called when a tick brings nothing or a reply fails its CRC. With TimeOut 1000, the read is
    ''' abandoned once the counter passes 1000 / 20 = 50. Until then the request is resent on every
    ''' tick once the counter passes 25, and immediately after a CRC failure.
    ''' </summary>
    Sub Seri_Hata(ByVal Crc As Boolean)
        If HataSayac > AnaSayfa.TimeOut / 20 Then
            TextBox1.Text = AnaSayfa.mesaj(4)
            ProgressBar1.Value = ProgressBar1.Maximum
            SerialPort1.Close()
            Poke_Timer.Enabled = False
            Poke_Timer_2.Enabled = False
        Else
            If HataSayac > AnaSayfa.TimeOut / 40 Or Crc Then
                oku = ""
                SerialPort1.Write(SendString)
            End If
            HataSayac += 1
        End If
    End Sub

    ''' <summary>
    ''' Serial path: bytes are appended to oku as they arrive, and a tick with nothing new while oku
    ''' holds data marks the end of a reply, which goes to Seri_Download. A tick with nothing while
    ''' oku is empty counts as a wait in Seri_Hata. TCP path: the pool thread does the I/O, so the
    ''' tick only watches Yaz_Okey for failure (2) or completion (3). Doldur then runs on the UI
    ''' thread.
    ''' </summary>
    Private Sub Poke_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Poke_Timer.Tick
        Dim B As String
        Try
            If mod_rtu_or_tcp = False Then
                B = SerialPort1.ReadExisting
                If B = "" Then
                    If oku = "" Then
                        Seri_Hata(False)
                    Else
                        Seri_Download()
                        If progresval < ProgressBar1.Maximum Then ProgressBar1.Value = progresval
                    End If
                    Return
                Else
                    oku = oku & B
                End If
            Else
                If Yaz_Okey = 2 Then
                    Poke_Timer.Enabled = False
                    TextBox1.Text = AnaSayfa.mesaj(5)
                    ProgressBar1.Value = ProgressBar1.Maximum
                    Return
                ElseIf Yaz_Okey = 3 Then
                    Poke_Timer.Enabled = False
                    TextBox1.Text = AnaSayfa.mesaj(6)
                    ProgressBar1.Value = ProgressBar1.Maximum
                    Doldur()
                    Return
                End If
                ' The bar follows progresval until the maximum, which is set only at the end.
                If progresval < ProgressBar1.Maximum Then ProgressBar1.Value = progresval
            End If
        Catch ex As Exception
            Poke_Timer.Enabled = False
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Handles one complete serial reply in the block-table read. Byte 0 is the address, bytes 2 to
    ''' 4 echo the request, and data runs from byte 6 to the byte before the two CRC bytes.
    ''' </summary>
    Sub Seri_Download()
        Dim by() As Byte
        Dim Oku_B() As Byte
        Oku_B = System.Text.Encoding.Default.GetBytes(oku)
        ' A bad CRC resends through Seri_Hata and leaves Connect_Step unchanged.
        If CRC_16_Kontrol(Oku_B(Oku_B.Length - 2), Oku_B(Oku_B.Length - 1)) = False Then
            Seri_Hata(True)
            Exit Sub
        End If
        ReDim by(3)
        If Connect_Step = 0 Then
            ' The first reply must be at least 22 bytes so that it covers the password bytes 8 to
            ' 15.
            If Oku_B.Length < 22 Then
                Seri_Hata(False)
                Exit Sub
            Else
                ' When byte 7 is 2, each nonzero byte from 8 to 15 must equal the char at the same
                ' position of AnaSayfa.PlcPassword, and zero bytes are not checked. A mismatch or
                ' an exception shows the message and ends the read.
                If Oku_B(7) = 2 Then
                    Try
                        If Oku_B(8) > 0 Then If Oku_B(8) <> Asc(Mid(password, 1, 1)) Then GoTo password_hatali
                        If Oku_B(9) > 0 Then If Oku_B(9) <> Asc(Mid(password, 2, 1)) Then GoTo password_hatali
                        If Oku_B(10) > 0 Then If Oku_B(10) <> Asc(Mid(password, 3, 1)) Then GoTo password_hatali
                        If Oku_B(11) > 0 Then If Oku_B(11) <> Asc(Mid(password, 4, 1)) Then GoTo password_hatali
                        If Oku_B(12) > 0 Then If Oku_B(12) <> Asc(Mid(password, 5, 1)) Then GoTo password_hatali
                        If Oku_B(13) > 0 Then If Oku_B(13) <> Asc(Mid(password, 6, 1)) Then GoTo password_hatali
                        If Oku_B(14) > 0 Then If Oku_B(14) <> Asc(Mid(password, 7, 1)) Then GoTo password_hatali
                        If Oku_B(15) > 0 Then If Oku_B(15) <> Asc(Mid(password, 8, 1)) Then GoTo password_hatali
                        GoTo normal_akis
password_hatali:
                        ' The timer is stopped while the modal box is open so ticks do not run
                        ' behind it. The read is then ended below regardless.
                        Poke_Timer.Enabled = False
                        MessageBox.Show(AnaSayfa.mesaj(7), AnaSayfa.mesaj(8))
                        Poke_Timer.Enabled = True
                    Catch ex As Exception
                        Poke_Timer.Enabled = False
                        MessageBox.Show(AnaSayfa.mesaj(7), AnaSayfa.mesaj(8))
                        Poke_Timer.Enabled = True
                    End Try
                    Poke_Timer.Enabled = False
                    TextBox1.Text = AnaSayfa.mesaj(5)
                    SerialPort1.Close()
                    ProgressBar1.Value = ProgressBar1.Maximum
                    Exit Sub
                End If
' Reached when no password is required or every checked byte matches. It moves to the first table
' request and sends it immediately.
normal_akis:
                Connect_Step = 1
                SorguYap()
                HataSayac = 0
                progresval += 1
            End If
        ElseIf Connect_Step < 17 Then
            HataSayac = 0
            progresval += 1
            If Asc(Mid(SendString, 3, 1)) = Oku_B(2) Then
                If Asc(Mid(SendString, 4, 1)) = Oku_B(3) Then
                    If Asc(Mid(SendString, 5, 1)) = Oku_B(4) Then
                        ' Each step fills rows from (step - 1) * 49 upward, so step 2 starts at
                        ' row 49.
                        Dim a As Integer = (Connect_Step - 1) * 49
                        Dim i As Integer

                        ' Each row is five bytes: a 3-byte big-endian address for column 0 and a
                        ' 2-byte big-endian size for column 1. The body adds 4 to i and Next adds
                        ' 1, so each pass consumes five bytes. For example, bytes 01 02 03 00 F5
                        ' give address &H010203 and size 245. by(3) stays 0, so ToUInt32 sees only
                        ' the bytes placed.
                        For i = 6 To Oku_B.Length - 3
                            by(2) = Oku_B(i) : i += 1
                            by(1) = Oku_B(i) : i += 1
                            by(0) = Oku_B(i) : i += 1
                            Dim xDeger As UInt32 = BitConverter.ToUInt32(by, 0)
                            AnaSayfa.Up_Blok_Epr_Adr(a, 0) = xDeger
                            by(2) = 0
                            by(1) = Oku_B(i) : i += 1
                            by(0) = Oku_B(i)
                            xDeger = BitConverter.ToUInt32(by, 0)
                            AnaSayfa.Up_Blok_Epr_Adr(a, 1) = xDeger
                            a += 1
                        Next
                        Connect_Step += 1
                    End If
                End If
            End If
            ' After step 16 the table is complete, so the port is closed and Doldur fills the
            ' list.
            If Connect_Step >= 17 Then
                Poke_Timer.Enabled = False
                TextBox1.Text = AnaSayfa.mesaj(6)
                SerialPort1.Close()
                ProgressBar1.Value = ProgressBar1.Maximum
                Doldur()
                Exit Sub
            Else
                SorguYap()
            End If
        End If
    End Sub

    ''' <summary>
    ''' TCP counterpart of Seri_Download, run on a pool thread. It connects if needed, sends
    ''' SendString, reads the reply, and updates Connect_Step, the table and Yaz_Okey. Reply offsets
    ''' are the serial ones plus six, because the frame starts with seven header bytes instead of
    ''' one address byte, and there is no CRC.
    ''' </summary>
    Private Sub TcpRead()
        Try
            Yaz_Okey = 0
            Dim by(3) As Byte
            If Tcpilk = False Then
                Close_Tcp()
                client = New System.Net.Sockets.TcpClient
                Dim result As System.IAsyncResult = client.BeginConnect(AnaSayfa.IpAdr, CInt(AnaSayfa.TcpPort), Nothing, Nothing)
                ' BeginConnect with WaitOne caps the connect at TimeOut milliseconds and returns
                ' False on expiry instead of blocking.
                Dim success As Boolean = result.AsyncWaitHandle.WaitOne(AnaSayfa.TimeOut, True)
                If Not success Then GoTo hatali
                If Not client.Connected Then GoTo hatali
                client.ReceiveTimeout = AnaSayfa.TimeOut
                client.SendTimeout = AnaSayfa.TimeOut
                stream = client.GetStream() ' Assign the Network Stream to read and write
                stream.ReadTimeout = AnaSayfa.TimeOut
                stream.WriteTimeout = AnaSayfa.TimeOut
                Tcpilk = True
            End If

            ' The transaction counter advances on every send, retries included.
            If TransactionIdentifier < 255 Then TransactionIdentifier += 1 Else TransactionIdentifier = 0

            Dim Oku_B() As Byte = System.Text.Encoding.Default.GetBytes(SendString), bytedizi(1) As Byte, wrt_len As UInt16
            wrt_len = Oku_B.Length : bytedizi = BitConverter.GetBytes(wrt_len)

            ' Patches the header in the outgoing bytes. Byte 0 takes the transaction counter, and
            ' bytes 1 and 2 take the high and low byte of the whole frame length; byte 6 keeps the
            ' PLC address from SorguYap.
            Oku_B(0) = TransactionIdentifier : Oku_B(1) = bytedizi(1) : Oku_B(2) = bytedizi(0)
            stream.Write(Oku_B, 0, Oku_B.Length)

            ' One Read may not return the whole reply, so reading continues while data is waiting
            ' after each pause. The pause is TimeOut / 100 ms clamped to 5..50, so TimeOut 1000
            ' gives 10 ms and TimeOut 300 gives 5 ms.
            Dim myReadBuffer(client.ReceiveBufferSize - 1) As Byte
            Dim numberOfBytesRead As Integer = 0
            Dim bkleme As Integer = AnaSayfa.TimeOut / 100
            If bkleme < 5 Then bkleme = 5
            If bkleme > 50 Then bkleme = 50
            Do
                numberOfBytesRead += stream.Read(myReadBuffer, numberOfBytesRead, myReadBuffer.Length - numberOfBytesRead)
                Threading.Thread.Sleep(bkleme)
            Loop While stream.DataAvailable

            ' The reply must carry the same transaction byte, PLC address and following byte as
            ' the request, or the exchange counts as a failure.
            If myReadBuffer(0) <> TransactionIdentifier Then GoTo hatali
            If myReadBuffer(6) <> Oku_B(6) Then GoTo hatali
            If myReadBuffer(7) <> Oku_B(7) Then GoTo hatali
            If Connect_Step = 0 Then
                ' 26 is the serial minimum of 22, minus the 2 CRC bytes, plus the 6 extra header
                ' bytes.
                If numberOfBytesRead < 26 Then GoTo hatali
                ' Same password rule as Seri_Download, at offsets 14 to 21. A mismatch sets
                ' HataSayac to 4 so that hatali reports failure (Yaz_Okey 2) without further
                ' retries.
                If myReadBuffer(13) = 2 Then
                    Try
                        If myReadBuffer(14) > 0 Then If myReadBuffer(14) <> Asc(Mid(password, 1, 1)) Then GoTo password_hatali
                        If myReadBuffer(15) > 0 Then If myReadBuffer(15) <> Asc(Mid(password, 2, 1)) Then GoTo password_hatali
                        If myReadBuffer(16) > 0 Then If myReadBuffer(16) <> Asc(Mid(password, 3, 1)) Then GoTo password_hatali
                        If myReadBuffer(17) > 0 Then If myReadBuffer(17) <> Asc(Mid(password, 4, 1)) Then GoTo password_hatali
                        If myReadBuffer(18) > 0 Then If myReadBuffer(18) <> Asc(Mid(password, 5, 1)) Then GoTo password_hatali
                        If myReadBuffer(19) > 0 Then If myReadBuffer(19) <> Asc(Mid(password, 6, 1)) Then GoTo password_hatali
                        If myReadBuffer(20) > 0 Then If myReadBuffer(20) <> Asc(Mid(password, 7, 1)) Then GoTo password_hatali
                        If myReadBuffer(21) > 0 Then If myReadBuffer(21) <> Asc(Mid(password, 8, 1)) Then GoTo password_hatali
                        GoTo normal_akis
password_hatali:
                        MessageBox.Show(AnaSayfa.mesaj(7), AnaSayfa.mesaj(8))
                        HataSayac = 4
                        GoTo hatali
                    Catch ex As Exception
                        MessageBox.Show(AnaSayfa.mesaj(7), AnaSayfa.mesaj(8))
                        HataSayac = 4
                        GoTo hatali
                    End Try
                End If
normal_akis:
                ' Yaz_Okey 1 tells TcpAlBitti to build and send the first table request.
                Connect_Step = 1
                Yaz_Okey = 1
                HataSayac = 0
                progresval += 1
            ElseIf Connect_Step < 17 Then
                HataSayac = 0
                progresval += 1
                ' Echo check and row parsing as in Seri_Download, shifted by six. Rows start at
                ' byte 12 and run to the last byte read.
                If Asc(Mid(SendString, 9, 1)) = myReadBuffer(8) Then
                    If Asc(Mid(SendString, 10, 1)) = myReadBuffer(9) Then
                        If Asc(Mid(SendString, 11, 1)) = myReadBuffer(10) Then
                            Dim a As Integer = (Connect_Step - 1) * 49
                            Dim i As Integer
                            For i = 12 To numberOfBytesRead - 1
                                by(2) = myReadBuffer(i) : i += 1
                                by(1) = myReadBuffer(i) : i += 1
                                by(0) = myReadBuffer(i) : i += 1
                                Dim xDeger As UInt32 = BitConverter.ToUInt32(by, 0)
                                AnaSayfa.Up_Blok_Epr_Adr(a, 0) = xDeger
                                by(2) = 0
                                by(1) = myReadBuffer(i) : i += 1
                                by(0) = myReadBuffer(i)
                                xDeger = BitConverter.ToUInt32(by, 0)
                                AnaSayfa.Up_Blok_Epr_Adr(a, 1) = xDeger
                                a += 1
                            Next
                            Connect_Step += 1
                        End If
                    End If
                End If
                ' Yaz_Okey 3 after step 16 lets Poke_Timer run Doldur on the UI thread.
                If Connect_Step >= 17 Then
                    Yaz_Okey = 3
                    Exit Sub
                Else
                    Yaz_Okey = 1
                End If
            End If
        Catch
            GoTo hatali
        End Try
        Exit Sub
' Failures are retried up to four times: HataSayac rises while Yaz_Okey stays 0, so the same frame
' goes out again. The fifth failure in a row sets Yaz_Okey 2.
hatali:
        If HataSayac > 3 Then
            Yaz_Okey = 2
        Else
            HataSayac += 1
        End If
    End Sub

    ''' <summary>
    ''' Signature shared by TcpRead and TcpRead_2, so either can be launched through
    ''' TcpRcv2.BeginInvoke.
    ''' </summary>
    Public Delegate Sub TcpRcv()
    ''' <summary>
    ''' Completion callback of TcpRead, run on a pool thread. It chains the next exchange directly
    ''' instead of waiting for a timer, and stops once the form is hidden or closed. On Yaz_Okey 2
    ''' or 3 it only closes the connection and leaves the messages to Poke_Timer.
    ''' </summary>
    Private Sub TcpAlBitti(ByVal Result As System.IAsyncResult)
        If Not Me.Visible Then Exit Sub
        Select Case Yaz_Okey
            Case 0
                TcpRcv2 = AddressOf Me.TcpRead
                TcpRcv2.BeginInvoke(New System.AsyncCallback(AddressOf Me.TcpAlBitti), Nothing)
            Case 1
                ' In TCP mode SorguYap only rebuilds SendString for the new Connect_Step, and the
                ' next TcpRead sends it.
                SorguYap()
                TcpRcv2 = AddressOf Me.TcpRead
                TcpRcv2.BeginInvoke(New System.AsyncCallback(AddressOf Me.TcpAlBitti), Nothing)
            Case 2
                Close_Tcp()
            Case 3
                Close_Tcp()
        End Select
    End Sub

    ''' <summary>
    ''' Each close is wrapped on its own, so the client is still closed if closing the stream
    ''' throws, for example when no stream was ever assigned.
    ''' </summary>
    Sub Close_Tcp()
        Try : stream.Close() : Catch ex As Exception : End Try
        Try : client.Close() : Catch ex As Exception : End Try
    End Sub

    ''' <summary>
    ''' Starts a comparison. It clears earlier colors, works out which blocks to read, sizes the
    ''' progress bar and sends the first request. Poke_Timer_2 then drives the exchange and the
    ''' coloring.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim basla, i, j, satir_sayi, k, toplam As Integer
        For i = 0 To DataGridView1.RowCount - 1
            DataGridView1.Rows(i).DefaultCellStyle.BackColor = Color.White
        Next
        For i = 0 To DataGridView2.RowCount - 1
            DataGridView2.Rows(i).DefaultCellStyle.BackColor = Color.White
        Next
        DataGridView1.ClearSelection()
        DataGridView2.ClearSelection()
        CheckBox1.BackColor = Button1.BackColor
        CheckBox2.BackColor = Button2.BackColor
        ' Without the hardware option, there must be something to read: rows in DataGridView2 or
        ' the whole-list option.
        If CheckBox2.Checked = False Then
            If DataGridView2.RowCount < 1 And CheckBox1.Checked = False Then
                MsgBox(AnaSayfa.mesaj(9))
                Exit Sub
            End If
        End If
        Hardware_upload_data = ""
        ' satir_sayi is the last row index of the list in use, or -1 when it is empty, and the row
        ' arrays get one entry per row.
        If CheckBox1.Checked = True Then satir_sayi = DataGridView1.RowCount - 1 Else satir_sayi = DataGridView2.RowCount - 1
        ReDim compare_row_no(satir_sayi)
        ReDim upload_blok_no(satir_sayi)
        ' Clears the uploaded block bytes: 771 blocks by 65536 offsets.
        ReDim AnaSayfa.Up_Blok_Epr_Data(770, 65535)
        If satir_sayi > -1 Then
            ReDim upload_blok_no(satir_sayi)
            If CheckBox1.Checked = True Then
                For j = 0 To DataGridView1.RowCount - 1
                    upload_blok_no(j) = blok_no_bul(DataGridView1.Rows(j).Cells(0).Value)
                    ' toplam totals the sizes of the listed blocks, which is the amount the block
                    ' replies add to progress.
                    toplam += DataGridView1.Rows(j).Cells(1).Value
                Next
            Else
                For i = 0 To DataGridView2.RowCount - 1
                    upload_blok_no(i) = blok_no_bul(DataGridView2.Rows(i).Cells(0).Value)
                    For j = 0 To DataGridView1.RowCount - 1
                        If DataGridView2.Rows(i).Cells(0).Value = DataGridView1.Rows(j).Cells(0).Value Then
                            toplam += DataGridView1.Rows(j).Cells(1).Value
                        End If
                    Next
                Next
            End If
        End If

        ProgressBar1.Value = 0
        ' With the hardware option, step 0 reads the hardware area first. Its 21 replies each add
        ' 245 to progress, and 21 * 245 = 5145 is the amount added to the maximum. Without the
        ' option the read starts at the first block.
        If CheckBox2.Checked = True Then
            HardData = AnaSayfa.HardStrYap
            Connect_Step = 0
            ProgressBar1.Maximum = toplam + 5145
        Else
            Connect_Step = 1
            ProgressBar1.Maximum = toplam
        End If
        Connect_Step_Alt = 0
        Poke_Timer_2.Enabled = True
        TextBox1.Text = AnaSayfa.mesaj(10)
        progresval = 0
        HataSayac = 0
        ' Forces a fresh TCP connection for this comparison.
        Tcpilk = False
        If mod_rtu_or_tcp = False Then
            If Not SerialPort1.IsOpen Then SerialPort1.Open()
            SorguYap_2()
        Else
            SorguYap_2()
            TcpRcv2 = AddressOf Me.TcpRead_2
            TcpRcv2.BeginInvoke(New System.AsyncCallback(AddressOf Me.TcpAlBitti_2), Nothing)
        End If
        CheckBox1.Enabled = False
        CheckBox2.Enabled = False
        DataGridView1.Enabled = False
        DataGridView2.Enabled = False
        Button1.Enabled = False
        Button2.Enabled = False
    End Sub

    ''' <summary>
    ''' Builds the compare request into SendString. It reads up to 245 bytes at a 3-byte big-endian
    ''' address, with the byte count in the last byte.
    ''' </summary>
    Friend Sub SorguYap_2()
        Dim st_addr As UInt32
        If mod_rtu_or_tcp = False Then
            SendString = Chr(AnaSayfa.PlcAdres)
        Else
            SendString = Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(AnaSayfa.PlcAdres)
        End If
        Dim by(3) As Byte

        Dim leng As UInt16
        Select Case Connect_Step
            Case 0
                ' Hardware chunks cover addresses 3855 to 8975, and chunk Alt starts at 3855 + Alt
                ' * 245. The last one, Alt 20, starts at 8755; since 8755 + 245 passes 8975, it
                ' asks for only 8975 - 8755 + 1 = 221 bytes.
                st_addr = Connect_Step_Alt * 245 + 3855
                If st_addr + 245 > 8975 Then
                    leng = 8975 - st_addr + 1
                Else
                    leng = 245
                End If
                by = BitConverter.GetBytes(st_addr)
                SendString &= Chr(&H34) & Chr(by(2)) & Chr(by(1)) & Chr(by(0)) & Chr(leng)
            Case Else
                ' Block step N reads block upload_blok_no(N - 1) from its table address and size.
                ' Blocks over 245 bytes go in chunks; a size of 600 gives 245 bytes at the start,
                ' 245 at +245 and 110 at +490.
                st_addr = AnaSayfa.Up_Blok_Epr_Adr(upload_blok_no(Connect_Step - 1), 0)
                leng = AnaSayfa.Up_Blok_Epr_Adr(upload_blok_no(Connect_Step - 1), 1)
                If leng > 245 Then
                    st_addr += Connect_Step_Alt * 245
                    leng -= Connect_Step_Alt * 245
                    If leng > 245 Then leng = 245
                End If
                ' Block addresses from the table are sent with 8976 added, and Seri_Download_2 and
                ' TcpRead_2 subtract it again.
                by = BitConverter.GetBytes(st_addr + 8976)
                SendString &= Chr(&H34) & Chr(by(2)) & Chr(by(1)) & Chr(by(0)) & Chr(leng)
        End Select

        If mod_rtu_or_tcp = False Then
            CRC_16()
            oku = ""
            SerialPort1.Write(SendString)
        End If
    End Sub


    ''' <summary>
    ''' Handles one complete serial reply during the comparison, with the same layout as
    ''' Seri_Download: data from byte 6 to the byte before the CRC.
    ''' </summary>
    Sub Seri_Download_2()
        Dim Oku_B() As Byte

        Oku_B = System.Text.Encoding.Default.GetBytes(oku)
        If CRC_16_Kontrol(Oku_B(Oku_B.Length - 2), Oku_B(Oku_B.Length - 1)) = False Then
            Seri_Hata(True)
            Exit Sub
        End If

        Dim i, a As Integer
        Dim by() As Byte

        Dim xDeger As UInt32
        ReDim by(3)
        If Connect_Step = 0 Then
            HataSayac = 0
            ' Progress moves by 245 for each hardware reply that passed the CRC, even one whose
            ' echo does not match.
            progresval += 245

            If Asc(Mid(SendString, 3, 1)) = Oku_B(2) Then
                If Asc(Mid(SendString, 4, 1)) = Oku_B(3) Then
                    If Asc(Mid(SendString, 5, 1)) = Oku_B(4) Then
                        ' The echoed address minus 3855 is the chunk's offset, and each data byte
                        ' advances it. The area is done once the offset passes 5120, which happens
                        ' when the 221-byte last chunk takes it from 4900 to 5121.
                        by(2) = Oku_B(2) : by(1) = Oku_B(3) : by(0) = Oku_B(4)
                        xDeger = BitConverter.ToUInt32(by, 0)
                        xDeger -= 3855
                        For i = 6 To Oku_B.Length - 3
                            Hardware_upload_data &= Chr(Oku_B(i))
                            xDeger += 1
                        Next
                        If xDeger > 5120 Then
                            Connect_Step += 1
                            Connect_Step_Alt = 0
                            ' With no blocks listed, the hardware read alone completes the
                            ' comparison.
                            If upload_blok_no.Length = 0 Then GoTo Bitti_2_A
                        Else
                            Connect_Step_Alt += 1
                        End If
                    End If
                End If
            End If
            ' Sends the next chunk, or the same one again if the echo did not match.
            SorguYap_2()
            Exit Sub
        End If
        HataSayac = 0
        If Asc(Mid(SendString, 3, 1)) = Oku_B(2) Then
            If Asc(Mid(SendString, 4, 1)) = Oku_B(3) Then
                If Asc(Mid(SendString, 5, 1)) = Oku_B(4) Then
                    ' Progress moves by the value of reply byte 5.
                    progresval += Oku_B(5)
                    by(2) = Oku_B(2) : by(1) = Oku_B(3) : by(0) = Oku_B(4)
                    xDeger = BitConverter.ToUInt32(by, 0)
                    ' The echoed address minus the block's table address and minus 8976 gives the
                    ' offset inside the block. For example, table address 100 and echo 9326 give
                    ' offset 250, and data bytes are stored from there.
                    xDeger -= AnaSayfa.Up_Blok_Epr_Adr(upload_blok_no(Connect_Step - 1), 0)
                    xDeger -= 8976
                    For i = 6 To Oku_B.Length - 3
                        AnaSayfa.Up_Blok_Epr_Data(upload_blok_no(Connect_Step - 1), xDeger) = Oku_B(i)
                        xDeger += 1
                    Next
                    ' A block is done once the offset reaches its size; the next block then starts
                    ' from chunk 0.
                    If xDeger >= AnaSayfa.Up_Blok_Epr_Adr(upload_blok_no(Connect_Step - 1), 1) Then
                        Connect_Step += 1
                        Connect_Step_Alt = 0
                    Else
                        Connect_Step_Alt += 1
                    End If
                End If
            End If
        End If
        ' Block steps run from 1 to the number of listed blocks, so passing that count means every
        ' block has been read.
        If Connect_Step > upload_blok_no.Length Then
Bitti_2_A:
            Poke_Timer_2.Enabled = False
            TextBox1.Text = AnaSayfa.mesaj(11)
            SerialPort1.Close()
            ProgressBar1.Value = ProgressBar1.Maximum
            Dim uzn_ismi, lng_ismi As String

            ' The expected string is the PLC type char, the version char and AnaSayfa.HardStrYap.
            ' Chars 1 to 35, and 37 up to the second-to-last of the expected string, must match
            ' the uploaded bytes; char 36 and the last char are not compared.
            If CheckBox2.Checked = True Then
                uzn_ismi = Chr(AnaSayfa.plc_tip) & Chr(AnaSayfa.plc_ver) & HardData
                lng_ismi = Hardware_upload_data
                If Mid(uzn_ismi, 1, 35) = Mid(lng_ismi, 1, 35) And Mid(uzn_ismi, 37, uzn_ismi.Length - 37) = Mid(lng_ismi, 37, uzn_ismi.Length - 37) Then
                    CheckBox2.BackColor = Color.Lime
                Else
                    CheckBox2.BackColor = Color.Salmon
                End If
            End If

            ' The timer colors each row as the read moves past it, so the last row is compared
            ' here. CheckBox1 turns salmon if any row is salmon and lime otherwise.
            If CheckBox1.Checked = True Then
                If Compare_Blok(DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(0).Value) = False Then
                    DataGridView1.Rows(DataGridView1.RowCount - 1).DefaultCellStyle.BackColor = Color.Salmon
                Else
                    DataGridView1.Rows(DataGridView1.RowCount - 1).DefaultCellStyle.BackColor = Color.Lime
                End If
                For a = 0 To DataGridView1.RowCount - 1
                    If DataGridView1.Rows(a).DefaultCellStyle.BackColor = Color.Salmon Then
                        CheckBox1.BackColor = Color.Salmon
                        GoTo Bitti_2_B
                    End If
                Next
                CheckBox1.BackColor = Color.Lime
            ElseIf DataGridView2.RowCount > 0 Then
                If Compare_Blok(DataGridView2.Rows(DataGridView2.RowCount - 1).Cells(0).Value) = False Then
                    DataGridView2.Rows(DataGridView2.RowCount - 1).DefaultCellStyle.BackColor = Color.Salmon
                Else
                    DataGridView2.Rows(DataGridView2.RowCount - 1).DefaultCellStyle.BackColor = Color.Lime
                End If
            End If
Bitti_2_B:
            CheckBox1.Enabled = True
            CheckBox2.Enabled = True
            DataGridView1.Enabled = True
            DataGridView2.Enabled = True
            Button1.Enabled = True
            Button2.Enabled = True
        Else
            SorguYap_2()
        End If
    End Sub

    ''' <summary>
    ''' TCP counterpart of Seri_Download_2, run on a pool thread. Connection, framing, retries and
    ''' the six-byte offset shift follow TcpRead, with data from byte 12 to the last byte read.
    ''' </summary>
    Private Sub TcpRead_2()
        Try
            Yaz_Okey = 0
            Dim by(3) As Byte
            If Tcpilk = False Then
                Close_Tcp()
                client = New System.Net.Sockets.TcpClient
                Dim result As System.IAsyncResult = client.BeginConnect(AnaSayfa.IpAdr, CInt(AnaSayfa.TcpPort), Nothing, Nothing)
                Dim success As Boolean = result.AsyncWaitHandle.WaitOne(AnaSayfa.TimeOut, True)
                If Not success Then GoTo hatali
                If Not client.Connected Then GoTo hatali
                client.ReceiveTimeout = AnaSayfa.TimeOut
                client.SendTimeout = AnaSayfa.TimeOut
                stream = client.GetStream() ' Assign the Network Stream to read and write
                stream.ReadTimeout = AnaSayfa.TimeOut
                stream.WriteTimeout = AnaSayfa.TimeOut
                Tcpilk = True
            End If

            If TransactionIdentifier < 255 Then TransactionIdentifier += 1 Else TransactionIdentifier = 0

            Dim Oku_B() As Byte = System.Text.Encoding.Default.GetBytes(SendString), bytedizi(1) As Byte, wrt_len As UInt16
            wrt_len = Oku_B.Length : bytedizi = BitConverter.GetBytes(wrt_len)

            Oku_B(0) = TransactionIdentifier : Oku_B(1) = bytedizi(1) : Oku_B(2) = bytedizi(0)
            stream.Write(Oku_B, 0, Oku_B.Length)

            Dim myReadBuffer(client.ReceiveBufferSize - 1) As Byte
            Dim numberOfBytesRead As Integer = 0
            Dim bkleme As Integer = AnaSayfa.TimeOut / 100
            If bkleme < 5 Then bkleme = 5
            If bkleme > 50 Then bkleme = 50
            Do
                numberOfBytesRead += stream.Read(myReadBuffer, numberOfBytesRead, myReadBuffer.Length - numberOfBytesRead)
                Threading.Thread.Sleep(bkleme)
            Loop While stream.DataAvailable

            If myReadBuffer(0) <> TransactionIdentifier Then GoTo hatali
            If myReadBuffer(6) <> Oku_B(6) Then GoTo hatali
            If myReadBuffer(7) <> Oku_B(7) Then GoTo hatali

            ' Hardware step: progress, offset counting and the 5120 end test work as in
            ' Seri_Download_2.
            If Connect_Step = 0 Then
                HataSayac = 0
                progresval += 245
                If Oku_B(8) = myReadBuffer(8) Then
                    If Oku_B(9) = myReadBuffer(9) Then
                        If Oku_B(10) = myReadBuffer(10) Then
                            by(2) = myReadBuffer(8) : by(1) = myReadBuffer(9) : by(0) = myReadBuffer(10)
                            Dim xDeger As UInt32 = BitConverter.ToUInt32(by, 0)
                            xDeger -= 3855
                            Dim i As Integer
                            For i = 12 To numberOfBytesRead - 1
                                Hardware_upload_data &= Chr(myReadBuffer(i))
                                xDeger += 1
                            Next
                            If xDeger > 5120 Then
                                If upload_blok_no.Length = 0 Then
                                    Yaz_Okey = 3
                                    Exit Sub
                                Else
                                    Connect_Step += 1
                                    Connect_Step_Alt = 0
                                End If
                            Else
                                Connect_Step_Alt += 1
                            End If
                        End If
                    End If
                End If
                ' Yaz_Okey is 1 even when the echo differed. Connect_Step and Connect_Step_Alt are
                ' then unchanged, so SorguYap_2 rebuilds the same request.
                Yaz_Okey = 1
            Else
                HataSayac = 0
                If Oku_B(8) = myReadBuffer(8) Then
                    If Oku_B(9) = myReadBuffer(9) Then
                        If Oku_B(10) = myReadBuffer(10) Then
                            ' As on the serial path, reply byte 11 (serial byte 5) adds to
                            ' progress.
                            progresval += myReadBuffer(11)
                            by(2) = myReadBuffer(8) : by(1) = myReadBuffer(9) : by(0) = myReadBuffer(10)
                            Dim xDeger As UInt32 = BitConverter.ToUInt32(by, 0)
                            xDeger -= AnaSayfa.Up_Blok_Epr_Adr(upload_blok_no(Connect_Step - 1), 0)
                            xDeger -= 8976
                            Dim i As Integer
                            For i = 12 To numberOfBytesRead - 1
                                AnaSayfa.Up_Blok_Epr_Data(upload_blok_no(Connect_Step - 1), xDeger) = myReadBuffer(i)
                                xDeger += 1
                            Next
                            If xDeger >= AnaSayfa.Up_Blok_Epr_Adr(upload_blok_no(Connect_Step - 1), 1) Then
                                Connect_Step += 1
                                Connect_Step_Alt = 0
                            Else
                                Connect_Step_Alt += 1
                            End If
                        End If
                    End If
                End If
                ' Same end rule as serial: Yaz_Okey 3 lets Poke_Timer_2 run the final comparisons
                ' on the UI thread.
                If Connect_Step > upload_blok_no.Length Then
                    Yaz_Okey = 3
                    Exit Sub
                Else
                    Yaz_Okey = 1
                End If
            End If
        Catch
            GoTo hatali
        End Try
        Exit Sub
hatali:
        If HataSayac > 3 Then
            Yaz_Okey = 2
        Else
            HataSayac += 1
        End If
    End Sub

    ''' <summary>
    ''' Unlike TcpAlBitti, this callback does not start the next exchange. It only raises a flag, so
    ''' SorguYap_2 and the next launch run from Poke_Timer_2_Tick on the UI thread.
    ''' </summary>
    Private Sub TcpAlBitti_2(ByVal Result As System.IAsyncResult)
        If Not Me.Visible Then
            Exit Sub
        End If
        YazOk_Komut = True
    End Sub
    ''' <summary>
    ''' Set by TcpAlBitti_2 when a TCP exchange ends and cleared by the tick that acts on it.
    ''' </summary>
    Friend YazOk_Komut As Boolean
    ''' <summary>
    ''' Runs the comparison on every tick. It launches the next TCP exchange when flagged and
    ''' updates colors and status while blocks are read. It then either collects serial bytes or
    ''' watches Yaz_Okey for the end.
    ''' </summary>
    Private Sub Poke_Timer_2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Poke_Timer_2.Tick
        Dim B, P As String
        Try
            If YazOk_Komut = True Then
                YazOk_Komut = False
                Select Case Yaz_Okey
                    Case 0
                        TcpRcv2 = AddressOf Me.TcpRead_2
                        TcpRcv2.BeginInvoke(New System.AsyncCallback(AddressOf Me.TcpAlBitti_2), Nothing)
                    Case 1
                        SorguYap_2()
                        TcpRcv2 = AddressOf Me.TcpRead_2
                        TcpRcv2.BeginInvoke(New System.AsyncCallback(AddressOf Me.TcpAlBitti_2), Nothing)
                    Case 2
                        Close_Tcp()
                    Case 3
                        Close_Tcp()
                End Select
            End If
            ' Once the step leaves 0 the hardware area is complete, so its check is redone each
            ' tick. The row being read is marked yellow and the row just finished is compared.
            If Connect_Step > 0 Then
                If CheckBox2.Checked = True Then
                    P = Chr(AnaSayfa.plc_tip) & Chr(AnaSayfa.plc_ver) & HardData
                    Dim uzn_ismi, lng_ismi As String
                    uzn_ismi = P
                    lng_ismi = Hardware_upload_data
                    If Mid(uzn_ismi, 1, 35) = Mid(lng_ismi, 1, 35) And Mid(uzn_ismi, 37, uzn_ismi.Length - 37) = Mid(lng_ismi, 37, uzn_ismi.Length - 37) Then
                        CheckBox2.BackColor = Color.Lime
                    Else
                        CheckBox2.BackColor = Color.Salmon
                    End If
                End If

                If CheckBox1.Checked = True Then
                    ' Row Connect_Step - 1 is being read. At step 3, row 2 is yellow and row 1 is
                    ' compared once, guarded by compare_row_no.
                    If Connect_Step - 1 < DataGridView1.RowCount Then
                        TextBox1.Text = AnaSayfa.mesaj(13) & DataGridView1.Rows(Connect_Step - 1).Cells(0).Value
                        DataGridView1.Rows(Connect_Step - 1).DefaultCellStyle.BackColor = Color.Yellow
                    End If
                    If Connect_Step > 1 Then
                        If compare_row_no(Connect_Step - 2) = False Then
                            compare_row_no(Connect_Step - 2) = True
                            If Compare_Blok(DataGridView1.Rows(Connect_Step - 2).Cells(0).Value) = False Then
                                DataGridView1.Rows(Connect_Step - 2).DefaultCellStyle.BackColor = Color.Salmon
                            Else
                                DataGridView1.Rows(Connect_Step - 2).DefaultCellStyle.BackColor = Color.Lime
                            End If
                        End If
                    End If
                Else
                    ' When DataGridView2 is empty, the tick skips the row coloring and runs the
                    ' closing steps at celse2.
                    If DataGridView2.RowCount = 0 Then GoTo celse2
                    If Connect_Step - 1 < DataGridView2.RowCount Then
                        TextBox1.Text = AnaSayfa.mesaj(13) & DataGridView2.Rows(Connect_Step - 1).Cells(0).Value
                        DataGridView2.Rows(Connect_Step - 1).DefaultCellStyle.BackColor = Color.Yellow
                    End If
                    If Connect_Step > 1 Then
                        ' This extra test keeps the last row out, since it is compared at the end.
                        If Connect_Step - 1 < DataGridView2.RowCount Then
                            If compare_row_no(Connect_Step - 2) = False Then
                                compare_row_no(Connect_Step - 2) = True
                                If Compare_Blok(DataGridView2.Rows(Connect_Step - 2).Cells(0).Value) = False Then
                                    DataGridView2.Rows(Connect_Step - 2).DefaultCellStyle.BackColor = Color.Salmon
                                Else
                                    DataGridView2.Rows(Connect_Step - 2).DefaultCellStyle.BackColor = Color.Lime
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                TextBox1.Text = AnaSayfa.mesaj(14)
            End If

            ' Serial path: replies are collected as in Poke_Timer_Tick and handed to
            ' Seri_Download_2, which also finishes the comparison. The jump to gecin skips the bar
            ' update below.
            If mod_rtu_or_tcp = False Then
                B = SerialPort1.ReadExisting
                If B = "" Then
                    If oku = "" Then
                        Seri_Hata(False)
                    Else
                        Seri_Download_2()
                        If progresval < ProgressBar1.Maximum Then ProgressBar1.Value = progresval
                    End If
                    Return
                Else
                    oku = oku & B
                End If
                GoTo gecin
            Else
                ' A TCP failure stops the timer with its message, and completion (3) goes to the
                ' final comparisons at okey.
                If Yaz_Okey = 2 Then
                    Poke_Timer_2.Enabled = False
                    TextBox1.Text = AnaSayfa.mesaj(15)
                    ProgressBar1.Value = ProgressBar1.Maximum
                    Return
                ElseIf Yaz_Okey = 3 Then
                    GoTo okey
                End If
            End If
            If progresval < ProgressBar1.Maximum Then ProgressBar1.Value = progresval
gecin:
            Exit Sub
' Final coloring for TCP, matching the end of Seri_Download_2. The last row is compared, CheckBox1
' gets the summary color, and the hardware check is repeated.
okey:
            If CheckBox1.Checked = True Then
                If Compare_Blok(DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(0).Value) = False Then
                    DataGridView1.Rows(DataGridView1.RowCount - 1).DefaultCellStyle.BackColor = Color.Salmon
                Else
                    DataGridView1.Rows(DataGridView1.RowCount - 1).DefaultCellStyle.BackColor = Color.Lime
                End If
                Dim i As Integer
                For i = 0 To DataGridView1.RowCount - 1
                    If DataGridView1.Rows(i).DefaultCellStyle.BackColor = Color.Salmon Then
                        CheckBox1.BackColor = Color.Salmon
                        GoTo celse2
                    End If
                Next
                CheckBox1.BackColor = Color.Lime
            Else
                If DataGridView2.RowCount > 0 Then
                    If Compare_Blok(DataGridView2.Rows(DataGridView2.RowCount - 1).Cells(0).Value) = False Then
                        DataGridView2.Rows(DataGridView2.RowCount - 1).DefaultCellStyle.BackColor = Color.Salmon
                    Else
                        DataGridView2.Rows(DataGridView2.RowCount - 1).DefaultCellStyle.BackColor = Color.Lime
                    End If
                End If
            End If
            If CheckBox2.Checked = True Then
                P = Chr(AnaSayfa.plc_tip) & Chr(AnaSayfa.plc_ver) & HardData
                Dim uzn_ismi, lng_ismi As String
                uzn_ismi = P
                lng_ismi = Hardware_upload_data
                If Mid(uzn_ismi, 1, 35) = Mid(lng_ismi, 1, 35) And Mid(uzn_ismi, 37, uzn_ismi.Length - 37) = Mid(lng_ismi, 37, uzn_ismi.Length - 37) Then
                    CheckBox2.BackColor = Color.Lime
                Else
                    CheckBox2.BackColor = Color.Salmon
                End If
            End If
' Closing steps shared by the finished paths: controls are re-enabled, the timer stops and the bar
' is filled.
celse2:
            CheckBox1.Enabled = True
            CheckBox2.Enabled = True
            DataGridView1.Enabled = True
            DataGridView2.Enabled = True
            Button1.Enabled = True
            Button2.Enabled = True
            Poke_Timer_2.Enabled = False
            TextBox1.Text = AnaSayfa.mesaj(16)
            ProgressBar1.Value = ProgressBar1.Maximum
        Catch ex As Exception
            Poke_Timer_2.Enabled = False
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Compares the uploaded copy of a block with the local copy. The index comes from
    ''' AnaSayfa.Blok_No_getir, and for names not starting with DB, AnaSayfa.Blok_Adr_Yap is called
    ''' with it and True first. Sizes must agree, then bytes are compared from offset 0 up to the
    ''' size, and the first difference returns False.
    ''' </summary>
    Function Compare_Blok(ByVal Blok_Name As String)
        Dim a, i As Integer
        a = My.Forms.AnaSayfa.Blok_No_getir(Blok_Name)
        If Blok_Name.StartsWith("DB") = False Then
            My.Forms.AnaSayfa.Blok_Adr_Yap(a, True)
        End If
        If AnaSayfa.Up_Blok_Epr_Adr(a, 1) <> AnaSayfa.Blok_Epr_Adr(a, 1) Then Return False
        For i = 0 To AnaSayfa.Up_Blok_Epr_Adr(a, 1)
            If AnaSayfa.Up_Blok_Epr_Data(a, i) <> AnaSayfa.Blok_Epr_Data(a, i) Then Return False
        Next
        Return True
    End Function
End Class
