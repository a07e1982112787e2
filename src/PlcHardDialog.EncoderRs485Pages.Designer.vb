Partial Class PlcHardDialog
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Me.TabPage4.Controls.Add(Me.EncLabel17)
        Me.TabPage4.Controls.Add(Me.EncInpCombo5)
        Me.TabPage4.Controls.Add(Me.EncLabel9)
        Me.TabPage4.Controls.Add(Me.EncOutCombo4)
        Me.TabPage4.Controls.Add(Me.EncLabel16)
        Me.TabPage4.Controls.Add(Me.EncInpCombo4)
        Me.TabPage4.Controls.Add(Me.EncLabel8)
        Me.TabPage4.Controls.Add(Me.EncOutCombo3)
        Me.TabPage4.Controls.Add(Me.EncLabel15)
        Me.TabPage4.Controls.Add(Me.EncInpCombo3)
        Me.TabPage4.Controls.Add(Me.EncLabel7)
        Me.TabPage4.Controls.Add(Me.EncOutCombo2)
        Me.TabPage4.Controls.Add(Me.EncLabel14)
        Me.TabPage4.Controls.Add(Me.EncInpCombo2)
        Me.TabPage4.Controls.Add(Me.EncLabel6)
        Me.TabPage4.Controls.Add(Me.EncOutCombo1)
        Me.TabPage4.Controls.Add(Me.EncLabel13)
        Me.TabPage4.Controls.Add(Me.EncInpCombo1)
        Me.TabPage4.Controls.Add(Me.EncLabel5)
        Me.TabPage4.Controls.Add(Me.EncLabel1)
        Me.TabPage4.Controls.Add(Me.EncNumericUpDown1)
        Me.TabPage4.Controls.Add(Me.EncNumericUpDown2)
        Me.TabPage4.Controls.Add(Me.EncLabel2)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(1159, 564)
        Me.TabPage4.TabIndex = 6
        Me.TabPage4.Text = "TabPage4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'EncNumericUpDown4
        '
        Me.EncNumericUpDown4.Enabled = False
        Me.EncNumericUpDown4.Location = New System.Drawing.Point(322, 42)
        Me.EncNumericUpDown4.Maximum = New Decimal(New Integer() {1023, 0, 0, 0})
        Me.EncNumericUpDown4.Name = "EncNumericUpDown4"
        Me.EncNumericUpDown4.ReadOnly = True
        Me.EncNumericUpDown4.Size = New System.Drawing.Size(55, 20)
        Me.EncNumericUpDown4.TabIndex = 117
        '
        'EncLabel4
        '
        Me.EncLabel4.AutoSize = True
        Me.EncLabel4.Location = New System.Drawing.Point(203, 44)
        Me.EncLabel4.Name = "EncLabel4"
        Me.EncLabel4.Size = New System.Drawing.Size(86, 13)
        Me.EncLabel4.TabIndex = 116
        Me.EncLabel4.Text = "Çıkış Son Adresi:"
        '
        'EncLabel3
        '
        Me.EncLabel3.AutoSize = True
        Me.EncLabel3.Location = New System.Drawing.Point(6, 44)
        Me.EncLabel3.Name = "EncLabel3"
        Me.EncLabel3.Size = New System.Drawing.Size(113, 13)
        Me.EncLabel3.TabIndex = 114
        Me.EncLabel3.Text = "Çıkış Başlangıç Adresi:"
        '
        'EncNumericUpDown3
        '
        Me.EncNumericUpDown3.Location = New System.Drawing.Point(125, 42)
        Me.EncNumericUpDown3.Maximum = New Decimal(New Integer() {1023, 0, 0, 0})
        Me.EncNumericUpDown3.Name = "EncNumericUpDown3"
        Me.EncNumericUpDown3.Size = New System.Drawing.Size(55, 20)
        Me.EncNumericUpDown3.TabIndex = 115
        '
        'EncOutCombo8
        '
        Me.EncOutCombo8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EncOutCombo8.FormattingEnabled = True
        Me.EncOutCombo8.Location = New System.Drawing.Point(204, 367)
        Me.EncOutCombo8.Name = "EncOutCombo8"
        Me.EncOutCombo8.Size = New System.Drawing.Size(171, 21)
        Me.EncOutCombo8.TabIndex = 111
        '
        'EncLabel20
        '
        Me.EncLabel20.AutoSize = True
        Me.EncLabel20.Location = New System.Drawing.Point(203, 351)
        Me.EncLabel20.Name = "EncLabel20"
        Me.EncLabel20.Size = New System.Drawing.Size(94, 13)
        Me.EncLabel20.TabIndex = 110
        Me.EncLabel20.Text = "7. Kanal Çıkış Tipi:"
        '
        'EncInpCombo8
        '
        Me.EncInpCombo8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EncInpCombo8.FormattingEnabled = True
        Me.EncInpCombo8.Location = New System.Drawing.Point(9, 367)
        Me.EncInpCombo8.Name = "EncInpCombo8"
        Me.EncInpCombo8.Size = New System.Drawing.Size(171, 21)
        Me.EncInpCombo8.TabIndex = 109
        '
        'EncLabel12
        '
        Me.EncLabel12.AutoSize = True
        Me.EncLabel12.Location = New System.Drawing.Point(6, 351)
        Me.EncLabel12.Name = "EncLabel12"
        Me.EncLabel12.Size = New System.Drawing.Size(92, 13)
        Me.EncLabel12.TabIndex = 108
        Me.EncLabel12.Text = "7. Kanal Giriş Tipi:"
        '
        'EncOutCombo7
        '
        Me.EncOutCombo7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EncOutCombo7.FormattingEnabled = True
        Me.EncOutCombo7.Location = New System.Drawing.Point(204, 327)
        Me.EncOutCombo7.Name = "EncOutCombo7"
        Me.EncOutCombo7.Size = New System.Drawing.Size(171, 21)
        Me.EncOutCombo7.TabIndex = 105
        '
        'EncLabel19
        '
        Me.EncLabel19.AutoSize = True
        Me.EncLabel19.Location = New System.Drawing.Point(203, 311)
        Me.EncLabel19.Name = "EncLabel19"
        Me.EncLabel19.Size = New System.Drawing.Size(94, 13)
        Me.EncLabel19.TabIndex = 104
        Me.EncLabel19.Text = "6. Kanal Çıkış Tipi:"
        '
        'EncInpCombo7
        '
        Me.EncInpCombo7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EncInpCombo7.FormattingEnabled = True
        Me.EncInpCombo7.Location = New System.Drawing.Point(9, 327)
        Me.EncInpCombo7.Name = "EncInpCombo7"
        Me.EncInpCombo7.Size = New System.Drawing.Size(171, 21)
        Me.EncInpCombo7.TabIndex = 103
        '
        'EncLabel11
        '
        Me.EncLabel11.AutoSize = True
        Me.EncLabel11.Location = New System.Drawing.Point(6, 311)
        Me.EncLabel11.Name = "EncLabel11"
        Me.EncLabel11.Size = New System.Drawing.Size(92, 13)
        Me.EncLabel11.TabIndex = 102
        Me.EncLabel11.Text = "6. Kanal Giriş Tipi:"
        '
        'EncOutCombo6
        '
        Me.EncOutCombo6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EncOutCombo6.FormattingEnabled = True
        Me.EncOutCombo6.Location = New System.Drawing.Point(204, 287)
        Me.EncOutCombo6.Name = "EncOutCombo6"
        Me.EncOutCombo6.Size = New System.Drawing.Size(171, 21)
        Me.EncOutCombo6.TabIndex = 99
        '
        'EncLabel18
        '
        Me.EncLabel18.AutoSize = True
        Me.EncLabel18.Location = New System.Drawing.Point(203, 271)
        Me.EncLabel18.Name = "EncLabel18"
        Me.EncLabel18.Size = New System.Drawing.Size(94, 13)
        Me.EncLabel18.TabIndex = 98
        Me.EncLabel18.Text = "5. Kanal Çıkış Tipi:"
        '
        'EncInpCombo6
        '
        Me.EncInpCombo6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EncInpCombo6.FormattingEnabled = True
        Me.EncInpCombo6.Location = New System.Drawing.Point(9, 287)
        Me.EncInpCombo6.Name = "EncInpCombo6"
        Me.EncInpCombo6.Size = New System.Drawing.Size(171, 21)
        Me.EncInpCombo6.TabIndex = 97
        '
        'EncLabel10
        '
        Me.EncLabel10.AutoSize = True
        Me.EncLabel10.Location = New System.Drawing.Point(6, 271)
        Me.EncLabel10.Name = "EncLabel10"
        Me.EncLabel10.Size = New System.Drawing.Size(92, 13)
        Me.EncLabel10.TabIndex = 96
        Me.EncLabel10.Text = "5. Kanal Giriş Tipi:"
        '
        'EncOutCombo5
        '
        Me.EncOutCombo5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EncOutCombo5.FormattingEnabled = True
        Me.EncOutCombo5.Location = New System.Drawing.Point(204, 247)
        Me.EncOutCombo5.Name = "EncOutCombo5"
        Me.EncOutCombo5.Size = New System.Drawing.Size(171, 21)
        Me.EncOutCombo5.TabIndex = 93
        '
        'EncLabel17
        '
        Me.EncLabel17.AutoSize = True
        Me.EncLabel17.Location = New System.Drawing.Point(203, 231)
        Me.EncLabel17.Name = "EncLabel17"
        Me.EncLabel17.Size = New System.Drawing.Size(94, 13)
        Me.EncLabel17.TabIndex = 92
        Me.EncLabel17.Text = "4. Kanal Çıkış Tipi:"
        '
        'EncInpCombo5
        '
        Me.EncInpCombo5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EncInpCombo5.FormattingEnabled = True
        Me.EncInpCombo5.Location = New System.Drawing.Point(9, 247)
        Me.EncInpCombo5.Name = "EncInpCombo5"
        Me.EncInpCombo5.Size = New System.Drawing.Size(171, 21)
        Me.EncInpCombo5.TabIndex = 91
        '
        'EncLabel9
        '
        Me.EncLabel9.AutoSize = True
        Me.EncLabel9.Location = New System.Drawing.Point(6, 231)
        Me.EncLabel9.Name = "EncLabel9"
        Me.EncLabel9.Size = New System.Drawing.Size(92, 13)
        Me.EncLabel9.TabIndex = 90
        Me.EncLabel9.Text = "4. Kanal Giriş Tipi:"
        '
        'EncOutCombo4
        '
        Me.EncOutCombo4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EncOutCombo4.FormattingEnabled = True
        Me.EncOutCombo4.Location = New System.Drawing.Point(204, 207)
        Me.EncOutCombo4.Name = "EncOutCombo4"
        Me.EncOutCombo4.Size = New System.Drawing.Size(171, 21)
        Me.EncOutCombo4.TabIndex = 87
        '
        'EncLabel16
        '
        Me.EncLabel16.AutoSize = True
        Me.EncLabel16.Location = New System.Drawing.Point(203, 191)
        Me.EncLabel16.Name = "EncLabel16"
        Me.EncLabel16.Size = New System.Drawing.Size(94, 13)
        Me.EncLabel16.TabIndex = 86
        Me.EncLabel16.Text = "3. Kanal Çıkış Tipi:"
        '
        'EncInpCombo4
        '
        Me.EncInpCombo4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EncInpCombo4.FormattingEnabled = True
        Me.EncInpCombo4.Location = New System.Drawing.Point(9, 207)
        Me.EncInpCombo4.Name = "EncInpCombo4"
        Me.EncInpCombo4.Size = New System.Drawing.Size(171, 21)
        Me.EncInpCombo4.TabIndex = 85
        '
        'EncLabel8
        '
        Me.EncLabel8.AutoSize = True
        Me.EncLabel8.Location = New System.Drawing.Point(6, 191)
        Me.EncLabel8.Name = "EncLabel8"
        Me.EncLabel8.Size = New System.Drawing.Size(92, 13)
        Me.EncLabel8.TabIndex = 84
        Me.EncLabel8.Text = "3. Kanal Giriş Tipi:"
        '
        'EncOutCombo3
        '
        Me.EncOutCombo3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EncOutCombo3.FormattingEnabled = True
        Me.EncOutCombo3.Location = New System.Drawing.Point(204, 167)
        Me.EncOutCombo3.Name = "EncOutCombo3"
        Me.EncOutCombo3.Size = New System.Drawing.Size(171, 21)
        Me.EncOutCombo3.TabIndex = 81
        '
        'EncLabel15
        '
        Me.EncLabel15.AutoSize = True
        Me.EncLabel15.Location = New System.Drawing.Point(203, 151)
        Me.EncLabel15.Name = "EncLabel15"
        Me.EncLabel15.Size = New System.Drawing.Size(94, 13)
        Me.EncLabel15.TabIndex = 80
        Me.EncLabel15.Text = "2. Kanal Çıkış Tipi:"
        '
        'EncInpCombo3
        '
        Me.EncInpCombo3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EncInpCombo3.FormattingEnabled = True
        Me.EncInpCombo3.Location = New System.Drawing.Point(9, 167)
        Me.EncInpCombo3.Name = "EncInpCombo3"
        Me.EncInpCombo3.Size = New System.Drawing.Size(171, 21)
        Me.EncInpCombo3.TabIndex = 79
        '
        'EncLabel7
        '
        Me.EncLabel7.AutoSize = True
        Me.EncLabel7.Location = New System.Drawing.Point(6, 151)
        Me.EncLabel7.Name = "EncLabel7"
        Me.EncLabel7.Size = New System.Drawing.Size(92, 13)
        Me.EncLabel7.TabIndex = 78
        Me.EncLabel7.Text = "2. Kanal Giriş Tipi:"
        '
        'EncOutCombo2
        '
        Me.EncOutCombo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EncOutCombo2.FormattingEnabled = True
        Me.EncOutCombo2.Location = New System.Drawing.Point(204, 127)
        Me.EncOutCombo2.Name = "EncOutCombo2"
        Me.EncOutCombo2.Size = New System.Drawing.Size(171, 21)
        Me.EncOutCombo2.TabIndex = 75
        '
        'EncLabel14
        '
        Me.EncLabel14.AutoSize = True
        Me.EncLabel14.Location = New System.Drawing.Point(203, 111)
        Me.EncLabel14.Name = "EncLabel14"
        Me.EncLabel14.Size = New System.Drawing.Size(94, 13)
        Me.EncLabel14.TabIndex = 74
        Me.EncLabel14.Text = "1. Kanal Çıkış Tipi:"
        '
        'EncInpCombo2
        '
        Me.EncInpCombo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EncInpCombo2.FormattingEnabled = True
        Me.EncInpCombo2.Location = New System.Drawing.Point(9, 127)
        Me.EncInpCombo2.Name = "EncInpCombo2"
        Me.EncInpCombo2.Size = New System.Drawing.Size(171, 21)
        Me.EncInpCombo2.TabIndex = 73
        '
        'EncLabel6
        '
        Me.EncLabel6.AutoSize = True
        Me.EncLabel6.Location = New System.Drawing.Point(6, 111)
        Me.EncLabel6.Name = "EncLabel6"
        Me.EncLabel6.Size = New System.Drawing.Size(92, 13)
        Me.EncLabel6.TabIndex = 72
        Me.EncLabel6.Text = "1. Kanal Giriş Tipi:"
        '
        'EncOutCombo1
        '
        Me.EncOutCombo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EncOutCombo1.FormattingEnabled = True
        Me.EncOutCombo1.Location = New System.Drawing.Point(204, 87)
        Me.EncOutCombo1.Name = "EncOutCombo1"
        Me.EncOutCombo1.Size = New System.Drawing.Size(171, 21)
        Me.EncOutCombo1.TabIndex = 69
        '
        'EncLabel13
        '
        Me.EncLabel13.AutoSize = True
        Me.EncLabel13.Location = New System.Drawing.Point(203, 71)
        Me.EncLabel13.Name = "EncLabel13"
        Me.EncLabel13.Size = New System.Drawing.Size(94, 13)
        Me.EncLabel13.TabIndex = 68
        Me.EncLabel13.Text = "0. Kanal Çıkış Tipi:"
        '
        'EncInpCombo1
        '
        Me.EncInpCombo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EncInpCombo1.FormattingEnabled = True
        Me.EncInpCombo1.Location = New System.Drawing.Point(9, 87)
        Me.EncInpCombo1.Name = "EncInpCombo1"
        Me.EncInpCombo1.Size = New System.Drawing.Size(171, 21)
        Me.EncInpCombo1.TabIndex = 67
        '
        'EncLabel5
        '
        Me.EncLabel5.AutoSize = True
        Me.EncLabel5.Location = New System.Drawing.Point(6, 71)
        Me.EncLabel5.Name = "EncLabel5"
        Me.EncLabel5.Size = New System.Drawing.Size(92, 13)
        Me.EncLabel5.TabIndex = 66
        Me.EncLabel5.Text = "0. Kanal Giriş Tipi:"
        '
        'EncLabel1
        '
        Me.EncLabel1.AutoSize = True
        Me.EncLabel1.Location = New System.Drawing.Point(6, 12)
        Me.EncLabel1.Name = "EncLabel1"
        Me.EncLabel1.Size = New System.Drawing.Size(111, 13)
        Me.EncLabel1.TabIndex = 62
        Me.EncLabel1.Text = "Giriş Başlangıc Adresi:"
        '
        'EncNumericUpDown1
        '
        Me.EncNumericUpDown1.Location = New System.Drawing.Point(125, 10)
        Me.EncNumericUpDown1.Maximum = New Decimal(New Integer() {1008, 0, 0, 0})
        Me.EncNumericUpDown1.Name = "EncNumericUpDown1"
        Me.EncNumericUpDown1.Size = New System.Drawing.Size(55, 20)
        Me.EncNumericUpDown1.TabIndex = 63
        '
        'EncNumericUpDown2
        '
        Me.EncNumericUpDown2.Enabled = False
        Me.EncNumericUpDown2.Location = New System.Drawing.Point(322, 10)
        Me.EncNumericUpDown2.Maximum = New Decimal(New Integer() {1023, 0, 0, 0})
        Me.EncNumericUpDown2.Name = "EncNumericUpDown2"
        Me.EncNumericUpDown2.ReadOnly = True
        Me.EncNumericUpDown2.Size = New System.Drawing.Size(55, 20)
        Me.EncNumericUpDown2.TabIndex = 65
        '
        'EncLabel2
        '
        Me.EncLabel2.AutoSize = True
        Me.EncLabel2.Location = New System.Drawing.Point(203, 12)
        Me.EncLabel2.Name = "EncLabel2"
        Me.EncLabel2.Size = New System.Drawing.Size(84, 13)
        Me.EncLabel2.TabIndex = 64
        Me.EncLabel2.Text = "Giriş Son Adresi:"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Rs485NumericUpDown4)
        Me.TabPage5.Controls.Add(Me.Rs485Label11)
        Me.TabPage5.Controls.Add(Me.Rs485Label14)
        Me.TabPage5.Controls.Add(Me.Rs485NumericUpDown1)
        Me.TabPage5.Controls.Add(Me.Rs485NumericUpDown2)
        Me.TabPage5.Controls.Add(Me.Rs485Label13)
        Me.TabPage5.Controls.Add(Me.Rs485Label12)
        Me.TabPage5.Controls.Add(Me.Rs485NumericUpDown3)
        Me.TabPage5.Controls.Add(Me.Rs485GroupBox2)
        Me.TabPage5.Controls.Add(Me.Rs485GroupBox1)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(1159, 564)
        Me.TabPage5.TabIndex = 7
        Me.TabPage5.Text = "TabPage5"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Rs485NumericUpDown4
        '
        Me.Rs485NumericUpDown4.Enabled = False
        Me.Rs485NumericUpDown4.Location = New System.Drawing.Point(325, 47)
        Me.Rs485NumericUpDown4.Maximum = New Decimal(New Integer() {1023, 0, 0, 0})
        Me.Rs485NumericUpDown4.Name = "Rs485NumericUpDown4"
        Me.Rs485NumericUpDown4.ReadOnly = True
        Me.Rs485NumericUpDown4.Size = New System.Drawing.Size(55, 20)
        Me.Rs485NumericUpDown4.TabIndex = 75
        '
        'Rs485Label11
        '
        Me.Rs485Label11.AutoSize = True
        Me.Rs485Label11.Location = New System.Drawing.Point(9, 13)
        Me.Rs485Label11.Name = "Rs485Label11"
        Me.Rs485Label11.Size = New System.Drawing.Size(111, 13)
        Me.Rs485Label11.TabIndex = 68
        Me.Rs485Label11.Text = "Giriş Başlangıç Adresi:"
        '
        'Rs485Label14
        '
        Me.Rs485Label14.AutoSize = True
        Me.Rs485Label14.Location = New System.Drawing.Point(206, 49)
        Me.Rs485Label14.Name = "Rs485Label14"
        Me.Rs485Label14.Size = New System.Drawing.Size(86, 13)
        Me.Rs485Label14.TabIndex = 74
        Me.Rs485Label14.Text = "Çıkış Son Adresi:"
        '
        'Rs485NumericUpDown1
        '
        Me.Rs485NumericUpDown1.Location = New System.Drawing.Point(128, 11)
        Me.Rs485NumericUpDown1.Maximum = New Decimal(New Integer() {1023, 0, 0, 0})
        Me.Rs485NumericUpDown1.Name = "Rs485NumericUpDown1"
        Me.Rs485NumericUpDown1.Size = New System.Drawing.Size(55, 20)
        Me.Rs485NumericUpDown1.TabIndex = 69
        '
        'Rs485NumericUpDown2
        '
        Me.Rs485NumericUpDown2.Enabled = False
        Me.Rs485NumericUpDown2.Location = New System.Drawing.Point(325, 11)
        Me.Rs485NumericUpDown2.Maximum = New Decimal(New Integer() {1023, 0, 0, 0})
        Me.Rs485NumericUpDown2.Name = "Rs485NumericUpDown2"
        Me.Rs485NumericUpDown2.ReadOnly = True
        Me.Rs485NumericUpDown2.Size = New System.Drawing.Size(55, 20)
        Me.Rs485NumericUpDown2.TabIndex = 73
        '
        'Rs485Label13
        '
        Me.Rs485Label13.AutoSize = True
        Me.Rs485Label13.Location = New System.Drawing.Point(9, 49)
        Me.Rs485Label13.Name = "Rs485Label13"
        Me.Rs485Label13.Size = New System.Drawing.Size(113, 13)
        Me.Rs485Label13.TabIndex = 70
        Me.Rs485Label13.Text = "Çıkış Başlangıç Adresi:"
        '
        'Rs485Label12
        '
        Me.Rs485Label12.AutoSize = True
        Me.Rs485Label12.Location = New System.Drawing.Point(206, 13)
        Me.Rs485Label12.Name = "Rs485Label12"
        Me.Rs485Label12.Size = New System.Drawing.Size(84, 13)
        Me.Rs485Label12.TabIndex = 72
        Me.Rs485Label12.Text = "Giriş Son Adresi:"
        '
        'Rs485NumericUpDown3
        '
        Me.Rs485NumericUpDown3.Location = New System.Drawing.Point(128, 47)
        Me.Rs485NumericUpDown3.Maximum = New Decimal(New Integer() {1023, 0, 0, 0})
        Me.Rs485NumericUpDown3.Name = "Rs485NumericUpDown3"
        Me.Rs485NumericUpDown3.Size = New System.Drawing.Size(55, 20)
        Me.Rs485NumericUpDown3.TabIndex = 71
        '
        'Rs485GroupBox2
        '
        Me.Rs485GroupBox2.Controls.Add(Me.Rs485Label18)
        Me.Rs485GroupBox2.Controls.Add(Me.Rs485Label17)
        Me.Rs485GroupBox2.Controls.Add(Me.Rs485CheckBox4)
        Me.Rs485GroupBox2.Controls.Add(Me.Rs485ComboBox10)
        Me.Rs485GroupBox2.Controls.Add(Me.Rs485ComboBox6)
        Me.Rs485GroupBox2.Controls.Add(Me.Rs485Label6)
        Me.Rs485GroupBox2.Controls.Add(Me.Rs485Label10)
        Me.Rs485GroupBox2.Controls.Add(Me.Rs485CheckBox2)
        Me.Rs485GroupBox2.Controls.Add(Me.Rs485ComboBox7)
        Me.Rs485GroupBox2.Controls.Add(Me.Rs485ComboBox9)
        Me.Rs485GroupBox2.Controls.Add(Me.Rs485Label7)
        Me.Rs485GroupBox2.Controls.Add(Me.Rs485ComboBox8)
        Me.Rs485GroupBox2.Controls.Add(Me.Rs485Label8)
        Me.Rs485GroupBox2.Controls.Add(Me.Rs485Label9)
        Me.Rs485GroupBox2.Location = New System.Drawing.Point(9, 194)
        Me.Rs485GroupBox2.Name = "Rs485GroupBox2"
        Me.Rs485GroupBox2.Size = New System.Drawing.Size(371, 114)
        Me.Rs485GroupBox2.TabIndex = 67
        Me.Rs485GroupBox2.TabStop = False
        Me.Rs485GroupBox2.Text = "Seri Port"
        '
        'Rs485Label18
        '
        Me.Rs485Label18.AutoSize = True
        Me.Rs485Label18.Location = New System.Drawing.Point(105, 43)
        Me.Rs485Label18.Name = "Rs485Label18"
        Me.Rs485Label18.Size = New System.Drawing.Size(94, 13)
        Me.Rs485Label18.TabIndex = 76
        Me.Rs485Label18.Text = "Send DB Address:"
        '
        'Rs485Label17
        '
        Me.Rs485Label17.AutoSize = True
        Me.Rs485Label17.Location = New System.Drawing.Point(105, 18)
        Me.Rs485Label17.Name = "Rs485Label17"
        Me.Rs485Label17.Size = New System.Drawing.Size(109, 13)
        Me.Rs485Label17.TabIndex = 75
        Me.Rs485Label17.Text = "Receive DB Address:"
        '
        'Rs485CheckBox4
        '
        Me.Rs485CheckBox4.AutoSize = True
        Me.Rs485CheckBox4.Location = New System.Drawing.Point(16, 42)
        Me.Rs485CheckBox4.Name = "Rs485CheckBox4"
        Me.Rs485CheckBox4.Size = New System.Drawing.Size(57, 17)
        Me.Rs485CheckBox4.TabIndex = 69
        Me.Rs485CheckBox4.Text = "Crc 16"
        Me.Rs485CheckBox4.UseVisualStyleBackColor = True
        '
        'Rs485ComboBox10
        '
        Me.Rs485ComboBox10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Rs485ComboBox10.Enabled = False
        Me.Rs485ComboBox10.FormattingEnabled = True
        Me.Rs485ComboBox10.Items.AddRange(New Object() {"7", "8"})
        Me.Rs485ComboBox10.Location = New System.Drawing.Point(313, 84)
        Me.Rs485ComboBox10.Name = "Rs485ComboBox10"
        Me.Rs485ComboBox10.Size = New System.Drawing.Size(47, 21)
        Me.Rs485ComboBox10.TabIndex = 64
        '
        'Rs485ComboBox6
        '
        Me.Rs485ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Rs485ComboBox6.Enabled = False
        Me.Rs485ComboBox6.FormattingEnabled = True
        Me.Rs485ComboBox6.Items.AddRange(New Object() {"Rs 422", "Rs 485"})
        Me.Rs485ComboBox6.Location = New System.Drawing.Point(256, 40)
        Me.Rs485ComboBox6.Name = "Rs485ComboBox6"
        Me.Rs485ComboBox6.Size = New System.Drawing.Size(104, 21)
        Me.Rs485ComboBox6.TabIndex = 60
        '
        'Rs485Label6
        '
        Me.Rs485Label6.AutoSize = True
        Me.Rs485Label6.Location = New System.Drawing.Point(255, 24)
        Me.Rs485Label6.Name = "Rs485Label6"
        Me.Rs485Label6.Size = New System.Drawing.Size(83, 13)
        Me.Rs485Label6.TabIndex = 59
        Me.Rs485Label6.Text = "Rs482 / Rs485:"
        '
        'Rs485Label10
        '
        Me.Rs485Label10.AutoSize = True
        Me.Rs485Label10.Location = New System.Drawing.Point(312, 68)
        Me.Rs485Label10.Name = "Rs485Label10"
        Me.Rs485Label10.Size = New System.Drawing.Size(53, 13)
        Me.Rs485Label10.TabIndex = 63
        Me.Rs485Label10.Text = "Data Bits:"
        '
        'Rs485CheckBox2
        '
        Me.Rs485CheckBox2.AutoSize = True
        Me.Rs485CheckBox2.Location = New System.Drawing.Point(16, 17)
        Me.Rs485CheckBox2.Name = "Rs485CheckBox2"
        Me.Rs485CheckBox2.Size = New System.Drawing.Size(88, 17)
        Me.Rs485CheckBox2.TabIndex = 5
        Me.Rs485CheckBox2.Text = "Portu Aktif Et"
        Me.Rs485CheckBox2.UseVisualStyleBackColor = True
        '
        'Rs485ComboBox7
        '
        Me.Rs485ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Rs485ComboBox7.Enabled = False
        Me.Rs485ComboBox7.FormattingEnabled = True
        Me.Rs485ComboBox7.Location = New System.Drawing.Point(16, 84)
        Me.Rs485ComboBox7.Name = "Rs485ComboBox7"
        Me.Rs485ComboBox7.Size = New System.Drawing.Size(140, 21)
        Me.Rs485ComboBox7.TabIndex = 55
        '
        'Rs485ComboBox9
        '
        Me.Rs485ComboBox9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Rs485ComboBox9.Enabled = False
        Me.Rs485ComboBox9.FormattingEnabled = True
        Me.Rs485ComboBox9.Items.AddRange(New Object() {"1", "2"})
        Me.Rs485ComboBox9.Location = New System.Drawing.Point(256, 84)
        Me.Rs485ComboBox9.Name = "Rs485ComboBox9"
        Me.Rs485ComboBox9.Size = New System.Drawing.Size(47, 21)
        Me.Rs485ComboBox9.TabIndex = 62
        '
        'Rs485Label7
        '
        Me.Rs485Label7.AutoSize = True
        Me.Rs485Label7.Location = New System.Drawing.Point(13, 68)
        Me.Rs485Label7.Name = "Rs485Label7"
        Me.Rs485Label7.Size = New System.Drawing.Size(53, 13)
        Me.Rs485Label7.TabIndex = 53
        Me.Rs485Label7.Text = "Baudrate:"
        '
        'Rs485ComboBox8
        '
        Me.Rs485ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Rs485ComboBox8.Enabled = False
        Me.Rs485ComboBox8.FormattingEnabled = True
        Me.Rs485ComboBox8.Items.AddRange(New Object() {"Odd", "Even", "None"})
        Me.Rs485ComboBox8.Location = New System.Drawing.Point(165, 84)
        Me.Rs485ComboBox8.Name = "Rs485ComboBox8"
        Me.Rs485ComboBox8.Size = New System.Drawing.Size(81, 21)
        Me.Rs485ComboBox8.TabIndex = 56
        '
        'Rs485Label8
        '
        Me.Rs485Label8.AutoSize = True
        Me.Rs485Label8.Location = New System.Drawing.Point(165, 68)
        Me.Rs485Label8.Name = "Rs485Label8"
        Me.Rs485Label8.Size = New System.Drawing.Size(36, 13)
        Me.Rs485Label8.TabIndex = 54
        Me.Rs485Label8.Text = "Parity:"
        '
        'Rs485Label9
        '
        Me.Rs485Label9.AutoSize = True
        Me.Rs485Label9.Location = New System.Drawing.Point(255, 68)
        Me.Rs485Label9.Name = "Rs485Label9"
        Me.Rs485Label9.Size = New System.Drawing.Size(52, 13)
        Me.Rs485Label9.TabIndex = 61
        Me.Rs485Label9.Text = "Stop Bits:"
        '
        'Rs485GroupBox1
        '
        Me.Rs485GroupBox1.Controls.Add(Me.Rs485Label16)
        Me.Rs485GroupBox1.Controls.Add(Me.Rs485Label15)
        Me.Rs485GroupBox1.Controls.Add(Me.Rs485CheckBox3)
        Me.Rs485GroupBox1.Controls.Add(Me.Rs485ComboBox5)
        Me.Rs485GroupBox1.Controls.Add(Me.Rs485ComboBox1)
        Me.Rs485GroupBox1.Controls.Add(Me.Rs485Label1)
        Me.Rs485GroupBox1.Controls.Add(Me.Rs485Label5)
        Me.Rs485GroupBox1.Controls.Add(Me.Rs485CheckBox1)
        Me.Rs485GroupBox1.Controls.Add(Me.Rs485ComboBox2)
        Me.Rs485GroupBox1.Controls.Add(Me.Rs485ComboBox4)
        Me.Rs485GroupBox1.Controls.Add(Me.Rs485Label2)
        Me.Rs485GroupBox1.Controls.Add(Me.Rs485ComboBox3)
        Me.Rs485GroupBox1.Controls.Add(Me.Rs485Label3)
        Me.Rs485GroupBox1.Controls.Add(Me.Rs485Label4)
        Me.Rs485GroupBox1.Location = New System.Drawing.Point(9, 73)
        Me.Rs485GroupBox1.Name = "Rs485GroupBox1"
        Me.Rs485GroupBox1.Size = New System.Drawing.Size(371, 115)
        Me.Rs485GroupBox1.TabIndex = 49
        Me.Rs485GroupBox1.TabStop = False
        Me.Rs485GroupBox1.Text = "Seri Port"
        '
        'Rs485Label16
        '
        Me.Rs485Label16.AutoSize = True
        Me.Rs485Label16.Location = New System.Drawing.Point(105, 43)
        Me.Rs485Label16.Name = "Rs485Label16"
        Me.Rs485Label16.Size = New System.Drawing.Size(94, 13)
        Me.Rs485Label16.TabIndex = 74
        Me.Rs485Label16.Text = "Send DB Address:"
        '
        'Rs485Label15
        '
        Me.Rs485Label15.AutoSize = True
        Me.Rs485Label15.Location = New System.Drawing.Point(105, 18)
        Me.Rs485Label15.Name = "Rs485Label15"
        Me.Rs485Label15.Size = New System.Drawing.Size(109, 13)
        Me.Rs485Label15.TabIndex = 73
        Me.Rs485Label15.Text = "Receive DB Address:"
        '
        'Rs485CheckBox3
        '
        Me.Rs485CheckBox3.AutoSize = True
        Me.Rs485CheckBox3.Location = New System.Drawing.Point(16, 42)
        Me.Rs485CheckBox3.Name = "Rs485CheckBox3"
        Me.Rs485CheckBox3.Size = New System.Drawing.Size(57, 17)
        Me.Rs485CheckBox3.TabIndex = 67
        Me.Rs485CheckBox3.Text = "Crc 16"
        Me.Rs485CheckBox3.UseVisualStyleBackColor = True
        '
        'Rs485ComboBox5
        '
        Me.Rs485ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Rs485ComboBox5.Enabled = False
        Me.Rs485ComboBox5.FormattingEnabled = True
        Me.Rs485ComboBox5.Items.AddRange(New Object() {"7", "8"})
        Me.Rs485ComboBox5.Location = New System.Drawing.Point(313, 84)
        Me.Rs485ComboBox5.Name = "Rs485ComboBox5"
        Me.Rs485ComboBox5.Size = New System.Drawing.Size(47, 21)
        Me.Rs485ComboBox5.TabIndex = 64
        '
        'Rs485ComboBox1
        '
        Me.Rs485ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Rs485ComboBox1.Enabled = False
        Me.Rs485ComboBox1.FormattingEnabled = True
        Me.Rs485ComboBox1.Items.AddRange(New Object() {"Rs 422", "Rs 485"})
        Me.Rs485ComboBox1.Location = New System.Drawing.Point(256, 39)
        Me.Rs485ComboBox1.Name = "Rs485ComboBox1"
        Me.Rs485ComboBox1.Size = New System.Drawing.Size(104, 21)
        Me.Rs485ComboBox1.TabIndex = 60
        '
        'Rs485Label1
        '
        Me.Rs485Label1.AutoSize = True
        Me.Rs485Label1.Location = New System.Drawing.Point(255, 23)
        Me.Rs485Label1.Name = "Rs485Label1"
        Me.Rs485Label1.Size = New System.Drawing.Size(83, 13)
        Me.Rs485Label1.TabIndex = 59
        Me.Rs485Label1.Text = "Rs482 / Rs485:"
        '
        'Rs485Label5
        '
        Me.Rs485Label5.AutoSize = True
        Me.Rs485Label5.Location = New System.Drawing.Point(312, 68)
        Me.Rs485Label5.Name = "Rs485Label5"
        Me.Rs485Label5.Size = New System.Drawing.Size(53, 13)
        Me.Rs485Label5.TabIndex = 63
        Me.Rs485Label5.Text = "Data Bits:"
        '
        'Rs485CheckBox1
        '
        Me.Rs485CheckBox1.AutoSize = True
        Me.Rs485CheckBox1.Location = New System.Drawing.Point(16, 17)
        Me.Rs485CheckBox1.Name = "Rs485CheckBox1"
        Me.Rs485CheckBox1.Size = New System.Drawing.Size(88, 17)
        Me.Rs485CheckBox1.TabIndex = 5
        Me.Rs485CheckBox1.Text = "Portu Aktif Et"
        Me.Rs485CheckBox1.UseVisualStyleBackColor = True
        '
        'Rs485ComboBox2
        '
        Me.Rs485ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Rs485ComboBox2.Enabled = False
        Me.Rs485ComboBox2.FormattingEnabled = True
        Me.Rs485ComboBox2.Location = New System.Drawing.Point(16, 84)
        Me.Rs485ComboBox2.Name = "Rs485ComboBox2"
        Me.Rs485ComboBox2.Size = New System.Drawing.Size(140, 21)
        Me.Rs485ComboBox2.TabIndex = 55
        '
        'Rs485ComboBox4
        '
        Me.Rs485ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Rs485ComboBox4.Enabled = False
        Me.Rs485ComboBox4.FormattingEnabled = True
        Me.Rs485ComboBox4.Items.AddRange(New Object() {"1", "2"})
        Me.Rs485ComboBox4.Location = New System.Drawing.Point(256, 84)
        Me.Rs485ComboBox4.Name = "Rs485ComboBox4"
        Me.Rs485ComboBox4.Size = New System.Drawing.Size(47, 21)
        Me.Rs485ComboBox4.TabIndex = 62
        '
        'Rs485Label2
        '
        Me.Rs485Label2.AutoSize = True
        Me.Rs485Label2.Location = New System.Drawing.Point(13, 68)
        Me.Rs485Label2.Name = "Rs485Label2"
        Me.Rs485Label2.Size = New System.Drawing.Size(53, 13)
        Me.Rs485Label2.TabIndex = 53
        Me.Rs485Label2.Text = "Baudrate:"
        '
        'Rs485ComboBox3
        '
        Me.Rs485ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Rs485ComboBox3.Enabled = False
        Me.Rs485ComboBox3.FormattingEnabled = True
        Me.Rs485ComboBox3.Items.AddRange(New Object() {"Odd", "Even", "None"})
        Me.Rs485ComboBox3.Location = New System.Drawing.Point(165, 84)
        Me.Rs485ComboBox3.Name = "Rs485ComboBox3"
        Me.Rs485ComboBox3.Size = New System.Drawing.Size(81, 21)
        Me.Rs485ComboBox3.TabIndex = 56
        '
        'Rs485Label3
        '
        Me.Rs485Label3.AutoSize = True
        Me.Rs485Label3.Location = New System.Drawing.Point(165, 68)
        Me.Rs485Label3.Name = "Rs485Label3"
        Me.Rs485Label3.Size = New System.Drawing.Size(36, 13)
        Me.Rs485Label3.TabIndex = 54
        Me.Rs485Label3.Text = "Parity:"
        '
        'Rs485Label4
        '
        Me.Rs485Label4.AutoSize = True
        Me.Rs485Label4.Location = New System.Drawing.Point(255, 68)
        Me.Rs485Label4.Name = "Rs485Label4"
        Me.Rs485Label4.Size = New System.Drawing.Size(52, 13)
        Me.Rs485Label4.TabIndex = 61
        Me.Rs485Label4.Text = "Stop Bits:"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Panel3)
        Me.TabPage6.Controls.Add(Me.GroupBox9)
        Me.TabPage6.Controls.Add(Me.GroupBox8)
        Me.TabPage6.Controls.Add(Me.GroupBox7)
        Me.TabPage6.Controls.Add(Me.GroupBox6)
        Me.TabPage6.Controls.Add(Me.GroupBox3)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(1159, 564)
        Me.TabPage6.TabIndex = 8
        Me.TabPage6.Text = "TabPage6"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.AutoScroll = True
        Me.Panel3.Controls.Add(Me.GroupBox24)
        Me.Panel3.Controls.Add(Me.GroupBox23)
        Me.Panel3.Controls.Add(Me.GroupBox22)
        Me.Panel3.Controls.Add(Me.GroupBox21)
        Me.Panel3.Controls.Add(Me.GroupBox20)
        Me.Panel3.Controls.Add(Me.GroupBox13)
        Me.Panel3.Controls.Add(Me.GroupBox4)
        Me.Panel3.Location = New System.Drawing.Point(645, 6)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(337, 503)
        Me.Panel3.TabIndex = 58
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.SelecTableAdr_IO15)
        Me.GroupBox24.Controls.Add(Me.SelecTable_IO15)
        Me.GroupBox24.Controls.Add(Me.Label152)
        Me.GroupBox24.Controls.Add(Me.SelecTableAdr_IO7)
        Me.GroupBox24.Controls.Add(Me.SelecTable_IO7)
        Me.GroupBox24.Controls.Add(Me.Label153)
        Me.GroupBox24.Controls.Add(Me.SelecTableAdr_IO14)
        Me.GroupBox24.Controls.Add(Me.SelecTable_IO14)
        Me.GroupBox24.Controls.Add(Me.Label155)
        Me.GroupBox24.Controls.Add(Me.SelecTableAdr_IO6)
        Me.GroupBox24.Controls.Add(Me.SelecTable_IO6)
        Me.GroupBox24.Controls.Add(Me.Label156)
        Me.GroupBox24.Controls.Add(Me.SelecTableAdr_IO13)
        Me.GroupBox24.Controls.Add(Me.SelecTable_IO13)
        Me.GroupBox24.Controls.Add(Me.Label143)
        Me.GroupBox24.Controls.Add(Me.SelecTableAdr_IO5)
        Me.GroupBox24.Controls.Add(Me.SelecTable_IO5)
        Me.GroupBox24.Controls.Add(Me.Label144)
        Me.GroupBox24.Controls.Add(Me.SelecTableAdr_IO12)
        Me.GroupBox24.Controls.Add(Me.SelecTable_IO12)
        Me.GroupBox24.Controls.Add(Me.Label145)
        Me.GroupBox24.Controls.Add(Me.SelecTableAdr_IO4)
        Me.GroupBox24.Controls.Add(Me.SelecTable_IO4)
        Me.GroupBox24.Controls.Add(Me.Label146)
        Me.GroupBox24.Controls.Add(Me.SelecTableAdr_IO11)
        Me.GroupBox24.Controls.Add(Me.SelecTable_IO11)
        Me.GroupBox24.Controls.Add(Me.Label147)
        Me.GroupBox24.Controls.Add(Me.SelecTableAdr_IO3)
        Me.GroupBox24.Controls.Add(Me.SelecTable_IO3)
        Me.GroupBox24.Controls.Add(Me.Label148)
        Me.GroupBox24.Controls.Add(Me.SelecTableAdr_IO10)
        Me.GroupBox24.Controls.Add(Me.SelecTable_IO10)
        Me.GroupBox24.Controls.Add(Me.Label141)
        Me.GroupBox24.Controls.Add(Me.SelecTableAdr_IO2)
        Me.GroupBox24.Controls.Add(Me.SelecTable_IO2)
        Me.GroupBox24.Controls.Add(Me.Label142)
        Me.GroupBox24.Controls.Add(Me.SelecTableAdr_IO9)
        Me.GroupBox24.Controls.Add(Me.SelecTable_IO9)
        Me.GroupBox24.Controls.Add(Me.Label139)
        Me.GroupBox24.Controls.Add(Me.SelecTableAdr_IO1)
        Me.GroupBox24.Controls.Add(Me.SelecTable_IO1)
        Me.GroupBox24.Controls.Add(Me.Label140)
        Me.GroupBox24.Controls.Add(Me.SelecTableAdr_IO8)
        Me.GroupBox24.Controls.Add(Me.SelecTable_IO8)
        Me.GroupBox24.Controls.Add(Me.Label33)
        Me.GroupBox24.Controls.Add(Me.SelecTableAdr_IO0)
        Me.GroupBox24.Controls.Add(Me.SelecTable_IO0)
        Me.GroupBox24.Controls.Add(Me.Label154)
        Me.GroupBox24.Location = New System.Drawing.Point(3, 1186)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(313, 230)
        Me.GroupBox24.TabIndex = 119
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Text = "Seçilebilir IO:"
        '
        'SelecTableAdr_IO15
        '
        Me.SelecTableAdr_IO15.Enabled = False
        Me.SelecTableAdr_IO15.Location = New System.Drawing.Point(254, 199)
        Me.SelecTableAdr_IO15.Name = "SelecTableAdr_IO15"
        Me.SelecTableAdr_IO15.ReadOnly = True
        Me.SelecTableAdr_IO15.Size = New System.Drawing.Size(53, 20)
        Me.SelecTableAdr_IO15.TabIndex = 104
        '
        'SelecTable_IO15
        '
        Me.SelecTable_IO15.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SelecTable_IO15.DropDownWidth = 100
        Me.SelecTable_IO15.FormattingEnabled = True
        Me.SelecTable_IO15.Items.AddRange(New Object() {"INP", "OUT"})
        Me.SelecTable_IO15.Location = New System.Drawing.Point(205, 199)
        Me.SelecTable_IO15.Name = "SelecTable_IO15"
        Me.SelecTable_IO15.Size = New System.Drawing.Size(47, 21)
        Me.SelecTable_IO15.TabIndex = 103
        '
        'Label152
        '
        Me.Label152.AutoSize = True
        Me.Label152.Location = New System.Drawing.Point(164, 202)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(36, 13)
        Me.Label152.TabIndex = 102
        Me.Label152.Text = "PE12:"
        '
        'SelecTableAdr_IO7
        '
        Me.SelecTableAdr_IO7.Enabled = False
        Me.SelecTableAdr_IO7.Location = New System.Drawing.Point(96, 199)
        Me.SelecTableAdr_IO7.Name = "SelecTableAdr_IO7"
        Me.SelecTableAdr_IO7.ReadOnly = True
        Me.SelecTableAdr_IO7.Size = New System.Drawing.Size(53, 20)
        Me.SelecTableAdr_IO7.TabIndex = 101
        '
        'SelecTable_IO7
        '
        Me.SelecTable_IO7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SelecTable_IO7.DropDownWidth = 100
        Me.SelecTable_IO7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.SelecTable_IO7.FormattingEnabled = True
        Me.SelecTable_IO7.Items.AddRange(New Object() {"INP", "OUT"})
        Me.SelecTable_IO7.Location = New System.Drawing.Point(47, 199)
        Me.SelecTable_IO7.Name = "SelecTable_IO7"
        Me.SelecTable_IO7.Size = New System.Drawing.Size(47, 21)
        Me.SelecTable_IO7.TabIndex = 100
        '
        'Label153
        '
        Me.Label153.AutoSize = True
        Me.Label153.Location = New System.Drawing.Point(6, 202)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(37, 13)
        Me.Label153.TabIndex = 99
        Me.Label153.Text = "PD00:"
        '
        'SelecTableAdr_IO14
        '
        Me.SelecTableAdr_IO14.Enabled = False
        Me.SelecTableAdr_IO14.Location = New System.Drawing.Point(254, 173)
        Me.SelecTableAdr_IO14.Name = "SelecTableAdr_IO14"
        Me.SelecTableAdr_IO14.ReadOnly = True
        Me.SelecTableAdr_IO14.Size = New System.Drawing.Size(53, 20)
        Me.SelecTableAdr_IO14.TabIndex = 98
        '
        'SelecTable_IO14
        '
        Me.SelecTable_IO14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SelecTable_IO14.DropDownWidth = 100
        Me.SelecTable_IO14.FormattingEnabled = True
        Me.SelecTable_IO14.Items.AddRange(New Object() {"INP", "OUT"})
        Me.SelecTable_IO14.Location = New System.Drawing.Point(205, 173)
        Me.SelecTable_IO14.Name = "SelecTable_IO14"
        Me.SelecTable_IO14.Size = New System.Drawing.Size(47, 21)
        Me.SelecTable_IO14.TabIndex = 97
        '
        'Label155
        '
        Me.Label155.AutoSize = True
        Me.Label155.Location = New System.Drawing.Point(164, 176)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.Size(36, 13)
        Me.Label155.TabIndex = 96
        Me.Label155.Text = "PE11:"
        '
        'SelecTableAdr_IO6
        '
        Me.SelecTableAdr_IO6.Enabled = False
        Me.SelecTableAdr_IO6.Location = New System.Drawing.Point(96, 173)
        Me.SelecTableAdr_IO6.Name = "SelecTableAdr_IO6"
        Me.SelecTableAdr_IO6.ReadOnly = True
        Me.SelecTableAdr_IO6.Size = New System.Drawing.Size(53, 20)
        Me.SelecTableAdr_IO6.TabIndex = 95
        '
        'SelecTable_IO6
        '
        Me.SelecTable_IO6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SelecTable_IO6.DropDownWidth = 100
        Me.SelecTable_IO6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.SelecTable_IO6.FormattingEnabled = True
        Me.SelecTable_IO6.Items.AddRange(New Object() {"INP", "OUT"})
        Me.SelecTable_IO6.Location = New System.Drawing.Point(47, 173)
        Me.SelecTable_IO6.Name = "SelecTable_IO6"
        Me.SelecTable_IO6.Size = New System.Drawing.Size(47, 21)
        Me.SelecTable_IO6.TabIndex = 94
        '
        'Label156
        '
        Me.Label156.AutoSize = True
        Me.Label156.Location = New System.Drawing.Point(6, 176)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.Size(36, 13)
        Me.Label156.TabIndex = 93
        Me.Label156.Text = "PC12:"
        '
        'SelecTableAdr_IO13
        '
        Me.SelecTableAdr_IO13.Enabled = False
        Me.SelecTableAdr_IO13.Location = New System.Drawing.Point(254, 147)
        Me.SelecTableAdr_IO13.Name = "SelecTableAdr_IO13"
        Me.SelecTableAdr_IO13.ReadOnly = True
        Me.SelecTableAdr_IO13.Size = New System.Drawing.Size(53, 20)
        Me.SelecTableAdr_IO13.TabIndex = 92
        '
        'SelecTable_IO13
        '
        Me.SelecTable_IO13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SelecTable_IO13.DropDownWidth = 100
        Me.SelecTable_IO13.FormattingEnabled = True
        Me.SelecTable_IO13.Items.AddRange(New Object() {"INP", "OUT"})
        Me.SelecTable_IO13.Location = New System.Drawing.Point(205, 147)
        Me.SelecTable_IO13.Name = "SelecTable_IO13"
        Me.SelecTable_IO13.Size = New System.Drawing.Size(47, 21)
        Me.SelecTable_IO13.TabIndex = 91
        '
        'Label143
        '
        Me.Label143.AutoSize = True
        Me.Label143.Location = New System.Drawing.Point(164, 150)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(37, 13)
        Me.Label143.TabIndex = 90
        Me.Label143.Text = "PD15:"
        '
        'SelecTableAdr_IO5
        '
        Me.SelecTableAdr_IO5.Enabled = False
        Me.SelecTableAdr_IO5.Location = New System.Drawing.Point(96, 147)
        Me.SelecTableAdr_IO5.Name = "SelecTableAdr_IO5"
        Me.SelecTableAdr_IO5.ReadOnly = True
        Me.SelecTableAdr_IO5.Size = New System.Drawing.Size(53, 20)
        Me.SelecTableAdr_IO5.TabIndex = 89
        '
        'SelecTable_IO5
        '
        Me.SelecTable_IO5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SelecTable_IO5.DropDownWidth = 100
        Me.SelecTable_IO5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.SelecTable_IO5.FormattingEnabled = True
        Me.SelecTable_IO5.Items.AddRange(New Object() {"INP", "OUT"})
        Me.SelecTable_IO5.Location = New System.Drawing.Point(47, 147)
        Me.SelecTable_IO5.Name = "SelecTable_IO5"
        Me.SelecTable_IO5.Size = New System.Drawing.Size(47, 21)
        Me.SelecTable_IO5.TabIndex = 88
        '
        'Label144
        '
        Me.Label144.AutoSize = True
        Me.Label144.Location = New System.Drawing.Point(6, 150)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(36, 13)
        Me.Label144.TabIndex = 87
        Me.Label144.Text = "PC11:"
        '
        'SelecTableAdr_IO12
        '
        Me.SelecTableAdr_IO12.Enabled = False
    End Sub

End Class
