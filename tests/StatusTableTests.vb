''' <summary>The status table (Status Chart tab): its groups, the lines typed in, their menu and the online write.</summary>
Public Class StatusTableTests

    ''' <summary>A new project with the Status Chart tab open.</summary>
    Private Shared Function StatusTab() As ZenneLio.AnaSayfa
        NewProject("CPU 201 (SC-21410-00)", 1)
        Return Program()
    End Function

    ''' <summary>The lines of the table as "address|symbol|type".</summary>
    Private Shared Function Lines(main As ZenneLio.AnaSayfa) As String()
        Return Ui(Function() main.DataGridView1.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                      Select(Function(r) CStr(r.Cells(0).Value) & "|" & CStr(r.Cells(1).Value) & "|" & CStr(r.Cells(2).Value)).ToArray())
    End Function

    ''' <summary>A symbol in the symbol table, as the Symbol tab keeps it.</summary>
    Private Shared Sub Symbol(main As ZenneLio.AnaSayfa, address As String, name As String)
        Ui(Sub()
               main.DataGridView3.Rows.Add(address, name, "")
               main.symbol_gotur()
           End Sub)
    End Sub

    ''' <summary>A right click on a line's address cell (its menu is closed again).</summary>
    Private Shared Sub RightClick(main As ZenneLio.AnaSayfa, row As Integer)
        RightClickLine(main.DataGridView1, row, main.Status_flex_menu)
    End Sub

    <Fact>
    Public Sub GroupsAreAddedAndDeletedButNotDefault()
        Dim main = StatusTab()
        Dim r = Begin(Sub() main.AddToolStripMenuItem1.PerformClick())
        Dim dialog = WaitFor(Of ZenneLio.StatusDialog)()
        Ui(Sub()
               dialog.TextBox1.Text = "Motors"
               dialog.OK_Button.PerformClick()
           End Sub, dialog)
        Finish(r)
        Assert.Equal("Motors", Ui(Function() main.TreeView3.SelectedNode.Name))
        EditCell(main.DataGridView1, 0, 0, "fb 1")
        ' Each group shows its own lines.
        Ui(Sub() main.TreeView3.SelectedNode = main.TreeView3.Nodes("Default"))
        Assert.Empty(Lines(main))
        Ui(Sub() main.TreeView3.SelectedNode = main.TreeView3.Nodes("Motors"))
        Assert.Equal({"FB 1||UInteger"}, Lines(main))

        ' The group menu offers Delete for Motors but not for Default.
        For Each group In {"Default", "Motors"}
            Dim at = Ui(Function() main.TreeView3.Nodes(group).Bounds.Location)
            Raise(main.TreeView3, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, at.X + 2, at.Y + 2, 0))
            Ui(Sub() main.StatusMenü.Close())
            Assert.Equal(group = "Motors", Ui(Function() main.DeleteToolStripMenuItem4.Enabled))
        Next
        r = Begin(Sub() main.DeleteToolStripMenuItem4.PerformClick())
        Assert.Equal("Motors will be deleted. Are you sure?", Answer(DialogResult.Yes))
        Finish(r)
        Assert.Equal({"Default"}, Ui(Function() main.TreeView3.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Name).ToArray()))
        Assert.Equal(0, Ui(Function() main.DataGridView9.Rows.Cast(Of DataGridViewRow)().Count(Function(x) CStr(x.Cells(0).Value) = "Motors")))
        Assert.Empty(Lines(main))
    End Sub

    <Fact>
    Public Sub TypedLinesGetTheirAddressSymbolTypeAndErrors()
        Dim main = StatusTab()
        Symbol(main, "IB 3", "Level")
        EditCell(main.DataGridView1, 0, 0, " ib 3")
        EditCell(main.DataGridView1, 1, 0, "q5")
        EditCell(main.DataGridView1, 2, 0, "ib 2000")
        EditCell(main.DataGridView1, 3, 0, "i0,1")
        EditCell(main.DataGridView1, 3, 2, "Floating")
        Assert.Equal({"IB 3|Level|UInteger", "q5||", "ib 2000||", "I 0.1||Floating"}, Lines(main))
        Dim errors = Ui(Function() main.DataGridView1.Rows.Cast(Of DataGridViewRow)().Where(Function(x) Not x.IsNewRow).
                            Select(Function(x) x.Cells(0).ErrorText & "|" & x.Cells(2).ErrorText).ToArray())
        Assert.Equal({"|", "Invalid address.|", "Invalid address.|", "|This value type does not fit the address size."}, errors)
    End Sub

    <Fact>
    Public Sub LinesAreCutPastedCopiedDeletedInsertedAndCharted()
        Dim main = StatusTab()
        Symbol(main, "QB 0", "Valves")
        For Each line In {"IB 0", "QB 0", "FB 0"}
            EditCell(main.DataGridView1, Lines(main).Length, 0, line)
        Next
        ' Each menu item is taken from the menu of the line right-clicked.
        RightClick(main, 1)
        Ui(Sub() main.Status_Line_Cut.PerformClick())
        Assert.Equal({"IB 0||UInteger", "FB 0||UInteger"}, Lines(main))
        RightClick(main, 0)
        Ui(Sub() main.Status_Line_Paste.PerformClick())
        Assert.Equal({"QB 0|Valves|UInteger", "IB 0||UInteger", "FB 0||UInteger"}, Lines(main))
        RightClick(main, 2)
        Ui(Sub() main.Status_Line_Copy.PerformClick())
        RightClick(main, 3)
        Ui(Sub() main.Status_Line_Paste.PerformClick())
        ' Del takes the line through the menu's Delete, and the grid deletes nothing more itself.
        Ui(Sub()
               main.DataGridView1.CurrentCell = main.DataGridView1.Rows(0).Cells(0)
               main.DataGridView1.Rows(0).Selected = True
           End Sub)
        Raise(main.DataGridView1, "OnKeyDown", New KeyEventArgs(Keys.Delete))
        Assert.Equal({"IB 0||UInteger", "FB 0||UInteger", "FB 0||UInteger"}, Lines(main))
        RightClick(main, 1)
        Ui(Sub() main.Status_Line_Insert.PerformClick())
        Assert.Equal({"IB 0||UInteger", "||", "FB 0||UInteger", "FB 0||UInteger"}, Lines(main))

        ' The menu of a line with an address offers the charts; the empty line's does not.
        RightClick(main, 1)
        Assert.False(Ui(Function() main.AddChart1.Enabled))
        RightClick(main, 0)
        Assert.True(Ui(Function() main.AddChart1.Enabled))
        Ui(Sub() main.AddChart1.PerformClick())
        Assert.Contains("IB 0", Ui(Function() main.Chart2.Series.Cast(Of Object)().Select(Function(s) CStr(s.Name)).ToArray()))
    End Sub

    Private Shared Sub ReadsBack(main As ZenneLio.AnaSayfa, value As String)
        Dim limit = Now.AddSeconds(20)
        Do Until Ui(Function() CStr(main.DataGridView1.Rows(0).Cells(3).Value)) = value
            If Now > limit Then Throw New TimeoutException("FB 4 never showed " & value & ".")
            Threading.Thread.Sleep(100)
        Loop
    End Sub

    <Fact>
    Public Sub AWriteValueIsWrittenToThePlcOnline()
        Dim main = StatusTab()
        EditCell(main.DataGridView1, 0, 0, "FB 4")
        Using plc As New PlcStandIn()
            plc.Connect()
            Ui(Sub() main.Status_On.PerformClick())
            Try
                ' The value shows once the link is up; the one typed in then reaches the PLC and comes back.
                ReadsBack(main, "0")
                EditCell(main.DataGridView1, 0, 4, "200")
                ReadsBack(main, "200")
            Finally
                Ui(Sub() main.Status_Of.PerformClick())
            End Try
        End Using
    End Sub

End Class
