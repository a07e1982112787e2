' Maps a controller model name to its memory size, type code and function-table size, and routes
' help requests from toolbar buttons, menus and F1 to a compiled help page. Every help path first
' sets the shared help_komut field and then calls GetHelpPage, which reads it. The grid-style
' combo resizes the main ladder grid and each network grid together. GetRowHeight gives the inner
' cell height under either style. TempPrmCheck and TempValueCheck test whether a parameter's
' declared type (X, B, W or D) matches a literal, a temporary variable or an address.
Imports System.Management
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes three shared fields for a recognised model name. PLC_FUNC_SIZE is 256 in every case.
    ''' Memory size is 131072 for the first case and 32768 for the 100, 101, 102 and ONE families;
    ''' all others get 117760. Type codes run 1–23 for CPUs and 50–55 for HMI models. A name
    ''' matching no case leaves all three fields unchanged.
    ''' </summary>
    Public Sub GetPlcTipVerInfo(ByVal name As String)
        Select Case name
            Case "Raspberry Pi (SC-00808-00)"
                AnaSayfa.plc_mem_size = 131072
                AnaSayfa.plc_tip = 1
                AnaSayfa.PLC_FUNC_SIZE = 256
            Case "STM 407 (SC-03210-80)"
                AnaSayfa.plc_mem_size = 117760
                AnaSayfa.plc_tip = 2
                AnaSayfa.PLC_FUNC_SIZE = 256
            Case "CPU 100 (SC-10808-00)"
                AnaSayfa.plc_mem_size = 32768
                AnaSayfa.plc_tip = 3
                AnaSayfa.PLC_FUNC_SIZE = 256
            Case "CPU 100F (SC-10808-20)"
                AnaSayfa.plc_mem_size = 32768
                AnaSayfa.plc_tip = 4
                AnaSayfa.PLC_FUNC_SIZE = 256
            Case "CPU 100R (SC-10808-40)"
                AnaSayfa.plc_mem_size = 32768
                AnaSayfa.plc_tip = 5
                AnaSayfa.PLC_FUNC_SIZE = 256
            Case "CPU 101 (SC-11410-00)"
                AnaSayfa.plc_mem_size = 32768
                AnaSayfa.plc_tip = 6
                AnaSayfa.PLC_FUNC_SIZE = 256
            Case "CPU 101F (SC-11410-20)"
                AnaSayfa.plc_mem_size = 32768
                AnaSayfa.plc_tip = 7
                AnaSayfa.PLC_FUNC_SIZE = 256
            Case "CPU 101R (SC-11410-40)"
                AnaSayfa.plc_mem_size = 32768
                AnaSayfa.plc_tip = 8
                AnaSayfa.PLC_FUNC_SIZE = 256
            Case "CPU 102 (SC-11210-00)"
                AnaSayfa.plc_mem_size = 32768
                AnaSayfa.plc_tip = 9
                AnaSayfa.PLC_FUNC_SIZE = 256
            Case "CPU 102F (SC-11210-20)"
                AnaSayfa.plc_mem_size = 32768
                AnaSayfa.plc_tip = 10
                AnaSayfa.PLC_FUNC_SIZE = 256
            Case "CPU 102R (SC-11210-40)"
                AnaSayfa.plc_mem_size = 32768
                AnaSayfa.plc_tip = 11
                AnaSayfa.PLC_FUNC_SIZE = 256
            Case "CPU 200 (SC-20808-00)"
                AnaSayfa.plc_mem_size = 117760
                AnaSayfa.plc_tip = 12
                AnaSayfa.PLC_FUNC_SIZE = 256
            Case "CPU 200F (SC-20808-20)"
                AnaSayfa.plc_mem_size = 117760
                AnaSayfa.plc_tip = 13
                AnaSayfa.PLC_FUNC_SIZE = 256
            Case "CPU 200R (SC-20808-40)"
                AnaSayfa.plc_mem_size = 117760
                AnaSayfa.plc_tip = 14
                AnaSayfa.PLC_FUNC_SIZE = 256
            Case "CPU 201 (SC-21410-00)"
                AnaSayfa.plc_mem_size = 117760
                AnaSayfa.plc_tip = 15
                AnaSayfa.PLC_FUNC_SIZE = 256
            Case "CPU 201F (SC-21410-20)"
                AnaSayfa.plc_mem_size = 117760
                AnaSayfa.plc_tip = 16
                AnaSayfa.PLC_FUNC_SIZE = 256
            Case "CPU 201R (SC-21410-40)"
                AnaSayfa.plc_mem_size = 117760
                AnaSayfa.plc_tip = 17
                AnaSayfa.PLC_FUNC_SIZE = 256
            Case "CPU 202 (SC-21210-00)"
                AnaSayfa.plc_mem_size = 117760
                AnaSayfa.plc_tip = 18
                AnaSayfa.PLC_FUNC_SIZE = 256
            Case "CPU 202F (SC-21210-20)"
                AnaSayfa.plc_mem_size = 117760
                AnaSayfa.plc_tip = 19
                AnaSayfa.PLC_FUNC_SIZE = 256
            Case "CPU 202R (SC-21210-40)"
                AnaSayfa.plc_mem_size = 117760
                AnaSayfa.plc_tip = 20
                AnaSayfa.PLC_FUNC_SIZE = 256
            Case "CPU ZERO (SC-03210-00)"
                AnaSayfa.plc_mem_size = 117760
                AnaSayfa.plc_tip = 21
                AnaSayfa.PLC_FUNC_SIZE = 256
            Case "CPU ONE (SC-00604-00)"
                AnaSayfa.plc_mem_size = 32768
                AnaSayfa.plc_tip = 22
                AnaSayfa.PLC_FUNC_SIZE = 256
            Case "CPU 301 (SC-31410-00)"
                AnaSayfa.plc_mem_size = 117760
                AnaSayfa.plc_tip = 23
                AnaSayfa.PLC_FUNC_SIZE = 256
            Case "HMI Basic L0 (xB-xxxxxx-0x)"
                AnaSayfa.plc_mem_size = 117760
                AnaSayfa.plc_tip = 50
                AnaSayfa.PLC_FUNC_SIZE = 256

            Case "HMI Basic L1 (xB-xxxxxx-1x)"
                AnaSayfa.plc_mem_size = 117760
                AnaSayfa.plc_tip = 51
                AnaSayfa.PLC_FUNC_SIZE = 256

            Case "HMI Basic L2 (xB-xxxxxx-2x)"
                AnaSayfa.plc_mem_size = 117760
                AnaSayfa.plc_tip = 52
                AnaSayfa.PLC_FUNC_SIZE = 256

            Case "HMI Plus L0 (xP-xxxxxx-0x)"
                AnaSayfa.plc_mem_size = 117760
                AnaSayfa.plc_tip = 53
                AnaSayfa.PLC_FUNC_SIZE = 256

            Case "HMI Plus L1 (xP-xxxxxx-1x)"
                AnaSayfa.plc_mem_size = 117760
                AnaSayfa.plc_tip = 54
                AnaSayfa.PLC_FUNC_SIZE = 256

            Case "HMI Plus L2 (xP-xxxxxx-2x)"
                AnaSayfa.plc_mem_size = 117760
                AnaSayfa.plc_tip = 55
                AnaSayfa.PLC_FUNC_SIZE = 256
        End Select
    End Sub
    ''' <summary>
    ''' Hides the inline variable/status editors and clears the status box Tag before showing the
    ''' splash form, so no edit stays open behind it.
    ''' </summary>
    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        Me.SetVariableTextBox.Visible = False
        Me.StatusSetTextBox.Visible = False
        StatusSetTextBox.Tag = ""
        Me.StatusSetTypeCombo.Visible = False
        My.Forms.SplashScreen1.Show()
    End Sub
    ''' <summary>
    ''' Gives the usable row height under the current border style. With Single borders, one pixel
    ''' is taken off, so a 75-pixel row yields 74, the same as a borderless 74-pixel row.
    ''' </summary>
    Public Function GetRowHeight(ByVal r As Integer)
        If DataGridView4.CellBorderStyle = DataGridViewCellBorderStyle.None Then
            Return DataGridView4.Rows(r).Height
        Else
            Return DataGridView4.Rows(r).Height - 1
        End If
    End Function
    ''' <summary>
    ''' Index 0 means borderless cells at 150x74; any other index means single borders at 151x75.
    ''' The extra pixel keeps the inner cell size equal, which GetRowHeight depends on.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        If ToolStripComboBox1.SelectedIndex = 0 Then
            DataGridView4.CellBorderStyle = DataGridViewCellBorderStyle.None
            Dim i As Integer
            ' Assumes DataGridView4 has at least 16 columns and 16 rows; fewer would throw on the
            ' indexer.
            For i = 0 To 15
                DataGridView4.Columns(i).Width = 150
                DataGridView4.Rows(i).Height = 74
            Next
            ' Starts at index 2, so the first two LadderPanel children are never restyled.
            ' Matching by full type name means only plain DataGridView instances are touched, not
            ' subclasses.
            For i = 2 To LadderPanel.Controls.Count - 1
                If LadderPanel.Controls(i).GetType().ToString() = "System.Windows.Forms.DataGridView" Then
                    Dim network_datagrid As DataGridView = LadderPanel.Controls(i)
                    network_datagrid.CellBorderStyle = DataGridViewCellBorderStyle.None
                    Dim c, k As Integer
                    ' Column widths are set inside the row loop, so a network grid with no rows
                    ' keeps its old column widths.
                    For c = 0 To network_datagrid.RowCount - 1
                        For k = 0 To network_datagrid.ColumnCount - 1
                            network_datagrid.Columns(k).Width = 150
                            network_datagrid.Rows(c).Height = 74
                        Next
                    Next
                End If
            Next
        Else
            DataGridView4.CellBorderStyle = DataGridViewCellBorderStyle.Single
            Dim i As Integer
            For i = 0 To 15
                DataGridView4.Columns(i).Width = 151
                DataGridView4.Rows(i).Height = 75
            Next
            For i = 2 To LadderPanel.Controls.Count - 1
                If LadderPanel.Controls(i).GetType().ToString() = "System.Windows.Forms.DataGridView" Then
                    Dim network_datagrid As DataGridView = LadderPanel.Controls(i)
                    network_datagrid.CellBorderStyle = DataGridViewCellBorderStyle.Single
                    Dim c, k As Integer
                    For c = 0 To network_datagrid.RowCount - 1
                        For k = 0 To network_datagrid.ColumnCount - 1
                            network_datagrid.Columns(k).Width = 151
                            network_datagrid.Rows(c).Height = 75
                        Next
                    Next
                End If
            Next
        End If
        ' During startup the layout is applied, but the choice is not stored and nothing is
        ' rebuilt. Afterwards, the saved GridStil is updated before reload and CreateOtherNetwork
        ' redraw the networks.
        If Not StartUpComplate Then Exit Sub
        GridStil = ToolStripComboBox1.SelectedIndex
        reload()
        CreateOtherNetwork()
    End Sub
    ''' <summary>
    ''' Reads the topic from help_komut, so callers must set it first. The page path inside the .chm
    ''' is "Desktop\n\&lt;topic&gt;.html".
    ''' </summary>
    Friend Sub GetHelpPage()
        ' Any error while building the topic or opening the help file is passed over, so the
        ' calling UI handler never sees an exception.
        On Error Resume Next
        ' Angle brackets cannot appear in Windows file names, so comparison topics are turned into
        ' letters before forming the page name.
        help_komut = help_komut.Replace(">", "B")
        help_komut = help_komut.Replace("<", "K")
        If help_komut = "PID_STEP" Then
            help_komut = "PID_S"
        End If
        ' LanguagesCombo index 0 opens HelpEn.chm; any other index opens HelpTr.chm.
        If LanguagesCombo.SelectedIndex = 0 Then
            Help.ShowHelp(Me, "HelpEn.chm", "Desktop\n\" & help_komut & ".html")
        Else
            Help.ShowHelp(Me, "HelpTr.chm", "Desktop\n\" & help_komut & ".html")
        End If
    End Sub
    ''' <summary>
    ''' Closes any open inline editor, as the splash button does, then shows the general "Overview"
    ''' topic.
    ''' </summary>
    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        Me.SetVariableTextBox.Visible = False
        Me.StatusSetTextBox.Visible = False
        StatusSetTextBox.Tag = ""
        Me.StatusSetTypeCombo.Visible = False
        help_komut = "Overview"
        GetHelpPage()
    End Sub
    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click
        Dim update As String
        ' Chooses the topic from the first two characters of the selected tree node. "Pr" and "Fu"
        ' share the ladder-block page, "Da" maps to the data-block page, and any other node uses
        ' its full text as the topic name.
        Select Case Mid(TreeView1.SelectedNode.Text, 1, 2)
            Case "Pr", "Fu"
                update = "Ladder Block"
            Case "Da"
                update = "Data Block"
            Case Else
                update = TreeView1.SelectedNode.Text
        End Select
        help_komut = update
        GetHelpPage()
    End Sub

    Private Sub HelpToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem3.Click
        ' Parses the grid cell at the current row/col and relies on string_çöz leaving the
        ' instruction name in komut. An empty komut falls back to the "Instructions" index page.
        string_çöz(True, DataGridView5.Rows(row).Cells(col).Value)
        If komut <> "" Then
            help_komut = komut
        Else
            help_komut = "Instructions"
        End If
        GetHelpPage()
    End Sub
    Private Sub HelpToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem4.Click
        help_komut = "Ladder Block"
        GetHelpPage()
    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key press keeps Enter from reaching the text box itself.
            e.SuppressKeyPress = True
        End If
        If e.KeyCode = Keys.F1 Then
            ' F1 opens the data-block page while data_bloklar is visible, and the ladder-block
            ' page otherwise.
            If Me.data_bloklar.Visible Then
                help_komut = "Data Block"
            Else
                help_komut = "Ladder Block"
            End If
            GetHelpPage()
        End If
    End Sub
    ''' <summary>
    ''' Checks whether RecPrm fits the type letter of FbBlockPrm, whose first space-separated token
    ''' looks like "name.T". For example, "Temp1.W foo" gives prms(1) = "W". A token with no dot
    ''' makes prms(1) throw, and the outer Catch turns that into False, as it does for any other
    ''' exception here.
    ''' </summary>
    Public Function TempPrmCheck(ByVal RecPrm As String, ByVal FbBlockPrm As String, BlokName As String)
        Try
            Dim prms() As String = Split(FbBlockPrm, " ")
            prms = Split(prms(0), ".")
            'DİRECT Adres kontrolu
            If RecPrm <> "" Then
                ' Literal values are checked by range or format: X accepts only true/false (any
                ' case); B accepts -128 to 255; W accepts -32768 to 65535. A type letter outside
                ' X/B/W/D drops out of the Select and reaches the final Return True.
                If IsNumeric(RecPrm) Or RecPrm = "True" Or RecPrm = "False" Then
                    Select Case prms(1)
                        Case "X"
                            Try
                                If RecPrm.ToUpper = "TRUE" Or RecPrm.ToUpper = "FALSE" Then
                                    Return True
                                Else
                                    Return False
                                End If
                            Catch ex As Exception
                                Return False
                            End Try
                        Case "B"
                            If CDbl(RecPrm) > 255 Or CDbl(RecPrm) < -128 Then
                                Return False
                            Else
                                Return True
                            End If
                        Case "W"
                            If CDbl(RecPrm) > 65535 Or CDbl(RecPrm) < -32768 Then
                                Return False
                            Else
                                Return True
                            End If
                        Case "D"
                            Dim i As Integer
                            ' For D, a decimal separator (AyracSayı) or an exponent mark sends the
                            ' value through Single conversion. A failed conversion throws to the
                            ' outer Catch and returns False. Otherwise Integer is tried, then
                            ' UInteger: "-5" passes as Integer, and "3000000000" fails Integer but
                            ' passes UInteger.
                            For i = 1 To RecPrm.Length
                                If AyracSayı = Mid(RecPrm, i, 1) Or "E" = Mid(RecPrm, i, 1) Or "e" = Mid(RecPrm, i, 1) Then
                                    Dim d As Single
                                    d = RecPrm
                                    Return True
                                End If
                            Next i
                            Try
                                i = RecPrm
                                Return True
                            Catch ex As Exception
                                Try
                                    Dim d As UInteger
                                    d = RecPrm
                                    Return True
                                Catch ex2 As Exception
                                    Return False
                                End Try
                            End Try
                    End Select
                Else
                    ' Looks under the sixth child of the root node for the block named BlokName,
                    ' then for a child whose text begins with RecPrm. Because this is a prefix
                    ' match, the first such child decides. It passes only if its type letter
                    ' equals the parameter's; if no child is found, the result is False.
                    If RecPrm.StartsWith("Temp") Then
                        Dim j, k As Integer
                        For j = 0 To TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1
                            If TreeView1.Nodes(0).Nodes(5).Nodes(j).Text.StartsWith(BlokName & " ") Then
                                For k = 0 To TreeView1.Nodes(0).Nodes(5).Nodes(j).Nodes.Count - 1
                                    If TreeView1.Nodes(0).Nodes(5).Nodes(j).Nodes(k).Text.StartsWith(RecPrm) Then
                                        Dim prms2() As String = Split(TreeView1.Nodes(0).Nodes(5).Nodes(j).Nodes(k).Text, " ")
                                        prms2 = Split(prms2(0), ".")
                                        If prms(1) = prms2(1) Then
                                            Return True
                                        Else
                                            Return False
                                        End If
                                    End If
                                Next
                            End If
                        Next
                        Return False
                    End If
                    ' Other operands are judged by adr_boy's result: X needs 0, B needs 1, W needs
                    ' 2 and D needs 4.
                    Dim adr As Integer = adr_boy(RecPrm)
                    Select Case prms(1)
                        Case "X"
                            If adr = 0 Then
                                Return True
                            Else
                                Return False
                            End If
                        Case "B"
                            If adr = 1 Then
                                Return True
                            Else
                                Return False
                            End If
                        Case "W"
                            If adr = 2 Then
                                Return True
                            Else
                                Return False
                            End If
                        Case "D"
                            If adr = 4 Then
                                Return True
                            Else
                                Return False
                            End If
                    End Select
                End If
            Else
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        Me.SetVariableTextBox.Visible = False
        ' Shows message 76 and returns focus to the main grid when Derlet reports failure.
        If Derlet() = False Then
            MsgBox(AnaSayfa.mesaj(76))
            DataGridView4.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Finds the first PrmList entry beginning with RecPrm, then checks that the ".T" right after
    ''' the name matches [Type]. "BWD" accepts B, W or D. Example: PrmList {"Temp1.W a", "Temp2.X
    ''' b", ""} with RecPrm "Temp1" and Type "BWD" gives i = 0, which matches ".W" and returns True.
    ''' </summary>
    Function TempValueCheck(ByVal [Type] As String, ByVal RecPrm As String, ByVal PrmList() As String)
        Dim i As Integer = 0
        ' The last element is never searched. When no entry matches, the loop ends with i =
        ' Length-1, which fails the next test. An array of zero or one elements also returns False
        ' there, because i stays 0 and exceeds Length-2.
        For i = 0 To PrmList.Length - 2
            If PrmList(i).StartsWith(RecPrm) Then
                Exit For
            End If
        Next
        If i > PrmList.Length - 2 Then Return False
        Select Case [Type]
            Case "X"
                If PrmList(i).StartsWith(RecPrm & ".X") Then Return True
            Case "B"
                If PrmList(i).StartsWith(RecPrm & ".B") Then Return True
            Case "W"
                If PrmList(i).StartsWith(RecPrm & ".W") Then Return True
            Case "D"
                If PrmList(i).StartsWith(RecPrm & ".D") Then Return True
            Case "BWD"
                If PrmList(i).StartsWith(RecPrm & ".B") Then Return True
                If PrmList(i).StartsWith(RecPrm & ".W") Then Return True
                If PrmList(i).StartsWith(RecPrm & ".D") Then Return True
        End Select
        ' An unknown [Type] or a type mismatch both reach this False.
        Return False
    End Function

End Class
