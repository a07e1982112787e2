' Handles the events of the hardware layout grid, where HardwareDtGrid is the visible grid and
' DataGridView10 holds each cell's module record as a semicolon-separated string at the same row
' and column. Clicks and the current cell keep hrd_r and hrd_c up to date, and the copy, cut,
' paste, delete and properties actions read them. Copy and paste move the records of selected
' cells through a private "Ladder_Modul" clipboard format. Each record ends in "§".
' Inp_Adr_Kontrol checks a proposed input address range against the ranges of every other placed
' module.
Imports System.Math
Imports System.IO.Ports
Imports Dundas.Charting.WinControl
Imports System.Runtime.InteropServices
Imports MySql.Data.MySqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports ZenneLio.Protocols
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False and shows a message on the first overlap with another module's input range, or
    ''' True if there is none. The overlap test is start + length &gt;= other start and start &lt;=
    ''' other start + other length - 1. For example, Inp_Adr 10 and Inp_Boy 4 against a module at 12
    ''' with length 8 gives 14 &gt;= 12 and 10 &lt;= 19, which is a conflict. The function has no
    ''' declared return type, so it returns Object.
    ''' </summary>
    Public Function Inp_Adr_Kontrol(Inp_Adr As Integer, Inp_Boy As Integer, r As Integer, c As Integer)
        Dim myp_txt As String
        Dim myp() As String
        Dim Type As String
        Dim hr, hc As Integer

        For hr = 0 To DataGridView10.RowCount - 1
            For hc = 0 To DataGridView10.ColumnCount - 1
                If DataGridView10.Rows(hr).Cells(hc).Value <> "" Then
                    ' Skips cell (r, c), so the module being edited is never compared with itself.
                    If hr <> r Or hc <> c Then
                        myp = Split(DataGridView10.Rows(hr).Cells(hc).Value, ";")
                        Type = myp(0)

                        ' Where a module's fields are depends on its type. The listed CPU and HMI
                        ' types keep a start and length at fields 9 and 10. The one other named
                        ' type uses fields 11 and 12. All other types use field 5 as the start and
                        ' field 3 as the length.
                        If Type = "STM 407 (SC-03210-80)" OrElse Type = "CPU ZERO (SC-03210-00)" OrElse
                           Type = "CPU ONE (SC-00604-00)" OrElse
                           Type = "CPU 100 (SC-10808-00)" OrElse
                           Type = "CPU 100F (SC-10808-20)" OrElse
                           Type = "CPU 100R (SC-10808-40)" OrElse
                           Type = "CPU 101 (SC-11410-00)" OrElse
                           Type = "CPU 101F (SC-11410-20)" OrElse
                           Type = "CPU 101R (SC-11410-40)" OrElse
                           Type = "CPU 102 (SC-11210-00)" OrElse
                           Type = "CPU 102F (SC-11210-20)" OrElse
                           Type = "CPU 102R (SC-11210-40)" OrElse
                           Type = "CPU 200 (SC-20808-00)" OrElse
                           Type = "CPU 200F (SC-20808-20)" OrElse
                           Type = "CPU 200R (SC-20808-40)" OrElse
                           Type = "CPU 201 (SC-21410-00)" OrElse
                           Type = "CPU 201F (SC-21410-20)" OrElse
                           Type = "CPU 201R (SC-21410-40)" OrElse
                           Type = "CPU 202 (SC-21210-00)" OrElse
                           Type = "CPU 202F (SC-21210-20)" OrElse
                           Type = "CPU 202R (SC-21210-40)" OrElse
                           Type = "CPU 301 (SC-31410-00)" OrElse Type = "HMI Basic L0 (xB-xxxxxx-0x)" OrElse Type = "HMI Basic L1 (xB-xxxxxx-1x)" OrElse Type = "HMI Basic L2 (xB-xxxxxx-2x)" OrElse Type = "HMI Plus L0 (xP-xxxxxx-0x)" OrElse Type = "HMI Plus L1 (xP-xxxxxx-1x)" OrElse Type = "HMI Plus L2 (xP-xxxxxx-2x)" Then
                            ' The string fields are turned into numbers by implicit conversion.
                            ' This only works while they hold numeric text.
                            If Inp_Adr + Inp_Boy >= myp(9) And Inp_Adr <= myp(9) + (myp(10) - 1) Then
                                ' The message gives both cells in 1-based form. For example, r = 0
                                ' and c = 2 are shown as 1 and 3.
                                myp_txt = mesaj(125) + CStr(r + 1) + mesaj(126) + CStr(c + 1) + mesaj(127) + CStr(hr + 1) + mesaj(126) + CStr(hc + 1)
                                MessageBox.Show(myp_txt, mesaj(121))
                                Return False
                            End If
                            ' A second range at fields 92 and 93 is checked only when its length
                            ' is above zero.
                            If myp(93) > 0 Then
                                If Inp_Adr + Inp_Boy >= myp(92) And Inp_Adr <= myp(92) + (myp(93) - 1) Then
                                    myp_txt = mesaj(125) + CStr(r + 1) + mesaj(126) + CStr(c + 1) + mesaj(127) + CStr(hr + 1) + mesaj(126) + CStr(hc + 1)
                                    MessageBox.Show(myp_txt, mesaj(121))
                                    Return False
                                End If
                            End If

                        ElseIf Type = "Raspberry Pi (SC-00808-00)" Then
                            If Inp_Adr + Inp_Boy >= myp(11) And Inp_Adr <= myp(11) + (myp(12) - 1) Then
                                myp_txt = mesaj(125) + CStr(r + 1) + mesaj(126) + CStr(c + 1) + mesaj(127) + CStr(hr + 1) + mesaj(126) + CStr(hc + 1)
                                MessageBox.Show(myp_txt, mesaj(121))
                                Return False
                            End If
                        Else
                            If Inp_Adr + Inp_Boy >= myp(5) And Inp_Adr <= Val(myp(3) - 1) + Val(myp(5)) Then
                                myp_txt = mesaj(125) + CStr(r + 1) + mesaj(126) + CStr(c + 1) + mesaj(127) + CStr(hr + 1) + mesaj(126) + CStr(hc + 1)
                                MessageBox.Show(myp_txt, mesaj(121))
                                Return False
                            End If
                        End If
                    End If
                End If
            Next
        Next
        Return True
    End Function

    Private Sub HardwareDtGrid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles HardwareDtGrid.CellContentClick
        ' Sets the reset time two seconds ahead and stores the clicked cell for the other
        ' handlers. The picture is redrawn only when that cell holds a module.
        reset_time = Now.AddSeconds(2)
        hrd_c = e.ColumnIndex
        hrd_r = e.RowIndex
        hrd_blok_r = hrd_r
        hrd_blok_c = hrd_c
        If DataGridView10.Rows(hrd_r).Cells(hrd_c).Value <> "" Then
            make_picture()
        End If
    End Sub

    Private Sub HardwareDtGrid_CurrentCellChanged(sender As Object, e As EventArgs) Handles HardwareDtGrid.CurrentCellChanged
        ' If CurrentCell is Nothing, for example while the grid is empty, the error is ignored and
        ' hrd_r and hrd_c keep their last values.
        On Error Resume Next
        hrd_r = HardwareDtGrid.CurrentCell.RowIndex
        hrd_c = HardwareDtGrid.CurrentCell.ColumnIndex
    End Sub

    Private Sub HardwareDtGrid_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles HardwareDtGrid.CellContentDoubleClick
        hrd_r = e.RowIndex
        hrd_c = e.ColumnIndex
        If DataGridView10.Rows(e.RowIndex).Cells(e.ColumnIndex).Value <> "" Then
            ' Enables the Properties item before clicking it, because an earlier right-click on an
            ' empty cell may have left it disabled.
            PropertiesToolStripMenuItem.Enabled = True
            PropertiesToolStripMenuItem.PerformClick()
        End If
    End Sub

    ' Mono selects the cell under the right button as under the left one (Windows keeps the selection), so a
    ' selection the press falls in is put back for HardwareDtGrid_CellMouseUp and the menu to keep.
    Private Sub HardwareDtGrid_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles HardwareDtGrid.CellMouseDown
        If e.Button = MouseButtons.Right AndAlso HardwareDtGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Selected Then
            ' Copies the selection before the grid changes it. BeginInvoke then selects those
            ' cells again once the current mouse processing is done.
            Dim seçili = HardwareDtGrid.SelectedCells.Cast(Of DataGridViewCell).ToArray()
            BeginInvoke(Sub() Array.ForEach(seçili, Sub(hücre) hücre.Selected = True))
        End If
    End Sub

    Private Sub HardwareDtGrid_CellMouseUp(sender As Object, e As DataGridViewCellMouseEventArgs) Handles HardwareDtGrid.CellMouseUp
        ' Header clicks report an index of -1 and are ignored.
        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub
        hrd_r = e.RowIndex
        hrd_c = e.ColumnIndex
        If e.Button = MouseButtons.Right Then
            Dim col_i, row_i As Integer
            ' A right-click on an unselected cell clears the whole selection and selects only that
            ' cell. A right-click inside the selection leaves it as it is.
            If HardwareDtGrid.Rows(hrd_r).Cells(hrd_c).Selected = False Then
                For col_i = 0 To HardwareDtGrid.ColumnCount - 1
                    For row_i = 0 To HardwareDtGrid.RowCount - 1
                        HardwareDtGrid.Rows(row_i).Cells(col_i).Selected = False
                    Next
                Next
                HardwareDtGrid.Rows(hrd_r).Cells(hrd_c).Selected = True
            End If

            ' DeleteToolStripMenuItem6 is disabled on the first row.
            If e.RowIndex = 0 Then
                DeleteToolStripMenuItem6.Enabled = False
            Else
                DeleteToolStripMenuItem6.Enabled = True
            End If
            ' The item actions are enabled by whether the backing cell holds a record, not by the
            ' visible grid.
            If DataGridView10.Rows(hrd_r).Cells(hrd_c).Value = "" Then
                DeleteToolStripMenuItem5.Enabled = False
                CopyToolStripMenuItem2.Enabled = False
                CutToolStripMenuItem1.Enabled = False
                PropertiesToolStripMenuItem.Enabled = False
            Else
                DeleteToolStripMenuItem5.Enabled = True
                CopyToolStripMenuItem2.Enabled = True
                CutToolStripMenuItem1.Enabled = True
                PropertiesToolStripMenuItem.Enabled = True
            End If

            If Clipboard.GetData("Ladder_Modul") <> "" Then
                PasteToolStripMenuItem2.Enabled = True
            Else
                PasteToolStripMenuItem2.Enabled = False
            End If
            Hard_Item_Properties.Show(MousePosition)
        End If
    End Sub

    Private Sub HardwareDtGrid_KeyUp(sender As Object, e As KeyEventArgs) Handles HardwareDtGrid.KeyUp
        ' The Ctrl flag is cleared once a key is released without Ctrl held.
        If e.Control = False Then
            controlkey_Hrd_modul = False
        End If
    End Sub

    Private Sub HardwareDtGrid_KeyDown(sender As Object, e As KeyEventArgs) Handles HardwareDtGrid.KeyDown
        If controlkey_Hrd_modul = True Then

            If e.KeyCode = Keys.C Then
                CopyToolStripMenuItem2.PerformClick()
                ' Only Ctrl+C marks the key as handled, which stops the grid's own copy.
                e.Handled = True
            End If

            If e.KeyCode = Keys.X Then
                CutToolStripMenuItem1.PerformClick()
            End If

            If e.KeyCode = Keys.V Then
                If Clipboard.GetData("Ladder_Modul") <> "" Then
                    ' Paste is enabled here because only the right-click menu sets it otherwise.
                    PasteToolStripMenuItem2.Enabled = True
                    PasteToolStripMenuItem2.PerformClick()
                End If
            End If
        End If
        If e.KeyCode = Keys.ControlKey Then
            controlkey_Hrd_modul = True
        End If
        If e.KeyCode = Keys.F1 Then
            help_komut = "Hardware"
            GetHelpPage()
        End If
        If e.KeyCode = Keys.Delete Then
            DeleteToolStripMenuItem5.PerformClick()
        End If
    End Sub

    Private Sub CutToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CutToolStripMenuItem1.Click
        ' The order matters: deleting first would leave nothing to copy.
        CopyToolStripMenuItem2.PerformClick()
        DeleteToolStripMenuItem5.PerformClick()
    End Sub

    Private Sub CopyToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem2.Click
        Dim texttopaste As String
        Dim col_i As Integer
        texttopaste = ""
        ' Copies only the selected columns of the current row. Each record is followed by "§". For
        ' example, columns 1 and 3 with records A and B give "A§B§".
        For col_i = 0 To HardwareDtGrid.ColumnCount - 1
            If HardwareDtGrid.Rows(hrd_r).Cells(col_i).Selected = True Then
                texttopaste = texttopaste & DataGridView10.Rows(hrd_r).Cells(col_i).Value & "§"
            End If
        Next
        Clipboard.SetData("Ladder_Modul", texttopaste)
    End Sub

    Private Sub PasteToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles PasteToolStripMenuItem2.Click
        Dim data2() As String
        Dim data() As String
        Dim i As Integer
        'GetData splits incoming data in order to paste same value in multiple cells.
        data = Split(Clipboard.GetData("Ladder_Modul"), "§")

        'Paste occurs here.
        For i = 0 To data.Length - 2
            data2 = Split(data(i), ";")
            ' A failed check stops the whole paste. Entries already pasted stay in place.
            If Modul_Insert_Kontrol(data2(0)) = False Then Exit Sub
            If CheckModuleInsert(data2(0)) Then Exit Sub
            If DataGridView10.Rows(hrd_r).Cells(hrd_c).Value <> "" Then
                If MsgBox(mesaj(104), MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
            End If
            ' Stores the record as returned by AdresYap rather than the raw clipboard text.
            DataGridView10.Rows(hrd_r).Cells(hrd_c).Value = AdresYap(data(i))
            make_picture()
            ' Moves one column to the right only while another entry still follows and a column is left.
            If data.Length > i + 2 Then
                If hrd_c >= DataGridView10.ColumnCount - 1 Then Exit Sub
                hrd_c = hrd_c + 1
            End If
        Next
    End Sub

End Class
