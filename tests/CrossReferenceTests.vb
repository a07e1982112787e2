''' <summary>The Reference tab: the operands of the program in a tree, found by address, mapped by area, and a use jumped to in the ladder.</summary>
Public Class CrossReferenceTests

    ''' <summary>The uses listed in DataGridView2: operand, block, place, instruction.</summary>
    Private Shared Function Listed(main As ZenneLio.AnaSayfa) As String()
        Return Ui(Function() main.DataGridView2.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value)))).ToArray())
    End Function

    ''' <summary>A cell of the usage map clicked.</summary>
    Private Shared Sub MapClick(main As ZenneLio.AnaSayfa, row As Integer, col As Integer)
        Raise(main.DataGridView7, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(col, row, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
    End Sub

    <Fact>
    Public Sub AUseIsFoundMappedAndJumpedToInTheLadder()
        NewProject("CPU 201 (SC-21410-00)")
        Dim main = Program()
        ' A network taller than the ladder panel: I 0.1 on its first row, Q 3.4 on its last.
        For row = 0 To 7
            Put(main, row, 0, "NO", "I " & row & ".1")
        Next
        Put(main, 7, 1, "Q", "Q 3.4")
        Ui(Sub() main.TabControl1.SelectedIndex = 2)
        Assert.Equal({"Q 3.4 ''"}, Ui(Function() main.TreeView2.Nodes(4).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray()))
        ' The output map marks bit 4 of byte 3; a click on the mark lists its use.
        Ui(Sub() main.RadioButton2.Checked = True)
        Assert.Equal({"3,4"}, Ui(Function() main.DataGridView7.Rows.Cast(Of DataGridViewRow)().SelectMany(Function(r) r.Cells.Cast(Of DataGridViewCell)().Where(Function(c) CStr(c.Value) = "X").Select(Function(c) r.Index & "," & c.ColumnIndex)).ToArray()))
        MapClick(main, 3, 4)
        Assert.Equal({"Q 3.4|Main Block ''|1:R8C2|Q"}, Listed(main))
        Dim shown = Function(col As Integer, row As Integer) Ui(Function()
                                                                   Dim y = main.DataGridView4.Top + main.DataGridView4.GetCellDisplayRectangle(col, row, True).Y
                                                                   Return main.DataGridView4.CurrentCellAddress = New Point(col, row) AndAlso y >= 0 AndAlso y < main.LadderPanel.ClientSize.Height
                                                               End Function)
        ' A double click on a use opens the ladder with its cell current and in sight; the address is typed as the user likes.
        For Each use In {({"q 3,4", "Q 3.4|Main Block ''|1:R8C2|Q", "1", "7"}), ({"i0.1", "I 0.1|Main Block ''|1:R1C1|NO", "0", "0"})}
            Ui(Sub()
                   main.TabControl1.SelectedIndex = 2
                   main.TextBox4.Text = use(0)
               End Sub)
            Raise(main.TextBox4, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Assert.Equal({use(1)}, Listed(main))
            Ui(Sub() main.DataGridView2.CurrentCell = main.DataGridView2(0, 0))
            Raise(main.DataGridView2, "OnCellMouseDoubleClick", New DataGridViewCellMouseEventArgs(0, 0, 0, 0, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)))
            Assert.Equal(0, Ui(Function() main.TabControl1.SelectedIndex))
            Assert.True(shown(CInt(use(2)), CInt(use(3))), use(1) & " is not shown.")
        Next
    End Sub

    <Fact>
    Public Sub AClickOnAMarkedByteListsTheWordsAndDoubleWordsThatCoverIt()
        NewProject("CPU 201 (SC-21410-00)")
        Dim main = Program()
        Put(main, 0, 0, ">UI", "IW 0", "ID 0")
        Ui(Sub()
               main.TabControl1.SelectedIndex = 2
               main.RadioButton1.Checked = True
           End Sub)
        ' IW 0 marks bytes 0 and 1, ID 0 bytes 0 to 3; a click on any of them lists what covers it.
        For row = 0 To 3
            MapClick(main, row, 1)
            Assert.Equal(If(row < 2, {"IW 0", "ID 0"}, {"ID 0"}), Listed(main).Select(Function(use) use.Split("|"c)(0)))
        Next
    End Sub

End Class
