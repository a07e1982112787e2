' Compiles the project's blocks into per-block byte images for the PLC and reports the first place
' where compilation fails. Derlet checks DataGridView10 and calls db_gotur or net_gotur for the
' open block. It then checks Temp use in FB blocks and FB call arguments, and walks the Bloklar
' rows, where each row holds one network of a named block. DB rows are compiled with Db_Derle and
' all other rows with derle. Blok_No maps a block name to its slot in the shared arrays and
' restarts epr_adr when a new block begins, so it runs before each compile call. hatalı_blok_zoom
' opens the failing block at the cell given by the shared row_ and col_ fields.
Option Explicit On
Imports System.Data.OleDb
Imports System.Windows.Forms

Imports System.Net.Sockets
Imports System.IO.Ports
Imports System.Drawing.Printing

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False on the first failure, after a message box or an InfoTextBox report, and True
    ''' when every row has compiled. Once the wait cursor is set, each return path puts Cursor back
    ''' to Default.
    ''' </summary>
    Function Derlet()
        If DataGridView10.RowCount = 0 Then
            MsgBox(mesaj(24))
            Return False
        End If
        ' Cell values are compared with "" as strings, so an empty first cell fails here.
        If DataGridView10.Rows(0).Cells(0).Value = "" Then
            MsgBox(mesaj(24))
            Return False
        End If
        Dim my As Boolean
        ' Each row of DataGridView10 must be filled from the left without gaps. Once a cell is
        ' empty, any later non-empty cell in the same row rejects the grid with mesaj(121). my
        ' records whether any cell other than (0,0) is filled.
        For t As Integer = 0 To DataGridView10.RowCount - 1
            For t1 As Integer = 0 To DataGridView10.Columns.Count - 1
                If DataGridView10.Rows(t).Cells(t1).Value = "" Then
                    For t2 As Integer = t1 + 1 To DataGridView10.Columns.Count - 1
                        If DataGridView10.Rows(t).Cells(t2).Value <> "" Then
                            MsgBox(mesaj(121))
                            Return False
                        End If
                    Next
                Else
                    If t > 0 Or t1 > 0 Then
                        my = True
                    End If
                End If
            Next
        Next
        If my Then
            ' When more than the first cell is filled and plc_tip is 1 or 2, MyVariable must be at
            ' least 1.
            If plc_tip > 0 And plc_tip < 3 Then
                If MyVariable < 1 Then
                    MsgBox(mesaj(103))
                    Return False
                End If
            End If
        End If

        ' A name starting with DB goes to db_gotur, and any other name to net_gotur followed by
        ' reload, before compiling starts.
        If Mid(TextBox2.Text, 1, 2) = "DB" Then
            db_gotur()
        Else
            net_gotur()
            reload()

        End If
        If TabControl1.SelectedIndex = 1 Then
            status_götür()
        End If
        ' Rechecks DataGridView10 after the calls above; an empty first cell now fails with
        ' mesaj(75).
        If DataGridView10.RowCount > 0 AndAlso DataGridView10.Rows(0).Cells(0).Value <> "" Then
        Else
            MsgBox(mesaj(75))
            Return False
        End If
        ' Resets the shared compile state: epr_adr is the write offset within the current block
        ' and block_cnt is its slot. The ReDim calls clear earlier output. Blok_Epr_Data holds 772
        ' slots of 65536 bytes, and Blok_Epr_Adr column 1 holds each slot's used length. The
        ' Blok_Net arrays keep up to 32 network start and length pairs for slots 0 to 515.
        Cursor = Cursors.WaitCursor
        epr_adr = 0
        bitno = 0
        block_cnt = 0
        bit = New Collections.BitArray(8)
        ReDim Blok_Epr_Data(771, 65535)
        ReDim Blok_Epr_Adr(771, 1)
        ReDim Blok_Net_Start_Adr(515, 31)
        ReDim Blok_Net_Boy(515, 31)
        Dim row As Byte
        ' This first pass only validates and writes nothing to the arrays. Cells from index 3
        ' onward form a 16 by 16 instruction grid. In FB blocks, each cell containing Temp must
        ' pass TempTypeCheckForInstruction.
        For i As Integer = 0 To Bloklar.RowCount - 1
            If Bloklar.Rows(i).Cells(0).Value.ToString.StartsWith("FB") Then
                For t As Integer = 0 To Bloklar.ColumnCount - 1
                    If Bloklar.Rows(i).Cells(t).Value IsNot Nothing Then
                        If Bloklar.Rows(i).Cells(t).Value.ToString <> "" Then
                            Dim tp As Integer
                            tp = Bloklar.Rows(i).Cells(t).Value.ToString.IndexOf("Temp")
                            If tp <> -1 Then
                                If TempTypeCheckForInstruction(i, t) = False Then
                                    InfoTextBox.Text = mesaj(76) & vbCrLf
                                    InfoTextBox.Text &= "Blok: " & Bloklar.Rows(i).Cells(0).Value & vbCrLf
                                    InfoTextBox.Text &= "Network: " & Bloklar.Rows(i).Cells(1).Value + 1 & vbCrLf
                                    ' Turns the column index back into a grid position: t = 40
                                    ' gives row_ = 37 \ 16 = 2 and col_ = 40 - 35 = 5, shown as
                                    ' Row 3 Col 6. Values above 15 fall back to 0.
                                    row_ = (t - 3) \ 16
                                    col_ = t - (row_ * 16 + 3)
                                    If row_ > 15 Then row_ = 0
                                    If col_ > 15 Then col_ = 0
                                    InfoTextBox.Text &= "Row: " & row_ + 1 & " Col: " & col_ + 1 & vbCrLf
                                    hatalı_blok_zoom(Bloklar.Rows(i).Cells(0).Value, Bloklar.Rows(i).Cells(1).Value)

                                    Cursor = Cursors.Default
                                    Return False
                                End If
                            End If

                        End If
                    End If
                Next

            End If
            ' In any block, a "Call FB" cell is split on semicolons. Field 1 is the FB number and
            ' fields 2 to 9 are the arguments, so the text needs at least ten fields.
            For t As Integer = 0 To Bloklar.ColumnCount - 1
                If Bloklar.Rows(i).Cells(t).Value IsNot Nothing Then
                    If Bloklar.Rows(i).Cells(t).Value.ToString <> "" Then
                        If Bloklar.Rows(i).Cells(t).Value.ToString.StartsWith("Call FB") Then

                            Dim fb() = Split(Bloklar.Rows(i).Cells(t).Value, ";")
                            For r As Integer = 0 To TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1
                                ' The called FB is found under TreeView1.Nodes(0).Nodes(5) by the
                                ' prefix "FB n ", and its child nodes are its declared parameters
                                ' in order.
                                If TreeView1.Nodes(0).Nodes(5).Nodes(r).Text.StartsWith("FB " + fb(1) + " ") Then
                                    For nm As Integer = 2 To 9
                                        ' A declared parameter is checked against its argument
                                        ' with TempPrmCheck. An argument given where no parameter
                                        ' is declared is an error, while an empty argument there
                                        ' is accepted.
                                        If TreeView1.Nodes(0).Nodes(5).Nodes(r).Nodes.Count > nm - 2 Then
                                            If TempPrmCheck(fb(nm), TreeView1.Nodes(0).Nodes(5).Nodes(r).Nodes(nm - 2).Text, Bloklar.Rows(i).Cells(0).Value) = False Then
                                                InfoTextBox.Text = mesaj(76) & vbCrLf
                                                InfoTextBox.Text &= "Blok: " & Bloklar.Rows(i).Cells(0).Value & vbCrLf
                                                InfoTextBox.Text &= "Network: " & Bloklar.Rows(i).Cells(1).Value + 1 & vbCrLf
                                                row_ = (t - 3) \ 16
                                                col_ = t - (row_ * 16 + 3)
                                                If row_ > 15 Then row_ = 0
                                                If col_ > 15 Then col_ = 0
                                                InfoTextBox.Text &= "Row: " & row_ + 1 & " Col: " & col_ + 1 & vbCrLf
                                                hatalı_blok_zoom(Bloklar.Rows(i).Cells(0).Value, Bloklar.Rows(i).Cells(1).Value)

                                                Cursor = Cursors.Default
                                                Return False
                                            End If

                                        Else
                                            If fb(nm) <> "" Then
                                                InfoTextBox.Text = mesaj(76) & vbCrLf
                                                InfoTextBox.Text &= "Blok: " & Bloklar.Rows(i).Cells(0).Value & vbCrLf
                                                InfoTextBox.Text &= "Network: " & Bloklar.Rows(i).Cells(1).Value + 1 & vbCrLf
                                                row_ = (t - 3) \ 16
                                                col_ = t - (row_ * 16 + 3)
                                                If row_ > 15 Then row_ = 0
                                                If col_ > 15 Then col_ = 0
                                                InfoTextBox.Text &= "Row: " & row_ + 1 & " Col: " & col_ + 1 & vbCrLf
                                                hatalı_blok_zoom(Bloklar.Rows(i).Cells(0).Value, Bloklar.Rows(i).Cells(1).Value)

                                                Cursor = Cursors.Default
                                                Return False
                                            End If
                                        End If


                                    Next
                                End If

                            Next
                        End If
                    End If
                End If
            Next
        Next
        ' This second pass compiles in row order. Rows of one block must be adjacent, because a
        ' block ends when the next row has a different name, and Blok_No restarts epr_adr only on
        ' such a change.
        For i As Integer = 0 To Bloklar.RowCount - 1
            If Bloklar.Rows(i).Cells(0).Value.ToString.StartsWith("DB") Then
                ' DB 0 is not compiled; its slot 516 gets a fixed length of 1024.
                If Bloklar.Rows(i).Cells(0).Value <> "DB 0" Then
                    Blok_No(i)
                    If Db_Derle(i) = False Then
                        InfoTextBox.Text = mesaj(76) & vbCrLf
                        InfoTextBox.Text &= mesaj(77) & Bloklar.Rows(i).Cells(0).Value & vbCrLf
                        ' On a DB error, the matching node under Nodes(0).Nodes(6) is selected and
                        ' opened. The node text before the first apostrophe, minus its last
                        ' character, must equal the block name, so "DB 5 'x'" matches "DB 5".
                        For ıy As Integer = 0 To TreeView1.Nodes(0).Nodes(6).Nodes.Count - 1
                            Dim a() = Split(TreeView1.Nodes(0).Nodes(6).Nodes(ıy).Text, "'")
                            If a(0).Length > 1 Then
                                If Bloklar.Rows(i).Cells(0).Value = Mid(a(0), 1, a(0).Length - 1) Then
                                    TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(6).Nodes(ıy)
                                    Exit For
                                End If
                            End If
                        Next

                        treeviewdoubleclik()

                        Cursor = Cursors.Default
                        Return False
                    End If

                    ' A DB's length is rounded up to an even byte count, so 7 becomes 8.
                    If epr_adr Mod 2 <> 0 Then
                        epr_adr += 1
                    End If
                    Blok_Epr_Adr(block_cnt, 0) = 0
                    Blok_Epr_Adr(block_cnt, 1) = epr_adr
                Else
                    Blok_Epr_Adr(516, 0) = 0
                    Blok_Epr_Adr(516, 1) = 1024
                End If
            Else
                ' Copies the network's non-empty grid rows into Blok_Derle_Grid for derle. Empty
                ' rows are dropped, but each cell keeps its column.
                While True
                    Blok_Derle_Grid.Rows.Clear()
                    For t As Integer = 0 To 15
                        Dim satır_var As Boolean = False
                        For r As Integer = 0 To 15
                            Dim mp As Integer
                            mp = t * 16 + r + 3
                            If Bloklar.Rows(i).Cells(mp).Value <> "" Then
                                If satır_var = False Then
                                    satır_var = True
                                    Blok_Derle_Grid.Rows.Add()
                                    Blok_Derle_Grid.Rows(Blok_Derle_Grid.RowCount - 1).Cells(r).Value = Bloklar.Rows(i).Cells(mp).Value
                                Else
                                    Blok_Derle_Grid.Rows(Blok_Derle_Grid.RowCount - 1).Cells(r).Value = Bloklar.Rows(i).Cells(mp).Value

                                End If

                            End If
                        Next
                    Next
                    ' For an empty network that is the block's last, only the 255 end byte is
                    ' written and the loop ends. Otherwise cell 3 of Bloklar itself is filled with
                    ' a RET NT instruction, and the loop repeats so the network compiles as that
                    ' one instruction.
                    If Blok_Derle_Grid.RowCount = 0 Then

                        Blok_No(i)
                        If i + 1 >= Bloklar.RowCount OrElse Bloklar.Rows(i).Cells(0).Value <> Bloklar.Rows(i + 1).Cells(0).Value Then
                            Blok_Epr_Data(block_cnt, epr_adr) = 255
                            epr_adr += 1
                            row = 0
                            Blok_Epr_Adr(block_cnt, 0) = 0
                            Blok_Epr_Adr(block_cnt, 1) = epr_adr
                            Exit While
                        Else
                            Bloklar.Rows(i).Cells(3).Value = "RET NT;;;;;;;;;;;;;;;;;;;;;0;"

                        End If
                    Else
                        Exit While
                    End If
                End While

                ' derle appends this network's bytes at epr_adr. On failure, row_ and col_ are
                ' reported as they stand after the call, and values over 15 are shown as 1.
                If Blok_Derle_Grid.RowCount > 0 Then
                    Blok_No(i)
                    If derle(epr_adr) = False Then
                        InfoTextBox.Text = mesaj(76) & vbCrLf
                        InfoTextBox.Text &= "Blok: " & Bloklar.Rows(i).Cells(0).Value & vbCrLf
                        InfoTextBox.Text &= "Network: " & Bloklar.Rows(i).Cells(1).Value + 1 & vbCrLf
                        If row_ > 15 Then row_ = 0
                        If col_ > 15 Then col_ = 0
                        InfoTextBox.Text &= "Row: " & row_ + 1 & " Col: " & col_ + 1 & vbCrLf
                        hatalı_blok_zoom(Bloklar.Rows(i).Cells(0).Value, Bloklar.Rows(i).Cells(1).Value)

                        Cursor = Cursors.Default
                        Return False

                    End If
                    ' row counts networks within the current block and keeps its value across
                    ' Bloklar rows. For example, if the first network ends at 12 it gets start 0
                    ' and length 12. If the second ends at 30, its length is 30 - 0 - 12 = 18 and
                    ' its start is 12.
                    If row = 0 Then
                        Blok_Net_Boy(block_cnt, row) = epr_adr
                        Blok_Net_Start_Adr(block_cnt, row) = 0
                    Else
                        Blok_Net_Boy(block_cnt, row) = epr_adr - Blok_Net_Start_Adr(block_cnt, row - 1) - Blok_Net_Boy(block_cnt, row - 1)
                        Blok_Net_Start_Adr(block_cnt, row) = epr_adr - Blok_Net_Boy(block_cnt, row)
                    End If
                    row += 1
                    ' After the block's last network, the 255 end byte is appended and the network
                    ' counter restarts.
                    If i + 1 >= Bloklar.RowCount OrElse Bloklar.Rows(i).Cells(0).Value <> Bloklar.Rows(i + 1).Cells(0).Value Then
                        Blok_Epr_Data(block_cnt, epr_adr) = 255
                        epr_adr += 1
                        row = 0
                    End If
                    ' Column 1 holds the bytes used so far, so after the block's last row it is
                    ' the block's full length.
                    Blok_Epr_Adr(block_cnt, 0) = 0
                    Blok_Epr_Adr(block_cnt, 1) = epr_adr
                End If
            End If

        Next
        Dim ts As Integer
        Dim totalepr As Integer
        ' Used slots are counted and their lengths summed for the report. Unused slots get
        ' &HFF0000 in column 0, while used ones keep 0 there.
        For i As Integer = 0 To 771
            If Blok_Epr_Adr(i, 1) > 0 Then
                ts += 1
                totalepr += Blok_Epr_Adr(i, 1)
            Else
                Blok_Epr_Adr(i, 0) = &HFF0000
            End If
        Next
        InfoTextBox.Text = mesaj(78) & vbCrLf
        InfoTextBox.Text &= mesaj(79) & ts & vbCrLf
        InfoTextBox.Text &= mesaj(80) & totalepr & " byte" & vbCrLf
        Cursor = Cursors.Default
        Return True

    End Function

    ''' <summary>
    ''' Shows the ladder tab and loads the named block. It then selects network net_index and cell
    ''' (col_, row_) in DataGridView4, and scrolls LadderPanel to bring that cell near the middle of
    ''' SplitContainer6.Panel2.
    ''' </summary>
    Sub hatalı_blok_zoom(ByVal blok_name As String, ByVal net_index As Integer)

        DataOrLadder(False)
        Dim rect As Rectangle
        TabControl1.SelectedIndex = 0
        ' A block name may carry a comment after " '"; only the part before it is loaded.
        Dim m() = Split(blok_name, " '")
        blok_name = m(0)

        TextBox2.Text = blok_name
        blok_getir()
        net_götür_close = True
        TabControl2.SelectedIndex = net_index
        DataGridView4.CurrentCell = DataGridView4.Item(col_, row_)
        rect = DataGridView4.GetCellDisplayRectangle(col_, row_, True)
        reload()
        ' Errors from here on are ignored, such as a scroll value outside the panel's range.
        On Error Resume Next
        LadderPanel.VerticalScroll.Value += rect.Location.Y - (SplitContainer6.Panel2.Height / 2)

    End Sub
    ''' <summary>
    ''' Sets block_cnt to the slot of the block named in row i: StartUp 0, ShutDown 1, Interrupt 2,
    ''' Main 3, PB n at n + 4, FB n at n + 260, DB n at n + 516. For example, "FB 3" maps to 263.
    ''' The number after the space is converted from text implicitly, and any other name leaves
    ''' block_cnt unchanged.
    ''' </summary>
    Sub Blok_No(ByVal i As Integer)
        Dim blok_adı As String = Bloklar.Rows(i).Cells(0).Value
        Select Case blok_adı
            Case "StartUp Block"
                block_cnt = 0
            Case "ShutDown Block"
                block_cnt = 1
            Case "Interrupt"
                block_cnt = 2
            Case "Main Block"
                block_cnt = 3
        End Select
        If blok_adı.StartsWith("PB") Then
            Dim t() = Split(blok_adı, " ")
            block_cnt = t(1) + 4
        End If
        If blok_adı.StartsWith("FB") Then
            Dim t() = Split(blok_adı, " ")
            block_cnt = t(1) + 256 + 4
        End If

        If blok_adı.StartsWith("DB") Then
            Dim t() = Split(blok_adı, " ")
            block_cnt = t(1) + 512 + 4
        End If
        ' epr_adr restarts at 0 only when this row's block differs from the previous row's; row 0
        ' relies on the reset in Derlet.
        If i > 0 Then
            If Bloklar.Rows(i).Cells(0).Value <> Bloklar.Rows(i - 1).Cells(0).Value Then
                epr_adr = 0
            End If

        End If
    End Sub
    ''' <summary>
    ''' Uses the same name-to-slot mapping as Blok_No but changes no shared state. An unknown name
    ''' returns 0, the same value as StartUp Block.
    ''' </summary>
    Function Blok_No_getir(ByVal blok_adı As String)
        Select Case blok_adı
            Case "StartUp Block"
                Return 0

            Case "ShutDown Block"
                Return 1


            Case "Interrupt"
                Return 2


            Case "Main Block"
                Return 3

        End Select

        If blok_adı.StartsWith("PB") Then
            Dim t() = Split(blok_adı, " ")
            Return t(1) + 4
        End If
        If blok_adı.StartsWith("FB") Then
            Dim t() = Split(blok_adı, " ")
            Return t(1) + 256 + 4
        End If
        If blok_adı.StartsWith("DB") Then
            Dim t() = Split(blok_adı, " ")
            Return t(1) + 512 + 4
        End If
        Return 0
    End Function
End Class
