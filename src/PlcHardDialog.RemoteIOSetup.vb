' Lets a form set up a remote IO module: it numbers sixteen IO slots as input or output bit
' addresses, and it exchanges UDP packets with the module. SelectTableIO runs again whenever any
' slot's combo box is changed by the user, and writes the last input and output byte numbers back
' to the form. RemoteButton_Click packs the network settings into a 50-byte packet.
' BackgroundWorker4 multicasts it and waits for a matching answer carrying the module's MAC, which
' RunWorkerCompleted copies into the MAC fields. RemoteConnect_Click has BackgroundWorker5 send a
' 3-byte unicast request and keep a 50-byte reply. Both workers report each failed try by bumping
' the same RemoteTryCnt label.
Imports System.Text
Imports System.Net
Imports System.Net.Sockets
Imports System.Math

Partial Public Class PlcHardDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks the sixteen slots in order, IO0 to IO15, and gives each one the next free bit. Index 0
    ''' means input and any other index, including no selection, means output. Inputs and outputs
    ''' keep separate byte and bit counters, so an output slot never uses up an input bit.
    ''' </summary>
    Sub SelectTableIO()
        ' The bit counters start at 7 so that the first increment wraps to bit 0 and moves to the
        ' next byte. For example, with InpStart = 3 and ten input slots, slots 0–7 get I 4.0–I 4.7
        ' and slots 8–9 get I 5.0–I 5.1.
        Dim DInCntr As Integer = 7
        Dim InpCnt As Integer = Convert.ToInt32(InpStartNumeric.Value)
        Dim DOutcntr As Integer = 7
        Dim OutCnt As Integer = Convert.ToInt32(OutStartNumeric.Value)

        ' The same block repeats for every slot: bump the bit, and past 7 wrap it to 0 and bump
        ' the byte. A change made here must be made in all sixteen copies to keep the numbering
        ' the same.
        If (SelecTable_IO0.SelectedIndex = 0) Then
            DInCntr = DInCntr + 1
            If (DInCntr > 7) Then
                DInCntr = 0
                InpCnt = InpCnt + 1
            End If
            SelecTableAdr_IO0.Text = "I " & InpCnt & "." & DInCntr
        Else
            DOutcntr = DOutcntr + 1
            If (DOutcntr > 7) Then
                DOutcntr = 0
                OutCnt = OutCnt + 1
            End If
            SelecTableAdr_IO0.Text = "Q " & OutCnt & "." & DOutcntr
        End If

        If (SelecTable_IO1.SelectedIndex = 0) Then
            DInCntr = DInCntr + 1
            If (DInCntr > 7) Then
                DInCntr = 0
                InpCnt = InpCnt + 1
            End If
            SelecTableAdr_IO1.Text = "I " & InpCnt & "." & DInCntr
        Else
            DOutcntr = DOutcntr + 1
            If (DOutcntr > 7) Then
                DOutcntr = 0
                OutCnt = OutCnt + 1
            End If
            SelecTableAdr_IO1.Text = "Q " & OutCnt & "." & DOutcntr
        End If

        If (SelecTable_IO2.SelectedIndex = 0) Then
            DInCntr = DInCntr + 1
            If (DInCntr > 7) Then
                DInCntr = 0
                InpCnt = InpCnt + 1
            End If
            SelecTableAdr_IO2.Text = "I " & InpCnt & "." & DInCntr
        Else
            DOutcntr = DOutcntr + 1
            If (DOutcntr > 7) Then
                DOutcntr = 0
                OutCnt = OutCnt + 1
            End If
            SelecTableAdr_IO2.Text = "Q " & OutCnt & "." & DOutcntr
        End If

        If (SelecTable_IO3.SelectedIndex = 0) Then
            DInCntr = DInCntr + 1
            If (DInCntr > 7) Then
                DInCntr = 0
                InpCnt = InpCnt + 1
            End If
            SelecTableAdr_IO3.Text = "I " & InpCnt & "." & DInCntr
        Else
            DOutcntr = DOutcntr + 1
            If (DOutcntr > 7) Then
                DOutcntr = 0
                OutCnt = OutCnt + 1
            End If
            SelecTableAdr_IO3.Text = "Q " & OutCnt & "." & DOutcntr
        End If

        If (SelecTable_IO4.SelectedIndex = 0) Then
            DInCntr = DInCntr + 1
            If (DInCntr > 7) Then
                DInCntr = 0
                InpCnt = InpCnt + 1
            End If
            SelecTableAdr_IO4.Text = "I " & InpCnt & "." & DInCntr
        Else
            DOutcntr = DOutcntr + 1
            If (DOutcntr > 7) Then
                DOutcntr = 0
                OutCnt = OutCnt + 1
            End If
            SelecTableAdr_IO4.Text = "Q " & OutCnt & "." & DOutcntr
        End If

        If (SelecTable_IO5.SelectedIndex = 0) Then
            DInCntr = DInCntr + 1
            If (DInCntr > 7) Then
                DInCntr = 0
                InpCnt = InpCnt + 1
            End If
            SelecTableAdr_IO5.Text = "I " & InpCnt & "." & DInCntr
        Else
            DOutcntr = DOutcntr + 1
            If (DOutcntr > 7) Then
                DOutcntr = 0
                OutCnt = OutCnt + 1
            End If
            SelecTableAdr_IO5.Text = "Q " & OutCnt & "." & DOutcntr
        End If

        If (SelecTable_IO6.SelectedIndex = 0) Then
            DInCntr = DInCntr + 1
            If (DInCntr > 7) Then
                DInCntr = 0
                InpCnt = InpCnt + 1
            End If
            SelecTableAdr_IO6.Text = "I " & InpCnt & "." & DInCntr
        Else
            DOutcntr = DOutcntr + 1
            If (DOutcntr > 7) Then
                DOutcntr = 0
                OutCnt = OutCnt + 1
            End If
            SelecTableAdr_IO6.Text = "Q " & OutCnt & "." & DOutcntr
        End If

        If (SelecTable_IO7.SelectedIndex = 0) Then
            DInCntr = DInCntr + 1
            If (DInCntr > 7) Then
                DInCntr = 0
                InpCnt = InpCnt + 1
            End If
            SelecTableAdr_IO7.Text = "I " & InpCnt & "." & DInCntr
        Else
            DOutcntr = DOutcntr + 1
            If (DOutcntr > 7) Then
                DOutcntr = 0
                OutCnt = OutCnt + 1
            End If
            SelecTableAdr_IO7.Text = "Q " & OutCnt & "." & DOutcntr
        End If

        If (SelecTable_IO8.SelectedIndex = 0) Then
            DInCntr = DInCntr + 1
            If (DInCntr > 7) Then
                DInCntr = 0
                InpCnt = InpCnt + 1
            End If
            SelecTableAdr_IO8.Text = "I " & InpCnt & "." & DInCntr
        Else
            DOutcntr = DOutcntr + 1
            If (DOutcntr > 7) Then
                DOutcntr = 0
                OutCnt = OutCnt + 1
            End If
            SelecTableAdr_IO8.Text = "Q " & OutCnt & "." & DOutcntr
        End If

        If (SelecTable_IO9.SelectedIndex = 0) Then
            DInCntr = DInCntr + 1
            If (DInCntr > 7) Then
                DInCntr = 0
                InpCnt = InpCnt + 1
            End If
            SelecTableAdr_IO9.Text = "I " & InpCnt & "." & DInCntr
        Else
            DOutcntr = DOutcntr + 1
            If (DOutcntr > 7) Then
                DOutcntr = 0
                OutCnt = OutCnt + 1
            End If
            SelecTableAdr_IO9.Text = "Q " & OutCnt & "." & DOutcntr
        End If

        If (SelecTable_IO10.SelectedIndex = 0) Then
            DInCntr = DInCntr + 1
            If (DInCntr > 7) Then
                DInCntr = 0
                InpCnt = InpCnt + 1
            End If
            SelecTableAdr_IO10.Text = "I " & InpCnt & "." & DInCntr
        Else
            DOutcntr = DOutcntr + 1
            If (DOutcntr > 7) Then
                DOutcntr = 0
                OutCnt = OutCnt + 1
            End If
            SelecTableAdr_IO10.Text = "Q " & OutCnt & "." & DOutcntr
        End If

        If (SelecTable_IO11.SelectedIndex = 0) Then
            DInCntr = DInCntr + 1
            If (DInCntr > 7) Then
                DInCntr = 0
                InpCnt = InpCnt + 1
            End If
            SelecTableAdr_IO11.Text = "I " & InpCnt & "." & DInCntr
        Else
            DOutcntr = DOutcntr + 1
            If (DOutcntr > 7) Then
                DOutcntr = 0
                OutCnt = OutCnt + 1
            End If
            SelecTableAdr_IO11.Text = "Q " & OutCnt & "." & DOutcntr
        End If

        If (SelecTable_IO12.SelectedIndex = 0) Then
            DInCntr = DInCntr + 1
            If (DInCntr > 7) Then
                DInCntr = 0
                InpCnt = InpCnt + 1
            End If
            SelecTableAdr_IO12.Text = "I " & InpCnt & "." & DInCntr
        Else
            DOutcntr = DOutcntr + 1
            If (DOutcntr > 7) Then
                DOutcntr = 0
                OutCnt = OutCnt + 1
            End If
            SelecTableAdr_IO12.Text = "Q " & OutCnt & "." & DOutcntr
        End If

        If (SelecTable_IO13.SelectedIndex = 0) Then
            DInCntr = DInCntr + 1
            If (DInCntr > 7) Then
                DInCntr = 0
                InpCnt = InpCnt + 1
            End If
            SelecTableAdr_IO13.Text = "I " & InpCnt & "." & DInCntr
        Else
            DOutcntr = DOutcntr + 1
            If (DOutcntr > 7) Then
                DOutcntr = 0
                OutCnt = OutCnt + 1
            End If
            SelecTableAdr_IO13.Text = "Q " & OutCnt & "." & DOutcntr
        End If

        If (SelecTable_IO14.SelectedIndex = 0) Then
            DInCntr = DInCntr + 1
            If (DInCntr > 7) Then
                DInCntr = 0
                InpCnt = InpCnt + 1
            End If
            SelecTableAdr_IO14.Text = "I " & InpCnt & "." & DInCntr
        Else
            DOutcntr = DOutcntr + 1
            If (DOutcntr > 7) Then
                DOutcntr = 0
                OutCnt = OutCnt + 1
            End If
            SelecTableAdr_IO14.Text = "Q " & OutCnt & "." & DOutcntr
        End If

        If (SelecTable_IO15.SelectedIndex = 0) Then
            DInCntr = DInCntr + 1
            If (DInCntr > 7) Then
                DInCntr = 0
                InpCnt = InpCnt + 1
            End If
            SelecTableAdr_IO15.Text = "I " & InpCnt & "." & DInCntr
        Else
            DOutcntr = DOutcntr + 1
            If (DOutcntr > 7) Then
                DOutcntr = 0
                OutCnt = OutCnt + 1
            End If
            SelecTableAdr_IO15.Text = "Q " & OutCnt & "." & DOutcntr
        End If
        ' Holds the byte of the last slot given out. With no input slots, InpCnt never moves, so
        ' the end value equals the start value.
        InpEndNumeric.Value = InpCnt
        OutEndNumeric.Value = OutCnt
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only when the user changes a selection, so renumbering all
    ''' slots here does not set off further events.
    ''' </summary>
    Private Sub SelecTable_IO0_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelecTable_IO0.SelectionChangeCommitted
        SelectTableIO()
    End Sub

    Private Sub SelecTable_IO1_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelecTable_IO1.SelectionChangeCommitted
        SelectTableIO()
    End Sub

    Private Sub SelecTable_IO2_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelecTable_IO2.SelectionChangeCommitted
        SelectTableIO()
    End Sub

    Private Sub SelecTable_IO3_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelecTable_IO3.SelectionChangeCommitted
        SelectTableIO()
    End Sub

    Private Sub SelecTable_IO4_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelecTable_IO4.SelectionChangeCommitted
        SelectTableIO()
    End Sub

    Private Sub SelecTable_IO5_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelecTable_IO5.SelectionChangeCommitted
        SelectTableIO()
    End Sub

    Private Sub SelecTable_IO6_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelecTable_IO6.SelectionChangeCommitted
        SelectTableIO()
    End Sub

    Private Sub SelecTable_IO7_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelecTable_IO7.SelectionChangeCommitted
        SelectTableIO()
    End Sub

    Private Sub SelecTable_IO8_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelecTable_IO8.SelectionChangeCommitted
        SelectTableIO()
    End Sub

    Private Sub SelecTable_IO9_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelecTable_IO9.SelectionChangeCommitted
        SelectTableIO()
    End Sub

    Private Sub SelecTable_IO10_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelecTable_IO10.SelectionChangeCommitted
        SelectTableIO()
    End Sub

    Private Sub SelecTable_IO11_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelecTable_IO11.SelectionChangeCommitted
        SelectTableIO()
    End Sub

    Private Sub SelecTable_IO12_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelecTable_IO12.SelectionChangeCommitted
        SelectTableIO()
    End Sub

    Private Sub SelecTable_IO13_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelecTable_IO13.SelectionChangeCommitted
        SelectTableIO()
    End Sub

    Private Sub SelecTable_IO14_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelecTable_IO14.SelectionChangeCommitted
        SelectTableIO()
    End Sub

    Private Sub SelecTable_IO15_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelecTable_IO15.SelectionChangeCommitted
        SelectTableIO()
    End Sub

    ''' <summary>
    ''' Any change to the start address overwrites the end address with the same value, throwing
    ''' away whatever end value was set before.
    ''' </summary>
    Private Sub RemoteInpStartAdr_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoteInpStartAdr.ValueChanged
        RemoteInpEndAdr.Value = RemoteInpStartAdr.Value
    End Sub

    ''' <summary>
    ''' Leaves right away while a send is still running, because RunWorkerAsync throws on a busy
    ''' worker.
    ''' </summary>
    Private Sub RemoteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoteButton.Click
        If BackgroundWorker4.IsBusy() Then Return
        ' Packet layout: 0–1 port, 2 ID, 3 timeout, 4–7 IP, 8–11 mask, 12–15 gateway, 16–19 DNS,
        ' 20–25 MAC, 26–29 multicast IP, 30–48 0xFF, 49 zero. Convert.ToByte throws on any field
        ' value above 255.
        Dim sendBytes(49) As Byte
        Dim UdpPort As UInt16 = Convert.ToUInt16(RemoteUdpPort.Value)
        Dim byteArray() As Byte
        ' BitConverter gives the bytes in machine order, low byte first on little-endian machines.
        ' Swapping them puts the high byte first: port 502 (0x01F6) becomes 0x01, 0xF6.
        byteArray = BitConverter.GetBytes(UdpPort)
        sendBytes(0) = byteArray(1)
        sendBytes(1) = byteArray(0)
        sendBytes(2) = Convert.ToByte(RemoteID.Value)
        sendBytes(3) = Convert.ToByte(RemoteTimeout.Value)
        sendBytes(4) = Convert.ToByte(RemoteIP_0.Value)
        sendBytes(5) = Convert.ToByte(RemoteIP_1.Value)
        sendBytes(6) = Convert.ToByte(RemoteIP_2.Value)
        sendBytes(7) = Convert.ToByte(RemoteIP_3.Value)
        sendBytes(8) = Convert.ToByte(RemoteIPMask_0.Value)
        sendBytes(9) = Convert.ToByte(RemoteIPMask_1.Value)
        sendBytes(10) = Convert.ToByte(RemoteIPMask_2.Value)
        sendBytes(11) = Convert.ToByte(RemoteIPMask_3.Value)
        sendBytes(12) = Convert.ToByte(RemoteIPGate_0.Value)
        sendBytes(13) = Convert.ToByte(RemoteIPGate_1.Value)
        sendBytes(14) = Convert.ToByte(RemoteIPGate_2.Value)
        sendBytes(15) = Convert.ToByte(RemoteIPGate_3.Value)
        sendBytes(16) = Convert.ToByte(RemoteDNS_0.Value)
        sendBytes(17) = Convert.ToByte(RemoteDNS_1.Value)
        sendBytes(18) = Convert.ToByte(RemoteDNS_2.Value)
        sendBytes(19) = Convert.ToByte(RemoteDNS_3.Value)

        ' When RemoteSetMac is unchecked, bytes 20–25 keep their default of zero. The worker never
        ' compares those bytes, so the MAC sent has no effect on whether an answer counts.
        If RemoteSetMac.Checked Then
            ' With non-negative fields, a sum of zero means all six bytes are zero. That case
            ' stops here, before any packet is built or sent.
            If RemoteIOMac0.Value + RemoteIOMac1.Value + RemoteIOMac2.Value + RemoteIOMac3.Value + RemoteIOMac4.Value + RemoteIOMac5.Value = 0 Then
                MsgBox("MAC address cannot be set to zero. First of all, try to connect with Remote IO.")
                Exit Sub
            End If
            sendBytes(20) = Convert.ToByte(RemoteIOMac0.Value)
            sendBytes(21) = Convert.ToByte(RemoteIOMac1.Value)
            sendBytes(22) = Convert.ToByte(RemoteIOMac2.Value)
            sendBytes(23) = Convert.ToByte(RemoteIOMac3.Value)
            sendBytes(24) = Convert.ToByte(RemoteIOMac4.Value)
            sendBytes(25) = Convert.ToByte(RemoteIOMac5.Value)
        End If

        sendBytes(26) = Convert.ToByte(MulticastIp0.Value)
        sendBytes(27) = Convert.ToByte(MulticastIp1.Value)
        sendBytes(28) = Convert.ToByte(MulticastIp2.Value)
        sendBytes(29) = Convert.ToByte(MulticastIp3.Value)

        For sendByte As Integer = 30 To 47 Step 1
            sendBytes(sendByte) = &HFF
        Next

        ' Byte 49 stays zero in what is sent. The worker skips any received packet whose byte 49
        ' is zero, so an answer only counts when this byte is non-zero.
        sendBytes(48) = &HFF
        sendBytes(49) = &H0

        Dim args As New ArrayList
        args.Add(sendBytes)

        ' The packet is passed inside an ArrayList because DoWork reads it back as args(0).
        BackgroundWorker4.RunWorkerAsync(args)
        RemoteButtonText.Visible = True
        RemoteTryCnt.Visible = True
    End Sub

    Private Sub BackgroundWorker4_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker4.DoWork
        Dim args As Object = e.Argument
        Dim sendBytes() As Byte = args(0)
        Dim result As New ArrayList

        ' Binds local port 8000 before the Try block, so a bind failure ends the worker with
        ' e.Error. The handler for that hides and resets the try counter.
        Dim Receiver As UdpClient = New UdpClient(8000)
        Receiver.Client.ReceiveTimeout = 1000
        Receiver.Client.SendTimeout = 1000

        Dim multicastIP As IPAddress = IPAddress.Parse("230.230.230.230")
        Dim multicastEP As IPEndPoint = New IPEndPoint(multicastIP, 8000)
        Try
            ' If joining the group fails, the listening socket is closed before the exception is
            ' rethrown, so port 8000 is not left bound.
            Receiver.JoinMulticastGroup(multicastIP)
        Catch
            Receiver.Close()
            Throw
        End Try

        ' Up to 20 sends. Each one uses a short-lived client that is closed in Finally, while the
        ' single Receiver socket stays open across all tries.
        For retrys As Integer = 0 To 19
            Dim mismatch As Boolean = False
            Try
                Dim udpSender As UdpClient = New UdpClient
                Try
                    udpSender.Client.ReceiveTimeout = 1000
                    udpSender.Client.SendTimeout = 1000
                    udpSender.JoinMulticastGroup(multicastIP)
                    Dim ePoint As IPEndPoint = New IPEndPoint(multicastIP, 8000)
                    udpSender.Send(sendBytes, sendBytes.Length, ePoint)
                Finally
                    udpSender.Close()
                End Try

                ' Receive fills this endpoint with the sender's address, so its starting values do
                ' not filter which datagrams come in.
                Dim senderEndPoint As IPEndPoint = New IPEndPoint(IPAddress.Any, 8000)
                Dim i As Integer = 0
                ' A receive that times out after 1000 ms throws. The outer Catch then ends this
                ' try.
                Do
                    Dim receiveBytes As Byte() = Receiver.Receive(senderEndPoint)
                    If receiveBytes.Length = sendBytes.Length Then
                        ' Continue Do jumps to the loop test without passing i = i + 1, so skipped
                        ' packets do not count. Only packets of the wrong length count toward the
                        ' 33-packet limit.
                        If receiveBytes(49) = 0 Then Continue Do
                        'Check header
                        For j As Integer = 0 To 19
                            If sendBytes(j) <> receiveBytes(j) Then
                                mismatch = True
                                Exit For
                            End If
                        Next
                        ' A mismatch leaves the receive loop. The For loop then sends again right
                        ' away without reporting progress.
                        If mismatch Then Exit Do
                        'Check ifs
                        For j As Integer = 26 To 47
                            If sendBytes(j) <> receiveBytes(j) Then
                                mismatch = True
                                Exit For
                            End If
                        Next
                        If mismatch Then Exit Do
                        Dim macarr(5) As Byte
                        macarr(0) = receiveBytes(20)
                        macarr(1) = receiveBytes(21)
                        macarr(2) = receiveBytes(22)
                        macarr(3) = receiveBytes(23)
                        macarr(4) = receiveBytes(24)
                        macarr(5) = receiveBytes(25)
                        ' The result list holds True and the six MAC bytes; a failure result holds
                        ' only False. RunWorkerCompleted tells them apart by item 0.
                        result.Add(True)
                        result.Add(macarr)
                        e.Result = result
                        Receiver.Close()
                        Exit Sub
                    End If
                    i = i + 1
                Loop While i < 33
            Catch ex As Exception
                Dim l = ex.Message
                l = ""
            End Try
            If mismatch Then Continue For
            ' Cancellation is checked only between tries, so a cancel request can wait for a whole
            ' receive loop to finish.
            If BackgroundWorker4.CancellationPending Then
                result.Add(False)
                e.Result = result
                Receiver.Close()
                Return
            End If
            BackgroundWorker4.ReportProgress(0, False)
        Next

        result.Add(False)
        e.Result = result
        Receiver.Close()
    End Sub

    Private Sub BackgroundWorker4_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker4.ProgressChanged
        ' Text is a string, so late binding turns it into a number, adds 1 and stores the sum back
        ' as text. For example, "0" becomes "1". This only works while the label holds a number.
        RemoteTryCnt.Text += 1
    End Sub

    Private Sub BackgroundWorker4_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker4.RunWorkerCompleted
        ' If DoWork threw, e.Result cannot be read, so this branch only resets the counter and
        ' does not touch the MAC fields.
        If e.Error IsNot Nothing Then
            RemoteTryCnt.Visible = False
            RemoteTryCnt.Text = 0
            Return
        End If
        Dim result As Object = e.Result
        ' result(0) is read through late binding from the ArrayList that DoWork built: True means
        ' a MAC was received.
        If result(0) Then
            Dim macarr() As Byte = e.Result(1)
            ' Each assignment that changes a value also raises RemoteIOMac0_ValueChanged, which
            ' rebuilds TextBox1 from the fields as they stand at that moment.
            RemoteIOMac0.Value = macarr(0)
            RemoteIOMac1.Value = macarr(1)
            RemoteIOMac2.Value = macarr(2)
            RemoteIOMac3.Value = macarr(3)
            RemoteIOMac4.Value = macarr(4)
            RemoteIOMac5.Value = macarr(5)

            ' Enables the six MAC fields once a MAC has come back from the module, so the read
            ' address can then be changed and sent with RemoteSetMac.
            RemoteIOMac0.Enabled = True
            RemoteIOMac1.Enabled = True
            RemoteIOMac2.Enabled = True
            RemoteIOMac3.Enabled = True
            RemoteIOMac4.Enabled = True
            RemoteIOMac5.Enabled = True
            ' Each byte is padded to two hex digits, so 0x0A shows as "0A" and 0x10 as "10". The
            ' text therefore has a fixed width per byte.
            TextBox1.Text = Hex(RemoteIOMac0.Value).PadLeft(2, "0"c) & Hex(RemoteIOMac1.Value).PadLeft(2, "0"c) & Hex(RemoteIOMac2.Value).PadLeft(2, "0"c) & Hex(RemoteIOMac3.Value).PadLeft(2, "0"c) & Hex(RemoteIOMac4.Value).PadLeft(2, "0"c) & Hex(RemoteIOMac5.Value).PadLeft(2, "0"c)
        End If
        ' Runs for both success and failure, so the next operation counts its tries from 0.
        RemoteTryCnt.Visible = False
        RemoteTryCnt.Text = 0

    End Sub

    ''' <summary>
    ''' One handler serves all six fields, so editing any byte rebuilds the whole twelve-digit
    ''' string.
    ''' </summary>
    Private Sub RemoteIOMac0_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoteIOMac0.ValueChanged, RemoteIOMac1.ValueChanged, RemoteIOMac2.ValueChanged, RemoteIOMac3.ValueChanged, RemoteIOMac4.ValueChanged, RemoteIOMac5.ValueChanged
        ' Same padded hex join as after a read; it runs for any of the six fields.
        TextBox1.Text = Hex(RemoteIOMac0.Value).PadLeft(2, "0"c) & Hex(RemoteIOMac1.Value).PadLeft(2, "0"c) & Hex(RemoteIOMac2.Value).PadLeft(2, "0"c) & Hex(RemoteIOMac3.Value).PadLeft(2, "0"c) & Hex(RemoteIOMac4.Value).PadLeft(2, "0"c) & Hex(RemoteIOMac5.Value).PadLeft(2, "0"c)
    End Sub

    Private Sub RemoteConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoteConnect.Click
        ' RemoteButtonText is hidden even when the busy check below then returns without starting
        ' a request.
        RemoteButtonText.Visible = False
        If BackgroundWorker5.IsBusy() Then Return
        Dim ip As String = RemoteIP_0.Value & "." & RemoteIP_1.Value & "." & RemoteIP_2.Value & "." & RemoteIP_3.Value

        Dim args As New ArrayList
        ' The port and ID go in as numeric control values. DoWork converts them to UInt16 and
        ' Byte, and an out-of-range value throws there and ends the worker with an error.
        args.Add(RemoteUdpPort.Value)
        args.Add(RemoteID.Value)
        args.Add(ip)

        BackgroundWorker5.RunWorkerAsync(args)
        RemoteTryCnt.Visible = True
    End Sub

    Private Sub BackgroundWorker5_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker5.DoWork
        Dim udpRemotePort As UInt16 = e.Argument(0)
        Dim selectedID As Byte = e.Argument(1)
        Dim selectedIp As String = e.Argument(2)
        Dim result As New ArrayList

        ' Up to three tries. Each one opens a new client on a free local port and always closes it
        ' in Finally.
        For retrys As Integer = 0 To 2
            Dim udpSender As UdpClient = New UdpClient
            Try
                udpSender.Client.ReceiveTimeout = 1000
                udpSender.Client.SendTimeout = 1000
                udpSender.EnableBroadcast = True
                ' Connecting sets the default target for Send and limits Receive to datagrams from
                ' that address and port.
                udpSender.Connect(selectedIp, udpRemotePort)

                ' The request is 0xF0, 0x0F, then the module ID.
                Dim send As Byte() = New Byte(2) {}
                send(0) = &HF0
                send(1) = &HF
                send(2) = selectedID
                udpSender.Send(send, send.Length)

                Dim endPoint As IPEndPoint = New IPEndPoint(IPAddress.Parse(selectedIp), 8000)
                Dim receiveBytes As Byte() = udpSender.Receive(endPoint)
                ' A valid reply is 52 bytes that begin with the same 0xF0 0x0F header. The
                ' remaining 50 bytes are copied out with an offset of 2, so reply byte 2 becomes
                ' maskArr(0).
                If receiveBytes.Length = 52 Then
                    ' And does not short-circuit here, but both tests only read bytes that the
                    ' length check has already shown to exist.
                    If receiveBytes(0) = &HF0 And receiveBytes(1) = &HF Then
                        Dim maskArr(49) As Byte
                        For i As Integer = 0 To 49
                            maskArr(i) = receiveBytes(i + 2)
                        Next
                        ' As with BackgroundWorker4, the result holds True and the data, or False
                        ' alone.
                        result.Add(True)
                        result.Add(maskArr)
                        e.Result = result

                        udpSender.Close()
                        Exit Sub
                    End If
                End If
            Catch ex As Exception
            Finally
                udpSender.Close()
            End Try
            If BackgroundWorker5.CancellationPending Then
                result.Add(False)
                e.Result = result
                Return
            End If
            ' Reported only after a failed try, because success leaves through Exit Sub before
            ' this point.
            BackgroundWorker5.ReportProgress(0, False)
        Next

        result.Add(False)
        e.Result = result
    End Sub

    Private Sub BackgroundWorker5_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker5.ProgressChanged
        ' Shares the RemoteTryCnt label with BackgroundWorker4 and uses the same late-bound string
        ' increment.
        RemoteTryCnt.Text += 1
    End Sub

End Class
