' Renders function-block cells for DataGridView4. Each routine paints a 150-pixel-wide bitmap as
' tall as the current row, showing a block frame, its title, fixed field captions and values
' fetched from tag fields, then places the bitmap in the cell at row_ and col_. Both routines read
' shared form state rather than parameters, so the caller must set row_, col_ and the tag_ fields
' before calling. The aktif argument picks the frame pen and title colour. Any runtime error
' abandons the drawing without touching the cell.
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

#Region "APPEND_F"

    ''' <summary>
    ''' Draws an APPEND_F block with two numeric fields and two boolean outputs, each output
    ''' right-aligned beside its Done or Error caption. aktif 0, 1 and 2 select the aktif_pasif,
    ''' aktif_olumsuz2 and aktif_olumlu pens with LightGray, Black and Lime titles. Any other value
    ''' leaves only the background, the captions and, in column 0, the side bar.
    ''' </summary>
    Private Sub APPEND_F_status(ByVal aktif As Byte)

        ' A failure such as a zero or negative row height, which makes the Bitmap constructor
        ' throw, jumps to hata and ends the call with the cell left as it was.
        On Error GoTo hata

        Dim bmp As Bitmap
        Dim g As Graphics
        Dim yukseklik_, tampon As Integer
        Dim tag1, tag2 As String
        Dim bool1, bool2 As Boolean

        yukseklik_ = GetRowHeight(row_)

        ' The bitmap height follows the row so the image fills the cell, while the width stays
        ' fixed at 150, the x where the right-hand line ends.
        bmp = New Bitmap(150, yukseklik_)
        g = Graphics.FromImage(bmp)
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, yukseklik_))

        ' Only the first column gets the two-pixel bar at x=0 and x=1, lime when aktif is nonzero
        ' and light gray when it is 0.
        If col_ = 0 Then
            '******************** Sembol sütun kısmı *********************************
            If aktif > 0 Then
                g.DrawLine(Pens.Lime, 0, 0, 0, yukseklik_ - 1)
                g.DrawLine(Pens.Lime, 1, 0, 1, yukseklik_ - 1)
            Else
                g.DrawLine(Pens.LightGray, 0, 0, 0, yukseklik_ - 1)
                g.DrawLine(Pens.LightGray, 1, 0, 1, yukseklik_ - 1)
            End If
        End If

        ' Values are fetched once before the Select so all three branches draw the same text; only
        ' the frame and title colours differ between them.
        tag1 = USigned_val_getir(tag_2)
        tag2 = USigned_val_getir(tag_3)

        bool1 = BitValGetir(tag_4)
        bool2 = BitValGetir(tag_5)

        ' Captions sit at x=0, left of the frame, on the same y as the matching values drawn at
        ' x=41 inside it.
        g.DrawString("ID", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 22)
        g.DrawString("Addr.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        g.DrawString("Length", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        g.DrawString("Done", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 64)
        g.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 77)


        Select Case aktif

            Case 0

                ' The frame spans x=41 to 111 and y=6 to 92. The two lines at y=37 join it to the
                ' cell edges at x=0 and x=150, so lines in neighbouring cells meet at the same
                ' height.
                g.DrawLine(aktif_pasif, 0, 37, 40, 37)
                g.DrawRectangle(aktif_pasif, 41, 6, 70, 86)
                g.DrawLine(aktif_pasif, 112, 37, 150, 37)

                g.DrawString("APPEND_F", New Font("Arial", 9), New SolidBrush(Color.LightGray), 43, 6)
                g.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Crimson), 41, 22)

                g.DrawString(tag1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                g.DrawString(tag2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)


                ' Label_en is used only to measure text: after the Boolean is assigned as its
                ' text, its Width is taken as the drawn width. tampon = 112 - Width makes the
                ' value end at x=112, just past the frame's right border at 111. For a width of
                ' 30, the text starts at x=82.
                Label_en.Text = bool1

                tampon = 112 - Label_en.Width
                g.DrawString(bool1, New Font("Arial", 8), New SolidBrush(Renk_yazı), tampon, 64)

                Label_en.Text = bool2

                tampon = 112 - Label_en.Width
                g.DrawString(bool2, New Font("Arial", 8), New SolidBrush(Renk_yazı), tampon, 77)


            Case 1

                g.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                g.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 86)
                g.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)

                g.DrawString("APPEND_F", New Font("Arial", 9), New SolidBrush(Color.Black), 43, 6)
                g.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Crimson), 41, 22)

                g.DrawString(tag1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                g.DrawString(tag2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)

                Label_en.Text = bool1

                tampon = 112 - Label_en.Width
                g.DrawString(bool1, New Font("Arial", 8), New SolidBrush(Renk_yazı), tampon, 64)

                Label_en.Text = bool2

                tampon = 112 - Label_en.Width
                g.DrawString(bool2, New Font("Arial", 8), New SolidBrush(Renk_yazı), tampon, 77)

            Case 2

                g.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                g.DrawRectangle(aktif_olumlu, 41, 6, 70, 86)
                g.DrawLine(aktif_olumlu, 112, 37, 150, 37)

                g.DrawString("APPEND_F", New Font("Arial", 9), New SolidBrush(Color.Lime), 43, 6)
                g.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Crimson), 41, 22)

                g.DrawString(tag1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                g.DrawString(tag2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)

                Label_en.Text = bool1

                tampon = 112 - Label_en.Width
                g.DrawString(bool1, New Font("Arial", 8), New SolidBrush(Renk_yazı), tampon, 64)

                Label_en.Text = bool2

                tampon = 112 - Label_en.Width
                g.DrawString(bool2, New Font("Arial", 8), New SolidBrush(Renk_yazı), tampon, 77)

        End Select


        ' When row_ and col_ equal bl_blok_r and bl_blok_c, the new image is dropped and the cell
        ' keeps its current value.
        If bl_blok_r = row_ And bl_blok_c = col_ Then

        Else

            ' Assigning the bitmap is the last step, so an error anywhere earlier never leaves a
            ' half-drawn image in the grid.
            Me.DataGridView4.Rows(row_).Cells(col_).Value = bmp

        End If

        Exit Sub

' The error target is empty, so the routine returns without reporting anything.
hata:

    End Sub

#End Region

#Region "READ_F"

    ''' <summary>
    ''' Uses the same layout as APPEND_F_status but with four numeric fields (Addr., Line, Index and
    ''' Length at y=38 to 77). The frame therefore grows to height 112, and the Done and Error rows
    ''' move down to y=90 and 103.
    ''' </summary>
    Private Sub READ_F_status(ByVal aktif As Byte)

        On Error GoTo hata

        Dim bmp As Bitmap
        Dim g As Graphics
        Dim yukseklik_, tampon As Integer
        Dim tag1, tag2, tag3, tag4 As String
        Dim bool1, bool2 As Boolean

        yukseklik_ = GetRowHeight(row_)

        bmp = New Bitmap(150, yukseklik_)
        g = Graphics.FromImage(bmp)
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, yukseklik_))

        If col_ = 0 Then
            '******************** Sembol sütun kısmı *********************************
            If aktif > 0 Then
                g.DrawLine(Pens.Lime, 0, 0, 0, yukseklik_ - 1)
                g.DrawLine(Pens.Lime, 1, 0, 1, yukseklik_ - 1)
            Else
                g.DrawLine(Pens.LightGray, 0, 0, 0, yukseklik_ - 1)
                g.DrawLine(Pens.LightGray, 1, 0, 1, yukseklik_ - 1)
            End If

        End If

        ' tag_2 to tag_5 supply the four numbers and tag_6 and tag_7 the two flags. The flags come
        ' two tags later than in APPEND_F because of the two extra fields.
        tag1 = USigned_val_getir(tag_2)
        tag2 = USigned_val_getir(tag_3)
        tag3 = USigned_val_getir(tag_4)
        tag4 = USigned_val_getir(tag_5)

        bool1 = BitValGetir(tag_6)
        bool2 = BitValGetir(tag_7)


        g.DrawString("ID", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 22)
        g.DrawString("Addr.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        g.DrawString("Line", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        g.DrawString("Index", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)
        g.DrawString("Length", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 77)
        g.DrawString("Done", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 90)
        g.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 103)


        Select Case aktif

            Case 0

                g.DrawLine(aktif_pasif, 0, 37, 40, 37)
                ' The frame bottom is 6+112=118, leaving room under the Error row at y=103. A row
                ' shorter than that crops the lower part of the block.
                g.DrawRectangle(aktif_pasif, 41, 6, 70, 112)
                g.DrawLine(aktif_pasif, 112, 37, 150, 37)

                g.DrawString("READ_F", New Font("Arial", 9), New SolidBrush(Color.LightGray), 43, 6)
                g.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Crimson), 41, 22)

                g.DrawString(tag1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                g.DrawString(tag2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                g.DrawString(tag3, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
                g.DrawString(tag4, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 77)

                ' The right-alignment uses the same Label_en measurement as APPEND_F_status, with
                ' the right edge again at x=112.
                Label_en.Text = bool1

                tampon = 112 - Label_en.Width
                g.DrawString(bool1, New Font("Arial", 8), New SolidBrush(Renk_yazı), tampon, 90)

                Label_en.Text = bool2

                tampon = 112 - Label_en.Width
                g.DrawString(bool2, New Font("Arial", 8), New SolidBrush(Renk_yazı), tampon, 103)


            Case 1

                g.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                g.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 112)
                g.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)

                g.DrawString("READ_F", New Font("Arial", 9), New SolidBrush(Color.Black), 43, 6)
                g.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Crimson), 41, 22)

                g.DrawString(tag1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                g.DrawString(tag2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                g.DrawString(tag3, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
                g.DrawString(tag4, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 77)

                Label_en.Text = bool1

                tampon = 112 - Label_en.Width
                g.DrawString(bool1, New Font("Arial", 8), New SolidBrush(Renk_yazı), tampon, 90)

                Label_en.Text = bool2

                tampon = 112 - Label_en.Width
                g.DrawString(bool2, New Font("Arial", 8), New SolidBrush(Renk_yazı), tampon, 103)

            Case 2

                g.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                g.DrawRectangle(aktif_olumlu, 41, 6, 70, 112)
                g.DrawLine(aktif_olumlu, 112, 37, 150, 37)

                g.DrawString("READ_F", New Font("Arial", 9), New SolidBrush(Color.Lime), 43, 6)
                g.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Crimson), 41, 22)

                g.DrawString(tag1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                g.DrawString(tag2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                g.DrawString(tag3, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
                g.DrawString(tag4, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 77)

                Label_en.Text = bool1

                tampon = 112 - Label_en.Width
                g.DrawString(bool1, New Font("Arial", 8), New SolidBrush(Renk_yazı), tampon, 90)

                Label_en.Text = bool2

                tampon = 112 - Label_en.Width
                g.DrawString(bool2, New Font("Arial", 8), New SolidBrush(Renk_yazı), tampon, 103)

        End Select


        ' As in APPEND_F_status, the cell at bl_blok_r, bl_blok_c is left unchanged.
        If bl_blok_r = row_ And bl_blok_c = col_ Then

        Else

            Me.DataGridView4.Rows(row_).Cells(col_).Value = bmp

        End If


        Exit Sub

hata:

    End Sub

#End Region

End Class
