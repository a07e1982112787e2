Imports System.Runtime.InteropServices
Imports System.IO.Ports
Imports excel = Microsoft.Office.Interop.Excel
Imports Renci.SshNet
Imports System.Security.Cryptography
Imports MySql.Data
Imports MySql.Data.MySqlClient

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AnaSayfa))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Column235.ReadOnly = True
        Me.Column236.HeaderText = "Column236"
        Me.Column236.Name = "Column236"
        Me.Column236.ReadOnly = True
        Me.Column237.HeaderText = "Column237"
        Me.Column237.Name = "Column237"
        Me.Column237.ReadOnly = True
        Me.Column238.HeaderText = "Column238"
        Me.Column238.Name = "Column238"
        Me.Column238.ReadOnly = True
        Me.Column239.HeaderText = "Column239"
        Me.Column239.Name = "Column239"
        Me.Column239.ReadOnly = True
        Me.Column240.HeaderText = "Column240"
        Me.Column240.Name = "Column240"
        Me.Column240.ReadOnly = True
        Me.Column241.HeaderText = "Column241"
        Me.Column241.Name = "Column241"
        Me.Column241.ReadOnly = True
        Me.Column242.HeaderText = "Column242"
        Me.Column242.Name = "Column242"
        Me.Column242.ReadOnly = True
        Me.Column243.HeaderText = "Column243"
        Me.Column243.Name = "Column243"
        Me.Column243.ReadOnly = True
        Me.Column244.HeaderText = "Column244"
        Me.Column244.Name = "Column244"
        Me.Column244.ReadOnly = True
        Me.Column245.HeaderText = "Column245"
        Me.Column245.Name = "Column245"
        Me.Column245.ReadOnly = True
        Me.Column246.HeaderText = "Column246"
        Me.Column246.Name = "Column246"
        Me.Column246.ReadOnly = True
        Me.Column247.HeaderText = "Column247"
        Me.Column247.Name = "Column247"
        Me.Column247.ReadOnly = True
        Me.Column248.HeaderText = "Column248"
        Me.Column248.Name = "Column248"
        Me.Column248.ReadOnly = True
        Me.Column249.HeaderText = "Column249"
        Me.Column249.Name = "Column249"
        Me.Column249.ReadOnly = True
        Me.Column250.HeaderText = "Column250"
        Me.Column250.Name = "Column250"
        Me.Column250.ReadOnly = True
        Me.Column251.HeaderText = "Column251"
        Me.Column251.Name = "Column251"
        Me.Column251.ReadOnly = True
        Me.Column252.HeaderText = "Column252"
        Me.Column252.Name = "Column252"
        Me.Column252.ReadOnly = True
        Me.Column253.HeaderText = "Column253"
        Me.Column253.Name = "Column253"
        Me.Column253.ReadOnly = True
        Me.Column254.HeaderText = "Column254"
        Me.Column254.Name = "Column254"
        Me.Column254.ReadOnly = True
        Me.Column255.HeaderText = "Column255"
        Me.Column255.Name = "Column255"
        Me.Column255.ReadOnly = True
        Me.Column256.HeaderText = "Column256"
        Me.Column256.Name = "Column256"
        Me.Column256.ReadOnly = True
        Me.Column257.HeaderText = "Column257"
        Me.Column257.Name = "Column257"
        Me.Column257.ReadOnly = True
        Me.Column258.HeaderText = "Column258"
        Me.Column258.Name = "Column258"
        Me.Column258.ReadOnly = True
        Me.Column259.HeaderText = "Column259"
        Me.Column259.Name = "Column259"
        Me.Column259.ReadOnly = True
        Me.Column260.HeaderText = "Column260"
        Me.Column260.Name = "Column260"
        Me.Column260.ReadOnly = True
        Me.Column261.HeaderText = "Column261"
        Me.Column261.Name = "Column261"
        Me.Column261.ReadOnly = True
        Me.Column262.HeaderText = "Column262"
        Me.Column262.Name = "Column262"
        Me.Column262.ReadOnly = True
        Me.Column263.HeaderText = "Column263"
        Me.Column263.Name = "Column263"
        Me.Column263.ReadOnly = True
        Me.Column264.HeaderText = "Column264"
        Me.Column264.Name = "Column264"
        Me.Column264.ReadOnly = True
        Me.Column265.HeaderText = "Column265"
        Me.Column265.Name = "Column265"
        Me.Column265.ReadOnly = True
        Me.Column266.HeaderText = "Column266"
        Me.Column266.Name = "Column266"
        Me.Column266.ReadOnly = True
        Me.Column267.HeaderText = "Column267"
        Me.Column267.Name = "Column267"
        Me.Column267.ReadOnly = True
        Me.Column268.HeaderText = "Column268"
        Me.Column268.Name = "Column268"
        Me.Column268.ReadOnly = True
        Me.Column269.HeaderText = "Column269"
        Me.Column269.Name = "Column269"
        Me.Column269.ReadOnly = True
        Me.Column270.HeaderText = "Column270"
        Me.Column270.Name = "Column270"
        Me.Column270.ReadOnly = True
        Me.Column271.HeaderText = "Column271"
        Me.Column271.Name = "Column271"
        Me.Column271.ReadOnly = True
        Me.Column272.HeaderText = "Column272"
        Me.Column272.Name = "Column272"
        Me.Column272.ReadOnly = True
        Me.Column273.HeaderText = "Column273"
        Me.Column273.Name = "Column273"
        Me.Column273.ReadOnly = True
        Me.Column274.HeaderText = "Column274"
        Me.Column274.Name = "Column274"
        Me.Column274.ReadOnly = True
        Me.Column275.HeaderText = "Column275"
        Me.Column275.Name = "Column275"
        Me.Column275.ReadOnly = True
        Me.Column276.HeaderText = "Column276"
        Me.Column276.Name = "Column276"
        Me.Column276.ReadOnly = True
        Me.Column277.HeaderText = "Column277"
        Me.Column277.Name = "Column277"
        Me.Column277.ReadOnly = True
        Me.Column278.HeaderText = "Column278"
        Me.Column278.Name = "Column278"
        Me.Column278.ReadOnly = True
        Me.Column279.HeaderText = "Column279"
        Me.Column279.Name = "Column279"
        Me.Column279.ReadOnly = True
        Me.Column280.HeaderText = "Column280"
        Me.Column280.Name = "Column280"
        Me.Column280.ReadOnly = True
        Me.Column281.HeaderText = "Column281"
        Me.Column281.Name = "Column281"
        Me.Column281.ReadOnly = True
        Me.Column282.HeaderText = "Column282"
        Me.Column282.Name = "Column282"
        Me.Column282.ReadOnly = True
        Me.Column283.HeaderText = "Column283"
        Me.Column283.Name = "Column283"
        Me.Column283.ReadOnly = True
        Me.Column284.HeaderText = "Column284"
        Me.Column284.Name = "Column284"
        Me.Column284.ReadOnly = True
        Me.Column285.HeaderText = "Column285"
        Me.Column285.Name = "Column285"
        Me.Column285.ReadOnly = True
        Me.Column286.HeaderText = "Column286"
        Me.Column286.Name = "Column286"
        Me.Column286.ReadOnly = True
        Me.Column287.HeaderText = "Column287"
        Me.Column287.Name = "Column287"
        Me.Column287.ReadOnly = True
        Me.Column288.HeaderText = "Column288"
        Me.Column288.Name = "Column288"
        Me.Column288.ReadOnly = True
        Me.TreeView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeView1.BackColor = System.Drawing.Color.White
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(232, 228)
        Me.TreeView1.TabIndex = 1
        Me.TabControl4.Controls.Add(Me.TabPage6)
        Me.TabControl4.Controls.Add(Me.TabPage7)
        Me.TabControl4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl4.Location = New System.Drawing.Point(0, 0)
        Me.TabControl4.Name = "TabControl4"
        Me.TabControl4.SelectedIndex = 0
        Me.TabControl4.ShowToolTips = True
        Me.TabControl4.Size = New System.Drawing.Size(232, 82)
        Me.TabControl4.TabIndex = 21
        Me.TabPage6.Controls.Add(Me.ReferansDTGrid)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(224, 56)
        Me.TabPage6.TabIndex = 0
        Me.TabPage6.Text = "Referance"
        Me.TabPage6.UseVisualStyleBackColor = True
        Me.ReferansDTGrid.AllowUserToAddRows = False
        Me.ReferansDTGrid.AllowUserToDeleteRows = False
        Me.ReferansDTGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ReferansDTGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column329, Me.Column334, Me.Column330, Me.Column331, Me.Column332})
        Me.ReferansDTGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReferansDTGrid.Location = New System.Drawing.Point(3, 3)
        Me.ReferansDTGrid.MultiSelect = False
        Me.ReferansDTGrid.Name = "ReferansDTGrid"
        Me.ReferansDTGrid.RowHeadersWidth = 4
        Me.ReferansDTGrid.Size = New System.Drawing.Size(218, 50)
        Me.ReferansDTGrid.TabIndex = 20
        Me.Column329.HeaderText = "Address"
        Me.Column329.Name = "Column329"
        Me.Column329.ReadOnly = True
        Me.Column329.Width = 80
        Me.Column334.HeaderText = "Symbol"
        Me.Column334.MaxInputLength = 32
        Me.Column334.Name = "Column334"
        Me.Column334.Width = 80
        Me.Column330.HeaderText = "Block"
        Me.Column330.Name = "Column330"
        Me.Column330.ReadOnly = True
        Me.Column330.Width = 80
        Me.Column331.HeaderText = "Cell"
        Me.Column331.Name = "Column331"
        Me.Column331.ReadOnly = True
        Me.Column331.Width = 65
        Me.Column332.HeaderText = "Description"
        Me.Column332.Name = "Column332"
        Me.Column332.ReadOnly = True
        Me.Column332.Width = 65
        Me.TabPage7.Controls.Add(Me.DataBlokView)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(224, 56)
        Me.TabPage7.TabIndex = 1
        Me.TabPage7.Text = "Datablock"
        Me.TabPage7.ToolTipText = "Click me for change DB No"
        Me.TabPage7.UseVisualStyleBackColor = True
        Me.DataBlokView.AllowUserToAddRows = False
        Me.DataBlokView.AllowUserToDeleteRows = False
        Me.DataBlokView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataBlokView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.Column333})
        Me.DataBlokView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataBlokView.Location = New System.Drawing.Point(3, 3)
        Me.DataBlokView.Name = "DataBlokView"
        Me.DataBlokView.ReadOnly = True
        Me.DataBlokView.RowHeadersWidth = 4
        Me.DataBlokView.Size = New System.Drawing.Size(218, 50)
        Me.DataBlokView.TabIndex = 21
        Me.DataGridViewTextBoxColumn4.HeaderText = "Address"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 80
        Me.DataGridViewTextBoxColumn5.HeaderText = "Symbol"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.Column333.HeaderText = "Number Type"
        Me.Column333.Name = "Column333"
        Me.Column333.ReadOnly = True
        Me.Column333.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column333.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.TextBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.TextBox2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox2.Location = New System.Drawing.Point(0, 0)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(236, 22)
        Me.TextBox2.TabIndex = 4
        Me.TextBox2.Text = "Block Selection"
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.SetVariableCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SetVariableCombo.DropDownWidth = 150
        Me.SetVariableCombo.FormattingEnabled = True
        Me.SetVariableCombo.Location = New System.Drawing.Point(533, 184)
        Me.SetVariableCombo.Name = "SetVariableCombo"
        Me.SetVariableCombo.Size = New System.Drawing.Size(68, 21)
        Me.SetVariableCombo.TabIndex = 21
        Me.SetVariableCombo.Visible = False
        Me.SetVariableTextBox.BackColor = System.Drawing.Color.Yellow
        Me.SetVariableTextBox.Location = New System.Drawing.Point(533, 158)
        Me.SetVariableTextBox.Name = "SetVariableTextBox"
        Me.SetVariableTextBox.Size = New System.Drawing.Size(68, 20)
        Me.SetVariableTextBox.TabIndex = 20
        Me.SetVariableTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.SetVariableTextBox.Visible = False
        Me.InstructionCombo.DropDownWidth = 100
        Me.InstructionCombo.FormattingEnabled = True
        Me.InstructionCombo.Location = New System.Drawing.Point(239, 122)
        Me.InstructionCombo.Name = "InstructionCombo"
        Me.InstructionCombo.Size = New System.Drawing.Size(100, 21)
        Me.InstructionCombo.TabIndex = 19
        Me.InstructionCombo.Visible = False
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.BackColor = System.Drawing.Color.Aqua
        Me.TextBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.Black
        Me.TextBox1.Location = New System.Drawing.Point(24, 0)
        Me.TextBox1.MaxLength = 1000
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(926, 23)
        Me.TextBox1.TabIndex = 0
        Me.TextBox1.Text = "Network Comment"
        Me.StatusSetTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusSetTypeCombo.FormattingEnabled = True
        Me.StatusSetTypeCombo.Location = New System.Drawing.Point(309, 255)
        Me.StatusSetTypeCombo.Name = "StatusSetTypeCombo"
        Me.StatusSetTypeCombo.Size = New System.Drawing.Size(72, 21)
        Me.StatusSetTypeCombo.TabIndex = 18
        Me.StatusSetTypeCombo.Visible = False
        Me.StatusSetTextBox.BackColor = System.Drawing.Color.Aqua
        Me.StatusSetTextBox.Location = New System.Drawing.Point(275, 214)
        Me.StatusSetTextBox.Name = "StatusSetTextBox"
        Me.StatusSetTextBox.Size = New System.Drawing.Size(68, 20)
        Me.StatusSetTextBox.TabIndex = 17
        Me.StatusSetTextBox.Text = "123"
        Me.StatusSetTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusSetTextBox.Visible = False
        Me.TabControl2.Alignment = System.Windows.Forms.TabAlignment.Left
        Me.TabControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TabControl2.Controls.Add(Me.TabPage1)
        Me.TabControl2.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TabControl2.Location = New System.Drawing.Point(1, -1)
        Me.TabControl2.Multiline = True
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.ShowToolTips = True
        Me.TabControl2.Size = New System.Drawing.Size(24, 388)
        Me.TabControl2.TabIndex = 0
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage1.Location = New System.Drawing.Point(23, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TabPage1.Size = New System.Drawing.Size(0, 380)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "1"
        Me.TabPage1.UseVisualStyleBackColor = True
        Me.data_bloklar.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.data_bloklar.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.data_bloklar.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.data_bloklar.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.data_adres, Me.Symbol_col, Me.type_col, Me.initial_col, Me.actual_col, Me.Column319, Me.Column318})
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.data_bloklar.DefaultCellStyle = DataGridViewCellStyle13
        Me.data_bloklar.Location = New System.Drawing.Point(1, 21)
        Me.data_bloklar.Name = "data_bloklar"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.data_bloklar.RowHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.data_bloklar.RowHeadersWidth = 100
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.data_bloklar.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.data_bloklar.Size = New System.Drawing.Size(951, 367)
        Me.data_bloklar.TabIndex = 7
        Me.data_adres.HeaderText = "Address"
        Me.data_adres.Name = "data_adres"
        Me.data_adres.ReadOnly = True
        Me.data_adres.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Symbol_col.HeaderText = "Symbol"
        Me.Symbol_col.MaxInputLength = 20
        Me.Symbol_col.Name = "Symbol_col"
        Me.Symbol_col.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Symbol_col.Width = 150
        Me.type_col.HeaderText = "Value Type"
        Me.type_col.Items.AddRange(New Object() {"Bool", "UInteger Byte", "SInteger Byte", "UInteger Word", "SInteger Word", "UInteger DWord", "SInteger DWord", "Floating", "Date", "Time Of Day"})
        Me.type_col.Name = "type_col"
        Me.type_col.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.type_col.Width = 120
        Me.initial_col.HeaderText = "Initial Value"
        Me.initial_col.MaxInputLength = 20
        Me.initial_col.Name = "initial_col"
        Me.initial_col.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.actual_col.HeaderText = "Actual value"
        Me.actual_col.Name = "actual_col"
        Me.actual_col.ReadOnly = True
        Me.actual_col.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column319.HeaderText = "Write Value"
        Me.Column319.Name = "Column319"
        Me.Column319.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column318.HeaderText = "QueryStr"
        Me.Column318.Name = "Column318"
        Me.Column318.ReadOnly = True
        Me.Column318.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column318.Visible = False
        Me.DataGridView4.AllowUserToAddRows = False
        Me.DataGridView4.AllowUserToDeleteRows = False
        Me.DataGridView4.AllowUserToResizeColumns = False
        Me.DataGridView4.AllowUserToResizeRows = False
        Me.DataGridView4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView4.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView4.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView4.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8, Me.Column9, Me.Column10, Me.Column11, Me.Column12, Me.Column13, Me.Column14, Me.Column15, Me.Column16})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView4.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridView4.Location = New System.Drawing.Point(24, 21)
        Me.DataGridView4.Name = "DataGridView4"
        Me.DataGridView4.ReadOnly = True
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView4.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView4.RowHeadersWidth = 50
        Me.DataGridView4.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridView4.RowTemplate.Height = 73
        Me.DataGridView4.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGridView4.Size = New System.Drawing.Size(926, 367)
        Me.DataGridView4.TabIndex = 1
        Me.Column1.HeaderText = "1"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column1.Width = 151
        Me.Column2.HeaderText = "2"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column2.Width = 151
        Me.Column3.HeaderText = "3"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column3.Width = 151
        Me.Column4.HeaderText = "4"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column4.Width = 151
        Me.Column5.HeaderText = "5"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column5.Width = 151
        Me.Column6.HeaderText = "6"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column6.Width = 151
        Me.Column7.HeaderText = "7"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column7.Width = 151
        Me.Column8.HeaderText = "8"
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        Me.Column8.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column8.Width = 151
        Me.Column9.HeaderText = "9"
        Me.Column9.Name = "Column9"
        Me.Column9.ReadOnly = True
        Me.Column9.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column9.Width = 151
        Me.Column10.HeaderText = "10"
        Me.Column10.Name = "Column10"
        Me.Column10.ReadOnly = True
        Me.Column10.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column10.Width = 151
        Me.Column11.HeaderText = "11"
        Me.Column11.Name = "Column11"
        Me.Column11.ReadOnly = True
        Me.Column11.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column11.Width = 151
        Me.Column12.HeaderText = "12"
        Me.Column12.Name = "Column12"
        Me.Column12.ReadOnly = True
        Me.Column12.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column12.Width = 151
        Me.Column13.HeaderText = "13"
        Me.Column13.Name = "Column13"
        Me.Column13.ReadOnly = True
        Me.Column13.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column13.Width = 151
        Me.Column14.HeaderText = "14"
        Me.Column14.Name = "Column14"
        Me.Column14.ReadOnly = True
        Me.Column14.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column14.Width = 151
        Me.Column15.HeaderText = "15"
        Me.Column15.Name = "Column15"
        Me.Column15.ReadOnly = True
        Me.Column15.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column15.Width = 151
        Me.Column16.HeaderText = "16"
        Me.Column16.Name = "Column16"
        Me.Column16.ReadOnly = True
        Me.Column16.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column16.Width = 151
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.Program)
        Me.TabControl1.Controls.Add(Me.StatusChart)
        Me.TabControl1.Controls.Add(Me.Referance)
        Me.TabControl1.Controls.Add(Me.Symbol)
        Me.TabControl1.Controls.Add(Me.Hardware)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(4, 43)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1219, 428)
        Me.TabControl1.TabIndex = 3
        Me.FBContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SymbolToolStripMenuItem, Me.InsertToolStripMenuItem2, Me.DeleteToolStripMenuItem})
        Me.FBContextMenuStrip.Name = "FBContextMenuStrip"
        Me.FBContextMenuStrip.Size = New System.Drawing.Size(115, 70)
        Me.SymbolToolStripMenuItem.Image = CType(resources.GetObject("SymbolToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SymbolToolStripMenuItem.Name = "SymbolToolStripMenuItem"
        Me.SymbolToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.SymbolToolStripMenuItem.Text = "Symbol"
        Me.InsertToolStripMenuItem2.Image = CType(resources.GetObject("InsertToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.InsertToolStripMenuItem2.Name = "InsertToolStripMenuItem2"
        Me.InsertToolStripMenuItem2.Size = New System.Drawing.Size(114, 22)
        Me.InsertToolStripMenuItem2.Text = "Insert"
        Me.DeleteToolStripMenuItem.Image = CType(resources.GetObject("DeleteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        Me.SetVariableTimer.Interval = 500
        Me.MemoryTimer.Interval = 60000
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1223, 472)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "AnaSayfa"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ZenneLio"
        Me.Yeni.ResumeLayout(False)
        Me.Blok.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Cell_clik.ResumeLayout(False)
        Me.Network.ResumeLayout(False)
        Me.ChartExport.ResumeLayout(False)
        Me.db_bloklar_menu.ResumeLayout(False)
        Me.data_flex_menu.ResumeLayout(False)
        Me.StatusMenü.ResumeLayout(False)
        Me.Hard_Item.ResumeLayout(False)
        Me.Hard_Item_Properties.ResumeLayout(False)
        Me.Status_flex_menu.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.Panel_Diagnostic.ResumeLayout(False)
        Me.Panel_Diagnostic.PerformLayout()
        CType(Me.PictureBox_StartUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Stop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GaugeContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Run, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GaugeContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Hardware.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.DataGridView10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HardwareDtGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Symbol.ResumeLayout(False)
        Me.Symbol.PerformLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Referance.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.DataGridView7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.PerformLayout()
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusChart.ResumeLayout(False)
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        Me.SplitContainer5.ResumeLayout(False)
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.Program.ResumeLayout(False)
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel1.PerformLayout()
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        Me.SplitContainer6.Panel2.PerformLayout()
        Me.SplitContainer6.ResumeLayout(False)
        Me.SplitContainer7.Panel1.ResumeLayout(False)
        Me.SplitContainer7.Panel1.PerformLayout()
        Me.SplitContainer7.Panel2.ResumeLayout(False)
        Me.SplitContainer7.ResumeLayout(False)
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Blok_Derle_Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bloklar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl4.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        CType(Me.ReferansDTGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        CType(Me.DataBlokView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl2.ResumeLayout(False)
        CType(Me.data_bloklar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.FBContextMenuStrip.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
