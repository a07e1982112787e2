' Renders ladder-diagram blocks for three latch-style instructions as 150-pixel-wide bitmaps and
' stores each one in the DataGridView4 cell at row_ and col_. When aktif is 2, the routine also
' carries out the instruction by writing bits through BitValYaz. Each routine reads its operands
' from the shared fields tag_1, tag_2 and tag_3, so callers must set these and the cell position
' first. The aktif value picks the pen and the title color, and the cell at bl_blok_r/bl_blok_c is
' never replaced. A runtime error jumps to the end label and skips any remaining drawing and the
' cell update.
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

#Region "Diagram"
    ''' <summary>
    ''' Draws an SR block where tag_1 is the set input, tag_2 the reset input and tag_3 the stored
    ''' output. An aktif value other than 0, 1 or 2 leaves only the background, the rail and the
    ''' gray captions.
    ''' </summary>
    Private Sub SR_status(ByVal aktif As Byte)
        On Error GoTo Hata
        Dim uzunluk, yukseklik As Integer
        ' The bitmap takes the grid row's own height, so the block fills the cell vertically while
        ' its width stays fixed at 150.
        yukseklik = GetRowHeight(row_)
        Dim s_blok As New Bitmap(150, yukseklik)
        Dim gr As Graphics = Graphics.FromImage(s_blok)
        Dim f8 As New Font("Arial", 8), f10 As New Font("Arial", 10)
        Dim b_duvar As New SolidBrush(renk_duvar), b_yazi As New SolidBrush(Renk_yazı)
        gr.FillRectangle(b_duvar, New Rectangle(0, 0, 150, yukseklik))
        ' Only first-column blocks draw the two-pixel left rail: lime when aktif is above zero,
        ' light gray otherwise.
        If col_ = 0 Then
            If aktif > 0 Then
                gr.DrawLine(Pens.Lime, 0, 0, 0, yukseklik - 1)
                gr.DrawLine(Pens.Lime, 1, 0, 1, yukseklik - 1)
            Else
                gr.DrawLine(Pens.LightGray, 0, 0, 0, yukseklik - 1)
                gr.DrawLine(Pens.LightGray, 1, 0, 1, yukseklik - 1)
            End If
        End If

        ' All three bits are read before any write. In case 2 the output drawn is therefore the
        ' value from before this pass, and a change shows on the next redraw.
        Dim set_bit_d As Boolean = BitValGetir(tag_1)
        Dim reset_bit_d As Boolean = BitValGetir(tag_2)
        Dim sr_bit_d As Boolean = BitValGetir(tag_3)

        gr.DrawString("Set", f8, Brushes.Gray, 0, 38)
        gr.DrawString("Reset", f8, Brushes.Gray, 0, 51)
        gr.DrawString("Output", f8, Brushes.Gray, 111, 22)
        Select Case aktif

            Case 0
                gr.DrawLine(aktif_pasif, 0, 37, 40, 37)
                gr.DrawRectangle(aktif_pasif, 41, 6, 70, 60)
                gr.DrawLine(aktif_pasif, 112, 37, 150, 37)

                gr.DrawString("SR", f10, Brushes.LightGray, 43, 6)
                gr.DrawString(set_bit_d, f8, b_yazi, 41, 38)
                gr.DrawString(reset_bit_d, f8, b_yazi, 41, 51)

                ' Label_en serves only to measure the text width, so the output value ends at the
                ' box edge, x = 112. For example, a label 30 pixels wide puts the text at x = 82.
                Label_en.Text = sr_bit_d
                uzunluk = 112 - Label_en.Width
                gr.DrawString(sr_bit_d, f8, b_yazi, uzunluk, 22)

            Case 1
                gr.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                gr.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 60)
                gr.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)

                gr.DrawString("SR", f10, Brushes.Black, 43, 6)

                gr.DrawString(set_bit_d, f8, b_yazi, 41, 38)
                gr.DrawString(reset_bit_d, f8, b_yazi, 41, 51)

                Label_en.Text = sr_bit_d
                uzunluk = 112 - Label_en.Width
                gr.DrawString(sr_bit_d, f8, b_yazi, uzunluk, 22)

            Case 2
                gr.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                gr.DrawRectangle(aktif_olumlu, 41, 6, 70, 60)
                gr.DrawLine(aktif_olumlu, 112, 37, 150, 37)

                gr.DrawString("SR", f10, Brushes.Lime, 43, 6)
                gr.DrawString(set_bit_d, f8, b_yazi, 41, 38)
                gr.DrawString(reset_bit_d, f8, b_yazi, 41, 51)

                ' Reset is tested first, so with both inputs true the output is cleared. With
                ' neither input true the output keeps its stored value.
                If reset_bit_d = True Then
                    BitValYaz(tag_3, False)
                ElseIf set_bit_d = True Then
                    BitValYaz(tag_3, True)
                End If

                Label_en.Text = sr_bit_d
                uzunluk = 112 - Label_en.Width
                gr.DrawString(sr_bit_d, f8, b_yazi, uzunluk, 22)
        End Select
        gr.Dispose() : f8.Dispose() : f10.Dispose() : b_duvar.Dispose() : b_yazi.Dispose()
        ' The cell at bl_blok_r/bl_blok_c keeps its current image. The bitmap is built but not
        ' stored there.
        If bl_blok_r = row_ And bl_blok_c = col_ Then Exit Sub
        DataGridView4.Rows(row_).Cells(col_).Value = s_blok

' Error target: reaching it ends the sub without touching the grid cell.
Hata:
    End Sub

    ''' <summary>
    ''' Mirror of SR_status with the inputs swapped: tag_1 is reset, tag_2 is set and tag_3 is the
    ''' output. Set wins when both inputs are true.
    ''' </summary>
    Private Sub RS_status(ByVal aktif As Byte)
        On Error GoTo Hata
        Dim uzunluk, yukseklik As Integer
        yukseklik = GetRowHeight(row_)
        Dim s_blok As New Bitmap(150, yukseklik)
        Dim gr As Graphics = Graphics.FromImage(s_blok)
        gr.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, yukseklik))
        If col_ = 0 Then
            If aktif > 0 Then
                gr.DrawLine(Pens.Lime, 0, 0, 0, yukseklik - 1)
                gr.DrawLine(Pens.Lime, 1, 0, 1, yukseklik - 1)
            Else
                gr.DrawLine(Pens.LightGray, 0, 0, 0, yukseklik - 1)
                gr.DrawLine(Pens.LightGray, 1, 0, 1, yukseklik - 1)
            End If
        End If

        Dim rs_bit_d As Boolean = BitValGetir(tag_1)
        Dim set_bit_d As Boolean = BitValGetir(tag_2)
        Dim reset_bit_d As Boolean = BitValGetir(tag_3)

        ' Captions are swapped compared with SR_status: Reset sits on the upper input line and Set
        ' on the lower one.
        gr.DrawString("Reset", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        gr.DrawString("Set", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        gr.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)
        Select Case aktif
            Case 0
                gr.DrawLine(aktif_pasif, 0, 37, 40, 37)
                gr.DrawRectangle(aktif_pasif, 41, 6, 70, 60)
                gr.DrawLine(aktif_pasif, 112, 37, 150, 37)
                gr.DrawString("RS", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)
                gr.DrawString(rs_bit_d, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                gr.DrawString(set_bit_d, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                ' Same right-alignment against x = 112 as in SR_status, here showing the tag_3
                ' value read before any write.
                Label_en.Text = reset_bit_d
                uzunluk = 112 - Label_en.Width
                gr.DrawString(reset_bit_d, New Font("Arial", 8), New SolidBrush(Renk_yazı), uzunluk, 22)
            Case 1
                gr.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                gr.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 60)
                gr.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)

                gr.DrawString("RS", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
                gr.DrawString(rs_bit_d, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                gr.DrawString(set_bit_d, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                Label_en.Text = reset_bit_d
                uzunluk = 112 - Label_en.Width
                gr.DrawString(reset_bit_d, New Font("Arial", 8), New SolidBrush(Renk_yazı), uzunluk, 22)
            Case 2
                gr.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                gr.DrawRectangle(aktif_olumlu, 41, 6, 70, 60)
                gr.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                gr.DrawString("RS", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
                gr.DrawString(rs_bit_d, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                gr.DrawString(set_bit_d, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                ' Set is tested first, so with both inputs true the output becomes true. With
                ' neither input true it stays unchanged.
                If set_bit_d = True Then
                    BitValYaz(tag_3, True)
                ElseIf rs_bit_d = True Then
                    BitValYaz(tag_3, False)
                End If
                Label_en.Text = reset_bit_d
                uzunluk = 112 - Label_en.Width
                gr.DrawString(reset_bit_d, New Font("Arial", 8), New SolidBrush(Renk_yazı), uzunluk, 22)
        End Select
        gr.Dispose()

        ' Same rule as SR_status: the cell at bl_blok_r/bl_blok_c is not overwritten.
        If bl_blok_r = row_ And bl_blok_c = col_ Then Exit Sub
        DataGridView4.Rows(row_).Cells(col_).Value = s_blok

Hata:
    End Sub

    ''' <summary>
    ''' Draws a SET_BF block. In state 2 it sets a run of consecutive bits, starting at the address
    ''' in tag_1, to true; the run length is the unsigned value at tag_2.
    ''' </summary>
    Private Sub SET_BF_status(ByVal aktif As Byte)
        On Error GoTo hata
        Dim yukseklik As Integer
        Dim s_blok As Bitmap
        Dim gr As Graphics
        Dim I As Boolean = BitValGetir(tag_1)
        ' The count is read as unsigned, so it cannot be negative.
        Dim sayi As UInt32 = USigned_val_getir(tag_2)
        yukseklik = GetRowHeight(row_)
        s_blok = New Bitmap(150, yukseklik)
        gr = Graphics.FromImage(s_blok)

        If col_ = 0 Then
            If aktif > 0 Then
                gr.DrawLine(Pens.Lime, 0, 0, 0, yukseklik - 1)
                gr.DrawLine(Pens.Lime, 1, 0, 1, yukseklik - 1)
            Else
                gr.DrawLine(Pens.LightGray, 0, 0, 0, yukseklik - 1)
                gr.DrawLine(Pens.LightGray, 1, 0, 1, yukseklik - 1)
            End If
        End If

        gr.FillRectangle(New SolidBrush(renk_duvar), 1, 1, 148, yukseklik - 2) 'Mtext silinmesi ucun

        ' The four centred rows sit at y = 1 and 13 above the block line and at y = 47 and 59
        ' below it: the start address and its bit, then the count and the name of tag_2.
        CenterText(symbol_getir(tag_1), gr, Color.Green, 1) 'mtext name
        CenterText(I, gr, Renk_yazı, 13) 'mtext value
        CenterText(sayi, gr, Renk_yazı, 47) ' mtext count
        CenterText(symbol_getir(tag_2), gr, Color.Green, 59) 'mtext name
        Select Case aktif
            Case 0
                gr.DrawLine(aktif_pasif, 0, 37, 46, 37)
                gr.DrawLine(aktif_pasif, 103, 37, 150, 37)
                gr.DrawString("(", New Font("Arial", 16), New SolidBrush(Color.LightGray), 40, 24)
                gr.DrawString("SET_BF", New Font("Arial", 10), New SolidBrush(Color.LightGray), 48, 29)
                gr.DrawString(")", New Font("Arial", 16), New SolidBrush(Color.LightGray), 94, 24)
            Case 1
                gr.DrawLine(aktif_olumsuz1, 0, 37, 46, 37)
                gr.DrawLine(aktif_olumsuz1, 103, 37, 150, 37)
                gr.DrawLine(aktif_olumsuz2, 0, 37, 46, 37)
                gr.DrawLine(aktif_olumsuz2, 103, 37, 150, 37)
                gr.DrawString("(", New Font("Arial", 16), New SolidBrush(Color.Black), 40, 24)
                gr.DrawString("SET_BF", New Font("Arial", 10), New SolidBrush(Color.Black), 48, 29)
                gr.DrawString(")", New Font("Arial", 16), New SolidBrush(Color.Black), 94, 24)
            Case 2
                gr.DrawLine(aktif_olumlu, 0, 37, 46, 37)
                gr.DrawLine(aktif_olumlu, 103, 37, 150, 37)
                gr.DrawString("(", New Font("Arial", 16), New SolidBrush(Color.Lime), 40, 24)
                gr.DrawString("SET_BF", New Font("Arial", 10), New SolidBrush(Color.Lime), 48, 29)
                gr.DrawString(")", New Font("Arial", 16), New SolidBrush(Color.Lime), 94, 24)

                ' parametrlerin deyerini yazmaq ucun
                If tag_1.StartsWith("D") Then
                    ' Dotted addresses are split on dots. For example, D5.X12.3 gives prefix D5.X
                    ' (the first segment plus ".X"), word 12 after dropping the first character of
                    ' the second part, and bit 3.
                    Dim word_, bit As UShort
                    Dim s As String = ""
                    Dim dzmm() As String
                    dzmm = Split(tag_1, ".")
                    s = dzmm(0) & ".X"
                    word_ = Mid(dzmm(1), 2, dzmm(1).Length)
                    bit = dzmm(2)
                    ' At most 255 bits are written per pass.
                    If sayi > 255 Then sayi = 255
                    ' The bound is computed as a signed number, so a count of zero runs the loop
                    ' no times.
                    For j As Int64 = 0 To sayi - 1
                        BitValYaz(s & word_ & "." & bit, True)
                        bit = bit + 1
                        ' After bit 7 the address moves to bit 0 of the next word. Passing word
                        ' 1023 ends the whole sub, so in that case the cell is not updated this
                        ' pass.
                        If bit > 7 Then
                            bit = 0 : word_ = word_ + 1
                            If word_ > 1023 Then Exit Sub
                        End If
                    Next
                Else
                    Dim word_, bit As UShort
                    Dim s As String = ""
                    Dim dzmm() As String
                    ' Spaced addresses are split on the space and then on the dot. For example, I
                    ' 3.5 gives prefix "I ", word 3 and bit 5.
                    dzmm = Split(tag_1, " ")
                    s = dzmm(0) & " "
                    dzmm = Split(dzmm(1), ".")
                    word_ = dzmm(0)
                    bit = dzmm(1)
                    If sayi > 255 Then sayi = 255
                    For j As Int64 = 0 To sayi - 1
                        BitValYaz(s & word_ & "." & bit, True)
                        bit = bit + 1
                        If bit > 7 Then
                            bit = 0 : word_ = word_ + 1
                            If word_ > 1023 Then
                                bit = 0 : word_ = 0
                                Select Case s
                                    Case "I "
                                        s = "Q "
                                    Case "Q "
                                        s = "F "
                                    Case Else
                                        ' Beyond F, or for any other prefix, the loop stops but
                                        ' the sub continues, so the cell is still updated.
                                        Exit For

                                End Select

                            End If
                        End If
                    Next
                End If

        End Select
        ' As in the other two routines, the cell at bl_blok_r/bl_blok_c keeps its current image.
        If bl_blok_r = row_ And bl_blok_c = col_ Then Exit Sub
        DataGridView4.Rows(row_).Cells(col_).Value = s_blok
hata:
    End Sub

#End Region

End Class
