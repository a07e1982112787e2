' Builds and lays out the stacked network view in LadderPanel, where each network is a read-only
' caption text box followed by a 16x16 image grid. CreateOtherNetwork grows or trims the control
' list to match the TabControl2 tab count. It then fills each pair from the Bloklar rows of the
' selected block, while TextBox1 and DataGridView4 stand for the selected tab. ReSizeLadderPanel
' stacks everything vertically and restores the scroll position, guided by NetworkSelectedIndex,
' OldScrollValue, LastIndex and VisibleRowCnt, which the click and resize handlers set just before
' calling it. Callers freeze drawing with LockWindowUpdate, and ReSizeLadderPanel releases the
' freeze at its end.
#Region "Imports"
Imports System
Imports System.IO.Ports
Imports System.Data
Imports System.Math
Imports System.Drawing
Imports System.ComponentModel
Imports System.Collections
Imports System.Windows.Forms
Imports System.Drawing.Point
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Security.Permissions
Imports Microsoft.Win32
Imports Microsoft.Office.Interop
Imports Renci.SshNet
#End Region

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form


    'Ağ Sekmeleri Oluşturuluyor
    Sub CreateOtherNetwork()
        ' With no tabs there is nothing to show, and a TextBox2 text starting with "DB" skips the
        ' rebuild entirely.
        If TabControl2.TabCount = 0 Then Exit Sub
        If TextBox2.Text.StartsWith("DB") Then Exit Sub

        Dim i As Integer, j As Integer, p As Integer, k As Integer, n As Integer, s As Integer, m As Integer, ab As Integer
        Dim selectedNetwork As String
        Dim sira As Integer

        ' Freezes screen drawing while controls are added, removed and moved; ReSizeLadderPanel,
        ' called at the end, unfreezes it.
        LockWindowUpdate(GetDesktopWindow)

        ' Target control count is two per tab plus one trailing caption box, so one network leaves
        ' exactly three controls.
        If TabControl2.TabCount = 1 Then

            If LadderPanel.Controls.Count > 3 Then
                n = LadderPanel.Controls.Count
                ' With 64 controls the loop removes indices 63 down to 3; otherwise it removes
                ' from the second-to-last down to index 2, so the trailing caption box survives as
                ' index 2.
                If LadderPanel.Controls.Count = 64 Then
                    For i = 1 To n - 3
                        LadderPanel.Controls.RemoveAt(n - i)
                    Next
                Else
                    For i = 2 To n - 2
                        LadderPanel.Controls.RemoveAt(n - i)
                    Next
                End If
            ElseIf LadderPanel.Controls.Count < 3 Then
                LadderPanel.Controls.Add(CreateTextBox)
            End If
        Else
            ' Shrinking removes indices Count-1 down to j+1, e.g. two tabs and nine controls: j=4,
            ' indices 8..5 go and five remain.
            j = TabControl2.TabCount * 2
            If LadderPanel.Controls.Count > j + 2 Then
                p = LadderPanel.Controls.Count
                For i = j To p - 2
                    LadderPanel.Controls.RemoveAt(p - (i - j) - 1)
                Next
            ElseIf LadderPanel.Controls.Count < j Then
                ' Appends a grid, then a text box; the old trailing box pairs with the new grid
                ' and the new box becomes the trailing one. E.g. two tabs and three controls: a
                ' grid at 3 and a box at 4, giving five.
                For i = LadderPanel.Controls.Count To j
                    LadderPanel.Controls.Add(CreateDataGrid)
                    ' Skips over the text box just added, so each pass adds one pair; past 63 no
                    ' box is added and the loop is ended.
                    i += 1
                    If i < 64 Then
                        LadderPanel.Controls.Add(CreateTextBox)
                    Else
                        i = j
                    End If
                Next
            ElseIf TabControl2.TabCount = 31 And LadderPanel.Controls.Count = 64 Then
                ' With 31 tabs and 64 controls, one more text box is appended so the caption line
                ' at the end has a target.
                LadderPanel.Controls.Add(CreateTextBox)
            End If
        End If

        ' Strips a trailing comment: text before the apostrophe, minus the one character just
        ' before it, e.g. "N1 'x" gives "N1".
        selectedNetwork = TextBox2.Text
        For i = 1 To TextBox2.Text.Length
            If Mid(TextBox2.Text, i, 1) = "'" Then
                selectedNetwork = Mid(TextBox2.Text, 1, i - 2)
                Exit For
            End If
        Next
        ' k walks the pairs from index 2 in Bloklar row order: k+1 is the caption box and k+2 the
        ' grid; each box and grid is tagged with its tab index.
        k = 1
        For j = 0 To Bloklar.RowCount - 1
            ' Bloklar columns: 0 block name, 1 tab index, 2 caption, then 3..258 hold the 256
            ' cells row by row (cell = row*16+col+3).
            If selectedNetwork = Bloklar.Rows(j).Cells(0).Value Then
                p = CInt(Bloklar.Rows(j).Cells(1).Value)
                TabControl2.TabPages(p).ToolTipText = Bloklar.Rows(j).Cells(2).Value
                ' The selected tab is drawn by DataGridView4 and is not written here, so k only
                ' advances for the other networks.
                If Bloklar.Rows(j).Cells(1).Value <> TabControl2.SelectedIndex Then
                    ' Defaults keep columns 0..6 and row 0 visible even when the network is empty.
                    m = 6 : sira = 0
                    k += 1
                    LadderPanel.Controls(k).Text = Bloklar.Rows(j).Cells(2).Value
                    LadderPanel.Controls(k).Tag = Bloklar.Rows(j).Cells(1).Value
                    k += 1
                    LadderPanel.Controls(k).Tag = Bloklar.Rows(j).Cells(1).Value
                    With DirectCast(LadderPanel.Controls(k), DataGridView)
                        .FirstDisplayedScrollingRowIndex = 0
                        .FirstDisplayedScrollingColumnIndex = 0
                        For row = 0 To 15
                            Dim MaxArray(15) As String
                            For col = 0 To 15
                                MaxArray(col) = Bloklar.Rows(j).Cells(row * 16 + col + 3).Value
                            Next
                            ' Each row takes the height its tallest cell content needs; when that
                            ' changes, tags are set to "1" so every cell in the row is redrawn
                            ' below.
                            s = GetMaxHeight(MaxArray)
                            If .Rows(row).Height <> s Then
                                .Rows(row).Height = s
                                For ab = 0 To 15
                                    .Rows(row).Cells(ab).Tag = "1"
                                Next
                            End If

                            ' The cell Tag caches the content last drawn, so CreatePic only runs
                            ' for cells whose content differs.
                            For col = 0 To 15
                                If .Rows(row).Cells(col).Tag <> Bloklar.Rows(j).Cells(row * 16 + col + 3).Value Then
                                    .Rows(row).Cells(col).Tag = Bloklar.Rows(j).Cells(row * 16 + col + 3).Value
                                    CreatePic(Bloklar.Rows(j).Cells(row * 16 + col + 3).Value, .Rows(row).Cells(col))
                                End If
                                ' Tracks the lowest row and rightmost column holding content;
                                ' these bound the visible area set below.
                                If Bloklar.Rows(j).Cells(row * 16 + col + 3).Value <> "" Then
                                    If row > sira Then sira = row
                                    If col > m Then m = col
                                End If
                            Next
                        Next

                        For row = 1 To sira
                            .Rows(row).Visible = True
                        Next
                        For row = sira + 1 To 15
                            .Rows(row).Visible = False
                        Next

                        For row = 7 To m
                            .Columns(row).Visible = True
                        Next
                        For row = m + 1 To 15
                            .Columns(row).Visible = False
                        Next

                        ' When visible columns plus 12 pixels exceed the grid width a horizontal
                        ' scrollbar shows, so 20 pixels are added instead of 3 to keep the last
                        ' row uncovered.
                        If .Width < .Columns.GetColumnsWidth(DataGridViewElementStates.Visible) + 12 Then
                            .Height = .Rows.GetRowsHeight(DataGridViewElementStates.Visible) + 20
                        Else
                            .Height = .Rows.GetRowsHeight(DataGridViewElementStates.Visible) + 3
                        End If

                    End With
                End If
            End If
        Next

        ' Outside the Status_On state the cursor position is reset to the first cell.
        If Not Status_On.Visible Then
            row = 0 : col = 0
            CellStatus_Refresh()
        Else
            ' The loops above draw with row and col and leave them past the grid: they follow the
            ' current cell again, which the line tools work on.
            row = DataGridView4.CurrentCellAddress.Y : col = DataGridView4.CurrentCellAddress.X
        End If

        ' Values -2 and -3 are left in place so ReSizeLadderPanel can restore the old scroll
        ' position instead of jumping to the selected network.
        If NetworkSelectedIndex > -2 Then NetworkSelectedIndex = TabControl2.SelectedIndex
        ' At 32 tabs the 64 controls are all pairs and there is no trailing caption box to label.
        If TabControl2.TabCount > 31 Then
            ReSizeLadderPanel()
        Else
            ' The last control gets the ObjectNameList(544) caption; clicking a box with that text
            ' adds a network in TextBox_MouseClick.
            LadderPanel.Controls(LadderPanel.Controls.Count - 1).Text = ObjectNameList(544)
            ReSizeLadderPanel()
        End If
    End Sub

    ''' <summary>
    ''' Only on the first TabControl1 page: records the scroll position and marks -3 so
    ''' ReSizeLadderPanel restores it after every created grid's height is refitted to the new
    ''' width.
    ''' </summary>
    Private Sub AnaSayfa_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        On Error Resume Next
        Dim i As Integer

        If TabControl1.SelectedIndex = 0 Then
            LockWindowUpdate(GetDesktopWindow)
            OldScrollValue = LadderPanel.VerticalScroll.Value
            NetworkSelectedIndex = -3
            For i = 0 To LadderPanel.Controls.Count - 1
                If LadderPanel.Controls(i).GetType.ToString = "System.Windows.Forms.DataGridView" Then
                    If LadderPanel.Controls(i).Name <> "DataGridView4" Then
                        With DirectCast(LadderPanel.Controls(i), DataGridView)
                            If .Width < .Columns.GetColumnsWidth(DataGridViewElementStates.Visible) + 12 Then
                                .Height = .Rows.GetRowsHeight(DataGridViewElementStates.Visible) + 20
                            Else
                                .Height = .Rows.GetRowsHeight(DataGridViewElementStates.Visible) + 3
                            End If
                        End With
                    End If
                End If
            Next
            ReSizeLadderPanel()
        End If

    End Sub

    ''' <summary>
    ''' Stacks all LadderPanel controls top to bottom, sizes DataGridView4, restores scrolling
    ''' according to NetworkSelectedIndex, then resizes TabControl2 and LadderPanel and unfreezes
    ''' drawing.
    ''' </summary>
    Private Sub ReSizeLadderPanel()

        On Error Resume Next
        Dim yukseklik As Integer, j As Integer, visiblerow As Integer
        Dim sonuc As Integer, i As Integer, k As Integer, l As Integer

        ' Locations in a scrolled panel are relative to the current view, so scrolling back to 0
        ' first makes the stacked Y values absolute.
        LadderPanel.VerticalScroll.Value = 0 'Scroll bar ları kaydırır

        ' Pairs at indices 2 to SelectedIndex*2+1 belong to the tabs before the selected one and
        ' go above TextBox1.
        For k = 0 To TabControl2.SelectedIndex * 2 - 1
            LadderPanel.Controls(k + 2).Location = New Point(0, yukseklik) 'Datagrid nesnelerine boyut uygulanıyor
            yukseklik += LadderPanel.Controls(k + 2).Height
        Next
        sonuc = 0

        ' Counts visible rows of the grid just above the selected network; the -2 and -3 scroll
        ' cases use it.
        If TabControl2.SelectedIndex > 1 Then
            With DirectCast(LadderPanel.Controls(TabControl2.SelectedIndex * 2 + 1), DataGridView)
                For j = 0 To .RowCount - 1
                    If .Rows(j).Visible = True Then
                        sonuc += 1
                    End If
                Next
            End With
        End If

        TextBox1.Location = New Point(0, yukseklik) 'Textbox lara boyut veriliyor
        yukseklik += TextBox1.Height

        DataGridView4.Location = New Point(0, yukseklik) 'Datagrid e boyut veriliyor
        j = 0
        ' j holds the column header height only while Status_On is visible; it is also the scroll
        ' offset used below.
        If Status_On.Visible Then j = DataGridView4.ColumnHeadersHeight
        yukseklik = j + 3

        For visiblerow = 0 To 15
            If DataGridView4.Rows(visiblerow).Visible = True Then yukseklik += DataGridView4.Rows(visiblerow).Height
        Next
        ' 17 pixels leave room for the horizontal scrollbar when visible columns don't fit.
        If DataGridView4.Width < DataGridView4.Columns.GetColumnsWidth(DataGridViewElementStates.Visible) + 12 Then
            yukseklik += 17
        End If

        DataGridView4.Height = yukseklik
        yukseklik = DataGridView4.Top + yukseklik
        ' Pairs after the selected tab are stacked below DataGridView4, down to the trailing
        ' caption box.
        For l = TabControl2.SelectedIndex * 2 + 2 To LadderPanel.Controls.Count - 1
            LadderPanel.Controls(l).Location = New Point(0, yukseklik) 'Datagrid e boyut veriliyor
            yukseklik += LadderPanel.Controls(l).Height
        Next

        ' -1 or above scrolls to the selected network's caption; -2 and -3 restore OldScrollValue,
        ' shifted by the header height and 74 pixels depending on direction and row counts.
        If NetworkSelectedIndex > -1 Then
            LadderPanel.VerticalScroll.Value = TextBox1.Top
            LadderPanel.PerformLayout()
        ElseIf NetworkSelectedIndex = -2 Then
            ' LastIndex above the new index means a move to an earlier tab.
            If LastIndex > TabControl2.SelectedIndex Then
                LadderPanel.VerticalScroll.Value = OldScrollValue + j
            Else
                If VisibleRowCnt > 2 Then
                    If Status_On.Visible And sonuc < 16 Then
                        If OldScrollValue - 74 > 0 Then
                            LadderPanel.VerticalScroll.Value = OldScrollValue - 74
                        Else
                            ' When the view can't scroll back far enough, the mouse pointer is
                            ' moved up by the remaining pixels instead.
                            If Status_On.Visible Then Cursor.Position = New Point(Cursor.Position.X, Cursor.Position.Y - (74 - OldScrollValue))
                        End If
                    Else
                        LadderPanel.VerticalScroll.Value = OldScrollValue
                    End If
                Else
                    LadderPanel.VerticalScroll.Value = OldScrollValue
                    If Status_On.Visible Then Cursor.Position = New Point(Cursor.Position.X, Cursor.Position.Y - 74)
                End If
            End If
            LadderPanel.PerformLayout()
        ElseIf NetworkSelectedIndex = -3 Then
            If LastIndex > TabControl2.SelectedIndex Then
                LadderPanel.VerticalScroll.Value = OldScrollValue
            Else
                If VisibleRowCnt > 2 Then
                    If Status_On.Visible And sonuc < 16 Then
                        If OldScrollValue - j - 74 > 0 Then LadderPanel.VerticalScroll.Value = OldScrollValue - j - 74
                    Else
                        If OldScrollValue - j > 0 Then LadderPanel.VerticalScroll.Value = OldScrollValue - j
                    End If
                Else
                    If OldScrollValue - j > 0 Then LadderPanel.VerticalScroll.Value = OldScrollValue - j
                End If
            End If
            LadderPanel.PerformLayout()
        End If

        ' Resets the marker so the next layout scrolls to the selected network unless a caller
        ' sets -2 or -3 again.
        NetworkSelectedIndex = -1
        ' TabControl2 widens by 21 pixels per tab row, and LadderPanel fills the remaining width
        ' of SplitContainer6.Panel2.
        TabControl2.Width = 3 + TabControl2.RowCount * 21
        LadderPanel.Left = TabControl2.Width + 1
        LadderPanel.Width = SplitContainer6.Panel2.Width - LadderPanel.Left - 5
        ' Ends the drawing freeze set by CreateOtherNetwork, the resize handler or
        ' TextBox_MouseClick.
        LockWindowUpdate(Nothing)
        Refresh()

    End Sub

    ''' <summary>
    ''' Caption box for one network: read-only, stretched with the panel, scrolling and clicking
    ''' routed to the shared handlers.
    ''' </summary>
    Private Function CreateTextBox()
        Dim txt As New TextBox
        txt.Width = LadderPanel.Width
        ' Adding Right to the default Top|Left anchor makes the box widen with LadderPanel.
        txt.Anchor += AnchorStyles.Right
        txt.ReadOnly = True
        txt.Font = TextBox1.Font
        AddHandler txt.MouseWheel, New MouseEventHandler(AddressOf TextBox_MouseWheel)
        AddHandler txt.MouseClick, New MouseEventHandler(AddressOf TextBox_MouseClick)
        Return txt
    End Function

    ''' <summary>
    ''' Builds a 16x16 image grid matching DataGridView4's column width, row header width and border
    ''' style, with columns 7..15 and rows 2..15 hidden until CreateOtherNetwork widens them.
    ''' </summary>
    Private Function CreateDataGrid()
        Dim col As DataGridViewImageColumn, sayac As Integer, icol As Integer, k As Integer, i As Integer
        Dim NormalBmp As Bitmap, LineBmp As Bitmap

        Dim dgr As DataGridView = New DataGridView
        dgr.Width = LadderPanel.Width
        dgr.Anchor += AnchorStyles.Right

        dgr.ReadOnly = True

        For sayac = 0 To 15
            col = New DataGridViewImageColumn
            col.Width = DataGridView4.Columns(0).Width
            col.Name = "Col" & sayac
            If sayac > 6 Then
                col.Visible = False
            End If
            dgr.Columns.Add(col)
        Next
        dgr.ColumnHeadersVisible = False

        For sayac = 0 To 15
            dgr.Rows.Add()
            dgr.Rows(sayac).HeaderCell.Value = (sayac + 1).ToString
            ' Row height is 75 when GridStil is 1, otherwise 74.
            If GridStil = 1 Then
                dgr.Rows(sayac).Height = 75
            Else
                dgr.Rows(sayac).Height = 74
            End If
        Next
        For k = 2 To 15
            dgr.Rows(k).Visible = False
        Next
        dgr.AllowUserToAddRows = False
        dgr.AllowUserToDeleteRows = False
        dgr.AllowUserToOrderColumns = False
        dgr.AllowUserToResizeColumns = False
        dgr.AllowUserToResizeRows = False
        dgr.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize

        dgr.RowHeadersWidth = DataGridView4.RowHeadersWidth
        dgr.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgr.CellBorderStyle = DataGridView4.CellBorderStyle
        dgr.SelectionMode = DataGridViewSelectionMode.CellSelect

        ' Column 0 gets a placeholder with a double line on its left edge, the other columns a
        ' plain one; each bitmap is one object shared by all its cells.
        NormalBmp = bos_cell(dgr.Columns(0).Width, dgr.Rows(0).Height)
        LineBmp = bos_cell(dgr.Columns(0).Width, dgr.Rows(0).Height, 1)

        For k = 0 To 15
            dgr.Rows(k).Cells(0).Value = NormalBmp
            For i = 1 To 15
                dgr.Rows(k).Cells(i).Value = LineBmp
            Next
        Next
        dgr.RowHeadersWidth = DataGridView4.RowHeadersWidth

        dgr.Tag = ""
        AddHandler dgr.CellFormatting, New DataGridViewCellFormattingEventHandler(AddressOf DataGridView_CellFormatting)
        AddHandler dgr.MouseUp, New MouseEventHandler(AddressOf DataGrid_MouseClick)
        AddHandler dgr.SelectionChanged, New EventHandler(AddressOf DataGridView_SelectionChanged)

        Return dgr
    End Function

    ''' <summary>
    ''' Builds a cell tooltip from its Tag, a ";"-separated list of at least 23 fields, skipping the
    ''' first and last fields.
    ''' </summary>
    Private Sub DataGridView_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs)
        On Error Resume Next
        Dim ar() As String = Split(sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag, ";")
        Dim i As Integer, ToolTipTxt As String
        If ar.Length < 23 Then Exit Sub
        ToolTipTxt = ""
        ' Each non-numeric field becomes a line "name 'symbol'", using symbol_getir.
        For i = 1 To ar.Length - 2
            If ar(i) <> "" Then
                If Not IsNumeric(ar(i)) Then
                    ToolTipTxt = ToolTipTxt & ar(i) & " '" & symbol_getir(ar(i)) & "'" & vbNewLine
                Else
                    ' A number is used only in field 1 after a PID, PWM, RCV or SEND field 0, e.g.
                    ' "PID;3;..." gives "PID 3 'symbol'".
                    If i = 1 Then
                        If ar(0) = "PID" Or ar(0) = "PWM" Or ar(0) = "RCV" Or ar(0) = "SEND" Then
                            ToolTipTxt = ToolTipTxt & ar(0) & " " & ar(i) & " '" & symbol_getir(ar(0) & " " & ar(i)) & "'" & vbNewLine
                        End If
                    End If
                End If
            End If
        Next
        sender.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = ToolTipTxt
    End Sub

    ''' <summary>
    ''' Blank cell image: always 150 pixels wide whatever en is, boy high, filled with renk_duvar.
    ''' </summary>
    Private Function bos_cell(ByVal en As Integer, ByVal boy As Integer, Optional ByVal index As Integer = 0)
        Dim asd2 As Bitmap, g As Graphics

        asd2 = New Bitmap(150, boy)
        g = Graphics.FromImage(asd2)
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, boy))

        ' The default index 0 draws a two-pixel black line at the left edge; index 1 leaves it
        ' off.
        If index = 0 Then
            g.DrawLine(Pens.Black, 0, 0, 0, boy - 1)
            g.DrawLine(Pens.Black, 1, 0, 1, boy - 1)
        End If
        ' With the background colour (200,255,255) a black frame is also drawn around the cell.
        If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
            g.DrawRectangle(Pens.Black, 0, 0, 149, boy - 1)
        End If

        Return asd2
    End Function

    ''' <summary>
    ''' Scrolls LadderPanel 120 pixels per wheel event, down for negative Delta, clamped to the
    ''' scrollbar range.
    ''' </summary>
    Private Sub TextBox_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs)
        If e.Delta < 0 Then
            If LadderPanel.VerticalScroll.Value + 120 < LadderPanel.VerticalScroll.Maximum Then
                LadderPanel.VerticalScroll.Value += 120
            Else
                LadderPanel.VerticalScroll.Value = LadderPanel.VerticalScroll.Maximum
            End If
        Else
            If LadderPanel.VerticalScroll.Value > LadderPanel.VerticalScroll.Minimum + 120 Then
                LadderPanel.VerticalScroll.Value -= 120
            Else
                LadderPanel.VerticalScroll.Value = LadderPanel.VerticalScroll.Minimum
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clicking the add caption adds a network when Status_On is visible; clicking any other
    ''' caption switches to that network's tab.
    ''' </summary>
    Private Sub TextBox_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim i As Integer
        If sender.Text = ObjectNameList(544) Then
            If Not Status_On.Visible Then Exit Sub

            LockWindowUpdate(GetDesktopWindow)

            AddNewNetwork()
            row = 0 : col = 0
            DataGridView4.CurrentCell = DataGridView4.Rows(0).Cells(0)
            DataGridView4.Select()
            Exit Sub
        End If

        LockWindowUpdate(GetDesktopWindow)

        ' -3 and the saved scroll value make ReSizeLadderPanel restore the current view instead of
        ' jumping to the new tab.
        NetworkSelectedIndex = -3

        OldScrollValue = LadderPanel.VerticalScroll.Value

        ' DataGridView4 still shows the old network here; ReSizeLadderPanel compares this count
        ' with 2 to choose the scroll shift.
        VisibleRowCnt = 0
        For i = 0 To 15
            If DataGridView4.Rows(i).Visible = True Then VisibleRowCnt += 1
        Next

        LastIndex = TabControl2.SelectedIndex
        ' The caption's Tag holds the tab index written by CreateOtherNetwork.
        TabControl2.SelectedIndex = sender.Tag

        row = 0 : col = 0
        DataGridView4.CurrentCell = DataGridView4.Rows(0).Cells(0)

        ' Puts the caret at the end of the selected network's caption with nothing selected.
        TextBox1.Focus()
        TextBox1.DeselectAll()
        TextBox1.SelectionStart = TextBox1.Text.Length
    End Sub

End Class
