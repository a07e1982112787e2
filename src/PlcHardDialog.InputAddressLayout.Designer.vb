Partial Class PlcHardDialog
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        '
        'GroupBox20
        '
        Me.GroupBox20.Location = New System.Drawing.Point(4, 76)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(313, 358)
        Me.GroupBox20.TabIndex = 59
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "Dijital Girişler:"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(246, 312)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(58, 13)
        Me.Label63.TabIndex = 113
        Me.Label63.Text = "Word Adr.:"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(177, 312)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(54, 13)
        Me.Label64.TabIndex = 111
        Me.Label64.Text = "Bit Adresi:"
        '
        'DI7WordAdrTextBox
        '
        Me.DI7WordAdrTextBox.Enabled = False
        Me.DI7WordAdrTextBox.Location = New System.Drawing.Point(249, 328)
        Me.DI7WordAdrTextBox.Name = "DI7WordAdrTextBox"
        Me.DI7WordAdrTextBox.ReadOnly = True
        Me.DI7WordAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DI7WordAdrTextBox.TabIndex = 112
        '
        'DI7TipComboBox
        '
        Me.DI7TipComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DI7TipComboBox.DropDownWidth = 200
        Me.DI7TipComboBox.FormattingEnabled = True
        Me.DI7TipComboBox.Location = New System.Drawing.Point(9, 328)
        Me.DI7TipComboBox.Name = "DI7TipComboBox"
        Me.DI7TipComboBox.Size = New System.Drawing.Size(154, 21)
        Me.DI7TipComboBox.TabIndex = 110
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(6, 312)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(92, 13)
        Me.Label65.TabIndex = 109
        Me.Label65.Text = "7. Kanal Giriş Tipi:"
        '
        'DI7BitAdrTextBox
        '
        Me.DI7BitAdrTextBox.Enabled = False
        Me.DI7BitAdrTextBox.Location = New System.Drawing.Point(180, 328)
        Me.DI7BitAdrTextBox.Name = "DI7BitAdrTextBox"
        Me.DI7BitAdrTextBox.ReadOnly = True
        Me.DI7BitAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DI7BitAdrTextBox.TabIndex = 108
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(246, 270)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(58, 13)
        Me.Label66.TabIndex = 107
        Me.Label66.Text = "Word Adr.:"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(177, 270)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(54, 13)
        Me.Label69.TabIndex = 105
        Me.Label69.Text = "Bit Adresi:"
        '
        'DI6WordAdrTextBox
        '
        Me.DI6WordAdrTextBox.Enabled = False
        Me.DI6WordAdrTextBox.Location = New System.Drawing.Point(249, 286)
        Me.DI6WordAdrTextBox.Name = "DI6WordAdrTextBox"
        Me.DI6WordAdrTextBox.ReadOnly = True
        Me.DI6WordAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DI6WordAdrTextBox.TabIndex = 106
        '
        'DI6TipComboBox
        '
        Me.DI6TipComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DI6TipComboBox.DropDownWidth = 200
        Me.DI6TipComboBox.FormattingEnabled = True
        Me.DI6TipComboBox.Location = New System.Drawing.Point(9, 286)
        Me.DI6TipComboBox.Name = "DI6TipComboBox"
        Me.DI6TipComboBox.Size = New System.Drawing.Size(154, 21)
        Me.DI6TipComboBox.TabIndex = 104
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(6, 270)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(92, 13)
        Me.Label70.TabIndex = 103
        Me.Label70.Text = "6. Kanal Giriş Tipi:"
        '
        'DI6BitAdrTextBox
        '
        Me.DI6BitAdrTextBox.Enabled = False
        Me.DI6BitAdrTextBox.Location = New System.Drawing.Point(180, 286)
        Me.DI6BitAdrTextBox.Name = "DI6BitAdrTextBox"
        Me.DI6BitAdrTextBox.ReadOnly = True
        Me.DI6BitAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DI6BitAdrTextBox.TabIndex = 102
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(246, 228)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(58, 13)
        Me.Label86.TabIndex = 101
        Me.Label86.Text = "Word Adr.:"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(177, 228)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(54, 13)
        Me.Label87.TabIndex = 99
        Me.Label87.Text = "Bit Adresi:"
        '
        'DI5WordAdrTextBox
        '
        Me.DI5WordAdrTextBox.Enabled = False
        Me.DI5WordAdrTextBox.Location = New System.Drawing.Point(249, 244)
        Me.DI5WordAdrTextBox.Name = "DI5WordAdrTextBox"
        Me.DI5WordAdrTextBox.ReadOnly = True
        Me.DI5WordAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DI5WordAdrTextBox.TabIndex = 100
        '
        'DI5TipComboBox
        '
        Me.DI5TipComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DI5TipComboBox.DropDownWidth = 200
        Me.DI5TipComboBox.FormattingEnabled = True
        Me.DI5TipComboBox.Location = New System.Drawing.Point(9, 244)
        Me.DI5TipComboBox.Name = "DI5TipComboBox"
        Me.DI5TipComboBox.Size = New System.Drawing.Size(154, 21)
        Me.DI5TipComboBox.TabIndex = 98
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(6, 228)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(92, 13)
        Me.Label89.TabIndex = 97
        Me.Label89.Text = "5. Kanal Giriş Tipi:"
        '
        'DI5BitAdrTextBox
        '
        Me.DI5BitAdrTextBox.Enabled = False
        Me.DI5BitAdrTextBox.Location = New System.Drawing.Point(180, 244)
        Me.DI5BitAdrTextBox.Name = "DI5BitAdrTextBox"
        Me.DI5BitAdrTextBox.ReadOnly = True
        Me.DI5BitAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DI5BitAdrTextBox.TabIndex = 96
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(246, 186)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(58, 13)
        Me.Label90.TabIndex = 95
        Me.Label90.Text = "Word Adr.:"
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(177, 186)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(54, 13)
        Me.Label94.TabIndex = 92
        Me.Label94.Text = "Bit Adresi:"
        '
        'DI4WordAdrTextBox
        '
        Me.DI4WordAdrTextBox.Enabled = False
        Me.DI4WordAdrTextBox.Location = New System.Drawing.Point(249, 202)
        Me.DI4WordAdrTextBox.Name = "DI4WordAdrTextBox"
        Me.DI4WordAdrTextBox.ReadOnly = True
        Me.DI4WordAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DI4WordAdrTextBox.TabIndex = 94
        '
        'DI4TipComboBox
        '
        Me.DI4TipComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DI4TipComboBox.DropDownWidth = 200
        Me.DI4TipComboBox.FormattingEnabled = True
        Me.DI4TipComboBox.Location = New System.Drawing.Point(9, 202)
        Me.DI4TipComboBox.Name = "DI4TipComboBox"
        Me.DI4TipComboBox.Size = New System.Drawing.Size(154, 21)
        Me.DI4TipComboBox.TabIndex = 93
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(6, 186)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(92, 13)
        Me.Label95.TabIndex = 91
        Me.Label95.Text = "4. Kanal Giriş Tipi:"
        '
        'DI4BitAdrTextBox
        '
        Me.DI4BitAdrTextBox.Enabled = False
        Me.DI4BitAdrTextBox.Location = New System.Drawing.Point(180, 202)
        Me.DI4BitAdrTextBox.Name = "DI4BitAdrTextBox"
        Me.DI4BitAdrTextBox.ReadOnly = True
        Me.DI4BitAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DI4BitAdrTextBox.TabIndex = 90
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(246, 144)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(58, 13)
        Me.Label60.TabIndex = 89
        Me.Label60.Text = "Word Adr.:"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(177, 144)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(54, 13)
        Me.Label61.TabIndex = 87
        Me.Label61.Text = "Bit Adresi:"
        '
        'DI3WordAdrTextBox
        '
        Me.DI3WordAdrTextBox.Enabled = False
        Me.DI3WordAdrTextBox.Location = New System.Drawing.Point(249, 160)
        Me.DI3WordAdrTextBox.Name = "DI3WordAdrTextBox"
        Me.DI3WordAdrTextBox.ReadOnly = True
        Me.DI3WordAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DI3WordAdrTextBox.TabIndex = 88
        '
        'DI3TipComboBox
        '
        Me.DI3TipComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DI3TipComboBox.DropDownWidth = 200
        Me.DI3TipComboBox.FormattingEnabled = True
        Me.DI3TipComboBox.Location = New System.Drawing.Point(9, 160)
        Me.DI3TipComboBox.Name = "DI3TipComboBox"
        Me.DI3TipComboBox.Size = New System.Drawing.Size(154, 21)
        Me.DI3TipComboBox.TabIndex = 86
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(6, 144)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(92, 13)
        Me.Label62.TabIndex = 85
        Me.Label62.Text = "3. Kanal Giriş Tipi:"
        '
        'DI3BitAdrTextBox
        '
        Me.DI3BitAdrTextBox.Enabled = False
        Me.DI3BitAdrTextBox.Location = New System.Drawing.Point(180, 160)
        Me.DI3BitAdrTextBox.Name = "DI3BitAdrTextBox"
        Me.DI3BitAdrTextBox.ReadOnly = True
        Me.DI3BitAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DI3BitAdrTextBox.TabIndex = 84
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(246, 102)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(58, 13)
        Me.Label57.TabIndex = 83
        Me.Label57.Text = "Word Adr.:"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(177, 102)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(54, 13)
        Me.Label58.TabIndex = 81
        Me.Label58.Text = "Bit Adresi:"
        '
        'DI2WordAdrTextBox
        '
        Me.DI2WordAdrTextBox.Enabled = False
        Me.DI2WordAdrTextBox.Location = New System.Drawing.Point(249, 118)
        Me.DI2WordAdrTextBox.Name = "DI2WordAdrTextBox"
        Me.DI2WordAdrTextBox.ReadOnly = True
        Me.DI2WordAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DI2WordAdrTextBox.TabIndex = 82
        '
        'DI2TipComboBox
        '
        Me.DI2TipComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DI2TipComboBox.DropDownWidth = 200
        Me.DI2TipComboBox.FormattingEnabled = True
        Me.DI2TipComboBox.Location = New System.Drawing.Point(9, 118)
        Me.DI2TipComboBox.Name = "DI2TipComboBox"
        Me.DI2TipComboBox.Size = New System.Drawing.Size(154, 21)
        Me.DI2TipComboBox.TabIndex = 80
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(6, 102)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(92, 13)
        Me.Label59.TabIndex = 79
        Me.Label59.Text = "2. Kanal Giriş Tipi:"
        '
        'DI2BitAdrTextBox
        '
        Me.DI2BitAdrTextBox.Enabled = False
        Me.DI2BitAdrTextBox.Location = New System.Drawing.Point(180, 118)
        Me.DI2BitAdrTextBox.Name = "DI2BitAdrTextBox"
        Me.DI2BitAdrTextBox.ReadOnly = True
        Me.DI2BitAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DI2BitAdrTextBox.TabIndex = 78
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(246, 60)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(58, 13)
        Me.Label91.TabIndex = 77
        Me.Label91.Text = "Word Adr.:"
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(177, 60)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(54, 13)
        Me.Label92.TabIndex = 75
        Me.Label92.Text = "Bit Adresi:"
        '
        'DI1WordAdrTextBox
        '
        Me.DI1WordAdrTextBox.Enabled = False
        Me.DI1WordAdrTextBox.Location = New System.Drawing.Point(249, 76)
        Me.DI1WordAdrTextBox.Name = "DI1WordAdrTextBox"
        Me.DI1WordAdrTextBox.ReadOnly = True
        Me.DI1WordAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DI1WordAdrTextBox.TabIndex = 76
        '
        'DI1TipComboBox
        '
        Me.DI1TipComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DI1TipComboBox.DropDownWidth = 200
        Me.DI1TipComboBox.FormattingEnabled = True
        Me.DI1TipComboBox.Location = New System.Drawing.Point(9, 76)
        Me.DI1TipComboBox.Name = "DI1TipComboBox"
        Me.DI1TipComboBox.Size = New System.Drawing.Size(154, 21)
        Me.DI1TipComboBox.TabIndex = 74
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(6, 60)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(92, 13)
        Me.Label93.TabIndex = 73
        Me.Label93.Text = "1. Kanal Giriş Tipi:"
        '
        'DI1BitAdrTextBox
        '
        Me.DI1BitAdrTextBox.Enabled = False
        Me.DI1BitAdrTextBox.Location = New System.Drawing.Point(180, 76)
        Me.DI1BitAdrTextBox.Name = "DI1BitAdrTextBox"
        Me.DI1BitAdrTextBox.ReadOnly = True
        Me.DI1BitAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DI1BitAdrTextBox.TabIndex = 72
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(246, 18)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(58, 13)
        Me.Label56.TabIndex = 71
        Me.Label56.Text = "Word Adr.:"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(177, 18)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(54, 13)
        Me.Label55.TabIndex = 69
        Me.Label55.Text = "Bit Adresi:"
        '
        'DI0WordAdrTextBox
        '
        Me.DI0WordAdrTextBox.Enabled = False
        Me.DI0WordAdrTextBox.Location = New System.Drawing.Point(249, 34)
        Me.DI0WordAdrTextBox.Name = "DI0WordAdrTextBox"
        Me.DI0WordAdrTextBox.ReadOnly = True
        Me.DI0WordAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DI0WordAdrTextBox.TabIndex = 70
        '
        'DI0TipComboBox
        '
        Me.DI0TipComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DI0TipComboBox.DropDownWidth = 200
        Me.DI0TipComboBox.FormattingEnabled = True
        Me.DI0TipComboBox.Location = New System.Drawing.Point(9, 34)
        Me.DI0TipComboBox.Name = "DI0TipComboBox"
        Me.DI0TipComboBox.Size = New System.Drawing.Size(154, 21)
        Me.DI0TipComboBox.TabIndex = 69
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(6, 18)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(92, 13)
        Me.Label88.TabIndex = 68
        Me.Label88.Text = "0. Kanal Giriş Tipi:"
        '
        'DI0BitAdrTextBox
        '
        Me.DI0BitAdrTextBox.Enabled = False
        Me.DI0BitAdrTextBox.Location = New System.Drawing.Point(180, 34)
        Me.DI0BitAdrTextBox.Name = "DI0BitAdrTextBox"
        Me.DI0BitAdrTextBox.ReadOnly = True
        Me.DI0BitAdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.DI0BitAdrTextBox.TabIndex = 59
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.A7AdrTextBox)
        Me.GroupBox13.Controls.Add(Me.A7FilterComboBox)
        Me.GroupBox13.Controls.Add(Me.Label53)
        Me.GroupBox13.Controls.Add(Me.A7TipComboBox)
        Me.GroupBox13.Controls.Add(Me.Label54)
        Me.GroupBox13.Controls.Add(Me.A6AdrTextBox)
        Me.GroupBox13.Controls.Add(Me.A6FilterComboBox)
        Me.GroupBox13.Controls.Add(Me.Label51)
        Me.GroupBox13.Controls.Add(Me.A6TipComboBox)
        Me.GroupBox13.Controls.Add(Me.Label52)
        Me.GroupBox13.Controls.Add(Me.A5AdrTextBox)
        Me.GroupBox13.Controls.Add(Me.A5FilterComboBox)
        Me.GroupBox13.Controls.Add(Me.Label49)
        Me.GroupBox13.Controls.Add(Me.A5TipComboBox)
        Me.GroupBox13.Controls.Add(Me.Label50)
        Me.GroupBox13.Controls.Add(Me.A4AdrTextBox)
        Me.GroupBox13.Controls.Add(Me.A4FilterComboBox)
        Me.GroupBox13.Controls.Add(Me.Label47)
        Me.GroupBox13.Controls.Add(Me.A4TipComboBox)
        Me.GroupBox13.Controls.Add(Me.Label48)
        Me.GroupBox13.Controls.Add(Me.A3AdrTextBox)
        Me.GroupBox13.Controls.Add(Me.A3FilterComboBox)
        Me.GroupBox13.Controls.Add(Me.Label45)
        Me.GroupBox13.Controls.Add(Me.A3TipComboBox)
        Me.GroupBox13.Controls.Add(Me.Label46)
        Me.GroupBox13.Controls.Add(Me.A2AdrTextBox)
        Me.GroupBox13.Controls.Add(Me.A2FilterComboBox)
        Me.GroupBox13.Controls.Add(Me.Label43)
        Me.GroupBox13.Controls.Add(Me.A2TipComboBox)
        Me.GroupBox13.Controls.Add(Me.Label44)
        Me.GroupBox13.Controls.Add(Me.A1AdrTextBox)
        Me.GroupBox13.Controls.Add(Me.A1FilterComboBox)
        Me.GroupBox13.Controls.Add(Me.Label41)
        Me.GroupBox13.Controls.Add(Me.A1TipComboBox)
        Me.GroupBox13.Controls.Add(Me.Label42)
        Me.GroupBox13.Controls.Add(Me.A0AdrTextBox)
        Me.GroupBox13.Controls.Add(Me.A0FilterComboBox)
        Me.GroupBox13.Controls.Add(Me.Label40)
        Me.GroupBox13.Controls.Add(Me.A0TipComboBox)
        Me.GroupBox13.Controls.Add(Me.Label39)
        Me.GroupBox13.Location = New System.Drawing.Point(3, 879)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(313, 238)
        Me.GroupBox13.TabIndex = 57
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Analog Girişler:"
        '
        'A7AdrTextBox
        '
        Me.A7AdrTextBox.Enabled = False
        Me.A7AdrTextBox.Location = New System.Drawing.Point(249, 206)
        Me.A7AdrTextBox.Name = "A7AdrTextBox"
        Me.A7AdrTextBox.ReadOnly = True
        Me.A7AdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.A7AdrTextBox.TabIndex = 94
        '
        'A7FilterComboBox
        '
        Me.A7FilterComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.A7FilterComboBox.FormattingEnabled = True
        Me.A7FilterComboBox.Items.AddRange(New Object() {"1", "2", "4", "8", "16", "32", "64", "128", "256", "512", "1024", "2048", "4096", "8192", "16384", "32768"})
        Me.A7FilterComboBox.Location = New System.Drawing.Point(178, 206)
        Me.A7FilterComboBox.Name = "A7FilterComboBox"
        Me.A7FilterComboBox.Size = New System.Drawing.Size(55, 21)
        Me.A7FilterComboBox.TabIndex = 93
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(140, 209)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(34, 13)
        Me.Label53.TabIndex = 92
        Me.Label53.Text = "Filitre:"
        '
        'A7TipComboBox
        '
        Me.A7TipComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.A7TipComboBox.DropDownWidth = 150
        Me.A7TipComboBox.FormattingEnabled = True
        Me.A7TipComboBox.Items.AddRange(New Object() {"Kullanılmıyor", "0-10 V.", "0-20 Ma."})
        Me.A7TipComboBox.Location = New System.Drawing.Point(62, 206)
        Me.A7TipComboBox.Name = "A7TipComboBox"
        Me.A7TipComboBox.Size = New System.Drawing.Size(67, 21)
        Me.A7TipComboBox.TabIndex = 91
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(6, 209)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(49, 13)
        Me.Label54.TabIndex = 90
        Me.Label54.Text = "7. Kanal:"
        '
        'A6AdrTextBox
        '
        Me.A6AdrTextBox.Enabled = False
        Me.A6AdrTextBox.Location = New System.Drawing.Point(249, 179)
        Me.A6AdrTextBox.Name = "A6AdrTextBox"
        Me.A6AdrTextBox.ReadOnly = True
        Me.A6AdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.A6AdrTextBox.TabIndex = 89
        '
        'A6FilterComboBox
        '
        Me.A6FilterComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.A6FilterComboBox.FormattingEnabled = True
        Me.A6FilterComboBox.Items.AddRange(New Object() {"1", "2", "4", "8", "16", "32", "64", "128", "256", "512", "1024", "2048", "4096", "8192", "16384", "32768"})
        Me.A6FilterComboBox.Location = New System.Drawing.Point(178, 179)
        Me.A6FilterComboBox.Name = "A6FilterComboBox"
        Me.A6FilterComboBox.Size = New System.Drawing.Size(55, 21)
        Me.A6FilterComboBox.TabIndex = 88
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(140, 182)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(34, 13)
        Me.Label51.TabIndex = 87
        Me.Label51.Text = "Filitre:"
        '
        'A6TipComboBox
        '
        Me.A6TipComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.A6TipComboBox.DropDownWidth = 150
        Me.A6TipComboBox.FormattingEnabled = True
        Me.A6TipComboBox.Items.AddRange(New Object() {"Kullanılmıyor", "0-10 V.", "0-20 Ma."})
        Me.A6TipComboBox.Location = New System.Drawing.Point(62, 179)
        Me.A6TipComboBox.Name = "A6TipComboBox"
        Me.A6TipComboBox.Size = New System.Drawing.Size(67, 21)
        Me.A6TipComboBox.TabIndex = 86
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(6, 182)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(49, 13)
        Me.Label52.TabIndex = 85
        Me.Label52.Text = "6. Kanal:"
        '
        'A5AdrTextBox
        '
        Me.A5AdrTextBox.Enabled = False
        Me.A5AdrTextBox.Location = New System.Drawing.Point(249, 152)
        Me.A5AdrTextBox.Name = "A5AdrTextBox"
        Me.A5AdrTextBox.ReadOnly = True
        Me.A5AdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.A5AdrTextBox.TabIndex = 84
        '
        'A5FilterComboBox
        '
        Me.A5FilterComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.A5FilterComboBox.FormattingEnabled = True
        Me.A5FilterComboBox.Items.AddRange(New Object() {"1", "2", "4", "8", "16", "32", "64", "128", "256", "512", "1024", "2048", "4096", "8192", "16384", "32768"})
        Me.A5FilterComboBox.Location = New System.Drawing.Point(178, 152)
        Me.A5FilterComboBox.Name = "A5FilterComboBox"
        Me.A5FilterComboBox.Size = New System.Drawing.Size(55, 21)
        Me.A5FilterComboBox.TabIndex = 83
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(140, 155)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(34, 13)
        Me.Label49.TabIndex = 82
        Me.Label49.Text = "Filitre:"
        '
        'A5TipComboBox
        '
        Me.A5TipComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.A5TipComboBox.DropDownWidth = 150
        Me.A5TipComboBox.FormattingEnabled = True
        Me.A5TipComboBox.Items.AddRange(New Object() {"Kullanılmıyor", "0-10 V.", "0-20 Ma."})
        Me.A5TipComboBox.Location = New System.Drawing.Point(62, 152)
        Me.A5TipComboBox.Name = "A5TipComboBox"
        Me.A5TipComboBox.Size = New System.Drawing.Size(67, 21)
        Me.A5TipComboBox.TabIndex = 81
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(6, 155)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(49, 13)
        Me.Label50.TabIndex = 80
        Me.Label50.Text = "5. Kanal:"
        '
        'A4AdrTextBox
        '
        Me.A4AdrTextBox.Enabled = False
        Me.A4AdrTextBox.Location = New System.Drawing.Point(249, 125)
        Me.A4AdrTextBox.Name = "A4AdrTextBox"
        Me.A4AdrTextBox.ReadOnly = True
        Me.A4AdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.A4AdrTextBox.TabIndex = 79
        '
        'A4FilterComboBox
        '
        Me.A4FilterComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.A4FilterComboBox.FormattingEnabled = True
        Me.A4FilterComboBox.Items.AddRange(New Object() {"1", "2", "4", "8", "16", "32", "64", "128", "256", "512", "1024", "2048", "4096", "8192", "16384", "32768"})
        Me.A4FilterComboBox.Location = New System.Drawing.Point(178, 125)
        Me.A4FilterComboBox.Name = "A4FilterComboBox"
        Me.A4FilterComboBox.Size = New System.Drawing.Size(55, 21)
        Me.A4FilterComboBox.TabIndex = 78
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(140, 128)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(34, 13)
        Me.Label47.TabIndex = 77
        Me.Label47.Text = "Filitre:"
        '
        'A4TipComboBox
        '
        Me.A4TipComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.A4TipComboBox.DropDownWidth = 150
        Me.A4TipComboBox.FormattingEnabled = True
        Me.A4TipComboBox.Items.AddRange(New Object() {"Kullanılmıyor", "0-10 V.", "0-20 Ma."})
        Me.A4TipComboBox.Location = New System.Drawing.Point(62, 125)
        Me.A4TipComboBox.Name = "A4TipComboBox"
        Me.A4TipComboBox.Size = New System.Drawing.Size(67, 21)
        Me.A4TipComboBox.TabIndex = 76
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(6, 128)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(49, 13)
        Me.Label48.TabIndex = 75
        Me.Label48.Text = "4. Kanal:"
        '
        'A3AdrTextBox
        '
        Me.A3AdrTextBox.Enabled = False
        Me.A3AdrTextBox.Location = New System.Drawing.Point(249, 98)
        Me.A3AdrTextBox.Name = "A3AdrTextBox"
        Me.A3AdrTextBox.ReadOnly = True
        Me.A3AdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.A3AdrTextBox.TabIndex = 74
        '
        'A3FilterComboBox
        '
        Me.A3FilterComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.A3FilterComboBox.FormattingEnabled = True
        Me.A3FilterComboBox.Items.AddRange(New Object() {"1", "2", "4", "8", "16", "32", "64", "128", "256", "512", "1024", "2048", "4096", "8192", "16384", "32768"})
        Me.A3FilterComboBox.Location = New System.Drawing.Point(178, 98)
        Me.A3FilterComboBox.Name = "A3FilterComboBox"
        Me.A3FilterComboBox.Size = New System.Drawing.Size(55, 21)
        Me.A3FilterComboBox.TabIndex = 73
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(140, 101)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(34, 13)
        Me.Label45.TabIndex = 72
        Me.Label45.Text = "Filitre:"
        '
        'A3TipComboBox
        '
        Me.A3TipComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.A3TipComboBox.DropDownWidth = 150
        Me.A3TipComboBox.FormattingEnabled = True
        Me.A3TipComboBox.Items.AddRange(New Object() {"Kullanılmıyor", "0-10 V.", "0-20 Ma."})
        Me.A3TipComboBox.Location = New System.Drawing.Point(62, 98)
        Me.A3TipComboBox.Name = "A3TipComboBox"
        Me.A3TipComboBox.Size = New System.Drawing.Size(67, 21)
        Me.A3TipComboBox.TabIndex = 71
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(6, 101)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(49, 13)
        Me.Label46.TabIndex = 70
        Me.Label46.Text = "3. Kanal:"
        '
        'A2AdrTextBox
        '
        Me.A2AdrTextBox.Enabled = False
        Me.A2AdrTextBox.Location = New System.Drawing.Point(249, 71)
        Me.A2AdrTextBox.Name = "A2AdrTextBox"
        Me.A2AdrTextBox.ReadOnly = True
        Me.A2AdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.A2AdrTextBox.TabIndex = 69
        '
        'A2FilterComboBox
        '
        Me.A2FilterComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.A2FilterComboBox.FormattingEnabled = True
        Me.A2FilterComboBox.Items.AddRange(New Object() {"1", "2", "4", "8", "16", "32", "64", "128", "256", "512", "1024", "2048", "4096", "8192", "16384", "32768"})
        Me.A2FilterComboBox.Location = New System.Drawing.Point(178, 71)
        Me.A2FilterComboBox.Name = "A2FilterComboBox"
        Me.A2FilterComboBox.Size = New System.Drawing.Size(55, 21)
        Me.A2FilterComboBox.TabIndex = 68
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(140, 74)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(34, 13)
        Me.Label43.TabIndex = 67
        Me.Label43.Text = "Filitre:"
        '
        'A2TipComboBox
        '
        Me.A2TipComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.A2TipComboBox.DropDownWidth = 150
        Me.A2TipComboBox.FormattingEnabled = True
        Me.A2TipComboBox.Items.AddRange(New Object() {"Kullanılmıyor", "0-10 V.", "0-20 Ma."})
        Me.A2TipComboBox.Location = New System.Drawing.Point(62, 71)
        Me.A2TipComboBox.Name = "A2TipComboBox"
        Me.A2TipComboBox.Size = New System.Drawing.Size(67, 21)
        Me.A2TipComboBox.TabIndex = 66
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(6, 74)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(49, 13)
        Me.Label44.TabIndex = 65
        Me.Label44.Text = "2. Kanal:"
        '
        'A1AdrTextBox
        '
        Me.A1AdrTextBox.Enabled = False
        Me.A1AdrTextBox.Location = New System.Drawing.Point(249, 44)
        Me.A1AdrTextBox.Name = "A1AdrTextBox"
        Me.A1AdrTextBox.ReadOnly = True
        Me.A1AdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.A1AdrTextBox.TabIndex = 64
        '
        'A1FilterComboBox
        '
        Me.A1FilterComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.A1FilterComboBox.FormattingEnabled = True
        Me.A1FilterComboBox.Items.AddRange(New Object() {"1", "2", "4", "8", "16", "32", "64", "128", "256", "512", "1024", "2048", "4096", "8192", "16384", "32768"})
        Me.A1FilterComboBox.Location = New System.Drawing.Point(178, 44)
        Me.A1FilterComboBox.Name = "A1FilterComboBox"
        Me.A1FilterComboBox.Size = New System.Drawing.Size(55, 21)
        Me.A1FilterComboBox.TabIndex = 63
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(140, 47)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(34, 13)
        Me.Label41.TabIndex = 62
        Me.Label41.Text = "Filitre:"
        '
        'A1TipComboBox
        '
        Me.A1TipComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.A1TipComboBox.DropDownWidth = 150
        Me.A1TipComboBox.FormattingEnabled = True
        Me.A1TipComboBox.Items.AddRange(New Object() {"Kullanılmıyor", "0-10 V.", "0-20 Ma."})
        Me.A1TipComboBox.Location = New System.Drawing.Point(62, 44)
        Me.A1TipComboBox.Name = "A1TipComboBox"
        Me.A1TipComboBox.Size = New System.Drawing.Size(67, 21)
        Me.A1TipComboBox.TabIndex = 61
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(6, 47)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(49, 13)
        Me.Label42.TabIndex = 60
        Me.Label42.Text = "1. Kanal:"
        '
        'A0AdrTextBox
        '
        Me.A0AdrTextBox.Enabled = False
        Me.A0AdrTextBox.Location = New System.Drawing.Point(249, 17)
        Me.A0AdrTextBox.Name = "A0AdrTextBox"
        Me.A0AdrTextBox.ReadOnly = True
        Me.A0AdrTextBox.Size = New System.Drawing.Size(53, 20)
        Me.A0AdrTextBox.TabIndex = 59
        '
        'A0FilterComboBox
        '
        Me.A0FilterComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.A0FilterComboBox.FormattingEnabled = True
        Me.A0FilterComboBox.Items.AddRange(New Object() {"1", "2", "4", "8", "16", "32", "64", "128", "256", "512", "1024", "2048", "4096", "8192", "16384", "32768"})
        Me.A0FilterComboBox.Location = New System.Drawing.Point(178, 17)
        Me.A0FilterComboBox.Name = "A0FilterComboBox"
        Me.A0FilterComboBox.Size = New System.Drawing.Size(55, 21)
        Me.A0FilterComboBox.TabIndex = 58
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(140, 20)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(34, 13)
        Me.Label40.TabIndex = 57
        Me.Label40.Text = "Filitre:"
        '
        'A0TipComboBox
        '
        Me.A0TipComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.A0TipComboBox.DropDownWidth = 150
        Me.A0TipComboBox.FormattingEnabled = True
        Me.A0TipComboBox.Items.AddRange(New Object() {"Kullanılmıyor", "0-10 V.", "0-20 Ma."})
        Me.A0TipComboBox.Location = New System.Drawing.Point(62, 17)
        Me.A0TipComboBox.Name = "A0TipComboBox"
        Me.A0TipComboBox.Size = New System.Drawing.Size(67, 21)
        Me.A0TipComboBox.TabIndex = 56
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(6, 20)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(49, 13)
        Me.Label39.TabIndex = 11
        Me.Label39.Text = "0. Kanal:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.OutStartNumeric)
        Me.GroupBox4.Controls.Add(Me.InpStartNumeric)
        Me.GroupBox4.Controls.Add(Me.OutEndNumeric)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.InpEndNumeric)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(313, 70)
        Me.GroupBox4.TabIndex = 52
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Giriş ve Çıkış Adresleri"
        '
        'OutStartNumeric
        '
        Me.OutStartNumeric.Location = New System.Drawing.Point(190, 40)
        Me.OutStartNumeric.Maximum = New Decimal(New Integer() {1020, 0, 0, 0})
        Me.OutStartNumeric.Name = "OutStartNumeric"
        Me.OutStartNumeric.Size = New System.Drawing.Size(53, 20)
        Me.OutStartNumeric.TabIndex = 26
        '
        'InpStartNumeric
        '
        Me.InpStartNumeric.Location = New System.Drawing.Point(190, 15)
        Me.InpStartNumeric.Maximum = New Decimal(New Integer() {1020, 0, 0, 0})
        Me.InpStartNumeric.Name = "InpStartNumeric"
        Me.InpStartNumeric.Size = New System.Drawing.Size(53, 20)
        Me.InpStartNumeric.TabIndex = 25
        '
        'OutEndNumeric
        '
        Me.OutEndNumeric.Enabled = False
        Me.OutEndNumeric.Location = New System.Drawing.Point(249, 40)
        Me.OutEndNumeric.Maximum = New Decimal(New Integer() {1023, 0, 0, 0})
        Me.OutEndNumeric.Name = "OutEndNumeric"
        Me.OutEndNumeric.Size = New System.Drawing.Size(53, 20)
        Me.OutEndNumeric.TabIndex = 24
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 45)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(113, 13)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Çıkış Başlangıç Adresi:"
        '
        'InpEndNumeric
        '
        Me.InpEndNumeric.Enabled = False
        Me.InpEndNumeric.Location = New System.Drawing.Point(249, 15)
        Me.InpEndNumeric.Maximum = New Decimal(New Integer() {1023, 0, 0, 0})
        Me.InpEndNumeric.Name = "InpEndNumeric"
        Me.InpEndNumeric.Size = New System.Drawing.Size(53, 20)
        Me.InpEndNumeric.TabIndex = 22
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(111, 13)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Giriş Başlangıç Adresi:"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Com2DataCombo)
        Me.GroupBox9.Controls.Add(Me.Label12)
        Me.GroupBox9.Controls.Add(Me.Com2CheckBox)
        Me.GroupBox9.Controls.Add(Me.Com2BaudCombo)
        Me.GroupBox9.Controls.Add(Me.Com2StpBitCombo)
        Me.GroupBox9.Controls.Add(Me.Label17)
        Me.GroupBox9.Controls.Add(Me.Com2ParityCombo)
        Me.GroupBox9.Controls.Add(Me.Label25)
        Me.GroupBox9.Controls.Add(Me.Label26)
        Me.GroupBox9.Location = New System.Drawing.Point(9, 250)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(313, 88)
        Me.GroupBox9.TabIndex = 56
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Seri Port"
        '
        'Com2DataCombo
        '
        Me.Com2DataCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Com2DataCombo.Enabled = False
        Me.Com2DataCombo.FormattingEnabled = True
        Me.Com2DataCombo.Items.AddRange(New Object() {"7", "8"})
        Me.Com2DataCombo.Location = New System.Drawing.Point(255, 57)
        Me.Com2DataCombo.Name = "Com2DataCombo"
        Me.Com2DataCombo.Size = New System.Drawing.Size(47, 21)
        Me.Com2DataCombo.TabIndex = 64
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(254, 41)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 13)
        Me.Label12.TabIndex = 63
        Me.Label12.Text = "Data Bits:"
        '
        'Com2CheckBox
        '
        Me.Com2CheckBox.AutoSize = True
        Me.Com2CheckBox.Location = New System.Drawing.Point(15, 19)
        Me.Com2CheckBox.Name = "Com2CheckBox"
        Me.Com2CheckBox.Size = New System.Drawing.Size(88, 17)
        Me.Com2CheckBox.TabIndex = 5
        Me.Com2CheckBox.Text = "Portu Aktif Et"
        Me.Com2CheckBox.UseVisualStyleBackColor = True
        '
        'Com2BaudCombo
        '
        Me.Com2BaudCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Com2BaudCombo.Enabled = False
        Me.Com2BaudCombo.FormattingEnabled = True
        Me.Com2BaudCombo.Items.AddRange(New Object() {"1200", "2400", "4800", "9600", "19200", "38400", "57600", "115200", "230400"})
        Me.Com2BaudCombo.Location = New System.Drawing.Point(16, 57)
        Me.Com2BaudCombo.Name = "Com2BaudCombo"
        Me.Com2BaudCombo.Size = New System.Drawing.Size(81, 21)
        Me.Com2BaudCombo.TabIndex = 55
        '
        'Com2StpBitCombo
        '
        Me.Com2StpBitCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Com2StpBitCombo.Enabled = False
        Me.Com2StpBitCombo.FormattingEnabled = True
        Me.Com2StpBitCombo.Items.AddRange(New Object() {"1", "2"})
        Me.Com2StpBitCombo.Location = New System.Drawing.Point(198, 57)
        Me.Com2StpBitCombo.Name = "Com2StpBitCombo"
        Me.Com2StpBitCombo.Size = New System.Drawing.Size(47, 21)
        Me.Com2StpBitCombo.TabIndex = 62
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(13, 41)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(53, 13)
        Me.Label17.TabIndex = 53
        Me.Label17.Text = "Baudrate:"
        '
        'Com2ParityCombo
        '
        Me.Com2ParityCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Com2ParityCombo.Enabled = False
        Me.Com2ParityCombo.FormattingEnabled = True
        Me.Com2ParityCombo.Items.AddRange(New Object() {"Odd", "Even", "None"})
        Me.Com2ParityCombo.Location = New System.Drawing.Point(107, 57)
        Me.Com2ParityCombo.Name = "Com2ParityCombo"
        Me.Com2ParityCombo.Size = New System.Drawing.Size(81, 21)
        Me.Com2ParityCombo.TabIndex = 56
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(107, 41)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(36, 13)
        Me.Label25.TabIndex = 54
        Me.Label25.Text = "Parity:"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(197, 41)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(52, 13)
        Me.Label26.TabIndex = 61
        Me.Label26.Text = "Stop Bits:"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label132)
        Me.GroupBox8.Controls.Add(Me.IntAdr7TextBox)
        Me.GroupBox8.Controls.Add(Me.Label133)
        Me.GroupBox8.Controls.Add(Me.IntAdr6TextBox)
        Me.GroupBox8.Controls.Add(Me.Label134)
        Me.GroupBox8.Controls.Add(Me.IntAdr5TextBox)
        Me.GroupBox8.Controls.Add(Me.Label135)
        Me.GroupBox8.Controls.Add(Me.IntAdr4TextBox)
        Me.GroupBox8.Controls.Add(Me.Label130)
        Me.GroupBox8.Controls.Add(Me.IntAdr3TextBox)
        Me.GroupBox8.Controls.Add(Me.Label131)
        Me.GroupBox8.Controls.Add(Me.IntAdr2TextBox)
    End Sub

End Class
