Imports System.Reflection

''' <summary>
''' The ladder editor of the Program tab: instructions placed from the instruction list are drawn in
''' their cells with their operands, and the edits of the grid (rows, columns, lines, cells, undo,
''' networks) keep them drawn.
''' </summary>
Public Class LadderTests
    Private Const Gizli As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>A new project, which opens the Main Block on its one empty network.</summary>
    Friend Shared Function Yeni() As ZenneLio.AnaSayfa
        NewProject("CPU 201 (SC-21410-00)")
        Return Program()
    End Function

    ''' <summary>Raises a control's event through its protected On... method, as Windows Forms does.</summary>
    Private Shared Sub Olay(c As Control, ad As String, e As EventArgs)
        c.GetType().GetMethod(ad, Gizli).Invoke(c, {e})
    End Sub

    ''' <summary>A key pressed (or let go) in a control, dispatched as the message loop does: pre-processing, then the control.</summary>
    Friend Shared Sub Tuş(c As Control, tuş As Keys, Optional bırak As Boolean = False)
        Dim m = Message.Create(c.Handle, If(bırak, &H101, &H100), New IntPtr(tuş), IntPtr.Zero)
        If c.PreProcessControlMessage(m) <> PreProcessControlState.MessageProcessed Then
            GetType(Control).GetMethod("WndProc", Gizli).Invoke(c, {m})
        End If
    End Sub

    ''' <summary>A left click at a point of a control, dispatched as the message loop does.</summary>
    Friend Shared Sub Tıkla(c As Control, yer As Point)
        For Each mesaj In {&H201, &H202}
            Ui(Sub() GetType(Control).GetMethod("WndProc", Gizli).Invoke(c, {Message.Create(c.Handle, mesaj, New IntPtr(If(mesaj = &H201, 1, 0)), New IntPtr(yer.Y << 16 Or yer.X))}), c)
        Next
    End Sub

    ''' <summary>Runs a step with the ladder grid's cell current, as a click on it makes it.</summary>
    Private Shared Sub Hücrede(main As ZenneLio.AnaSayfa, satır As Integer, sütun As Integer, adım As Action)
        Ui(Sub()
               main.DataGridView4.CurrentCell = main.DataGridView4(sütun, satır)
               adım()
           End Sub)
    End Sub

    ''' <summary>Ctrl and a letter pressed in the ladder grid.</summary>
    Private Shared Sub Ctrl(main As ZenneLio.AnaSayfa, satır As Integer, sütun As Integer, harf As Keys)
        Hücrede(main, satır, sütun, Sub()
                                        Tuş(main.DataGridView4, Keys.ControlKey)
                                        Tuş(main.DataGridView4, harf)
                                        Tuş(main.DataGridView4, Keys.ControlKey, True)
                                    End Sub)
    End Sub

    ''' <summary>The instruction double-clicked in the instruction list.</summary>
    Private Shared Sub Yerleştir(main As ZenneLio.AnaSayfa, satır As Integer, sütun As Integer, komut As String)
        Hücrede(main, satır, sütun, Sub() Olay(main.TreeView1, "OnNodeMouseDoubleClick", New TreeNodeMouseClickEventArgs(FindNode(main.TreeView1.Nodes(1).Nodes, komut), MouseButtons.Left, 2, 0, 0)))
    End Sub

    ''' <summary>The first operand of the cell typed into the in-place editor, which saves it when left.</summary>
    Private Shared Sub İşlenen(main As ZenneLio.AnaSayfa, satır As Integer, sütun As Integer, değer As String)
        Hücrede(main, satır, sütun, Sub()
                                        main.Element_Dialog(False, Nothing)
                                        main.SetVariableTextBox.Text = değer
                                        Olay(main.SetVariableTextBox, "OnValidated", EventArgs.Empty)
                                    End Sub)
    End Sub

    ''' <summary>A menu item that asks first, clicked and answered; after the box the ladder has the focus again.</summary>
    Private Shared Sub Sorulu(main As ZenneLio.AnaSayfa, öğe As ToolStripMenuItem, yanıt As DialogResult)
        Dim done = Begin(Sub() öğe.PerformClick())
        Answer(yanıt)
        Finish(done)
        PlcJobTests.WaitUntil(Function() main.DataGridView4.Focused, main, 10)
    End Sub

    Friend Shared Function Hücre(main As ZenneLio.AnaSayfa, satır As Integer, sütun As Integer) As String
        Return Ui(Function() Convert.ToString(main.DataGridView5(sütun, satır).Value))
    End Function

    Private Shared Function Resim(grid As DataGridView, satır As Integer, sütun As Integer) As Bitmap
        Return Ui(Function() New Bitmap(CType(grid(sütun, satır).Value, Image)), grid)
    End Function

    ''' <summary>Two cell pictures must differ in some pixel of their common area.</summary>
    Private Shared Sub Farklı(a As Bitmap, b As Bitmap, hata As String)
        For x = 0 To Math.Min(a.Width, b.Width) - 1
            For y = 0 To Math.Min(a.Height, b.Height) - 1
                If a.GetPixel(x, y) <> b.GetPixel(x, y) Then Return
            Next
        Next
        Assert.Fail(hata)
    End Sub

    <Theory>
    <InlineData("NO", "I 0.1")>
    <InlineData("Q", "Q 0.1")>
    <InlineData("SR", "F 0.1")>
    <InlineData("TON", "3")>
    <InlineData("CTU", "3")>
    <InlineData(">=SI", "IW 2")>
    <InlineData("ADD_F", "ID 4")>
    <InlineData("MOV_W", "IW 2")>
    <InlineData("MC_HOME", "1")>
    <InlineData("CREATE_F", "2")>
    <InlineData("SEND", "1")>
    <InlineData("Call PB", "1")>
    <InlineData("JUMP", "2")>
    Public Sub EachFamilyIsDrawnWithItsOperand(komut As String, değer As String)
        Dim main = Yeni()
        Dim boş = Resim(main.DataGridView4, 0, 0)
        Yerleştir(main, 0, 0, komut)
        Dim çizili = Resim(main.DataGridView4, 0, 0)
        İşlenen(main, 0, 0, değer)
        Assert.StartsWith(komut & ";" & değer & ";", Hücre(main, 0, 0))
        Farklı(boş, çizili, komut & " is not drawn.")
        Farklı(çizili, Resim(main.DataGridView4, 0, 0), komut & " does not show its operand.")
    End Sub

    <Fact>
    Public Sub OperandsShowTheirSymbolOrElseTheirAddress()
        Dim main = Yeni()
        Yerleştir(main, 0, 0, "ADD_UI")
        İşlenen(main, 0, 0, "IW 2")
        Dim adres = Resim(main.DataGridView4, 0, 0)
        ' A symbol for IW 2 typed into the symbol table; leaving the Symbol tab stores the table.
        Ui(Sub()
               main.TabControl1.SelectedIndex = 3
               main.DataGridView3.Rows.Insert(0, "IW 2", "Speed", "")
               main.TabControl1.SelectedIndex = 0
           End Sub)
        Assert.Equal("Speed", Ui(Function() main.SymbolOrAddress("IW 2")))
        Assert.Equal("IW 4", Ui(Function() main.SymbolOrAddress("IW 4")))
        Ui(Sub() main.ToolStripButton7.PerformClick())
        Farklı(adres, Resim(main.DataGridView4, 0, 0), "The box still shows the address.")
    End Sub

    <Fact>
    Public Sub CallFbLabelsItsPinsWithTheParameterSymbols()
        Dim main = Yeni()
        ' FB 0 with one bit parameter, made from the Function Block menu and Add input/output.
        Ui(Sub()
               main.TreeView1.SelectedNode = main.TreeView1.Nodes(0).Nodes(5)
               main.WewqeToolStripMenuItem.PerformClick()
           End Sub)
        Dim fb = Ui(Function() main.TreeView1.SelectedNode)
        FbParameter(main.AddInputOutputToolStripMenuItem, Function(d) d.RadioButton4)
        ' The Main Block calls it; the parameter's pin is labelled with the parameter's name.
        Ui(Sub() Olay(main.TreeView1, "OnNodeMouseDoubleClick", New TreeNodeMouseClickEventArgs(main.TreeView1.Nodes(0).Nodes(3), MouseButtons.Left, 2, 0, 0)))
        Yerleştir(main, 0, 0, "Call FB")
        İşlenen(main, 0, 0, "0")
        Dim ad = Resim(main.DataGridView4, 0, 0)
        Assert.Equal("Temp0", Ui(Function() main.GetFbPrmSymbol(main.GetFbIndex("0"), 0)))
        ' The Symbol menu of the parameter names it (an input box); the redrawn pin shows the name.
        Ui(Sub() main.TreeView1.SelectedNode = fb.Nodes(0))
        Dim done = Begin(Sub() main.SymbolToolStripMenuItem.PerformClick())
        Dim sor As Form = Nothing
        Dim limit = Now.AddSeconds(20)
        Do While sor Is Nothing
            If Now > limit Then Throw New TimeoutException("The input box did not open.")
            Threading.Thread.Sleep(50)
            sor = Forms().FirstOrDefault(Function(f) f.GetType() Is GetType(Form) AndAlso f.Visible)
        Loop
        Ui(Sub()
               sor.Controls.OfType(Of TextBox)().Single().Text = "Start"
               sor.Controls.OfType(Of Button)().Single(Function(b) b.DialogResult = DialogResult.OK).PerformClick()
           End Sub, sor)
        Finish(done)
        Assert.Equal("Start", Ui(Function() main.GetFbPrmSymbol(main.GetFbIndex("0"), 0)))
        Ui(Sub() main.ToolStripButton7.PerformClick())
        Farklı(ad, Resim(main.DataGridView4, 0, 0), "The pin keeps the parameter's name.")
    End Sub

    <Fact>
    Public Sub EnterInTheGridOpensTheInstructionListOnTheCurrentCell()
        Dim main = Yeni()
        Hücrede(main, 0, 0, Sub()
                                main.DataGridView4.Focus()
                                Tuş(main.DataGridView4, Keys.Enter)
                            End Sub)
        Assert.True(Ui(Function() main.InstructionCombo.Visible))
        Ui(Sub()
               main.InstructionCombo.SelectedItem = "NO"
               main.InstructionCombo.DroppedDown = False
           End Sub)
        Assert.StartsWith("NO;", Hücre(main, 0, 0))
        Assert.Equal("", Hücre(main, 1, 0))
    End Sub

    <Fact>
    Public Sub InsertedRowAndColumnMoveTheCells()
        Dim main = Yeni()
        Yerleştir(main, 0, 0, "NO")
        Hücrede(main, 0, 0, Sub() main.RowToolStripMenuItem.PerformClick())
        Assert.Equal("", Hücre(main, 0, 0))
        Assert.StartsWith("NO;", Hücre(main, 1, 0))
        Hücrede(main, 0, 0, Sub() main.ColumnToolStripMenuItem.PerformClick())
        Assert.StartsWith("NO;", Hücre(main, 1, 1))
        Farklı(Resim(main.DataGridView4, 1, 1), Resim(main.DataGridView4, 2, 1), "The moved contact is not drawn.")
        ' With the last row and column in use, Insert asks first: Cancel keeps the cells, and the ladder has the focus again.
        Ui(Sub() main.DataGridView5(15, 15).Value = "NO;I 0.0" & New String(";"c, 20) & "0;")
        For Each ekle In {main.RowToolStripMenuItem, main.ColumnToolStripMenuItem}
            Sorulu(main, ekle, DialogResult.Cancel)
            Assert.StartsWith("NO;", Hücre(main, 15, 15))
        Next
    End Sub

    <Fact>
    Public Sub AContactKeyedIntoTheLastColumnIsRefused()
        Dim main = Yeni()
        ' A coil in column 15 (Insert > Column moves it there and shows that column).
        Ui(Sub() main.DataGridView5(14, 0).Value = "Q;Q 0.0" & New String(";"c, 20) & "0;")
        Hücrede(main, 0, 0, Sub() main.ColumnToolStripMenuItem.PerformClick())
        ' O (a normally open contact) over the coil of the last column gets the editor's message and leaves the coil; the
        ' ladder has the focus again after the box.
        Dim done = Begin(Sub()
                             main.DataGridView4.CurrentCell = main.DataGridView4(15, 0)
                             Tuş(main.DataGridView4, Keys.O)
                         End Sub)
        Assert.Equal(ZenneLio.AnaSayfa.mesaj(62), Answer())
        Finish(done)
        Assert.StartsWith("Q;", Hücre(main, 0, 15))
        PlcJobTests.WaitUntil(Function() main.DataGridView4.Focused, main, 10)
    End Sub

    <Fact>
    Public Sub DeletedRowColumnCellAndLineEmptyTheirCells()
        Dim main = Yeni()
        Yerleştir(main, 0, 0, "NO")
        Yerleştir(main, 0, 1, "Q")
        Yerleştir(main, 1, 0, "NC")
        Yerleştir(main, 1, 1, "S")
        ' Delete > Row at row 0 moves row 1 up; Delete > Column at column 0 moves column 1 left.
        Hücrede(main, 0, 0, Sub() main.RowToolStripMenuItem1.PerformClick())
        Assert.StartsWith("NC;", Hücre(main, 0, 0))
        Hücrede(main, 0, 0, Sub() main.ColumnToolStripMenuItem1.PerformClick())
        Assert.StartsWith("S;", Hücre(main, 0, 0))
        Dim bobin = Resim(main.DataGridView4, 0, 0)
        Hücrede(main, 0, 0, Sub() main.ToolStripButton16.PerformClick())
        Assert.Equal("", Hücre(main, 0, 0))
        Farklı(bobin, Resim(main.DataGridView4, 0, 0), "The deleted coil is still drawn.")
        ' Line Down from a contact links the empty cell below; Delete Line there takes it away.
        Yerleştir(main, 0, 0, "NO")
        Hücrede(main, 0, 0, Sub() main.ToolStripButton12.PerformClick())
        Assert.StartsWith("Vertical Line;", Hücre(main, 1, 0))
        Hücrede(main, 1, 0, Sub() main.ToolStripButton15.PerformClick())
        Assert.Equal("", Hücre(main, 1, 0))
        ' Delete > Network asks first: No keeps the network, Yes empties it; after the box the ladder has the focus again.
        For Each yanıt In {DialogResult.No, DialogResult.Yes}
            Sorulu(main, main.NetworkToolStripMenuItem, yanıt)
            Assert.Equal(yanıt = DialogResult.No, Hücre(main, 0, 0) <> "")
        Next
    End Sub

    <Fact>
    Public Sub CopiedAndCutCellsArePasted()
        Dim main = Yeni()
        Yerleştir(main, 0, 0, "NO")
        İşlenen(main, 0, 0, "I 0.1")
        Ctrl(main, 0, 0, Keys.C)
        Ctrl(main, 0, 1, Keys.V)
        Assert.StartsWith("NO;I 0.1;", Hücre(main, 0, 1))
        Ctrl(main, 0, 0, Keys.X)
        Assert.Equal("", Hücre(main, 0, 0))
        Ctrl(main, 1, 0, Keys.V)
        Assert.StartsWith("NO;I 0.1;", Hücre(main, 1, 0))
        Farklı(Resim(main.DataGridView4, 0, 1), Resim(main.DataGridView4, 1, 1), "The pasted contact is not drawn.")
    End Sub

    <Fact>
    Public Sub UndoAndRedoStepThroughTheEdits()
        Dim main = Yeni()
        Yerleştir(main, 0, 0, "NO")
        Yerleştir(main, 0, 1, "Q")
        Dim bobin = Resim(main.DataGridView4, 0, 1)
        Ui(Sub() main.ToolStripButtonUndo.PerformClick())
        Assert.Equal("", Hücre(main, 0, 1))
        Assert.StartsWith("NO;", Hücre(main, 0, 0))
        Farklı(bobin, Resim(main.DataGridView4, 0, 1), "The undone coil is still drawn.")
        Ui(Sub() main.ToolStripButtonRedo.PerformClick())
        Assert.StartsWith("Q;", Hücre(main, 0, 1))
        ' A click on another cell after Undo redraws the grid but edits nothing: Redo still brings the coil back.
        Ui(Sub() main.ToolStripButtonUndo.PerformClick())
        Hücrede(main, 0, 0, Sub() Assert.Equal(New Point(0, 0), main.DataGridView4.CurrentCellAddress))
        Assert.True(Ui(Function() main.ToolStripButtonRedo.Enabled))
        Ui(Sub() main.ToolStripButtonRedo.PerformClick())
        Assert.StartsWith("Q;", Hücre(main, 0, 1))
    End Sub

    <Fact>
    Public Sub AddedNetworkShowsTheOtherNetworkDrawnBesideIt()
        Dim main = Yeni()
        Yerleştir(main, 0, 0, "NO")
        İşlenen(main, 0, 0, "I 0.1")
        ' The ladder panel shows the network edited in DataGridView4 and the other one in a grid of its own.
        Dim diğer = Function() Ui(Function() main.LadderPanel.Controls.OfType(Of DataGridView)().Single(Function(g) g IsNot main.DataGridView4))
        Ui(Sub() main.AddToolStripMenuItem.PerformClick())
        Assert.Equal(1, Ui(Function() main.TabControl2.SelectedIndex))
        Assert.Equal("", Hücre(main, 0, 0))
        Dim ağ = diğer()
        Assert.Equal(0, Ui(Function() CInt(ağ.Tag)))
        Farklı(Resim(ağ, 0, 0), Resim(ağ, 1, 0), "Network 1 is not drawn.")
        ' Switching back edits network 1 again and shows network 2 in the other grid.
        Ui(Sub() main.TabControl2.SelectedIndex = 0)
        Assert.StartsWith("NO;I 0.1;", Hücre(main, 0, 0))
        ağ = diğer()
        Assert.Equal(1, Ui(Function() CInt(ağ.Tag)))
    End Sub

    <Fact>
    Public Sub ANewProjectHoldsNothingOfTheNetworkLastEdited()
        Dim main = Yeni()
        Put(main, 0, 0, "NO", "I 0.0")
        NewProject("CPU 201 (SC-21410-00)")
        ' The operand box left the focus when it closed, so nothing of the old network is saved into the new blocks.
        Dim dolu = Ui(Function() main.Bloklar.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not CStr(r.Cells(0).Value).StartsWith("DB")).
                          Count(Function(r) Enumerable.Range(3, 256).Any(Function(c) Convert.ToString(r.Cells(c).Value) <> "")))
        Assert.Equal(0, dolu)
    End Sub
End Class
