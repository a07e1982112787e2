' Loads a saved project text file into the form and rebuilds the editor from it. Each line is
' split into fields, and the first field tags the record. A version record decides which
' conversions apply to the records after it. Block, status, hardware, chart and connection records
' then fill grids, charts and settings, and symbol records are held back until the whole file is
' read. After that the method rebuilds the trees, gauges and undo buffers from the grids and
' copies the file to a backup. GetCpuNameFromNumber separately maps a numeric CPU or HMI code to
' its display name.
Imports System.IO
Imports System.Threading
Imports Dundas.Charting.WinControl
Imports System.Xml.Serialization

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the whole file in one pass and only then derives the trees and sizes from the filled
    ''' grids. Any runtime error before the backup step jumps to the handler at the end.
    ''' </summary>
    Private Sub Proje_Getir()
        On Error GoTo hata

        Me.Cursor = Cursors.WaitCursor

        açılış(True)
        ' Only the block grid is cleared here; the status grid and charts receive new rows and
        ' series on top of whatever they already hold.
        Bloklar.Rows.Clear()

        Dim mystreamreader As StreamReader
        Dim tmp As String
        Dim virgulsu() As String
        Dim col, row, i As Integer
        Dim cpu_changed As Boolean = False
        Dim hardware_changed As Boolean = False
        Dim plctipi As Integer

        ' If the file is missing, nothing is read, but the tree, gauge and undo rebuilding below
        ' still runs on the current grids.
        If My.Computer.FileSystem.FileExists(OpenFileDialog1.FileName) = True Then

            mystreamreader = My.Computer.FileSystem.OpenTextFileReader(OpenFileDialog1.FileName)
            Me.Text = "ZenneLio   " & OpenFileDialog1.FileName
            ' Holds the separator mode: 0 means not yet decided, 1 means split on "Œ", and 2 means
            ' split on "&".
            Dim firstchr As Integer = 0
            ' Symbol lines are kept as raw text and only split after the loop, once the file is
            ' closed.
            Dim symbolist As New ArrayList
            While mystreamreader.Peek >= 0

                tmp = mystreamreader.ReadLine
                ' The first line fixes the mode. It is split on "&", and if that gives a single
                ' field it is retried with "Œ"; more than one field then switches to mode 1. A
                ' line that still has one field in mode 2 can also switch the mode to 1 for the
                ' rest of the file.
                If firstchr = 1 Then
                    virgulsu = Split(tmp, "Œ")
                Else
                    virgulsu = Split(tmp, "&")
                    If virgulsu.Length = 1 Then
                        virgulsu = Split(tmp, "Œ")
                        If virgulsu.Length > 1 Then firstchr = 1
                    End If
                    If firstchr = 0 Then firstchr = 2
                End If
                ' Any unrecognised tag falls through and the line is skipped.
                Select Case virgulsu(0)
                    Case "Ver"
                        ' A version has three dot-separated parts. Fewer parts rejects the file
                        ' with message 73.
                        Dim v() As String = Split(virgulsu(1), ".")
                        If v.Length < 3 Then
                            Me.Cursor = Cursors.Default
                            AnaSayfa.LockWindowUpdate(0)
                            Me.Refresh()
                            MsgBox(mesaj(73), MsgBoxStyle.OkOnly)
                            ToolStripButton1.PerformClick()
                            mystreamreader.Close()
                            Exit Sub
                        End If
                        ' The version is packed as major*65536 + minor*256 + patch, so "2.0.5"
                        ' gives 2*65536 + 0*256 + 5 = 131077. plctipi stays 0 until this record is
                        ' read, so any record before it is treated as coming from the oldest
                        ' format.
                        plctipi = v(0) * 256 ^ 2 + v(1) * 256 + v(2)

                        ' A file saved by a newer version than the one GetCpuVer reports for the
                        ' current CpuTip is refused.
                        SoftVersion = GetCpuVer(CpuTip)
                        v = Split(SoftVersion, ".")
                        Dim simdikiver As Integer = v(0) * 256 ^ 2 + v(1) * 256 + v(2)

                        If simdikiver < plctipi Then
                            Me.Cursor = Cursors.Default
                            mystreamreader.Close()
                            AnaSayfa.LockWindowUpdate(0)
                            Me.Refresh()
                            MsgBox(mesaj(73), MsgBoxStyle.OkOnly)
                            ToolStripButton1.PerformClick()
                            Exit Sub
                        End If

                        ' 65536*2+5 is version 2.0.5. Older files get their DB cell addresses
                        ' prefixed after loading.
                        If plctipi < 65536 * 2 + 5 Then cpu_changed = True
                        ' Files below 3.0.0 have their block cells converted while they are read.
                        ' The original is first copied next to itself with ".Ver2" appended, so
                        ' the unconverted file survives.
                        If plctipi < 65536 * 3 Then
                            hardware_changed = True
                            FileCopy(OpenFileDialog1.FileName, OpenFileDialog1.FileName & ".Ver2")
                        End If

                    Case "Hb"
                        ' Connection settings are applied only when all ten values are present. A
                        ' value that cannot be converted raises an error and goes to the handler.
                        If virgulsu.Length >= 11 Then
                            rtu_or_tcp = CType(virgulsu(1), Boolean)
                            IpAdr = virgulsu(2)
                            TcpPort = CType(virgulsu(3), UShort)
                            SerPort = virgulsu(4)
                            Baudrate = CType(virgulsu(5), Integer)
                            Parity = virgulsu(6)
                            StpBit = CType(virgulsu(7), Boolean)
                            TimeOut = CType(virgulsu(8), Integer)
                            PlcAdres = CType(virgulsu(9), Byte)
                            PlcPassword = virgulsu(10)
                        End If

                    Case "blok"
                        Bloklar.Rows.Add()
                        row = Bloklar.RowCount - 1
                        ' In converted files, the three header cells are copied unchanged, and
                        ' only the 256 cells from index 3 to 258 are rewritten.
                        If hardware_changed Then
                            For col = 0 To 2
                                Bloklar.Rows(row).Cells(col).Value = virgulsu(col + 1)
                            Next

                            For col = 3 To 258
                                ' An element starting with "P;" is renamed to "P_TRIG;".
                                If virgulsu(col + 1).StartsWith("P;") = True Then
                                    virgulsu(col + 1) = virgulsu(col + 1).Replace("P;", "P_TRIG;")
                                End If
                                Dim virgul() As String = Split(virgulsu(col + 1), ";")

                                ' For SEND and RCV elements, fields 2 to 5 each move down one
                                ' place and field 5 is emptied.
                                If virgul(0) = "SEND" Or virgul(0) = "RCV" Then

                                    virgul(1) = virgul(2)
                                    virgul(2) = virgul(3)
                                    virgul(3) = virgul(4)
                                    virgul(4) = virgul(5)
                                    virgul(5) = ""

                                End If

                                ' Elements with 12 or more fields are rebuilt. Fields 0 to 9 are
                                ' kept, fields 10 to 20 become empty, and old field 10 moves to
                                ' index 21. Old fields 11 and above are dropped.
                                If virgul.Length >= 12 Then
                                    Dim virgulsu_ As String = ""
                                    For i = 0 To 9
                                        virgulsu_ = virgulsu_ & virgul(i) & ";"
                                    Next
                                    For i = 10 To 20
                                        virgulsu_ = virgulsu_ & ";"
                                    Next
                                    virgulsu_ = virgulsu_ & virgul(10) & ";"
                                    Bloklar.Rows(row).Cells(col).Value = virgulsu_
                                Else
                                    Bloklar.Rows(row).Cells(col).Value = virgulsu(col + 1)
                                End If

                            Next

                        Else
                            ' Files at 3.0.0 or later are copied field by field into all 259
                            ' cells.
                            For col = 0 To 258
                                Bloklar.Rows(row).Cells(col).Value = virgulsu(col + 1)
                            Next
                        End If
                        ' Field 260 holds the block's variable list, which is kept on the first
                        ' cell's Tag and read again when the trees are built.
                        Bloklar.Rows(row).Cells(0).Tag = virgulsu(260)

                    Case "symbol"
                        symbolist.Add(tmp)

                    ' Fields 6 and 7 are stored in the ErrorText of cells 1 and 3 rather than as
                    ' cell values.
                    Case "status"
                        DataGridView9.Rows.Add()
                        row = DataGridView9.RowCount - 1
                        DataGridView9.Rows(row).Cells(0).Value = virgulsu(1)
                        DataGridView9.Rows(row).Cells(1).Value = virgulsu(2)
                        DataGridView9.Rows(row).Cells(2).Value = virgulsu(3)
                        DataGridView9.Rows(row).Cells(3).Value = virgulsu(4)
                        DataGridView9.Rows(row).Cells(4).Value = virgulsu(5)
                        DataGridView9.Rows(row).Cells(1).ErrorText = virgulsu(6)
                        DataGridView9.Rows(row).Cells(3).ErrorText = virgulsu(7)

                    Case "hardware"
                        ' The first hardware record goes through Hardware_sil, and each later one
                        ' adds a row to both hardware grids. hrd_r and hrd_c are set before every
                        ' make_picture call.
                        If DataGridView10.RowCount = 0 Then
                            Hardware_sil()
                        Else
                            DataGridView10.Rows.Add()
                            HardwareDtGrid.Rows.Add()
                        End If
                        hrd_r = DataGridView10.RowCount - 1
                        ' The last field is skipped because each record ends with a separator,
                        ' which leaves an empty final field.
                        For i = 1 To virgulsu.Length - 2
                            hrd_c = i - 1
                            ' 65536*2+3 is version 2.0.3. Older files have the CPU name's part
                            ' code replaced before it is stored.
                            If plctipi < 65536 * 2 + 3 Then
                                If virgulsu(i).StartsWith("Raspberry Pi (SF-00900-00)") = True Then
                                    Dim tmp_ As String = virgulsu(i).Replace("Raspberry Pi (SF-00900-00)", "Raspberry Pi (SC-00808-00)")
                                    DataGridView10.Rows(hrd_r).Cells(hrd_c).Value = tmp_

                                Else
                                    DataGridView10.Rows(hrd_r).Cells(hrd_c).Value = virgulsu(i)
                                End If
                            Else
                                DataGridView10.Rows(hrd_r).Cells(hrd_c).Value = virgulsu(i)
                            End If
                            make_picture()
                        Next

                    Case "Chart2"
                        ' Every field between the tag and the trailing empty field becomes a
                        ' FastLine series. Only series 0 gets the time X value type.
                        For col = 1 To virgulsu.Length - 2
                            Chart2.Series.Add(virgulsu(col))
                            Chart2.Series(Chart2.Series.Count - 1).Type = SeriesChartType.FastLine
                            Chart2.Series(Chart2.Series.Count - 1).BorderWidth = 2
                            Chart2.Series(Chart2.Series.Count - 1).ShadowOffset = 2
                            Chart2.ChartAreas(0).CursorX.IntervalType = DateTimeIntervalType.Milliseconds
                            Chart2.Series(0).XValueType = ChartValueTypes.Time
                        Next

                    Case "Chart3"
                        For col = 1 To virgulsu.Length - 2
                            Chart3.Series.Add(virgulsu(col))
                            Chart3.Series(Chart3.Series.Count - 1).Type = SeriesChartType.FastLine
                            Chart3.Series(Chart3.Series.Count - 1).BorderWidth = 2
                            Chart3.Series(Chart3.Series.Count - 1).ShadowOffset = 2
                            Chart3.ChartAreas(0).CursorX.IntervalType = DateTimeIntervalType.Milliseconds
                            Chart3.Series(0).XValueType = ChartValueTypes.Time
                        Next

                End Select
            End While
            mystreamreader.Close()

            ' Each symbol line is split on "&" again here, and fields 1 to 3 fill the three symbol
            ' columns in file order.
            If symbolist.Count > 0 Then
                DataGridView3.Rows.Add(symbolist.Count)
                For col = 0 To symbolist.Count - 1
                    virgulsu = Split(symbolist(col), "&")
                    DataGridView3.Rows(col).Cells(0).Value = virgulsu(1)
                    DataGridView3.Rows(col).Cells(1).Value = virgulsu(2)
                    DataGridView3.Rows(col).Cells(2).Value = virgulsu(3)
                Next
                ' Column 0 is read-only except in the last row: DataGridView3_RowsAdded locks each row.
            End If

        End If

        If DataGridView10.RowCount > 0 Then
            ' Only the first hardware cell is read. Its first ";" field is passed to
            ' GetPlcTipVerInfo, and its third field sets the other gauge's scale.
            If DataGridView10.Rows(0).Cells(0).Value <> "" Then
                Dim s() As String = Split(DataGridView10.Rows(0).Cells(0).Value, ";")

                GetPlcTipVerInfo(s(0))
                ' The memory gauge shows kilobytes. Its warning range covers the top 40%, so a
                ' maximum of 100 gives a range from 60 to 100.
                GaugeContainer1.CircularGauges(1).Scales(0).Maximum = plc_mem_size / 1024
                GaugeContainer1.CircularGauges(1).Ranges(0).StartValue = GaugeContainer1.CircularGauges(1).Scales(0).Maximum * 0.6
                GaugeContainer1.CircularGauges(1).Ranges(0).EndValue = GaugeContainer1.CircularGauges(1).Scales(0).Maximum

                GaugeContainer1.CircularGauges(0).Scales(0).Maximum = s(2)
                GaugeContainer1.CircularGauges(0).Ranges(0).StartValue = s(2) * 0.6
                GaugeContainer1.CircularGauges(0).Ranges(0).EndValue = s(2)
            End If
        End If

        Dim oldel As String = ""
        ' Adds one TreeView3 node for each distinct value in the status grid's first column.
        ' Comparing with the previous row skips consecutive repeats, and the node scan skips names
        ' already present.
        For col = 0 To DataGridView9.RowCount - 1
            If oldel <> DataGridView9.Rows(col).Cells(0).Value Then
                oldel = DataGridView9.Rows(col).Cells(0).Value
                For i = 0 To TreeView3.Nodes.Count - 1
                    If oldel = TreeView3.Nodes(i).Name Then
                        GoTo atla_
                    End If
                Next
                TreeView3.Nodes.Add(oldel, oldel)
            End If
atla_:
        Next

        ' Each block is filed under a branch of the project tree by its two-letter prefix: PB
        ' under child 4, FB under child 5 and DB under child 6.
        For col = 0 To Bloklar.RowCount - 1
            oldel = Bloklar.Rows(col).Cells(0).Value
            If Mid(oldel, 1, 2) = "PB" Then
                ' The index is clamped to 0 so the loop still runs once on an empty branch, where
                ' the block is added directly. Otherwise it is added only when the last node is
                ' reached with no match.
                i = TreeView1.Nodes(0).Nodes(4).Nodes.Count - 1
                If i < 0 Then i = 0
                For row = 0 To i
                    If TreeView1.Nodes(0).Nodes(4).Nodes.Count = 0 Then
                        TreeView1.Nodes(0).Nodes(4).Nodes.Add(oldel)
                        Exit For
                    End If
                    If TreeView1.Nodes(0).Nodes(4).Nodes(row).Text = oldel Then
                        Exit For
                    Else
                        If row = i Then
                            TreeView1.Nodes(0).Nodes(4).Nodes.Add(oldel)
                        End If
                    End If
                Next
            End If

            If Mid(oldel, 1, 2) = "FB" Then
                i = TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1
                If i < 0 Then i = 0
                For row = 0 To i
                    If TreeView1.Nodes(0).Nodes(5).Nodes.Count = 0 Then
                        TreeView1.Nodes(0).Nodes(5).Nodes.Add(oldel)
                        Exit For
                    End If
                    If TreeView1.Nodes(0).Nodes(5).Nodes(row).Text = oldel Then
                        Exit For
                    Else
                        If row = i Then
                            TreeView1.Nodes(0).Nodes(5).Nodes.Add(oldel)
                        End If
                    End If
                Next

                ' The variables are added as children of the last node under the FB branch.
                If Bloklar.Rows(col).Cells(0).Tag <> "" Then
                    Dim variable() As String = Split(Bloklar.Rows(col).Cells(0).Tag, ";")
                    ' 131328 is version 2.1.0. In older files every ";" field except the trailing
                    ' empty one is a variable name.
                    If plctipi < 131328 Then
                        For row = 0 To variable.Length - 2
                            TreeView1.Nodes(0).Nodes(5).Nodes(TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1).Nodes.Add(variable(row))
                        Next
                    Else
                        ' Newer tags store the names first and a matching comment for each name
                        ' after them, and the Tag is rewritten to hold only the names. For
                        ' example, "a;b;x;;" splits into 5 fields, so v = 2. That gives the
                        ' children "a 'x'" and "b", and the Tag "a;b;".
                        Bloklar.Rows(col).Cells(0).Tag = ""
                        Dim v As Integer = (variable.Length - 1) / 2
                        For row = 0 To v - 1
                            Bloklar.Rows(col).Cells(0).Tag &= variable(row) & ";"
                            If variable(row + v) <> "" Then
                                TreeView1.Nodes(0).Nodes(5).Nodes(TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1).Nodes.Add(variable(row) & " '" & variable(row + v) & "'")
                            Else
                                TreeView1.Nodes(0).Nodes(5).Nodes(TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1).Nodes.Add(variable(row))
                            End If
                        Next

                    End If

                End If
            End If

            If Mid(oldel, 1, 2) = "DB" Then
                i = TreeView1.Nodes(0).Nodes(6).Nodes.Count - 1
                If i < 0 Then i = 0
                For row = 0 To i
                    If TreeView1.Nodes(0).Nodes(6).Nodes.Count = 0 Then
                        TreeView1.Nodes(0).Nodes(6).Nodes.Add(oldel)
                        Exit For
                    End If
                    If TreeView1.Nodes(0).Nodes(6).Nodes(row).Text = oldel Then
                        Exit For
                    Else
                        If row = i Then
                            TreeView1.Nodes(0).Nodes(6).Nodes.Add(oldel)
                        End If
                    End If
                Next
                ' Files below 2.0.5 get each non-empty cell prefixed with the DB number taken
                ' after the space in its name, so "DB 5" turns "W0" into "D5.W0".
                If cpu_changed Then
                    Dim db() As String = Split(oldel, " ")
                    For row = 3 To 258
                        If Bloklar.Rows(col).Cells(row).Value <> "" Then
                            Bloklar.Rows(col).Cells(row).Value = "D" & db(1) & "." & Bloklar.Rows(col).Cells(row).Value
                        End If
                    Next
                End If
            End If

        Next

        blok_getir()


        ' Window updates are released here, before the comment and status views are filled.
        AnaSayfa.LockWindowUpdate(0)
        Me.Refresh()

        blok_comment()

        TreeView3.SelectedNode = TreeView3.Nodes(0)
        last_node = 0
        status_getir()
        using_element_symbol()

        If TabControl1.SelectedIndex = 2 Then
            referans()
        End If

        ' The last undo dimension is 3 plus the number of PB and FB blocks. For example, 2 PB and
        ' 4 FB blocks give 9.
        col = 3
        col = col + TreeView1.Nodes(0).Nodes(4).Nodes.Count
        col = col + TreeView1.Nodes(0).Nodes(5).Nodes.Count
        ReDim undoredo_(31, 15, 15, 100, col)
        ReDim undoredo_index_(31, 100, 1, col)
        ReDim undoredo_cnt_(31, col)
        ReDim undoredo_max_(31, col)
        Me.Cursor = Cursors.Default

        TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(3)

        ' The freshly loaded project is marked as having no unsaved changes.
        kaydedilmedi = False


        ' From here on, a failed backup copy is ignored instead of reaching the error handler.
        On Error Resume Next

        ' The folder is rebuilt from the path parts (split at the system's separator): "C:\p\a.prj"
        ' gives "C:\p\Last Loaded a.prj.bak".
        Dim myoutputpath() As String = Split(OpenFileDialog1.FileName, IO.Path.DirectorySeparatorChar)
        Dim kyt As String = ""
        For col = 0 To myoutputpath.Length - 2
            kyt = kyt & myoutputpath(col) & IO.Path.DirectorySeparatorChar
        Next
        FileCopy(OpenFileDialog1.FileName, kyt & "Last Loaded " & myoutputpath(myoutputpath.Length - 1) & ".bak")
        Exit Sub
' Closes the reader if it is open, restores the cursor and window updates, shows message 74 and
' clicks ToolStripButton1, just as the version rejection does.
hata:
        If mystreamreader IsNot Nothing Then mystreamreader.Close()
        Me.Cursor = Cursors.Default
        AnaSayfa.LockWindowUpdate(0)
        Me.Refresh()
        MsgBox(mesaj(74), MsgBoxStyle.OkOnly)
        On Error Resume Next
        ToolStripButton1.PerformClick()
    End Sub


    ''' <summary>
    ''' Codes 1 to 23 name CPU models and codes 50 to 55 name HMI levels. Every other byte,
    ''' including 0 and 24 to 49, returns "Invalid".
    ''' </summary>
    Public Function GetCpuNameFromNumber(ByVal No As Byte)
        Select Case No
            Case 1
                Return "Raspberry Pi (SC-00808-00)"
            Case 2
                Return "STM 407 (SC-03210-80)"
            Case 3
                Return "CPU 100 (SC-10808-00)"
            Case 4
                Return "CPU 100F (SC-10808-20)"
            Case 5
                Return "CPU 100R (SC-10808-40)"
            Case 6
                Return "CPU 101 (SC-11410-00)"
            Case 7
                Return "CPU 101F (SC-11410-20)"
            Case 8
                Return "CPU 101R (SC-11410-40)"
            Case 9
                Return "CPU 102 (SC-11210-00)"
            Case 10
                Return "CPU 102F (SC-11210-20)"
            Case 11
                Return "CPU 102R (SC-11210-40)"
            Case 12
                Return "CPU 200 (SC-20808-00)"
            Case 13
                Return "CPU 200F (SC-20808-20)"
            Case 14
                Return "CPU 200R (SC-20808-40)"
            Case 15
                Return "CPU 201 (SC-21410-00)"
            Case 16
                Return "CPU 201F (SC-21410-20)"
            Case 17
                Return "CPU 201R (SC-21410-40)"
            Case 18
                Return "CPU 202 (SC-21210-00)"
            Case 19
                Return "CPU 202F (SC-21210-20)"
            Case 20
                Return "CPU 202R (SC-21210-40)"
            Case 21
                Return "CPU ZERO (SC-03210-00)"
            Case 22
                Return "CPU ONE (SC-00604-00)"
            Case 23
                Return "CPU 301 (SC-31410-00)"

            Case 50
                Return "HMI Basic L0 (xB-xxxxxx-0x)"
            Case 51
                Return "HMI Basic L1 (xB-xxxxxx-1x)"
            Case 52
                Return "HMI Basic L2 (xB-xxxxxx-2x)"
            Case 53
                Return "HMI Plus L0 (xP-xxxxxx-0x)"
            Case 54
                Return "HMI Plus L1 (xP-xxxxxx-1x)"
            Case 55
                Return "HMI Plus L2 (xP-xxxxxx-2x)"
            Case Else
                Return "Invalid"
        End Select
    End Function

End Class
