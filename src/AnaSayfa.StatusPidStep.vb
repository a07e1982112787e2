' Draws one cell of the DataGridView4 status grid as a 150-pixel-wide bitmap for a PID step block.
' Values come as text from the float, unsigned and bit getters using tag_2 to tag_19, and tag_1 is
' the caption. Gray labels sit at the cell's left and right edges, values in and beside a central
' box, and frame colours depend on the state argument. Callers must set the shared row_, col_ and
' tag_ fields first. Label_en is reused to measure text width.
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' aktif picks the frame style: 0, 1 and 2 each have a pen and title colour, and any other
    ''' value draws no frame or title. Any nonzero value also turns the first-column edge bar lime.
    ''' </summary>
    Private Sub PID_STEP_status(ByVal aktif As Byte)

        ' Any error in a getter, in drawing or in indexing the grid jumps to dataout, which ends
        ' the sub without assigning the bitmap, so the cell keeps its previous image.
        On Error GoTo dataout
        Dim grfx As Graphics
        Dim x As Integer

        ' The bitmap takes the height of the current row so the image fills the cell. Content
        ' drawn below that height is clipped.
        Dim satir_hgth As Integer = GetRowHeight(row_)
        Dim drw As New Bitmap(150, satir_hgth)

        grfx = Graphics.FromImage(drw)
        ' Paint the whole bitmap in the renk_duvar colour first, so the text and lines are drawn
        ' over a uniform background.
        grfx.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, satir_hgth))


        ' Only cells in column 0 get a two-pixel bar on the left edge. It is lime when aktif is
        ' above zero and light gray when it is zero.
        If col_ = 0 Then
            If aktif > 0 Then
                grfx.DrawLine(Pens.Lime, 0, 0, 0, satir_hgth - 1)
                grfx.DrawLine(Pens.Lime, 1, 0, 1, satir_hgth - 1)
            Else
                grfx.DrawLine(Pens.LightGray, 0, 0, 0, satir_hgth - 1)
                grfx.DrawLine(Pens.LightGray, 1, 0, 1, satir_hgth - 1)
            End If
        End If

        Dim pid_no, set_val, pv_val, p_val, i_val, d_val As String

        ' Every value is fetched as a ready-made string, so the drawing code below only places
        ' text and never formats numbers.
        pid_no = Float_val_getir(tag_2)
        set_val = Float_val_getir(tag_3)
        pv_val = Float_val_getir(tag_4)
        p_val = Float_val_getir(tag_5)
        i_val = Float_val_getir(tag_6)
        d_val = USigned_val_getir(tag_7)

        Dim manual, a_p, period As String
        manual = USigned_val_getir(tag_8)
        period = BitValGetir(tag_9)
        a_p = USigned_val_getir(tag_10)

        Dim min_t, q_max, mn_up, mn_dw, up_lim, dw_lim As String


        min_t = USigned_val_getir(tag_11)
        q_max = BitValGetir(tag_12)
        mn_up = BitValGetir(tag_13)
        mn_dw = BitValGetir(tag_14)
        up_lim = BitValGetir(tag_15)
        dw_lim = BitValGetir(tag_16)


        Dim real_pos, q_up, q_dw As String

        real_pos = BitValGetir(tag_17)
        q_up = USigned_val_getir(tag_18)
        q_dw = USigned_val_getir(tag_19)


        grfx.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.Crimson), 85, 6)

        grfx.DrawString("Pid.No", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 6)
        ' Values in the box start at x=41 and step down 13 pixels per line, from y=38 to y=194.
        ' Each value lands on the y of the label that follows its paired label.
        grfx.DrawString(pid_no, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)

        grfx.DrawString("Set", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        grfx.DrawString(set_val, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)

        grfx.DrawString("P.V.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        grfx.DrawString(pv_val, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)

        grfx.DrawString("P", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)
        grfx.DrawString(p_val, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 77)

        grfx.DrawString("I", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 77)
        grfx.DrawString(i_val, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 90)

        grfx.DrawString("D", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 90)
        grfx.DrawString(d_val, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 103)

        grfx.DrawString("Period", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 103)
        grfx.DrawString(period, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 116)

        grfx.DrawString("A/M", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 116)
        grfx.DrawString(a_p, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 129)

        grfx.DrawString("Min.T", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 129)
        grfx.DrawString(min_t, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 142)

        grfx.DrawString("Q.Max", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 142)
        grfx.DrawString(q_max, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 155)

        grfx.DrawString("Mn.Up", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 155)
        grfx.DrawString(mn_up, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 168)

        grfx.DrawString("Mn.Dw", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 168)
        grfx.DrawString(mn_dw, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 181)

        grfx.DrawString("Up Lim", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 181)
        grfx.DrawString(up_lim, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 194)

        grfx.DrawString("Dw.Lim", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 194)

        ' Label_en serves only as a text ruler. After its Text is set, its Width is read, and 112
        ' minus that width makes the value end at the box's right edge. For example, a
        ' 30-pixel-wide text starts at x=82.
        Label_en.Text = manual
        x = 112 - Label_en.Width
        grfx.DrawString(manual, New Font("Arial", 8), New SolidBrush(Renk_yazı), x, 22)
        grfx.DrawString("A.Pos.", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        Label_en.Text = dw_lim
        x = 112 - Label_en.Width
        grfx.DrawString(dw_lim, New Font("Arial", 8), New SolidBrush(Renk_yazı), x, 207)
        grfx.DrawString("Q.Up", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 207)

        Label_en.Text = real_pos
        x = 112 - Label_en.Width
        grfx.DrawString(real_pos, New Font("Arial", 8), New SolidBrush(Renk_yazı), x, 220)
        grfx.DrawString("Q.Dwn", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 220)

        Label_en.Text = q_up
        x = 112 - Label_en.Width
        grfx.DrawString(q_up, New Font("Arial", 8), New SolidBrush(Renk_yazı), x, 233)
        grfx.DrawString("Temp 1", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 233)

        Label_en.Text = q_dw
        x = 112 - Label_en.Width
        grfx.DrawString(q_dw, New Font("Arial", 8), New SolidBrush(Renk_yazı), x, 246)
        grfx.DrawString("Temp 2", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 246)

        ' The case also draws connector lines at y=37 from each side column to the box (x 41 to
        ' 111), the box itself 254 pixels tall, and the PID_S title inside it.
        Select Case aktif
            Case 0
                grfx.DrawLine(aktif_pasif, 0, 37, 40, 37)
                grfx.DrawLine(aktif_pasif, 112, 37, 150, 37)
                grfx.DrawRectangle(aktif_pasif, 41, 6, 70, 254)
                grfx.DrawString("PID_S", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)
            Case 1
                grfx.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                grfx.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                grfx.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 254)
                grfx.DrawString("PID_S", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
            Case 2
                grfx.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                grfx.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                grfx.DrawRectangle(aktif_olumlu, 41, 6, 70, 254)
                grfx.DrawString("PID_S", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
        End Select

        ' When row_ and col_ match bl_blok_r and bl_blok_c, the drawn bitmap is discarded and that
        ' cell keeps its current image. Every other cell receives the new bitmap.
        If bl_blok_r = row_ And bl_blok_c = col_ Then
            Exit Sub
        Else
            DataGridView4.Rows(row_).Cells(col_).Value = drw
            Exit Sub
        End If


dataout:


    End Sub


End Class
