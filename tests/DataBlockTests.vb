''' <summary>The lines of a data block: deleted, cut, pasted, inserted and copied from their menu and keys, and a string set through DataBlockString.</summary>
Public Class DataBlockTests

    ''' <summary>A new project with a new data block (DB 1) open, its lines typed in with these types.</summary>
    Friend Shared Function NewDb(ParamArray types() As String) As ZenneLio.AnaSayfa
        NewProject("CPU 201 (SC-21410-00)")
        Dim main = Program()
        Ui(Sub()
               main.TreeView1.SelectedNode = FindNode(main.TreeView1.Nodes, "Data Block")
               main.WewqeToolStripMenuItem.PerformClick()
           End Sub)
        For i = 0 To types.Length - 1
            EditCell(main.data_bloklar, i, 2, types(i))
        Next
        Return main
    End Function

    Friend Shared Function Column(main As ZenneLio.AnaSayfa, col As Integer) As String()
        Return Ui(Function() main.data_bloklar.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(col).Value)).ToArray())
    End Function

    ''' <summary>A right click on a line's address cell (its menu is closed again).</summary>
    Private Shared Sub RightClick(main As ZenneLio.AnaSayfa, row As Integer)
        RightClickLine(main.data_bloklar, row, main.data_flex_menu)
    End Sub

    ''' <summary>A key pressed in the grid with Ctrl held down, then Ctrl released.</summary>
    Private Shared Sub CtrlKey(main As ZenneLio.AnaSayfa, key As Keys)
        Raise(main.data_bloklar, "OnKeyDown", New KeyEventArgs(Keys.ControlKey Or Keys.Control))
        Raise(main.data_bloklar, "OnKeyDown", New KeyEventArgs(key Or Keys.Control))
        Raise(main.data_bloklar, "OnKeyUp", New KeyEventArgs(Keys.ControlKey))
    End Sub

    ''' <summary>Sets the text through DataBlockString (the String Dialog item) from the current line on.</summary>
    Friend Shared Sub StringDialog(main As ZenneLio.AnaSayfa, text As String)
        Dim r = Begin(Sub() main.DbStringDialog.PerformClick())
        Dim dialog = WaitFor(Of ZenneLio.DataBlockString)()
        Ui(Sub()
               dialog.TextBox2.Text = text
               dialog.OK_Button.PerformClick()
           End Sub, dialog)
        Finish(r)
    End Sub

    <Fact>
    Public Sub DeletedLinesLeaveTheOthersReaddressed()
        Dim main = NewDb("Bool", "UInteger Byte", "UInteger Word", "Bool")
        Assert.Equal("DB 1 ''", Ui(Function() main.TextBox2.Text))
        ' The line's menu (right click) offers Delete in DB 1.
        RightClick(main, 1)
        Ui(Sub() main.Db_Line_Delete.PerformClick())
        Assert.Equal({"Bool", "UInteger Word", "Bool"}, Column(main, 2))
        Assert.Equal({"D1.X0.0", "D1.W1", "D1.X3.0"}, Column(main, 0))
    End Sub

    <Fact>
    Public Sub LinesAreCutPastedInsertedAndCopiedWithTheirValues()
        Dim main = NewDb("Bool", "UInteger Byte", "UInteger Word", "SInteger Byte")
        EditCell(main.data_bloklar, 1, 3, "7")
        ' From the line's menu: Cut, then Paste above another line, moves the line with its value.
        RightClick(main, 1)
        Ui(Sub() main.Db_Line_Cut.PerformClick())
        Assert.Equal({"Bool", "UInteger Word", "SInteger Byte"}, Column(main, 2))
        RightClick(main, 2)
        Ui(Sub() main.Db_Line_Paste.PerformClick())
        Assert.Equal({"Bool", "UInteger Word", "UInteger Byte", "SInteger Byte"}, Column(main, 2))
        ' Insert puts an empty line, a Bool, above the line clicked.
        RightClick(main, 1)
        Ui(Sub() main.Db_Line_Insert.PerformClick())
        ' With the keys: two lines copied (Ctrl+C) go in above the first line in their order (Ctrl+V); Ctrl+X cuts the current line.
        Ui(Sub()
               main.data_bloklar.CurrentCell = main.data_bloklar(0, 2)
               main.data_bloklar.Rows(3).Selected = True
           End Sub)
        CtrlKey(main, Keys.C)
        Ui(Sub() main.data_bloklar.CurrentCell = main.data_bloklar(0, 0))
        CtrlKey(main, Keys.V)
        Ui(Sub() main.data_bloklar.CurrentCell = main.data_bloklar(0, 6))
        CtrlKey(main, Keys.X)
        Assert.Equal({"UInteger Word", "UInteger Byte", "Bool", "Bool", "UInteger Word", "UInteger Byte"}, Column(main, 2))
        Assert.Equal({"0", "7", "False", "False", "0", "7"}, Column(main, 3))
        Assert.Equal({"D1.W0", "D1.B2", "D1.X3.0", "D1.X3.1", "D1.W4", "D1.B6"}, Column(main, 0))
    End Sub

    <Fact>
    Public Sub AStringGoesIntoTheBytesOfTheBlock()
        ' From the line at byte 3 (D1.B3) on.
        Dim main = NewDb("Bool", "UInteger Word", "UInteger Byte", "UInteger Byte", "UInteger Byte")
        Ui(Sub() main.data_bloklar.CurrentCell = main.data_bloklar.Rows(2).Cells(3))
        StringDialog(main, "Hi")
        Assert.Equal({"False", "0", "72", "105", "0"}, Column(main, 3))
    End Sub

    <Fact>
    Public Sub TheNextBlocksRegistersStartAfterTheBitsOfTheBlockBefore()
        ' DB 1: a Bool (byte 0) and a word (bytes 1 and 2), three bytes or two registers.
        Dim main = NewDb("Bool", "UInteger Word")
        Ui(Sub()
               main.TreeView1.SelectedNode = FindNode(main.TreeView1.Nodes, "Data Block")
               main.WewqeToolStripMenuItem.PerformClick()
           End Sub)
        ' DB 2: a byte, then a double word from byte 1, the second half of the first register.
        EditCell(main.data_bloklar, 0, 2, "UInteger Byte")
        EditCell(main.data_bloklar, 1, 2, "UInteger DWord")
        Ui(Sub() main.TreeView1.SelectedNode = FindNode(main.TreeView1.Nodes, "DB 1 ''"))
        Dim db1 = Ui(Function() CInt(main.data_bloklar.Rows(0).HeaderCell.Value))
        Ui(Sub() main.TreeView1.SelectedNode = FindNode(main.TreeView1.Nodes, "DB 2 ''"))
        Assert.Equal({CStr(db1 + 2), db1 + 2 & " " & ChrW(189)},
                     Ui(Function() {CStr(main.data_bloklar.Rows(0).HeaderCell.Value), CStr(main.data_bloklar.Rows(1).HeaderCell.Value)}))
    End Sub

End Class
