' Draws status images for two kinds of grid cells: a function-block call and a return-network box.
' Both read the shared row_ and col_ position, and the block call also reads the tag_ fields. The
' block call creates a new 150-pixel-wide bitmap and resolves each parameter's value through
' BitValGetir or USigned_val_getir, chosen from a type list cached in the source cell's Tag. It
' then stores the bitmap in DataGridView4. The return box repaints the bitmap already in that
' DataGridView4 cell, so one must be placed there first. In both, aktif selects the styling: 0
' passive, 1 two layered pens, 2 positive.
Partial Public Class AnaSayfa
    Inherits Form

    ''' <summary>
    ''' Any runtime error, such as a Tag type list shorter than the number of filled tag_ fields,
    ''' jumps to hata. The picture is then abandoned and the grid cell keeps its previous image.
    ''' </summary>
    Private Sub CALL_FB_status(ByVal aktif As Byte)

        On Error GoTo hata
        Dim gr As Graphics = Nothing
        Dim x As Bitmap
        Dim yüks As Integer = GetRowHeight(row_)
        Dim arg() As String = Split(DataGridView5.Rows(row_).Cells(col_).Value, ";")
        ' The box grows 13 pixels per parameter beyond two. For example, prmSay = 5 gives 61 + 3 *
        ' 13 = 100, and prmSay of 0 to 2 keeps 61.
        Dim idx As Integer = GetFbIndex(tag_1), prmSay As Integer = GetFbPrmCount(idx), height As Integer
        If prmSay > 2 Then height = 61 + (prmSay - 2) * 13 Else height = 61

        x = New Bitmap(150, yüks)
        gr = Graphics.FromImage(x)
        ' The background is cleared first so that every later line and string is drawn over
        ' renk_duvar rather than over the blank bitmap.
        gr.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, yüks))

        ' Only the first column gets a two-pixel left rail. It is lime when the cell is active at
        ' all (aktif 1 or 2) and light gray when passive.
        If col_ = 0 Then
            If aktif > 0 Then
                gr.DrawLine(Pens.Lime, 0, 0, 0, yüks - 1)
                gr.DrawLine(Pens.Lime, 1, 0, 1, yüks - 1)
            Else
                gr.DrawLine(Pens.LightGray, 0, 0, 0, yüks - 1)
                gr.DrawLine(Pens.LightGray, 1, 0, 1, yüks - 1)
            End If
        End If

        gr.DrawString(symbol_getir("FB " & tag_1 & " (Block)"), New Font("Arial", 8), New SolidBrush(Color.Green), 43, 20)

        ' The parameter type list is built once and cached in the source cell's Tag. Later redraws
        ' skip the TreeView search. The block name is the second ';'-separated field of the cell
        ' value.
        If DataGridView5.Rows(row_).Cells(col_).Tag = "" Then
            For i As Integer = 0 To TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1
                If TreeView1.Nodes(0).Nodes(5).Nodes(i).Text.StartsWith("FB " & arg(1) & " '") Then
                    For k As Integer = 0 To TreeView1.Nodes(0).Nodes(5).Nodes(i).Nodes.Count - 1
                        Dim arg_(-1) As String
                        ' A child node's text is cut at the first space, then at the first dot.
                        ' The part after the dot becomes one type code. For example, "P.X rest"
                        ' yields "X". A node text without a dot raises an error and goes to hata.
                        arg_ = Split(TreeView1.Nodes(0).Nodes(5).Nodes(i).Nodes(k).Text, " ")
                        arg_ = Split(arg_(0), ".")
                        DataGridView5.Rows(row_).Cells(col_).Tag &= arg_(1) & ";"
                    Next
                End If
            Next
        End If

        ' Type codes line up by position with tag_2 to tag_9. Index 0 belongs to tag_2, index 7 to
        ' tag_9, and the trailing ';' leaves one empty final entry.
        Dim argCplst() As String = Split(DataGridView5.Rows(row_).Cells(col_).Tag, ";")
        Dim pr_val_1 As String = "" : Dim pr_val_2 As String = "" : Dim pr_val_3 As String = "" : Dim pr_val_4 As String = ""
        Dim pr_val_5 As String = "" : Dim pr_val_6 As String = "" : Dim pr_val_7 As String = "" : Dim pr_val_8 As String = ""

        ' Each filled tag_ field takes one 13-pixel row starting at y = 38. Its symbol is drawn in
        ' gray at x = 0, and its value is drawn later at x = 41 inside the box. Type code "X"
        ' reads the operand as a bit; any other code reads it as an unsigned value.
        If tag_2 <> "" Then
            If argCplst(0) = "X" Then
                pr_val_1 = BitValGetir(tag_2)
            Else
                pr_val_1 = USigned_val_getir(tag_2)
            End If
            gr.DrawString(GetFbPrmSymbol(idx, 0), New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        End If
        If tag_3 <> "" Then
            If argCplst(1) = "X" Then
                pr_val_2 = BitValGetir(tag_3)
            Else
                pr_val_2 = USigned_val_getir(tag_3)
            End If
            gr.DrawString(GetFbPrmSymbol(idx, 1), New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        End If
        If tag_4 <> "" Then
            If argCplst(2) = "X" Then
                pr_val_3 = BitValGetir(tag_4)
            Else
                pr_val_3 = USigned_val_getir(tag_4)
            End If
            gr.DrawString(GetFbPrmSymbol(idx, 2), New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)
        End If
        If tag_5 <> "" Then
            If argCplst(3) = "X" Then
                pr_val_4 = BitValGetir(tag_5)
            Else
                pr_val_4 = USigned_val_getir(tag_5)
            End If
            gr.DrawString(GetFbPrmSymbol(idx, 3), New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 77)
        End If
        If tag_6 <> "" Then
            If argCplst(4) = "X" Then
                pr_val_5 = BitValGetir(tag_6)
            Else
                pr_val_5 = USigned_val_getir(tag_6)
            End If
            gr.DrawString(GetFbPrmSymbol(idx, 4), New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 90)
        End If
        If tag_7 <> "" Then
            If argCplst(5) = "X" Then
                pr_val_6 = BitValGetir(tag_7)
            Else
                pr_val_6 = USigned_val_getir(tag_7)
            End If
            gr.DrawString(GetFbPrmSymbol(idx, 5), New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 103)
        End If
        If tag_8 <> "" Then
            If argCplst(6) = "X" Then
                pr_val_7 = BitValGetir(tag_8)
            Else
                pr_val_7 = USigned_val_getir(tag_8)
            End If
            gr.DrawString(GetFbPrmSymbol(idx, 6), New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 116)
        End If
        If tag_9 <> "" Then
            If argCplst(7) = "X" Then
                pr_val_8 = BitValGetir(tag_9)
            Else
                pr_val_8 = USigned_val_getir(tag_9)
            End If
            gr.DrawString(GetFbPrmSymbol(idx, 7), New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 129)
        End If


        ' The three cases differ only in pens and in the title colour. The parameter values use
        ' Renk_yazı in all of them. An aktif above 2 draws no box or title but still stores the
        ' bitmap.
        Select Case aktif
            Case 0

                gr.DrawLine(aktif_pasif, 0, 37, 40, 37)
                gr.DrawLine(aktif_pasif, 112, 37, 150, 37)
                gr.DrawRectangle(aktif_pasif, 41, 6, 70, height)

                gr.DrawString("FB", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)
                gr.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.LightGray), 75, 6)
                If tag_2 <> "" Then gr.DrawString(pr_val_1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                If tag_3 <> "" Then gr.DrawString(pr_val_2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                If tag_4 <> "" Then gr.DrawString(pr_val_3, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
                If tag_5 <> "" Then gr.DrawString(pr_val_4, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 77)
                If tag_6 <> "" Then gr.DrawString(pr_val_5, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 90)
                If tag_7 <> "" Then gr.DrawString(pr_val_6, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 103)
                If tag_8 <> "" Then gr.DrawString(pr_val_7, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 116)
                If tag_9 <> "" Then gr.DrawString(pr_val_8, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 129)

            Case 1

                ' Two pens are drawn over the same coordinates, so the second is layered on top of
                ' the first.
                gr.DrawLine(aktif_olumsuz1, 0, 37, 40, 37)
                gr.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                gr.DrawLine(aktif_olumsuz1, 112, 37, 150, 37)
                gr.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)

                gr.DrawRectangle(aktif_olumsuz1, 41, 6, 70, height)
                gr.DrawRectangle(aktif_olumsuz2, 41, 6, 70, height)

                gr.DrawString("FB", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
                gr.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.Black), 75, 6)
                If tag_2 <> "" Then gr.DrawString(pr_val_1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                If tag_3 <> "" Then gr.DrawString(pr_val_2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                If tag_4 <> "" Then gr.DrawString(pr_val_3, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
                If tag_5 <> "" Then gr.DrawString(pr_val_4, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 77)
                If tag_6 <> "" Then gr.DrawString(pr_val_5, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 90)
                If tag_7 <> "" Then gr.DrawString(pr_val_6, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 103)
                If tag_8 <> "" Then gr.DrawString(pr_val_7, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 116)
                If tag_9 <> "" Then gr.DrawString(pr_val_8, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 129)

            Case 2

                gr.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                gr.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                gr.DrawRectangle(aktif_olumlu, 41, 6, 70, height)

                gr.DrawString("FB", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
                gr.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.Lime), 75, 6)

                If tag_2 <> "" Then gr.DrawString(pr_val_1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                If tag_3 <> "" Then gr.DrawString(pr_val_2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                If tag_4 <> "" Then gr.DrawString(pr_val_3, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
                If tag_5 <> "" Then gr.DrawString(pr_val_4, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 77)
                If tag_6 <> "" Then gr.DrawString(pr_val_5, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 90)
                If tag_7 <> "" Then gr.DrawString(pr_val_6, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 103)
                If tag_8 <> "" Then gr.DrawString(pr_val_7, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 116)
                If tag_9 <> "" Then gr.DrawString(pr_val_8, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 129)

        End Select
        ' When the cell is the one recorded in bl_blok_r and bl_blok_c, the finished bitmap is
        ' thrown away and the grid is left unchanged.
        gr.Dispose()
        If bl_blok_r = row_ And bl_blok_c = col_ Then x.Dispose() : Exit Sub
        ' The grid cell takes ownership of the new bitmap. RET_NT_status later draws straight onto
        ' whatever bitmap sits in such a cell.
        DataGridView4.Rows(row_).Cells(col_).Value = x
        Exit Sub
' Only the Graphics object is released here. The sub ends without touching the grid.
hata:
        If gr IsNot Nothing Then gr.Dispose()
    End Sub
    ''' <summary>
    ''' Returns 0 for aktif 0 or 2. It returns 1 for aktif 1, for any aktif above 2 (execution falls
    ''' out of the Select into hata) and for any error. The result is an untyped Object.
    ''' </summary>
    Function RET_NT_status(ByVal aktif As Byte)

        On Error GoTo hata
        Dim gr As Graphics = Nothing
        Dim yüks As Integer = GetRowHeight(row_)

        ' No new bitmap is made. If the DataGridView4 cell holds no image, Graphics.FromImage
        ' fails and the function returns 1 without drawing.
        Dim x As Object = DataGridView4.Rows(row_).Cells(col_).Value
        gr = Graphics.FromImage(x)
        ' Only the left 150 pixels, down to the row height, are cleared, matching the width
        ' CALL_FB_status uses.
        gr.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, yüks))

        If col_ = 0 Then
            If aktif > 0 Then
                gr.DrawLine(Pens.Lime, 0, 0, 0, yüks - 1)
                gr.DrawLine(Pens.Lime, 1, 0, 1, yüks - 1)
            Else
                gr.DrawLine(Pens.LightGray, 0, 0, 0, yüks - 1)
                gr.DrawLine(Pens.LightGray, 1, 0, 1, yüks - 1)
            End If
        End If
        ' The return box has a fixed height of 60 pixels. It has no right-hand output line, unlike
        ' the block call.
        Select Case aktif
            Case 0
                gr.DrawLine(aktif_pasif, 0, 37, 40, 37)
                gr.DrawRectangle(aktif_pasif, 41, 6, 70, 60)

                gr.DrawString("RETURN", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)
                gr.DrawString("NETWORK", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 26)
                gr.Dispose()
                Return 0

            Case 1
                gr.DrawLine(aktif_olumsuz1, 0, 37, 40, 37)
                gr.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)

                gr.DrawRectangle(aktif_olumsuz1, 41, 6, 70, 60)
                gr.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 60)

                gr.DrawString("RETURN", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
                gr.DrawString("NETWORK", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 26)
                gr.Dispose()
                Return 1

            Case 2

                gr.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                gr.DrawRectangle(aktif_olumlu, 41, 6, 70, 60)

                gr.DrawString("RETURN", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
                gr.DrawString("NETWORK", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 26)

                ' Once a return is active, activity is cleared for every later cell of the 16 x 16
                ' aktif_kayıt grid. For example, row_ = 3 and col_ = 10 zero (3,11) to (3,15) and
                ' all of rows 4 to 15.
                For i As Integer = col_ + 1 To 15
                    aktif_kayıt(row_, i) = Byte.MinValue
                Next
                For j As Integer = row_ + 1 To 15
                    For k As Integer = 0 To 15
                        aktif_kayıt(j, k) = Byte.MinValue
                    Next
                Next
                gr.Dispose()
                Return 0
        End Select
' Execution also reaches this label when aktif matches no case, so gr is disposed on that path
' too.
hata:
        If gr IsNot Nothing Then gr.Dispose()
        RET_NT_status = 1
    End Function
End Class
