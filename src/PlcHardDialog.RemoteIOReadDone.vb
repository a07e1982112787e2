' Handles completion of BackgroundWorker5 by loading a remote I/O unit's reply bytes into the
' dialog's network fields. The timeout, IP address, mask, gateway, DNS, MAC and multicast controls
' are filled in buffer order, and the MAC also appears as one hex string. A failed result, or any
' error while loading, shows the same read-failure message.
Partial Public Class PlcHardDialog
    Inherits System.Windows.Forms.Form

    Private Sub BackgroundWorker5_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker5.RunWorkerCompleted
        ' The retry counter is hidden and reset to 0 whether the read succeeded or not.
        RemoteTryCnt.Visible = False
        RemoteTryCnt.Text = 0
        ' Any error from here on, such as a buffer shorter than 30 bytes or a byte outside a
        ' control's range, jumps to hata, which shows the read-failure message.
        On Error GoTo hata
        ' Element 0 is the success flag and element 1 the reply buffer; reading Result after the
        ' worker threw raises an error, which also lands at hata.
        If e.Result(0) Then
            Dim byBuf() As Byte = e.Result(1)
            ' A short reply or a byte the timeout or multicast field cannot hold fails here, before any field changes.
            If byBuf.Length < 30 OrElse byBuf(3) < RemoteTimeout.Minimum OrElse byBuf(26) < MulticastIp0.Minimum OrElse byBuf(26) > MulticastIp0.Maximum Then GoTo hata
            ' Byte 3 holds the timeout, and bytes 4–19 hold four octets each for the IP address,
            ' mask, gateway and DNS.
            RemoteTimeout.Value = byBuf(3)
            RemoteIP_0.Value = byBuf(4)
            RemoteIP_1.Value = byBuf(5)
            RemoteIP_2.Value = byBuf(6)
            RemoteIP_3.Value = byBuf(7)
            RemoteIPMask_0.Value = byBuf(8)
            RemoteIPMask_1.Value = byBuf(9)
            RemoteIPMask_2.Value = byBuf(10)
            RemoteIPMask_3.Value = byBuf(11)
            RemoteIPGate_0.Value = byBuf(12)
            RemoteIPGate_1.Value = byBuf(13)
            RemoteIPGate_2.Value = byBuf(14)
            RemoteIPGate_3.Value = byBuf(15)
            RemoteDNS_0.Value = byBuf(16)
            RemoteDNS_1.Value = byBuf(17)
            RemoteDNS_2.Value = byBuf(18)
            RemoteDNS_3.Value = byBuf(19)
            RemoteIOMac0.Value = byBuf(20)
            RemoteIOMac1.Value = byBuf(21)
            RemoteIOMac2.Value = byBuf(22)
            RemoteIOMac3.Value = byBuf(23)
            RemoteIOMac4.Value = byBuf(24)
            RemoteIOMac5.Value = byBuf(25)
            ' The MAC fields are enabled only once real values have been read into them.
            RemoteIOMac0.Enabled = True
            RemoteIOMac1.Enabled = True
            RemoteIOMac2.Enabled = True
            RemoteIOMac3.Enabled = True
            RemoteIOMac4.Enabled = True
            RemoteIOMac5.Enabled = True

            ' Each octet is padded to two hex digits, so 10 becomes "0A" and the text stays 12
            ' characters.
            Dim SIOMac0 = Hex(RemoteIOMac0.Value)
            If SIOMac0.Length < 2 Then SIOMac0 = "0" & SIOMac0
            Dim SIOMac1 = Hex(RemoteIOMac1.Value)
            If SIOMac1.Length < 2 Then SIOMac1 = "0" & SIOMac1
            Dim SIOMac2 = Hex(RemoteIOMac2.Value)
            If SIOMac2.Length < 2 Then SIOMac2 = "0" & SIOMac2
            Dim SIOMac3 = Hex(RemoteIOMac3.Value)
            If SIOMac3.Length < 2 Then SIOMac3 = "0" & SIOMac3
            Dim SIOMac4 = Hex(RemoteIOMac4.Value)
            If SIOMac4.Length < 2 Then SIOMac4 = "0" & SIOMac4
            Dim SIOMac5 = Hex(RemoteIOMac5.Value)
            If SIOMac5.Length < 2 Then SIOMac5 = "0" & SIOMac5
            TextBox1.Text = SIOMac0 & SIOMac1 & SIOMac2 & SIOMac3 & SIOMac4 & SIOMac5

            ' Bytes 26–29 hold the multicast address; byte 26 was range-checked before any field
            ' changed.
            MulticastIp0.Value = byBuf(26)
            MulticastIp1.Value = byBuf(27)
            MulticastIp2.Value = byBuf(28)
            MulticastIp3.Value = byBuf(29)

        Else
            MsgBox(AnaSayfa.mesaj(30))
        End If
        Exit Sub
hata:
        ' Errors show the same message as a failed result.
        MsgBox(AnaSayfa.mesaj(30))
    End Sub
End Class
