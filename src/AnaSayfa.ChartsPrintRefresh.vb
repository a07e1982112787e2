' Handles the right-click menu of the status chart, adds grid selections as series to two charts,
' and repaints a 16 by 16 status grid. Right-clicking Chart3 stores it in last_obje, and the
' clear, print and PDF export handlers all act on that stored chart. status_refresh works on
' shared form state. It first checks that last_send_value still matches the current block and tab.
' It then either redraws the block in gray once, or rebuilds the per-cell arrays aktif_kayıt and
' StatusCellBlocked by walking the grid through status_refresh_cell and following the jumps
' reported in JumpAktif_R and JumpAktif_C.
Imports System.Drawing.Text
Imports dbAutoTrack.PDFWriter


Imports Renci.SshNet
Imports System.IO
Imports System.Resources
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form



#Region "Chart mouse menu"
    Private Sub Chart3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Chart3.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' The chart is kept in last_obje so the menu handlers know which chart to act on, and
            ' its Tag becomes the title of an exported PDF.
            last_obje = sender
            last_obje.Tag = "Status xy chart."
            ClearChartToolStripMenuItem.Enabled = True
            ' A chart with no series gets both clear items disabled, so the clear handlers are
            ' reached only when at least one series exists.
            If last_obje.Series.Count = 0 Then
                ClearChartValueToolStripMenuItem.Enabled = False
                ClearChartToolStripMenuItem.Enabled = False
            Else
                ClearChartValueToolStripMenuItem.Enabled = True
                ClearChartToolStripMenuItem.Enabled = True
            End If
            ChartExport.Show(MousePosition)
        End If
    End Sub
    Private Sub ClearChartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearChartToolStripMenuItem.Click
        If MsgBox(mesaj(163), MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        ' The loop bound is computed once at the start, and each pass removes the current last
        ' series, so Count passes empty the collection without index shifting.
        For aa = 0 To last_obje.Series.Count - 1
            last_obje.Series.RemoveAt(last_obje.Series.Count - 1)
        Next
    End Sub
    Private Sub ClearChartValueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearChartValueToolStripMenuItem.Click
        ' Only the points are cleared, so the series, their names and their styling stay in place
        ' for new data.
        For aa = 0 To last_obje.Series.Count - 1
            last_obje.Series(aa).Points.Clear()
        Next
        If last_obje.Series(0).XValueType = 8 Or last_obje.Series(0).XValueType = 9 Or last_obje.Series(0).XValueType = 10 Then
            last_obje.ChartAreas(0).CursorX.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Milliseconds
        End If

        ' Setting both axis limits to the current time as an OLE date collapses the empty X axis
        ' to the present moment.
        last_obje.ChartAreas(0).AxisX.Minimum = Now.ToOADate
        last_obje.ChartAreas(0).AxisX.Maximum = Now.ToOADate
        last_obje.Refresh()
    End Sub
    Private Sub PageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageSetup.Click
        last_obje.Printing.PageSetup()
    End Sub
    Private Sub PrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreview.Click
        last_obje.Printing.PrintPreview()
    End Sub
    Private Sub PrintSeç_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintSeç.Click
        ' The chart's own printing support does the work, as it does for page setup and preview
        ' above.
        last_obje.Printing.Print(False)
    End Sub

    Private Sub ExportPdfToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportPdfToolStripMenuItem.Click
        If SaveFileDialog2.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
        Try
            ' Генерация объекта документа
            Dim doc As New dbAutoTrack.PDFWriter.Document
            ' The chart Tag, set on right-click, is used as both the document title and the
            ' heading printed on the page.
            doc.Title = last_obje.Tag.ToString
            doc.Creator = CStr(Now)
            ' Генерация новой страницы в документе

            Dim page As New dbAutoTrack.PDFWriter.Page(dbAutoTrack.PDFWriter.PageSize.A4)
            ' Получение объекта рисования страницы
            Dim gfx As Graphics.PDFGraphics = page.Graphics
            ' Создание шрифта для надписей
            Dim drawFont As New System.Drawing.Font("Arial", 10, FontStyle.Regular)
            Dim pdfFont As New PDFFont(drawFont, False)
            gfx.DrawString(50, 50, last_obje.Tag.ToString, Graphics.PDFColor.Black, pdfFont, 10)
            gfx.DrawString(450, 50, CStr(Now), Graphics.PDFColor.Black, pdfFont, 10)
            ' Получение объекта изображения графика
            Dim memStream As New System.IO.MemoryStream
            ' The chart is rendered to PNG in memory and read back as an Image so that it can be
            ' drawn into the PDF page.
            last_obje.SaveAsImage(memStream, Dundas.Charting.WinControl.ChartImageFormat.Png)
            ' Генерация изображения
            memStream.Position = 0
            Dim chartImg As System.Drawing.Image = System.Drawing.Image.FromStream(memStream)
            ' Определяет высоту и ширину
            Dim height As Integer = chartImg.Height
            Dim width As Integer = chartImg.Width
            ' Коэф. пропорции
            Dim proportion As Single = CSng(width / height)
            If height > 750 Then
                height = 750
                width = CInt(height * proportion)
            End If
            If width > 500 Then
                width = 500
                height = CInt(width / proportion)
            End If
            ' Добавление изображения на страницу
            gfx.DrawImage(chartImg, 50, 65, width, height, SizeMode.Rectangle, New Border(1, Graphics.PDFColor.White, LineStyle.Solid))

            ' Добавление новой страницы в документ
            doc.Pages.Add(page)
            ' Создание файла
            Dim fs As New FileStream(SaveFileDialog2.FileName, FileMode.Create, FileAccess.Write)
            ' The inner Finally closes the file and frees the image, stream and font even when
            ' Generate throws, and the outer Catch then shows the message.
            Try
                ' Генерация PDF-файла
                doc.Generate(fs)
            Finally
                fs.Flush()
                fs.Close()
                chartImg.Dispose()
                memStream.Close()
                drawFont.Dispose()
            End Try
            ' The finished file is opened with whatever program the system associates with it.
            Process.Start(SaveFileDialog2.FileName)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

    Private Sub AddChart1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddChart1.Click
        Try
            ' The new series is named after the first-column value of the current row of
            ' DataGridView1, and it is always added at the end, so Count - 1 addresses it.
            Chart2.Series.Add(Me.DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Value.ToString)
            Chart2.Series(Chart2.Series.Count - 1).Type = 2
            Chart2.Series(Chart2.Series.Count - 1).BorderWidth = 2
            Chart2.Series(Chart2.Series.Count - 1).ShadowOffset = 2
            Chart2.ChartAreas(0).CursorX.IntervalType = 9

            Chart2.Series(0).XValueType = 8

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub AddChart2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddChart2.Click
        Try
            ' Same as AddChart1_Click, but it targets Chart3, the chart whose right-click menu is
            ' handled above.
            Chart3.Series.Add(Me.DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Value.ToString)
            Chart3.Series(Chart3.Series.Count - 1).Type = 2
            Chart3.Series(Chart3.Series.Count - 1).BorderWidth = 2
            Chart3.Series(Chart3.Series.Count - 1).ShadowOffset = 2

            Chart3.ChartAreas(0).CursorX.IntervalType = 9

            Chart3.Series(0).XValueType = 8
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub status_refresh(ByVal aktif As Byte)
        Dim rowNo, colNo As Integer
        Dim parts() As String
        Dim sameRow As Boolean
        Dim startCol, jumpRow, jumpCol, clearCol As Integer
        Dim cellParts() As String
        Dim gr As System.Drawing.Graphics
        Dim cellImage As Object
        Dim rowHeight As Integer

        ' The refresh runs only if the last value sent is still the text of TextBox2 plus "*" plus
        ' the selected tab index, for example "B1*2".
        If last_send_value <> TextBox2.Text & "*" & CStr(TabControl2.SelectedIndex) Then Exit Sub

        If aktif = 0 Then
            ' An inactive block is grayed once; repeated calls for the same block text return
            ' early until an active refresh clears last_pasif_blok.
            If last_pasif_blok = TextBox2.Text Then Exit Sub
            last_pasif_blok = TextBox2.Text
            reload_color = Color.LightGray
            reload_pen.Color = Color.LightGray
            ' The flag is set only for the duration of reload, and the gray colors are reset to
            ' black afterwards.
            undoredo_dan = True
            reload()
            undoredo_dan = False
            reload_color = Color.Black
            reload_pen.Color = Color.Black
        Else
            last_pasif_blok = ""
            JumpAktif_R = -1
            JumpAktif_C = -1
            Renk_yazı = Color.Blue
            ' Each cell starts active and unblocked. Column 0 gets 1 when its cell is empty or its
            ' first ";" field starts with "Ver", and 2 otherwise.
            For rowNo = 0 To 15
                For colNo = 0 To 15
                    If aktif > 0 Then aktif_kayıt(rowNo, colNo) = 1 Else aktif_kayıt(rowNo, colNo) = 0
                    StatusCellBlocked(rowNo, colNo) = False
                Next
                If aktif > 0 Then
                    If DataGridView5.Rows(rowNo).Cells(0).Value <> "" Then
                        parts = Split(CStr(DataGridView5.Rows(rowNo).Cells(0).Value), ";")
                        If parts(0).StartsWith("Ver") Then aktif_kayıt(rowNo, 0) = 1 Else aktif_kayıt(rowNo, 0) = 2
                    Else
                        aktif_kayıt(rowNo, 0) = 1
                    End If
                End If
            Next

            ' row_ and col_ are not declared here, so they are shared members, and moving them
            ' changes which cell these loops visit next.
            For row_ = 0 To 15
                For col_ = 0 To 15
                    Do While Not StatusCellBlocked(row_, col_)
                        status_refresh_cell()
                        ' With no jump reported, each cell is processed once. A jump makes the
                        ' code unblock the cells between the target and the current position and
                        ' resume at the target.
                        If Not JumpAktif_R > -1 Then Exit Do
                        startCol = col_
                        sameRow = True
                        ' Example: at row 3 col 5, a jump to row 2 col 7 unblocks row 2 cols 7 to
                        ' 15, sets col_ to 7, then unblocks row 3 cols 0 to 4 and resumes at
                        ' (2,7).
                        For jumpRow = JumpAktif_R To row_ - 1
                            For jumpCol = JumpAktif_C To 15
                                StatusCellBlocked(jumpRow, jumpCol) = False
                            Next
                            col_ = JumpAktif_C
                            JumpAktif_C = 0
                            sameRow = False
                        Next
                        If row_ >= JumpAktif_R Then
                            For clearCol = 0 To startCol - 1
                                StatusCellBlocked(row_, clearCol) = False
                            Next
                        End If
                        row_ = JumpAktif_R
                        ' A jump within the same row skips the row loop above, so the target
                        ' column is applied here. For example, from (3,5) to (3,2) it unblocks
                        ' cols 0 to 4 and resumes at col 2.
                        If sameRow Then col_ = JumpAktif_C
                        JumpAktif_R = -1
                        JumpAktif_C = -1
                    Loop
                Next
            Next

            For row_ = 0 To 15
                For col_ = 0 To 15
                    ' Cells left unblocked after the walk are marked inactive and refreshed again.
                    If Not StatusCellBlocked(row_, col_) Then
                        aktif_kayıt(row_, col_) = 0
                        status_refresh_cell()
                    Else
                        If DataGridView5.Rows(row_).Cells(col_).Value <> "" Then
                            ' The cell text must hold at least 22 ";" fields. Fields 1 to 20 go to
                            ' tag_1 to tag_20, and Val turns field 21 into updown, giving 0 for
                            ' non-numeric text.
                            cellParts = Split(CStr(DataGridView5.Rows(row_).Cells(col_).Value), ";")
                            tag_1 = cellParts(1)
                            tag_2 = cellParts(2)
                            tag_3 = cellParts(3)
                            tag_4 = cellParts(4)
                            tag_5 = cellParts(5)
                            tag_6 = cellParts(6)
                            tag_7 = cellParts(7)
                            tag_8 = cellParts(8)
                            tag_9 = cellParts(9)
                            tag_10 = cellParts(10)
                            tag_11 = cellParts(11)
                            tag_12 = cellParts(12)
                            tag_13 = cellParts(13)
                            tag_14 = cellParts(14)
                            tag_15 = cellParts(15)
                            tag_16 = cellParts(16)
                            tag_17 = cellParts(17)
                            tag_18 = cellParts(18)
                            tag_19 = cellParts(19)
                            tag_20 = cellParts(20)
                            updown = CInt(Val(cellParts(21)))
                            If cellParts(0) = "RET NT" Or cellParts(0) = "RET BL" Then
                                updown_status(aktif_kayıt(row_, col_))
                            Else
                                ' Other kinds take their state from the next column, and column 15
                                ' has no neighbour, so it is skipped.
                                If col_ < 15 Then updown_status(aktif_kayıt(row_, col_ + 1))
                            End If
                        Else
                            If col_ = 0 Then
                                rowHeight = CInt(GetRowHeight(row_))
                                cellImage = DataGridView4.Rows(row_).Cells(col_).Value
                                ' For an empty cell in column 0, a vertical line is drawn on the
                                ' image held in the matching DataGridView4 cell. The pen depends
                                ' on whether the cell is active.
                                gr = System.Drawing.Graphics.FromImage(cellImage)
                                If aktif_kayıt(row_, col_) > 0 Then gr.DrawLine(aktif_olumlu, 1, 0, 1, rowHeight) Else gr.DrawLine(aktif_pasif, 1, 0, 1, rowHeight)
                                gr.Dispose()
                            End If
                        End If
                    End If
                    ' A repaint is requested only for cells that have text in DataGridView5.
                    ' InvalidateCell takes the column first, then the row.
                    If DataGridView5.Rows(row_).Cells(col_).Value <> "" Then DataGridView4.InvalidateCell(col_, row_)
                Next
            Next
        End If
    End Sub
End Class
