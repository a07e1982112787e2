Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Operand label of an instruction box: the symbol given to the address in the symbol table
    ''' (DataGridView3, or the variable list of its data block), else the address itself.
    ''' </summary>
    Function SymbolOrAddress(ByVal tag As String) As String
        Dim sembol As String = Convert.ToString(symbol_getir(tag))
        If sembol <> "" Then Return sembol
        Return tag
    End Function

    ''' <summary>
    ''' Draws text (a string, number or Boolean) centred across the cell bitmap at height y.
    ''' </summary>
    Sub CenterText(ByVal text As Object, ByVal g As Graphics, ByVal color As Object, ByVal y As Integer)
        Dim yazi As String = Convert.ToString(text)
        If yazi = "" Then Exit Sub
        Dim fnt As New Font("Arial", 8)
        Dim x As Single = (g.VisibleClipBounds.Width - g.MeasureString(yazi, fnt).Width) / 2
        g.DrawString(yazi, fnt, New SolidBrush(color), x, y)
    End Sub

    ''' <summary>
    ''' Row of Bloklar that holds function block "FB fbName"; its first cell's Tag keeps the
    ''' parameter list written by ParametreKaydet. -1 when there is no such block.
    ''' </summary>
    Function GetFbIndex(ByVal fbName As String) As Integer
        For i As Integer = 0 To Bloklar.RowCount - 1
            If Bloklar.Rows(i).Cells(0).Value = "FB " & fbName Then Return i
        Next
        Return -1
    End Function

    Function GetFbPrmCount(ByVal fbIndex As Integer) As Integer
        If fbIndex < 0 Then Return 0
        ' The list ends with ";", so the last piece of the split is empty.
        Return Split(Bloklar.Rows(fbIndex).Cells(0).Tag, ";").Length - 1
    End Function

    ''' <summary>
    ''' Pin label of parameter prmNo: its symbol from "Temp0.X 'symbol'", else its name (Temp0). The
    ''' symbol is read from the parameter's node under the FB in TreeView1, where the Symbol menu
    ''' and loading a file put it (a loaded Tag keeps the names alone), else from the Tag.
    ''' </summary>
    Function GetFbPrmSymbol(ByVal fbIndex As Integer, ByVal prmNo As Integer) As String
        If prmNo >= GetFbPrmCount(fbIndex) Then Return ""
        Dim metin As String = Split(Bloklar.Rows(fbIndex).Cells(0).Tag, ";")(prmNo)
        For Each fb As TreeNode In TreeView1.Nodes(0).Nodes(5).Nodes
            If Split(fb.Text, " '")(0) = Bloklar.Rows(fbIndex).Cells(0).Value And prmNo < fb.Nodes.Count Then metin = fb.Nodes(prmNo).Text
        Next
        Dim prm() As String = Split(metin, "'")
        If prm.Length > 2 AndAlso prm(1) <> "" Then Return prm(1)
        Return Split(Trim(prm(0)), ".")(0)
    End Function

    ''' <summary>
    ''' Draws the analog input values AI0 to AI5 of a CPU picture in the left column, on the rows
    ''' make_picture labels from y 170 (plus offset) down, 13 pixels apart. Words are read high byte
    ''' first and shown unsigned; where make_picture labels an HMI input "ID", four bytes are read
    ''' and the following row, which the double word covers, is left alone.
    ''' </summary>
    Public Sub CpuCommonRefreshAnalog(ByVal graph As Graphics, ByVal arr() As String, ByVal offset As Integer)
        Dim hmi As Boolean = arr(0).StartsWith("HMI")
        Dim l1 As Boolean = arr(0).Contains(" L1 "), l2 As Boolean = arr(0).Contains(" L2 ")
        Dim dword As Boolean
        For n As Integer = 0 To 5
            If arr(74 + n) > 0 Then
                dword = False
                If hmi Then
                    Select Case n
                        Case 2, 4
                            dword = (arr(74 + n) >= 3 And arr(74 + n) <= 5) Or l2 Or (n = 4 And l1)
                        Case 3, 5
                            ' No row of its own: make_picture gives it to the double word above or
                            ' leaves it empty.
                            If (arr(73 + n) >= 3 And arr(73 + n) <= 5) Or l2 Or (n = 5 And l1) Or (arr(74 + n) >= 3 And arr(74 + n) <= 5) Then Continue For
                    End Select
                End If
                Dim q As Int32 = GetCpuInpAdr(arr, "AI" & n)
                Dim say As Integer = If(dword, 4, 2)
                Dim aq(3) As Byte
                Dim k As Integer
                For k = 0 To say - 1
                    Dim ix As Int32 = Array.IndexOf(val_arr_name, "IB " & q + k)
                    If ix = -1 Then Exit For
                    aq(say - 1 - k) = val_arr_val(ix)
                Next
                If k = say Then
                    Dim y As Integer = 170 + n * 13 + offset
                    graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 15, y, 47, 12)
                    If dword Then
                        graph.DrawString(BitConverter.ToUInt32(aq, 0), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 15, y)
                    Else
                        graph.DrawString(BitConverter.ToUInt16(aq, 0), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 15, y)
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' MouseUp on the grid of another network: that network becomes the edited one (as a click on
    ''' its title does) and the clicked cell becomes the current cell of DataGridView4, with the
    ''' right-click menu of DataGridView4.
    ''' </summary>
    Private Sub DataGrid_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim hit As DataGridView.HitTestInfo = DirectCast(sender, DataGridView).HitTest(e.X, e.Y)
        TextBox_MouseClick(sender, e)
        If hit.RowIndex < 0 Or hit.ColumnIndex < 0 Then Exit Sub
        row = hit.RowIndex : col = hit.ColumnIndex
        DataGridView4.CurrentCell = DataGridView4.Rows(row).Cells(col)
        DataGridView4.Select()
        DataGridView4_CellMouseUp(DataGridView4, New DataGridViewCellMouseEventArgs(col, row, e.X, e.Y, e))
    End Sub

    ''' <summary>
    ''' The grids of the other networks only show their networks; selection lives in DataGridView4.
    ''' </summary>
    Private Sub DataGridView_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
        DirectCast(sender, DataGridView).ClearSelection()
    End Sub

End Class
