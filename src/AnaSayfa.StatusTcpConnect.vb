' Draws status cards for TSERVER and TCLIENT entries into the DataGridView4 cell chosen by the
' shared row_ and col_ fields. Each routine paints a bitmap, left-edge marker, values read from
' the shared tag_ fields and a state frame. It then stores the bitmap in the cell unless that cell
' matches bl_blok_r and bl_blok_c. Both routines also share Label_en, setting its Text to measure
' each right-aligned value's width, so it is left holding the last value measured. Callers must
' set row_, col_ and the tag fields before calling, passing aktif as 0, 1 or 2.
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    '(RENKLER)

    Private Sub TSERVER_status(ByVal aktif As Byte)

        ' Any runtime error, such as a bad row index or an out-of-range IP value, jumps to the
        ' end, so the cell keeps its previous image.
        On Error GoTo sonrakideger

        Dim graph_ As Graphics
        Dim stringSize As Integer

        ' The bitmap is always 150 pixels wide but takes its height from the target row. A height
        ' of zero or less makes the Bitmap constructor fail and trips the error handler.
        Dim rowHeight As Integer = GetRowHeight(row_)

        Dim bmp = New Bitmap(150, rowHeight)

        graph_ = Graphics.FromImage(bmp)
        ' Fills the whole card with the background colour first so that earlier content does not
        ' show through.
        graph_.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, rowHeight))
        ' Only first-column cards get a two-pixel vertical bar on the left edge: lime when aktif
        ' is above zero, light gray when it is zero.
        If col_ = 0 Then
            If aktif > 0 Then
                graph_.DrawLine(Pens.Lime, 0, 0, 0, rowHeight - 1)
                graph_.DrawLine(Pens.Lime, 1, 0, 1, rowHeight - 1)
            Else
                graph_.DrawLine(Pens.LightGray, 0, 0, 0, rowHeight - 1)
                graph_.DrawLine(Pens.LightGray, 1, 0, 1, rowHeight - 1)
            End If
        End If

        ' All fourteen values are read as strings, numeric ones through USigned_val_getir and bit
        ' ones through BitValGetir, before any text is placed.
        Dim tname As String = USigned_val_getir(tag_1)
        Dim t_port As String = USigned_val_getir(tag_2)
        Dim r_addr As String = USigned_val_getir(tag_3)
        Dim t_socket_name As String = USigned_val_getir(tag_4)
        Dim t_socket As String = USigned_val_getir(tag_5)
        Dim t_rip As String = USigned_val_getir(tag_6)
        Dim t_rvalid_ As String = BitValGetir(tag_7)
        Dim t_max_ As String = BitValGetir(tag_8)
        Dim s_req As String = USigned_val_getir(tag_9)
        Dim s_addr As String = USigned_val_getir(tag_10)
        Dim t_sbusy As String = BitValGetir(tag_11)
        Dim t_cstatus As String = BitValGetir(tag_12)
        Dim t_bstatus As String = BitValGetir(tag_13)
        Dim derror As String = BitValGetir(tag_14)

        ' The left column puts a gray caption at x=0 and its value at x=41, one row every 13
        ' pixels. Text below the bitmap height is clipped.
        graph_.DrawString(t_port, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        graph_.DrawString("T.Port", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        graph_.DrawString(r_addr, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        graph_.DrawString("R.Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        graph_.DrawString(t_socket_name, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
        graph_.DrawString("Mx.Cnt", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)

        graph_.DrawString(t_max_, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 116)
        graph_.DrawString("S.Req.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 116)

        graph_.DrawString(s_req, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 129)
        graph_.DrawString("S.Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 129)

        graph_.DrawString(s_addr, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 142)
        graph_.DrawString("Count", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 142)


        ' Label_en is used only as a ruler. After its Text is set, its Width gives the offset that
        ' makes the value end at x=112, just left of the caption at x=111. For example, a width of
        ' 30 starts the text at 82.
        Label_en.Text = tname
        stringSize = 112 - Label_en.Width
        graph_.DrawString(tname, New Font("Arial", 8), New SolidBrush(Renk_yazı), stringSize, 22)
        graph_.DrawString("Socket", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        Label_en.Text = t_socket
        stringSize = 112 - Label_en.Width
        graph_.DrawString(t_socket, New Font("Arial", 8), New SolidBrush(Renk_yazı), stringSize, 77)
        graph_.DrawString("R.Cnt", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 77)

        ' A numeric value is shown as a dotted quad. Non-numeric text is drawn unchanged, and a
        ' number outside UInteger range raises an error that skips to the end.
        If IsNumeric(t_rip) Then
            '7F.7F.7F.7F
            Dim thiP As UInteger = t_rip
            ' GetBytes returns the least significant byte first on little-endian machines, so
            ' Bytes(3) is printed first. For example, 3232235777 gives 192.168.1.1.
            Dim Bytes As Byte() = BitConverter.GetBytes(thiP)
            t_rip = Bytes(3) & "."
            t_rip = t_rip & Bytes(2) & "."
            t_rip = t_rip & Bytes(1) & "."
            t_rip = t_rip & Bytes(0)
        End If
        Label_en.Text = t_rip
        stringSize = 112 - Label_en.Width
        graph_.DrawString(t_rip, New Font("Arial", 8), New SolidBrush(Renk_yazı), stringSize, 90)
        graph_.DrawString("Ip Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 90)


        Label_en.Text = t_rvalid_
        stringSize = 112 - Label_en.Width
        graph_.DrawString(t_rvalid_, New Font("Arial", 8), New SolidBrush(Renk_yazı), stringSize, 103)
        graph_.DrawString("Rcved", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 103)

        Label_en.Text = t_sbusy
        stringSize = 112 - Label_en.Width
        graph_.DrawString(t_sbusy, New Font("Arial", 8), New SolidBrush(Renk_yazı), stringSize, 155)
        graph_.DrawString("Done", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 155)

        Label_en.Text = derror
        stringSize = 112 - Label_en.Width
        graph_.DrawString(derror, New Font("Arial", 8), New SolidBrush(Renk_yazı), stringSize, 168)
        graph_.DrawString("Conn.", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 168)


        Label_en.Text = t_cstatus
        stringSize = 112 - Label_en.Width
        graph_.DrawString(t_cstatus, New Font("Arial", 8), New SolidBrush(Renk_yazı), stringSize, 181)
        graph_.DrawString("Busy", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 181)

        Label_en.Text = t_bstatus
        stringSize = 112 - Label_en.Width
        graph_.DrawString(t_bstatus, New Font("Arial", 8), New SolidBrush(Renk_yazı), stringSize, 194)
        graph_.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 194)

        ' The state picks the pen and title colour for the centre frame and the two lines at y=37.
        ' Values other than 0, 1 or 2 draw no frame or title.
        Select Case aktif

            Case 0
                graph_.DrawLine(aktif_pasif, 0, 37, 40, 37)
                graph_.DrawLine(aktif_pasif, 112, 37, 150, 37)
                graph_.DrawRectangle(aktif_pasif, 41, 6, 70, 202)
                graph_.DrawString("TSERVER", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6) 'pasif

            Case 1
                graph_.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                graph_.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                graph_.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 202)
                graph_.DrawString("TSERVER", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6) 'hatalı

            Case 2
                graph_.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                graph_.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                graph_.DrawRectangle(aktif_olumlu, 41, 6, 70, 202)
                graph_.DrawString("TSERVER", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6) 'aktif

        End Select

        ' For the cell matching bl_blok_r and bl_blok_c, the bitmap is drawn but discarded, so
        ' that cell keeps its current image.
        If bl_blok_r = row_ And bl_blok_c = col_ Then
            Exit Sub
        End If

        ' Assigning the bitmap as the cell value is what makes the grid display the new card.
        DataGridView4.Rows(row_).Cells(col_).Value = bmp

sonrakideger:
    End Sub
    Private Sub TCLIENT_status(ByVal aktif As Byte)

        ' As in TSERVER_status, an error anywhere abandons the update and leaves the cell
        ' unchanged.
        On Error GoTo sonrakideger

        Dim graph_ As Graphics
        Dim stringSize As Integer

        Dim rowHeight As Integer = GetRowHeight(row_)

        Dim bmp = New Bitmap(150, rowHeight)


        graph_ = Graphics.FromImage(bmp)
        graph_.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, rowHeight))
        ' This uses the same first-column edge marker rule as TSERVER_status: lime when aktif is
        ' above zero, otherwise light gray.
        If col_ = 0 Then
            If aktif > 0 Then
                graph_.DrawLine(Pens.Lime, 0, 0, 0, rowHeight - 1)
                graph_.DrawLine(Pens.Lime, 1, 0, 1, rowHeight - 1)
            Else
                graph_.DrawLine(Pens.LightGray, 0, 0, 0, rowHeight - 1)
                graph_.DrawLine(Pens.LightGray, 1, 0, 1, rowHeight - 1)
            End If
        End If


        ' Fifteen values are read here, one more than the server card, so the client frame is
        ' taller.
        Dim tname As String = USigned_val_getir(tag_1)
        Dim t_rip As String = USigned_val_getir(tag_2)
        Dim t_rport As String = USigned_val_getir(tag_3)
        Dim t_rsocket As String = USigned_val_getir(tag_4)
        Dim t_rpool As String = USigned_val_getir(tag_5)
        Dim t_pnumaras As String = USigned_val_getir(tag_6)
        Dim t_sinifmevcut As String = USigned_val_getir(tag_7)
        Dim t_sinifkapasite As String = USigned_val_getir(tag_8)
        Dim t_giris As String = BitValGetir(tag_9)
        Dim t_cikis As String = BitValGetir(tag_10)
        Dim t_sbusy As String = BitValGetir(tag_11)
        Dim t_cstatus As String = BitValGetir(tag_12)
        Dim t_bstatus As String = BitValGetir(tag_13)
        Dim ttemp As String = USigned_val_getir(tag_14)
        Dim derror As String = USigned_val_getir(tag_15)

        ' The number-to-dotted-quad conversion runs before drawing because the IP text heads the
        ' left column here.
        If IsNumeric(t_rip) Then
            '7F.7F.7F.7F
            Dim thiP As UInteger = t_rip
            Dim Bytes As Byte() = BitConverter.GetBytes(thiP)
            t_rip = Bytes(3) & "."
            t_rip = t_rip & Bytes(2) & "."
            t_rip = t_rip & Bytes(1) & "."
            t_rip = t_rip & Bytes(0)
        End If

        ' The left column runs from y=38 to y=103 in 13-pixel steps, then skips down to the T.Msec
        ' row at y=194.
        graph_.DrawString(t_rip, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        graph_.DrawString("Ip Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        graph_.DrawString(t_rport, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        graph_.DrawString("T.Port", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        graph_.DrawString(t_rsocket, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
        graph_.DrawString("S.Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)

        graph_.DrawString(t_rpool, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 77)
        graph_.DrawString("Count", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 77)

        graph_.DrawString(t_pnumaras, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 90)
        graph_.DrawString("R.Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 90)

        graph_.DrawString(t_sinifmevcut, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 103)
        graph_.DrawString("Mx.Cnt", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 103)

        graph_.DrawString(ttemp, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 194)
        graph_.DrawString("T.Msec", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 194)

        ' The right-aligned values use the same Label_en measurement, ending each value at x=112.
        Label_en.Text = tname
        stringSize = 112 - Label_en.Width
        graph_.DrawString(tname, New Font("Arial", 8), New SolidBrush(Renk_yazı), stringSize, 22)
        graph_.DrawString("Socket", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        Label_en.Text = t_sinifkapasite
        stringSize = 112 - Label_en.Width
        graph_.DrawString(t_sinifkapasite, New Font("Arial", 8), New SolidBrush(Renk_yazı), stringSize, 116)
        graph_.DrawString("R.Cnt", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 116)


        Label_en.Text = t_giris
        stringSize = 112 - Label_en.Width
        graph_.DrawString(t_giris, New Font("Arial", 8), New SolidBrush(Renk_yazı), stringSize, 129)
        graph_.DrawString("Done", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 129)

        Label_en.Text = t_cstatus
        stringSize = 112 - Label_en.Width
        graph_.DrawString(t_cstatus, New Font("Arial", 8), New SolidBrush(Renk_yazı), stringSize, 142)
        graph_.DrawString("Conn.", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 142)

        Label_en.Text = t_bstatus
        stringSize = 112 - Label_en.Width
        graph_.DrawString(t_bstatus, New Font("Arial", 8), New SolidBrush(Renk_yazı), stringSize, 155)
        graph_.DrawString("Sent", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 155)

        Label_en.Text = t_cikis
        stringSize = 112 - Label_en.Width
        graph_.DrawString(t_cikis, New Font("Arial", 8), New SolidBrush(Renk_yazı), stringSize, 168)
        graph_.DrawString("Busy", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 168)

        Label_en.Text = t_sbusy
        stringSize = 112 - Label_en.Width
        graph_.DrawString(t_sbusy, New Font("Arial", 8), New SolidBrush(Renk_yazı), stringSize, 181)
        graph_.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 181)

        ' This is the lowest text row at y=207, which lies inside the 215-pixel-tall frame drawn
        ' below.
        Label_en.Text = derror
        stringSize = 112 - Label_en.Width
        graph_.DrawString(derror, New Font("Arial", 8), New SolidBrush(Renk_yazı), stringSize, 207)
        graph_.DrawString("TTemp", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 207)

        ' The frame height is 215 rather than 202 so that it encloses the extra bottom row.
        Select Case aktif

            Case 0
                graph_.DrawLine(aktif_pasif, 0, 37, 40, 37)
                graph_.DrawLine(aktif_pasif, 112, 37, 150, 37)
                graph_.DrawRectangle(aktif_pasif, 41, 6, 70, 215)
                graph_.DrawString("TCLIENT", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6) 'pasif

            Case 1
                graph_.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                graph_.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                graph_.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 215)
                graph_.DrawString("TCLIENT", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6) 'hatalı

            Case 2
                graph_.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                graph_.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                graph_.DrawRectangle(aktif_olumlu, 41, 6, 70, 215)
                graph_.DrawString("TCLIENT", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6) 'aktif

        End Select

        ' This applies the same skip rule as the server card: the matching cell keeps its current
        ' image.
        If bl_blok_r = row_ And bl_blok_c = col_ Then
            Exit Sub
        End If

        DataGridView4.Rows(row_).Cells(col_).Value = bmp


sonrakideger:
    End Sub
End Class
