' Draws the status picture for one cell of DataGridView4, with one method per element kind:
' FILE_SIZE, JUMP and the PB call. None of them takes the target cell or its data as arguments.
' Each reads the form fields row_, col_ and tag_1 to tag_4, so these must be set before the call.
' Each paints a 150-pixel-wide image as tall as GetRowHeight(row_) over a renk_duvar background.
' The aktif argument selects the look: 0 uses aktif_pasif and light gray text, 1 uses the
' aktif_olumsuz pens and black text, and 2 uses aktif_olumlu and lime text.
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    Private Sub FILE_SIZE_status(ByVal aktif As Byte)

        ' Any failure jumps to hata, which only disposes the Graphics, so a failed draw leaves the
        ' cell's previous value in place.
        On Error GoTo hata

        Dim rowh As Integer = GetRowHeight(row_)
        Dim image As New Bitmap(150, rowh)
        Dim write As Graphics = Graphics.FromImage(image)
        write.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, rowh))
        ' Only cells in the first column get a two-pixel left edge, lime when aktif is above zero
        ' and light gray otherwise.
        If col_ = 0 Then
            If aktif > 0 Then
                write.DrawLine(Pens.Lime, 0, 0, 0, rowh - 1)
                write.DrawLine(Pens.Lime, 1, 0, 1, rowh - 1)
            Else
                write.DrawLine(Pens.LightGray, 0, 0, 0, rowh - 1)
                write.DrawLine(Pens.LightGray, 1, 0, 1, rowh - 1)
            End If
        End If
        ' tag_2 is shown through USigned_val_getir, while tag_3 and tag_4 are read as single bits
        ' through BitValGetir.
        Dim id As String = USigned_val_getir(tag_2)
        Dim done As Boolean = BitValGetir(tag_3)
        Dim err As Boolean = BitValGetir(tag_4)
        write.DrawString("ID", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 22)
        write.DrawString("Size", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 38)
        write.DrawString("Done", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 51)
        write.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 64)
        ' Values of aktif above 2 match no case, so the cell gets only the background and the gray
        ' captions.
        Select Case aktif
            Case 0
                write.DrawLine(aktif_pasif, 0, 37, 40, 37)
                write.DrawRectangle(aktif_pasif, 41, 6, 70, 73)
                write.DrawLine(aktif_pasif, 112, 37, 150, 37)
                write.DrawString("FILE_SIZE", New Font("Arial", 9), New SolidBrush(Color.LightGray), 43, 6)
                write.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Crimson), 41, 22)
                ' Label_en acts as a text measure. Its width after taking the text sets the x
                ' position, so each value ends at x 112, the right edge of the box (41 + 70 =
                ' 111). For example, a reported width of 30 places the text at x 82.
                Label_en.Text = id
                Dim lefT2 As Integer = 112 - Label_en.Width

                write.DrawString(id, New Font("Arial", 8), New SolidBrush(Renk_yazı), lefT2, 38)
                ' Assigning the Boolean to Text and drawing it shows "True" or "False".
                Label_en.Text = done
                lefT2 = 112 - Label_en.Width
                write.DrawString(done, New Font("Arial", 8), New SolidBrush(Renk_yazı), lefT2, 51)
                Label_en.Text = err
                lefT2 = 112 - Label_en.Width
                write.DrawString(err, New Font("Arial", 8), New SolidBrush(Renk_yazı), lefT2, 64)
            Case 1
                write.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                write.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 73)
                write.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                write.DrawString("FILE_SIZE", New Font("Arial", 9), New SolidBrush(Color.Black), 43, 6)
                write.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Crimson), 41, 22)

                Label_en.Text = id
                Dim lefT2 As Integer = 112 - Label_en.Width

                write.DrawString(id, New Font("Arial", 8), New SolidBrush(Renk_yazı), lefT2, 38)
                Label_en.Text = done
                lefT2 = 112 - Label_en.Width
                write.DrawString(done, New Font("Arial", 8), New SolidBrush(Renk_yazı), lefT2, 51)
                Label_en.Text = err
                lefT2 = 112 - Label_en.Width
                write.DrawString(err, New Font("Arial", 8), New SolidBrush(Renk_yazı), lefT2, 64)
            Case 2
                write.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                write.DrawRectangle(aktif_olumlu, 41, 6, 70, 73)
                write.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                write.DrawString("FILE_SIZE", New Font("Arial", 9), New SolidBrush(Color.Lime), 43, 6)
                write.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Crimson), 41, 22)

                Label_en.Text = id
                Dim lefT2 As Integer = 112 - Label_en.Width

                write.DrawString(id, New Font("Arial", 8), New SolidBrush(Renk_yazı), lefT2, 38)
                Label_en.Text = done
                lefT2 = 112 - Label_en.Width
                write.DrawString(done, New Font("Arial", 8), New SolidBrush(Renk_yazı), lefT2, 51)
                Label_en.Text = err
                lefT2 = 112 - Label_en.Width
                write.DrawString(err, New Font("Arial", 8), New SolidBrush(Renk_yazı), lefT2, 64)
        End Select
        ' When the current cell matches bl_blok_r and bl_blok_c, the new image is not stored and
        ' the cell keeps its old picture. Both comparisons are always evaluated because And does
        ' not short-circuit.
        If bl_blok_r = row_ And bl_blok_c = col_ Then
        Else
            DataGridView4.Rows(row_).Cells(col_).Value = image
        End If
' The normal path also falls through to this label, so the Graphics is disposed on success and on
' error. The IsNot Nothing test covers a failure that happens before the Graphics exists.
hata:
        If write IsNot Nothing Then write.Dispose()
    End Sub
    ''' <summary>
    ''' Unlike FILE_SIZE_status, this method has no error trap and no check against the bl_blok
    ''' position. It always writes its image to the cell.
    ''' </summary>
    Private Sub JUMP_status(ByVal aktif As Byte)

        Dim rowh As Integer = GetRowHeight(row_)
        Dim image As New Bitmap(150, rowh)
        Dim write As Graphics = Graphics.FromImage(image)
        write.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, rowh))
        If col_ = 0 Then
            If aktif > 0 Then
                write.DrawLine(Pens.Lime, 0, 0, 0, rowh - 1)
                write.DrawLine(Pens.Lime, 1, 0, 1, rowh - 1)
            Else
                write.DrawLine(Pens.LightGray, 0, 0, 0, rowh - 1)
                write.DrawLine(Pens.LightGray, 1, 0, 1, rowh - 1)
            End If

        End If

        write.DrawString("Row", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        write.DrawString("Column", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        Select Case aktif
            Case 0
                write.DrawLine(aktif_pasif, 0, 37, 40, 37)

                write.DrawRectangle(aktif_pasif, 41, 6, 70, 60)
                write.DrawString("JUMP", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)
                ' tag_1 and tag_2 are drawn as raw text beside the Row and Column captions, with
                ' no conversion.
                write.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.LightGray), 40, 38)
                write.DrawString(tag_2, New Font("Arial", 8), New SolidBrush(Color.LightGray), 40, 51)

            Case 1
                write.DrawLine(aktif_olumsuz1, 0, 37, 40, 37)
                ' Both negative pens stroke the same path, so aktif_olumsuz2 paints over
                ' aktif_olumsuz1 wherever their widths overlap.
                write.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                write.DrawRectangle(aktif_olumsuz1, 41, 6, 70, 60)
                write.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 60)
                write.DrawString("JUMP", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
                write.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Black), 40, 38)
                write.DrawString(tag_2, New Font("Arial", 8), New SolidBrush(Color.Black), 40, 51)
            Case 2
                write.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                write.DrawRectangle(aktif_olumlu, 41, 6, 70, 60)
                write.DrawString("JUMP", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
                write.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Lime), 40, 38)
                write.DrawString(tag_2, New Font("Arial", 8), New SolidBrush(Color.Lime), 40, 51)
        End Select
        ' Disposing the Graphics before storing the bitmap releases only the drawing surface, and
        ' the Bitmap remains usable as the cell value.
        write.Dispose()
        DataGridView4.Rows(row_).Cells(col_).Value = image
    End Sub
    ''' <summary>
    ''' Instead of creating a new bitmap, this method draws onto the image already stored in the
    ''' cell. It assigns nothing back, so the cell's existing object is changed in place.
    ''' </summary>
    Private Sub CALL_PB_status(ByVal aktif As Byte)

        On Error GoTo HATA

        Dim rowh As Integer = GetRowHeight(row_)


        Dim image As Object
        image = DataGridView4.Rows(row_).Cells(col_).Value
        ' The cell value is declared as Object, so FromImage is bound at run time. If the cell
        ' holds no Image, control jumps to HATA and nothing is drawn.
        Dim write As Graphics = Graphics.FromImage(image)


        ' The fill is always 150 by rowh. If the stored bitmap is smaller, the parts outside it
        ' are clipped.
        write.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, rowh))
        If col_ = 0 Then
            If aktif > 0 Then
                write.DrawLine(Pens.Lime, 0, 0, 0, rowh - 1)
                write.DrawLine(Pens.Lime, 1, 0, 1, rowh - 1)
            Else
                write.DrawLine(Pens.LightGray, 0, 0, 0, rowh - 1)
                write.DrawLine(Pens.LightGray, 1, 0, 1, rowh - 1)
            End If
        End If

        ' The lookup key is built from tag_1. For example, tag_1 = "3" looks up "PB 3 (Block)",
        ' and the result is drawn in green under the title for every aktif value.
        write.DrawString(symbol_getir("PB " & tag_1 & " (Block)"), New Font("Arial", 8), New SolidBrush(Color.Green), 43, 20)


        Select Case aktif
            Case 0
                write.DrawLine(aktif_pasif, 0, 37, 40, 37)
                write.DrawLine(aktif_pasif, 112, 37, 150, 37)
                write.DrawRectangle(aktif_pasif, 41, 6, 70, 60)
                write.DrawString("PB", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)
                ' The number is drawn at x 75, beside the "PB" title inside the box. Like the
                ' title, it takes the color of the current state.
                write.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.LightGray), 75, 6)


            Case 1
                write.DrawLine(aktif_olumsuz1, 0, 37, 40, 37)
                write.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                write.DrawLine(aktif_olumsuz1, 112, 37, 150, 37)
                write.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                write.DrawRectangle(aktif_olumsuz1, 41, 6, 70, 60)
                write.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 60)
                write.DrawString("PB", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
                write.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.Black), 75, 6)
            Case 2
                write.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                write.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                write.DrawRectangle(aktif_olumlu, 41, 6, 70, 60)
                write.DrawString("PB", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
                write.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.Lime), 75, 6)
        End Select
HATA:
    End Sub
End Class
