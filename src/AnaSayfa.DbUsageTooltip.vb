' Builds tooltips and a reference list from semicolon-separated cell strings.
' SetDataGridView4ToolTip takes each non-numeric part of the 16x16 DataGridView5 cells, adds its
' symbol from symbol_getir, and puts the text on the matching DataGridView4 cell.
' GetUsageForSelectedDB collects the Db_Referans entries with a DB prefix taken from TextBox2,
' then lists each Bloklar cell part that matches one, with its block and grid location.
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    Sub SetDataGridView4ToolTip()
        Dim Rowindx, ColIndx As Integer
        For Rowindx = 0 To 15
            For ColIndx = 0 To 15
                If DataGridView5.Rows(Rowindx).Cells(ColIndx).Value <> "" Then
                    Dim str() As String = Split(DataGridView5.Rows(Rowindx).Cells(ColIndx).Value, ";")
                    ' A single short cell ends the whole routine, so cells after it keep their old
                    ' tooltips.
                    If str.Length < 23 Then
                        Exit Sub
                    End If
                    Dim tooltip As String = ""
                    Dim partIndex As Integer
                    ' The first and last parts are skipped.
                    For partIndex = 1 To str.Length - 2
                        If str(partIndex) <> "" Then
                            If IsNumeric(str(partIndex)) = False Then
                                tooltip &= str(partIndex) & " '" & symbol_getir(str(partIndex)) & "'" & vbCrLf
                            End If
                        End If
                    Next
                    DataGridView4.Rows(Rowindx).Cells(ColIndx).ToolTipText = tooltip
                End If
            Next
        Next

    End Sub
    Sub GetUsageForSelectedDB()
        On Error GoTo hata

        Dim buldu As New ArrayList
        Dim str() As String = Split(TextBox2.Text, " ")
        ' The second space-separated word sets the prefix, so "DB 5" searches for "D5.".
        Dim ara As String = "D" & str(1) & "."
        ReferansDTGrid.Rows.Clear()
        using_element_symbol()

        For refIndex As Integer = 0 To Db_Referans.Length - 1
            ' The reference array is read only up to its first empty slot.
            If Db_Referans(refIndex) Is Nothing Then Exit For
            If Db_Referans(refIndex).StartsWith(ara) Then
                buldu.Add(Db_Referans(refIndex))
            End If
        Next
        If buldu.Count = 0 Then Exit Sub
        Dim ind As Integer

        For RowIndx As Integer = 0 To Bloklar.RowCount - 1
            ' The scan stops at the first block whose name starts with "DB".
            If Bloklar.Rows(RowIndx).Cells(0).Value.ToString.StartsWith("DB") Then
                Exit For
            End If
            For ColIndx As Integer = 3 To 258
                Dim value_ As String = Bloklar.Rows(RowIndx).Cells(ColIndx).Value
                If value_ <> "" Then
                    Dim parts() As String = Split(value_, ";")
                    For partIndex As Integer = 0 To parts.Length - 3
                        ind = buldu.IndexOf(parts(partIndex))
                        If ind > -1 Then
                            Dim eski As String = symbol_getir(parts(partIndex))
                            Dim Blokname As String = Bloklar.Rows(RowIndx).Cells(0).Value
                            Dim blok_sembol As String = symbol_getir(Blokname & " (Block)")
                            Blokname &= " '" & blok_sembol & "'"
                            Dim rowIN, colIN As Integer
                            ' Columns 3 to 258 hold 16 cells per row. For column 12, (9)/16 rounds
                            ' to 1, the check below lowers it to 0, and the result is R1C10.
                            rowIN = (ColIndx - 3) / 16

                            If ((rowIN * 16) + 3) > ColIndx Then rowIN = rowIN - 1
                            colIN = (ColIndx - (rowIN * 16)) - 2
                            rowIN += 1
                            Dim komple As String = (Bloklar.Rows(RowIndx).Cells(1).Value + 1) & ":R" & rowIN & "C" & colIN
                            ReferansDTGrid.Rows.Add(New Object() {parts(partIndex), eski, Blokname, komple, parts(0)})
                        End If
                    Next
                End If
            Next

        Next
' Normal completion also reaches this label, with Err.Number 0.
hata:
        If Err.Number <> 0 Then
            ReferansDTGrid.Rows.Clear()
            MsgBox(Err.Description, MsgBoxStyle.Exclamation)
        End If

        buldu.Clear()
        buldu.TrimToSize()
    End Sub


End Class
