''' <summary>
''' Compile (ToolStripButton5, F8) and what it rests on: operands entered in the ladder's in-place editor, their
''' encoding in the compiled block as the upload reads it back, the compile error report, the operand and value
''' checks, the project file's version check and a new project's CPU.
''' </summary>
Public Class CompileTests

    Private Shared Function Bytes(offset As Integer, count As Integer) As String
        Return String.Join(" ", Enumerable.Range(offset, count).Select(Function(i) ZenneLio.AnaSayfa.Blok_Epr_Data(3, i).ToString("X2")))
    End Function

    <Fact>
    Public Sub ANetworkCompilesToTheBytesTheUploadReadsBack()
        NewProject("CPU 201 (SC-21410-00)")
        Dim main = Program()
        Dim network = {({"NO", "D2.X10.3"}), ({">UI", "IW 6", "ID 8"}), ({"Q", "Q 1.7"}),
                       ({"NC", "C 3"}), ({"<SI", "QB 2", "-5"}), ({"S", "F 2.0"}),
                       ({"NO", "T 5"}), ({">F", "FD 4", "1.5"}), ({"R", "D0.X1.0"}),
                       ({"LIM_F", "ID 8", "-1.5", "2.5", "QD 4"})}
        For k = 0 To network.Length - 1
            Put(main, k \ 3, k Mod 3, network(k)(0), network(k).Skip(1).ToArray())
        Next
        ' A wrong operand typed over one gets the editor's message, and the cell keeps its operand; the grid has the
        ' focus again, and Enter on the cell opens the editor for the right one.
        Ui(Sub()
               main.DataGridView4.CurrentCell = main.DataGridView4(0, 0)
               main.DataGridView4.Focus()
           End Sub)
        Dim typing = Begin(Sub() Operand(main, "I 0.8"))
        Assert.Equal("Invalid address.", Answer())
        Finish(typing)
        Assert.StartsWith("NO;D2.X10.3;", Ui(Function() CStr(main.DataGridView5(0, 0).Value)))
        Ui(Sub() Operand(main, "D2.X10.3"))
        Assert.False(Ui(Function() main.SetVariableTextBox.Visible))

        Ui(Sub() main.ToolStripButton5.PerformClick())
        Assert.StartsWith("Compile completed without errors.", Ui(Function() main.InfoTextBox.Text))

        ' Each operand in the 3-byte address (A = data block + 1; H, L = area + size offset + number), a bit
        ' operand with its bit number; a number that may stand for an address takes 5 bytes: type and value.
        Assert.Equal("03 00 0A 03", Bytes(1, 4))
        Assert.Equal("00 40 06 00 00 00 80 08", Bytes(14, 8))
        Assert.Equal("00 04 01 07", Bytes(31, 4))
        Assert.Equal("00 0D 03 00", Bytes(40, 4))
        Assert.Equal("00 24 02 03 FF FF FF FB", Bytes(53, 8))
        Assert.Equal("00 08 02 00", Bytes(70, 4))
        Assert.Equal("00 0C 05 00", Bytes(79, 4))
        Assert.Equal("00 88 04 04 3F C0 00 00", Bytes(92, 8))
        Assert.Equal("01 00 01 00", Bytes(109, 4))

        ' The upload's decoders give back each cell as the editor wrote it.
        For i = 0 To ZenneLio.AnaSayfa.Blok_Epr_Adr(3, 1) - 1
            ZenneLio.AnaSayfa.Up_Blok_Epr_Data(3, i) = ZenneLio.AnaSayfa.Blok_Epr_Data(3, i)
        Next
        Dim start = {0, 13, 30, 39, 52, 69, 78, 91, 108, 117}
        Dim upload = Ui(Function() New ZenneLio.Upload_Manager())
        Dim cells = Ui(Function() Enumerable.Range(0, network.Length).Select(Function(k) CStr(main.DataGridView5(k Mod 3, k \ 3).Value)).ToArray())
        Dim decoded = Ui(Function() Enumerable.Range(0, network.Length).Select(Function(k) upload.Instruction_Tag_bul(3, start(k), k) & "0;").ToArray())
        Assert.Equal(cells, decoded)
    End Sub

    ''' <summary>The control that has the focus, to which the message loop sends the keys; Nothing when none has it.</summary>
    Private Shared Function Odak(c As Control) As Control
        If c.Focused Then Return c
        For Each k As Control In c.Controls
            Dim odakta = Odak(k)
            If odakta IsNot Nothing Then Return odakta
        Next
        Return Nothing
    End Function

    ''' <summary>Enter pressed where the focus is (the ladder grid opens the editor on its current cell), the operand typed and Enter.</summary>
    Private Shared Sub Operand(main As ZenneLio.AnaSayfa, text As String)
        LadderTests.Tuş(Odak(main), Keys.Enter)
        LadderTests.Tuş(main.SetVariableTextBox, Keys.Enter, True)
        main.SetVariableTextBox.Text = text
        LadderTests.Tuş(main.SetVariableTextBox, Keys.Enter)
        LadderTests.Tuş(main.SetVariableTextBox, Keys.Enter, True)
    End Sub

    <Fact>
    Public Sub ACompileErrorIsReportedAtItsCellAndTheBlockZoomed()
        NewProject("CPU 201 (SC-21410-00)")
        Dim main = Program()
        Put(main, 0, 0, "NO", "I 0.0")
        Put(main, 0, 1, "Q", "Q 0.0")
        Ui(Sub() main.AddToolStripMenuItem.PerformClick())
        Put(main, 0, 0, "NO", "I 0.1")
        Put(main, 0, 1, "NC", "I 0.2")
        Put(main, 0, 2, "Q", "Q 0.1")
        ' The contact of network 2 takes a text that is no address (as Replace leaves text it cannot read as
        ' one), and network 1 is opened again.
        Ui(Sub()
               main.DataGridView5(1, 0).Value = CStr(main.DataGridView5(1, 0).Value).Replace("I 0.2", "I 0.9")
               main.TabControl2.SelectedIndex = 0
           End Sub)

        Dim compile = Begin(Sub() main.ToolStripButton5.PerformClick())
        Assert.Equal("Compile error!", Answer())
        Finish(compile)
        Assert.Equal("Compile error!" & vbCrLf & "Blok: Main Block" & vbCrLf & "Network: 2" & vbCrLf & "Row: 1 Col: 2" & vbCrLf,
                     Ui(Function() main.InfoTextBox.Text))
        ' The faulty network is open with the cell current.
        Assert.Equal(1, Ui(Function() main.TabControl2.SelectedIndex))
        Assert.Equal(New Point(1, 0), Ui(Function() main.DataGridView4.CurrentCellAddress))
        Assert.StartsWith("NC;I 0.9;", Ui(Function() CStr(main.DataGridView5(1, 0).Value)))
        ' Down twice goes past the last row shown (Mono then leaves the grid without a current cell), and F8 compiles again.
        For Each bırak In {False, True, False, True}
            Ui(Sub() LadderTests.Tuş(main.DataGridView4, Keys.Down, bırak))
        Next
        compile = Begin(Sub() LadderTests.Tuş(main.DataGridView4, Keys.F8))
        Assert.Equal("Compile error!", Answer())
        Finish(compile)
        Assert.Equal(New Point(1, 0), Ui(Function() main.DataGridView4.CurrentCellAddress))
        ' End goes to the last cell shown (elements up to column 3 show 7 columns, row 1 shows row 2), F8 compiles from there.
        For Each bırak In {False, True}
            Ui(Sub() LadderTests.Tuş(main.DataGridView4, Keys.End, bırak))
        Next
        Assert.Equal(New Point(6, 1), Ui(Function() main.DataGridView4.CurrentCellAddress))
        compile = Begin(Sub() LadderTests.Tuş(main.DataGridView4, Keys.F8))
        Assert.Equal("Compile error!", Answer())
        Finish(compile)
        ' A click on the grid's scroll bar leaves the focus with the grid, as on Windows (Mono gave it to the scroll bar,
        ' whose Enter moved the grid's cell into a hidden row): Enter edits the contact, and F8 compiles.
        Ui(Sub() main.DataGridView4.CurrentCell = main.DataGridView4(1, 0))
        LadderTests.Tıkla(Ui(Function() main.DataGridView4.Controls.OfType(Of HScrollBar)().Single()), New Point(20, 3))
        Ui(Sub() Operand(main, "I 0.2"))
        Assert.StartsWith("NC;I 0.2;", Ui(Function() CStr(main.DataGridView5(1, 0).Value)))
        Ui(Sub() LadderTests.Tuş(main.DataGridView4, Keys.F8))
        Assert.StartsWith("Compile completed without errors.", Ui(Function() main.InfoTextBox.Text))
    End Sub

    ''' <summary>The operand checks of the in-place editor on textt, which they leave as the cell keeps it.</summary>
    <Fact>
    Public Sub OperandChecksAcceptAndRejectAtTheirBounds()
        NewProject("CPU 201 (SC-21410-00)")
        Dim main = Program()
        Dim check = Function(validator As Func(Of Boolean), text As String) As String
                        Return Ui(Function()
                                      main.textt = text
                                      Return If(validator(), main.textt, "refused")
                                  End Function)
                    End Function
        Dim bit = Function() main.bit_input(False)
        Assert.Equal("I 1023.7", check(bit, "i1023,7"))
        Assert.Equal("refused", check(bit, "I 1024.0"))
        Assert.Equal("refused", check(bit, "I 0.8"))
        Assert.Equal("C 255", check(bit, "C 255"))
        Assert.Equal("refused", check(bit, "C 256"))
        Assert.Equal("D254.X1023.7", check(bit, "D254.X1023.7"))
        Assert.Equal("refused", check(bit, "D255.X0.0"))
        Assert.Equal("refused", check(bit, "IB 0"))
        Assert.Equal("refused", check(bit, "True"))
        Assert.Equal("True", check(Function() main.bit_input(True), "true"))

        Dim int = Function() main.integer_kontrol()
        Assert.Equal("-2147483648", check(int, "-2147483648"))
        Assert.Equal("refused", check(int, "-2147483649"))
        Assert.Equal("4294967295", check(int, "4294967295"))
        Assert.Equal("refused", check(int, "4294967296"))
        Assert.Equal("refused", check(int, "2.5"))
        Assert.Equal("IW 1022", check(int, "iw1022"))
        Assert.Equal("refused", check(int, "IW 1023"))
        Assert.Equal("refused", check(int, "I 0.0"))

        Dim uint = Function() main.U_integer_kontrol()
        Assert.Equal("0", check(uint, "0"))
        Assert.Equal("refused", check(uint, "-1"))
        Assert.Equal("4294967295", check(uint, "4294967295"))
        Assert.Equal("refused", check(uint, "4294967296"))

        Dim sint = Function() main.S_integer_kontrol()
        Assert.Equal("-2147483648", check(sint, "-2147483648"))
        Assert.Equal("refused", check(sint, "-2147483649"))
        Assert.Equal("2147483647", check(sint, "2147483647"))
        Assert.Equal("refused", check(sint, "2147483648"))

        ' A whole number given for a float keeps a decimal place, so it is compiled as one.
        Dim float = Function() main.float_kontrol()
        Assert.Equal("5.0", check(float, "5"))
        Assert.Equal("-3.4E+38", check(float, "-3.4E+38"))
        Assert.Equal("refused", check(float, "-3.5E+38"))
        Assert.Equal("FD 1020", check(float, "FD 1020"))
        Assert.Equal("refused", check(float, "FD 1021"))
    End Sub

    ''' <summary>
    ''' The value checks of the status table (Sayı_kontrol) and of the data blocks (Db_val_kontrol, and
    ''' initial_kontrol when a variable's initial value is entered).
    ''' </summary>
    <Fact>
    Public Sub ValueChecksAcceptAndRejectAtTheirBounds()
        Dim main = Program()
        Dim value = Function(tip As String, text As String) Ui(Function() main.Sayı_kontrol(tip, text))
        Assert.Equal("True", value("Bool", "1"))
        Assert.Equal("False", value("Bool", "false"))
        Assert.Equal("", value("Bool", "2"))
        For Each t In {({"Ubyte", "0", "255"}), ({"Sbyte", "-128", "127"}), ({"Uword", "0", "65535"}), ({"Sword", "-32768", "32767"}),
                       ({"Udword", "0", "4294967295"}), ({"Sdword", "-2147483648", "2147483647"})}
            Assert.Equal(t(1), value(t(0), t(1)))
            Assert.Equal(t(2), value(t(0), t(2)))
            Assert.Equal("", value(t(0), (CDec(t(1)) - 1).ToString))
            Assert.Equal("", value(t(0), (CDec(t(2)) + 1).ToString))
        Next
        Assert.Equal("", value("Uword", "1.5"))
        Assert.Equal("1.5", value("Float", "1.5"))
        Assert.Equal("", value("Float", "1.5.0"))

        ' A data block variable's type name picks the range; dates run 65535 days from 1 Jan 1990.
        Dim db = Function(text As String, tip As String) CStr(Ui(Function() main.Db_val_kontrol(text, tip)))
        For Each t In {({"UInteger Byte", "255", "256"}), ({"SInteger Byte", "-128", "-129"}), ({"UInteger Word", "65535", "65536"}),
                       ({"SInteger Word", "-32768", "-32769"}), ({"UInteger DWord", "4294967295", "4294967296"}),
                       ({"SInteger DWord", "-2147483648", "-2147483649"}), ({"Floating", "2.5", "x"})}
            Assert.Equal(t(1), db(t(1), t(0)))
            Assert.Equal("", db(t(2), t(0)))
        Next
        Assert.Equal("True", db("1", "Bool"))
        Dim first As New Date(1990, 1, 1)
        Assert.Equal(first.ToShortDateString, db(first.ToShortDateString, "Date"))
        Assert.Equal("", db(first.AddDays(-1).ToShortDateString, "Date"))
        Assert.Equal(first.AddDays(65535).ToShortDateString, db(first.AddDays(65535).ToShortDateString, "Date"))
        Assert.Equal("", db(first.AddDays(65536).ToShortDateString, "Date"))
        Assert.Equal("23:59:59.999", db("23:59:59.999", "Time Of Day"))
        Assert.Equal("12:30:15.250", db("12:30:15.25", "Time Of Day"))
        Assert.Equal("", db("24:00:00", "Time Of Day"))

        ' A new data block: an initial value that does not fit its type is marked with mesaj(83) and
        ' replaced with the type's zero; one that fits is kept as the block compiles it.
        NewProject("CPU 201 (SC-21410-00)")
        Ui(Sub()
               main.TreeView1.SelectedNode = FindNode(main.TreeView1.Nodes, "Data Block")
               main.WewqeToolStripMenuItem.PerformClick()
           End Sub)
        EditCell(main.data_bloklar, 0, 2, "UInteger Word")
        EditCell(main.data_bloklar, 1, 2, "Time Of Day")
        EditCell(main.data_bloklar, 1, 3, "6:30:00")
        EditCell(main.data_bloklar, 0, 3, "70000")
        Assert.Equal("DB 1 ''", Ui(Function() main.TextBox2.Text))
        Assert.Equal({"D1.W0", "0", "This value type does not fit the address size."},
                     Ui(Function() {CStr(main.data_bloklar(0, 0).Value), CStr(main.data_bloklar(3, 0).Value), main.data_bloklar(3, 0).ErrorText}))
        Assert.Equal({"D1.D2", "06:30:00.000", ""},
                     Ui(Function() {CStr(main.data_bloklar(0, 1).Value), CStr(main.data_bloklar(3, 1).Value), main.data_bloklar(3, 1).ErrorText}))
    End Sub

    <Fact>
    Public Sub AProjectFileOfANewerVersionIsRefused()
        NewProject("CPU 201 (SC-21410-00)")
        Dim main = Program()
        ' This build is 3.3.2; a file saved by 3.3.3 is refused and a new project started instead.
        Dim file = Path.Combine(Path.GetTempPath(), "zennelio-newer-" & Process.GetCurrentProcess().Id & ".lad")
        IO.File.WriteAllLines(file, {"Ver&3.3.3", "Hb&True&127.0.0.1&502&&115200&None&False&1000&0&"})
        Dim open = Begin(Sub() main.ToolStripButton2.PerformClick())
        AnswerFileDialog(main.OpenFileDialog1, file)
        Assert.Equal(ZenneLio.AnaSayfa.mesaj(73), Answer())
        NewProjectAnswer(WaitFor(Of ZenneLio.CpuSelectDialog)(), "CPU 201 (SC-21410-00)")
        Finish(open)
        Assert.Equal("New Project", Ui(Function() main.Text))
    End Sub

    <Fact>
    Public Sub ANewProjectTakesARaspberryPiCpu()
        NewProject("Raspberry Pi (SC-00808-00)")
        Dim main = Program()
        Dim pi = Ui(Function() CStr(main.DataGridView10(0, 0).Value))
        Assert.StartsWith("Raspberry Pi (SC-00808-00);0;100;", pi)
        Assert.Equal(87, Split(pi, ";").Length)
        Assert.Equal(1, ZenneLio.AnaSayfa.plc_tip)
        Assert.Equal(128.0, Ui(Function() CDbl(main.GaugeContainer1.CircularGauges(1).Scales(0).Maximum)))
        ' Its settings are those the Raspberry Pi's properties dialog keeps: opened (a double click on its slot)
        ' and confirmed, it writes them back unchanged.
        Dim properties = Begin(Sub() GetType(DataGridView).GetMethod("OnCellContentDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main.HardwareDtGrid, {New DataGridViewCellEventArgs(0, 0)}))
        Dim dialog = WaitFor(Of ZenneLio.PlcHardDialog)()
        Ui(Sub() dialog.OK_Button.PerformClick(), dialog)
        Finish(properties)
        Assert.Equal(pi, Ui(Function() CStr(main.DataGridView10(0, 0).Value)))
    End Sub
End Class
