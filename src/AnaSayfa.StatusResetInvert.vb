' Two routines draw instruction cells for DataGridView4 and, when `aktif` is 2, also carry out the
' instruction. Each builds a bitmap 150 pixels wide and as tall as the current row, then places it
' in the cell at `row_`, `col_`. `RST_BF` clears a run of bits, and `INV_B`, `INV_W` and `INV_D`
' write the bitwise complement of an input value. Both read the shared fields `row_`, `col_`,
' `tag_1`, `tag_2`, `bl_blok_r` and `bl_blok_c`, plus the form's pens and colours, so these must
' be set before a call.
Imports Microsoft.VisualBasic
Imports System.Math
Imports dbAutoTrack
Imports dbAutoTrack.PdfRectangles
Imports dbAutoTrack.PdfTextStyle
Imports dbAutoTrack.PdfCellProperty
Imports dbAutoTrack.PDFWriterAccess
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Imaging
Imports System.Drawing.Text

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    'Gayrimenkul veri blok tagları
    'Gayrimenkul veri blok renkler

    Private Sub RST_BF_status(ByVal aktif As Byte)

        ' Any runtime error jumps to `hata` at the end, so a malformed tag or failed read leaves
        ' the cell's previous image in place.
        On Error GoTo hata
        Dim vTag_1 As Boolean = BitValGetir(tag_1)
        Dim vTag_2 As UInteger = USigned_val_getir(tag_2)
        Dim row_height As Integer = GetRowHeight(row_)

        Dim i As New Bitmap(150, row_height)
        Dim g As Graphics = Graphics.FromImage(i)
        ' Only cells in the first column get the two-pixel left rail: lime for any nonzero
        ' `aktif`, light grey for zero.
        If col_ = 0 Then

            Select Case aktif
                Case Is > 0
                    g.DrawLine(Pens.Lime, 0, 0, 0, row_height - 1)
                    g.DrawLine(Pens.Lime, 1, 0, 1, row_height - 1)
                Case Else
                    g.DrawLine(Pens.LightGray, 0, 0, 0, row_height - 1)
                    g.DrawLine(Pens.LightGray, 1, 0, 1, row_height - 1)
            End Select

        End If
        ' The fill starts at 1,1 and is 148 wide, so the two rail lines at x = 0 and 1 stay
        ' visible at the left.
        g.FillRectangle(New SolidBrush(renk_duvar), 1, 1, 148, row_height - 2)

        CenterText(symbol_getir(tag_1), g, Color.Green, 1)
        CenterText(vTag_1, g, Renk_yazı, 13)
        CenterText(vTag_2, g, Renk_yazı, 47)
        CenterText(symbol_getir(tag_2), g, Color.Green, 59)

        ' `aktif` 0 draws grey, 1 black and 2 lime, and only 2 clears bits; any other value leaves
        ' just the background, rail and tag texts.
        Select Case aktif
            Case 0
                g.DrawLine(aktif_pasif, 0, 37, 46, 37)
                g.DrawLine(aktif_pasif, 103, 37, 150, 37)
                g.DrawString("(", New Font("Arial", 16), New SolidBrush(Color.LightGray), 40, 24)
                g.DrawString("RST_BF", New Font("Arial", 10), New SolidBrush(Color.LightGray), 48, 29)
                g.DrawString(")", New Font("Arial", 16), New SolidBrush(Color.LightGray), 94, 24)

            Case 1
                g.DrawLine(aktif_olumsuz1, 0, 37, 46, 37)
                g.DrawLine(aktif_olumsuz1, 103, 37, 150, 37)
                ' Both pens are drawn over the same segments, so the second overlays the first.
                g.DrawLine(aktif_olumsuz2, 0, 37, 46, 37)
                g.DrawLine(aktif_olumsuz2, 103, 37, 150, 37)
                g.DrawString("(", New Font("Arial", 16), New SolidBrush(Color.Black), 40, 24)
                g.DrawString("RST_BF", New Font("Arial", 10), New SolidBrush(Color.Black), 48, 29)
                g.DrawString(")", New Font("Arial", 16), New SolidBrush(Color.Black), 94, 24)

            Case 2
                g.DrawLine(aktif_olumlu, 0, 37, 46, 37)
                g.DrawLine(aktif_olumlu, 103, 37, 150, 37)
                g.DrawString("(", New Font("Arial", 16), New SolidBrush(Color.Lime), 40, 24)
                g.DrawString("RST_BF", New Font("Arial", 10), New SolidBrush(Color.Lime), 48, 29)
                g.DrawString(")", New Font("Arial", 16), New SolidBrush(Color.Lime), 94, 24)

                'veri reset, reset time'

                If tag_1.StartsWith("D") Then
                    ' Tags starting with `D` are read as `<prefix>.<one character><byte>.<bit>`.
                    ' For example, `D1.X10.3` gives `harf` = "D1.X", `sayi_adresi` = 10 and
                    ' `bit_adresi` = 3.
                    Dim tags() As String = Split(tag_1, ".")
                    Dim harf As String = tags(0) & ".X"
                    Dim sayi_adresi As UShort = Mid(tags(1), 2, tags(1).Length)
                    Dim bit_adresi As UShort = tags(2)

                    ' The run length comes from `tag_2` and is capped at 255 bits.
                    If vTag_2 > 255 Then vTag_2 = 255
                    For j As Long = 0 To vTag_2 - 1
                        BitValYaz(harf & sayi_adresi & "." & bit_adresi, False)
                        bit_adresi += 1
                        ' Bits advance 0 to 7 and then carry into the next byte. For example,
                        ' starting at 10.6 with a count of 3 clears 10.6, 10.7 and 11.0.
                        If bit_adresi > 7 Then
                            bit_adresi = 0
                            sayi_adresi += 1
                            ' Passing byte 1023 ends the whole routine, so the image drawn so far
                            ' is not assigned to the grid cell.
                            If sayi_adresi > 1023 Then
                                Exit Sub
                            End If
                        End If
                    Next
                Else
                    ' Other tags are read as `<area> <byte>.<bit>`. For example, `I 0.0` gives
                    ' `harf` = "I ", byte 0 and bit 0.
                    Dim tags() As String = Split(tag_1, " ")
                    Dim harf As String = tags(0) & " "
                    tags = Split(tags(1), ".")

                    Dim sayi_adresi As UShort = tags(0)
                    Dim bit_adresi As UShort = tags(1)

                    If vTag_2 > 255 Then vTag_2 = 255
                    For j As Long = 0 To vTag_2 - 1
                        BitValYaz(harf & sayi_adresi & "." & bit_adresi, False)
                        bit_adresi += 1
                        If bit_adresi > 7 Then
                            bit_adresi = 0
                            sayi_adresi += 1
                            If sayi_adresi > 1023 Then
                                bit_adresi = 0
                                sayi_adresi = 0
                                Select Case harf
                                    Case "I "
                                        harf = "Q "
                                    Case "Q "
                                        harf = "F "
                                    Case Else
                                        Exit For
                                End Select
                            End If
                        End If
                    Next
                End If
        End Select

        ' The cell at `bl_blok_r`, `bl_blok_c` is never given the new image.
        If bl_blok_r = row_ And bl_blok_c = col_ Then
        Else
            DataGridView4.Rows(row_).Cells(col_).Value = i
        End If

' Both normal flow and errors end here, with nothing further done.
hata:

    End Sub
    ''' <summary>
    ''' Draws a box with the instruction name, the input value at the lower left and the output
    ''' value right-aligned beside the box. When `aktif` is 2, it writes the complement of the input
    ''' to `tag_2`.
    ''' </summary>
    Private Sub BitOp_1_status(ByVal aktif As Byte, ByVal Instruction As String)

        'INV_B, INV_W, INV_D '

        'fonksiyon blok kutusu içine instruction adı geliyor. '
        On Error GoTo hata
        Dim row_height As Integer = GetRowHeight(row_)
        Dim i As New Bitmap(150, row_height)
        Dim g As Graphics = Graphics.FromImage(i)
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, row_height))

        If col_ = 0 Then
            Select Case aktif
                Case Is > 0
                    g.DrawLine(Pens.Lime, 0, 0, 0, row_height - 1)
                    g.DrawLine(Pens.Lime, 1, 0, 1, row_height - 1)
                Case Else
                    g.DrawLine(Pens.LightGray, 0, 0, 0, row_height - 1)
                    g.DrawLine(Pens.LightGray, 1, 0, 1, row_height - 1)
            End Select

        End If
        ' Both values are kept as strings for drawing. Later, `vTag_2` is compared with and
        ' replaced by the numeric result.
        Dim vTag_1 As String = USigned_val_getir(tag_1)
        Dim vTag_2 As String = USigned_val_getir(tag_2)

        'input output için üst kısımda özel isimlendirme '
        g.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 48)
        ' The `Input` caption sits at the same height as the input value, and `Output` at the same
        ' height as the output value.
        g.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 37)

        'input output özellikli text '
        Dim gt As Integer

        Select Case aktif
            Case 0
                g.DrawLine(aktif_pasif, 0, 37, 40, 37)
                g.DrawRectangle(aktif_pasif, 41, 6, 70, 60)
                g.DrawLine(aktif_pasif, 112, 37, 150, 37)
                g.DrawString(Instruction, New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)
                g.DrawString(vTag_1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)

                Label_en.Text = vTag_2
                ' The value is assigned to `Label_en`, and its `Width` is used as the text width,
                ' so the output ends near x = 112, the right edge of the box. This relies on the
                ' label's width following its text.
                gt = 112 - Label_en.Width
                g.DrawString(vTag_2, New Font("Arial", 8), New SolidBrush(Renk_yazı), gt, 37)

            Case 1
                g.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                g.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 60)
                g.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                g.DrawString(Instruction, New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
                g.DrawString(vTag_1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)

                Label_en.Text = vTag_2
                gt = 112 - Label_en.Width
                g.DrawString(vTag_2, New Font("Arial", 8), New SolidBrush(Renk_yazı), gt, 37)

            Case 2
                g.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                g.DrawRectangle(aktif_olumlu, 41, 6, 70, 60)
                g.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                g.DrawString(Instruction, New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
                g.DrawString(vTag_1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)

                'function block '

                Dim sonucB As Byte
                Dim sonucW As UInt16
                Dim sonucD As UInt32

                ' Each case casts the input to its width and inverts every bit. For input 5,
                ' `INV_B` gives 250, `INV_W` gives 65530 and `INV_D` gives 4294967290.
                Select Case Instruction
                    Case "INV_B"
                        ' An input above 255 cannot be cast to `Byte`, so it raises an error that
                        ' jumps to `hata` and leaves the cell unchanged.
                        Dim x = CType(vTag_1, Byte)
                        sonucB = Not x
                        ' The tag is written only when the shown output differs from the result,
                        ' so a stable input causes no repeated writes.
                        If vTag_2 = sonucB Then
                        Else
                            vTag_2 = sonucB
                            ByteValYaz(tag_2, sonucB)
                        End If
                    Case "INV_W"
                        Dim x = CType(vTag_1, UInt16)
                        sonucW = Not x
                        If vTag_2 = sonucW Then
                        Else
                            vTag_2 = sonucW
                            WordValYaz(tag_2, sonucW)
                        End If
                    Case "INV_D"
                        Dim x = CType(vTag_1, UInt32)
                        sonucD = Not x
                        If vTag_2 = sonucD Then
                        Else
                            vTag_2 = sonucD
                            DWordValYaz(tag_2, sonucD)
                        End If
                End Select

                ' The output is redrawn after the case block, so the image shows the value just
                ' computed, not the one read at entry.
                Label_en.Text = vTag_2
                gt = 112 - Label_en.Width
                g.DrawString(vTag_2, New Font("Arial", 8), New SolidBrush(Renk_yazı), gt, 37)

        End Select

        ' The cell at `bl_blok_r`, `bl_blok_c` keeps its current image, as in `RST_BF_status`.
        If bl_blok_r = row_ And bl_blok_c = col_ Then
            Exit Sub
        End If

        DataGridView4.Rows(row_).Cells(col_).Value = i

hata:

    End Sub
End Class
