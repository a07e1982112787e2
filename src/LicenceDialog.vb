''' <summary>
''' Shows the machine identity and the licence state, and takes a licence key. The key goes to
''' AnaSayfa.SoftLicKey, is checked by OsCheck exactly as at start, and is kept in My.Settings
''' (field 7 of Ayarlar) by MySettingsSave. A key OsCheck rejects leaves MyVariable at 0.
''' </summary>
Public Class LicenceDialog

    Private Sub LicenceDialog_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        TextBox1.Text = AnaSayfa.GetProcessorId() & " " & AnaSayfa.GetVolumeSerial()
        TextBox2.Text = AnaSayfa.SoftLicKey
        LisansDurumu()
    End Sub

    Private Sub LisansDurumu()
        If AnaSayfa.MyVariable > 0 Then
            Label4.Text = "Licensed (" & AnaSayfa.MyVariable & ")"
        Else
            Label4.Text = "Unlicensed"
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        AnaSayfa.SoftLicKey = TextBox2.Text.Trim
        AnaSayfa.OsCheck()
        AnaSayfa.MySettingsSave()
        LisansDurumu()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

End Class
