' Turns keys and right-clicks on the 16 by 16 ladder grid DataGridView4 into edits: instruction
' keys are mapped to an instruction name that pic_yap places in the current cell, and other keys
' click toolbar buttons or menu items, reload the grid or open help. DataGridView5 holds the text
' of each ladder cell at the same row and column; string_çöz parses it into komut and tag_1 before
' a placement decides whether to keep or clear it. Shift and Control are tracked in the shiftkey
' and controlkey fields, set on an earlier KeyDown and cleared on KeyUp, so a modifier must be
' pressed before the letter. The row and col fields carry the working cell between these handlers
' and reload. The file also holds a hit-test helper, a formatter for a variable's live value and
' the key handling of the status entry box.
Imports Dundas.Charting.WinControl
Imports System.Runtime.CompilerServices
Imports System.Drawing.Drawing2D
Imports System.Text
Imports excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counts the selected cells, and only when exactly one is selected does the right-clicked cell
    ''' become current and row and col follow it, so a multi-cell selection stays intact under the
    ''' context menu.
    ''' </summary>
    Private Sub DataGridView4_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView4.CellMouseUp
        Dim secili_sayisi As Integer
        If e.Button = MouseButtons.Right Then
            If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub
            ' The fixed bounds require the grid to have at least 16 rows and 16 columns.
            For satir = 0 To 15
                For sutun = 0 To 15
                    If DataGridView4.Rows(satir).Cells(sutun).Selected Then secili_sayisi += 1
                Next
            Next
            If secili_sayisi = 1 Then
                DataGridView4.CurrentCell = DataGridView4.Rows(e.RowIndex).Cells(e.ColumnIndex)
                row = e.RowIndex
                col = e.ColumnIndex
            End If
            ' When the clipboard has no "Ladder_Cell" data, GetData gives Nothing, which this
            ' late-bound comparison treats as equal to the empty string, so Paste is disabled.
            If Clipboard.GetData("Ladder_Cell") <> "" Then
                PasteToolStripMenuItem.Enabled = True
            Else
                PasteToolStripMenuItem.Enabled = False
            End If
            Cell_clik.Show(Control.MousePosition)
        End If
    End Sub
    ''' <summary>
    ''' Every key that gets past the Status_Of check marks the program unsaved, navigation keys
    ''' included.
    ''' </summary>
    Private Sub DataGridView4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView4.KeyDown
        Dim yeni_komut As String
        If Status_Of.Visible Then Exit Sub
        kaydedilmedi = True
        If e.KeyCode = Keys.Delete Then
            ToolStripButton16.PerformClick()
        End If
        If e.KeyCode = Keys.F5 Then
            bos_vert_temizle()
            reload()
        End If
        If e.KeyCode = Keys.F4 Then
            ToolStripButton15.PerformClick()
        End If
        If e.KeyCode = Keys.F6 Then
            ToolStripButton8.PerformClick()
        End If
        ' Backspace first moves one cell left, then clicks the same button as Delete, so it acts
        ' on the cell left of the cursor; in column 0 it acts on the current cell.
        If e.KeyCode = Keys.Back Then
            If col > 0 Then
                DataGridView4.CurrentCell = DataGridView4(col - 1, row)
                ToolStripButton16.PerformClick()
            Else
                ToolStripButton16.PerformClick()
            End If
        End If
        ' Home and End jump to the corners of the grid.
        If e.KeyCode = Keys.Home Then
            col = 0
            row = 0
            DataGridView4.CurrentCell = DataGridView4(col, row)
            reload()
        End If
        If e.KeyCode = Keys.End Then
            col = 15
            row = 15
            ' Rows and columns past the network's last element are hidden, and DataGridView takes no
            ' hidden cell as CurrentCell: the corner is the last cell shown (row 0 and column 0 always are).
            Do While Not DataGridView4.Columns(col).Visible : col -= 1 : Loop
            Do While Not DataGridView4.Rows(row).Visible : row -= 1 : Loop
            DataGridView4.CurrentCell = DataGridView4(col, row)
            reload()
        End If
        If e.KeyCode = Keys.U Then
            ToolStripButton13.PerformClick()
        End If
        If e.KeyCode = Keys.D Then
            ToolStripButton12.PerformClick()
        End If
        If e.KeyCode = Keys.L Then
            ToolStripButton14.PerformClick()
        End If
        ' Shift is recorded here, but combinations only match on a later KeyDown, after the letter
        ' is pressed with shiftkey still True.
        If e.KeyCode = Keys.ShiftKey Then shiftkey = True
        ' Combination checks come before the plain ones, and each match jumps straight to ss, so
        ' the most specific mapping wins: Shift+Ctrl+M gives MOV_D, Shift+M gives MOV_W and M
        ' alone gives MOV_B.
        If shiftkey And controlkey Then
            If e.KeyCode = Keys.Divide Then
                yeni_komut = "DIV_F"
                GoTo ss
            End If
            If e.KeyCode = Keys.Multiply Then
                yeni_komut = "MUL_F"
                GoTo ss
            End If
            If e.KeyCode = Keys.Subtract Then
                yeni_komut = "SUB_F"
                GoTo ss
            End If
            If e.KeyCode = Keys.Add Then
                yeni_komut = "ADD_F"
                GoTo ss
            End If
            If e.KeyCode = Keys.M Then
                yeni_komut = "MOV_D"
                GoTo ss
            End If
        End If
        If shiftkey Then
            If e.KeyCode = Keys.T Then
                yeni_komut = "TOF"
                GoTo ss
            End If
            If e.KeyCode = Keys.Divide Then
                yeni_komut = "DIV_SI"
                GoTo ss
            End If
            If e.KeyCode = Keys.Multiply Then
                yeni_komut = "MUL_SI"
                GoTo ss
            End If
            If e.KeyCode = Keys.Subtract Then
                yeni_komut = "SUB_SI"
                GoTo ss
            End If
            If e.KeyCode = Keys.Add Then
                yeni_komut = "ADD_SI"
                GoTo ss
            End If
            If e.KeyCode = Keys.M Then
                yeni_komut = "MOV_W"
                GoTo ss
            End If
            If e.KeyCode = Keys.N Then
                yeni_komut = "N"
                GoTo ss
            End If
            If e.KeyCode = Keys.I Then
                yeni_komut = "SI_F"
                GoTo ss
            End If
            If e.KeyCode = Keys.F Then
                yeni_komut = "F_SI"
                GoTo ss
            End If
        End If
        ' These checks ignore Control, so a Ctrl+letter that has an instruction here, such as
        ' Ctrl+S, places that instruction and never reaches the Control block below.
        If e.KeyCode = Keys.P Then
            yeni_komut = "P"
            GoTo ss
        End If
        If e.KeyCode = Keys.M Then
            yeni_komut = "MOV_B"
            GoTo ss
        End If
        If e.KeyCode = Keys.I Then
            yeni_komut = "UI_F"
            GoTo ss
        End If
        If e.KeyCode = Keys.F Then
            yeni_komut = "F_UI"
            GoTo ss
        End If
        If e.KeyCode = Keys.Divide Then
            yeni_komut = "DIV_UI"
            GoTo ss
        End If
        If e.KeyCode = Keys.Multiply Then
            yeni_komut = "MUL_UI"
            GoTo ss
        End If
        If e.KeyCode = Keys.Subtract Then
            yeni_komut = "SUB_UI"
            GoTo ss
        End If
        If e.KeyCode = Keys.Add Then
            yeni_komut = "ADD_UI"
            GoTo ss
        End If
        If e.KeyCode = Keys.T Then
            yeni_komut = "TON"
            GoTo ss
        End If
        If e.KeyCode = Keys.O Then
            yeni_komut = "NO"
            GoTo ss
        End If
        If e.KeyCode = Keys.N Then
            yeni_komut = "NC"
            GoTo ss
        End If
        If e.KeyCode = Keys.S Then
            yeni_komut = "S"
            GoTo ss
        End If
        If e.KeyCode = Keys.R Then
            yeni_komut = "R"
            GoTo ss
        End If
        If e.KeyCode = Keys.Q Then
            yeni_komut = "Q"
            GoTo ss
        End If

        If controlkey Then
            If e.KeyCode = Keys.C Then
                DEnemeToolStripMenuItem.PerformClick()
                e.Handled = True
            End If
            If e.KeyCode = Keys.X Then
                ToolStripMenuItem1.PerformClick()
            End If
            If e.KeyCode = Keys.V Then
                ' The clipboard is checked again on each paste because its content can change
                ' while the menu is closed.
                If Clipboard.GetData("Ladder_Cell") <> "" Then
                    PasteToolStripMenuItem.Enabled = True
                    PasteToolStripMenuItem.PerformClick()
                Else
                    PasteToolStripMenuItem.Enabled = False
                End If
            End If
            If e.KeyCode = Keys.Z Then
                ToolStripButtonUndo.PerformClick()
            End If
            If e.KeyCode = Keys.Y Then
                ToolStripButtonRedo.PerformClick()
            End If
        End If
        ' Set after the Control block, so pressing Ctrl alone triggers no shortcut; it takes
        ' effect for the next key.
        If e.KeyCode = Keys.ControlKey Then controlkey = True
        ' F1 opens help for the instruction in the current cell, or the "Instructions" page when
        ' the cell is empty.
        If e.KeyCode = Keys.F1 Then

            string_çöz(True, DataGridView5.Rows(row).Cells(col).Value)
            If komut <> "" Then
                Dim aranan As String
                aranan = komut
                ' The Mid statement swaps characters in place without changing the length, so a
                ' name such as "<=" becomes the help key "K=".
                For i = 1 To aranan.Length
                    If Mid(aranan, i, 1) = "<" Then Mid(aranan, i, 1) = "K"
                    If Mid(aranan, i, 1) = ">" Then Mid(aranan, i, 1) = "B"
                Next
                help_komut = aranan
            Else : help_komut = "Instructions" : End If
            GetHelpPage()
        End If
        ' Handled stops the grid from moving the cursor down after the element dialog is opened.
        If e.KeyCode = Keys.Enter Then
            Element_Dialog(True, Nothing)
            e.Handled = True
        End If
        ' Keys that mapped to no instruction leave here and never reach the placement code.
        Exit Sub
ss:
        ' A zero from col_check rejects the instruction for this cell: a message is shown and the
        ' cell is left unchanged.
        If col_check(yeni_komut) = 0 Then
            MsgBox(mesaj(62)) : Exit Sub
        End If
        string_çöz(True, DataGridView5.Rows(row).Cells(col).Value)
        ' When both the new and the existing element are among NO, NC, Q, S and R, the cell text
        ' is kept so its tag carries over. The exception is a new Q, S or R over a tag starting
        ' with T or C, which is cleared. For example, pressing R on an S whose tag starts with T
        ' clears the text.
        If yeni_komut = "NO" Or yeni_komut = "NC" _
        Or yeni_komut = "Q" Or yeni_komut = "S" Or yeni_komut = "R" Then
            If komut = "NO" Or komut = "NC" Or komut = "Q" Or komut = "S" Or komut = "R" Then
                If Not ((yeni_komut = "Q" Or yeni_komut = "R" Or yeni_komut = "S") And _
                    (Mid(tag_1, 1, 1) = "T" Or Mid(tag_1, 1, 1) = "C")) Then
                    GoTo sor
                End If
            End If
        End If
        ' All other placements start from an empty cell text.
        DataGridView5.Rows(row).Cells(col).Value = ""
sor:
        komut = yeni_komut
        ' Re-read from the grid, because arrow keys move the current cell without updating row and
        ' col; -1 means there is no current cell, so nothing is placed.
        row = DataGridView4.CurrentCellAddress.Y
        col = DataGridView4.CurrentCellAddress.X
        If row = -1 Then Exit Sub
        If col = -1 Then Exit Sub
        renk_duvar = Color.FromArgb(200, 255, 255)
        pic_yap(False)
    End Sub
    ''' <summary>
    ''' Puts focus back on the grid so its key handlers keep receiving keys.
    ''' </summary>
    Private Sub DataGridView4_ScrollBarGotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        DataGridView4.Focus()
    End Sub
    Private Sub DataGridView4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView4.KeyUp
        ' The flags are cleared from the modifier state reported with the event, so releasing a
        ' letter while Shift is still down keeps shiftkey True.
        If Not e.Shift Then shiftkey = False
        If Not e.Control Then controlkey = False
        ' From here on, errors such as a missing or hidden current cell are skipped instead of
        ' raised.
        On Error Resume Next
        ' Mono's Down, Right or Tab moves the current cell on past the last row or column shown
        ' and leaves the grid with none, where Windows keeps it; the cell left, still in row and col,
        ' is made current again, for reload and the compile read its address.
        If DataGridView4.CurrentCell Is Nothing Then DataGridView4.CurrentCell = DataGridView4(col, row)
        If Not DataGridView4.CurrentCell.Displayed Then
            ' A current cell scrolled out of view brings the columns two to the right, but only
            ' while the first shown column is below 15.
            If DataGridView4.FirstDisplayedScrollingColumnIndex < 15 Then
                DataGridView4.FirstDisplayedScrollingColumnIndex += 2
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns True when the point lies within 35 pixels horizontally and 8 vertically of the
    ''' centre, edges included; with centre (100, 50), the point (135, 58) hits and (136, 58)
    ''' misses.
    ''' </summary>
    Public Function CheckClickLocation(ByVal MousePos As Point, ByVal CenterX As Integer, ByVal CenterY As Integer)
        If MousePos.X + 35 < CenterX Then Return False
        If MousePos.X - 35 > CenterX Then Return False
        If MousePos.Y + 8 < CenterY Then Return False
        If MousePos.Y - 8 > CenterY Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Returns False for literals (numbers, True, False), names starting with "Temp" and unknown
    ''' types; otherwise it writes the formatted value into the StatusValue field and returns True,
    ''' so callers read StatusValue only after a True.
    ''' </summary>
    Public Function StatusValueGet(ByVal VarName As String, ByVal Type As String)
        If IsNumeric(VarName) Or VarName = "True" Or VarName = "False" Then Return False
        If VarName.StartsWith("Temp") Then Return False

        Select Case Type
            Case "U"
                StatusValue = USigned_val_getir(VarName)
            Case "S"
                StatusValue = Signed_val_getir(VarName, "")
            Case "F"
                StatusValue = Float_val_getir(VarName)
            Case "BCD"
                ' Shows the unsigned value in hex, so stored BCD digits read back as decimal: 4660
                ' (&H1234) gives "1234".
                StatusValue = Hex(USigned_val_getir(VarName))
            Case "STR"
                StatusValue = ""
                Dim Dec As UInt32 = USigned_val_getir(VarName)
                ' BitConverter follows machine byte order; on little-endian machines bytes(3) is
                ' the most significant byte, so the text reads from the high byte down.
                Dim bytes() As Byte = System.BitConverter.GetBytes(Dec)
                ' Bytes of 30 or less are dropped, so &H41420000 gives "AB".
                If bytes(3) > 30 Then StatusValue &= Chr(bytes(3))
                If bytes(2) > 30 Then StatusValue &= Chr(bytes(2))
                If bytes(1) > 30 Then StatusValue &= Chr(bytes(1))
                If bytes(0) > 30 Then StatusValue &= Chr(bytes(0))
            Case "IP"
                Dim Dec As UInt32 = USigned_val_getir(VarName)
                Dim bytes() As Byte = System.BitConverter.GetBytes(Dec)
                StatusValue = bytes(3) & "."
                StatusValue &= bytes(2) & "."
                StatusValue &= bytes(1) & "."
                StatusValue &= bytes(0)
            Case Else
                Return False
        End Select
        Return True
    End Function

    Private Sub StatusSetTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles StatusSetTextBox.KeyDown
        ' Enter keeps the typed value and its Tag and returns focus to the grid; Escape empties
        ' the Tag and only hides the box. Both suppress the key so the box does not also handle
        ' it.
        If e.KeyData = Keys.Enter Then
            e.SuppressKeyPress = True
            On Error Resume Next
            StatusSetTextBox.Visible = False
            DataGridView4.Focus()
        Else
            If e.KeyData = Keys.Escape Then
                e.SuppressKeyPress = True
                StatusSetTextBox.Tag = ""
                StatusSetTextBox.Visible = False
            End If
        End If
    End Sub
End Class
