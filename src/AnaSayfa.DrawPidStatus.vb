' Renders a 150-pixel-wide status tile for one PID block into a bitmap and stores it in the
' DataGridView4 cell at row_ and col_. Set point, process value, P, I, D, period, auto/manual
' state, output limits and output are read as text from tag_2 to tag_11 through the value getters,
' and tag_1 is drawn as the block number. The aktif argument picks the colours: 0 draws grey, 1
' uses aktif_olumsuz2 with a black title, and 2 uses aktif_olumlu with a lime title. The caller
' must set row_, col_ and the tag_ fields before the call.
Imports System.Data.OleDb
Imports System.IO.Ports
Imports System.Net.Sockets
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports MySql.Data.MySqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class AnaSayfa
    Inherits Form

    ''' <summary>
    ''' An aktif value other than 0, 1 or 2 still draws the background, edge and labels, but no
    ''' frame, title or values.
    ''' </summary>
    Private Sub PID_status(ByVal aktif As Byte)

        ' Any failure in a value read or drawing call jumps to hata, so the tile is abandoned and
        ' the cell keeps its previous content.
        On Error GoTo hata

        Dim bm As Bitmap
        Dim gr As Graphics
        Dim label_x As Integer
        Dim row_height As Integer

        Dim set_value As String
        Dim pv As String
        Dim prop As String
        Dim integ As String
        Dim diff As String
        Dim output As String
        Dim period As String
        Dim min_out As String
        Dim max_out As String
        Dim auto_manuel As String
        Dim font_8 As Font
        Dim gri_firca As SolidBrush

        ' The height follows the grid row so the tile fills it. The width is fixed at 150 to match
        ' every x coordinate used below.
        row_height = GetRowHeight(row_)
        bm = New Bitmap(150, row_height)
        gr = Graphics.FromImage(bm)

        ' The whole bitmap is painted first, so areas with no drawing show the wall colour instead
        ' of staying transparent.
        gr.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, row_height))

        ' Only first-column tiles get a two-pixel left edge. It is lime for states 1 and 2 and
        ' light grey for state 0.
        If col_ = 0 Then
            If aktif > 0 Then
                gr.DrawLine(Pens.Lime, 0, 0, 0, row_height - 1)
                gr.DrawLine(Pens.Lime, 1, 0, 1, row_height - 1)
            Else
                gr.DrawLine(Pens.LightGray, 0, 0, 0, row_height - 1)
                gr.DrawLine(Pens.LightGray, 1, 0, 1, row_height - 1)
            End If
        End If

        ' Tag order does not follow label order. Output comes from tag_6 and D from tag_7, while
        ' tag_9 is read as a bit and tag_8 as an unsigned value.
        set_value = Float_val_getir(tag_2)
        pv = Float_val_getir(tag_3)
        prop = Float_val_getir(tag_4)
        integ = Float_val_getir(tag_5)
        output = Float_val_getir(tag_6)
        diff = Float_val_getir(tag_7)
        period = USigned_val_getir(tag_8)
        auto_manuel = BitValGetir(tag_9)
        min_out = Float_val_getir(tag_10)
        max_out = Float_val_getir(tag_11)

        ' Label rows are 13 pixels apart with an offset of 12. For example, Set sits at 13*2+12 =
        ' 38 and Q.Max at 13*10+12 = 142. Values below use the same y values, so each value lines
        ' up with its label. The literal 38 and 51 are rows 2 and 3.
        font_8 = New Font("Arial", 8)
        gri_firca = New SolidBrush(Color.Gray)
        gr.DrawString("Pid.No", font_8, gri_firca, 111, 6)
        gr.DrawString("Set", font_8, gri_firca, 0, 13 * 2 + 12)
        gr.DrawString("P.V.", font_8, gri_firca, 0, 13 * 3 + 12)
        gr.DrawString("P", font_8, gri_firca, 0, 13 * 4 + 12)

        gr.DrawString("I", font_8, gri_firca, 0, 13 * 5 + 12)

        gr.DrawString("D", font_8, gri_firca, 0, 13 * 6 + 12)
        gr.DrawString("Period", font_8, gri_firca, 0, 13 * 7 + 12)
        gr.DrawString("A/M", font_8, gri_firca, 0, 13 * 8 + 12)

        gr.DrawString("Q.Min", font_8, gri_firca, 0, 13 * 9 + 12)
        gr.DrawString("Q.Max", font_8, gri_firca, 0, 13 * 10 + 12)
        gr.DrawString("Output", font_8, gri_firca, 111, 13 * 1 + 9)
        gri_firca.Dispose()
        font_8.Dispose()


        ' The three branches differ only in the frame pen and the title colour. The value drawing
        ' is identical, so any layout change must be repeated in all three branches.
        Select Case aktif
            Case 0

                ' The two lines at y 37 join the frame's sides to the tile edges. The rectangle
                ' spans x 41 to 111, and the right-hand labels start at 111.
                gr.DrawLine(aktif_pasif, 0, 37, 40, 37)
                gr.DrawLine(aktif_pasif, 112, 37, 150, 37)
                gr.DrawRectangle(aktif_pasif, 41, 6, 70, 150)

                gr.DrawString("PID", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)
                gr.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.LightGray), 75, 6)

                gr.DrawString(set_value, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                gr.DrawString(pv, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                gr.DrawString(prop, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 13 * 4 + 12)

                gr.DrawString(integ, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 13 * 5 + 12)

                gr.DrawString(diff, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 13 * 6 + 12)

                gr.DrawString(period, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 13 * 7 + 12)
                gr.DrawString(auto_manuel, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 13 * 8 + 12)

                gr.DrawString(min_out, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 13 * 9 + 12)
                gr.DrawString(max_out, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 13 * 10 + 12)
                ' Label_en is used only to measure the text width. The output's right edge is
                ' placed at x 112, so a label 30 pixels wide gives label_x = 150 - 38 - 30 = 82.
                ' This relies on Label_en resizing to its text.
                Label_en.Text = output
                label_x = 150 - 38 - Label_en.Width
                gr.DrawString(output, New Font("Arial", 8), New SolidBrush(Renk_yazı), label_x, 13 * 1 + 9)


            Case 1
                gr.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                gr.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                gr.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 150)

                gr.DrawString("PID", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
                gr.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.Black), 75, 6)

                gr.DrawString(set_value, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                gr.DrawString(pv, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                gr.DrawString(prop, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 13 * 4 + 12)

                gr.DrawString(integ, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 13 * 5 + 12)

                gr.DrawString(diff, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 13 * 6 + 12)

                gr.DrawString(period, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 13 * 7 + 12)
                gr.DrawString(auto_manuel, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 13 * 8 + 12)

                gr.DrawString(min_out, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 13 * 9 + 12)
                gr.DrawString(max_out, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 13 * 10 + 12)

                Label_en.Text = output
                label_x = 150 - 38 - Label_en.Width
                gr.DrawString(output, New Font("Arial", 8), New SolidBrush(Renk_yazı), label_x, 13 * 1 + 9)

            Case 2
                gr.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                gr.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                gr.DrawRectangle(aktif_olumlu, 41, 6, 70, 150)

                gr.DrawString("PID", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
                gr.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.Lime), 75, 6)

                gr.DrawString(set_value, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                gr.DrawString(pv, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                gr.DrawString(prop, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 13 * 4 + 12)
                gr.DrawString(integ, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 13 * 5 + 12)

                gr.DrawString(diff, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 13 * 6 + 12)

                gr.DrawString(period, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 13 * 7 + 12)
                gr.DrawString(auto_manuel, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 13 * 8 + 12)

                gr.DrawString(min_out, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 13 * 9 + 12)
                gr.DrawString(max_out, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 13 * 10 + 12)

                Label_en.Text = output
                label_x = 150 - 38 - Label_en.Width
                gr.DrawString(output, New Font("Arial", 8), New SolidBrush(Renk_yazı), label_x, 13 * 1 + 9)

        End Select
        ' The Graphics object is released before the check below, so neither exit path leaves it
        ' open.
        gr.Dispose()

        ' When this cell is the one recorded in bl_blok_r and bl_blok_c, the new bitmap is dropped
        ' and the grid keeps its current image.
        If bl_blok_r = row_ And bl_blok_c = col_ Then
            bm.Dispose()
            Exit Sub
        End If

        DataGridView4.Rows(row_).Cells(col_).Value = bm

        Exit Sub
hata:
        ' The error path releases the Graphics object only if it was created before the failure.
        If gr IsNot Nothing Then gr.Dispose()
    End Sub

End Class
