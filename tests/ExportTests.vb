''' <summary>
''' The exports: a data block and the symbol table to Excel (the stand-in writes the sheet it is given as a CSV file
''' and says where), a block's networks and a chart to PDF.
''' </summary>
Public Class ExportTests
    Private Shared ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "zennelio-export-" & Process.GetCurrentProcess().Id)).FullName

    ''' <summary>Clicks an Excel export and gives back the lines of the sheet the Excel stand-in wrote.</summary>
    Private Shared Function ExcelSheet(export As Action) As String()
        Dim said As New StringWriter
        Dim console = System.Console.Out
        System.Console.SetOut(said)
        Try
            Ui(export)
        Finally
            System.Console.SetOut(console)
        End Try
        Dim where = said.ToString.Split({vbLf, vbCr}, StringSplitOptions.RemoveEmptyEntries).Single(Function(l) l.StartsWith("Excel stand-in: sheet written to "))
        Return IO.File.ReadAllLines(where.Substring("Excel stand-in: sheet written to ".Length))
    End Function

    ''' <summary>
    ''' Clicks a PDF export and answers its save dialog; Mono cannot hand the PDF on to a viewer, so the program's
    ''' own message box for that is answered too. Gives back the text of the PDF's pages (pdftotext) and whether
    ''' they hold a picture.
    ''' </summary>
    Private Shared Function Pdf(export As Action, name As String) As (Words As String, Picture As Boolean)
        Dim main = Program()
        Dim file = Path.Combine(Folder, name)
        Dim done = Begin(export)
        AnswerFileDialog(main.SaveFileDialog2, file)
        Answer()
        Finish(done)
        Return (PdfText(file), IO.File.ReadAllText(file, Text.Encoding.GetEncoding(28591)).Contains("/Subtype/Image"))
    End Function

    <Fact>
    Public Sub ADataBlockIsExportedToExcel()
        NewProject("CPU 201 (SC-21410-00)")
        Dim main = Program()
        ' The system data block DB 0, opened from the project tree.
        Ui(Sub() main.TreeView1.SelectedNode = FindNode(main.TreeView1.Nodes, "DB 0 ''"))
        Dim grid = Ui(Function() main.data_bloklar.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join(",", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))).ToList())
        Dim sheet = ExcelSheet(Sub() main.ExportExcelToolStripMenuItem.PerformClick())
        ' The header row, then each row of the grid, as wide as the grid.
        Assert.Equal("Address,Symbol,Value Type,Initial Value,Actual Value,Write Value,", sheet(0))
        Assert.Equal(grid, sheet.Skip(1))
        Assert.Equal("D0.X0.0,Start Up,Bool,False,,,", sheet(1))
    End Sub

    <Fact>
    Public Sub TheSymbolTableIsExportedToExcel()
        NewProject("CPU 201 (SC-21410-00)", 3)
        Dim main = Program()
        Ui(Sub()
               main.DataGridView3.Rows.Add("I 0.0", "Start", "start button, green")
               main.DataGridView3.Rows.Add("QW 2", "Speed", "")
           End Sub)
        Dim rows = Ui(Function() main.DataGridView3.RowCount)
        Dim sheet = ExcelSheet(Sub() main.Button2.PerformClick())
        Assert.Equal("Address,Symbol,Comment", sheet(0))
        Assert.Equal(rows + 1, sheet.Length)
        Assert.Contains("I 0.0,Start,""start button, green""", sheet)
        Assert.Contains("QW 2,Speed,", sheet)
    End Sub

    <Fact>
    Public Sub ABlockIsExportedToPdf()
        NewProject("CPU 201 (SC-21410-00)")
        Dim main = Program()
        Ui(Sub() main.TextBox1.Text = "Belt start")
        ' A page for the network: the block's name, the network's comment, then its picture.
        Dim page = Pdf(Sub() main.ExportPDFToolStripMenuItem1.PerformClick(), "block.pdf")
        Assert.Equal("Main Block" & vbLf & "Belt start" & vbLf & vbLf & vbFormFeed, page.Words)
        Assert.True(page.Picture)
    End Sub

    <Fact>
    Public Sub AChartIsExportedToPdf()
        NewProject("CPU 201 (SC-21410-00)")
        Dim main = Program()
        ' The chart's own menu opens on a right click on it.
        Raise(main.Chart3, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, 10, 10, 0))
        Ui(Sub() main.ChartExport.Close())
        Dim page = Pdf(Sub() main.ExportPdfToolStripMenuItem.PerformClick(), "chart.pdf")
        Assert.StartsWith("Status xy chart." & vbLf, page.Words)
        Assert.True(page.Picture)
    End Sub
End Class
