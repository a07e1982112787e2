Imports System.IO.Ports

''' <summary>
''' The PLC connection settings. AnaSayfa fills it from its shared settings (bağlantı_getir) and
''' takes the values back on OK (bağlantı_götür). PlcSearch reads the controls directly while it
''' scans, so the protocol, port, baud rate, parity, stop bits, IP address, TCP port and timeout it
''' uses are the ones shown here.
''' </summary>
Public Class PlcConDialog

    ''' <summary>
    ''' Lists the machine's serial ports in ComboBox1, keeping the port name already entered.
    ''' </summary>
    Friend Sub PortListele()
        Dim port As String = ComboBox1.Text
        ComboBox1.Items.Clear()
        ComboBox1.Items.AddRange(SerialPort.GetPortNames())
        ComboBox1.Text = port
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The baud rate is stored as a number.
        If Not IsNumeric(ComboBox2.Text) Then ComboBox2.Focus() : Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only the settings of the chosen protocol can be edited.
    ''' </summary>
    Private Sub Modbus_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModbusRtu.CheckedChanged, ModbusTcp.CheckedChanged
        GroupBox1.Enabled = ModbusRtu.Checked
        GroupBox2.Enabled = ModbusTcp.Checked
    End Sub

    ''' <summary>
    ''' Searches for PLCs with the settings shown. The chosen row comes back in PlcSearch.Ayar as
    ''' "address,baud,parity,Stop Bit:n" for serial links and "address,ip:port" for TCP.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If PlcSearch.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        Dim ayar() As String = Split(PlcSearch.Ayar, ",")
        NumericUpDown2.Value = ayar(0)
        If ModbusTcp.Checked Then
            Dim uç() As String = Split(ayar(1), ":")
            TextBox4.Text = uç(0)
            NumericUpDown3.Value = uç(1)
        Else
            ComboBox2.Text = ayar(1)
            ComboBox3.SelectedIndex = ComboBox3.Items.IndexOf(ayar(2))
            RadioButton1.Checked = ayar(3).EndsWith("1")
            RadioButton2.Checked = Not RadioButton1.Checked
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        PortListele()
    End Sub

End Class
