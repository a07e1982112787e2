<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CpuSelectDialog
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
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Raspberry Pi (SC-00808-00)")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("STM 407 (SC-03210-80)")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU ZERO (SC-03210-00)")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU ONE (SC-00604-00)")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 100 (SC-10808-00)")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 100F (SC-10808-20)")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 100R (SC-10808-40)")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 101 (SC-11410-00)")
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 101F (SC-11410-20)")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 101R (SC-11410-40)")
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 102 (SC-11210-00)")
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 102F (SC-11210-20)")
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 102R (SC-11210-40)")
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 200 (SC-20808-00)")
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 200F (SC-20808-20)")
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 200R (SC-20808-40)")
        Dim TreeNode17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 201 (SC-21410-00)")
        Dim TreeNode18 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 201F (SC-21410-20)")
        Dim TreeNode19 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 201R (SC-21410-40)")
        Dim TreeNode20 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 202 (SC-21210-00)")
        Dim TreeNode21 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 202F (SC-21210-20)")
        Dim TreeNode22 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 202R (SC-21210-40)")
        Dim TreeNode23 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CPU 301 (SC-31410-00)")
        Dim TreeNode24 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("HMI Basic L0 (xB-xxxxxx-0x)")
        Dim TreeNode25 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("HMI Basic L1 (xB-xxxxxx-1x)")
        Dim TreeNode26 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("HMI Basic L2 (xB-xxxxxx-2x)")
        Dim TreeNode27 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("HMI Plus L0 (xP-xxxxxx-0x)")
        Dim TreeNode28 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("HMI Plus L1 (xP-xxxxxx-1x)")
        Dim TreeNode29 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("HMI Plus L2 (xP-xxxxxx-2x)")
        Dim TreeNode30 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Cpu", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5, TreeNode6, TreeNode7, TreeNode8, TreeNode9, TreeNode10, TreeNode11, TreeNode12, TreeNode13, TreeNode14, TreeNode15, TreeNode16, TreeNode17, TreeNode18, TreeNode19, TreeNode20, TreeNode21, TreeNode22, TreeNode23, TreeNode24, TreeNode25, TreeNode26, TreeNode27, TreeNode28, TreeNode29})
        Dim TreeNode31 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Silver Family", New System.Windows.Forms.TreeNode() {TreeNode30})
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Hard_TextBox = New System.Windows.Forms.TextBox()
        Me.Hard_TreeView = New System.Windows.Forms.TreeView()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(216, 407)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Hard_TextBox
        '
        Me.Hard_TextBox.Location = New System.Drawing.Point(0, 295)
        Me.Hard_TextBox.Multiline = True
        Me.Hard_TextBox.Name = "Hard_TextBox"
        Me.Hard_TextBox.ReadOnly = True
        Me.Hard_TextBox.Size = New System.Drawing.Size(294, 90)
        Me.Hard_TextBox.TabIndex = 3
        '
        'Hard_TreeView
        '
        Me.Hard_TreeView.Location = New System.Drawing.Point(0, 1)
        Me.Hard_TreeView.Name = "Hard_TreeView"
        TreeNode1.Name = "Node0"
        TreeNode1.Text = "Raspberry Pi (SC-00808-00)"
        TreeNode2.Name = "Node1"
        TreeNode2.Text = "STM 407 (SC-03210-80)"
        TreeNode3.Name = "Node0"
        TreeNode3.Text = "CPU ZERO (SC-03210-00)"
        TreeNode4.Name = "Node1"
        TreeNode4.Text = "CPU ONE (SC-00604-00)"
        TreeNode5.Name = "Node2"
        TreeNode5.Text = "CPU 100 (SC-10808-00)"
        TreeNode6.Name = "Node8"
        TreeNode6.Text = "CPU 100F (SC-10808-20)"
        TreeNode7.Name = "Node5"
        TreeNode7.Text = "CPU 100R (SC-10808-40)"
        TreeNode8.Name = "Node4"
        TreeNode8.Text = "CPU 101 (SC-11410-00)"
        TreeNode9.Name = "Node10"
        TreeNode9.Text = "CPU 101F (SC-11410-20)"
        TreeNode10.Name = "Node7"
        TreeNode10.Text = "CPU 101R (SC-11410-40)"
        TreeNode11.Name = "Node3"
        TreeNode11.Text = "CPU 102 (SC-11210-00)"
        TreeNode12.Name = "Node9"
        TreeNode12.Text = "CPU 102F (SC-11210-20)"
        TreeNode13.Name = "Node6"
        TreeNode13.Text = "CPU 102R (SC-11210-40)"
        TreeNode14.Name = "Node1"
        TreeNode14.Text = "CPU 200 (SC-20808-00)"
        TreeNode15.Name = "Node2"
        TreeNode15.Text = "CPU 200F (SC-20808-20)"
        TreeNode16.Name = "Node3"
        TreeNode16.Text = "CPU 200R (SC-20808-40)"
        TreeNode17.Name = "Node4"
        TreeNode17.Text = "CPU 201 (SC-21410-00)"
        TreeNode18.Name = "Node5"
        TreeNode18.Text = "CPU 201F (SC-21410-20)"
        TreeNode19.Name = "Node6"
        TreeNode19.Text = "CPU 201R (SC-21410-40)"
        TreeNode20.Name = "Node7"
        TreeNode20.Text = "CPU 202 (SC-21210-00)"
        TreeNode21.Name = "Node8"
        TreeNode21.Text = "CPU 202F (SC-21210-20)"
        TreeNode22.Name = "Node9"
        TreeNode22.Text = "CPU 202R (SC-21210-40)"
        TreeNode23.Name = "Node1"
        TreeNode23.Text = "CPU 301 (SC-31410-00)"
        TreeNode24.Name = "Node2"
        TreeNode24.Text = "HMI Basic L0 (xB-xxxxxx-0x)"
        TreeNode25.Name = "Node3"
        TreeNode25.Text = "HMI Basic L1 (xB-xxxxxx-1x)"
        TreeNode26.Name = "Node4"
        TreeNode26.Text = "HMI Basic L2 (xB-xxxxxx-2x)"
        TreeNode27.Name = "Node5"
        TreeNode27.Text = "HMI Plus L0 (xP-xxxxxx-0x)"
        TreeNode28.Name = "Node6"
        TreeNode28.Text = "HMI Plus L1 (xP-xxxxxx-1x)"
        TreeNode29.Name = "Node7"
        TreeNode29.Text = "HMI Plus L2 (xP-xxxxxx-2x)"
        TreeNode30.Name = "Node2"
        TreeNode30.Text = "Cpu"
        TreeNode31.Name = "Node0"
        TreeNode31.Text = "Silver Family"
        Me.Hard_TreeView.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode31})
        Me.Hard_TreeView.Size = New System.Drawing.Size(294, 288)
        Me.Hard_TreeView.TabIndex = 2
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(124, 407)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(67, 23)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Cancel"
        '
        'CpuSelectDialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(295, 442)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Hard_TextBox)
        Me.Controls.Add(Me.Hard_TreeView)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CpuSelectDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cpu Selection Dialog"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Hard_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Hard_TreeView As System.Windows.Forms.TreeView
    Friend WithEvents Button1 As System.Windows.Forms.Button

End Class
