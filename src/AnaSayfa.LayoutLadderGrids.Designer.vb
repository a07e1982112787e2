Partial Class AnaSayfa
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim Title1 As Dundas.Charting.WinControl.Title = New Dundas.Charting.WinControl.Title
        Dim ChartArea1 As Dundas.Charting.WinControl.ChartArea = New Dundas.Charting.WinControl.ChartArea
        Dim Legend1 As Dundas.Charting.WinControl.Legend = New Dundas.Charting.WinControl.Legend
        Dim Series1 As Dundas.Charting.WinControl.Series = New Dundas.Charting.WinControl.Series
        Dim Title2 As Dundas.Charting.WinControl.Title = New Dundas.Charting.WinControl.Title
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle47 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle50 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle48 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle49 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.Chart2.Size = New System.Drawing.Size(371, 174)
        Me.Chart2.TabIndex = 27
        Me.Chart2.Text = "Chart2"
        Title1.Name = "Title1"
        Me.Chart2.Titles.Add(Title1)
        Me.Chart3.AlwaysRecreateHotregions = True
        Me.Chart3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Chart3.BackGradientEndColor = System.Drawing.Color.White
        Me.Chart3.BackGradientType = Dundas.Charting.WinControl.GradientType.DiagonalLeft
        Me.Chart3.BorderLineColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.Chart3.BorderLineStyle = Dundas.Charting.WinControl.ChartDashStyle.Solid
        Me.Chart3.BorderSkin.FrameBackColor = System.Drawing.Color.CornflowerBlue
        Me.Chart3.BorderSkin.FrameBackGradientEndColor = System.Drawing.Color.CornflowerBlue
        Me.Chart3.BorderSkin.PageColor = System.Drawing.SystemColors.Control
        Me.Chart3.BorderSkin.SkinStyle = Dundas.Charting.WinControl.BorderSkinStyle.Emboss
        ChartArea1.AxisX.LabelStyle.Format = "T"
        ChartArea1.AxisX.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisX.MinorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisX2.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisX2.MinorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisY.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisY.MinorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisY2.MajorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea1.AxisY2.MinorGrid.LineColor = System.Drawing.Color.Silver
        ChartArea1.BackColor = System.Drawing.Color.White
        ChartArea1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
        ChartArea1.BorderStyle = Dundas.Charting.WinControl.ChartDashStyle.Solid
        ChartArea1.CursorX.UserEnabled = True
        ChartArea1.CursorX.UserSelection = True
        ChartArea1.CursorY.UserEnabled = True
        ChartArea1.CursorY.UserSelection = True
        ChartArea1.Name = "Default"
        ChartArea1.ShadowOffset = 2
        Me.Chart3.ChartAreas.Add(ChartArea1)
        Me.Chart3.Dock = System.Windows.Forms.DockStyle.Fill
        Legend1.BackColor = System.Drawing.Color.White
        Legend1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
        Legend1.Name = "Default"
        Legend1.ShadowOffset = 2
        Me.Chart3.Legends.Add(Legend1)
        Me.Chart3.Location = New System.Drawing.Point(0, 0)
        Me.Chart3.Name = "Chart3"
        Me.Chart3.Palette = Dundas.Charting.WinControl.ChartColorPalette.Pastel
        Series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
        Series1.BorderWidth = 2
        Series1.ChartType = "Line"
        Series1.Name = "Series1"
        Series1.PaletteCustomColors = New System.Drawing.Color(-1) {}
        Series1.ShadowOffset = 2
        Series1.XValueType = Dundas.Charting.WinControl.ChartValueTypes.DateTime
        Me.Chart3.Series.Add(Series1)
        Me.Chart3.Size = New System.Drawing.Size(371, 170)
        Me.Chart3.TabIndex = 28
        Me.Chart3.Text = "Chart3"
        Title2.Name = "Title1"
        Me.Chart3.Titles.Add(Title2)
        Me.TabPage3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage3.Controls.Add(Me.RtuServer_1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(1193, 366)
        Me.TabPage3.TabIndex = 1
        Me.TabPage3.Text = "Modbus Rtu/Tcp Ip"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'RtuServer_1
        '
        Me.RtuServer_1.ComPort_ = Nothing
        Me.RtuServer_1.Connect_ = False
        Me.RtuServer_1.ConnectButton_ = False
        Me.RtuServer_1.DataGridMenu_ = True
        Me.RtuServer_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RtuServer_1.FileMenu_ = False
        Me.RtuServer_1.LoadSettings_ = Nothing
        Me.RtuServer_1.Location = New System.Drawing.Point(3, 3)
        Me.RtuServer_1.ModbusMode_ = False
        Me.RtuServer_1.Name = "RtuServer_1"
        Me.RtuServer_1.NetworkInfo_ = ""
        Me.RtuServer_1.PcBaudrate_ = CType(0UI, UInteger)
        Me.RtuServer_1.PcFlowCon_ = Nothing
        Me.RtuServer_1.PcParity_ = Nothing
        Me.RtuServer_1.PcStopBit_ = CType(0US, UShort)
        Me.RtuServer_1.PollTime_ = CType(0US, UShort)
        Me.RtuServer_1.Size = New System.Drawing.Size(1183, 356)
        Me.RtuServer_1.StatusStrip_ = False
        Me.RtuServer_1.TabIndex = 0
        Me.RtuServer_1.TcpIpNo_ = Nothing
        Me.RtuServer_1.TcpIpPort_ = CType(0US, UShort)
        Me.RtuServer_1.TimeOutTime_ = CType(0US, UShort)
        Me.RtuServer_1.ToolStrip_ = False
        Me.RtuServer_1.TreeviewMenu_ = True
        '
        'TabPage5
        '
        Me.TabPage5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage5.Controls.Add(Me.RtuSlave1)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(1193, 366)
        Me.TabPage5.TabIndex = 2
        Me.TabPage5.Text = "Modbus Rtu/Slave"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'RtuSlave1
        '
        Me.RtuSlave1.ComPort_ = Nothing
        Me.RtuSlave1.Connect_ = False
        Me.RtuSlave1.ConnectButton_ = False
        Me.RtuSlave1.DataGridMenu_ = True
        Me.RtuSlave1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RtuSlave1.FileMenu_ = False
        Me.RtuSlave1.LoadSettings_ = Nothing
        Me.RtuSlave1.Location = New System.Drawing.Point(3, 3)
        Me.RtuSlave1.Name = "RtuSlave1"
        Me.RtuSlave1.NetworkInfo_ = ""
        Me.RtuSlave1.PcBaudrate_ = CType(0UI, UInteger)
        Me.RtuSlave1.PcFlowCon_ = Nothing
        Me.RtuSlave1.PcParity_ = Nothing
        Me.RtuSlave1.PcStopBit_ = CType(0US, UShort)
        Me.RtuSlave1.Size = New System.Drawing.Size(1183, 356)
        Me.RtuSlave1.StationAdress_ = CType(0US, UShort)
        Me.RtuSlave1.StatusStrip_ = False
        Me.RtuSlave1.TabIndex = 0
        Me.RtuSlave1.ToolStrip_ = False
        Me.RtuSlave1.TreeviewMenu_ = True
        Me.RtuSlave1.WordOrder_ = False
        '
        'Program
        '
        Me.Program.BackColor = System.Drawing.Color.Azure
        Me.Program.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Program.Controls.Add(Me.SplitContainer6)
        Me.Program.Location = New System.Drawing.Point(4, 22)
        Me.Program.Name = "Program"
        Me.Program.Padding = New System.Windows.Forms.Padding(3)
        Me.Program.Size = New System.Drawing.Size(1211, 402)
        Me.Program.TabIndex = 0
        Me.Program.Text = "Program"
        '
        'SplitContainer6
        '
        Me.SplitContainer6.BackColor = System.Drawing.Color.Azure
        Me.SplitContainer6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer6.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer6.Name = "SplitContainer6"
        '
        'SplitContainer6.Panel1
        '
        Me.SplitContainer6.Panel1.Controls.Add(Me.SplitContainer7)
        Me.SplitContainer6.Panel1.Controls.Add(Me.TextBox2)
        '
        'SplitContainer6.Panel2
        '
        Me.SplitContainer6.Panel2.Controls.Add(Me.SetVariableCombo)
        Me.SplitContainer6.Panel2.Controls.Add(Me.SetVariableTextBox)
        Me.SplitContainer6.Panel2.Controls.Add(Me.InstructionCombo)
        Me.SplitContainer6.Panel2.Controls.Add(Me.TextBox1)
        Me.SplitContainer6.Panel2.Controls.Add(Me.StatusSetTypeCombo)
        Me.SplitContainer6.Panel2.Controls.Add(Me.StatusSetTextBox)
        Me.SplitContainer6.Panel2.Controls.Add(Me.TabControl2)
        Me.SplitContainer6.Panel2.Controls.Add(Me.data_bloklar)
        Me.SplitContainer6.Panel2.Controls.Add(Me.DataGridView4)
        Me.SplitContainer6.Size = New System.Drawing.Size(1201, 392)
        Me.SplitContainer6.SplitterDistance = 241
        Me.SplitContainer6.TabIndex = 17
        '
        'SplitContainer7
        '
        Me.SplitContainer7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer7.BackColor = System.Drawing.Color.Azure
        Me.SplitContainer7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer7.Location = New System.Drawing.Point(0, 22)
        Me.SplitContainer7.Name = "SplitContainer7"
        Me.SplitContainer7.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer7.Panel1
        '
        Me.SplitContainer7.Panel1.Controls.Add(Me.Label_en)
        Me.SplitContainer7.Panel1.Controls.Add(Me.DataGridView5)
        Me.SplitContainer7.Panel1.Controls.Add(Me.Blok_Derle_Grid)
        Me.SplitContainer7.Panel1.Controls.Add(Me.InfoTextBox)
        Me.SplitContainer7.Panel1.Controls.Add(Me.Bloklar)
        Me.SplitContainer7.Panel1.Controls.Add(Me.TreeView1)
        '
        'SplitContainer7.Panel2
        '
        Me.SplitContainer7.Panel2.Controls.Add(Me.TabControl4)
        Me.SplitContainer7.Size = New System.Drawing.Size(236, 366)
        Me.SplitContainer7.SplitterDistance = 276
        Me.SplitContainer7.TabIndex = 20
        '
        'Label_en
        '
        Me.Label_en.AutoSize = True
        Me.Label_en.Location = New System.Drawing.Point(93, 146)
        Me.Label_en.Name = "Label_en"
        Me.Label_en.Size = New System.Drawing.Size(49, 13)
        Me.Label_en.TabIndex = 16
        Me.Label_en.Text = "Label En"
        Me.Label_en.Visible = False
        '
        'DataGridView5
        '
        Me.DataGridView5.AllowUserToAddRows = False
        Me.DataGridView5.AllowUserToDeleteRows = False
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle42.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        DataGridViewCellStyle42.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle42.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle42.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle42.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView5.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle42
        Me.DataGridView5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView5.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column17, Me.Column18, Me.Column19, Me.Column20, Me.Column21, Me.Column22, Me.Column23, Me.Column24, Me.Column25, Me.Column26, Me.Column27, Me.Column28, Me.Column29, Me.Column30, Me.Column31, Me.Column32})
        DataGridViewCellStyle43.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle43.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle43.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        DataGridViewCellStyle43.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle43.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle43.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle43.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView5.DefaultCellStyle = DataGridViewCellStyle43
        Me.DataGridView5.Location = New System.Drawing.Point(7, 50)
        Me.DataGridView5.Name = "DataGridView5"
        Me.DataGridView5.ReadOnly = True
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle38.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        DataGridViewCellStyle38.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle38.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle38.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle38.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView5.RowHeadersDefaultCellStyle = DataGridViewCellStyle38
        Me.DataGridView5.Size = New System.Drawing.Size(158, 42)
        Me.DataGridView5.TabIndex = 2
        Me.DataGridView5.Visible = False
        '
        'Column17
        '
        Me.Column17.HeaderText = "Column17"
        Me.Column17.Name = "Column17"
        Me.Column17.ReadOnly = True
        '
        'Column18
        '
        Me.Column18.HeaderText = "Column18"
        Me.Column18.Name = "Column18"
        Me.Column18.ReadOnly = True
        '
        'Column19
        '
        Me.Column19.HeaderText = "Column19"
        Me.Column19.Name = "Column19"
        Me.Column19.ReadOnly = True
        '
        'Column20
        '
        Me.Column20.HeaderText = "Column20"
        Me.Column20.Name = "Column20"
        Me.Column20.ReadOnly = True
        '
        'Column21
        '
        Me.Column21.HeaderText = "Column21"
        Me.Column21.Name = "Column21"
        Me.Column21.ReadOnly = True
        '
        'Column22
        '
        Me.Column22.HeaderText = "Column22"
        Me.Column22.Name = "Column22"
        Me.Column22.ReadOnly = True
        '
        'Column23
        '
        Me.Column23.HeaderText = "Column23"
        Me.Column23.Name = "Column23"
        Me.Column23.ReadOnly = True
        '
        'Column24
        '
        Me.Column24.HeaderText = "Column24"
        Me.Column24.Name = "Column24"
        Me.Column24.ReadOnly = True
        '
        'Column25
        '
        Me.Column25.HeaderText = "Column25"
        Me.Column25.Name = "Column25"
        Me.Column25.ReadOnly = True
        '
        'Column26
        '
        Me.Column26.HeaderText = "Column26"
        Me.Column26.Name = "Column26"
        Me.Column26.ReadOnly = True
        '
        'Column27
        '
        Me.Column27.HeaderText = "Column27"
        Me.Column27.Name = "Column27"
        Me.Column27.ReadOnly = True
        '
        'Column28
        '
        Me.Column28.HeaderText = "Column28"
        Me.Column28.Name = "Column28"
        Me.Column28.ReadOnly = True
        '
        'Column29
        '
        Me.Column29.HeaderText = "Column29"
        Me.Column29.Name = "Column29"
        Me.Column29.ReadOnly = True
        '
        'Column30
        '
        Me.Column30.HeaderText = "Column30"
        Me.Column30.Name = "Column30"
        Me.Column30.ReadOnly = True
        '
        'Column31
        '
        Me.Column31.HeaderText = "Column31"
        Me.Column31.Name = "Column31"
        Me.Column31.ReadOnly = True
        '
        'Column32
        '
        Me.Column32.HeaderText = "Column32"
        Me.Column32.Name = "Column32"
        Me.Column32.ReadOnly = True
        '
        'Blok_Derle_Grid
        '
        Me.Blok_Derle_Grid.AllowUserToAddRows = False
        Me.Blok_Derle_Grid.AllowUserToDeleteRows = False
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle39.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        DataGridViewCellStyle39.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle39.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle39.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle39.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Blok_Derle_Grid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle39
        Me.Blok_Derle_Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Blok_Derle_Grid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn538, Me.DataGridViewTextBoxColumn539, Me.DataGridViewTextBoxColumn540, Me.DataGridViewTextBoxColumn541, Me.DataGridViewTextBoxColumn542, Me.DataGridViewTextBoxColumn543, Me.DataGridViewTextBoxColumn544, Me.DataGridViewTextBoxColumn545, Me.DataGridViewTextBoxColumn546, Me.DataGridViewTextBoxColumn547, Me.DataGridViewTextBoxColumn548, Me.DataGridViewTextBoxColumn549, Me.DataGridViewTextBoxColumn550, Me.DataGridViewTextBoxColumn551, Me.DataGridViewTextBoxColumn552, Me.DataGridViewTextBoxColumn553})
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle40.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        DataGridViewCellStyle40.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle40.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle40.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle40.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Blok_Derle_Grid.DefaultCellStyle = DataGridViewCellStyle40
        Me.Blok_Derle_Grid.Location = New System.Drawing.Point(7, 4)
        Me.Blok_Derle_Grid.Name = "Blok_Derle_Grid"
        Me.Blok_Derle_Grid.ReadOnly = True
        DataGridViewCellStyle46.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle46.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        DataGridViewCellStyle46.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle46.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle46.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle46.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Blok_Derle_Grid.RowHeadersDefaultCellStyle = DataGridViewCellStyle46
        Me.Blok_Derle_Grid.Size = New System.Drawing.Size(158, 40)
        Me.Blok_Derle_Grid.TabIndex = 13
        Me.Blok_Derle_Grid.Visible = False
        '
        'DataGridViewTextBoxColumn538
        '
        Me.DataGridViewTextBoxColumn538.HeaderText = "Column17"
        Me.DataGridViewTextBoxColumn538.Name = "DataGridViewTextBoxColumn538"
        Me.DataGridViewTextBoxColumn538.ReadOnly = True
        '
        'DataGridViewTextBoxColumn539
        '
        Me.DataGridViewTextBoxColumn539.HeaderText = "Column18"
        Me.DataGridViewTextBoxColumn539.Name = "DataGridViewTextBoxColumn539"
        Me.DataGridViewTextBoxColumn539.ReadOnly = True
        '
        'DataGridViewTextBoxColumn540
        '
        Me.DataGridViewTextBoxColumn540.HeaderText = "Column19"
        Me.DataGridViewTextBoxColumn540.Name = "DataGridViewTextBoxColumn540"
        Me.DataGridViewTextBoxColumn540.ReadOnly = True
        '
        'DataGridViewTextBoxColumn541
        '
        Me.DataGridViewTextBoxColumn541.HeaderText = "Column20"
        Me.DataGridViewTextBoxColumn541.Name = "DataGridViewTextBoxColumn541"
        Me.DataGridViewTextBoxColumn541.ReadOnly = True
        '
        'DataGridViewTextBoxColumn542
        '
        Me.DataGridViewTextBoxColumn542.HeaderText = "Column21"
        Me.DataGridViewTextBoxColumn542.Name = "DataGridViewTextBoxColumn542"
        Me.DataGridViewTextBoxColumn542.ReadOnly = True
        '
        'DataGridViewTextBoxColumn543
        '
        Me.DataGridViewTextBoxColumn543.HeaderText = "Column22"
        Me.DataGridViewTextBoxColumn543.Name = "DataGridViewTextBoxColumn543"
        Me.DataGridViewTextBoxColumn543.ReadOnly = True
        '
        'DataGridViewTextBoxColumn544
        '
        Me.DataGridViewTextBoxColumn544.HeaderText = "Column23"
        Me.DataGridViewTextBoxColumn544.Name = "DataGridViewTextBoxColumn544"
        Me.DataGridViewTextBoxColumn544.ReadOnly = True
        '
        'DataGridViewTextBoxColumn545
        '
        Me.DataGridViewTextBoxColumn545.HeaderText = "Column24"
        Me.DataGridViewTextBoxColumn545.Name = "DataGridViewTextBoxColumn545"
        Me.DataGridViewTextBoxColumn545.ReadOnly = True
        '
        'DataGridViewTextBoxColumn546
        '
        Me.DataGridViewTextBoxColumn546.HeaderText = "Column25"
        Me.DataGridViewTextBoxColumn546.Name = "DataGridViewTextBoxColumn546"
        Me.DataGridViewTextBoxColumn546.ReadOnly = True
        '
        'DataGridViewTextBoxColumn547
        '
        Me.DataGridViewTextBoxColumn547.HeaderText = "Column26"
        Me.DataGridViewTextBoxColumn547.Name = "DataGridViewTextBoxColumn547"
        Me.DataGridViewTextBoxColumn547.ReadOnly = True
        '
        'DataGridViewTextBoxColumn548
        '
        Me.DataGridViewTextBoxColumn548.HeaderText = "Column27"
        Me.DataGridViewTextBoxColumn548.Name = "DataGridViewTextBoxColumn548"
        Me.DataGridViewTextBoxColumn548.ReadOnly = True
        '
        'DataGridViewTextBoxColumn549
        '
        Me.DataGridViewTextBoxColumn549.HeaderText = "Column28"
        Me.DataGridViewTextBoxColumn549.Name = "DataGridViewTextBoxColumn549"
        Me.DataGridViewTextBoxColumn549.ReadOnly = True
        '
        'DataGridViewTextBoxColumn550
        '
        Me.DataGridViewTextBoxColumn550.HeaderText = "Column29"
        Me.DataGridViewTextBoxColumn550.Name = "DataGridViewTextBoxColumn550"
        Me.DataGridViewTextBoxColumn550.ReadOnly = True
        '
        'DataGridViewTextBoxColumn551
        '
        Me.DataGridViewTextBoxColumn551.HeaderText = "Column30"
        Me.DataGridViewTextBoxColumn551.Name = "DataGridViewTextBoxColumn551"
        Me.DataGridViewTextBoxColumn551.ReadOnly = True
        '
        'DataGridViewTextBoxColumn552
        '
        Me.DataGridViewTextBoxColumn552.HeaderText = "Column31"
        Me.DataGridViewTextBoxColumn552.Name = "DataGridViewTextBoxColumn552"
        Me.DataGridViewTextBoxColumn552.ReadOnly = True
        '
        'DataGridViewTextBoxColumn553
        '
        Me.DataGridViewTextBoxColumn553.HeaderText = "Column32"
        Me.DataGridViewTextBoxColumn553.Name = "DataGridViewTextBoxColumn553"
        Me.DataGridViewTextBoxColumn553.ReadOnly = True
        '
        'InfoTextBox
        '
        Me.InfoTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InfoTextBox.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.InfoTextBox.Location = New System.Drawing.Point(0, 228)
        Me.InfoTextBox.Multiline = True
        Me.InfoTextBox.Name = "InfoTextBox"
        Me.InfoTextBox.ReadOnly = True
        Me.InfoTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.InfoTextBox.Size = New System.Drawing.Size(232, 44)
        Me.InfoTextBox.TabIndex = 15
        '
        'Bloklar
        '
        Me.Bloklar.AllowUserToAddRows = False
        Me.Bloklar.AllowUserToDeleteRows = False
        Me.Bloklar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle47.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle47.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        DataGridViewCellStyle47.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle47.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle47.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle47.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Bloklar.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle47
        Me.Bloklar.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Bloklar.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.Column33, Me.Column34, Me.Column35, Me.Column36, Me.Column37, Me.Column38, Me.Column39, Me.Column40, Me.Column41, Me.Column42, Me.Column43, Me.Column44, Me.Column45, Me.Column46, Me.Column47, Me.Column48, Me.Column49, Me.Column50, Me.Column51, Me.Column52, Me.Column53, Me.Column54, Me.Column55, Me.Column56, Me.Column57, Me.Column58, Me.Column59, Me.Column60, Me.Column61, Me.Column62, Me.Column63, Me.Column64, Me.Column65, Me.Column66, Me.Column67, Me.Column68, Me.Column69, Me.Column70, Me.Column71, Me.Column72, Me.Column73, Me.Column74, Me.Column75, Me.Column76, Me.Column77, Me.Column78, Me.Column79, Me.Column80, Me.Column81, Me.Column82, Me.Column83, Me.Column84, Me.Column85, Me.Column86, Me.Column87, Me.Column88, Me.Column89, Me.Column90, Me.Column91, Me.Column92, Me.Column93, Me.Column94, Me.Column95, Me.Column96, Me.Column97, Me.Column98, Me.Column99, Me.Column100, Me.Column101, Me.Column102, Me.Column103, Me.Column104, Me.Column105, Me.Column106, Me.Column107, Me.Column108, Me.Column109, Me.Column110, Me.Column111, Me.Column112, Me.Column113, Me.Column114, Me.Column115, Me.Column116, Me.Column117, Me.Column118, Me.Column119, Me.Column120, Me.Column121, Me.Column122, Me.Column123, Me.Column124, Me.Column125, Me.Column126, Me.Column127, Me.Column128, Me.Column129, Me.Column130, Me.Column131, Me.Column132, Me.Column133, Me.Column134, Me.Column135, Me.Column136, Me.Column137, Me.Column138, Me.Column139, Me.Column140, Me.Column141, Me.Column142, Me.Column143, Me.Column144, Me.Column145, Me.Column146, Me.Column147, Me.Column148, Me.Column149, Me.Column150, Me.Column151, Me.Column152, Me.Column153, Me.Column154, Me.Column155, Me.Column156, Me.Column157, Me.Column158, Me.Column159, Me.Column160, Me.Column161, Me.Column162, Me.Column163, Me.Column164, Me.Column165, Me.Column166, Me.Column167, Me.Column168, Me.Column169, Me.Column170, Me.Column171, Me.Column172, Me.Column173, Me.Column174, Me.Column175, Me.Column176, Me.Column177, Me.Column178, Me.Column179, Me.Column180, Me.Column181, Me.Column182, Me.Column183, Me.Column184, Me.Column185, Me.Column186, Me.Column187, Me.Column188, Me.Column189, Me.Column190, Me.Column191, Me.Column192, Me.Column193, Me.Column194, Me.Column195, Me.Column196, Me.Column197, Me.Column198, Me.Column199, Me.Column200, Me.Column201, Me.Column202, Me.Column203, Me.Column204, Me.Column205, Me.Column206, Me.Column207, Me.Column208, Me.Column209, Me.Column210, Me.Column211, Me.Column212, Me.Column213, Me.Column214, Me.Column215, Me.Column216, Me.Column217, Me.Column218, Me.Column219, Me.Column220, Me.Column221, Me.Column222, Me.Column223, Me.Column224, Me.Column225, Me.Column226, Me.Column227, Me.Column228, Me.Column229, Me.Column230, Me.Column231, Me.Column232, Me.Column233, Me.Column234, Me.Column235, Me.Column236, Me.Column237, Me.Column238, Me.Column239, Me.Column240, Me.Column241, Me.Column242, Me.Column243, Me.Column244, Me.Column245, Me.Column246, Me.Column247, Me.Column248, Me.Column249, Me.Column250, Me.Column251, Me.Column252, Me.Column253, Me.Column254, Me.Column255, Me.Column256, Me.Column257, Me.Column258, Me.Column259, Me.Column260, Me.Column261, Me.Column262, Me.Column263, Me.Column264, Me.Column265, Me.Column266, Me.Column267, Me.Column268, Me.Column269, Me.Column270, Me.Column271, Me.Column272, Me.Column273, Me.Column274, Me.Column275, Me.Column276, Me.Column277, Me.Column278, Me.Column279, Me.Column280, Me.Column281, Me.Column282, Me.Column283, Me.Column284, Me.Column285, Me.Column286, Me.Column287, Me.Column288})
        DataGridViewCellStyle50.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle50.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        DataGridViewCellStyle50.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle50.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle50.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle50.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Bloklar.DefaultCellStyle = DataGridViewCellStyle50
        Me.Bloklar.Location = New System.Drawing.Point(39, 98)
        Me.Bloklar.Name = "Bloklar"
        Me.Bloklar.ReadOnly = True
        DataGridViewCellStyle48.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle48.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        DataGridViewCellStyle48.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle48.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle48.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle48.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Bloklar.RowHeadersDefaultCellStyle = DataGridViewCellStyle48
        Me.Bloklar.Size = New System.Drawing.Size(135, 36)
        Me.Bloklar.TabIndex = 3
        Me.Bloklar.Visible = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Blok adı"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Network No"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Network açıklama"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'Column33
        '
        Me.Column33.HeaderText = "Column33"
        Me.Column33.Name = "Column33"
        Me.Column33.ReadOnly = True
        '
        'Column34
        '
        Me.Column34.HeaderText = "Column34"
        Me.Column34.Name = "Column34"
        Me.Column34.ReadOnly = True
        '
        'Column35
        '
        Me.Column35.HeaderText = "Column35"
        Me.Column35.Name = "Column35"
        Me.Column35.ReadOnly = True
        '
        'Column36
        '
        Me.Column36.HeaderText = "Column36"
        Me.Column36.Name = "Column36"
        Me.Column36.ReadOnly = True
        '
        'Column37
        '
        Me.Column37.HeaderText = "Column37"
        Me.Column37.Name = "Column37"
        Me.Column37.ReadOnly = True
        '
        'Column38
        '
        Me.Column38.HeaderText = "Column38"
        Me.Column38.Name = "Column38"
        Me.Column38.ReadOnly = True
        '
        'Column39
        '
        Me.Column39.HeaderText = "Column39"
        Me.Column39.Name = "Column39"
        Me.Column39.ReadOnly = True
        '
        'Column40
        '
        Me.Column40.HeaderText = "Column40"
        Me.Column40.Name = "Column40"
        Me.Column40.ReadOnly = True
        '
        'Column41
        '
        Me.Column41.HeaderText = "Column41"
        Me.Column41.Name = "Column41"
        Me.Column41.ReadOnly = True
        '
        'Column42
        '
        Me.Column42.HeaderText = "Column42"
        Me.Column42.Name = "Column42"
        Me.Column42.ReadOnly = True
        '
        'Column43
        '
        Me.Column43.HeaderText = "Column43"
        Me.Column43.Name = "Column43"
        Me.Column43.ReadOnly = True
        '
        'Column44
        '
        Me.Column44.HeaderText = "Column44"
        Me.Column44.Name = "Column44"
        Me.Column44.ReadOnly = True
        '
        'Column45
        '
        Me.Column45.HeaderText = "Column45"
        Me.Column45.Name = "Column45"
        Me.Column45.ReadOnly = True
        '
        'Column46
        '
        Me.Column46.HeaderText = "Column46"
        Me.Column46.Name = "Column46"
        Me.Column46.ReadOnly = True
        '
        'Column47
        '
        Me.Column47.HeaderText = "Column47"
        Me.Column47.Name = "Column47"
        Me.Column47.ReadOnly = True
        '
        'Column48
        '
        Me.Column48.HeaderText = "Column48"
        Me.Column48.Name = "Column48"
        Me.Column48.ReadOnly = True
        '
        'Column49
        '
        Me.Column49.HeaderText = "Column49"
        Me.Column49.Name = "Column49"
        Me.Column49.ReadOnly = True
        '
        'Column50
        '
        Me.Column50.HeaderText = "Column50"
        Me.Column50.Name = "Column50"
        Me.Column50.ReadOnly = True
        '
        'Column51
        '
        Me.Column51.HeaderText = "Column51"
        Me.Column51.Name = "Column51"
        Me.Column51.ReadOnly = True
        '
        'Column52
        '
        Me.Column52.HeaderText = "Column52"
        Me.Column52.Name = "Column52"
        Me.Column52.ReadOnly = True
        '
        'Column53
        '
        Me.Column53.HeaderText = "Column53"
        Me.Column53.Name = "Column53"
        Me.Column53.ReadOnly = True
        '
        'Column54
        '
        Me.Column54.HeaderText = "Column54"
        Me.Column54.Name = "Column54"
        Me.Column54.ReadOnly = True
        '
        'Column55
        '
        Me.Column55.HeaderText = "Column55"
        Me.Column55.Name = "Column55"
        Me.Column55.ReadOnly = True
        '
        'Column56
        '
        Me.Column56.HeaderText = "Column56"
        Me.Column56.Name = "Column56"
        Me.Column56.ReadOnly = True
        '
        'Column57
        '
        Me.Column57.HeaderText = "Column57"
        Me.Column57.Name = "Column57"
        Me.Column57.ReadOnly = True
        '
        'Column58
        '
        Me.Column58.HeaderText = "Column58"
        Me.Column58.Name = "Column58"
        Me.Column58.ReadOnly = True
        '
        'Column59
        '
        Me.Column59.HeaderText = "Column59"
        Me.Column59.Name = "Column59"
        Me.Column59.ReadOnly = True
        '
        'Column60
        '
        Me.Column60.HeaderText = "Column60"
        Me.Column60.Name = "Column60"
        Me.Column60.ReadOnly = True
        '
        'Column61
        '
        Me.Column61.HeaderText = "Column61"
        Me.Column61.Name = "Column61"
        Me.Column61.ReadOnly = True
        '
        'Column62
        '
        Me.Column62.HeaderText = "Column62"
        Me.Column62.Name = "Column62"
        Me.Column62.ReadOnly = True
        '
        'Column63
        '
        Me.Column63.HeaderText = "Column63"
        Me.Column63.Name = "Column63"
        Me.Column63.ReadOnly = True
        '
        'Column64
        '
        Me.Column64.HeaderText = "Column64"
        Me.Column64.Name = "Column64"
        Me.Column64.ReadOnly = True
        '
        'Column65
        '
        Me.Column65.HeaderText = "Column65"
        Me.Column65.Name = "Column65"
        Me.Column65.ReadOnly = True
        '
        'Column66
        '
        Me.Column66.HeaderText = "Column66"
        Me.Column66.Name = "Column66"
        Me.Column66.ReadOnly = True
        '
        'Column67
        '
        Me.Column67.HeaderText = "Column67"
        Me.Column67.Name = "Column67"
        Me.Column67.ReadOnly = True
        '
        'Column68
        '
        Me.Column68.HeaderText = "Column68"
        Me.Column68.Name = "Column68"
        Me.Column68.ReadOnly = True
        '
        'Column69
        '
        Me.Column69.HeaderText = "Column69"
        Me.Column69.Name = "Column69"
        Me.Column69.ReadOnly = True
        '
        'Column70
        '
        Me.Column70.HeaderText = "Column70"
        Me.Column70.Name = "Column70"
        Me.Column70.ReadOnly = True
        '
        'Column71
        '
        Me.Column71.HeaderText = "Column71"
        Me.Column71.Name = "Column71"
        Me.Column71.ReadOnly = True
        '
        'Column72
        '
        Me.Column72.HeaderText = "Column72"
        Me.Column72.Name = "Column72"
        Me.Column72.ReadOnly = True
        '
        'Column73
        '
        Me.Column73.HeaderText = "Column73"
        Me.Column73.Name = "Column73"
        Me.Column73.ReadOnly = True
        '
        'Column74
        '
        Me.Column74.HeaderText = "Column74"
        Me.Column74.Name = "Column74"
        Me.Column74.ReadOnly = True
        '
        'Column75
        '
        Me.Column75.HeaderText = "Column75"
        Me.Column75.Name = "Column75"
        Me.Column75.ReadOnly = True
        '
        'Column76
        '
        Me.Column76.HeaderText = "Column76"
        Me.Column76.Name = "Column76"
        Me.Column76.ReadOnly = True
        '
        'Column77
        '
        Me.Column77.HeaderText = "Column77"
        Me.Column77.Name = "Column77"
        Me.Column77.ReadOnly = True
        '
        'Column78
        '
        Me.Column78.HeaderText = "Column78"
        Me.Column78.Name = "Column78"
        Me.Column78.ReadOnly = True
        '
        'Column79
        '
        Me.Column79.HeaderText = "Column79"
        Me.Column79.Name = "Column79"
        Me.Column79.ReadOnly = True
        '
        'Column80
        '
        Me.Column80.HeaderText = "Column80"
        Me.Column80.Name = "Column80"
        Me.Column80.ReadOnly = True
        '
        'Column81
        '
        Me.Column81.HeaderText = "Column81"
        Me.Column81.Name = "Column81"
        Me.Column81.ReadOnly = True
        '
        'Column82
        '
        Me.Column82.HeaderText = "Column82"
        Me.Column82.Name = "Column82"
        Me.Column82.ReadOnly = True
        '
        'Column83
        '
        Me.Column83.HeaderText = "Column83"
        Me.Column83.Name = "Column83"
        Me.Column83.ReadOnly = True
        '
        'Column84
        '
        Me.Column84.HeaderText = "Column84"
        Me.Column84.Name = "Column84"
        Me.Column84.ReadOnly = True
        '
        'Column85
        '
        Me.Column85.HeaderText = "Column85"
        Me.Column85.Name = "Column85"
        Me.Column85.ReadOnly = True
        '
        'Column86
        '
        Me.Column86.HeaderText = "Column86"
        Me.Column86.Name = "Column86"
        Me.Column86.ReadOnly = True
        '
        'Column87
        '
        Me.Column87.HeaderText = "Column87"
        Me.Column87.Name = "Column87"
        Me.Column87.ReadOnly = True
        '
        'Column88
        '
        Me.Column88.HeaderText = "Column88"
        Me.Column88.Name = "Column88"
        Me.Column88.ReadOnly = True
        '
        'Column89
        '
        Me.Column89.HeaderText = "Column89"
        Me.Column89.Name = "Column89"
        Me.Column89.ReadOnly = True
        '
        'Column90
        '
        Me.Column90.HeaderText = "Column90"
        Me.Column90.Name = "Column90"
        Me.Column90.ReadOnly = True
        '
        'Column91
        '
        Me.Column91.HeaderText = "Column91"
        Me.Column91.Name = "Column91"
        Me.Column91.ReadOnly = True
        '
        'Column92
        '
        Me.Column92.HeaderText = "Column92"
        Me.Column92.Name = "Column92"
        Me.Column92.ReadOnly = True
        '
        'Column93
        '
        Me.Column93.HeaderText = "Column93"
        Me.Column93.Name = "Column93"
        Me.Column93.ReadOnly = True
        '
        'Column94
        '
        Me.Column94.HeaderText = "Column94"
        Me.Column94.Name = "Column94"
        Me.Column94.ReadOnly = True
        '
        'Column95
        '
        Me.Column95.HeaderText = "Column95"
        Me.Column95.Name = "Column95"
        Me.Column95.ReadOnly = True
        '
        'Column96
        '
        Me.Column96.HeaderText = "Column96"
        Me.Column96.Name = "Column96"
        Me.Column96.ReadOnly = True
        '
        'Column97
        '
        Me.Column97.HeaderText = "Column97"
        Me.Column97.Name = "Column97"
        Me.Column97.ReadOnly = True
        '
        'Column98
        '
        Me.Column98.HeaderText = "Column98"
        Me.Column98.Name = "Column98"
        Me.Column98.ReadOnly = True
        '
        'Column99
        '
        Me.Column99.HeaderText = "Column99"
        Me.Column99.Name = "Column99"
        Me.Column99.ReadOnly = True
        '
        'Column100
        '
        Me.Column100.HeaderText = "Column100"
        Me.Column100.Name = "Column100"
        Me.Column100.ReadOnly = True
        '
        'Column101
        '
        Me.Column101.HeaderText = "Column101"
        Me.Column101.Name = "Column101"
        Me.Column101.ReadOnly = True
        '
        'Column102
        '
        Me.Column102.HeaderText = "Column102"
        Me.Column102.Name = "Column102"
        Me.Column102.ReadOnly = True
        '
        'Column103
        '
        Me.Column103.HeaderText = "Column103"
        Me.Column103.Name = "Column103"
        Me.Column103.ReadOnly = True
        '
        'Column104
        '
        Me.Column104.HeaderText = "Column104"
        Me.Column104.Name = "Column104"
        Me.Column104.ReadOnly = True
        '
        'Column105
        '
        Me.Column105.HeaderText = "Column105"
        Me.Column105.Name = "Column105"
        Me.Column105.ReadOnly = True
        '
        'Column106
        '
        Me.Column106.HeaderText = "Column106"
        Me.Column106.Name = "Column106"
        Me.Column106.ReadOnly = True
        '
        'Column107
        '
        Me.Column107.HeaderText = "Column107"
        Me.Column107.Name = "Column107"
        Me.Column107.ReadOnly = True
        '
        'Column108
        '
        Me.Column108.HeaderText = "Column108"
        Me.Column108.Name = "Column108"
        Me.Column108.ReadOnly = True
        '
        'Column109
        '
        Me.Column109.HeaderText = "Column109"
        Me.Column109.Name = "Column109"
        Me.Column109.ReadOnly = True
        '
        'Column110
        '
        Me.Column110.HeaderText = "Column110"
        Me.Column110.Name = "Column110"
        Me.Column110.ReadOnly = True
        '
        'Column111
        '
        Me.Column111.HeaderText = "Column111"
        Me.Column111.Name = "Column111"
        Me.Column111.ReadOnly = True
        '
        'Column112
        '
        Me.Column112.HeaderText = "Column112"
        Me.Column112.Name = "Column112"
        Me.Column112.ReadOnly = True
        '
        'Column113
        '
        Me.Column113.HeaderText = "Column113"
        Me.Column113.Name = "Column113"
        Me.Column113.ReadOnly = True
        '
        'Column114
        '
        Me.Column114.HeaderText = "Column114"
        Me.Column114.Name = "Column114"
        Me.Column114.ReadOnly = True
        '
        'Column115
        '
        Me.Column115.HeaderText = "Column115"
        Me.Column115.Name = "Column115"
        Me.Column115.ReadOnly = True
        '
        'Column116
        '
        Me.Column116.HeaderText = "Column116"
        Me.Column116.Name = "Column116"
        Me.Column116.ReadOnly = True
        '
        'Column117
        '
        Me.Column117.HeaderText = "Column117"
        Me.Column117.Name = "Column117"
        Me.Column117.ReadOnly = True
        '
        'Column118
        '
        Me.Column118.HeaderText = "Column118"
        Me.Column118.Name = "Column118"
        Me.Column118.ReadOnly = True
        '
        'Column119
        '
        Me.Column119.HeaderText = "Column119"
        Me.Column119.Name = "Column119"
        Me.Column119.ReadOnly = True
        '
        'Column120
        '
        Me.Column120.HeaderText = "Column120"
        Me.Column120.Name = "Column120"
        Me.Column120.ReadOnly = True
        '
        'Column121
        '
        Me.Column121.HeaderText = "Column121"
        Me.Column121.Name = "Column121"
        Me.Column121.ReadOnly = True
        '
        'Column122
        '
        Me.Column122.HeaderText = "Column122"
        Me.Column122.Name = "Column122"
        Me.Column122.ReadOnly = True
        '
        'Column123
        '
        Me.Column123.HeaderText = "Column123"
        Me.Column123.Name = "Column123"
        Me.Column123.ReadOnly = True
        '
        'Column124
        '
        Me.Column124.HeaderText = "Column124"
        Me.Column124.Name = "Column124"
        Me.Column124.ReadOnly = True
        '
        'Column125
        '
        Me.Column125.HeaderText = "Column125"
        Me.Column125.Name = "Column125"
        Me.Column125.ReadOnly = True
        '
        'Column126
        '
        Me.Column126.HeaderText = "Column126"
        Me.Column126.Name = "Column126"
        Me.Column126.ReadOnly = True
        '
        'Column127
        '
        Me.Column127.HeaderText = "Column127"
        Me.Column127.Name = "Column127"
        Me.Column127.ReadOnly = True
        '
        'Column128
        '
        Me.Column128.HeaderText = "Column128"
        Me.Column128.Name = "Column128"
        Me.Column128.ReadOnly = True
        '
        'Column129
        '
        Me.Column129.HeaderText = "Column129"
        Me.Column129.Name = "Column129"
        Me.Column129.ReadOnly = True
        '
        'Column130
        '
        Me.Column130.HeaderText = "Column130"
        Me.Column130.Name = "Column130"
        Me.Column130.ReadOnly = True
        '
        'Column131
        '
        Me.Column131.HeaderText = "Column131"
        Me.Column131.Name = "Column131"
        Me.Column131.ReadOnly = True
        '
        'Column132
        '
        Me.Column132.HeaderText = "Column132"
        Me.Column132.Name = "Column132"
        Me.Column132.ReadOnly = True
        '
        'Column133
        '
        Me.Column133.HeaderText = "Column133"
        Me.Column133.Name = "Column133"
        Me.Column133.ReadOnly = True
        '
        'Column134
        '
        Me.Column134.HeaderText = "Column134"
        Me.Column134.Name = "Column134"
        Me.Column134.ReadOnly = True
        '
        'Column135
        '
        Me.Column135.HeaderText = "Column135"
        Me.Column135.Name = "Column135"
        Me.Column135.ReadOnly = True
        '
        'Column136
        '
        Me.Column136.HeaderText = "Column136"
        Me.Column136.Name = "Column136"
        Me.Column136.ReadOnly = True
        '
        'Column137
        '
        Me.Column137.HeaderText = "Column137"
        Me.Column137.Name = "Column137"
        Me.Column137.ReadOnly = True
        '
        'Column138
        '
        Me.Column138.HeaderText = "Column138"
        Me.Column138.Name = "Column138"
        Me.Column138.ReadOnly = True
        '
        'Column139
        '
        Me.Column139.HeaderText = "Column139"
        Me.Column139.Name = "Column139"
        Me.Column139.ReadOnly = True
        '
        'Column140
        '
        Me.Column140.HeaderText = "Column140"
        Me.Column140.Name = "Column140"
        Me.Column140.ReadOnly = True
        '
        'Column141
        '
        Me.Column141.HeaderText = "Column141"
        Me.Column141.Name = "Column141"
        Me.Column141.ReadOnly = True
        '
        'Column142
        '
        Me.Column142.HeaderText = "Column142"
        Me.Column142.Name = "Column142"
        Me.Column142.ReadOnly = True
        '
        'Column143
        '
        Me.Column143.HeaderText = "Column143"
        Me.Column143.Name = "Column143"
        Me.Column143.ReadOnly = True
        '
        'Column144
        '
        Me.Column144.HeaderText = "Column144"
        Me.Column144.Name = "Column144"
        Me.Column144.ReadOnly = True
        '
        'Column145
        '
        Me.Column145.HeaderText = "Column145"
        Me.Column145.Name = "Column145"
        Me.Column145.ReadOnly = True
        '
        'Column146
        '
        Me.Column146.HeaderText = "Column146"
        Me.Column146.Name = "Column146"
        Me.Column146.ReadOnly = True
        '
        'Column147
        '
        Me.Column147.HeaderText = "Column147"
        Me.Column147.Name = "Column147"
        Me.Column147.ReadOnly = True
        '
        'Column148
        '
        Me.Column148.HeaderText = "Column148"
        Me.Column148.Name = "Column148"
        Me.Column148.ReadOnly = True
        '
        'Column149
        '
        Me.Column149.HeaderText = "Column149"
        Me.Column149.Name = "Column149"
        Me.Column149.ReadOnly = True
        '
        'Column150
        '
        Me.Column150.HeaderText = "Column150"
        Me.Column150.Name = "Column150"
        Me.Column150.ReadOnly = True
        '
        'Column151
        '
        Me.Column151.HeaderText = "Column151"
        Me.Column151.Name = "Column151"
        Me.Column151.ReadOnly = True
        '
        'Column152
        '
        Me.Column152.HeaderText = "Column152"
        Me.Column152.Name = "Column152"
        Me.Column152.ReadOnly = True
        '
        'Column153
        '
        Me.Column153.HeaderText = "Column153"
        Me.Column153.Name = "Column153"
        Me.Column153.ReadOnly = True
        '
        'Column154
        '
        Me.Column154.HeaderText = "Column154"
        Me.Column154.Name = "Column154"
        Me.Column154.ReadOnly = True
        '
        'Column155
        '
        Me.Column155.HeaderText = "Column155"
        Me.Column155.Name = "Column155"
        Me.Column155.ReadOnly = True
        '
        'Column156
        '
        Me.Column156.HeaderText = "Column156"
        Me.Column156.Name = "Column156"
        Me.Column156.ReadOnly = True
        '
        'Column157
        '
        Me.Column157.HeaderText = "Column157"
        Me.Column157.Name = "Column157"
        Me.Column157.ReadOnly = True
        '
        'Column158
        '
        Me.Column158.HeaderText = "Column158"
        Me.Column158.Name = "Column158"
        Me.Column158.ReadOnly = True
        '
        'Column159
        '
        Me.Column159.HeaderText = "Column159"
        Me.Column159.Name = "Column159"
        Me.Column159.ReadOnly = True
        '
        'Column160
        '
        Me.Column160.HeaderText = "Column160"
        Me.Column160.Name = "Column160"
        Me.Column160.ReadOnly = True
        '
        'Column161
        '
        Me.Column161.HeaderText = "Column161"
        Me.Column161.Name = "Column161"
        Me.Column161.ReadOnly = True
        '
        'Column162
        '
        Me.Column162.HeaderText = "Column162"
        Me.Column162.Name = "Column162"
        Me.Column162.ReadOnly = True
        '
        'Column163
        '
        Me.Column163.HeaderText = "Column163"
        Me.Column163.Name = "Column163"
        Me.Column163.ReadOnly = True
        '
        'Column164
        '
        Me.Column164.HeaderText = "Column164"
        Me.Column164.Name = "Column164"
        Me.Column164.ReadOnly = True
        '
        'Column165
        '
        Me.Column165.HeaderText = "Column165"
        Me.Column165.Name = "Column165"
        Me.Column165.ReadOnly = True
        '
        'Column166
        '
        Me.Column166.HeaderText = "Column166"
        Me.Column166.Name = "Column166"
        Me.Column166.ReadOnly = True
        '
        'Column167
        '
        Me.Column167.HeaderText = "Column167"
        Me.Column167.Name = "Column167"
        Me.Column167.ReadOnly = True
        '
        'Column168
        '
        Me.Column168.HeaderText = "Column168"
        Me.Column168.Name = "Column168"
        Me.Column168.ReadOnly = True
        '
        'Column169
        '
        Me.Column169.HeaderText = "Column169"
        Me.Column169.Name = "Column169"
        Me.Column169.ReadOnly = True
        '
        'Column170
        '
        Me.Column170.HeaderText = "Column170"
        Me.Column170.Name = "Column170"
        Me.Column170.ReadOnly = True
        '
        'Column171
        '
        Me.Column171.HeaderText = "Column171"
        Me.Column171.Name = "Column171"
        Me.Column171.ReadOnly = True
        '
        'Column172
        '
        Me.Column172.HeaderText = "Column172"
        Me.Column172.Name = "Column172"
        Me.Column172.ReadOnly = True
        '
        'Column173
        '
        Me.Column173.HeaderText = "Column173"
        Me.Column173.Name = "Column173"
        Me.Column173.ReadOnly = True
        '
        'Column174
        '
        Me.Column174.HeaderText = "Column174"
        Me.Column174.Name = "Column174"
        Me.Column174.ReadOnly = True
        '
        'Column175
        '
        Me.Column175.HeaderText = "Column175"
        Me.Column175.Name = "Column175"
        Me.Column175.ReadOnly = True
        '
        'Column176
        '
        Me.Column176.HeaderText = "Column176"
        Me.Column176.Name = "Column176"
        Me.Column176.ReadOnly = True
        '
        'Column177
        '
        Me.Column177.HeaderText = "Column177"
        Me.Column177.Name = "Column177"
        Me.Column177.ReadOnly = True
        '
        'Column178
        '
        Me.Column178.HeaderText = "Column178"
        Me.Column178.Name = "Column178"
        Me.Column178.ReadOnly = True
        '
        'Column179
        '
        Me.Column179.HeaderText = "Column179"
        Me.Column179.Name = "Column179"
        Me.Column179.ReadOnly = True
        '
        'Column180
        '
        Me.Column180.HeaderText = "Column180"
        Me.Column180.Name = "Column180"
        Me.Column180.ReadOnly = True
        '
        'Column181
        '
        Me.Column181.HeaderText = "Column181"
        Me.Column181.Name = "Column181"
        Me.Column181.ReadOnly = True
        '
        'Column182
        '
        Me.Column182.HeaderText = "Column182"
        Me.Column182.Name = "Column182"
        Me.Column182.ReadOnly = True
        '
        'Column183
        '
        Me.Column183.HeaderText = "Column183"
        Me.Column183.Name = "Column183"
        Me.Column183.ReadOnly = True
        '
        'Column184
        '
        Me.Column184.HeaderText = "Column184"
        Me.Column184.Name = "Column184"
        Me.Column184.ReadOnly = True
        '
        'Column185
        '
        Me.Column185.HeaderText = "Column185"
        Me.Column185.Name = "Column185"
        Me.Column185.ReadOnly = True
        '
        'Column186
        '
        Me.Column186.HeaderText = "Column186"
        Me.Column186.Name = "Column186"
        Me.Column186.ReadOnly = True
        '
        'Column187
        '
        Me.Column187.HeaderText = "Column187"
        Me.Column187.Name = "Column187"
        Me.Column187.ReadOnly = True
        '
        'Column188
        '
        Me.Column188.HeaderText = "Column188"
        Me.Column188.Name = "Column188"
        Me.Column188.ReadOnly = True
        '
        'Column189
        '
        Me.Column189.HeaderText = "Column189"
        Me.Column189.Name = "Column189"
        Me.Column189.ReadOnly = True
        '
        'Column190
        '
        Me.Column190.HeaderText = "Column190"
        Me.Column190.Name = "Column190"
        Me.Column190.ReadOnly = True
        '
        'Column191
        '
        Me.Column191.HeaderText = "Column191"
        Me.Column191.Name = "Column191"
        Me.Column191.ReadOnly = True
        '
        'Column192
        '
        Me.Column192.HeaderText = "Column192"
        Me.Column192.Name = "Column192"
        Me.Column192.ReadOnly = True
        '
        'Column193
        '
        Me.Column193.HeaderText = "Column193"
        Me.Column193.Name = "Column193"
        Me.Column193.ReadOnly = True
        '
        'Column194
        '
        Me.Column194.HeaderText = "Column194"
        Me.Column194.Name = "Column194"
        Me.Column194.ReadOnly = True
        '
        'Column195
        '
        Me.Column195.HeaderText = "Column195"
        Me.Column195.Name = "Column195"
        Me.Column195.ReadOnly = True
        '
        'Column196
        '
        Me.Column196.HeaderText = "Column196"
        Me.Column196.Name = "Column196"
        Me.Column196.ReadOnly = True
        '
        'Column197
        '
        Me.Column197.HeaderText = "Column197"
        Me.Column197.Name = "Column197"
        Me.Column197.ReadOnly = True
        '
        'Column198
        '
        Me.Column198.HeaderText = "Column198"
        Me.Column198.Name = "Column198"
        Me.Column198.ReadOnly = True
        '
        'Column199
        '
        Me.Column199.HeaderText = "Column199"
        Me.Column199.Name = "Column199"
        Me.Column199.ReadOnly = True
        '
        'Column200
        '
        Me.Column200.HeaderText = "Column200"
        Me.Column200.Name = "Column200"
        Me.Column200.ReadOnly = True
        '
        'Column201
        '
        Me.Column201.HeaderText = "Column201"
        Me.Column201.Name = "Column201"
        Me.Column201.ReadOnly = True
        '
        'Column202
        '
        Me.Column202.HeaderText = "Column202"
        Me.Column202.Name = "Column202"
        Me.Column202.ReadOnly = True
        '
        'Column203
        '
        Me.Column203.HeaderText = "Column203"
        Me.Column203.Name = "Column203"
        Me.Column203.ReadOnly = True
        '
        'Column204
        '
        Me.Column204.HeaderText = "Column204"
        Me.Column204.Name = "Column204"
        Me.Column204.ReadOnly = True
        '
        'Column205
        '
        Me.Column205.HeaderText = "Column205"
        Me.Column205.Name = "Column205"
        Me.Column205.ReadOnly = True
        '
        'Column206
        '
        Me.Column206.HeaderText = "Column206"
        Me.Column206.Name = "Column206"
        Me.Column206.ReadOnly = True
        '
        'Column207
        '
        Me.Column207.HeaderText = "Column207"
        Me.Column207.Name = "Column207"
        Me.Column207.ReadOnly = True
        '
        'Column208
        '
        Me.Column208.HeaderText = "Column208"
        Me.Column208.Name = "Column208"
        Me.Column208.ReadOnly = True
        '
        'Column209
        '
        Me.Column209.HeaderText = "Column209"
        Me.Column209.Name = "Column209"
        Me.Column209.ReadOnly = True
        '
        'Column210
        '
        Me.Column210.HeaderText = "Column210"
        Me.Column210.Name = "Column210"
        Me.Column210.ReadOnly = True
        '
        'Column211
        '
        Me.Column211.HeaderText = "Column211"
        Me.Column211.Name = "Column211"
        Me.Column211.ReadOnly = True
        '
        'Column212
        '
        Me.Column212.HeaderText = "Column212"
        Me.Column212.Name = "Column212"
        Me.Column212.ReadOnly = True
        '
        'Column213
        '
        Me.Column213.HeaderText = "Column213"
        Me.Column213.Name = "Column213"
        Me.Column213.ReadOnly = True
        '
        'Column214
        '
        Me.Column214.HeaderText = "Column214"
        Me.Column214.Name = "Column214"
        Me.Column214.ReadOnly = True
        '
        'Column215
        '
        Me.Column215.HeaderText = "Column215"
        Me.Column215.Name = "Column215"
        Me.Column215.ReadOnly = True
        '
        'Column216
        '
        Me.Column216.HeaderText = "Column216"
        Me.Column216.Name = "Column216"
        Me.Column216.ReadOnly = True
        '
        'Column217
        '
        Me.Column217.HeaderText = "Column217"
        Me.Column217.Name = "Column217"
        Me.Column217.ReadOnly = True
        '
        'Column218
        '
        Me.Column218.HeaderText = "Column218"
        Me.Column218.Name = "Column218"
        Me.Column218.ReadOnly = True
        '
        'Column219
        '
        Me.Column219.HeaderText = "Column219"
        Me.Column219.Name = "Column219"
        Me.Column219.ReadOnly = True
        '
        'Column220
        '
        Me.Column220.HeaderText = "Column220"
        Me.Column220.Name = "Column220"
        Me.Column220.ReadOnly = True
        '
        'Column221
        '
        Me.Column221.HeaderText = "Column221"
        Me.Column221.Name = "Column221"
        Me.Column221.ReadOnly = True
        '
        'Column222
        '
        Me.Column222.HeaderText = "Column222"
        Me.Column222.Name = "Column222"
        Me.Column222.ReadOnly = True
        '
        'Column223
        '
        Me.Column223.HeaderText = "Column223"
        Me.Column223.Name = "Column223"
        Me.Column223.ReadOnly = True
        '
        'Column224
        '
        Me.Column224.HeaderText = "Column224"
        Me.Column224.Name = "Column224"
        Me.Column224.ReadOnly = True
        '
        'Column225
        '
        Me.Column225.HeaderText = "Column225"
        Me.Column225.Name = "Column225"
        Me.Column225.ReadOnly = True
        '
        'Column226
        '
        Me.Column226.HeaderText = "Column226"
        Me.Column226.Name = "Column226"
        Me.Column226.ReadOnly = True
        '
        'Column227
        '
        Me.Column227.HeaderText = "Column227"
        Me.Column227.Name = "Column227"
        Me.Column227.ReadOnly = True
        '
        'Column228
        '
        Me.Column228.HeaderText = "Column228"
        Me.Column228.Name = "Column228"
        Me.Column228.ReadOnly = True
        '
        'Column229
        '
        Me.Column229.HeaderText = "Column229"
        Me.Column229.Name = "Column229"
        Me.Column229.ReadOnly = True
        '
        'Column230
        '
        Me.Column230.HeaderText = "Column230"
        Me.Column230.Name = "Column230"
        Me.Column230.ReadOnly = True
        '
        'Column231
        '
        Me.Column231.HeaderText = "Column231"
        Me.Column231.Name = "Column231"
        Me.Column231.ReadOnly = True
        '
        'Column232
        '
        Me.Column232.HeaderText = "Column232"
        Me.Column232.Name = "Column232"
        Me.Column232.ReadOnly = True
        '
        'Column233
        '
        Me.Column233.HeaderText = "Column233"
        Me.Column233.Name = "Column233"
        Me.Column233.ReadOnly = True
        '
        'Column234
        '
        Me.Column234.HeaderText = "Column234"
        Me.Column234.Name = "Column234"
        Me.Column234.ReadOnly = True
        '
        'Column235
        '
        Me.Column235.HeaderText = "Column235"
        Me.Column235.Name = "Column235"

    End Sub

End Class
