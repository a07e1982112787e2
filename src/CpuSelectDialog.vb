''' <summary>
''' A dialog for choosing a CPU or HMI model from a tree, showing the chosen model's description
''' beside it, and closing with OK only when a known model node is selected. Selecting a node passes
''' its text to the shared CpuAçıklamaYaz, which fills the text box with a message looked up by
''' index in AnaSayfa.mesaj. The OK button and a double-click on the tree both go through OkClick,
''' which checks the selected node's text against a fixed list before setting DialogResult to OK.
''' Button1 sets DialogResult to Cancel instead.
''' </summary>
Public Class CpuSelectDialog

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        OkClick()
    End Sub


    ''' <summary>
    ''' Validation compares the node's exact text with the listed model names. A category node such
    ''' as "Cpu" falls to Case Else and leaves Kontrol False, so the warning mesaj(214) appears and
    ''' the dialog stays open. For example, selecting "Cpu" shows its description mesaj(85), but
    ''' pressing OK on it is rejected.
    ''' </summary>
    Public Sub OkClick()
        ' With nothing selected the method returns without a message, and the dialog stays open.
        If Hard_TreeView.SelectedNode Is Nothing Then Exit Sub
        Dim Kontrol As Boolean = False
        Select Case Hard_TreeView.SelectedNode.Text
            ' Both Case branches set Kontrol to True, so splitting them into two lists has no
            ' effect on the result. These names must match the tree's node texts and the cases in
            ' CpuAçıklamaYaz character for character. A model added to the tree but not listed
            ' here can be described but never confirmed.
            Case "Raspberry Pi (SC-00808-00)", "STM 407 (SC-03210-80)", "CPU ZERO (SC-03210-00)", "CPU ONE (SC-00604-00)"
                Kontrol = True
            Case "CPU 100 (SC-10808-00)", _
                 "CPU 100F (SC-10808-20)", _
                 "CPU 100R (SC-10808-40)", _
                 "CPU 101 (SC-11410-00)", _
                 "CPU 101F (SC-11410-20)", _
                 "CPU 101R (SC-11410-40)", _
                 "CPU 102 (SC-11210-00)", _
                 "CPU 102F (SC-11210-20)", _
                 "CPU 102R (SC-11210-40)" _
                 , "CPU 200 (SC-20808-00)" _
                 , "CPU 200F (SC-20808-20)" _
                 , "CPU 200R (SC-20808-40)" _
                 , "CPU 201 (SC-21410-00)" _
                 , "CPU 201F (SC-21410-20)" _
                 , "CPU 201R (SC-21410-40)" _
                 , "CPU 202 (SC-21210-00)" _
                 , "CPU 202F (SC-21210-20)" _
                 , "CPU 202R (SC-21210-40)" _
                 , "CPU 301 (SC-31410-00)" _
                 , "HMI Basic L0 (xB-xxxxxx-0x)" _
                 , "HMI Basic L1 (xB-xxxxxx-1x)" _
                 , "HMI Basic L2 (xB-xxxxxx-2x)" _
                 , "HMI Plus L0 (xP-xxxxxx-0x)" _
                 , "HMI Plus L1 (xP-xxxxxx-1x)" _
                 , "HMI Plus L2 (xP-xxxxxx-2x)"
                Kontrol = True
                Exit Select
            Case Else
        End Select

        ' In a single-line If, statements joined by ":" all belong to the Then part. So Exit Sub
        ' runs only after the warning, and only when the text matched no listed model.
        If Kontrol = False Then MsgBox(AnaSayfa.mesaj(214)) : Exit Sub

        ' The result is set before Close, so the DialogResult the form is closed with is OK.
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub
    Private Sub Hard_TreeView_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Hard_TreeView.AfterSelect
        ' Any selected node's text is passed on, including category nodes. A text with no matching
        ' case leaves the box's previous contents unchanged.
        CpuAçıklamaYaz(Hard_TreeView.SelectedNode.Text, Hard_TextBox)
    End Sub

    ''' <summary>
    ''' Writes the description of a CPU node into the box; the main form's hardware catalogue shows the same texts.
    ''' </summary>
    Friend Shared Sub CpuAçıklamaYaz(ByVal node As String, ByVal Hard_TextBox As TextBox)
        ' Each known node text maps to one fixed message index, and the indices are not in list
        ' order: CPU ZERO and CPU ONE use 242 and 243, while the 100 and 200 series use 196 to
        ' 213. Case Else writes nothing, so an unknown text leaves the box as it was.
        Select Case node
            Case "Cpu"
                Hard_TextBox.Text = AnaSayfa.mesaj(85)
                Exit Select
            Case "Raspberry Pi (SC-00808-00)"
                Hard_TextBox.Text = AnaSayfa.mesaj(180)
                Exit Select
            Case "STM 407 (SC-03210-80)"
                Hard_TextBox.Text = AnaSayfa.mesaj(195)
                Exit Select
            Case "CPU ZERO (SC-03210-00)"
                Hard_TextBox.Text = AnaSayfa.mesaj(242)
                Exit Select
            Case "CPU ONE (SC-00604-00)"
                Hard_TextBox.Text = AnaSayfa.mesaj(243)
                Exit Select
            Case "CPU 100 (SC-10808-00)"
                Hard_TextBox.Text = AnaSayfa.mesaj(196)
                Exit Select
            Case "CPU 100F (SC-10808-20)"
                Hard_TextBox.Text = AnaSayfa.mesaj(197)
                Exit Select
            Case "CPU 100R (SC-10808-40)"
                Hard_TextBox.Text = AnaSayfa.mesaj(198)
                Exit Select
            Case "CPU 101 (SC-11410-00)"
                Hard_TextBox.Text = AnaSayfa.mesaj(199)
                Exit Select
            Case "CPU 101F (SC-11410-20)"
                Hard_TextBox.Text = AnaSayfa.mesaj(200)
                Exit Select
            Case "CPU 101R (SC-11410-40)"
                Hard_TextBox.Text = AnaSayfa.mesaj(201)
                Exit Select
            Case "CPU 102 (SC-11210-00)"
                Hard_TextBox.Text = AnaSayfa.mesaj(202)
                Exit Select
            Case "CPU 102F (SC-11210-20)"
                Hard_TextBox.Text = AnaSayfa.mesaj(203)
                Exit Select
            Case "CPU 102R (SC-11210-40)"
                Hard_TextBox.Text = AnaSayfa.mesaj(204)
                Exit Select
            Case "CPU 200 (SC-20808-00)"
                Hard_TextBox.Text = AnaSayfa.mesaj(205)
                Exit Select
            Case "CPU 200F (SC-20808-20)"
                Hard_TextBox.Text = AnaSayfa.mesaj(206)
                Exit Select
            Case "CPU 200R (SC-20808-40)"
                Hard_TextBox.Text = AnaSayfa.mesaj(207)
                Exit Select
            Case "CPU 201 (SC-21410-00)"
                Hard_TextBox.Text = AnaSayfa.mesaj(208)
                Exit Select
            Case "CPU 201F (SC-21410-20)"
                Hard_TextBox.Text = AnaSayfa.mesaj(209)
                Exit Select
            Case "CPU 201R (SC-21410-40)"
                Hard_TextBox.Text = AnaSayfa.mesaj(210)
                Exit Select
            Case "CPU 202 (SC-21210-00)"
                Hard_TextBox.Text = AnaSayfa.mesaj(211)
                Exit Select
            Case "CPU 202F (SC-21210-20)"
                Hard_TextBox.Text = AnaSayfa.mesaj(212)
                Exit Select
            Case "CPU 202R (SC-21210-40)"
                Hard_TextBox.Text = AnaSayfa.mesaj(213)
                Exit Select
            Case "CPU 301 (SC-31410-00)"
                Hard_TextBox.Text = AnaSayfa.mesaj(248)
                Exit Select
            Case "HMI Basic L0 (xB-xxxxxx-0x)"
                Hard_TextBox.Text = AnaSayfa.mesaj(249)
                Exit Select
            Case "HMI Basic L1 (xB-xxxxxx-1x)"
                Hard_TextBox.Text = AnaSayfa.mesaj(250)
                Exit Select
            Case "HMI Basic L2 (xB-xxxxxx-2x)"
                Hard_TextBox.Text = AnaSayfa.mesaj(251)
                Exit Select
            Case "HMI Plus L0 (xP-xxxxxx-0x)"
                Hard_TextBox.Text = AnaSayfa.mesaj(252)
                Exit Select
            Case "HMI Plus L1 (xP-xxxxxx-1x)"
                Hard_TextBox.Text = AnaSayfa.mesaj(253)
                Exit Select
            Case "HMI Plus L2 (xP-xxxxxx-2x)"
                Hard_TextBox.Text = AnaSayfa.mesaj(254)
                Exit Select
            Case Else
        End Select

    End Sub

    Private Sub CpuSelectDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AnaSayfa.LockWindowUpdate(0)
        ' Expanding every node on load makes all models visible without the user opening each
        ' branch.
        Hard_TreeView.ExpandAll()
    End Sub


    ''' <summary>
    ''' A double-click is a shortcut for OK and gets the same validation, so double-clicking a
    ''' category node shows the warning.
    ''' </summary>
    Private Sub Hard_TreeView_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Hard_TreeView.DoubleClick
        OkClick()
    End Sub

    ''' <summary>
    ''' Button1 acts as the cancel button. It closes the dialog with Cancel and no validation.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

End Class
