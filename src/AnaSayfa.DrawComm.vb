Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ' Offline images of the serial and network boxes. Each operand sits where its *_status twin
    ' (AnaSayfa.113-119.vb) shows the live value, with the same caption.

    Private Sub rcv(ByVal DtCell As DataGridViewCell)
        Dim g As Graphics = KutuBaşla(DtCell, "RCV", 112)
        GirişYaz(g, "Port S.", tag_1, 38)
        GirişYaz(g, "Addr.", tag_2, 51)
        GirişYaz(g, "Mx.Cnt", tag_3, 64)
        ÇıkışYaz(g, "R.Cnt", tag_4, 22)
        ÇıkışYaz(g, "Done", tag_5, 77)
        ÇıkışYaz(g, "Busy", tag_6, 90)
        ÇıkışYaz(g, "Error", tag_7, 103)
    End Sub

    Private Sub send(ByVal DtCell As DataGridViewCell)
        Dim g As Graphics = KutuBaşla(DtCell, "SEND", 99)
        GirişYaz(g, "Port S.", tag_1, 38)
        GirişYaz(g, "Addr.", tag_2, 51)
        GirişYaz(g, "Count", tag_3, 64)
        ÇıkışYaz(g, "Done", tag_4, 22)
        ÇıkışYaz(g, "Busy", tag_5, 77)
        ÇıkışYaz(g, "Error", tag_6, 90)
    End Sub

    Private Sub MASTER(ByVal DtCell As DataGridViewCell)
        Dim g As Graphics = KutuBaşla(DtCell, "MASTER", 176)
        GirişYaz(g, "Port S.", tag_1, 38)
        GirişYaz(g, "S.Addr", tag_2, 51)
        GirişYaz(g, "Count", tag_3, 64)
        GirişYaz(g, "R.Addr", tag_4, 77)
        GirişYaz(g, "Mx.Cnt", tag_5, 90)
        GirişYaz(g, "T.Msec", tag_11, 155)
        ÇıkışYaz(g, "R.Cnt", tag_6, 22)
        ÇıkışYaz(g, "Done", tag_7, 103)
        ÇıkışYaz(g, "Sent", tag_10, 116)
        ÇıkışYaz(g, "Busy", tag_8, 129)
        ÇıkışYaz(g, "Error", tag_9, 142)
        ÇıkışYaz(g, "TTemp", tag_12, 168)
    End Sub

    Private Sub SLAVE(ByVal DtCell As DataGridViewCell)
        Dim g As Graphics = KutuBaşla(DtCell, "SLAVE", 163)
        GirişYaz(g, "Port S.", tag_1, 38)
        GirişYaz(g, "R.Addr", tag_4, 51)
        GirişYaz(g, "Mx.Cnt", tag_5, 64)
        GirişYaz(g, "S.Req.", tag_11, 90)
        GirişYaz(g, "S.Addr", tag_2, 103)
        GirişYaz(g, "Count", tag_3, 116)
        ÇıkışYaz(g, "R.Cnt", tag_6, 22)
        ÇıkışYaz(g, "Rcved", tag_10, 77)
        ÇıkışYaz(g, "Done", tag_7, 129)
        ÇıkışYaz(g, "Busy", tag_8, 142)
        ÇıkışYaz(g, "Error", tag_9, 155)
    End Sub

    Private Sub TSEND(ByVal DtCell As DataGridViewCell)
        Dim g As Graphics = KutuBaşla(DtCell, "TSEND", 150)
        IpNoktalı(tag_2)
        GirişYaz(g, "Ip Addr", tag_2, 38)
        GirişYaz(g, "T.Port", tag_3, 51)
        GirişYaz(g, "S.Addr", tag_4, 64)
        GirişYaz(g, "Count", tag_5, 77)
        GirişYaz(g, "T.Msec", tag_9, 129)
        ÇıkışYaz(g, "Socket", tag_1, 22)
        ÇıkışYaz(g, "Done", tag_6, 90)
        ÇıkışYaz(g, "Busy", tag_8, 103)
        ÇıkışYaz(g, "Error", tag_7, 116)
        ÇıkışYaz(g, "TTemp", tag_10, 142)
    End Sub

    Private Sub TRCV(ByVal DtCell As DataGridViewCell)
        Dim g As Graphics = KutuBaşla(DtCell, "TRCV", 137)
        GirişYaz(g, "T.Port", tag_3, 38)
        GirişYaz(g, "R.Addr", tag_4, 51)
        GirişYaz(g, "Mx.Cnt", tag_5, 64)
        ÇıkışYaz(g, "Socket", tag_1, 22)
        ÇıkışYaz(g, "R.Cnt", tag_6, 77)
        IpNoktalı(tag_2)
        ÇıkışYaz(g, "Ip Addr", tag_2, 90)
        ÇıkışYaz(g, "Done", tag_7, 103)
        ÇıkışYaz(g, "Busy", tag_9, 116)
        ÇıkışYaz(g, "Error", tag_8, 129)
    End Sub

    Private Sub UCLIENT(ByVal DtCell As DataGridViewCell)
        Dim g As Graphics = KutuBaşla(DtCell, "UCLIENT", 189)
        IpNoktalı(tag_2)
        GirişYaz(g, "Ip Addr", tag_2, 38)
        GirişYaz(g, "U.Port", tag_3, 51)
        GirişYaz(g, "S.Addr", tag_4, 64)
        GirişYaz(g, "Count", tag_5, 77)
        GirişYaz(g, "R.Addr", tag_6, 90)
        GirişYaz(g, "Mx.Cnt", tag_7, 103)
        GirişYaz(g, "T.Msec", tag_12, 168)
        ÇıkışYaz(g, "Socket", tag_1, 22)
        ÇıkışYaz(g, "R.Cnt", tag_8, 116)
        ÇıkışYaz(g, "Done", tag_9, 129)
        ÇıkışYaz(g, "Busy", tag_10, 142)
        ÇıkışYaz(g, "Error", tag_11, 155)
        ÇıkışYaz(g, "TTemp", tag_13, 181)
    End Sub

    Private Sub SPI(ByVal DtCell As DataGridViewCell)
        Dim g As Graphics = KutuBaşla(DtCell, "SPI", 98)
        GirişYaz(g, "Port S.", tag_1, 38)
        GirişYaz(g, "S.Addr", tag_2, 51)
        GirişYaz(g, "R.Addr", tag_3, 64)
        GirişYaz(g, "Count", tag_4, 77)
        ÇıkışYaz(g, "Done", tag_5, 22)
        ÇıkışYaz(g, "Error", tag_6, 90)
    End Sub

End Class
