Imports System.Net.Sockets
Imports System.Text

Partial Public Class PlcHardDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the worker thread and expects e.Argument to hold, in order, the address, the TCP
    ''' port, the timeout in milliseconds, the password and the PLC address. e.Result is an
    ''' ArrayList whose first item is True only when the PLC echoed the command below, and False on
    ''' every other exit.
    ''' </summary>
    Private Sub BackgroundWorker2_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        Dim IpAdr_tmp As String = e.Argument(0)
        Dim tcp_port_tmp As Integer = e.Argument(1)
        Dim time_out_tmp As Integer = e.Argument(2)
        Dim plc_password_tmp As String = e.Argument(3)
        Dim plc_adres_tmp As Integer = e.Argument(4)
        ' Failure counter shared by the login exchange and the command exchange; the tenth failed
        ' or mismatched reply ends the work with False.
        Dim _try As Integer = 0

        Dim returnvalues As New ArrayList

        Dim tcpclnt As New TcpClient
        Try
            ' BeginConnect followed by a wait on its handle limits the connect time to the
            ' caller's timeout.
            Dim result = tcpclnt.BeginConnect(IpAdr_tmp, tcp_port_tmp, Nothing, Nothing)
            Dim success As Boolean = result.AsyncWaitHandle.WaitOne(time_out_tmp, True)

            If success = False OrElse tcpclnt.Connected = False Then
                GoTo ip_exit
            End If

            _try = 0
            tcpclnt.ReceiveTimeout = time_out_tmp 'receive timeout
            tcpclnt.SendTimeout = time_out_tmp ' send timeout

            Dim id_counter As Integer = 0
            ' Eight-byte header: byte 0 is the transaction id (0 for this first query), bytes 1 to
            ' 5 are zero, byte 6 is the PLC address and byte 7 is the function code. Every reply
            ' is checked against bytes 0, 6 and 7.
            Dim strmsg As String = Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(AnaSayfa.PlcAdres) & Chr(50)

            ' 0 means the first query is pending, 1 and 2 mean an unlock request is pending, and 3
            ' means login is finished, so ip_try must resend the command rather than the login
            ' message.
            Dim login_state As Integer = 0
' Both the first query and every unlock request are sent from here, so strmsg must already hold
' the message for the current login_state.
login_relogin:

            Dim WriteBuffer As Byte() = Encoding.Default.GetBytes(strmsg)

            Dim stream As NetworkStream = tcpclnt.GetStream
            stream.Write(WriteBuffer, 0, WriteBuffer.Length)
            stream.ReadTimeout = time_out_tmp ' read timeout
            stream.WriteTimeout = time_out_tmp ' write timeout

            ' Sized to the socket's receive buffer; the read loop keeps appending at offset ilk,
            ' so a reply split over several packets lands in one array.
            Dim receiveBytes(tcpclnt.ReceiveBufferSize - 1) As Byte
            Dim returndata As New StringBuilder
            Dim ilk As Integer = 0

            Do
                ' Read blocks for up to ReadTimeout and throws when it expires, which the outer
                ' Catch turns into a False result. The 1 ms sleep gives later packets time to
                ' arrive before DataAvailable is tested.
                ilk += stream.Read(receiveBytes, ilk, receiveBytes.Length - ilk)
                returndata.AppendFormat("{0}", Encoding.Default.GetString(receiveBytes, 0, ilk))
                System.Threading.Thread.Sleep(1)
            Loop While stream.DataAvailable

            ' A reply that does not echo the transaction id, address and function code is treated
            ' as stale, and the same message is sent again.
            If receiveBytes(0) <> id_counter OrElse _
               receiveBytes(6) <> WriteBuffer(6) OrElse _
               receiveBytes(7) <> WriteBuffer(7) Then
                GoTo ip_try
            End If

            If login_state = 0 Then
                ' The identity reply must carry at least bytes 0 to 25, because bytes 11 to 22 are
                ' read below.
                If ilk < 26 Then
                    GoTo ip_try
                End If
                If receiveBytes(11) <> AnaSayfa.plc_tip Then
                    Sor(AnaSayfa.mesaj(35))
                    GoTo ip_exit
                End If

                ' Byte 12 must equal plc_ver exactly; a newer and an older version show different
                ' messages, and both stop the work.
                If receiveBytes(12) > AnaSayfa.plc_ver Then
                    Sor(AnaSayfa.mesaj(36))
                    GoTo ip_exit
                ElseIf receiveBytes(12) < AnaSayfa.plc_ver Then
                    Sor(AnaSayfa.mesaj(246))
                    GoTo ip_exit
                End If

                ' When byte 13 is nonzero, bytes 14 to 21 are compared with the first eight
                ' password characters. A zero byte skips its position, so a reply of 65, 66, 0,
                ' ... checks only the first two characters.
                If receiveBytes(13) <> 0 Then
                    ' Mid past the end of a short password yields an empty string, and Asc of an
                    ' empty string throws. A password shorter than the PLC's therefore lands in
                    ' the Catch and gets the same message as a mismatch.
                    Try
                        If receiveBytes(14) > 0 Then
                            If receiveBytes(14) <> Asc(Mid(plc_password_tmp, 1, 1)) Then
                                GoTo pass_error ' şifre farklı
                            End If
                        End If
                        If receiveBytes(15) > 0 Then
                            If receiveBytes(15) <> Asc(Mid(plc_password_tmp, 2, 1)) Then
                                GoTo pass_error ' şifre farklı
                            End If
                        End If
                        If receiveBytes(16) > 0 Then
                            If receiveBytes(16) <> Asc(Mid(plc_password_tmp, 3, 1)) Then
                                GoTo pass_error ' şifre farklı
                            End If
                        End If
                        If receiveBytes(17) > 0 Then
                            If receiveBytes(17) <> Asc(Mid(plc_password_tmp, 4, 1)) Then
                                GoTo pass_error ' şifre farklı
                            End If
                        End If
                        If receiveBytes(18) > 0 Then
                            If receiveBytes(18) <> Asc(Mid(plc_password_tmp, 5, 1)) Then
                                GoTo pass_error ' şifre farklı
                            End If
                        End If
                        If receiveBytes(19) > 0 Then
                            If receiveBytes(19) <> Asc(Mid(plc_password_tmp, 6, 1)) Then
                                GoTo pass_error ' şifre farklı
                            End If
                        End If
                        If receiveBytes(20) > 0 Then
                            If receiveBytes(20) <> Asc(Mid(plc_password_tmp, 7, 1)) Then
                                GoTo pass_error ' şifre farklı
                            End If
                        End If
                        If receiveBytes(21) > 0 Then
                            If receiveBytes(21) <> Asc(Mid(plc_password_tmp, 8, 1)) Then
                                GoTo pass_error ' şifre farklı
                            End If
                        End If
                        GoTo pass_correct
pass_error:
                        Sor(AnaSayfa.mesaj(37), MsgBoxStyle.OkOnly, AnaSayfa.mesaj(38))
                        GoTo ip_exit
                    Catch ex As Exception
                        Sor(AnaSayfa.mesaj(37), MsgBoxStyle.OkOnly, AnaSayfa.mesaj(38))
                        GoTo ip_exit
                    End Try
pass_correct:
                End If

                ' A nonzero byte 22 leads to the unlock request; after a Yes the code goes back to
                ' login_relogin with login_state 1.
                If receiveBytes(22) <> 0 Then
                    If Sor(AnaSayfa.mesaj(39), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                        strmsg = Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(AnaSayfa.PlcAdres)
                        strmsg &= Chr(53) & Chr(3)

                        login_state = 1
                        GoTo login_relogin
                    Else
                        GoTo ip_exit
                    End If
                End If

            ElseIf login_state >= 1 Then
                ' In the unlock phase byte 8 of the reply must be 3, otherwise the request is
                ' repeated. Since login_state reaches 3 with the third request, at most three
                ' unlock requests are sent before the work stops.
                If receiveBytes(8) <> 3 Then
                    If login_state >= 3 Then
                        GoTo ip_exit
                    End If

                    If Sor(AnaSayfa.mesaj(39), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                        strmsg = Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(0) & Chr(AnaSayfa.PlcAdres)
                        strmsg &= Chr(53) & Chr(3)
                        login_state += 1
                        GoTo login_relogin
                    Else
                        GoTo ip_exit
                    End If
                End If
            End If

            ' Login is done here; the value 3 makes ip_try resend the command instead of the login
            ' message. The command gets a fixed 10 second timeout.
            login_state = 3
            tcpclnt.ReceiveTimeout = 10000 ' receive timeout
            tcpclnt.SendTimeout = 10000 ' send timeout

            stream.ReadTimeout = 10000 ' read timeout
            stream.WriteTimeout = 10000 ' write timeout

            ' Nine-byte command made of the id, five zero bytes, the address, the function code
            ' and a sub code; the reply must echo bytes 0, 6, 7 and 8.
            Dim WriteBuffer2(8) As Byte
            WriteBuffer2(6) = AnaSayfa.PlcAdres
            WriteBuffer2(7) = 83 ' fonksiyon kodu S
            WriteBuffer2(8) = 83 ' web enable/disable
            ' The id wraps from 255 back to 0 so it always fits in one byte; coming from the login
            ' it moves from 0 to 1.
            If id_counter < 255 Then
                id_counter += 1
            Else
                id_counter = 0
            End If
            WriteBuffer2(0) = id_counter

' Retries resend the same buffer with the same id, so a late reply to an earlier attempt still
' matches.
ip_retransmit4:

            stream.Write(WriteBuffer2, 0, WriteBuffer2.Length)
            Dim ilk4 As Integer = 0
            Do
                ilk4 += stream.Read(receiveBytes, ilk4, receiveBytes.Length - ilk4)
                System.Threading.Thread.Sleep(1)
            Loop While stream.DataAvailable

            If receiveBytes(0) <> id_counter Then
                GoTo ip_try
            End If

            If receiveBytes(6) <> WriteBuffer2(6) OrElse _
               receiveBytes(7) <> WriteBuffer2(7) OrElse _
               receiveBytes(8) <> WriteBuffer2(8) Then
                GoTo ip_try
            End If

            stream.Close()
            tcpclnt.Close()

            returnvalues.Add(True)
            e.Result = returnvalues
            Exit Sub


' Reached through GoTo from inside the Try; ten failures in total across both phases give False.
ip_try:
            _try = _try + 1
            If _try >= 10 Then
                returnvalues.Add(False)
                e.Result = returnvalues
                Exit Sub
            End If

            If login_state >= 3 Then
                GoTo ip_retransmit4
            Else
                GoTo login_relogin
            End If
' Every stop jumps here, so the Finally closes the client and the code after the Try stores False.
ip_exit:

        Catch ex As Exception
        Finally
            tcpclnt.Close()
        End Try
        returnvalues.Add(False)
        e.Result = returnvalues
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork. It closes the wait dialog opened by the button handlers
    ''' and shows message 229 when the first result item is False.
    ''' </summary>
    Private Sub BackgroundWorker2_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted
        WebPageLoad.MeClose()
        If e.Result(0) = False Then
            MsgBox(AnaSayfa.mesaj(229))
        End If
    End Sub

    ''' <summary>
    ''' Starts the download worker. The eight arguments must stay in this order because
    ''' BackgroundWorker3_DoWork reads them by position: it takes the password as its fourth item
    ''' and the port numeric as its sixth.
    ''' </summary>
    Private Sub DownloadWebPageButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownloadWebPageButton.Click
        ' When rtu_or_tcp is False a message is shown and no worker starts.
        If AnaSayfa.rtu_or_tcp = False Then
            MsgBox(AnaSayfa.mesaj(228))
            Exit Sub
        End If

        Dim parameters As New ArrayList
        parameters.Add(AnaSayfa.IpAdr)
        parameters.Add(AnaSayfa.TcpPort)
        parameters.Add(AnaSayfa.TimeOut)
        parameters.Add(AnaSayfa.PlcPassword)
        parameters.Add(AnaSayfa.PlcAdres)
        parameters.Add(WebPortNumeric.Value)
        parameters.Add(WebUserNameTextBox.Text)
        parameters.Add(WebPasswordTextBox.Text)
        ' The worker is started before ShowDialog because ShowDialog blocks this handler until the
        ' completion handler calls MeClose.
        BackgroundWorker3.RunWorkerAsync(parameters)

        WebPageLoad.ShowDialog()
    End Sub

End Class
