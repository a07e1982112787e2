' Reorders the block rows of the Bloklar grid, rebuilds the reference tree in TreeView2 from the
' symbol grid, and lays out the DataGridView7 memory view as bits or bytes. blok_diz sorts every
' Bloklar row into a group by the text in its first cell, sorts the PB, FB and DB rows by a
' numeric key, and writes the groups back in a fixed order. referans fills TreeView2 with one root
' per operand category, files each symbol from DataGridView3 under its category, hangs the entries
' of Db_Referans under their data blocks, and then calls FillUsageTable. The two
' CreateDataGridView7 methods clear the same grid and relabel its first nine columns, so whichever
' runs last decides the layout.
Imports System.Threading, Microsoft.Office.Interop
Imports Microsoft.Win32
Imports System.IO.Ports
Imports System.Drawing.Drawing2D

#Disable Warning IDE1006 ' Naming Styles
Partial Public Class AnaSayfa
#Enable Warning IDE1006 ' Naming Styles
    Inherits System.Windows.Forms.Form

#Region " Genel Subrutinler "
    ''' <summary>
    ''' Rebuilds Bloklar in the order StartUp, ShutDown, Interrupt, Main, then PB, FB and DB rows
    ''' each in ascending number order; rows whose first cell matches none of these kinds are not
    ''' written back. Each row is copied through cells 0 to 258.
    ''' </summary>
    Friend Sub blok_diz()
        ' Counts of rows held so far in Soy, Koy, Kesme and Main; each also serves as the next
        ' free row index.
        Dim PUsr As Integer
        Dim FUsr As Integer
        Dim DUsr As Integer
        Dim MUsr As Integer

        ' Each holding array has room for rows 0 to 31, so at most 32 rows of one kind fit before
        ' the index goes out of range.
        Dim Soy(31, 258) As String

        Dim Koy(31, 258) As String

        Dim Kesme(31, 258) As String

        Dim Main(31, 258) As String

        ' Scratch grids for PB, FB and DB rows; columns 0 to 258 hold the copied cells and column
        ' 259 holds the sort key.
        Dim a_pb As New DataGridView
        a_pb.ColumnCount = 260
        a_pb.AllowUserToAddRows = False
        Dim a_fb As New DataGridView
        a_fb.ColumnCount = 260
        a_fb.AllowUserToAddRows = False
        Dim a_db As New DataGridView
        a_db.ColumnCount = 260
        a_db.AllowUserToAddRows = False

        Dim i As Int32 = 0
        For k = 0 To Bloklar.RowCount - 1

            If Bloklar.Rows(k).Cells(0).Value = "StartUp Block" Then
                For j = 0 To 258
                    Soy(PUsr, j) = Bloklar.Rows(k).Cells(j).Value
                Next
                PUsr += 1
            End If

            If Bloklar.Rows(k).Cells(0).Value = "ShutDown Block" Then

                For j = 0 To 258
                    Koy(FUsr, j) = Bloklar.Rows(k).Cells(j).Value
                Next
                FUsr += 1

            End If

            If Bloklar.Rows(k).Cells(0).Value = "Interrupt" Then

                For j = 0 To 258
                    Kesme(DUsr, j) = Bloklar.Rows(k).Cells(j).Value
                Next
                DUsr += 1
            End If

            If Bloklar.Rows(k).Cells(0).Value = "Main Block" Then

                For j = 0 To 258
                    Main(MUsr, j) = Bloklar.Rows(k).Cells(j).Value
                Next
                MUsr += 1
            End If

            ' Split breaks the first cell on spaces, so the second word is the block number. The
            ' key is that number times 256 plus the value of cell 1; for example "PB 2" with cell
            ' 1 = 3 gives 515 and "PB 1" with cell 1 = 10 gives 266, so PB 1 sorts first. The
            ' block number dominates while cell 1 stays below 256.
            If Bloklar.Rows(k).Cells(0).Value.ToString.StartsWith("PB") Then

                a_pb.Rows.Add()
                i = a_pb.RowCount - 1
                Dim SatirPb() As String = Split(Bloklar.Rows(k).Cells(0).Value)
                a_pb.Rows(i).Cells(259).Value = Val(SatirPb(1)) * &H100 + Val(Bloklar.Rows(k).Cells(1).Value)

                For j = 0 To 258
                    a_pb.Rows(i).Cells(j).Value = Bloklar.Rows(k).Cells(j).Value
                Next
            End If

            If Bloklar.Rows(k).Cells(0).Value.ToString.StartsWith("FB") Then

                a_fb.Rows.Add()
                i = a_fb.RowCount - 1

                Dim SatirFb() As String = Split(Bloklar.Rows(k).Cells(0).Value)
                a_fb.Rows(i).Cells(259).Value = Val(SatirFb(1)) * &H100 + Val(Bloklar.Rows(k).Cells(1).Value)

                For j = 0 To 258
                    a_fb.Rows(i).Cells(j).Value = Bloklar.Rows(k).Cells(j).Value
                Next

                ' Only FB rows carry the Tag of their first cell across the rebuild; PB and DB
                ' rows lose it.
                a_fb.Rows(i).Cells(0).Tag = Bloklar.Rows(k).Cells(0).Tag
            End If

            If Bloklar.Rows(k).Cells(0).Value.ToString.StartsWith("DB") Then

                a_db.Rows.Add()
                i = a_db.RowCount - 1
                Dim SatirDb() As String = Split(Bloklar.Rows(k).Cells(0).Value)
                a_db.Rows(i).Cells(259).Value = Val(SatirDb(1)) * &H100 + Val(Bloklar.Rows(k).Cells(1).Value)

                For j = 0 To 258
                    a_db.Rows(i).Cells(j).Value = Bloklar.Rows(k).Cells(j).Value
                Next

            End If
        Next

        ' From here Bloklar is emptied and refilled, so the holding arrays and scratch grids hold
        ' the only copies of the rows until this finishes.
        Bloklar.Rows.Clear()
        For k = 0 To PUsr - 1
            Bloklar.Rows.Add()
            i = Bloklar.RowCount - 1
            For j = 0 To 258
                Bloklar.Rows(i).Cells(j).Value = Soy(k, j)
            Next
        Next

        For k = 0 To FUsr - 1
            Bloklar.Rows.Add()
            i = Bloklar.RowCount - 1
            For j = 0 To 258
                Bloklar.Rows(i).Cells(j).Value = Koy(k, j)
            Next

        Next

        For k = 0 To DUsr - 1
            Bloklar.Rows.Add()
            i = Bloklar.RowCount - 1
            For j = 0 To 258
                Bloklar.Rows(i).Cells(j).Value = Kesme(k, j)
            Next
        Next

        For k = 0 To MUsr - 1
            Bloklar.Rows.Add()
            i = Bloklar.RowCount - 1
            For j = 0 To 258
                Bloklar.Rows(i).Cells(j).Value = Main(k, j)
            Next
        Next

        ' Val returns Double, so the key column sorts numerically rather than as text.
        a_pb.Sort(a_pb.Columns(259), System.ComponentModel.ListSortDirection.Ascending)

        For k = 0 To a_pb.RowCount - 1
            Bloklar.Rows.Add()
            i = Bloklar.RowCount - 1
            For j = 0 To 258
                Bloklar.Rows(i).Cells(j).Value = a_pb.Rows(k).Cells(j).Value
            Next
        Next

        a_fb.Sort(a_fb.Columns(259), System.ComponentModel.ListSortDirection.Ascending)

        For k = 0 To a_fb.RowCount - 1
            Bloklar.Rows.Add()
            i = Bloklar.RowCount - 1
            For j = 0 To 258
                Bloklar.Rows(i).Cells(j).Value = a_fb.Rows(k).Cells(j).Value
            Next
            ' Copies the saved FB tag back, since the sort has moved the scratch rows.
            Bloklar.Rows(i).Cells(0).Tag = a_fb.Rows(k).Cells(0).Tag
        Next

        a_db.Sort(a_db.Columns(259), System.ComponentModel.ListSortDirection.Ascending)

        For k = 0 To a_db.RowCount - 1
            Bloklar.Rows.Add()
            i = Bloklar.RowCount - 1
            For j = 0 To 258
                Bloklar.Rows(i).Cells(j).Value = a_db.Rows(k).Cells(j).Value
            Next
        Next

        ' The scratch grids are not added to any form, so they are disposed once their rows are
        ' copied back.
        a_pb.Dispose()
        a_fb.Dispose()
        a_db.Dispose()
    End Sub

    ''' <summary>
    ''' Rebuilds the reference tree. The twelve roots are added in a fixed order so that Tpe values
    ''' 0 to 11 index them directly; later code relies on root 2 being the data blocks.
    ''' </summary>
    Private Sub referans()
        Dim Tpe As Integer
        Dim dizi() As String
        Dim veri As String
        Dim symbol As String

        Dim DİZ() As String
        ' With On Error Resume Next, any failing statement, such as reading a missing second word
        ' after Split, is skipped and the loop carries on.
        On Error Resume Next

        DataGridView2.Rows.Clear()
        using_element_symbol()

        TreeView2.Nodes.Clear()
        TreeView2.Nodes.Add("Program Block")
        TreeView2.Nodes.Add("Function Block")
        TreeView2.Nodes.Add("Data Block")
        TreeView2.Nodes.Add("Input")
        TreeView2.Nodes.Add("Output")
        TreeView2.Nodes.Add("Flag")
        TreeView2.Nodes.Add("Timer")
        TreeView2.Nodes.Add("Counter")
        TreeView2.Nodes.Add("PID")
        TreeView2.Nodes.Add("PWM")
        TreeView2.Nodes.Add("RCV")
        TreeView2.Nodes.Add("SEND")

        UsageArr.Clear()

        Dim j As Integer
        Dim i As Integer

        ' Stops at RowCount - 2, so the grid's last row is never read. Column 0 holds the symbol
        ' and column 1 the text shown in quotes after it.
        For j = 0 To DataGridView3.RowCount - 2
            veri = " '" & DataGridView3.Rows(j).Cells(1).Value & "'"

            symbol = DataGridView3.Rows(j).Cells(0).Value

            If symbol <> "" Then
                ' Only rows with an empty header cell are recorded in UsageArr.
                If DataGridView3.Rows(j).HeaderCell.Value = "" Then
                    UsageArr.Add(symbol)
                End If

                ' A symbol ending in ")" is filed as a program, function or data block by its
                ' first letter and has its last seven characters cut off before display.
                If symbol.EndsWith(")") Then
                    If symbol.StartsWith("P") Then Tpe = 0
                    If symbol.StartsWith("F") Then Tpe = 1
                    If symbol.StartsWith("D") Then Tpe = 2
                    symbol = Mid(symbol, 1, symbol.Length - 7)

                Else
                    ' Tpe is not reset for each row, so a symbol matching no prefix goes under the
                    ' same root as the previous row, or root 0 for the first.
                    If symbol.StartsWith("I ") = True Or symbol.StartsWith("IB") = True Or _
                        symbol.StartsWith("IW") = True Or symbol.StartsWith("ID") = True Then
                        Tpe = 3
                    End If

                    If symbol.StartsWith("Q ") = True Or symbol.StartsWith("QB") = True Or _
                        symbol.StartsWith("QW") = True Or symbol.StartsWith("QD") = True Then
                        Tpe = 4
                    End If

                    If symbol.StartsWith("F ") = True Or symbol.StartsWith("FB") = True Or _
                        symbol.StartsWith("FW") = True Or symbol.StartsWith("FD") = True Then
                        Tpe = 5
                    End If

                    If symbol.StartsWith("T ") Then Tpe = 6
                    If symbol.StartsWith("C ") Then Tpe = 7
                    If symbol.StartsWith("PID") Then Tpe = 8
                    If symbol.StartsWith("PWM") Then Tpe = 9
                    If symbol.StartsWith("RCV") Then Tpe = 10
                    If symbol.StartsWith("SEND") Then Tpe = 11
                End If

                symbol += veri

                TreeView2.Nodes(Tpe).Nodes.Add(symbol)

            End If
        Next

        ' dizi(j) mirrors the j-th child of the Data Block root, so an index found in dizi is also
        ' the child node index. A child text of "DB 5 'x'" splits into "DB", "5" and "'x'" and
        ' becomes "D5".
        ReDim dizi(TreeView2.Nodes(2).Nodes.Count - 1)

        For j = 0 To TreeView2.Nodes(2).Nodes.Count - 1
            DİZ = Split(Me.TreeView2.Nodes(2).Nodes(j).Text)
            dizi(j) = "D" + DİZ(1)
        Next

        ' Db_Referans is read up to its first empty entry. Each entry starting with "D" is cut at
        ' the first "." and matched against dizi, so "D5.x" lands under the child built from "DB
        ' 5"; entries with no match are dropped.
        For j = 0 To Db_Referans.Length - 1

            If Db_Referans(j) = Nothing Then Exit For

            If Db_Referans(j).StartsWith("D") Then
                DİZ = Split(Db_Referans(j), ".")
                i = Array.IndexOf(dizi, DİZ(0))
                If i > -1 Then
                    TreeView2.Nodes(2).Nodes(i).Nodes.Add(Db_Referans(j) & " '" & symbol_getir(Db_Referans(j)) & "'")
                End If
            End If
        Next

        ' FillUsageTable runs only after UsageArr has been refilled above.
        FillUsageTable()
    End Sub

#End Region

#Region "Hafıza"

    ''' <summary>
    ''' Bit view: column 0 numbers 1024 rows from 0 to 1023, and columns 1 to 8 are headed 7 down to
    ''' 0, putting the highest bit on the left. The grid must already have at least nine columns.
    ''' </summary>
    Public Sub CreateDataGridView7BitStyle()
        Dim i As Int32

        DataGridView7.Rows.Clear()

        DataGridView7.Columns(0).HeaderText = "Byte No"


        For i = 0 To 7
            DataGridView7.Columns(i + 1).HeaderText = 7 - i
        Next

        DataGridView7.Rows.Add(1024)

        For i = 0 To 1023
            DataGridView7.Rows(i).Cells(0).Value = i
        Next


    End Sub

    ''' <summary>
    ''' Byte view: 32 rows are labelled 0, 8, 16 and so on up to 248, with columns headed 0 to 7, so
    ''' the rows step through 256 positions eight at a time.
    ''' </summary>
    Public Sub CreateDataGridView7ByteStyle()
        Dim i As Int32

        DataGridView7.Rows.Clear()

        DataGridView7.Columns(0).HeaderText = "No"


        For i = 0 To 7
            DataGridView7.Columns(i + 1).HeaderText = i
        Next

        DataGridView7.Rows.Add(32)

        For i = 0 To 32 - 1
            DataGridView7.Rows(i).Cells(0).Value = i * 8
        Next


    End Sub

#End Region

End Class
