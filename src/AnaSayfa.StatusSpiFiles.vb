' Renders status tiles for three block types (SPI, CREATE_F, DELETE_F) as 150-pixel-wide bitmaps
' and stores each one in DataGridView4 at the cell given by row_ and col_. All three routines
' depend on form state that the caller must set first: row_ and col_ choose the cell, tag_1 to
' tag_6 carry the values, and bl_blok_r/bl_blok_c mark a cell that must not be overwritten.
' Label_en is borrowed as a text-width probe so values can be right-aligned against the box's
' right edge. The aktif argument picks one of three pen and title colours (0, 1, 2).
Imports System.IO.Ports
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports System.Drawing.Color
Imports System.Windows.Forms.ToolBarButton
Imports System.Net.Sockets
Imports RtuServer
Imports System.Security.Permissions
Imports System.Security.Cryptography
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Net.NetworkInformation

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

#Region " SİSTEM KULLANICI PROGRAM "

#Region "SPI"
    ''' <summary>
    ''' Draws the SPI tile: a wall-coloured background, four value/caption rows on the left, two
    ''' right-aligned values beside the "Done" and "Error" captions, then the framed box whose
    ''' colour depends on aktif. Any runtime error jumps to HATA, so the cell simply keeps its
    ''' previous image.
    ''' </summary>
    Private Sub SPI_status(ByVal aktif As Byte)

        Dim Renk As Color
        On Error GoTo HATA
        Dim yazdir As Graphics
        Dim genişlik As Integer
        Dim yükseklik As Integer
        Dim Resim As Bitmap
        ' Sizes the bitmap to the grid row's height, so drawing placed below that height (rows
        ' reach y=90 plus text height) is clipped on short rows.
        yükseklik = GetRowHeight(row_)
        Resim = New Bitmap(150, yükseklik)
        yazdir = Graphics.FromImage(Resim)
        yazdir.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, yükseklik))
        ' Only the first column gets a 2-pixel vertical bar at x=0 and x=1, lime for any non-zero
        ' aktif and light gray for 0, marking the row's leftmost tile.
        If col_ = 0 Then
            If aktif > 0 Then
                yazdir.DrawLine(Pens.Lime, 0, 0, 0, yükseklik - 1)
                yazdir.DrawLine(Pens.Lime, 1, 0, 1, yükseklik - 1)
            Else
                yazdir.DrawLine(Pens.LightGray, 0, 0, 0, yükseklik - 1)
                yazdir.DrawLine(Pens.LightGray, 1, 0, 1, yükseklik - 1)
            End If
        End If


        Dim Port_ip_a As String
        Dim Port_ip_p As String
        Dim Slave_addr As String
        Dim Reg_addr As String
        Dim Count As String
        Dim Cmp_Done As String
        ' The four address fields are read through USigned_val_getir and the last two through
        ' BitValGetir, all as strings ready for DrawString.
        Port_ip_a = USigned_val_getir(tag_1)
        Port_ip_p = USigned_val_getir(tag_2)
        Slave_addr = USigned_val_getir(tag_3)
        Reg_addr = USigned_val_getir(tag_4)
        Count = BitValGetir(tag_5)
        Cmp_Done = BitValGetir(tag_6)


        Dim yazi_font As New Font("Arial", 8)
        Dim yazi_firca As New SolidBrush(Renk_yazı)
        Dim gri_firca As New SolidBrush(Color.Gray)
        ' Each value is drawn at x=41, inside the box, and its gray caption at x=0 on the same y,
        ' so rows step by 13 pixels from y=38 to y=77.
        yazdir.DrawString(Port_ip_a, yazi_font, yazi_firca, 41, 38)
        yazdir.DrawString("Port S.", yazi_font, gri_firca, 0, 38)

        yazdir.DrawString(Port_ip_p, yazi_font, yazi_firca, 41, 51)
        yazdir.DrawString("S.Addr", yazi_font, gri_firca, 0, 51)

        yazdir.DrawString(Slave_addr, yazi_font, yazi_firca, 41, 64)
        yazdir.DrawString("R.Addr", yazi_font, gri_firca, 0, 64)

        yazdir.DrawString(Reg_addr, yazi_font, yazi_firca, 41, 77)
        yazdir.DrawString("Count", yazi_font, gri_firca, 0, 77)

        ' Setting Label_en.Text and reading back its Width gives the text's pixel width, and 112
        ' minus that width right-aligns the value so it ends at the box edge. For example, a width
        ' of 30 gives x=82, with the text ending at 112, next to the caption at x=111.
        Label_en.Text = Count
        genişlik = 112 - Label_en.Width
        yazdir.DrawString(Count, yazi_font, yazi_firca, genişlik, 22)
        yazdir.DrawString("Done", yazi_font, gri_firca, 111, 22)

        Label_en.Text = Cmp_Done
        genişlik = 112 - Label_en.Width
        yazdir.DrawString(Cmp_Done, yazi_font, yazi_firca, genişlik, 90)
        yazdir.DrawString("Error", yazi_font, gri_firca, 111, 90)
        yazi_font.Dispose()
        yazi_firca.Dispose()
        gri_firca.Dispose()


        ' Case 0 uses aktif_pasif with a light-gray title, case 1 aktif_olumsuz2 with black, and
        ' case 2 aktif_olumlu with lime. Any other value leaves the tile without wires, frame or
        ' title. The horizontal lines at y=37 (x 0–40 and 112–150) join the 70-wide box spanning x
        ' 41–111 to its neighbours.
        Select Case aktif
            Case 0
                yazdir.DrawLine(aktif_pasif, 0, 37, 40, 37)
                yazdir.DrawLine(aktif_pasif, 112, 37, 150, 37)
                yazdir.DrawRectangle(aktif_pasif, 41, 6, 70, 98)

                yazdir.DrawString("SPI", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)
            Case 1
                yazdir.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                yazdir.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                yazdir.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 98)
                yazdir.DrawString("SPI", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
            Case 2
                yazdir.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                yazdir.DrawLine(aktif_olumlu, 112, 37, 150, 37)

                yazdir.DrawRectangle(aktif_olumlu, 41, 6, 70, 98)
                yazdir.DrawString("SPI", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
        End Select
        yazdir.Dispose()
        ' When this cell is the one marked by bl_blok_r/bl_blok_c, the finished image is discarded
        ' and the grid is left untouched. Because both comparisons use And, both are evaluated.
        If (bl_blok_r = row_ And bl_blok_c = col_) Then
            Resim.Dispose()
            Exit Sub
        End If
        ' Assigning the bitmap hands it to the grid cell, which is why it is not disposed on this
        ' path.
        DataGridView4.Rows(row_).Cells(col_).Value = Resim

' Error target and normal exit share this label, so a failure anywhere above ends the routine
' silently.
HATA:
    End Sub
#End Region
#Region "CREATE_F"
    ''' <summary>
    ''' Draws the CREATE_F tile with the same background, first-column bar, wire and skip logic as
    ''' SPI_status. It has three left captions (ID, FL.No, LN.Len.) and three right-aligned flags
    ''' (Done, Busy, Error), and its frame is 99 pixels tall.
    ''' </summary>
    Private Sub CREATE_F_status(ByVal aktif As Byte)
        Dim Renk As Color
        On Error GoTo HATA
        Dim yazdir As Graphics
        Dim genişlik As Integer
        Dim yükseklik As Integer
        Dim Resim As Bitmap
        yükseklik = GetRowHeight(row_)
        Resim = New Bitmap(150, yükseklik)
        yazdir = Graphics.FromImage(Resim)
        yazdir.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, yükseklik))
        If col_ = 0 Then
            If aktif > 0 Then
                yazdir.DrawLine(Pens.Lime, 0, 0, 0, yükseklik - 1)
                yazdir.DrawLine(Pens.Lime, 1, 0, 1, yükseklik - 1)
            Else
                yazdir.DrawLine(Pens.LightGray, 0, 0, 0, yükseklik - 1)
                yazdir.DrawLine(Pens.LightGray, 1, 0, 1, yükseklik - 1)
            End If
        End If


        Dim rec_id As String
        Dim fl_no As String
        Dim cr_start As Boolean
        Dim cr_trg As Boolean
        Dim cr_don As Boolean
        ' tag_2 and tag_3 give the two numeric fields, and tag_4 to tag_6 are read as Booleans, so
        ' they appear in the tile as their Boolean text.
        rec_id = USigned_val_getir(tag_2)
        fl_no = USigned_val_getir(tag_3)
        cr_start = BitValGetir(tag_4)
        cr_trg = BitValGetir(tag_5)
        cr_don = BitValGetir(tag_6)

        yazdir.DrawString("ID", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 22)
        yazdir.DrawString("FL.No", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        yazdir.DrawString("LN.Len.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        yazdir.DrawString("Done", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 64)
        yazdir.DrawString("Busy", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 77)
        yazdir.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 90)


        ' The same 0/1/2 style choice as in SPI_status, using a 9-point title because "CREATE_F"
        ' is longer than "SPI".
        Select Case aktif
            Case 0
                yazdir.DrawLine(aktif_pasif, 0, 37, 40, 37)
                yazdir.DrawRectangle(aktif_pasif, 41, 6, 70, 99)
                yazdir.DrawLine(aktif_pasif, 112, 37, 150, 37)


                yazdir.DrawString("CREATE_F", New Font("Arial", 9), New SolidBrush(Color.LightGray), 43, 6)
            Case 1
                yazdir.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                yazdir.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 99)
                yazdir.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)

                yazdir.DrawString("CREATE_F", New Font("Arial", 9), New SolidBrush(Color.Black), 43, 6)
            Case 2
                yazdir.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                yazdir.DrawRectangle(aktif_olumlu, 41, 6, 70, 99)
                yazdir.DrawLine(aktif_olumlu, 112, 37, 150, 37)


                yazdir.DrawString("CREATE_F", New Font("Arial", 9), New SolidBrush(Color.Lime), 43, 6)
        End Select
        ' tag_1 is drawn as-is in crimson beside the "ID" caption rather than being read through
        ' USigned_val_getir, and rec_id and fl_no then fill the next two rows.
        yazdir.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Crimson), 41, 22)
        yazdir.DrawString(rec_id, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        yazdir.DrawString(fl_no, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        ' Assigning the Boolean to Label_en.Text and passing it to DrawString both rely on
        ' implicit conversion to text, and the measured width right-aligns it at x=112 as in
        ' SPI_status.
        Label_en.Text = cr_start
        genişlik = 112 - Label_en.Width
        yazdir.DrawString(cr_start, New Font("Arial", 8), New SolidBrush(Renk_yazı), genişlik, 64)

        Label_en.Text = cr_trg
        genişlik = 112 - Label_en.Width
        yazdir.DrawString(cr_trg, New Font("Arial", 8), New SolidBrush(Renk_yazı), genişlik, 77)
        Label_en.Text = cr_don
        genişlik = 112 - Label_en.Width
        yazdir.DrawString(cr_don, New Font("Arial", 8), New SolidBrush(Renk_yazı), genişlik, 90)

        yazdir.Dispose()
        ' Same skip rule as in SPI_status, written on one line: the marked cell's image is
        ' disposed and the routine exits before the grid assignment.
        If (bl_blok_r = row_ And bl_blok_c = col_) Then Resim.Dispose() : Exit Sub
        DataGridView4.Rows(row_).Cells(col_).Value = Resim

HATA:
    End Sub
#End Region
#Region "DELETE_F"
    ''' <summary>
    ''' Draws the shorter DELETE_F tile: one ID value and two right-aligned flags (Done, Error)
    ''' inside a frame only 60 pixels tall. The background, first-column bar and skip logic match
    ''' the other two routines.
    ''' </summary>
    Private Sub DELETE_F_status(ByVal aktif As Byte)
        Dim Renk As Color
        On Error GoTo HATA
        Dim yazdir As Graphics
        Dim genişlik As Integer
        Dim yükseklik As Integer
        Dim Resim As Bitmap
        yükseklik = GetRowHeight(row_)
        Resim = New Bitmap(150, yükseklik)
        yazdir = Graphics.FromImage(Resim)
        yazdir.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, yükseklik))
        If col_ = 0 Then
            If aktif > 0 Then
                yazdir.DrawLine(Pens.Lime, 0, 0, 0, yükseklik - 1)
                yazdir.DrawLine(Pens.Lime, 1, 0, 1, yükseklik - 1)
            Else
                yazdir.DrawLine(Pens.LightGray, 0, 0, 0, yükseklik - 1)
                yazdir.DrawLine(Pens.LightGray, 1, 0, 1, yükseklik - 1)
            End If
        End If


        Dim rec_id As String
        Dim dl_don As Boolean
        Dim dl_err As Boolean
        ' Here the ID comes from tag_1 and the two flags from tag_2 and tag_3, unlike CREATE_F,
        ' which takes its numeric fields from tag_2 and tag_3.
        rec_id = USigned_val_getir(tag_1)
        dl_don = BitValGetir(tag_2)
        dl_err = BitValGetir(tag_3)
        yazdir.DrawString("ID", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 22)
        yazdir.DrawString("Done", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 38)
        yazdir.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 51)

        ' Unlike the other two tiles, the values are drawn inside each case. An aktif outside 0–2
        ' therefore shows only the captions, with no ID or flags.
        Select Case aktif
            Case 0
                yazdir.DrawLine(aktif_pasif, 0, 37, 40, 37)
                yazdir.DrawRectangle(aktif_pasif, 41, 6, 70, 60)
                yazdir.DrawLine(aktif_pasif, 112, 37, 150, 37)
                yazdir.DrawString("DELETE_F", New Font("Arial", 9), New SolidBrush(Color.LightGray), 43, 6)
                yazdir.DrawString(rec_id, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 22)
                Label_en.Text = dl_don
                genişlik = 112 - Label_en.Width
                yazdir.DrawString(dl_don, New Font("Arial", 8), New SolidBrush(Renk_yazı), genişlik, 38)
                Label_en.Text = dl_err
                genişlik = 112 - Label_en.Width
                yazdir.DrawString(dl_err, New Font("Arial", 8), New SolidBrush(Renk_yazı), genişlik, 51)
            Case 1
                yazdir.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                yazdir.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 60)
                yazdir.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                yazdir.DrawString("DELETE_F", New Font("Arial", 9), New SolidBrush(Color.Black), 43, 6)
                yazdir.DrawString(rec_id, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 22)
                Label_en.Text = dl_don
                genişlik = 112 - Label_en.Width
                yazdir.DrawString(dl_don, New Font("Arial", 8), New SolidBrush(Renk_yazı), genişlik, 38)
                Label_en.Text = dl_err
                genişlik = 112 - Label_en.Width
                yazdir.DrawString(dl_err, New Font("Arial", 8), New SolidBrush(Renk_yazı), genişlik, 51)
            Case 2
                yazdir.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                yazdir.DrawRectangle(aktif_olumlu, 41, 6, 70, 60)
                yazdir.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                yazdir.DrawString("DELETE_F", New Font("Arial", 9), New SolidBrush(Color.Lime), 43, 6)
                yazdir.DrawString(rec_id, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 22)
                Label_en.Text = dl_don
                genişlik = 112 - Label_en.Width
                yazdir.DrawString(dl_don, New Font("Arial", 8), New SolidBrush(Renk_yazı), genişlik, 38)
                Label_en.Text = dl_err
                genişlik = 112 - Label_en.Width
                yazdir.DrawString(dl_err, New Font("Arial", 8), New SolidBrush(Renk_yazı), genişlik, 51)

        End Select
        yazdir.Dispose()
        ' If this is the cell marked by bl_blok_r/bl_blok_c, the bitmap is dropped so that cell
        ' keeps its current content.
        If (bl_blok_r = row_ And bl_blok_c = col_) Then Resim.Dispose() : Exit Sub
        DataGridView4.Rows(row_).Cells(col_).Value = Resim

HATA:
    End Sub
#End Region


#End Region


End Class
