' Validates and normalizes the PLC-style addresses typed into the status grid (DataGridView1), and
' swaps each tree node's rows in and out of a shared store grid (DataGridView9). AdressDuzelt
' rewrites raw input into a canonical address or returns "" when it is rejected, HataKontrol marks
' type/address conflicts on a row, and Type_Getir supplies a default type from the address form.
' TreeView3_AfterSelect first saves the grid rows of the previously selected node into
' DataGridView9 (status_götür) and then reloads the rows of the new node (status_getir).
' DataGridView9 keeps every node's rows together, keyed by node Name in column 0.
Imports System.IO.Ports
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Net.Sockets
Imports Renci.SshNet
Imports Microsoft.VisualBasic.Logging
Imports MySql.Data.MySqlClient


Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

#Region "Tanimlamalar comment "

#End Region

#Region "Fonksiyonlar ve alt programlar comment "
    ''' <summary>
    ''' Checks row i of DataGridView1, where column 0 holds the address and column 2 the data type.
    ''' For each address width it lists the types that are not allowed; a match puts message 83 on
    ''' the type cell. Valid rows leave through Exit Sub.
    ''' </summary>
    Private Sub HataKontrol(i As Integer)

        ' Old error marks are cleared first so that a row which has been corrected no longer shows
        ' the previous message.
        DataGridView1.Rows(i).Cells(2).ErrorText = String.Empty
        DataGridView1.Rows(i).Cells(0).ErrorText = String.Empty

        ' Any runtime error jumps to ChkError, for example a Nothing address or a D address
        ' without a dot. An address that matches none of the prefixes below also falls through to
        ' that label, and both cases put message 84 on the address cell.
        On Error GoTo ChkError
        Dim yazi As String = DataGridView1.Rows(i).Cells(0).Value
        If yazi.StartsWith("FB") Or yazi.StartsWith("IB") Or yazi.StartsWith("QB") Then
            ' Byte addresses reject an empty type, Bool, Floating, Date and Time Of Day. Several
            ' of these Ifs can fire, but each one writes the same text.
            If DataGridView1.Rows(i).Cells(2).Value = "" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
            If DataGridView1.Rows(i).Cells(2).Value = "Bool" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
            If DataGridView1.Rows(i).Cells(2).Value = "Floating" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
            If DataGridView1.Rows(i).Cells(2).Value = "Date" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
            If DataGridView1.Rows(i).Cells(2).Value = "Time Of Day" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
            Exit Sub

        ElseIf yazi.StartsWith("FW") Or yazi.StartsWith("IW") Or yazi.StartsWith("QW") Then
            ' Word addresses reject the same types as bytes except Date.
            If DataGridView1.Rows(i).Cells(2).Value = "" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
            If DataGridView1.Rows(i).Cells(2).Value = "Bool" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
            If DataGridView1.Rows(i).Cells(2).Value = "Floating" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
            If DataGridView1.Rows(i).Cells(2).Value = "Time Of Day" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
            Exit Sub

        ElseIf yazi.StartsWith("FD") Or yazi.StartsWith("ID") Or yazi.StartsWith("QD") Then
            ' Double-word addresses reject only an empty type, Bool and Date, so Floating and Time
            ' Of Day are allowed here.
            If DataGridView1.Rows(i).Cells(2).Value = "" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
            If DataGridView1.Rows(i).Cells(2).Value = "Bool" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
            If DataGridView1.Rows(i).Cells(2).Value = "Date" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
            Exit Sub

        ElseIf yazi.StartsWith("F ") Or yazi.StartsWith("I ") Or yazi.StartsWith("Q ") Or yazi.StartsWith("T ") Or yazi.StartsWith("C ") Then
            ' Bit addresses (the letter followed by a space, as AdressDuzelt produces) reject
            ' every type except Bool.
            If DataGridView1.Rows(i).Cells(2).Value = "" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
            If DataGridView1.Rows(i).Cells(2).Value = "UInteger" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
            If DataGridView1.Rows(i).Cells(2).Value = "SInteger" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
            If DataGridView1.Rows(i).Cells(2).Value = "Floating" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
            If DataGridView1.Rows(i).Cells(2).Value = "Date" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
            If DataGridView1.Rows(i).Cells(2).Value = "Time Of Day" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
            Exit Sub

        ElseIf yazi.StartsWith("D") Then
            ' D addresses are split on "." and the first letter of the second segment selects the
            ' width. For example, "D5.W10" gives "W" and is checked with the word rules, and
            ' "D1.X2.3" gives "X" and is checked with the bit rules.
            Dim bol() As String = Split(yazi, ".")
            If bol(1).StartsWith("B") Then
                If DataGridView1.Rows(i).Cells(2).Value = "" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
                If DataGridView1.Rows(i).Cells(2).Value = "Bool" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
                If DataGridView1.Rows(i).Cells(2).Value = "Floating" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
                If DataGridView1.Rows(i).Cells(2).Value = "Date" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
                If DataGridView1.Rows(i).Cells(2).Value = "Time Of Day" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
                Exit Sub
            ElseIf bol(1).StartsWith("W") Then
                If DataGridView1.Rows(i).Cells(2).Value = "" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
                If DataGridView1.Rows(i).Cells(2).Value = "Bool" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
                If DataGridView1.Rows(i).Cells(2).Value = "Floating" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
                If DataGridView1.Rows(i).Cells(2).Value = "Time Of Day" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
                Exit Sub
            ElseIf bol(1).StartsWith("D") Then
                If DataGridView1.Rows(i).Cells(2).Value = "" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
                If DataGridView1.Rows(i).Cells(2).Value = "Bool" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
                If DataGridView1.Rows(i).Cells(2).Value = "Date" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
                Exit Sub
            ElseIf bol(1).StartsWith("X") Then
                If DataGridView1.Rows(i).Cells(2).Value = "" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
                If DataGridView1.Rows(i).Cells(2).Value = "UInteger" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
                If DataGridView1.Rows(i).Cells(2).Value = "SInteger" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
                If DataGridView1.Rows(i).Cells(2).Value = "Floating" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
                If DataGridView1.Rows(i).Cells(2).Value = "Date" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
                If DataGridView1.Rows(i).Cells(2).Value = "Time Of Day" Then DataGridView1.Rows(i).Cells(2).ErrorText = mesaj(83)
                Exit Sub
            End If
        End If

' Reached either by On Error or by falling through with no matching prefix or data-block letter.
ChkError:

        DataGridView1.Rows(i).Cells(0).ErrorText = mesaj(84)

    End Sub
    ''' <summary>
    ''' Returns the type to use for row index (a string converted to a row number). An explicit type
    ''' in column 2 wins. Otherwise byte, word and double-word addresses default to "UInteger" and
    ''' bit addresses default to "Bool", and "" is returned when no form matches.
    ''' </summary>
    Public Function Type_Getir(ByVal index As String)
        If DataGridView1.Rows(index).Cells(2).Value <> "" Then Return DataGridView1.Rows(index).Cells(2).Value

        Dim okunan As String = DataGridView1.Rows(index).Cells(0).Value
        If okunan.StartsWith("FB") Or okunan.StartsWith("IB") Or okunan.StartsWith("QB") Then Return "UInteger"
        If okunan.StartsWith("FW") Or okunan.StartsWith("IW") Or okunan.StartsWith("QW") Then Return "UInteger"
        If okunan.StartsWith("FD") Or okunan.StartsWith("ID") Or okunan.StartsWith("QD") Then Return "UInteger"
        If okunan.StartsWith("F ") Or okunan.StartsWith("I ") Or okunan.StartsWith("Q ") Or okunan.StartsWith("T ") Or okunan.StartsWith("C ") Then Return "Bool"

        ' For data-block addresses the letter after the first dot decides the type. For example,
        ' "D2.B7" gives UInteger and "D2.X7.1" gives Bool.
        If okunan.StartsWith("D") Then
            Dim bol() As String = Split(okunan, ".")
            If bol(1).StartsWith("B") Then Return "UInteger"
            If bol(1).StartsWith("W") Then Return "UInteger"
            If bol(1).StartsWith("D") Then Return "UInteger"
            If bol(1).StartsWith("X") Then Return "Bool"
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Normalizes a typed address and returns the canonical text, or "" when it is rejected. Commas
    ''' become dots, spaces are dropped, letters are upper-cased, and "İ"/"i" become "I". The result
    ''' is then checked against the address families F/I/Q, D, T/C, PWM/PID/RCV and SEND. A runtime
    ''' error, or a prefix outside these families, ends at AdressError and returns "".
    ''' </summary>
    Public Function AdressDuzelt(ByVal str_ilk As String)

        Dim alisveris As String = ""
        If str_ilk = "" Then
            Return ""
        End If
        On Error GoTo AdressError
        Dim k As Integer
        For k = 1 To str_ilk.Length
            ' Changing the comma in str_ilk before the space test means the copied character is
            ' already a dot, so "i0,3" becomes "I0.3".
            If Mid$(str_ilk, k, 1) = "," Then Mid$(str_ilk, k, 1) = "."
            If Mid$(str_ilk, k, 1) = " " Then
            Else
                alisveris = alisveris & Convert.ToChar(Mid$(str_ilk, k, 1)).ToString.ToUpper


            End If

            ' Overwrites the last appended character so that dotted and plain i always end up as
            ' ASCII "I". A skipped space never matches here.
            If Mid$(str_ilk, k, 1) = "İ" Or Mid$(str_ilk, k, 1) = "i" Then Mid(alisveris, alisveris.Length, 1) = "I"

        Next
        ' Within F/I/Q a second letter of B, W or D means a byte, word or double-word address.
        ' Anything else is treated as a bit address of the form byte.bit.
        If alisveris.StartsWith("F") Or alisveris.StartsWith("I") Or alisveris.StartsWith("Q") Then

            '>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>> B VEYA W VEYA D DEĞERİ VEYA SONRASI SAYIYSA
            If Mid(alisveris, 2, 1) = "B" Or Mid(alisveris, 2, 1) = "W" Or Mid(alisveris, 2, 1) = "D" Then
                ' The rest must be numeric, and the loop then rejects any dot or comma, so "IB1.5"
                ' returns "".
                If IsNumeric(Mid$(alisveris, 3, alisveris.Length - 2)) Then
                    Dim i As Integer
                    For i = 3 To alisveris.Length
                        If Mid(alisveris, i, 1) = "," Or Mid(alisveris, i, 1) = "." Then
                            Return ""
                        End If
                    Next
                    ' A space is inserted after the two letters. For example, "IB12" becomes "IB
                    ' 12".
                    alisveris = Mid$(alisveris, 1, 2) & " " & Mid$(alisveris, 3, alisveris.Length - 2)

                    If Mid(alisveris, 2, 1) = "B" Then
                        ' The number after the space is compared numerically. The limits are B up
                        ' to 1023, W up to 1022 and D up to 1020, the same limits used in the
                        ' data-block checks. A value out of range falls to the Return "" below.
                        If Mid(alisveris, 4, alisveris.Length - 3) < 1024 Then Return alisveris
                    End If
                    If Mid(alisveris, 2, 1) = "W" Then
                        If Mid(alisveris, 4, alisveris.Length - 3) < 1023 Then Return alisveris
                    End If
                    If Mid(alisveris, 2, 1) = "D" Then
                        If Mid(alisveris, 4, alisveris.Length - 3) < 1021 Then Return alisveris
                    End If
                End If
            Else

                '>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>> B YOK
                alisveris = Mid$(alisveris, 1, 1) & " " & Mid$(alisveris, 2, alisveris.Length - 1)

                ' For example, "I0.3" becomes "I 0.3", which splits into "0" and "3". The byte
                ' part must be 0–1023 and the bit part 0–7. "I0" has no dot and is rejected.
                Dim bol() As String = Split(alisveris, " ")
                If bol.Length <> 2 Then Return ""
                Dim bol2() As String = Split(bol(1), ".")
                If bol2.Length <> 2 Then Return ""
                If IsNumeric(bol2(0)) = False Then Return ""
                If IsNumeric(bol2(1)) = False Then Return ""
                If bol2(0) < 0 Or bol2(0) > 1023 Then Return ""
                If bol2(1) < 0 Or bol2(1) > 7 Then Return ""
                Return alisveris


            End If
            Return ""
            '>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>> D
        ElseIf alisveris.StartsWith("D") Then
            ' Data-block form is D<block>.<letter><offset>[.<bit>]. For example, "d5.w10" becomes
            ' "D5.W10", with block 5 in 0–255 and word offset 10 no more than 1022.
            Dim sonraki_temp = Split(alisveris, ".")
            Dim has As String = Mid(sonraki_temp(0), 2, sonraki_temp(0).Length - 1)

            '>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>> NOKTALAR DOLU OLDUĞUNDAN İNDİSLER KONTROL EDİLİYOR
            If IsNumeric(Mid(sonraki_temp(0), 2, sonraki_temp(0).Length - 1)) = False Then Return ""
            ' The block number must lie between 0 and 255. If there is no dot, sonraki_temp(1)
            ' does not exist and the error path returns "".
            If Mid(sonraki_temp(0), 2, sonraki_temp(0).Length - 1) < 0 Or Mid(sonraki_temp(0), 2, sonraki_temp(0).Length - 1) > 255 Then Return ""
            If IsNumeric(Mid(sonraki_temp(1), 2, sonraki_temp(1).Length - 1)) = False Then Return ""

            Select Case Mid$(sonraki_temp(1), 1, 1)
                Case "X"
                    ' An X address needs a third segment holding a bit from 0 to 7. For example,
                    ' "D1.X2.8" is rejected.
                    If IsNumeric(sonraki_temp(2)) = False Then Return ""
                    If sonraki_temp(2) < 0 Or sonraki_temp(2) > 7 Then Return ""
                Case "B"
                    If Mid(sonraki_temp(1), 2, sonraki_temp(1).Length - 1) < 0 Or Mid(sonraki_temp(1), 2, sonraki_temp(1).Length - 1) > 1023 Then Return ""
                Case "W"
                    If Mid(sonraki_temp(1), 2, sonraki_temp(1).Length - 1) < 0 Or Mid(sonraki_temp(1), 2, sonraki_temp(1).Length - 1) > 1022 Then Return ""
                Case "D"
                    If Mid(sonraki_temp(1), 2, sonraki_temp(1).Length - 1) < 0 Or Mid(sonraki_temp(1), 2, sonraki_temp(1).Length - 1) > 1020 Then Return ""
                Case Else
                    Return ""
            End Select
            ' The address is rebuilt from its segments, and only the first three are used.
            If sonraki_temp.Length > 2 Then
                alisveris = sonraki_temp(0) & "." & sonraki_temp(1) & "." & sonraki_temp(2)
            Else
                alisveris = sonraki_temp(0) & "." & sonraki_temp(1)
            End If
            Return alisveris
            '>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>> T VEYA C
        ElseIf alisveris.StartsWith("T") Or alisveris.StartsWith("C") Then
            ' The space after T or C is added when it is missing, so "T5" becomes "T 5". A bare
            ' "T" becomes "T " and fails the numeric test, returning "".
            If Mid(alisveris, 2, 1) <> " " Then
                alisveris = Mid$(alisveris, 1, 1) & " " & Mid$(alisveris, 2, alisveris.Length - 1)
            End If
            Dim bol() As String = Split(alisveris, " ")
            '>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>> B YOK
            If bol.Length > 2 Then Return ""
            If IsNumeric(bol(1)) = False Then Return ""
            Return alisveris
            '>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>> PID
        ElseIf alisveris.StartsWith("PWM") Or alisveris.StartsWith("PID") Or alisveris.StartsWith("RCV") Then
            ' The three-letter prefixes follow the same pattern as T/C. For example, "PID3"
            ' becomes "PID 3".
            If Mid(alisveris, 4, 1) <> " " Then
                alisveris = Mid$(alisveris, 1, 3) & " " & Mid$(alisveris, 4, alisveris.Length - 1)
            End If
            Dim bol() As String = Split(alisveris, " ")
            '>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>> B YOK
            If bol.Length > 2 Then Return ""
            If IsNumeric(bol(1)) = False Then Return ""
            Return alisveris
            '>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>> SEND
        ElseIf alisveris.StartsWith("SEND") Then
            ' SEND works the same way with a four-letter prefix. For example, "SEND2" becomes
            ' "SEND 2".
            If Mid(alisveris, 5, 1) <> " " Then
                alisveris = Mid$(alisveris, 1, 4) & " " & Mid$(alisveris, 5, alisveris.Length - 1)
            End If
            Dim bol() As String = Split(alisveris, " ")
            '>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>> B YOK
            If bol.Length > 2 Then Return ""
            If IsNumeric(bol(1)) = False Then Return ""
            Return alisveris

        End If

AdressError: Return ""

    End Function
    ''' <summary>
    ''' The order matters here. Rows must be saved under the old last_node before last_node is
    ''' updated; otherwise they would be stored under the new node's name. A negative last_node
    ''' means there is nothing to save yet.
    ''' </summary>
    Private Sub TreeView3_AfterSelect(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView3.AfterSelect
        If last_node >= 0 Then
            status_götür()
        End If
        last_node = TreeView3.SelectedNode.Index
        status_getir()
    End Sub
    ''' <summary>
    ''' Replaces all rows stored in DataGridView9 for the node at last_node with the current
    ''' contents of DataGridView1.
    ''' </summary>
    Private Sub status_götür()
        If last_node < 0 Then Exit Sub
        Dim i, sayi As Integer
        ' The array has one more slot than there are rows, so it can hold every matching index.
        Dim silinecek(DataGridView9.RowCount) As Integer
        For i = 0 To DataGridView9.RowCount - 1
            If TreeView3.Nodes(last_node).Name = DataGridView9.Rows(i).Cells(0).Value Then
                silinecek(sayi) = i
                sayi += 1
            End If
        Next
        ' sayi becomes the last used slot, or -1 when nothing matched, in which case the removal
        ' loop does not run.
        sayi -= 1

        For i = 0 To sayi

            ' Rows are removed from the highest index down, so the indices still waiting in
            ' silinecek stay valid. For example, with matches 2 and 5, row 5 is removed before row
            ' 2.
            DataGridView9.Rows.Remove(DataGridView9.Rows(silinecek(sayi - i)))
        Next
        Dim hk As Integer
        ' When AllowUserToAddRows is set, the last grid row is the empty new-row placeholder, so
        ' the copy stops one row earlier.
        If DataGridView1.AllowUserToAddRows = True Then hk = 2 Else hk = 1
        For i = 0 To DataGridView1.RowCount - hk
            DataGridView9.Rows.Add()
            sayi = DataGridView9.RowCount - 1
            ' Column mapping: store column 0 holds the node name, and store columns 1–5 hold grid
            ' columns 0–4. The address and type error texts are kept as well, so the marks survive
            ' a node switch.
            DataGridView9.Rows(sayi).Cells(0).Value = TreeView3.Nodes(last_node).Name
            DataGridView9.Rows(sayi).Cells(1).Value = DataGridView1.Rows(i).Cells(0).Value
            DataGridView9.Rows(sayi).Cells(2).Value = DataGridView1.Rows(i).Cells(1).Value
            DataGridView9.Rows(sayi).Cells(3).Value = DataGridView1.Rows(i).Cells(2).Value
            DataGridView9.Rows(sayi).Cells(4).Value = DataGridView1.Rows(i).Cells(3).Value
            DataGridView9.Rows(sayi).Cells(5).Value = DataGridView1.Rows(i).Cells(4).Value
            DataGridView9.Rows(sayi).Cells(1).ErrorText = DataGridView1.Rows(i).Cells(0).ErrorText
            DataGridView9.Rows(sayi).Cells(3).ErrorText = DataGridView1.Rows(i).Cells(2).ErrorText
        Next

    End Sub
    ''' <summary>
    ''' Reloads DataGridView1 with the rows stored in DataGridView9 for the selected node.
    ''' </summary>
    Private Sub status_getir()

        Try
            ' If there is no selected node, reading Index throws. The handler then selects the
            ' first node, or exits when the tree is empty.
            If TreeView3.SelectedNode.Index = -1 Then Exit Sub
        Catch ex As Exception
            If TreeView3.Nodes.Count > 0 Then
                TreeView3.SelectedNode = TreeView3.Nodes(0)
            Else
                Exit Sub
            End If

        End Try

        Dim i, sayi As Integer
        ' The grid is cleared before reloading so that rows from the previous node do not remain.
        DataGridView1.Rows.Clear()
        Dim hk As Integer
        If DataGridView1.AllowUserToAddRows = True Then hk = 2 Else hk = 1

        For i = 0 To DataGridView9.RowCount - 1

            If TreeView3.SelectedNode.Name = DataGridView9.Rows(i).Cells(0).Value Then
                DataGridView1.Rows.Add()
                ' After Add, the new row sits just above the placeholder when AllowUserToAddRows
                ' is set. For example, one placeholder row becomes two rows after Add, and sayi =
                ' 2 - 2 = 0.
                sayi = DataGridView1.RowCount - hk
                DataGridView1.Rows(sayi).Cells(0).Value = DataGridView9.Rows(i).Cells(1).Value
                ' Column 1 is rebuilt from the address through symbol_getir and is not read back
                ' from store column 2.
                DataGridView1.Rows(sayi).Cells(1).Value = symbol_getir(DataGridView1.Rows(sayi).Cells(0).Value)
                DataGridView1.Rows(sayi).Cells(2).Value = DataGridView9.Rows(i).Cells(3).Value
                DataGridView1.Rows(sayi).Cells(3).Value = DataGridView9.Rows(i).Cells(4).Value
                DataGridView1.Rows(sayi).Cells(4).Value = DataGridView9.Rows(i).Cells(5).Value

                DataGridView1.Rows(sayi).Cells(0).ErrorText = DataGridView9.Rows(i).Cells(1).ErrorText
                DataGridView1.Rows(sayi).Cells(2).ErrorText = DataGridView9.Rows(i).Cells(3).ErrorText


            End If

        Next

    End Sub




#End Region

End Class
