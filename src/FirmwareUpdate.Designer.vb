<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FirmwareUpdate
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FirmwareUpdate))
      Me.TextBox4 = New System.Windows.Forms.TextBox()
      Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown()
      Me.Label8 = New System.Windows.Forms.Label()
      Me.Label7 = New System.Windows.Forms.Label()
      Me.TextBox1 = New System.Windows.Forms.TextBox()
      Me.Label1 = New System.Windows.Forms.Label()
      Me.TextBox2 = New System.Windows.Forms.TextBox()
      Me.Label2 = New System.Windows.Forms.Label()
      Me.Button2 = New System.Windows.Forms.Button()
      Me.Button3 = New System.Windows.Forms.Button()
      Me.Button1 = New System.Windows.Forms.Button()
      Me.Button4 = New System.Windows.Forms.Button()
      Me.Button6 = New System.Windows.Forms.Button()
      Me.Button7 = New System.Windows.Forms.Button()
      Me.GroupBox1 = New System.Windows.Forms.GroupBox()
      Me.OK_Button = New System.Windows.Forms.Button()
      Me.CheckBox2 = New System.Windows.Forms.CheckBox()
      Me.CheckBox1 = New System.Windows.Forms.CheckBox()
      CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.GroupBox1.SuspendLayout()
      Me.SuspendLayout()
      '
      'TextBox4
      '
      Me.TextBox4.Location = New System.Drawing.Point(15, 25)
      Me.TextBox4.Name = "TextBox4"
      Me.TextBox4.Size = New System.Drawing.Size(184, 20)
      Me.TextBox4.TabIndex = 60
      Me.TextBox4.Text = "192.168.0.10"
      '
      'NumericUpDown3
      '
      Me.NumericUpDown3.Location = New System.Drawing.Point(15, 73)
      Me.NumericUpDown3.Maximum = New Decimal(New Integer() {65534, 0, 0, 0})
      Me.NumericUpDown3.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
      Me.NumericUpDown3.Name = "NumericUpDown3"
      Me.NumericUpDown3.Size = New System.Drawing.Size(184, 20)
      Me.NumericUpDown3.TabIndex = 57
      Me.NumericUpDown3.Value = New Decimal(New Integer() {22, 0, 0, 0})
      '
      'Label8
      '
      Me.Label8.AutoSize = True
      Me.Label8.Location = New System.Drawing.Point(12, 9)
      Me.Label8.Name = "Label8"
      Me.Label8.Size = New System.Drawing.Size(60, 13)
      Me.Label8.TabIndex = 59
      Me.Label8.Text = "Ip Address:"
      '
      'Label7
      '
      Me.Label7.AutoSize = True
      Me.Label7.Location = New System.Drawing.Point(12, 57)
      Me.Label7.Name = "Label7"
      Me.Label7.Size = New System.Drawing.Size(80, 13)
      Me.Label7.TabIndex = 58
      Me.Label7.Text = "Tcp Ip Port No:"
      '
      'TextBox1
      '
      Me.TextBox1.Location = New System.Drawing.Point(15, 121)
      Me.TextBox1.Name = "TextBox1"
      Me.TextBox1.Size = New System.Drawing.Size(184, 20)
      Me.TextBox1.TabIndex = 62
      Me.TextBox1.Text = "pi"
      '
      'Label1
      '
      Me.Label1.AutoSize = True
      Me.Label1.Location = New System.Drawing.Point(12, 105)
      Me.Label1.Name = "Label1"
      Me.Label1.Size = New System.Drawing.Size(63, 13)
      Me.Label1.TabIndex = 61
      Me.Label1.Text = "User Name:"
      '
      'TextBox2
      '
      Me.TextBox2.Location = New System.Drawing.Point(15, 172)
      Me.TextBox2.Name = "TextBox2"
      Me.TextBox2.Size = New System.Drawing.Size(184, 20)
      Me.TextBox2.TabIndex = 64
      Me.TextBox2.Text = "pi"
      '
      'Label2
      '
      Me.Label2.AutoSize = True
      Me.Label2.Location = New System.Drawing.Point(12, 156)
      Me.Label2.Name = "Label2"
      Me.Label2.Size = New System.Drawing.Size(56, 13)
      Me.Label2.TabIndex = 63
      Me.Label2.Text = "Password:"
      '
      'Button2
      '
      Me.Button2.Location = New System.Drawing.Point(15, 366)
      Me.Button2.Name = "Button2"
      Me.Button2.Size = New System.Drawing.Size(184, 23)
      Me.Button2.TabIndex = 68
      Me.Button2.Text = "Remove Startup"
      '
      'Button3
      '
      Me.Button3.Location = New System.Drawing.Point(15, 308)
      Me.Button3.Name = "Button3"
      Me.Button3.Size = New System.Drawing.Size(184, 23)
      Me.Button3.TabIndex = 70
      Me.Button3.Text = "Stop ZenneLio"
      '
      'Button1
      '
      Me.Button1.Location = New System.Drawing.Point(15, 337)
      Me.Button1.Name = "Button1"
      Me.Button1.Size = New System.Drawing.Size(184, 23)
      Me.Button1.TabIndex = 71
      Me.Button1.Text = "Delete Plc Code"
      '
      'Button4
      '
      Me.Button4.Location = New System.Drawing.Point(15, 395)
      Me.Button4.Name = "Button4"
      Me.Button4.Size = New System.Drawing.Size(184, 23)
      Me.Button4.TabIndex = 73
      Me.Button4.Text = "PuTTY Terminal"
      '
      'Button6
      '
      Me.Button6.Location = New System.Drawing.Point(15, 424)
      Me.Button6.Name = "Button6"
      Me.Button6.Size = New System.Drawing.Size(184, 23)
      Me.Button6.TabIndex = 74
      Me.Button6.Text = "Reboot"
      '
      'Button7
      '
      Me.Button7.Location = New System.Drawing.Point(15, 453)
      Me.Button7.Name = "Button7"
      Me.Button7.Size = New System.Drawing.Size(184, 23)
      Me.Button7.TabIndex = 75
      Me.Button7.Text = "Get Log File"
      '
      'GroupBox1
      '
      Me.GroupBox1.Controls.Add(Me.OK_Button)
      Me.GroupBox1.Controls.Add(Me.CheckBox2)
      Me.GroupBox1.Controls.Add(Me.CheckBox1)
      Me.GroupBox1.Location = New System.Drawing.Point(15, 198)
      Me.GroupBox1.Name = "GroupBox1"
      Me.GroupBox1.Size = New System.Drawing.Size(184, 104)
      Me.GroupBox1.TabIndex = 76
      Me.GroupBox1.TabStop = False
      Me.GroupBox1.Text = "Firmware Transfer"
      '
      'OK_Button
      '
      Me.OK_Button.Location = New System.Drawing.Point(6, 72)
      Me.OK_Button.Name = "OK_Button"
      Me.OK_Button.Size = New System.Drawing.Size(172, 23)
      Me.OK_Button.TabIndex = 68
      Me.OK_Button.Text = "Update"
      '
      'CheckBox2
      '
      Me.CheckBox2.AutoSize = True
      Me.CheckBox2.Checked = True
      Me.CheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
      Me.CheckBox2.Location = New System.Drawing.Point(6, 49)
      Me.CheckBox2.Name = "CheckBox2"
      Me.CheckBox2.Size = New System.Drawing.Size(95, 17)
      Me.CheckBox2.TabIndex = 70
      Me.CheckBox2.Text = "Run ZenneLio"
      Me.CheckBox2.UseVisualStyleBackColor = True
      '
      'CheckBox1
      '
      Me.CheckBox1.AutoSize = True
      Me.CheckBox1.Checked = True
      Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
      Me.CheckBox1.Location = New System.Drawing.Point(6, 22)
      Me.CheckBox1.Name = "CheckBox1"
      Me.CheckBox1.Size = New System.Drawing.Size(82, 17)
      Me.CheckBox1.TabIndex = 69
      Me.CheckBox1.Text = "Add Startup"
      Me.CheckBox1.UseVisualStyleBackColor = True
      '
      'FirmwareUpdate
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.ClientSize = New System.Drawing.Size(217, 496)
      Me.Controls.Add(Me.GroupBox1)
      Me.Controls.Add(Me.Button7)
      Me.Controls.Add(Me.Button6)
      Me.Controls.Add(Me.Button4)
      Me.Controls.Add(Me.Button1)
      Me.Controls.Add(Me.Button3)
      Me.Controls.Add(Me.Button2)
      Me.Controls.Add(Me.TextBox2)
      Me.Controls.Add(Me.Label2)
      Me.Controls.Add(Me.TextBox1)
      Me.Controls.Add(Me.Label1)
      Me.Controls.Add(Me.TextBox4)
      Me.Controls.Add(Me.NumericUpDown3)
      Me.Controls.Add(Me.Label8)
      Me.Controls.Add(Me.Label7)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
      Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
      Me.MaximizeBox = False
      Me.MinimizeBox = False
      Me.Name = "FirmwareUpdate"
      Me.ShowInTaskbar = False
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
      Me.Text = "Firmware"
      CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
      Me.GroupBox1.ResumeLayout(False)
      Me.GroupBox1.PerformLayout()
      Me.ResumeLayout(False)
      Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents NumericUpDown3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
End Class
