' Renders status tiles for a UDP send block and a UDP receive block as 150-pixel-wide bitmaps and
' places each into cell (row_, col_) of DataGridView4. Both methods follow the same path: size the
' bitmap to the row height, fill the background, draw a left edge bar in column 0, fetch the tag_
' values as strings, draw labelled fields, then draw the frame and title in the style chosen by
' aktif. The caller must set row_, col_ and the tag_ fields first. Label_en is shared scratch
' state: each right-aligned value is written into it so its width can be read.
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    Private Sub USEND_status(ByVal aktif As Byte)
        ' Any runtime error jumps to L0 and ends the method, so nothing is written to the grid and
        ' the previous cell image stays.
        On Error GoTo L0

        Dim row_h As Integer
        Dim u As UInteger
        Dim ByteDizi As Byte()
        Dim ubirim As Graphics
        Dim degisken_sayac As Integer

        Dim degisken_1, degisken_2, degisken_3, degisken_4, degisken_5, degisken_6 As String

        row_h = Me.GetRowHeight(row_)

        ' The bitmap height follows the target row. Anything drawn below the row height, such as
        ' the lower fields of the receive tile, is clipped.
        Dim resim As New Bitmap(150, row_h)
        ubirim = Graphics.FromImage(resim)

        ubirim.FillRectangle(New SolidBrush(CType(renk_duvar, System.Drawing.Color)), New System.Drawing.Rectangle(0, 0, 150, row_h))

        'CIZIMLER

        If (col_ = 0) Then
            ' Only tiles in the first column get the 2-pixel edge bar. It is lime for any non-zero
            ' aktif and light gray when aktif is 0.
            If (aktif > 0) Then
                ubirim.DrawLine(Pens.Lime, 0, 0, 0, row_h - 1)
                ubirim.DrawLine(Pens.Lime, 1, 0, 1, row_h - 1)
            Else
                ubirim.DrawLine(Pens.LightGray, 0, 0, 0, row_h - 1)
                ubirim.DrawLine(Pens.LightGray, 1, 0, 1, row_h - 1)
            End If
        End If

        degisken_1 = USigned_val_getir(tag_1)
        degisken_2 = USigned_val_getir(tag_2)
        degisken_3 = USigned_val_getir(tag_3)
        degisken_4 = USigned_val_getir(tag_4)
        degisken_5 = BitValGetir(tag_5)
        degisken_6 = BitValGetir(tag_6)

        If IsNumeric(degisken_1) Then
            u = CUInt(degisken_1)
            ByteDizi = BitConverter.GetBytes(u)
            degisken_1 = CStr(ByteDizi(3)) & "."
            degisken_1 = degisken_1 & CStr(ByteDizi(2)) & "."
            degisken_1 = degisken_1 & CStr(ByteDizi(1)) & "."
            degisken_1 = degisken_1 & CStr(ByteDizi(0))
        End If


        ' The grey captions sit at x=0. The values start at x=41, inside the frame, and the rows
        ' are spaced 13 pixels apart starting at y=38.
        ubirim.DrawString(degisken_1, New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, System.Drawing.Color)), 41, 38)
        ubirim.DrawString("Ip Addr", New Font("Arial", 8), New SolidBrush(System.Drawing.Color.Gray), 0, 38)

        ubirim.DrawString(degisken_2, New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, System.Drawing.Color)), 41, 51)
        ubirim.DrawString("U.Port", New Font("Arial", 8), New SolidBrush(System.Drawing.Color.Gray), 0, 51)

        ubirim.DrawString(degisken_3, New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, System.Drawing.Color)), 41, 64)
        ubirim.DrawString("S.Addr", New Font("Arial", 8), New SolidBrush(System.Drawing.Color.Gray), 0, 64)

        ubirim.DrawString(degisken_4, New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, System.Drawing.Color)), 41, 77)
        ubirim.DrawString("Count", New Font("Arial", 8), New SolidBrush(System.Drawing.Color.Gray), 0, 77)

        'saga dayali-DONE
        Label_en.Text = degisken_5
        ' Right alignment takes Label_en's width after its text is set as the rendered width of
        ' the value. The value then ends at x=112, just before the caption at x=111. A value wider
        ' than 112 pixels would start at a negative x.
        degisken_sayac = 112 - Label_en.Width
        ubirim.DrawString(degisken_5, New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, System.Drawing.Color)), degisken_sayac, 22)
        ubirim.DrawString("Done", New Font("Arial", 8), New SolidBrush(System.Drawing.Color.Gray), 111, 22)

        'saga dayali-ERROR
        Label_en.Text = degisken_6
        degisken_sayac = 112 - Label_en.Width
        ubirim.DrawString(degisken_6, New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, System.Drawing.Color)), degisken_sayac, 90)
        ubirim.DrawString("Error", New Font("Arial", 8), New SolidBrush(System.Drawing.Color.Gray), 111, 90)


        ' aktif picks the pen and title colour: 0 gives the passive pen with a light gray title, 1
        ' gives aktif_olumsuz2 with a black title, and 2 gives aktif_olumlu with a lime title. Any
        ' other value draws no frame, connector lines or title.
        Select Case aktif
            Case 0 'pasif
                ' The connector lines at y=37 run from each tile edge to the frame. The frame
                ' spans x 41 to 111, matching the right-alignment edge of the values.
                ubirim.DrawLine(aktif_pasif, 0, 37, 40, 37)
                ubirim.DrawLine(aktif_pasif, 112, 37, 150, 37)
                ubirim.DrawRectangle(aktif_pasif, 41, 6, 70, 98)
                ubirim.DrawString("USEND", New Font("Arial", 10), New SolidBrush(System.Drawing.Color.LightGray), 43, 6)
            Case 1 'olumsuz2
                ubirim.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                ubirim.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                ubirim.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 98)
                ubirim.DrawString("USEND", New Font("Arial", 10), New SolidBrush(System.Drawing.Color.Black), 43, 6)
            Case 2 'olumlu
                ubirim.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                ubirim.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                ubirim.DrawRectangle(aktif_olumlu, 41, 6, 70, 98)
                ubirim.DrawString("USEND", New Font("Arial", 10), New SolidBrush(System.Drawing.Color.Lime), 43, 6)
        End Select

        ' For the cell held in bl_blok_r/bl_blok_c, the finished bitmap is discarded and the grid
        ' is left untouched. Both coordinates must match.
        If ((bl_blok_r = row_) And (bl_blok_c = col_)) Then Return

        DataGridView4.Rows.Item(CInt(row_)).Cells(CInt(col_)).Value = resim
L0:
    End Sub

    ''' <summary>
    ''' Draws the receive tile the same way as USEND_status. It shows more fields and uses a taller
    ''' frame that reaches y=143.
    ''' </summary>
    Private Sub URCV_status(ByVal aktif As Byte)
        On Error GoTo L0

        Dim row_h As Integer
        Dim u As UInteger
        Dim ByteDizi As Byte()
        Dim ubirim As Graphics
        Dim degisken_sayac As Integer

        Dim degisken_1, degisken_2, degisken_3, degisken_4, degisken_5, degisken_6, degisken_7, degisken_8, degisken_9 As String

        row_h = Me.GetRowHeight(row_)

        Dim resim As New Bitmap(150, row_h)
        ubirim = Graphics.FromImage(resim)

        ubirim.FillRectangle(New SolidBrush(CType(renk_duvar, System.Drawing.Color)), New System.Drawing.Rectangle(0, 0, 150, row_h))

        'CIZIMLER

        If (col_ = 0) Then
            If (aktif > 0) Then
                ubirim.DrawLine(Pens.Lime, 0, 0, 0, row_h - 1)
                ubirim.DrawLine(Pens.Lime, 1, 0, 1, row_h - 1)
            Else
                ubirim.DrawLine(Pens.LightGray, 0, 0, 0, row_h - 1)
                ubirim.DrawLine(Pens.LightGray, 1, 0, 1, row_h - 1)
            End If
        End If

        ' tag_1 is the socket value and tag_2 is the address. Both are drawn right-aligned below,
        ' in a different order from the fetch order.
        degisken_1 = USigned_val_getir(tag_1)
        degisken_2 = USigned_val_getir(tag_2)
        degisken_3 = USigned_val_getir(tag_3)
        degisken_4 = USigned_val_getir(tag_4)
        degisken_5 = USigned_val_getir(tag_5)
        degisken_6 = USigned_val_getir(tag_6)
        degisken_7 = BitValGetir(tag_7)
        degisken_8 = BitValGetir(tag_8)
        degisken_9 = BitValGetir(tag_9)


        ' The left-aligned column holds the port, remote address and maximum count at y 38, 51 and
        ' 64. The socket and the right-aligned fields fill the other rows.
        ubirim.DrawString(degisken_3, New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, System.Drawing.Color)), 41, 38)
        ubirim.DrawString("U.Port", New Font("Arial", 8), New SolidBrush(System.Drawing.Color.Gray), 0, 38)

        ubirim.DrawString(degisken_4, New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, System.Drawing.Color)), 41, 51)
        ubirim.DrawString("R.Addr", New Font("Arial", 8), New SolidBrush(System.Drawing.Color.Gray), 0, 51)

        ubirim.DrawString(degisken_5, New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, System.Drawing.Color)), 41, 64)
        ubirim.DrawString("Mx.Cnt", New Font("Arial", 8), New SolidBrush(System.Drawing.Color.Gray), 0, 64)

        'saga dayali-socket
        Label_en.Text = degisken_1
        degisken_sayac = 112 - Label_en.Width
        ubirim.DrawString(degisken_1, New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, System.Drawing.Color)), degisken_sayac, 22)
        ubirim.DrawString("Socket", New Font("Arial", 8), New SolidBrush(System.Drawing.Color.Gray), 111, 22)

        'saga dayali-r.cnt
        Label_en.Text = degisken_6
        degisken_sayac = 112 - Label_en.Width
        ubirim.DrawString(degisken_6, New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, System.Drawing.Color)), degisken_sayac, 77)
        ubirim.DrawString("R.Cnt", New Font("Arial", 8), New SolidBrush(System.Drawing.Color.Gray), 111, 77)

        If IsNumeric(degisken_2) Then
            u = CUInt(degisken_2)
            ByteDizi = BitConverter.GetBytes(u)
            degisken_2 = CStr(ByteDizi(3)) & "."
            degisken_2 = degisken_2 & CStr(ByteDizi(2)) & "."
            degisken_2 = degisken_2 & CStr(ByteDizi(1)) & "."
            degisken_2 = degisken_2 & CStr(ByteDizi(0))
        End If

        'saga dayali-ip
        Label_en.Text = degisken_2
        degisken_sayac = 112 - Label_en.Width
        ubirim.DrawString(degisken_2, New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, System.Drawing.Color)), degisken_sayac, 90)
        ubirim.DrawString("Ip Addr", New Font("Arial", 8), New SolidBrush(System.Drawing.Color.Gray), 111, 90)


        'saga dayali-DONE
        Label_en.Text = degisken_7
        degisken_sayac = 112 - Label_en.Width
        ' Done, Busy and Error sit at y 103, 116 and 129, in that order. This differs from the tag
        ' order, where tag_8 is the error and tag_9 is busy.
        ubirim.DrawString(degisken_7, New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, System.Drawing.Color)), degisken_sayac, 103)
        ubirim.DrawString("Done", New Font("Arial", 8), New SolidBrush(System.Drawing.Color.Gray), 111, 103)

        'saga dayali-busy
        Label_en.Text = degisken_9
        degisken_sayac = 112 - Label_en.Width
        ubirim.DrawString(degisken_9, New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, System.Drawing.Color)), degisken_sayac, 116)
        ubirim.DrawString("Busy", New Font("Arial", 8), New SolidBrush(System.Drawing.Color.Gray), 111, 116)

        'saga dayali-ERROR
        Label_en.Text = degisken_8
        degisken_sayac = 112 - Label_en.Width
        ubirim.DrawString(degisken_8, New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, System.Drawing.Color)), degisken_sayac, 129)
        ubirim.DrawString("Error", New Font("Arial", 8), New SolidBrush(System.Drawing.Color.Gray), 111, 129)


        Select Case aktif
            Case 0 'pasif
                ubirim.DrawLine(aktif_pasif, 0, 37, 40, 37)
                ubirim.DrawLine(aktif_pasif, 112, 37, 150, 37)
                ' The frame height of 137 covers the extra rows down to the Error line. The row
                ' must be at least 144 pixels tall for the frame's bottom edge to show.
                ubirim.DrawRectangle(aktif_pasif, 41, 6, 70, 137)
                ubirim.DrawString("URCV", New Font("Arial", 10), New SolidBrush(System.Drawing.Color.LightGray), 43, 6)
            Case 1 'olumsuz2
                ubirim.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                ubirim.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                ubirim.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 137)
                ubirim.DrawString("URCV", New Font("Arial", 10), New SolidBrush(System.Drawing.Color.Black), 43, 6)
            Case 2 'olumlu
                ubirim.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                ubirim.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                ubirim.DrawRectangle(aktif_olumlu, 41, 6, 70, 137)
                ubirim.DrawString("URCV", New Font("Arial", 10), New SolidBrush(System.Drawing.Color.Lime), 43, 6)
        End Select

        ' As in the send tile, the blocked cell keeps its current image and the new bitmap is
        ' dropped.
        If ((bl_blok_r = row_) And (bl_blok_c = col_)) Then Return
        DataGridView4.Rows.Item(CInt(row_)).Cells(CInt(col_)).Value = resim
L0:
    End Sub

End Class
