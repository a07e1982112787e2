''' <summary>
''' The PLC search (PlcSearch, opened from the connection settings) over TCP and over the serial line, and the
''' menu of the trend charts: clear values, page setup, preview, print and clear chart.
''' The search's LAN ping sweep leaves loopback and is not run.
''' </summary>
Public Class SearchAndChartTests

    ''' <summary>
    ''' Opens the connection settings, sets them, presses Search and waits for the first PLC found; then takes
    ''' that row (after the step, if any, run on the search form first) and OKs the settings. Gives back the row.
    ''' </summary>
    Private Shared Function Search(main As ZenneLio.AnaSayfa, settings As Action(Of ZenneLio.PlcConDialog), Optional again As Action(Of ZenneLio.PlcSearch) = Nothing) As String
        Dim done = Begin(Sub() main.PlcBağlantıAyarlarıToolStripMenuItem.PerformClick())
        Dim dialog = WaitFor(Of ZenneLio.PlcConDialog)()
        Ui(Sub() settings(dialog), dialog)
        Dim searching = Begin(Sub() dialog.Button1.PerformClick())
        Dim form = WaitFor(Of ZenneLio.PlcSearch)()
        Dim found = Function()
                        Dim limit = Now.AddSeconds(30)
                        Do Until Ui(Function() form.DataGridView1.RowCount, form) > 0
                            If Now > limit Then Throw New TimeoutException("The search found no PLC.")
                            Threading.Thread.Sleep(100)
                        Loop
                        Return Ui(Function() form.DataGridView1.Rows(0).Cells(0).Value & "|" & form.DataGridView1.Rows(0).Cells(1).Value, form)
                    End Function
        If again IsNot Nothing Then
            found()
            Ui(Sub() again(form), form)
        End If
        Dim row = found()
        Ui(Sub()
               form.DataGridView1.CurrentCell = form.DataGridView1.Rows(0).Cells(0)
               form.OK_Button.PerformClick()
           End Sub, form)
        Finish(searching)
        Ui(Sub() dialog.OK_Button.PerformClick(), dialog)
        Finish(done)
        Return row
    End Function

    <Fact>
    Public Sub TheSearchFindsThePlcAndItsSettingsAreTaken()
        Dim main = Program()
        NewProject("CPU 201 (SC-21410-00)")
        ' Other tests take the PLC address they find.
        Dim adres = ZenneLio.AnaSayfa.PlcAdres
        Try
            ' Over TCP each address is asked on one connection; the PLC answers at address 3 only.
            Using plc As New PlcStandIn(unit:=3)
                Dim row = Search(main, Sub(d)
                                           d.ModbusTcp.Checked = True
                                           d.TextBox4.Text = "127.0.0.1"
                                           d.NumericUpDown3.Value = plc.Port
                                           d.NumericUpDown1.Value = 200
                                           d.NumericUpDown2.Value = 0
                                       End Sub)
                Assert.Equal("3|127.0.0.1:" & plc.Port, row)
                Assert.True(ZenneLio.AnaSayfa.rtu_or_tcp)
                Assert.Equal(3, CInt(ZenneLio.AnaSayfa.PlcAdres))
                Assert.Equal(plc.Port, CInt(ZenneLio.AnaSayfa.TcpPort))
            End Using
            ' On the serial line the search first asks with the settings shown, then, stopped and run again over
            ' the baud rates, parities and stop bits, from the lowest rate chosen with no parity and one stop bit.
            Using plc As New PlcStandIn(serial:=True, unit:=3)
                Dim first = ""
                Dim row = Search(main, Sub(d)
                                           d.ModbusRtu.Checked = True
                                           d.ComboBox1.Text = plc.SerialPath
                                           d.ComboBox2.Text = "38400"
                                           d.ComboBox3.SelectedIndex = d.ComboBox3.Items.IndexOf("Even")
                                           d.RadioButton2.Checked = True
                                           d.NumericUpDown1.Value = 1000
                                           d.NumericUpDown2.Value = 0
                                       End Sub,
                                 Sub(s)
                                     first = s.DataGridView1.Rows(0).Cells(0).Value & "|" & s.DataGridView1.Rows(0).Cells(1).Value
                                     s.Button2.PerformClick()
                                     s.CheckBox1.Checked = True
                                     s.ComboBox2.SelectedItem = "19200"
                                     s.Button1.PerformClick()
                                 End Sub)
                Assert.Equal("3|38400,Even,Stop Bit:2", first)
                Assert.Equal("3|19200,None,Stop Bit:1", row)
                Assert.False(ZenneLio.AnaSayfa.rtu_or_tcp)
                Assert.Equal(3, CInt(ZenneLio.AnaSayfa.PlcAdres))
                Assert.Equal({"19200", "None", "False"}, {CStr(main.Baudrate), CStr(main.Parity), CStr(main.StpBit)})
            End Using
        Finally
            ZenneLio.AnaSayfa.PlcAdres = adres
        End Try
    End Sub

    ''' <summary>The points a chart series holds (kept by the chart stand-in for ZedGraph).</summary>
    Private Shared Function Points(s As Dundas.Charting.WinControl.Series) As Integer
        Return CType(s.Points.GetType().GetField("List", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(s.Points), ICollection).Count
    End Function

    ''' <summary>Right-clicks the chart, as the user opens its menu (closed again), and clicks the item.</summary>
    Private Shared Function ChartMenu(main As ZenneLio.AnaSayfa, chart As Control, item As ToolStripMenuItem) As IAsyncResult
        Raise(chart, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, 10, 10, 0))
        Ui(Sub() main.ChartExport.Close())
        Return Begin(Sub() item.PerformClick())
    End Function

    ''' <summary>
    ''' Waits until a print item's step ends, closing what it shows (message boxes, the preview, a printer's
    ''' dialog). Gives back the types of the forms it showed and what a failure of the printing said; "page" after a
    ''' preview that showed a page.
    ''' </summary>
    Private Shared Function Printed(main As ZenneLio.AnaSayfa, done As IAsyncResult) As List(Of String)
        Dim shown As New List(Of String)
        Dim limit = Now.AddSeconds(30)
        Do
            Dim open = Forms().Where(Function(f) f.Visible AndAlso Not TypeOf f Is ZenneLio.AnaSayfa).ToList()
            If done.IsCompleted AndAlso open.Count = 0 Then Exit Do
            If Now > limit Then Throw New TimeoutException("The printing step hung.")
            For Each f In open
                shown.Add(f.GetType().Name)
                ' A preview makes its pages when it is painted: drawn here, it tells whether a page (white) shows.
                Dim preview = TryCast(f, PrintPreviewDialog)
                If preview IsNot Nothing Then
                    Using b As New Bitmap(400, 400)
                        Ui(Sub() preview.PrintPreviewControl.DrawToBitmap(b, New Rectangle(0, 0, 400, 400)), f)
                        If Enumerable.Range(0, 6400).Any(Function(i) b.GetPixel(i Mod 80 * 5, i \ 80 * 5).ToArgb() = Color.White.ToArgb()) Then shown.Add("page")
                    End Using
                End If
                Ui(Sub() f.Close(), f)
            Next
            Threading.Thread.Sleep(100)
        Loop
        Try
            Finish(done)
        Catch ex As Reflection.TargetInvocationException
            shown.Add(ex.InnerException.Message)
        End Try
        Return shown
    End Function

    <Fact>
    Public Sub TheChartMenuClearsValuesAndChartAndPrintsWithoutHanging()
        NewProject("CPU 201 (SC-21410-00)", 1)
        Dim main = Program()
        ' A line of the status table charted in the standard chart, then its values read online.
        EditCell(main.DataGridView1, 0, 0, "FB 4")
        Ui(Sub()
               main.DataGridView1.CurrentCell = main.DataGridView1.Rows(0).Cells(0)
               main.AddChart1.PerformClick()
           End Sub)
        Dim series = Ui(Function() main.Chart2.Series(0))
        Using plc As New PlcStandIn()
            plc.Connect()
            Ui(Sub() main.Status_On.PerformClick())
            Try
                Dim limit = Now.AddSeconds(20)
                Do Until Ui(Function() Points(series)) > 1
                    If Now > limit Then Throw New TimeoutException("The chart got no values.")
                    Threading.Thread.Sleep(100)
                Loop
            Finally
                Ui(Sub() main.Status_Of.PerformClick())
            End Try
        End Using

        ' Page setup, preview and print of the chart with its values end; the preview shows. With a printer (README:
        ' the PDF printer of CUPS), page setup shows, the preview the chart's page, and the print after the preview
        ' is written: a PDF in PDF/ of the home that the system names for the user. With none, page setup says so.
        Dim printer = Drawing.Printing.PrinterSettings.InstalledPrinters.Count > 0
        Dim folder = IO.File.ReadLines("/etc/passwd").Select(Function(l) l.Split(":"c)).First(Function(u) u(0) = Environment.UserName)(5) & "/PDF"
        Dim before = If(Directory.Exists(folder), Directory.GetFiles(folder), {})
        Assert.Equal(printer, Not Printed(main, ChartMenu(main, main.Chart2, main.PageSetup)).Contains("MessageBoxForm"))
        Dim previewed = Printed(main, ChartMenu(main, main.Chart2, main.PrintPreview))
        Assert.Contains("PrintPreviewDialog", previewed)
        Assert.Equal(printer, previewed.Contains("page"))
        Printed(main, ChartMenu(main, main.Chart2, main.PrintSeç))
        If printer Then
            Dim limit = Now.AddSeconds(30)
            Do Until Directory.Exists(folder) AndAlso Directory.GetFiles(folder).Except(before).Any(Function(f) PdfText(f).Contains("FB 4"))
                If Now > limit Then Throw New TimeoutException("The printer wrote no PDF of the chart.")
                Threading.Thread.Sleep(500)
            Loop
        End If

        Finish(ChartMenu(main, main.Chart2, main.ClearChartValueToolStripMenuItem))
        Assert.Equal(0, Ui(Function() Points(series)))
        Assert.Same(series, Ui(Function() main.Chart2.Series(0)))

        Dim cleared = ChartMenu(main, main.Chart2, main.ClearChartToolStripMenuItem)
        Assert.Equal("All charts will be cleared. Continue?", Answer(DialogResult.Yes))
        Finish(cleared)
        Assert.Equal(0, Ui(Function() main.Chart2.Series.Count))
        ' An empty chart's menu offers neither clear.
        Raise(main.Chart2, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, 10, 10, 0))
        Ui(Sub() main.ChartExport.Close())
        Assert.False(Ui(Function() main.ClearChartValueToolStripMenuItem.Enabled OrElse main.ClearChartToolStripMenuItem.Enabled))
    End Sub

End Class
