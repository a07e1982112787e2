Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Width of the visible time window of the live charts, in OLE date days (3 minutes).
    ''' </summary>
    Friend my_max_min As Double = TimeSpan.FromMinutes(3).TotalDays

#Region "CRC"
    ''' <summary>
    ''' Modbus CRC-16 of a frame held as a string: start &amp;HFFFF, reflected polynomial &amp;HA001.
    ''' Returns the two characters to append, low byte first; 00 32 gives 80 65.
    ''' </summary>
    Public Function CRC_Hesapla(ByVal veri As String) As String
        Dim crc As UInt16 = &HFFFF
        For Each b As Byte In System.Text.Encoding.Default.GetBytes(veri)
            crc = crc Xor b
            For j As Integer = 0 To 7
                If (crc And 1) <> 0 Then crc = (crc >> 1) Xor &HA001 Else crc >>= 1
            Next
        Next
        Return Chr(crc And &HFF) & Chr(crc >> 8)
    End Function

    ''' <summary>
    ''' Appends the CRC to send_str in place (serial frames only).
    ''' </summary>
    Public Sub CRC_16()
        send_str &= CRC_Hesapla(send_str)
    End Sub

    ''' <summary>
    ''' Checks the two received CRC bytes against rcv_str. As in the dialogs, rcv_str loses its two
    ''' CRC characters here, so its length is the reply body's length afterwards.
    ''' </summary>
    Public Function CRC_16_Kontrol(ByVal byt0 As Byte, ByVal byt1 As Byte) As Boolean
        rcv_str = Mid(rcv_str, 1, rcv_str.Length - 2)
        Return CRC_Hesapla(rcv_str) = Chr(byt0) & Chr(byt1)
    End Function
#End Region

#Region "Adresler"
    ''' <summary>
    ''' Size of an address: 0 bit (I 0.1, D1.X2.3, T 5, C 5), 1 byte, 2 word, 4 double word.
    ''' </summary>
    Friend Function adr_boy(ByVal adres As String) As Integer
        Dim harf As String
        If adres.StartsWith("D") Then harf = Mid(Split(adres, ".")(1), 1, 1) Else harf = Mid(adres, 2, 1)
        Select Case harf
            Case "B" : Return 1
            Case "W" : Return 2
            Case "D" : Return 4
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Bit number of a bit address ("I 0.3" and "D1.X2.3" give 3); 0 for anything else.
    ''' </summary>
    Friend Function adr_bit_no(ByVal adres As String) As Integer
        Dim p() As String = Split(adres, ".")
        If adr_boy(adres) = 0 And p.Length > 1 Then Return CInt(p(p.Length - 1))
        Return 0
    End Function

    ''' <summary>
    ''' Address text to the three protocol bytes [A][H][L], the layout the upload decoders read:
    ''' A = 0 for I, Q, F, T and C, n + 1 for DB n. H bits 5-7 = size (0 bit, 1 byte, 2 word, 4
    ''' double word), H bits 0-3 and L = the 12-bit address: I 0+o, Q 1024+o, F 2048+o, T 3072+n,
    ''' C 3328+n, for a DB the byte offset. Bits are read as their whole byte. "D0.B1" gives 01 20
    ''' 01, "QW 4" gives 00 44 04. The expected reply size is added to rcv_data_len. Text that is
    ''' no such address gives "". A Temp of the function block shown is H = size + &amp;H10, L = its number.
    ''' </summary>
    Public Function adr_kodla(ByVal adres As String) As String
        ' The compiler's address code (AdresKodu); a Temp is one of the function block shown, H bit 4.
        Dim a, v, bitNo As Integer
        Dim boy As Integer = AdresKodu(adres, If(TextBox2.Text.StartsWith("FB "), Split(TextBox2.Text, " ")(1), ""), a, v, bitNo)
        If boy < 0 Then Return ""
        rcv_data_len += Math.Max(boy, 1)
        Return Chr(a) & Chr((boy << 5) Or (v >> 8)) & Chr(v And &HFF)
    End Function

    ''' <summary>
    ''' The three protocol bytes back to the value name the online views look up (val_arr_name):
    ''' "IB 3", "QW 4", "FD 0", "T 5", "C 2", "D1.B2", "D1.W2", "Temp3"; a bit address gives the
    ''' name of its byte. OkunanByteCnt is set to the reply size (1, 2 or 4). A Temp's size comes
    ''' from its declaration under the FB shown in TextBox2.
    ''' </summary>
    Public Function Adrden_isim_yap(ByVal kod As String) As String
        Dim a As Byte = Asc(Mid(kod, 1, 1)), h As Byte = Asc(Mid(kod, 2, 1)), l As Byte = Asc(Mid(kod, 3, 1))
        Dim boy As Integer = h >> 5
        Dim deger As Integer = (CInt(h And &HF) << 8) Or l
        OkunanByteCnt = Math.Max(boy, 1)
        If (h And &H10) <> 0 Then
            For Each fb As TreeNode In TreeView1.Nodes(0).Nodes(5).Nodes
                If Split(fb.Text, " '")(0) = Split(TextBox2.Text, " '")(0) And l < fb.Nodes.Count Then
                    Select Case Split(Split(fb.Nodes(l).Text, " ")(0), ".")(1)
                        Case "W" : OkunanByteCnt = 2
                        Case "D" : OkunanByteCnt = 4
                    End Select
                End If
            Next
            Return "Temp" & l
        End If
        Dim harf As String = "B"
        If boy = 2 Then harf = "W"
        If boy = 4 Then harf = "D"
        If a > 0 Then Return "D" & (a - 1) & "." & harf & deger
        If boy = 0 And deger >= 3328 Then Return "C " & (deger - 3328)
        If boy = 0 And deger >= 3072 Then Return "T " & (deger - 3072)
        If deger < 1024 Then Return "I" & harf & " " & deger
        If deger < 2048 Then Return "Q" & harf & " " & (deger - 1024)
        Return "F" & harf & " " & (deger - 2048)
    End Function

    ' Online write frame, built once here, queued in Yaz_val and sent unchanged by Seri_Gonder /
    ' TCP_Gonder (TcpRead puts the 6-byte header in front of it over TCP):
    '   Bool:        [u][37h][A][H][L][bit no 0-7][0 or 1]
    '   other types: [u][38h][A][H][L][value, 1, 2 or 4 bytes high byte first]
    ' [A][H][L] is adr_kodla(address); the value width is the address size (H bits 5-7). Signed
    ' values are two's complement, Floating is IEEE-754 single, Date is days since 1.1.1990, Time Of
    ' Day is ms since midnight. A serial frame carries its CRC. The PLC writes the value and
    ' answers with the request echoed (same function code), which SorguCoz takes as done.
    Friend Function Yaz_Str_Yap(ByVal adres As String, ByVal deger As String, ByVal tip As String) As String
        Dim yaz As String = Chr(PlcAdres)
        If tip = "Bool" Then
            yaz &= Chr(&H37) & adr_kodla(adres) & Chr(adr_bit_no(adres)) & Chr(IIf(CBool(deger), 1, 0))
        Else
            Dim bayt() As Byte
            If tip = "Floating" Then
                bayt = BitConverter.GetBytes(CSng(deger))
            ElseIf tip = "Date" And Not IsNumeric(deger) Then
                bayt = BitConverter.GetBytes(CLng((Date.Parse(deger) - New Date(1990, 1, 1)).Days))
            ElseIf tip = "Time Of Day" And Not IsNumeric(deger) Then
                bayt = BitConverter.GetBytes(CLng(TimeSpan.Parse(deger).TotalMilliseconds))
            Else
                bayt = BitConverter.GetBytes(CLng(deger))
            End If
            yaz &= Chr(&H38) & adr_kodla(adres)
            For i As Integer = Math.Max(adr_boy(adres), 1) - 1 To 0 Step -1
                yaz &= Chr(bayt(i))
            Next
        End If
        If rtu_or_tcp = False Then yaz &= CRC_Hesapla(yaz)
        Return yaz
    End Function
#End Region

#Region "Online pompa"
    ''' <summary>
    ''' The online pump, every 25 ms. Serial: replies are collected until a quiet tick, then decoded
    ''' and the next frame is sent; a frame unanswered for TimeOut is followed by the next one, and
    ''' four TimeOuts without any reply end the session. TCP: each exchange runs in TcpRead; when it
    ''' has finished, the reply is decoded and the next exchange is started; five failed exchanges
    ''' in a row end the session. A failed identify (type, version, password, memory) ends it too.
    ''' </summary>
    Private Sub Poke_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Poke.Tick
        Dim ilk As Boolean
        ' The timer rests while a reply is handled, so a message box in SorguCoz cannot let the
        ' next tick decode the same reply again.
        Poke.Enabled = False
        Try
            ' A cell or module clicked online keeps the picture drawn for the click until reset_time
            ' (CellStatus_Refresh, HardwareDtGrid_CellContentClick), then shows the PLC's values again.
            If Now > reset_time Then bl_blok_r = -1 : bl_blok_c = -1 : hrd_blok_r = -1 : hrd_blok_c = -1
            If rtu_or_tcp = False Then
                Dim ar As String = SerialPort1.ReadExisting
                If ar <> "" Then
                    rcv_str &= ar
                ElseIf rcv_str <> "" Then
                    timeout_say = 0
                    ilk = (Status_Enable = 0)
                    If SorguCoz(True) = False And ilk Then Status_Of.PerformClick()
                    rcv_str = ""
                    If StatusOnClick Then Seri_Gonder(False)
                ElseIf send_str = "" Then
                    ' Nothing was asked last time (an empty or Salmon view): try again.
                    Seri_Gonder(False)
                Else
                    timeout_say += 1
                    Dim adim As Integer = Math.Max(TimeOut \ Poke.Interval, 1)
                    If timeout_say >= adim * 4 Then
                        Status_Of.PerformClick()
                        MsgBox(mesaj(229))
                    ElseIf timeout_say Mod adim = 0 Then
                        ConStatus_Green.Visible = False
                        ConStatus_Yellow.Visible = True
                        Seri_Gonder(True)
                    End If
                End If
            ElseIf YazOk_Komut Then
                YazOk_Komut = False
                Select Case Yaz_Okey
                    Case 1
                        ilk = (Status_Enable = 0)
                        If SorguCoz(False) = False And ilk Then Status_Of.PerformClick()
                        If Not StatusOnClick Then Exit Sub
                        TCP_Gonder(False)
                    Case 2
                        Status_Of.PerformClick()
                        MsgBox(mesaj(229))
                        Exit Sub
                    Case 3
                        TCP_Gonder(False)
                    Case Else
                        ConStatus_Green.Visible = False
                        ConStatus_Yellow.Visible = True
                        TCP_Gonder(True)
                End Select
                TcpRcv2 = New TcpRcv(AddressOf TcpRead)
                TcpRcv2.BeginInvoke(AddressOf TcpAlBitti, Nothing)
            End If
        Catch ex As Exception
            Status_Of.PerformClick()
            MsgBox(ex.Message)
        Finally
            Poke.Enabled = StatusOnClick
        End Try
    End Sub

    ''' <summary>
    ''' One TCP exchange on a thread-pool thread: connects when needed, sends send_str behind the
    ''' 6-byte header [transaction id][total length, high byte first][0][0][0] and leaves the reply
    ''' without its header in rcv_str. Yaz_Okey: 1 reply ready, 3 nothing to send, 0 failed (the
    ''' link is closed and reopened next time), 2 failed more than four times in a row.
    ''' </summary>
    Private Sub TcpRead()
        YazOk_Komut = False
        Yaz_Okey = 0
        If send_str = "" Then Yaz_Okey = 3 : Exit Sub
        Try
            If Tcpilk = False Then
                client = New System.Net.Sockets.TcpClient
                Dim iar As IAsyncResult = client.BeginConnect(IpAdr, TcpPort, Nothing, Nothing)
                If Not iar.AsyncWaitHandle.WaitOne(TimeOut, True) Then GoTo hata
                If Not client.Connected Then GoTo hata
                client.ReceiveTimeout = TimeOut
                client.SendTimeout = TimeOut
                stream = client.GetStream
                stream.ReadTimeout = TimeOut
                stream.WriteTimeout = TimeOut
                Tcpilk = True
            End If

            If TransactionIdentifier < 255 Then TransactionIdentifier += 1 Else TransactionIdentifier = 0
            Dim gonder() As Byte = System.Text.Encoding.Default.GetBytes(send_str)
            Dim SendByte(gonder.Length + 5) As Byte
            Dim boy() As Byte = BitConverter.GetBytes(CUShort(SendByte.Length))
            SendByte(0) = TransactionIdentifier
            SendByte(1) = boy(1)
            SendByte(2) = boy(0)
            gonder.CopyTo(SendByte, 6)

            TcpSendTime = Now
            stream.Write(SendByte, 0, SendByte.Length)
            Dim recByte(client.ReceiveBufferSize - 1) As Byte
            Dim recByteLen As Integer = stream.Read(recByte, 0, recByte.Length)
            TcpRcvTime = Now
            Dim bekle As Integer = Math.Min(Math.Max(TimeOut \ 100, 5), 50)
            Do While recByteLen > 0
                System.Threading.Thread.Sleep(bekle)
                If Not stream.DataAvailable Then Exit Do
                recByteLen += stream.Read(recByte, recByteLen, recByte.Length - recByteLen)
            Loop

            If recByteLen < 8 Then GoTo hata
            If recByte(0) <> TransactionIdentifier Then GoTo hata
            rcv_str = System.Text.Encoding.Default.GetString(recByte, 6, recByteLen - 6)
            timeout_say = 0
            Yaz_Okey = 1
            Exit Sub
        Catch ex As Exception
        End Try
hata:
        Close_Tcp()
        If timeout_say > 3 Then Yaz_Okey = 2 Else timeout_say += 1
    End Sub

    ''' <summary>
    ''' Called on the worker thread when TcpRead returns; Poke.Tick takes it up on the UI thread.
    ''' </summary>
    Private Sub TcpAlBitti(ByVal Result As IAsyncResult)
        YazOk_Komut = True
    End Sub

    ''' <summary>
    ''' Closes the TCP link to the PLC; the next exchange connects again.
    ''' </summary>
    Public Sub Close_Tcp()
        Tcpilk = False
        Try : stream.Close() : Catch ex As Exception : End Try
        Try : client.Close() : Catch ex As Exception : End Try
    End Sub
#End Region

End Class
