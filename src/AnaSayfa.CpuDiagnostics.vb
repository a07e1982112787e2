' Decodes ten-byte CPU diagnostic records into rows of DataGridView6, and handles the command
' buttons and chart right-click menus of the same form. Each record holds four code bytes followed
' by a six-byte timestamp. CpuMsgYaz drops blank and already listed records, counting them in the
' shared CpuMsgJumb. It inserts every other record at a caller-given row shifted back by that
' count, then fills its cells from the mesaj text table by code, using IOModuleName to look up
' module names in ExtensionModule. The command handlers disable all four command buttons and write
' a code from 1 to 4 into plc_komut_str, and the chart handlers store the clicked chart in
' last_obje before opening ChartExport.
Imports System.IO.Ports
Imports System.Threading
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Drawing.Drawing2D
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports dbAutoTrack.PDFWriter

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns one record into one grid row: bytes 0 to 3 are event codes, bytes 4 and 5 a day count
    ''' and bytes 6 to 9 a millisecond count. dt_row is the intended insert position before skipped
    ''' records are taken into account.
    ''' </summary>
    Private Sub CpuMsgYaz(ByVal bayt() As Byte, ByVal dt_row As Integer)
        ' Any runtime error continues at the next statement instead of leaving the method. A short
        ' bayt array, a bad row index or a missing mesaj entry can therefore leave a row only
        ' partly filled rather than stopping the decode.
        On Error Resume Next
        Dim ByteArray As Byte()

        ' Epoch of the record timestamps; the day and millisecond counts below are added to it.
        Dim dateInDateTime As Date = New Date(1990, 1, 1, 0, 0, 0)
        Dim dst As String
        Dim MsgStr As String = ""

        ' A record whose four code bytes are all 255 adds no row and is only counted in
        ' CpuMsgJumb.
        If bayt(0) = 255 And bayt(1) = 255 And bayt(2) = 255 And bayt(3) = 255 Then
            CpuMsgJumb += 1
            Exit Sub
        End If

        ' Chr turns each of the ten raw bytes into one character. The resulting string is the
        ' record's identity key and is stored in column 5.
        For i As Integer = 0 To 9
            MsgStr = MsgStr & Chr(bayt(i))
        Next
        ' Linear scan over all existing rows. A record identical in all ten bytes to one already
        ' in column 5 is counted as skipped and dropped, so reading the same records twice does
        ' not duplicate rows. The cost grows with the number of rows.
        For jj As Integer = 0 To DataGridView6.RowCount - 1
            If MsgStr = DataGridView6.Rows(jj).Cells(5).Value Then
                CpuMsgJumb += 1
                Exit Sub
            End If
        Next


        If CpuMsgJumb < CpuMsgJumb Then

        Else
            ' The insert position moves back by the number of records skipped so far, so accepted
            ' records stay contiguous. For example, dt_row 5 with two records skipped gives row 3.
            dt_row = dt_row - CpuMsgJumb
        End If


        ' Four-byte buffer with indices 0 to 3, reused for both BitConverter reads.
        ByteArray = New Byte((4) - 1) {}

        ByteArray(3) = bayt(4)
        ByteArray(2) = bayt(5)
        ' ToUInt16 at offset 2 reads ByteArray(2) as the low byte and ByteArray(3) as the high
        ' byte on a little-endian machine, so bayt(4) is the high byte. With bayt(4)=1 and
        ' bayt(5)=2 this gives 258 days, which is 16.09.1990.
        dateInDateTime = dateInDateTime.AddDays(BitConverter.ToUInt16(ByteArray, 2))

        ' All four positions are rewritten in reverse order, so bayt(6) to bayt(9) are read as a
        ' big-endian 32-bit count. The bytes 0, 0, 3, 232 give 1000 ms, which is one second after
        ' midnight. Counts beyond one day roll forward into later dates.
        ByteArray(3) = bayt(6)
        ByteArray(2) = bayt(7)
        ByteArray(1) = bayt(8)
        ByteArray(0) = bayt(9)
        dateInDateTime = dateInDateTime.AddMilliseconds(BitConverter.ToUInt32(ByteArray, 0))

        ' The example above becomes "16.09.1990 00:00:01.000".
        dst = CDate(dateInDateTime).ToString("dd.MM.yyyy HH:mm:ss.fff")


        ' An index above RowCount would make Insert fail; an index equal to RowCount appends the
        ' row at the end.
        If dt_row > DataGridView6.RowCount Then
            dt_row = DataGridView6.RowCount
        End If
        ' Column 0 gets the timestamp and column 5 the duplicate key. Columns 1 to 4 start empty
        ' and are filled below from the codes.
        DataGridView6.Rows.Insert(dt_row, dst, "", "", "", "", MsgStr)

        ' Column 2 shows the four code bytes as decimal numbers joined by dots, for example
        ' 7.1.0.4.
        DataGridView6.Rows(dt_row).Cells(2).Value = CStr(bayt(0)) & "." & CStr(bayt(1)) & "." & CStr(bayt(2)) & "." & CStr(bayt(3))

        ' bayt(0) selects the event class, whose mesaj title goes to column 1. bayt(1) to bayt(3)
        ' are then decoded into columns 3 and 4. Byte values that match no case leave those cells
        ' empty.
        Select Case bayt(0)
            Case 0
                DataGridView6.Rows(dt_row).Cells(1).Value = mesaj(134)
                Select Case bayt(1) - 1
                    Case 0
                        Select Case bayt(2) - 1
                            Case 0
                                DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(135)
                            Case 1
                                DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(136)
                            Case 2
                                DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(137)
                            Case 3
                                DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(138)
                        End Select
                    Case 1
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(139) & bayt(3)
                    Case 2
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(140) & bayt(3)
                    Case 3
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(141) & bayt(3)
                End Select
            ' Class 1 decodes two details independently. bayt(1) from 1 to 4 goes to column 3, and
            ' bayt(2) with an offset of two goes to column 4, so bayt(2)=2 shows mesaj(139),
            ' followed by bayt(3).
            Case 1
                DataGridView6.Rows(dt_row).Cells(1).Value = mesaj(142)

                Select Case bayt(1) - 1
                    Case 0
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(135)
                    Case 1
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(136)
                    Case 2
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(137)
                    Case 3
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(138)
                End Select
                Select Case bayt(2) - 2
                    Case 0
                        DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(139) & bayt(3)
                    Case 1
                        DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(140) & bayt(3)
                    Case 2
                        DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(141) & bayt(3)
                End Select
            ' Classes 2 and 3 differ only in the column 3 prefix, mesaj(139) or mesaj(140),
            ' followed by bayt(1) as a number. Column 4 is decoded as in class 1.
            Case 2
                DataGridView6.Rows(dt_row).Cells(1).Value = mesaj(142)
                DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(139) & bayt(1)
                Select Case bayt(2) - 2
                    Case 0
                        DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(139) & bayt(3)
                    Case 1
                        DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(140) & bayt(3)
                    Case 2
                        DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(141) & bayt(3)
                End Select
            Case 3
                DataGridView6.Rows(dt_row).Cells(1).Value = mesaj(142)
                DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(140) & bayt(1)
                Select Case bayt(2) - 2
                    Case 0
                        DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(139) & bayt(3)
                    Case 1
                        DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(140) & bayt(3)
                    Case 2
                        DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(141) & bayt(3)
                End Select
            ' Classes 4 to 6 follow the pattern of classes 1 to 3, with the title mesaj(143) and
            ' the column 4 texts mesaj(144) to mesaj(146).
            Case 4
                DataGridView6.Rows(dt_row).Cells(1).Value = mesaj(143)
                Select Case bayt(1) - 1
                    Case 0
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(135)
                    Case 1
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(136)
                    Case 2
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(137)
                    Case 3
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(138)
                End Select
                Select Case bayt(2) - 2
                    Case 0
                        DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(144) & bayt(3)
                    Case 1
                        DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(145) & bayt(3)
                    Case 2
                        DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(146) & bayt(3)
                End Select
            Case 5
                DataGridView6.Rows(dt_row).Cells(1).Value = mesaj(143)
                DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(139) & bayt(1)

                Select Case bayt(2) - 2
                    Case 0
                        DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(144) & bayt(3)
                    Case 1
                        DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(145) & bayt(3)
                    Case 2
                        DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(146) & bayt(3)
                End Select
            Case 6
                DataGridView6.Rows(dt_row).Cells(1).Value = mesaj(143)
                DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(140) & bayt(1)
                Select Case bayt(2) - 2
                    Case 0
                        DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(144) & bayt(3)
                    Case 1
                        DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(145) & bayt(3)
                    Case 2
                        DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(146) & bayt(3)
                End Select
            ' Class 7 uses bayt(1) with no offset, so values 0 to 3 pick mesaj(148) to mesaj(151).
            Case 7
                DataGridView6.Rows(dt_row).Cells(1).Value = mesaj(147)
                Select Case bayt(1)
                    Case 0
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(148)
                    Case 1
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(149)
                    Case 2
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(150)
                    Case 3
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(151)
                    Case 4
                        ' bayt(1)=4 replaces the class title with mesaj(173) and reuses the column
                        ' 3 text of value 0.
                        DataGridView6.Rows(dt_row).Cells(1).Value = mesaj(173)
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(148)
                End Select
                ' bayt(3) decides column 4, and bayt(2) matters only when bayt(3) is 0. bayt(3)
                ' from 1 to 3 picks mesaj(156) to mesaj(158), and 4 picks mesaj(108).
                Select Case bayt(3)
                    Case 0
                        Select Case bayt(2)
                            Case 0
                                DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(152)
                            Case 1
                                DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(153)
                            Case 2
                                DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(154)
                            Case 3
                                DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(155)
                        End Select
                    Case 1
                        DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(156)
                    Case 2
                        DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(157)
                    Case 3
                        DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(158)
                    Case 4
                        DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(108)
                End Select
            ' The class 8 title depends only on whether bayt(1) is zero.
            Case 8
                If bayt(1) = 0 Then
                    DataGridView6.Rows(dt_row).Cells(1).Value = mesaj(142)
                Else
                    DataGridView6.Rows(dt_row).Cells(1).Value = mesaj(159)
                End If
                ' Same layout as class 0, except the number appended to column 3 is bayt(2)
                ' instead of bayt(3).
                Select Case bayt(1) - 1
                    Case 0
                        Select Case bayt(2) - 1
                            Case 0
                                DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(135)
                            Case 1
                                DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(136)
                            Case 2
                                DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(137)
                            Case 3
                                DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(138)
                        End Select
                    Case 1
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(139) & bayt(2)
                    Case 2
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(140) & bayt(2)
                    Case 3
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(141) & bayt(2)
                End Select
                ' Written for every class 8 record, whatever bayt(1) and bayt(2) hold.
                DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(146) & bayt(3)

            Case 9
                DataGridView6.Rows(dt_row).Cells(1).Value = mesaj(160)
                Select Case bayt(1) - 1
                    Case 0
                        Select Case bayt(2) - 1
                            Case 0
                                DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(135)
                            Case 1
                                DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(136)
                            Case 2
                                DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(137)
                            Case 3
                                DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(138)
                        End Select
                    Case 1
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(139) & bayt(2)
                    Case 2
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(140) & bayt(2)
                    Case 3
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(141) & bayt(2)
                End Select
                ' With loose typing the byte is compared with the string as a number, so only the
                ' value 1 writes mesaj(111). Any other value leaves column 4 empty.
                If bayt(3) = "1" Then
                    DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(111)
                End If
            ' The class 10 title depends on whether bayt(2) is zero. bayt(1) from 0 to 3 picks
            ' mesaj(157), mesaj(153), mesaj(154) and mesaj(155) in that order.
            Case 10
                If bayt(2) = 0 Then
                    DataGridView6.Rows(dt_row).Cells(1).Value = mesaj(161)
                Else
                    DataGridView6.Rows(dt_row).Cells(1).Value = mesaj(114)
                End If
                Select Case bayt(1)
                    Case 0
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(157)
                    Case 1
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(153)

                    Case 2
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(154)
                    Case 3
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(155)
                End Select
            ' Class 11 gets only the class 0 title and no detail cells.
            Case 11
                DataGridView6.Rows(dt_row).Cells(1).Value = mesaj(134)
            Case 12
                ' bayt(1) chooses the title, and values 1 and 2 share mesaj(123). Values 1 to 4
                ' also show mesaj(124) followed by bayt(2), while value 0 sets only the title.
                Select Case bayt(1)
                    Case 0
                        DataGridView6.Rows(dt_row).Cells(1).Value = mesaj(122)
                    Case 1
                        DataGridView6.Rows(dt_row).Cells(1).Value = mesaj(123)
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(124) & bayt(2)
                    Case 2
                        DataGridView6.Rows(dt_row).Cells(1).Value = mesaj(123)
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(124) & bayt(2)
                    Case 3
                        DataGridView6.Rows(dt_row).Cells(1).Value = mesaj(128)
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(124) & bayt(2)
                    Case 4
                        DataGridView6.Rows(dt_row).Cells(1).Value = mesaj(129)
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(124) & bayt(2)
                End Select

            ' bayt(1) and bayt(3) go into one column 3 text separated by a space. bayt(2) is the
            ' module type code resolved by IOModuleName.
            Case 13
                DataGridView6.Rows(dt_row).Cells(1).Value = mesaj(174)
                DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(169) & bayt(1) & " " & mesaj(170) & bayt(3)
                DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(172) & IOModuleName(bayt(2))

            ' Classes 14 and 15 decode column 3 exactly as class 8 does. Only class 14 fills
            ' column 4, with mesaj(140) followed by bayt(3).
            Case 14
                DataGridView6.Rows(dt_row).Cells(1).Value = mesaj(220)
                Select Case bayt(1) - 1
                    Case 0
                        Select Case bayt(2) - 1
                            Case 0
                                DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(135)
                            Case 1
                                DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(136)
                            Case 2
                                DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(137)
                            Case 3
                                DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(138)
                        End Select
                    Case 1
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(139) & bayt(2)
                    Case 2
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(140) & bayt(2)
                    Case 3
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(141) & bayt(2)
                End Select
                DataGridView6.Rows(dt_row).Cells(4).Value = mesaj(140) & bayt(3)
            Case 15
                DataGridView6.Rows(dt_row).Cells(1).Value = mesaj(221)
                Select Case bayt(1) - 1
                    Case 0
                        Select Case bayt(2) - 1
                            Case 0
                                DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(135)
                            Case 1
                                DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(136)
                            Case 2
                                DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(137)
                            Case 3
                                DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(138)
                        End Select
                    Case 1
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(139) & bayt(2)
                    Case 2
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(140) & bayt(2)
                    Case 3
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(141) & bayt(2)
                End Select
            ' bayt(1) 0 or 1 picks mesaj(256) or mesaj(257); any other value leaves column 3
            ' empty.
            Case 16
                DataGridView6.Rows(dt_row).Cells(1).Value = mesaj(255)
                Select Case bayt(1)
                    Case 0
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(256)
                    Case 1
                        DataGridView6.Rows(dt_row).Cells(3).Value = mesaj(257)
                End Select
                ' bayt(2) from 1 to 12 maps to fixed English texts. bayt(2)=0 becomes -1 after the
                ' offset and, like values from 13 upward, falls through to Case Else.
                Select Case bayt(2) - 1
                    Case 0
                        DataGridView6.Rows(dt_row).Cells(4).Value = "Timeout"
                    Case 1
                        DataGridView6.Rows(dt_row).Cells(4).Value = "CRC error"
                    Case 2
                        DataGridView6.Rows(dt_row).Cells(4).Value = "Read error"
                    Case 3
                        DataGridView6.Rows(dt_row).Cells(4).Value = "Write error"
                    Case 4
                        DataGridView6.Rows(dt_row).Cells(4).Value = "Write error internal"
                    Case 5
                        DataGridView6.Rows(dt_row).Cells(4).Value = "Unsupportted"
                    Case 6
                        DataGridView6.Rows(dt_row).Cells(4).Value = "Bad response"
                    Case 7
                        DataGridView6.Rows(dt_row).Cells(4).Value = "Set block size failed"
                    Case 8
                        DataGridView6.Rows(dt_row).Cells(4).Value = "Unknown card"
                    Case 9
                        DataGridView6.Rows(dt_row).Cells(4).Value = "No response"
                    Case 10
                        DataGridView6.Rows(dt_row).Cells(4).Value = "Address error"
                    Case 11
                        DataGridView6.Rows(dt_row).Cells(4).Value = "Write CRC error"
                    ' Unlisted codes are shown as their raw decimal number.
                    Case Else
                        DataGridView6.Rows(dt_row).Cells(4).Value = "Unknown error no: " & bayt(2)
                End Select

            ' Classes 17 and above get the generic title mesaj(134) and no detail. This includes
            ' 255 when the other code bytes are not all 255.
            Case Else
                DataGridView6.Rows(dt_row).Cells(1).Value = mesaj(134)
        End Select

    End Sub

    ''' <summary>
    ''' Searches ExtensionModule in order; each entry is a semicolon-separated text whose field 3
    ''' holds a type code and whose field 1 holds a name. The first match wins. With no declared
    ''' return type the result is an Object holding a string.
    ''' </summary>
    Private Function IOModuleName(ByVal tip_kod As Byte)
        Dim ari() As String
        For i As Integer = 0 To ExtensionModule.Count - 1
            ari = Split(ExtensionModule.Item(i), ";")
            ' The string field is compared with the byte numerically under loose typing, so text
            ' such as "07" also matches code 7.
            If ari(3) = tip_kod Then
                Return ari(1)
            End If
        Next
        ' Fallback text when no entry matches, including when ExtensionModule is empty.
        Return "XX-XXXXX-XX"
    End Function

    ''' <summary>
    ''' Sends command 1 with no confirmation. All four command buttons are disabled so that no
    ''' second command is chosen while this one is pending in plc_komut_str.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Button3.Enabled = False
        Button4.Enabled = False
        Button5.Enabled = False
        Button6.Enabled = False
        plc_komut_str = 1
    End Sub

    Private Sub GotoRun_Click(sender As Object, e As EventArgs) Handles GotoRun.Click

        StatusSetTextBox.Visible = False
        StatusSetTypeCombo.Visible = False
        ' ObjectNameList item 546 is the prompt and item 547 the caption. Answering No leaves the
        ' buttons and plc_komut_str unchanged, but the status editing controls above are hidden
        ' either way.
        If MessageBox.Show(ObjectNameList.Item(546), ObjectNameList.Item(547), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            Button3.Enabled = False
            Button4.Enabled = False
            Button5.Enabled = False
            Button6.Enabled = False
            plc_komut_str = 1
        End If
    End Sub

    ''' <summary>
    ''' Command 2 with no confirmation; GotoStop sends the same code after a Yes answer.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Button3.Enabled = False
        Button4.Enabled = False
        Button5.Enabled = False
        Button6.Enabled = False
        plc_komut_str = 2
    End Sub

    ''' <summary>
    ''' Same flow as GotoRun, with prompt item 545 and command code 2.
    ''' </summary>
    Private Sub GotoStop_Click(sender As Object, e As EventArgs) Handles GotoStop.Click

        StatusSetTextBox.Visible = False
        StatusSetTypeCombo.Visible = False
        If MessageBox.Show(ObjectNameList.Item(545), ObjectNameList.Item(547), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            Button3.Enabled = False
            Button4.Enabled = False
            Button5.Enabled = False
            Button6.Enabled = False
            plc_komut_str = 2
        End If
    End Sub

    ''' <summary>
    ''' Command 3 is set only after OK on the mesaj(162) prompt; Cancel changes nothing.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        If MsgBox(mesaj(162), MsgBoxStyle.OkCancel) = vbOK Then
            Button3.Enabled = False
            Button4.Enabled = False
            Button5.Enabled = False
            Button6.Enabled = False
            plc_komut_str = 3
        End If
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click

        ' Command 4 is accepted only while PictureBox_Stop is visible. Otherwise mesaj(187) is
        ' shown and the buttons and plc_komut_str stay as they were.
        If PictureBox_Stop.Visible = False Then
            MsgBox(mesaj(187))
        Else
            Button3.Enabled = False
            Button4.Enabled = False
            Button5.Enabled = False
            Button6.Enabled = False
            plc_komut_str = 4

        End If
    End Sub
    ''' <summary>
    ''' Right button only. The chart is stored in last_obje, shared form state, with a Tag that
    ''' names it. For Chart1 the clear-chart item is always disabled and the clear-value item
    ''' enabled.
    ''' </summary>
    Private Sub Chart1_MouseUp(sender As Object, e As MouseEventArgs) Handles Chart1.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then

            last_obje = sender
            last_obje.Tag = "Plc cycle time."
            ClearChartToolStripMenuItem.Enabled = False
            ClearChartValueToolStripMenuItem.Enabled = True
            ' MousePosition is in screen coordinates, which is what the context menu's Show(Point)
            ' expects.
            ChartExport.Show(MousePosition)
        End If
    End Sub
    ''' <summary>
    ''' For Chart2, whether the clear items are enabled depends on whether the chart has any series.
    ''' </summary>
    Private Sub Chart2_MouseUp(sender As Object, e As MouseEventArgs) Handles Chart2.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            last_obje = sender
            last_obje.Tag = "Status standart chart."
            ClearChartToolStripMenuItem.Enabled = True
            ' With no series both clear items are disabled; otherwise both are enabled.
            If last_obje.Series.Count = 0 Then
                ClearChartValueToolStripMenuItem.Enabled = False
                ClearChartToolStripMenuItem.Enabled = False
            Else
                ClearChartValueToolStripMenuItem.Enabled = True
                ClearChartToolStripMenuItem.Enabled = True
            End If

            ChartExport.Show(MousePosition)
        End If
    End Sub

End Class
