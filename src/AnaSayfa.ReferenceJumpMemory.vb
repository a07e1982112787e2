' Handles navigation and housekeeping on the main form. Double-clicking a row of the reference
' grid parses its network, row and column text, selects the matching tree node and ladder cell,
' reruns the usage search for that instruction and scrolls the ladder panel so the cell is
' centred. Other handlers hide the inline status and variable editors when toolbars or the
' teaching window are used. A timer calls MemoryManagement.FlushMemory to force garbage collection
' and trim the working set. PanelEx is a panel that keeps its scroll position when a child control
' takes focus.
Imports System.IO.Ports
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Net.Sockets
Imports Renci.SshNet
Imports Renci.SshNet.Common


Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    Private Sub ReferansDTGrid_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles ReferansDTGrid.CellMouseDoubleClick
        ' Any error before the scrolling section jumps to L1 and ends the handler silently.
        On Error GoTo L1

        If e.RowIndex = -1 Then
            Exit Sub
        End If
        If e.ColumnIndex = 1 Then
            Exit Sub
        End If

        If TextBox2.Text.StartsWith("DB") Then
            db_gotur()
        Else
            net_gotur()
        End If

        Dim treestr As String
        Dim rctnl As Rectangle
        Dim kolon As Integer
        Dim rwo, rwi As Integer

        Dim i As Integer

        Dim doublcellval As String, dblkol0 As String
        Dim newText As String = ""

        ' Columns 0 and 3 of the clicked row are saved because the usage search at the end
        ' rebuilds the grid, and these values are used to reselect the same row afterwards.
        dblkol0 = ReferansDTGrid.Rows(e.RowIndex).Cells(0).Value
        doublcellval = ReferansDTGrid.Rows(e.RowIndex).Cells(3).Value

        DataOrLadder(False)                    'LadderPanel'da pozisyon bulmak için
        TabControl1.SelectedIndex = 0

        Dim splitstr() As String


        rwo = ReferansDTGrid.CurrentCellAddress.Y
        treestr = ReferansDTGrid.Rows(rwo).Cells(2).Value
        ' Keeps only the text before " '", e.g. "0.0 'txt'" gives "0.0", the prefix searched for
        ' in the tree.
        splitstr = Split(treestr, " '") ' "0.0 'txt'"
        treestr = splitstr(0)


        newText = ReferansDTGrid.Rows(rwo).Cells(3).Value


        '--network number treeview ardından gelinen ladder networkin bulunması-----------
        For i = 1 To newText.Length
            ' Column 3 holds 1-based network, row and column numbers. For "3:R5C2" the colon is at
            ' 2, so net_no = 3 - 1 = 2, the zero-based tab index.
            If Mid(newText, i, 1) = ":" Then
                net_no = Mid(newText, 1, i - 1) - 1
                Exit For
            End If
        Next
        ' Row digits start two characters after the colon, skipping the single character that
        ' follows it (position 4 in "3:R5C2").
        Dim sifirla As Integer = i + 2 ' content satır no
        '--------------------------------------------------------------

        net_götür_close = True
        TabControl2.SelectedIndex = net_no

        For i = 2 To newText.Length
            If Mid(newText, i, 1) = "C" Then   ' kaçıncı ladder satırı
                ' For "3:R5C2" the C is at 5, so rwi = "5" - 1 = 4, and kolon then takes
                ' everything after the C, "2" - 1 = 1.
                rwi = Mid(newText, sifirla, i - sifirla) - 1
                Exit For
            End If
        Next
        sifirla = i + 1 'column no

        kolon = Mid(newText, sifirla, newText.Length - sifirla + 1) - 1



        Dim mnu As Integer
        Dim mno As Integer

        ' Only the root's children and their direct children are searched. If no node text starts
        ' with the prefix, the handler exits without moving the ladder cell.
        For mnu = 0 To TreeView1.Nodes(0).Nodes.Count - 1
            If TreeView1.Nodes(0).Nodes(mnu).Text.StartsWith(treestr) Then
                TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(mnu)
                GoTo go2
            Else
                If TreeView1.Nodes(0).Nodes(mnu).Nodes.Count <> 0 Then
                    For mno = 0 To TreeView1.Nodes(0).Nodes(mnu).Nodes.Count - 1

                        If TreeView1.Nodes(0).Nodes(mnu).Nodes(mno).Text.StartsWith(treestr) Then
                            TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(mnu).Nodes(mno)
                            GoTo go2
                        End If
                    Next
                End If
            End If
        Next
        Exit Sub
go2:
        '----------------------------------------------------------

        BlokGetSelectedIns = True

        DataGridView4.CurrentCell = DataGridView4.Item(kolon, rwi)
        reload()
        DataGridView4.Focus()

        BlokGetSelectedIns = False

        ' DataGridView5 is read at the same row and column as the current ladder cell. A non-empty
        ' value starts a new usage search, and an empty one clears the reference grid.
        If DataGridView5.Rows(DataGridView4.CurrentCell.RowIndex).Cells(DataGridView4.CurrentCell.ColumnIndex).Value <> "" Then

            GetUsageForSelectedInstruction(DataGridView5.Rows(DataGridView4.CurrentCell.RowIndex).Cells(DataGridView4.CurrentCell.ColumnIndex).Value)
        Else
            ReferansDTGrid.Rows.Clear()
        End If

        '---------------Rung görünümü 1.ci satıra kayar-----------------
        On Error Resume Next
        ' From here errors are skipped, so a failed scroll still lets the row be reselected.
        rctnl = DataGridView4.GetCellDisplayRectangle(kolon, rwi, True)
        ' Centres the cell in SplitContainer6.Panel2. E.g. value 100, grid top 20, cell Y 500 and
        ' panel height 400 give 100 + 20 + 500 - 200 = 420, which is then clamped to the scroll
        ' bar's minimum and maximum.
        LadderPanel.VerticalScroll.Value = Math.Max(LadderPanel.VerticalScroll.Minimum, Math.Min(LadderPanel.VerticalScroll.Maximum, CInt(LadderPanel.VerticalScroll.Value + (DataGridView4.Top + rctnl.Location.Y - (SplitContainer6.Panel2.Height / 2)))))

        ' Makes current again the row whose columns 0 and 3 equal the saved values. If several
        ' rows match, the last one wins.
        For grito As Integer = 0 To ReferansDTGrid.RowCount - 1
            If dblkol0 = ReferansDTGrid.Rows(grito).Cells(0).Value Then
                If doublcellval = ReferansDTGrid.Rows(grito).Cells(3).Value Then
                    ReferansDTGrid.CurrentCell = ReferansDTGrid.Rows(grito).Cells(0)
                End If
            End If
        Next

L1:

    End Sub

    Private Sub TeachingButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TeachingButton.Click
        StatusSetTextBox.Visible = False
        StatusSetTypeCombo.Visible = False
        SetVariableTextBox.Visible = False
        Teaching.Show()
    End Sub

    Private Sub ToolStripDropDownButton1_DropDownOpened(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripDropDownButton1.DropDownOpened
        SetVariableTextBox.Visible = False
    End Sub

    Private Sub ToolStrip1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStrip1.MouseClick
        StatusSetTextBox.Visible = False
        StatusSetTypeCombo.Visible = False
        SetVariableTextBox.Visible = False
    End Sub

    Private Sub MemoryTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MemoryTimer.Tick
        MemoryManagement.FlushMemory()
    End Sub

    Public Class PanelEx
        Inherits Panel
        ''' <summary>
        ''' Returning the current position stops the panel from scrolling a child into view when it
        ''' gets focus, so the ladder view stays where it was.
        ''' </summary>
        Protected Overrides Function ScrollToControl(activeControl As Control) As Point
            Return Me.AutoScrollPosition
        End Function
    End Class

    Public Delegate Sub TcpRcv()
End Class

Public Class MemoryManagement
    Private Declare Function SetProcessWorkingSetSize Lib "kernel32.dll" (ByVal process As IntPtr, ByVal minimumWorkingSetSize As Integer, ByVal maximumWorkingSetSize As Integer) As Integer
    Public Shared Sub FlushMemory()
        'Flushes the current process Ram.
        On Error Resume Next
        ' Collects, waits for finalizers, then collects again so objects released by those
        ' finalizers are freed in the same call.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            ' Passing -1 for both sizes asks Windows to trim the process working set. This is only
            ' done on NT-based platforms, and any failure is ignored.
            SetProcessWorkingSetSize(System.Diagnostics.Process.GetCurrentProcess.Handle, -1, -1)
        End If
    End Sub
End Class
