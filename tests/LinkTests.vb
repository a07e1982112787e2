Imports System.Text

''' <summary>
''' The main form's link layer (AnaSayfa.Link.vb) that online monitoring rests on: the serial frame
''' check, the 3-byte address codec and the online write frame, against frames of PROTOCOL.md.
''' </summary>
Public Class LinkTests

    Private Shared Function Bytes(s As String) As Integer()
        Return Encoding.Default.GetBytes(s).Select(Function(b) CInt(b)).ToArray()
    End Function

    Private Shared Function Text(ParamArray b() As Byte) As String
        Return Encoding.Default.GetString(b)
    End Function

    <Fact>
    Public Sub Crc16AppendsTheModbusCrcAndChecksReplies()
        Dim main = Program()
        Ui(Sub()
               main.send_str = Text(0, &H32)
               main.CRC_16()
               Assert.Equal({0, &H32, &H80, &H65}, Bytes(main.send_str))
               ' A reply passes with its own CRC, which is taken off; a changed byte fails.
               main.rcv_str = main.send_str
               Assert.True(main.CRC_16_Kontrol(&H80, &H65))
               Assert.Equal({0, &H32}, Bytes(main.rcv_str))
               main.rcv_str = Text(0, &H33, &H80, &H65)
               Assert.False(main.CRC_16_Kontrol(&H80, &H65))
           End Sub)
    End Sub

    <Fact>
    Public Sub AddressesBecomeThreeBytesAndNamesAgain()
        Dim main = Program()
        ' Address, its 3 bytes, the name they read back as (a bit reads its byte) and the reply size.
        Dim cases = {
            ("D0.B1", {1, &H20, 1}, "D0.B1", 1),
            ("QW 4", {0, &H44, 4}, "QW 4", 2),
            ("FD 0", {0, &H88, 0}, "FD 0", 4),
            ("I 0.3", {0, 0, 0}, "IB 0", 1),
            ("D1.X2.3", {2, 0, 2}, "D1.B2", 1),
            ("T 5", {0, &HC, 5}, "T 5", 1),
            ("C 2", {0, &HD, 2}, "C 2", 1)}
        Ui(Sub()
               For Each c In cases
                   Dim kod = main.adr_kodla(c.Item1)
                   Assert.Equal(c.Item2, Bytes(kod))
                   Assert.Equal(c.Item3, main.Adrden_isim_yap(kod))
                   Assert.Equal(c.Item4, main.OkunanByteCnt)
               Next
               ' Text that is no address gives nothing to send.
               Assert.Equal("", main.adr_kodla("X 3"))
           End Sub)
    End Sub

    <Fact>
    Public Sub ATempOfTheFunctionBlockShownIsReadWithItsSize()
        NewProject("CPU 201 (SC-21410-00)")
        Dim main = Program()
        ' FB 0 with a word parameter (Temp0), made from the Function Block menu and Add input/output.
        Ui(Sub()
               main.TreeView1.SelectedNode = main.TreeView1.Nodes(0).Nodes(5)
               main.WewqeToolStripMenuItem.PerformClick()
           End Sub)
        FbParameter(main.AddInputOutputToolStripMenuItem, Function(d) d.RadioButton2)
        Ui(Sub()
               Assert.StartsWith("FB 0", main.TextBox2.Text)
               Dim kod = main.adr_kodla("Temp0")
               Assert.Equal({0, &H50, 0}, Bytes(kod))
               Assert.Equal("Temp0", main.Adrden_isim_yap(kod))
               Assert.Equal(2, main.OkunanByteCnt)
           End Sub)
    End Sub

    <Fact>
    Public Sub OnlineWritesBuildTheWriteFrame()
        Dim main = Program()
        Dim tcp = ZenneLio.AnaSayfa.rtu_or_tcp
        ZenneLio.AnaSayfa.PlcAdres = 0
        Ui(Sub()
               Try
                   ZenneLio.AnaSayfa.rtu_or_tcp = True
                   Assert.Equal({0, &H38, 0, &H20, 3, &HC8}, Bytes(main.Yaz_Str_Yap("IB 3", "200", "UInteger")))
                   Assert.Equal({0, &H38, 2, &H40, 4, &HFF, &HFE}, Bytes(main.Yaz_Str_Yap("D1.W4", "-2", "SInteger")))
                   Assert.Equal({0, &H38, 1, &H80, &H14, &H3F, &HC0, 0, 0}, Bytes(main.Yaz_Str_Yap("D0.D20", "1.5", "Floating")))
                   Assert.Equal({0, &H37, 0, 4, 0, 5, 1}, Bytes(main.Yaz_Str_Yap("Q 0.5", "True", "Bool")))
                   ' A date, as the tables check it, goes as its days since 1 Jan 1990.
                   Assert.Equal({0, &H38, 2, &H40, 6, 0, 31}, Bytes(main.Yaz_Str_Yap("D1.W6", main.Db_val_kontrol(New Date(1990, 2, 1).ToString("d"), "Date"), "Date")))
                   ' Over the serial link the frame carries its CRC.
                   ZenneLio.AnaSayfa.rtu_or_tcp = False
                   main.rcv_str = main.Yaz_Str_Yap("Q 0.5", "True", "Bool")
                   Dim b = Bytes(main.rcv_str)
                   Assert.True(main.CRC_16_Kontrol(b(7), b(8)))
                   Assert.Equal({0, &H37, 0, 4, 0, 5, 1}, Bytes(main.rcv_str))
               Finally
                   ZenneLio.AnaSayfa.rtu_or_tcp = tcp
               End Try
           End Sub)
    End Sub
End Class
