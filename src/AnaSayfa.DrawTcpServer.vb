' Renders one grid cell of a form as a TSERVER block picture: a 150-pixel-wide bitmap with a
' double-bordered box, connector stubs, input rows on the left and output rows on the right.
' TSERVER reads the shared fields tag_1 to tag_14, passes each through SymbolOrAddress, and writes
' the text at fixed pixel positions. Right-hand values are measured through the Label_en control,
' so that label's text is overwritten on every call. The finished bitmap becomes the cell's Value,
' so each call fully replaces the cell's previous picture.
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

#Region "Function'lar Bölümü"

    ''' <summary>
    ''' Every coordinate below assumes the 150-pixel width of the bitmap made here, so widening the
    ''' cell needs every x offset changed too.
    ''' </summary>
    Private Sub TSERVER(ByVal DtCell As DataGridViewCell)

        Dim Adres As Integer
        Dim B As String
        Dim Yukseklik As Integer = DtCell.Size.Height
        ' A non-zero GridStil makes the image one pixel shorter than the cell, presumably leaving
        ' room for the grid line.
        If GridStil <> 0 Then Yukseklik = Yukseklik - 1
        Dim GD1_1 As New Bitmap(150, Yukseklik)
        Dim GD1_Graph_1 = Graphics.FromImage(GD1_1)
        Dim Dizi As Byte()

        ' These assignments write back to the shared fields, so an empty tag stays "???" for any
        ' later reader, not just for this drawing.
        If tag_1 = "" Then tag_1 = "???"
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"
        If tag_4 = "" Then tag_4 = "???"
        If tag_5 = "" Then tag_5 = "???"
        If tag_6 = "" Then tag_6 = "???"
        If tag_7 = "" Then tag_7 = "???"
        If tag_8 = "" Then tag_8 = "???"
        If tag_9 = "" Then tag_9 = "???"
        If tag_10 = "" Then tag_10 = "???"
        If tag_11 = "" Then tag_11 = "???"
        If tag_12 = "" Then tag_12 = "???"
        If tag_13 = "" Then tag_13 = "???"
        If tag_14 = "" Then tag_14 = "???"

        'Zemin Renk
        GD1_Graph_1.FillRectangle(New SolidBrush(CType(renk_duvar, Color)), 0, 0, 150, Yukseklik)

        'Sol cerveve
        If col = 0 Then
            ' Only the first column gets the 2-pixel left edge, drawn as two adjacent 1-pixel
            ' lines.
            GD1_Graph_1.DrawLine(reload_pen, 0, 0, 0, Yukseklik - 1)
            GD1_Graph_1.DrawLine(reload_pen, 1, 0, 1, Yukseklik - 1)
        End If

        'Seçili hücre ise çerçeve ekle
        If DataGridView4.SelectedCells.Count = 1 Then
            ' The black selection frame is drawn only when exactly one cell is selected and this
            ' cell's background is the colour (200, 255, 255).
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                GD1_Graph_1.DrawRectangle(Pens.Black, 0, 0, 149, Yukseklik - 1)
            End If
        End If

        ' Stubs on rows 36 and 37 join the cell's left edge to the box at x=40 and the box's right
        ' edge at x=112 to the cell's right edge.
        GD1_Graph_1.DrawLine(reload_pen, 0, 36, 40, 36)
        GD1_Graph_1.DrawLine(reload_pen, 0, 37, 40, 37)

        GD1_Graph_1.DrawLine(reload_pen, 112, 36, 149, 36)
        GD1_Graph_1.DrawLine(reload_pen, 112, 37, 149, 37)

        ' Two nested rectangles form a 2-pixel border spanning x 40 to 111 and y 5 to 208. A cell
        ' shorter than 209 pixels clips the bottom of the box.
        GD1_Graph_1.DrawRectangle(reload_pen, 40, 5, 71, 203)
        GD1_Graph_1.DrawRectangle(reload_pen, 41, 6, 69, 201)
        GD1_Graph_1.DrawString("TSERVER", New Font("Arial", 10), New SolidBrush(CType(reload_color, Color)), 43, 6)

        ' Input values start at x=41 inside the box, with grey captions at x=0 outside it. Rows
        ' sit 13 pixels apart from y=38, and the gap from 77 to 103 is filled by right-hand rows.
        GD1_Graph_1.DrawString(CStr(SymbolOrAddress(tag_2)), New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, Color)), 41, 38)
        GD1_Graph_1.DrawString("T.Port", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        GD1_Graph_1.DrawString(CStr(SymbolOrAddress(tag_3)), New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, Color)), 41, 51)
        GD1_Graph_1.DrawString("R.Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        GD1_Graph_1.DrawString(CStr(SymbolOrAddress(tag_4)), New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, Color)), 41, 64)
        GD1_Graph_1.DrawString("Mx.Cnt", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)

        GD1_Graph_1.DrawString(CStr(SymbolOrAddress(tag_8)), New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, Color)), 41, 116)
        GD1_Graph_1.DrawString("S.Req.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 116)

        GD1_Graph_1.DrawString(CStr(SymbolOrAddress(tag_9)), New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, Color)), 41, 129)
        GD1_Graph_1.DrawString("S.Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 129)

        GD1_Graph_1.DrawString(CStr(SymbolOrAddress(tag_10)), New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, Color)), 41, 142)
        GD1_Graph_1.DrawString("Count", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 142)

        'Tag1
        B = CStr(SymbolOrAddress(tag_1))
        Label_en.Text = B
        ' The label's width right-aligns the text against the box edge. For example, a
        ' 30-pixel-wide value starts at x=82 and ends near x=112, where the caption starts at
        ' x=111.
        Adres = 112 - Label_en.Width
        GD1_Graph_1.DrawString(B, New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, Color)), Adres, 22)
        GD1_Graph_1.DrawString("Socket", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        'Tag5
        B = CStr(SymbolOrAddress(tag_5))
        Label_en.Text = B
        Adres = 112 - Label_en.Width
        GD1_Graph_1.DrawString(B, New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, Color)), Adres, 77)
        GD1_Graph_1.DrawString("R.Cnt", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 77)

        'Tag6
        If IsNumeric(tag_6) AndAlso CDbl(tag_6) >= 0 AndAlso CDbl(tag_6) <= UInt32.MaxValue Then
            ' A numeric tag_6 is read as a UInt32 and printed as a dotted IPv4 address, most
            ' significant byte first. For example, 3232235777 (0xC0A80101) prints as 192.168.1.1.
            ' Values outside 0..4294967295 are left as typed.
            Dim bytes As UInt32 = CType(tag_6, UInt32)
            ' BitConverter returns bytes in machine order, so on a little-endian machine Dizi(3)
            ' is the most significant byte and is printed first.
            Dizi = BitConverter.GetBytes(bytes)
            ' tag_6 is overwritten with the dotted text. On later calls IsNumeric sees that text
            ' as non-numeric, so the conversion runs only once per value.
            tag_6 = Dizi(3) & "." & Dizi(2) & "." & Dizi(1) & "." & Dizi(0)
        End If

        B = CStr(SymbolOrAddress(tag_6))
        Label_en.Text = B
        Adres = 112 - Label_en.Width
        GD1_Graph_1.DrawString(B, New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, Color)), Adres, 90)
        GD1_Graph_1.DrawString("Ip Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 90)

        'Tag7
        B = CStr(SymbolOrAddress(tag_7))
        Label_en.Text = B
        Adres = 112 - Label_en.Width
        GD1_Graph_1.DrawString(B, New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, Color)), Adres, 103)
        GD1_Graph_1.DrawString("Rcved", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 103)

        'Tag11
        B = CStr(SymbolOrAddress(tag_11))
        Label_en.Text = B
        Adres = 112 - Label_en.Width
        GD1_Graph_1.DrawString(B, New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, Color)), Adres, 155)
        GD1_Graph_1.DrawString("Done", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 155)

        'Tag14
        B = CStr(SymbolOrAddress(tag_14))
        Label_en.Text = B
        Adres = 112 - Label_en.Width
        GD1_Graph_1.DrawString(B, New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, Color)), Adres, 168)
        GD1_Graph_1.DrawString("Conn.", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 168)

        'Tag12
        B = CStr(SymbolOrAddress(tag_12))
        Label_en.Text = B
        Adres = 112 - Label_en.Width
        GD1_Graph_1.DrawString(B, New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, Color)), Adres, 181)
        GD1_Graph_1.DrawString("Busy", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 181)

        'Tag13
        B = CStr(SymbolOrAddress(tag_13))
        Label_en.Text = B
        Adres = 112 - Label_en.Width
        GD1_Graph_1.DrawString(B, New Font("Arial", 8), New SolidBrush(CType(Renk_yazı, Color)), Adres, 194)
        GD1_Graph_1.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 194)

        ' When updown is 2, a 2-pixel right edge runs down from row 38, mirroring the left edge
        ' drawn for the first column.
        If updown = 2 Then
            GD1_Graph_1.DrawLine(reload_pen, 148, 38, 148, Yukseklik - 1)
            GD1_Graph_1.DrawLine(reload_pen, 149, 38, 149, Yukseklik - 1)
        End If

        ' Nothing drawn above is visible until the bitmap is assigned here as the cell's value.
        DtCell.Value = GD1_1

    End Sub

#End Region

End Class
