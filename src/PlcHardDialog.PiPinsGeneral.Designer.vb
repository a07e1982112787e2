Partial Class PlcHardDialog
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PlcHardDialog))
        '
        'PiIOSetCombo25
        '
        Me.PiIOSetCombo25.Name = "PiIOSetCombo25"
        Me.PiIOSetCombo25.Size = New System.Drawing.Size(73, 21)
        Me.PiIOSetCombo25.TabIndex = 147
        Me.PiIOSetCombo25.Visible = False
        '
        'PiIOSetCombo24
        '
        Me.PiIOSetCombo24.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiIOSetCombo24.DropDownWidth = 73
        Me.PiIOSetCombo24.FormattingEnabled = True
        Me.PiIOSetCombo24.Items.AddRange(New Object() {"Off", "Pull Up", "Pull Down"})
        Me.PiIOSetCombo24.Location = New System.Drawing.Point(638, 470)
        Me.PiIOSetCombo24.Name = "PiIOSetCombo24"
        Me.PiIOSetCombo24.Size = New System.Drawing.Size(73, 21)
        Me.PiIOSetCombo24.TabIndex = 146
        Me.PiIOSetCombo24.Visible = False
        '
        'PiIOSetCombo23
        '
        Me.PiIOSetCombo23.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiIOSetCombo23.DropDownWidth = 73
        Me.PiIOSetCombo23.FormattingEnabled = True
        Me.PiIOSetCombo23.Items.AddRange(New Object() {"Off", "Pull Up", "Pull Down"})
        Me.PiIOSetCombo23.Location = New System.Drawing.Point(638, 416)
        Me.PiIOSetCombo23.Name = "PiIOSetCombo23"
        Me.PiIOSetCombo23.Size = New System.Drawing.Size(73, 21)
        Me.PiIOSetCombo23.TabIndex = 145
        Me.PiIOSetCombo23.Visible = False
        '
        'PiIOSetCombo22
        '
        Me.PiIOSetCombo22.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiIOSetCombo22.DropDownWidth = 73
        Me.PiIOSetCombo22.FormattingEnabled = True
        Me.PiIOSetCombo22.Items.AddRange(New Object() {"Off", "Pull Up", "Pull Down"})
        Me.PiIOSetCombo22.Location = New System.Drawing.Point(638, 335)
        Me.PiIOSetCombo22.Name = "PiIOSetCombo22"
        Me.PiIOSetCombo22.Size = New System.Drawing.Size(73, 21)
        Me.PiIOSetCombo22.TabIndex = 144
        Me.PiIOSetCombo22.Visible = False
        '
        'PiIOSetCombo21
        '
        Me.PiIOSetCombo21.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiIOSetCombo21.DropDownWidth = 73
        Me.PiIOSetCombo21.FormattingEnabled = True
        Me.PiIOSetCombo21.Items.AddRange(New Object() {"Off", "Pull Up", "Pull Down"})
        Me.PiIOSetCombo21.Location = New System.Drawing.Point(638, 308)
        Me.PiIOSetCombo21.Name = "PiIOSetCombo21"
        Me.PiIOSetCombo21.Size = New System.Drawing.Size(73, 21)
        Me.PiIOSetCombo21.TabIndex = 143
        Me.PiIOSetCombo21.Visible = False
        '
        'PiIOSetCombo20
        '
        Me.PiIOSetCombo20.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiIOSetCombo20.DropDownWidth = 73
        Me.PiIOSetCombo20.FormattingEnabled = True
        Me.PiIOSetCombo20.Items.AddRange(New Object() {"Off", "Pull Up", "Pull Down"})
        Me.PiIOSetCombo20.Location = New System.Drawing.Point(638, 281)
        Me.PiIOSetCombo20.Name = "PiIOSetCombo20"
        Me.PiIOSetCombo20.Size = New System.Drawing.Size(73, 21)
        Me.PiIOSetCombo20.TabIndex = 142
        Me.PiIOSetCombo20.Visible = False
        '
        'PiIOSetCombo19
        '
        Me.PiIOSetCombo19.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiIOSetCombo19.DropDownWidth = 73
        Me.PiIOSetCombo19.FormattingEnabled = True
        Me.PiIOSetCombo19.Items.AddRange(New Object() {"Off", "Pull Up", "Pull Down"})
        Me.PiIOSetCombo19.Location = New System.Drawing.Point(638, 227)
        Me.PiIOSetCombo19.Name = "PiIOSetCombo19"
        Me.PiIOSetCombo19.Size = New System.Drawing.Size(73, 21)
        Me.PiIOSetCombo19.TabIndex = 141
        Me.PiIOSetCombo19.Visible = False
        '
        'PiIOSetCombo18
        '
        Me.PiIOSetCombo18.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiIOSetCombo18.DropDownWidth = 73
        Me.PiIOSetCombo18.FormattingEnabled = True
        Me.PiIOSetCombo18.Items.AddRange(New Object() {"Off", "Pull Up", "Pull Down"})
        Me.PiIOSetCombo18.Location = New System.Drawing.Point(638, 200)
        Me.PiIOSetCombo18.Name = "PiIOSetCombo18"
        Me.PiIOSetCombo18.Size = New System.Drawing.Size(73, 21)
        Me.PiIOSetCombo18.TabIndex = 140
        Me.PiIOSetCombo18.Visible = False
        '
        'PiIOSetCombo17
        '
        Me.PiIOSetCombo17.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiIOSetCombo17.DropDownWidth = 73
        Me.PiIOSetCombo17.FormattingEnabled = True
        Me.PiIOSetCombo17.Items.AddRange(New Object() {"Off", "Pull Up", "Pull Down"})
        Me.PiIOSetCombo17.Location = New System.Drawing.Point(638, 146)
        Me.PiIOSetCombo17.Name = "PiIOSetCombo17"
        Me.PiIOSetCombo17.Size = New System.Drawing.Size(73, 21)
        Me.PiIOSetCombo17.TabIndex = 139
        Me.PiIOSetCombo17.Visible = False
        '
        'PiIOSetCombo16
        '
        Me.PiIOSetCombo16.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiIOSetCombo16.DropDownWidth = 73
        Me.PiIOSetCombo16.FormattingEnabled = True
        Me.PiIOSetCombo16.Items.AddRange(New Object() {"Off", "Pull Up", "Pull Down"})
        Me.PiIOSetCombo16.Location = New System.Drawing.Point(638, 119)
        Me.PiIOSetCombo16.Name = "PiIOSetCombo16"
        Me.PiIOSetCombo16.Size = New System.Drawing.Size(73, 21)
        Me.PiIOSetCombo16.TabIndex = 138
        Me.PiIOSetCombo16.Visible = False
        '
        'PiIOSetCombo15
        '
        Me.PiIOSetCombo15.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiIOSetCombo15.DropDownWidth = 73
        Me.PiIOSetCombo15.FormattingEnabled = True
        Me.PiIOSetCombo15.Items.AddRange(New Object() {"Off", "Pull Up", "Pull Down"})
        Me.PiIOSetCombo15.Location = New System.Drawing.Point(638, 92)
        Me.PiIOSetCombo15.Name = "PiIOSetCombo15"
        Me.PiIOSetCombo15.Size = New System.Drawing.Size(73, 21)
        Me.PiIOSetCombo15.TabIndex = 137
        Me.PiIOSetCombo15.Visible = False
        '
        'PiIOSetCombo14
        '
        Me.PiIOSetCombo14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiIOSetCombo14.DropDownWidth = 73
        Me.PiIOSetCombo14.FormattingEnabled = True
        Me.PiIOSetCombo14.Items.AddRange(New Object() {"Off", "Pull Up", "Pull Down"})
        Me.PiIOSetCombo14.Location = New System.Drawing.Point(92, 497)
        Me.PiIOSetCombo14.Name = "PiIOSetCombo14"
        Me.PiIOSetCombo14.Size = New System.Drawing.Size(73, 21)
        Me.PiIOSetCombo14.TabIndex = 136
        Me.PiIOSetCombo14.Visible = False
        '
        'PiIOSetCombo13
        '
        Me.PiIOSetCombo13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiIOSetCombo13.DropDownWidth = 73
        Me.PiIOSetCombo13.FormattingEnabled = True
        Me.PiIOSetCombo13.Items.AddRange(New Object() {"Off", "Pull Up", "Pull Down"})
        Me.PiIOSetCombo13.Location = New System.Drawing.Point(92, 470)
        Me.PiIOSetCombo13.Name = "PiIOSetCombo13"
        Me.PiIOSetCombo13.Size = New System.Drawing.Size(73, 21)
        Me.PiIOSetCombo13.TabIndex = 135
        Me.PiIOSetCombo13.Visible = False
        '
        'PiIOSetCombo12
        '
        Me.PiIOSetCombo12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiIOSetCombo12.DropDownWidth = 73
        Me.PiIOSetCombo12.FormattingEnabled = True
        Me.PiIOSetCombo12.Items.AddRange(New Object() {"Off", "Pull Up", "Pull Down"})
        Me.PiIOSetCombo12.Location = New System.Drawing.Point(92, 443)
        Me.PiIOSetCombo12.Name = "PiIOSetCombo12"
        Me.PiIOSetCombo12.Size = New System.Drawing.Size(73, 21)
        Me.PiIOSetCombo12.TabIndex = 134
        Me.PiIOSetCombo12.Visible = False
        '
        'PiIOSetCombo11
        '
        Me.PiIOSetCombo11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiIOSetCombo11.DropDownWidth = 73
        Me.PiIOSetCombo11.FormattingEnabled = True
        Me.PiIOSetCombo11.Items.AddRange(New Object() {"Off", "Pull Up", "Pull Down"})
        Me.PiIOSetCombo11.Location = New System.Drawing.Point(92, 416)
        Me.PiIOSetCombo11.Name = "PiIOSetCombo11"
        Me.PiIOSetCombo11.Size = New System.Drawing.Size(73, 21)
        Me.PiIOSetCombo11.TabIndex = 133
        Me.PiIOSetCombo11.Visible = False
        '
        'PiIOSetCombo10
        '
        Me.PiIOSetCombo10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiIOSetCombo10.DropDownWidth = 73
        Me.PiIOSetCombo10.FormattingEnabled = True
        Me.PiIOSetCombo10.Items.AddRange(New Object() {"Off", "Pull Up", "Pull Down"})
        Me.PiIOSetCombo10.Location = New System.Drawing.Point(92, 389)
        Me.PiIOSetCombo10.Name = "PiIOSetCombo10"
        Me.PiIOSetCombo10.Size = New System.Drawing.Size(73, 21)
        Me.PiIOSetCombo10.TabIndex = 132
        Me.PiIOSetCombo10.Visible = False
        '
        'PiIOSetCombo9
        '
        Me.PiIOSetCombo9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiIOSetCombo9.DropDownWidth = 73
        Me.PiIOSetCombo9.FormattingEnabled = True
        Me.PiIOSetCombo9.Items.AddRange(New Object() {"Off", "Pull Up", "Pull Down"})
        Me.PiIOSetCombo9.Location = New System.Drawing.Point(92, 308)
        Me.PiIOSetCombo9.Name = "PiIOSetCombo9"
        Me.PiIOSetCombo9.Size = New System.Drawing.Size(73, 21)
        Me.PiIOSetCombo9.TabIndex = 131
        Me.PiIOSetCombo9.Visible = False
        '
        'PiIOSetCombo8
        '
        Me.PiIOSetCombo8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiIOSetCombo8.DropDownWidth = 73
        Me.PiIOSetCombo8.FormattingEnabled = True
        Me.PiIOSetCombo8.Items.AddRange(New Object() {"Off", "Pull Up", "Pull Down"})
        Me.PiIOSetCombo8.Location = New System.Drawing.Point(92, 281)
        Me.PiIOSetCombo8.Name = "PiIOSetCombo8"
        Me.PiIOSetCombo8.Size = New System.Drawing.Size(73, 21)
        Me.PiIOSetCombo8.TabIndex = 130
        Me.PiIOSetCombo8.Visible = False
        '
        'PiIOSetCombo7
        '
        Me.PiIOSetCombo7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiIOSetCombo7.DropDownWidth = 73
        Me.PiIOSetCombo7.FormattingEnabled = True
        Me.PiIOSetCombo7.Items.AddRange(New Object() {"Off", "Pull Up", "Pull Down"})
        Me.PiIOSetCombo7.Location = New System.Drawing.Point(92, 254)
        Me.PiIOSetCombo7.Name = "PiIOSetCombo7"
        Me.PiIOSetCombo7.Size = New System.Drawing.Size(73, 21)
        Me.PiIOSetCombo7.TabIndex = 129
        Me.PiIOSetCombo7.Visible = False
        '
        'PiIOSetCombo6
        '
        Me.PiIOSetCombo6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiIOSetCombo6.DropDownWidth = 73
        Me.PiIOSetCombo6.FormattingEnabled = True
        Me.PiIOSetCombo6.Items.AddRange(New Object() {"Off", "Pull Up", "Pull Down"})
        Me.PiIOSetCombo6.Location = New System.Drawing.Point(92, 200)
        Me.PiIOSetCombo6.Name = "PiIOSetCombo6"
        Me.PiIOSetCombo6.Size = New System.Drawing.Size(73, 21)
        Me.PiIOSetCombo6.TabIndex = 128
        Me.PiIOSetCombo6.Visible = False
        '
        'PiIOSetCombo5
        '
        Me.PiIOSetCombo5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiIOSetCombo5.DropDownWidth = 73
        Me.PiIOSetCombo5.FormattingEnabled = True
        Me.PiIOSetCombo5.Items.AddRange(New Object() {"Off", "Pull Up", "Pull Down"})
        Me.PiIOSetCombo5.Location = New System.Drawing.Point(92, 173)
        Me.PiIOSetCombo5.Name = "PiIOSetCombo5"
        Me.PiIOSetCombo5.Size = New System.Drawing.Size(73, 21)
        Me.PiIOSetCombo5.TabIndex = 127
        Me.PiIOSetCombo5.Visible = False
        '
        'PiIOSetCombo4
        '
        Me.PiIOSetCombo4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiIOSetCombo4.DropDownWidth = 73
        Me.PiIOSetCombo4.FormattingEnabled = True
        Me.PiIOSetCombo4.Items.AddRange(New Object() {"Off", "Pull Up", "Pull Down"})
        Me.PiIOSetCombo4.Location = New System.Drawing.Point(92, 146)
        Me.PiIOSetCombo4.Name = "PiIOSetCombo4"
        Me.PiIOSetCombo4.Size = New System.Drawing.Size(73, 21)
        Me.PiIOSetCombo4.TabIndex = 126
        Me.PiIOSetCombo4.Visible = False
        '
        'PiIOSetCombo3
        '
        Me.PiIOSetCombo3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiIOSetCombo3.DropDownWidth = 73
        Me.PiIOSetCombo3.FormattingEnabled = True
        Me.PiIOSetCombo3.Items.AddRange(New Object() {"Off", "Pull Up", "Pull Down"})
        Me.PiIOSetCombo3.Location = New System.Drawing.Point(92, 92)
        Me.PiIOSetCombo3.Name = "PiIOSetCombo3"
        Me.PiIOSetCombo3.Size = New System.Drawing.Size(73, 21)
        Me.PiIOSetCombo3.TabIndex = 125
        Me.PiIOSetCombo3.Visible = False
        '
        'PiIOSetCombo2
        '
        Me.PiIOSetCombo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiIOSetCombo2.DropDownWidth = 73
        Me.PiIOSetCombo2.FormattingEnabled = True
        Me.PiIOSetCombo2.Items.AddRange(New Object() {"Off", "Pull Up", "Pull Down"})
        Me.PiIOSetCombo2.Location = New System.Drawing.Point(92, 65)
        Me.PiIOSetCombo2.Name = "PiIOSetCombo2"
        Me.PiIOSetCombo2.Size = New System.Drawing.Size(73, 21)
        Me.PiIOSetCombo2.TabIndex = 124
        Me.PiIOSetCombo2.Visible = False
        '
        'PiCombo1
        '
        Me.PiCombo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiCombo1.DropDownWidth = 140
        Me.PiCombo1.FormattingEnabled = True
        Me.PiCombo1.Items.AddRange(New Object() {"Nothing", "Digital Input", "Digital Output", "System Input", "System Output"})
        Me.PiCombo1.Location = New System.Drawing.Point(4, 38)
        Me.PiCombo1.Name = "PiCombo1"
        Me.PiCombo1.Size = New System.Drawing.Size(82, 21)
        Me.PiCombo1.TabIndex = 104
        '
        'PiIOSetCombo1
        '
        Me.PiIOSetCombo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiIOSetCombo1.DropDownWidth = 73
        Me.PiIOSetCombo1.FormattingEnabled = True
        Me.PiIOSetCombo1.Items.AddRange(New Object() {"Off", "Pull Up", "Pull Down"})
        Me.PiIOSetCombo1.Location = New System.Drawing.Point(92, 38)
        Me.PiIOSetCombo1.Name = "PiIOSetCombo1"
        Me.PiIOSetCombo1.Size = New System.Drawing.Size(73, 21)
        Me.PiIOSetCombo1.TabIndex = 123
        Me.PiIOSetCombo1.Visible = False
        '
        'PiCombo15
        '
        Me.PiCombo15.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiCombo15.DropDownWidth = 140
        Me.PiCombo15.FormattingEnabled = True
        Me.PiCombo15.Items.AddRange(New Object() {"Nothing", "Digital Input", "Digital Output", "System Input", "System Output"})
        Me.PiCombo15.Location = New System.Drawing.Point(717, 92)
        Me.PiCombo15.Name = "PiCombo15"
        Me.PiCombo15.Size = New System.Drawing.Size(82, 21)
        Me.PiCombo15.TabIndex = 86
        '
        'PiCombo16
        '
        Me.PiCombo16.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiCombo16.DropDownWidth = 140
        Me.PiCombo16.FormattingEnabled = True
        Me.PiCombo16.Items.AddRange(New Object() {"Nothing", "Digital Input", "Digital Output", "System Input", "System Output"})
        Me.PiCombo16.Location = New System.Drawing.Point(717, 119)
        Me.PiCombo16.Name = "PiCombo16"
        Me.PiCombo16.Size = New System.Drawing.Size(82, 21)
        Me.PiCombo16.TabIndex = 87
        '
        'PiCombo2
        '
        Me.PiCombo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiCombo2.DropDownWidth = 140
        Me.PiCombo2.FormattingEnabled = True
        Me.PiCombo2.Items.AddRange(New Object() {"Nothing", "Digital Input", "Digital Output", "System Input", "System Output"})
        Me.PiCombo2.Location = New System.Drawing.Point(4, 65)
        Me.PiCombo2.Name = "PiCombo2"
        Me.PiCombo2.Size = New System.Drawing.Size(82, 21)
        Me.PiCombo2.TabIndex = 105
        '
        'PiCombo17
        '
        Me.PiCombo17.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiCombo17.DropDownWidth = 140
        Me.PiCombo17.FormattingEnabled = True
        Me.PiCombo17.Items.AddRange(New Object() {"Nothing", "Digital Input", "Digital Output", "System Input", "System Output"})
        Me.PiCombo17.Location = New System.Drawing.Point(717, 146)
        Me.PiCombo17.Name = "PiCombo17"
        Me.PiCombo17.Size = New System.Drawing.Size(82, 21)
        Me.PiCombo17.TabIndex = 88
        '
        'PiCombo3
        '
        Me.PiCombo3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiCombo3.DropDownWidth = 140
        Me.PiCombo3.FormattingEnabled = True
        Me.PiCombo3.Items.AddRange(New Object() {"Nothing", "Digital Input", "Digital Output", "System Input", "System Output"})
        Me.PiCombo3.Location = New System.Drawing.Point(4, 92)
        Me.PiCombo3.Name = "PiCombo3"
        Me.PiCombo3.Size = New System.Drawing.Size(82, 21)
        Me.PiCombo3.TabIndex = 106
        '
        'PiCombo18
        '
        Me.PiCombo18.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiCombo18.DropDownWidth = 140
        Me.PiCombo18.FormattingEnabled = True
        Me.PiCombo18.Items.AddRange(New Object() {"Nothing", "Digital Input", "Digital Output", "System Input", "System Output"})
        Me.PiCombo18.Location = New System.Drawing.Point(717, 200)
        Me.PiCombo18.Name = "PiCombo18"
        Me.PiCombo18.Size = New System.Drawing.Size(82, 21)
        Me.PiCombo18.TabIndex = 90
        '
        'PiCombo14
        '
        Me.PiCombo14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiCombo14.DropDownWidth = 140
        Me.PiCombo14.FormattingEnabled = True
        Me.PiCombo14.Items.AddRange(New Object() {"Nothing", "Digital Input", "Digital Output", "System Input", "System Output"})
        Me.PiCombo14.Location = New System.Drawing.Point(4, 497)
        Me.PiCombo14.Name = "PiCombo14"
        Me.PiCombo14.Size = New System.Drawing.Size(82, 21)
        Me.PiCombo14.TabIndex = 121
        '
        'PiCombo19
        '
        Me.PiCombo19.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiCombo19.DropDownWidth = 140
        Me.PiCombo19.FormattingEnabled = True
        Me.PiCombo19.Items.AddRange(New Object() {"Nothing", "Digital Input", "Digital Output", "System Input", "System Output"})
        Me.PiCombo19.Location = New System.Drawing.Point(717, 227)
        Me.PiCombo19.Name = "PiCombo19"
        Me.PiCombo19.Size = New System.Drawing.Size(82, 21)
        Me.PiCombo19.TabIndex = 91
        '
        'PiCombo4
        '
        Me.PiCombo4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiCombo4.DropDownWidth = 140
        Me.PiCombo4.FormattingEnabled = True
        Me.PiCombo4.Items.AddRange(New Object() {"Nothing", "Digital Input", "Digital Output", "System Input", "System Output"})
        Me.PiCombo4.Location = New System.Drawing.Point(4, 146)
        Me.PiCombo4.Name = "PiCombo4"
        Me.PiCombo4.Size = New System.Drawing.Size(82, 21)
        Me.PiCombo4.TabIndex = 108
        '
        'PiCombo20
        '
        Me.PiCombo20.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiCombo20.DropDownWidth = 140
        Me.PiCombo20.FormattingEnabled = True
        Me.PiCombo20.Items.AddRange(New Object() {"Nothing", "Digital Input", "Digital Output", "System Input", "System Output"})
        Me.PiCombo20.Location = New System.Drawing.Point(717, 281)
        Me.PiCombo20.Name = "PiCombo20"
        Me.PiCombo20.Size = New System.Drawing.Size(82, 21)
        Me.PiCombo20.TabIndex = 93
        '
        'PiCombo13
        '
        Me.PiCombo13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiCombo13.DropDownWidth = 140
        Me.PiCombo13.FormattingEnabled = True
        Me.PiCombo13.Items.AddRange(New Object() {"Nothing", "Digital Input", "Digital Output", "System Input", "System Output"})
        Me.PiCombo13.Location = New System.Drawing.Point(4, 470)
        Me.PiCombo13.Name = "PiCombo13"
        Me.PiCombo13.Size = New System.Drawing.Size(82, 21)
        Me.PiCombo13.TabIndex = 120
        '
        'PiCombo21
        '
        Me.PiCombo21.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiCombo21.DropDownWidth = 140
        Me.PiCombo21.FormattingEnabled = True
        Me.PiCombo21.Items.AddRange(New Object() {"Nothing", "Digital Input", "Digital Output", "System Input", "System Output"})
        Me.PiCombo21.Location = New System.Drawing.Point(717, 308)
        Me.PiCombo21.Name = "PiCombo21"
        Me.PiCombo21.Size = New System.Drawing.Size(82, 21)
        Me.PiCombo21.TabIndex = 94
        '
        'PiCombo5
        '
        Me.PiCombo5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiCombo5.DropDownWidth = 140
        Me.PiCombo5.FormattingEnabled = True
        Me.PiCombo5.Items.AddRange(New Object() {"Nothing", "Digital Input", "Digital Output", "System Input", "System Output"})
        Me.PiCombo5.Location = New System.Drawing.Point(4, 173)
        Me.PiCombo5.Name = "PiCombo5"
        Me.PiCombo5.Size = New System.Drawing.Size(82, 21)
        Me.PiCombo5.TabIndex = 109
        '
        'PiCombo26
        '
        Me.PiCombo26.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiCombo26.DropDownWidth = 140
        Me.PiCombo26.FormattingEnabled = True
        Me.PiCombo26.Items.AddRange(New Object() {"Nothing", "Digital Input", "Digital Output", "System Input", "System Output"})
        Me.PiCombo26.Location = New System.Drawing.Point(717, 524)
        Me.PiCombo26.Name = "PiCombo26"
        Me.PiCombo26.Size = New System.Drawing.Size(82, 21)
        Me.PiCombo26.TabIndex = 102
        '
        'PiCombo12
        '
        Me.PiCombo12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiCombo12.DropDownWidth = 140
        Me.PiCombo12.FormattingEnabled = True
        Me.PiCombo12.Items.AddRange(New Object() {"Nothing", "Digital Input", "Digital Output", "System Input", "System Output"})
        Me.PiCombo12.Location = New System.Drawing.Point(4, 443)
        Me.PiCombo12.Name = "PiCombo12"
        Me.PiCombo12.Size = New System.Drawing.Size(82, 21)
        Me.PiCombo12.TabIndex = 119
        '
        'PiCombo22
        '
        Me.PiCombo22.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiCombo22.DropDownWidth = 140
        Me.PiCombo22.FormattingEnabled = True
        Me.PiCombo22.Items.AddRange(New Object() {"Nothing", "Digital Input", "Digital Output", "System Input", "System Output"})
        Me.PiCombo22.Location = New System.Drawing.Point(717, 335)
        Me.PiCombo22.Name = "PiCombo22"
        Me.PiCombo22.Size = New System.Drawing.Size(82, 21)
        Me.PiCombo22.TabIndex = 95
        '
        'PiCombo6
        '
        Me.PiCombo6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiCombo6.DropDownWidth = 140
        Me.PiCombo6.FormattingEnabled = True
        Me.PiCombo6.Items.AddRange(New Object() {"Nothing", "Digital Input", "Digital Output", "System Input", "System Output"})
        Me.PiCombo6.Location = New System.Drawing.Point(4, 200)
        Me.PiCombo6.Name = "PiCombo6"
        Me.PiCombo6.Size = New System.Drawing.Size(82, 21)
        Me.PiCombo6.TabIndex = 110
        '
        'PiCombo25
        '
        Me.PiCombo25.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiCombo25.DropDownWidth = 140
        Me.PiCombo25.FormattingEnabled = True
        Me.PiCombo25.Items.AddRange(New Object() {"Nothing", "Digital Input", "Digital Output", "System Input", "System Output"})
        Me.PiCombo25.Location = New System.Drawing.Point(717, 497)
        Me.PiCombo25.Name = "PiCombo25"
        Me.PiCombo25.Size = New System.Drawing.Size(82, 21)
        Me.PiCombo25.TabIndex = 101
        '
        'PiCombo11
        '
        Me.PiCombo11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiCombo11.DropDownWidth = 140
        Me.PiCombo11.FormattingEnabled = True
        Me.PiCombo11.Items.AddRange(New Object() {"Nothing", "Digital Input", "Digital Output", "System Input", "System Output"})
        Me.PiCombo11.Location = New System.Drawing.Point(4, 416)
        Me.PiCombo11.Name = "PiCombo11"
        Me.PiCombo11.Size = New System.Drawing.Size(82, 21)
        Me.PiCombo11.TabIndex = 118
        '
        'PiCombo23
        '
        Me.PiCombo23.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiCombo23.DropDownWidth = 140
        Me.PiCombo23.FormattingEnabled = True
        Me.PiCombo23.Items.AddRange(New Object() {"Nothing", "Digital Input", "Digital Output", "System Input", "System Output"})
        Me.PiCombo23.Location = New System.Drawing.Point(717, 416)
        Me.PiCombo23.Name = "PiCombo23"
        Me.PiCombo23.Size = New System.Drawing.Size(82, 21)
        Me.PiCombo23.TabIndex = 98
        '
        'PiCombo7
        '
        Me.PiCombo7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiCombo7.DropDownWidth = 140
        Me.PiCombo7.FormattingEnabled = True
        Me.PiCombo7.Items.AddRange(New Object() {"Nothing", "Digital Input", "Digital Output", "System Input", "System Output"})
        Me.PiCombo7.Location = New System.Drawing.Point(4, 254)
        Me.PiCombo7.Name = "PiCombo7"
        Me.PiCombo7.Size = New System.Drawing.Size(82, 21)
        Me.PiCombo7.TabIndex = 112
        '
        'PiCombo24
        '
        Me.PiCombo24.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiCombo24.DropDownWidth = 140
        Me.PiCombo24.FormattingEnabled = True
        Me.PiCombo24.Items.AddRange(New Object() {"Nothing", "Digital Input", "Digital Output", "System Input", "System Output"})
        Me.PiCombo24.Location = New System.Drawing.Point(717, 470)
        Me.PiCombo24.Name = "PiCombo24"
        Me.PiCombo24.Size = New System.Drawing.Size(82, 21)
        Me.PiCombo24.TabIndex = 100
        '
        'PiCombo10
        '
        Me.PiCombo10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiCombo10.DropDownWidth = 140
        Me.PiCombo10.FormattingEnabled = True
        Me.PiCombo10.Items.AddRange(New Object() {"Nothing", "Digital Input", "Digital Output", "System Input", "System Output"})
        Me.PiCombo10.Location = New System.Drawing.Point(4, 389)
        Me.PiCombo10.Name = "PiCombo10"
        Me.PiCombo10.Size = New System.Drawing.Size(82, 21)
        Me.PiCombo10.TabIndex = 117
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(167, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(468, 546)
        Me.PictureBox1.TabIndex = 82
        Me.PictureBox1.TabStop = False
        '
        'PiCombo9
        '
        Me.PiCombo9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiCombo9.DropDownWidth = 140
        Me.PiCombo9.FormattingEnabled = True
        Me.PiCombo9.Items.AddRange(New Object() {"Nothing", "Digital Input", "Digital Output", "System Input", "System Output"})
        Me.PiCombo9.Location = New System.Drawing.Point(4, 308)
        Me.PiCombo9.Name = "PiCombo9"
        Me.PiCombo9.Size = New System.Drawing.Size(82, 21)
        Me.PiCombo9.TabIndex = 114
        '
        'PiCombo8
        '
        Me.PiCombo8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiCombo8.DropDownWidth = 140
        Me.PiCombo8.FormattingEnabled = True
        Me.PiCombo8.Items.AddRange(New Object() {"Nothing", "Digital Input", "Digital Output", "System Input", "System Output"})
        Me.PiCombo8.Location = New System.Drawing.Point(4, 281)
        Me.PiCombo8.Name = "PiCombo8"
        Me.PiCombo8.Size = New System.Drawing.Size(82, 21)
        Me.PiCombo8.TabIndex = 113
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.GroupBox19)
        Me.Panel1.Controls.Add(Me.GroupBox18)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.GroupBox15)
        Me.Panel1.Controls.Add(Me.GroupBox16)
        Me.Panel1.Controls.Add(Me.GroupBox17)
        Me.Panel1.Location = New System.Drawing.Point(3, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(343, 547)
        Me.Panel1.TabIndex = 122
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.NumericUpDown34)
        Me.GroupBox19.Controls.Add(Me.Label85)
        Me.GroupBox19.Controls.Add(Me.NumericUpDown33)
        Me.GroupBox19.Controls.Add(Me.Label84)
        Me.GroupBox19.Location = New System.Drawing.Point(3, 396)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(313, 70)
        Me.GroupBox19.TabIndex = 51
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "Dijital Giriş ve Çıkışlar"
        '
        'NumericUpDown34
        '
        Me.NumericUpDown34.Location = New System.Drawing.Point(249, 40)
        Me.NumericUpDown34.Maximum = New Decimal(New Integer() {1020, 0, 0, 0})
        Me.NumericUpDown34.Name = "NumericUpDown34"
        Me.NumericUpDown34.Size = New System.Drawing.Size(53, 20)
        Me.NumericUpDown34.TabIndex = 24
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(10, 45)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(145, 13)
        Me.Label85.TabIndex = 23
        Me.Label85.Text = "Digital Çıkış Başlangıç Adresi:"
        '
        'NumericUpDown33
        '
        Me.NumericUpDown33.Location = New System.Drawing.Point(249, 15)
        Me.NumericUpDown33.Maximum = New Decimal(New Integer() {1020, 0, 0, 0})
        Me.NumericUpDown33.Name = "NumericUpDown33"
        Me.NumericUpDown33.Size = New System.Drawing.Size(53, 20)
        Me.NumericUpDown33.TabIndex = 22
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(10, 20)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(143, 13)
        Me.Label84.TabIndex = 21
        Me.Label84.Text = "Digital Giriş Başlangıç Adresi:"
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.Label83)
        Me.GroupBox18.Controls.Add(Me.CheckBox14)
        Me.GroupBox18.Controls.Add(Me.ComboBox19)
        Me.GroupBox18.Location = New System.Drawing.Point(3, 321)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(313, 69)
        Me.GroupBox18.TabIndex = 50
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "İlave Giriş Çıkış Modülleri"
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(198, 20)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(85, 13)
        Me.Label83.TabIndex = 59
        Me.Label83.Text = "Çip Seçim Portu:"
        '
        'CheckBox14
        '
        Me.CheckBox14.AutoSize = True
        Me.CheckBox14.Location = New System.Drawing.Point(15, 19)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(171, 17)
        Me.CheckBox14.TabIndex = 122
        Me.CheckBox14.Text = "Ek Modüller İçin Spi Etkinleştir."
        Me.CheckBox14.UseVisualStyleBackColor = True
        '
        'ComboBox19
        '
        Me.ComboBox19.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox19.Enabled = False
        Me.ComboBox19.FormattingEnabled = True
        Me.ComboBox19.Items.AddRange(New Object() {"Nothing", "GPIO 2", "GPIO 3", "GPIO 4", "GPIO 5", "GPIO 6", "GPIO 7", "GPIO 8", "GPIO 9", "GPIO 10", "GPIO 11", "GPIO 12", "GPIO 13", "GPIO 14", "GPIO 15", "GPIO 16", "GPIO 17", "GPIO 18", "GPIO 19", "GPIO 20", "GPIO 21", "GPIO 22", "GPIO 23", "GPIO 24", "GPIO 25", "GPIO 26", "GPIO 27"})
        Me.ComboBox19.Location = New System.Drawing.Point(198, 38)
        Me.ComboBox19.Name = "ComboBox19"
        Me.ComboBox19.Size = New System.Drawing.Size(104, 21)
        Me.ComboBox19.TabIndex = 123
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.GroupBox14)
        Me.GroupBox1.Controls.Add(Me.Label67)
        Me.GroupBox1.Controls.Add(Me.TextBox12)
        Me.GroupBox1.Controls.Add(Me.Label68)
        Me.GroupBox1.Controls.Add(Me.Label71)
        Me.GroupBox1.Controls.Add(Me.NumericUpDown12)
        Me.GroupBox1.Controls.Add(Me.CheckBox10)
        Me.GroupBox1.Controls.Add(Me.Label72)
        Me.GroupBox1.Controls.Add(Me.CheckBox11)
        Me.GroupBox1.Controls.Add(Me.NumericUpDown25)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(313, 312)
        Me.GroupBox1.TabIndex = 47
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Genel Ayarlar"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(13, 50)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(215, 17)
        Me.CheckBox1.TabIndex = 20
        Me.CheckBox1.Text = "Restart After The Watchdog(Max.Cycle)"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.SysIOCombo4)
        Me.GroupBox2.Controls.Add(Me.SysIOLabel4)
        Me.GroupBox2.Controls.Add(Me.SysIOCombo3)
        Me.GroupBox2.Controls.Add(Me.SysIOLabel3)
        Me.GroupBox2.Controls.Add(Me.SysIOCombo2)
        Me.GroupBox2.Controls.Add(Me.SysIOLabel2)
        Me.GroupBox2.Controls.Add(Me.SysIOCombo1)
        Me.GroupBox2.Controls.Add(Me.SysIOLabel1)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 173)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(292, 130)
        Me.GroupBox2.TabIndex = 19
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Plc Sistem Giriş Çıkış Ayarları"
        '
        'SysIOCombo4
        '
        Me.SysIOCombo4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SysIOCombo4.FormattingEnabled = True
        Me.SysIOCombo4.Items.AddRange(New Object() {"Nothing", "GPIO 2", "GPIO 3", "GPIO 4", "GPIO 5", "GPIO 6", "GPIO 7", "GPIO 8", "GPIO 9", "GPIO 10", "GPIO 11", "GPIO 12", "GPIO 13", "GPIO 14", "GPIO 15", "GPIO 16", "GPIO 17", "GPIO 18", "GPIO 19", "GPIO 20", "GPIO 21", "GPIO 22", "GPIO 23", "GPIO 24", "GPIO 25", "GPIO 26", "GPIO 27"})
        Me.SysIOCombo4.Location = New System.Drawing.Point(188, 100)
        Me.SysIOCombo4.Name = "SysIOCombo4"
        Me.SysIOCombo4.Size = New System.Drawing.Size(95, 21)
        Me.SysIOCombo4.TabIndex = 130
        '
        'SysIOLabel4
        '
        Me.SysIOLabel4.AutoSize = True
        Me.SysIOLabel4.Location = New System.Drawing.Point(6, 100)
        Me.SysIOLabel4.Name = "SysIOLabel4"
        Me.SysIOLabel4.Size = New System.Drawing.Size(113, 13)
        Me.SysIOLabel4.TabIndex = 129
        Me.SysIOLabel4.Text = "Kapanma İzleme Girişi:"
        '
        'SysIOCombo3
        '
        Me.SysIOCombo3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SysIOCombo3.FormattingEnabled = True
        Me.SysIOCombo3.Items.AddRange(New Object() {"Nothing", "GPIO 2", "GPIO 3", "GPIO 4", "GPIO 5", "GPIO 6", "GPIO 7", "GPIO 8", "GPIO 9", "GPIO 10", "GPIO 11", "GPIO 12", "GPIO 13", "GPIO 14", "GPIO 15", "GPIO 16", "GPIO 17", "GPIO 18", "GPIO 19", "GPIO 20", "GPIO 21", "GPIO 22", "GPIO 23", "GPIO 24", "GPIO 25", "GPIO 26", "GPIO 27"})
        Me.SysIOCombo3.Location = New System.Drawing.Point(188, 73)
        Me.SysIOCombo3.Name = "SysIOCombo3"
        Me.SysIOCombo3.Size = New System.Drawing.Size(95, 21)
        Me.SysIOCombo3.TabIndex = 128
        '
        'SysIOLabel3
        '
        Me.SysIOLabel3.AutoSize = True
        Me.SysIOLabel3.Location = New System.Drawing.Point(6, 73)
        Me.SysIOLabel3.Name = "SysIOLabel3"
        Me.SysIOLabel3.Size = New System.Drawing.Size(80, 13)
        Me.SysIOLabel3.TabIndex = 127
        Me.SysIOLabel3.Text = "Stop Led Çıkışı:"
        '
        'SysIOCombo2
        '
        Me.SysIOCombo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SysIOCombo2.FormattingEnabled = True
        Me.SysIOCombo2.Items.AddRange(New Object() {"Nothing", "GPIO 2", "GPIO 3", "GPIO 4", "GPIO 5", "GPIO 6", "GPIO 7", "GPIO 8", "GPIO 9", "GPIO 10", "GPIO 11", "GPIO 12", "GPIO 13", "GPIO 14", "GPIO 15", "GPIO 16", "GPIO 17", "GPIO 18", "GPIO 19", "GPIO 20", "GPIO 21", "GPIO 22", "GPIO 23", "GPIO 24", "GPIO 25", "GPIO 26", "GPIO 27"})
        Me.SysIOCombo2.Location = New System.Drawing.Point(188, 46)
        Me.SysIOCombo2.Name = "SysIOCombo2"
        Me.SysIOCombo2.Size = New System.Drawing.Size(95, 21)
        Me.SysIOCombo2.TabIndex = 126
        '
        'SysIOLabel2
        '
        Me.SysIOLabel2.AutoSize = True
        Me.SysIOLabel2.Location = New System.Drawing.Point(6, 46)
        Me.SysIOLabel2.Name = "SysIOLabel2"
        Me.SysIOLabel2.Size = New System.Drawing.Size(78, 13)
        Me.SysIOLabel2.TabIndex = 125
        Me.SysIOLabel2.Text = "Run Led Çıkışı:"
        '
        'SysIOCombo1
        '
        Me.SysIOCombo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SysIOCombo1.FormattingEnabled = True
        Me.SysIOCombo1.Items.AddRange(New Object() {"Nothing", "GPIO 2", "GPIO 3", "GPIO 4", "GPIO 5", "GPIO 6", "GPIO 7", "GPIO 8", "GPIO 9", "GPIO 10", "GPIO 11", "GPIO 12", "GPIO 13", "GPIO 14", "GPIO 15", "GPIO 16", "GPIO 17", "GPIO 18", "GPIO 19", "GPIO 20", "GPIO 21", "GPIO 22", "GPIO 23", "GPIO 24", "GPIO 25", "GPIO 26", "GPIO 27"})
        Me.SysIOCombo1.Location = New System.Drawing.Point(188, 19)
        Me.SysIOCombo1.Name = "SysIOCombo1"
        Me.SysIOCombo1.Size = New System.Drawing.Size(95, 21)
        Me.SysIOCombo1.TabIndex = 124
        '
        'SysIOLabel1
        '
        Me.SysIOLabel1.AutoSize = True
        Me.SysIOLabel1.Location = New System.Drawing.Point(6, 19)
        Me.SysIOLabel1.Name = "SysIOLabel1"
        Me.SysIOLabel1.Size = New System.Drawing.Size(111, 13)
        Me.SysIOLabel1.TabIndex = 60
        Me.SysIOLabel1.Text = "Run Stop Buton Girişi:"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.RadioButton8)
        Me.GroupBox14.Controls.Add(Me.RadioButton9)
        Me.GroupBox14.Controls.Add(Me.RadioButton10)
        Me.GroupBox14.Location = New System.Drawing.Point(10, 118)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(292, 49)
        Me.GroupBox14.TabIndex = 18
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Plc Açılış Çalışma Modu"
        '
        'RadioButton8
        '
        Me.RadioButton8.AutoSize = True
        Me.RadioButton8.Location = New System.Drawing.Point(186, 19)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(100, 17)
        Me.RadioButton8.TabIndex = 20
        Me.RadioButton8.TabStop = True
        Me.RadioButton8.Text = "Çalışır Konumda"
        Me.RadioButton8.UseVisualStyleBackColor = True
        '
        'RadioButton9
        '
        Me.RadioButton9.AutoSize = True
        Me.RadioButton9.Location = New System.Drawing.Point(128, 19)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(47, 17)
        Me.RadioButton9.TabIndex = 19
        Me.RadioButton9.TabStop = True
        Me.RadioButton9.Text = "Stop"
        Me.RadioButton9.UseVisualStyleBackColor = True
        '
        'RadioButton10
        '
        Me.RadioButton10.AutoSize = True
        Me.RadioButton10.Location = New System.Drawing.Point(5, 19)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(113, 17)
        Me.RadioButton10.TabIndex = 18
        Me.RadioButton10.TabStop = True
        Me.RadioButton10.Text = "Son Çalışma Modu"
        Me.RadioButton10.UseVisualStyleBackColor = True
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(283, 24)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(24, 13)
        Me.Label67.TabIndex = 16
        Me.Label67.Text = "Ms."
        '
        'TextBox12
        '
        Me.TextBox12.Enabled = False
        Me.TextBox12.Location = New System.Drawing.Point(219, 89)
        Me.TextBox12.MaxLength = 8
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(83, 20)
        Me.TextBox12.TabIndex = 10
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(216, 74)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(31, 13)
        Me.Label68.TabIndex = 13
        Me.Label68.Text = "Şifre:"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
    End Sub
End Class
