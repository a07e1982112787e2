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
        Dim group = Function(i As Integer) Ui(Function() String.Join("|", main.Hard_TreeView.Nodes(0).Nodes(i).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).OrderBy(Function(t) t, StringComparer.Ordinal)))
        Assert.Equal("16 DI (SM-11600-00)", group(1))
        Assert.Equal("16 DQ (SM-20016-00)", group(2))
        Assert.Equal("8 DI 8 DQ (SM-30808-00)", group(3))
        Assert.Equal("1 Loadcell 20 Bits (SM-40100-60)|2 Loadcell 20 Bits (SM-40200-60)|4 AI 16 Bits (SM-40400-00)|8 AI 16 Bits (SM-40800-00)", group(4))
        Assert.Equal("4 AQ 12 Bits (SM-50004-00)", group(5))
        Assert.Equal("4 AI 16 Bits 2 AQ 12 Bits (SM-60402-00)|4 AI 16 Bits 2 AQ 16 Bits (SM-60402-20)", group(6))
        Assert.Equal("2 Counter 32 Bits (SM-98000-00)|CP100 Communication (SM-80202-00)|CP101 Communication (SM-80202-20)|Motion Control (SM-70808-00)|Remote IO CPU (SM-90000-00)", group(7))
        ' GetModuleString gives the record a rack cell keeps: lengths, the first addresses the CPU leaves free for the
        ' slot selected beside it, parameter defaults (the fields each module's page reads).
        Ui(Sub() main.HardwareDtGrid.CurrentCell = main.HardwareDtGrid(1, 0))
        Dim record = Function(name As String) CStr(Ui(Function() main.GetModuleString(name)))
        Assert.Equal("4 AI 16 Bits 2 AQ 12 Bits (SM-60402-00);14;97;8;4;1;1;17;17;0;0;0;0", record("4 AI 16 Bits 2 AQ 12 Bits (SM-60402-00)"))
        Assert.Equal("1 Loadcell 20 Bits (SM-40100-60);7;66;4;0;1;0;0", record("1 Loadcell 20 Bits (SM-40100-60)"))
        Assert.Equal("2 Loadcell 20 Bits (SM-40200-60);7;67;8;0;1;0;0", record("2 Loadcell 20 Bits (SM-40200-60)"))
        Assert.Equal("8 AI 16 Bits (SM-40800-00);18;68;16;0;1;0;17;17;17;17;0;0;0;0;0;0;0;0", record("8 AI 16 Bits (SM-40800-00)"))
        Assert.Equal("4 AI 16 Bits 2 AQ 16 Bits (SM-60402-20);14;98;8;4;1;1;17;17;0;0;0;0", record("4 AI 16 Bits 2 AQ 16 Bits (SM-60402-20)"))
        Assert.Equal("Motion Control (SM-70808-00);14;113;32;40;1;1;0;0;0;0;0;0", record("Motion Control (SM-70808-00)"))
        Assert.Equal("CP100 Communication (SM-80202-00);16;129;2;2;1;1;48;5;48;5;1;2;3;4", record("CP100 Communication (SM-80202-00)"))
        Assert.Equal("CP101 Communication (SM-80202-20);16;130;2;2;1;1;48;5;48;5;1;2;3;4", record("CP101 Communication (SM-80202-20)"))
        Assert.Equal("Remote IO CPU (SM-90000-00);34;146;1;0;1;0;0;5;192;168;0;10;255;255;255;0;192;168;0;1;192;168;0;1;0;0;0;0;0;0;224;0;0;0",
                     record("Remote IO CPU (SM-90000-00)"))
        ' The length is the count of bytes HardStrYap sends after it (type, sizes, the start word of a used input and
        ' output area, a byte a parameter, the rack), by which upload splits the records; upload knows a module by its type.
        Dim names = Ui(Function() main.ExtensionModule.Cast(Of String).Select(Function(m) Split(m, ";")(1)).ToList())
        For Each name In names
            Dim f = Split(record(name), ";")
            Assert.True(CInt(f(1)) = 3 + If(CInt(f(3)) > 0, 2, 0) + If(CInt(f(4)) > 0, 2, 0) + f.Length - 7 + 1, name)
        Next
        Assert.Equal(names.Count, names.Select(Function(n) Split(record(n), ";")(2)).Distinct().Count())
    End Sub
End Class
