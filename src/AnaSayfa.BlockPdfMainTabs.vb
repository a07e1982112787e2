' Exports the ladder grids of the main form to a PDF, one page per grid, and also handles help
' lookup and switching of the main tab control. The export walks the ladder panel's controls in a
' reordered sequence. Each text box's text becomes the caption for the grids after it, and each
' grid's cell images are drawn into a bitmap placed on a page sized to fit. A tab switch refreshes
' the block label's comment, runs the handlers for the tab being left (held in tab_1_last_index)
' and then those for the tab entered, updates that index and toggles toolbar controls.
' blok_comment relabels three tree groups in the same "name 'comment'" form as the block label.
Imports System.IO
Imports dbAutoTrack.PDFWriter
Imports dbAutoTrack.PDFWriter.Graphics

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any error inside the Try is shown in a message box instead of propagating. The fonts, images
    ''' and memory streams gathered in kaynaklar are disposed only after the PDF has been written.
    ''' </summary>
    Private Sub ExportPDFToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportPDFToolStripMenuItem1.Click
        If SaveFileDialog2.ShowDialog <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        Dim b As System.Collections.ArrayList
        Dim a As System.Collections.ArrayList
        b = New System.Collections.ArrayList
        a = New System.Collections.ArrayList
        Dim kaynaklar As New System.Collections.ArrayList
        Try

            Dim doc As New Document
            doc.Title = TextBox2.Text & " " & symbol_getir(TextBox2.Text)
            doc.Creator = Now

            Dim a2 As String = ""

            For Each kontrol As Control In LadderPanel.Controls
                a.Add(kontrol)
            Next
            ' The panel holds controls in pairs, and the pair a(0), a(1) is moved to the position
            ' given by TabControl2's selected index. For index 1 this adds a(2), a(3), then a(0),
            ' a(1), then a(4) onward; for index 0 the first loop runs no times. The last panel
            ' control is never exported.
            For u As Int32 = 2 To 2 + TabControl2.SelectedIndex * 2 - 1
                b.Add(a(u))
            Next

            b.Add(a(0))
            b.Add(a(1))

            For u As Int32 = TabControl2.SelectedIndex * 2 + 2 To a.Count - 2
                b.Add(a(u))
            Next


            For i As Integer = 0 To b.Count - 1
                ' A text box's text is kept in a2 and becomes the green caption of every following
                ' grid until another text box replaces it.
                If b(i).GetType.ToString = "System.Windows.Forms.TextBox" Then
                    a2 = b(i).Text
                ElseIf b(i).GetType.ToString = "System.Windows.Forms.DataGridView" Then

                    Dim chart1 As DataGridView = b(i)
                    Dim skor As Int32 = 0
                    Dim satir_toplam As Int32 = 0
                    Dim chartWidth As Int32
                    Dim chartHeight As Int32

                    Dim X1 As Int32
                    Dim X As Int32
                    Dim Y1 As Int32

                    Dim rows_say As Int32 = 0
                    Dim column_say As Int32 = 0

                    ' rows_say and column_say end as the row and column of the last non-empty cell
                    ' met in row-major order. The column is therefore that cell's column in the
                    ' last used row, not the widest used column, and both stay 0 if no cell
                    ' qualifies.
                    If chart1.Name = "DataGridView4" Then
                        Dim ax As Int32
                        For ax = 0 To DataGridView4.RowCount - 1
                            For x2 As Int32 = 0 To DataGridView4.ColumnCount - 1
                                If DataGridView5.Rows(ax).Cells(x2).Value <> "" Then

                                    rows_say = ax

                                    column_say = x2

                                End If
                            Next
                        Next
                    Else

                        Dim ax As Int32
                        For ax = 0 To chart1.RowCount - 1
                            For x2 As Int32 = 0 To chart1.ColumnCount - 1
                                If chart1.Rows(ax).Cells(x2).Tag <> "" Then

                                    rows_say = ax

                                    column_say = x2

                                End If
                            Next
                        Next


                    End If

                    ' skor and satir_toplam sum only visible column widths and row heights up to
                    ' the used extent; they also size the bitmap below.
                    For X = 0 To column_say

                        If chart1.Columns(X).Visible = True Then skor += chart1.Columns(X).Width

                    Next


                    For X = 0 To rows_say

                        If chart1.Rows(X).Visible = True Then satir_toplam += chart1.Rows(X).Height

                    Next

                    ' The page is 100 units wider than the content, with height about 1.414 times
                    ' the width; if the rows need more, height grows and width follows the same
                    ' ratio. For skor 400 and satir_toplam 900: width 500 and height 707, then 707
                    ' < 1000, so height becomes 1000 and width 707.
                    chartWidth = skor + 100
                    chartHeight = chartWidth * 1.414

                    If chartHeight < satir_toplam + 100 Then

                        chartHeight = satir_toplam + 100
                        chartWidth = chartHeight / 1.414

                    End If

                    ' Either dimension below the minimum resets both to 590 by 850; for example
                    ' skor 300 with few rows gives 400 by 566, which is replaced by 590 by 850.
                    If chartHeight < 850 Or chartWidth < 590 Then
                        chartHeight = 850
                        chartWidth = 590
                    End If

                    Dim page As New Page(chartWidth, chartHeight)
                    Dim graphics As PDFGraphics = page.Graphics
                    Dim font As New Font("Arial", 8.25, FontStyle.Regular)
                    Dim pdfFont As New PDFFont(font, False)
                    kaynaklar.Add(font)
                    graphics.DrawString(50, 50, doc.Title, PDFColor.Black, pdfFont, 8.25)
                    graphics.DrawString(50, 70, a2, PDFColor.Green, pdfFont, 8.25)

                    ' A zero width or height here makes the Bitmap constructor throw, and the
                    ' outer Catch reports it.
                    Dim bmp As Bitmap = New Bitmap(skor, satir_toplam)

                    Dim gr As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)

                    Dim skor_genislik As Int32 = 0

                    ' skor is reused as the x offset within a row and skor_genislik as the running
                    ' y offset. Each visible cell's Value must be an Image for DrawImage, and it
                    ' is scaled to its column's width and row's height.
                    For y1 = 0 To rows_say

                        skor = 0

                        For x1 = 0 To column_say

                            If chart1.Rows(y1).Cells(x1).Visible Then

                                gr.DrawImage(chart1.Rows(y1).Cells(x1).Value, skor, skor_genislik, chart1.Columns(x1).Width, chart1.Rows(y1).Height)

                                skor = skor + chart1.Columns(x1).Width

                            End If
                        Next

                        skor_genislik = skor_genislik + chart1.Rows(y1).Height

                    Next

                    ' The bitmap is copied through a BMP stream so it and its Graphics can be
                    ' disposed at once; the page refers to the image reloaded from ms instead.
                    Dim ms As New MemoryStream()
                    bmp.Save(ms, Imaging.ImageFormat.Bmp)
                    gr.Dispose()
                    bmp.Dispose()

                    ' GDI+ needs the source stream to stay open while the image is used, so ms is
                    ' left open until the document has been generated.
                    Dim img As Image = Image.FromStream(ms)
                    kaynaklar.Add(img)
                    kaynaklar.Add(ms)

                    ' The image sits below the title and caption at its pixel size, with a 1-unit
                    ' white border.
                    graphics.DrawImage(img, 50, 85, img.Width, img.Height, SizeMode.Normal, New Border(1, PDFColor.White))

                    doc.Pages.Add(page)

                End If

            Next


            ' The file is flushed and closed even if Generate fails; that failure then reaches the
            ' outer Catch and the file is not opened.
            Dim outStream As New FileStream(SaveFileDialog2.FileName, FileMode.Create, FileAccess.Write)
            Try
                ' Generate PDF document
                doc.Generate(outStream)
            Finally
                outStream.Flush()
                outStream.Close()
            End Try
            ' Process.Start on the file path opens it with the shell's default handler for PDF
            ' files.
            Process.Start(SaveFileDialog2.FileName)
        Catch exc As Exception

            MsgBox(exc.Message)

        End Try
        ' This cleanup runs after success and after a caught error alike, since the Catch does not
        ' rethrow.
        a.Clear()
        b.Clear()
        a.TrimToSize()
        b.TrimToSize()
        For Each o As IDisposable In kaynaklar
            o.Dispose()
        Next
    End Sub

    Private Sub HelpToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem1.Click
        Dim help_aranan As String
        ' Block entries (the four fixed blocks and names starting with Pr, Fu, PB or FB) share the
        ' one "Ladder Block" help topic; any other node looks up its own text.
        Dim secili As String = TreeView1.SelectedNode.Text

        If secili = "StartUp Block" Or secili = "ShutDown Block" Or secili = "Interrupt" Or secili = "Main Block" Or Mid(secili, 1, 2) = "Pr" Or Mid(secili, 1, 2) = "Fu" Or Mid(secili, 1, 2) = "PB" Or Mid(secili, 1, 2) = "FB" Then
            help_aranan = "Ladder Block"
        Else
            help_aranan = TreeView1.SelectedNode.Text
        End If

        ' GetHelpPage takes its topic from help_komut, so it must be set first.
        help_komut = help_aranan
        GetHelpPage()
    End Sub

    Private Sub TabControl1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TabControl1.KeyDown
        If e.KeyCode = Keys.F1 Then
            ' An index outside 0 to 5 leaves help_komut unchanged, so F1 then opens the previous
            ' topic again.
            Select Case TabControl1.SelectedIndex
                Case 0
                    help_komut = "Program"
                Case 1
                    help_komut = "Status"
                Case 2
                    help_komut = "Reference"
                Case 3
                    help_komut = "Symbol"
                Case 4
                    help_komut = "Hardware"
                Case 5
                    help_komut = "Diagnostic"
            End Select

            GetHelpPage()
        End If
    End Sub


    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        kaydedilmedi = True
        ' The " 'comment'" suffix is stripped by cutting at the first apostrophe and dropping the
        ' space before it, so "FB1 'Motor'" becomes "FB1". The comment is then looked up again
        ' under "FB1 (Block)" and reappended, except for the four fixed blocks.
        For u As Integer = 1 To TextBox2.Text.Length
            If Mid(TextBox2.Text, u, 1) = "'" Then
                TextBox2.Text = Mid(TextBox2.Text, 1, u - 2)
                Exit For
            End If
        Next
        Dim ss As String = symbol_getir(TextBox2.Text & " (Block)")

        If Not TextBox2.Text = "StartUp Block" And Not TextBox2.Text = "ShutDown Block" And Not TextBox2.Text = "Interrupt" And Not TextBox2.Text = "Main Block" Then
            TextBox2.Text = TextBox2.Text & " '" & ss & "'"
        End If
        ' tab_1_last_index still holds the tab being left, so the leave handlers (db_gotur,
        ' net_gotur, status_götür, symbol_gotur) act on the old tab before the handlers for the
        ' new one run.
        If Mid(TextBox2.Text, 1, 2) = "DB" Then
            If tab_1_last_index = 0 Then
                db_gotur()
            End If
        Else
            If tab_1_last_index = 0 Then
                net_gotur()
            End If

            ' Mono lays out no page that is not shown, so a block opened on another tab left the ladder
            ' panel without width: the networks are laid out again, as opening the block does.
            If TabControl1.SelectedIndex = 0 Then
                reload()
                CreateOtherNetwork()
            End If
        End If
        blok_comment()

        ' Undo is offered only on the program tab, only for non-DB blocks, and only while
        ' Status_Of is hidden.
        If TabControl1.SelectedIndex = 0 Then
            If TextBox2.Text.StartsWith("DB") Then
                ToolStripButtonUndo.Visible = False
            Else
                If Status_Of.Visible = False Then ToolStripButtonUndo.Visible = True
            End If

        Else
            ToolStripButtonUndo.Visible = False
        End If

        If tab_1_last_index = 1 Then
            status_götür()
        End If

        If tab_1_last_index = 3 Then
            symbol_gotur()
        End If

        If TabControl1.SelectedIndex = 3 Then
            using_element_symbol()
        End If
        If TabControl1.SelectedIndex = 2 Then
            referans()
        End If

        If TabControl1.SelectedIndex = 1 Then
            status_getir()
        End If

        ' This update must follow every check of the previous tab above, or the leave handlers
        ' would see the new index.
        tab_1_last_index = TabControl1.SelectedIndex

        If TabControl1.SelectedIndex = 4 Then

            ' On Error Resume Next stays in force for the rest of this method. It covers a
            ' hardware grid with no current cell, but any later error in this method is skipped
            ' silently too.
            On Error Resume Next
            hrd_r = HardwareDtGrid.CurrentCell.RowIndex
            hrd_c = HardwareDtGrid.CurrentCell.ColumnIndex

        End If

        ' Charts are cleared on entering tab 5 or tab 1 only while Status_On is hidden.
        If Status_On.Visible = False Then

            If TabControl1.SelectedIndex = 5 Then


                ChartClear(True)

            End If

            If TabControl1.SelectedIndex = 1 Then

                ChartClear(False)

            End If

        End If
        ' Connection and PLC run/stop controls are disabled on tabs 2 and 3 and enabled on every
        ' other tab.
        If TabControl1.SelectedIndex = 2 Or TabControl1.SelectedIndex = 3 Then

            ConStatus_Green.Enabled = False
            ConStatus_Yellow.Enabled = False

            PlcStop.Enabled = False
            PlcRun.Enabled = False


            GotoStop.Enabled = False
            GotoRun.Enabled = False
        Else
            ConStatus_Green.Enabled = True
            ConStatus_Yellow.Enabled = True

            PlcStop.Enabled = True
            PlcRun.Enabled = True


            GotoStop.Enabled = True
            GotoRun.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Relabels each node under groups 4, 5 and 6 of the first root node as "name 'comment'". The
    ''' comment comes from column 1 of the first DataGridView3 row whose column 0 equals "name
    ''' (Block)", and nodes with no match get "name ''". The old comment is stripped first, so
    ''' repeated calls do not stack comments.
    ''' </summary>
    Private Sub blok_comment()
        Dim kontrol As Boolean
        Dim a As Integer
        For a = 0 To TreeView1.Nodes(0).Nodes(4).Nodes.Count - 1
            kontrol = False
            Dim f As String = TreeView1.Nodes(0).Nodes(4).Nodes(a).Text

            For c As Integer = 1 To f.Length
                If Mid(f, c, 1) = "'" Then
                    f = Mid(f, 1, c - 2)
                    Exit For
                End If
            Next


            Dim ff As String = f & " (Block)"
            ' The grid's last row is never searched, here and in the two loops below.
            For b As Integer = 0 To DataGridView3.RowCount - 2
                If ff = DataGridView3.Rows(b).Cells(0).Value Then

                    TreeView1.Nodes(0).Nodes(4).Nodes(a).Text = f & " '" & DataGridView3.Rows(b).Cells(1).Value & "'"
                    kontrol = True
                    Exit For
                End If

            Next
            If kontrol = False Then TreeView1.Nodes(0).Nodes(4).Nodes(a).Text = f & " ''"
        Next

        For a = 0 To TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1
            kontrol = False
            Dim f As String = TreeView1.Nodes(0).Nodes(5).Nodes(a).Text

            For c As Integer = 1 To f.Length
                If Mid(f, c, 1) = "'" Then
                    f = Mid(f, 1, c - 2)
                    Exit For
                End If
            Next


            Dim ff As String = f & " (Block)"
            For b As Integer = 0 To DataGridView3.RowCount - 2
                If ff = DataGridView3.Rows(b).Cells(0).Value Then

                    TreeView1.Nodes(0).Nodes(5).Nodes(a).Text = f & " '" & DataGridView3.Rows(b).Cells(1).Value & "'"
                    kontrol = True
                    Exit For
                End If
            Next
            If kontrol = False Then TreeView1.Nodes(0).Nodes(5).Nodes(a).Text = f & " ''"
        Next

        For a = 0 To TreeView1.Nodes(0).Nodes(6).Nodes.Count - 1
            kontrol = False
            Dim f As String = TreeView1.Nodes(0).Nodes(6).Nodes(a).Text


            For c As Integer = 1 To f.Length
                If Mid(f, c, 1) = "'" Then
                    f = Mid(f, 1, c - 2)
                    Exit For
                End If
            Next

            Dim ff As String = f & " (Block)"
            For b As Integer = 0 To DataGridView3.RowCount - 2
                If ff = DataGridView3.Rows(b).Cells(0).Value Then

                    TreeView1.Nodes(0).Nodes(6).Nodes(a).Text = f & " '" & DataGridView3.Rows(b).Cells(1).Value & "'"
                    kontrol = True
                    Exit For
                End If
            Next
            If kontrol = False Then TreeView1.Nodes(0).Nodes(6).Nodes(a).Text = f & " ''"
        Next

    End Sub


End Class
