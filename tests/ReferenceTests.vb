''' <summary>The reference pane of the Program tab: symbols typed into it, and its Datablock page.</summary>
Public Class ReferenceTests

    ''' <summary>A block opened from the project tree with a double click.</summary>
    Private Shared Sub Open(main As ZenneLio.AnaSayfa, block As String)
        Dim node = Ui(Function() FindNode(main.TreeView1.Nodes, block))
        Raise(main.TreeView1, "OnNodeMouseDoubleClick", New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 2, 0, 0))
    End Sub

    ''' <summary>A new project with DB 1 holding a Bool and a word, and the Main Block open.</summary>
    Private Shared Function WithDb() As ZenneLio.AnaSayfa
        Dim main = DataBlockTests.NewDb("Bool", "UInteger Word")
        Open(main, "Main Block")
        Return main
    End Function

    Private Shared Function Picture(main As ZenneLio.AnaSayfa, row As Integer) As Bitmap
        Return Ui(Function() New Bitmap(CType(main.DataGridView4(0, row).Value, Image)))
    End Function

    <Fact>
    Public Sub ASymbolTypedForAnOperandShowsInTheLadder()
        Dim main = WithDb()
        Dim operands = {"I 0.0", "D1.X0.0"}
        For row = 0 To 1
            Put(main, row, 0, "NO", operands(row))
        Next
        For row = 0 To 1
            Dim operand = operands(row)
            Dim before = Picture(main, row)
            ' Choosing the cell lists its operand in the reference pane; its symbol is typed there.
            Ui(Sub()
                   main.DataGridView4.Focus()
                   main.DataGridView4.CurrentCell = main.DataGridView4(1, row)
                   main.DataGridView4.CurrentCell = main.DataGridView4(0, row)
               End Sub)
            Dim at = Ui(Function() main.ReferansDTGrid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = operand).Index)
            EditCell(main.ReferansDTGrid, at, 1, "Sym " & operand)
            Assert.Equal("Sym " & operand, Ui(Function() CStr(main.symbol_getir(operand))))
            Dim after = Picture(main, row)
            Assert.Contains(Enumerable.Range(0, before.Width * before.Height), Function(p) before.GetPixel(p Mod before.Width, p \ before.Width) <> after.GetPixel(p Mod before.Width, p \ before.Width))
        Next
        ' The data block's own table shows the symbol of its variable.
        Open(main, "DB 1 ''")
        Assert.Equal("Sym D1.X0.0", Ui(Function() CStr(main.data_bloklar(1, 0).Value)))
    End Sub

    <Fact>
    Public Sub TheDatablockPageListsOneBlockAndAClickOnItsTabTheNext()
        Dim main = WithDb()
        Dim listed = Function() Ui(Function() main.DataBlokView.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value) & "|" & CStr(r.Cells(2).Value)).ToArray())
        Dim tab = Ui(Function() main.TabControl4.GetTabRect(1))
        Dim click = Sub() Raise(main.TabControl4, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, tab.X + 5, tab.Y + 5, 0))
        ' The click that opens the page lists the first data block.
        Ui(Sub() main.TabControl4.SelectedIndex = 1)
        click()
        Assert.All(listed(), Sub(line) Assert.StartsWith("D0.", line))
        click()
        Assert.Equal({"D1.X0.0|Bool", "D1.W1|UInteger Word"}, listed())
        click()
        Assert.StartsWith("D0.", listed()(0))
    End Sub

End Class
