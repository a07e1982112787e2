' Sizes the grid DataGridView4 to the filled cells of DataGridView5, and after a symbol change
' redraws the other blocks that use the symbol. GetOtherNetwork first chooses the rows and columns
' of DataGridView4 to show. It then adds up their heights into TopLoc. When SymbolChanged is set,
' it copies each matching Bloklar row into a grid on LadderPanel and clears the flag. Otherwise,
' unless undoredo_dan is set, it resizes DataGridView4 and stacks the later LadderPanel controls
' below it.
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Data.OleDb
Imports dbAutoTrack.PDFWriter
Imports Renci.SshNet
Imports MySql.Data.MySqlClient
Imports Microsoft.Office.Interop
Imports Microsoft.Win32
Imports RtuServer


Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

#Region "Grafik içinde ----Variables"

    'Kopyala için

    'Symbol için

#End Region
    Public Sub GetOtherNetwork()
        Dim rowNo As Integer
        Dim colNo As Integer
        ' rowdisplay holds whether each of the 16 rows of DataGridView4 is shown, worked out from
        ' the values in DataGridView5.
        Dim rowdisplay(15) As Boolean
        Dim colmax As Integer = 0
        Dim i, j, y As Integer
        For rowNo = 0 To DataGridView5.RowCount - 1
            For colNo = 0 To DataGridView5.ColumnCount - 1
                If DataGridView5.Rows(rowNo).Cells(colNo).Value IsNot Nothing Then
                    If DataGridView5.Rows(rowNo).Cells(colNo).Value <> "" Then
                        'find out the largest column needed
                        If StatusOnClick = True Then
                            For i = 0 To rowNo
                                rowdisplay(i) = True
                            Next
                        Else
                            ' Without StatusOnClick, one spare row below the last filled row is
                            ' shown: a value in row 3 marks rows 0 to 4, capped at index 15.
                            For i = 0 To rowNo + 1
                                If i < 16 Then rowdisplay(i) = True
                            Next
                        End If
                        If colNo > colmax Then colmax = colNo
                    End If
                End If
            Next
        Next


        ' Outside StatusOnClick mode, row 1 shows even when DataGridView5 is empty.
        If StatusOnClick = False Then rowdisplay(1) = True

        If colmax < 5 Then
            colmax = 5
        End If
        ' If the highest filled column is 8, colmax becomes 10, so columns 0-9 show and 10-15
        ' hide; a highest column below 5 still gives 7 visible columns.
        colmax = colmax + 2

        For j = colmax To 15
            DataGridView4.Columns(j).Visible = False
        Next

        If colmax > 16 Then colmax = 16


        For i = 0 To colmax - 1
            DataGridView4.Columns(i).Visible = True
        Next

        ' TopLoc adds up the height DataGridView4 needs: row 0 plus 3 pixels, the header when
        ' shown, and each visible row from 1 to 15.
        Dim TopLoc As Integer = DataGridView4.Rows(0).Height + 3
        If StatusOnClick = False Then
            DataGridView4.ColumnHeadersVisible = True
            TopLoc += DataGridView4.ColumnHeadersHeight
        Else
            DataGridView4.ColumnHeadersVisible = False
        End If


        For j = 1 To 15
            DataGridView4.Rows(j).Visible = rowdisplay(j)
            If rowdisplay(j) Then
                TopLoc += DataGridView4.Rows(j).Height
            End If
        Next
        ' When the visible columns plus 12 pixels are wider than the grid, 17 pixels are added as
        ' room for a horizontal scroll bar.
        If DataGridView4.Width < (DataGridView4.Columns.GetColumnsWidth(DataGridViewElementStates.Visible) + 12) Then
            TopLoc += 17
        End If

        ' Reading CurrentRow.Index throws when there is no current row, and the catch then selects
        ' cell (0,0).
        Try
            Dim curr_Rowsindex As Integer = DataGridView4.CurrentRow.Index
        Catch ex As Exception
            DataGridView4.CurrentCell = DataGridView4.Rows(0).Cells(0)
        End Try


        If SymbolChanged = True Then

            Dim symstr As String = TextBox2.Text
            For j = 1 To TextBox2.Text.Length
                If Mid(TextBox2.Text, j, 1) = "'" Then
                    ' Keeps the text before the first apostrophe, minus one more character: in "AB
                    ' 'x" the apostrophe is at 4, so Max(2,0)=2 characters remain, "AB".
                    symstr = Mid(TextBox2.Text, 1, Max(j - 2, 0))
                    Exit For
                End If
            Next

            Dim kk As Integer = 1
            'symbol değiştirdeysek bloklarda ara
            For i = 0 To Bloklar.RowCount - 1
                If symstr = Bloklar.Rows(i).Cells(0).Value Then
                    If Bloklar.Rows(i).Cells(1).Value <> TabControl2.SelectedIndex Then

                        ' kk starts at 1 and rises by 2 for each matching block, so the first
                        ' match fills LadderPanel control 3 and the next fills control 5.
                        kk += 2
                        Dim datagrd As DataGridView = CType(LadderPanel.Controls(kk), DataGridView)
                        For row = 0 To 15
                            Dim rung(15) As String
                            For rungCol As Integer = 0 To 15
                                ' A Bloklar row holds 256 cells from column 3 on, row by row: grid
                                ' cell (row,col) reads column row*16+col+3, so (1,2) reads 21.
                                rung(rungCol) = Bloklar.Rows(i).Cells(row * 16 + rungCol + 3).Value
                            Next
                            For col = 0 To 15
                                datagrd.Rows(row).Cells(col).Tag = Bloklar.Rows(i).Cells(row * 16 + col + 3).Value
                                CreatePic(Bloklar.Rows(i).Cells(row * 16 + col + 3).Value, datagrd.Rows(row).Cells(col))
                            Next
                        Next
                    End If
                End If
            Next
            SymbolChanged = False
            ' The loops draw with row and col (the left rail in column 0) and leave them past the grid:
            ' they follow the current cell again, which the line tools work on.
            row = DataGridView4.CurrentCellAddress.Y : col = DataGridView4.CurrentCellAddress.X
        Else
            ' When undoredo_dan is set, the height stays as it is and no controls are moved.
            If undoredo_dan = True Then
                Exit Sub
            End If

            If DataGridView4.Height <> TopLoc Then
                DataGridView4.Height = TopLoc
                TopLoc = DataGridView4.Top + DataGridView4.Height

                ' Controls from index SelectedIndex*2+2 onward are placed one under another,
                ' starting at the new bottom of DataGridView4; on tab 1 this starts with control
                ' 4.
                For y = TabControl2.SelectedIndex * 2 + 2 To LadderPanel.Controls.Count - 1
                    LadderPanel.Controls(y).Location = New Point(0, TopLoc)
                    TopLoc += LadderPanel.Controls(y).Height
                Next
            End If
        End If
    End Sub

End Class
