''' <summary>The lines of a data block: deleted from its menu, and a string set through DataBlockString.</summary>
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

    Private Shared Function Column(main As ZenneLio.AnaSayfa, col As Integer) As String()
        Return Ui(Function() main.data_bloklar.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(col).Value)).ToArray())
    End Function

    <Fact>
    Public Sub DeletedLinesLeaveTheOthersReaddressed()
        Dim main = NewDb("Bool", "UInteger Byte", "UInteger Word", "Bool")
        Assert.Equal("DB 1 ''", Ui(Function() main.TextBox2.Text))
        ' The line's menu (right click) offers Delete in DB 1.
        Dim at = Ui(Function() main.data_bloklar.GetCellDisplayRectangle(0, 1, False).Location)
        Raise(main.data_bloklar, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, at.X + 3, at.Y + 3, 0))
        Ui(Sub()
               main.data_flex_menu.Close()
               main.Db_Line_Delete.PerformClick()
           End Sub)
        Assert.Equal({"Bool", "UInteger Word", "Bool"}, Column(main, 2))
        Assert.Equal({"D1.X0.0", "D1.W1", "D1.X3.0"}, Column(main, 0))
    End Sub

    <Fact>
    Public Sub AStringGoesIntoTheBytesOfTheBlock()
        Dim main = NewDb("UInteger Byte", "UInteger Byte", "UInteger Byte")
        Ui(Sub() main.data_bloklar.CurrentCell = main.data_bloklar.Rows(0).Cells(3))
        Dim r = Begin(Sub() main.DbStringDialog.PerformClick())
        Dim dialog = WaitFor(Of ZenneLio.DataBlockString)()
        Ui(Sub()
               dialog.TextBox2.Text = "Hi"
               dialog.OK_Button.PerformClick()
           End Sub, dialog)
        main.EndInvoke(r)
        Assert.Equal({"72", "105", "0"}, Column(main, 3))
    End Sub

End Class
