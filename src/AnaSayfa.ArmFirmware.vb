Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Flash addresses of the ARM CPU's loader and firmware: the area below the web pages
    ''' (0x08040000), loader at the start of flash, firmware from 0x08010000.
    ''' </summary>
    Private Const ArmLoaderAdr As Integer = &H8000000
    Private Const ArmFirmwareAdr As Integer = &H8010000

    ''' <summary>
    ''' ARM firmware transfer (TCP only), started by ArmFirmwareDownload_Click with
    ''' {IP, port, timeout, password, address, firmware bytes, loader bytes}. Logs in with 0x32
    ''' (CPU type and password as in the other flash jobs; the version is what is being updated),
    ''' stops a running PLC with 0x35 03, then writes the loader and the firmware with 0x51 in
    ''' 244-byte pieces. e.Result = {done, message, title}: RunWorkerCompleted shows the message once
    ''' the wait box is closed (a box opened by this thread before WebPageLoad.ShowDialog is disabled
    ''' by it under Mono); the STOP question is asked on the form's own thread for the same reason.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim ip As String = e.Argument(0)
        Dim port As Integer = e.Argument(1)
        Dim zaman As Integer = e.Argument(2)
        Dim pas As String = e.Argument(3)
        Dim adres As Byte = e.Argument(4)
        Dim sonuclar As New ArrayList From {False, mesaj(229), Nothing}
        e.Result = sonuclar
        Dim tcpClient As New System.Net.Sockets.TcpClient
        Try
            Dim result As IAsyncResult = tcpClient.BeginConnect(ip, port, Nothing, Nothing)
            If Not result.AsyncWaitHandle.WaitOne(zaman, True) OrElse Not tcpClient.Connected Then Exit Sub
            tcpClient.ReceiveTimeout = zaman
            tcpClient.SendTimeout = zaman
            Dim akis As System.Net.Sockets.NetworkStream = tcpClient.GetStream()
            akis.ReadTimeout = zaman
            akis.WriteTimeout = zaman

            Dim cevap() As Byte = ArmIstek(akis, New Byte() {0, 0, 0, 0, 0, 0, adres, &H32}, 26)
            If cevap Is Nothing Then Exit Sub
            If cevap(11) <> plc_tip Then
                sonuclar(1) = mesaj(35)
                Exit Sub
            End If
            If cevap(13) <> 0 Then
                For i As Integer = 0 To 7
                    If cevap(14 + i) > 0 AndAlso (Len(pas) <= i OrElse cevap(14 + i) <> Asc(Mid(pas, i + 1, 1))) Then
                        sonuclar(1) = mesaj(37)
                        sonuclar(2) = mesaj(38)
                        Exit Sub
                    End If
                Next
            End If
            If cevap(22) <> 0 Then
                If Invoke(New Func(Of MsgBoxResult)(Function() MsgBox(mesaj(39), MsgBoxStyle.YesNo))) <> MsgBoxResult.Yes Then
                    sonuclar(1) = Nothing
                    Exit Sub
                End If
                cevap = ArmIstek(akis, New Byte() {0, 0, 0, 0, 0, 0, adres, &H35, 3}, 9)
                If cevap Is Nothing OrElse cevap(8) <> 3 Then Exit Sub
            End If

            tcpClient.ReceiveTimeout = 10000
            tcpClient.SendTimeout = 10000
            akis.ReadTimeout = 10000
            akis.WriteTimeout = 10000
            Dim tID As Byte = 0
            Dim parcalar() As Object = {e.Argument(6), e.Argument(5)}
            Dim hedefler() As Integer = {ArmLoaderAdr, ArmFirmwareAdr}
            For p As Integer = 0 To 1
                Dim alan() As Byte = parcalar(p)
                For sayac As Integer = 0 To alan.Length - 1 Step 244
                    Dim n As Integer = Math.Min(244, alan.Length - sayac)
                    If tID >= 255 Then tID = 0 Else tID += 1
                    Dim ofset() As Byte = BitConverter.GetBytes(hedefler(p) + sayac)
                    Dim writebuffer(12 + n) As Byte
                    writebuffer(0) = tID
                    writebuffer(6) = adres
                    writebuffer(7) = &H51
                    writebuffer(8) = ofset(3)
                    writebuffer(9) = ofset(2)
                    writebuffer(10) = ofset(1)
                    writebuffer(11) = ofset(0)
                    writebuffer(12) = n
                    Array.Copy(alan, sayac, writebuffer, 13, n)
                    If ArmIstek(akis, writebuffer, 8) Is Nothing Then Exit Sub
                Next
            Next
            sonuclar(0) = True
        Catch hata As Exception
            sonuclar(1) = hata.Message
        Finally
            tcpClient.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sends one request and reads its reply, up to 10 times until the reply is at least enBoy
    ''' bytes long and echoes bytes 0 (transaction id), 6 (address) and 7 (function code).
    ''' Returns Nothing when every try failed.
    ''' </summary>
    Private Function ArmIstek(ByVal akis As System.Net.Sockets.NetworkStream, ByVal istek() As Byte, ByVal enBoy As Integer) As Byte()
        Dim cevap(1023) As Byte
        For deneme As Integer = 1 To 10
            Try
                akis.Write(istek, 0, istek.Length)
                Dim bayt As Integer = 0
                Do
                    bayt += akis.Read(cevap, bayt, cevap.Length - bayt)
                    System.Threading.Thread.Sleep(1)
                Loop While akis.DataAvailable()
                If bayt >= enBoy AndAlso cevap(0) = istek(0) AndAlso cevap(6) = istek(6) AndAlso cevap(7) = istek(7) Then Return cevap
            Catch ex As System.IO.IOException
            End Try
        Next
        Return Nothing
    End Function

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        WebPageLoad.MeClose()
        If e.Result(0) Then
            MsgBox(mesaj(184))
        ElseIf e.Result(1) IsNot Nothing Then
            MsgBox(e.Result(1), MsgBoxStyle.OkOnly, e.Result(2))
        End If
    End Sub

End Class
