''' <summary>The symbol table (Symbol tab): addresses and symbols typed in, and found again by address and by symbol.</summary>
Public Class SymbolTableTests

    <Fact>
    Public Sub TypedSymbolsAreKeptOnceAndFoundByAddressAndSymbol()
        NewProject("CPU 201 (SC-21410-00)", 3)
        Dim main = Program()
        Dim grid = main.DataGridView3
        Dim lines = Function() Ui(Function() grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                                     Select(Function(r) CStr(r.Cells(0).Value) & "|" & CStr(r.Cells(1).Value) & "|" & r.Cells(0).ReadOnly).ToArray())
        Dim before = lines()
        ' An address goes into the new row only; it is written as the editor writes it, then locked.
        For Each typed In {({"i0,0", "Start"}), ({"qw2", "Speed"}), ({"I 0.0", "Again"})}
            Dim row = Ui(Function() grid.RowCount - 1)
            EditCell(grid, row, 0, typed(0))
            If Ui(Function() grid.Rows(row).IsNewRow) Then Continue For
            EditCell(grid, row, 1, typed(1))
        Next
        ' The address typed twice was not taken again.
        Assert.Equal(before.Concat({"I 0.0|Start|True", "QW 2|Speed|True"}), lines())

        Ui(Sub()
               main.TextBox6.Text = "qw 2"
               main.Button7.PerformClick()
           End Sub)
        Assert.Equal(before.Length + 1, Ui(Function() grid.CurrentCell.RowIndex))
        ' The search by symbol or comment starts below the current row and wraps round to the top.
        Ui(Sub()
               grid.CurrentCell = grid(0, before.Length)
               main.TextBox7.Text = "sta"
               main.Button8.PerformClick()
           End Sub)
        Assert.Equal(before.Length, Ui(Function() grid.CurrentCell.RowIndex))
    End Sub

End Class
