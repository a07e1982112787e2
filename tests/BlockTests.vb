''' <summary>The blocks of the project tree, from its menus: new, rename, cut/copy/paste/delete and the block symbol.</summary>
Public Class BlockTests

    ''' <summary>A right click on a node of the project tree: the program selects (and opens) it and shows its menu, which the test closes again.</summary>
    Private Shared Sub RightClick(main As ZenneLio.AnaSayfa, node As String)
        Dim at = Ui(Function() FindNode(main.TreeView1.Nodes, node).Bounds.Location)
        Raise(main.TreeView1, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, at.X + 3, at.Y + 3, 0))
        Ui(Sub()
               main.Yeni.Close()
               main.Blok.Close()
               main.db_bloklar_menu.Close()
           End Sub)
    End Sub

    ''' <summary>The "New" item of a group's menu (Program Block, Function Block, Data Block).</summary>
    Private Shared Sub NewBlock(main As ZenneLio.AnaSayfa, group As String)
        RightClick(main, group)
        Ui(Sub() main.WewqeToolStripMenuItem.PerformClick())
    End Sub

    Private Shared Sub Open(main As ZenneLio.AnaSayfa, node As String)
        Raise(main.TreeView1, "OnNodeMouseDoubleClick", New TreeNodeMouseClickEventArgs(Ui(Function() FindNode(main.TreeView1.Nodes, node)), MouseButtons.Left, 2, 0, 0))
    End Sub

    Private Shared Function Nodes(main As ZenneLio.AnaSayfa, group As Integer) As String()
        Return Ui(Function() main.TreeView1.Nodes(0).Nodes(group).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
    End Function

    ''' <summary>Column 3 (the first cell of a network, the first line of a data block) of the block's rows in Bloklar.</summary>
    Private Shared Function FirstCells(main As ZenneLio.AnaSayfa, block As String) As String()
        Return Ui(Function() main.Bloklar.Rows.Cast(Of DataGridViewRow)().Where(Function(r) CStr(r.Cells(0).Value) = block).Select(Function(r) CStr(r.Cells(3).Value)).ToArray())
    End Function

    ''' <summary>The first cell of the network shown in the ladder editor.</summary>
    Private Shared Function Shown(main As ZenneLio.AnaSayfa) As String
        Return Ui(Function() CStr(main.DataGridView5.Rows(0).Cells(0).Value))
    End Function

    ''' <summary>Clicks a menu item that asks "... will be deleted. Are you sure?" and answers Yes.</summary>
    Private Shared Function Confirmed(main As ZenneLio.AnaSayfa, item As ToolStripMenuItem) As String
        Dim done = Begin(Sub() item.PerformClick())
        Dim text = Answer(DialogResult.Yes)
        Finish(done)
        Return text
    End Function

    ''' <summary>
    ''' A key pressed and released as Mono's message loop gets it from X, where an open menu takes the keys
    ''' before the control with the focus (raising the control's key events would miss that).
    ''' </summary>
    Private Shared Sub Press(control As Control, key As Keys)
        Dim msg = GetType(Control).Assembly.GetType("System.Windows.Forms.Msg")
        Dim post = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethod("PostMessage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static, Nothing, {GetType(IntPtr), msg, GetType(IntPtr), GetType(IntPtr)}, Nothing)
        For Each message In {&H100, &H101}
            post.Invoke(Nothing, {control.Handle, [Enum].ToObject(msg, message), New IntPtr(key), IntPtr.Zero})
        Next
    End Sub

    <Fact>
    Public Sub NewBlocksTakeTheFirstFreeNumberAndOpen()
        NewProject("CPU 201 (SC-21410-00)")
        Dim main = Program()
        NewBlock(main, "Program Block")
        NewBlock(main, "Program Block")
        Assert.Equal({"PB 0 ''", "PB 1 ''"}, Nodes(main, 4))
        Assert.Equal("PB 1 ''", Ui(Function() main.TextBox2.Text))
        NewBlock(main, "Function Block")
        Assert.Equal({"FB 0 ''"}, Nodes(main, 5))
        ' DB 0 is the system data block of every project.
        NewBlock(main, "Data Block")
        Assert.Equal({"DB 0 ''", "DB 1 ''"}, Nodes(main, 6))
        Assert.Equal({"DB 1 ''", "True"}, Ui(Function() {main.TextBox2.Text, CStr(main.data_bloklar.Visible)}))
        Assert.Equal({"Network Comment:"}, Ui(Function() main.Bloklar.Rows.Cast(Of DataGridViewRow)().Where(Function(r) CStr(r.Cells(0).Value) = "PB 1").Select(Function(r) CStr(r.Cells(2).Value)).ToArray()))
        ' Made while a data block is open, the new block is opened from there: the symbol table takes it by its name.
        NewBlock(main, "Function Block")
        Dim symbols = Ui(Function() main.DataGridView3.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
        Assert.Contains("FB 1 (Block)", symbols)
        Assert.DoesNotContain("FB  (Block)", symbols)
    End Sub

    <Fact>
    Public Sub RenamedBlocksKeepTheirContents()
        NewProject("CPU 201 (SC-21410-00)")
        Dim main = Program()
        ' FB 0 with a contact in its network and a word parameter.
        NewBlock(main, "Function Block")
        Put(main, 0, 0, "NO", "I0.3")
        FbParameter(main.AddInputOutputToolStripMenuItem, Function(d) d.RadioButton2)
        RightClick(main, "FB 0 ''")
        Dim done = Begin(Sub() main.RenameToolStripMenuItem1.PerformClick())
        Dim name = WaitFor(Of ZenneLio.BlockName)()
        TypeNumber(name.NumericUpDown1, "5")
        Ui(Sub() name.OK_Button.PerformClick(), name)
        Finish(done)
        Assert.Equal({"FB 5 ''"}, Nodes(main, 5))
        Assert.Equal({"Temp0.W"}, Ui(Function() main.TreeView1.Nodes(0).Nodes(5).Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray()))
        Assert.StartsWith("NO;I 0.3", FirstCells(main, "FB 5").Single())
        Assert.Equal("FB 5 ''", Ui(Function() main.TextBox2.Text))
        Assert.StartsWith("NO;I 0.3", Shown(main))
        ' DB 1 with one line, renamed DB 4 from the data block menu: its line is addressed in DB 4.
        NewBlock(main, "Data Block")
        EditCell(main.data_bloklar, 0, 2, "Bool")
        RightClick(main, "DB 1 ''")
        done = Begin(Sub() main.RenameToolStripMenuItem.PerformClick())
        name = WaitFor(Of ZenneLio.BlockName)()
        TypeNumber(name.NumericUpDown1, "4")
        Ui(Sub() name.OK_Button.PerformClick(), name)
        Finish(done)
        Assert.Equal({"DB 0 ''", "DB 4 ''"}, Nodes(main, 6))
        Assert.Equal("D4.X0.0", Split(FirstCells(main, "DB 4").Single(), "Æ")(0))
    End Sub

    <Fact>
    Public Sub BlocksAreCopiedPastedCutAndDeleted()
        NewProject("CPU 201 (SC-21410-00)")
        Dim main = Program()
        ' The open PB 0 is copied with the contact just placed, and pasted as a new block and onto PB 1.
        NewBlock(main, "Program Block")
        NewBlock(main, "Program Block")
        Open(main, "PB 0 ''")
        Put(main, 0, 0, "NO", "I0.0")
        RightClick(main, "PB 0 ''")
        Ui(Sub() main.CopyToolStripMenuItem.PerformClick())
        RightClick(main, "Program Block")
        Ui(Sub() main.Block_Paste.PerformClick())
        RightClick(main, "PB 1 ''")
        Ui(Sub() main.PasteToolStripMenuItem_.PerformClick())
        Assert.Equal({"PB 0 ''", "PB 1 ''", "PB 2 ''"}, Nodes(main, 4))
        Assert.All({"PB 1", "PB 2"}, Sub(b) Assert.StartsWith("NO;I 0.0", FirstCells(main, b).Single()))
        ' Cutting the open block asks first, removes it and shows the StartUp Block.
        Assert.Equal("PB 1 '' will be deleted. Are you sure?", Confirmed(main, main.CutToolStripMenuItem3))
        Assert.Equal({"PB 0 ''", "PB 2 ''"}, Nodes(main, 4))
        Assert.Empty(FirstCells(main, "PB 1"))
        Assert.Equal("StartUp Block", Ui(Function() main.TextBox2.Text))
        ' A data block: Ctrl+C on DB 1, Ctrl+V on the Data Block group makes DB 2, deleted from its menu.
        NewBlock(main, "Data Block")
        EditCell(main.data_bloklar, 0, 2, "Bool")
        RightClick(main, "DB 1 ''")
        For Each key In {Keys.C, Keys.V}
            If key = Keys.V Then Ui(Sub() main.TreeView1.SelectedNode = FindNode(main.TreeView1.Nodes, "Data Block"))
            Raise(main.TreeView1, "OnKeyDown", New KeyEventArgs(Keys.ControlKey Or Keys.Control))
            Raise(main.TreeView1, "OnKeyDown", New KeyEventArgs(key Or Keys.Control))
            Raise(main.TreeView1, "OnKeyUp", New KeyEventArgs(Keys.ControlKey))
        Next
        Assert.Equal({"DB 0 ''", "DB 1 ''", "DB 2 ''"}, Nodes(main, 6))
        Assert.Single(FirstCells(main, "DB 2"))
        Assert.Equal({"D2.X0.0", "Bool"}, Ui(Function() {CStr(main.data_bloklar.Rows(0).Cells(0).Value), CStr(main.data_bloklar.Rows(0).Cells(2).Value)}))
        RightClick(main, "DB 2 ''")
        Confirmed(main, main.ToolStripMenuItem5)
        Assert.Equal({"DB 0 ''", "DB 1 ''"}, Nodes(main, 6))
        Assert.Empty(FirstCells(main, "DB 2"))
    End Sub

    <Fact>
    Public Sub ABlockOfEighteenNetworksIsPastedOverAndDeleted()
        NewProject("CPU 201 (SC-21410-00)")
        Dim main = Program()
        NewBlock(main, "Program Block")
        NewBlock(main, "Program Block")
        ' PB 0 with 18 networks is copied onto PB 1 twice, the second time over 18 rows of its own, then PB 1 is deleted.
        Open(main, "PB 0 ''")
        For n = 1 To 17
            Ui(Sub() main.AddToolStripMenuItem.PerformClick())
        Next
        RightClick(main, "PB 0 ''")
        Ui(Sub() main.CopyToolStripMenuItem.PerformClick())
        For Each n In {1, 2}
            RightClick(main, "PB 1 ''")
            Ui(Sub() main.PasteToolStripMenuItem_.PerformClick())
            Assert.Equal(18, FirstCells(main, "PB 1").Length)
        Next
        RightClick(main, "PB 1 ''")
        Assert.Equal("PB 1 '' will be deleted. Are you sure?", Confirmed(main, main.DeleteToolStripMenuItem1))
        Assert.Equal({"PB 0 ''"}, Nodes(main, 4))
        Assert.Empty(FirstCells(main, "PB 1"))
        Assert.Equal(18, FirstCells(main, "PB 0").Length)
    End Sub

    <Fact>
    Public Sub BlockSymbolNamesTheOpenBlock()
        NewProject("CPU 201 (SC-21410-00)")
        Dim main = Program()
        NewBlock(main, "Program Block")
        ' The Block Symbol item of the block's menu: the box shows the symbol, Enter stores it.
        Dim symbol = Function(text As String)
                         Dim at = Ui(Function() main.TreeView1.Nodes(0).Nodes(4).Nodes(0).Bounds.Location)
                         Raise(main.TreeView1, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, at.X + 3, at.Y + 3, 0))
                         Dim shown = Ui(Function()
                                            main.BlockSymbolToolStripMenuItem.ShowDropDown()
                                            Dim before = main.SymbolToolStripTextBox.Text
                                            ' The box is the menu's selected item, as under the mouse that clicks into it.
                                            main.SymbolToolStripTextBox.Select()
                                            main.SymbolToolStripTextBox.Focus()
                                            main.SymbolToolStripTextBox.Text = text
                                            Return before
                                        End Function)
                         ' A real Enter, which Mono's open menu takes first.
                         Ui(Sub() Press(main.SymbolToolStripTextBox.TextBox, Keys.Enter))
                         Return shown
                     End Function
        Assert.Equal("", symbol("Pump"))
        Assert.Equal("Pump", symbol("Fan"))
        Assert.Equal({"PB 0 'Fan'"}, Nodes(main, 4))
        Assert.Equal({"Fan"}, Ui(Function() main.DataGridView3.Rows.Cast(Of DataGridViewRow)().Where(Function(r) CStr(r.Cells(0).Value) = "PB 0 (Block)").Select(Function(r) CStr(r.Cells(1).Value)).ToArray()))
        ' The block stays the open one: what is placed in it next is kept when another block is opened.
        Put(main, 0, 0, "NO", "I0.1")
        Open(main, "Main Block")
        Open(main, "PB 0 'Fan'")
        Assert.StartsWith("NO;I 0.1", Shown(main))
    End Sub

End Class
