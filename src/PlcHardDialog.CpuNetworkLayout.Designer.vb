Partial Class PlcHardDialog
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        GroupBox8.Controls.Add(Me.Label129)
        GroupBox8.Controls.Add(Me.IntAdr1TextBox)
        GroupBox8.Controls.Add(Me.Label24)
        GroupBox8.Controls.Add(Me.IntAdr0TextBox)
        GroupBox8.Controls.Add(Me.TimeIntFlagNumeric)
        GroupBox8.Controls.Add(Me.Label22)
        GroupBox8.Controls.Add(Me.Label23)
        GroupBox8.Controls.Add(Me.TimeIntTimeNumeric)
        GroupBox8.Location = New System.Drawing.Point(9, 344)
        GroupBox8.Name = "GroupBox8"
        GroupBox8.Size = New System.Drawing.Size(313, 164)
        GroupBox8.TabIndex = 55
        GroupBox8.TabStop = False
        GroupBox8.Text = "Kesme Ayarları"
        '
        'Label132
        '
        Label132.AutoSize = True
        Label132.Location = New System.Drawing.Point(247, 119)
        Label132.Name = "Label132"
        Label132.Size = New System.Drawing.Size(65, 13)
        Label132.TabIndex = 51
        Label132.Text = "Zaman Bazlı"
        '
        'IntAdr7TextBox
        '
        IntAdr7TextBox.Enabled = False
        IntAdr7TextBox.Location = New System.Drawing.Point(248, 135)
        IntAdr7TextBox.Name = "IntAdr7TextBox"
        IntAdr7TextBox.ReadOnly = True
        IntAdr7TextBox.Size = New System.Drawing.Size(54, 20)
        IntAdr7TextBox.TabIndex = 50
        IntAdr7TextBox.Text = "F 0.7"
        IntAdr7TextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label133
        '
        Label133.AutoSize = True
        Label133.Location = New System.Drawing.Point(170, 119)
        Label133.Name = "Label133"
        Label133.Size = New System.Drawing.Size(28, 13)
        Label133.TabIndex = 49
        Label133.Text = "I 0.6"
        '
        'IntAdr6TextBox
        '
        IntAdr6TextBox.Enabled = False
        IntAdr6TextBox.Location = New System.Drawing.Point(171, 135)
        IntAdr6TextBox.Name = "IntAdr6TextBox"
        IntAdr6TextBox.ReadOnly = True
        IntAdr6TextBox.Size = New System.Drawing.Size(54, 20)
        IntAdr6TextBox.TabIndex = 48
        IntAdr6TextBox.Text = "F 0.6"
        IntAdr6TextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label134
        '
        Label134.AutoSize = True
        Label134.Location = New System.Drawing.Point(92, 119)
        Label134.Name = "Label134"
        Label134.Size = New System.Drawing.Size(28, 13)
        Label134.TabIndex = 47
        Label134.Text = "I 0.5"
        '
        'IntAdr5TextBox
        '
        IntAdr5TextBox.Enabled = False
        IntAdr5TextBox.Location = New System.Drawing.Point(93, 135)
        IntAdr5TextBox.Name = "IntAdr5TextBox"
        IntAdr5TextBox.ReadOnly = True
        IntAdr5TextBox.Size = New System.Drawing.Size(54, 20)
        IntAdr5TextBox.TabIndex = 46
        IntAdr5TextBox.Text = "F 0.5"
        IntAdr5TextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label135
        '
        Label135.AutoSize = True
        Label135.Location = New System.Drawing.Point(15, 119)
        Label135.Name = "Label135"
        Label135.Size = New System.Drawing.Size(28, 13)
        Label135.TabIndex = 45
        Label135.Text = "I 0.4"
        '
        'IntAdr4TextBox
        '
        IntAdr4TextBox.Enabled = False
        IntAdr4TextBox.Location = New System.Drawing.Point(16, 135)
        IntAdr4TextBox.Name = "IntAdr4TextBox"
        IntAdr4TextBox.ReadOnly = True
        IntAdr4TextBox.Size = New System.Drawing.Size(54, 20)
        IntAdr4TextBox.TabIndex = 44
        IntAdr4TextBox.Text = "F 0.4"
        IntAdr4TextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label130
        '
        Label130.AutoSize = True
        Label130.Location = New System.Drawing.Point(247, 77)
        Label130.Name = "Label130"
        Label130.Size = New System.Drawing.Size(28, 13)
        Label130.TabIndex = 43
        Label130.Text = "I 0.3"
        '
        'IntAdr3TextBox
        '
        IntAdr3TextBox.Enabled = False
        IntAdr3TextBox.Location = New System.Drawing.Point(248, 93)
        IntAdr3TextBox.Name = "IntAdr3TextBox"
        IntAdr3TextBox.ReadOnly = True
        IntAdr3TextBox.Size = New System.Drawing.Size(54, 20)
        IntAdr3TextBox.TabIndex = 42
        IntAdr3TextBox.Text = "F 0.3"
        IntAdr3TextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label131
        '
        Label131.AutoSize = True
        Label131.Location = New System.Drawing.Point(170, 77)
        Label131.Name = "Label131"
        Label131.Size = New System.Drawing.Size(28, 13)
        Label131.TabIndex = 41
        Label131.Text = "I 0.2"
        '
        'IntAdr2TextBox
        '
        IntAdr2TextBox.Enabled = False
        IntAdr2TextBox.Location = New System.Drawing.Point(171, 93)
        IntAdr2TextBox.Name = "IntAdr2TextBox"
        IntAdr2TextBox.ReadOnly = True
        IntAdr2TextBox.Size = New System.Drawing.Size(54, 20)
        IntAdr2TextBox.TabIndex = 40
        IntAdr2TextBox.Text = "F 0.2"
        IntAdr2TextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label129
        '
        Label129.AutoSize = True
        Label129.Location = New System.Drawing.Point(92, 77)
        Label129.Name = "Label129"
        Label129.Size = New System.Drawing.Size(28, 13)
        Label129.TabIndex = 39
        Label129.Text = "I 0.1"
        '
        'IntAdr1TextBox
        '
        IntAdr1TextBox.Enabled = False
        IntAdr1TextBox.Location = New System.Drawing.Point(93, 93)
        IntAdr1TextBox.Name = "IntAdr1TextBox"
        IntAdr1TextBox.ReadOnly = True
        IntAdr1TextBox.Size = New System.Drawing.Size(54, 20)
        IntAdr1TextBox.TabIndex = 38
        IntAdr1TextBox.Text = "F 0.1"
        IntAdr1TextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label24
        '
        Label24.AutoSize = True
        Label24.Location = New System.Drawing.Point(15, 77)
        Label24.Name = "Label24"
        Label24.Size = New System.Drawing.Size(28, 13)
        Label24.TabIndex = 37
        Label24.Text = "I 0.0"
        '
        'IntAdr0TextBox
        '
        IntAdr0TextBox.Enabled = False
        IntAdr0TextBox.Location = New System.Drawing.Point(16, 93)
        IntAdr0TextBox.Name = "IntAdr0TextBox"
        IntAdr0TextBox.ReadOnly = True
        IntAdr0TextBox.Size = New System.Drawing.Size(54, 20)
        IntAdr0TextBox.TabIndex = 36
        IntAdr0TextBox.Text = "F 0.0"
        IntAdr0TextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TimeIntFlagNumeric
        '
        TimeIntFlagNumeric.Location = New System.Drawing.Point(250, 50)
        TimeIntFlagNumeric.Maximum = New Decimal(New Integer() {1023, 0, 0, 0})
        TimeIntFlagNumeric.Name = "TimeIntFlagNumeric"
        TimeIntFlagNumeric.Size = New System.Drawing.Size(53, 20)
        TimeIntFlagNumeric.TabIndex = 32
        '
        'Label22
        '
        Label22.AutoSize = True
        Label22.Location = New System.Drawing.Point(15, 52)
        Label22.Name = "Label22"
        Label22.Size = New System.Drawing.Size(133, 13)
        Label22.TabIndex = 31
        Label22.Text = "Kesme Kontrol Flag Adresi:"
        '
        'Label23
        '
        Label23.AutoSize = True
        Label23.Location = New System.Drawing.Point(15, 26)
        Label23.Name = "Label23"
        Label23.Size = New System.Drawing.Size(167, 13)
        Label23.TabIndex = 26
        Label23.Text = "Zaman Bazlı Kesme Zamanı (Ms.):"
        '
        'TimeIntTimeNumeric
        '
        TimeIntTimeNumeric.Location = New System.Drawing.Point(250, 24)
        TimeIntTimeNumeric.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        TimeIntTimeNumeric.Name = "TimeIntTimeNumeric"
        TimeIntTimeNumeric.Size = New System.Drawing.Size(53, 20)
        TimeIntTimeNumeric.TabIndex = 27
        '
        'GroupBox7
        '
        GroupBox7.Controls.Add(Com1DataCombo)
        GroupBox7.Controls.Add(Label18)
        GroupBox7.Controls.Add(Com1CheckBox)
        GroupBox7.Controls.Add(Com1BaudCombo)
        GroupBox7.Controls.Add(Com1StpBitCombo)
        GroupBox7.Controls.Add(Label19)
        GroupBox7.Controls.Add(Com1ParityCombo)
        GroupBox7.Controls.Add(Label20)
        GroupBox7.Controls.Add(Label21)
        GroupBox7.Location = New System.Drawing.Point(9, 157)
        GroupBox7.Name = "GroupBox7"
        GroupBox7.Size = New System.Drawing.Size(313, 88)
        GroupBox7.TabIndex = 54
        GroupBox7.TabStop = False
        GroupBox7.Text = "Seri Port"
        '
        'Com1DataCombo
        '
        Com1DataCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Com1DataCombo.Enabled = False
        Com1DataCombo.FormattingEnabled = True
        Com1DataCombo.Items.AddRange(New Object() {"7", "8"})
        Com1DataCombo.Location = New System.Drawing.Point(255, 57)
        Com1DataCombo.Name = "Com1DataCombo"
        Com1DataCombo.Size = New System.Drawing.Size(47, 21)
        Com1DataCombo.TabIndex = 64
        '
        'Label18
        '
        Label18.AutoSize = True
        Label18.Location = New System.Drawing.Point(254, 41)
        Label18.Name = "Label18"
        Label18.Size = New System.Drawing.Size(53, 13)
        Label18.TabIndex = 63
        Label18.Text = "Data Bits:"
        '
        'Com1CheckBox
        '
        Com1CheckBox.AutoSize = True
        Com1CheckBox.Location = New System.Drawing.Point(15, 19)
        Com1CheckBox.Name = "Com1CheckBox"
        Com1CheckBox.Size = New System.Drawing.Size(88, 17)
        Com1CheckBox.TabIndex = 5
        Com1CheckBox.Text = "Portu Aktif Et"
        Com1CheckBox.UseVisualStyleBackColor = True
        '
        'Com1BaudCombo
        '
        Com1BaudCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Com1BaudCombo.Enabled = False
        Com1BaudCombo.FormattingEnabled = True
        Com1BaudCombo.Items.AddRange(New Object() {"1200", "2400", "4800", "9600", "19200", "38400", "57600", "115200", "230400"})
        Com1BaudCombo.Location = New System.Drawing.Point(16, 57)
        Com1BaudCombo.Name = "Com1BaudCombo"
        Com1BaudCombo.Size = New System.Drawing.Size(81, 21)
        Com1BaudCombo.TabIndex = 55
        '
        'Com1StpBitCombo
        '
        Com1StpBitCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Com1StpBitCombo.Enabled = False
        Com1StpBitCombo.FormattingEnabled = True
        Com1StpBitCombo.Items.AddRange(New Object() {"1", "2"})
        Com1StpBitCombo.Location = New System.Drawing.Point(198, 57)
        Com1StpBitCombo.Name = "Com1StpBitCombo"
        Com1StpBitCombo.Size = New System.Drawing.Size(47, 21)
        Com1StpBitCombo.TabIndex = 62
        '
        'Label19
        '
        Label19.AutoSize = True
        Label19.Location = New System.Drawing.Point(13, 41)
        Label19.Name = "Label19"
        Label19.Size = New System.Drawing.Size(53, 13)
        Label19.TabIndex = 53
        Label19.Text = "Baudrate:"
        '
        'Com1ParityCombo
        '
        Com1ParityCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Com1ParityCombo.Enabled = False
        Com1ParityCombo.FormattingEnabled = True
        Com1ParityCombo.Items.AddRange(New Object() {"Odd", "Even", "None"})
        Com1ParityCombo.Location = New System.Drawing.Point(107, 57)
        Com1ParityCombo.Name = "Com1ParityCombo"
        Com1ParityCombo.Size = New System.Drawing.Size(81, 21)
        Com1ParityCombo.TabIndex = 56
        '
        'Label20
        '
        Label20.AutoSize = True
        Label20.Location = New System.Drawing.Point(107, 41)
        Label20.Name = "Label20"
        Label20.Size = New System.Drawing.Size(36, 13)
        Label20.TabIndex = 54
        Label20.Text = "Parity:"
        '
        'Label21
        '
        Label21.AutoSize = True
        Label21.Location = New System.Drawing.Point(197, 41)
        Label21.Name = "Label21"
        Label21.Size = New System.Drawing.Size(52, 13)
        Label21.TabIndex = 61
        Label21.Text = "Stop Bits:"
        '
        'GroupBox6
        '
        GroupBox6.Controls.Add(WaitRemoteIO)
        GroupBox6.Controls.Add(UdpMinCycle)
        GroupBox6.Controls.Add(Label165)
        GroupBox6.Controls.Add(RemoteIOPort)
        GroupBox6.Controls.Add(Label164)
        GroupBox6.Controls.Add(Label36)
        GroupBox6.Controls.Add(EthHostTextBox)
        GroupBox6.Controls.Add(GroupBox12)
        GroupBox6.Controls.Add(GroupBox11)
        GroupBox6.Controls.Add(GroupBox10)
        GroupBox6.Controls.Add(EthEnbCheckBox)
        GroupBox6.Location = New System.Drawing.Point(328, 6)
        GroupBox6.Name = "GroupBox6"
        GroupBox6.Size = New System.Drawing.Size(313, 502)
        GroupBox6.TabIndex = 53
        GroupBox6.TabStop = False
        GroupBox6.Text = "Ethernet"
        '
        'WaitRemoteIO
        '
        WaitRemoteIO.AutoSize = True
        WaitRemoteIO.Enabled = False
        WaitRemoteIO.Location = New System.Drawing.Point(135, 66)
        WaitRemoteIO.Name = "WaitRemoteIO"
        WaitRemoteIO.Size = New System.Drawing.Size(151, 17)
        WaitRemoteIO.TabIndex = 81
        WaitRemoteIO.Text = "Wait For Remote IO Setup"
        WaitRemoteIO.UseVisualStyleBackColor = True
        '
        'UdpMinCycle
        '
        UdpMinCycle.Enabled = False
        UdpMinCycle.Location = New System.Drawing.Point(251, 43)
        UdpMinCycle.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        UdpMinCycle.Name = "UdpMinCycle"
        UdpMinCycle.Size = New System.Drawing.Size(52, 20)
        UdpMinCycle.TabIndex = 79
        UdpMinCycle.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label165
        '
        Label165.AutoSize = True
        Label165.Location = New System.Drawing.Point(132, 45)
        Label165.Name = "Label165"
        Label165.Size = New System.Drawing.Size(107, 13)
        Label165.TabIndex = 80
        Label165.Text = "UDP Min. Cycle (ms):"
        '
        'RemoteIOPort
        '
        RemoteIOPort.Enabled = False
        RemoteIOPort.Location = New System.Drawing.Point(251, 20)
        RemoteIOPort.Maximum = New Decimal(New Integer() {65534, 0, 0, 0})
        RemoteIOPort.Name = "RemoteIOPort"
        RemoteIOPort.Size = New System.Drawing.Size(52, 20)
        RemoteIOPort.TabIndex = 77
        RemoteIOPort.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'Label164
        '
        Label164.AutoSize = True
        Label164.Location = New System.Drawing.Point(132, 22)
        Label164.Name = "Label164"
        Label164.Size = New System.Drawing.Size(109, 13)
        Label164.TabIndex = 78
        Label164.Text = "Remote IO UDP Port:"
        '
        'Label36
        '
        Label36.AutoSize = True
        Label36.Location = New System.Drawing.Point(11, 45)
        Label36.Name = "Label36"
        Label36.Size = New System.Drawing.Size(63, 13)
        Label36.TabIndex = 76
        Label36.Text = "Host Name:"
        '
        'EthHostTextBox
        '
        EthHostTextBox.Enabled = False
        EthHostTextBox.Location = New System.Drawing.Point(14, 61)
        EthHostTextBox.MaxLength = 10
        EthHostTextBox.Name = "EthHostTextBox"
        EthHostTextBox.Size = New System.Drawing.Size(103, 20)
        EthHostTextBox.TabIndex = 75
        EthHostTextBox.Text = "ZENNELIO"
        '
        'GroupBox12
        '
        GroupBox12.Controls.Add(Label136)
        GroupBox12.Controls.Add(ClearWebPageButton)
        GroupBox12.Controls.Add(DownloadWebPageButton)
        GroupBox12.Controls.Add(WebTypeCombo)
        GroupBox12.Controls.Add(AddWebPageButton)
        GroupBox12.Controls.Add(Label37)
        GroupBox12.Controls.Add(WebPasswordTextBox)
        GroupBox12.Controls.Add(Label38)
        GroupBox12.Controls.Add(WebUserNameTextBox)
        GroupBox12.Controls.Add(WebTimeOutNumeric)
        GroupBox12.Controls.Add(Label34)
        GroupBox12.Controls.Add(WebEnbCheckBox)
        GroupBox12.Controls.Add(WebPortNumeric)
        GroupBox12.Controls.Add(Label35)
        GroupBox12.Location = New System.Drawing.Point(13, 351)
        GroupBox12.Name = "GroupBox12"
        GroupBox12.Size = New System.Drawing.Size(284, 142)
        GroupBox12.TabIndex = 74
        GroupBox12.TabStop = False
        GroupBox12.Text = "WEB Server"
        '
        'Label136
        '
        Label136.AutoSize = True
        Label136.Location = New System.Drawing.Point(142, 20)
        Label136.Name = "Label136"
        Label136.Size = New System.Drawing.Size(34, 13)
        Label136.TabIndex = 86
        Label136.Text = "Type:"
        '
        'ClearWebPageButton
        '
        ClearWebPageButton.Enabled = False
        ClearWebPageButton.Location = New System.Drawing.Point(197, 108)
        ClearWebPageButton.Name = "ClearWebPageButton"
        ClearWebPageButton.Size = New System.Drawing.Size(80, 23)
        ClearWebPageButton.TabIndex = 85
        ClearWebPageButton.Text = "Delete"
        ClearWebPageButton.UseVisualStyleBackColor = True
        '
        'DownloadWebPageButton
        '
        DownloadWebPageButton.Enabled = False
        DownloadWebPageButton.Location = New System.Drawing.Point(105, 108)
        DownloadWebPageButton.Name = "DownloadWebPageButton"
        DownloadWebPageButton.Size = New System.Drawing.Size(80, 23)
        DownloadWebPageButton.TabIndex = 84
        DownloadWebPageButton.Text = "Upload"
        DownloadWebPageButton.UseVisualStyleBackColor = True
        '
        'WebTypeCombo
        '
        WebTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        WebTypeCombo.DropDownWidth = 350
        WebTypeCombo.Enabled = False
        WebTypeCombo.FormattingEnabled = True
        WebTypeCombo.Location = New System.Drawing.Point(182, 15)
        WebTypeCombo.Name = "WebTypeCombo"
        WebTypeCombo.Size = New System.Drawing.Size(96, 21)
        WebTypeCombo.TabIndex = 83
        '
        'AddWebPageButton
        '
        AddWebPageButton.Enabled = False
        AddWebPageButton.Location = New System.Drawing.Point(11, 108)
        AddWebPageButton.Name = "AddWebPageButton"
        AddWebPageButton.Size = New System.Drawing.Size(80, 23)
        AddWebPageButton.TabIndex = 82
        AddWebPageButton.Text = "Load"
        AddWebPageButton.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Label37.AutoSize = True
        Label37.Location = New System.Drawing.Point(154, 64)
        Label37.Name = "Label37"
        Label37.Size = New System.Drawing.Size(79, 13)
        Label37.TabIndex = 80
        Label37.Text = "Yönetici Şifresi:"
        '
        'WebPasswordTextBox
        '
        WebPasswordTextBox.Enabled = False
        WebPasswordTextBox.Location = New System.Drawing.Point(157, 82)
        WebPasswordTextBox.MaxLength = 10
        WebPasswordTextBox.Name = "WebPasswordTextBox"
        WebPasswordTextBox.Size = New System.Drawing.Size(120, 20)
        WebPasswordTextBox.TabIndex = 79
        WebPasswordTextBox.Text = "123"
        '
        'Label38
        '
        Label38.AutoSize = True
        Label38.Location = New System.Drawing.Point(7, 64)
        Label38.Name = "Label38"
        Label38.Size = New System.Drawing.Size(108, 13)
        Label38.TabIndex = 78
        Label38.Text = "Yönetici Kullanıcı Adı:"
        '
        'WebUserNameTextBox
        '
        WebUserNameTextBox.Enabled = False
        WebUserNameTextBox.Location = New System.Drawing.Point(10, 82)
        WebUserNameTextBox.MaxLength = 12
        WebUserNameTextBox.Name = "WebUserNameTextBox"
        WebUserNameTextBox.Size = New System.Drawing.Size(120, 20)
        WebUserNameTextBox.TabIndex = 77
        WebUserNameTextBox.Text = "ZENNELIO"
        '
        'WebTimeOutNumeric
        '
        WebTimeOutNumeric.Enabled = False
        WebTimeOutNumeric.Location = New System.Drawing.Point(225, 40)
        WebTimeOutNumeric.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        WebTimeOutNumeric.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        WebTimeOutNumeric.Name = "WebTimeOutNumeric"
        WebTimeOutNumeric.Size = New System.Drawing.Size(52, 20)
        WebTimeOutNumeric.TabIndex = 71
        WebTimeOutNumeric.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label34
        '
        Label34.AutoSize = True
        Label34.Location = New System.Drawing.Point(129, 42)
        Label34.Name = "Label34"
        Label34.Size = New System.Drawing.Size(90, 13)
        Label34.TabIndex = 72
        Label34.Text = "Zaman Aşımı (sn):"
        '
        'WebEnbCheckBox
        '
        WebEnbCheckBox.AutoSize = True
        WebEnbCheckBox.Location = New System.Drawing.Point(10, 19)
        WebEnbCheckBox.Name = "WebEnbCheckBox"
        WebEnbCheckBox.Size = New System.Drawing.Size(122, 17)
        WebEnbCheckBox.TabIndex = 70
        WebEnbCheckBox.Text = "WEB Server Aktif Et"
        WebEnbCheckBox.UseVisualStyleBackColor = True
        '
        'WebPortNumeric
        '
        WebPortNumeric.Enabled = False
        WebPortNumeric.Location = New System.Drawing.Point(68, 40)
        WebPortNumeric.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        WebPortNumeric.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        WebPortNumeric.Name = "WebPortNumeric"
        WebPortNumeric.Size = New System.Drawing.Size(52, 20)
        WebPortNumeric.TabIndex = 57
        WebPortNumeric.Value = New Decimal(New Integer() {80, 0, 0, 0})
        '
        'Label35
        '
        Label35.AutoSize = True
        Label35.Location = New System.Drawing.Point(7, 42)
        Label35.Name = "Label35"
        Label35.Size = New System.Drawing.Size(46, 13)
        Label35.TabIndex = 58
        Label35.Text = "Port No:"
        '
        'GroupBox11
        '
        GroupBox11.Controls.Add(TcpTimeOutNumeric)
        GroupBox11.Controls.Add(Label31)
        GroupBox11.Controls.Add(TcpEnbCheckBox)
        GroupBox11.Controls.Add(TcpPortNumeric)
        GroupBox11.Controls.Add(Label11)
        GroupBox11.Location = New System.Drawing.Point(13, 270)
        GroupBox11.Name = "GroupBox11"
        GroupBox11.Size = New System.Drawing.Size(284, 75)
        GroupBox11.TabIndex = 71
        GroupBox11.TabStop = False
        GroupBox11.Text = "TCP Server"
        '
        'TcpTimeOutNumeric
        '
        TcpTimeOutNumeric.Enabled = False
        TcpTimeOutNumeric.Location = New System.Drawing.Point(225, 40)
        TcpTimeOutNumeric.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        TcpTimeOutNumeric.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        TcpTimeOutNumeric.Name = "TcpTimeOutNumeric"
        TcpTimeOutNumeric.Size = New System.Drawing.Size(52, 20)
        TcpTimeOutNumeric.TabIndex = 71
        TcpTimeOutNumeric.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label31
        '
        Label31.AutoSize = True
        Label31.Location = New System.Drawing.Point(129, 42)
        Label31.Name = "Label31"
        Label31.Size = New System.Drawing.Size(90, 13)
        Label31.TabIndex = 72
        Label31.Text = "Zaman Aşımı (sn):"
        '
        'TcpEnbCheckBox
        '
        TcpEnbCheckBox.AutoSize = True
        TcpEnbCheckBox.Location = New System.Drawing.Point(10, 19)
        TcpEnbCheckBox.Name = "TcpEnbCheckBox"
        TcpEnbCheckBox.Size = New System.Drawing.Size(118, 17)
        TcpEnbCheckBox.TabIndex = 70
        TcpEnbCheckBox.Text = "TCP Server Aktif Et"
        TcpEnbCheckBox.UseVisualStyleBackColor = True
        '
        'TcpPortNumeric
        '
        TcpPortNumeric.Enabled = False
        TcpPortNumeric.Location = New System.Drawing.Point(68, 40)
        TcpPortNumeric.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        TcpPortNumeric.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        TcpPortNumeric.Name = "TcpPortNumeric"
        TcpPortNumeric.Size = New System.Drawing.Size(52, 20)
        TcpPortNumeric.TabIndex = 57
        TcpPortNumeric.Value = New Decimal(New Integer() {502, 0, 0, 0})
        '
        'Label11
        '
        Label11.AutoSize = True
        Label11.Location = New System.Drawing.Point(7, 42)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(46, 13)
        Label11.TabIndex = 58
        Label11.Text = "Port No:"
        '
        'GroupBox10
        '
        GroupBox10.Controls.Add(IpMask3Numeric)
        GroupBox10.Controls.Add(IpMask2Numeric)
        GroupBox10.Controls.Add(IpMask1Numeric)
        GroupBox10.Controls.Add(IpMask0Numeric)
        GroupBox10.Controls.Add(Label32)
        GroupBox10.Controls.Add(SDns3Numeric)
        GroupBox10.Controls.Add(SDns2Numeric)
        GroupBox10.Controls.Add(SDns1Numeric)
        GroupBox10.Controls.Add(SDns0Numeric)
        GroupBox10.Controls.Add(Label30)
        GroupBox10.Controls.Add(PDns3Numeric)
        GroupBox10.Controls.Add(PDns2Numeric)
        GroupBox10.Controls.Add(PDns1Numeric)
        GroupBox10.Controls.Add(PDns0Numeric)
        GroupBox10.Controls.Add(Label29)
        GroupBox10.Controls.Add(Gate3Numeric)
        GroupBox10.Controls.Add(Gate2Numeric)
        GroupBox10.Controls.Add(Gate1Numeric)
        GroupBox10.Controls.Add(Gate0Numeric)
        GroupBox10.Controls.Add(Label28)
        GroupBox10.Controls.Add(Ip3Numeric)
        GroupBox10.Controls.Add(Ip2Numeric)
        GroupBox10.Controls.Add(Ip1Numeric)
        GroupBox10.Controls.Add(Ip0Numeric)
        GroupBox10.Controls.Add(Label27)
        GroupBox10.Controls.Add(DhcpCheckBox)
        GroupBox10.Location = New System.Drawing.Point(13, 89)
        GroupBox10.Name = "GroupBox10"
        GroupBox10.Size = New System.Drawing.Size(284, 175)
        GroupBox10.TabIndex = 70
        GroupBox10.TabStop = False
        GroupBox10.Text = "DHCP"
        '
        'IpMask3Numeric
        '
        IpMask3Numeric.Location = New System.Drawing.Point(236, 64)
        IpMask3Numeric.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        IpMask3Numeric.Name = "IpMask3Numeric"
        IpMask3Numeric.Size = New System.Drawing.Size(42, 20)
        IpMask3Numeric.TabIndex = 94
        '
        'IpMask2Numeric
        '
        IpMask2Numeric.Location = New System.Drawing.Point(188, 64)
        IpMask2Numeric.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        IpMask2Numeric.Name = "IpMask2Numeric"
        IpMask2Numeric.Size = New System.Drawing.Size(42, 20)
        IpMask2Numeric.TabIndex = 93
        IpMask2Numeric.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'IpMask1Numeric
        '
        IpMask1Numeric.Location = New System.Drawing.Point(140, 64)
        IpMask1Numeric.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        IpMask1Numeric.Name = "IpMask1Numeric"
        IpMask1Numeric.Size = New System.Drawing.Size(42, 20)
        IpMask1Numeric.TabIndex = 92
        IpMask1Numeric.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'IpMask0Numeric
        '
        IpMask0Numeric.Location = New System.Drawing.Point(92, 64)
        IpMask0Numeric.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        IpMask0Numeric.Name = "IpMask0Numeric"
        IpMask0Numeric.Size = New System.Drawing.Size(42, 20)
        IpMask0Numeric.TabIndex = 91
        IpMask0Numeric.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'Label32
        '
        Label32.AutoSize = True
        Label32.Location = New System.Drawing.Point(8, 66)
        Label32.Name = "Label32"
        Label32.Size = New System.Drawing.Size(49, 13)
        Label32.TabIndex = 90
        Label32.Text = "IP Mask:"
        '
        'SDns3Numeric
        '
        SDns3Numeric.Location = New System.Drawing.Point(236, 145)
        SDns3Numeric.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        SDns3Numeric.Name = "SDns3Numeric"
        SDns3Numeric.Size = New System.Drawing.Size(42, 20)
        SDns3Numeric.TabIndex = 89
        '
        'SDns2Numeric
        '
        SDns2Numeric.Location = New System.Drawing.Point(188, 145)
        SDns2Numeric.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        SDns2Numeric.Name = "SDns2Numeric"
        SDns2Numeric.Size = New System.Drawing.Size(42, 20)
        SDns2Numeric.TabIndex = 88
        '
        'SDns1Numeric
        '
        SDns1Numeric.Location = New System.Drawing.Point(140, 145)
        SDns1Numeric.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        SDns1Numeric.Name = "SDns1Numeric"
        SDns1Numeric.Size = New System.Drawing.Size(42, 20)
        SDns1Numeric.TabIndex = 87
        '
        'SDns0Numeric
        '
        SDns0Numeric.Location = New System.Drawing.Point(92, 145)
        SDns0Numeric.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        SDns0Numeric.Name = "SDns0Numeric"
        SDns0Numeric.Size = New System.Drawing.Size(42, 20)
        SDns0Numeric.TabIndex = 86
        '
        'Label30
        '
        Label30.AutoSize = True
        Label30.Location = New System.Drawing.Point(8, 147)
        Label30.Name = "Label30"
        Label30.Size = New System.Drawing.Size(87, 13)
        Label30.TabIndex = 85
        Label30.Text = "Secondary DNS:"
        '
        'PDns3Numeric
        '
        PDns3Numeric.Location = New System.Drawing.Point(236, 118)
        PDns3Numeric.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        PDns3Numeric.Name = "PDns3Numeric"
        PDns3Numeric.Size = New System.Drawing.Size(42, 20)
        PDns3Numeric.TabIndex = 84
        PDns3Numeric.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'PDns2Numeric
        '
        PDns2Numeric.Location = New System.Drawing.Point(188, 118)
        PDns2Numeric.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        PDns2Numeric.Name = "PDns2Numeric"
        PDns2Numeric.Size = New System.Drawing.Size(42, 20)
        PDns2Numeric.TabIndex = 83
        '
        'PDns1Numeric
        '
        PDns1Numeric.Location = New System.Drawing.Point(140, 118)
        PDns1Numeric.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        PDns1Numeric.Name = "PDns1Numeric"
        PDns1Numeric.Size = New System.Drawing.Size(42, 20)
        PDns1Numeric.TabIndex = 82
        PDns1Numeric.Value = New Decimal(New Integer() {168, 0, 0, 0})
        '
        'PDns0Numeric
        '
        PDns0Numeric.Location = New System.Drawing.Point(92, 118)
        PDns0Numeric.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        PDns0Numeric.Name = "PDns0Numeric"
        PDns0Numeric.Size = New System.Drawing.Size(42, 20)
        PDns0Numeric.TabIndex = 81
        PDns0Numeric.Value = New Decimal(New Integer() {192, 0, 0, 0})
        '
        'Label29
        '
        Label29.AutoSize = True
        Label29.Location = New System.Drawing.Point(8, 120)
        Label29.Name = "Label29"
        Label29.Size = New System.Drawing.Size(70, 13)
        Label29.TabIndex = 80
        Label29.Text = "Primary DNS:"
        '
        'Gate3Numeric
        '
        Gate3Numeric.Location = New System.Drawing.Point(236, 91)
        Gate3Numeric.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Gate3Numeric.Name = "Gate3Numeric"
        Gate3Numeric.Size = New System.Drawing.Size(42, 20)
        Gate3Numeric.TabIndex = 79
        Gate3Numeric.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Gate2Numeric
        '
        Gate2Numeric.Location = New System.Drawing.Point(188, 91)
        Gate2Numeric.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Gate2Numeric.Name = "Gate2Numeric"
        Gate2Numeric.Size = New System.Drawing.Size(42, 20)
        Gate2Numeric.TabIndex = 78
        '
        'Gate1Numeric
        '
        Gate1Numeric.Location = New System.Drawing.Point(140, 91)
        Gate1Numeric.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Gate1Numeric.Name = "Gate1Numeric"
        Gate1Numeric.Size = New System.Drawing.Size(42, 20)
        Gate1Numeric.TabIndex = 77
        Gate1Numeric.Value = New Decimal(New Integer() {168, 0, 0, 0})
        '
        'Gate0Numeric
        '
        Gate0Numeric.Location = New System.Drawing.Point(92, 91)
        Gate0Numeric.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Gate0Numeric.Name = "Gate0Numeric"
        Gate0Numeric.Size = New System.Drawing.Size(42, 20)
        Gate0Numeric.TabIndex = 76
        Gate0Numeric.Value = New Decimal(New Integer() {192, 0, 0, 0})
        '
        'Label28
        '
        Label28.AutoSize = True
        Label28.Location = New System.Drawing.Point(8, 93)
        Label28.Name = "Label28"
        Label28.Size = New System.Drawing.Size(52, 13)
        Label28.TabIndex = 75
        Label28.Text = "Gateway:"
        '
        'Ip3Numeric
        '
        Ip3Numeric.Location = New System.Drawing.Point(236, 37)
        Ip3Numeric.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Ip3Numeric.Name = "Ip3Numeric"
        Ip3Numeric.Size = New System.Drawing.Size(42, 20)
        Ip3Numeric.TabIndex = 74
        Ip3Numeric.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Ip2Numeric
        '
        Ip2Numeric.Location = New System.Drawing.Point(188, 37)
        Ip2Numeric.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Ip2Numeric.Name = "Ip2Numeric"
        Ip2Numeric.Size = New System.Drawing.Size(42, 20)
        Ip2Numeric.TabIndex = 73
        '
        'Ip1Numeric
        '
        Ip1Numeric.Location = New System.Drawing.Point(140, 37)
        Ip1Numeric.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Ip1Numeric.Name = "Ip1Numeric"
        Ip1Numeric.Size = New System.Drawing.Size(42, 20)
        Ip1Numeric.TabIndex = 72
        Ip1Numeric.Value = New Decimal(New Integer() {168, 0, 0, 0})
        '
        'Ip0Numeric
        '
        Ip0Numeric.Location = New System.Drawing.Point(92, 37)
        Ip0Numeric.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Ip0Numeric.Name = "Ip0Numeric"
        Ip0Numeric.Size = New System.Drawing.Size(42, 20)
        Ip0Numeric.TabIndex = 71
        Ip0Numeric.Value = New Decimal(New Integer() {192, 0, 0, 0})
        '
        'Label27
        '
        Label27.AutoSize = True
        Label27.Location = New System.Drawing.Point(8, 39)
        Label27.Name = "Label27"
        Label27.Size = New System.Drawing.Size(32, 13)
        Label27.TabIndex = 70
        Label27.Text = "IPv4:"
        '
        'DhcpCheckBox
        '
        DhcpCheckBox.AutoSize = True
        DhcpCheckBox.Location = New System.Drawing.Point(11, 18)
        DhcpCheckBox.Name = "DhcpCheckBox"
        DhcpCheckBox.Size = New System.Drawing.Size(93, 17)
        DhcpCheckBox.TabIndex = 69
        DhcpCheckBox.Text = "DHCP Aktif Et"
        DhcpCheckBox.UseVisualStyleBackColor = True
        '
        'EthEnbCheckBox
        '
        EthEnbCheckBox.AutoSize = True
        EthEnbCheckBox.Location = New System.Drawing.Point(21, 21)
        EthEnbCheckBox.Name = "EthEnbCheckBox"
        EthEnbCheckBox.Size = New System.Drawing.Size(103, 17)
        EthEnbCheckBox.TabIndex = 5
        EthEnbCheckBox.Text = "Ethernet Aktif Et"
        EthEnbCheckBox.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        GroupBox3.Controls.Add(IOModuleGotoStopMode)
        GroupBox3.Controls.Add(PassTextBox)
        GroupBox3.Controls.Add(GroupBox5)
        GroupBox3.Controls.Add(Label13)
        GroupBox3.Controls.Add(Label14)
        GroupBox3.Controls.Add(Label15)
        GroupBox3.Controls.Add(ModAdrNumeric)
        GroupBox3.Controls.Add(RWCheckBox)
        GroupBox3.Controls.Add(Label16)
        GroupBox3.Controls.Add(WPCheckBox)
        GroupBox3.Controls.Add(MaxCycleNumeric)
        GroupBox3.Location = New System.Drawing.Point(9, 6)
        GroupBox3.Name = "GroupBox3"
        GroupBox3.Size = New System.Drawing.Size(313, 146)
        GroupBox3.TabIndex = 48
        GroupBox3.TabStop = False
        GroupBox3.Text = "Genel Ayarlar"
        '
        'IOModuleGotoStopMode
        '
        IOModuleGotoStopMode.AutoSize = True
        IOModuleGotoStopMode.Location = New System.Drawing.Point(13, 123)
        IOModuleGotoStopMode.Name = "IOModuleGotoStopMode"
        IOModuleGotoStopMode.Size = New System.Drawing.Size(238, 17)
        IOModuleGotoStopMode.TabIndex = 19
        IOModuleGotoStopMode.Text = "IO modülleri okunamadığında stop moda geç."
        IOModuleGotoStopMode.UseVisualStyleBackColor = True
        '
        'PassTextBox
        '
        PassTextBox.Enabled = False
        PassTextBox.Location = New System.Drawing.Point(219, 57)
        PassTextBox.MaxLength = 8
        PassTextBox.Name = "PassTextBox"
        PassTextBox.Size = New System.Drawing.Size(83, 20)
        PassTextBox.TabIndex = 10
        '
        'GroupBox5
        '
        GroupBox5.Controls.Add(RunModRunRadio)
        GroupBox5.Controls.Add(RunModStopRadio)
        GroupBox5.Controls.Add(RunModLastRadio)
        GroupBox5.Location = New System.Drawing.Point(10, 78)
        GroupBox5.Name = "GroupBox5"
        GroupBox5.Size = New System.Drawing.Size(292, 39)
        GroupBox5.TabIndex = 18
        GroupBox5.TabStop = False
        GroupBox5.Text = "Plc Açılış Çalışma Modu"
        '
        'RunModRunRadio
        '
        RunModRunRadio.AutoSize = True
        RunModRunRadio.Location = New System.Drawing.Point(186, 15)
        RunModRunRadio.Name = "RunModRunRadio"
        RunModRunRadio.Size = New System.Drawing.Size(100, 17)
        RunModRunRadio.TabIndex = 20
        RunModRunRadio.TabStop = True
        RunModRunRadio.Text = "Çalışır Konumda"
        RunModRunRadio.UseVisualStyleBackColor = True
        '
        'RunModStopRadio
        '
        RunModStopRadio.AutoSize = True
        RunModStopRadio.Location = New System.Drawing.Point(128, 15)
        RunModStopRadio.Name = "RunModStopRadio"
        RunModStopRadio.Size = New System.Drawing.Size(47, 17)
        RunModStopRadio.TabIndex = 19
        RunModStopRadio.TabStop = True
        RunModStopRadio.Text = "Stop"
        RunModStopRadio.UseVisualStyleBackColor = True
        '
        'RunModLastRadio
        '
        RunModLastRadio.AutoSize = True
        RunModLastRadio.Location = New System.Drawing.Point(5, 15)
        RunModLastRadio.Name = "RunModLastRadio"
        RunModLastRadio.Size = New System.Drawing.Size(113, 17)
        RunModLastRadio.TabIndex = 18
        RunModLastRadio.TabStop = True
        RunModLastRadio.Text = "Son Çalışma Modu"
        RunModLastRadio.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Label13.AutoSize = True
        Label13.Location = New System.Drawing.Point(283, 21)
    End Sub

End Class
