Partial Class PlcHardDialog
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        '
        'Label71
        '
        Me.Label71.Location = New System.Drawing.Point(10, 24)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(57, 13)
        Me.Label71.TabIndex = 0
        Me.Label71.Text = "Plc Adresi:"
        '
        'NumericUpDown12
        '
        Me.NumericUpDown12.Location = New System.Drawing.Point(78, 21)
        Me.NumericUpDown12.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.NumericUpDown12.Name = "NumericUpDown12"
        Me.NumericUpDown12.Size = New System.Drawing.Size(45, 20)
        Me.NumericUpDown12.TabIndex = 1
        Me.NumericUpDown12.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'CheckBox10
        '
        Me.CheckBox10.Location = New System.Drawing.Point(110, 73)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(103, 36)
        Me.CheckBox10.TabIndex = 9
        Me.CheckBox10.Text = "Okuma-Yazma Korumalı"
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(142, 24)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(83, 13)
        Me.Label72.TabIndex = 2
        Me.Label72.Text = "Maks. Saykıl Z.:"
        '
        'CheckBox11
        '
        Me.CheckBox11.Location = New System.Drawing.Point(13, 74)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(84, 35)
        Me.CheckBox11.TabIndex = 8
        Me.CheckBox11.Text = "Yazma Korumalı"
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'NumericUpDown25
        '
        Me.NumericUpDown25.Location = New System.Drawing.Point(230, 20)
        Me.NumericUpDown25.Maximum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.NumericUpDown25.Name = "NumericUpDown25"
        Me.NumericUpDown25.Size = New System.Drawing.Size(53, 20)
        Me.NumericUpDown25.TabIndex = 3
        Me.NumericUpDown25.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.ComboBox18)
        Me.GroupBox15.Controls.Add(Me.Label82)
        Me.GroupBox15.Controls.Add(Me.ComboBox17)
        Me.GroupBox15.Controls.Add(Me.ComboBox10)
        Me.GroupBox15.Controls.Add(Me.Label79)
        Me.GroupBox15.Controls.Add(Me.Label81)
        Me.GroupBox15.Controls.Add(Me.CheckBox12)
        Me.GroupBox15.Controls.Add(Me.ComboBox55)
        Me.GroupBox15.Controls.Add(Me.ComboBox16)
        Me.GroupBox15.Controls.Add(Me.Label73)
        Me.GroupBox15.Controls.Add(Me.ComboBox56)
        Me.GroupBox15.Controls.Add(Me.Label74)
        Me.GroupBox15.Controls.Add(Me.Label80)
        Me.GroupBox15.Location = New System.Drawing.Point(3, 576)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(313, 116)
        Me.GroupBox15.TabIndex = 48
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Seri Port"
        '
        'ComboBox18
        '
        Me.ComboBox18.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox18.Enabled = False
        Me.ComboBox18.FormattingEnabled = True
        Me.ComboBox18.Items.AddRange(New Object() {"Hardware", "Software", "None"})
        Me.ComboBox18.Location = New System.Drawing.Point(105, 40)
        Me.ComboBox18.Name = "ComboBox18"
        Me.ComboBox18.Size = New System.Drawing.Size(81, 21)
        Me.ComboBox18.TabIndex = 66
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(105, 24)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(66, 13)
        Me.Label82.TabIndex = 65
        Me.Label82.Text = "Akış Kontrol:"
        '
        'ComboBox17
        '
        Me.ComboBox17.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox17.Enabled = False
        Me.ComboBox17.FormattingEnabled = True
        Me.ComboBox17.Items.AddRange(New Object() {"5", "6", "7", "8"})
        Me.ComboBox17.Location = New System.Drawing.Point(255, 82)
        Me.ComboBox17.Name = "ComboBox17"
        Me.ComboBox17.Size = New System.Drawing.Size(47, 21)
        Me.ComboBox17.TabIndex = 64
        '
        'ComboBox10
        '
        Me.ComboBox10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox10.Enabled = False
        Me.ComboBox10.FormattingEnabled = True
        Me.ComboBox10.Items.AddRange(New Object() {"Nothing (Rs232)", "GPIO 2", "GPIO 3", "GPIO 4", "GPIO 5", "GPIO 6", "GPIO 7", "GPIO 8", "GPIO 9", "GPIO 10", "GPIO 11", "GPIO 12", "GPIO 13", "GPIO 14", "GPIO 15", "GPIO 16", "GPIO 17", "GPIO 18", "GPIO 19", "GPIO 20", "GPIO 21", "GPIO 22", "GPIO 23", "GPIO 24", "GPIO 25", "GPIO 26", "GPIO 27"})
        Me.ComboBox10.Location = New System.Drawing.Point(198, 40)
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.Size = New System.Drawing.Size(104, 21)
        Me.ComboBox10.TabIndex = 60
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(197, 24)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(84, 13)
        Me.Label79.TabIndex = 59
        Me.Label79.Text = "Rs485 Çip Enb.:"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(254, 66)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(53, 13)
        Me.Label81.TabIndex = 63
        Me.Label81.Text = "Data Bits:"
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.Location = New System.Drawing.Point(15, 23)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(88, 17)
        Me.CheckBox12.TabIndex = 5
        Me.CheckBox12.Text = "Portu Aktif Et"
        Me.CheckBox12.UseVisualStyleBackColor = True
        '
        'ComboBox55
        '
        Me.ComboBox55.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox55.Enabled = False
        Me.ComboBox55.FormattingEnabled = True
        Me.ComboBox55.Items.AddRange(New Object() {"1200", "2400", "4800", "9600", "19200", "38400", "57600", "115200", "230400"})
        Me.ComboBox55.Location = New System.Drawing.Point(16, 82)
        Me.ComboBox55.Name = "ComboBox55"
        Me.ComboBox55.Size = New System.Drawing.Size(81, 21)
        Me.ComboBox55.TabIndex = 55
        '
        'ComboBox16
        '
        Me.ComboBox16.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox16.Enabled = False
        Me.ComboBox16.FormattingEnabled = True
        Me.ComboBox16.Items.AddRange(New Object() {"1", "2"})
        Me.ComboBox16.Location = New System.Drawing.Point(198, 82)
        Me.ComboBox16.Name = "ComboBox16"
        Me.ComboBox16.Size = New System.Drawing.Size(47, 21)
        Me.ComboBox16.TabIndex = 62
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(13, 66)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(53, 13)
        Me.Label73.TabIndex = 53
        Me.Label73.Text = "Baudrate:"
        '
        'ComboBox56
        '
        Me.ComboBox56.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox56.Enabled = False
        Me.ComboBox56.FormattingEnabled = True
        Me.ComboBox56.Items.AddRange(New Object() {"Odd", "Even", "Mark", "Space", "None"})
        Me.ComboBox56.Location = New System.Drawing.Point(107, 82)
        Me.ComboBox56.Name = "ComboBox56"
        Me.ComboBox56.Size = New System.Drawing.Size(81, 21)
        Me.ComboBox56.TabIndex = 56
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(107, 66)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(36, 13)
        Me.Label74.TabIndex = 54
        Me.Label74.Text = "Parity:"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(197, 66)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(52, 13)
        Me.Label80.TabIndex = 61
        Me.Label80.Text = "Stop Bits:"
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.NumericUpDown26)
        Me.GroupBox16.Controls.Add(Me.NumericUpDown27)
        Me.GroupBox16.Controls.Add(Me.NumericUpDown28)
        Me.GroupBox16.Controls.Add(Me.NumericUpDown29)
        Me.GroupBox16.Controls.Add(Me.NumericUpDown30)
        Me.GroupBox16.Controls.Add(Me.Label75)
        Me.GroupBox16.Controls.Add(Me.CheckBox13)
        Me.GroupBox16.Location = New System.Drawing.Point(3, 472)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(313, 97)
        Me.GroupBox16.TabIndex = 49
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Ethernet"
        '
        'NumericUpDown26
        '
        Me.NumericUpDown26.Enabled = False
        Me.NumericUpDown26.Location = New System.Drawing.Point(250, 67)
        Me.NumericUpDown26.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.NumericUpDown26.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown26.Name = "NumericUpDown26"
        Me.NumericUpDown26.Size = New System.Drawing.Size(52, 20)
        Me.NumericUpDown26.TabIndex = 68
        Me.NumericUpDown26.Value = New Decimal(New Integer() {502, 0, 0, 0})
        '
        'NumericUpDown27
        '
        Me.NumericUpDown27.Enabled = False
        Me.NumericUpDown27.Location = New System.Drawing.Point(192, 67)
        Me.NumericUpDown27.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.NumericUpDown27.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown27.Name = "NumericUpDown27"
        Me.NumericUpDown27.Size = New System.Drawing.Size(52, 20)
        Me.NumericUpDown27.TabIndex = 67
        Me.NumericUpDown27.Value = New Decimal(New Integer() {502, 0, 0, 0})
        '
        'NumericUpDown28
        '
        Me.NumericUpDown28.Enabled = False
        Me.NumericUpDown28.Location = New System.Drawing.Point(134, 67)
        Me.NumericUpDown28.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.NumericUpDown28.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown28.Name = "NumericUpDown28"
        Me.NumericUpDown28.Size = New System.Drawing.Size(52, 20)
        Me.NumericUpDown28.TabIndex = 66
        Me.NumericUpDown28.Value = New Decimal(New Integer() {502, 0, 0, 0})
        '
        'NumericUpDown29
        '
        Me.NumericUpDown29.Enabled = False
        Me.NumericUpDown29.Location = New System.Drawing.Point(76, 67)
        Me.NumericUpDown29.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.NumericUpDown29.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown29.Name = "NumericUpDown29"
        Me.NumericUpDown29.Size = New System.Drawing.Size(52, 20)
        Me.NumericUpDown29.TabIndex = 65
        Me.NumericUpDown29.Value = New Decimal(New Integer() {502, 0, 0, 0})
        '
        'NumericUpDown30
        '
        Me.NumericUpDown30.Enabled = False
        Me.NumericUpDown30.Location = New System.Drawing.Point(18, 67)
        Me.NumericUpDown30.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.NumericUpDown30.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown30.Name = "NumericUpDown30"
        Me.NumericUpDown30.Size = New System.Drawing.Size(52, 20)
        Me.NumericUpDown30.TabIndex = 57
        Me.NumericUpDown30.Value = New Decimal(New Integer() {502, 0, 0, 0})
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(15, 48)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(80, 13)
        Me.Label75.TabIndex = 58
        Me.Label75.Text = "Tcp Ip Port No:"
        '
        'CheckBox13
        '
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.Location = New System.Drawing.Point(15, 23)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(103, 17)
        Me.CheckBox13.TabIndex = 5
        Me.CheckBox13.Text = "Ethernet Aktif Et"
        Me.CheckBox13.UseVisualStyleBackColor = True
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.NumericUpDown31)
        Me.GroupBox17.Controls.Add(Me.Label76)
        Me.GroupBox17.Controls.Add(Me.TextBox40)
        Me.GroupBox17.Controls.Add(Me.Label78)
        Me.GroupBox17.Controls.Add(Me.Label77)
        Me.GroupBox17.Controls.Add(Me.NumericUpDown32)
        Me.GroupBox17.Location = New System.Drawing.Point(3, 699)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(313, 98)
        Me.GroupBox17.TabIndex = 30
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Kesme Ayarları"
        '
        'NumericUpDown31
        '
        Me.NumericUpDown31.Location = New System.Drawing.Point(251, 43)
        Me.NumericUpDown31.Maximum = New Decimal(New Integer() {1023, 0, 0, 0})
        Me.NumericUpDown31.Name = "NumericUpDown31"
        Me.NumericUpDown31.Size = New System.Drawing.Size(53, 20)
        Me.NumericUpDown31.TabIndex = 32
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(15, 45)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(133, 13)
        Me.Label76.TabIndex = 31
        Me.Label76.Text = "Kesme Kontrol Flag Adresi:"
        '
        'TextBox40
        '
        Me.TextBox40.Enabled = False
        Me.TextBox40.Location = New System.Drawing.Point(250, 70)
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.ReadOnly = True
        Me.TextBox40.Size = New System.Drawing.Size(54, 20)
        Me.TextBox40.TabIndex = 29
        Me.TextBox40.Text = "F 0.0"
        Me.TextBox40.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(15, 19)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(167, 13)
        Me.Label78.TabIndex = 26
        Me.Label78.Text = "Zaman Bazlı Kesme Zamanı (Ms.):"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(15, 73)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(158, 13)
        Me.Label77.TabIndex = 28
        Me.Label77.Text = "Zaman Bazlı Kesme Flag Adresi:"
        '
        'NumericUpDown32
        '
        Me.NumericUpDown32.Location = New System.Drawing.Point(251, 17)
        Me.NumericUpDown32.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.NumericUpDown32.Name = "NumericUpDown32"
        Me.NumericUpDown32.Size = New System.Drawing.Size(53, 20)
        Me.NumericUpDown32.TabIndex = 27
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.NumericUpDown6)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.NumericUpDown4)
        Me.TabPage2.Controls.Add(Me.NumericUpDown5)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.NumericUpDown3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1159, 564)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.NumericUpDown7)
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Controls.Add(Me.Label8)
        Me.TabPage3.Controls.Add(Me.NumericUpDown8)
        Me.TabPage3.Controls.Add(Me.FilterCombo8)
        Me.TabPage3.Controls.Add(Me.FilterLabel8)
        Me.TabPage3.Controls.Add(Me.GainCombo8)
        Me.TabPage3.Controls.Add(Me.GainLabel8)
        Me.TabPage3.Controls.Add(Me.TypeCombo8)
        Me.TabPage3.Controls.Add(Me.TypeLabel8)
        Me.TabPage3.Controls.Add(Me.FilterCombo7)
        Me.TabPage3.Controls.Add(Me.FilterLabel7)
        Me.TabPage3.Controls.Add(Me.GainCombo7)
        Me.TabPage3.Controls.Add(Me.GainLabel7)
        Me.TabPage3.Controls.Add(Me.TypeCombo7)
        Me.TabPage3.Controls.Add(Me.TypeLabel7)
        Me.TabPage3.Controls.Add(Me.FilterCombo6)
        Me.TabPage3.Controls.Add(Me.FilterLabel6)
        Me.TabPage3.Controls.Add(Me.GainCombo6)
        Me.TabPage3.Controls.Add(Me.GainLabel6)
        Me.TabPage3.Controls.Add(Me.TypeCombo6)
        Me.TabPage3.Controls.Add(Me.TypeLabel6)
        Me.TabPage3.Controls.Add(Me.FilterCombo5)
        Me.TabPage3.Controls.Add(Me.FilterLabel5)
        Me.TabPage3.Controls.Add(Me.GainCombo5)
        Me.TabPage3.Controls.Add(Me.GainLabel5)
        Me.TabPage3.Controls.Add(Me.TypeCombo5)
        Me.TabPage3.Controls.Add(Me.TypeLabel5)
        Me.TabPage3.Controls.Add(Me.FilterCombo4)
        Me.TabPage3.Controls.Add(Me.FilterLabel4)
        Me.TabPage3.Controls.Add(Me.GainCombo4)
        Me.TabPage3.Controls.Add(Me.GainLabel4)
        Me.TabPage3.Controls.Add(Me.TypeCombo4)
        Me.TabPage3.Controls.Add(Me.TypeLabel4)
        Me.TabPage3.Controls.Add(Me.FilterCombo3)
        Me.TabPage3.Controls.Add(Me.FilterLabel3)
        Me.TabPage3.Controls.Add(Me.GainCombo3)
        Me.TabPage3.Controls.Add(Me.GainLabel3)
        Me.TabPage3.Controls.Add(Me.TypeCombo3)
        Me.TabPage3.Controls.Add(Me.TypeLabel3)
        Me.TabPage3.Controls.Add(Me.FilterCombo2)
        Me.TabPage3.Controls.Add(Me.FilterLabel2)
        Me.TabPage3.Controls.Add(Me.GainCombo2)
        Me.TabPage3.Controls.Add(Me.GainLabel2)
        Me.TabPage3.Controls.Add(Me.TypeCombo2)
        Me.TabPage3.Controls.Add(Me.TypeLabel2)
        Me.TabPage3.Controls.Add(Me.FilterCombo1)
        Me.TabPage3.Controls.Add(Me.FilterLabel1)
        Me.TabPage3.Controls.Add(Me.GainCombo1)
        Me.TabPage3.Controls.Add(Me.GainLabel1)
        Me.TabPage3.Controls.Add(Me.TypeCombo1)
        Me.TabPage3.Controls.Add(Me.TypeLabel1)
        Me.TabPage3.Controls.Add(Me.Label1)
        Me.TabPage3.Controls.Add(Me.NumericUpDown1)
        Me.TabPage3.Controls.Add(Me.NumericUpDown2)
        Me.TabPage3.Controls.Add(Me.Label2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(1159, 564)
        Me.TabPage3.TabIndex = 5
        Me.TabPage3.Text = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'NumericUpDown7
        '
        Me.NumericUpDown7.Enabled = False
        Me.NumericUpDown7.Location = New System.Drawing.Point(323, 39)
        Me.NumericUpDown7.Maximum = New Decimal(New Integer() {1023, 0, 0, 0})
        Me.NumericUpDown7.Name = "NumericUpDown7"
        Me.NumericUpDown7.ReadOnly = True
        Me.NumericUpDown7.Size = New System.Drawing.Size(55, 20)
        Me.NumericUpDown7.TabIndex = 61
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(204, 41)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(86, 13)
        Me.Label7.TabIndex = 60
        Me.Label7.Text = "Çıkış Son Adresi:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(7, 41)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(113, 13)
        Me.Label8.TabIndex = 58
        Me.Label8.Text = "Çıkış Başlangıç Adresi:"
        '
        'NumericUpDown8
        '
        Me.NumericUpDown8.Location = New System.Drawing.Point(126, 39)
        Me.NumericUpDown8.Maximum = New Decimal(New Integer() {1023, 0, 0, 0})
        Me.NumericUpDown8.Name = "NumericUpDown8"
        Me.NumericUpDown8.Size = New System.Drawing.Size(55, 20)
        Me.NumericUpDown8.TabIndex = 59
        '
        'FilterCombo8
        '
        Me.FilterCombo8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FilterCombo8.FormattingEnabled = True
        Me.FilterCombo8.Items.AddRange(New Object() {"1", "2", "4", "8", "16", "32", "64", "128", "256", "512", "1024", "2048", "4096", "8192", "16384", "32768"})
        Me.FilterCombo8.Location = New System.Drawing.Point(323, 364)
        Me.FilterCombo8.Name = "FilterCombo8"
        Me.FilterCombo8.Size = New System.Drawing.Size(55, 21)
        Me.FilterCombo8.TabIndex = 57
        '
        'FilterLabel8
        '
        Me.FilterLabel8.AutoSize = True
        Me.FilterLabel8.Location = New System.Drawing.Point(320, 348)
        Me.FilterLabel8.Name = "FilterLabel8"
        Me.FilterLabel8.Size = New System.Drawing.Size(34, 13)
        Me.FilterLabel8.TabIndex = 56
        Me.FilterLabel8.Text = "Filitre:"
        '
        'GainCombo8
        '
        Me.GainCombo8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GainCombo8.FormattingEnabled = True
        Me.GainCombo8.Location = New System.Drawing.Point(202, 364)
        Me.GainCombo8.Name = "GainCombo8"
        Me.GainCombo8.Size = New System.Drawing.Size(100, 21)
        Me.GainCombo8.TabIndex = 55
        '
        'GainLabel8
        '
        Me.GainLabel8.AutoSize = True
        Me.GainLabel8.Location = New System.Drawing.Point(201, 348)
        Me.GainLabel8.Name = "GainLabel8"
        Me.GainLabel8.Size = New System.Drawing.Size(37, 13)
        Me.GainLabel8.TabIndex = 54
        Me.GainLabel8.Text = "Skala:"
        '
        'TypeCombo8
        '
        Me.TypeCombo8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo8.FormattingEnabled = True
        Me.TypeCombo8.Location = New System.Drawing.Point(10, 364)
        Me.TypeCombo8.Name = "TypeCombo8"
        Me.TypeCombo8.Size = New System.Drawing.Size(171, 21)
        Me.TypeCombo8.TabIndex = 53
        '
        'TypeLabel8
        '
        Me.TypeLabel8.AutoSize = True
        Me.TypeLabel8.Location = New System.Drawing.Point(7, 348)
        Me.TypeLabel8.Name = "TypeLabel8"
        Me.TypeLabel8.Size = New System.Drawing.Size(92, 13)
        Me.TypeLabel8.TabIndex = 52
        Me.TypeLabel8.Text = "7. Kanal Giriş Tipi:"
        '
        'FilterCombo7
        '
        Me.FilterCombo7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FilterCombo7.FormattingEnabled = True
        Me.FilterCombo7.Items.AddRange(New Object() {"1", "2", "4", "8", "16", "32", "64", "128", "256", "512", "1024", "2048", "4096", "8192", "16384", "32768"})
        Me.FilterCombo7.Location = New System.Drawing.Point(323, 324)
        Me.FilterCombo7.Name = "FilterCombo7"
        Me.FilterCombo7.Size = New System.Drawing.Size(55, 21)
        Me.FilterCombo7.TabIndex = 51
        '
        'FilterLabel7
        '
        Me.FilterLabel7.AutoSize = True
        Me.FilterLabel7.Location = New System.Drawing.Point(320, 308)
        Me.FilterLabel7.Name = "FilterLabel7"
        Me.FilterLabel7.Size = New System.Drawing.Size(34, 13)
        Me.FilterLabel7.TabIndex = 50
        Me.FilterLabel7.Text = "Filitre:"
        '
        'GainCombo7
        '
        Me.GainCombo7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GainCombo7.FormattingEnabled = True
        Me.GainCombo7.Location = New System.Drawing.Point(202, 324)
        Me.GainCombo7.Name = "GainCombo7"
        Me.GainCombo7.Size = New System.Drawing.Size(100, 21)
        Me.GainCombo7.TabIndex = 49
        '
        'GainLabel7
        '
        Me.GainLabel7.AutoSize = True
        Me.GainLabel7.Location = New System.Drawing.Point(201, 308)
        Me.GainLabel7.Name = "GainLabel7"
        Me.GainLabel7.Size = New System.Drawing.Size(37, 13)
        Me.GainLabel7.TabIndex = 48
        Me.GainLabel7.Text = "Skala:"
        '
        'TypeCombo7
        '
        Me.TypeCombo7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo7.FormattingEnabled = True
        Me.TypeCombo7.Location = New System.Drawing.Point(10, 324)
        Me.TypeCombo7.Name = "TypeCombo7"
        Me.TypeCombo7.Size = New System.Drawing.Size(171, 21)
        Me.TypeCombo7.TabIndex = 47
        '
        'TypeLabel7
        '
        Me.TypeLabel7.AutoSize = True
        Me.TypeLabel7.Location = New System.Drawing.Point(7, 308)
        Me.TypeLabel7.Name = "TypeLabel7"
        Me.TypeLabel7.Size = New System.Drawing.Size(92, 13)
        Me.TypeLabel7.TabIndex = 46
        Me.TypeLabel7.Text = "6. Kanal Giriş Tipi:"
        '
        'FilterCombo6
        '
        Me.FilterCombo6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FilterCombo6.FormattingEnabled = True
        Me.FilterCombo6.Items.AddRange(New Object() {"1", "2", "4", "8", "16", "32", "64", "128", "256", "512", "1024", "2048", "4096", "8192", "16384", "32768"})
        Me.FilterCombo6.Location = New System.Drawing.Point(323, 284)
        Me.FilterCombo6.Name = "FilterCombo6"
        Me.FilterCombo6.Size = New System.Drawing.Size(55, 21)
        Me.FilterCombo6.TabIndex = 45
        '
        'FilterLabel6
        '
        Me.FilterLabel6.AutoSize = True
        Me.FilterLabel6.Location = New System.Drawing.Point(320, 268)
        Me.FilterLabel6.Name = "FilterLabel6"
        Me.FilterLabel6.Size = New System.Drawing.Size(34, 13)
        Me.FilterLabel6.TabIndex = 44
        Me.FilterLabel6.Text = "Filitre:"
        '
        'GainCombo6
        '
        Me.GainCombo6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GainCombo6.FormattingEnabled = True
        Me.GainCombo6.Location = New System.Drawing.Point(202, 284)
        Me.GainCombo6.Name = "GainCombo6"
        Me.GainCombo6.Size = New System.Drawing.Size(100, 21)
        Me.GainCombo6.TabIndex = 43
        '
        'GainLabel6
        '
        Me.GainLabel6.AutoSize = True
        Me.GainLabel6.Location = New System.Drawing.Point(201, 268)
        Me.GainLabel6.Name = "GainLabel6"
        Me.GainLabel6.Size = New System.Drawing.Size(37, 13)
        Me.GainLabel6.TabIndex = 42
        Me.GainLabel6.Text = "Skala:"
        '
        'TypeCombo6
        '
        Me.TypeCombo6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo6.FormattingEnabled = True
        Me.TypeCombo6.Location = New System.Drawing.Point(10, 284)
        Me.TypeCombo6.Name = "TypeCombo6"
        Me.TypeCombo6.Size = New System.Drawing.Size(171, 21)
        Me.TypeCombo6.TabIndex = 41
        '
        'TypeLabel6
        '
        Me.TypeLabel6.AutoSize = True
        Me.TypeLabel6.Location = New System.Drawing.Point(7, 268)
        Me.TypeLabel6.Name = "TypeLabel6"
        Me.TypeLabel6.Size = New System.Drawing.Size(92, 13)
        Me.TypeLabel6.TabIndex = 40
        Me.TypeLabel6.Text = "5. Kanal Giriş Tipi:"
        '
        'FilterCombo5
        '
        Me.FilterCombo5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FilterCombo5.FormattingEnabled = True
        Me.FilterCombo5.Items.AddRange(New Object() {"1", "2", "4", "8", "16", "32", "64", "128", "256", "512", "1024", "2048", "4096", "8192", "16384", "32768"})
        Me.FilterCombo5.Location = New System.Drawing.Point(323, 244)
        Me.FilterCombo5.Name = "FilterCombo5"
        Me.FilterCombo5.Size = New System.Drawing.Size(55, 21)
        Me.FilterCombo5.TabIndex = 39
        '
        'FilterLabel5
        '
        Me.FilterLabel5.AutoSize = True
        Me.FilterLabel5.Location = New System.Drawing.Point(320, 228)
        Me.FilterLabel5.Name = "FilterLabel5"
        Me.FilterLabel5.Size = New System.Drawing.Size(34, 13)
        Me.FilterLabel5.TabIndex = 38
        Me.FilterLabel5.Text = "Filitre:"
        '
        'GainCombo5
        '
        Me.GainCombo5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GainCombo5.FormattingEnabled = True
        Me.GainCombo5.Location = New System.Drawing.Point(202, 244)
        Me.GainCombo5.Name = "GainCombo5"
        Me.GainCombo5.Size = New System.Drawing.Size(100, 21)
        Me.GainCombo5.TabIndex = 37
        '
        'GainLabel5
        '
        Me.GainLabel5.AutoSize = True
        Me.GainLabel5.Location = New System.Drawing.Point(201, 228)
        Me.GainLabel5.Name = "GainLabel5"
        Me.GainLabel5.Size = New System.Drawing.Size(37, 13)
        Me.GainLabel5.TabIndex = 36
        Me.GainLabel5.Text = "Skala:"
        '
        'TypeCombo5
        '
        Me.TypeCombo5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo5.FormattingEnabled = True
        Me.TypeCombo5.Location = New System.Drawing.Point(10, 244)
        Me.TypeCombo5.Name = "TypeCombo5"
        Me.TypeCombo5.Size = New System.Drawing.Size(171, 21)
        Me.TypeCombo5.TabIndex = 35
        '
        'TypeLabel5
        '
        Me.TypeLabel5.AutoSize = True
        Me.TypeLabel5.Location = New System.Drawing.Point(7, 228)
        Me.TypeLabel5.Name = "TypeLabel5"
        Me.TypeLabel5.Size = New System.Drawing.Size(92, 13)
        Me.TypeLabel5.TabIndex = 34
        Me.TypeLabel5.Text = "4. Kanal Giriş Tipi:"
        '
        'FilterCombo4
        '
        Me.FilterCombo4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FilterCombo4.FormattingEnabled = True
        Me.FilterCombo4.Items.AddRange(New Object() {"1", "2", "4", "8", "16", "32", "64", "128", "256", "512", "1024", "2048", "4096", "8192", "16384", "32768"})
        Me.FilterCombo4.Location = New System.Drawing.Point(323, 204)
        Me.FilterCombo4.Name = "FilterCombo4"
        Me.FilterCombo4.Size = New System.Drawing.Size(55, 21)
        Me.FilterCombo4.TabIndex = 33
        '
        'FilterLabel4
        '
        Me.FilterLabel4.AutoSize = True
        Me.FilterLabel4.Location = New System.Drawing.Point(320, 188)
        Me.FilterLabel4.Name = "FilterLabel4"
        Me.FilterLabel4.Size = New System.Drawing.Size(34, 13)
        Me.FilterLabel4.TabIndex = 32
        Me.FilterLabel4.Text = "Filitre:"
        '
        'GainCombo4
        '
        Me.GainCombo4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GainCombo4.FormattingEnabled = True
        Me.GainCombo4.Location = New System.Drawing.Point(202, 204)
        Me.GainCombo4.Name = "GainCombo4"
        Me.GainCombo4.Size = New System.Drawing.Size(100, 21)
        Me.GainCombo4.TabIndex = 31
        '
        'GainLabel4
        '
        Me.GainLabel4.AutoSize = True
        Me.GainLabel4.Location = New System.Drawing.Point(201, 188)
        Me.GainLabel4.Name = "GainLabel4"
        Me.GainLabel4.Size = New System.Drawing.Size(37, 13)
        Me.GainLabel4.TabIndex = 30
        Me.GainLabel4.Text = "Skala:"
        '
        'TypeCombo4
        '
        Me.TypeCombo4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo4.FormattingEnabled = True
        Me.TypeCombo4.Location = New System.Drawing.Point(10, 204)
        Me.TypeCombo4.Name = "TypeCombo4"
        Me.TypeCombo4.Size = New System.Drawing.Size(171, 21)
        Me.TypeCombo4.TabIndex = 29
        '
        'TypeLabel4
        '
        Me.TypeLabel4.AutoSize = True
        Me.TypeLabel4.Location = New System.Drawing.Point(7, 188)
        Me.TypeLabel4.Name = "TypeLabel4"
        Me.TypeLabel4.Size = New System.Drawing.Size(92, 13)
        Me.TypeLabel4.TabIndex = 28
        Me.TypeLabel4.Text = "3. Kanal Giriş Tipi:"
        '
        'FilterCombo3
        '
        Me.FilterCombo3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FilterCombo3.FormattingEnabled = True
        Me.FilterCombo3.Items.AddRange(New Object() {"1", "2", "4", "8", "16", "32", "64", "128", "256", "512", "1024", "2048", "4096", "8192", "16384", "32768"})
        Me.FilterCombo3.Location = New System.Drawing.Point(323, 164)
        Me.FilterCombo3.Name = "FilterCombo3"
        Me.FilterCombo3.Size = New System.Drawing.Size(55, 21)
        Me.FilterCombo3.TabIndex = 27
        '
        'FilterLabel3
        '
        Me.FilterLabel3.AutoSize = True
        Me.FilterLabel3.Location = New System.Drawing.Point(320, 148)
        Me.FilterLabel3.Name = "FilterLabel3"
        Me.FilterLabel3.Size = New System.Drawing.Size(34, 13)
        Me.FilterLabel3.TabIndex = 26
        Me.FilterLabel3.Text = "Filitre:"
        '
        'GainCombo3
        '
        Me.GainCombo3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GainCombo3.FormattingEnabled = True
        Me.GainCombo3.Location = New System.Drawing.Point(202, 164)
        Me.GainCombo3.Name = "GainCombo3"
        Me.GainCombo3.Size = New System.Drawing.Size(100, 21)
        Me.GainCombo3.TabIndex = 25
        '
        'GainLabel3
        '
        Me.GainLabel3.AutoSize = True
        Me.GainLabel3.Location = New System.Drawing.Point(201, 148)
        Me.GainLabel3.Name = "GainLabel3"
        Me.GainLabel3.Size = New System.Drawing.Size(37, 13)
        Me.GainLabel3.TabIndex = 24
        Me.GainLabel3.Text = "Skala:"
        '
        'TypeCombo3
        '
        Me.TypeCombo3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo3.FormattingEnabled = True
        Me.TypeCombo3.Location = New System.Drawing.Point(10, 164)
        Me.TypeCombo3.Name = "TypeCombo3"
        Me.TypeCombo3.Size = New System.Drawing.Size(171, 21)
        Me.TypeCombo3.TabIndex = 23
        '
        'TypeLabel3
        '
        Me.TypeLabel3.AutoSize = True
        Me.TypeLabel3.Location = New System.Drawing.Point(7, 148)
        Me.TypeLabel3.Name = "TypeLabel3"
        Me.TypeLabel3.Size = New System.Drawing.Size(92, 13)
        Me.TypeLabel3.TabIndex = 22
        Me.TypeLabel3.Text = "2. Kanal Giriş Tipi:"
        '
        'FilterCombo2
        '
        Me.FilterCombo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FilterCombo2.FormattingEnabled = True
        Me.FilterCombo2.Items.AddRange(New Object() {"1", "2", "4", "8", "16", "32", "64", "128", "256", "512", "1024", "2048", "4096", "8192", "16384", "32768"})
        Me.FilterCombo2.Location = New System.Drawing.Point(323, 124)
        Me.FilterCombo2.Name = "FilterCombo2"
        Me.FilterCombo2.Size = New System.Drawing.Size(55, 21)
        Me.FilterCombo2.TabIndex = 21
        '
        'FilterLabel2
        '
        Me.FilterLabel2.AutoSize = True
        Me.FilterLabel2.Location = New System.Drawing.Point(320, 108)
        Me.FilterLabel2.Name = "FilterLabel2"
        Me.FilterLabel2.Size = New System.Drawing.Size(34, 13)
        Me.FilterLabel2.TabIndex = 20
        Me.FilterLabel2.Text = "Filitre:"
        '
        'GainCombo2
        '
        Me.GainCombo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GainCombo2.FormattingEnabled = True
        Me.GainCombo2.Location = New System.Drawing.Point(202, 124)
        Me.GainCombo2.Name = "GainCombo2"
        Me.GainCombo2.Size = New System.Drawing.Size(100, 21)
        Me.GainCombo2.TabIndex = 19
        '
        'GainLabel2
        '
        Me.GainLabel2.AutoSize = True
        Me.GainLabel2.Location = New System.Drawing.Point(201, 108)
        Me.GainLabel2.Name = "GainLabel2"
        Me.GainLabel2.Size = New System.Drawing.Size(37, 13)
        Me.GainLabel2.TabIndex = 18
        Me.GainLabel2.Text = "Skala:"
        '
        'TypeCombo2
        '
        Me.TypeCombo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo2.FormattingEnabled = True
        Me.TypeCombo2.Location = New System.Drawing.Point(10, 124)
        Me.TypeCombo2.Name = "TypeCombo2"
        Me.TypeCombo2.Size = New System.Drawing.Size(171, 21)
        Me.TypeCombo2.TabIndex = 17
        '
        'TypeLabel2
        '
        Me.TypeLabel2.AutoSize = True
        Me.TypeLabel2.Location = New System.Drawing.Point(7, 108)
        Me.TypeLabel2.Name = "TypeLabel2"
        Me.TypeLabel2.Size = New System.Drawing.Size(92, 13)
        Me.TypeLabel2.TabIndex = 16
        Me.TypeLabel2.Text = "1. Kanal Giriş Tipi:"
        '
        'FilterCombo1
        '
        Me.FilterCombo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FilterCombo1.FormattingEnabled = True
        Me.FilterCombo1.Items.AddRange(New Object() {"1", "2", "4", "8", "16", "32", "64", "128", "256", "512", "1024", "2048", "4096", "8192", "16384", "32768"})
        Me.FilterCombo1.Location = New System.Drawing.Point(323, 84)
        Me.FilterCombo1.Name = "FilterCombo1"
        Me.FilterCombo1.Size = New System.Drawing.Size(55, 21)
        Me.FilterCombo1.TabIndex = 15
        '
        'FilterLabel1
        '
        Me.FilterLabel1.AutoSize = True
        Me.FilterLabel1.Location = New System.Drawing.Point(320, 68)
        Me.FilterLabel1.Name = "FilterLabel1"
        Me.FilterLabel1.Size = New System.Drawing.Size(34, 13)
        Me.FilterLabel1.TabIndex = 14
        Me.FilterLabel1.Text = "Filitre:"
        '
        'GainCombo1
        '
        Me.GainCombo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GainCombo1.FormattingEnabled = True
        Me.GainCombo1.Location = New System.Drawing.Point(202, 84)
        Me.GainCombo1.Name = "GainCombo1"
        Me.GainCombo1.Size = New System.Drawing.Size(100, 21)
        Me.GainCombo1.TabIndex = 13
        '
        'GainLabel1
        '
        Me.GainLabel1.AutoSize = True
        Me.GainLabel1.Location = New System.Drawing.Point(201, 68)
        Me.GainLabel1.Name = "GainLabel1"
        Me.GainLabel1.Size = New System.Drawing.Size(37, 13)
        Me.GainLabel1.TabIndex = 12
        Me.GainLabel1.Text = "Skala:"
        '
        'TypeCombo1
        '
        Me.TypeCombo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo1.FormattingEnabled = True
        Me.TypeCombo1.Location = New System.Drawing.Point(10, 84)
        Me.TypeCombo1.Name = "TypeCombo1"
        Me.TypeCombo1.Size = New System.Drawing.Size(171, 21)
        Me.TypeCombo1.TabIndex = 11
        '
        'TypeLabel1
        '
        Me.TypeLabel1.AutoSize = True
        Me.TypeLabel1.Location = New System.Drawing.Point(7, 68)
        Me.TypeLabel1.Name = "TypeLabel1"
        Me.TypeLabel1.Size = New System.Drawing.Size(92, 13)
        Me.TypeLabel1.TabIndex = 10
        Me.TypeLabel1.Text = "0. Kanal Giriş Tipi:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Giriş Başlangıc Adresi:"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(126, 7)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {1008, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(55, 20)
        Me.NumericUpDown1.TabIndex = 7
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Enabled = False
        Me.NumericUpDown2.Location = New System.Drawing.Point(323, 7)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {1023, 0, 0, 0})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.ReadOnly = True
        Me.NumericUpDown2.Size = New System.Drawing.Size(55, 20)
        Me.NumericUpDown2.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(204, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Giriş Son Adresi:"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.EncNumericUpDown4)
        Me.TabPage4.Controls.Add(Me.EncLabel4)
        Me.TabPage4.Controls.Add(Me.EncLabel3)
        Me.TabPage4.Controls.Add(Me.EncNumericUpDown3)
        Me.TabPage4.Controls.Add(Me.EncOutCombo8)
        Me.TabPage4.Controls.Add(Me.EncLabel20)
        Me.TabPage4.Controls.Add(Me.EncInpCombo8)
        Me.TabPage4.Controls.Add(Me.EncLabel12)
        Me.TabPage4.Controls.Add(Me.EncOutCombo7)
        Me.TabPage4.Controls.Add(Me.EncLabel19)
        Me.TabPage4.Controls.Add(Me.EncInpCombo7)
        Me.TabPage4.Controls.Add(Me.EncLabel11)
        Me.TabPage4.Controls.Add(Me.EncOutCombo6)
        Me.TabPage4.Controls.Add(Me.EncLabel18)
        Me.TabPage4.Controls.Add(Me.EncInpCombo6)
        Me.TabPage4.Controls.Add(Me.EncLabel10)
        Me.TabPage4.Controls.Add(Me.EncOutCombo5)
    End Sub

End Class
