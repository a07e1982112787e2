' Draws status tiles for TSEND and TRCV blocks as 150-pixel-wide bitmaps and puts each one into
' the DataGridView4 cell at row_ and col_. Both methods take their inputs from form-level state:
' the target cell from row_ and col_, and the displayed values from the tag_1 onward fields, read
' through USigned_val_getir and BitValGetir. Callers must set all of these before each call. Each
' method fills the background, lays out gray captions and value text at fixed pixel positions, and
' right-aligns some values by measuring them with Label_en. It then draws a frame whose pen and
' title color depend on aktif.
Imports System.Drawing
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Text
Imports System.Net.Sockets
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' aktif selects the frame style: 0 uses aktif_pasif with a light gray title, 1 uses
    ''' aktif_olumsuz2 with a black title, and 2 uses aktif_olumlu with a lime title. Any other
    ''' value draws text but no frame or title.
    ''' </summary>
    Private Sub TSEND_status(ByVal aktif As Byte)
        ' Any runtime error jumps to hata, which ends the sub silently without touching the grid.
        ' An example is an IsNumeric value such as "-1" that overflows UInteger.
        On Error GoTo hata

        ' The bitmap height follows the grid row, but the text positions are fixed up to y 142. On
        ' a shorter row, the lower fields are clipped off the bitmap.
        Dim satir_yuksekligi As Integer = GetRowHeight(row_)
        Dim bmpRayrengi As New Bitmap(150, satir_yuksekligi)
        Dim grpRayrengi As Graphics = Graphics.FromImage(bmpRayrengi)
        grpRayrengi.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, satir_yuksekligi))

        ' Only tiles in the first column get a two-pixel left edge: lime when aktif is above 0,
        ' otherwise light gray.
        If col_ = 0 Then
            If aktif > 0 Then
                grpRayrengi.DrawLine(Pens.Lime, 0, 0, 0, satir_yuksekligi - 1)
                grpRayrengi.DrawLine(Pens.Lime, 1, 0, 1, satir_yuksekligi - 1)
            Else
                grpRayrengi.DrawLine(Pens.LightGray, 0, 0, 0, satir_yuksekligi - 1)
                grpRayrengi.DrawLine(Pens.LightGray, 1, 0, 1, satir_yuksekligi - 1)
            End If
        End If

        ' Ten tags are read here. tag_6 to tag_8 go through BitValGetir and the rest through
        ' USigned_val_getir, so the tag order must match these roles.
        Dim tsend_main_socket As String = USigned_val_getir(tag_1)
        Dim tsend_dest_ip_addr As String = USigned_val_getir(tag_2)
        Dim tsend_dest_port As String = USigned_val_getir(tag_3)
        Dim tsend_sub_socket As String = USigned_val_getir(tag_4)
        Dim tsend_msg_cnt As String = USigned_val_getir(tag_5)
        Dim tsend_socket_status As String = BitValGetir(tag_6)
        Dim tsend_done As String = BitValGetir(tag_7)
        Dim tsend_busy As String = BitValGetir(tag_8)
        Dim tsend_tmsec As String = USigned_val_getir(tag_9)
        Dim tsend_msg As String = USigned_val_getir(tag_10)


        If IsNumeric(tsend_dest_ip_addr) Then
            Dim tsend_ip_addr As UInteger = tsend_dest_ip_addr
            Dim arr As Byte() = BitConverter.GetBytes(tsend_ip_addr)
            tsend_dest_ip_addr = arr(3) & "." & arr(2) & "." & arr(1) & "." & arr(0)
        End If

        ' The left-column values start at x 41, just inside the frame's left edge. Their captions
        ' sit at x 0, outside the frame.
        grpRayrengi.DrawString(tsend_dest_ip_addr, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        grpRayrengi.DrawString("Ip Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        grpRayrengi.DrawString(tsend_dest_port, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        grpRayrengi.DrawString("T.Port", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        grpRayrengi.DrawString(tsend_sub_socket, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
        grpRayrengi.DrawString("S.Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)

        grpRayrengi.DrawString(tsend_msg_cnt, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 77)
        grpRayrengi.DrawString("Count", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 77)

        grpRayrengi.DrawString(tsend_tmsec, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 129)
        grpRayrengi.DrawString("T.Msec", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 129)
        ' Right-column values end at x 112, the frame's right edge. Each one starts at 112 minus
        ' the text width, and the width is taken from Label_en after its Text is set to that
        ' value. Label_en's sizing therefore decides the alignment.
        Dim x As Int32 = 112

        ' The first subtraction uses the initial 112. The later steps reset x from 112 directly,
        ' so each value is aligned independently.
        Label_en.Text = tsend_main_socket
        x = x - Label_en.Width
        grpRayrengi.DrawString(tsend_main_socket, New Font("Arial", 8), New SolidBrush(Renk_yazı), x, 22)
        grpRayrengi.DrawString("Socket", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        Label_en.Text = tsend_socket_status
        x = 112 - Label_en.Width
        grpRayrengi.DrawString(tsend_socket_status, New Font("Arial", 8), New SolidBrush(Renk_yazı), x, 90)
        grpRayrengi.DrawString("Done", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 90)

        Label_en.Text = tsend_busy
        x = 112 - Label_en.Width
        grpRayrengi.DrawString(tsend_busy, New Font("Arial", 8), New SolidBrush(Renk_yazı), x, 103)
        grpRayrengi.DrawString("Busy", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 103)

        Label_en.Text = tsend_done
        x = 112 - Label_en.Width
        grpRayrengi.DrawString(tsend_done, New Font("Arial", 8), New SolidBrush(Renk_yazı), x, 116)
        grpRayrengi.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 116)


        Label_en.Text = tsend_msg
        x = 112 - Label_en.Width
        grpRayrengi.DrawString(tsend_msg, New Font("Arial", 8), New SolidBrush(Renk_yazı), x, 142)
        grpRayrengi.DrawString("TTemp", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 142)


        ' The horizontal lines at y 37 run from the tile's left edge to the frame and from the
        ' frame to the right edge. The 70-by-150 rectangle spans x 41 to 111.
        Select Case aktif
            Case 0 'pasif
                grpRayrengi.DrawLine(aktif_pasif, 0, 37, 40, 37)
                grpRayrengi.DrawLine(aktif_pasif, 112, 37, 150, 37)
                grpRayrengi.DrawRectangle(aktif_pasif, 41, 6, 70, 150)
                grpRayrengi.DrawString("TSEND", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)

            Case 1 'olumsuz
                grpRayrengi.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                grpRayrengi.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                grpRayrengi.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 150)
                grpRayrengi.DrawString("TSEND", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
            Case 2 'olumlu
                grpRayrengi.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                grpRayrengi.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                grpRayrengi.DrawRectangle(aktif_olumlu, 41, 6, 70, 150)
                grpRayrengi.DrawString("TSEND", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
        End Select

        ' When row_ and col_ match bl_blok_r and bl_blok_c, the drawn bitmap is discarded and the
        ' cell keeps its current value.
        If bl_blok_r = row_ And bl_blok_c = col_ Then Exit Sub

        ' Assigning the bitmap replaces the cell's image. The Graphics object and the fonts and
        ' brushes made above are not disposed here.
        DataGridView4.Rows(row_).Cells(col_).Value = bmpRayrengi

        Exit Sub
hata:
    End Sub

    ''' <summary>
    ''' Mirrors TSEND_status with nine tags and a shorter frame. The same aktif values 0 to 2 choose
    ''' the pen and title color, and other values leave the frame off.
    ''' </summary>
    Private Sub TRCV_status(ByVal aktif As Byte)
        ' As in TSEND_status, an error in reading, converting or drawing ends the sub at hata with
        ' no grid update.
        On Error GoTo hata

        Dim satir_yuksekligi As Integer = GetRowHeight(row_)
        Dim bmpRayrengi As New Bitmap(150, satir_yuksekligi)
        Dim grpRayrengi As Graphics = Graphics.FromImage(bmpRayrengi)
        grpRayrengi.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, satir_yuksekligi))

        If col_ = 0 Then
            If aktif > 0 Then
                grpRayrengi.DrawLine(Pens.Lime, 0, 0, 0, satir_yuksekligi - 1)
                grpRayrengi.DrawLine(Pens.Lime, 1, 0, 1, satir_yuksekligi - 1)
            Else
                grpRayrengi.DrawLine(Pens.LightGray, 0, 0, 0, satir_yuksekligi - 1)
                grpRayrengi.DrawLine(Pens.LightGray, 1, 0, 1, satir_yuksekligi - 1)
            End If
        End If

        ' tag_1 to tag_6 are read as unsigned values and tag_7 to tag_9 as bits. tag_2 is the
        ' sender address converted to a dotted quad further down.
        Dim trcv_main_socket As String = USigned_val_getir(tag_1)
        Dim trcv_sender_ip_addr As String = USigned_val_getir(tag_2)
        Dim trcv_dest_ip_addr As String = USigned_val_getir(tag_3)
        Dim trcv_dest_port As String = USigned_val_getir(tag_4)
        Dim trcv_sub_socket As String = USigned_val_getir(tag_5)
        Dim trcv_msg_max As String = USigned_val_getir(tag_6)
        Dim trcv_socket_status As String = BitValGetir(tag_7)
        Dim trcv_done As String = BitValGetir(tag_8)
        Dim trcv_busy As String = BitValGetir(tag_9)

        ' Three values sit left-aligned at x 41 inside the frame, with captions at x 0. These
        ' captions come from fixed strings, not from the tag order.
        grpRayrengi.DrawString(trcv_dest_ip_addr, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        grpRayrengi.DrawString("T.Port", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        grpRayrengi.DrawString(trcv_dest_port, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        grpRayrengi.DrawString("R.Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        grpRayrengi.DrawString(trcv_sub_socket, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
        grpRayrengi.DrawString("Mx.Cnt", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)

        Dim x As Int32 = 112


        ' Here x is reset from 112 before the subtraction, so the value's right edge lands on the
        ' frame's right edge at x 112.
        Label_en.Text = trcv_main_socket
        x = 112 - Label_en.Width
        grpRayrengi.DrawString(trcv_main_socket, New Font("Arial", 8), New SolidBrush(Renk_yazı), x, 22)
        grpRayrengi.DrawString("Socket", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        Label_en.Text = trcv_msg_max
        x = 112 - Label_en.Width
        grpRayrengi.DrawString(trcv_msg_max, New Font("Arial", 8), New SolidBrush(Renk_yazı), x, 77)
        grpRayrengi.DrawString("R.Cnt", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 77)
        If IsNumeric(trcv_sender_ip_addr) Then
            Dim tsend_ip_addr As UInteger = trcv_sender_ip_addr
            Dim arr As Byte() = BitConverter.GetBytes(tsend_ip_addr)
            trcv_sender_ip_addr = arr(3) & "." & arr(2) & "." & arr(1) & "." & arr(0)
        End If

        Label_en.Text = trcv_sender_ip_addr
        x = 112 - Label_en.Width

        grpRayrengi.DrawString(trcv_sender_ip_addr, New Font("Arial", 8), New SolidBrush(Renk_yazı), x, 90)
        grpRayrengi.DrawString("Ip Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 90)


        Label_en.Text = trcv_socket_status
        x = 112 - Label_en.Width
        grpRayrengi.DrawString(trcv_socket_status, New Font("Arial", 8), New SolidBrush(Renk_yazı), x, 103)
        grpRayrengi.DrawString("Done", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 103)


        Label_en.Text = trcv_busy
        x = 112 - Label_en.Width
        grpRayrengi.DrawString(trcv_busy, New Font("Arial", 8), New SolidBrush(Renk_yazı), x, 116)
        grpRayrengi.DrawString("Busy", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 116)

        Label_en.Text = trcv_done
        x = 112 - Label_en.Width
        grpRayrengi.DrawString(trcv_done, New Font("Arial", 8), New SolidBrush(Renk_yazı), x, 129)
        grpRayrengi.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 129)


        ' The 70-by-137 rectangle ends at y 143, just below the last right-column row drawn at y
        ' 129.
        Select Case aktif
            Case 0 'pasif
                grpRayrengi.DrawLine(aktif_pasif, 0, 37, 40, 37)
                grpRayrengi.DrawLine(aktif_pasif, 112, 37, 150, 37)
                grpRayrengi.DrawRectangle(aktif_pasif, 41, 6, 70, 137)
                grpRayrengi.DrawString("TRCV", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)

            Case 1 'olumsuz
                grpRayrengi.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                grpRayrengi.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                grpRayrengi.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 137)
                grpRayrengi.DrawString("TRCV", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
            Case 2 'olumlu
                grpRayrengi.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                grpRayrengi.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                grpRayrengi.DrawRectangle(aktif_olumlu, 41, 6, 70, 137)
                grpRayrengi.DrawString("TRCV", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
        End Select

        ' The same blocked-cell check as in TSEND_status, so that cell's bitmap is never written.
        If bl_blok_r = row_ And bl_blok_c = col_ Then Exit Sub

        DataGridView4.Rows(row_).Cells(col_).Value = bmpRayrengi

        Exit Sub
' The error label has no handling code, so the error is dropped and the sub returns.
hata:
    End Sub

End Class
