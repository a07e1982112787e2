''' <summary>
''' The main form's own windows and settings: the language list, the ladder grid style, the About box,
''' the getting-started window and the Modbus panels of the Status Chart tab.
''' </summary>
Public Class UiTests

    <Fact>
    Public Sub ChosenLanguageRetitlesTheMainFormAndTheFormerOneBringsItBack()
        NewProject("CPU 201 (SC-21410-00)")
        Dim main = Program()
        ' A second language beside English: its three files in the Languages folder, each line marked, and its
        ' name in the list as Load puts every language file it finds there.
        Dim dir = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Languages")
        Dim parts = {"", " Message", " Instruction"}
        For Each p In parts
            File.WriteAllLines(Path.Combine(dir, "Deneme" & p & ".txt"), File.ReadAllLines(Path.Combine(dir, "English" & p & ".txt")).Select(Function(l) "Ç " & l), Text.Encoding.UTF8)
        Next
        Dim texts = Function() Ui(Function() main.ToolStripButton1.ToolTipText & "|" & main.TabControl1.TabPages(0).Text & "|" & main.ToolStripComboBox1.Text & "|" & main.mesaj(1))
        Dim before = Ui(Function() main.LanguagesCombo.SelectedItem)
        Dim shown = texts()
        Try
            Ui(Sub() main.LanguagesCombo.Items.Add("Deneme"))
            Ui(Sub() main.LanguagesCombo.SelectedItem = "Deneme")
            Assert.Equal("Ç New|Ç Program|Ç Cell Style None|Ç A function block with this number already exists.", texts())
        Finally
            Ui(Sub() main.LanguagesCombo.SelectedItem = before)
            Ui(Sub() main.LanguagesCombo.Items.Remove("Deneme"))
            For Each p In parts
                File.Delete(Path.Combine(dir, "Deneme" & p & ".txt"))
            Next
        End Try
        Assert.Equal(shown, texts())
    End Sub

    <Fact>
    Public Sub GridStyleDrawsBordersOnEveryNetworkAndTakesThemAway()
        NewProject("CPU 201 (SC-21410-00)")
        Dim main = Program()
        Ui(Sub() main.AddToolStripMenuItem.PerformClick())
        ' The edited network (DataGridView4) and the other network's grid beside it.
        Dim style = Function() Ui(Function() String.Join(";", main.LadderPanel.Controls.OfType(Of DataGridView)().Select(Function(g) g.CellBorderStyle.ToString & " " & g.Columns(0).Width & "x" & g.Rows(0).Height)))
        Dim before = Ui(Function() main.ToolStripComboBox1.SelectedIndex)
        Try
            Ui(Sub() main.ToolStripComboBox1.SelectedIndex = 1)
            Assert.Equal("Single 151x75;Single 151x75", style())
            Ui(Sub() main.ToolStripComboBox1.SelectedIndex = 0)
            Assert.Equal("None 150x74;None 150x74", style())
        Finally
            Ui(Sub() main.ToolStripComboBox1.SelectedIndex = before)
        End Try
    End Sub

    <Fact>
    Public Sub AboutOpensBesideTheMainFormAndAClickClosesIt()
        Dim main = Program()
        Ui(Sub() main.ToolStripButton10.PerformClick())
        Dim about = WaitFor(Of ZenneLio.SplashScreen1)()
        Raise(about, "OnClick", EventArgs.Empty)
        Assert.DoesNotContain(Forms(), Function(f) TypeOf f Is ZenneLio.SplashScreen1)
    End Sub

    <Fact>
    Public Sub TeachingButtonOpensTheGettingStartedWindowAndItsCloseButtonClosesIt()
        Dim main = Program()
        Ui(Sub() main.TeachingButton.PerformClick())
        Dim teaching = WaitFor(Of ZenneLio.Teaching)()
        Ui(Sub() teaching.Button3.PerformClick(), teaching)
        Assert.DoesNotContain(Forms(), Function(f) TypeOf f Is ZenneLio.Teaching)
    End Sub

    <Fact>
    Public Sub ModbusPanelsFillTheirTabsAndGiveTheirPortToTheMonitoring()
        NewProject("CPU 201 (SC-21410-00)", 1)
        Dim main = Program()
        ' Load turned on the panels' menus, buttons and status strips, which the designer leaves off.
        Dim panels As RtuServer.ModbusPanel() = {main.RtuServer_1, main.RtuSlave1}
        For Each page In {1, 2}
            Ui(Sub() main.TabControl3.SelectedIndex = page)
            Dim panel = panels(page - 1)
            Assert.True(Ui(Function() panel.Visible AndAlso panel.Bounds = main.TabControl3.TabPages(page).DisplayRectangle AndAlso
                                      panel.FileMenu_ AndAlso panel.ConnectButton_ AndAlso panel.StatusStrip_ AndAlso panel.ToolStrip_))
        Next
        Using plc As New PlcStandIn(serial:=True)
            plc.Connect(serial:=True)
            ' Both panels hold the COM port the PLC link uses; going online takes it from them.
            Ui(Sub()
                   For Each panel In panels
                       panel.ComPort_ = plc.SerialPath
                       panel.Connect_ = True
                   Next
               End Sub)
            Assert.True(Ui(Function() main.RtuServer_1.Connect_ AndAlso main.RtuSlave1.Connect_))
            Ui(Sub() main.Status_On.PerformClick())
            Try
                Assert.Equal("False False True", Ui(Function() main.RtuServer_1.Connect_ & " " & main.RtuSlave1.Connect_ & " " & main.SerialPort1.IsOpen))
            Finally
                Ui(Sub() main.Status_Of.PerformClick())
                Ui(Sub() Array.ForEach(panels, Sub(p) p.ComPort_ = Nothing))
            End Try
        End Using
    End Sub
End Class
