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
        Select Case e.Node.Text
            Case "Cpu" : Hard_TextBox.Text = mesaj(85)
            Case "Raspberry Pi (SC-00808-00)" : Hard_TextBox.Text = mesaj(180)
            Case "STM 407 (SC-03210-80)" : Hard_TextBox.Text = mesaj(195)
            Case "CPU ZERO (SC-03210-00)" : Hard_TextBox.Text = mesaj(242)
            Case "CPU ONE (SC-00604-00)" : Hard_TextBox.Text = mesaj(243)
            Case "CPU 100 (SC-10808-00)" : Hard_TextBox.Text = mesaj(196)
            Case "CPU 100F (SC-10808-20)" : Hard_TextBox.Text = mesaj(197)
            Case "CPU 100R (SC-10808-40)" : Hard_TextBox.Text = mesaj(198)
            Case "CPU 101 (SC-11410-00)" : Hard_TextBox.Text = mesaj(199)
            Case "CPU 101F (SC-11410-20)" : Hard_TextBox.Text = mesaj(200)
            Case "CPU 101R (SC-11410-40)" : Hard_TextBox.Text = mesaj(201)
            Case "CPU 102 (SC-11210-00)" : Hard_TextBox.Text = mesaj(202)
            Case "CPU 102F (SC-11210-20)" : Hard_TextBox.Text = mesaj(203)
            Case "CPU 102R (SC-11210-40)" : Hard_TextBox.Text = mesaj(204)
            Case "CPU 200 (SC-20808-00)" : Hard_TextBox.Text = mesaj(205)
            Case "CPU 200F (SC-20808-20)" : Hard_TextBox.Text = mesaj(206)
            Case "CPU 200R (SC-20808-40)" : Hard_TextBox.Text = mesaj(207)
            Case "CPU 201 (SC-21410-00)" : Hard_TextBox.Text = mesaj(208)
            Case "CPU 201F (SC-21410-20)" : Hard_TextBox.Text = mesaj(209)
            Case "CPU 201R (SC-21410-40)" : Hard_TextBox.Text = mesaj(210)
            Case "CPU 202 (SC-21210-00)" : Hard_TextBox.Text = mesaj(211)
            Case "CPU 202F (SC-21210-20)" : Hard_TextBox.Text = mesaj(212)
            Case "CPU 202R (SC-21210-40)" : Hard_TextBox.Text = mesaj(213)
            Case "CPU 301 (SC-31410-00)" : Hard_TextBox.Text = mesaj(248)
            Case "HMI Basic L0 (xB-xxxxxx-0x)" : Hard_TextBox.Text = mesaj(249)
            Case "HMI Basic L1 (xB-xxxxxx-1x)" : Hard_TextBox.Text = mesaj(250)
            Case "HMI Basic L2 (xB-xxxxxx-2x)" : Hard_TextBox.Text = mesaj(251)
            Case "HMI Plus L0 (xP-xxxxxx-0x)" : Hard_TextBox.Text = mesaj(252)
            Case "HMI Plus L1 (xP-xxxxxx-1x)" : Hard_TextBox.Text = mesaj(253)
            Case "HMI Plus L2 (xP-xxxxxx-2x)" : Hard_TextBox.Text = mesaj(254)
        End Select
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
    ''' (GetModuleString), a CPU with its default settings (AddRaspberry, AddArmCpu). Then the slot's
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
            DataGridView10.Rows(hrd_r).Cells(hrd_c).Value = modul
        ElseIf ad = "Raspberry Pi (SC-00808-00)" Then
            AddRaspberry(ad)
        Else
            AddArmCpu(ad)
        End If
        make_picture()
    End Sub

End Class
