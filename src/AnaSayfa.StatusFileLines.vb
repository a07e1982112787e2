' Renders a 150-pixel-wide status image for a function block into the DataGridView4 cell at row_
' and col_: REPLACE_F_status for a REPLACE_F block and NumOfLine_status for a NumOfLine block.
' Each method reads its values from the tag_ fields through USigned_val_getir and BitValGetir,
' draws captions, a framed box and the values, then stores the bitmap in the cell. The frame pen
' and title colour follow the aktif argument. Both methods rely on form state that is set before
' the call: row_, col_, the tag_ fields, the pens and colours, and bl_blok_r/bl_blok_c. Label_en
' is borrowed as a text measurer to right-align values, and any run-time error jumps to the
' closing label, where only the Graphics object is released.
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the REPLACE_F block with four unsigned values and two flags. With aktif 0 the frame
    ''' uses aktif_pasif and a light-gray title, with 1 aktif_olumsuz2 and a black title, and with 2
    ''' aktif_olumlu and a lime title. Any other value skips the Select entirely, so only the
    ''' background, edge bar and captions are drawn.
    ''' </summary>
    Private Sub REPLACE_F_status(ByVal aktif As Byte)
        ' Any error jumps to hata and leaves the cell unchanged, including a Bitmap constructor
        ' failure when GetRowHeight returns zero or less. In that case g is still Nothing, because
        ' the error came before FromImage.
        On Error GoTo hata

        Dim g As Graphics
        Dim posX As Integer
        Dim heigth As Integer = GetRowHeight(row_)

        ' The width is fixed at 150, and the height follows the grid row so the image fills the
        ' cell.
        Dim myBitmap As New Bitmap(150, heigth)

        g = Graphics.FromImage(myBitmap)
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, heigth))

        ' Only column 0 gets a two-pixel bar on its left edge, lime when aktif is nonzero and
        ' light gray when it is zero.
        If col_ = 0 Then
            If aktif > 0 Then
                g.DrawLine(Pens.Lime, 0, 0, 0, heigth - 1)
                g.DrawLine(Pens.Lime, 1, 0, 1, heigth - 1)
            Else
                g.DrawLine(Pens.LightGray, 0, 0, 0, heigth - 1)
                g.DrawLine(Pens.LightGray, 1, 0, 1, heigth - 1)
            End If
        End If

        Dim str1 As String = USigned_val_getir(tag_2)
        Dim str2 As String = USigned_val_getir(tag_3)
        Dim str3 As String = USigned_val_getir(tag_4)
        Dim str4 As String = USigned_val_getir(tag_5)
        Dim bl_aktif As Boolean = BitValGetir(tag_6)
        Dim bl_error As Boolean = BitValGetir(tag_7)


        ' The captions sit at x=0, level with the value rows at y 22, 38, 51, 64 and 77. Done and
        ' Error sit at x=111, just right of the frame.
        Dim fntCap As New Font("Arial", 8)
        Dim brCap As New SolidBrush(Color.Gray)
        g.DrawString("ID", fntCap, brCap, 0, 22)
        g.DrawString("Addr.", fntCap, brCap, 0, 22 + 16)
        g.DrawString("Line", fntCap, brCap, 0, 22 + 16 + 13)
        g.DrawString("Index", fntCap, brCap, 0, 22 + 16 + 26)
        g.DrawString("Length", fntCap, brCap, 0, 22 + 16 + 39)
        g.DrawString("Done", fntCap, brCap, 151 - 40, 90)
        g.DrawString("Error", fntCap, brCap, 151 - 40, 103)
        fntCap.Dispose()
        brCap.Dispose()

        Select Case aktif

            Case 0
                'olay kutusu
                g.DrawLine(aktif_pasif, 0, 22 + 15, 40, 22 + 15)
                ' The frame spans x 41..111 and y 6..118, and the two stub lines at y=37 join it
                ' to the left and right cell edges.
                g.DrawRectangle(aktif_pasif, 40 + 1, 6, 70, 112)
                g.DrawLine(aktif_pasif, 112, 22 + 15, 150, 22 + 15)

                '------------Yazılar------------
                g.DrawString("REPLACE_F", New Font("Arial", 8), New SolidBrush(Color.LightGray), 40 + 3, 6)
                g.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Crimson), 40 + 1, 22)
                g.DrawString(str1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 40 + 1, 22 + 16)
                g.DrawString(str2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 40 + 1, 22 + 16 + 13)
                g.DrawString(str3, New Font("Arial", 8), New SolidBrush(Renk_yazı), 40 + 1, 22 + 16 + 26)
                g.DrawString(str4, New Font("Arial", 8), New SolidBrush(Renk_yazı), 40 + 1, 22 + 16 + 39)

                ' Label_en works as a measuring tool: once its text is set, the Width it reports
                ' right-aligns the flag so it ends at x=112, next to the frame's right edge. For a
                ' width of 30, posX is 152-40-30 = 82. The Boolean is drawn as its string form,
                ' True or False.
                Label_en.Text = bl_aktif
                posX = 152 - 40 - Label_en.Width
                g.DrawString(bl_aktif, New Font("Arial", 8), New SolidBrush(Renk_yazı), posX, 90)
                Label_en.Text = bl_error
                posX = 152 - 40 - Label_en.Width
                g.DrawString(bl_error, New Font("Arial", 8), New SolidBrush(Renk_yazı), posX, 103)


            Case 1
                'olay kutusu
                g.DrawLine(aktif_olumsuz2, 0, 22 + 15, 40, 22 + 15)
                g.DrawRectangle(aktif_olumsuz2, 40 + 1, 6, 70, 112)
                g.DrawLine(aktif_olumsuz2, 112, 22 + 15, 150, 22 + 15)

                '------------Yazılar------------
                g.DrawString("REPLACE_F", New Font("Arial", 8), New SolidBrush(Color.Black), 40 + 3, 6)
                g.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Crimson), 40 + 1, 22)
                g.DrawString(str1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 40 + 1, 22 + 16)
                g.DrawString(str2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 40 + 1, 22 + 16 + 13)
                g.DrawString(str3, New Font("Arial", 8), New SolidBrush(Renk_yazı), 40 + 1, 22 + 16 + 26)
                g.DrawString(str4, New Font("Arial", 8), New SolidBrush(Renk_yazı), 40 + 1, 22 + 16 + 39)

                Label_en.Text = bl_aktif
                posX = 152 - 40 - Label_en.Width
                g.DrawString(bl_aktif, New Font("Arial", 8), New SolidBrush(Renk_yazı), posX, 90)
                Label_en.Text = bl_error
                posX = 152 - 40 - Label_en.Width
                g.DrawString(bl_error, New Font("Arial", 8), New SolidBrush(Renk_yazı), posX, 103)

            Case 2
                'olay kutusu
                g.DrawLine(aktif_olumlu, 0, 22 + 15, 40, 22 + 15)
                g.DrawRectangle(aktif_olumlu, 40 + 1, 6, 70, 112)
                g.DrawLine(aktif_olumlu, 112, 22 + 15, 150, 22 + 15)

                '------------Yazılar------------
                g.DrawString("REPLACE_F", New Font("Arial", 8), New SolidBrush(Color.Lime), 40 + 3, 6)
                g.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Crimson), 40 + 1, 22)
                g.DrawString(str1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 40 + 1, 22 + 16)
                g.DrawString(str2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 40 + 1, 22 + 16 + 13)
                g.DrawString(str3, New Font("Arial", 8), New SolidBrush(Renk_yazı), 40 + 1, 22 + 16 + 26)
                g.DrawString(str4, New Font("Arial", 8), New SolidBrush(Renk_yazı), 40 + 1, 22 + 16 + 39)

                Label_en.Text = bl_aktif
                posX = 152 - 40 - Label_en.Width
                g.DrawString(bl_aktif, New Font("Arial", 8), New SolidBrush(Renk_yazı), posX, 90)
                Label_en.Text = bl_error
                posX = 152 - 40 - Label_en.Width
                g.DrawString(bl_error, New Font("Arial", 8), New SolidBrush(Renk_yazı), posX, 103)

        End Select

        ' When this cell is the one recorded in bl_blok_r and bl_blok_c, the new image is
        ' discarded and the cell keeps its previous image. g is disposed here because Exit Sub
        ' skips the hata label.
        If bl_blok_r = row_ And bl_blok_c = col_ Then 'if block is selected... 
            g.Dispose()
            myBitmap.Dispose()
            Exit Sub
        End If

        ' The grid cell takes the bitmap, so it is not disposed here. Execution then falls through
        ' into hata, which releases g on both the normal and the error path.
        DataGridView4.Rows(row_).Cells(col_).Value = myBitmap
hata:
        If g IsNot Nothing Then g.Dispose()
    End Sub


    ''' <summary>
    ''' Draws the NumOfLine block from one unsigned count in tag_2 and two flags in tag_3 and tag_4.
    ''' The aktif cases, edge bar, error handling and selected-cell skip are the same as in
    ''' REPLACE_F_status. Here every value is right-aligned against x=112, with its caption to the
    ''' right at x=111.
    ''' </summary>
    Private Sub NumOfLine_status(ByVal aktif As Byte)
        On Error GoTo hata

        Dim g As Graphics
        Dim posX As Integer
        Dim heigth As Integer = GetRowHeight(row_)

        Dim myBitmap As New Bitmap(150, heigth)

        g = Graphics.FromImage(myBitmap)
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, heigth))

        If col_ = 0 Then
            If aktif > 0 Then
                g.DrawLine(Pens.Lime, 0, 0, 0, heigth - 1)
                g.DrawLine(Pens.Lime, 1, 0, 1, heigth - 1)
            Else
                g.DrawLine(Pens.LightGray, 0, 0, 0, heigth - 1)
                g.DrawLine(Pens.LightGray, 1, 0, 1, heigth - 1)
            End If
        End If

        ' The tags are read before any aktif case is chosen, so a read happens even when aktif is
        ' outside 0..2 and nothing is drawn from it.
        Dim str1 As String = USigned_val_getir(tag_2)
        Dim bl_aktif As Boolean = BitValGetir(tag_3)
        Dim bl_error As Boolean = BitValGetir(tag_4)

        ' Only the ID caption stays on the left. Count, Done and Error line up with their values
        ' at y 38, 51 and 64.
        g.DrawString("ID", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 22)
        g.DrawString("Count", New Font("Arial", 8), New SolidBrush(Color.Gray), 151 - 40, 22 + 16)
        g.DrawString("Done", New Font("Arial", 8), New SolidBrush(Color.Gray), 151 - 40, 22 + 29)
        g.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), 151 - 40, 22 + 42)


        Select Case aktif

            Case 0
                'olay kutusu
                g.DrawLine(aktif_pasif, 0, 22 + 15, 40, 22 + 15)
                ' The frame height is 22+16+32+3 = 73, so the box runs from y 6 to 79, just below
                ' the Error row that starts at 64.
                g.DrawRectangle(aktif_pasif, 40 + 1, 6, 70, 22 + 16 + 32 + 3)
                g.DrawLine(aktif_pasif, 112, 22 + 15, 150, 22 + 15)

                '------------Yazılar------------
                g.DrawString("NumOfLine", New Font("Arial", 9), New SolidBrush(Color.LightGray), 40 + 3, 6)
                g.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Crimson), 40 + 1, 22)
                ' The count is right-aligned the same way as the flags; a measured width of 25
                ' gives posX = 152-40-25 = 87.
                Label_en.Text = str1
                posX = 152 - 40 - Label_en.Width
                g.DrawString(str1, New Font("Arial", 8), New SolidBrush(Renk_yazı), posX, 22 + 16)
                Label_en.Text = bl_aktif
                posX = 152 - 40 - Label_en.Width
                g.DrawString(bl_aktif, New Font("Arial", 8), New SolidBrush(Renk_yazı), posX, 22 + 29)
                Label_en.Text = bl_error
                posX = 152 - 40 - Label_en.Width
                g.DrawString(bl_error, New Font("Arial", 8), New SolidBrush(Renk_yazı), posX, 22 + 42)


            Case 1
                'olay kutusu
                g.DrawLine(aktif_olumsuz2, 0, 22 + 15, 40, 22 + 15)
                g.DrawRectangle(aktif_olumsuz2, 40 + 1, 6, 70, 22 + 16 + 32 + 3)
                g.DrawLine(aktif_olumsuz2, 112, 22 + 15, 150, 22 + 15)

                '------------Yazılar------------
                g.DrawString("NumOfLine", New Font("Arial", 9), New SolidBrush(Color.Black), 40 + 3, 6)
                g.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Crimson), 40 + 1, 22)
                Label_en.Text = str1
                posX = 152 - 40 - Label_en.Width
                g.DrawString(str1, New Font("Arial", 8), New SolidBrush(Renk_yazı), posX, 22 + 16)
                Label_en.Text = bl_aktif
                posX = 152 - 40 - Label_en.Width
                g.DrawString(bl_aktif, New Font("Arial", 8), New SolidBrush(Renk_yazı), posX, 22 + 29)
                Label_en.Text = bl_error
                posX = 152 - 40 - Label_en.Width
                g.DrawString(bl_error, New Font("Arial", 8), New SolidBrush(Renk_yazı), posX, 22 + 42)

            Case 2
                'olay kutusu
                g.DrawLine(aktif_olumlu, 0, 22 + 15, 40, 22 + 15)
                g.DrawRectangle(aktif_olumlu, 40 + 1, 6, 70, 22 + 16 + 32 + 3)
                g.DrawLine(aktif_olumlu, 112, 22 + 15, 150, 22 + 15)

                '------------Yazılar------------
                g.DrawString("NumOfLine", New Font("Arial", 9), New SolidBrush(Color.Lime), 40 + 3, 6)
                g.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Crimson), 40 + 1, 22)
                Label_en.Text = str1
                posX = 152 - 40 - Label_en.Width
                g.DrawString(str1, New Font("Arial", 8), New SolidBrush(Renk_yazı), posX, 22 + 16)
                Label_en.Text = bl_aktif
                posX = 152 - 40 - Label_en.Width
                g.DrawString(bl_aktif, New Font("Arial", 8), New SolidBrush(Renk_yazı), posX, 22 + 29)
                Label_en.Text = bl_error
                posX = 152 - 40 - Label_en.Width
                g.DrawString(bl_error, New Font("Arial", 8), New SolidBrush(Renk_yazı), posX, 22 + 42)
        End Select

        ' bl_blok_r and bl_blok_c are compared with the non-short-circuit And, so both comparisons
        ' always run. A match discards the drawing and keeps the cell's existing value.
        If bl_blok_r = row_ And bl_blok_c = col_ Then 'if block is selected... 
            g.Dispose()
            myBitmap.Dispose()
            Exit Sub
        End If

        ' Assigning the bitmap hands it to the cell, and the fall-through into hata then disposes
        ' only g.
        DataGridView4.Rows(row_).Cells(col_).Value = myBitmap
hata:
        If g IsNot Nothing Then g.Dispose()
    End Sub
End Class
