Partial Class PlcHardDialog
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.NumericUpDown6 = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.NumericUpDown5 = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.PiIOSetCombo26 = New System.Windows.Forms.ComboBox
        Me.PiIOSetCombo25 = New System.Windows.Forms.ComboBox
        Me.PiIOSetCombo24 = New System.Windows.Forms.ComboBox
        Me.PiIOSetCombo23 = New System.Windows.Forms.ComboBox
        Me.PiIOSetCombo22 = New System.Windows.Forms.ComboBox
        Me.PiIOSetCombo21 = New System.Windows.Forms.ComboBox
        Me.PiIOSetCombo20 = New System.Windows.Forms.ComboBox
        Me.PiIOSetCombo19 = New System.Windows.Forms.ComboBox
        Me.PiIOSetCombo18 = New System.Windows.Forms.ComboBox
        Me.PiIOSetCombo17 = New System.Windows.Forms.ComboBox
        Me.PiIOSetCombo16 = New System.Windows.Forms.ComboBox
        Me.PiIOSetCombo15 = New System.Windows.Forms.ComboBox
        Me.PiIOSetCombo14 = New System.Windows.Forms.ComboBox
        Me.PiIOSetCombo13 = New System.Windows.Forms.ComboBox
        Me.PiIOSetCombo12 = New System.Windows.Forms.ComboBox
        Me.PiIOSetCombo11 = New System.Windows.Forms.ComboBox
        Me.PiIOSetCombo10 = New System.Windows.Forms.ComboBox
        Me.PiIOSetCombo9 = New System.Windows.Forms.ComboBox
        Me.PiIOSetCombo8 = New System.Windows.Forms.ComboBox
        Me.PiIOSetCombo7 = New System.Windows.Forms.ComboBox
        Me.PiIOSetCombo6 = New System.Windows.Forms.ComboBox
        Me.PiIOSetCombo5 = New System.Windows.Forms.ComboBox
        Me.PiIOSetCombo4 = New System.Windows.Forms.ComboBox
        Me.PiIOSetCombo3 = New System.Windows.Forms.ComboBox
        Me.PiIOSetCombo2 = New System.Windows.Forms.ComboBox
        Me.PiCombo1 = New System.Windows.Forms.ComboBox
        Me.PiIOSetCombo1 = New System.Windows.Forms.ComboBox
        Me.PiCombo15 = New System.Windows.Forms.ComboBox
        Me.PiCombo16 = New System.Windows.Forms.ComboBox
        Me.PiCombo2 = New System.Windows.Forms.ComboBox
        Me.PiCombo17 = New System.Windows.Forms.ComboBox
        Me.PiCombo3 = New System.Windows.Forms.ComboBox
        Me.PiCombo18 = New System.Windows.Forms.ComboBox
        Me.PiCombo14 = New System.Windows.Forms.ComboBox
        Me.PiCombo19 = New System.Windows.Forms.ComboBox
        Me.PiCombo4 = New System.Windows.Forms.ComboBox
        Me.PiCombo20 = New System.Windows.Forms.ComboBox
        Me.PiCombo13 = New System.Windows.Forms.ComboBox
        Me.PiCombo21 = New System.Windows.Forms.ComboBox
        Me.PiCombo5 = New System.Windows.Forms.ComboBox
        Me.PiCombo26 = New System.Windows.Forms.ComboBox
        Me.PiCombo12 = New System.Windows.Forms.ComboBox
        Me.PiCombo22 = New System.Windows.Forms.ComboBox
        Me.PiCombo6 = New System.Windows.Forms.ComboBox
        Me.PiCombo25 = New System.Windows.Forms.ComboBox
        Me.PiCombo11 = New System.Windows.Forms.ComboBox
        Me.PiCombo23 = New System.Windows.Forms.ComboBox
        Me.PiCombo7 = New System.Windows.Forms.ComboBox
        Me.PiCombo24 = New System.Windows.Forms.ComboBox
        Me.PiCombo10 = New System.Windows.Forms.ComboBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PiCombo9 = New System.Windows.Forms.ComboBox
        Me.PiCombo8 = New System.Windows.Forms.ComboBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox19 = New System.Windows.Forms.GroupBox
        Me.NumericUpDown34 = New System.Windows.Forms.NumericUpDown
        Me.Label85 = New System.Windows.Forms.Label
        Me.NumericUpDown33 = New System.Windows.Forms.NumericUpDown
        Me.Label84 = New System.Windows.Forms.Label
        Me.GroupBox18 = New System.Windows.Forms.GroupBox
        Me.Label83 = New System.Windows.Forms.Label
        Me.CheckBox14 = New System.Windows.Forms.CheckBox
        Me.ComboBox19 = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.SysIOCombo4 = New System.Windows.Forms.ComboBox
        Me.SysIOLabel4 = New System.Windows.Forms.Label
        Me.SysIOCombo3 = New System.Windows.Forms.ComboBox
        Me.SysIOLabel3 = New System.Windows.Forms.Label
        Me.SysIOCombo2 = New System.Windows.Forms.ComboBox
        Me.SysIOLabel2 = New System.Windows.Forms.Label
        Me.SysIOCombo1 = New System.Windows.Forms.ComboBox
        Me.SysIOLabel1 = New System.Windows.Forms.Label
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.RadioButton8 = New System.Windows.Forms.RadioButton
        Me.RadioButton9 = New System.Windows.Forms.RadioButton
        Me.RadioButton10 = New System.Windows.Forms.RadioButton
        Me.Label67 = New System.Windows.Forms.Label
        Me.TextBox12 = New System.Windows.Forms.TextBox
        Me.Label68 = New System.Windows.Forms.Label
        Me.Label71 = New System.Windows.Forms.Label
        Me.NumericUpDown12 = New System.Windows.Forms.NumericUpDown
        Me.CheckBox10 = New System.Windows.Forms.CheckBox
        Me.Label72 = New System.Windows.Forms.Label
        Me.CheckBox11 = New System.Windows.Forms.CheckBox
        Me.NumericUpDown25 = New System.Windows.Forms.NumericUpDown
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.ComboBox18 = New System.Windows.Forms.ComboBox
        Me.Label82 = New System.Windows.Forms.Label
        Me.ComboBox17 = New System.Windows.Forms.ComboBox
        Me.ComboBox10 = New System.Windows.Forms.ComboBox
        Me.Label79 = New System.Windows.Forms.Label
        Me.Label81 = New System.Windows.Forms.Label
        Me.CheckBox12 = New System.Windows.Forms.CheckBox
        Me.ComboBox55 = New System.Windows.Forms.ComboBox
        Me.ComboBox16 = New System.Windows.Forms.ComboBox
        Me.Label73 = New System.Windows.Forms.Label
        Me.ComboBox56 = New System.Windows.Forms.ComboBox
        Me.Label74 = New System.Windows.Forms.Label
        Me.Label80 = New System.Windows.Forms.Label
        Me.GroupBox16 = New System.Windows.Forms.GroupBox
        Me.NumericUpDown26 = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDown27 = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDown28 = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDown29 = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDown30 = New System.Windows.Forms.NumericUpDown
        Me.Label75 = New System.Windows.Forms.Label
        Me.CheckBox13 = New System.Windows.Forms.CheckBox
        Me.GroupBox17 = New System.Windows.Forms.GroupBox
        Me.NumericUpDown31 = New System.Windows.Forms.NumericUpDown
        Me.Label76 = New System.Windows.Forms.Label
        Me.TextBox40 = New System.Windows.Forms.TextBox
        Me.Label78 = New System.Windows.Forms.Label
        Me.Label77 = New System.Windows.Forms.Label
        Me.NumericUpDown32 = New System.Windows.Forms.NumericUpDown
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.NumericUpDown7 = New System.Windows.Forms.NumericUpDown
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.NumericUpDown8 = New System.Windows.Forms.NumericUpDown
        Me.FilterCombo8 = New System.Windows.Forms.ComboBox
        Me.FilterLabel8 = New System.Windows.Forms.Label
        Me.GainCombo8 = New System.Windows.Forms.ComboBox
        Me.GainLabel8 = New System.Windows.Forms.Label
        Me.TypeCombo8 = New System.Windows.Forms.ComboBox
        Me.TypeLabel8 = New System.Windows.Forms.Label
        Me.FilterCombo7 = New System.Windows.Forms.ComboBox
        Me.FilterLabel7 = New System.Windows.Forms.Label
        Me.GainCombo7 = New System.Windows.Forms.ComboBox
        Me.GainLabel7 = New System.Windows.Forms.Label
        Me.TypeCombo7 = New System.Windows.Forms.ComboBox
        Me.TypeLabel7 = New System.Windows.Forms.Label
        Me.FilterCombo6 = New System.Windows.Forms.ComboBox
        Me.FilterLabel6 = New System.Windows.Forms.Label
        Me.GainCombo6 = New System.Windows.Forms.ComboBox
        Me.GainLabel6 = New System.Windows.Forms.Label
        Me.TypeCombo6 = New System.Windows.Forms.ComboBox
        Me.TypeLabel6 = New System.Windows.Forms.Label
        Me.FilterCombo5 = New System.Windows.Forms.ComboBox
        Me.FilterLabel5 = New System.Windows.Forms.Label
        Me.GainCombo5 = New System.Windows.Forms.ComboBox
        Me.GainLabel5 = New System.Windows.Forms.Label
        Me.TypeCombo5 = New System.Windows.Forms.ComboBox
        Me.TypeLabel5 = New System.Windows.Forms.Label
        Me.FilterCombo4 = New System.Windows.Forms.ComboBox
        Me.FilterLabel4 = New System.Windows.Forms.Label
        Me.GainCombo4 = New System.Windows.Forms.ComboBox
        Me.GainLabel4 = New System.Windows.Forms.Label
        Me.TypeCombo4 = New System.Windows.Forms.ComboBox
        Me.TypeLabel4 = New System.Windows.Forms.Label
        Me.FilterCombo3 = New System.Windows.Forms.ComboBox
        Me.FilterLabel3 = New System.Windows.Forms.Label
        Me.GainCombo3 = New System.Windows.Forms.ComboBox
        Me.GainLabel3 = New System.Windows.Forms.Label
        Me.TypeCombo3 = New System.Windows.Forms.ComboBox
        Me.TypeLabel3 = New System.Windows.Forms.Label
        Me.FilterCombo2 = New System.Windows.Forms.ComboBox
        Me.FilterLabel2 = New System.Windows.Forms.Label
        Me.GainCombo2 = New System.Windows.Forms.ComboBox
        Me.GainLabel2 = New System.Windows.Forms.Label
        Me.TypeCombo2 = New System.Windows.Forms.ComboBox
        Me.TypeLabel2 = New System.Windows.Forms.Label
        Me.FilterCombo1 = New System.Windows.Forms.ComboBox
        Me.FilterLabel1 = New System.Windows.Forms.Label
        Me.GainCombo1 = New System.Windows.Forms.ComboBox
        Me.GainLabel1 = New System.Windows.Forms.Label
        Me.TypeCombo1 = New System.Windows.Forms.ComboBox
        Me.TypeLabel1 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.EncNumericUpDown4 = New System.Windows.Forms.NumericUpDown
        Me.EncLabel4 = New System.Windows.Forms.Label
        Me.EncLabel3 = New System.Windows.Forms.Label
        Me.EncNumericUpDown3 = New System.Windows.Forms.NumericUpDown
        Me.EncOutCombo8 = New System.Windows.Forms.ComboBox
        Me.EncLabel20 = New System.Windows.Forms.Label
        Me.EncInpCombo8 = New System.Windows.Forms.ComboBox
        Me.EncLabel12 = New System.Windows.Forms.Label
        Me.EncOutCombo7 = New System.Windows.Forms.ComboBox
        Me.EncLabel19 = New System.Windows.Forms.Label
        Me.EncInpCombo7 = New System.Windows.Forms.ComboBox
        Me.EncLabel11 = New System.Windows.Forms.Label
        Me.EncOutCombo6 = New System.Windows.Forms.ComboBox
        Me.EncLabel18 = New System.Windows.Forms.Label
        Me.EncInpCombo6 = New System.Windows.Forms.ComboBox
        Me.EncLabel10 = New System.Windows.Forms.Label
        Me.EncOutCombo5 = New System.Windows.Forms.ComboBox
        Me.EncLabel17 = New System.Windows.Forms.Label
        Me.EncInpCombo5 = New System.Windows.Forms.ComboBox
        Me.EncLabel9 = New System.Windows.Forms.Label
        Me.EncOutCombo4 = New System.Windows.Forms.ComboBox
        Me.EncLabel16 = New System.Windows.Forms.Label
        Me.EncInpCombo4 = New System.Windows.Forms.ComboBox
        Me.EncLabel8 = New System.Windows.Forms.Label
        Me.EncOutCombo3 = New System.Windows.Forms.ComboBox
        Me.EncLabel15 = New System.Windows.Forms.Label
        Me.EncInpCombo3 = New System.Windows.Forms.ComboBox
        Me.EncLabel7 = New System.Windows.Forms.Label
        Me.EncOutCombo2 = New System.Windows.Forms.ComboBox
        Me.EncLabel14 = New System.Windows.Forms.Label
        Me.EncInpCombo2 = New System.Windows.Forms.ComboBox
        Me.EncLabel6 = New System.Windows.Forms.Label
        Me.EncOutCombo1 = New System.Windows.Forms.ComboBox
        Me.EncLabel13 = New System.Windows.Forms.Label
        Me.EncInpCombo1 = New System.Windows.Forms.ComboBox
        Me.EncLabel5 = New System.Windows.Forms.Label
        Me.EncLabel1 = New System.Windows.Forms.Label
        Me.EncNumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.EncNumericUpDown2 = New System.Windows.Forms.NumericUpDown
        Me.EncLabel2 = New System.Windows.Forms.Label
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.Rs485NumericUpDown4 = New System.Windows.Forms.NumericUpDown
        Me.Rs485Label11 = New System.Windows.Forms.Label
        Me.Rs485Label14 = New System.Windows.Forms.Label
        Me.Rs485NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.Rs485NumericUpDown2 = New System.Windows.Forms.NumericUpDown
        Me.Rs485Label13 = New System.Windows.Forms.Label
        Me.Rs485Label12 = New System.Windows.Forms.Label
        Me.Rs485NumericUpDown3 = New System.Windows.Forms.NumericUpDown
        Me.Rs485GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Rs485Label18 = New System.Windows.Forms.Label
        Me.Rs485Label17 = New System.Windows.Forms.Label
        Me.Rs485CheckBox4 = New System.Windows.Forms.CheckBox
        Me.Rs485ComboBox10 = New System.Windows.Forms.ComboBox
        Me.Rs485ComboBox6 = New System.Windows.Forms.ComboBox
        Me.Rs485Label6 = New System.Windows.Forms.Label
        Me.Rs485Label10 = New System.Windows.Forms.Label
        Me.Rs485CheckBox2 = New System.Windows.Forms.CheckBox
        Me.Rs485ComboBox7 = New System.Windows.Forms.ComboBox
        Me.Rs485ComboBox9 = New System.Windows.Forms.ComboBox
        Me.Rs485Label7 = New System.Windows.Forms.Label
        Me.Rs485ComboBox8 = New System.Windows.Forms.ComboBox
        Me.Rs485Label8 = New System.Windows.Forms.Label
        Me.Rs485Label9 = New System.Windows.Forms.Label
        Me.Rs485GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Rs485Label16 = New System.Windows.Forms.Label
        Me.Rs485Label15 = New System.Windows.Forms.Label
        Me.Rs485CheckBox3 = New System.Windows.Forms.CheckBox
        Me.Rs485ComboBox5 = New System.Windows.Forms.ComboBox
        Me.Rs485ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Rs485Label1 = New System.Windows.Forms.Label
        Me.Rs485Label5 = New System.Windows.Forms.Label
        Me.Rs485CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Rs485ComboBox2 = New System.Windows.Forms.ComboBox
        Me.Rs485ComboBox4 = New System.Windows.Forms.ComboBox
        Me.Rs485Label2 = New System.Windows.Forms.Label
        Me.Rs485ComboBox3 = New System.Windows.Forms.ComboBox
        Me.Rs485Label3 = New System.Windows.Forms.Label
        Me.Rs485Label4 = New System.Windows.Forms.Label
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.GroupBox24 = New System.Windows.Forms.GroupBox
        Me.SelecTableAdr_IO15 = New System.Windows.Forms.TextBox
        Me.SelecTable_IO15 = New System.Windows.Forms.ComboBox
        Me.Label152 = New System.Windows.Forms.Label
        Me.SelecTableAdr_IO7 = New System.Windows.Forms.TextBox
        Me.SelecTable_IO7 = New System.Windows.Forms.ComboBox
        Me.Label153 = New System.Windows.Forms.Label
        Me.SelecTableAdr_IO14 = New System.Windows.Forms.TextBox
        Me.SelecTable_IO14 = New System.Windows.Forms.ComboBox
        Me.Label155 = New System.Windows.Forms.Label
        Me.SelecTableAdr_IO6 = New System.Windows.Forms.TextBox
        Me.SelecTable_IO6 = New System.Windows.Forms.ComboBox
        Me.Label156 = New System.Windows.Forms.Label
        Me.SelecTableAdr_IO13 = New System.Windows.Forms.TextBox
        Me.SelecTable_IO13 = New System.Windows.Forms.ComboBox
        Me.Label143 = New System.Windows.Forms.Label
        Me.SelecTableAdr_IO5 = New System.Windows.Forms.TextBox
        Me.SelecTable_IO5 = New System.Windows.Forms.ComboBox
        Me.Label144 = New System.Windows.Forms.Label
        Me.SelecTableAdr_IO12 = New System.Windows.Forms.TextBox
        Me.SelecTable_IO12 = New System.Windows.Forms.ComboBox
        Me.Label145 = New System.Windows.Forms.Label
        Me.SelecTableAdr_IO4 = New System.Windows.Forms.TextBox
        Me.SelecTable_IO4 = New System.Windows.Forms.ComboBox
        Me.Label146 = New System.Windows.Forms.Label
        Me.SelecTableAdr_IO11 = New System.Windows.Forms.TextBox
        Me.SelecTable_IO11 = New System.Windows.Forms.ComboBox
        Me.Label147 = New System.Windows.Forms.Label
        Me.SelecTableAdr_IO3 = New System.Windows.Forms.TextBox
        Me.SelecTable_IO3 = New System.Windows.Forms.ComboBox
        Me.Label148 = New System.Windows.Forms.Label
        Me.SelecTableAdr_IO10 = New System.Windows.Forms.TextBox
        Me.SelecTable_IO10 = New System.Windows.Forms.ComboBox
        Me.Label141 = New System.Windows.Forms.Label
        Me.SelecTableAdr_IO2 = New System.Windows.Forms.TextBox
        Me.SelecTable_IO2 = New System.Windows.Forms.ComboBox
        Me.Label142 = New System.Windows.Forms.Label
        Me.SelecTableAdr_IO9 = New System.Windows.Forms.TextBox
        Me.SelecTable_IO9 = New System.Windows.Forms.ComboBox
        Me.Label139 = New System.Windows.Forms.Label
        Me.SelecTableAdr_IO1 = New System.Windows.Forms.TextBox
        Me.SelecTable_IO1 = New System.Windows.Forms.ComboBox
        Me.Label140 = New System.Windows.Forms.Label
        Me.SelecTableAdr_IO8 = New System.Windows.Forms.TextBox
        Me.SelecTable_IO8 = New System.Windows.Forms.ComboBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.SelecTableAdr_IO0 = New System.Windows.Forms.TextBox
        Me.SelecTable_IO0 = New System.Windows.Forms.ComboBox
        Me.Label154 = New System.Windows.Forms.Label
        Me.GroupBox23 = New System.Windows.Forms.GroupBox
        Me.AnOutStartNumeric = New System.Windows.Forms.NumericUpDown
        Me.AnInpStartNumeric = New System.Windows.Forms.NumericUpDown
        Me.AnOutEndNumeric = New System.Windows.Forms.NumericUpDown
        Me.Label137 = New System.Windows.Forms.Label
        Me.AnInpEndNumeric = New System.Windows.Forms.NumericUpDown
        Me.Label138 = New System.Windows.Forms.Label
        Me.GroupBox22 = New System.Windows.Forms.GroupBox
        Me.AQ1WordAdrTextBox = New System.Windows.Forms.TextBox
        Me.Label128 = New System.Windows.Forms.Label
        Me.AQ0WordAdrTextBox = New System.Windows.Forms.TextBox
        Me.Label151 = New System.Windows.Forms.Label
        Me.GroupBox21 = New System.Windows.Forms.GroupBox
        Me.Label120 = New System.Windows.Forms.Label
        Me.DQ7TFrqAdrTextBox = New System.Windows.Forms.TextBox
        Me.Label121 = New System.Windows.Forms.Label
        Me.DQ6TFrqAdrTextBox = New System.Windows.Forms.TextBox
        Me.Label122 = New System.Windows.Forms.Label
        Me.DQ5TFrqAdrTextBox = New System.Windows.Forms.TextBox
        Me.Label123 = New System.Windows.Forms.Label
        Me.DQ4TFrqAdrTextBox = New System.Windows.Forms.TextBox
        Me.Label124 = New System.Windows.Forms.Label
        Me.DQ3TFrqAdrTextBox = New System.Windows.Forms.TextBox
        Me.Label125 = New System.Windows.Forms.Label
        Me.DQ2TFrqAdrTextBox = New System.Windows.Forms.TextBox
        Me.Label126 = New System.Windows.Forms.Label
        Me.DQ1TFrqAdrTextBox = New System.Windows.Forms.TextBox
        Me.Label127 = New System.Windows.Forms.Label
        Me.DQ0TFrqAdrTextBox = New System.Windows.Forms.TextBox
        Me.Label96 = New System.Windows.Forms.Label
        Me.Label97 = New System.Windows.Forms.Label
        Me.DQ7TWordAdrTextBox = New System.Windows.Forms.TextBox
        Me.DQ7TipCombo = New System.Windows.Forms.ComboBox
        Me.Label98 = New System.Windows.Forms.Label
        Me.DQ7TBitAdrTextBox = New System.Windows.Forms.TextBox
        Me.Label99 = New System.Windows.Forms.Label
        Me.Label100 = New System.Windows.Forms.Label
        Me.DQ6TWordAdrTextBox = New System.Windows.Forms.TextBox
        Me.DQ6TipCombo = New System.Windows.Forms.ComboBox
        Me.Label101 = New System.Windows.Forms.Label
        Me.DQ6TBitAdrTextBox = New System.Windows.Forms.TextBox
        Me.Label102 = New System.Windows.Forms.Label
        Me.Label103 = New System.Windows.Forms.Label
        Me.DQ5TWordAdrTextBox = New System.Windows.Forms.TextBox
        Me.DQ5TipCombo = New System.Windows.Forms.ComboBox
        Me.Label104 = New System.Windows.Forms.Label
        Me.DQ5TBitAdrTextBox = New System.Windows.Forms.TextBox
        Me.Label105 = New System.Windows.Forms.Label
        Me.Label106 = New System.Windows.Forms.Label
        Me.DQ4TWordAdrTextBox = New System.Windows.Forms.TextBox
        Me.DQ4TipCombo = New System.Windows.Forms.ComboBox
        Me.Label107 = New System.Windows.Forms.Label
        Me.DQ4TBitAdrTextBox = New System.Windows.Forms.TextBox
        Me.Label108 = New System.Windows.Forms.Label
        Me.Label109 = New System.Windows.Forms.Label
        Me.DQ3TWordAdrTextBox = New System.Windows.Forms.TextBox
        Me.DQ3TipCombo = New System.Windows.Forms.ComboBox
        Me.Label110 = New System.Windows.Forms.Label
        Me.DQ3TBitAdrTextBox = New System.Windows.Forms.TextBox
        Me.Label111 = New System.Windows.Forms.Label
        Me.Label112 = New System.Windows.Forms.Label
        Me.DQ2TWordAdrTextBox = New System.Windows.Forms.TextBox
        Me.DQ2TipCombo = New System.Windows.Forms.ComboBox
        Me.Label113 = New System.Windows.Forms.Label
        Me.DQ2TBitAdrTextBox = New System.Windows.Forms.TextBox
        Me.Label114 = New System.Windows.Forms.Label
        Me.Label115 = New System.Windows.Forms.Label
        Me.DQ1TWordAdrTextBox = New System.Windows.Forms.TextBox
        Me.DQ1TipCombo = New System.Windows.Forms.ComboBox
        Me.Label116 = New System.Windows.Forms.Label
        Me.DQ1TBitAdrTextBox = New System.Windows.Forms.TextBox
        Me.Label117 = New System.Windows.Forms.Label
        Me.Label118 = New System.Windows.Forms.Label
        Me.DQ0TWordAdrTextBox = New System.Windows.Forms.TextBox
        Me.DQ0TipCombo = New System.Windows.Forms.ComboBox
        Me.Label119 = New System.Windows.Forms.Label
        Me.DQ0TBitAdrTextBox = New System.Windows.Forms.TextBox
        Me.GroupBox20 = New System.Windows.Forms.GroupBox
        Me.Label63 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.DI7WordAdrTextBox = New System.Windows.Forms.TextBox
        Me.DI7TipComboBox = New System.Windows.Forms.ComboBox
        Me.Label65 = New System.Windows.Forms.Label
        Me.DI7BitAdrTextBox = New System.Windows.Forms.TextBox
        Me.Label66 = New System.Windows.Forms.Label
        Me.Label69 = New System.Windows.Forms.Label
        Me.DI6WordAdrTextBox = New System.Windows.Forms.TextBox
        Me.DI6TipComboBox = New System.Windows.Forms.ComboBox
        Me.Label70 = New System.Windows.Forms.Label
        Me.DI6BitAdrTextBox = New System.Windows.Forms.TextBox
        Me.Label86 = New System.Windows.Forms.Label
        Me.Label87 = New System.Windows.Forms.Label
        Me.DI5WordAdrTextBox = New System.Windows.Forms.TextBox
        Me.DI5TipComboBox = New System.Windows.Forms.ComboBox
        Me.Label89 = New System.Windows.Forms.Label
        Me.DI5BitAdrTextBox = New System.Windows.Forms.TextBox
        Me.Label90 = New System.Windows.Forms.Label
        Me.Label94 = New System.Windows.Forms.Label
        Me.DI4WordAdrTextBox = New System.Windows.Forms.TextBox
        Me.DI4TipComboBox = New System.Windows.Forms.ComboBox
        Me.Label95 = New System.Windows.Forms.Label
        Me.DI4BitAdrTextBox = New System.Windows.Forms.TextBox
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.DI3WordAdrTextBox = New System.Windows.Forms.TextBox
        Me.DI3TipComboBox = New System.Windows.Forms.ComboBox
        Me.Label62 = New System.Windows.Forms.Label
        Me.DI3BitAdrTextBox = New System.Windows.Forms.TextBox
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.DI2WordAdrTextBox = New System.Windows.Forms.TextBox
        Me.DI2TipComboBox = New System.Windows.Forms.ComboBox
        Me.Label59 = New System.Windows.Forms.Label
        Me.DI2BitAdrTextBox = New System.Windows.Forms.TextBox
        Me.Label91 = New System.Windows.Forms.Label
        Me.Label92 = New System.Windows.Forms.Label
        Me.DI1WordAdrTextBox = New System.Windows.Forms.TextBox
        Me.DI1TipComboBox = New System.Windows.Forms.ComboBox
        Me.Label93 = New System.Windows.Forms.Label
        Me.DI1BitAdrTextBox = New System.Windows.Forms.TextBox
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.DI0WordAdrTextBox = New System.Windows.Forms.TextBox
        Me.DI0TipComboBox = New System.Windows.Forms.ComboBox
        Me.Label88 = New System.Windows.Forms.Label
        Me.DI0BitAdrTextBox = New System.Windows.Forms.TextBox
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.A7AdrTextBox = New System.Windows.Forms.TextBox
        Me.A7FilterComboBox = New System.Windows.Forms.ComboBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.A7TipComboBox = New System.Windows.Forms.ComboBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.A6AdrTextBox = New System.Windows.Forms.TextBox
        Me.A6FilterComboBox = New System.Windows.Forms.ComboBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.A6TipComboBox = New System.Windows.Forms.ComboBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.A5AdrTextBox = New System.Windows.Forms.TextBox
        Me.A5FilterComboBox = New System.Windows.Forms.ComboBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.A5TipComboBox = New System.Windows.Forms.ComboBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.A4AdrTextBox = New System.Windows.Forms.TextBox
        Me.A4FilterComboBox = New System.Windows.Forms.ComboBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.A4TipComboBox = New System.Windows.Forms.ComboBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.A3AdrTextBox = New System.Windows.Forms.TextBox
        Me.A3FilterComboBox = New System.Windows.Forms.ComboBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.A3TipComboBox = New System.Windows.Forms.ComboBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.A2AdrTextBox = New System.Windows.Forms.TextBox
        Me.A2FilterComboBox = New System.Windows.Forms.ComboBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.A2TipComboBox = New System.Windows.Forms.ComboBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.A1AdrTextBox = New System.Windows.Forms.TextBox
        Me.A1FilterComboBox = New System.Windows.Forms.ComboBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.A1TipComboBox = New System.Windows.Forms.ComboBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.A0AdrTextBox = New System.Windows.Forms.TextBox
        Me.A0FilterComboBox = New System.Windows.Forms.ComboBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.A0TipComboBox = New System.Windows.Forms.ComboBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.OutStartNumeric = New System.Windows.Forms.NumericUpDown
        Me.InpStartNumeric = New System.Windows.Forms.NumericUpDown
        Me.OutEndNumeric = New System.Windows.Forms.NumericUpDown
        Me.Label9 = New System.Windows.Forms.Label
        Me.InpEndNumeric = New System.Windows.Forms.NumericUpDown
        Me.Label10 = New System.Windows.Forms.Label
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.Com2DataCombo = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Com2CheckBox = New System.Windows.Forms.CheckBox
        Me.Com2BaudCombo = New System.Windows.Forms.ComboBox
        Me.Com2StpBitCombo = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Com2ParityCombo = New System.Windows.Forms.ComboBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Label132 = New System.Windows.Forms.Label
        Me.IntAdr7TextBox = New System.Windows.Forms.TextBox
        Me.Label133 = New System.Windows.Forms.Label
        Me.IntAdr6TextBox = New System.Windows.Forms.TextBox
        Me.Label134 = New System.Windows.Forms.Label
        Me.IntAdr5TextBox = New System.Windows.Forms.TextBox
        Me.Label135 = New System.Windows.Forms.Label
        Me.IntAdr4TextBox = New System.Windows.Forms.TextBox
        Me.Label130 = New System.Windows.Forms.Label
        Me.IntAdr3TextBox = New System.Windows.Forms.TextBox
        Me.Label131 = New System.Windows.Forms.Label
        Me.IntAdr2TextBox = New System.Windows.Forms.TextBox
        Me.Label129 = New System.Windows.Forms.Label
        Me.IntAdr1TextBox = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.IntAdr0TextBox = New System.Windows.Forms.TextBox
        Me.TimeIntFlagNumeric = New System.Windows.Forms.NumericUpDown
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.TimeIntTimeNumeric = New System.Windows.Forms.NumericUpDown
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Com1DataCombo = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Com1CheckBox = New System.Windows.Forms.CheckBox
        Me.Com1BaudCombo = New System.Windows.Forms.ComboBox
        Me.Com1StpBitCombo = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Com1ParityCombo = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.WaitRemoteIO = New System.Windows.Forms.CheckBox
        Me.UdpMinCycle = New System.Windows.Forms.NumericUpDown
        Me.Label165 = New System.Windows.Forms.Label
        Me.RemoteIOPort = New System.Windows.Forms.NumericUpDown
        Me.Label164 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.EthHostTextBox = New System.Windows.Forms.TextBox
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.Label136 = New System.Windows.Forms.Label
        Me.ClearWebPageButton = New System.Windows.Forms.Button
        Me.DownloadWebPageButton = New System.Windows.Forms.Button
        Me.WebTypeCombo = New System.Windows.Forms.ComboBox
        Me.AddWebPageButton = New System.Windows.Forms.Button
        Me.Label37 = New System.Windows.Forms.Label
        Me.WebPasswordTextBox = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.WebUserNameTextBox = New System.Windows.Forms.TextBox
        Me.WebTimeOutNumeric = New System.Windows.Forms.NumericUpDown
        Me.Label34 = New System.Windows.Forms.Label
        Me.WebEnbCheckBox = New System.Windows.Forms.CheckBox
        Me.WebPortNumeric = New System.Windows.Forms.NumericUpDown
        Me.Label35 = New System.Windows.Forms.Label
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.TcpTimeOutNumeric = New System.Windows.Forms.NumericUpDown
        Me.Label31 = New System.Windows.Forms.Label
        Me.TcpEnbCheckBox = New System.Windows.Forms.CheckBox
        Me.TcpPortNumeric = New System.Windows.Forms.NumericUpDown
        Me.Label11 = New System.Windows.Forms.Label
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.IpMask3Numeric = New System.Windows.Forms.NumericUpDown
        Me.IpMask2Numeric = New System.Windows.Forms.NumericUpDown
        Me.IpMask1Numeric = New System.Windows.Forms.NumericUpDown
        Me.IpMask0Numeric = New System.Windows.Forms.NumericUpDown
        Me.Label32 = New System.Windows.Forms.Label
        Me.SDns3Numeric = New System.Windows.Forms.NumericUpDown
        Me.SDns2Numeric = New System.Windows.Forms.NumericUpDown
        Me.SDns1Numeric = New System.Windows.Forms.NumericUpDown
        Me.SDns0Numeric = New System.Windows.Forms.NumericUpDown
        Me.Label30 = New System.Windows.Forms.Label
        Me.PDns3Numeric = New System.Windows.Forms.NumericUpDown
        Me.PDns2Numeric = New System.Windows.Forms.NumericUpDown
        Me.PDns1Numeric = New System.Windows.Forms.NumericUpDown
        Me.PDns0Numeric = New System.Windows.Forms.NumericUpDown
        Me.Label29 = New System.Windows.Forms.Label
        Me.Gate3Numeric = New System.Windows.Forms.NumericUpDown
        Me.Gate2Numeric = New System.Windows.Forms.NumericUpDown
        Me.Gate1Numeric = New System.Windows.Forms.NumericUpDown
        Me.Gate0Numeric = New System.Windows.Forms.NumericUpDown
        Me.Label28 = New System.Windows.Forms.Label
        Me.Ip3Numeric = New System.Windows.Forms.NumericUpDown
        Me.Ip2Numeric = New System.Windows.Forms.NumericUpDown
        Me.Ip1Numeric = New System.Windows.Forms.NumericUpDown
        Me.Ip0Numeric = New System.Windows.Forms.NumericUpDown
        Me.Label27 = New System.Windows.Forms.Label
        Me.DhcpCheckBox = New System.Windows.Forms.CheckBox
        Me.EthEnbCheckBox = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.IOModuleGotoStopMode = New System.Windows.Forms.CheckBox
        Me.PassTextBox = New System.Windows.Forms.TextBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.RunModRunRadio = New System.Windows.Forms.RadioButton
        Me.RunModStopRadio = New System.Windows.Forms.RadioButton
        Me.RunModLastRadio = New System.Windows.Forms.RadioButton
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.ModAdrNumeric = New System.Windows.Forms.NumericUpDown
        Me.RWCheckBox = New System.Windows.Forms.CheckBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.WPCheckBox = New System.Windows.Forms.CheckBox
        Me.MaxCycleNumeric = New System.Windows.Forms.NumericUpDown
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.RemoteUdpPort = New System.Windows.Forms.NumericUpDown
        Me.Label167 = New System.Windows.Forms.Label
        Me.RemoteConnect = New System.Windows.Forms.Button
        Me.MulticastIp3 = New System.Windows.Forms.NumericUpDown
        Me.MulticastIp2 = New System.Windows.Forms.NumericUpDown
        Me.MulticastIp1 = New System.Windows.Forms.NumericUpDown
        Me.MulticastIp0 = New System.Windows.Forms.NumericUpDown
        Me.Label166 = New System.Windows.Forms.Label
        Me.RemoteSetMac = New System.Windows.Forms.CheckBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.RemoteTryCnt = New System.Windows.Forms.Label
        Me.RemoteIOMac5 = New System.Windows.Forms.NumericUpDown
        Me.RemoteIOMac4 = New System.Windows.Forms.NumericUpDown
        Me.RemoteIOMac3 = New System.Windows.Forms.NumericUpDown
        Me.RemoteIOMac2 = New System.Windows.Forms.NumericUpDown
        Me.RemoteIOMac1 = New System.Windows.Forms.NumericUpDown
        Me.RemoteIOMac0 = New System.Windows.Forms.NumericUpDown
        Me.RemoteTimeout = New System.Windows.Forms.NumericUpDown
        Me.Label163 = New System.Windows.Forms.Label
        Me.RemoteButtonText = New System.Windows.Forms.TextBox
        Me.Label161 = New System.Windows.Forms.Label
        Me.RemoteInpStartAdr = New System.Windows.Forms.NumericUpDown
        Me.RemoteInpEndAdr = New System.Windows.Forms.NumericUpDown
        Me.Label162 = New System.Windows.Forms.Label
        Me.RemoteButton = New System.Windows.Forms.Button
        Me.Label160 = New System.Windows.Forms.Label
        Me.RemoteID = New System.Windows.Forms.NumericUpDown
        Me.Label159 = New System.Windows.Forms.Label
        Me.RemoteIPMask_3 = New System.Windows.Forms.NumericUpDown
        Me.RemoteIPMask_2 = New System.Windows.Forms.NumericUpDown
        Me.RemoteIPMask_1 = New System.Windows.Forms.NumericUpDown
        Me.RemoteIPMask_0 = New System.Windows.Forms.NumericUpDown
        Me.Label149 = New System.Windows.Forms.Label
        Me.RemoteDNS_3 = New System.Windows.Forms.NumericUpDown
        Me.RemoteDNS_2 = New System.Windows.Forms.NumericUpDown
        Me.RemoteDNS_1 = New System.Windows.Forms.NumericUpDown
        Me.RemoteDNS_0 = New System.Windows.Forms.NumericUpDown
        Me.Label150 = New System.Windows.Forms.Label
        Me.RemoteIPGate_3 = New System.Windows.Forms.NumericUpDown
        Me.RemoteIPGate_2 = New System.Windows.Forms.NumericUpDown
        Me.RemoteIPGate_1 = New System.Windows.Forms.NumericUpDown
        Me.RemoteIPGate_0 = New System.Windows.Forms.NumericUpDown
        Me.Label157 = New System.Windows.Forms.Label
        Me.RemoteIP_3 = New System.Windows.Forms.NumericUpDown
        Me.RemoteIP_2 = New System.Windows.Forms.NumericUpDown
        Me.RemoteIP_1 = New System.Windows.Forms.NumericUpDown
        Me.RemoteIP_0 = New System.Windows.Forms.NumericUpDown
        Me.Label158 = New System.Windows.Forms.Label
        Me.OK_Button = New System.Windows.Forms.Button
        Me.SetBralarioCpuSettings = New System.Windows.Forms.Button
        Me.SetDefaultSettings = New System.Windows.Forms.Button
        Me.SetBralarioCpuSettingsSpi = New System.Windows.Forms.Button
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker
        Me.BackgroundWorker3 = New System.ComponentModel.BackgroundWorker
        Me.BackgroundWorker4 = New System.ComponentModel.BackgroundWorker
        Me.BackgroundWorker5 = New System.ComponentModel.BackgroundWorker
        CType(Me.NumericUpDown6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        CType(Me.NumericUpDown34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown33, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        CType(Me.NumericUpDown12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown25, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        CType(Me.NumericUpDown26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown30, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox17.SuspendLayout()
        CType(Me.NumericUpDown31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown32, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.NumericUpDown7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.EncNumericUpDown4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EncNumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EncNumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EncNumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        CType(Me.Rs485NumericUpDown4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Rs485NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Rs485NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Rs485NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Rs485GroupBox2.SuspendLayout()
        Me.Rs485GroupBox1.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        CType(Me.AnOutStartNumeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AnInpStartNumeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AnOutEndNumeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AnInpEndNumeric, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.OutStartNumeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InpStartNumeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OutEndNumeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InpEndNumeric, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.TimeIntFlagNumeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeIntTimeNumeric, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.UdpMinCycle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoteIOPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox12.SuspendLayout()
        CType(Me.WebTimeOutNumeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WebPortNumeric, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox11.SuspendLayout()
        CType(Me.TcpTimeOutNumeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TcpPortNumeric, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        CType(Me.IpMask3Numeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IpMask2Numeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IpMask1Numeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IpMask0Numeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SDns3Numeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SDns2Numeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SDns1Numeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SDns0Numeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PDns3Numeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PDns2Numeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PDns1Numeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PDns0Numeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Gate3Numeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Gate2Numeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Gate1Numeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Gate0Numeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Ip3Numeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Ip2Numeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Ip1Numeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Ip0Numeric, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.ModAdrNumeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MaxCycleNumeric, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        CType(Me.RemoteUdpPort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MulticastIp3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MulticastIp2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MulticastIp1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MulticastIp0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoteIOMac5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoteIOMac4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoteIOMac3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoteIOMac2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoteIOMac1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoteIOMac0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoteTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoteInpStartAdr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoteInpEndAdr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoteID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoteIPMask_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoteIPMask_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoteIPMask_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoteIPMask_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoteDNS_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoteDNS_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoteDNS_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoteDNS_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoteIPGate_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoteIPGate_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoteIPGate_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoteIPGate_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoteIP_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoteIP_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoteIP_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoteIP_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(1107, 623)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'NumericUpDown6
        '
        Me.NumericUpDown6.Enabled = False
        Me.NumericUpDown6.Location = New System.Drawing.Point(323, 43)
        Me.NumericUpDown6.Maximum = New Decimal(New Integer() {1023, 0, 0, 0})
        Me.NumericUpDown6.Name = "NumericUpDown6"
        Me.NumericUpDown6.ReadOnly = True
        Me.NumericUpDown6.Size = New System.Drawing.Size(55, 20)
        Me.NumericUpDown6.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(204, 45)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(86, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Çıkış Son Adresi:"
        '
        'NumericUpDown5
        '
        Me.NumericUpDown5.Enabled = False
        Me.NumericUpDown5.Location = New System.Drawing.Point(323, 7)
        Me.NumericUpDown5.Maximum = New Decimal(New Integer() {1023, 0, 0, 0})
        Me.NumericUpDown5.Name = "NumericUpDown5"
        Me.NumericUpDown5.ReadOnly = True
        Me.NumericUpDown5.Size = New System.Drawing.Size(55, 20)
        Me.NumericUpDown5.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(204, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(84, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Giriş Son Adresi:"
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.Location = New System.Drawing.Point(126, 43)
        Me.NumericUpDown3.Maximum = New Decimal(New Integer() {1023, 0, 0, 0})
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Size = New System.Drawing.Size(55, 20)
        Me.NumericUpDown3.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(113, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Çıkış Başlangıç Adresi:"
        '
        'NumericUpDown4
        '
        Me.NumericUpDown4.Location = New System.Drawing.Point(126, 7)
        Me.NumericUpDown4.Maximum = New Decimal(New Integer() {1023, 0, 0, 0})
        Me.NumericUpDown4.Name = "NumericUpDown4"
        Me.NumericUpDown4.Size = New System.Drawing.Size(55, 20)
        Me.NumericUpDown4.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(111, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Giriş Başlangıç Adresi:"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1167, 590)
        Me.TabControl1.TabIndex = 7
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1159, 564)
        Me.TabPage1.TabIndex = 4
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.PiIOSetCombo26)
        Me.Panel2.Controls.Add(Me.PiIOSetCombo25)
        Me.Panel2.Controls.Add(Me.PiIOSetCombo24)
        Me.Panel2.Controls.Add(Me.PiIOSetCombo23)
        Me.Panel2.Controls.Add(Me.PiIOSetCombo22)
        Me.Panel2.Controls.Add(Me.PiIOSetCombo21)
        Me.Panel2.Controls.Add(Me.PiIOSetCombo20)
        Me.Panel2.Controls.Add(Me.PiIOSetCombo19)
        Me.Panel2.Controls.Add(Me.PiIOSetCombo18)
        Me.Panel2.Controls.Add(Me.PiIOSetCombo17)
        Me.Panel2.Controls.Add(Me.PiIOSetCombo16)
        Me.Panel2.Controls.Add(Me.PiIOSetCombo15)
        Me.Panel2.Controls.Add(Me.PiIOSetCombo14)
        Me.Panel2.Controls.Add(Me.PiIOSetCombo13)
        Me.Panel2.Controls.Add(Me.PiIOSetCombo12)
        Me.Panel2.Controls.Add(Me.PiIOSetCombo11)
        Me.Panel2.Controls.Add(Me.PiIOSetCombo10)
        Me.Panel2.Controls.Add(Me.PiIOSetCombo9)
        Me.Panel2.Controls.Add(Me.PiIOSetCombo8)
        Me.Panel2.Controls.Add(Me.PiIOSetCombo7)
        Me.Panel2.Controls.Add(Me.PiIOSetCombo6)
        Me.Panel2.Controls.Add(Me.PiIOSetCombo5)
        Me.Panel2.Controls.Add(Me.PiIOSetCombo4)
        Me.Panel2.Controls.Add(Me.PiIOSetCombo3)
        Me.Panel2.Controls.Add(Me.PiIOSetCombo2)
        Me.Panel2.Controls.Add(Me.PiCombo1)
        Me.Panel2.Controls.Add(Me.PiIOSetCombo1)
        Me.Panel2.Controls.Add(Me.PiCombo15)
        Me.Panel2.Controls.Add(Me.PiCombo16)
        Me.Panel2.Controls.Add(Me.PiCombo2)
        Me.Panel2.Controls.Add(Me.PiCombo17)
        Me.Panel2.Controls.Add(Me.PiCombo3)
        Me.Panel2.Controls.Add(Me.PiCombo18)
        Me.Panel2.Controls.Add(Me.PiCombo14)
        Me.Panel2.Controls.Add(Me.PiCombo19)
        Me.Panel2.Controls.Add(Me.PiCombo4)
        Me.Panel2.Controls.Add(Me.PiCombo20)
        Me.Panel2.Controls.Add(Me.PiCombo13)
        Me.Panel2.Controls.Add(Me.PiCombo21)
        Me.Panel2.Controls.Add(Me.PiCombo5)
        Me.Panel2.Controls.Add(Me.PiCombo26)
        Me.Panel2.Controls.Add(Me.PiCombo12)
        Me.Panel2.Controls.Add(Me.PiCombo22)
        Me.Panel2.Controls.Add(Me.PiCombo6)
        Me.Panel2.Controls.Add(Me.PiCombo25)
        Me.Panel2.Controls.Add(Me.PiCombo11)
        Me.Panel2.Controls.Add(Me.PiCombo23)
        Me.Panel2.Controls.Add(Me.PiCombo7)
        Me.Panel2.Controls.Add(Me.PiCombo24)
        Me.Panel2.Controls.Add(Me.PiCombo10)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Controls.Add(Me.PiCombo9)
        Me.Panel2.Controls.Add(Me.PiCombo8)
        Me.Panel2.Location = New System.Drawing.Point(352, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(803, 558)
        Me.Panel2.TabIndex = 124
        '
        'PiIOSetCombo26
        '
        Me.PiIOSetCombo26.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiIOSetCombo26.DropDownWidth = 73
        Me.PiIOSetCombo26.FormattingEnabled = True
        Me.PiIOSetCombo26.Items.AddRange(New Object() {"Off", "Pull Up", "Pull Down"})
        Me.PiIOSetCombo26.Location = New System.Drawing.Point(638, 524)
        Me.PiIOSetCombo26.Name = "PiIOSetCombo26"
        Me.PiIOSetCombo26.Size = New System.Drawing.Size(73, 21)
        Me.PiIOSetCombo26.TabIndex = 148
        Me.PiIOSetCombo26.Visible = False
        '
        'PiIOSetCombo25
        '
        Me.PiIOSetCombo25.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PiIOSetCombo25.DropDownWidth = 73
        Me.PiIOSetCombo25.FormattingEnabled = True
        Me.PiIOSetCombo25.Items.AddRange(New Object() {"Off", "Pull Up", "Pull Down"})
        Me.PiIOSetCombo25.Location = New System.Drawing.Point(638, 497)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
        InitializeComponentPart8()
    End Sub
End Class
