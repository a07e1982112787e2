''' <summary>
''' The editing jobs of the Program tab around the ladder grid: the parameters of a function block,
''' the links drawn with the D, U and L keys, the Refresh that tidies loose lines away, and the
''' networks (rungs) of a block with their comments.
''' </summary>
Public Class NetworkTests

    ''' <summary>A key pressed in the ladder grid on its current cell.</summary>
    Private Shared Sub Izgara(main As ZenneLio.AnaSayfa, tuş As Keys)
        Ui(Sub() LadderTests.Tuş(main.DataGridView4, tuş))
    End Sub

    Private Shared Sub Hücreye(main As ZenneLio.AnaSayfa, satır As Integer, sütun As Integer)
        Ui(Sub() main.DataGridView4.CurrentCell = main.DataGridView4(sütun, satır))
    End Sub

    <Fact>
    Public Sub FbParametersInsertedAndDeletedAreRenumbered()
        Dim main = LadderTests.Yeni()
        Dim fb As TreeNode = Ui(Function()
                                   main.TreeView1.SelectedNode = main.TreeView1.Nodes(0).Nodes(5)
                                   main.WewqeToolStripMenuItem.PerformClick()
                                   Return main.TreeView1.SelectedNode
                               End Function)
        FbParameter(main.AddInputOutputToolStripMenuItem, Function(d) d.RadioButton4)
        FbParameter(main.AddInputOutputToolStripMenuItem, Function(d) d.RadioButton2)
        ' The parameters in the tree and as stored with the block.
        Dim liste = Function() Ui(Function() String.Join(";", fb.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text)) & ";|" &
                                      CStr(main.Bloklar.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = Split(fb.Text, " '")(0)).Cells(0).Tag))
        ' Insert on the second parameter puts a byte in front of it.
        Ui(Sub() main.TreeView1.SelectedNode = fb.Nodes(1))
        FbParameter(main.InsertToolStripMenuItem2, Function(d) d.RadioButton1)
        Assert.Equal("Temp0.X;Temp1.B;Temp2.W;|Temp0.X;Temp1.B;Temp2.W;", liste())
        ' Delete of the first moves the others up.
        Ui(Sub() main.TreeView1.SelectedNode = fb.Nodes(0))
        Ui(Sub() main.DeleteToolStripMenuItem.PerformClick())
        Assert.Equal("Temp0.B;Temp1.W;|Temp0.B;Temp1.W;", liste())
    End Sub

    <Fact>
    Public Sub KeysDrawLinksUpRightAndDownFromTheCursor()
        Dim main = LadderTests.Yeni()
        Put(main, 1, 0, "NO", "I 0.1")
        ' U links the contact up and moves the cursor onto the line; L turns it right; D goes down from the next cell.
        Hücreye(main, 1, 0)
        Izgara(main, Keys.U)
        Assert.EndsWith(";1;", LadderTests.Hücre(main, 1, 0))
        Assert.Matches("^Vertical Line;.*;2;$", LadderTests.Hücre(main, 0, 0))
        Izgara(main, Keys.L)
        Assert.Matches("^Horizontal Line;.*;2;$", LadderTests.Hücre(main, 0, 0))
        Izgara(main, Keys.D)
        Assert.Matches("^Vertical Line;.*;2;$", LadderTests.Hücre(main, 0, 1))
        Assert.Matches("^Vertical Line;.*;1;$", LadderTests.Hücre(main, 1, 1))
        Assert.Equal(New Point(1, 1), Ui(Function() main.DataGridView4.CurrentCellAddress))
    End Sub

    ''' <summary>
    ''' The line keys work on the current cell also after the other networks are drawn again: for a symbol typed
    ''' in the reference pane, and on coming back to the Program tab.
    ''' </summary>
    <Fact>
    Public Sub KeysDrawLinksFromTheCurrentCellAfterTheOtherNetworksAreRedrawn()
        Dim main = LadderTests.Yeni()
        Ui(Sub() main.AddToolStripMenuItem.PerformClick())
        Put(main, 0, 1, "NO", "I 0.1")
        Hücreye(main, 0, 1)
        Dim at = Ui(Function() main.ReferansDTGrid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = "I 0.1").Index)
        EditCell(main.ReferansDTGrid, at, 1, "Start")
        Izgara(main, Keys.D)
        Assert.Matches("^NO;.*;2;$", LadderTests.Hücre(main, 0, 1))
        Ui(Sub()
               main.TabControl1.SelectedIndex = 3
               main.TabControl1.SelectedIndex = 0
           End Sub)
        Izgara(main, Keys.L)
        Assert.StartsWith("Horizontal Line;", LadderTests.Hücre(main, 1, 1))
    End Sub

    ''' <summary>A project made while another tab is in front shows its network when the Program tab is chosen.</summary>
    <Fact>
    Public Sub ANewProjectMadeOnAnotherTabIsShownOnTheProgramTab()
        Dim main = LadderTests.Yeni()
        Ui(Sub() main.TabControl1.SelectedIndex = 3)
        NewProject("CPU 201 (SC-21410-00)")
        Assert.NotEqual(0, Ui(Function() main.DataGridView4.Width))
    End Sub

    <Fact>
    Public Sub RefreshTakesAwayLinesThatLeadNowhere()
        Dim main = LadderTests.Yeni()
        Put(main, 1, 1, "Q", "Q 0.1")
        Put(main, 0, 0, "NO", "I 0.1")
        ' A line down from the contact to the row of the coil stays; a line down from an empty cell goes.
        Hücreye(main, 0, 0)
        Izgara(main, Keys.D)
        Hücreye(main, 0, 3)
        Izgara(main, Keys.D)
        Assert.StartsWith("Vertical Line;", LadderTests.Hücre(main, 0, 3))
        Ui(Sub() main.ToolStripButton7.PerformClick())
        Assert.Equal("", LadderTests.Hücre(main, 0, 3))
        Assert.Equal("", LadderTests.Hücre(main, 1, 3))
        Assert.Matches("^Vertical Line;.*;1;$", LadderTests.Hücre(main, 1, 0))
        ' F5 in the grid tidies as well.
        Hücreye(main, 0, 3)
        Izgara(main, Keys.D)
        Assert.StartsWith("Vertical Line;", LadderTests.Hücre(main, 0, 3))
        Izgara(main, Keys.F5)
        Assert.Equal("", LadderTests.Hücre(main, 0, 3))
    End Sub

    <Fact>
    Public Sub NetworksAreInsertedCopiedPastedCutAndDeletedWithTheirComments()
        Dim main = LadderTests.Yeni()
        Put(main, 0, 0, "NO", "I 0.1")
        Ui(Sub() main.TextBox1.Text = "Start")
        ' Copy of network 1, pasted into a new network 2 with its comment.
        Ui(Sub()
               main.CopyToolStripMenuItem1.PerformClick()
               main.AddToolStripMenuItem.PerformClick()
           End Sub)
        Assert.Equal("", LadderTests.Hücre(main, 0, 0))
        Ui(Sub() main.PasteToolStripMenuItem1.PerformClick())
        Assert.StartsWith("NO;I 0.1;", LadderTests.Hücre(main, 0, 0))
        Assert.Equal("Start", Ui(Function() main.TextBox1.Text))
        ' Insert on network 1 puts an empty network in front of it, numbered as the first.
        Ui(Sub()
               main.TabControl2.SelectedIndex = 0
               main.TextBox1.Text = "First"
               main.InsertToolStripMenuItem1.PerformClick()
           End Sub)
        Assert.Equal(3, Ui(Function() main.TabControl2.TabCount))
        Assert.Equal("", LadderTests.Hücre(main, 0, 0))
        Assert.Equal("Network 1 Comment:", Ui(Function() main.TextBox1.Text))
        ' Cut of the network now second (after Yes) leaves the empty one first and the paste second.
        Ui(Sub() main.TabControl2.SelectedIndex = 1)
        Assert.Equal("First", Ui(Function() main.TextBox1.Text))
        Dim done = Begin(Sub() main.CutToolStripMenuItem.PerformClick())
        Answer(DialogResult.Yes)
        Finish(done)
        Assert.Equal(2, Ui(Function() main.TabControl2.TabCount))
        Assert.Equal("", LadderTests.Hücre(main, 0, 0))
        ' Del in the tabs deletes the empty network.
        done = Begin(Sub() LadderTests.Tuş(main.TabControl2, Keys.Delete))
        Answer(DialogResult.Yes)
        Finish(done)
        Assert.Equal(1, Ui(Function() main.TabControl2.TabCount))
        Assert.StartsWith("NO;I 0.1;", LadderTests.Hücre(main, 0, 0))
        Assert.Equal("Start", Ui(Function() main.TextBox1.Text))
    End Sub
End Class
