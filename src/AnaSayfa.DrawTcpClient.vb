' Two routines each render a function-block picture into a grid cell: they paint a 150-pixel-wide
' bitmap as tall as the cell, draw a double frame with a title, and draw labelled input values on
' the left and output values on the right, all from form-level fields (tag_1 and onward, colours,
' reload_pen, col, updown, GridStil). Input values start at x=41 with grey captions at x=0. Output
' values are right-aligned against x=112, using the width Label_en reports after its text is set,
' with captions at x=111. Callers must load the tag fields before each call, because blanks are
' overwritten with "???" and a numeric IP tag is rewritten as dotted text in those same fields.
' The finished bitmap becomes the cell's Value.
Imports System.IO.Ports               ' seri portlar
Imports System.Management
Imports System.Text

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    Private Sub TCLIENT(ByVal DtCell As DataGridViewCell)

        ' The bitmap height follows the cell, while the drawing uses fixed y positions; the frame
        ' reaches y=221, so a shorter cell crops the lower rows.
        Dim h As Integer = DtCell.Size.Height

        ' With a non-flat grid style one pixel is taken off, for example a 230-pixel cell gives a
        ' 229-pixel bitmap.
        If GridStil <> 0 Then h = h - 1 ' grid flat ise yüksekten 1 pay koy

        Dim resim As Bitmap = New Bitmap(150, h)
        Dim en As String

        Dim Graf As Graphics = Graphics.FromImage(resim)


        ' Only exactly empty strings are replaced, not whitespace. The replacement is written into
        ' the shared field and is still there after this method returns.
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
        If tag_15 = "" Then tag_15 = "???"

        ' The background uses renk_duvar. When col is 0, a two-pixel line is drawn down the left
        ' edge.
        Graf.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, h))
        If col = 0 Then
            Graf.DrawLine(reload_pen, 0, 0, 0, h - 1)
            Graf.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If

        ' A thin black outline appears only when exactly one cell is selected and the background
        ' equals the colour (200,255,255).
        If DataGridView4.SelectedCells.Count = 1 Then
            If renk_duvar = Color.FromArgb(200, 255, 255) Then
                Graf.DrawRectangle(Pens.Black, 0, 0, 149, h - 1)
            End If
        End If

        ' Double lines at y=36–37 form the first pin row on each side, left from 0 to 40 and right
        ' from 112 to 149.
        Graf.DrawLine(reload_pen, 0, 36, 40, 36)                        ' yükleme çizgisi ( yatay )
        Graf.DrawLine(reload_pen, 0, 37, 40, 37)                        ' yükleme çizgisi ( yatay )

        Graf.DrawLine(reload_pen, 112, 36, 149, 36)                     ' yükleme çizgisi ( yatay )
        Graf.DrawLine(reload_pen, 112, 37, 149, 37)                     ' yükleme çizgisi ( yatay )

        ' Two nested rectangles make a two-pixel frame from x=40 to 111 and from y=5 down to 221.
        Graf.DrawRectangle(reload_pen, 40, 5, 71, 216)
        Graf.DrawRectangle(reload_pen, 41, 6, 69, 214)

        Graf.DrawString("TCLIENT", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6) ' render color remote_color


        Dim ip_byte() As Byte
        Dim ip_uint As UInteger

        ' Numeric text outside 0..4294967295 is left as typed, and a fractional value is rounded
        ' first.
        If IsNumeric(tag_2) AndAlso CDbl(tag_2) >= 0 AndAlso CDbl(tag_2) <= UInt32.MaxValue Then
            ip_uint = CUInt(tag_2)
            ip_byte = BitConverter.GetBytes(ip_uint)     ' sayıyı ip değerine çevir
            tag_2 = ip_byte(3) & "."
            tag_2 = tag_2 & ip_byte(2) & "."
            tag_2 = tag_2 & ip_byte(1) & "."
            tag_2 = tag_2 & ip_byte(0)
        End If
        'IP Address
        Graf.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        ' Left-hand rows step down 13 pixels each (38, 51, 64, 77, 90, 103), and each caption
        ' shares its value's y position.
        Graf.DrawString("Ip Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        'Port
        Graf.DrawString(SymbolOrAddress(tag_3), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        Graf.DrawString("T.Port", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        'Startaddress
        Graf.DrawString(SymbolOrAddress(tag_4), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
        Graf.DrawString("S.Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)

        'Count
        Graf.DrawString(SymbolOrAddress(tag_5), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 77)
        Graf.DrawString("Count", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 77)

        'Rxadress
        Graf.DrawString(SymbolOrAddress(tag_6), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 90)
        Graf.DrawString("R.Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 90)

        'Max Count
        Graf.DrawString(SymbolOrAddress(tag_7), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 103)
        Graf.DrawString("Mx.Cnt", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 103)

        'Trig Msec
        Graf.DrawString(SymbolOrAddress(tag_14), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 194)
        ' Trig Msec breaks the 13-pixel rhythm and sits at y=194, near the bottom of the frame,
        ' below the right-hand rows.
        Graf.DrawString("T.Msec", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 194)

        '_______________________________________________________________________________

        'Socket
        en = SymbolOrAddress(tag_1)
        ' Label_en is used only to measure width: its text is set and its Width is read, so the
        ' result depends on how that control sizes itself.
        Label_en.Text = en                                                      ' labeli bir label nesnesi
        ' The value is right-aligned against the frame's inner edge. For example, a width of 30
        ' puts the text at x=82, so it ends at x=112, and the caption at 111 sits outside the
        ' frame.
        Dim bos As Integer = 112 - Label_en.Width                               ' labelin genişliğini çıkar değiştirdiğimiz tagın genişliğini
        Graf.DrawString(en, New Font("Arial", 8), New SolidBrush(Renk_yazı), bos, 22)
        Graf.DrawString("Socket", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)    ' yazıyı ortaya çiz


        'Repet Count
        en = SymbolOrAddress(tag_8)
        Label_en.Text = en                                                      ' labeli bir label nesnesi
        bos = 112 - Label_en.Width                                              ' labelin genişliğini çıkar değiştirdiğimiz tagın genişliğini
        ' Each right-hand row repeats the measure-then-draw steps and moves down 13 pixels, from
        ' 116 to 207.
        Graf.DrawString(en, New Font("Arial", 8), New SolidBrush(Renk_yazı), bos, 116)

        Graf.DrawString("R.Cnt", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 116)

        'Done
        en = SymbolOrAddress(tag_9)
        Label_en.Text = en                                                      ' labeli bir label nesnesi
        bos = 112 - Label_en.Width                                              ' labelin genişliğini çıkar değiştirdiğimiz tagın genişliğini
        Graf.DrawString(en, New Font("Arial", 8), New SolidBrush(Renk_yazı), bos, 129)

        Graf.DrawString("Done", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 129)

        'Connected
        en = SymbolOrAddress(tag_12)
        Label_en.Text = en                                                      ' labeli bir label nesnesi
        bos = 112 - Label_en.Width                                              ' labelin genişliğini çıkar değiştirdiğimiz tagın genişliğini
        Graf.DrawString(en, New Font("Arial", 8), New SolidBrush(Renk_yazı), bos, 142)

        Graf.DrawString("Conn.", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 142)

        'Sent
        en = SymbolOrAddress(tag_13)
        Label_en.Text = en                                                      ' labeli bir label nesnesi
        bos = 112 - Label_en.Width                                              ' labelin genişliğini çıkar değiştirdiğimiz tagın genişliğini
        Graf.DrawString(en, New Font("Arial", 8), New SolidBrush(Renk_yazı), bos, 155)

        Graf.DrawString("Sent", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 155)

        'Busy
        en = SymbolOrAddress(tag_10)
        ' Rows are ordered by screen position, not by tag number: Busy (tag_10) and Error (tag_11)
        ' come after Conn. (tag_12) and Sent (tag_13).
        Label_en.Text = en                                                      ' labeli bir label nesnesi
        bos = 112 - Label_en.Width                                              ' labelin genişliğini çıkar değiştirdiğimiz tagın genişliğini
        Graf.DrawString(en, New Font("Arial", 8), New SolidBrush(Renk_yazı), bos, 168)

        Graf.DrawString("Busy", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 168)

        'Error
        en = SymbolOrAddress(tag_11)
        Label_en.Text = en                                                      ' labeli bir label nesnesi
        bos = 112 - Label_en.Width                                              ' labelin genişliğini çıkar değiştirdiğimiz tagın genişliğini
        Graf.DrawString(en, New Font("Arial", 8), New SolidBrush(Renk_yazı), bos, 181)

        Graf.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 181)

        'Temp CLient Time
        en = SymbolOrAddress(tag_15)
        Label_en.Text = en                                                      ' labeli bir label nesnesi
        bos = 112 - Label_en.Width                                              ' labelin genişliğini çıkar değiştirdiğimiz tagın genişliğini
        Graf.DrawString(en, New Font("Arial", 8), New SolidBrush(Renk_yazı), bos, 207)
        ' Temp Client Time (tag_15) is the last row, at y=207, inside the frame whose bottom edge
        ' is at y=221.
        Graf.DrawString("TTemp", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 207)


        ' When updown is 2, a two-pixel line is drawn down the right edge from the pin row at y=38
        ' to the bottom.
        If updown = 2 Then
            Graf.DrawLine(reload_pen, 148, 38, 148, h - 1)  'yaşlı border
            Graf.DrawLine(reload_pen, 149, 38, 149, h - 1)  'yaşlı border
        End If

        ' The cell shows the finished bitmap as its value, and the caller redraws whenever the tag
        ' fields change.
        DtCell.Value = resim                                                    ' resmi koy hücrenin valusu haline

    End Sub

    ''' <summary>
    ''' This routine follows the same layout as TCLIENT but draws a shorter block with six tags. The
    ''' IP is in tag_1, and the left rows hold port, start address and count. The right side has
    ''' Done at the top pin row and Error at y=90. There is no right-edge border for updown.
    ''' </summary>
    Private Sub USEND(ByVal DtCell As DataGridViewCell)

        Dim h As Integer = DtCell.Size.Height

        If GridStil <> 0 Then h = h - 1 ' grid flat ise yüksekten 1 pay koy

        Dim resim As Bitmap = New Bitmap(150, h)
        Dim en As String

        Dim Graf As Graphics = Graphics.FromImage(resim)


        ' As in TCLIENT, only exactly empty tags among tag_1 to tag_6 become "???", and the change
        ' stays in the shared fields.
        If tag_1 = "" Then tag_1 = "???"
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"
        If tag_4 = "" Then tag_4 = "???"
        If tag_5 = "" Then tag_5 = "???"
        If tag_6 = "" Then tag_6 = "???"

        Graf.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, h))
        If col = 0 Then
            Graf.DrawLine(reload_pen, 0, 0, 0, h - 1)
            Graf.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If

        If DataGridView4.SelectedCells.Count = 1 Then
            If renk_duvar = Color.FromArgb(200, 255, 255) Then
                Graf.DrawRectangle(Pens.Black, 0, 0, 149, h - 1)
            End If
        End If

        Graf.DrawLine(reload_pen, 0, 36, 40, 36)                        ' yükleme çizgisi ( yatay )
        Graf.DrawLine(reload_pen, 0, 37, 40, 37)                        ' yükleme çizgisi ( yatay )

        Graf.DrawLine(reload_pen, 112, 36, 149, 36)                     ' yükleme çizgisi ( yatay )
        Graf.DrawLine(reload_pen, 112, 37, 149, 37)                     ' yükleme çizgisi ( yatay )

        ' The frame stops at y=104, so the block fits in a much shorter cell than the TCLIENT
        ' block does.
        Graf.DrawRectangle(reload_pen, 40, 5, 71, 99)
        Graf.DrawRectangle(reload_pen, 41, 6, 69, 97)

        Graf.DrawString("USEND", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6) ' render color remote_color


        Dim ip_byte() As Byte
        Dim ip_uint As UInteger

        ' The same number-to-dotted-IP conversion is applied to tag_1 here, and its result stays
        ' in tag_1 for later calls.
        If IsNumeric(tag_1) AndAlso CDbl(tag_1) >= 0 AndAlso CDbl(tag_1) <= UInt32.MaxValue Then
            ip_uint = CUInt(tag_1)
            ip_byte = BitConverter.GetBytes(ip_uint)     ' sayıyı ip değerine çevir
            tag_1 = ip_byte(3) & "."
            tag_1 = tag_1 & ip_byte(2) & "."
            tag_1 = tag_1 & ip_byte(1) & "."
            tag_1 = tag_1 & ip_byte(0)
        End If
        'IP Address
        Graf.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        Graf.DrawString("Ip Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        'Port
        Graf.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        Graf.DrawString("U.Port", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        'Startaddress
        Graf.DrawString(SymbolOrAddress(tag_3), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
        Graf.DrawString("S.Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)

        'Count
        Graf.DrawString(SymbolOrAddress(tag_4), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 77)
        Graf.DrawString("Count", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 77)

        '_______________________________________________________________________________

        'Done
        en = SymbolOrAddress(tag_5)
        Label_en.Text = en                                                      ' labeli bir label nesnesi
        ' Done is right-aligned against x=112 on the y=22 row, just above the double pin line at
        ' y=36–37, the same way as the Socket row in TCLIENT.
        Dim bos As Integer = 112 - Label_en.Width                               ' labelin genişliğini çıkar değiştirdiğimiz tagın genişliğini
        Graf.DrawString(en, New Font("Arial", 8), New SolidBrush(Renk_yazı), bos, 22)
        Graf.DrawString("Done", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)    ' yazıyı ortaya çiz


        'Error
        en = SymbolOrAddress(tag_6)
        Label_en.Text = en                                                      ' labeli bir label nesnesi
        bos = 112 - Label_en.Width                                              ' labelin genişliğini çıkar değiştirdiğimiz tagın genişliğini
        ' Error is placed at y=90, low inside the shorter frame, leaving the rows between Done and
        ' Error empty on the right side.
        Graf.DrawString(en, New Font("Arial", 8), New SolidBrush(Renk_yazı), bos, 90)

        Graf.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 90)

        ' As in TCLIENT, the bitmap replaces the cell's previous Value.
        DtCell.Value = resim                                                    ' resmi koy hücrenin valusu haline

    End Sub

End Class
