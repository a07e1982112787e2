' Upload setup form: on load it resets the block tables in AnaSayfa, opens either a serial port or
' a TCP receive loop using AnaSayfa's settings, calls SorguYap and starts Poke_Timer. Doldur later
' fills DataGridView1 from the block address table, checks the total size against a limit and
' enables the selection controls. Button2 and its menu item copy selected block names into
' DataGridView2 without duplicates. Closing the form shuts down the TCP link and serial port and
' stops both timers.
Imports System.Net.Sockets

Partial Public Class Upload_Manager

    ''' <summary>
    ''' Delegate that runs TcpRead asynchronously in TCP mode.
    ''' </summary>
    Dim TcpRcv2 As TcpRcv
    Dim stream As NetworkStream
    Dim client As New TcpClient

    Friend SendString As String
    Friend oku As String
    Friend mod_rtu_or_tcp As Boolean
    Friend password As String

    Friend Connect_Step As UInt16
    Friend Connect_Step_Alt As UInt16
    Friend HataSayac As Integer
    Friend progresval As Integer

    Friend Yaz_Okey As Byte

    Friend Tcpilk As Boolean

    ''' <summary>
    ''' Declared with upper bound -1, so it starts as an empty array.
    ''' </summary>
    Friend upload_blok_no(-1) As Integer
    Friend Hardware_upload_data(5121) As Byte
    Private TransactionIdentifier As Byte
    Friend YazOk_Komut As Boolean
    Dim Instruction_olumlu_adr_tmp(255) As Integer, Instruction_olumluz_adr_tmp(255) As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Turns a byte value into a one-character string using the system default code page; CByte
    ''' throws OverflowException for values outside 0–255.
    ''' </summary>
    Public Function Chr(ByVal i As Integer) As Object
        Dim MyBytes() As Byte = New Byte() {CByte(i)}
        Return System.Text.Encoding.Default.GetString(MyBytes, 0, 1)
    End Function

    ''' <summary>
    ''' Returns the first byte of the character's default-code-page encoding, boxed as Object.
    ''' </summary>
    Public Function Asc(ByVal c As Char) As Object
        Dim Bytes() As Byte = System.Text.Encoding.Default.GetBytes(CType(c, String))
        Return Bytes(0)
    End Function

    Private Sub EkleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EkleToolStripMenuItem.Click
        Button2.PerformClick()
    End Sub

    ''' <summary>
    ''' A row counts as selected if the row or either of its first two cells is selected; names
    ''' already in DataGridView2 are skipped, so repeated clicks add no duplicates.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        For i As Integer = 0 To DataGridView1.RowCount - 1
            If DataGridView1.Rows(i).Selected Or DataGridView1.Rows(i).Cells(0).Selected Or DataGridView1.Rows(i).Cells(1).Selected Then
                For k As Integer = 0 To DataGridView2.RowCount - 1
                    If DataGridView1.Rows(i).Cells(0).Value = DataGridView2.Rows(k).Cells(0).Value Then
                        ' Jumps to the outer loop's Next, skipping the Add.
                        GoTo yd
                    End If
                Next
                DataGridView2.Rows.Add(DataGridView1.Rows(i).Cells(0).Value)
            End If
yd:
        Next
    End Sub

    Private Sub Upload_Manager_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The links are closed first, and the timers are stopped afterwards.
        Close_Tcp()
        If SerialPort1.IsOpen = True Then
            SerialPort1.Close()
        End If
        Poke_Timer.Enabled = False
        Poke_Timer_2.Enabled = False
    End Sub

    Private Sub Upload_Manager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Button3.Enabled = False
            CheckBox1.BackColor = Button1.BackColor
            CheckBox2.BackColor = Button1.BackColor
            ' ReDim drops any earlier contents, giving 771 blocks; column 1 of the address table
            ' is read by Doldur as the block size.
            ReDim AnaSayfa.Up_Blok_Epr_Data(770, 65535), AnaSayfa.Up_Blok_Epr_Adr(770, 1)
            DataGridView1.Rows.Clear()
            DataGridView2.Rows.Clear()
            CheckBox1.Checked = False
            CheckBox2.Checked = False
            ' The selection controls stay disabled until Doldur enables them.
            DataGridView1.Enabled = False
            DataGridView2.Enabled = False
            CheckBox1.Enabled = False
            CheckBox2.Enabled = False
            Button2.Enabled = False
            Button1.Enabled = False
            mod_rtu_or_tcp = AnaSayfa.rtu_or_tcp
            password = AnaSayfa.PlcPassword
            Connect_Step = 0
            TextBox1.Text = AnaSayfa.mesaj(46)
            ProgressBar1.Maximum = 17
            ProgressBar1.Value = 0
            progresval = 0
            HataSayac = 0
            Tcpilk = False
            If Not mod_rtu_or_tcp Then
                SerialPort1.Encoding = System.Text.Encoding.Default
                SerialPort1.PortName = AnaSayfa.SerPort
                SerialPort1.BaudRate = AnaSayfa.Baudrate
                ' If the parity text matches none of the three values, the port keeps its current
                ' parity.
                If AnaSayfa.Parity = "Even" Then SerialPort1.Parity = IO.Ports.Parity.Even
                If AnaSayfa.Parity = "None" Then SerialPort1.Parity = IO.Ports.Parity.None
                If AnaSayfa.Parity = "Odd" Then SerialPort1.Parity = IO.Ports.Parity.Odd
                ' A StpBit of 0 gives one stop bit; any other value gives two.
                If AnaSayfa.StpBit = 0 Then
                    SerialPort1.StopBits = IO.Ports.StopBits.One
                Else
                    SerialPort1.StopBits = IO.Ports.StopBits.Two
                End If
                SerialPort1.Handshake = IO.Ports.Handshake.None
                ' The port is opened before SorguYap is called.
                If Not SerialPort1.IsOpen Then SerialPort1.Open()
                SorguYap()
            Else
                SorguYap()
                ' TcpRead runs on a thread-pool thread, and TcpAlBitti is called back when it
                ' returns.
                TcpRcv2 = New TcpRcv(AddressOf TcpRead)
                TcpRcv2.BeginInvoke(AddressOf TcpAlBitti, Nothing)
            End If
            ' Only reached if nothing above threw; after an exception the message box is shown and
            ' the timer stays off.
            Poke_Timer.Enabled = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Friend Sub Doldur()
        Dim isim As String, t As Integer
        DataGridView1.Enabled = True
        For I As Integer = 0 To 770
            ' Skips entries whose address is 16711680 or higher, or whose size is zero or
            ' negative.
            If AnaSayfa.Up_Blok_Epr_Adr(I, 0) < 16711680 Then
                If AnaSayfa.Up_Blok_Epr_Adr(I, 1) > 0 Then
                    isim = blok_ad_bul(I)
                    DataGridView1.Rows.Add(isim, AnaSayfa.Up_Blok_Epr_Adr(I, 1))
                End If
            End If
        Next
        For I As Integer = 0 To DataGridView1.RowCount - 1
            t += DataGridView1.Rows(I).Cells(1).Value
        Next
        ' The limit applies only when plc_tip is 1 or 2: 2048, 8192 or 32768 for MyVariable 0, 1
        ' or 2. For example, a total of 3000 with MyVariable 0 shows the message and exits,
        ' leaving DataGridView2, the checkboxes and the buttons disabled.
        If AnaSayfa.plc_tip > 0 And AnaSayfa.plc_tip < 3 Then
            Select Case AnaSayfa.MyVariable
                Case 0
                    If t > 2048 Then
                        MsgBox(AnaSayfa.mesaj(96))
                        Exit Sub
                    End If
                Case 1
                    If t > &H2000 Then
                        MsgBox(AnaSayfa.mesaj(98))
                        Exit Sub
                    End If
                Case 2
                    If t > &H8000 Then
                        MsgBox(AnaSayfa.mesaj(100))
                        Exit Sub
                    End If
            End Select
        End If
        CheckBox1.Checked = False
        CheckBox2.Checked = False
        DataGridView2.Enabled = True
        ' CheckBox1 needs at least one listed block, but CheckBox2 is enabled regardless.
        If DataGridView1.RowCount > 0 Then CheckBox1.Enabled = True
        CheckBox2.Enabled = True
        Button2.Enabled = True
        Button1.Enabled = True
    End Sub

End Class
