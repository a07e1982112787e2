' Handles keyboard and mouse input on the block tree TreeView1. F1 picks a help topic, Enter and
' double-click call treeviewdoubleclik, Ctrl+C/X/V and Delete are routed to existing context-menu
' items, and a right-click opens the menu that matches the node. KeyDown sets the shared
' controlkey_blok flag on Ctrl and KeyUp clears it once Ctrl is released, so letter keys act as
' shortcuts only while it is set. blok_menu_enable runs before any menu is shown or clicked. It
' sets each item's Enabled or Visible state from the node text, the clipboard formats and whether
' Status_On is visible.
Imports System.Math
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System.IO.Ports
Imports System.String

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears the flag as soon as a key is released without Ctrl held, so a later plain C, X or V
    ''' is not taken as a shortcut.
    ''' </summary>
    Private Sub TreeView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TreeView1.KeyUp
        'kopyalama hızlı yapıştırmada hızlı menu kapalı ise ctrl 
        If e.Control = False Then controlkey_blok = False
    End Sub
    Private Sub TreeView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TreeView1.KeyDown
        ' While Status_Of is visible no key in the tree does anything, including F1 and Enter.
        If Status_Of.Visible = True Then Exit Sub
        If e.KeyCode = Keys.F1 Then
            Dim komut_secim As String
            komut_secim = TreeView1.SelectedNode.Text
            ' Containers and block nodes share the ladder help page; the "Pr" test is bounded by
            ' length, so "Program Block" (13 characters) lands here while a longer name starting
            ' with "Pr" falls through to its own text.
            If komut_secim = "StartUp Block" Or komut_secim = "ShutDown Block" Or komut_secim = "Interrupt" Or komut_secim = "Main Block" _
                Or Mid(komut_secim, 1, 2) = "Pr" And komut_secim.Length < 15 Or Mid(komut_secim, 1, 2) = "Fu" _
                Or Mid(komut_secim, 1, 2) = "PB" Or Mid(komut_secim, 1, 2) = "FB" Then
                help_komut = "Ladder Block"
            ElseIf Mid(komut_secim, 1, 2) = "Da" Then
                help_komut = "Data Block"
            ElseIf Mid(komut_secim, 1, 2) = "DB" Then
                help_komut = "Data Block"
            ElseIf Mid(komut_secim, 1, 2) = "Programs" Then
                help_komut = "Ladder Block"
            Else
                ' Any other node, such as an instruction name, uses its own text as the help
                ' topic.
                help_komut = TreeView1.SelectedNode.Text
            End If
            GetHelpPage()
        End If
        If e.KeyCode = Keys.Enter Then treeviewdoubleclik()
        ' copy block 
        If controlkey_blok = True Then
            Dim n As String
            n = TreeView1.SelectedNode.Text
            ' Refreshes the items' Enabled state for the selected node before any of them is
            ' clicked, so shortcuts follow the same rules as the right-click menus.
            blok_menu_enable(n)
            'copy ctrl +c
            If e.KeyCode = Keys.C Then
                If n.StartsWith("PB") Or n.StartsWith("FB") Or n = "StartUp Block" Or n = "ShutDown Block" _
                    Or n = "Main Block" Or n = "Interrupt" Then
                    CopyToolStripMenuItem.PerformClick()
                End If
                If n.StartsWith("DB") Then
                    ToolStripMenuItem3.PerformClick()
                End If
            End If
            If e.KeyCode = Keys.X Then
                If n.StartsWith("PB") Or n.StartsWith("FB") Then
                    CutToolStripMenuItem3.PerformClick()
                End If
                If n.StartsWith("DB") Then
                    CutToolStripMenuItem2.PerformClick()
                End If
            End If
            If e.KeyCode = Keys.V Then
                If n.StartsWith("PB") Or n.StartsWith("FB") Or n = "StartUp Block" Or n = "ShutDown Block" _
                    Or n = "Main Block" Or n = "Interrupt" Then
                    PasteToolStripMenuItem_.PerformClick()
                End If
                If n.StartsWith("DB") Then
                    PasteToolStripMenuItem3.PerformClick()
                End If
                ' On a category node the paste goes through Block_Paste, which blok_menu_enable
                ' enables only when the clipboard holds data in the matching block format.
                If n = "Program Block" Or n = "Function Block" Or n = "Data Block" Then
                    Block_Paste.PerformClick()
                End If
            End If
        End If
        ' Delete is checked outside the Ctrl test; the four fixed blocks and category nodes have
        ' no delete action here.
        If e.KeyCode = Keys.Delete Then
            blok_menu_enable(TreeView1.SelectedNode.Text)
            If TreeView1.SelectedNode.Text.StartsWith("PB") Or TreeView1.SelectedNode.Text.StartsWith("FB") Then
                DeleteToolStripMenuItem1.PerformClick()
            End If
            If TreeView1.SelectedNode.Text.StartsWith("DB") Then
                ToolStripMenuItem5.PerformClick()
            End If
        End If
        ' Set last, so the Ctrl press itself triggers nothing; the letter pressed next while Ctrl
        ' is still down does.
        If e.KeyCode = Keys.ControlKey Then
            controlkey_blok = True
        End If
    End Sub
    Private Sub TreeView1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseUp
        Dim blok_str As String
        ' A right-click on empty space makes GetNodeAt return Nothing, and no menu is opened then.
        On Error Resume Next
        ' Any mouse release in the tree drops the selection in data_bloklar.
        data_bloklar.ClearSelection()
        If e.Button = MouseButtons.Right Then
            ' TreeView does not select a node on right-click by itself, and every menu below acts
            ' on SelectedNode, so the node under the pointer is selected here.
            TreeView1.SelectedNode = TreeView1.GetNodeAt(e.X, e.Y)
            If TreeView1.SelectedNode Is Nothing Then Exit Sub
            blok_str = TreeView1.SelectedNode.Text

            If TreeView1.SelectedNode.Level = 3 Then 'Fb in altında 8 adet input output eklemek için
                ' Caps the entries under an FB at eight: with 7 siblings Insert is enabled, with 8
                ' it is disabled.
                If TreeView1.SelectedNode.Parent.Nodes.Count < 8 Then InsertToolStripMenuItem2.Enabled = True Else InsertToolStripMenuItem2.Enabled = False
                FBContextMenuStrip.Show(Control.MousePosition)
                Exit Sub
            End If
            blok_menu_enable(blok_str)
            If blok_str = "StartUp Block" Or blok_str = "ShutDown Block" Or blok_str = "Main Block" Or blok_str = "Interrupt" Then
                Blok.Show(Control.MousePosition)
            End If
            If blok_str = "Program Block" Or blok_str = "Function Block" Then
                Yeni.Show(Control.MousePosition)
            End If
            If blok_str = "Data Block" Then
                Yeni.Show(Control.MousePosition)
            End If
            ' Blok is shared by PB, FB and the fixed blocks, so this item is hidden first and
            ' shown again only for an FB node with fewer than eight children.
            AddInputOutputToolStripMenuItem.Visible = False
            If blok_str.StartsWith("PB") Or blok_str.StartsWith("FB") Then
                Blok.Show(Control.MousePosition)

                If blok_str.StartsWith("FB") And TreeView1.SelectedNode.Nodes.Count < 8 Then AddInputOutputToolStripMenuItem.Visible = True
            End If
            If blok_str.StartsWith("DB") Then
                db_bloklar_menu.Show(Control.MousePosition)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Resets the paste items to disabled and the rename and symbol items to hidden, then turns
    ''' them back on per node category, so nothing carries over from the previous node. Edit actions
    ''' are enabled only while Status_On is visible, and paste also needs clipboard data in the
    ''' matching custom format.
    ''' </summary>
    Public Sub blok_menu_enable(ByVal str As String)
        Block_Paste.Enabled = False
        PasteToolStripMenuItem_.Enabled = False
        PasteToolStripMenuItem3.Enabled = False
        RenameToolStripMenuItem1.Visible = False
        BlockSymbolToolStripMenuItem.Visible = False

        ' The four fixed blocks can never be cut or deleted, only pasted into when the clipboard
        ' holds ladder block data.
        If str = "StartUp Block" Or str = "ShutDown Block" Or str = "Main Block" Or str = "Interrupt" Then
            CutToolStripMenuItem3.Enabled = False
            DeleteToolStripMenuItem1.Enabled = False
            ToolStripSeparator18.Visible = False
            If Clipboard.GetData("Ladder_Lad_Block") <> "" Then
                If Status_On.Visible = True Then
                    PasteToolStripMenuItem_.Enabled = True
                End If
            End If
        Else
            ' Every other name, category and DB nodes included, gets these two items from
            ' Status_On alone.
            ToolStripSeparator18.Visible = True
            If Status_On.Visible = True Then
                CutToolStripMenuItem3.Enabled = True
                DeleteToolStripMenuItem1.Enabled = True

            Else
                CutToolStripMenuItem3.Enabled = False
                DeleteToolStripMenuItem1.Enabled = False
            End If
        End If
        If str = "Program Block" Or str = "Function Block" Then
            If Clipboard.GetData("Ladder_Lad_Block") <> "" Then
                If Status_On.Visible = True Then
                    Block_Paste.Enabled = True
                End If
            End If
        End If
        If str = "Data Block" Then
            If Clipboard.GetData("Ladder_DB_Block") <> "" Then
                If Status_On.Visible = True Then
                    Block_Paste.Enabled = True
                End If
            End If
        End If
        If Mid(str, 1, 2) = "PB" Or Mid(str, 1, 2) = "FB" Then
            If Clipboard.GetData("Ladder_Lad_Block") <> "" Then
                If Status_On.Visible = True Then
                    PasteToolStripMenuItem_.Enabled = True
                End If
            End If

            If Status_On.Visible = True Then
                RenameToolStripMenuItem1.Visible = True
                BlockSymbolToolStripMenuItem.Visible = True
            End If
        End If
        If Mid(str, 1, 2) = "DB" Then
            ' Any DB name beginning with "DB 0" stays locked: cut, delete and rename are disabled
            ' whatever the status, and paste stays off from the reset above.
            If str.StartsWith("DB 0") Then
                CutToolStripMenuItem2.Enabled = False
                ToolStripMenuItem5.Enabled = False
                RenameToolStripMenuItem.Enabled = False
            Else
                If Clipboard.GetData("Ladder_DB_Block") <> "" Then
                    If Status_On.Visible = True Then PasteToolStripMenuItem3.Enabled = True
                End If
                If Status_On.Visible = True Then
                    CutToolStripMenuItem2.Enabled = True
                    ToolStripMenuItem5.Enabled = True
                    RenameToolStripMenuItem.Enabled = True

                Else
                    CutToolStripMenuItem2.Enabled = False
                    ToolStripMenuItem5.Enabled = False
                    RenameToolStripMenuItem.Enabled = False
                End If
            End If
        End If
        ' Set for every node; whether the item is shown is decided in TreeView1_MouseUp.
        If Status_On.Visible = True Then
            AddInputOutputToolStripMenuItem.Enabled = True
        Else
            AddInputOutputToolStripMenuItem.Enabled = False
        End If
    End Sub

    Private Sub TreeView1_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseDoubleClick

        ' Makes the double-clicked node the selected one before treeviewdoubleclik runs, the same
        ' routine the Enter key calls.
        TreeView1.SelectedNode = e.Node

        treeviewdoubleclik()

    End Sub
End Class
