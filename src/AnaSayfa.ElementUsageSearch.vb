' Searches a table of blocks held in the Bloklar grid for every cell that refers to a given
' element, and lists each hit in DataGridView2. GetUsage walks the grid rows until it reaches the
' first row whose first cell starts with "DB". It treats columns 3 to 258 of each row as a 16 by
' 16 grid and passes each non-empty cell to element_çıkar. It then compares the element with the
' twenty shared fields tag_1 to tag_20, so those fields must reflect the current cell before any
' comparison runs. Each match becomes a row holding a display label, the block name with its
' symbol from symbol_getir, an R/C address inside the grid and the cell text before its first
' semicolon, and all rows are added to DataGridView2 in one call at the end.
Imports System.Net.Mail
Imports DundasWinGauge
Imports System.IO.Ports
Imports DundasWinChart
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports System.Security.Cryptography
Imports Microsoft.Office.Interop
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports System.Xml.Serialization
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports RtuServer
Imports System.Threading.Thread
Imports System.Management
Imports System.Security
Imports System.Security.AccessControl
Imports Renci.SshNet
Imports System.Net.Sockets
Partial Public Class AnaSayfa
    Inherits Form

    ''' <summary>
    ''' Returns nothing and writes its results straight into DataGridView2. The element argument is
    ''' the value compared with the parsed tag fields. The element_symbol argument only changes the
    ''' label shown in the first column. When tip is True, the tag field that matched is shortened
    ''' by eight characters after the match. Each matching tag field in each cell yields exactly one
    ''' result row.
    ''' </summary>
    Public Sub GetUsage(element As String, element_symbol As String, tip As Boolean)
        ' Any runtime error inside the method skips the failing statement and execution continues
        ' with the next one. A cell that raises an error therefore does not stop the scan of the
        ' rest of the table.
        On Error Resume Next

        ' First holds the block name from column 0 of the current row, then that name followed by
        ' its quoted symbol.
        Dim bit As String = Nothing
        ' Grid row of the matched cell inside the 16 by 16 layout, 1-based by the time it is used
        ' in the address.
        Dim scolumn As Int16
        ' Grid column of the matched cell, always 1 to 16 for j between 3 and 258.
        Dim bcolumn As Int16
        ' Rows are gathered here so DataGridView2 is updated once at the end rather than once per
        ' match.
        Dim rowlist As New List(Of DataGridViewRow)
        ' Builds the label for column one. For example, element "X1" with symbol "Pump" gives "X1
        ' 'Pump'", and an empty symbol gives just "X1". In Visual Basic a Nothing string also
        ' equals "", so a missing symbol is handled the same way as an empty one.
        If element_symbol = "" Then element_symbol = element Else element_symbol = element & " '" & element_symbol & "'"

        ' Rows are scanned from the top. Any row at or after the first row whose name starts with
        ' "DB" is never searched, so block rows are expected to come before those rows.
        For i = 0 To Bloklar.RowCount - 1
            ' The check looks only at the start of column 0, so a name such as "DB10" ends the
            ' whole search, not just this row.
            If Bloklar.Rows(i).Cells(0).Value.ToString.StartsWith("DB") Then Exit For
            ' Columns 3 through 258 make up 256 cells, read as 16 grid rows of 16 cells. Column 0
            ' gives the block name and column 1 the number used in the address, while column 2 is
            ' not read here.
            For j = 3 To 258
                ' The cell value is an Object converted to String, so an empty cell arrives here
                ' as Nothing.
                Dim eleman As String = Bloklar.Rows(i).Cells(j).Value
                ' Nothing compares equal to "" in Visual Basic, so both null and empty cells are
                ' skipped without calling element_çıkar.
                If eleman <> "" Then
                    ' Called once for every non-empty cell, before any comparison. The twenty
                    ' checks below read tag_1 to tag_20 as this call leaves them.
                    element_çıkar(eleman)
                    ' The checks are twenty separate If blocks with no ElseIf, so every tag field
                    ' is tested. When several fields equal the element, the same cell produces
                    ' several identical-looking rows.
                    If element = tag_1 Then
                        ' The shortening happens only after the match, so it never affects whether
                        ' this cell matched.
                        If tip Then
                            ' Keeps all but the last eight characters: a 12-character tag becomes
                            ' its first 4. The field keeps this shortened value after the method
                            ' returns.
                            tag_1 = Mid(tag_1, 1, tag_1.Length - 8)
                        End If
                        ' Reread from column 0 on every match, so bit never carries text over from
                        ' an earlier match or row.
                        bit = Bloklar.Rows(i).Cells(0).Value
                        ' The lookup key is the block name plus " (Block)". For example, "FB5" is
                        ' looked up as "FB5 (Block)".
                        Dim tagsembol As String = symbol_getir(bit & " (Block)")
                        ' With a symbol of "Motor", the result would read "FB5 'Motor'".
                        bit = bit & " '" & tagsembol & "'"
                        ' CInt rounds to the nearest integer, with halves going to the even
                        ' number, so this first guess can be one too high. For example, j = 18
                        ' gives 15/16 = 0.9375, which rounds to 1, and j = 27 gives 24/16 = 1.5,
                        ' which rounds to 2.
                        scolumn = CInt((j - 3) / 16)
                        ' If the start column of the guessed grid row (row × 16 + 3) lies past j,
                        ' the guess was rounded up and is stepped back. For j = 18, 1 × 16 + 3 =
                        ' 19 > 18, so the row becomes 0, and for j = 27, 35 > 27, so it becomes 1.
                        ' For j = 19, 16/16 = 1 and 19 > 19 is false, so it stays 1.
                        If (scolumn * 16) + 3 > j Then
                            scolumn = scolumn - 1
                        End If
                        ' Position within the grid row, 1-based: j = 18 gives 18 − 0 − 2 = 16, j =
                        ' 19 gives 19 − 16 − 2 = 1, and j = 27 gives 27 − 16 − 2 = 9.
                        bcolumn = j - (scolumn * 16) - 2
                        ' Converts the 0-based grid row to 1-based. This takes j = 3 to R1C1, j =
                        ' 18 to R1C16, j = 19 to R2C1 and j = 258 to R16C16.
                        scolumn += 1
                        ' Column 1 of the row plus one comes before the colon. Because Value is an
                        ' Object, the + adds numerically when the value is a number or numeric
                        ' text. A value of 4 with j = 27 gives "5:R2C9".
                        Dim ElementAdresi As String = (Bloklar.Rows(i).Cells(1).Value + 1) & ":R" & scolumn & "C" & bcolumn
                        Dim a As String = eleman
                        ' Only the part before the first semicolon is shown. "A;B" shows "A", and
                        ' text with no semicolon comes back whole as the only element.
                        Dim ayır() As String = Split(a, ";")
                        Dim r As New DataGridViewRow
                        ' CreateCells builds cells that match DataGridView2's columns. The four
                        ' values fill its first four columns in order: label, block with symbol,
                        ' address and cell text.
                        r.CreateCells(DataGridView2, element_symbol, bit, ElementAdresi, ayır(0))
                        ' The row is only buffered here and does not appear on screen until the
                        ' final AddRange.
                        rowlist.Add(r)
                    End If
                    ' Same steps as for tag_1, applied to the second field. A cell matching both
                    ' fields is listed twice with the same address.
                    If element = tag_2 Then
                        If tip Then
                            ' Shortens tag_2 only. The other fields keep whatever element_çıkar
                            ' set for this cell.
                            tag_2 = Mid(tag_2, 1, tag_2.Length - 8)
                        End If
                        bit = Bloklar.Rows(i).Cells(0).Value
                        Dim tagsembol As String = symbol_getir(bit & " (Block)")
                        bit = bit & " '" & tagsembol & "'"
                        scolumn = CInt((j - 3) / 16)
                        If (scolumn * 16) + 3 > j Then
                            scolumn = scolumn - 1
                        End If
                        bcolumn = j - (scolumn * 16) - 2
                        scolumn += 1
                        Dim ElementAdresi As String = (Bloklar.Rows(i).Cells(1).Value + 1) & ":R" & scolumn & "C" & bcolumn
                        Dim a As String = eleman
                        Dim ayır() As String = Split(a, ";")
                        Dim r As New DataGridViewRow
                        r.CreateCells(DataGridView2, element_symbol, bit, ElementAdresi, ayır(0))
                        rowlist.Add(r)
                    End If
                    ' Third field: the grid position is recomputed from j even though it cannot
                    ' differ from an earlier match in the same cell.
                    If element = tag_3 Then
                        If tip Then
                            tag_3 = Mid(tag_3, 1, tag_3.Length - 8)
                        End If
                        bit = Bloklar.Rows(i).Cells(0).Value
                        Dim tagsembol As String = symbol_getir(bit & " (Block)")
                        bit = bit & " '" & tagsembol & "'"
                        scolumn = CInt((j - 3) / 16)
                        If (scolumn * 16) + 3 > j Then
                            scolumn = scolumn - 1
                        End If
                        bcolumn = j - (scolumn * 16) - 2
                        scolumn += 1
                        Dim ElementAdresi As String = (Bloklar.Rows(i).Cells(1).Value + 1) & ":R" & scolumn & "C" & bcolumn
                        Dim a As String = eleman
                        Dim ayır() As String = Split(a, ";")
                        Dim r As New DataGridViewRow
                        r.CreateCells(DataGridView2, element_symbol, bit, ElementAdresi, ayır(0))
                        rowlist.Add(r)
                    End If
                    ' Fourth field, handled exactly as the first, including the optional
                    ' eight-character trim.
                    If element = tag_4 Then
                        If tip Then
                            tag_4 = Mid(tag_4, 1, tag_4.Length - 8)
                        End If
                        bit = Bloklar.Rows(i).Cells(0).Value
                        Dim tagsembol As String = symbol_getir(bit & " (Block)")
                        bit = bit & " '" & tagsembol & "'"
                        scolumn = CInt((j - 3) / 16)
                        If (scolumn * 16) + 3 > j Then
                            scolumn = scolumn - 1
                        End If
                        bcolumn = j - (scolumn * 16) - 2
                        scolumn += 1
                        Dim ElementAdresi As String = (Bloklar.Rows(i).Cells(1).Value + 1) & ":R" & scolumn & "C" & bcolumn
                        Dim a As String = eleman
                        Dim ayır() As String = Split(a, ";")
                        Dim r As New DataGridViewRow
                        r.CreateCells(DataGridView2, element_symbol, bit, ElementAdresi, ayır(0))
                        rowlist.Add(r)
                    End If
                    ' Fifth field. Here too the label comes from the method's arguments, not from
                    ' the tag field, so the trimmed value never reaches the result row.
                    If element = tag_5 Then
                        If tip Then
                            tag_5 = Mid(tag_5, 1, tag_5.Length - 8)
                        End If
                        bit = Bloklar.Rows(i).Cells(0).Value
                        Dim tagsembol As String = symbol_getir(bit & " (Block)")
                        bit = bit & " '" & tagsembol & "'"
                        scolumn = CInt((j - 3) / 16)
                        If (scolumn * 16) + 3 > j Then
                            scolumn = scolumn - 1
                        End If
                        bcolumn = j - (scolumn * 16) - 2
                        scolumn += 1
                        Dim ElementAdresi As String = (Bloklar.Rows(i).Cells(1).Value + 1) & ":R" & scolumn & "C" & bcolumn
                        Dim a As String = eleman
                        Dim ayır() As String = Split(a, ";")
                        Dim r As New DataGridViewRow
                        r.CreateCells(DataGridView2, element_symbol, bit, ElementAdresi, ayır(0))
                        rowlist.Add(r)
                    End If
                    ' Sixth field, same block lookup and address formula as above.
                    If element = tag_6 Then
                        If tip Then
                            tag_6 = Mid(tag_6, 1, tag_6.Length - 8)
                        End If
                        bit = Bloklar.Rows(i).Cells(0).Value
                        Dim tagsembol As String = symbol_getir(bit & " (Block)")
                        bit = bit & " '" & tagsembol & "'"
                        scolumn = CInt((j - 3) / 16)
                        If (scolumn * 16) + 3 > j Then
                            scolumn = scolumn - 1
                        End If
                        bcolumn = j - (scolumn * 16) - 2
                        scolumn += 1
                        Dim ElementAdresi As String = (Bloklar.Rows(i).Cells(1).Value + 1) & ":R" & scolumn & "C" & bcolumn
                        Dim a As String = eleman
                        Dim ayır() As String = Split(a, ";")
                        Dim r As New DataGridViewRow
                        r.CreateCells(DataGridView2, element_symbol, bit, ElementAdresi, ayır(0))
                        rowlist.Add(r)
                    End If
                    ' Seventh field. symbol_getir is called again on each match, so a block with
                    ' many matches is looked up once per match rather than once per row.
                    If element = tag_7 Then
                        If tip Then
                            tag_7 = Mid(tag_7, 1, tag_7.Length - 8)
                        End If
                        bit = Bloklar.Rows(i).Cells(0).Value
                        Dim tagsembol As String = symbol_getir(bit & " (Block)")
                        bit = bit & " '" & tagsembol & "'"
                        scolumn = CInt((j - 3) / 16)
                        If (scolumn * 16) + 3 > j Then
                            scolumn = scolumn - 1
                        End If
                        bcolumn = j - (scolumn * 16) - 2
                        scolumn += 1
                        Dim ElementAdresi As String = (Bloklar.Rows(i).Cells(1).Value + 1) & ":R" & scolumn & "C" & bcolumn
                        Dim a As String = eleman
                        Dim ayır() As String = Split(a, ";")
                        Dim r As New DataGridViewRow
                        r.CreateCells(DataGridView2, element_symbol, bit, ElementAdresi, ayır(0))
                        rowlist.Add(r)
                    End If
                    ' Eighth field, handled like the others.
                    If element = tag_8 Then
                        If tip Then
                            tag_8 = Mid(tag_8, 1, tag_8.Length - 8)
                        End If
                        bit = Bloklar.Rows(i).Cells(0).Value
                        Dim tagsembol As String = symbol_getir(bit & " (Block)")
                        bit = bit & " '" & tagsembol & "'"
                        scolumn = CInt((j - 3) / 16)
                        If (scolumn * 16) + 3 > j Then
                            scolumn = scolumn - 1
                        End If
                        bcolumn = j - (scolumn * 16) - 2
                        scolumn += 1
                        Dim ElementAdresi As String = (Bloklar.Rows(i).Cells(1).Value + 1) & ":R" & scolumn & "C" & bcolumn
                        Dim a As String = eleman
                        Dim ayır() As String = Split(a, ";")
                        Dim r As New DataGridViewRow
                        r.CreateCells(DataGridView2, element_symbol, bit, ElementAdresi, ayır(0))
                        rowlist.Add(r)
                    End If
                    ' Ninth field, handled like the others.
                    If element = tag_9 Then
                        If tip Then
                            tag_9 = Mid(tag_9, 1, tag_9.Length - 8)
                        End If
                        bit = Bloklar.Rows(i).Cells(0).Value
                        Dim tagsembol As String = symbol_getir(bit & " (Block)")
                        bit = bit & " '" & tagsembol & "'"
                        scolumn = CInt((j - 3) / 16)
                        If (scolumn * 16) + 3 > j Then
                            scolumn = scolumn - 1
                        End If
                        bcolumn = j - (scolumn * 16) - 2
                        scolumn += 1
                        Dim ElementAdresi As String = (Bloklar.Rows(i).Cells(1).Value + 1) & ":R" & scolumn & "C" & bcolumn
                        Dim a As String = eleman
                        Dim ayır() As String = Split(a, ";")
                        Dim r As New DataGridViewRow
                        r.CreateCells(DataGridView2, element_symbol, bit, ElementAdresi, ayır(0))
                        rowlist.Add(r)
                    End If
                    ' Tenth field. Its address uses the same scolumn and bcolumn variables, which
                    ' are overwritten on every match and never reset between cells.
                    If element = tag_10 Then
                        If tip Then
                            tag_10 = Mid(tag_10, 1, tag_10.Length - 8)
                        End If
                        bit = Bloklar.Rows(i).Cells(0).Value
                        Dim tagsembol As String = symbol_getir(bit & " (Block)")
                        bit = bit & " '" & tagsembol & "'"
                        scolumn = CInt((j - 3) / 16)
                        If (scolumn * 16) + 3 > j Then
                            scolumn = scolumn - 1
                        End If
                        bcolumn = j - (scolumn * 16) - 2
                        scolumn += 1
                        Dim ElementAdresi As String = (Bloklar.Rows(i).Cells(1).Value + 1) & ":R" & scolumn & "C" & bcolumn
                        Dim a As String = eleman
                        Dim ayır() As String = Split(a, ";")
                        Dim r As New DataGridViewRow
                        r.CreateCells(DataGridView2, element_symbol, bit, ElementAdresi, ayır(0))
                        rowlist.Add(r)
                    End If
                    ' Eleventh field, handled like the others.
                    If element = tag_11 Then
                        If tip Then
                            tag_11 = Mid(tag_11, 1, tag_11.Length - 8)
                        End If
                        bit = Bloklar.Rows(i).Cells(0).Value
                        Dim tagsembol As String = symbol_getir(bit & " (Block)")
                        bit = bit & " '" & tagsembol & "'"
                        scolumn = CInt((j - 3) / 16)
                        If (scolumn * 16) + 3 > j Then
                            scolumn = scolumn - 1
                        End If
                        bcolumn = j - (scolumn * 16) - 2
                        scolumn += 1
                        Dim ElementAdresi As String = (Bloklar.Rows(i).Cells(1).Value + 1) & ":R" & scolumn & "C" & bcolumn
                        Dim a As String = eleman
                        Dim ayır() As String = Split(a, ";")
                        Dim r As New DataGridViewRow
                        r.CreateCells(DataGridView2, element_symbol, bit, ElementAdresi, ayır(0))
                        rowlist.Add(r)
                    End If
                    ' Twelfth field, handled like the others.
                    If element = tag_12 Then
                        If tip Then
                            tag_12 = Mid(tag_12, 1, tag_12.Length - 8)
                        End If
                        bit = Bloklar.Rows(i).Cells(0).Value
                        Dim tagsembol As String = symbol_getir(bit & " (Block)")
                        bit = bit & " '" & tagsembol & "'"
                        scolumn = CInt((j - 3) / 16)
                        If (scolumn * 16) + 3 > j Then
                            scolumn = scolumn - 1
                        End If
                        bcolumn = j - (scolumn * 16) - 2
                        scolumn += 1
                        Dim ElementAdresi As String = (Bloklar.Rows(i).Cells(1).Value + 1) & ":R" & scolumn & "C" & bcolumn
                        Dim a As String = eleman
                        Dim ayır() As String = Split(a, ";")
                        Dim r As New DataGridViewRow
                        r.CreateCells(DataGridView2, element_symbol, bit, ElementAdresi, ayır(0))
                        rowlist.Add(r)
                    End If
                    ' Thirteenth field, handled like the others.
                    If element = tag_13 Then
                        If tip Then
                            tag_13 = Mid(tag_13, 1, tag_13.Length - 8)
                        End If
                        bit = Bloklar.Rows(i).Cells(0).Value
                        Dim tagsembol As String = symbol_getir(bit & " (Block)")
                        bit = bit & " '" & tagsembol & "'"
                        scolumn = CInt((j - 3) / 16)
                        If (scolumn * 16) + 3 > j Then
                            scolumn = scolumn - 1
                        End If
                        bcolumn = j - (scolumn * 16) - 2
                        scolumn += 1
                        Dim ElementAdresi As String = (Bloklar.Rows(i).Cells(1).Value + 1) & ":R" & scolumn & "C" & bcolumn
                        Dim a As String = eleman
                        Dim ayır() As String = Split(a, ";")
                        Dim r As New DataGridViewRow
                        r.CreateCells(DataGridView2, element_symbol, bit, ElementAdresi, ayır(0))
                        rowlist.Add(r)
                    End If
                    ' Fourteenth field, handled like the others.
                    If element = tag_14 Then
                        If tip Then
                            tag_14 = Mid(tag_14, 1, tag_14.Length - 8)
                        End If
                        bit = Bloklar.Rows(i).Cells(0).Value
                        Dim tagsembol As String = symbol_getir(bit & " (Block)")
                        bit = bit & " '" & tagsembol & "'"
                        scolumn = CInt((j - 3) / 16)
                        If (scolumn * 16) + 3 > j Then
                            scolumn = scolumn - 1
                        End If
                        bcolumn = j - (scolumn * 16) - 2
                        scolumn += 1
                        Dim ElementAdresi As String = (Bloklar.Rows(i).Cells(1).Value + 1) & ":R" & scolumn & "C" & bcolumn
                        Dim a As String = eleman
                        Dim ayır() As String = Split(a, ";")
                        Dim r As New DataGridViewRow
                        r.CreateCells(DataGridView2, element_symbol, bit, ElementAdresi, ayır(0))
                        rowlist.Add(r)
                    End If
                    ' Fifteenth field, handled like the others.
                    If element = tag_15 Then
                        If tip Then
                            tag_15 = Mid(tag_15, 1, tag_15.Length - 8)
                        End If
                        bit = Bloklar.Rows(i).Cells(0).Value
                        Dim tagsembol As String = symbol_getir(bit & " (Block)")
                        bit = bit & " '" & tagsembol & "'"
                        scolumn = CInt((j - 3) / 16)
                        If (scolumn * 16) + 3 > j Then
                            scolumn = scolumn - 1
                        End If
                        bcolumn = j - (scolumn * 16) - 2
                        scolumn += 1
                        Dim ElementAdresi As String = (Bloklar.Rows(i).Cells(1).Value + 1) & ":R" & scolumn & "C" & bcolumn
                        Dim a As String = eleman
                        Dim ayır() As String = Split(a, ";")
                        Dim r As New DataGridViewRow
                        r.CreateCells(DataGridView2, element_symbol, bit, ElementAdresi, ayır(0))
                        rowlist.Add(r)
                    End If
                    ' Sixteenth field, handled like the others.
                    If element = tag_16 Then
                        If tip Then
                            tag_16 = Mid(tag_16, 1, tag_16.Length - 8)
                        End If
                        bit = Bloklar.Rows(i).Cells(0).Value
                        Dim tagsembol As String = symbol_getir(bit & " (Block)")
                        bit = bit & " '" & tagsembol & "'"
                        scolumn = CInt((j - 3) / 16)
                        If (scolumn * 16) + 3 > j Then
                            scolumn = scolumn - 1
                        End If
                        bcolumn = j - (scolumn * 16) - 2
                        scolumn += 1
                        Dim ElementAdresi As String = (Bloklar.Rows(i).Cells(1).Value + 1) & ":R" & scolumn & "C" & bcolumn
                        Dim a As String = eleman
                        Dim ayır() As String = Split(a, ";")
                        Dim r As New DataGridViewRow
                        r.CreateCells(DataGridView2, element_symbol, bit, ElementAdresi, ayır(0))
                        rowlist.Add(r)
                    End If
                    ' Seventeenth field, handled like the others.
                    If element = tag_17 Then
                        If tip Then
                            tag_17 = Mid(tag_17, 1, tag_17.Length - 8)
                        End If
                        bit = Bloklar.Rows(i).Cells(0).Value
                        Dim tagsembol As String = symbol_getir(bit & " (Block)")
                        bit = bit & " '" & tagsembol & "'"
                        scolumn = CInt((j - 3) / 16)
                        If (scolumn * 16) + 3 > j Then
                            scolumn = scolumn - 1
                        End If
                        bcolumn = j - (scolumn * 16) - 2
                        scolumn += 1
                        Dim ElementAdresi As String = (Bloklar.Rows(i).Cells(1).Value + 1) & ":R" & scolumn & "C" & bcolumn
                        Dim a As String = eleman
                        Dim ayır() As String = Split(a, ";")
                        Dim r As New DataGridViewRow
                        r.CreateCells(DataGridView2, element_symbol, bit, ElementAdresi, ayır(0))
                        rowlist.Add(r)
                    End If
                    ' Eighteenth field, handled like the others.
                    If element = tag_18 Then
                        If tip Then
                            tag_18 = Mid(tag_18, 1, tag_18.Length - 8)
                        End If
                        bit = Bloklar.Rows(i).Cells(0).Value
                        Dim tagsembol As String = symbol_getir(bit & " (Block)")
                        bit = bit & " '" & tagsembol & "'"
                        scolumn = CInt((j - 3) / 16)
                        If (scolumn * 16) + 3 > j Then
                            scolumn = scolumn - 1
                        End If
                        bcolumn = j - (scolumn * 16) - 2
                        scolumn += 1
                        Dim ElementAdresi As String = (Bloklar.Rows(i).Cells(1).Value + 1) & ":R" & scolumn & "C" & bcolumn
                        Dim a As String = eleman
                        Dim ayır() As String = Split(a, ";")
                        Dim r As New DataGridViewRow
                        r.CreateCells(DataGridView2, element_symbol, bit, ElementAdresi, ayır(0))
                        rowlist.Add(r)
                    End If
                    ' Nineteenth field, handled like the others.
                    If element = tag_19 Then
                        If tip Then
                            tag_19 = Mid(tag_19, 1, tag_19.Length - 8)
                        End If
                        bit = Bloklar.Rows(i).Cells(0).Value
                        Dim tagsembol As String = symbol_getir(bit & " (Block)")
                        bit = bit & " '" & tagsembol & "'"
                        scolumn = CInt((j - 3) / 16)
                        If (scolumn * 16) + 3 > j Then
                            scolumn = scolumn - 1
                        End If
                        bcolumn = j - (scolumn * 16) - 2
                        scolumn += 1
                        Dim ElementAdresi As String = (Bloklar.Rows(i).Cells(1).Value + 1) & ":R" & scolumn & "C" & bcolumn
                        Dim a As String = eleman
                        Dim ayır() As String = Split(a, ";")
                        Dim r As New DataGridViewRow
                        r.CreateCells(DataGridView2, element_symbol, bit, ElementAdresi, ayır(0))
                        rowlist.Add(r)
                    End If
                    ' Twentieth and last field. Only tag_1 through tag_20 are compared, so any tag
                    ' that element_çıkar does not place in one of these fields is never matched.
                    If element = tag_20 Then
                        If tip Then
                            ' The trim uses the same eight-character rule, applied to tag_20.
                            tag_20 = Mid(tag_20, 1, tag_20.Length - 8)
                        End If
                        bit = Bloklar.Rows(i).Cells(0).Value
                        Dim tagsembol As String = symbol_getir(bit & " (Block)")
                        bit = bit & " '" & tagsembol & "'"
                        scolumn = CInt((j - 3) / 16)
                        If (scolumn * 16) + 3 > j Then
                            scolumn = scolumn - 1
                        End If
                        bcolumn = j - (scolumn * 16) - 2
                        scolumn += 1
                        Dim ElementAdresi As String = (Bloklar.Rows(i).Cells(1).Value + 1) & ":R" & scolumn & "C" & bcolumn
                        Dim a As String = eleman
                        Dim ayır() As String = Split(a, ";")
                        Dim r As New DataGridViewRow
                        r.CreateCells(DataGridView2, element_symbol, bit, ElementAdresi, ayır(0))
                        rowlist.Add(r)
                    End If
                End If
            Next
        Next
        ' Appends every buffered row in one call, in scan order: grid row by grid row, cell by
        ' cell, then field by field. DataGridView2 is not cleared first, so earlier results stay
        ' above the new ones. When nothing matched, the empty array adds no rows.
        DataGridView2.Rows.AddRange(rowlist.ToArray)
    End Sub
End Class
