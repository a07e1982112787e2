''' <summary>
''' Save, Save As and the export for the other tool: the project file is read back by Open (Proje_Getir).
''' </summary>
Public Class SaveTests
    Private Shared ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "zennelio-save-" & Process.GetCurrentProcess().Id)).FullName
    Private Shared ReadOnly Sp As String = Chr(0)

    ''' <summary>A ladder cell as the editor stores it: the element, its operands, and the vertical link in field 21.</summary>
    Private Shared Function Cell(ParamArray fields() As String) As String
        Dim all(21) As String
        fields.CopyTo(all, 0)
        all(21) = "0"
        Return Join(all, ";") & ";"
    End Function

    ''' <summary>The program's flag for unsaved changes.</summary>
    Private Shared ReadOnly Unsaved As Reflection.FieldInfo = GetType(AnaSayfa).GetField("kaydedilmedi", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

    Private Shared Sub Click(item As ToolStripItem, file As String)
        Dim main = Program()
        Dim done = Begin(Sub() item.PerformClick())
        AnswerFileDialog(If(item Is main.ToolStripButton2, CType(main.OpenFileDialog1, FileDialog), main.SaveFileDialog1), file)
        Finish(done)
    End Sub

    ''' <summary>Everything the project file holds, as the program shows it.</summary>
    Private Shared Function Project(main As AnaSayfa) As List(Of String)
        Return Ui(Function()
                      Dim s As New List(Of String)
                      For Each r As DataGridViewRow In main.Bloklar.Rows
                          s.Add(String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value & "")) & "|" & r.Cells(0).Tag)
                      Next
                      For Each r As DataGridViewRow In main.DataGridView3.Rows
                          If Not r.IsNewRow Then s.Add(String.Join("|", r.Cells(0).Value, r.Cells(1).Value, r.Cells(2).Value))
                      Next
                      For Each r As DataGridViewRow In main.DataGridView9.Rows
                          s.Add(String.Join("|", r.Cells(0).Value, r.Cells(1).Value, r.Cells(2).Value, r.Cells(3).Value, r.Cells(4).Value, r.Cells(1).ErrorText, r.Cells(3).ErrorText))
                      Next
                      For Each r As DataGridViewRow In main.DataGridView10.Rows
                          s.Add(String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value & "")))
                      Next
                      For Each fb As TreeNode In main.TreeView1.Nodes(0).Nodes(5).Nodes
                          s.Add(String.Join("|", fb.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text)))
                      Next
                      s.Add(String.Join("|", AnaSayfa.rtu_or_tcp, AnaSayfa.IpAdr, AnaSayfa.TcpPort, main.SerPort, main.Baudrate, main.Parity, main.StpBit, AnaSayfa.TimeOut, AnaSayfa.PlcAdres, AnaSayfa.PlcPassword))
                      s.Add(String.Join("|", main.Chart2.Series.Select(Function(c) c.Name)) & "/" & String.Join("|", main.Chart3.Series.Select(Function(c) c.Name)))
                      Return s
                  End Function)
    End Function

    <Fact>
    Public Sub SaveAsThenOpenGivesBackTheSameProject()
        Dim main = Program()
        NewProject("CPU 201 (SC-21410-00)")
        Ui(Sub()
               main.Bloklar.Rows.Add("PB 1", 0, "Motor başlat & dur")
               main.Bloklar.Rows(main.Bloklar.RowCount - 1).Cells(3).Value = Cell("NO", "I 0.0")
               main.Bloklar.Rows(main.Bloklar.RowCount - 1).Cells(4).Value = Cell("Q", "Q 0.0")
               main.Bloklar.Rows.Add("PB 1", 1, "Network Comment:")
               main.Bloklar.Rows(main.Bloklar.RowCount - 1).Cells(3).Value = Cell("TON", "3", "100", "FW 2")
               main.Bloklar.Rows.Add("FB 2", 0, "Network Comment:")
               main.Bloklar.Rows(main.Bloklar.RowCount - 1).Cells(3).Value = Cell("NO", "Temp0")
               main.Bloklar.Rows(main.Bloklar.RowCount - 1).Cells(0).Tag = "Temp0.X;Temp1.W;"
               main.Bloklar.Rows.Add("DB 3", 0, "Block Comment: recipe")
               main.Bloklar.Rows(main.Bloklar.RowCount - 1).Cells(3).Value = "D3.W0ÆSpeedÆUInteger WordÆ1500ÆÆ"
               main.Bloklar.Rows(main.Bloklar.RowCount - 1).Cells(4).Value = "D3.X2.0ÆOnÆBoolÆTrueÆÆ"
               main.TreeView1.Nodes(0).Nodes(4).Nodes.Add("PB 1 'Motor'")
               main.TreeView1.Nodes(0).Nodes(5).Nodes.Add("FB 2 ''").Nodes.AddRange({New TreeNode("Temp0.X 'Start'"), New TreeNode("Temp1.W")})
               main.TreeView1.Nodes(0).Nodes(6).Nodes.Add("DB 3 ''")
               main.DataGridView3.Rows.Add("I 0.0", "Start", "start button")
               main.DataGridView3.Rows.Add("PB 1 (Block)", "Motor", "conveyor belt")
               main.DataGridView3.Rows.Add("FW 2", "Speed", "")
               main.DataGridView9.Rows.Add("Default", "I 0.0", "Start", "Bool", "", "")
               main.DataGridView9.Rows.Add("Line 2", "FW 2", "Speed", "Floating", "", "")
               main.DataGridView9.Rows(1).Cells(3).ErrorText = "type"
               main.DataGridView10.Rows(0).Cells(1).Value = main.GetModuleString("16 DI (SM-11600-00)")
               main.Chart2.Series.Add("I 0.0")
               AnaSayfa.rtu_or_tcp = False : AnaSayfa.IpAdr = "127.0.0.1" : AnaSayfa.TcpPort = 1502
               main.SerPort = "/dev/ttyS1" : main.Baudrate = 9600 : main.Parity = "Even" : main.StpBit = True
               AnaSayfa.TimeOut = 1500 : AnaSayfa.PlcAdres = 3 : AnaSayfa.PlcPassword = "p&w"
               ' The symbol table gets its rows for the blocks and operands in use, as after any edit.
               main.using_element_symbol()
               ' An edit still in the open block (Main Block) is saved with it.
               main.TextBox1.Text = "Main & more"
           End Sub)
        Dim file = Path.Combine(Folder, "round trip.lad")
        Click(main.ToolStripButton4, file)
        Assert.Equal("ZenneLio   " & file, Ui(Function() main.Text))
        Assert.False(Unsaved.GetValue(main))
        Dim saved = Project(main)
        Assert.Contains(saved, Function(r) r.StartsWith("Main Block|0|Main & more|"))

        NewProject("CPU 201 (SC-21410-00)")
        AnaSayfa.IpAdr = "10.1.1.1"
        Click(main.ToolStripButton2, file)
        Assert.Equal(saved, Project(main))
        Assert.Equal("ZenneLio   " & file, Ui(Function() main.Text))
        ' Open keeps a copy of what it read beside the project.
        Assert.True(IO.File.Exists(Path.Combine(Folder, "Last Loaded round trip.lad.bak")))
    End Sub

    ''' <summary>
    ''' Saving a project that has no file yet (here from the Open prompt) asks for one; a saved project is
    ''' written in place without a dialog, also after a refused Save As.
    ''' </summary>
    <Fact>
    Public Sub SaveOfANewProjectAsksForAFileThenWritesInPlace()
        Dim main = Program()
        NewProject("CPU 201 (SC-21410-00)")
        Dim file = Path.Combine(Folder, "from prompt.lad")
        Unsaved.SetValue(main, True)
        Dim done = Begin(Sub() main.ToolStripButton2.PerformClick())
        Answer(DialogResult.Yes)
        AnswerFileDialog(main.SaveFileDialog1, file)
        AnswerFileDialog(main.OpenFileDialog1, file)
        Finish(done)
        Assert.Equal("ZenneLio   " & file, Ui(Function() main.Text))

        ' A Save As that could not write (no such folder) leaves the project on its file.
        done = Begin(Sub() main.ToolStripButton4.PerformClick())
        AnswerFileDialog(main.SaveFileDialog1, Path.Combine(Folder, "no such folder", "x.lad"))
        Answer()
        Finish(done)
        Assert.Equal("ZenneLio   " & file, Ui(Function() main.Text))

        Ui(Sub() main.DataGridView3.Rows.Add("Q 0.1", "Lamp", ""))
        done = Begin(Sub() main.ToolStripButton3.PerformClick())
        Assert.True(done.AsyncWaitHandle.WaitOne(20000), "Save of a saved project opened a dialog.")
        Assert.Contains("symbolŒ&Q 0.1&Lamp&", IO.File.ReadAllLines(file))
    End Sub

    <Fact>
    Public Sub ExportWritesSymbolsDataBlocksBlocksAndStatus()
        Dim main = Program()
        NewProject("CPU 201 (SC-21410-00)")
        Ui(Sub()
               main.Bloklar.Rows.Add("PB 1", 0, "Net")
               main.Bloklar.Rows(main.Bloklar.RowCount - 1).Cells(3).Value = Cell("NO", "I 0.0")
               main.Bloklar.Rows(main.Bloklar.RowCount - 1).Cells(4).Value = Cell("==SI", "FW 1", "5")
               main.Bloklar.Rows(main.Bloklar.RowCount - 1).Cells(5).Value = Cell("Q", "Q 0.0")
               main.Bloklar.Rows(main.Bloklar.RowCount - 1).Cells(7).Value = Cell("LIM_SI", "FW 1", "-5", "5", "FW 2")
               main.Bloklar.Rows.Add("DB 3", 0, "")
               main.Bloklar.Rows(main.Bloklar.RowCount - 1).Cells(3).Value = "D3.W0ÆSetÆUInteger WordÆ1500ÆÆ"
               main.Bloklar.Rows.Add("DB 4", 0, "")
               main.Bloklar.Rows(main.Bloklar.RowCount - 1).Cells(3).Value = "D4.B0ÆLevelÆUInteger ByteÆ7ÆÆ"
               ' FW 10 stands before FW 1: typing FW 1 must not take the line of FW 10.
               main.DataGridView3.Rows.Add("FW 10", "Limit", "")
               main.DataGridView3.Rows.Add("FW 1", "Speed", "")
               main.DataGridView3.Rows.Add("I 0.0", "Start", "button")
               main.DataGridView3.Rows.Add("PB 1 (Block)", "Motor", "")
               main.DataGridView3.Rows.Add("FW 2", "", "limited")
               main.DataGridView9.Rows.Add("Default", "FW 1", "Speed", "SInteger", "", "")
           End Sub)
        Dim file = Path.Combine(Folder, "export.txt")
        Dim done = Begin(Sub() main.SaveAsFulmaticSoft.PerformClick())
        Dim dialog As FileDialog = Nothing
        Dim limit = Now.AddSeconds(20)
        Do While dialog Is Nothing And Now < limit
            dialog = Forms().Select(Function(f) TryCast(f.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(f), FileDialog)).FirstOrDefault(Function(d) d IsNot Nothing)
            Threading.Thread.Sleep(50)
        Loop
        AnswerFileDialog(dialog, file)
        Finish(done)

        Dim lines = IO.File.ReadAllLines(file)
        ' The symbol table, F written as M, the type learned from the use or from the width, a row without a symbol
        ' under the name its use is given; then the address in use that had no symbol.
        Assert.Equal({"MW 10" & Sp & "Limit" & Sp & "UINT" & Sp, "MW 1" & Sp & "Speed" & Sp & "INT" & Sp, "I 0.0" & Sp & "Start" & Sp & "BOOL" & Sp & "button", "MW 2" & Sp & "Tag (1)" & Sp & "INT" & Sp & "limited", "Q 0.0" & Sp & "Tag (0)" & Sp & "BOOL" & Sp}, lines.Take(5))
        Assert.Contains(lines, Function(l) l.StartsWith("DB 3" & Sp & "DB 3 (DB)" & Sp & Sp, StringComparison.Ordinal) And l.Contains("D3.W0" & Sp & "Set" & Sp & "UINT" & Sp & "2" & Sp & "1500" & Sp))
        ' Its size: the data bytes and five bits a byte, rounded up to whole bytes (one byte: 2 + 1 + 1).
        Assert.Contains(lines, Function(l) l.StartsWith("DB 4" & Sp & "DB 4 (DB)" & Sp & Sp & "4" & Sp & "D4.B0" & Sp, StringComparison.Ordinal))
        Dim pb = Array.IndexOf(lines, "PB 1" & Sp & "Motor" & Sp)
        Assert.True(pb > 0)
        Assert.Equal("Network" & Sp & "0" & Sp & "Net" & Sp, lines(pb + 1))
        Assert.StartsWith("NO" & Sp & "0" & Sp & "???" & Sp & Sp & "I 0.0" & Sp, lines(pb + 2), StringComparison.Ordinal)
        Assert.EndsWith(Sp & "Start" & Sp & New String(Sp, 24), lines(pb + 2), StringComparison.Ordinal)
        Assert.StartsWith("==" & Sp & "0" & Sp & "INT" & Sp & Sp & "MW 1" & Sp & "5" & Sp, lines(pb + 3), StringComparison.Ordinal)
        Assert.Equal(Sp, lines(pb + 5))
        ' The signed limit is written as LIM on INT.
        Assert.StartsWith("LIM" & Sp & "0" & Sp & "INT" & Sp & Sp & "MW 1" & Sp & "-5" & Sp & "5" & Sp & "MW 2" & Sp, lines(pb + 6), StringComparison.Ordinal)
        Assert.Equal("Status" & Sp & "Default" & Sp & "MW 1" & Sp & "Speed" & Sp & "INT" & Sp, lines.Last())
    End Sub
End Class
