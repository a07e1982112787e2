' Finds every place in the Bloklar grid that uses an operand of one instruction string, or an
' address that overlaps it, and lists the hits in ReferansDTGrid. GetUsageForSelectedInstruction
' first takes the non-numeric operands out of the semicolon-separated instruction. It expands each
' one into a de-duplicated list of address strings that share at least one byte with it: its bits,
' bytes, words and double words. It then walks cells 3 to 258 of the Bloklar rows and splits each
' cell the same way. Each piece found in that list becomes a result row holding the operand, its
' symbolic name, the block and a row/column position. The grid is cleared first and all rows are
' added in one call at the end.
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Imports Renci.SshNet
Imports System.Drawing.Drawing2D
Imports Microsoft.Office.Interop.Excel

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InsStr is split on ";", so each piece is one token. The first piece and the last two are not
    ''' treated as operands, and the parameter is reused later as a scratch variable for each
    ''' scanned cell.
    ''' </summary>
    Public Sub GetUsageForSelectedInstruction(ByVal InsStr As String)

        ' With On Error Resume Next, any statement that raises a runtime error is skipped and
        ' execution goes on with the next one, so the method runs to its end instead of throwing
        ' to the caller.
        On Error Resume Next
        ' The grid is cleared before any early exit, so a call with no usable operand leaves the
        ' reference list empty rather than showing the previous result.
        ReferansDTGrid.Rows.Clear()

        'Verileri sil
        Dim DeviceName As String
        Dim IP As String

        Dim SymbolicName As String
        Dim BlockSymbolic As String

        Dim i As Integer
        Dim SymbolAddress As Integer
        Dim j As Integer
        Dim K As Short

        ' For "A;B;C;x;y" this gives five pieces; the operand loop below then looks only at
        ' indices 1 to 2.
        Dim TotalSnippets() As String = Split(InsStr, ";")

        ' Without a second piece there is no operand position to read, so nothing is searched.
        If TotalSnippets.Length < 2 Then Exit Sub
        If TotalSnippets(1) = "" Then Exit Sub

        Dim InsVarList As New ArrayList
        ' The loop runs from the second piece to the third-last piece. Empty pieces and pieces
        ' that IsNumeric accepts are dropped, so only address-like tokens are kept.
        For i = 1 To TotalSnippets.Length - 3
            If TotalSnippets(i) <> "" Then
                If Not IsNumeric(TotalSnippets(i)) Then
                    InsVarList.Add(TotalSnippets(i))
                End If
            End If
        Next

        ' If only numbers or blanks were found, there is nothing to look up and the grid stays
        ' empty.
        If InsVarList.Count = 0 Then Exit Sub

        ' VarUsageList collects every address string to search for. Each Add is guarded by IndexOf
        ' = -1, so every string appears once, and because IndexOf compares whole strings, later
        ' matching is exact and case-sensitive.
        Dim VarUsageList As New ArrayList
        Dim MW As String
        For i = 0 To InsVarList.Count - 1
            ' The first character of the operand picks the expansion rule: C and T add only
            ' themselves, D uses the "prefix.TypeOffset" form, and any other letter uses the
            ' "Letter Offset" form with a space.
            MW = Mid(InsVarList(i), 1, 1)
            ' Operands starting with C or T are searched only under their own name, with no
            ' overlapping addresses added.
            If MW = "C" Or MW = "T" Then

                If (VarUsageList.IndexOf(InsVarList(i))) = -1 Then
                    VarUsageList.Add(InsVarList(i))
                End If

            ElseIf MW = "D" Then
                Dim VarToSplit() As String
                ' A D operand is taken as prefix, dot, then a type letter with an offset, and for
                ' bits a further dot and bit number. For example, "DB1.X10.3" splits into "DB1",
                ' "X10" and "3".
                VarToSplit = Split(InsVarList(i), ".")

                ' The type letter after the first dot chooses byte, word, double-word or bit
                ' expansion.
                MW = Mid(VarToSplit(1), 1, 1)
                If MW.StartsWith("B") Then

                    ' The operand itself is always added first, before the addresses that overlap
                    ' it.
                    If (VarUsageList.IndexOf(InsVarList(i))) = -1 Then
                        VarUsageList.Add(InsVarList(i))
                    End If

                    Dim BStr(0) As String
                    ' Mid from position 2 drops the type letter and keeps the offset text. The
                    ' length argument is larger than what is left, and Mid then simply returns the
                    ' rest of the string.
                    BStr(0) = Mid(VarToSplit(1), 2, VarToSplit(1).Length)
                    MW = VarToSplit(0) & "."
                    ' For "DB1.B10" this adds "DB1.X10.0" to "DB1.X10.7", the eight bits of that
                    ' byte.
                    For j = 0 To 7
                        If (VarUsageList.IndexOf(MW & "X" & BStr(0) & "." & j)) = -1 Then
                            VarUsageList.Add(MW & "X" & BStr(0) & "." & j)
                        End If
                    Next j
                    ' The word and double word starting at the same offset also cover this byte,
                    ' so they are added too.
                    If (VarUsageList.IndexOf(MW & "W" & BStr(0))) = -1 Then
                        VarUsageList.Add(MW & "W" & BStr(0))
                    End If
                    If (VarUsageList.IndexOf(MW & "D" & BStr(0))) = -1 Then
                        VarUsageList.Add(MW & "D" & BStr(0))
                    End If
                    ' The offset is still a string, so VB converts it to a number for the
                    ' comparison. In "MW & "D" & BStr(0) - 3" the subtraction binds tighter than
                    ' &, so for offset 10 the result is "DB1.D7". The guards stop negative
                    ' offsets. For offset 10 the full list adds D7, D8, W9 and D9, which are the
                    ' double words and word that start before byte 10 and reach into it.
                    If BStr(0) > 2 Then
                        If (VarUsageList.IndexOf(MW & "D" & BStr(0) - 3)) = -1 Then
                            VarUsageList.Add(MW & "D" & BStr(0) - 3)
                        End If
                    End If
                    If BStr(0) > 1 Then
                        If (VarUsageList.IndexOf(MW & "D" & BStr(0) - 2)) = -1 Then
                            VarUsageList.Add(MW & "D" & BStr(0) - 2)
                        End If
                    End If
                    If BStr(0) > 0 Then
                        If (VarUsageList.IndexOf(MW & "W" & BStr(0) - 1)) = -1 Then
                            VarUsageList.Add(MW & "W" & BStr(0) - 1)
                        End If
                        If (VarUsageList.IndexOf(MW & "D" & BStr(0) - 1)) = -1 Then
                            VarUsageList.Add(MW & "D" & BStr(0) - 1)
                        End If
                    End If

                ElseIf MW.StartsWith("W") Then

                    If (VarUsageList.IndexOf(InsVarList(i))) = -1 Then
                        VarUsageList.Add(InsVarList(i))
                    End If

                    Dim WStr(0) As String
                    ' A word covers two bytes, so the expansion below covers byte offsets n and
                    ' n+1.
                    WStr(0) = Mid(VarToSplit(1), 2, VarToSplit(1).Length)
                    MW = VarToSplit(0) & "."
                    For j = 0 To 7
                        If (VarUsageList.IndexOf(MW & "X" & WStr(0) & "." & j)) = -1 Then
                            VarUsageList.Add(MW & "X" & WStr(0) & "." & j)
                        End If
                    Next j
                    ' "WStr(0) + 1" adds numerically because one operand is a number, so offset
                    ' "10" gives "X11.0" to "X11.7", not "X101".
                    For j = 0 To 7
                        If (VarUsageList.IndexOf(MW & "X" & WStr(0) + 1 & "." & j)) = -1 Then
                            VarUsageList.Add(MW & "X" & WStr(0) + 1 & "." & j)
                        End If
                    Next j
                    ' Both bytes of the word, Bn and Bn+1, are added.
                    If (VarUsageList.IndexOf(MW & "B" & WStr(0))) = -1 Then
                        VarUsageList.Add(MW & "B" & WStr(0))
                    End If
                    If (VarUsageList.IndexOf(MW & "B" & WStr(0) + 1)) = -1 Then
                        VarUsageList.Add(MW & "B" & WStr(0) + 1)
                    End If
                    ' As in the byte case, these are the double words and the word that start up
                    ' to three bytes earlier and overlap byte n.
                    If WStr(0) > 2 Then
                        If (VarUsageList.IndexOf(MW & "D" & WStr(0) - 3)) = -1 Then
                            VarUsageList.Add(MW & "D" & WStr(0) - 3)
                        End If
                    End If
                    If WStr(0) > 1 Then
                        If (VarUsageList.IndexOf(MW & "D" & WStr(0) - 2)) = -1 Then
                            VarUsageList.Add(MW & "D" & WStr(0) - 2)
                        End If
                    End If
                    If WStr(0) > 0 Then
                        If (VarUsageList.IndexOf(MW & "W" & WStr(0) - 1)) = -1 Then
                            VarUsageList.Add(MW & "W" & WStr(0) - 1)
                        End If
                        If (VarUsageList.IndexOf(MW & "D" & WStr(0) - 1)) = -1 Then
                            VarUsageList.Add(MW & "D" & WStr(0) - 1)
                        End If
                    End If
                    ' The double word at n and the word and double word at n+1 share byte n+1 with
                    ' this word.
                    If (VarUsageList.IndexOf(MW & "D" & WStr(0))) = -1 Then
                        VarUsageList.Add(MW & "D" & WStr(0))
                    End If
                    ' These upper checks limit how far past the word the overlapping names go. For
                    ' n below 1021 both Wn+1 and Dn+1 are added, for n = 1021 only Wn+1 is added,
                    ' and from 1022 on neither is added.
                    If WStr(0) < 1021 Then
                        If (VarUsageList.IndexOf(MW & "W" & WStr(0) + 1)) = -1 Then
                            VarUsageList.Add(MW & "W" & WStr(0) + 1)
                        End If
                        If (VarUsageList.IndexOf(MW & "D" & WStr(0) + 1)) = -1 Then
                            VarUsageList.Add(MW & "D" & WStr(0) + 1)
                        End If
                    ElseIf WStr(0) < 1022 Then
                        If (VarUsageList.IndexOf(MW & "W" & WStr(0) + 1)) = -1 Then
                            VarUsageList.Add(MW & "W" & WStr(0) + 1)
                        End If
                    End If

                ElseIf MW.StartsWith("D") Then

                    If (VarUsageList.IndexOf(InsVarList(i))) = -1 Then
                        VarUsageList.Add(InsVarList(i))
                    End If

                    Dim DStr(0) As String
                    ' A double word covers four bytes, n to n+3, so every bit, byte and word
                    ' inside that range is added below.
                    DStr(0) = Mid(VarToSplit(1), 2, VarToSplit(1).Length)
                    MW = VarToSplit(0) & "."
                    ' The four loops add 32 bit names. For "DB1.D8" they run from X8.0 to X11.7.
                    For j = 0 To 7
                        If (VarUsageList.IndexOf(MW & "X" & DStr(0) & "." & j)) = -1 Then
                            VarUsageList.Add(MW & "X" & DStr(0) & "." & j)
                        End If
                    Next j
                    For j = 0 To 7
                        If (VarUsageList.IndexOf(MW & "X" & DStr(0) + 1 & "." & j)) = -1 Then
                            VarUsageList.Add(MW & "X" & DStr(0) + 1 & "." & j)
                        End If
                    Next j
                    For j = 0 To 7
                        If (VarUsageList.IndexOf(MW & "X" & DStr(0) + 2 & "." & j)) = -1 Then
                            VarUsageList.Add(MW & "X" & DStr(0) + 2 & "." & j)
                        End If
                    Next j
                    For j = 0 To 7
                        If (VarUsageList.IndexOf(MW & "X" & DStr(0) + 3 & "." & j)) = -1 Then
                            VarUsageList.Add(MW & "X" & DStr(0) + 3 & "." & j)
                        End If
                    Next j
                    If (VarUsageList.IndexOf(MW & "B" & DStr(0))) = -1 Then
                        VarUsageList.Add(MW & "B" & DStr(0))
                    End If
                    If (VarUsageList.IndexOf(MW & "B" & DStr(0) + 1)) = -1 Then
                        VarUsageList.Add(MW & "B" & DStr(0) + 1)
                    End If
                    If (VarUsageList.IndexOf(MW & "B" & DStr(0) + 2)) = -1 Then
                        VarUsageList.Add(MW & "B" & DStr(0) + 2)
                    End If
                    If (VarUsageList.IndexOf(MW & "B" & DStr(0) + 3)) = -1 Then
                        VarUsageList.Add(MW & "B" & DStr(0) + 3)
                    End If
                    ' Words at n, n+1 and n+2 lie fully inside the four bytes. The word at n+3
                    ' reaches one byte past them and is added in the bounded block further down.
                    If (VarUsageList.IndexOf(MW & "W" & DStr(0))) = -1 Then
                        VarUsageList.Add(MW & "W" & DStr(0))
                    End If
                    If (VarUsageList.IndexOf(MW & "W" & DStr(0) + 1)) = -1 Then
                        VarUsageList.Add(MW & "W" & DStr(0) + 1)
                    End If
                    If (VarUsageList.IndexOf(MW & "W" & DStr(0) + 2)) = -1 Then
                        VarUsageList.Add(MW & "W" & DStr(0) + 2)
                    End If
                    ' Earlier overlaps: for n = 8 these add D5, D6, D7 and W7.
                    If DStr(0) > 2 Then
                        If (VarUsageList.IndexOf(MW & "D" & DStr(0) - 3)) = -1 Then
                            VarUsageList.Add(MW & "D" & DStr(0) - 3)
                        End If
                    End If
                    If DStr(0) > 1 Then
                        If (VarUsageList.IndexOf(MW & "D" & DStr(0) - 2)) = -1 Then
                            VarUsageList.Add(MW & "D" & DStr(0) - 2)
                        End If
                    End If
                    If DStr(0) > 0 Then
                        If (VarUsageList.IndexOf(MW & "W" & DStr(0) - 1)) = -1 Then
                            VarUsageList.Add(MW & "W" & DStr(0) - 1)
                        End If
                        If (VarUsageList.IndexOf(MW & "D" & DStr(0) - 1)) = -1 Then
                            VarUsageList.Add(MW & "D" & DStr(0) - 1)
                        End If
                    End If
                    ' Later overlaps shrink near the top: below 1018 it adds Wn+3 and Dn+1 to
                    ' Dn+3, at 1018 Dn+3 is left out, at 1019 only Wn+3 and Dn+1 remain, and from
                    ' 1020 on none are added.
                    If DStr(0) < 1018 Then
                        If (VarUsageList.IndexOf(MW & "W" & DStr(0) + 3)) = -1 Then
                            VarUsageList.Add(MW & "W" & DStr(0) + 3)
                        End If
                        If (VarUsageList.IndexOf(MW & "D" & DStr(0) + 1)) = -1 Then
                            VarUsageList.Add(MW & "D" & DStr(0) + 1)
                        End If
                        If (VarUsageList.IndexOf(MW & "D" & DStr(0) + 2)) = -1 Then
                            VarUsageList.Add(MW & "D" & DStr(0) + 2)
                        End If
                        If (VarUsageList.IndexOf(MW & "D" & DStr(0) + 3)) = -1 Then
                            VarUsageList.Add(MW & "D" & DStr(0) + 3)
                        End If
                    ElseIf DStr(0) < 1019 Then
                        If (VarUsageList.IndexOf(MW & "W" & DStr(0) + 3)) = -1 Then
                            VarUsageList.Add(MW & "W" & DStr(0) + 3)
                        End If
                        If (VarUsageList.IndexOf(MW & "D" & DStr(0) + 1)) = -1 Then
                            VarUsageList.Add(MW & "D" & DStr(0) + 1)
                        End If
                        If (VarUsageList.IndexOf(MW & "D" & DStr(0) + 2)) = -1 Then
                            VarUsageList.Add(MW & "D" & DStr(0) + 2)
                        End If
                    ElseIf DStr(0) < 1020 Then
                        If (VarUsageList.IndexOf(MW & "W" & DStr(0) + 3)) = -1 Then
                            VarUsageList.Add(MW & "W" & DStr(0) + 3)
                        End If
                        If (VarUsageList.IndexOf(MW & "D" & DStr(0) + 1)) = -1 Then
                            VarUsageList.Add(MW & "D" & DStr(0) + 1)
                        End If
                    End If

                Else 'Bit ise
                    ' This is the bit case, for example "DB1.X10.3", where the offset is the
                    ' number between the type letter and the second dot.
                    If (VarUsageList.IndexOf(InsVarList(i))) = -1 Then
                        VarUsageList.Add(InsVarList(i))
                    End If

                    Dim VarDString(0) As String
                    ' For "X10" this gives "10". The bit number in the third piece is not used, so
                    ' the other seven bits of the same byte are not searched.
                    VarDString(0) = Mid(VarToSplit(1), 2, VarToSplit(1).Length)
                    MW = VarToSplit(0) & "."
                    ' The byte, word and double word that start at the bit's byte all contain it.
                    ' For offset 10 the lines below also add D7, D8, W9 and D9.
                    If (VarUsageList.IndexOf(MW & "B" & VarDString(0))) = -1 Then
                        VarUsageList.Add(MW & "B" & VarDString(0))
                    End If
                    If (VarUsageList.IndexOf(MW & "W" & VarDString(0))) = -1 Then
                        VarUsageList.Add(MW & "W" & VarDString(0))
                    End If
                    If (VarUsageList.IndexOf(MW & "D" & VarDString(0))) = -1 Then
                        VarUsageList.Add(MW & "D" & VarDString(0))
                    End If
                    If VarDString(0) > 2 Then
                        If (VarUsageList.IndexOf(MW & "D" & VarDString(0) - 3)) = -1 Then
                            VarUsageList.Add(MW & "D" & VarDString(0) - 3)
                        End If
                    End If
                    If VarDString(0) > 1 Then
                        If (VarUsageList.IndexOf(MW & "D" & VarDString(0) - 2)) = -1 Then
                            VarUsageList.Add(MW & "D" & VarDString(0) - 2)
                        End If
                    End If
                    If VarDString(0) > 0 Then
                        If (VarUsageList.IndexOf(MW & "W" & VarDString(0) - 1)) = -1 Then
                            VarUsageList.Add(MW & "W" & VarDString(0) - 1)
                        End If
                        If (VarUsageList.IndexOf(MW & "D" & VarDString(0) - 1)) = -1 Then
                            VarUsageList.Add(MW & "D" & VarDString(0) - 1)
                        End If
                    End If
                End If
            Else
                ' In this form, MW is only the first letter and the operand looks like "MB 10",
                ' letter plus size letter, a space, then the offset.
                If InsVarList(i).ToString.StartsWith(MW & "B") Then

                    If (VarUsageList.IndexOf(InsVarList(i))) = -1 Then
                        VarUsageList.Add(InsVarList(i))
                    End If

                    ' The offset is the text after the space. If there is no space, only the
                    ' operand itself has been added and no overlaps are built.
                    Dim VarToSplit() As String = Split(InsVarList(i), " ")
                    If VarToSplit.Length > 1 Then
                        For j = 0 To 7
                            ' In this form bit names are the letter, a space, the offset, a dot
                            ' and the bit number. For "MB 10" that is "M 10.0" to "M 10.7".
                            If (VarUsageList.IndexOf(MW & " " & VarToSplit(1) & "." & j)) = -1 Then
                                VarUsageList.Add(MW & " " & VarToSplit(1) & "." & j)
                            End If
                        Next j
                        If (VarUsageList.IndexOf(MW & "W " & VarToSplit(1))) = -1 Then
                            VarUsageList.Add(MW & "W " & VarToSplit(1))
                        End If
                        If (VarUsageList.IndexOf(MW & "D " & VarToSplit(1))) = -1 Then
                            VarUsageList.Add(MW & "D " & VarToSplit(1))
                        End If
                        ' The same earlier overlaps as in the D form. For "MB 10" they are "MD 7",
                        ' "MD 8", "MW 9" and "MD 9"; the offset string is converted to a number
                        ' for the comparison and the subtraction.
                        If VarToSplit(1) > 2 Then
                            If (VarUsageList.IndexOf(MW & "D " & VarToSplit(1) - 3)) = -1 Then
                                VarUsageList.Add(MW & "D " & VarToSplit(1) - 3)
                            End If
                        End If
                        If VarToSplit(1) > 1 Then
                            If (VarUsageList.IndexOf(MW & "D " & VarToSplit(1) - 2)) = -1 Then
                                VarUsageList.Add(MW & "D " & VarToSplit(1) - 2)
                            End If
                        End If
                        If VarToSplit(1) > 0 Then
                            If (VarUsageList.IndexOf(MW & "W " & VarToSplit(1) - 1)) = -1 Then
                                VarUsageList.Add(MW & "W " & VarToSplit(1) - 1)
                            End If
                            If (VarUsageList.IndexOf(MW & "D " & VarToSplit(1) - 1)) = -1 Then
                                VarUsageList.Add(MW & "D " & VarToSplit(1) - 1)
                            End If
                        End If
                    End If

                ElseIf InsVarList(i).ToString.StartsWith(MW & "W") Then

                    If (VarUsageList.IndexOf(InsVarList(i))) = -1 Then
                        VarUsageList.Add(InsVarList(i))
                    End If

                    ' Word in the space form, for example "MW 10", covering offsets 10 and 11.
                    Dim VarToSplit() As String = Split(InsVarList(i), " ")
                    If VarToSplit.Length > 1 Then
                        For j = 0 To 7
                            If (VarUsageList.IndexOf(MW & " " & VarToSplit(1) & "." & j)) = -1 Then
                                VarUsageList.Add(MW & " " & VarToSplit(1) & "." & j)
                            End If
                        Next j
                        For j = 0 To 7
                            ' For "MW 10" this adds "M 11.0" to "M 11.7", because "VarToSplit(1) +
                            ' 1" is a numeric addition.
                            If (VarUsageList.IndexOf(MW & " " & VarToSplit(1) + 1 & "." & j)) = -1 Then
                                VarUsageList.Add(MW & " " & VarToSplit(1) + 1 & "." & j)
                            End If
                        Next j
                        If (VarUsageList.IndexOf(MW & "B " & VarToSplit(1))) = -1 Then
                            VarUsageList.Add(MW & "B " & VarToSplit(1))
                        End If
                        If (VarUsageList.IndexOf(MW & "B " & VarToSplit(1) + 1)) = -1 Then
                            VarUsageList.Add(MW & "B " & VarToSplit(1) + 1)
                        End If
                        If VarToSplit(1) > 2 Then
                            If (VarUsageList.IndexOf(MW & "D " & VarToSplit(1) - 3)) = -1 Then
                                VarUsageList.Add(MW & "D " & VarToSplit(1) - 3)
                            End If
                        End If
                        If VarToSplit(1) > 1 Then
                            If (VarUsageList.IndexOf(MW & "D " & VarToSplit(1) - 2)) = -1 Then
                                VarUsageList.Add(MW & "D " & VarToSplit(1) - 2)
                            End If
                        End If
                        If VarToSplit(1) > 0 Then
                            If (VarUsageList.IndexOf(MW & "W " & VarToSplit(1) - 1)) = -1 Then
                                VarUsageList.Add(MW & "W " & VarToSplit(1) - 1)
                            End If
                            If (VarUsageList.IndexOf(MW & "D " & VarToSplit(1) - 1)) = -1 Then
                                VarUsageList.Add(MW & "D " & VarToSplit(1) - 1)
                            End If
                        End If
                        If (VarUsageList.IndexOf(MW & "D " & VarToSplit(1))) = -1 Then
                            VarUsageList.Add(MW & "D " & VarToSplit(1))
                        End If
                        ' Same upper limits as the D-form word: Wn+1 and Dn+1 below 1021, only
                        ' Wn+1 at 1021, nothing beyond that.
                        If VarToSplit(1) < 1021 Then
                            If (VarUsageList.IndexOf(MW & "W " & VarToSplit(1) + 1)) = -1 Then
                                VarUsageList.Add(MW & "W " & VarToSplit(1) + 1)
                            End If
                            If (VarUsageList.IndexOf(MW & "D " & VarToSplit(1) + 1)) = -1 Then
                                VarUsageList.Add(MW & "D " & VarToSplit(1) + 1)
                            End If
                        ElseIf VarToSplit(1) < 1022 Then
                            If (VarUsageList.IndexOf(MW & "W " & VarToSplit(1) + 1)) = -1 Then
                                VarUsageList.Add(MW & "W " & VarToSplit(1) + 1)
                            End If
                        End If
                    End If

                ElseIf InsVarList(i).ToString.StartsWith(MW & "D") Then

                    If (VarUsageList.IndexOf(InsVarList(i))) = -1 Then
                        VarUsageList.Add(InsVarList(i))
                    End If

                    ' Double word in the space form, for example "MD 8", covering offsets 8 to 11.
                    Dim VarToSplit() As String = Split(InsVarList(i), " ")
                    If VarToSplit.Length > 1 Then
                        ' These four loops add the 32 bit names from "M 8.0" to "M 11.7".
                        For j = 0 To 7
                            If (VarUsageList.IndexOf(MW & " " & VarToSplit(1) & "." & j)) = -1 Then
                                VarUsageList.Add(MW & " " & VarToSplit(1) & "." & j)
                            End If
                        Next j
                        For j = 0 To 7
                            If (VarUsageList.IndexOf(MW & " " & VarToSplit(1) + 1 & "." & j)) = -1 Then
                                VarUsageList.Add(MW & " " & VarToSplit(1) + 1 & "." & j)
                            End If
                        Next j
                        For j = 0 To 7
                            If (VarUsageList.IndexOf(MW & " " & VarToSplit(1) + 2 & "." & j)) = -1 Then
                                VarUsageList.Add(MW & " " & VarToSplit(1) + 2 & "." & j)
                            End If
                        Next j
                        For j = 0 To 7
                            If (VarUsageList.IndexOf(MW & " " & VarToSplit(1) + 3 & "." & j)) = -1 Then
                                VarUsageList.Add(MW & " " & VarToSplit(1) + 3 & "." & j)
                            End If
                        Next j
                        If (VarUsageList.IndexOf(MW & "B " & VarToSplit(1))) = -1 Then
                            VarUsageList.Add(MW & "B " & VarToSplit(1))
                        End If
                        If (VarUsageList.IndexOf(MW & "B " & VarToSplit(1) + 1)) = -1 Then
                            VarUsageList.Add(MW & "B " & VarToSplit(1) + 1)
                        End If
                        If (VarUsageList.IndexOf(MW & "B " & VarToSplit(1) + 2)) = -1 Then
                            VarUsageList.Add(MW & "B " & VarToSplit(1) + 2)
                        End If
                        If (VarUsageList.IndexOf(MW & "B " & VarToSplit(1) + 3)) = -1 Then
                            VarUsageList.Add(MW & "B " & VarToSplit(1) + 3)
                        End If
                        If (VarUsageList.IndexOf(MW & "W " & VarToSplit(1))) = -1 Then
                            VarUsageList.Add(MW & "W " & VarToSplit(1))
                        End If
                        If (VarUsageList.IndexOf(MW & "W " & VarToSplit(1) + 1)) = -1 Then
                            VarUsageList.Add(MW & "W " & VarToSplit(1) + 1)
                        End If
                        If (VarUsageList.IndexOf(MW & "W " & VarToSplit(1) + 2)) = -1 Then
                            VarUsageList.Add(MW & "W " & VarToSplit(1) + 2)
                        End If
                        ' Earlier overlaps, for "MD 8" these are "MD 5", "MD 6", "MD 7" and "MW
                        ' 7".
                        If VarToSplit(1) > 2 Then
                            If (VarUsageList.IndexOf(MW & "D " & VarToSplit(1) - 3)) = -1 Then
                                VarUsageList.Add(MW & "D " & VarToSplit(1) - 3)
                            End If
                        End If
                        If VarToSplit(1) > 1 Then
                            If (VarUsageList.IndexOf(MW & "D " & VarToSplit(1) - 2)) = -1 Then
                                VarUsageList.Add(MW & "D " & VarToSplit(1) - 2)
                            End If
                        End If
                        If VarToSplit(1) > 0 Then
                            If (VarUsageList.IndexOf(MW & "W " & VarToSplit(1) - 1)) = -1 Then
                                VarUsageList.Add(MW & "W " & VarToSplit(1) - 1)
                            End If
                            If (VarUsageList.IndexOf(MW & "D " & VarToSplit(1) - 1)) = -1 Then
                                VarUsageList.Add(MW & "D " & VarToSplit(1) - 1)
                            End If
                        End If
                        ' Later overlaps shrink in the same steps as the D-form double word, so
                        ' none are added from offset 1020 on.
                        If VarToSplit(1) < 1018 Then
                            If (VarUsageList.IndexOf(MW & "W " & VarToSplit(1) + 3)) = -1 Then
                                VarUsageList.Add(MW & "W " & VarToSplit(1) + 3)
                            End If
                            If (VarUsageList.IndexOf(MW & "D " & VarToSplit(1) + 1)) = -1 Then
                                VarUsageList.Add(MW & "D " & VarToSplit(1) + 1)
                            End If
                            If (VarUsageList.IndexOf(MW & "D " & VarToSplit(1) + 2)) = -1 Then
                                VarUsageList.Add(MW & "D " & VarToSplit(1) + 2)
                            End If
                            If (VarUsageList.IndexOf(MW & "D " & VarToSplit(1) + 3)) = -1 Then
                                VarUsageList.Add(MW & "D " & VarToSplit(1) + 3)
                            End If
                        ElseIf VarToSplit(1) < 1019 Then
                            If (VarUsageList.IndexOf(MW & "W " & VarToSplit(1) + 3)) = -1 Then
                                VarUsageList.Add(MW & "W " & VarToSplit(1) + 3)
                            End If
                            If (VarUsageList.IndexOf(MW & "D " & VarToSplit(1) + 1)) = -1 Then
                                VarUsageList.Add(MW & "D " & VarToSplit(1) + 1)
                            End If
                            If (VarUsageList.IndexOf(MW & "D " & VarToSplit(1) + 2)) = -1 Then
                                VarUsageList.Add(MW & "D " & VarToSplit(1) + 2)
                            End If
                        ElseIf VarToSplit(1) < 1020 Then
                            If (VarUsageList.IndexOf(MW & "W " & VarToSplit(1) + 3)) = -1 Then
                                VarUsageList.Add(MW & "W " & VarToSplit(1) + 3)
                            End If
                            If (VarUsageList.IndexOf(MW & "D " & VarToSplit(1) + 1)) = -1 Then
                                VarUsageList.Add(MW & "D " & VarToSplit(1) + 1)
                            End If
                        End If
                    End If
                Else
                    ' Bit in the space form, for example "M 10.3". The operand itself is added
                    ' even when it has no space.
                    If (VarUsageList.IndexOf(InsVarList(i))) = -1 Then
                        VarUsageList.Add(InsVarList(i))
                    End If

                    Dim VarToSplit() As String = Split(InsVarList(i), " ")
                    If VarToSplit.Length > 1 Then
                        ' "10.3" is split again on "." so that VarToSplit(0) holds the byte offset
                        ' "10". As in the D form, the other bits of that byte are not added.
                        VarToSplit = Split(VarToSplit(1), ".")
                        ' For "M 10.3" this adds "MB 10", "MW 10", "MD 10" and then "MD 7", "MD
                        ' 8", "MW 9" and "MD 9".
                        If (VarUsageList.IndexOf(MW & "B " & VarToSplit(0))) = -1 Then
                            VarUsageList.Add(MW & "B " & VarToSplit(0))
                        End If
                        If (VarUsageList.IndexOf(MW & "W " & VarToSplit(0))) = -1 Then
                            VarUsageList.Add(MW & "W " & VarToSplit(0))
                        End If
                        If (VarUsageList.IndexOf(MW & "D " & VarToSplit(0))) = -1 Then
                            VarUsageList.Add(MW & "D " & VarToSplit(0))
                        End If
                        If VarToSplit(0) > 2 Then
                            If (VarUsageList.IndexOf(MW & "D " & VarToSplit(0) - 3)) = -1 Then
                                VarUsageList.Add(MW & "D " & VarToSplit(0) - 3)
                            End If
                        End If
                        If VarToSplit(0) > 1 Then
                            If (VarUsageList.IndexOf(MW & "D " & VarToSplit(0) - 2)) = -1 Then
                                VarUsageList.Add(MW & "D " & VarToSplit(0) - 2)
                            End If
                        End If
                        If VarToSplit(0) > 0 Then
                            If (VarUsageList.IndexOf(MW & "W " & VarToSplit(0) - 1)) = -1 Then
                                VarUsageList.Add(MW & "W " & VarToSplit(0) - 1)
                            End If
                            If (VarUsageList.IndexOf(MW & "D " & VarToSplit(0) - 1)) = -1 Then
                                VarUsageList.Add(MW & "D " & VarToSplit(0) - 1)
                            End If
                        End If
                    End If
                End If
            End If

        Next i
        ' The operand list is no longer needed once VarUsageList is built, so it is emptied and
        ' shrunk.
        InsVarList.Clear()
        InsVarList.TrimToSize()


        On Error Resume Next

        ' Result rows are gathered here and added to ReferansDTGrid in one AddRange at the end,
        ' not one by one.
        Dim targetRowCollection As New Collections.Generic.List(Of DataGridViewRow)

        ' Bloklar rows are scanned from the top.
        For i = 0 To Bloklar.RowCount - 1

            ' Scanning stops at the first row whose first cell starts with "DB". No row after it
            ' is searched, whatever it holds.
            If Bloklar.Rows(i).Cells(0).Value.ToString.StartsWith("DB") Then Exit For

            ' Columns 3 to 258 are 256 cells, read below as 16 lines of 16 columns each.
            For j = 3 To 258
                ' The InsStr parameter is reused here; its original value is not needed after the
                ' first split.
                InsStr = Bloklar.Rows(i).Cells(j).Value
                If InsStr <> "" Then
                    Dim SnippetStr() As String = Split(InsStr, ";")
                    ' Unlike the operand loop, K starts at 0, so the first piece of a cell can
                    ' also match. The last two pieces are skipped in both loops.
                    For K = 0 To SnippetStr.Length - 3
                        ' Only exact string matches count. A cell that holds the same matching
                        ' piece twice gives two result rows.
                        SymbolAddress = VarUsageList.IndexOf(SnippetStr(K))
                        If SymbolAddress > -1 Then

                            ' The value symbol_getir returns for the matched piece goes into the
                            ' second column.
                            SymbolicName = symbol_getir(SnippetStr(K))
                            DeviceName = Bloklar.Rows(i).Cells(0).Value
                            ' The block's own lookup key is its first-cell text plus " (Block)".
                            ' The result is shown in quotes after the block name, for example
                            ' "name 'symbol'".
                            BlockSymbolic = symbol_getir(DeviceName & " (Block)")

                            DeviceName = DeviceName & " '" & BlockSymbolic & "'"

                            ' "/" is floating division, and assigning to Integer rounds instead of
                            ' truncating, so the next check corrects a value that was rounded up.
                            ' For j = 12, (12-3)/16 = 0.5625 rounds to 1; 1*16+3 = 19 > 12, so it
                            ' drops to 0. For j = 19, 16/16 = 1 stays 1.
                            Dim LineNAdres As Integer = (j - 3) / 16
                            If LineNAdres * 16 + 3 > j Then
                                LineNAdres = LineNAdres - 1
                            End If
                            ' This gives the 1-based column within the line: j = 3 gives column 1,
                            ' j = 18 gives column 16, and j = 19, on the next line, gives column 1
                            ' again.
                            Dim kolon As Integer = j - LineNAdres * 16 - 2
                            LineNAdres = LineNAdres + 1
                            ' The second cell plus 1 is added numerically before the
                            ' concatenation. If that cell holds 4 and j = 19, the position reads
                            ' "5:R2C1".
                            IP = Bloklar.Rows(i).Cells(1).Value + 1 & ":R" & LineNAdres & "C" & kolon

                            Dim dgr As New DataGridViewRow
                            ' CreateCells builds the row's cells for ReferansDTGrid's columns, in
                            ' this order: matched piece, symbolic name, block text, position, and
                            ' the first piece of the scanned cell.
                            dgr.CreateCells(ReferansDTGrid, SnippetStr(K), SymbolicName, DeviceName, IP, SnippetStr(0))
                            targetRowCollection.Add(dgr)

                        End If
                    Next K
                End If
            Next j
        Next i

        ' The search list is released before the results are shown.
        VarUsageList.Clear()
        VarUsageList.TrimToSize()

        ' All collected rows are added in one call. If nothing matched, the grid stays empty after
        ' the clear at the start.
        ReferansDTGrid.Rows.AddRange(targetRowCollection.ToArray)

    End Sub

End Class
