Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ' Offline images of the serial and network boxes. Each operand sits where its *_status twin
    ' (AnaSayfa.113-119.vb) shows the live value, with the same caption.

    Private Sub rcv(ByVal DtCell As DataGridViewCell)
        ' R.Cnt (field 4) is an output, so it goes right of the box at y 22, while the inputs run
        ' down from y 38. The height of 112 ends the frame just below the last line at y 103.
        Kutu(DtCell, "RCV", 112, "Port S.,1,38|Addr.,2,51|Mx.Cnt,3,64|>R.Cnt,4,22|>Done,5,77|>Busy,6,90|>Error,7,103")
    End Sub

    Private Sub send(ByVal DtCell As DataGridViewCell)
        Kutu(DtCell, "SEND", 99, "Port S.,1,38|Addr.,2,51|Count,3,64|>Done,4,22|>Busy,5,77|>Error,6,90")
    End Sub

    Private Sub MASTER(ByVal DtCell As DataGridViewCell)
        ' The field numbers do not follow the drawing order: T.Msec (field 11) sits at y 155 and
        ' Sent (field 10) at y 116. The lines are 13 pixels apart.
        Kutu(DtCell, "MASTER", 176, "Port S.,1,38|S.Addr,2,51|Count,3,64|R.Addr,4,77|Mx.Cnt,5,90|T.Msec,11,155|>R.Cnt,6,22|>Done,7,103|>Sent,10,116|>Busy,8,129|>Error,9,142|>TTemp,12,168")
    End Sub

    Private Sub SLAVE(ByVal DtCell As DataGridViewCell)
        Kutu(DtCell, "SLAVE", 163, "Port S.,1,38|R.Addr,4,51|Mx.Cnt,5,64|S.Req.,11,90|S.Addr,2,103|Count,3,116|>R.Cnt,6,22|>Rcved,10,77|>Done,7,129|>Busy,8,142|>Error,9,155")
    End Sub

    Private Sub TSEND(ByVal DtCell As DataGridViewCell)
        IpNoktalı(tag_2)
        Kutu(DtCell, "TSEND", 150, "Ip Addr,2,38|T.Port,3,51|S.Addr,4,64|Count,5,77|T.Msec,9,129|>Socket,1,22|>Done,6,90|>Busy,8,103|>Error,7,116|>TTemp,10,142")
    End Sub

    Private Sub TRCV(ByVal DtCell As DataGridViewCell)
        ' Here Ip Addr is an output, but it is converted the same way.
        IpNoktalı(tag_2)
        Kutu(DtCell, "TRCV", 137, "T.Port,3,38|R.Addr,4,51|Mx.Cnt,5,64|>Socket,1,22|>R.Cnt,6,77|>Ip Addr,2,90|>Done,7,103|>Busy,9,116|>Error,8,129")
    End Sub

    Private Sub UCLIENT(ByVal DtCell As DataGridViewCell)
        IpNoktalı(tag_2)
        Kutu(DtCell, "UCLIENT", 189, "Ip Addr,2,38|U.Port,3,51|S.Addr,4,64|Count,5,77|R.Addr,6,90|Mx.Cnt,7,103|T.Msec,12,168|>Socket,1,22|>R.Cnt,8,116|>Done,9,129|>Busy,10,142|>Error,11,155|>TTemp,13,181")
    End Sub

    Private Sub SPI(ByVal DtCell As DataGridViewCell)
        Kutu(DtCell, "SPI", 98, "Port S.,1,38|S.Addr,2,51|R.Addr,3,64|Count,4,77|>Done,5,22|>Error,6,90")
    End Sub

End Class
