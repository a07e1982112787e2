Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Raspberry Pi firmware install and maintenance over SSH (FirmwareUpdate; its Load takes IpAdr).
    ''' Once Update has been pressed (AskConSet), the connection can be switched to TCP at the Pi's
    ''' address; the project's "Hb" line keeps it when saved.
    ''' </summary>
    Private Sub RaspberryPiFirmwareYüklemeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RaspberryPiFirmwareYüklemeToolStripMenuItem.Click
        FirmwareUpdate.ShowDialog()
        If FirmwareUpdate.AskConSet AndAlso MsgBox("Switch the PLC connection to TCP at " & FirmwareUpdate.TextBox4.Text & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            rtu_or_tcp = True
            IpAdr = FirmwareUpdate.TextBox4.Text
            kaydedilmedi = True
        End If
    End Sub

End Class
