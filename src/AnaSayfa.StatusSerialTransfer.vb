Imports System.Math
Imports System.IO.Ports
Imports Excel = Microsoft.Office.Interop.Excel
Imports excel_islemleri
Imports System.Management
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

#Region "Genel değisken tanımlamaları"

#End Region

#Region "Ir. status box bilgileri"
    '15.10.2012--------------------------------------------------------------------------------------------------------
    Private Sub RCV_status(ByVal aktif As Byte)
        ' Any runtime error, such as row_ or col_ falling outside DataGridView4, jumps to hata and
        ' leaves the sub without notice, so the cell keeps its previous value.
        On Error GoTo hata
        Dim gr As Graphics
        Dim bmp As Bitmap
        ' The caller must set the form-level fields row_, col_ and tag_1 to tag_7 before calling,
        ' because the sub reads them directly rather than taking them as parameters.
        Dim mb_nmb, adress, slave_addr, done_port, busy_port, error_port As String
        Dim dw As Integer
        '--------------------------------------------------------------------
        Dim box_height As Integer = GetRowHeight(row_)
        ' The width is fixed at 150 while the height follows the row. The box rectangle reaches
        ' y=118 (6+112), so rows under 119 pixels clip its bottom edge and the Error line at
        ' y=103.
        bmp = New Bitmap(150, box_height)
        ' Drawing goes only into this off-screen bitmap; nothing changes on screen until bmp is
        ' stored in the grid cell at the end.
        gr = Graphics.FromImage(bmp)
        ' Painting the whole tile with renk_duvar first means every pixel outside the box, wires
        ' and text matches the grid background instead of being left blank.
        gr.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, box_height))
        '-----------------------------------------------------------------------------------------------------------------------
        '-----------------------------------------------------------------------------------------------------------------------
        If col_ = 0 Then
            ' Only column 0 gets this two-pixel rail at x=0 and x=1. Any aktif above zero draws it
            ' lime, including 1, the failed state, and values above 2 that draw no box. For
            ' example, aktif=1 gives a lime rail beside a box in the failed colours.
            If aktif > 0 Then
                gr.DrawLine(Pens.Lime, 0, 0, 0, box_height - 1)
                gr.DrawLine(Pens.Lime, 1, 0, 1, box_height - 1)
            Else
                gr.DrawLine(Pens.LightGray, 0, 0, 0, box_height - 1)
                gr.DrawLine(Pens.LightGray, 1, 0, 1, box_height - 1)
            End If
        End If
        '---------------------------------------------------------------------------------------------------------------------
        mb_nmb = USigned_val_getir(tag_2)
        ' USigned_val_getir formats the three numeric values. tag_2 and tag_3 go in the left
        ' column inside the box, and tag_4 goes right-aligned on the R.Cnt row.
        adress = USigned_val_getir(tag_3)
        slave_addr = USigned_val_getir(tag_4)

        ' BitValGetir turns tag_5 to tag_7 into the texts shown on the Done, Busy and Error rows.
        done_port = BitValGetir(tag_5)
        busy_port = BitValGetir(tag_6)
        error_port = BitValGetir(tag_7)

        ' The captions are drawn before the Select, so they appear for every aktif value, even one
        ' that draws no box.
        gr.DrawString("Port S.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        gr.DrawString("Addr.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        gr.DrawString("Mx.Cnt", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)

        ' The right-hand captions start at x=111, the right edge of the box (41+70), so they sit
        ' outside the box. The values they label end at x=112 inside it.
        gr.DrawString("R.Cnt", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)
        gr.DrawString("Done", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 77)
        gr.DrawString("Busy", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 90)
        gr.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 103)

        ' An aktif of 0 draws the inactive colours, 1 the failed colours and 2 the active ones.
        ' Any other value draws only the background, the captions and the rail, with no box, wires
        ' or values.
        Select Case aktif
            ' Inactive state: the wires and box use the aktif_pasif pen, and the title and tag_1
            ' use light gray.
            Case 0
                ' The lines at y=37 on each side of the box run out to x=0 and x=150, the cell
                ' edges, so they meet the wires of the neighbouring cells.
                gr.DrawLine(aktif_pasif, 0, 37, 40, 37)
                gr.DrawLine(aktif_pasif, 112, 37, 150, 37)
                ' The box spans x=41 to x=111. The wires end at x=40 and start at x=112, so each
                ' stops one pixel short of the box edge.
                gr.DrawRectangle(aktif_pasif, 41, 6, 70, 112)
                gr.DrawString("RCV", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)
                ' tag_1 is drawn at y=38, just under the wire, on the same row as the Port S.
                ' caption at x=0.
                gr.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.LightGray), 40, 38)

                ' Rows pair by y: mb_nmb shares y=51 with the Addr. caption, and adress shares
                ' y=64 with the Mx.Cnt caption.
                gr.DrawString(mb_nmb, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                gr.DrawString(adress, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)

                Label_en.Text = slave_addr
                ' Label_en is used only to measure text. After its Text is set, its Width gives
                ' the drawn width, and dw right-aligns the value to end at x=112, just left of the
                ' captions at x=111. A value 20 pixels wide starts at x=92. This holds only while
                ' Label_en's width follows its text.
                dw = 112 - Label_en.Width
                ' slave_addr shares y=22 with the R.Cnt caption to its right.
                gr.DrawString(slave_addr, New Font("Arial", 8), New SolidBrush(Renk_yazı), dw, 22)

                Label_en.Text = done_port
                dw = 112 - Label_en.Width
                gr.DrawString(done_port, New Font("Arial", 8), New SolidBrush(Renk_yazı), dw, 77)

                Label_en.Text = busy_port
                dw = 112 - Label_en.Width
                gr.DrawString(busy_port, New Font("Arial", 8), New SolidBrush(Renk_yazı), dw, 90)

                Label_en.Text = error_port
                dw = 112 - Label_en.Width
                gr.DrawString(error_port, New Font("Arial", 8), New SolidBrush(Renk_yazı), dw, 103)

            ' Failed state: the geometry is the same as case 0. Only the aktif_olumsuz2 pen and
            ' the black title and tag_1 differ.
            Case 1

                gr.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                gr.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                gr.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 112)
                gr.DrawString("RCV", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
                gr.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Black), 40, 38)

                gr.DrawString(mb_nmb, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                gr.DrawString(adress, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)

                Label_en.Text = slave_addr
                dw = 112 - Label_en.Width
                gr.DrawString(slave_addr, New Font("Arial", 8), New SolidBrush(Renk_yazı), dw, 22)

                Label_en.Text = done_port
                dw = 112 - Label_en.Width
                gr.DrawString(done_port, New Font("Arial", 8), New SolidBrush(Renk_yazı), dw, 77)

                Label_en.Text = busy_port
                dw = 112 - Label_en.Width
                gr.DrawString(busy_port, New Font("Arial", 8), New SolidBrush(Renk_yazı), dw, 90)

                Label_en.Text = error_port
                dw = 112 - Label_en.Width
                gr.DrawString(error_port, New Font("Arial", 8), New SolidBrush(Renk_yazı), dw, 103)

            ' Active state: the title is lime, but tag_1 uses Renk_yazı here, while SEND_status's
            ' active case draws tag_1 in lime.
            Case 2
                gr.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                gr.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                gr.DrawRectangle(aktif_olumlu, 41, 6, 70, 112)
                gr.DrawString("RCV", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)

                gr.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 40, 38)

                gr.DrawString(mb_nmb, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                gr.DrawString(adress, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)

                Label_en.Text = slave_addr
                dw = 112 - Label_en.Width
                gr.DrawString(slave_addr, New Font("Arial", 8), New SolidBrush(Renk_yazı), dw, 22)

                Label_en.Text = done_port
                dw = 112 - Label_en.Width
                gr.DrawString(done_port, New Font("Arial", 8), New SolidBrush(Renk_yazı), dw, 77)

                Label_en.Text = busy_port
                dw = 112 - Label_en.Width
                gr.DrawString(busy_port, New Font("Arial", 8), New SolidBrush(Renk_yazı), dw, 90)

                Label_en.Text = error_port
                dw = 112 - Label_en.Width
                gr.DrawString(error_port, New Font("Arial", 8), New SolidBrush(Renk_yazı), dw, 103)
        End Select
        ' When this cell is the selected block (bl_blok_r, bl_blok_c), the tile is drawn but never
        ' stored, so the cell keeps the image it already has. Both coordinates must match; a match
        ' on only one of them still stores the tile.
        If bl_blok_r = row_ And bl_blok_c = col_ Then Exit Sub
        ' Putting the bitmap into the cell's Value replaces the image already there. An
        ' out-of-range row_ or col_ raises an error here, which jumps to hata.
        DataGridView4.Rows(row_).Cells(col_).Value = bmp
' Both the error jump and normal completion reach this label. With no Resume after it, the sub
' simply ends either way.
hata:
    End Sub

    ''' <summary>
    ''' Draws the SEND status tile into the cell at row_, col_ in the same way as RCV_status. It
    ''' reads tag_1 to tag_6, with aktif having the same meaning: 0 inactive, 1 failed, 2 active,
    ''' and anything else no box.
    ''' </summary>
    Private Sub SEND_status(ByVal aktif As Byte)
        ' As in RCV_status, any runtime error leaves the sub without notice, and the cell keeps
        ' its old value.
        On Error GoTo hata
        Dim mb_nmb, adress, done_port, busy_port, error_port As String
        Dim box_height As Integer = GetRowHeight(row_)
        Dim bmp As Bitmap
        Dim gr As Graphics
        ' This uses the same layout as RCV_status with one value fewer. The rectangle reaches
        ' y=105 (6+99), so it fits rows of at least 106 pixels.
        bmp = New Bitmap(150, box_height)
        gr = Graphics.FromImage(bmp)
        ' The background fill covers the full cell so areas the box does not draw match the grid.
        gr.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, box_height))
        '-----------------------------------------------------------------------------------------------------------------------
        '-----------------------------------------------------------------------------------------------------------------------
        If col_ = 0 Then
            ' The column 0 rail follows the same rule as in RCV_status: lime for any aktif above
            ' zero, light gray for zero.
            If aktif > 0 Then
                gr.DrawLine(Pens.Lime, 0, 0, 0, box_height - 1)
                gr.DrawLine(Pens.Lime, 1, 0, 1, box_height - 1)
            Else
                gr.DrawLine(Pens.LightGray, 0, 0, 0, box_height - 1)
                gr.DrawLine(Pens.LightGray, 1, 0, 1, box_height - 1)
            End If
        End If
        '---------------------------------------------------------------------------------------------------------------------
        mb_nmb = USigned_val_getir(tag_2)
        adress = USigned_val_getir(tag_3)

        done_port = BitValGetir(tag_4)
        busy_port = BitValGetir(tag_5)
        error_port = BitValGetir(tag_6)

        ' The left captions match RCV_status except the third, which reads Count instead of
        ' Mx.Cnt.
        gr.DrawString("Port S.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        gr.DrawString("Addr.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        gr.DrawString("Count", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)

        ' With no R.Cnt row, Done moves up to y=22, Busy to y=77 and Error to y=90. The lowest
        ' text row is therefore 13 pixels higher than in RCV_status, which is what lets the box be
        ' shorter.
        gr.DrawString("Done", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)
        gr.DrawString("Busy", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 77)
        gr.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 90)

        Dim dw As Integer
        ' Values of aktif other than 0, 1 and 2 match no case, so the tile keeps only the
        ' background, captions and rail.
        Select Case aktif
            Case 0
                gr.DrawLine(aktif_pasif, 0, 37, 40, 37)
                gr.DrawLine(aktif_pasif, 112, 37, 150, 37)
                ' A height of 99 puts the bottom edge at y=105, below the Error line at y=90.
                gr.DrawRectangle(aktif_pasif, 41, 6, 70, 99)
                gr.DrawString("SEND", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)
                gr.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.LightGray), 40, 38)

                gr.DrawString(mb_nmb, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                gr.DrawString(adress, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)

                Label_en.Text = done_port
                ' Label_en measures the text so it can be right-aligned to end at x=112. For
                ' example, a measured width of 8 gives dw=104.
                dw = 112 - Label_en.Width
                gr.DrawString(done_port, New Font("Arial", 8), New SolidBrush(Renk_yazı), dw, 22)

                Label_en.Text = busy_port
                dw = 112 - Label_en.Width
                gr.DrawString(busy_port, New Font("Arial", 8), New SolidBrush(Renk_yazı), dw, 77)

                Label_en.Text = error_port
                dw = 112 - Label_en.Width
                gr.DrawString(error_port, New Font("Arial", 8), New SolidBrush(Renk_yazı), dw, 90)
            ' Failed state: only the aktif_olumsuz2 pen and the black title and tag_1 differ from
            ' case 0.
            Case 1

                gr.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                gr.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                gr.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 99)
                gr.DrawString("SEND", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
                gr.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Black), 40, 38)

                gr.DrawString(mb_nmb, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                gr.DrawString(adress, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)

                Label_en.Text = done_port
                dw = 112 - Label_en.Width
                gr.DrawString(done_port, New Font("Arial", 8), New SolidBrush(Renk_yazı), dw, 22)

                Label_en.Text = busy_port
                dw = 112 - Label_en.Width
                gr.DrawString(busy_port, New Font("Arial", 8), New SolidBrush(Renk_yazı), dw, 77)

                Label_en.Text = error_port
                dw = 112 - Label_en.Width
                gr.DrawString(error_port, New Font("Arial", 8), New SolidBrush(Renk_yazı), dw, 90)

            ' Active state: unlike RCV_status, tag_1 is drawn in lime like the title.
            Case 2
                gr.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                gr.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                gr.DrawRectangle(aktif_olumlu, 41, 6, 70, 99)
                gr.DrawString("SEND", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
                gr.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Lime), 40, 38)

                gr.DrawString(mb_nmb, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                gr.DrawString(adress, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)

                Label_en.Text = done_port
                dw = 112 - Label_en.Width
                gr.DrawString(done_port, New Font("Arial", 8), New SolidBrush(Renk_yazı), dw, 22)

                Label_en.Text = busy_port
                dw = 112 - Label_en.Width
                gr.DrawString(busy_port, New Font("Arial", 8), New SolidBrush(Renk_yazı), dw, 77)

                Label_en.Text = error_port
                dw = 112 - Label_en.Width
                gr.DrawString(error_port, New Font("Arial", 8), New SolidBrush(Renk_yazı), dw, 90)
        End Select
        ' When this cell is the selected block at bl_blok_r, bl_blok_c, the sub exits and the
        ' finished tile is discarded. Only a match on both coordinates skips the store.
        If bl_blok_r = row_ And bl_blok_c = col_ Then Exit Sub
        ' The new bitmap replaces the cell's image. An invalid row_ or col_ jumps to hata and
        ' leaves the cell unchanged.
        DataGridView4.Rows(row_).Cells(col_).Value = bmp
hata:
    End Sub
#End Region

End Class
