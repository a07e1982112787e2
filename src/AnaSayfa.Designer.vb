#Region "Imports"
Imports Dundas.Charting.WinControl
Imports System.Drawing.Drawing2D
Imports Dundas.Charting
Imports System.IO.Ports
Imports System.Drawing
Imports System.Data.OleDb
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Drawing.Printing
Imports System.Threading.Thread
Imports Excel = Microsoft.Office.Interop.Excel
Imports MySql.Data.MySqlClient
#End Region


Partial Class AnaSayfa

    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AnaSayfa))
        Dim NumericIndicator145 As Dundas.Gauges.WinControl.NumericIndicator = New Dundas.Gauges.WinControl.NumericIndicator
        Dim InputValue145 As Dundas.Gauges.WinControl.InputValue = New Dundas.Gauges.WinControl.InputValue
        Dim ChartArea1 As Dundas.Charting.WinControl.ChartArea = New Dundas.Charting.WinControl.ChartArea
        Dim Legend1 As Dundas.Charting.WinControl.Legend = New Dundas.Charting.WinControl.Legend
        Dim Series1 As Dundas.Charting.WinControl.Series = New Dundas.Charting.WinControl.Series
        Dim Title1 As Dundas.Charting.WinControl.Title = New Dundas.Charting.WinControl.Title
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim CircularGauge145 As Dundas.Gauges.WinControl.CircularGauge = New Dundas.Gauges.WinControl.CircularGauge
        Dim Knob2 As Dundas.Gauges.WinControl.Knob = New Dundas.Gauges.WinControl.Knob
        Dim CircularPointer1 As Dundas.Gauges.WinControl.CircularPointer = New Dundas.Gauges.WinControl.CircularPointer
        Dim CircularRange1 As Dundas.Gauges.WinControl.CircularRange = New Dundas.Gauges.WinControl.CircularRange
        Dim CircularScale1 As Dundas.Gauges.WinControl.CircularScale = New Dundas.Gauges.WinControl.CircularScale
        Dim CircularGauge146 As Dundas.Gauges.WinControl.CircularGauge = New Dundas.Gauges.WinControl.CircularGauge
        Dim Knob3 As Dundas.Gauges.WinControl.Knob = New Dundas.Gauges.WinControl.Knob
        Dim CircularPointer2 As Dundas.Gauges.WinControl.CircularPointer = New Dundas.Gauges.WinControl.CircularPointer
        Dim CircularRange2 As Dundas.Gauges.WinControl.CircularRange = New Dundas.Gauges.WinControl.CircularRange
        Dim CircularScale2 As Dundas.Gauges.WinControl.CircularScale = New Dundas.Gauges.WinControl.CircularScale
        Dim GaugeImage1 As Dundas.Gauges.WinControl.GaugeImage = New Dundas.Gauges.WinControl.GaugeImage
        Dim GaugeLabel1 As Dundas.Gauges.WinControl.GaugeLabel = New Dundas.Gauges.WinControl.GaugeLabel
        Dim GaugeLabel2 As Dundas.Gauges.WinControl.GaugeLabel = New Dundas.Gauges.WinControl.GaugeLabel
        Dim NamedImage1 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim NamedImage2 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim NamedImage3 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim NumericIndicator146 As Dundas.Gauges.WinControl.NumericIndicator = New Dundas.Gauges.WinControl.NumericIndicator
        Dim NumericIndicator147 As Dundas.Gauges.WinControl.NumericIndicator = New Dundas.Gauges.WinControl.NumericIndicator
        Dim InputValue146 As Dundas.Gauges.WinControl.InputValue = New Dundas.Gauges.WinControl.InputValue
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Raspberry Pi (SC-00808-00)")
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("STM 407 (SC-03210-80)")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU ZERO (SC-03210-00)")
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU ONE (SC-00604-00)")
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 100 (SC-10808-00)")
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 100F (SC-10808-20)")
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 100R (SC-10808-40)")
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 101 (SC-11410-00)")
        Dim TreeNode17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 101F (SC-11410-20)")
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 101R (SC-11410-40)")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 102 (SC-11210-00)")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 102F (SC-11210-20)")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 102R (SC-11210-40)")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 200 (SC-20808-00)")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 200F (SC-20808-20)")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 200R (SC-20808-40)")
        Dim TreeNode19 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 201 (SC-21410-00)")
        Dim TreeNode20 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 201F (SC-21410-20)")
        Dim TreeNode21 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 201R (SC-21410-40)")
        Dim TreeNode22 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 202 (SC-21210-00)")
        Dim TreeNode23 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 202F (SC-21210-20)")
        Dim TreeNode24 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 202R (SC-21210-40)")
        Dim TreeNode25 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 301 (SC-31410-00)")
        Dim TreeNode26 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("HMI Basic L0 (xB-xxxxxx-0x)")
        Dim TreeNode27 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("HMI Basic L1 (xB-xxxxxx-1x)")
        Dim TreeNode28 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("HMI Basic L2 (xB-xxxxxx-2x)")
        Dim TreeNode29 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("HMI Plus L0 (xP-xxxxxx-0x)")
        Dim TreeNode30 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("HMI Plus L1 (xP-xxxxxx-1x)")
        Dim TreeNode31 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("HMI Plus L2 (xP-xxxxxx-2x)")
        Dim TreeNode32 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Cpu", New System.Windows.Forms.TreeNode() {TreeNode8, TreeNode9, TreeNode10, TreeNode12, TreeNode13, TreeNode14, TreeNode15, TreeNode16, TreeNode17, TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5, TreeNode6, TreeNode7, TreeNode19, TreeNode20, TreeNode21, TreeNode22, TreeNode23, TreeNode24, TreeNode25, TreeNode26, TreeNode27, TreeNode28, TreeNode29, TreeNode30, TreeNode31})
        Dim TreeNode33 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Digital Input")
        Dim TreeNode34 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Digital Output")
        Dim TreeNode35 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Digital Input-Output")
        Dim TreeNode36 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Analog Input")
        Dim TreeNode37 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Analog Output")
        Dim TreeNode38 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Analog Input-Output")
        Dim TreeNode39 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Special Module")
        Dim TreeNode40 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("FULMATIC 7 Silver Family", New System.Windows.Forms.TreeNode() {TreeNode32, TreeNode33, TreeNode34, TreeNode35, TreeNode36, TreeNode37, TreeNode38, TreeNode39})
        Me.Yeni = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.WewqeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator
        Me.Block_Paste = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Blok = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddInputOutputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BlockSymbolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SymbolToolStripTextBox = New System.Windows.Forms.ToolStripTextBox
        Me.RenameToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator
        Me.CutToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PasteToolStripMenuItem_ = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator
        Me.ExportPDFToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.SimulatorOn = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton
        Me.Compare = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton
        Me.Status_On = New System.Windows.Forms.ToolStripButton
        Me.Status_Of = New System.Windows.Forms.ToolStripButton
        Me.ConStatus_Yellow = New System.Windows.Forms.ToolStripLabel
        Me.ConStatus_Green = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton
        Me.SaveAsFulmaticSoft = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton
        Me.PlcBağlantıAyarlarıToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ArmFirmwareDownload = New System.Windows.Forms.ToolStripMenuItem
        Me.RaspberryPiFirmwareYüklemeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox
        Me.LanguagesCombo = New System.Windows.Forms.ToolStripComboBox
        Me.LicenceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TeachingButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton13 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton14 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton15 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton16 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonUndo = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonRedo = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator
        Me.PlcRun = New System.Windows.Forms.ToolStripLabel
        Me.PlcStop = New System.Windows.Forms.ToolStripLabel
        Me.GotoStop = New System.Windows.Forms.ToolStripButton
        Me.GotoRun = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton
        Me.Cell_clik = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InsertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ColumnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DEnemeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.LineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CellToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RowToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ColumnToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.NetworkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator
        Me.HelpToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.Network = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InsertToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.PasteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.HelpToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.ChartExport = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ExportPdfToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintAç = New System.Windows.Forms.ToolStripMenuItem
        Me.PageSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintPreview = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintSeç = New System.Windows.Forms.ToolStripMenuItem
        Me.ClearChartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ClearChartValueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.db_bloklar_menu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RenameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
        Me.CutToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.PasteToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.ExportExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.data_flex_menu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Db_Line_Insert = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.Db_Line_Cut = New System.Windows.Forms.ToolStripMenuItem
        Me.Db_Line_Copy = New System.Windows.Forms.ToolStripMenuItem
        Me.Db_Line_Paste = New System.Windows.Forms.ToolStripMenuItem
        Me.Db_Line_Delete = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.DbStringDialog = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator
        Me.Db_Line_Help = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.StatusMenü = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.HelpToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem
        Me.Hard_Item = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.HelpToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem
        Me.Hard_Item_Properties = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AddToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.CutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.PasteToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.PropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.Status_flex_menu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Status_Line_Insert = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.Status_Line_Cut = New System.Windows.Forms.ToolStripMenuItem
        Me.Status_Line_Copy = New System.Windows.Forms.ToolStripMenuItem
        Me.Status_Line_Paste = New System.Windows.Forms.ToolStripMenuItem
        Me.Status_Line_Delete = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.AddChart1 = New System.Windows.Forms.ToolStripMenuItem
        Me.AddChart2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.Status_Line_Help = New System.Windows.Forms.ToolStripMenuItem
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Poke = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog2 = New System.Windows.Forms.SaveFileDialog
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Panel_Diagnostic = New System.Windows.Forms.Panel
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.PictureBox_StartUp = New System.Windows.Forms.PictureBox
        Me.PictureBox_Stop = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GaugeContainer2 = New Dundas.Gauges.WinControl.GaugeContainer
        Me.Button5 = New System.Windows.Forms.Button
        Me.Chart1 = New Dundas.Charting.WinControl.Chart
        Me.DataGridView6 = New System.Windows.Forms.DataGridView
        Me.Column312 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column313 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column314 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column315 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column316 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column320 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Button6 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.PictureBox_Run = New System.Windows.Forms.PictureBox
        Me.GaugeContainer1 = New Dundas.Gauges.WinControl.GaugeContainer
        Me.Hardware = New System.Windows.Forms.TabPage
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.Hard_TextBox = New System.Windows.Forms.TextBox
        Me.Hard_TreeView = New System.Windows.Forms.TreeView
        Me.DataGridView10 = New System.Windows.Forms.DataGridView
        Me.Column296 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column297 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column298 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column299 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column300 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column301 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column302 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column303 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column304 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column305 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column306 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column307 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column308 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column309 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column310 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column311 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.HardwareDtGrid = New System.Windows.Forms.DataGridView
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewImageColumn3 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewImageColumn4 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewImageColumn5 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewImageColumn6 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewImageColumn7 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewImageColumn8 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewImageColumn9 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewImageColumn10 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewImageColumn11 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewImageColumn12 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewImageColumn13 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewImageColumn14 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewImageColumn15 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewImageColumn16 = New System.Windows.Forms.DataGridViewImageColumn
        Me.Symbol = New System.Windows.Forms.TabPage
        Me.Button2 = New System.Windows.Forms.Button
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.DataGridView3 = New System.Windows.Forms.DataGridView
        Me.Adress_3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Symbol_3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column289 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Referance = New System.Windows.Forms.TabPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.DataGridView7 = New System.Windows.Forms.DataGridView
        Me.Column317 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column321 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column322 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column323 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column324 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column325 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column326 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column327 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column328 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.RadioButton12 = New System.Windows.Forms.RadioButton
        Me.RadioButton7 = New System.Windows.Forms.RadioButton
        Me.RadioButton8 = New System.Windows.Forms.RadioButton
        Me.RadioButton9 = New System.Windows.Forms.RadioButton
        Me.RadioButton6 = New System.Windows.Forms.RadioButton
        Me.RadioButton5 = New System.Windows.Forms.RadioButton
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer
        Me.Button1 = New System.Windows.Forms.Button
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.TreeView2 = New System.Windows.Forms.TreeView
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.Adress_1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Block = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Net_R_C = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Context = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.StatusChart = New System.Windows.Forms.TabPage
        Me.TabControl3 = New System.Windows.Forms.TabControl
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.TreeView3 = New System.Windows.Forms.TreeView
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.Adress = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Symbol_2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Format = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.CurrentValue = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NewValue = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.QueryStr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridView9 = New System.Windows.Forms.DataGridView
        Me.Column295 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column290 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column291 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column292 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column293 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column294 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer
        Me.Chart2 = New Dundas.Charting.WinControl.Chart
        Me.Chart3 = New Dundas.Charting.WinControl.Chart
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.RtuServer_1 = New RtuServer.RtuServer_
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.RtuSlave1 = New RtuSlave.RtuSlave
        Me.Program = New System.Windows.Forms.TabPage
        Me.SplitContainer6 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer7 = New System.Windows.Forms.SplitContainer
        Me.Label_en = New System.Windows.Forms.Label
        Me.DataGridView5 = New System.Windows.Forms.DataGridView
        Me.Column17 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column18 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column19 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column20 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column21 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column22 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column23 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column24 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column25 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column26 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column27 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column28 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column29 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column30 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column31 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column32 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Blok_Derle_Grid = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn538 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn539 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn540 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn541 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn542 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn543 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn544 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn545 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn546 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn547 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn548 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn549 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn550 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn551 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn552 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn553 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.InfoTextBox = New System.Windows.Forms.TextBox
        Me.Bloklar = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column33 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column34 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column35 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column36 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column37 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column38 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column39 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column40 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column41 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column42 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column43 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column44 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column45 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column46 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column47 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column48 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column49 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column50 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column51 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column52 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column53 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column54 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column55 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column56 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column57 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column58 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column59 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column60 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column61 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column62 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column63 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column64 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column65 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column66 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column67 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column68 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column69 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column70 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column71 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column72 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column73 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column74 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column75 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column76 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column77 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column78 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column79 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column80 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column81 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column82 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column83 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column84 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column85 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column86 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column87 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column88 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column89 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column90 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column91 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column92 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column93 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column94 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column95 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column96 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column97 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column98 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column99 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column100 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column101 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column102 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column103 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column104 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column105 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column106 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column107 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column108 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column109 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column110 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column111 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column112 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column113 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column114 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column115 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column116 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column117 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column118 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column119 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column120 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column121 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column122 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column123 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column124 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column125 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column126 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column127 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column128 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column129 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column130 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column131 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column132 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column133 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column134 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column135 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column136 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column137 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column138 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column139 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column140 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column141 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column142 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column143 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column144 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column145 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column146 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column147 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column148 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column149 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column150 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column151 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column152 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column153 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column154 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column155 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column156 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column157 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column158 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column159 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column160 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column161 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column162 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column163 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column164 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column165 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column166 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column167 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column168 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column169 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column170 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column171 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column172 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column173 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column174 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column175 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column176 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column177 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column178 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column179 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column180 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column181 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column182 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column183 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column184 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column185 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column186 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column187 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column188 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column189 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column190 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column191 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column192 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column193 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column194 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column195 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column196 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column197 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column198 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column199 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column200 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column201 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column202 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column203 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column204 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column205 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column206 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column207 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column208 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column209 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column210 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column211 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column212 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column213 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column214 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column215 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column216 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column217 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column218 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column219 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column220 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column221 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column222 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column223 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column224 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column225 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column226 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column227 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column228 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column229 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column230 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column231 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column232 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column233 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column234 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column235 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column236 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column237 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column238 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column239 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column240 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column241 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column242 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column243 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column244 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column245 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column246 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column247 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column248 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column249 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column250 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column251 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column252 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column253 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column254 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column255 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column256 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column257 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column258 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column259 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column260 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column261 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column262 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column263 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column264 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column265 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column266 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column267 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column268 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column269 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column270 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column271 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column272 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column273 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column274 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column275 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column276 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column277 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column278 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column279 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column280 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column281 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column282 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column283 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column284 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column285 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column286 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column287 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column288 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.TabControl4 = New System.Windows.Forms.TabControl
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.ReferansDTGrid = New System.Windows.Forms.DataGridView
        Me.Column329 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column334 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column330 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column331 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column332 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.DataBlokView = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column333 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.SetVariableCombo = New System.Windows.Forms.ComboBox
        Me.SetVariableTextBox = New System.Windows.Forms.TextBox
        Me.InstructionCombo = New System.Windows.Forms.ComboBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.StatusSetTypeCombo = New System.Windows.Forms.ComboBox
        Me.StatusSetTextBox = New System.Windows.Forms.TextBox
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.data_bloklar = New System.Windows.Forms.DataGridView
        Me.data_adres = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Symbol_col = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.type_col = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.initial_col = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.actual_col = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column319 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column318 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridView4 = New System.Windows.Forms.DataGridView
        Me.Column1 = New System.Windows.Forms.DataGridViewImageColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewImageColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewImageColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewImageColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewImageColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewImageColumn
        Me.Column7 = New System.Windows.Forms.DataGridViewImageColumn
        Me.Column8 = New System.Windows.Forms.DataGridViewImageColumn
        Me.Column9 = New System.Windows.Forms.DataGridViewImageColumn
        Me.Column10 = New System.Windows.Forms.DataGridViewImageColumn
        Me.Column11 = New System.Windows.Forms.DataGridViewImageColumn
        Me.Column12 = New System.Windows.Forms.DataGridViewImageColumn
        Me.Column13 = New System.Windows.Forms.DataGridViewImageColumn
        Me.Column14 = New System.Windows.Forms.DataGridViewImageColumn
        Me.Column15 = New System.Windows.Forms.DataGridViewImageColumn
        Me.Column16 = New System.Windows.Forms.DataGridViewImageColumn
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.SimulatorTimer = New System.Windows.Forms.Timer(Me.components)
        Me.FBContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SymbolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InsertToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.SetVariableTimer = New System.Windows.Forms.Timer(Me.components)
        Me.MemoryTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Yeni.SuspendLayout()
        Me.Blok.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Cell_clik.SuspendLayout()
        Me.Network.SuspendLayout()
        Me.ChartExport.SuspendLayout()
        Me.db_bloklar_menu.SuspendLayout()
        Me.data_flex_menu.SuspendLayout()
        Me.StatusMenü.SuspendLayout()
        Me.Hard_Item.SuspendLayout()
        Me.Hard_Item_Properties.SuspendLayout()
        Me.Status_flex_menu.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.Panel_Diagnostic.SuspendLayout()
        CType(Me.PictureBox_StartUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Stop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GaugeContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Run, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GaugeContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Hardware.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.DataGridView10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HardwareDtGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Symbol.SuspendLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Referance.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DataGridView7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusChart.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.Program.SuspendLayout()
        Me.SplitContainer6.Panel1.SuspendLayout()
        Me.SplitContainer6.Panel2.SuspendLayout()
        Me.SplitContainer6.SuspendLayout()
        Me.SplitContainer7.Panel1.SuspendLayout()
        Me.SplitContainer7.Panel2.SuspendLayout()
        Me.SplitContainer7.SuspendLayout()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Blok_Derle_Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bloklar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl4.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        CType(Me.ReferansDTGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        CType(Me.DataBlokView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl2.SuspendLayout()
        CType(Me.data_bloklar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.FBContextMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'Yeni
        '
        Me.Yeni.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WewqeToolStripMenuItem, Me.ToolStripSeparator20, Me.Block_Paste, Me.ToolStripSeparator21, Me.HelpToolStripMenuItem})
        Me.Yeni.Name = "Ekle"
        Me.Yeni.Size = New System.Drawing.Size(103, 82)
        '
        'WewqeToolStripMenuItem
        '
        Me.WewqeToolStripMenuItem.Image = CType(resources.GetObject("WewqeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.WewqeToolStripMenuItem.Name = "WewqeToolStripMenuItem"
        Me.WewqeToolStripMenuItem.Size = New System.Drawing.Size(102, 22)
        Me.WewqeToolStripMenuItem.Text = "New"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(99, 6)
        '
        'Block_Paste
        '
        Me.Block_Paste.Enabled = False
        Me.Block_Paste.Image = CType(resources.GetObject("Block_Paste.Image"), System.Drawing.Image)
        Me.Block_Paste.Name = "Block_Paste"
        Me.Block_Paste.Size = New System.Drawing.Size(102, 22)
        Me.Block_Paste.Text = "Paste"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(99, 6)
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Image = CType(resources.GetObject("HelpToolStripMenuItem.Image"), System.Drawing.Image)
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(102, 22)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'Blok
        '
        Me.Blok.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddInputOutputToolStripMenuItem, Me.BlockSymbolToolStripMenuItem, Me.RenameToolStripMenuItem1, Me.ToolStripSeparator18, Me.CutToolStripMenuItem3, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem_, Me.DeleteToolStripMenuItem1, Me.ToolStripSeparator19, Me.ExportPDFToolStripMenuItem1, Me.HelpToolStripMenuItem1})
        Me.Blok.Name = "Blok"
        Me.Blok.Size = New System.Drawing.Size(154, 214)
        '
        'AddInputOutputToolStripMenuItem
        '
        Me.AddInputOutputToolStripMenuItem.Image = CType(resources.GetObject("AddInputOutputToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AddInputOutputToolStripMenuItem.Name = "AddInputOutputToolStripMenuItem"
        Me.AddInputOutputToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.AddInputOutputToolStripMenuItem.Text = "Add Parameter"
        '
        'BlockSymbolToolStripMenuItem
        '
        Me.BlockSymbolToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SymbolToolStripTextBox})
        Me.BlockSymbolToolStripMenuItem.Image = CType(resources.GetObject("BlockSymbolToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BlockSymbolToolStripMenuItem.Name = "BlockSymbolToolStripMenuItem"
        Me.BlockSymbolToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.BlockSymbolToolStripMenuItem.Text = "Symbol"
        '
        'SymbolToolStripTextBox
        '
        Me.SymbolToolStripTextBox.Name = "SymbolToolStripTextBox"
        Me.SymbolToolStripTextBox.Size = New System.Drawing.Size(100, 23)
        '
        'RenameToolStripMenuItem1
        '
        Me.RenameToolStripMenuItem1.Image = CType(resources.GetObject("RenameToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RenameToolStripMenuItem1.Name = "RenameToolStripMenuItem1"
        Me.RenameToolStripMenuItem1.Size = New System.Drawing.Size(153, 22)
        Me.RenameToolStripMenuItem1.Text = "Rename"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(150, 6)
        '
        'CutToolStripMenuItem3
        '
        Me.CutToolStripMenuItem3.Image = CType(resources.GetObject("CutToolStripMenuItem3.Image"), System.Drawing.Image)
        Me.CutToolStripMenuItem3.Name = "CutToolStripMenuItem3"
        Me.CutToolStripMenuItem3.Size = New System.Drawing.Size(153, 22)
        Me.CutToolStripMenuItem3.Text = "Cut"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Image = CType(resources.GetObject("CopyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'PasteToolStripMenuItem_
        '
        Me.PasteToolStripMenuItem_.Enabled = False
        Me.PasteToolStripMenuItem_.Image = CType(resources.GetObject("PasteToolStripMenuItem_.Image"), System.Drawing.Image)
        Me.PasteToolStripMenuItem_.Name = "PasteToolStripMenuItem_"
        Me.PasteToolStripMenuItem_.Size = New System.Drawing.Size(153, 22)
        Me.PasteToolStripMenuItem_.Text = "Paste"
        '
        'DeleteToolStripMenuItem1
        '
        Me.DeleteToolStripMenuItem1.Image = CType(resources.GetObject("DeleteToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.DeleteToolStripMenuItem1.Name = "DeleteToolStripMenuItem1"
        Me.DeleteToolStripMenuItem1.Size = New System.Drawing.Size(153, 22)
        Me.DeleteToolStripMenuItem1.Text = "Delete"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(150, 6)
        '
        'ExportPDFToolStripMenuItem1
        '
        Me.ExportPDFToolStripMenuItem1.Image = CType(resources.GetObject("ExportPDFToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ExportPDFToolStripMenuItem1.Name = "ExportPDFToolStripMenuItem1"
        Me.ExportPDFToolStripMenuItem1.Size = New System.Drawing.Size(153, 22)
        Me.ExportPDFToolStripMenuItem1.Text = "Export PDF"
        '
        'HelpToolStripMenuItem1
        '
        Me.HelpToolStripMenuItem1.Image = CType(resources.GetObject("HelpToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.HelpToolStripMenuItem1.Name = "HelpToolStripMenuItem1"
        Me.HelpToolStripMenuItem1.Size = New System.Drawing.Size(153, 22)
        Me.HelpToolStripMenuItem1.Text = "Help"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SimulatorOn, Me.ToolStripButton11, Me.ToolStripButton6, Me.Compare, Me.ToolStripButton5, Me.Status_On, Me.Status_Of, Me.ConStatus_Yellow, Me.ConStatus_Green, Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripButton4, Me.SaveAsFulmaticSoft, Me.ToolStripSeparator2, Me.ToolStripDropDownButton1, Me.TeachingButton, Me.ToolStripButton9, Me.ToolStripButton10, Me.ToolStripSeparator3, Me.ToolStripButton12, Me.ToolStripButton13, Me.ToolStripButton14, Me.ToolStripButton15, Me.ToolStripButton16, Me.ToolStripButton7, Me.ToolStripButtonUndo, Me.ToolStripButtonRedo, Me.ToolStripSeparator22, Me.PlcRun, Me.PlcStop, Me.GotoStop, Me.GotoRun, Me.ToolStripButton8})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1223, 39)
        Me.ToolStrip1.TabIndex = 4
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'SimulatorOn
        '
        Me.SimulatorOn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.SimulatorOn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SimulatorOn.Image = CType(resources.GetObject("SimulatorOn.Image"), System.Drawing.Image)
        Me.SimulatorOn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SimulatorOn.Name = "SimulatorOn"
        Me.SimulatorOn.Size = New System.Drawing.Size(36, 36)
        Me.SimulatorOn.Text = "Simulation"
        '
        'ToolStripButton11
        '
        Me.ToolStripButton11.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton11.Image = CType(resources.GetObject("ToolStripButton11.Image"), System.Drawing.Image)
        Me.ToolStripButton11.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton11.Name = "ToolStripButton11"
        Me.ToolStripButton11.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton11.Text = "Upload"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton6.Text = "Load"
        '
        'Compare
        '
        Me.Compare.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.Compare.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Compare.Image = CType(resources.GetObject("Compare.Image"), System.Drawing.Image)
        Me.Compare.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Compare.Name = "Compare"
        Me.Compare.Size = New System.Drawing.Size(36, 36)
        Me.Compare.Text = "Compare"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton5.Text = "Compile"
        '
        'Status_On
        '
        Me.Status_On.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.Status_On.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Status_On.Image = CType(resources.GetObject("Status_On.Image"), System.Drawing.Image)
        Me.Status_On.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Status_On.Name = "Status_On"
        Me.Status_On.Size = New System.Drawing.Size(36, 36)
        Me.Status_On.Text = "Status On"
        '
        'Status_Of
        '
        Me.Status_Of.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.Status_Of.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Status_Of.Image = CType(resources.GetObject("Status_Of.Image"), System.Drawing.Image)
        Me.Status_Of.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Status_Of.Name = "Status_Of"
        Me.Status_Of.Size = New System.Drawing.Size(36, 36)
        Me.Status_Of.Text = "Status Off"
        Me.Status_Of.Visible = False
        '
        'ConStatus_Yellow
        '
        Me.ConStatus_Yellow.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ConStatus_Yellow.Image = CType(resources.GetObject("ConStatus_Yellow.Image"), System.Drawing.Image)
        Me.ConStatus_Yellow.Name = "ConStatus_Yellow"
        Me.ConStatus_Yellow.Size = New System.Drawing.Size(32, 36)
        Me.ConStatus_Yellow.ToolTipText = "Connection Status"
        Me.ConStatus_Yellow.Visible = False
        '
        'ConStatus_Green
        '
        Me.ConStatus_Green.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ConStatus_Green.Image = CType(resources.GetObject("ConStatus_Green.Image"), System.Drawing.Image)
        Me.ConStatus_Green.Name = "ConStatus_Green"
        Me.ConStatus_Green.Size = New System.Drawing.Size(32, 36)
        Me.ConStatus_Green.ToolTipText = "Connection Status"
        Me.ConStatus_Green.Visible = False
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton1.Text = "New"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton2.Text = "Open"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton3.Text = "Save"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton4.Text = "Save As"
        '
        'SaveAsFulmaticSoft
        '
        Me.SaveAsFulmaticSoft.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveAsFulmaticSoft.Image = CType(resources.GetObject("SaveAsFulmaticSoft.Image"), System.Drawing.Image)
        Me.SaveAsFulmaticSoft.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveAsFulmaticSoft.Name = "SaveAsFulmaticSoft"
        Me.SaveAsFulmaticSoft.Size = New System.Drawing.Size(36, 36)
        Me.SaveAsFulmaticSoft.Text = "Save for Fulmatic SOFT"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlcBağlantıAyarlarıToolStripMenuItem, Me.ArmFirmwareDownload, Me.RaspberryPiFirmwareYüklemeToolStripMenuItem, Me.ToolStripComboBox1, Me.LanguagesCombo, Me.LicenceToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(45, 36)
        Me.ToolStripDropDownButton1.Text = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.ToolTipText = "Setup"
        '
        'PlcBağlantıAyarlarıToolStripMenuItem
        '
        Me.PlcBağlantıAyarlarıToolStripMenuItem.Image = CType(resources.GetObject("PlcBağlantıAyarlarıToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PlcBağlantıAyarlarıToolStripMenuItem.Name = "PlcBağlantıAyarlarıToolStripMenuItem"
        Me.PlcBağlantıAyarlarıToolStripMenuItem.Size = New System.Drawing.Size(207, 38)
        Me.PlcBağlantıAyarlarıToolStripMenuItem.Text = "Plc Bağlantı Ayarları"
        '
        'ArmFirmwareDownload
        '
        Me.ArmFirmwareDownload.Image = CType(resources.GetObject("ArmFirmwareDownload.Image"), System.Drawing.Image)
        Me.ArmFirmwareDownload.Name = "ArmFirmwareDownload"
        Me.ArmFirmwareDownload.Size = New System.Drawing.Size(207, 38)
        Me.ArmFirmwareDownload.Text = "Arm Firmware"
        '
        'RaspberryPiFirmwareYüklemeToolStripMenuItem
        '
        Me.RaspberryPiFirmwareYüklemeToolStripMenuItem.Image = CType(resources.GetObject("RaspberryPiFirmwareYüklemeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RaspberryPiFirmwareYüklemeToolStripMenuItem.Name = "RaspberryPiFirmwareYüklemeToolStripMenuItem"
        Me.RaspberryPiFirmwareYüklemeToolStripMenuItem.Size = New System.Drawing.Size(207, 38)
        Me.RaspberryPiFirmwareYüklemeToolStripMenuItem.Text = "Raspberry Pi Firmware"
        '
        'ToolStripComboBox1
        '
        Me.ToolStripComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox1.Items.AddRange(New Object() {"Cell Style None", "Cell Style Single"})
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.Size = New System.Drawing.Size(121, 23)
        '
        'LanguagesCombo
        '
        Me.LanguagesCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LanguagesCombo.Name = "LanguagesCombo"
        Me.LanguagesCombo.Size = New System.Drawing.Size(121, 23)
        '
        'LicenceToolStripMenuItem
        '
        Me.LicenceToolStripMenuItem.Image = CType(resources.GetObject("LicenceToolStripMenuItem.Image"), System.Drawing.Image)
        Me.LicenceToolStripMenuItem.Name = "LicenceToolStripMenuItem"
        Me.LicenceToolStripMenuItem.Size = New System.Drawing.Size(207, 38)
        Me.LicenceToolStripMenuItem.Text = "Licence"
        '
        'TeachingButton
        '
        Me.TeachingButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TeachingButton.Image = CType(resources.GetObject("TeachingButton.Image"), System.Drawing.Image)
        Me.TeachingButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TeachingButton.Name = "TeachingButton"
        Me.TeachingButton.Size = New System.Drawing.Size(36, 36)
        Me.TeachingButton.Text = "Teaching"
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"), System.Drawing.Image)
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton9.Text = "Help"
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton10.Image = CType(resources.GetObject("ToolStripButton10.Image"), System.Drawing.Image)
        Me.ToolStripButton10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton10.Text = "About"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton12.Image = CType(resources.GetObject("ToolStripButton12.Image"), System.Drawing.Image)
        Me.ToolStripButton12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton12.Name = "ToolStripButton12"
        Me.ToolStripButton12.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton12.Text = "Line Down 'D'"
        '
        'ToolStripButton13
        '
        Me.ToolStripButton13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton13.Image = CType(resources.GetObject("ToolStripButton13.Image"), System.Drawing.Image)
        Me.ToolStripButton13.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton13.Name = "ToolStripButton13"
        Me.ToolStripButton13.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton13.Text = "Line Up 'U'"
        '
        'ToolStripButton14
        '
        Me.ToolStripButton14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton14.Image = CType(resources.GetObject("ToolStripButton14.Image"), System.Drawing.Image)
        Me.ToolStripButton14.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton14.Name = "ToolStripButton14"
        Me.ToolStripButton14.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton14.Text = "Line Right 'L'"
        '
        'ToolStripButton15
        '
        Me.ToolStripButton15.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton15.Image = CType(resources.GetObject("ToolStripButton15.Image"), System.Drawing.Image)
        Me.ToolStripButton15.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton15.Name = "ToolStripButton15"
        Me.ToolStripButton15.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton15.Text = "Delete Line"
        Me.ToolStripButton15.ToolTipText = "Delete Line 'F4'"
        '
        'ToolStripButton16
        '
        Me.ToolStripButton16.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton16.Image = CType(resources.GetObject("ToolStripButton16.Image"), System.Drawing.Image)
        Me.ToolStripButton16.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton16.Name = "ToolStripButton16"
        Me.ToolStripButton16.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton16.Text = "Delete Cell 'Del'"
        Me.ToolStripButton16.ToolTipText = "Delete Cell (Del)"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton7.Text = "Refresh"
        Me.ToolStripButton7.ToolTipText = "Refresh 'F5'"
        '
        'ToolStripButtonUndo
        '
        Me.ToolStripButtonUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonUndo.Image = CType(resources.GetObject("ToolStripButtonUndo.Image"), System.Drawing.Image)
        Me.ToolStripButtonUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonUndo.Name = "ToolStripButtonUndo"
        Me.ToolStripButtonUndo.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButtonUndo.Text = "Undo 'Ctrl Z'"
        '
        'ToolStripButtonRedo
        '
        Me.ToolStripButtonRedo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonRedo.Image = CType(resources.GetObject("ToolStripButtonRedo.Image"), System.Drawing.Image)
        Me.ToolStripButtonRedo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonRedo.Name = "ToolStripButtonRedo"
        Me.ToolStripButtonRedo.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButtonRedo.Text = "Redo 'Ctrl Y'"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(6, 39)
        '
        'PlcRun
        '
        Me.PlcRun.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.PlcRun.Image = CType(resources.GetObject("PlcRun.Image"), System.Drawing.Image)
        Me.PlcRun.Name = "PlcRun"
        Me.PlcRun.Size = New System.Drawing.Size(32, 36)
        Me.PlcRun.ToolTipText = "Plc Operation Mode"
        Me.PlcRun.Visible = False
        '
        'PlcStop
        '
        Me.PlcStop.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.PlcStop.Image = CType(resources.GetObject("PlcStop.Image"), System.Drawing.Image)
        Me.PlcStop.Name = "PlcStop"
        Me.PlcStop.Size = New System.Drawing.Size(32, 36)
        Me.PlcStop.ToolTipText = "Plc Operation "
        Me.PlcStop.Visible = False
        '
        'GotoStop
        '
        Me.GotoStop.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.GotoStop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GotoStop.Image = CType(resources.GetObject("GotoStop.Image"), System.Drawing.Image)
        Me.GotoStop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GotoStop.Name = "GotoStop"
        Me.GotoStop.Size = New System.Drawing.Size(36, 36)
        Me.GotoStop.Text = "ToolStripButton17"
        Me.GotoStop.Visible = False
        '
        'GotoRun
        '
        Me.GotoRun.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.GotoRun.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GotoRun.Image = CType(resources.GetObject("GotoRun.Image"), System.Drawing.Image)
        Me.GotoRun.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GotoRun.Name = "GotoRun"
        Me.GotoRun.Size = New System.Drawing.Size(36, 36)
        Me.GotoRun.Text = "ToolStripButton18"
        Me.GotoRun.Visible = False
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton8.Text = "ToolStripButton8"
        Me.ToolStripButton8.ToolTipText = "Replace 'F6'"
        '
        'Cell_clik
        '
        Me.Cell_clik.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertToolStripMenuItem, Me.ToolStripSeparator16, Me.ToolStripMenuItem1, Me.DEnemeToolStripMenuItem, Me.PasteToolStripMenuItem, Me.DeleteToolStripMenuItem2, Me.ToolStripSeparator17, Me.HelpToolStripMenuItem3})
        Me.Cell_clik.Name = "ContextMenuStrip1"
        Me.Cell_clik.Size = New System.Drawing.Size(108, 148)
        Me.Cell_clik.Text = "Cell Click"
        '
        'InsertToolStripMenuItem
        '
        Me.InsertToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RowToolStripMenuItem, Me.ColumnToolStripMenuItem})
        Me.InsertToolStripMenuItem.Image = CType(resources.GetObject("InsertToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InsertToolStripMenuItem.Name = "InsertToolStripMenuItem"
        Me.InsertToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.InsertToolStripMenuItem.Text = "Insert"
        '
        'RowToolStripMenuItem
        '
        Me.RowToolStripMenuItem.Image = CType(resources.GetObject("RowToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RowToolStripMenuItem.Name = "RowToolStripMenuItem"
        Me.RowToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.RowToolStripMenuItem.Text = "Row"
        '
        'ColumnToolStripMenuItem
        '
        Me.ColumnToolStripMenuItem.Image = CType(resources.GetObject("ColumnToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ColumnToolStripMenuItem.Name = "ColumnToolStripMenuItem"
        Me.ColumnToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.ColumnToolStripMenuItem.Text = "Column"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(104, 6)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Image = CType(resources.GetObject("ToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(107, 22)
        Me.ToolStripMenuItem1.Text = "Cut"
        '
        'DEnemeToolStripMenuItem
        '
        Me.DEnemeToolStripMenuItem.Image = CType(resources.GetObject("DEnemeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DEnemeToolStripMenuItem.Name = "DEnemeToolStripMenuItem"
        Me.DEnemeToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.DEnemeToolStripMenuItem.Text = "Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Enabled = False
        Me.PasteToolStripMenuItem.Image = CType(resources.GetObject("PasteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'DeleteToolStripMenuItem2
        '
        Me.DeleteToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LineToolStripMenuItem, Me.CellToolStripMenuItem, Me.RowToolStripMenuItem1, Me.ColumnToolStripMenuItem1, Me.NetworkToolStripMenuItem})
        Me.DeleteToolStripMenuItem2.Image = CType(resources.GetObject("DeleteToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.DeleteToolStripMenuItem2.Name = "DeleteToolStripMenuItem2"
        Me.DeleteToolStripMenuItem2.Size = New System.Drawing.Size(107, 22)
        Me.DeleteToolStripMenuItem2.Text = "Delete"
        '
        'LineToolStripMenuItem
        '
        Me.LineToolStripMenuItem.Image = CType(resources.GetObject("LineToolStripMenuItem.Image"), System.Drawing.Image)
        Me.LineToolStripMenuItem.Name = "LineToolStripMenuItem"
        Me.LineToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.LineToolStripMenuItem.Text = "Line"
        '
        'CellToolStripMenuItem
        '
        Me.CellToolStripMenuItem.Image = CType(resources.GetObject("CellToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CellToolStripMenuItem.Name = "CellToolStripMenuItem"
        Me.CellToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.CellToolStripMenuItem.Text = "Cell"
        '
        'RowToolStripMenuItem1
        '
        Me.RowToolStripMenuItem1.Image = CType(resources.GetObject("RowToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RowToolStripMenuItem1.Name = "RowToolStripMenuItem1"
        Me.RowToolStripMenuItem1.Size = New System.Drawing.Size(119, 22)
        Me.RowToolStripMenuItem1.Text = "Row"
        '
        'ColumnToolStripMenuItem1
        '
        Me.ColumnToolStripMenuItem1.Image = CType(resources.GetObject("ColumnToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ColumnToolStripMenuItem1.Name = "ColumnToolStripMenuItem1"
        Me.ColumnToolStripMenuItem1.Size = New System.Drawing.Size(119, 22)
        Me.ColumnToolStripMenuItem1.Text = "Column"
        '
        'NetworkToolStripMenuItem
        '
        Me.NetworkToolStripMenuItem.Image = CType(resources.GetObject("NetworkToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NetworkToolStripMenuItem.Name = "NetworkToolStripMenuItem"
        Me.NetworkToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.NetworkToolStripMenuItem.Text = "Network"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(104, 6)
        '
        'HelpToolStripMenuItem3
        '
        Me.HelpToolStripMenuItem3.Image = CType(resources.GetObject("HelpToolStripMenuItem3.Image"), System.Drawing.Image)
        Me.HelpToolStripMenuItem3.Name = "HelpToolStripMenuItem3"
        Me.HelpToolStripMenuItem3.Size = New System.Drawing.Size(107, 22)
        Me.HelpToolStripMenuItem3.Text = "Help"
        '
        'Network
        '
        Me.Network.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem, Me.InsertToolStripMenuItem1, Me.ToolStripSeparator12, Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem1, Me.PasteToolStripMenuItem1, Me.DeleteToolStripMenuItem3, Me.ToolStripSeparator11, Me.HelpToolStripMenuItem4})
        Me.Network.Name = "Network"
        Me.Network.Size = New System.Drawing.Size(108, 170)
        '
        'AddToolStripMenuItem
        '
        Me.AddToolStripMenuItem.Image = CType(resources.GetObject("AddToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AddToolStripMenuItem.Name = "AddToolStripMenuItem"
        Me.AddToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.AddToolStripMenuItem.Text = "Add"
        '
        'InsertToolStripMenuItem1
        '
        Me.InsertToolStripMenuItem1.Image = CType(resources.GetObject("InsertToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.InsertToolStripMenuItem1.Name = "InsertToolStripMenuItem1"
        Me.InsertToolStripMenuItem1.Size = New System.Drawing.Size(107, 22)
        Me.InsertToolStripMenuItem1.Text = "Insert"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(104, 6)
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Image = CType(resources.GetObject("CutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.CutToolStripMenuItem.Text = "Cut"
        '
        'CopyToolStripMenuItem1
        '
        Me.CopyToolStripMenuItem1.Image = CType(resources.GetObject("CopyToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.CopyToolStripMenuItem1.Name = "CopyToolStripMenuItem1"
        Me.CopyToolStripMenuItem1.Size = New System.Drawing.Size(107, 22)
        Me.CopyToolStripMenuItem1.Text = "Copy"
        '
        'PasteToolStripMenuItem1
        '
        Me.PasteToolStripMenuItem1.Enabled = False
        Me.PasteToolStripMenuItem1.Image = CType(resources.GetObject("PasteToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.PasteToolStripMenuItem1.Name = "PasteToolStripMenuItem1"
        Me.PasteToolStripMenuItem1.Size = New System.Drawing.Size(107, 22)
        Me.PasteToolStripMenuItem1.Text = "Paste"
        '
        'DeleteToolStripMenuItem3
        '
        Me.DeleteToolStripMenuItem3.Image = CType(resources.GetObject("DeleteToolStripMenuItem3.Image"), System.Drawing.Image)
        Me.DeleteToolStripMenuItem3.Name = "DeleteToolStripMenuItem3"
        Me.DeleteToolStripMenuItem3.Size = New System.Drawing.Size(107, 22)
        Me.DeleteToolStripMenuItem3.Text = "Delete"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(104, 6)
        '
        'HelpToolStripMenuItem4
        '
        Me.HelpToolStripMenuItem4.Image = CType(resources.GetObject("HelpToolStripMenuItem4.Image"), System.Drawing.Image)
        Me.HelpToolStripMenuItem4.Name = "HelpToolStripMenuItem4"
        Me.HelpToolStripMenuItem4.Size = New System.Drawing.Size(107, 22)
        Me.HelpToolStripMenuItem4.Text = "Help"
        '
        'ChartExport
        '
        Me.ChartExport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportPdfToolStripMenuItem, Me.PrintAç, Me.ClearChartToolStripMenuItem, Me.ClearChartValueToolStripMenuItem})
        Me.ChartExport.Name = "ChartExport"
        Me.ChartExport.Size = New System.Drawing.Size(165, 92)
        '
        'ExportPdfToolStripMenuItem
        '
        Me.ExportPdfToolStripMenuItem.Image = CType(resources.GetObject("ExportPdfToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExportPdfToolStripMenuItem.Name = "ExportPdfToolStripMenuItem"
        Me.ExportPdfToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.ExportPdfToolStripMenuItem.Text = "Export Pdf"
        '
        'PrintAç
        '
        Me.PrintAç.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PageSetup, Me.PrintPreview, Me.PrintSeç})
        Me.PrintAç.Image = CType(resources.GetObject("PrintAç.Image"), System.Drawing.Image)
        Me.PrintAç.Name = "PrintAç"
        Me.PrintAç.Size = New System.Drawing.Size(164, 22)
        Me.PrintAç.Text = "Printer"
        '
        'PageSetup
        '
        Me.PageSetup.Image = CType(resources.GetObject("PageSetup.Image"), System.Drawing.Image)
        Me.PageSetup.Name = "PageSetup"
        Me.PageSetup.Size = New System.Drawing.Size(133, 22)
        Me.PageSetup.Text = "Page Setup"
        '
        'PrintPreview
        '
        Me.PrintPreview.Image = CType(resources.GetObject("PrintPreview.Image"), System.Drawing.Image)
        Me.PrintPreview.Name = "PrintPreview"
        Me.PrintPreview.Size = New System.Drawing.Size(133, 22)
        Me.PrintPreview.Text = "Preview"
        '
        'PrintSeç
        '
        Me.PrintSeç.Image = CType(resources.GetObject("PrintSeç.Image"), System.Drawing.Image)
        Me.PrintSeç.Name = "PrintSeç"
        Me.PrintSeç.Size = New System.Drawing.Size(133, 22)
        Me.PrintSeç.Text = "Print"
        '
        'ClearChartToolStripMenuItem
        '
        Me.ClearChartToolStripMenuItem.Image = CType(resources.GetObject("ClearChartToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ClearChartToolStripMenuItem.Name = "ClearChartToolStripMenuItem"
        Me.ClearChartToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.ClearChartToolStripMenuItem.Text = "Clear Chart"
        '
        'ClearChartValueToolStripMenuItem
        '
        Me.ClearChartValueToolStripMenuItem.Image = CType(resources.GetObject("ClearChartValueToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ClearChartValueToolStripMenuItem.Name = "ClearChartValueToolStripMenuItem"
        Me.ClearChartValueToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.ClearChartValueToolStripMenuItem.Text = "Clear Chart Value"
        '
        'db_bloklar_menu
        '
        Me.db_bloklar_menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RenameToolStripMenuItem, Me.ToolStripSeparator15, Me.CutToolStripMenuItem2, Me.ToolStripMenuItem3, Me.PasteToolStripMenuItem3, Me.ToolStripMenuItem5, Me.ToolStripSeparator10, Me.ExportExcelToolStripMenuItem, Me.HelpToolStripMenuItem2})
        Me.db_bloklar_menu.Name = "Blok"
        Me.db_bloklar_menu.Size = New System.Drawing.Size(139, 170)
        '
        'RenameToolStripMenuItem
        '
        Me.RenameToolStripMenuItem.Image = CType(resources.GetObject("RenameToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RenameToolStripMenuItem.Name = "RenameToolStripMenuItem"
        Me.RenameToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.RenameToolStripMenuItem.Text = "Rename"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(135, 6)
        '
        'CutToolStripMenuItem2
        '
        Me.CutToolStripMenuItem2.Image = CType(resources.GetObject("CutToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.CutToolStripMenuItem2.Name = "CutToolStripMenuItem2"
        Me.CutToolStripMenuItem2.Size = New System.Drawing.Size(138, 22)
        Me.CutToolStripMenuItem2.Text = "Cut"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Image = CType(resources.GetObject("ToolStripMenuItem3.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(138, 22)
        Me.ToolStripMenuItem3.Text = "Copy"
        '
        'PasteToolStripMenuItem3
        '
        Me.PasteToolStripMenuItem3.Enabled = False
        Me.PasteToolStripMenuItem3.Image = CType(resources.GetObject("PasteToolStripMenuItem3.Image"), System.Drawing.Image)
        Me.PasteToolStripMenuItem3.Name = "PasteToolStripMenuItem3"
        Me.PasteToolStripMenuItem3.Size = New System.Drawing.Size(138, 22)
        Me.PasteToolStripMenuItem3.Text = "Paste"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Image = CType(resources.GetObject("ToolStripMenuItem5.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(138, 22)
        Me.ToolStripMenuItem5.Text = "Delete"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(135, 6)
        '
        'ExportExcelToolStripMenuItem
        '
        Me.ExportExcelToolStripMenuItem.Image = CType(resources.GetObject("ExportExcelToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExportExcelToolStripMenuItem.Name = "ExportExcelToolStripMenuItem"
        Me.ExportExcelToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.ExportExcelToolStripMenuItem.Text = "Export Excel"
        '
        'HelpToolStripMenuItem2
        '
        Me.HelpToolStripMenuItem2.Image = CType(resources.GetObject("HelpToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.HelpToolStripMenuItem2.Name = "HelpToolStripMenuItem2"
        Me.HelpToolStripMenuItem2.Size = New System.Drawing.Size(138, 22)
        Me.HelpToolStripMenuItem2.Text = "Help"
        '
        'data_flex_menu
        '
        Me.data_flex_menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Db_Line_Insert, Me.ToolStripSeparator14, Me.Db_Line_Cut, Me.Db_Line_Copy, Me.Db_Line_Paste, Me.Db_Line_Delete, Me.ToolStripSeparator9, Me.DbStringDialog, Me.ToolStripSeparator23, Me.Db_Line_Help})
        Me.data_flex_menu.Name = "Blok"
        Me.data_flex_menu.Size = New System.Drawing.Size(143, 176)
        '
        'Db_Line_Insert
        '
        Me.Db_Line_Insert.Image = CType(resources.GetObject("Db_Line_Insert.Image"), System.Drawing.Image)
        Me.Db_Line_Insert.Name = "Db_Line_Insert"
        Me.Db_Line_Insert.Size = New System.Drawing.Size(142, 22)
        Me.Db_Line_Insert.Text = "Insert"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(139, 6)
        '
        'Db_Line_Cut
        '
        Me.Db_Line_Cut.Image = CType(resources.GetObject("Db_Line_Cut.Image"), System.Drawing.Image)
        Me.Db_Line_Cut.Name = "Db_Line_Cut"
        Me.Db_Line_Cut.Size = New System.Drawing.Size(142, 22)
        Me.Db_Line_Cut.Text = "Cut"
        '
        'Db_Line_Copy
        '
        Me.Db_Line_Copy.Image = CType(resources.GetObject("Db_Line_Copy.Image"), System.Drawing.Image)
        Me.Db_Line_Copy.Name = "Db_Line_Copy"
        Me.Db_Line_Copy.Size = New System.Drawing.Size(142, 22)
        Me.Db_Line_Copy.Text = "Copy"
        '
        'Db_Line_Paste
        '
        Me.Db_Line_Paste.Enabled = False
        Me.Db_Line_Paste.Image = CType(resources.GetObject("Db_Line_Paste.Image"), System.Drawing.Image)
        Me.Db_Line_Paste.Name = "Db_Line_Paste"
        Me.Db_Line_Paste.Size = New System.Drawing.Size(142, 22)
        Me.Db_Line_Paste.Text = "Paste"
        '
        'Db_Line_Delete
        '
        Me.Db_Line_Delete.Image = CType(resources.GetObject("Db_Line_Delete.Image"), System.Drawing.Image)
        Me.Db_Line_Delete.Name = "Db_Line_Delete"
        Me.Db_Line_Delete.Size = New System.Drawing.Size(142, 22)
        Me.Db_Line_Delete.Text = "Delete"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(139, 6)
        '
        'DbStringDialog
        '
        Me.DbStringDialog.Image = CType(resources.GetObject("DbStringDialog.Image"), System.Drawing.Image)
        Me.DbStringDialog.Name = "DbStringDialog"
        Me.DbStringDialog.Size = New System.Drawing.Size(142, 22)
        Me.DbStringDialog.Text = "String Dialog"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(139, 6)
        '
        'Db_Line_Help
        '
        Me.Db_Line_Help.Image = CType(resources.GetObject("Db_Line_Help.Image"), System.Drawing.Image)
        Me.Db_Line_Help.Name = "Db_Line_Help"
        Me.Db_Line_Help.Size = New System.Drawing.Size(142, 22)
        Me.Db_Line_Help.Text = "Help"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = "ZenneLio files (*.lad)|*.lad|All files (*.*)|*.*"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "ZenneLio files (*.lad)|*.lad|All files (*.*)|*.*"
        '
        'StatusMenü
        '
        Me.StatusMenü.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem1, Me.DeleteToolStripMenuItem4, Me.ToolStripSeparator6, Me.HelpToolStripMenuItem7})
        Me.StatusMenü.Name = "StatusMenü"
        Me.StatusMenü.Size = New System.Drawing.Size(108, 76)
        '
        'AddToolStripMenuItem1
        '
        Me.AddToolStripMenuItem1.Image = CType(resources.GetObject("AddToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.AddToolStripMenuItem1.Name = "AddToolStripMenuItem1"
        Me.AddToolStripMenuItem1.Size = New System.Drawing.Size(107, 22)
        Me.AddToolStripMenuItem1.Text = "Add"
        '
        'DeleteToolStripMenuItem4
        '
        Me.DeleteToolStripMenuItem4.Enabled = False
        Me.DeleteToolStripMenuItem4.Image = CType(resources.GetObject("DeleteToolStripMenuItem4.Image"), System.Drawing.Image)
        Me.DeleteToolStripMenuItem4.Name = "DeleteToolStripMenuItem4"
        Me.DeleteToolStripMenuItem4.Size = New System.Drawing.Size(107, 22)
        Me.DeleteToolStripMenuItem4.Text = "Delete"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(104, 6)
        '
        'HelpToolStripMenuItem7
        '
        Me.HelpToolStripMenuItem7.Image = CType(resources.GetObject("HelpToolStripMenuItem7.Image"), System.Drawing.Image)
        Me.HelpToolStripMenuItem7.Name = "HelpToolStripMenuItem7"
        Me.HelpToolStripMenuItem7.Size = New System.Drawing.Size(107, 22)
        Me.HelpToolStripMenuItem7.Text = "Help"
        '
        'Hard_Item
        '
        Me.Hard_Item.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem2, Me.ToolStripSeparator5, Me.HelpToolStripMenuItem6})
        Me.Hard_Item.Name = "Hard_Item"
        Me.Hard_Item.Size = New System.Drawing.Size(100, 54)
        '
        'AddToolStripMenuItem2
        '
        Me.AddToolStripMenuItem2.Image = CType(resources.GetObject("AddToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.AddToolStripMenuItem2.Name = "AddToolStripMenuItem2"
        Me.AddToolStripMenuItem2.Size = New System.Drawing.Size(99, 22)
        Me.AddToolStripMenuItem2.Text = "Add"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(96, 6)
        '
        'HelpToolStripMenuItem6
        '
        Me.HelpToolStripMenuItem6.Image = CType(resources.GetObject("HelpToolStripMenuItem6.Image"), System.Drawing.Image)
        Me.HelpToolStripMenuItem6.Name = "HelpToolStripMenuItem6"
        Me.HelpToolStripMenuItem6.Size = New System.Drawing.Size(99, 22)
        Me.HelpToolStripMenuItem6.Text = "Help"
        '
        'Hard_Item_Properties
        '
        Me.Hard_Item_Properties.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RackToolStripMenuItem, Me.ToolStripSeparator8, Me.CutToolStripMenuItem1, Me.CopyToolStripMenuItem2, Me.PasteToolStripMenuItem2, Me.DeleteToolStripMenuItem5, Me.ToolStripSeparator7, Me.PropertiesToolStripMenuItem, Me.HelpToolStripMenuItem5})
        Me.Hard_Item_Properties.Name = "Hard_Item_Properties"
        Me.Hard_Item_Properties.Size = New System.Drawing.Size(128, 170)
        '
        'RackToolStripMenuItem
        '
        Me.RackToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem3, Me.DeleteToolStripMenuItem6})
        Me.RackToolStripMenuItem.Image = CType(resources.GetObject("RackToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RackToolStripMenuItem.Name = "RackToolStripMenuItem"
        Me.RackToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.RackToolStripMenuItem.Text = "Rack"
        '
        'AddToolStripMenuItem3
        '
        Me.AddToolStripMenuItem3.Image = CType(resources.GetObject("AddToolStripMenuItem3.Image"), System.Drawing.Image)
        Me.AddToolStripMenuItem3.Name = "AddToolStripMenuItem3"
        Me.AddToolStripMenuItem3.Size = New System.Drawing.Size(107, 22)
        Me.AddToolStripMenuItem3.Text = "Add"
        '
        'DeleteToolStripMenuItem6
        '
        Me.DeleteToolStripMenuItem6.Image = CType(resources.GetObject("DeleteToolStripMenuItem6.Image"), System.Drawing.Image)
        Me.DeleteToolStripMenuItem6.Name = "DeleteToolStripMenuItem6"
        Me.DeleteToolStripMenuItem6.Size = New System.Drawing.Size(107, 22)
        Me.DeleteToolStripMenuItem6.Text = "Delete"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(124, 6)
        '
        'CutToolStripMenuItem1
        '
        Me.CutToolStripMenuItem1.Image = CType(resources.GetObject("CutToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.CutToolStripMenuItem1.Name = "CutToolStripMenuItem1"
        Me.CutToolStripMenuItem1.Size = New System.Drawing.Size(127, 22)
        Me.CutToolStripMenuItem1.Text = "Cut"
        '
        'CopyToolStripMenuItem2
        '
        Me.CopyToolStripMenuItem2.Image = CType(resources.GetObject("CopyToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.CopyToolStripMenuItem2.Name = "CopyToolStripMenuItem2"
        Me.CopyToolStripMenuItem2.Size = New System.Drawing.Size(127, 22)
        Me.CopyToolStripMenuItem2.Text = "Copy"
        '
        'PasteToolStripMenuItem2
        '
        Me.PasteToolStripMenuItem2.Enabled = False
        Me.PasteToolStripMenuItem2.Image = CType(resources.GetObject("PasteToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.PasteToolStripMenuItem2.Name = "PasteToolStripMenuItem2"
        Me.PasteToolStripMenuItem2.Size = New System.Drawing.Size(127, 22)
        Me.PasteToolStripMenuItem2.Text = "Paste"
        '
        'DeleteToolStripMenuItem5
        '
        Me.DeleteToolStripMenuItem5.Image = CType(resources.GetObject("DeleteToolStripMenuItem5.Image"), System.Drawing.Image)
        Me.DeleteToolStripMenuItem5.Name = "DeleteToolStripMenuItem5"
        Me.DeleteToolStripMenuItem5.Size = New System.Drawing.Size(127, 22)
        Me.DeleteToolStripMenuItem5.Text = "Delete"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(124, 6)
        '
        'PropertiesToolStripMenuItem
        '
        Me.PropertiesToolStripMenuItem.Enabled = False
        Me.PropertiesToolStripMenuItem.Image = CType(resources.GetObject("PropertiesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PropertiesToolStripMenuItem.Name = "PropertiesToolStripMenuItem"
        Me.PropertiesToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.PropertiesToolStripMenuItem.Text = "Properties"
        '
        'HelpToolStripMenuItem5
        '
        Me.HelpToolStripMenuItem5.Image = CType(resources.GetObject("HelpToolStripMenuItem5.Image"), System.Drawing.Image)
        Me.HelpToolStripMenuItem5.Name = "HelpToolStripMenuItem5"
        Me.HelpToolStripMenuItem5.Size = New System.Drawing.Size(127, 22)
        Me.HelpToolStripMenuItem5.Text = "Help"
        '
        'Status_flex_menu
        '
        Me.Status_flex_menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Status_Line_Insert, Me.ToolStripSeparator13, Me.Status_Line_Cut, Me.Status_Line_Copy, Me.Status_Line_Paste, Me.Status_Line_Delete, Me.ToolStripSeparator4, Me.AddChart1, Me.AddChart2, Me.ToolStripSeparator1, Me.Status_Line_Help})
        Me.Status_flex_menu.Name = "Blok"
        Me.Status_flex_menu.Size = New System.Drawing.Size(138, 198)
        '
        'Status_Line_Insert
        '
        Me.Status_Line_Insert.Image = CType(resources.GetObject("Status_Line_Insert.Image"), System.Drawing.Image)
        Me.Status_Line_Insert.Name = "Status_Line_Insert"
        Me.Status_Line_Insert.Size = New System.Drawing.Size(137, 22)
        Me.Status_Line_Insert.Text = "Insert"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(134, 6)
        '
        'Status_Line_Cut
        '
        Me.Status_Line_Cut.Image = CType(resources.GetObject("Status_Line_Cut.Image"), System.Drawing.Image)
        Me.Status_Line_Cut.Name = "Status_Line_Cut"
        Me.Status_Line_Cut.Size = New System.Drawing.Size(137, 22)
        Me.Status_Line_Cut.Text = "Cut"
        '
        'Status_Line_Copy
        '
        Me.Status_Line_Copy.Image = CType(resources.GetObject("Status_Line_Copy.Image"), System.Drawing.Image)
        Me.Status_Line_Copy.Name = "Status_Line_Copy"
        Me.Status_Line_Copy.Size = New System.Drawing.Size(137, 22)
        Me.Status_Line_Copy.Text = "Copy"
        '
        'Status_Line_Paste
        '
        Me.Status_Line_Paste.Enabled = False
        Me.Status_Line_Paste.Image = CType(resources.GetObject("Status_Line_Paste.Image"), System.Drawing.Image)
        Me.Status_Line_Paste.Name = "Status_Line_Paste"
        Me.Status_Line_Paste.Size = New System.Drawing.Size(137, 22)
        Me.Status_Line_Paste.Text = "Paste"
        '
        'Status_Line_Delete
        '
        Me.Status_Line_Delete.Image = CType(resources.GetObject("Status_Line_Delete.Image"), System.Drawing.Image)
        Me.Status_Line_Delete.Name = "Status_Line_Delete"
        Me.Status_Line_Delete.Size = New System.Drawing.Size(137, 22)
        Me.Status_Line_Delete.Text = "Delete"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(134, 6)
        '
        'AddChart1
        '
        Me.AddChart1.Image = CType(resources.GetObject("AddChart1.Image"), System.Drawing.Image)
        Me.AddChart1.Name = "AddChart1"
        Me.AddChart1.Size = New System.Drawing.Size(137, 22)
        Me.AddChart1.Text = "Add Chart 1"
        '
        'AddChart2
        '
        Me.AddChart2.Image = CType(resources.GetObject("AddChart2.Image"), System.Drawing.Image)
        Me.AddChart2.Name = "AddChart2"
        Me.AddChart2.Size = New System.Drawing.Size(137, 22)
        Me.AddChart2.Text = "Add Chart 2"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(134, 6)
        '
        'Status_Line_Help
        '
        Me.Status_Line_Help.Image = CType(resources.GetObject("Status_Line_Help.Image"), System.Drawing.Image)
        Me.Status_Line_Help.Name = "Status_Line_Help"
        Me.Status_Line_Help.Size = New System.Drawing.Size(137, 22)
        Me.Status_Line_Help.Text = "Help"
        '
        'Poke
        '
        Me.Poke.Interval = 25
        '
        'SaveFileDialog2
        '
        Me.SaveFileDialog2.Filter = "Pdf files (*.Pdf)|*.Pdf"
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.White
        Me.TabPage4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage4.Controls.Add(Me.Panel_Diagnostic)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(1211, 402)
        Me.TabPage4.TabIndex = 5
        Me.TabPage4.Text = "Diagnostic"
        '
        'Panel_Diagnostic
        '
        Me.Panel_Diagnostic.Controls.Add(Me.ListBox1)
        Me.Panel_Diagnostic.Controls.Add(Me.PictureBox_StartUp)
        Me.Panel_Diagnostic.Controls.Add(Me.PictureBox_Stop)
        Me.Panel_Diagnostic.Controls.Add(Me.Label1)
        Me.Panel_Diagnostic.Controls.Add(Me.GaugeContainer2)
        Me.Panel_Diagnostic.Controls.Add(Me.Button5)
        Me.Panel_Diagnostic.Controls.Add(Me.Chart1)
        Me.Panel_Diagnostic.Controls.Add(Me.DataGridView6)
        Me.Panel_Diagnostic.Controls.Add(Me.Button6)
        Me.Panel_Diagnostic.Controls.Add(Me.Label2)
        Me.Panel_Diagnostic.Controls.Add(Me.TextBox5)
        Me.Panel_Diagnostic.Controls.Add(Me.Button4)
        Me.Panel_Diagnostic.Controls.Add(Me.Button3)
        Me.Panel_Diagnostic.Controls.Add(Me.PictureBox_Run)
        Me.Panel_Diagnostic.Controls.Add(Me.GaugeContainer1)
        Me.Panel_Diagnostic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Diagnostic.Enabled = False
        Me.Panel_Diagnostic.Location = New System.Drawing.Point(3, 3)
        Me.Panel_Diagnostic.Name = "Panel_Diagnostic"
        Me.Panel_Diagnostic.Size = New System.Drawing.Size(1201, 392)
        Me.Panel_Diagnostic.TabIndex = 0
        '
        'ListBox1
        '
        Me.ListBox1.Enabled = False
        Me.ListBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 24
        Me.ListBox1.Items.AddRange(New Object() {"0-Pazar ", "1-Pazartesi", "2-Salı", "3-Çarşamba", "4-Perşembe", "5-Cuma", "6-Cumartesi"})
        Me.ListBox1.Location = New System.Drawing.Point(518, 93)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(137, 172)
        Me.ListBox1.TabIndex = 33
        Me.ListBox1.TabStop = False
        '
        'PictureBox_StartUp
        '
        Me.PictureBox_StartUp.Image = CType(resources.GetObject("PictureBox_StartUp.Image"), System.Drawing.Image)
        Me.PictureBox_StartUp.Location = New System.Drawing.Point(522, 4)
        Me.PictureBox_StartUp.Name = "PictureBox_StartUp"
        Me.PictureBox_StartUp.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox_StartUp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox_StartUp.TabIndex = 32
        Me.PictureBox_StartUp.TabStop = False
        Me.PictureBox_StartUp.Visible = False
        '
        'PictureBox_Stop
        '
        Me.PictureBox_Stop.Image = CType(resources.GetObject("PictureBox_Stop.Image"), System.Drawing.Image)
        Me.PictureBox_Stop.Location = New System.Drawing.Point(522, 4)
        Me.PictureBox_Stop.Name = "PictureBox_Stop"
        Me.PictureBox_Stop.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox_Stop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox_Stop.TabIndex = 30
        Me.PictureBox_Stop.TabStop = False
        Me.PictureBox_Stop.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 288)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(143, 13)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Maksimum Saykıl Time (Ms.):"
        '
        'GaugeContainer2
        '
        Me.GaugeContainer2.BackColor = System.Drawing.Color.White
        Me.GaugeContainer2.BackFrame.BackColor = System.Drawing.Color.DimGray
        Me.GaugeContainer2.BackFrame.BackGradientEndColor = System.Drawing.Color.White
        Me.GaugeContainer2.BackFrame.BackGradientType = Dundas.Gauges.WinControl.GradientType.HorizontalCenter
        Me.GaugeContainer2.BackFrame.BorderColor = System.Drawing.Color.DimGray
        Me.GaugeContainer2.BackFrame.BorderWidth = 2
        Me.GaugeContainer2.BackFrame.FrameShape = Dundas.Gauges.WinControl.BackFrameShape.Round
        Me.GaugeContainer2.BackFrame.FrameStyle = Dundas.Gauges.WinControl.BackFrameStyle.Bevel
        Me.GaugeContainer2.BackFrame.FrameWidth = 0.0!
        Me.GaugeContainer2.InternalBackgroundPaint = False
        Me.GaugeContainer2.Location = New System.Drawing.Point(165, 275)
        Me.GaugeContainer2.Name = "GaugeContainer2"
        NumericIndicator145.BackColor = System.Drawing.Color.Transparent
        NumericIndicator145.BackGradientType = Dundas.Gauges.WinControl.GradientType.None
        NumericIndicator145.BorderWidth = 0
        NumericIndicator145.Decimals = 0
        NumericIndicator145.DigitColor = System.Drawing.Color.IndianRed
        NumericIndicator145.Digits = 5
        NumericIndicator145.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!)
        NumericIndicator145.LedDimColor = System.Drawing.Color.Empty
        NumericIndicator145.Location.X = 0.0!
        NumericIndicator145.Location.Y = 0.0!
        NumericIndicator145.Name = "Indicator1"
        NumericIndicator145.Parent = ""
        NumericIndicator145.ResizeMode = Dundas.Gauges.WinControl.ResizeMode.None
        NumericIndicator145.ShowLeadingZeros = False
        NumericIndicator145.ShowSign = Dundas.Gauges.WinControl.ShowSign.Negative
        NumericIndicator145.Size.Height = 99.0!
        NumericIndicator145.Size.Width = 99.0!
        NumericIndicator145.Value = 0
        Me.GaugeContainer2.NumericIndicators.Add(NumericIndicator145)
        Me.GaugeContainer2.Size = New System.Drawing.Size(80, 28)
        Me.GaugeContainer2.TabIndex = 28
        InputValue145.Name = "Default"
        Me.GaugeContainer2.Values.Add(InputValue145)
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Transparent
        Me.Button5.Enabled = False
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.Location = New System.Drawing.Point(752, 7)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(106, 27)
        Me.Button5.TabIndex = 27
        Me.Button5.Text = "Plc Komple Sil"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Chart1
        '
        Me.Chart1.AlwaysRecreateHotregions = True
        Me.Chart1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Chart1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Chart1.BackGradientEndColor = System.Drawing.Color.White
        Me.Chart1.BackGradientType = Dundas.Charting.WinControl.GradientType.DiagonalLeft
        Me.Chart1.BorderLineColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.Chart1.BorderLineStyle = Dundas.Charting.WinControl.ChartDashStyle.Solid
        Me.Chart1.BorderSkin.FrameBackColor = System.Drawing.Color.CornflowerBlue
        Me.Chart1.BorderSkin.FrameBackGradientEndColor = System.Drawing.Color.CornflowerBlue
        Me.Chart1.BorderSkin.PageColor = System.Drawing.SystemColors.Control
        Me.Chart1.BorderSkin.SkinStyle = Dundas.Charting.WinControl.BorderSkinStyle.Emboss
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
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Legend1.BackColor = System.Drawing.Color.White
        Legend1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
        Legend1.Enabled = False
        Legend1.Name = "Default"
        Legend1.ShadowOffset = 2
        Me.Chart1.Legends.Add(Legend1)
        Me.Chart1.Location = New System.Drawing.Point(661, 40)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Palette = Dundas.Charting.WinControl.ChartColorPalette.Pastel
        Series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
        Series1.BorderWidth = 2
        Series1.ChartType = "Line"
        Series1.Name = "Series1"
        Series1.PaletteCustomColors = New System.Drawing.Color(-1) {}
        Series1.ShadowOffset = 2
        Series1.XValueType = Dundas.Charting.WinControl.ChartValueTypes.DateTime
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Size = New System.Drawing.Size(537, 263)
        Me.Chart1.TabIndex = 26
        Me.Chart1.Text = "Chart1"
        Title1.Name = "Title1"
        Title1.Text = "Cycle Time (Ms.)"
        Me.Chart1.Titles.Add(Title1)
        '
        'DataGridView6
        '
        Me.DataGridView6.AllowUserToAddRows = False
        Me.DataGridView6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView6.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridView6.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView6.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column312, Me.Column313, Me.Column314, Me.Column315, Me.Column316, Me.Column320})
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView6.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridView6.Location = New System.Drawing.Point(6, 309)
        Me.DataGridView6.Name = "DataGridView6"
        Me.DataGridView6.ReadOnly = True
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView6.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridView6.Size = New System.Drawing.Size(1192, 80)
        Me.DataGridView6.TabIndex = 19
        '
        'Column312
        '
        Me.Column312.HeaderText = "Mesaj Zamanı"
        Me.Column312.Name = "Column312"
        Me.Column312.ReadOnly = True
        Me.Column312.Width = 130
        '
        'Column313
        '
        Me.Column313.HeaderText = "Açıklama"
        Me.Column313.Name = "Column313"
        Me.Column313.ReadOnly = True
        Me.Column313.Width = 300
        '
        'Column314
        '
        Me.Column314.HeaderText = "Mesaj No"
        Me.Column314.Name = "Column314"
        Me.Column314.ReadOnly = True
        Me.Column314.Width = 80
        '
        'Column315
        '
        Me.Column315.HeaderText = "Parametre 1"
        Me.Column315.Name = "Column315"
        Me.Column315.ReadOnly = True
        Me.Column315.Width = 150
        '
        'Column316
        '
        Me.Column316.HeaderText = "Parametre 2"
        Me.Column316.Name = "Column316"
        Me.Column316.ReadOnly = True
        Me.Column316.Width = 150
        '
        'Column320
        '
        Me.Column320.HeaderText = "byte_Value"
        Me.Column320.Name = "Column320"
        Me.Column320.ReadOnly = True
        Me.Column320.Visible = False
        '
        'Button6
        '
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button6.Location = New System.Drawing.Point(518, 276)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(137, 27)
        Me.Button6.TabIndex = 25
        Me.Button6.Text = "Bilgisayar ile Eşitle"
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(515, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 13)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Plc Saati:"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(518, 61)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.ReadOnly = True
        Me.TextBox5.Size = New System.Drawing.Size(137, 20)
        Me.TextBox5.TabIndex = 23
        Me.TextBox5.TabStop = False
        Me.TextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Transparent
        Me.Button4.Enabled = False
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.Location = New System.Drawing.Point(663, 7)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(75, 27)
        Me.Button4.TabIndex = 22
        Me.Button4.Text = "Plc Stop"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Transparent
        Me.Button3.Enabled = False
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.Location = New System.Drawing.Point(572, 7)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 27)
        Me.Button3.TabIndex = 21
        Me.Button3.Text = "Plc Start"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.UseVisualStyleBackColor = False
        '
        'PictureBox_Run
        '
        Me.PictureBox_Run.Image = CType(resources.GetObject("PictureBox_Run.Image"), System.Drawing.Image)
        Me.PictureBox_Run.Location = New System.Drawing.Point(522, 4)
        Me.PictureBox_Run.Name = "PictureBox_Run"
        Me.PictureBox_Run.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox_Run.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox_Run.TabIndex = 31
        Me.PictureBox_Run.TabStop = False
        Me.PictureBox_Run.Visible = False
        '
        'GaugeContainer1
        '
        Me.GaugeContainer1.BackColor = System.Drawing.Color.Transparent
        Me.GaugeContainer1.BackFrame.FrameShape = Dundas.Gauges.WinControl.BackFrameShape.Round
        Me.GaugeContainer1.BackFrame.FrameStyle = Dundas.Gauges.WinControl.BackFrameStyle.None
        CircularGauge145.BackFrame.FrameShape = Dundas.Gauges.WinControl.BackFrameShape.None
        CircularGauge145.BackFrame.FrameStyle = Dundas.Gauges.WinControl.BackFrameStyle.None
        CircularGauge145.BackFrame.Image = "gd_circular01.png"
        Knob2.Name = "Default"
        Knob2.Width = 45.0!
        CircularGauge145.Knobs.Add(Knob2)
        CircularGauge145.Location.X = 0.0!
        CircularGauge145.Location.Y = 0.0!
        CircularGauge145.Name = "Cycle"
        CircularGauge145.PivotPoint.X = 50.0!
        CircularGauge145.PivotPoint.Y = 50.0!
        CircularPointer1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        CircularPointer1.CapImage = "gd_cap08.png"
        CircularPointer1.CapVisible = False
        CircularPointer1.CapWidth = 90.0!
        CircularPointer1.DistanceFromScale = 20.0!
        CircularPointer1.FillColor = System.Drawing.Color.Maroon
        CircularPointer1.Name = "Default"
        CircularPointer1.NeedleStyle = Dundas.Gauges.WinControl.NeedleStyle.NeedleStyle4
        CircularPointer1.Placement = Dundas.Gauges.WinControl.Placement.Inside
        CircularPointer1.ShadowOffset = 3.0!
        CircularPointer1.Value = 0
        CircularPointer1.Width = 60.0!
        CircularGauge145.Pointers.Add(CircularPointer1)
        CircularRange1.BorderWidth = 0
        CircularRange1.DistanceFromScale = 0.0!
        CircularRange1.EndValue = 250
        CircularRange1.EndWidth = 20.0!
        CircularRange1.FillColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        CircularRange1.FillGradientEndColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        CircularRange1.Name = "Range1"
        CircularRange1.Placement = Dundas.Gauges.WinControl.Placement.Cross
        CircularRange1.StartWidth = 20.0!
        CircularGauge145.Ranges.Add(CircularRange1)
        CircularScale1.FillColor = System.Drawing.Color.Transparent
        CircularScale1.FillGradientEndColor = System.Drawing.Color.Transparent
        CircularScale1.MajorTickMark.BorderWidth = 0
        CircularScale1.MajorTickMark.FillColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        CircularScale1.MajorTickMark.Length = 20.0!
        CircularScale1.Maximum = 250
        CircularScale1.MinorTickMark.BorderWidth = 0
        CircularScale1.MinorTickMark.FillColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        CircularScale1.MinorTickMark.Width = 2.0!
        CircularScale1.Name = "Default"
        CircularScale1.Radius = 39.7!
        CircularScale1.ShadowOffset = 0.0!
        CircularScale1.StartAngle = 50.0!
        CircularScale1.SweepAngle = 260.0!
        CircularGauge145.Scales.Add(CircularScale1)
        CircularGauge145.Size.Height = 100.0!
        CircularGauge145.Size.Width = 50.0!
        CircularGauge146.BackFrame.FrameShape = Dundas.Gauges.WinControl.BackFrameShape.None
        CircularGauge146.BackFrame.FrameStyle = Dundas.Gauges.WinControl.BackFrameStyle.None
        CircularGauge146.BackFrame.Image = "gd_circular01.png"
        Knob3.Name = "Default"
        Knob3.Width = 45.0!
        CircularGauge146.Knobs.Add(Knob3)
        CircularGauge146.Location.X = 50.0!
        CircularGauge146.Location.Y = 0.0!
        CircularGauge146.Name = "Memory"
        CircularGauge146.PivotPoint.X = 50.0!
        CircularGauge146.PivotPoint.Y = 50.0!
        CircularPointer2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        CircularPointer2.CapImage = "gd_cap08.png"
        CircularPointer2.CapVisible = False
        CircularPointer2.CapWidth = 90.0!
        CircularPointer2.DistanceFromScale = 20.0!
        CircularPointer2.FillColor = System.Drawing.Color.Maroon
        CircularPointer2.Name = "Default"
        CircularPointer2.NeedleStyle = Dundas.Gauges.WinControl.NeedleStyle.NeedleStyle4
        CircularPointer2.Placement = Dundas.Gauges.WinControl.Placement.Inside
        CircularPointer2.ShadowOffset = 3.0!
        CircularPointer2.Value = 0
        CircularPointer2.Width = 60.0!
        CircularGauge146.Pointers.Add(CircularPointer2)
        CircularRange2.BorderWidth = 0
        CircularRange2.DistanceFromScale = 0.0!
        CircularRange2.EndWidth = 20.0!
        CircularRange2.FillColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        CircularRange2.FillGradientEndColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        CircularRange2.Name = "Range1"
        CircularRange2.Placement = Dundas.Gauges.WinControl.Placement.Cross
        CircularRange2.StartWidth = 20.0!
        CircularGauge146.Ranges.Add(CircularRange2)
        CircularScale2.FillColor = System.Drawing.Color.Transparent
        CircularScale2.FillGradientEndColor = System.Drawing.Color.Transparent
        CircularScale2.MajorTickMark.BorderWidth = 0
        CircularScale2.MajorTickMark.FillColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        CircularScale2.MajorTickMark.Length = 20.0!
        CircularScale2.MinorTickMark.BorderWidth = 0
        CircularScale2.MinorTickMark.FillColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        CircularScale2.MinorTickMark.Width = 2.0!
        CircularScale2.Name = "Default"
        CircularScale2.Radius = 39.7!
        CircularScale2.ShadowOffset = 0.0!
        CircularScale2.StartAngle = 50.0!
        CircularScale2.SweepAngle = 260.0!
        CircularGauge146.Scales.Add(CircularScale2)
        CircularGauge146.Size.Height = 100.0!
        CircularGauge146.Size.Width = 50.0!
        CircularGauge146.ZOrder = -1
        Me.GaugeContainer1.CircularGauges.Add(CircularGauge145)
        Me.GaugeContainer1.CircularGauges.Add(CircularGauge146)
        GaugeImage1.Image = "G7_Frame.png"
        GaugeImage1.Location.X = 1.0!
        GaugeImage1.Location.Y = 1.2!
        GaugeImage1.Name = "Image1"
        GaugeImage1.Parent = ""
        GaugeImage1.ShadowOffset = 0.0!
        GaugeImage1.Size.Height = 103.0!
        GaugeImage1.Size.Width = 102.0!
        GaugeImage1.ZOrder = -10
        Me.GaugeContainer1.Images.Add(GaugeImage1)
        Me.GaugeContainer1.InternalBackgroundPaint = False
        GaugeLabel1.BackColor = System.Drawing.Color.Empty
        GaugeLabel1.BackGradientEndColor = System.Drawing.Color.Empty
        GaugeLabel1.Location.X = 34.0!
        GaugeLabel1.Location.Y = 85.0!
        GaugeLabel1.Name = "Label1"
        GaugeLabel1.Parent = "CircularGauges.Cycle"
        GaugeLabel1.Size.Height = 14.0!
        GaugeLabel1.Size.Width = 35.0!
        GaugeLabel1.Text = "Cycle Time (Ms.)"
        GaugeLabel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        GaugeLabel2.BackGradientEndColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        GaugeLabel2.Location.X = 32.99998!
        GaugeLabel2.Location.Y = 84.99998!
        GaugeLabel2.Name = "Label2"
        GaugeLabel2.Parent = "CircularGauges.Memory"
        GaugeLabel2.Size.Height = 14.0!
        GaugeLabel2.Size.Width = 35.0!
        GaugeLabel2.Text = "Memory Usage"
        Me.GaugeContainer1.Labels.Add(GaugeLabel1)
        Me.GaugeContainer1.Labels.Add(GaugeLabel2)
        Me.GaugeContainer1.Location = New System.Drawing.Point(6, 4)
        Me.GaugeContainer1.Name = "GaugeContainer1"
        NamedImage1.Image = CType(resources.GetObject("NamedImage1.Image"), System.Drawing.Image)
        NamedImage1.Name = "G7_Frame.png"
        NamedImage2.Image = CType(resources.GetObject("NamedImage2.Image"), System.Drawing.Image)
        NamedImage2.Name = "gd_cap08.png"
        NamedImage3.Image = CType(resources.GetObject("NamedImage3.Image"), System.Drawing.Image)
        NamedImage3.Name = "gd_circular01.png"
        Me.GaugeContainer1.NamedImages.Add(NamedImage1)
        Me.GaugeContainer1.NamedImages.Add(NamedImage2)
        Me.GaugeContainer1.NamedImages.Add(NamedImage3)
        NumericIndicator146.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        NumericIndicator146.BackGradientEndColor = System.Drawing.Color.Transparent
        NumericIndicator146.Decimals = 0
        NumericIndicator146.Digits = 5
        NumericIndicator146.FormatString = "##%"
        NumericIndicator146.LedDimColor = System.Drawing.Color.Transparent
        NumericIndicator146.Location.X = 40.79365!
        NumericIndicator146.Location.Y = 73.99999!
        NumericIndicator146.Multiplier = 0.01R
        NumericIndicator146.Name = "Cycle"
        NumericIndicator146.OffString = ""
        NumericIndicator146.Parent = "CircularGauges.Cycle"
        NumericIndicator146.ShowLeadingZeros = False
        NumericIndicator146.ShowSign = Dundas.Gauges.WinControl.ShowSign.Negative
        NumericIndicator146.Size.Height = 10.0!
        NumericIndicator146.Size.Width = 20.0!
        NumericIndicator146.Value = 0
        NumericIndicator147.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        NumericIndicator147.BackGradientEndColor = System.Drawing.Color.Transparent
        NumericIndicator147.Decimals = 0
        NumericIndicator147.Digits = 3
        NumericIndicator147.FormatString = "##%"
        NumericIndicator147.LedDimColor = System.Drawing.Color.Green
        NumericIndicator147.Location.X = 37.99997!
        NumericIndicator147.Location.Y = 73.99996!
        NumericIndicator147.Multiplier = 0.01R
        NumericIndicator147.Name = "Memory"
        NumericIndicator147.Parent = "CircularGauges.Memory"
        NumericIndicator147.SeparatorWidth = 0.0!
        NumericIndicator147.ShowLeadingZeros = False
        NumericIndicator147.ShowSign = Dundas.Gauges.WinControl.ShowSign.Negative
        NumericIndicator147.Size.Height = 10.0!
        NumericIndicator147.Size.Width = 25.0!
        NumericIndicator147.Value = 0
        Me.GaugeContainer1.NumericIndicators.Add(NumericIndicator146)
        Me.GaugeContainer1.NumericIndicators.Add(NumericIndicator147)
        Me.GaugeContainer1.Size = New System.Drawing.Size(502, 299)
        Me.GaugeContainer1.TabIndex = 36
        Me.GaugeContainer1.TopImageHueColor = System.Drawing.Color.White
        Me.GaugeContainer1.TopImageTransColor = System.Drawing.Color.Transparent
        InputValue146.Name = "Default"
        Me.GaugeContainer1.Values.Add(InputValue146)
        '
        'Hardware
        '
        Me.Hardware.BackColor = System.Drawing.Color.Azure
        Me.Hardware.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Hardware.Controls.Add(Me.SplitContainer2)
        Me.Hardware.Location = New System.Drawing.Point(4, 22)
        Me.Hardware.Name = "Hardware"
        Me.Hardware.Padding = New System.Windows.Forms.Padding(3)
        Me.Hardware.Size = New System.Drawing.Size(1211, 402)
        Me.Hardware.TabIndex = 4
        Me.Hardware.Text = "Hardware"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.Hard_TextBox)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Hard_TreeView)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.DataGridView10)
        Me.SplitContainer2.Panel2.Controls.Add(Me.HardwareDtGrid)
        Me.SplitContainer2.Size = New System.Drawing.Size(1201, 392)
        Me.SplitContainer2.SplitterDistance = 286
        Me.SplitContainer2.TabIndex = 5
        '
        'Hard_TextBox
        '
        Me.Hard_TextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Hard_TextBox.Location = New System.Drawing.Point(0, 294)
        Me.Hard_TextBox.Multiline = True
        Me.Hard_TextBox.Name = "Hard_TextBox"
        Me.Hard_TextBox.ReadOnly = True
        Me.Hard_TextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.Hard_TextBox.Size = New System.Drawing.Size(280, 90)
        Me.Hard_TextBox.TabIndex = 1
        '
        'Hard_TreeView
        '
        Me.Hard_TreeView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Hard_TreeView.Location = New System.Drawing.Point(0, 0)
        Me.Hard_TreeView.Name = "Hard_TreeView"
        TreeNode8.Name = "Node0"
        TreeNode8.Text = "Raspberry Pi (SC-00808-00)"
        TreeNode9.Name = "Node1"
        TreeNode9.Text = "STM 407 (SC-03210-80)"
        TreeNode10.Name = "Node1"
        TreeNode10.Text = "CPU ZERO (SC-03210-00)"
        TreeNode12.Name = "Node2"
        TreeNode12.Text = "CPU ONE (SC-00604-00)"
        TreeNode13.Name = "Node2"
        TreeNode13.Text = "CPU 100 (SC-10808-00)"
        TreeNode14.Name = "Node8"
        TreeNode14.Text = "CPU 100F (SC-10808-20)"
        TreeNode15.Name = "Node5"
        TreeNode15.Text = "CPU 100R (SC-10808-40)"
        TreeNode16.Name = "Node4"
        TreeNode16.Text = "CPU 101 (SC-11410-00)"
        TreeNode17.Name = "Node10"
        TreeNode17.Text = "CPU 101F (SC-11410-20)"
        TreeNode1.Name = "Node7"
        TreeNode1.Text = "CPU 101R (SC-11410-40)"
        TreeNode2.Name = "Node3"
        TreeNode2.Text = "CPU 102 (SC-11210-00)"
        TreeNode3.Name = "Node9"
        TreeNode3.Text = "CPU 102F (SC-11210-20)"
        TreeNode4.Name = "Node6"
        TreeNode4.Text = "CPU 102R (SC-11210-40)"
        TreeNode5.Name = "Node1"
        TreeNode5.Text = "CPU 200 (SC-20808-00)"
        TreeNode6.Name = "Node2"
        TreeNode6.Text = "CPU 200F (SC-20808-20)"
        TreeNode7.Name = "Node3"
        TreeNode7.Text = "CPU 200R (SC-20808-40)"
        TreeNode19.Name = "Node4"
        TreeNode19.Text = "CPU 201 (SC-21410-00)"
        TreeNode20.Name = "Node5"
        TreeNode20.Text = "CPU 201F (SC-21410-20)"
        TreeNode21.Name = "Node6"
        TreeNode21.Text = "CPU 201R (SC-21410-40)"
        TreeNode22.Name = "Node7"
        TreeNode22.Text = "CPU 202 (SC-21210-00)"
        TreeNode23.Name = "Node8"
        TreeNode23.Text = "CPU 202F (SC-21210-20)"
        TreeNode24.Name = "Node9"
        TreeNode24.Text = "CPU 202R (SC-21210-40)"
        TreeNode25.Name = "Node0"
        TreeNode25.Text = "CPU 301 (SC-31410-00)"
        TreeNode26.Name = "Node1"
        TreeNode26.Text = "HMI Basic L0 (xB-xxxxxx-0x)"
        TreeNode27.Name = "Node2"
        TreeNode27.Text = "HMI Basic L1 (xB-xxxxxx-1x)"
        TreeNode28.Name = "Node3"
        TreeNode28.Text = "HMI Basic L2 (xB-xxxxxx-2x)"
        TreeNode29.Name = "Node4"
        TreeNode29.Text = "HMI Plus L0 (xP-xxxxxx-0x)"
        TreeNode30.Name = "Node5"
        TreeNode30.Text = "HMI Plus L1 (xP-xxxxxx-1x)"
        TreeNode31.Name = "Node6"
        TreeNode31.Text = "HMI Plus L2 (xP-xxxxxx-2x)"
        TreeNode32.Name = "Node2"
        TreeNode32.Text = "Cpu"
        TreeNode33.Name = "Node4"
        TreeNode33.Text = "Digital Input"
        TreeNode34.Name = "Node6"
        TreeNode34.Text = "Digital Output"
        TreeNode35.Name = "Node7"
        TreeNode35.Text = "Digital Input-Output"
        TreeNode36.Name = "Node8"
        TreeNode36.Text = "Analog Input"
        TreeNode37.Name = "Node9"
        TreeNode37.Text = "Analog Output"
        TreeNode38.Name = "Node10"
        TreeNode38.Text = "Analog Input-Output"
        TreeNode39.Name = "Node11"
        TreeNode39.Text = "Special Module"
        TreeNode40.Name = "Node0"
        TreeNode40.Text = "FULMATIC 7 Silver Family"
        Me.Hard_TreeView.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode40})
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub
End Class
