Partial Public Class PlcHardDialog
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        '
        'SelecTableAdr_IO12
        '
        Me.SelecTableAdr_IO12.Location = New System.Drawing.Point(254, 121)
        Me.SelecTableAdr_IO12.Name = "SelecTableAdr_IO12"
        Me.SelecTableAdr_IO12.ReadOnly = True
        Me.SelecTableAdr_IO12.Size = New System.Drawing.Size(53, 20)
        Me.SelecTableAdr_IO12.TabIndex = 86
        '
        'SelecTable_IO12
        '
        Me.SelecTable_IO12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SelecTable_IO12.DropDownWidth = 100
        Me.SelecTable_IO12.FormattingEnabled = True
        Me.SelecTable_IO12.Items.AddRange(New Object() {"INP", "OUT"})
        Me.SelecTable_IO12.Location = New System.Drawing.Point(205, 121)
        Me.SelecTable_IO12.Name = "SelecTable_IO12"
        Me.SelecTable_IO12.Size = New System.Drawing.Size(47, 21)
        Me.SelecTable_IO12.TabIndex = 85
        '
        'Label145
        '
        Me.Label145.AutoSize = True
        Me.Label145.Location = New System.Drawing.Point(164, 124)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(37, 13)
        Me.Label145.TabIndex = 84
        Me.Label145.Text = "PD14:"
        '
        'SelecTableAdr_IO4
        '
        Me.SelecTableAdr_IO4.Enabled = False
        Me.SelecTableAdr_IO4.Location = New System.Drawing.Point(96, 121)
        Me.SelecTableAdr_IO4.Name = "SelecTableAdr_IO4"
        Me.SelecTableAdr_IO4.ReadOnly = True
        Me.SelecTableAdr_IO4.Size = New System.Drawing.Size(53, 20)
        Me.SelecTableAdr_IO4.TabIndex = 83
        '
        'SelecTable_IO4
        '
        Me.SelecTable_IO4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SelecTable_IO4.DropDownWidth = 100
        Me.SelecTable_IO4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.SelecTable_IO4.FormattingEnabled = True
        Me.SelecTable_IO4.Items.AddRange(New Object() {"INP", "OUT"})
        Me.SelecTable_IO4.Location = New System.Drawing.Point(47, 121)
        Me.SelecTable_IO4.Name = "SelecTable_IO4"
        Me.SelecTable_IO4.Size = New System.Drawing.Size(47, 21)
        Me.SelecTable_IO4.TabIndex = 82
        '
        'Label146
        '
        Me.Label146.AutoSize = True
        Me.Label146.Location = New System.Drawing.Point(6, 124)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(36, 13)
        Me.Label146.TabIndex = 81
        Me.Label146.Text = "PC10:"
        '
        'SelecTableAdr_IO11
        '
        Me.SelecTableAdr_IO11.Enabled = False
        Me.SelecTableAdr_IO11.Location = New System.Drawing.Point(254, 95)
        Me.SelecTableAdr_IO11.Name = "SelecTableAdr_IO11"
        Me.SelecTableAdr_IO11.ReadOnly = True
        Me.SelecTableAdr_IO11.Size = New System.Drawing.Size(53, 20)
        Me.SelecTableAdr_IO11.TabIndex = 80
        '
        'SelecTable_IO11
        '
        Me.SelecTable_IO11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SelecTable_IO11.DropDownWidth = 100
        Me.SelecTable_IO11.FormattingEnabled = True
        Me.SelecTable_IO11.Items.AddRange(New Object() {"INP", "OUT"})
        Me.SelecTable_IO11.Location = New System.Drawing.Point(205, 95)
        Me.SelecTable_IO11.Name = "SelecTable_IO11"
        Me.SelecTable_IO11.Size = New System.Drawing.Size(47, 21)
        Me.SelecTable_IO11.TabIndex = 79
        '
        'Label147
        '
        Me.Label147.AutoSize = True
        Me.Label147.Location = New System.Drawing.Point(164, 98)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(37, 13)
        Me.Label147.TabIndex = 78
        Me.Label147.Text = "PD04:"
        '
        'SelecTableAdr_IO3
        '
        Me.SelecTableAdr_IO3.Enabled = False
        Me.SelecTableAdr_IO3.Location = New System.Drawing.Point(96, 95)
        Me.SelecTableAdr_IO3.Name = "SelecTableAdr_IO3"
        Me.SelecTableAdr_IO3.ReadOnly = True
        Me.SelecTableAdr_IO3.Size = New System.Drawing.Size(53, 20)
        Me.SelecTableAdr_IO3.TabIndex = 77
        '
        'SelecTable_IO3
        '
        Me.SelecTable_IO3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SelecTable_IO3.DropDownWidth = 100
        Me.SelecTable_IO3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.SelecTable_IO3.FormattingEnabled = True
        Me.SelecTable_IO3.Items.AddRange(New Object() {"INP", "OUT"})
        Me.SelecTable_IO3.Location = New System.Drawing.Point(47, 95)
        Me.SelecTable_IO3.Name = "SelecTable_IO3"
        Me.SelecTable_IO3.Size = New System.Drawing.Size(47, 21)
        Me.SelecTable_IO3.TabIndex = 76
        '
        'Label148
        '
        Me.Label148.AutoSize = True
        Me.Label148.Location = New System.Drawing.Point(6, 98)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(36, 13)
        Me.Label148.TabIndex = 75
        Me.Label148.Text = "PC09:"
        '
        'SelecTableAdr_IO10
        '
        Me.SelecTableAdr_IO10.Enabled = False
        Me.SelecTableAdr_IO10.Location = New System.Drawing.Point(254, 69)
        Me.SelecTableAdr_IO10.Name = "SelecTableAdr_IO10"
        Me.SelecTableAdr_IO10.ReadOnly = True
        Me.SelecTableAdr_IO10.Size = New System.Drawing.Size(53, 20)
        Me.SelecTableAdr_IO10.TabIndex = 74
        '
        'SelecTable_IO10
        '
        Me.SelecTable_IO10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SelecTable_IO10.DropDownWidth = 100
        Me.SelecTable_IO10.FormattingEnabled = True
        Me.SelecTable_IO10.Items.AddRange(New Object() {"INP", "OUT"})
        Me.SelecTable_IO10.Location = New System.Drawing.Point(205, 69)
        Me.SelecTable_IO10.Name = "SelecTable_IO10"
        Me.SelecTable_IO10.Size = New System.Drawing.Size(47, 21)
        Me.SelecTable_IO10.TabIndex = 73
        '
        'Label141
        '
        Me.Label141.AutoSize = True
        Me.Label141.Location = New System.Drawing.Point(164, 72)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(37, 13)
        Me.Label141.TabIndex = 72
        Me.Label141.Text = "PD03:"
        '
        'SelecTableAdr_IO2
        '
        Me.SelecTableAdr_IO2.Enabled = False
        Me.SelecTableAdr_IO2.Location = New System.Drawing.Point(96, 69)
        Me.SelecTableAdr_IO2.Name = "SelecTableAdr_IO2"
        Me.SelecTableAdr_IO2.ReadOnly = True
        Me.SelecTableAdr_IO2.Size = New System.Drawing.Size(53, 20)
        Me.SelecTableAdr_IO2.TabIndex = 71
        '
        'SelecTable_IO2
        '
        Me.SelecTable_IO2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SelecTable_IO2.DropDownWidth = 100
        Me.SelecTable_IO2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.SelecTable_IO2.FormattingEnabled = True
        Me.SelecTable_IO2.Items.AddRange(New Object() {"INP", "OUT"})
        Me.SelecTable_IO2.Location = New System.Drawing.Point(47, 69)
        Me.SelecTable_IO2.Name = "SelecTable_IO2"
        Me.SelecTable_IO2.Size = New System.Drawing.Size(47, 21)
        Me.SelecTable_IO2.TabIndex = 70
        '
        'Label142
        '
        Me.Label142.AutoSize = True
        Me.Label142.Location = New System.Drawing.Point(6, 72)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(36, 13)
        Me.Label142.TabIndex = 69
        Me.Label142.Text = "PC08:"
        '
        'SelecTableAdr_IO9
        '
        Me.SelecTableAdr_IO9.Enabled = False
        Me.SelecTableAdr_IO9.Location = New System.Drawing.Point(254, 43)
        Me.SelecTableAdr_IO9.Name = "SelecTableAdr_IO9"
        Me.SelecTableAdr_IO9.ReadOnly = True
        Me.SelecTableAdr_IO9.Size = New System.Drawing.Size(53, 20)
        Me.SelecTableAdr_IO9.TabIndex = 68
        '
        'SelecTable_IO9
        '
        Me.SelecTable_IO9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SelecTable_IO9.DropDownWidth = 100
        Me.SelecTable_IO9.FormattingEnabled = True
        Me.SelecTable_IO9.Items.AddRange(New Object() {"INP", "OUT"})
        Me.SelecTable_IO9.Location = New System.Drawing.Point(205, 43)
        Me.SelecTable_IO9.Name = "SelecTable_IO9"
        Me.SelecTable_IO9.Size = New System.Drawing.Size(47, 21)
        Me.SelecTable_IO9.TabIndex = 67
        '
        'Label139
        '
        Me.Label139.AutoSize = True
        Me.Label139.Location = New System.Drawing.Point(164, 46)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(37, 13)
        Me.Label139.TabIndex = 66
        Me.Label139.Text = "PD02:"
        '
        'SelecTableAdr_IO1
        '
        Me.SelecTableAdr_IO1.Enabled = False
        Me.SelecTableAdr_IO1.Location = New System.Drawing.Point(96, 43)
        Me.SelecTableAdr_IO1.Name = "SelecTableAdr_IO1"
        Me.SelecTableAdr_IO1.ReadOnly = True
        Me.SelecTableAdr_IO1.Size = New System.Drawing.Size(53, 20)
        Me.SelecTableAdr_IO1.TabIndex = 65
        '
        'SelecTable_IO1
        '
        Me.SelecTable_IO1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SelecTable_IO1.DropDownWidth = 100
        Me.SelecTable_IO1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.SelecTable_IO1.FormattingEnabled = True
        Me.SelecTable_IO1.Items.AddRange(New Object() {"INP", "OUT"})
        Me.SelecTable_IO1.Location = New System.Drawing.Point(47, 43)
        Me.SelecTable_IO1.Name = "SelecTable_IO1"
        Me.SelecTable_IO1.Size = New System.Drawing.Size(47, 21)
        Me.SelecTable_IO1.TabIndex = 64
        '
        'Label140
        '
        Me.Label140.AutoSize = True
        Me.Label140.Location = New System.Drawing.Point(6, 46)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(36, 13)
        Me.Label140.TabIndex = 63
        Me.Label140.Text = "PA12:"
        '
        'SelecTableAdr_IO8
        '
        Me.SelecTableAdr_IO8.Enabled = False
        Me.SelecTableAdr_IO8.Location = New System.Drawing.Point(254, 17)
        Me.SelecTableAdr_IO8.Name = "SelecTableAdr_IO8"
        Me.SelecTableAdr_IO8.ReadOnly = True
        Me.SelecTableAdr_IO8.Size = New System.Drawing.Size(53, 20)
        Me.SelecTableAdr_IO8.TabIndex = 62
        '
        'SelecTable_IO8
        '
        Me.SelecTable_IO8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SelecTable_IO8.DropDownWidth = 100
        Me.SelecTable_IO8.FormattingEnabled = True
        Me.SelecTable_IO8.Items.AddRange(New Object() {"INP", "OUT"})
        Me.SelecTable_IO8.Location = New System.Drawing.Point(205, 17)
        Me.SelecTable_IO8.Name = "SelecTable_IO8"
        Me.SelecTable_IO8.Size = New System.Drawing.Size(47, 21)
        Me.SelecTable_IO8.TabIndex = 61
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(164, 20)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(37, 13)
        Me.Label33.TabIndex = 60
        Me.Label33.Text = "PD01:"
        '
        'SelecTableAdr_IO0
        '
        Me.SelecTableAdr_IO0.Enabled = False
        Me.SelecTableAdr_IO0.Location = New System.Drawing.Point(96, 17)
        Me.SelecTableAdr_IO0.Name = "SelecTableAdr_IO0"
        Me.SelecTableAdr_IO0.ReadOnly = True
        Me.SelecTableAdr_IO0.Size = New System.Drawing.Size(53, 20)
        Me.SelecTableAdr_IO0.TabIndex = 59
        '
        'SelecTable_IO0
        '
        Me.SelecTable_IO0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SelecTable_IO0.DropDownWidth = 100
        Me.SelecTable_IO0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.SelecTable_IO0.FormattingEnabled = True
        Me.SelecTable_IO0.Items.AddRange(New Object() {"INP", "OUT"})
        Me.SelecTable_IO0.Location = New System.Drawing.Point(47, 17)
        Me.SelecTable_IO0.Name = "SelecTable_IO0"
        Me.SelecTable_IO0.Size = New System.Drawing.Size(47, 21)
        Me.SelecTable_IO0.TabIndex = 56
        '
        'Label154
        '
        Me.Label154.AutoSize = True
        Me.Label154.Location = New System.Drawing.Point(6, 20)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(36, 13)
        Me.Label154.TabIndex = 11
        Me.Label154.Text = "PA11:"
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.AnOutStartNumeric)
        Me.GroupBox23.Controls.Add(Me.AnInpStartNumeric)
        Me.GroupBox23.Controls.Add(Me.AnOutEndNumeric)
        Me.GroupBox23.Controls.Add(Me.Label137)
        Me.GroupBox23.Controls.Add(Me.AnInpEndNumeric)
        Me.GroupBox23.Controls.Add(Me.Label138)
        Me.GroupBox23.Location = New System.Drawing.Point(3, 803)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(313, 70)
        Me.GroupBox23.TabIndex = 118
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Text = "Giriş ve Çıkış Adresleri"
        '
        'AnOutStartNumeric
        '
        Me.AnOutStartNumeric.Location = New System.Drawing.Point(190, 40)
        Me.AnOutStartNumeric.Maximum = New Decimal(New Integer() {1020, 0, 0, 0})
        Me.AnOutStartNumeric.Name = "AnOutStartNumeric"
        Me.AnOutStartNumeric.Size = New System.Drawing.Size(53, 20)
        Me.AnOutStartNumeric.TabIndex = 26
        '
        'AnInpStartNumeric
        '
        Me.AnInpStartNumeric.Location = New System.Drawing.Point(190, 15)
        Me.AnInpStartNumeric.Maximum = New Decimal(New Integer() {1020, 0, 0, 0})
        Me.AnInpStartNumeric.Name = "AnInpStartNumeric"
        Me.AnInpStartNumeric.Size = New System.Drawing.Size(53, 20)
        Me.AnInpStartNumeric.TabIndex = 25
        '
        'AnOutEndNumeric
        '
        Me.AnOutEndNumeric.Enabled = False
        Me.AnOutEndNumeric.Location = New System.Drawing.Point(249, 40)
        Me.AnOutEndNumeric.Maximum = New Decimal(New Integer() {1023, 0, 0, 0})
        Me.AnOutEndNumeric.Name = "AnOutEndNumeric"
        Me.AnOutEndNumeric.Size = New System.Drawing.Size(53, 20)
        Me.AnOutEndNumeric.TabIndex = 24
        '
        'Label137
        '
        Me.Label137.AutoSize = True
        Me.Label137.Location = New System.Drawing.Point(10, 45)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(113, 13)
        Me.Label137.TabIndex = 23
        Me.Label137.Text = "Çıkış Başlangıç Adresi:"
        '
        'AnInpEndNumeric
        '
        Me.AnInpEndNumeric.Enabled = False
        Me.AnInpEndNumeric.Location = New System.Drawing.Point(249, 15)
        Me.AnInpEndNumeric.Maximum = New Decimal(New Integer() {1023, 0, 0, 0})
        Me.AnInpEndNumeric.Name = "AnInpEndNumeric"
        Me.AnInpEndNumeric.Size = New System.Drawing.Size(53, 20)
        Me.AnInpEndNumeric.TabIndex = 22
        '
        'Label138
        '
        Me.Label138.AutoSize = True
        Me.Label138.Location = New System.Drawing.Point(10, 20)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(111, 13)
        Me.Label138.TabIndex = 21
        Me.Label138.Text = "Giriş Başlangıç Adresi:"
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.AQ1WordAdrTextBox)
        Me.GroupBox22.Controls.Add(Me.Label128)
        Me.GroupBox22.Controls.Add(Me.AQ0WordAdrTextBox)
        Me.GroupBox22.Controls.Add(Me.Label151)
        Me.GroupBox22.Location = New System.Drawing.Point(3, 1123)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(313, 57)
        Me.GroupBox22.TabIndex = 115
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "Analog Çıkışlar:"
        '
        'AQ1WordAdrTextBox
        '
        Me.AQ1WordAdrTextBox.Enabled = False
        Me.AQ1WordAdrTextBox.Location = New System.Drawing.Point(254, 23)
        Me.AQ1WordAdrTextBox.Name = "AQ1WordAdrTextBox"
        Me.AQ1WordAdrTextBox.ReadOnly = True
        Me.AQ1WordAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.AQ1WordAdrTextBox.TabIndex = 72
        '
        'Label128
        '
        Me.Label128.AutoSize = True
        Me.Label128.Location = New System.Drawing.Point(157, 26)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(81, 13)
        Me.Label128.TabIndex = 71
        Me.Label128.Text = "1. Kanal Adresi:"
        '
        'AQ0WordAdrTextBox
        '
        Me.AQ0WordAdrTextBox.Enabled = False
        Me.AQ0WordAdrTextBox.Location = New System.Drawing.Point(103, 23)
        Me.AQ0WordAdrTextBox.Name = "AQ0WordAdrTextBox"
        Me.AQ0WordAdrTextBox.ReadOnly = True
        Me.AQ0WordAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.AQ0WordAdrTextBox.TabIndex = 70
        '
        'Label151
        '
        Me.Label151.AutoSize = True
        Me.Label151.Location = New System.Drawing.Point(6, 26)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(81, 13)
        Me.Label151.TabIndex = 68
        Me.Label151.Text = "0. Kanal Adresi:"
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.Label120)
        Me.GroupBox21.Controls.Add(Me.DQ7TFrqAdrTextBox)
        Me.GroupBox21.Controls.Add(Me.Label121)
        Me.GroupBox21.Controls.Add(Me.DQ6TFrqAdrTextBox)
        Me.GroupBox21.Controls.Add(Me.Label122)
        Me.GroupBox21.Controls.Add(Me.DQ5TFrqAdrTextBox)
        Me.GroupBox21.Controls.Add(Me.Label123)
        Me.GroupBox21.Controls.Add(Me.DQ4TFrqAdrTextBox)
        Me.GroupBox21.Controls.Add(Me.Label124)
        Me.GroupBox21.Controls.Add(Me.DQ3TFrqAdrTextBox)
        Me.GroupBox21.Controls.Add(Me.Label125)
        Me.GroupBox21.Controls.Add(Me.DQ2TFrqAdrTextBox)
        Me.GroupBox21.Controls.Add(Me.Label126)
        Me.GroupBox21.Controls.Add(Me.DQ1TFrqAdrTextBox)
        Me.GroupBox21.Controls.Add(Me.Label127)
        Me.GroupBox21.Controls.Add(Me.DQ0TFrqAdrTextBox)
        Me.GroupBox21.Controls.Add(Me.Label96)
        Me.GroupBox21.Controls.Add(Me.Label97)
        Me.GroupBox21.Controls.Add(Me.DQ7TWordAdrTextBox)
        Me.GroupBox21.Controls.Add(Me.DQ7TipCombo)
        Me.GroupBox21.Controls.Add(Me.Label98)
        Me.GroupBox21.Controls.Add(Me.DQ7TBitAdrTextBox)
        Me.GroupBox21.Controls.Add(Me.Label99)
        Me.GroupBox21.Controls.Add(Me.Label100)
        Me.GroupBox21.Controls.Add(Me.DQ6TWordAdrTextBox)
        Me.GroupBox21.Controls.Add(Me.DQ6TipCombo)
        Me.GroupBox21.Controls.Add(Me.Label101)
        Me.GroupBox21.Controls.Add(Me.DQ6TBitAdrTextBox)
        Me.GroupBox21.Controls.Add(Me.Label102)
        Me.GroupBox21.Controls.Add(Me.Label103)
        Me.GroupBox21.Controls.Add(Me.DQ5TWordAdrTextBox)
        Me.GroupBox21.Controls.Add(Me.DQ5TipCombo)
        Me.GroupBox21.Controls.Add(Me.Label104)
        Me.GroupBox21.Controls.Add(Me.DQ5TBitAdrTextBox)
        Me.GroupBox21.Controls.Add(Me.Label105)
        Me.GroupBox21.Controls.Add(Me.Label106)
        Me.GroupBox21.Controls.Add(Me.DQ4TWordAdrTextBox)
        Me.GroupBox21.Controls.Add(Me.DQ4TipCombo)
        Me.GroupBox21.Controls.Add(Me.Label107)
        Me.GroupBox21.Controls.Add(Me.DQ4TBitAdrTextBox)
        Me.GroupBox21.Controls.Add(Me.Label108)
        Me.GroupBox21.Controls.Add(Me.Label109)
        Me.GroupBox21.Controls.Add(Me.DQ3TWordAdrTextBox)
        Me.GroupBox21.Controls.Add(Me.DQ3TipCombo)
        Me.GroupBox21.Controls.Add(Me.Label110)
        Me.GroupBox21.Controls.Add(Me.DQ3TBitAdrTextBox)
        Me.GroupBox21.Controls.Add(Me.Label111)
        Me.GroupBox21.Controls.Add(Me.Label112)
        Me.GroupBox21.Controls.Add(Me.DQ2TWordAdrTextBox)
        Me.GroupBox21.Controls.Add(Me.DQ2TipCombo)
        Me.GroupBox21.Controls.Add(Me.Label113)
        Me.GroupBox21.Controls.Add(Me.DQ2TBitAdrTextBox)
        Me.GroupBox21.Controls.Add(Me.Label114)
        Me.GroupBox21.Controls.Add(Me.Label115)
        Me.GroupBox21.Controls.Add(Me.DQ1TWordAdrTextBox)
        Me.GroupBox21.Controls.Add(Me.DQ1TipCombo)
        Me.GroupBox21.Controls.Add(Me.Label116)
        Me.GroupBox21.Controls.Add(Me.DQ1TBitAdrTextBox)
        Me.GroupBox21.Controls.Add(Me.Label117)
        Me.GroupBox21.Controls.Add(Me.Label118)
        Me.GroupBox21.Controls.Add(Me.DQ0TWordAdrTextBox)
        Me.GroupBox21.Controls.Add(Me.DQ0TipCombo)
        Me.GroupBox21.Controls.Add(Me.Label119)
        Me.GroupBox21.Controls.Add(Me.DQ0TBitAdrTextBox)
        Me.GroupBox21.Location = New System.Drawing.Point(3, 440)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(313, 358)
        Me.GroupBox21.TabIndex = 116
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "Dijital Çıkışlar:"
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.Location = New System.Drawing.Point(109, 312)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(70, 13)
        Me.Label120.TabIndex = 129
        Me.Label120.Text = "Frekans Adr.:"
        '
        'DQ7TFrqAdrTextBox
        '
        Me.DQ7TFrqAdrTextBox.Enabled = False
        Me.DQ7TFrqAdrTextBox.Location = New System.Drawing.Point(112, 328)
        Me.DQ7TFrqAdrTextBox.Name = "DQ7TFrqAdrTextBox"
        Me.DQ7TFrqAdrTextBox.ReadOnly = True
        Me.DQ7TFrqAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DQ7TFrqAdrTextBox.TabIndex = 128
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.Location = New System.Drawing.Point(109, 270)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(70, 13)
        Me.Label121.TabIndex = 127
        Me.Label121.Text = "Frekans Adr.:"
        '
        'DQ6TFrqAdrTextBox
        '
        Me.DQ6TFrqAdrTextBox.Enabled = False
        Me.DQ6TFrqAdrTextBox.Location = New System.Drawing.Point(112, 286)
        Me.DQ6TFrqAdrTextBox.Name = "DQ6TFrqAdrTextBox"
        Me.DQ6TFrqAdrTextBox.ReadOnly = True
        Me.DQ6TFrqAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DQ6TFrqAdrTextBox.TabIndex = 126
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Location = New System.Drawing.Point(109, 228)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(70, 13)
        Me.Label122.TabIndex = 125
        Me.Label122.Text = "Frekans Adr.:"
        '
        'DQ5TFrqAdrTextBox
        '
        Me.DQ5TFrqAdrTextBox.Enabled = False
        Me.DQ5TFrqAdrTextBox.Location = New System.Drawing.Point(112, 244)
        Me.DQ5TFrqAdrTextBox.Name = "DQ5TFrqAdrTextBox"
        Me.DQ5TFrqAdrTextBox.ReadOnly = True
        Me.DQ5TFrqAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DQ5TFrqAdrTextBox.TabIndex = 124
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.Location = New System.Drawing.Point(109, 186)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(70, 13)
        Me.Label123.TabIndex = 123
        Me.Label123.Text = "Frekans Adr.:"
        '
        'DQ4TFrqAdrTextBox
        '
        Me.DQ4TFrqAdrTextBox.Enabled = False
        Me.DQ4TFrqAdrTextBox.Location = New System.Drawing.Point(112, 202)
        Me.DQ4TFrqAdrTextBox.Name = "DQ4TFrqAdrTextBox"
        Me.DQ4TFrqAdrTextBox.ReadOnly = True
        Me.DQ4TFrqAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DQ4TFrqAdrTextBox.TabIndex = 122
        '
        'Label124
        '
        Me.Label124.AutoSize = True
        Me.Label124.Location = New System.Drawing.Point(109, 144)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(70, 13)
        Me.Label124.TabIndex = 121
        Me.Label124.Text = "Frekans Adr.:"
        '
        'DQ3TFrqAdrTextBox
        '
        Me.DQ3TFrqAdrTextBox.Enabled = False
        Me.DQ3TFrqAdrTextBox.Location = New System.Drawing.Point(112, 160)
        Me.DQ3TFrqAdrTextBox.Name = "DQ3TFrqAdrTextBox"
        Me.DQ3TFrqAdrTextBox.ReadOnly = True
        Me.DQ3TFrqAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DQ3TFrqAdrTextBox.TabIndex = 120
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Location = New System.Drawing.Point(109, 102)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(70, 13)
        Me.Label125.TabIndex = 119
        Me.Label125.Text = "Frekans Adr.:"
        '
        'DQ2TFrqAdrTextBox
        '
        Me.DQ2TFrqAdrTextBox.Enabled = False
        Me.DQ2TFrqAdrTextBox.Location = New System.Drawing.Point(112, 118)
        Me.DQ2TFrqAdrTextBox.Name = "DQ2TFrqAdrTextBox"
        Me.DQ2TFrqAdrTextBox.ReadOnly = True
        Me.DQ2TFrqAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DQ2TFrqAdrTextBox.TabIndex = 118
        '
        'Label126
        '
        Me.Label126.AutoSize = True
        Me.Label126.Location = New System.Drawing.Point(109, 60)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(70, 13)
        Me.Label126.TabIndex = 117
        Me.Label126.Text = "Frekans Adr.:"
        '
        'DQ1TFrqAdrTextBox
        '
        Me.DQ1TFrqAdrTextBox.Enabled = False
        Me.DQ1TFrqAdrTextBox.Location = New System.Drawing.Point(112, 76)
        Me.DQ1TFrqAdrTextBox.Name = "DQ1TFrqAdrTextBox"
        Me.DQ1TFrqAdrTextBox.ReadOnly = True
        Me.DQ1TFrqAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DQ1TFrqAdrTextBox.TabIndex = 116
        '
        'Label127
        '
        Me.Label127.AutoSize = True
        Me.Label127.Location = New System.Drawing.Point(109, 18)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(70, 13)
        Me.Label127.TabIndex = 115
        Me.Label127.Text = "Frekans Adr.:"
        '
        'DQ0TFrqAdrTextBox
        '
        Me.DQ0TFrqAdrTextBox.Enabled = False
        Me.DQ0TFrqAdrTextBox.Location = New System.Drawing.Point(112, 34)
        Me.DQ0TFrqAdrTextBox.Name = "DQ0TFrqAdrTextBox"
        Me.DQ0TFrqAdrTextBox.ReadOnly = True
        Me.DQ0TFrqAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DQ0TFrqAdrTextBox.TabIndex = 114
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(246, 312)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(58, 13)
        Me.Label96.TabIndex = 113
        Me.Label96.Text = "Word Adr.:"
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Location = New System.Drawing.Point(177, 312)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(54, 13)
        Me.Label97.TabIndex = 111
        Me.Label97.Text = "Bit Adresi:"
        '
        'DQ7TWordAdrTextBox
        '
        Me.DQ7TWordAdrTextBox.Enabled = False
        Me.DQ7TWordAdrTextBox.Location = New System.Drawing.Point(249, 328)
        Me.DQ7TWordAdrTextBox.Name = "DQ7TWordAdrTextBox"
        Me.DQ7TWordAdrTextBox.ReadOnly = True
        Me.DQ7TWordAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DQ7TWordAdrTextBox.TabIndex = 112
        '
        'DQ7TipCombo
        '
        Me.DQ7TipCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DQ7TipCombo.DropDownWidth = 200
        Me.DQ7TipCombo.FormattingEnabled = True
        Me.DQ7TipCombo.Location = New System.Drawing.Point(9, 328)
        Me.DQ7TipCombo.Name = "DQ7TipCombo"
        Me.DQ7TipCombo.Size = New System.Drawing.Size(91, 21)
        Me.DQ7TipCombo.TabIndex = 110
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Location = New System.Drawing.Point(6, 312)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(94, 13)
        Me.Label98.TabIndex = 109
        Me.Label98.Text = "7. Kanal Çıkış Tipi:"
        '
        'DQ7TBitAdrTextBox
        '
        Me.DQ7TBitAdrTextBox.Enabled = False
        Me.DQ7TBitAdrTextBox.Location = New System.Drawing.Point(180, 328)
        Me.DQ7TBitAdrTextBox.Name = "DQ7TBitAdrTextBox"
        Me.DQ7TBitAdrTextBox.ReadOnly = True
        Me.DQ7TBitAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DQ7TBitAdrTextBox.TabIndex = 108
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Location = New System.Drawing.Point(246, 270)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(58, 13)
        Me.Label99.TabIndex = 107
        Me.Label99.Text = "Word Adr.:"
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Location = New System.Drawing.Point(177, 270)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(54, 13)
        Me.Label100.TabIndex = 105
        Me.Label100.Text = "Bit Adresi:"
        '
        'DQ6TWordAdrTextBox
        '
        Me.DQ6TWordAdrTextBox.Enabled = False
        Me.DQ6TWordAdrTextBox.Location = New System.Drawing.Point(249, 286)
        Me.DQ6TWordAdrTextBox.Name = "DQ6TWordAdrTextBox"
        Me.DQ6TWordAdrTextBox.ReadOnly = True
        Me.DQ6TWordAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DQ6TWordAdrTextBox.TabIndex = 106
        '
        'DQ6TipCombo
        '
        Me.DQ6TipCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DQ6TipCombo.DropDownWidth = 200
        Me.DQ6TipCombo.FormattingEnabled = True
        Me.DQ6TipCombo.Location = New System.Drawing.Point(9, 286)
        Me.DQ6TipCombo.Name = "DQ6TipCombo"
        Me.DQ6TipCombo.Size = New System.Drawing.Size(91, 21)
        Me.DQ6TipCombo.TabIndex = 104
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Location = New System.Drawing.Point(6, 270)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(94, 13)
        Me.Label101.TabIndex = 103
        Me.Label101.Text = "6. Kanal Çıkış Tipi:"
        '
        'DQ6TBitAdrTextBox
        '
        Me.DQ6TBitAdrTextBox.Enabled = False
        Me.DQ6TBitAdrTextBox.Location = New System.Drawing.Point(180, 286)
        Me.DQ6TBitAdrTextBox.Name = "DQ6TBitAdrTextBox"
        Me.DQ6TBitAdrTextBox.ReadOnly = True
        Me.DQ6TBitAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DQ6TBitAdrTextBox.TabIndex = 102
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Location = New System.Drawing.Point(246, 228)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(58, 13)
        Me.Label102.TabIndex = 101
        Me.Label102.Text = "Word Adr.:"
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Location = New System.Drawing.Point(177, 228)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(54, 13)
        Me.Label103.TabIndex = 99
        Me.Label103.Text = "Bit Adresi:"
        '
        'DQ5TWordAdrTextBox
        '
        Me.DQ5TWordAdrTextBox.Enabled = False
        Me.DQ5TWordAdrTextBox.Location = New System.Drawing.Point(249, 244)
        Me.DQ5TWordAdrTextBox.Name = "DQ5TWordAdrTextBox"
        Me.DQ5TWordAdrTextBox.ReadOnly = True
        Me.DQ5TWordAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DQ5TWordAdrTextBox.TabIndex = 100
        '
        'DQ5TipCombo
        '
        Me.DQ5TipCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DQ5TipCombo.DropDownWidth = 200
        Me.DQ5TipCombo.FormattingEnabled = True
        Me.DQ5TipCombo.Location = New System.Drawing.Point(9, 244)
        Me.DQ5TipCombo.Name = "DQ5TipCombo"
        Me.DQ5TipCombo.Size = New System.Drawing.Size(91, 21)
        Me.DQ5TipCombo.TabIndex = 98
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Location = New System.Drawing.Point(6, 228)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(94, 13)
        Me.Label104.TabIndex = 97
        Me.Label104.Text = "5. Kanal Çıkış Tipi:"
        '
        'DQ5TBitAdrTextBox
        '
        Me.DQ5TBitAdrTextBox.Enabled = False
        Me.DQ5TBitAdrTextBox.Location = New System.Drawing.Point(180, 244)
        Me.DQ5TBitAdrTextBox.Name = "DQ5TBitAdrTextBox"
        Me.DQ5TBitAdrTextBox.ReadOnly = True
        Me.DQ5TBitAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DQ5TBitAdrTextBox.TabIndex = 96
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Location = New System.Drawing.Point(246, 186)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(58, 13)
        Me.Label105.TabIndex = 95
        Me.Label105.Text = "Word Adr.:"
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Location = New System.Drawing.Point(177, 186)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(54, 13)
        Me.Label106.TabIndex = 92
        Me.Label106.Text = "Bit Adresi:"
        '
        'DQ4TWordAdrTextBox
        '
        Me.DQ4TWordAdrTextBox.Enabled = False
        Me.DQ4TWordAdrTextBox.Location = New System.Drawing.Point(249, 202)
        Me.DQ4TWordAdrTextBox.Name = "DQ4TWordAdrTextBox"
        Me.DQ4TWordAdrTextBox.ReadOnly = True
        Me.DQ4TWordAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DQ4TWordAdrTextBox.TabIndex = 94
        '
        'DQ4TipCombo
        '
        Me.DQ4TipCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DQ4TipCombo.DropDownWidth = 200
        Me.DQ4TipCombo.FormattingEnabled = True
        Me.DQ4TipCombo.Location = New System.Drawing.Point(9, 202)
        Me.DQ4TipCombo.Name = "DQ4TipCombo"
        Me.DQ4TipCombo.Size = New System.Drawing.Size(91, 21)
        Me.DQ4TipCombo.TabIndex = 93
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Location = New System.Drawing.Point(6, 186)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(94, 13)
        Me.Label107.TabIndex = 91
        Me.Label107.Text = "4. Kanal Çıkış Tipi:"
        '
        'DQ4TBitAdrTextBox
        '
        Me.DQ4TBitAdrTextBox.Enabled = False
        Me.DQ4TBitAdrTextBox.Location = New System.Drawing.Point(180, 202)
        Me.DQ4TBitAdrTextBox.Name = "DQ4TBitAdrTextBox"
        Me.DQ4TBitAdrTextBox.ReadOnly = True
        Me.DQ4TBitAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DQ4TBitAdrTextBox.TabIndex = 90
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Location = New System.Drawing.Point(246, 144)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(58, 13)
        Me.Label108.TabIndex = 89
        Me.Label108.Text = "Word Adr.:"
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Location = New System.Drawing.Point(177, 144)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(54, 13)
        Me.Label109.TabIndex = 87
        Me.Label109.Text = "Bit Adresi:"
        '
        'DQ3TWordAdrTextBox
        '
        Me.DQ3TWordAdrTextBox.Enabled = False
        Me.DQ3TWordAdrTextBox.Location = New System.Drawing.Point(249, 160)
        Me.DQ3TWordAdrTextBox.Name = "DQ3TWordAdrTextBox"
        Me.DQ3TWordAdrTextBox.ReadOnly = True
        Me.DQ3TWordAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DQ3TWordAdrTextBox.TabIndex = 88
        '
        'DQ3TipCombo
        '
        Me.DQ3TipCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DQ3TipCombo.DropDownWidth = 200
        Me.DQ3TipCombo.FormattingEnabled = True
        Me.DQ3TipCombo.Location = New System.Drawing.Point(9, 160)
        Me.DQ3TipCombo.Name = "DQ3TipCombo"
        Me.DQ3TipCombo.Size = New System.Drawing.Size(91, 21)
        Me.DQ3TipCombo.TabIndex = 86
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Location = New System.Drawing.Point(6, 144)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(94, 13)
        Me.Label110.TabIndex = 85
        Me.Label110.Text = "3. Kanal Çıkış Tipi:"
        '
        'DQ3TBitAdrTextBox
        '
        Me.DQ3TBitAdrTextBox.Enabled = False
        Me.DQ3TBitAdrTextBox.Location = New System.Drawing.Point(180, 160)
        Me.DQ3TBitAdrTextBox.Name = "DQ3TBitAdrTextBox"
        Me.DQ3TBitAdrTextBox.ReadOnly = True
        Me.DQ3TBitAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DQ3TBitAdrTextBox.TabIndex = 84
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(246, 102)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(58, 13)
        Me.Label111.TabIndex = 83
        Me.Label111.Text = "Word Adr.:"
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(177, 102)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(54, 13)
        Me.Label112.TabIndex = 81
        Me.Label112.Text = "Bit Adresi:"
        '
        'DQ2TWordAdrTextBox
        '
        Me.DQ2TWordAdrTextBox.Enabled = False
        Me.DQ2TWordAdrTextBox.Location = New System.Drawing.Point(249, 118)
        Me.DQ2TWordAdrTextBox.Name = "DQ2TWordAdrTextBox"
        Me.DQ2TWordAdrTextBox.ReadOnly = True
        Me.DQ2TWordAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DQ2TWordAdrTextBox.TabIndex = 82
        '
        'DQ2TipCombo
        '
        Me.DQ2TipCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DQ2TipCombo.DropDownWidth = 200
        Me.DQ2TipCombo.FormattingEnabled = True
        Me.DQ2TipCombo.Location = New System.Drawing.Point(9, 118)
        Me.DQ2TipCombo.Name = "DQ2TipCombo"
        Me.DQ2TipCombo.Size = New System.Drawing.Size(91, 21)
        Me.DQ2TipCombo.TabIndex = 80
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(6, 102)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(94, 13)
        Me.Label113.TabIndex = 79
        Me.Label113.Text = "2. Kanal Çıkış Tipi:"
        '
        'DQ2TBitAdrTextBox
        '
        Me.DQ2TBitAdrTextBox.Enabled = False
        Me.DQ2TBitAdrTextBox.Location = New System.Drawing.Point(180, 118)
        Me.DQ2TBitAdrTextBox.Name = "DQ2TBitAdrTextBox"
        Me.DQ2TBitAdrTextBox.ReadOnly = True
        Me.DQ2TBitAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DQ2TBitAdrTextBox.TabIndex = 78
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Location = New System.Drawing.Point(246, 60)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(58, 13)
        Me.Label114.TabIndex = 77
        Me.Label114.Text = "Word Adr.:"
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(177, 60)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(54, 13)
        Me.Label115.TabIndex = 75
        Me.Label115.Text = "Bit Adresi:"
        '
        'DQ1TWordAdrTextBox
        '
        Me.DQ1TWordAdrTextBox.Enabled = False
        Me.DQ1TWordAdrTextBox.Location = New System.Drawing.Point(249, 76)
        Me.DQ1TWordAdrTextBox.Name = "DQ1TWordAdrTextBox"
        Me.DQ1TWordAdrTextBox.ReadOnly = True
        Me.DQ1TWordAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DQ1TWordAdrTextBox.TabIndex = 76
        '
        'DQ1TipCombo
        '
        Me.DQ1TipCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DQ1TipCombo.DropDownWidth = 200
        Me.DQ1TipCombo.FormattingEnabled = True
        Me.DQ1TipCombo.Location = New System.Drawing.Point(9, 76)
        Me.DQ1TipCombo.Name = "DQ1TipCombo"
        Me.DQ1TipCombo.Size = New System.Drawing.Size(91, 21)
        Me.DQ1TipCombo.TabIndex = 74
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(6, 60)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(94, 13)
        Me.Label116.TabIndex = 73
        Me.Label116.Text = "1. Kanal Çıkış Tipi:"
        '
        'DQ1TBitAdrTextBox
        '
        Me.DQ1TBitAdrTextBox.Enabled = False
        Me.DQ1TBitAdrTextBox.Location = New System.Drawing.Point(180, 76)
        Me.DQ1TBitAdrTextBox.Name = "DQ1TBitAdrTextBox"
        Me.DQ1TBitAdrTextBox.ReadOnly = True
        Me.DQ1TBitAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DQ1TBitAdrTextBox.TabIndex = 72
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(246, 18)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(58, 13)
        Me.Label117.TabIndex = 71
        Me.Label117.Text = "Word Adr.:"
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Location = New System.Drawing.Point(177, 18)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(54, 13)
        Me.Label118.TabIndex = 69
        Me.Label118.Text = "Bit Adresi:"
        '
        'DQ0TWordAdrTextBox
        '
        Me.DQ0TWordAdrTextBox.Enabled = False
        Me.DQ0TWordAdrTextBox.Location = New System.Drawing.Point(249, 34)
        Me.DQ0TWordAdrTextBox.Name = "DQ0TWordAdrTextBox"
        Me.DQ0TWordAdrTextBox.ReadOnly = True
        Me.DQ0TWordAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DQ0TWordAdrTextBox.TabIndex = 70
        '
        'DQ0TipCombo
        '
        Me.DQ0TipCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DQ0TipCombo.DropDownWidth = 200
        Me.DQ0TipCombo.FormattingEnabled = True
        Me.DQ0TipCombo.Location = New System.Drawing.Point(9, 34)
        Me.DQ0TipCombo.Name = "DQ0TipCombo"
        Me.DQ0TipCombo.Size = New System.Drawing.Size(91, 21)
        Me.DQ0TipCombo.TabIndex = 69
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.Location = New System.Drawing.Point(6, 18)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(94, 13)
        Me.Label119.TabIndex = 68
        Me.Label119.Text = "0. Kanal Çıkış Tipi:"
        '
        'DQ0TBitAdrTextBox
        '
        Me.DQ0TBitAdrTextBox.Enabled = False
        Me.DQ0TBitAdrTextBox.Location = New System.Drawing.Point(180, 34)
        Me.DQ0TBitAdrTextBox.Name = "DQ0TBitAdrTextBox"
        Me.DQ0TBitAdrTextBox.ReadOnly = True
        Me.DQ0TBitAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DQ0TBitAdrTextBox.TabIndex = 59
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.Label63)
        Me.GroupBox20.Controls.Add(Me.Label64)
        Me.GroupBox20.Controls.Add(Me.DI7WordAdrTextBox)
        Me.GroupBox20.Controls.Add(Me.DI7TipComboBox)
        Me.GroupBox20.Controls.Add(Me.Label65)
        Me.GroupBox20.Controls.Add(Me.DI7BitAdrTextBox)
        Me.GroupBox20.Controls.Add(Me.Label66)
        Me.GroupBox20.Controls.Add(Me.Label69)
        Me.GroupBox20.Controls.Add(Me.DI6WordAdrTextBox)
        Me.GroupBox20.Controls.Add(Me.DI6TipComboBox)
        Me.GroupBox20.Controls.Add(Me.Label70)
        Me.GroupBox20.Controls.Add(Me.DI6BitAdrTextBox)
        Me.GroupBox20.Controls.Add(Me.Label86)
        Me.GroupBox20.Controls.Add(Me.Label87)
        Me.GroupBox20.Controls.Add(Me.DI5WordAdrTextBox)
        Me.GroupBox20.Controls.Add(Me.DI5TipComboBox)
        Me.GroupBox20.Controls.Add(Me.Label89)
        Me.GroupBox20.Controls.Add(Me.DI5BitAdrTextBox)
        Me.GroupBox20.Controls.Add(Me.Label90)
        Me.GroupBox20.Controls.Add(Me.Label94)
        Me.GroupBox20.Controls.Add(Me.DI4WordAdrTextBox)
        Me.GroupBox20.Controls.Add(Me.DI4TipComboBox)
        Me.GroupBox20.Controls.Add(Me.Label95)
        Me.GroupBox20.Controls.Add(Me.DI4BitAdrTextBox)
        Me.GroupBox20.Controls.Add(Me.Label60)
        Me.GroupBox20.Controls.Add(Me.Label61)
        Me.GroupBox20.Controls.Add(Me.DI3WordAdrTextBox)
        Me.GroupBox20.Controls.Add(Me.DI3TipComboBox)
        Me.GroupBox20.Controls.Add(Me.Label62)
        Me.GroupBox20.Controls.Add(Me.DI3BitAdrTextBox)
        Me.GroupBox20.Controls.Add(Me.Label57)
        Me.GroupBox20.Controls.Add(Me.Label58)
        Me.GroupBox20.Controls.Add(Me.DI2WordAdrTextBox)
        Me.GroupBox20.Controls.Add(Me.DI2TipComboBox)
        Me.GroupBox20.Controls.Add(Me.Label59)
        Me.GroupBox20.Controls.Add(Me.DI2BitAdrTextBox)
        Me.GroupBox20.Controls.Add(Me.Label91)
        Me.GroupBox20.Controls.Add(Me.Label92)
        Me.GroupBox20.Controls.Add(Me.DI1WordAdrTextBox)
        Me.GroupBox20.Controls.Add(Me.DI1TipComboBox)
        Me.GroupBox20.Controls.Add(Me.Label93)
        Me.GroupBox20.Controls.Add(Me.DI1BitAdrTextBox)
        Me.GroupBox20.Controls.Add(Me.Label56)
        Me.GroupBox20.Controls.Add(Me.Label55)
        Me.GroupBox20.Controls.Add(Me.DI0WordAdrTextBox)
        Me.GroupBox20.Controls.Add(Me.DI0TipComboBox)
        Me.GroupBox20.Controls.Add(Me.Label88)
        Me.GroupBox20.Controls.Add(Me.DI0BitAdrTextBox)
    End Sub
End Class
