''' <summary>
''' The data files beside the program, each read through the code that loads it: the language file (Languages),
''' the messages and instruction help (mesaj_doldur) and the module catalogue (Form1_Load's parser, GetModuleString).
''' </summary>
Public Class DataFileTests
    <Fact>
    Public Sub EachDataFileIsReadByItsLoader()
        NewProject("CPU 201 (SC-21410-00)")
        Dim main = Program()
        Ui(Sub()
               main.Languages()
               main.mesaj_doldur()
           End Sub)

        ' Languages\English.txt: line N is the text of every control that reads ObjectNameList(N), up to 559.
        Assert.True(main.ObjectNameList.Count >= 560)
        Assert.Equal("New", Ui(Function() main.ToolStripButton1.ToolTipText))
        Assert.Equal("Hardware", Ui(Function() main.TabControl1.TabPages(4).Text))
        Assert.Equal("Export PDF", Ui(Function() main.ExportPDFToolStripMenuItem1.Text))

        ' Languages\English Message.txt: one message a line; English Instruction.txt: a line ending in "vbCrLf"
        ' runs on into the next, and selecting an instruction in the tree shows its text.
        Assert.Equal("This project file was made for a newer version of the program.", ZenneLio.AnaSayfa.mesaj(73))
        Assert.Equal("Your licence has expired. The program runs without a licence.", ZenneLio.AnaSayfa.mesaj(188))
        Ui(Sub() main.TreeView1.SelectedNode = FindNode(main.TreeView1.Nodes, "NO"))
        Assert.Equal("NO - Normally open contact " & vbCrLf & "Passes power when the bit at the operand address is 1. Operand: I, Q, F, T, C or DB bit.",
                     Ui(Function() main.InfoTextBox.Text))

        ' Module\*.txt: Form1_Load files each module under the group its file name's prefix names.
        Dim group = Function(i As Integer) Ui(Function() String.Join("|", main.Hard_TreeView.Nodes(0).Nodes(i).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text)))
        Assert.Equal("16 DI (SM-11600-00)", group(1))
        Assert.Equal("16 DQ (SM-20016-00)", group(2))
        Assert.Equal("8 DI 8 DQ (SM-30808-00)", group(3))
        Assert.Equal("4 AI 16 Bits (SM-40400-00)", group(4))
        Assert.Equal("4 AQ 12 Bits (SM-50004-00)", group(5))
        Assert.Equal("4 AI 16 Bits 2 AQ 12 Bits (SM-60402-00)", group(6))
        Assert.Equal("2 Counter 32 Bits (SM-98000-00)", group(7))
        ' GetModuleString gives the record a rack cell keeps: lengths, the first addresses the CPU leaves free for the
        ' slot selected beside it, parameter defaults.
        Ui(Sub() main.HardwareDtGrid.CurrentCell = main.HardwareDtGrid(1, 0))
        Assert.Equal("4 AI 16 Bits 2 AQ 12 Bits (SM-60402-00);14;97;8;4;1;1;17;17;0;0;0;0",
                     Ui(Function() CStr(main.GetModuleString("4 AI 16 Bits 2 AQ 12 Bits (SM-60402-00)"))))
    End Sub
End Class
