Partial Class PlcHardDialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents FilterCombo1 As System.Windows.Forms.ComboBox
    Friend WithEvents FilterLabel1 As System.Windows.Forms.Label
    Friend WithEvents GainCombo1 As System.Windows.Forms.ComboBox
    Friend WithEvents GainLabel1 As System.Windows.Forms.Label

    Friend WithEvents FilterCombo8 As System.Windows.Forms.ComboBox
    Friend WithEvents FilterLabel8 As System.Windows.Forms.Label
    Friend WithEvents GainCombo8 As System.Windows.Forms.ComboBox
    Friend WithEvents GainLabel8 As System.Windows.Forms.Label
    Friend WithEvents TypeCombo8 As System.Windows.Forms.ComboBox
    Friend WithEvents TypeLabel8 As System.Windows.Forms.Label
    Friend WithEvents FilterCombo7 As System.Windows.Forms.ComboBox
    Friend WithEvents FilterLabel7 As System.Windows.Forms.Label
    Friend WithEvents GainCombo7 As System.Windows.Forms.ComboBox
    Friend WithEvents GainLabel7 As System.Windows.Forms.Label
    Friend WithEvents TypeCombo7 As System.Windows.Forms.ComboBox
    Friend WithEvents TypeLabel7 As System.Windows.Forms.Label
    Friend WithEvents FilterCombo6 As System.Windows.Forms.ComboBox
    Friend WithEvents FilterLabel6 As System.Windows.Forms.Label
    Friend WithEvents GainCombo6 As System.Windows.Forms.ComboBox
    Friend WithEvents GainLabel6 As System.Windows.Forms.Label
    Friend WithEvents TypeCombo6 As System.Windows.Forms.ComboBox
    Friend WithEvents TypeLabel6 As System.Windows.Forms.Label
    Friend WithEvents FilterCombo5 As System.Windows.Forms.ComboBox
    Friend WithEvents FilterLabel5 As System.Windows.Forms.Label
    Friend WithEvents GainCombo5 As System.Windows.Forms.ComboBox
    Friend WithEvents GainLabel5 As System.Windows.Forms.Label
    Friend WithEvents TypeCombo5 As System.Windows.Forms.ComboBox
    Friend WithEvents TypeLabel5 As System.Windows.Forms.Label
    Friend WithEvents FilterCombo4 As System.Windows.Forms.ComboBox
    Friend WithEvents FilterLabel4 As System.Windows.Forms.Label
    Friend WithEvents GainCombo4 As System.Windows.Forms.ComboBox
    Friend WithEvents GainLabel4 As System.Windows.Forms.Label
    Friend WithEvents TypeCombo4 As System.Windows.Forms.ComboBox
    Friend WithEvents TypeLabel4 As System.Windows.Forms.Label
    Friend WithEvents FilterCombo3 As System.Windows.Forms.ComboBox
    Friend WithEvents FilterLabel3 As System.Windows.Forms.Label
    Friend WithEvents GainCombo3 As System.Windows.Forms.ComboBox
    Friend WithEvents GainLabel3 As System.Windows.Forms.Label
    Friend WithEvents TypeCombo3 As System.Windows.Forms.ComboBox
    Friend WithEvents TypeLabel3 As System.Windows.Forms.Label
    Friend WithEvents FilterCombo2 As System.Windows.Forms.ComboBox
    Friend WithEvents FilterLabel2 As System.Windows.Forms.Label
    Friend WithEvents GainCombo2 As System.Windows.Forms.ComboBox
    Friend WithEvents GainLabel2 As System.Windows.Forms.Label
    Friend WithEvents TypeCombo2 As System.Windows.Forms.ComboBox
    Friend WithEvents TypeLabel2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents SysIOCombo1 As System.Windows.Forms.ComboBox
    Friend WithEvents SysIOLabel1 As System.Windows.Forms.Label
    Friend WithEvents SysIOCombo4 As System.Windows.Forms.ComboBox
    Friend WithEvents SysIOLabel4 As System.Windows.Forms.Label
    Friend WithEvents SysIOCombo3 As System.Windows.Forms.ComboBox
    Friend WithEvents SysIOLabel3 As System.Windows.Forms.Label
    Friend WithEvents SysIOCombo2 As System.Windows.Forms.ComboBox
    Friend WithEvents SysIOLabel2 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents NumericUpDown7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label

End Class
