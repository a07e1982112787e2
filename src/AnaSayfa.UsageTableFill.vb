' Marks which addresses are in use on DataGridView7 and gathers usage for a chosen grid cell.
' FillUsageTable takes its mode from whichever radio button is checked. It rebuilds the grid
' through a bit-style or byte-style builder, then walks the matching node group of TreeView2 or
' TreeView1 and writes "X" into cells. The CheckedChanged handlers rerun it whenever a button
' becomes checked. In bit-style grids a row is a byte number and cells 1 to 8 hold bits 7 down to
' 0, and GetBitUsageList turns a row and column back into address strings for GetUsage using that
' same mapping.
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Only the first checked button in the ElseIf chain is acted on, and if none is checked the
    ''' grid is left untouched. Every row index computed below must already exist in the freshly
    ''' built grid, or the Rows.Item call throws.
    ''' </summary>
    Public Sub FillUsageTable()
        ' Mark feeds only the first test; the other branches read Checked directly.
        Dim Mark As Boolean = RadioButton1.Checked
        ' r and c receive String results from Mid and Split and convert them implicitly to
        ' Integer, which needs Option Strict Off.
        Dim r, c, a As Integer
        If Mark = True Then 'I bit
            CreateDataGridView7BitStyle()
            ' Each child text of node group 3 is read only up to its first apostrophe.
            For a = 0 To TreeView2.Nodes(3).Nodes.Count - 1
                Dim sy() As String = Split(Me.TreeView2.Nodes.Item(3).Nodes.Item(a).Text, "'")
                ' The last character of the part before the apostrophe is dropped before the
                ' lookup. For example, "I 12.3 'x" gives sy(0) = "I 12.3 " and the key "I 12.3".
                ' Only keys found in UsageArr are marked.
                If UsageArr.IndexOf(Mid(sy(0), 1, sy(0).Length - 1)) > -1 Then
                    Dim sxx() As String = Split(sy(0), ".")
                    ' A dot marks a single-bit address; no dot means a byte, word or double.
                    If sxx.Length > 1 Then
                        ' Drops the first two characters, so "I 12" gives row 12; this relies on a
                        ' one-letter prefix and a space.
                        r = Mid(sxx(0), 3, sxx(0).Length - 2)
                        ' "3 " loses its last character, and 8 - 3 puts bit 3 in column 5. Bit 7
                        ' lands in column 1 and bit 0 in column 8.
                        c = 8 - Mid(sxx(1), 1, sxx(1).Length - 1)
                        Me.DataGridView7.Rows.Item(r).Cells(c).Value = "X"
                    Else
                        ' Drops the first three characters and the last one. For "IW 10 " (length
                        ' 6), Mid(…, 4, 2) returns "10"; this relies on a two-letter prefix.
                        r = Mid(sy(0), 4, sy(0).Length - 4)
                        If sy(0).StartsWith("IB") Then
                            For c = 1 To 8
                                ' A byte fills all eight bit cells of its own row.
                                Me.DataGridView7.Rows.Item(r).Cells(c).Value = "X"
                            Next
                        ElseIf sy(0).StartsWith("IW") Then
                            ' A word spans two bytes, so rows r and r+1 are filled; row r+1 must
                            ' exist.
                            For c = 1 To 8
                                Me.DataGridView7.Rows.Item(r).Cells(c).Value = "X"
                            Next
                            For c = 1 To 8
                                Me.DataGridView7.Rows.Item(r + 1).Cells(c).Value = "X"
                            Next
                        Else
                            ' Any other dotless address in this group is treated as four bytes and
                            ' fills rows r through r+3.
                            For c = 1 To 8
                                Me.DataGridView7.Rows.Item(r).Cells(c).Value = "X"
                            Next
                            For c = 1 To 8
                                Me.DataGridView7.Rows.Item(r + 1).Cells(c).Value = "X"
                            Next
                            For c = 1 To 8
                                Me.DataGridView7.Rows.Item(r + 2).Cells(c).Value = "X"
                            Next
                            For c = 1 To 8
                                Me.DataGridView7.Rows.Item(r + 3).Cells(c).Value = "X"
                            Next
                        End If
                    End If

                End If
            Next
        ElseIf RadioButton2.Checked Then 'Q bit
            CreateDataGridView7BitStyle()
            For a = 0 To TreeView2.Nodes(4).Nodes.Count - 1
                Dim sy() As String = Split(Me.TreeView2.Nodes.Item(4).Nodes.Item(a).Text, "'")
                If UsageArr.IndexOf(Mid(sy(0), 1, sy(0).Length - 1)) > -1 Then
                    Dim sxx() As String = Split(sy(0), ".")
                    If sxx.Length > 1 Then
                        r = Mid(sxx(0), 3, sxx(0).Length - 2)
                        c = 8 - Mid(sxx(1), 1, sxx(1).Length - 1)
                        Me.DataGridView7.Rows.Item(r).Cells(c).Value = "X"
                    Else
                        r = Mid(sy(0), 4, sy(0).Length - 4)
                        If sy(0).StartsWith("QB") Then
                            For c = 1 To 8
                                Me.DataGridView7.Rows.Item(r).Cells(c).Value = "X"
                            Next
                        ElseIf sy(0).StartsWith("QW") Then
                            For c = 1 To 8
                                Me.DataGridView7.Rows.Item(r).Cells(c).Value = "X"
                            Next
                            For c = 1 To 8
                                Me.DataGridView7.Rows.Item(r + 1).Cells(c).Value = "X"
                            Next
                        Else
                            For c = 1 To 8
                                Me.DataGridView7.Rows.Item(r).Cells(c).Value = "X"
                            Next
                            For c = 1 To 8
                                Me.DataGridView7.Rows.Item(r + 1).Cells(c).Value = "X"
                            Next
                            For c = 1 To 8
                                Me.DataGridView7.Rows.Item(r + 2).Cells(c).Value = "X"
                            Next
                            For c = 1 To 8
                                Me.DataGridView7.Rows.Item(r + 3).Cells(c).Value = "X"
                            Next
                        End If
                    End If
                End If
            Next
        ElseIf RadioButton3.Checked Then 'F bit
            CreateDataGridView7BitStyle()
            For a = 0 To TreeView2.Nodes(5).Nodes.Count - 1
                Dim sy() As String = Split(Me.TreeView2.Nodes.Item(5).Nodes.Item(a).Text, "'")
                If UsageArr.IndexOf(Mid(sy(0), 1, sy(0).Length - 1)) > -1 Then
                    Dim sxx() As String = Split(sy(0), ".")
                    If sxx.Length > 1 Then
                        r = Mid(sxx(0), 3, sxx(0).Length - 2)
                        c = 8 - Mid(sxx(1), 1, sxx(1).Length - 1)
                        Me.DataGridView7.Rows.Item(r).Cells(c).Value = "X"
                    Else
                        r = Mid(sy(0), 4, sy(0).Length - 4)
                        If sy(0).StartsWith("FB") Then
                            For c = 1 To 8
                                Me.DataGridView7.Rows.Item(r).Cells(c).Value = "X"
                            Next
                        ElseIf sy(0).StartsWith("FW") Then
                            For c = 1 To 8
                                Me.DataGridView7.Rows.Item(r).Cells(c).Value = "X"
                            Next
                            For c = 1 To 8
                                Me.DataGridView7.Rows.Item(r + 1).Cells(c).Value = "X"
                            Next
                        Else
                            For c = 1 To 8
                                Me.DataGridView7.Rows.Item(r).Cells(c).Value = "X"
                            Next
                            For c = 1 To 8
                                Me.DataGridView7.Rows.Item(r + 1).Cells(c).Value = "X"
                            Next
                            For c = 1 To 8
                                Me.DataGridView7.Rows.Item(r + 2).Cells(c).Value = "X"
                            Next
                            For c = 1 To 8
                                Me.DataGridView7.Rows.Item(r + 3).Cells(c).Value = "X"
                            Next
                        End If
                    End If
                End If
            Next
        ElseIf RadioButton9.Checked Then
            ' Byte-style modes place one number per cell, eight numbers to a row.
            CreateDataGridView7ByteStyle()
            For a = 0 To TreeView2.Nodes(6).Nodes.Count - 1
                ' The first two space-separated tokens form the lookup key, so every node text
                ' needs at least two tokens or syv(1) fails.
                Dim syv() As String = Split(Me.TreeView2.Nodes.Item(6).Nodes.Item(a).Text, " ")
                If UsageArr.IndexOf(syv(0) & " " & syv(1)) > -1 Then
                    ' "/" divides as Double and the Integer assignment rounds, so the check below
                    ' turns rounding into a floor. For 13, 1.625 rounds to 2, 16 > 13 gives r = 1,
                    ' and c = 5 goes into cell 6. For 4, 0.5 rounds to 0 and stays 0.
                    r = syv(1) / 8
                    If r * 8 > syv(1) Then
                        r = r - 1
                    End If
                    ' c is the offset within the row, 0 to 7, shifted by one so the offsets occupy
                    ' cells 1 to 8.
                    c = syv(1) - r * 8
                    Me.DataGridView7.Rows.Item(r).Cells(c + 1).Value = "X"
                End If
            Next
        ElseIf RadioButton8.Checked Then
            ' Same floor-division placement as above, over TreeView2 node group 7.
            CreateDataGridView7ByteStyle()
            For a = 0 To TreeView2.Nodes(7).Nodes.Count - 1
                Dim syv() As String = Split(Me.TreeView2.Nodes.Item(7).Nodes.Item(a).Text, " ")
                If UsageArr.IndexOf(syv(0) & " " & syv(1)) > -1 Then
                    r = syv(1) / 8
                    If r * 8 > syv(1) Then
                        r = r - 1
                    End If
                    c = syv(1) - r * 8
                    Me.DataGridView7.Rows.Item(r).Cells(c + 1).Value = "X"
                End If
            Next
        ElseIf RadioButton7.Checked Then
            ' Same floor-division placement, over TreeView2 node group 8.
            CreateDataGridView7ByteStyle()
            For a = 0 To TreeView2.Nodes(8).Nodes.Count - 1
                Dim syv() As String = Split(Me.TreeView2.Nodes.Item(8).Nodes.Item(a).Text, " ")
                If UsageArr.IndexOf(syv(0) & " " & syv(1)) > -1 Then
                    r = syv(1) / 8
                    If r * 8 > syv(1) Then
                        r = r - 1
                    End If
                    c = syv(1) - r * 8
                    Me.DataGridView7.Rows.Item(r).Cells(c + 1).Value = "X"
                End If
            Next
        ElseIf RadioButton12.Checked Then
            ' Same floor-division placement, over TreeView2 node group 9.
            CreateDataGridView7ByteStyle()
            For a = 0 To TreeView2.Nodes(9).Nodes.Count - 1
                Dim syv() As String = Split(Me.TreeView2.Nodes.Item(9).Nodes.Item(a).Text, " ")
                If UsageArr.IndexOf(syv(0) & " " & syv(1)) > -1 Then
                    r = syv(1) / 8
                    If r * 8 > syv(1) Then
                        r = r - 1
                    End If
                    c = syv(1) - r * 8
                    Me.DataGridView7.Rows.Item(r).Cells(c + 1).Value = "X"
                End If
            Next
        ElseIf RadioButton4.Checked Then
            ' Unlike the modes above, there is no UsageArr filter here: every child of
            ' TreeView1.Nodes(0).Nodes(4) is marked.
            CreateDataGridView7ByteStyle()
            For a = 0 To TreeView1.Nodes(0).Nodes(4).Nodes.Count - 1
                Dim qsm() As String = Split(Me.TreeView1.Nodes.Item(0).Nodes(4).Nodes.Item(a).Text, " ")
                ' The second token is placed with the same floor-division rule. For 20, 2.5 rounds
                ' to 2 (banker's rounding), giving row 2, offset 4 and cell 5.
                r = qsm(1) / 8
                If r * 8 > qsm(1) Then
                    r = r - 1
                End If
                c = qsm(1) - r * 8
                Me.DataGridView7.Rows.Item(r).Cells(c + 1).Value = "X"
            Next
        ElseIf RadioButton5.Checked Then
            CreateDataGridView7ByteStyle()
            ' Marks every child of TreeView1.Nodes(0).Nodes(5) unfiltered, using the local C_ in
            ' place of c.
            For a = 0 To TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1
                Dim C_ As Integer
                Dim c_S() As String = Split(Me.TreeView1.Nodes.Item(0).Nodes(5).Nodes.Item(a).Text, " ")
                r = c_S(1) / 8
                If r * 8 > c_S(1) Then
                    r = r - 1
                End If
                C_ = c_S(1) - r * 8
                Me.DataGridView7.Rows.Item(r).Cells(C_ + 1).Value = "X"
            Next
        ElseIf RadioButton6.Checked Then
            CreateDataGridView7ByteStyle()
            ' Marks every child of TreeView1.Nodes(0).Nodes(6) unfiltered, using the local T_ in
            ' place of c.
            For a = 0 To TreeView1.Nodes(0).Nodes(6).Nodes.Count - 1
                Dim T_ As Integer
                Dim T() As String = Split(Me.TreeView1.Nodes.Item(0).Nodes(6).Nodes.Item(a).Text, " ")
                r = T(1) / 8
                If r * 8 > T(1) Then
                    r = r - 1
                End If
                T_ = T(1) - r * 8
                Me.DataGridView7.Rows.Item(r).Cells(T_ + 1).Value = "X"
            Next
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both on the button being unchecked and on the one being checked. The
    ''' Checked test means each switch refills the grid once, from the new button. The other nine
    ''' handlers follow the same pattern.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked = True Then
            FillUsageTable()
        End If
    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked = True Then
            FillUsageTable()
        End If
    End Sub

    Private Sub RadioButton3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton3.CheckedChanged
        If RadioButton3.Checked = True Then
            FillUsageTable()
        End If
    End Sub

    Private Sub RadioButton9_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton9.CheckedChanged
        If RadioButton9.Checked = True Then
            FillUsageTable()
        End If
    End Sub

    Private Sub RadioButton8_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton8.CheckedChanged
        If RadioButton8.Checked = True Then
            FillUsageTable()
        End If
    End Sub

    Private Sub RadioButton7_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton7.CheckedChanged
        If RadioButton7.Checked = True Then
            FillUsageTable()
        End If
    End Sub

    Private Sub RadioButton12_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton12.CheckedChanged
        If RadioButton12.Checked = True Then
            FillUsageTable()
        End If
    End Sub

    Private Sub RadioButton4_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton4.CheckedChanged
        If RadioButton4.Checked = True Then
            FillUsageTable()
        End If
    End Sub

    Private Sub RadioButton5_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton5.CheckedChanged
        If RadioButton5.Checked = True Then
            FillUsageTable()
        End If
    End Sub

    Private Sub RadioButton6_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton6.CheckedChanged
        If RadioButton6.Checked = True Then
            FillUsageTable()
        End If
    End Sub


    ''' <summary>
    ''' For a grid row r and column c, asks GetUsage about every address that covers that cell. Each
    ''' call passes the address, the CStr of symbol_getir for it, and False.
    ''' </summary>
    Sub GetBitUsageList(ByVal Type As String, ByVal r As Integer, ByVal c As Integer)
        Dim dd As String
        ' A positive column selects one bit, and 8 - c reverses the fill mapping. Type "I", r = 12
        ' and c = 5 give "I 12.3".
        If c > 0 Then
            dd = Type & " " & r & "." & 8 - c
            GetUsage(dd, CStr(symbol_getir(dd)), False)
        Else
            ' A column of zero or less requests all eight bits of row r, from r.0 to r.7.
            dd = Type & " " & r & "." & 0
            GetUsage(dd, CStr(symbol_getir(dd)), False)
            dd = Type & " " & r & "." & 1
            GetUsage(dd, CStr(symbol_getir(dd)), False)
            dd = Type & " " & r & "." & 2
            GetUsage(dd, CStr(symbol_getir(dd)), False)
            dd = Type & " " & r & "." & 3
            GetUsage(dd, CStr(symbol_getir(dd)), False)
            dd = Type & " " & r & "." & 4
            GetUsage(dd, CStr(symbol_getir(dd)), False)
            dd = Type & " " & r & "." & 5
            GetUsage(dd, CStr(symbol_getir(dd)), False)
            dd = Type & " " & r & "." & 6
            GetUsage(dd, CStr(symbol_getir(dd)), False)
            dd = Type & " " & r & "." & 7
            GetUsage(dd, CStr(symbol_getir(dd)), False)

        End If

        ' After the bits, the byte, word and double that start at r are requested. These names
        ' have no space between the type and the size letter, for example "IB 12".
        dd = Type & "B " & r
        GetUsage(dd, CStr(symbol_getir(dd)), False)
        dd = Type & "W " & r
        GetUsage(dd, CStr(symbol_getir(dd)), False)
        dd = Type & "D " & r
        GetUsage(dd, CStr(symbol_getir(dd)), False)
        ' A word or double starting one byte earlier also covers byte r. The guard keeps the start
        ' offset from going negative.
        If r > 0 Then
            dd = Type & "W " & r - 1
            GetUsage(dd, CStr(symbol_getir(dd)), False)
            dd = Type & "D " & r - 1
            GetUsage(dd, CStr(symbol_getir(dd)), False)
        End If
        ' A double that starts two bytes earlier still reaches byte r.
        If r > 1 Then
            dd = Type & "D " & r - 2
            GetUsage(dd, CStr(symbol_getir(dd)), False)
        End If
        ' A double that starts three bytes earlier ends on byte r. With r of 3 or more, seven
        ' byte/word/double names are checked; with r = 0, only three are.
        If r > 2 Then
            dd = Type & "D " & r - 3
            GetUsage(dd, CStr(symbol_getir(dd)), False)
        End If

    End Sub


End Class
