' Draws the MASTER and SLAVE status tiles shown in DataGridView4. Each routine paints a bitmap 150
' pixels wide and as tall as the current row, writes tag values and their captions onto it, and
' puts it into the cell at row_ and col_. Both routines depend on form-level state set before the
' call: row_ and col_ pick the cell, tag_1 through tag_12 are read through USigned_val_getir and
' BitValGetir, and Label_en is used to measure text width. The aktif argument picks the frame pen
' and title color. The cell named by bl_blok_r and bl_blok_c is never overwritten.
Imports System
Imports System.Timers
Imports RtuSlave
Imports System.Net.Sockets
Imports RtuServer.ClientsInfoEventArgs
Imports System.Management
Imports DundasWinGauge
Imports DundasWinGauge.RectangleF
Imports System.Drawing
Imports System.IO.Ports
Imports System.Net.Mail
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Net.NetworkInformation
Imports DundasWinChart
Imports ZenneLio.cls_tools
Imports ZenneLio.cls_mysql
Imports MySql.Data
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region
#Region "CUSTOM FUNCTIONS"

#Region "CUSTOM SUBROUTINES"
    ''' <summary>
    ''' Renders the master tile. aktif 0 draws the frame with aktif_pasif and a light gray title, 1
    ''' uses aktif_olumsuz2 with black, and 2 uses aktif_olumlu with lime. Any other value still
    ''' draws all the values but leaves out the frame and the title.
    ''' </summary>
    Private Sub MASTER_status(ByVal aktif As Byte)

        ' Any runtime error, such as a row_ outside the grid or a failing tag read, jumps straight
        ' to the end. The cell then keeps its previous image and nothing is reported.
        On Error GoTo parca21
        ' The bitmap height follows the row so the image fills the cell, but the drawing
        ' coordinates are fixed and the frame reaches down to y=182.
        Dim satir_yuksekligi As Integer = GetRowHeight(row_)
        Dim scn_bay As New Bitmap(150, satir_yuksekligi)
        Dim D_A_scn As Graphics = Graphics.FromImage(scn_bay)
        D_A_scn.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, satir_yuksekligi))

        ' Only tiles in the first column get a two-pixel left edge: lime when aktif is above zero,
        ' light gray otherwise.
        If col_ = 0 Then
            If aktif > 0 Then
                D_A_scn.DrawLine(Pens.Lime, 0, 0, 0, satir_yuksekligi - 1)
                D_A_scn.DrawLine(Pens.Lime, 1, 0, 1, satir_yuksekligi - 1)
            Else
                D_A_scn.DrawLine(Pens.LightGray, 0, 0, 0, satir_yuksekligi - 1)
                D_A_scn.DrawLine(Pens.LightGray, 1, 0, 1, satir_yuksekligi - 1)
            End If
        End If

        Dim STAT_enable As String
        Dim STAT_Request As String
        Dim STAT_axis As String
        Dim STAT_ctayazilacak As String
        Dim STAT_Sent As String
        Dim STAT_Done As String
        Dim STAT_Buzy As String
        Dim STAT_Error As String
        Dim STAT_sentpulse As String
        Dim STAT_connect As String
        Dim STAT_lastcommand As String
        Dim STAT_maxreg As String


        ' tag_2 to tag_6, tag_11 and tag_12 are read as unsigned values, and tag_7 to tag_10 go
        ' through BitValGetir. The caption drawn beside each value is set by the DrawString calls
        ' below, not by the variable name.
        STAT_enable = USigned_val_getir(tag_2)
        STAT_Request = USigned_val_getir(tag_3)
        STAT_axis = USigned_val_getir(tag_4)
        STAT_ctayazilacak = USigned_val_getir(tag_5)
        STAT_connect = USigned_val_getir(tag_6)
        STAT_Sent = BitValGetir(tag_7)
        STAT_Done = BitValGetir(tag_8)
        STAT_Buzy = BitValGetir(tag_9)
        STAT_Error = BitValGetir(tag_10)
        STAT_maxreg = USigned_val_getir(tag_11)
        STAT_lastcommand = USigned_val_getir(tag_12)

        ' Left column layout: gray captions at x=0 and values at x=41, inside the frame. Rows are
        ' 13 pixels apart, starting at y=38.
        D_A_scn.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        D_A_scn.DrawString("Port S.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        D_A_scn.DrawString(STAT_enable, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        D_A_scn.DrawString("S.Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        D_A_scn.DrawString(STAT_Request, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
        D_A_scn.DrawString("Count", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)

        D_A_scn.DrawString(STAT_axis, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 77)
        D_A_scn.DrawString("R.Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 77)

        D_A_scn.DrawString(STAT_ctayazilacak, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 90)
        D_A_scn.DrawString("Mx.Cnt", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 90)

        D_A_scn.DrawString(STAT_maxreg, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 155)
        D_A_scn.DrawString("T.Msec", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 155)
        '-----------
        Dim L_x As Integer
        ' Label_en only measures text here: setting its Text and reading its Width gives a pixel
        ' width, so each value ends at x=112, beside the right-hand caption at x=111. For a width
        ' of 30, L_x is 82. Changing Label_en's font or sizing therefore shifts every right-column
        ' value.
        Label_en.Text = STAT_connect
        L_x = 112 - Label_en.Width
        D_A_scn.DrawString(STAT_connect, New Font("Arial", 8), New SolidBrush(Renk_yazı), L_x, 22)
        D_A_scn.DrawString("R.Cnt", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)
        '-----------
        Label_en.Text = STAT_Sent
        L_x = 112 - Label_en.Width
        D_A_scn.DrawString(STAT_Sent, New Font("Arial", 8), New SolidBrush(Renk_yazı), L_x, 103)
        D_A_scn.DrawString("Done", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 103)
        '-----------
        Label_en.Text = STAT_Error
        L_x = 112 - Label_en.Width
        D_A_scn.DrawString(STAT_Error, New Font("Arial", 8), New SolidBrush(Renk_yazı), L_x, 116)
        D_A_scn.DrawString("Sent", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 116)
        '-----------
        Label_en.Text = STAT_Done
        L_x = 112 - Label_en.Width
        D_A_scn.DrawString(STAT_Done, New Font("Arial", 8), New SolidBrush(Renk_yazı), L_x, 129)
        D_A_scn.DrawString("Busy", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 129)
        '-----------
        Label_en.Text = STAT_Buzy
        L_x = 112 - Label_en.Width
        D_A_scn.DrawString(STAT_Buzy, New Font("Arial", 8), New SolidBrush(Renk_yazı), L_x, 142)
        D_A_scn.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 142)
        '----------
        Label_en.Text = STAT_lastcommand
        L_x = 112 - Label_en.Width
        D_A_scn.DrawString(STAT_lastcommand, New Font("Arial", 8), New SolidBrush(Renk_yazı), L_x, 168)
        D_A_scn.DrawString("TTemp", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 168)


        ' The frame spans x 41 to 111 and y 6 to 182, enclosing the value column. The two strokes
        ' at y=37 run outward from the frame on both sides, just below the title row.
        Select Case aktif
            Case 0
                D_A_scn.DrawLine(aktif_pasif, 0, 37, 40, 37)
                D_A_scn.DrawLine(aktif_pasif, 112, 37, 150, 37)
                D_A_scn.DrawRectangle(aktif_pasif, 41, 6, 70, 176)
                D_A_scn.DrawString("MASTER", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)
            Case 1
                D_A_scn.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                D_A_scn.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                D_A_scn.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 176)
                D_A_scn.DrawString("MASTER", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
            Case 2
                D_A_scn.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                D_A_scn.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                D_A_scn.DrawRectangle(aktif_olumlu, 41, 6, 70, 176)
                D_A_scn.DrawString("MASTER", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
        End Select
        ' The Graphics is released before the bitmap is handed to the grid.
        D_A_scn.Dispose()
        ' For the cell at bl_blok_r, bl_blok_c, the new bitmap is discarded and the image already
        ' in the cell stays.
        If bl_blok_r = row_ And bl_blok_c = col_ Then : scn_bay.Dispose() : Exit Sub : End If
        ' The old image is read before the swap and disposed only after the new one is assigned,
        ' so the grid never shows a disposed image. TryCast yields Nothing for an empty or
        ' non-image cell, which skips the dispose.
        Dim eski_resim As Image = TryCast(DataGridView4.Rows(row_).Cells(col_).Value, Image)
        DataGridView4.Rows(row_).Cells(col_).Value = scn_bay
        If eski_resim IsNot Nothing AndAlso eski_resim IsNot scn_bay Then eski_resim.Dispose()
' Both normal completion and the error path end here.
parca21:
    End Sub
    ''' <summary>
    ''' Same steps as MASTER_status, but with eleven values instead of twelve, a different row
    ''' order, and a shorter frame of height 163. aktif has the same three cases.
    ''' </summary>
    Private Sub SLAVE_status(ByVal aktif As Byte)

        On Error GoTo parca21

        Dim satir_yuksekligi As Integer = GetRowHeight(row_)
        Dim scn_bay As New Bitmap(150, satir_yuksekligi)
        Dim D_A_scn As Graphics = Graphics.FromImage(scn_bay)
        D_A_scn.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, satir_yuksekligi))

        If col_ = 0 Then
            If aktif > 0 Then
                D_A_scn.DrawLine(Pens.Lime, 0, 0, 0, satir_yuksekligi - 1)
                D_A_scn.DrawLine(Pens.Lime, 1, 0, 1, satir_yuksekligi - 1)
            Else
                D_A_scn.DrawLine(Pens.LightGray, 0, 0, 0, satir_yuksekligi - 1)
                D_A_scn.DrawLine(Pens.LightGray, 1, 0, 1, satir_yuksekligi - 1)
            End If
        End If
        Dim mx_reg_cnt, reg_count, baglantı_sayısı, sent_cnt, enabled, reg_adres, sub_reg_addr As String
        Dim axis_number As String
        Dim res_cnt As String
        Dim process_count As String
        Dim done As String
        Dim free As String
        Dim errror As String
        Dim L_x As Integer
        '#########

        enabled = USigned_val_getir(tag_2)
        ' tag_2 to tag_6 are read as unsigned values and tag_7 to tag_11 go through BitValGetir.
        ' tag_12 is not read here.
        sub_reg_addr = USigned_val_getir(tag_3)
        axis_number = USigned_val_getir(tag_4)
        reg_adres = USigned_val_getir(tag_5)
        mx_reg_cnt = USigned_val_getir(tag_6)
        res_cnt = BitValGetir(tag_7)
        process_count = BitValGetir(tag_8)
        done = BitValGetir(tag_9)
        free = BitValGetir(tag_10)
        errror = BitValGetir(tag_11)

        ' Left column rows sit at y=38, 51 and 64, then at 90 to 116. The left side leaves y=77
        ' empty, while the right column uses that row.
        D_A_scn.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        D_A_scn.DrawString("Port S.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        D_A_scn.DrawString(axis_number, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        D_A_scn.DrawString("R.Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        D_A_scn.DrawString(reg_adres, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
        D_A_scn.DrawString("Mx.Cnt", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)

        D_A_scn.DrawString(errror, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 90)
        D_A_scn.DrawString("S.Req.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 90)

        D_A_scn.DrawString(enabled, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 103)
        D_A_scn.DrawString("S.Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 103)

        D_A_scn.DrawString(sub_reg_addr, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 116)
        D_A_scn.DrawString("Count", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 116)
        '-----------
        Label_en.Text = mx_reg_cnt
        ' Same Label_en measurement as in MASTER_status, so each right-column value ends at x=112.
        L_x = 112 - Label_en.Width
        D_A_scn.DrawString(mx_reg_cnt, New Font("Arial", 8), New SolidBrush(Renk_yazı), L_x, 22)
        D_A_scn.DrawString("R.Cnt", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)
        '-----------
        Label_en.Text = free
        L_x = 112 - Label_en.Width
        D_A_scn.DrawString(free, New Font("Arial", 8), New SolidBrush(Renk_yazı), L_x, 77)
        D_A_scn.DrawString("Rcved", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 77)
        '-----------
        Label_en.Text = res_cnt
        L_x = 112 - Label_en.Width
        D_A_scn.DrawString(res_cnt, New Font("Arial", 8), New SolidBrush(Renk_yazı), L_x, 129)
        D_A_scn.DrawString("Done", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 129)
        '-----------
        Label_en.Text = process_count
        L_x = 112 - Label_en.Width
        D_A_scn.DrawString(process_count, New Font("Arial", 8), New SolidBrush(Renk_yazı), L_x, 142)
        D_A_scn.DrawString("Busy", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 142)
        '-----------
        Label_en.Text = done
        L_x = 112 - Label_en.Width
        D_A_scn.DrawString(done, New Font("Arial", 8), New SolidBrush(Renk_yazı), L_x, 155)
        D_A_scn.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 155)

        ' The frame is 163 pixels high and ends at y=169, just below the last value row at y=155.
        Select Case aktif
            Case 0
                D_A_scn.DrawLine(aktif_pasif, 0, 37, 40, 37)
                D_A_scn.DrawLine(aktif_pasif, 112, 37, 150, 37)
                D_A_scn.DrawRectangle(aktif_pasif, 41, 6, 70, 163)
                D_A_scn.DrawString("SLAVE", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)
            Case 1
                D_A_scn.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                D_A_scn.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                D_A_scn.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 163)
                D_A_scn.DrawString("SLAVE", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
            Case 2
                D_A_scn.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                D_A_scn.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                D_A_scn.DrawRectangle(aktif_olumlu, 41, 6, 70, 163)
                D_A_scn.DrawString("SLAVE", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
        End Select
        D_A_scn.Dispose()
        ' Same blocked-cell check and image swap as MASTER_status.
        If bl_blok_r = row_ And bl_blok_c = col_ Then : scn_bay.Dispose() : Exit Sub : End If
        Dim eski_resim As Image = TryCast(DataGridView4.Rows(row_).Cells(col_).Value, Image)
        DataGridView4.Rows(row_).Cells(col_).Value = scn_bay
        If eski_resim IsNot Nothing AndAlso eski_resim IsNot scn_bay Then eski_resim.Dispose()
parca21:
    End Sub

#End Region
#End Region
End Class
