Imports System.Threading
Imports System.IO.Ports
Imports System.Management
Imports System.Text
Imports Microsoft.VisualBasic
Imports System.Net.Sockets

Partial Public Class PlcHardDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes a page image to the PLC in three stages: the same version, password and unlock
    ''' exchange as the clear worker, then the bytes of argument 2 in 244-byte chunks starting at
    ''' &amp;H8040000, then a closing command if the user agrees. e.Result holds True only when the
    ''' last step was answered.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim ip As String = e.Argument(0)
        Dim port As Integer = e.Argument(1)
        Dim alan As Byte() = e.Argument(2)
        Dim timeout As Integer = e.Argument(3)
        Dim pas As String = e.Argument(4)
        Dim versiyon As Integer = e.Argument(5)
        ' sonuc counts failed replies and is reset after each successful step; the tenth failure
        ' gives False.
        Dim sonuclar As New ArrayList, sonuc As Integer = 0
        Dim tcpClient As TcpClient = Nothing
        Try
            tcpClient = New TcpClient()
            Dim result As IAsyncResult = tcpClient.BeginConnect(ip, port, Nothing, Nothing)
            Dim success As Boolean = result.AsyncWaitHandle.WaitOne(timeout, True)

            If (Not success OrElse Not tcpClient.Connected) Then GoTo cik

            sonuc = 0
            tcpClient.ReceiveTimeout = timeout
            tcpClient.SendTimeout = timeout
            ' tID is the transaction id and is 0 for the login messages. ara holds the message
            ' that cont_baglanti sends next.
            Dim tID As Integer = 0, ara As String = Chr(&H0) & Chr(&H0) & Chr(&H0) & Chr(&H0) & Chr(&H0) & Chr(&H0) & Chr(AnaSayfa.PlcAdres) & Chr(&H32)
            ' dongu selects what a retry resends: below 3 the login message, at 3 the current
            ' chunk, and at 4 the closing command.
            Dim dongu As Integer = 0
cont_baglanti:
            Dim reqData As Byte() = System.Text.Encoding.Default.GetBytes(ara)
            Dim stream As NetworkStream = tcpClient.GetStream()
            stream.Write(reqData, 0, reqData.Length)
            stream.ReadTimeout = timeout
            stream.WriteTimeout = timeout
            Dim Buffer As Byte()
            ReDim Buffer(tcpClient.ReceiveBufferSize - 1)
            Dim bayt As Integer = 0
            Do
                ' Read blocks for up to ReadTimeout and throws on expiry; the Catch shows the
                ' message and the work ends with False.
                bayt += stream.Read(Buffer, bayt, Buffer.Length - bayt)
                System.Threading.Thread.Sleep(1)
            Loop While stream.DataAvailable()

            ' A reply that does not echo the id, address and function code is retried.
            If Buffer(0) <> tID OrElse Buffer(6) <> reqData(6) OrElse Buffer(7) <> reqData(7) Then GoTo cik2

            If dongu = 0 Then
                If bayt < 26 Then GoTo cik2
                If Buffer(11) <> AnaSayfa.plc_tip Then
                    Sor(AnaSayfa.mesaj(35))
                    GoTo cik
                ElseIf Buffer(12) > AnaSayfa.plc_ver Then
                    Sor(AnaSayfa.mesaj(36))
                    GoTo cik
                ElseIf Buffer(12) < AnaSayfa.plc_ver Then
                    Sor(AnaSayfa.mesaj(246))
                    GoTo cik
                ElseIf Buffer(13) <> 0 Then
                    Try
                        If Buffer(14) > 0 AndAlso Buffer(14) <> Asc(Mid(pas, 1, 1)) Then GoTo sifre_hatali
                        If Buffer(15) > 0 AndAlso Buffer(15) <> Asc(Mid(pas, 2, 1)) Then GoTo sifre_hatali
                        If Buffer(16) > 0 AndAlso Buffer(16) <> Asc(Mid(pas, 3, 1)) Then GoTo sifre_hatali
                        If Buffer(17) > 0 AndAlso Buffer(17) <> Asc(Mid(pas, 4, 1)) Then GoTo sifre_hatali
                        If Buffer(18) > 0 AndAlso Buffer(18) <> Asc(Mid(pas, 5, 1)) Then GoTo sifre_hatali
                        If Buffer(19) > 0 AndAlso Buffer(19) <> Asc(Mid(pas, 6, 1)) Then GoTo sifre_hatali
                        If Buffer(20) > 0 AndAlso Buffer(20) <> Asc(Mid(pas, 7, 1)) Then GoTo sifre_hatali
                        If Buffer(21) > 0 AndAlso Buffer(21) <> Asc(Mid(pas, 8, 1)) Then GoTo sifre_hatali
                        GoTo cik3
sifre_hatali:
                        Sor(AnaSayfa.mesaj(37), MsgBoxStyle.OkOnly, AnaSayfa.mesaj(38))
                        GoTo cik
                    Catch ex As Exception
                        Sor(AnaSayfa.mesaj(37), MsgBoxStyle.OkOnly, AnaSayfa.mesaj(38))
                        GoTo cik
                    End Try
cik3:
                End If

                If Buffer(22) <> 0 Then
                    If Sor(AnaSayfa.mesaj(39), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        ara = Chr(&H0) & Chr(&H0) & Chr(&H0) & Chr(&H0) & Chr(&H0) & Chr(&H0) & Chr(AnaSayfa.PlcAdres)
                        ara &= Chr(&H35) & Chr(&H3)
                        dongu = 1
                        GoTo cont_baglanti
                    Else
                        GoTo cik
                    End If
                End If
            Else
                ' Since dongu reaches 3 with the third request, at most three unlock requests are
                ' sent.
                If Buffer(8) <> 3 Then 'Eger plc kilidi kullanimda ise
                    If dongu >= 3 Then GoTo cik
                    If Sor(AnaSayfa.mesaj(39), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        ara = Chr(&H0) & Chr(&H0) & Chr(&H0) & Chr(&H0) & Chr(&H0) & Chr(&H0) & Chr(AnaSayfa.PlcAdres)
                        ara &= Chr(&H35) & Chr(&H3)
                        dongu += 1
                        GoTo cont_baglanti
                    Else
                        GoTo cik
                    End If
                End If
            End If

            ' Login is finished. The first chunk gets a fixed 10 second timeout; after its reply,
            ' every later step goes back to the caller's timeout.
            dongu = 3
            tcpClient.ReceiveTimeout = 10000
            tcpClient.SendTimeout = 10000
            stream.ReadTimeout = 10000
            stream.WriteTimeout = 10000

            ' 134479872 is &H8040000, the address the download worker reads the table from. sayac
            ' counts the bytes of alan already placed in chunks.
            Dim offset As Integer = 134479872, sayac As Integer = 0, writebuffer As Byte()
            Dim offsetByte As Byte()
            ' 13-byte header: the id, five zeros, the address, the function code, a four-byte
            ' address and a byte count; data follows from byte 13.
            writebuffer = New Byte(12) {}
            writebuffer(6) = AnaSayfa.PlcAdres
            writebuffer(7) = &H51
baslangic:
            ' The id wraps from 255 to 0; the first chunk carries id 1.
            If tID >= 255 Then
                tID = 0
            Else
                tID += 1
            End If
            writebuffer(0) = tID

            ' Stored most significant byte first, reversing BitConverter's order on little-endian
            ' machines.
            offsetByte = BitConverter.GetBytes(offset)
            writebuffer(8) = offsetByte(3)
            writebuffer(9) = offsetByte(2)
            writebuffer(10) = offsetByte(1)
            writebuffer(11) = offsetByte(0)
            Dim siradaki_sayfa As Boolean
            ' A full chunk makes a 257-byte message of 13 header bytes and 244 data bytes. For a
            ' 500-byte image the chunks hold 244, 244 and finally 12 bytes.
            If sayac + 244 <= alan.Length Then
                writebuffer(12) = 244
                ReDim Preserve writebuffer(256)
                For i = 0 To 244 - 1
                    writebuffer(i + 13) = alan(sayac + i)
                Next
                sayac += 244
                offset += 244
            Else
                ' The last chunk is padded with 255 to a multiple of 4, and three passes are
                ' enough: 10 bytes become 12 and 13 become 16. ReDim Preserve makes a new array,
                ' so only the local alan grows. If the image length is a multiple of 244, this
                ' chunk has zero bytes.
                Dim kalan As Integer = alan.Length - sayac
                For i = 0 To 2
                    If kalan Mod 4 <> 0 Then
                        ReDim Preserve alan(alan.Length)
                        alan(alan.Length - 1) = &HFF
                        kalan += 1
                    End If
                Next
                writebuffer(12) = kalan
                ' Shrinks the message so its length matches the byte count in byte 12.
                ReDim Preserve writebuffer(12 + kalan)

                For i = 0 To kalan - 1
                    writebuffer(i + 13) = alan(sayac + i)
                Next
                siradaki_sayfa = True
            End If

' A retry resends the same chunk with the same id, because sayac and offset moved only when the
' chunk was built.
gonder:
            stream.Write(writebuffer, 0, writebuffer.Length)
            bayt = 0
            Do
                bayt += stream.Read(Buffer, bayt, Buffer.Length - bayt)
                System.Threading.Thread.Sleep(1)
            Loop While stream.DataAvailable()
            ' Only the id, address and function code of the reply are checked.
            If Buffer(0) <> tID Then GoTo cik2
            If Buffer(6) <> writebuffer(6) OrElse Buffer(7) <> writebuffer(7) Then GoTo cik2

            ' A successful chunk resets the failure count, so the limit of ten applies to each
            ' step separately.
            sonuc = 0
            tcpClient.ReceiveTimeout = timeout
            tcpClient.SendTimeout = timeout
            stream.ReadTimeout = timeout
            stream.WriteTimeout = timeout

            ' siradaki_sayfa is set only when the last chunk was built, so until then the code
            ' returns to build the next chunk.
            If Not siradaki_sayfa Then
                GoTo baslangic
            End If

            ' After Yes, the closing command carries the current id in byte 0 and is sent at boru.
            ' After No, the work ends with True without sending it.
            If Sor(AnaSayfa.mesaj(33), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ara = Chr(tID) & Chr(&H0) & Chr(&H0) & Chr(&H0) & Chr(&H0) & Chr(&H0) & Chr(AnaSayfa.PlcAdres)
                ara &= Chr(&H35) & Chr(&H1)
                dongu = 4
            Else
                GoTo boru2
            End If
boru:
            reqData = System.Text.Encoding.Default.GetBytes(ara)
            stream.Write(reqData, 0, reqData.Length)
            bayt = 0
            Do
                bayt += stream.Read(Buffer, bayt, Buffer.Length - bayt)
                System.Threading.Thread.Sleep(1)
            Loop While stream.DataAvailable()
            ' Only the id is checked for the closing command.
            If Buffer(0) <> tID Then GoTo cik2
boru2:
            stream.Close()
            tcpClient.Close()
            sonuclar.Add(True)
            e.Result = sonuclar
            Exit Sub

' Reached through GoTo from inside the Try. The tenth failure closes the client and ends with
' False; otherwise dongu picks the step to resend.
cik2:
            sonuc += 1
            If sonuc >= 10 Then
                tcpClient.Close()
                sonuclar.Add(False)
                e.Result = sonuclar
                Exit Sub
            Else
                If (dongu < 3) Then
                    GoTo cont_baglanti
                ElseIf (dongu = 3) Then
                    GoTo gonder
                Else
                    GoTo boru
                End If
            End If
        Catch hata As Exception
            ' Any socket error or timeout is shown to the user, and the code below then stores
            ' False.
            Sor(hata.Message)
        End Try
cik:
        If tcpClient IsNot Nothing Then tcpClient.Close()
        sonuclar.Add(False)
        e.Result = sonuclar
    End Sub

    ''' <summary>
    ''' Closes the wait dialog on the UI thread and shows message 229 when the first result item is
    ''' False.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        WebPageLoad.MeClose()
        If e.Result(0) = False Then MsgBox(AnaSayfa.mesaj(229))
    End Sub

    Private Sub ClearWebPageButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearWebPageButton.Click
        ' With rtu_or_tcp False a message is shown and nothing starts.
        If AnaSayfa.rtu_or_tcp = False Then MsgBox(AnaSayfa.mesaj(228)) : Exit Sub
        Dim args As New ArrayList
        args.Add(AnaSayfa.IpAdr)
        args.Add(AnaSayfa.TcpPort)
        args.Add(AnaSayfa.TimeOut)
        args.Add(AnaSayfa.PlcPassword)
        args.Add(AnaSayfa.PlcAdres)
        ' BackgroundWorker2_DoWork reads these five values by position, so their order must stay
        ' the same. ShowDialog blocks until the completion handler calls MeClose.
        BackgroundWorker2.RunWorkerAsync(args)
        WebPageLoad.ShowDialog()
    End Sub

End Class
