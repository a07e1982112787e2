''' <summary>A data block online (Status_On) against the PLC stand-in: its actual values and the values written.</summary>
Public Class DataBlockOnlineTests

    ''' <summary>Waits until the Actual Value column (4) shows the values.</summary>
    Private Shared Sub Shows(main As ZenneLio.AnaSayfa, ParamArray values() As String)
        Dim limit = Now.AddSeconds(20)
        Do Until DataBlockTests.Column(main, 4).SequenceEqual(values)
            If Now > limit Then Throw New TimeoutException("The block never showed " & String.Join(", ", values) & " but " & String.Join(", ", DataBlockTests.Column(main, 4)) & ".")
            Threading.Thread.Sleep(100)
        Loop
    End Sub

    <Fact>
    Public Sub TheActualValuesAreThePlcsAndAWriteValueIsWritten()
        ' A Time Of Day takes 4 bytes in the block, in the first line too.
        Dim main = DataBlockTests.NewDb("Time Of Day", "UInteger Word", "Date", "UInteger Byte", "UInteger Byte")
        EditCell(main.data_bloklar, 0, 3, "15:20:30.250")
        EditCell(main.data_bloklar, 1, 3, "513")
        EditCell(main.data_bloklar, 2, 3, New Date(2000, 2, 1).ToShortDateString)
        Assert.Equal({"D1.D0", "D1.W4", "D1.W6", "D1.B8", "D1.B9"}, DataBlockTests.Column(main, 0))
        Using plc As New PlcStandIn()
            plc.Connect()
            PlcJobTests.Download(True, True, answers:={DialogResult.Yes})
            Ui(Sub() main.Status_On.PerformClick())
            Try
                ' The block's initial values, loaded into the PLC, are read back from it.
                Shows(main, "15:20:30.250", "513", "01.02.2000", "0", "0")
                ' A value that does not fit the type is cleared and not written.
                EditCell(main.data_bloklar, 1, 5, "70000")
                Assert.Equal("", Ui(Function() CStr(main.data_bloklar(5, 1).Value)))
                ' The values typed in reach the PLC and come back.
                EditCell(main.data_bloklar, 1, 5, "4660")
                EditCell(main.data_bloklar, 2, 5, New Date(2026, 12, 15).ToShortDateString)
                Shows(main, "15:20:30.250", "4660", "15.12.2026", "0", "0")
                ' A string set from the line at byte 8 on is written into the bytes of that line and the next.
                Ui(Sub() main.data_bloklar.CurrentCell = main.data_bloklar(3, 3))
                DataBlockTests.StringDialog(main, "AB")
                Shows(main, "15:20:30.250", "4660", "15.12.2026", "65", "66")
            Finally
                Ui(Sub() main.Status_Of.PerformClick())
            End Try
        End Using
    End Sub

End Class
