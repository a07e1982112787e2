' Draws the grid-cell images for two function blocks: a counter block with Set, Up and Down inputs
' and a Value output, and a PWM block with Set and Period inputs and an Output. Each method builds
' a 150-pixel-wide bitmap and places it in DataGridView4 at the cell named by the shared row_ and
' col_ fields. The tag_1 to tag_5 fields supply the block number and the operands, whose live
' values are fetched through the value-lookup helpers. The aktif level (0, 1 or 2) chooses the pen
' and title colour. Only the counter also writes back a "C " flag, so callers must set row_, col_
' and the tags before each call.
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    Private Sub CTUD_status(ByVal aktif As Byte)

        ' Any runtime error jumps to ayrac1 and ends the method quietly, so the cell keeps
        ' whatever image it had before.
        On Error GoTo ayrac1

        Dim RowHeight As Integer = GetRowHeight(row_)
        ' The width is fixed at 150 while the height follows the row, so the image fills the cell
        ' vertically.
        Dim bmp As New Bitmap(150, RowHeight)
        Dim c As Graphics = Graphics.FromImage(bmp)
        c.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, RowHeight))

        ' Only column 0 gets a two-pixel bar on its left edge: lime when aktif is above zero,
        ' light gray when it is zero.
        If col_ = 0 Then
            If aktif > 0 Then
                c.DrawLine(Pens.Lime, 0, 0, 0, RowHeight - 1)
                c.DrawLine(Pens.Lime, 1, 0, 1, RowHeight - 1)
            Else
                c.DrawLine(Pens.LightGray, 0, 0, 0, RowHeight - 1)
                c.DrawLine(Pens.LightGray, 1, 0, 1, RowHeight - 1)
            End If
        End If

        Dim CTUD_val As String = USigned_val_getir(tag_2)
        Dim Q As String = BitValGetir(tag_3)
        Dim RST As String = BitValGetir(tag_4)
        Dim PV As String = USigned_val_getir(tag_5)

        c.DrawString("Cnt.No", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 6)
        c.DrawString("Set", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        c.DrawString("Up", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        c.DrawString("Down", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)
        c.DrawString("Value", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        Dim x As Integer

        ' The three levels differ in the pen used for the rungs at y=37 and the box, and in the
        ' title colour: 0 uses aktif_pasif with light gray, 1 uses aktif_olumsuz2 with black, and
        ' 2 uses aktif_olumlu with lime.
        Select Case aktif
            Case 0
                c.DrawLine(aktif_pasif, 0, 37, 40, 37)
                c.DrawLine(aktif_pasif, 112, 37, 150, 37)
                c.DrawRectangle(aktif_pasif, 41, 6, 70, 73)

                c.DrawString(CTUD_val, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)

                c.DrawString("CTUD", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)
                c.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.LightGray), 80, 6)

                c.DrawString(Q, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                c.DrawString(RST, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)

                ' Label_en's Width after its Text is set serves as the measured text width. For
                ' example, a width of 30 gives x = 82, so the value ends at the box's right edge
                ' at 112.
                Label_en.Text = PV
                x = 112 - Label_en.Width
                c.DrawString(PV, New Font("Arial", 8), New SolidBrush(Renk_yazı), x, 22)

            Case 1
                c.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                c.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                c.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 73)

                c.DrawString(CTUD_val, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)

                c.DrawString("CTUD", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
                c.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.Black), 80, 6)

                c.DrawString(Q, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                c.DrawString(RST, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)

                Label_en.Text = PV
                x = 112 - Label_en.Width
                c.DrawString(PV, New Font("Arial", 8), New SolidBrush(Renk_yazı), x, 22)

                ' At level 1 the counter's "C " flag is cleared, and the write happens only when
                ' the flag is currently set.
                If BitValGetir("C " & tag_1) Then
                    ByteValYaz("C " & tag_1, 0)
                End If

            Case 2
                c.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                c.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                c.DrawRectangle(aktif_olumlu, 41, 6, 70, 73)

                c.DrawString(CTUD_val, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)

                c.DrawString("CTUD", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
                c.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.Lime), 80, 6)

                c.DrawString(Q, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                c.DrawString(RST, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)

                Label_en.Text = PV
                x = 112 - Label_en.Width
                c.DrawString(PV, New Font("Arial", 8), New SolidBrush(Renk_yazı), x, 22)

                Dim isretci As Boolean = BitValGetir("C " & tag_1)
                ' Val turns both strings into numbers, and a non-numeric string counts as 0. For
                ' example, value "5" with preset "10" gives 5 <= 10, so the flag is set to 1,
                ' while "12" against "10" clears it. Each write happens only when the flag's state
                ' actually changes.
                If Val(CTUD_val) <= Val(PV) Then
                    If isretci = False Then
                        ByteValYaz("C " & tag_1, 1)
                    End If
                Else
                    If isretci = True Then
                        ByteValYaz("C " & tag_1, 0)
                    End If
                End If

        End Select

        ' When this cell matches bl_blok_r and bl_blok_c, the new bitmap is drawn but never
        ' assigned, so the cell keeps its current image.
        If bl_blok_r = row_ And bl_blok_c = col_ Then Exit Sub
        DataGridView4.Rows(row_).Cells(col_).Value = bmp

        Exit Sub
ayrac1:
    End Sub

    Private Sub PWM_status(ByVal aktif As Byte)

        On Error GoTo ayrac1

        Dim RowHeight As Integer = GetRowHeight(row_)
        Dim bmp As New Bitmap(150, RowHeight)
        Dim c As Graphics = Graphics.FromImage(bmp)
        c.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, RowHeight))

        If col_ = 0 Then
            If aktif > 0 Then
                c.DrawLine(Pens.Lime, 0, 0, 0, RowHeight - 1)
                c.DrawLine(Pens.Lime, 1, 0, 1, RowHeight - 1)
            Else
                c.DrawLine(Pens.LightGray, 0, 0, 0, RowHeight - 1)
                c.DrawLine(Pens.LightGray, 1, 0, 1, RowHeight - 1)
            End If
        End If

        ' Set comes from a float lookup of tag_2 and Output from the bit value of tag_4, while
        ' Period is tag_3's own text, shown without any lookup.
        Dim Perr_val As String = Float_val_getir(tag_2)
        Dim Per_val As String = tag_3
        Dim cycle_val As String = ""

        Perr_val = Float_val_getir(tag_2)
        cycle_val = BitValGetir(tag_4)

        c.DrawString("P.No", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 6)
        c.DrawString("Set", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        c.DrawString("Period", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        c.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        Dim x As Integer

        Select Case aktif
            Case 0

                c.DrawLine(aktif_pasif, 0, 37, 40, 37)
                c.DrawLine(aktif_pasif, 112, 37, 150, 37)
                ' The box is 60 pixels tall instead of the counter's 73, because only two input
                ' rows, Set and Period, sit beside it.
                c.DrawRectangle(aktif_pasif, 41, 6, 70, 60)

                c.DrawString("PWM", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)
                c.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.LightGray), 80, 6)

                c.DrawString(Perr_val, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                c.DrawString(Per_val, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)

                ' The Output text is right-aligned against x = 112 by measuring it with Label_en,
                ' just as the counter's Value is.
                Label_en.Text = cycle_val
                x = 112 - Label_en.Width
                c.DrawString(cycle_val, New Font("Arial", 8), New SolidBrush(Renk_yazı), x, 22)


            Case 1
                c.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                c.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                c.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 60)

                c.DrawString("PWM", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
                c.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.Black), 80, 6)

                c.DrawString(Perr_val, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                c.DrawString(Per_val, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)

                Label_en.Text = cycle_val
                x = 112 - Label_en.Width
                c.DrawString(cycle_val, New Font("Arial", 8), New SolidBrush(Renk_yazı), x, 22)

            Case 2

                c.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                c.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                c.DrawRectangle(aktif_olumlu, 41, 6, 70, 60)

                c.DrawString("PWM", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
                c.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.Lime), 80, 6)

                c.DrawString(Perr_val, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                c.DrawString(Per_val, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)

                Label_en.Text = cycle_val
                x = 112 - Label_en.Width
                c.DrawString(cycle_val, New Font("Arial", 8), New SolidBrush(Renk_yazı), x, 22)


        End Select

        ' This applies the same blocked-cell rule as the counter, so the matching cell is left
        ' unchanged.
        If bl_blok_r = row_ And bl_blok_c = col_ Then Exit Sub
        DataGridView4.Rows(row_).Cells(col_).Value = bmp

        Exit Sub
ayrac1:
    End Sub

End Class
