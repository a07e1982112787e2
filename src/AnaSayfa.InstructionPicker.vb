' Form handlers that let the user choose a ladder instruction for the current cell and edit an
' element's status type. DataGridView4 is the visible grid, and DataGridView5 holds a
' semicolon-separated element string at the same row and column. Element_Dialog either opens
' InstructionCombo for an empty cell or hands an existing element to the variable dialog. The
' combo's KeyUp filters its items, and DropDownClosed commits the choice through pic_yap.
' StatusSetTypeCombo writes an edited field back into DataGridView5 and copies the string into the
' matching Bloklar row.
Imports System.IO.Ports
Imports MySql.Data.MySqlClient
Imports System.Threading
Imports System.Math
Imports System.Management
Imports System.Windows.Forms
Imports System.Drawing.Bitmap
Imports System.Drawing
Imports Renci.SshNet


Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ' Instructions


    ' [handle] StatusSetTypeCombo
    Private Sub StatusSetTypeCombo_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles StatusSetTypeCombo.DropDownClosed
        Dim i, row As Integer
        Dim blok_no, satir_no As Integer
        Dim cellcontent As String()
        Dim d As String

        ' Any runtime error, such as a bad Tag or a missing field, jumps to Cik, which still hides
        ' the combo.
        On Error GoTo Cik

        ' Tag holds "block;cell" indices into DataGridView5, and an empty Tag means nothing is
        ' pending.
        If StatusSetTypeCombo.Tag <> "" Then

            If StatusSetTypeCombo.SelectedIndex = -1 Then GoTo Cik

            cellcontent = Split(StatusSetTypeCombo.Tag, ";")
            blok_no = cellcontent(0)
            satir_no = cellcontent(1)

            cellcontent = Split(DataGridView5.Rows(blok_no).Cells(satir_no).Value, ";")

            ' MOV_B, MOV_W and MOV_D keep the status type in field 3, and every other element
            ' keeps it in field 4.
            If cellcontent(0) = "MOV_B" Or cellcontent(0) = "MOV_W" Or cellcontent(0) = "MOV_D" Then
                cellcontent(3) = StatusSetTypeCombo.SelectedIndex
            Else
                cellcontent(4) = StatusSetTypeCombo.SelectedIndex
            End If

            DataGridView5.Rows(blok_no).Cells(satir_no).Value = ""
            ' The stored string ends with ";", so Split leaves an empty last element; stopping at
            ' Length - 2 skips it and restores the single trailing ";".
            For i = 0 To cellcontent.Length - 2
                DataGridView5.Rows(blok_no).Cells(satir_no).Value &= cellcontent(i) & ";"
            Next

            d = TextBox2.Text
            ' Cuts the text at the first apostrophe and also drops the character before it. For
            ' example, "Main 'x" has the apostrophe at position 6 and becomes "Main".
            For i = 1 To d.Length
                If Mid(d, i, 1) = "'" Then
                    d = Mid(d, 1, i - 2)
                    Exit For
                End If
            Next

            ' The target Bloklar row must match both the trimmed name in column 0 and net_no in
            ' column 1.
            For row = 0 To Bloklar.RowCount - 1
                If d = Bloklar.Rows(row).Cells(0).Value Then
                    If net_no = Bloklar.Rows(row).Cells(1).Value Then
                        ' Each block spans 16 columns after three leading columns. Block 1 with
                        ' col 2 writes column 1*16+2+3 = 21.
                        Bloklar.Rows(row).Cells(blok_no * 16 + col + 3).Value = DataGridView5.Rows(blok_no).Cells(satir_no).Value
                        Exit For
                    End If
                End If
            Next

            StatusSetTypeCombo.Tag = ""
        End If
' Both the normal path and the error path end here.
Cik:
        StatusSetTypeCombo.Visible = False
        DataGridView4.Focus()
    End Sub

    ' [handle] InstructionCombo
    Private Sub InstructionCombo_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles InstructionCombo.DropDownClosed
        On Error GoTo Cik
        If InstructionCombo.SelectedIndex > -1 Then
            ' A zero from col_check rejects the instruction for this column and shows mesaj(62).
            If col_check(InstructionCombo.SelectedItem) = 0 Then
                MsgBox(mesaj(62))
            Else
                komut = InstructionCombo.SelectedItem
                row = DataGridView4.CurrentCellAddress.Y
                col = DataGridView4.CurrentCellAddress.X
                ' These early exits return before the combo is hidden at Cik.
                If row = -1 Then Exit Sub
                If col = -1 Then Exit Sub
                renk_duvar = Color.FromArgb(200, 255, 255)
                pic_yap(0)
                DataGridView4.Select()
                InstructionCombo.Visible = False
            End If
        End If
' Reached after success, a rejection, an empty selection or an error.
Cik:
        DataGridView4.Select()
        InstructionCombo.Visible = False
    End Sub


    ' [handle] InstructionCombo
    Private Sub InstructionCombo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles InstructionCombo.KeyUp
        Dim tmp As ArrayList
        Dim i As Integer

        ' Arrow keys move through the list without refiltering it.
        If e.KeyValue = Keys.Left Or e.KeyValue = Keys.Right Or e.KeyValue = Keys.Up Or e.KeyValue = Keys.Down Then
            Exit Sub
        End If
        If e.KeyValue = Keys.Escape Then
            InstructionCombo.SelectedIndex = -1
            DataGridView4.Select()
            InstructionCombo.Visible = False
            Exit Sub
        End If
        'build extention
        tmp = New ArrayList
        ' Removes items from the highest index down, so the lower indices still to be removed stay
        ' valid.
        For i = 0 To InstructionCombo.Items.Count - 1
            If Not (InstructionCombo.Items(i).ToString.ToUpper.StartsWith(InstructionCombo.Text.ToString.ToUpper)) Then tmp.Add(i)
        Next

        For i = 0 To tmp.Count - 1
            InstructionCombo.Items.RemoveAt(CInt(tmp(tmp.Count - i - 1)))
        Next

        ' Adds back items from the full list that match again after a backspace. The IndexOf check
        ' stops duplicates, and Sorted keeps the order.
        For i = 0 To ListOfInstruction.Count - 1
            If ListOfInstruction(i).ToString.ToUpper.StartsWith(InstructionCombo.Text.ToString.ToUpper) Then
                If InstructionCombo.Items.IndexOf(ListOfInstruction(i)) = -1 Then
                    InstructionCombo.Items.Add(ListOfInstruction(i))
                End If
            End If
        Next

    End Sub

    Public Sub Element_Dialog(ByVal TipEnter As Boolean, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        Dim location As Point
        Dim rect As Rectangle
        Dim i As Integer

        kaydedilmedi = True
        row = DataGridView4.CurrentCellAddress.Y
        col = DataGridView4.CurrentCellAddress.X

        ' An empty element string means the cell has no instruction yet, so the picker opens
        ' instead of the variable dialog.
        If DataGridView5.Rows(row).Cells(col).Value = "" Then
            SetVariableTextBox.Visible = False
            SetVariableCombo.Visible = False
            SetVariableTimer.Enabled = False

            InstructionCombo.Items.Clear()
            ' Collects the grandchildren of TreeView1's second root. ListOfInstruction is appended
            ' to here and not cleared.
            For j As Integer = 0 To TreeView1.Nodes(1).Nodes.Count - 1
                For i = 0 To TreeView1.Nodes(1).Nodes(j).Nodes.Count - 1
                    InstructionCombo.Items.Add(TreeView1.Nodes(1).Nodes(j).Nodes(i).Text)
                    ListOfInstruction.Add(TreeView1.Nodes(1).Nodes(j).Nodes(i).Text)
                Next
            Next
            InstructionCombo.Sorted = True

            ' Adds the cell rectangle to the grid's and LadderPanel's locations so that the combo
            ' sits over the cell.
            location = DataGridView4.Location
            rect = DataGridView4.GetCellDisplayRectangle(col, row, True)
            location.X = location.X + (rect.Location.X + LadderPanel.Location.X)
            location.Y = location.Y + (rect.Location.Y + LadderPanel.Location.Y)

            InstructionCombo.Text = ""
            InstructionCombo.Location = location
            InstructionCombo.Visible = True
            InstructionCombo.DroppedDown = True
            InstructionCombo.Focus()

        Else
            row = DataGridView4.CurrentCellAddress.Y
            col = DataGridView4.CurrentCellAddress.X
            using_element_symbol()
            string_çöz(1, DataGridView5.Rows(row).Cells(col).Value)

            ' These checks read komut as the two calls above leave it. Lines, block/net returns
            ' and NOT have no variable to set.
            If komut = "Vertical Line" Then Exit Sub
            If komut = "Horizontal Line" Then Exit Sub
            If komut = "RET BL" Then Exit Sub
            If komut = "RET NT" Then Exit Sub
            If komut = "NOT" Then Exit Sub

            VarSetIndex = 100
            GetSelectedVariable(e, TipEnter)

        End If
    End Sub

End Class
