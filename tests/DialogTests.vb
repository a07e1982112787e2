Imports System.Reflection

''' <summary>
''' The small dialogs of the main form, each opened from its menu item or button and answered as a
''' user would: the PLC connection settings, operand replace, the licence key and the FB parameter type.
''' </summary>
Public Class DialogTests
    Private Shared ReadOnly unsavedField As FieldInfo = GetType(ZenneLio.AnaSayfa).GetField("kaydedilmedi", BindingFlags.NonPublic Or BindingFlags.Instance)

    <Fact>
    Public Sub ConnectionSettingsTakeEffectAndCancelChangesNothing()
        Dim main = Program()
        NewProject("CPU 201 (SC-21410-00)")
        ' Other tests take the PLC address and password they find.
        Dim adres = ZenneLio.AnaSayfa.PlcAdres, parola = ZenneLio.AnaSayfa.PlcPassword
        Try
            unsavedField.SetValue(main, False)
            Ui(Sub() main.DataGridView4.Focus())
            Dim done = Begin(Sub() main.PlcBağlantıAyarlarıToolStripMenuItem.PerformClick())
            Dim dialog = WaitFor(Of ZenneLio.PlcConDialog)()
            ' A number typed into a box is taken as the user typed it.
            TypeNumber(dialog.NumericUpDown2, "3")
            Ui(Sub()
                   dialog.ModbusTcp.Checked = True
                   dialog.TextBox4.Text = "127.0.0.1"
                   dialog.NumericUpDown3.Value = 1502
                   dialog.NumericUpDown1.Value = 700
                   dialog.TextBox1.Text = "pw"
                   dialog.OK_Button.PerformClick()
               End Sub, dialog)
            Finish(done)
            ' The ladder, which had the focus before the dialog, has it again, so its keys reach it.
            PlcJobTests.WaitUntil(Function() main.DataGridView4.Focused, main, 10)
            Assert.True(ZenneLio.AnaSayfa.rtu_or_tcp)
            Assert.Equal("127.0.0.1", ZenneLio.AnaSayfa.IpAdr)
            Assert.Equal(1502, CInt(ZenneLio.AnaSayfa.TcpPort))
            Assert.Equal(700, ZenneLio.AnaSayfa.TimeOut)
            Assert.Equal(3, CInt(ZenneLio.AnaSayfa.PlcAdres))
            Assert.Equal("pw", ZenneLio.AnaSayfa.PlcPassword)
            ' The project's Hb line keeps them, so the project now has unsaved changes.
            Assert.True(CBool(unsavedField.GetValue(main)))

            ' The dialog opens with the stored settings; what Cancel leaves behind is not taken.
            unsavedField.SetValue(main, False)
            done = Begin(Sub() main.PlcBağlantıAyarlarıToolStripMenuItem.PerformClick())
            dialog = WaitFor(Of ZenneLio.PlcConDialog)()
            Dim shown As String = Ui(Function()
                                         Dim stored = dialog.TextBox4.Text & ":" & dialog.NumericUpDown3.Value
                                         dialog.ModbusRtu.Checked = True
                                         dialog.TextBox4.Text = "127.0.0.2"
                                         dialog.NumericUpDown1.Value = 900
                                         dialog.Cancel_Button.PerformClick()
                                         Return stored
                                     End Function, dialog)
            Finish(done)
            PlcJobTests.WaitUntil(Function() main.DataGridView4.Focused, main, 10)
            Assert.Equal("127.0.0.1:1502", shown)
            Assert.True(ZenneLio.AnaSayfa.rtu_or_tcp)
            Assert.Equal("127.0.0.1", ZenneLio.AnaSayfa.IpAdr)
            Assert.Equal(700, ZenneLio.AnaSayfa.TimeOut)
            Assert.False(CBool(unsavedField.GetValue(main)))
        Finally
            ZenneLio.AnaSayfa.PlcAdres = adres
            ZenneLio.AnaSayfa.PlcPassword = parola
        End Try
    End Sub

    <Fact>
    Public Sub ADoubleClickOnANumberBoxSelectsItsNumber()
        Dim main = Program()
        Dim done = Begin(Sub() main.PlcBağlantıAyarlarıToolStripMenuItem.PerformClick())
        Dim dialog = WaitFor(Of ZenneLio.PlcConDialog)()
        Dim box = dialog.NumericUpDown2.Controls.OfType(Of TextBox)().Single()
        Dim msg = GetType(Control).Assembly.GetType("System.Windows.Forms.Msg")
        Dim post = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethod("PostMessage", BindingFlags.NonPublic Or BindingFlags.Static, Nothing, {GetType(IntPtr), msg, GetType(IntPtr), GetType(IntPtr)}, Nothing)
        ' The program's message loop ends at an exception raised by a message; here the test takes it.
        Dim fault As Exception = Nothing
        Dim record As New Threading.ThreadExceptionEventHandler(Sub(o, e) fault = e.Exception)
        AddHandler Application.ThreadException, record
        Try
            Ui(Sub() dialog.NumericUpDown2.Value = 0, dialog)
            Dim selected As New List(Of String)
            ' A double-click on each pixel across the "0" and past it, as X brings it: down, up, double-click, up. A click well
            ' aside comes first, so that each is a double-click of its own.
            For x = 0 To 15
                For Each m In {(x + 20, &H201), (x + 20, &H202), (x, &H201), (x, &H202), (x, &H203), (x, &H202)}
                    post.Invoke(Nothing, {box.Handle, [Enum].ToObject(msg, m.Item2), New IntPtr(If(m.Item2 = &H202, 0, 1)), New IntPtr(5 << 16 Or m.Item1)})
                Next
                selected.Add(Ui(Function() box.SelectedText, dialog))
            Next
            Assert.Null(fault)
            Assert.All(selected, Sub(s) Assert.Equal("0", s))
        Finally
            RemoveHandler Application.ThreadException, record
            Ui(Sub() dialog.Cancel_Button.PerformClick(), dialog)
            Finish(done)
        End Try
    End Sub

    <Fact>
    Public Sub ReplacedOperandShowsInTheNetwork()
        Dim main = Program()
        NewProject("CPU 201 (SC-21410-00)")
        ' A normally open contact on I 0.0 in the first cell of the network being edited, in the
        ' form the editor stores it (instruction; 20 operands; links).
        Ui(Sub()
               main.DataGridView5.Rows(0).Cells(0).Value = "NO;I 0.0" & New String(";"c, 20) & "0;"
               main.DataGridView4.Focus()
           End Sub)
        ' F6 in the ladder opens the dialog.
        Dim done = Begin(Sub() LadderTests.Tuş(main.DataGridView4, Keys.F6))
        Dim dialog = WaitFor(Of ZenneLio.ReplaceDialog)()
        Dim uses As String = Ui(Function()
                                    dialog.TextBox1.Text = "i0.0"
                                    dialog.Button1.PerformClick()
                                    Dim list = String.Join(" ", dialog.DataGridView1.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(3).Value)))
                                    dialog.TextBox2.Text = "i0.1"
                                    dialog.OK_Button.PerformClick()
                                    Return list
                                End Function, dialog)
        Finish(done)
        ' The one use listed was the first cell of network 1.
        Assert.Equal("1:R1C1", uses)
        Assert.StartsWith("NO;I 0.1;", Ui(Function() CStr(main.DataGridView5.Rows(0).Cells(0).Value)))
        ' The ladder has the focus again, so its keys reach it.
        PlcJobTests.WaitUntil(Function() main.DataGridView4.Focused, main, 10)
    End Sub

    <Fact>
    Public Sub InvalidLicenceKeyLeavesTheProgramUnlicensed()
        Dim main = Program()
        Dim before As String = Ui(Function() main.SoftLicKey)
        Dim key As String = "ZZZZ" & New String("A"c, 40)
        Try
            Dim done = Begin(Sub() main.LicenceToolStripMenuItem.PerformClick())
            Dim dialog = WaitFor(Of ZenneLio.LicenceDialog)()
            Dim state As String = Ui(Function()
                                         dialog.TextBox2.Text = key
                                         dialog.Button1.PerformClick()
                                         Dim shown = dialog.Label4.Text
                                         dialog.Button2.PerformClick()
                                         Return shown
                                     End Function, dialog)
            Finish(done)
            Assert.Equal("Unlicensed", state)
            ' OsCheck took the key as typed, found no licence in it and left tier 0; the key is kept
            ' where OsCheck reads it at the next start.
            Assert.Equal(0, Ui(Function() main.MyVariable))
            Assert.EndsWith("&" & key, ZenneLio.My.MySettings.Default.Ayarlar)
        Finally
            Ui(Sub()
                   main.SoftLicKey = before
                   main.MySettingsSave()
               End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub StatusGroupTakesTheNameGiven()
        Dim main = Program()
        NewProject("CPU 201 (SC-21410-00)")
        Dim done = Begin(Sub() main.AddToolStripMenuItem1.PerformClick())
        Dim dialog = WaitFor(Of ZenneLio.StatusDialog)()
        ' A group needs a name: OK with none leaves the dialog open.
        Dim stayedOpen As Boolean = Ui(Function()
                                           dialog.OK_Button.PerformClick()
                                           Dim open = dialog.Visible
                                           dialog.TextBox1.Text = "Motors"
                                           dialog.OK_Button.PerformClick()
                                           Return open
                                       End Function, dialog)
        Finish(done)
        Assert.True(stayedOpen)
        Assert.Equal("Motors", Ui(Function() main.TreeView3.SelectedNode.Text))
    End Sub

    <Fact>
    Public Sub FbParameterTakesTheChosenType()
        Dim main = Program()
        NewProject("CPU 201 (SC-21410-00)")
        ' A new function block, added from the Function Block item of the project tree.
        Dim fb As TreeNode = Ui(Function()
                                   main.TreeView1.SelectedNode = main.TreeView1.Nodes(0).Nodes(5)
                                   main.WewqeToolStripMenuItem.PerformClick()
                                   Return main.TreeView1.SelectedNode
                               End Function)
        FbParameter(main.AddInputOutputToolStripMenuItem, Function(d) d.RadioButton2)
        Ui(Sub()
               Assert.Equal("Temp0.W", fb.Nodes(0).Text)
               ' The block's parameter list is stored with the block.
               Dim row = main.Bloklar.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = Split(fb.Text, " '")(0))
               Assert.Equal("Temp0.W;", CStr(row.Cells(0).Tag))
           End Sub)
    End Sub
End Class
