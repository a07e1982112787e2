' Uploads a table of block addresses from a controller over a serial port by stepping through a
' fixed series of requests. SorguYap builds the request for the current Connect_Step, CRC_16
' frames it, and the request is written out. Poke_Timer_Tick gathers reply bytes into oku and
' hands the finished reply to Seri_Download. Seri_Download checks the reply with CRC_16_Kontrol,
' decodes it into AnaSayfa.Up_Blok_Epr_Adr and sends the next step, until step 17 calls Doldur.
' Seri_Hata counts failures in HataSayac, resends, and gives up past a TimeOut-based limit.
' blok_ad_bul and blok_no_bul convert block numbers to display names and back.
Partial Public Class Upload_Manager
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Numbers 0 to 3 have fixed names, and each later range is shown relative to its start. For
    ''' example, 265 is at least 260 and below 516, so it gives "FB 5". Any number from 771 up gives
    ''' "Invalid Block".
    ''' </summary>
    Public Function blok_ad_bul(ByVal blok_no As Integer)

        If blok_no = 0 Then Return "StartUp Block"
        If blok_no = 1 Then Return "ShutDown Block"
        If blok_no = 2 Then Return "Interrupt"
        If blok_no = 3 Then Return "Main Block"
        If blok_no < 260 Then Return "PB " & (blok_no - 4)
        If blok_no < 516 Then Return "FB " & (blok_no - 260)
        If blok_no < 771 Then Return "DB " & (blok_no - 516)
        Return "Invalid Block"

    End Function

    ''' <summary>
    ''' Works as the inverse of blok_ad_bul. The text after the first space is added to the range
    ''' offset by late-bound conversion, so "PB 5" gives 5 + 4 = 9 and "DB 3" gives 519. Any other
    ''' name is parsed as a DB name.
    ''' </summary>
    Public Function blok_no_bul(ByVal blok_adı As String)

        Dim s As String()
        If blok_adı = "StartUp Block" Then Return 0
        If blok_adı = "ShutDown Block" Then Return 1
        If blok_adı = "Interrupt" Then Return 2
        If blok_adı = "Main Block" Then Return 3
        If blok_adı.StartsWith("PB") Then s = Split(blok_adı, " ") : Return s(1) + 4
        If blok_adı.StartsWith("FB") Then s = Split(blok_adı, " ") : Return s(1) + 260
        s = Split(blok_adı, " ") : Return s(1) + 516

    End Function

    ''' <summary>
    ''' In serial mode the request starts with the PLC address byte. When mod_rtu_or_tcp is True it
    ''' starts with six zero bytes and then the address. The step-specific command bytes follow in
    ''' both cases.
    ''' </summary>
    Friend Sub SorguYap()

        If mod_rtu_or_tcp = False Then SendString = Chr(AnaSayfa.PlcAdres)
        If mod_rtu_or_tcp Then SendString = Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(AnaSayfa.PlcAdres)
        ' Step 0 adds one command byte, and steps 1 to 16 each add five. Seri_Download later
        ' matches reply bytes 2 to 4 against these request bytes before it accepts a step. A
        ' Connect_Step outside 0 to 16 adds no command bytes.
        Select Case Connect_Step

            Case 0
                SendString &= Chr(50)
            Case 1
                SendString &= Chr(52) & Chr(0) & Chr(0) & Chr(0) & Chr(245)
            Case 2
                SendString &= Chr(52) & Chr(0) & Chr(0) & Chr(245) & Chr(245)
            Case 3
                SendString &= Chr(52) & Chr(0) & Chr(1) & Chr(234) & Chr(245)
            Case 4
                SendString &= Chr(52) & Chr(0) & Chr(2) & Chr(223) & Chr(245)
            Case 5
                SendString &= Chr(52) & Chr(0) & Chr(3) & Chr(212) & Chr(245)
            Case 6
                SendString &= Chr(52) & Chr(0) & Chr(4) & Chr(201) & Chr(245)
            Case 7
                SendString &= Chr(52) & Chr(0) & Chr(5) & Chr(190) & Chr(245)
            Case 8
                SendString &= Chr(52) & Chr(0) & Chr(6) & Chr(179) & Chr(245)
            Case 9
                SendString &= Chr(52) & Chr(0) & Chr(7) & Chr(168) & Chr(245)
            Case 10
                SendString &= Chr(52) & Chr(0) & Chr(8) & Chr(157) & Chr(245)
            Case 11
                SendString &= Chr(52) & Chr(0) & Chr(9) & Chr(146) & Chr(245)
            Case 12
                SendString &= Chr(52) & Chr(0) & Chr(10) & Chr(135) & Chr(245)
            Case 13
                SendString &= Chr(52) & Chr(0) & Chr(11) & Chr(124) & Chr(245)
            Case 14
                SendString &= Chr(52) & Chr(0) & Chr(12) & Chr(113) & Chr(245)

            Case 15
                SendString &= Chr(52) & Chr(0) & Chr(13) & Chr(102) & Chr(245)
            Case 16
                SendString &= Chr(52) & Chr(0) & Chr(14) & Chr(91) & Chr(180)

        End Select
        ' The CRC has to be appended after every command byte is in place. oku is cleared before
        ' the write so that leftover bytes cannot join the coming reply. In the other mode the
        ' request is only built here and not sent.
        If mod_rtu_or_tcp = False Then
            CRC_16()
            oku = ""
            SerialPort1.Write(SendString)
        End If

    End Sub

    ''' <summary>
    ''' Computes CRC-16 with initial value 0xFFFF and reflected polynomial 0xA001 (the Modbus RTU
    ''' form) over SendString under the default encoding, then appends it to SendString low byte
    ''' first.
    ''' </summary>
    Public Sub CRC_16()

        Dim tx_data As Byte() = System.Text.Encoding.Default.GetBytes(SendString)
        Dim CRC16 As UInt16
        Dim i, index, j, last_byte As Byte
        Dim temp As UInt16 = 0
        Dim crc_bytes As Byte()

        CRC16 = 65535
        ' index and last_byte are Byte, so the frame must be 1 to 256 bytes long.
        last_byte = tx_data.Length - 1
        i = 0
        For index = i To last_byte
            temp = CRC16
            CRC16 = temp Xor tx_data(index)
            For j = 0 To 7
                If (CRC16 And &H1) <> 0 Then
                    CRC16 = (CRC16 >> 1) Xor &HA001
                Else
                    CRC16 >>= 1
                End If
            Next j
        Next
        temp = CRC16 And &HFFFF
        crc_bytes = New Byte(1) {}
        ' BitConverter uses machine byte order, which is little-endian on the usual Windows
        ' platforms, so crc_bytes(0) is the low byte.
        crc_bytes = BitConverter.GetBytes(temp)
        SendString &= Chr(crc_bytes(0)) & Chr(crc_bytes(1))

    End Sub
    ''' <summary>
    ''' Strips the last two bytes from oku, recomputes the CRC over what remains and compares it
    ''' with byt0 and byt1. Because oku is shortened in place, this must run only once per reply.
    ''' </summary>
    Public Function CRC_16_Kontrol(ByVal byt0 As Byte, ByVal byt1 As Byte)

        oku = Mid(oku, 1, oku.Length - 2)
        Dim tx_data As Byte() = System.Text.Encoding.Default.GetBytes(oku)
        Dim CRC16 As UInt16

        Dim i, index, j, last_byte As Byte
        Dim temp As UInt16 = 0
        Dim crc_bytes As Byte()
        CRC16 = 65535
        last_byte = tx_data.Length - 1
        i = 0
        For index = i To last_byte
            temp = CRC16
            CRC16 = temp Xor tx_data(index)

            For j = 0 To 7
                If (CRC16 And &H1) <> 0 Then
                    CRC16 = (CRC16 >> 1) Xor &HA001
                Else
                    CRC16 >>= 1
                End If
            Next j
        Next
        temp = CRC16 And &HFFFF
        crc_bytes = New Byte(1) {}
        crc_bytes = BitConverter.GetBytes(temp)

        If (byt0 = crc_bytes(0) And byt1 = crc_bytes(1)) Then
            Return True
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' HataSayac is checked before it is incremented. For example, with TimeOut = 1000, the upload
    ''' aborts once the count passes 50. A resend happens once the count passes 25, or at once when
    ''' Crc is True.
    ''' </summary>
    Public Sub Seri_Hata(ByVal Crc As Boolean)
        If HataSayac > AnaSayfa.TimeOut / 20 Then
            TextBox1.Text = AnaSayfa.mesaj(47)
            ProgressBar1.Value = ProgressBar1.Maximum
            SerialPort1.Close()
            Poke_Timer.Enabled = False
            Poke_Timer_2.Enabled = False

            Exit Sub
        End If
        ' Silent ticks below the lower limit only wait, which gives the device time to answer
        ' before the request is repeated.
        If HataSayac > AnaSayfa.TimeOut / 40 Or Crc = True Then
            oku = ""
            SerialPort1.Write(SendString)
        End If
        HataSayac += 1

    End Sub

    ''' <summary>
    ''' In serial mode each tick adds any new bytes to oku. In the other mode the tick only watches
    ''' Yaz_Okey: 2 ends with message 48 and 3 ends with message 49 followed by Doldur.
    ''' </summary>
    Private Sub Poke_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Poke_Timer.Tick
        Try
            Dim ar As String
            If mod_rtu_or_tcp = False Then


                ar = SerialPort1.ReadExisting()
                ' A tick that brings no new bytes marks the end of a reply. If oku is still empty
                ' nothing arrived, so the tick counts as a failure.
                If ar = "" Then

                    If oku = "" Then

                        Seri_Hata(False) 'hata verdirip kapatma işlemleri yapılılıyor

                    Else
                        Seri_Download()
                        If progresval < ProgressBar1.Maximum Then ProgressBar1.Value = progresval
                    End If
                    Exit Sub

                End If
                oku &= ar
            Else
                If Yaz_Okey = 2 Then
                    Poke_Timer.Enabled = False
                    TextBox1.Text = AnaSayfa.mesaj(48)
                    ProgressBar1.Value = ProgressBar1.Maximum
                    Exit Sub
                End If

                If Yaz_Okey = 3 Then
                    Poke_Timer.Enabled = False
                    TextBox1.Text = AnaSayfa.mesaj(49)
                    ProgressBar1.Value = ProgressBar1.Maximum
                    Doldur()
                    Exit Sub
                End If
                If progresval < ProgressBar1.Maximum Then ProgressBar1.Value = progresval

            End If


        Catch ex As Exception
            Poke_Timer.Enabled = False
            MsgBox(ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Handles one complete reply held in oku. Any reply shorter than 5 bytes or with a bad CRC is
    ''' resent through Seri_Hata(True), and HataSayac is not reset in that case.
    ''' </summary>
    Public Sub Seri_Download()
        Dim tx_data As Byte() = System.Text.Encoding.Default.GetBytes(oku)
        Dim yapısal As UInt32
        Dim LongValue As Byte()
        If tx_data.Length < 5 Then
            Seri_Hata(True)
            Exit Sub
        End If
        If CRC_16_Kontrol(tx_data(tx_data.Length - 2), tx_data(tx_data.Length - 1)) = False Then
            Seri_Hata(True)
            Exit Sub
        End If
        LongValue = New Byte(3) {}
        ' Step 0 needs a reply of at least 22 bytes. When byte 7 equals 2, bytes 8 to 15 are
        ' compared with password characters 1 to 8, and zero bytes are skipped.
        If Connect_Step = 0 Then
            If tx_data.Length < 22 Then
                Seri_Hata(True)
                Exit Sub
            End If
            Connect_Step = 1
            If tx_data(7) = 2 Then
                Try
                    ' If the password is shorter than a nonzero byte's position, Mid returns ""
                    ' and Asc throws. The Catch then reports a mismatch.
                    If tx_data(8) > 0 Then If tx_data(8) <> Asc(Mid(password, 1, 1)) Then GoTo pass_denetle_err
                    If tx_data(9) > 0 Then If tx_data(9) <> Asc(Mid(password, 2, 1)) Then GoTo pass_denetle_err
                    If tx_data(10) > 0 Then If tx_data(10) <> Asc(Mid(password, 3, 1)) Then GoTo pass_denetle_err
                    If tx_data(11) > 0 Then If tx_data(11) <> Asc(Mid(password, 4, 1)) Then GoTo pass_denetle_err
                    If tx_data(12) > 0 Then If tx_data(12) <> Asc(Mid(password, 5, 1)) Then GoTo pass_denetle_err
                    If tx_data(13) > 0 Then If tx_data(13) <> Asc(Mid(password, 6, 1)) Then GoTo pass_denetle_err
                    If tx_data(14) > 0 Then If tx_data(14) <> Asc(Mid(password, 7, 1)) Then GoTo pass_denetle_err
                    If tx_data(15) > 0 Then If tx_data(15) <> Asc(Mid(password, 8, 1)) Then GoTo pass_denetle_err
                    GoTo pass_denetle_tamam
pass_denetle_err:
                    Poke_Timer.Enabled = False

                    MessageBox.Show(AnaSayfa.mesaj(50), AnaSayfa.mesaj(51))
                    ' The timer is re-enabled here, but GoTo ic follows and disables it again
                    ' before closing the port.
                    Poke_Timer.Enabled = True
                Catch ex As Exception
                    Poke_Timer.Enabled = False

                    MessageBox.Show(AnaSayfa.mesaj(50), AnaSayfa.mesaj(51))
                    Poke_Timer.Enabled = True
                End Try
                GoTo ic
            End If
pass_denetle_tamam:
            SorguYap()

            HataSayac = 0
            progresval += 1
            Exit Sub

        End If

        ' Any reply with a valid CRC resets HataSayac and advances the progress bar. Connect_Step
        ' moves on only if the reply echoes request bytes 2 to 4; otherwise the same step is sent
        ' again.
        If Connect_Step < 17 Then
            HataSayac = 0
            progresval += 1
            If Asc(Mid(SendString, 3, 1)) = tx_data(2) Then
                If Asc(Mid(SendString, 4, 1)) = tx_data(3) Then
                    If Asc(Mid(SendString, 5, 1)) = tx_data(4) Then
                        ' Each step fills up to 49 rows of five bytes each, starting at step × 49
                        ' − 49. For example, step 3 fills rows 98 to 146. The loop stops early
                        ' once the array's last row is reached.
                        Dim counter As Integer = (Connect_Step - 1) * 49
                        For i As Integer = 6 To tx_data.Length - 7
                            If counter < 0 OrElse counter > AnaSayfa.Up_Blok_Epr_Adr.GetUpperBound(0) Then Exit For
                            ' Each record is read big-endian: three bytes go to column 0 and two
                            ' bytes to column 1. For example, 01 02 03 00 10 gives 66051 and 16.
                            ' The inner i += 1 steps plus the For step advance i by 5 per record.
                            LongValue(2) = tx_data(i)
                            i += 1
                            LongValue(1) = tx_data(i)
                            i += 1
                            LongValue(0) = tx_data(i)
                            i += 1
                            yapısal = BitConverter.ToUInt32(LongValue, 0)
                            AnaSayfa.Up_Blok_Epr_Adr(counter, 0) = yapısal
                            LongValue(2) = 0
                            LongValue(1) = tx_data(i)
                            i += 1
                            LongValue(0) = tx_data(i)
                            yapısal = BitConverter.ToUInt32(LongValue, 0)
                            AnaSayfa.Up_Blok_Epr_Adr(counter, 1) = yapısal
                            counter += 1
                        Next
                        Connect_Step += 1
                    End If
                End If
            End If
            ' Connect_Step reaches 17 only after step 16 has been echoed, and it then fills the
            ' display through Doldur.
            If Connect_Step >= 17 Then

                Poke_Timer.Enabled = False
                TextBox1.Text = AnaSayfa.mesaj(49)
                SerialPort1.Close()
                ProgressBar1.Value = ProgressBar1.Maximum
                Doldur()
                Exit Sub

            End If
            SorguYap()
        End If
        Exit Sub

' This path is reached only from the password check. It stops polling and reports message 48.
ic:
        Poke_Timer.Enabled = False
        TextBox1.Text = AnaSayfa.mesaj(48)
        SerialPort1.Close()
        ProgressBar1.Value = ProgressBar1.Maximum
    End Sub

End Class
