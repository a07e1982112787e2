' Draws the status graphics for two function-block cells, OPEN_F and CLOSE_F, in the grid
' DataGridView4. Each method paints a 150-pixel-wide bitmap as tall as the current row, reads its
' values from the form fields tag_1 onward through USigned_val_getir and BitValGetir, and stores
' the bitmap as the value of the cell at row_ and col_. The caller must set row_, col_ and the tag
' fields before the call, because neither method takes them as arguments. The aktif argument picks
' the pen and title colour: 0 uses aktif_pasif with a light gray title, 1 uses aktif_olumsuz2 with
' black, and 2 uses aktif_olumlu with lime. Label_en is shared by both methods to measure text for
' right-aligning the Boolean values.
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Renders OPEN_F with tag_1 beside the ID caption, the unsigned FL.No value and the Done, Busy
    ''' and Error bits. An aktif value outside 0 to 2 matches no Case, so only the background, the
    ''' edge bar and the gray captions are drawn, and the bitmap is still stored in the cell.
    ''' </summary>
    Private Sub OPEN_F_status(ByVal aktif As Byte)

        ' Any error jumps to the end label, so the cell keeps its previous image and nothing is
        ' reported.
        On Error GoTo HataYeri

        Dim g As Graphics
        Dim tag_height As Integer = GetRowHeight(row_)
        Dim Labelr_baslangıc As Integer

        ' The width of 150 matches the end point of the right lead drawn at y 37, and the height
        ' follows the row so the image fills the cell.
        Dim Blank_box As New Bitmap(150, tag_height)
        g = Graphics.FromImage(Blank_box)
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, tag_height))
        ' Only first-column cells get the two-pixel bar along the left edge, lime when aktif is 1
        ' or 2 and light gray when it is 0.
        If col_ = 0 Then
            ' Pixel rows run from 0 to height minus 1, so for a 100-pixel row the bar ends at y
            ' 99.
            Dim row_yuksekligi As Integer = tag_height - 1
            If aktif > 0 Then
                g.DrawLine(Pens.Lime, 0, 0, 0, row_yuksekligi)
                g.DrawLine(Pens.Lime, 1, 0, 1, row_yuksekligi)
            Else
                g.DrawLine(Pens.LightGray, 0, 0, 0, row_yuksekligi)
                g.DrawLine(Pens.LightGray, 1, 0, 1, row_yuksekligi)
            End If
        End If

        ' tag_2 is read as an unsigned value for the FL.No row, while tag_3 to tag_5 are read as
        ' single bits.
        Dim f_no As String = USigned_val_getir(tag_2)
        Dim Done As Boolean = BitValGetir(tag_3)
        Dim Busy As Boolean = BitValGetir(tag_4)
        Dim _Error As Boolean = BitValGetir(tag_5)


        ' Captions at x 0 sit left of the box; those at x 111 sit right of it, level with the
        ' value rows at y 51, 64 and 77, which are spaced 13 pixels apart.
        g.DrawString("ID", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 22)
        g.DrawString("FL.No", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        g.DrawString("Done", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 51)
        g.DrawString("Busy", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 64)
        g.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 77)

        Select Case aktif
            Case 0
                ' The leads at y 37 meet the box at x 41 and x 111 (41 plus its width of 70), so
                ' the box and its leads span the full 150 pixels.
                g.DrawLine(aktif_pasif, 0, 37, 40, 37)
                ' The box runs from y 6 to y 92, so a row shorter than 93 pixels clips its bottom
                ' edge.
                g.DrawRectangle(aktif_pasif, 41, 6, 70, 86)
                g.DrawLine(aktif_pasif, 112, 37, 150, 37)

                g.DrawString("OPEN_F", New Font("Arial", 9), New SolidBrush(Color.LightGray), 43, 6)
                g.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Crimson), 41, 22)
                g.DrawString(f_no, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)

                ' The Boolean becomes the text "True" or "False" and is placed in Label_en so that
                ' its Width can be read. The value is drawn starting at 112 minus that width, so
                ' it ends at the box's right side; for a width of 30 it starts at x 82.
                Label_en.Text = Done
                Labelr_baslangıc = 112 - Label_en.Width
                g.DrawString(Done, New Font("Arial", 8), New SolidBrush(Renk_yazı), Labelr_baslangıc, 51)
                Label_en.Text = Busy
                Labelr_baslangıc = 112 - Label_en.Width
                g.DrawString(Busy, New Font("Arial", 8), New SolidBrush(Renk_yazı), Labelr_baslangıc, 64)
                Label_en.Text = _Error
                Labelr_baslangıc = 112 - Label_en.Width
                g.DrawString(_Error, New Font("Arial", 8), New SolidBrush(Renk_yazı), Labelr_baslangıc, 77)


            Case 1
                g.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                g.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 86)
                g.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)

                g.DrawString("OPEN_F", New Font("Arial", 9), New SolidBrush(Color.Black), 43, 6)
                g.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Crimson), 41, 22)
                g.DrawString(f_no, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                Label_en.Text = Done
                Labelr_baslangıc = 112 - Label_en.Width
                g.DrawString(Done, New Font("Arial", 8), New SolidBrush(Renk_yazı), Labelr_baslangıc, 51)
                Label_en.Text = Busy
                Labelr_baslangıc = 112 - Label_en.Width
                g.DrawString(Busy, New Font("Arial", 8), New SolidBrush(Renk_yazı), Labelr_baslangıc, 64)
                Label_en.Text = _Error
                Labelr_baslangıc = 112 - Label_en.Width
                g.DrawString(_Error, New Font("Arial", 8), New SolidBrush(Renk_yazı), Labelr_baslangıc, 77)

            Case 2

                g.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                g.DrawRectangle(aktif_olumlu, 41, 6, 70, 86)
                g.DrawLine(aktif_olumlu, 112, 37, 150, 37)

                g.DrawString("OPEN_F", New Font("Arial", 9), New SolidBrush(Color.Lime), 43, 6)
                g.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Crimson), 41, 22)
                g.DrawString(f_no, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)

                Label_en.Text = Done
                Labelr_baslangıc = 112 - Label_en.Width
                g.DrawString(Done, New Font("Arial", 8), New SolidBrush(Renk_yazı), Labelr_baslangıc, 51)
                Label_en.Text = Busy
                Labelr_baslangıc = 112 - Label_en.Width
                g.DrawString(Busy, New Font("Arial", 8), New SolidBrush(Renk_yazı), Labelr_baslangıc, 64)
                Label_en.Text = _Error
                Labelr_baslangıc = 112 - Label_en.Width
                g.DrawString(_Error, New Font("Arial", 8), New SolidBrush(Renk_yazı), Labelr_baslangıc, 77)

        End Select

        ' When the current cell matches the position held in bl_blok_r and bl_blok_c, the
        ' assignment is skipped and the cell keeps its current image. Both comparisons are
        ' evaluated, since And does not short-circuit.
        If bl_blok_r = row_ And bl_blok_c = col_ Then
            GoTo HataYeri
        End If

        DataGridView4.Rows(row_).Cells(col_).Value = Blank_box
HataYeri:
    End Sub


    ''' <summary>
    ''' Renders CLOSE_F with the same layout rules but a shorter box of height 60, reaching y 66. It
    ''' shows only two bits, Done from tag_2 and Error from tag_3, at y 38 and 51, with tag_1 drawn
    ''' beside the FL.No caption at y 22.
    ''' </summary>
    Private Sub CLOSE_F_status(ByVal aktif As Byte)

        On Error GoTo HataYeri

        Dim g As Graphics
        Dim tag_height As Integer = GetRowHeight(row_)
        Dim Labelr_baslangıc As Integer

        Dim Blank_box As New Bitmap(150, tag_height)
        g = Graphics.FromImage(Blank_box)
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, tag_height))
        If col_ = 0 Then
            Dim row_yuksekligi As Integer = tag_height - 1
            If aktif > 0 Then
                g.DrawLine(Pens.Lime, 0, 0, 0, row_yuksekligi)
                g.DrawLine(Pens.Lime, 1, 0, 1, row_yuksekligi)
            Else
                g.DrawLine(Pens.LightGray, 0, 0, 0, row_yuksekligi)
                g.DrawLine(Pens.LightGray, 1, 0, 1, row_yuksekligi)
            End If
        End If

        Dim Done As Boolean = BitValGetir(tag_2)
        Dim _Error As Boolean = BitValGetir(tag_3)

        g.DrawString("FL.No", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 22)
        g.DrawString("Done", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 38)
        g.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 51)

        Select Case aktif
            Case 0
                g.DrawLine(aktif_pasif, 0, 37, 40, 37)
                g.DrawRectangle(aktif_pasif, 41, 6, 70, 60)
                g.DrawLine(aktif_pasif, 112, 37, 150, 37)

                g.DrawString("CLOSE_F", New Font("Arial", 9), New SolidBrush(Color.LightGray), 43, 6)
                g.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Crimson), 41, 22)

                ' As in OPEN_F, each value is right-aligned to x 112 using the width Label_en
                ' reports for its text.
                Label_en.Text = Done
                Labelr_baslangıc = 112 - Label_en.Width
                g.DrawString(Done, New Font("Arial", 8), New SolidBrush(Renk_yazı), Labelr_baslangıc, 38)
                Label_en.Text = _Error
                Labelr_baslangıc = 112 - Label_en.Width
                g.DrawString(_Error, New Font("Arial", 8), New SolidBrush(Renk_yazı), Labelr_baslangıc, 51)

            Case 1
                g.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                g.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 60)
                g.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)

                g.DrawString("CLOSE_F", New Font("Arial", 9), New SolidBrush(Color.Black), 43, 6)
                g.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Crimson), 41, 22)

                Label_en.Text = Done
                Labelr_baslangıc = 112 - Label_en.Width
                g.DrawString(Done, New Font("Arial", 8), New SolidBrush(Renk_yazı), Labelr_baslangıc, 38)
                Label_en.Text = _Error
                Labelr_baslangıc = 112 - Label_en.Width
                g.DrawString(_Error, New Font("Arial", 8), New SolidBrush(Renk_yazı), Labelr_baslangıc, 51)

            Case 2

                g.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                g.DrawRectangle(aktif_olumlu, 41, 6, 70, 60)
                g.DrawLine(aktif_olumlu, 112, 37, 150, 37)

                g.DrawString("CLOSE_F", New Font("Arial", 9), New SolidBrush(Color.Lime), 43, 6)
                g.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Crimson), 41, 22)

                Label_en.Text = Done
                Labelr_baslangıc = 112 - Label_en.Width
                g.DrawString(Done, New Font("Arial", 8), New SolidBrush(Renk_yazı), Labelr_baslangıc, 38)
                Label_en.Text = _Error
                Labelr_baslangıc = 112 - Label_en.Width
                g.DrawString(_Error, New Font("Arial", 8), New SolidBrush(Renk_yazı), Labelr_baslangıc, 51)

        End Select

        ' Skips storing the image for the cell at bl_blok_r and bl_blok_c, by the same rule as in
        ' OPEN_F.
        If bl_blok_r = row_ And bl_blok_c = col_ Then
            GoTo HataYeri
        End If

        DataGridView4.Rows(row_).Cells(col_).Value = Blank_box
HataYeri:
    End Sub
End Class
