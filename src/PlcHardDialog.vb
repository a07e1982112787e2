' Declares the controls of a Windows Forms dialog: combo boxes, text boxes, numeric spinners,
' check boxes, buttons, labels, group boxes and background workers, plus two string fields for
' module data. Every control field is Friend WithEvents, so any handler bound to a field with a
' Handles clause follows whatever control is assigned to that field. Assigning a new control
' detaches those handlers from the old one. Friend lets other code in the same assembly read and
' set the controls directly.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PlcHardDialog
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents DQ0TipCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label119 As System.Windows.Forms.Label
    Friend WithEvents DQ0TBitAdrTextBox As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox22 As System.Windows.Forms.GroupBox
    Friend WithEvents AQ1WordAdrTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label128 As System.Windows.Forms.Label
    Friend WithEvents AQ0WordAdrTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label151 As System.Windows.Forms.Label
    ''' <summary>
    ''' IntAdr0TextBox through IntAdr7TextBox form an eight-entry set numbered 0 to 7. Their
    ''' declaration order does not follow that number, so code that handles them by index has to map
    ''' each number to its field explicitly.
    ''' </summary>
    Friend WithEvents IntAdr0TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label130 As System.Windows.Forms.Label
    Friend WithEvents IntAdr3TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label131 As System.Windows.Forms.Label
    Friend WithEvents IntAdr2TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label129 As System.Windows.Forms.Label
    Friend WithEvents IntAdr1TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label132 As System.Windows.Forms.Label
    Friend WithEvents IntAdr7TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label133 As System.Windows.Forms.Label
    Friend WithEvents IntAdr6TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label134 As System.Windows.Forms.Label
    Friend WithEvents IntAdr5TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label135 As System.Windows.Forms.Label
    Friend WithEvents IntAdr4TextBox As System.Windows.Forms.TextBox
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal kept within Minimum and Maximum, so storing it in an
    ''' integer type needs a conversion when Option Strict is on.
    ''' </summary>
    Friend WithEvents OutStartNumeric As System.Windows.Forms.NumericUpDown
    Friend WithEvents InpStartNumeric As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' A BackgroundWorker raises DoWork on a thread-pool thread, so handlers must not touch these
    ''' controls from DoWork. ProgressChanged and RunWorkerCompleted are raised on the thread that
    ''' started the worker, which is normally the UI thread.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents WebTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ClearWebPageButton As System.Windows.Forms.Button
    Friend WithEvents DownloadWebPageButton As System.Windows.Forms.Button
    Friend WithEvents Label136 As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorker3 As System.ComponentModel.BackgroundWorker
    Friend WithEvents GroupBox23 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Each analog start spinner has a matching end spinner, but the two controls are independent.
    ''' A start value above its end value is not blocked by the controls themselves.
    ''' </summary>
    Friend WithEvents AnOutStartNumeric As System.Windows.Forms.NumericUpDown
    Friend WithEvents AnInpStartNumeric As System.Windows.Forms.NumericUpDown
    Friend WithEvents AnOutEndNumeric As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label137 As System.Windows.Forms.Label
    Friend WithEvents AnInpEndNumeric As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label138 As System.Windows.Forms.Label
    Friend WithEvents GroupBox24 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Each combo box and address text box in this group share the same _IO suffix number, and that
    ''' number is the only link between them.
    ''' </summary>
    Friend WithEvents SelecTableAdr_IO0 As System.Windows.Forms.TextBox
    Friend WithEvents SelecTable_IO0 As System.Windows.Forms.ComboBox
    Friend WithEvents Label154 As System.Windows.Forms.Label
    Friend WithEvents SelecTableAdr_IO15 As System.Windows.Forms.TextBox
    Friend WithEvents SelecTable_IO15 As System.Windows.Forms.ComboBox
    Friend WithEvents Label152 As System.Windows.Forms.Label
    Friend WithEvents SelecTableAdr_IO7 As System.Windows.Forms.TextBox
    Friend WithEvents SelecTable_IO7 As System.Windows.Forms.ComboBox
    Friend WithEvents Label153 As System.Windows.Forms.Label
    Friend WithEvents SelecTableAdr_IO14 As System.Windows.Forms.TextBox
    Friend WithEvents SelecTable_IO14 As System.Windows.Forms.ComboBox
    Friend WithEvents Label155 As System.Windows.Forms.Label
    Friend WithEvents SelecTableAdr_IO6 As System.Windows.Forms.TextBox
    Friend WithEvents SelecTable_IO6 As System.Windows.Forms.ComboBox
    Friend WithEvents Label156 As System.Windows.Forms.Label
    Friend WithEvents SelecTableAdr_IO13 As System.Windows.Forms.TextBox
    Friend WithEvents SelecTable_IO13 As System.Windows.Forms.ComboBox
    Friend WithEvents Label143 As System.Windows.Forms.Label
    Friend WithEvents SelecTableAdr_IO5 As System.Windows.Forms.TextBox
    Friend WithEvents WaitRemoteIO As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' RemoteIOMac0 to RemoteIOMac5 are six spinners, one for each byte of a six-byte MAC address.
    ''' Each one must allow 0 to 255 to cover a full byte.
    ''' </summary>
    Friend WithEvents RemoteIOMac5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents RemoteIOMac4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents RemoteIOMac3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents RemoteIOMac2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents RemoteIOMac1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents RemoteIOMac0 As System.Windows.Forms.NumericUpDown
    Friend WithEvents RemoteTryCnt As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents RemoteSetMac As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' MulticastIp0 to MulticastIp3 hold the four octets of an IPv4 address, each one between 0 and
    ''' 255.
    ''' </summary>
    Friend WithEvents MulticastIp3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents MulticastIp2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents MulticastIp1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents MulticastIp0 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label166 As System.Windows.Forms.Label
    Friend WithEvents RemoteConnect As System.Windows.Forms.Button
    Friend WithEvents BackgroundWorker5 As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' A UDP port runs from 0 to 65535. NumericUpDown defaults to a Maximum of 100, so the range
    ''' has to be widened for real port numbers.
    ''' </summary>
    Friend WithEvents RemoteUdpPort As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label167 As System.Windows.Forms.Label
    Friend WithEvents IOModuleGotoStopMode As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' These plain String fields are not controls and start as Nothing until assigned, so readers
    ''' must allow for Nothing.
    ''' </summary>
    Friend ModulProperty As String
    Friend ModulName As String
End Class
