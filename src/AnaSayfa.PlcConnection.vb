Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    Private Sub PlcBağlantıAyarlarıToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlcBağlantıAyarlarıToolStripMenuItem.Click
        SetVariableTextBox.Visible = False
        bağlantı_getir()
        If PlcConDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then bağlantı_götür()
    End Sub

    ''' <summary>
    ''' Shows the connection settings (the project's "Hb" line) in PlcConDialog.
    ''' </summary>
    Friend Sub bağlantı_getir()
        With PlcConDialog
            .PortListele()
            .ComboBox1.Text = SerPort
            .ModbusTcp.Checked = rtu_or_tcp
            .ModbusRtu.Checked = Not rtu_or_tcp
            .ComboBox2.Text = Baudrate
            .ComboBox3.SelectedIndex = .ComboBox3.Items.IndexOf(Parity)
            ' StpBit True means two stop bits.
            .RadioButton2.Checked = StpBit
            .RadioButton1.Checked = Not StpBit
            .TextBox4.Text = IpAdr
            .NumericUpDown3.Value = TcpPort
            .NumericUpDown1.Value = TimeOut
            .NumericUpDown2.Value = PlcAdres
            .TextBox1.Text = PlcPassword
        End With
    End Sub

    ''' <summary>
    ''' Takes the settings back from PlcConDialog. The next connection uses them, and the project's
    ''' "Hb" line keeps them when it is saved.
    ''' </summary>
    Friend Sub bağlantı_götür()
        With PlcConDialog
            rtu_or_tcp = .ModbusTcp.Checked
            SerPort = .ComboBox1.Text
            Baudrate = .ComboBox2.Text
            Parity = .ComboBox3.Text
            StpBit = .RadioButton2.Checked
            IpAdr = .TextBox4.Text
            TcpPort = .NumericUpDown3.Value
            TimeOut = .NumericUpDown1.Value
            PlcAdres = .NumericUpDown2.Value
            PlcPassword = .TextBox1.Text
        End With
        kaydedilmedi = True
    End Sub

End Class
