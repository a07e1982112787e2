Imports System.ComponentModel
Imports System.Threading

Partial Public Class PlcHardDialog
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart8()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PlcHardDialog))
        '
        'Label13
        '
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(24, 13)
        Me.Label13.TabIndex = 16
        Me.Label13.Text = "Ms."
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(219, 40)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(31, 13)
        Me.Label14.TabIndex = 13
        Me.Label14.Text = "Şifre:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(10, 21)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(57, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Plc Adresi:"
        '
        'ModAdrNumeric
        '
        Me.ModAdrNumeric.Location = New System.Drawing.Point(78, 18)
        Me.ModAdrNumeric.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.ModAdrNumeric.Name = "ModAdrNumeric"
        Me.ModAdrNumeric.Size = New System.Drawing.Size(45, 20)
        Me.ModAdrNumeric.TabIndex = 1
        Me.ModAdrNumeric.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'RWCheckBox
        '
        Me.RWCheckBox.Location = New System.Drawing.Point(110, 42)
        Me.RWCheckBox.Name = "RWCheckBox"
        Me.RWCheckBox.Size = New System.Drawing.Size(103, 36)
        Me.RWCheckBox.TabIndex = 9
        Me.RWCheckBox.Text = "Okuma-Yazma Korumalı"
        Me.RWCheckBox.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(142, 21)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(83, 13)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "Maks. Saykıl Z.:"
        '
        'WPCheckBox
        '
        Me.WPCheckBox.Location = New System.Drawing.Point(13, 43)
        Me.WPCheckBox.Name = "WPCheckBox"
        Me.WPCheckBox.Size = New System.Drawing.Size(84, 35)
        Me.WPCheckBox.TabIndex = 8
        Me.WPCheckBox.Text = "Yazma Korumalı"
        Me.WPCheckBox.UseVisualStyleBackColor = True
        '
        'MaxCycleNumeric
        '
        Me.MaxCycleNumeric.Location = New System.Drawing.Point(230, 17)
        Me.MaxCycleNumeric.Maximum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.MaxCycleNumeric.Name = "MaxCycleNumeric"
        Me.MaxCycleNumeric.Size = New System.Drawing.Size(53, 20)
        Me.MaxCycleNumeric.TabIndex = 3
        Me.MaxCycleNumeric.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.RemoteUdpPort)
        Me.TabPage7.Controls.Add(Me.Label167)
        Me.TabPage7.Controls.Add(Me.RemoteConnect)
        Me.TabPage7.Controls.Add(Me.MulticastIp3)
        Me.TabPage7.Controls.Add(Me.MulticastIp2)
        Me.TabPage7.Controls.Add(Me.MulticastIp1)
        Me.TabPage7.Controls.Add(Me.MulticastIp0)
        Me.TabPage7.Controls.Add(Me.Label166)
        Me.TabPage7.Controls.Add(Me.RemoteSetMac)
        Me.TabPage7.Controls.Add(Me.TextBox1)
        Me.TabPage7.Controls.Add(Me.RemoteTryCnt)
        Me.TabPage7.Controls.Add(Me.RemoteIOMac5)
        Me.TabPage7.Controls.Add(Me.RemoteIOMac4)
        Me.TabPage7.Controls.Add(Me.RemoteIOMac3)
        Me.TabPage7.Controls.Add(Me.RemoteIOMac2)
        Me.TabPage7.Controls.Add(Me.RemoteIOMac1)
        Me.TabPage7.Controls.Add(Me.RemoteIOMac0)
        Me.TabPage7.Controls.Add(Me.RemoteTimeout)
        Me.TabPage7.Controls.Add(Me.Label163)
        Me.TabPage7.Controls.Add(Me.RemoteButtonText)
        Me.TabPage7.Controls.Add(Me.Label161)
        Me.TabPage7.Controls.Add(Me.RemoteInpStartAdr)
        Me.TabPage7.Controls.Add(Me.RemoteInpEndAdr)
        Me.TabPage7.Controls.Add(Me.Label162)
        Me.TabPage7.Controls.Add(Me.RemoteButton)
        Me.TabPage7.Controls.Add(Me.Label160)
        Me.TabPage7.Controls.Add(Me.RemoteID)
        Me.TabPage7.Controls.Add(Me.Label159)
        Me.TabPage7.Controls.Add(Me.RemoteIPMask_3)
        Me.TabPage7.Controls.Add(Me.RemoteIPMask_2)
        Me.TabPage7.Controls.Add(Me.RemoteIPMask_1)
        Me.TabPage7.Controls.Add(Me.RemoteIPMask_0)
        Me.TabPage7.Controls.Add(Me.Label149)
        Me.TabPage7.Controls.Add(Me.RemoteDNS_3)
        Me.TabPage7.Controls.Add(Me.RemoteDNS_2)
        Me.TabPage7.Controls.Add(Me.RemoteDNS_1)
        Me.TabPage7.Controls.Add(Me.RemoteDNS_0)
        Me.TabPage7.Controls.Add(Me.Label150)
        Me.TabPage7.Controls.Add(Me.RemoteIPGate_3)
        Me.TabPage7.Controls.Add(Me.RemoteIPGate_2)
        Me.TabPage7.Controls.Add(Me.RemoteIPGate_1)
        Me.TabPage7.Controls.Add(Me.RemoteIPGate_0)
        Me.TabPage7.Controls.Add(Me.Label157)
        Me.TabPage7.Controls.Add(Me.RemoteIP_3)
        Me.TabPage7.Controls.Add(Me.RemoteIP_2)
        Me.TabPage7.Controls.Add(Me.RemoteIP_1)
        Me.TabPage7.Controls.Add(Me.RemoteIP_0)
        Me.TabPage7.Controls.Add(Me.Label158)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(1159, 564)
        Me.TabPage7.TabIndex = 9
        Me.TabPage7.Text = "TabPage7"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'RemoteUdpPort
        '
        Me.RemoteUdpPort.Enabled = False
        Me.RemoteUdpPort.Location = New System.Drawing.Point(224, 89)
        Me.RemoteUdpPort.Maximum = New Decimal(New Integer() {65534, 0, 0, 0})
        Me.RemoteUdpPort.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.RemoteUdpPort.Name = "RemoteUdpPort"
        Me.RemoteUdpPort.Size = New System.Drawing.Size(52, 20)
        Me.RemoteUdpPort.TabIndex = 148
        Me.RemoteUdpPort.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'Label167
        '
        Me.Label167.AutoSize = True
        Me.Label167.Location = New System.Drawing.Point(6, 91)
        Me.Label167.Name = "Label167"
        Me.Label167.Size = New System.Drawing.Size(109, 13)
        Me.Label167.TabIndex = 149
        Me.Label167.Text = "Remote IO UDP Port:"
        '
        'RemoteConnect
        '
        Me.RemoteConnect.Location = New System.Drawing.Point(9, 330)
        Me.RemoteConnect.Name = "RemoteConnect"
        Me.RemoteConnect.Size = New System.Drawing.Size(123, 55)
        Me.RemoteConnect.TabIndex = 147
        Me.RemoteConnect.Text = "Connect"
        Me.RemoteConnect.UseVisualStyleBackColor = True
        '
        'MulticastIp3
        '
        Me.MulticastIp3.Location = New System.Drawing.Point(234, 223)
        Me.MulticastIp3.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.MulticastIp3.Name = "MulticastIp3"
        Me.MulticastIp3.Size = New System.Drawing.Size(42, 20)
        Me.MulticastIp3.TabIndex = 146
        '
        'MulticastIp2
        '
        Me.MulticastIp2.Location = New System.Drawing.Point(186, 223)
        Me.MulticastIp2.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.MulticastIp2.Name = "MulticastIp2"
        Me.MulticastIp2.Size = New System.Drawing.Size(42, 20)
        Me.MulticastIp2.TabIndex = 145
        '
        'MulticastIp1
        '
        Me.MulticastIp1.Location = New System.Drawing.Point(138, 223)
        Me.MulticastIp1.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.MulticastIp1.Name = "MulticastIp1"
        Me.MulticastIp1.Size = New System.Drawing.Size(42, 20)
        Me.MulticastIp1.TabIndex = 144
        '
        'MulticastIp0
        '
        Me.MulticastIp0.Location = New System.Drawing.Point(90, 223)
        Me.MulticastIp0.Maximum = New Decimal(New Integer() {239, 0, 0, 0})
        Me.MulticastIp0.Minimum = New Decimal(New Integer() {224, 0, 0, 0})
        Me.MulticastIp0.Name = "MulticastIp0"
        Me.MulticastIp0.Size = New System.Drawing.Size(42, 20)
        Me.MulticastIp0.TabIndex = 143
        Me.MulticastIp0.Value = New Decimal(New Integer() {224, 0, 0, 0})
        '
        'Label166
        '
        Me.Label166.AutoSize = True
        Me.Label166.Location = New System.Drawing.Point(6, 225)
        Me.Label166.Name = "Label166"
        Me.Label166.Size = New System.Drawing.Size(65, 13)
        Me.Label166.TabIndex = 142
        Me.Label166.Text = "Multicast IP:"
        '
        'RemoteSetMac
        '
        Me.RemoteSetMac.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RemoteSetMac.Location = New System.Drawing.Point(9, 302)
        Me.RemoteSetMac.Name = "RemoteSetMac"
        Me.RemoteSetMac.Size = New System.Drawing.Size(267, 22)
        Me.RemoteSetMac.TabIndex = 141
        Me.RemoteSetMac.Text = "Write the new MAC address to PLC."
        Me.RemoteSetMac.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RemoteSetMac.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(48, 276)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(228, 20)
        Me.TextBox1.TabIndex = 140
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RemoteTryCnt
        '
        Me.RemoteTryCnt.AutoSize = True
        Me.RemoteTryCnt.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.RemoteTryCnt.Location = New System.Drawing.Point(8, 393)
        Me.RemoteTryCnt.Name = "RemoteTryCnt"
        Me.RemoteTryCnt.Size = New System.Drawing.Size(31, 33)
        Me.RemoteTryCnt.TabIndex = 139
        Me.RemoteTryCnt.Text = "0"
        Me.RemoteTryCnt.Visible = False
        '
        'RemoteIOMac5
        '
        Me.RemoteIOMac5.Enabled = False
        Me.RemoteIOMac5.Location = New System.Drawing.Point(238, 250)
        Me.RemoteIOMac5.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.RemoteIOMac5.Name = "RemoteIOMac5"
        Me.RemoteIOMac5.Size = New System.Drawing.Size(38, 20)
        Me.RemoteIOMac5.TabIndex = 138
        '
        'RemoteIOMac4
        '
        Me.RemoteIOMac4.Enabled = False
        Me.RemoteIOMac4.Location = New System.Drawing.Point(200, 250)
        Me.RemoteIOMac4.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.RemoteIOMac4.Name = "RemoteIOMac4"
        Me.RemoteIOMac4.Size = New System.Drawing.Size(38, 20)
        Me.RemoteIOMac4.TabIndex = 137
        '
        'RemoteIOMac3
        '
        Me.RemoteIOMac3.Enabled = False
        Me.RemoteIOMac3.Location = New System.Drawing.Point(162, 250)
        Me.RemoteIOMac3.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.RemoteIOMac3.Name = "RemoteIOMac3"
        Me.RemoteIOMac3.Size = New System.Drawing.Size(38, 20)
        Me.RemoteIOMac3.TabIndex = 136
        '
        'RemoteIOMac2
        '
        Me.RemoteIOMac2.Enabled = False
        Me.RemoteIOMac2.Location = New System.Drawing.Point(124, 250)
        Me.RemoteIOMac2.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.RemoteIOMac2.Name = "RemoteIOMac2"
        Me.RemoteIOMac2.Size = New System.Drawing.Size(38, 20)
        Me.RemoteIOMac2.TabIndex = 135
        '
        'RemoteIOMac1
        '
        Me.RemoteIOMac1.Enabled = False
        Me.RemoteIOMac1.Location = New System.Drawing.Point(86, 250)
        Me.RemoteIOMac1.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.RemoteIOMac1.Name = "RemoteIOMac1"
        Me.RemoteIOMac1.Size = New System.Drawing.Size(38, 20)
        Me.RemoteIOMac1.TabIndex = 134
        '
        'RemoteIOMac0
        '
        Me.RemoteIOMac0.Enabled = False
        Me.RemoteIOMac0.Location = New System.Drawing.Point(48, 250)
        Me.RemoteIOMac0.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.RemoteIOMac0.Name = "RemoteIOMac0"
        Me.RemoteIOMac0.Size = New System.Drawing.Size(38, 20)
        Me.RemoteIOMac0.TabIndex = 133
        '
        'RemoteTimeout
        '
        Me.RemoteTimeout.Location = New System.Drawing.Point(234, 63)
        Me.RemoteTimeout.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.RemoteTimeout.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.RemoteTimeout.Name = "RemoteTimeout"
        Me.RemoteTimeout.Size = New System.Drawing.Size(42, 20)
        Me.RemoteTimeout.TabIndex = 132
        Me.RemoteTimeout.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label163
        '
        Me.Label163.AutoSize = True
        Me.Label163.Location = New System.Drawing.Point(138, 65)
        Me.Label163.Name = "Label163"
        Me.Label163.Size = New System.Drawing.Size(87, 13)
        Me.Label163.TabIndex = 131
        Me.Label163.Text = "Timeout x10 ms.:"
        '
        'RemoteButtonText
        '
        Me.RemoteButtonText.Location = New System.Drawing.Point(86, 391)
        Me.RemoteButtonText.Multiline = True
        Me.RemoteButtonText.Name = "RemoteButtonText"
        Me.RemoteButtonText.ReadOnly = True
        Me.RemoteButtonText.Size = New System.Drawing.Size(190, 36)
        Me.RemoteButtonText.TabIndex = 130
        Me.RemoteButtonText.Text = "Press config button on the Remote CPU module."
        Me.RemoteButtonText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.RemoteButtonText.Visible = False
        '
        'Label161
        '
        Me.Label161.AutoSize = True
        Me.Label161.Location = New System.Drawing.Point(6, 12)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(111, 13)
        Me.Label161.TabIndex = 126
        Me.Label161.Text = "Giriş Başlangıç Adresi:"
        '
        'RemoteInpStartAdr
        '
        Me.RemoteInpStartAdr.Location = New System.Drawing.Point(221, 10)
        Me.RemoteInpStartAdr.Maximum = New Decimal(New Integer() {1023, 0, 0, 0})
        Me.RemoteInpStartAdr.Name = "RemoteInpStartAdr"
        Me.RemoteInpStartAdr.Size = New System.Drawing.Size(55, 20)
        Me.RemoteInpStartAdr.TabIndex = 127
        '
        'RemoteInpEndAdr
        '
        Me.RemoteInpEndAdr.Enabled = False
        Me.RemoteInpEndAdr.Location = New System.Drawing.Point(221, 36)
        Me.RemoteInpEndAdr.Maximum = New Decimal(New Integer() {1023, 0, 0, 0})
        Me.RemoteInpEndAdr.Name = "RemoteInpEndAdr"
        Me.RemoteInpEndAdr.ReadOnly = True
        Me.RemoteInpEndAdr.Size = New System.Drawing.Size(55, 20)
        Me.RemoteInpEndAdr.TabIndex = 129
        '
        'Label162
        '
        Me.Label162.AutoSize = True
        Me.Label162.Location = New System.Drawing.Point(6, 38)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(84, 13)
        Me.Label162.TabIndex = 128
        Me.Label162.Text = "Giriş Son Adresi:"
        '
        'RemoteButton
        '
        Me.RemoteButton.Location = New System.Drawing.Point(153, 330)
        Me.RemoteButton.Name = "RemoteButton"
        Me.RemoteButton.Size = New System.Drawing.Size(123, 55)
        Me.RemoteButton.TabIndex = 125
        Me.RemoteButton.Text = "Send Config Data to Remote CPU"
        Me.RemoteButton.UseVisualStyleBackColor = True
        '
        'Label160
        '
        Me.Label160.AutoSize = True
        Me.Label160.Location = New System.Drawing.Point(6, 253)
        Me.Label160.Name = "Label160"
        Me.Label160.Size = New System.Drawing.Size(33, 13)
        Me.Label160.TabIndex = 117
        Me.Label160.Text = "MAC:"
        '
        'RemoteID
        '
        Me.RemoteID.Enabled = False
        Me.RemoteID.Location = New System.Drawing.Point(90, 63)
        Me.RemoteID.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.RemoteID.Name = "RemoteID"
        Me.RemoteID.Size = New System.Drawing.Size(42, 20)
        Me.RemoteID.TabIndex = 116
        '
        'Label159
        '
        Me.Label159.AutoSize = True
        Me.Label159.Location = New System.Drawing.Point(6, 65)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(59, 13)
        Me.Label159.TabIndex = 115
        Me.Label159.Text = "Module ID:"
        '
        'RemoteIPMask_3
        '
        Me.RemoteIPMask_3.Location = New System.Drawing.Point(234, 142)
        Me.RemoteIPMask_3.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.RemoteIPMask_3.Name = "RemoteIPMask_3"
        Me.RemoteIPMask_3.Size = New System.Drawing.Size(42, 20)
        Me.RemoteIPMask_3.TabIndex = 114
        '
        'RemoteIPMask_2
        '
        Me.RemoteIPMask_2.Location = New System.Drawing.Point(186, 142)
        Me.RemoteIPMask_2.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.RemoteIPMask_2.Name = "RemoteIPMask_2"
        Me.RemoteIPMask_2.Size = New System.Drawing.Size(42, 20)
        Me.RemoteIPMask_2.TabIndex = 113
        Me.RemoteIPMask_2.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'RemoteIPMask_1
        '
        Me.RemoteIPMask_1.Location = New System.Drawing.Point(138, 142)
        Me.RemoteIPMask_1.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.RemoteIPMask_1.Name = "RemoteIPMask_1"
        Me.RemoteIPMask_1.Size = New System.Drawing.Size(42, 20)
        Me.RemoteIPMask_1.TabIndex = 112
        Me.RemoteIPMask_1.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'RemoteIPMask_0
        '
        Me.RemoteIPMask_0.Location = New System.Drawing.Point(90, 142)
        Me.RemoteIPMask_0.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.RemoteIPMask_0.Name = "RemoteIPMask_0"
        Me.RemoteIPMask_0.Size = New System.Drawing.Size(42, 20)
        Me.RemoteIPMask_0.TabIndex = 111
        Me.RemoteIPMask_0.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'Label149
        '
        Me.Label149.AutoSize = True
        Me.Label149.Location = New System.Drawing.Point(6, 144)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(49, 13)
        Me.Label149.TabIndex = 110
        Me.Label149.Text = "IP Mask:"
        '
        'RemoteDNS_3
        '
        Me.RemoteDNS_3.Location = New System.Drawing.Point(234, 196)
        Me.RemoteDNS_3.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.RemoteDNS_3.Name = "RemoteDNS_3"
        Me.RemoteDNS_3.Size = New System.Drawing.Size(42, 20)
        Me.RemoteDNS_3.TabIndex = 109
        Me.RemoteDNS_3.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'RemoteDNS_2
        '
        Me.RemoteDNS_2.Location = New System.Drawing.Point(186, 196)
        Me.RemoteDNS_2.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.RemoteDNS_2.Name = "RemoteDNS_2"
        Me.RemoteDNS_2.Size = New System.Drawing.Size(42, 20)
        Me.RemoteDNS_2.TabIndex = 108
        '
        'RemoteDNS_1
        '
        Me.RemoteDNS_1.Location = New System.Drawing.Point(138, 196)
        Me.RemoteDNS_1.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.RemoteDNS_1.Name = "RemoteDNS_1"
        Me.RemoteDNS_1.Size = New System.Drawing.Size(42, 20)
        Me.RemoteDNS_1.TabIndex = 107
        Me.RemoteDNS_1.Value = New Decimal(New Integer() {168, 0, 0, 0})
        '
        'RemoteDNS_0
        '
        Me.RemoteDNS_0.Location = New System.Drawing.Point(90, 196)
        Me.RemoteDNS_0.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.RemoteDNS_0.Name = "RemoteDNS_0"
        Me.RemoteDNS_0.Size = New System.Drawing.Size(42, 20)
        Me.RemoteDNS_0.TabIndex = 106
        Me.RemoteDNS_0.Value = New Decimal(New Integer() {192, 0, 0, 0})
        '
        'Label150
        '
        Me.Label150.AutoSize = True
        Me.Label150.Location = New System.Drawing.Point(6, 198)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(70, 13)
        Me.Label150.TabIndex = 105
        Me.Label150.Text = "Primary DNS:"
        '
        'RemoteIPGate_3
        '
        Me.RemoteIPGate_3.Location = New System.Drawing.Point(234, 169)
        Me.RemoteIPGate_3.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.RemoteIPGate_3.Name = "RemoteIPGate_3"
        Me.RemoteIPGate_3.Size = New System.Drawing.Size(42, 20)
        Me.RemoteIPGate_3.TabIndex = 104
        Me.RemoteIPGate_3.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'RemoteIPGate_2
        '
        Me.RemoteIPGate_2.Location = New System.Drawing.Point(186, 169)
        Me.RemoteIPGate_2.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.RemoteIPGate_2.Name = "RemoteIPGate_2"
        Me.RemoteIPGate_2.Size = New System.Drawing.Size(42, 20)
        Me.RemoteIPGate_2.TabIndex = 103
        '
        'RemoteIPGate_1
        '
        Me.RemoteIPGate_1.Location = New System.Drawing.Point(138, 169)
        Me.RemoteIPGate_1.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.RemoteIPGate_1.Name = "RemoteIPGate_1"
        Me.RemoteIPGate_1.Size = New System.Drawing.Size(42, 20)
        Me.RemoteIPGate_1.TabIndex = 102
        Me.RemoteIPGate_1.Value = New Decimal(New Integer() {168, 0, 0, 0})
        '
        'RemoteIPGate_0
        '
        Me.RemoteIPGate_0.Location = New System.Drawing.Point(90, 169)
        Me.RemoteIPGate_0.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.RemoteIPGate_0.Name = "RemoteIPGate_0"
        Me.RemoteIPGate_0.Size = New System.Drawing.Size(42, 20)
        Me.RemoteIPGate_0.TabIndex = 101
        Me.RemoteIPGate_0.Value = New Decimal(New Integer() {192, 0, 0, 0})
        '
        'Label157
        '
        Me.Label157.AutoSize = True
        Me.Label157.Location = New System.Drawing.Point(6, 171)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(52, 13)
        Me.Label157.TabIndex = 100
        Me.Label157.Text = "Gateway:"
        '
        'RemoteIP_3
        '
        Me.RemoteIP_3.Location = New System.Drawing.Point(234, 115)
        Me.RemoteIP_3.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.RemoteIP_3.Name = "RemoteIP_3"
        Me.RemoteIP_3.Size = New System.Drawing.Size(42, 20)
        Me.RemoteIP_3.TabIndex = 99
        Me.RemoteIP_3.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'RemoteIP_2
        '
        Me.RemoteIP_2.Location = New System.Drawing.Point(186, 115)
        Me.RemoteIP_2.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.RemoteIP_2.Name = "RemoteIP_2"
        Me.RemoteIP_2.Size = New System.Drawing.Size(42, 20)
        Me.RemoteIP_2.TabIndex = 98
        '
        'RemoteIP_1
        '
        Me.RemoteIP_1.Location = New System.Drawing.Point(138, 115)
        Me.RemoteIP_1.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.RemoteIP_1.Name = "RemoteIP_1"
        Me.RemoteIP_1.Size = New System.Drawing.Size(42, 20)
        Me.RemoteIP_1.TabIndex = 97
        Me.RemoteIP_1.Value = New Decimal(New Integer() {168, 0, 0, 0})
        '
        'RemoteIP_0
        '
        Me.RemoteIP_0.Location = New System.Drawing.Point(90, 115)
        Me.RemoteIP_0.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.RemoteIP_0.Name = "RemoteIP_0"
        Me.RemoteIP_0.Size = New System.Drawing.Size(42, 20)
        Me.RemoteIP_0.TabIndex = 96
        Me.RemoteIP_0.Value = New Decimal(New Integer() {192, 0, 0, 0})
        '
        'Label158
        '
        Me.Label158.AutoSize = True
        Me.Label158.Location = New System.Drawing.Point(6, 117)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(32, 13)
        Me.Label158.TabIndex = 95
        Me.Label158.Text = "IPv4:"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(1017, 623)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'SetBralarioCpuSettings
        '
        Me.SetBralarioCpuSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SetBralarioCpuSettings.Location = New System.Drawing.Point(189, 623)
        Me.SetBralarioCpuSettings.Name = "SetBralarioCpuSettings"
        Me.SetBralarioCpuSettings.Size = New System.Drawing.Size(149, 23)
        Me.SetBralarioCpuSettings.TabIndex = 8
        Me.SetBralarioCpuSettings.Text = "Set Bralario Cpu Setting"
        '
        'SetDefaultSettings
        '
        Me.SetDefaultSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SetDefaultSettings.Location = New System.Drawing.Point(16, 623)
        Me.SetDefaultSettings.Name = "SetDefaultSettings"
        Me.SetDefaultSettings.Size = New System.Drawing.Size(149, 23)
        Me.SetDefaultSettings.TabIndex = 9
        Me.SetDefaultSettings.Text = "Set Default Setting"
        '
        'SetBralarioCpuSettingsSpi
        '
        Me.SetBralarioCpuSettingsSpi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SetBralarioCpuSettingsSpi.Location = New System.Drawing.Point(358, 623)
        Me.SetBralarioCpuSettingsSpi.Name = "SetBralarioCpuSettingsSpi"
        Me.SetBralarioCpuSettingsSpi.Size = New System.Drawing.Size(175, 23)
        Me.SetBralarioCpuSettingsSpi.TabIndex = 10
        Me.SetBralarioCpuSettingsSpi.Text = "Set Bralario Cpu Setting"
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'BackgroundWorker2
        '
        Me.BackgroundWorker2.WorkerSupportsCancellation = True
        '
        'BackgroundWorker3
        '
        Me.BackgroundWorker3.WorkerSupportsCancellation = True
        '
        'BackgroundWorker4
        '
        Me.BackgroundWorker4.WorkerReportsProgress = True
        Me.BackgroundWorker4.WorkerSupportsCancellation = True
        '
        'BackgroundWorker5
        '
        Me.BackgroundWorker5.WorkerReportsProgress = True
        Me.BackgroundWorker5.WorkerSupportsCancellation = True
        '
        'PlcHardDialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(1188, 658)
        Me.Controls.Add(Me.SetBralarioCpuSettingsSpi)
        Me.Controls.Add(Me.SetDefaultSettings)
        Me.Controls.Add(Me.SetBralarioCpuSettings)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PlcHardDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Module Properties"
        CType(Me.NumericUpDown6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        CType(Me.NumericUpDown34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown33, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        CType(Me.NumericUpDown12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown25, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        CType(Me.NumericUpDown26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown30, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        CType(Me.NumericUpDown31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown32, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.NumericUpDown7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.EncNumericUpDown4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EncNumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EncNumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EncNumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        CType(Me.Rs485NumericUpDown4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Rs485NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Rs485NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Rs485NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Rs485GroupBox2.ResumeLayout(False)
        Me.Rs485GroupBox2.PerformLayout()
        Me.Rs485GroupBox1.ResumeLayout(False)
        Me.Rs485GroupBox1.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox23.PerformLayout()
        CType(Me.AnOutStartNumeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AnInpStartNumeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AnOutEndNumeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AnInpEndNumeric, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.OutStartNumeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InpStartNumeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OutEndNumeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InpEndNumeric, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.TimeIntFlagNumeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeIntTimeNumeric, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.UdpMinCycle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoteIOPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        CType(Me.WebTimeOutNumeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WebPortNumeric, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        CType(Me.TcpTimeOutNumeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TcpPortNumeric, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        CType(Me.IpMask3Numeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IpMask2Numeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IpMask1Numeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IpMask0Numeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SDns3Numeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SDns2Numeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SDns1Numeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SDns0Numeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PDns3Numeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PDns2Numeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PDns1Numeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PDns0Numeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Gate3Numeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Gate2Numeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Gate1Numeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Gate0Numeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ip3Numeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ip2Numeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ip1Numeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ip0Numeric, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.ModAdrNumeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MaxCycleNumeric, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        CType(Me.RemoteUdpPort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MulticastIp3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MulticastIp2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MulticastIp1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MulticastIp0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoteIOMac5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoteIOMac4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoteIOMac3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoteIOMac2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoteIOMac1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoteIOMac0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoteTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoteInpStartAdr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoteInpEndAdr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoteID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoteIPMask_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoteIPMask_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoteIPMask_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoteIPMask_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoteDNS_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoteDNS_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoteDNS_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoteDNS_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoteIPGate_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoteIPGate_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoteIPGate_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoteIPGate_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoteIP_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoteIP_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoteIP_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoteIP_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
End Class
