Partial Class AnaSayfa
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents data_flex_menu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Db_Line_Insert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Db_Line_Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusMenü As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents PlcBağlantıAyarlarıToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Hard_Item As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Hard_Item_Properties As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CutToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RackToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PropertiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Db_Line_Cut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Db_Line_Copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Db_Line_Paste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Db_Line_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Status_flex_menu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Status_Line_Cut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Status_Line_Copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Status_Line_Insert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Status_Line_Paste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Status_Line_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Status_Line_Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator

End Class
