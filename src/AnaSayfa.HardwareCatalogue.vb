Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the description of the chosen catalogue item in Hard_TextBox. A module read from
    ''' Module\*.txt has it as its "Information::" field (the value of the file's Description line);
    ''' the CPUs, the Raspberry Pi and the HMIs have the texts CpuSelectDialog shows for them. Other
    ''' nodes leave the previous description, as there.
    ''' </summary>
    Private Sub Hard_TreeView_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Hard_TreeView.AfterSelect
        For Each modul As String In ExtensionModule
            Dim alan() As String = Split(modul, ";")
            If alan(1) = e.Node.Text Then
                For Each deger As String In alan
                    If deger.StartsWith("Information") Then Hard_TextBox.Text = Mid(deger, InStr(deger, "::") + 2)
                Next
                Exit Sub
            End If
        Next
        CpuSelectDialog.CpuAçıklamaYaz(e.Node.Text, Hard_TextBox)
    End Sub

    ''' <summary>
    ''' Selects the item under the mouse and opens Hard_Item; Add is offered for a module (the
    ''' leaves under the groups) while offline, Help always.
    ''' </summary>
    Private Sub Hard_TreeView_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Hard_TreeView.MouseUp
        If e.Button = MouseButtons.Right Then
            Dim oge As TreeNode = Hard_TreeView.GetNodeAt(e.X, e.Y)
            If oge Is Nothing Then Exit Sub
            Hard_TreeView.SelectedNode = oge
            AddToolStripMenuItem2.Enabled = oge.Level = 2 And Status_On.Visible
            Hard_Item.Show(MousePosition)
        End If
    End Sub

    ''' <summary>
    ''' Puts the chosen catalogue item into the rack slot at hrd_r, hrd_c, checked as a pasted
    ''' module is (PasteToolStripMenuItem2_Click): a catalogue module with free I/O addresses
    ''' (GetModuleString) and, as a pasted one, a Remote IO CPU numbered after those above it
    ''' (AdresYap), a CPU with its default settings (AddRaspberry, AddArmCpu). Then the slot's
    ''' picture is drawn.
    ''' </summary>
    Private Sub AddToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem2.Click
        Dim ad As String = Hard_TreeView.SelectedNode.Text
        If Modul_Insert_Kontrol(ad) = False Then Exit Sub
        If CheckModuleInsert(ad) Then Exit Sub
        If DataGridView10.Rows(hrd_r).Cells(hrd_c).Value <> "" Then
            If MsgBox(mesaj(104), MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        End If
        kaydedilmedi = True
        Dim modul As String = GetModuleString(ad)
        If modul <> "" Then
            DataGridView10.Rows(hrd_r).Cells(hrd_c).Value = AdresYap(modul)
        ElseIf ad = "Raspberry Pi (SC-00808-00)" Then
            AddRaspberry(ad)
        Else
            AddArmCpu(ad)
        End If
        make_picture()
    End Sub

End Class
