' Renders function-block cells as bitmaps and stores each one as the Value of a DataGridViewCell.
' Each routine builds a 150-pixel-wide image as tall as the cell. It paints the background, an
' optional left rail and selection frame, and the two-pixel wire through rows 36–37, then the
' block name and operand text. Operands are not parameters: every routine reads the form fields
' tag_1, tag_2, tag_3, col, updown and the shared pens and colors, so the caller must set them
' before each call. An empty tag_2 (and tag_3 in AND_B) is overwritten with "???" in the shared
' field itself, so later readers of that field see the placeholder.
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    'SENET ÇÖZÜMÜ
    Private Sub SET_BF(ByVal DtCell As DataGridViewCell)

        Dim DestGrp As Graphics
        Dim Destbmp As Bitmap
        Dim h = DtCell.Size.Height
        ' With GridStil the image is one pixel shorter than the cell. A 70-pixel cell gives a
        ' 150x69 bitmap, and every later h - 1 then lands on row 68, the image's last row.
        If GridStil Then h = h - 1
        Destbmp = New Bitmap(150, h)
        DestGrp = Graphics.FromImage(Destbmp)
        ' The placeholder is written back into the shared field, not a local copy, so it outlives
        ' this drawing.
        If tag_2 = "" Then tag_2 = "???"

        ' The background covers the whole image first; everything after is drawn on top of it.
        DestGrp.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, h))

        ' Only cells in the first grid column get the two-pixel left rail at x 0 and 1, spanning
        ' the full image height.
        If col = 0 Then
            DestGrp.DrawLine(reload_pen, 0, 0, 0, h - 1)
            DestGrp.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If

        ' The black outline appears only when exactly one cell is selected in DataGridView4 and
        ' the background equals ARGB 255,200,255,255. Any other background gets no frame, even
        ' with a single selection.
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then DestGrp.DrawRectangle(Pens.Black, 0, 0, 149, h - 1)
        End If

        ' The wire halves stop at x 46 and resume at x 103, leaving the gap where the
        ' parenthesised name is drawn.
        DestGrp.DrawLine(reload_pen, 0, 36, 46, 36)
        DestGrp.DrawLine(reload_pen, 0, 37, 46, 37)
        DestGrp.DrawLine(reload_pen, 103, 36, 149, 36)
        DestGrp.DrawLine(reload_pen, 103, 37, 149, 37)
        ' The parentheses at x 40 and 94 bracket the name at x 48, all inside that wire gap.
        DestGrp.DrawString("(", New Font("Arial", 16), New SolidBrush(reload_color), 40, 24)
        DestGrp.DrawString("SET_BF", New Font("Arial", 10), New SolidBrush(reload_color), 48, 29)
        DestGrp.DrawString(")", New Font("Arial", 16), New SolidBrush(reload_color), 94, 24)

        ' updown chooses the right-edge connector at x 148–149. A value of 1 draws rows 0–35 (top
        ' edge to wire), 2 draws rows 38 to the last row, and 3 draws the full height. Any other
        ' value draws none.
        If updown = 1 Then
            DestGrp.DrawLine(reload_pen, 148, 0, 148, 35)
            DestGrp.DrawLine(reload_pen, 149, 0, 149, 35)
        End If
        If updown = 2 Then
            DestGrp.DrawLine(reload_pen, 148, 38, 148, h - 1)
            DestGrp.DrawLine(reload_pen, 149, 38, 149, h - 1)
        End If
        If updown = 3 Then
            DestGrp.DrawLine(reload_pen, 148, 0, 148, h - 1)
            DestGrp.DrawLine(reload_pen, 149, 0, 149, h - 1)
        End If

        ' The last CenterText argument separates the four text lines: 1 and 13 for tag_1, and 47
        ' and 59 for tag_2. These values fall above and below the wire rows 36–37. The green line
        ' is the symbol_getir result; the other line is the raw tag.
        CenterText(symbol_getir(tag_1), DestGrp, Color.Green, 1)
        CenterText(tag_1, DestGrp, Renk_yazı, 13)

        CenterText(symbol_getir(tag_2), DestGrp, Color.Green, 59)
        CenterText(tag_2, DestGrp, Renk_yazı, 47)

        ' Assigning the bitmap to the cell Value is the routine's only output; the grid shows it
        ' in place of the previous content.
        DtCell.Value = Destbmp


    End Sub

    'SENET ÇÖZÜMÜ RESET
    Private Sub RST_BF(ByVal DtCell As DataGridViewCell)

        ' Draws the same layout as SET_BF; only the label text differs, so a layout change must be
        ' made in both routines.
        Dim DestGrp As Graphics
        Dim Destbmp As Bitmap
        Dim h = DtCell.Size.Height
        If GridStil Then h = h - 1
        Destbmp = New Bitmap(150, h)
        DestGrp = Graphics.FromImage(Destbmp)
        If tag_2 = "" Then tag_2 = "???"

        DestGrp.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, h))

        If col = 0 Then
            DestGrp.DrawLine(reload_pen, 0, 0, 0, h - 1)
            DestGrp.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If

        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then DestGrp.DrawRectangle(Pens.Black, 0, 0, 149, h - 1)
        End If

        DestGrp.DrawLine(reload_pen, 0, 36, 46, 36)
        DestGrp.DrawLine(reload_pen, 0, 37, 46, 37)
        DestGrp.DrawLine(reload_pen, 103, 36, 149, 36)
        DestGrp.DrawLine(reload_pen, 103, 37, 149, 37)
        DestGrp.DrawString("(", New Font("Arial", 16), New SolidBrush(reload_color), 40, 24)
        DestGrp.DrawString("RST_BF", New Font("Arial", 10), New SolidBrush(reload_color), 48, 29)
        DestGrp.DrawString(")", New Font("Arial", 16), New SolidBrush(reload_color), 94, 24)

        If updown = 1 Then
            DestGrp.DrawLine(reload_pen, 148, 0, 148, 35)
            DestGrp.DrawLine(reload_pen, 149, 0, 149, 35)
        End If
        If updown = 2 Then
            DestGrp.DrawLine(reload_pen, 148, 38, 148, h - 1)
            DestGrp.DrawLine(reload_pen, 149, 38, 149, h - 1)
        End If
        If updown = 3 Then
            DestGrp.DrawLine(reload_pen, 148, 0, 148, h - 1)
            DestGrp.DrawLine(reload_pen, 149, 0, 149, h - 1)
        End If

        CenterText(symbol_getir(tag_1), DestGrp, Color.Green, 1)
        CenterText(tag_1, DestGrp, Renk_yazı, 13)

        CenterText(symbol_getir(tag_2), DestGrp, Color.Green, 59)
        CenterText(tag_2, DestGrp, Renk_yazı, 47)

        DtCell.Value = Destbmp

    End Sub

    ''' <summary>
    ''' Draws a boxed block with one input (tag_1) and one output (tag_2) and the block name in the
    ''' box's top-left. INV_W and INV_D draw the identical layout under their own names.
    ''' </summary>
    Private Sub INV_B(ByVal DtCell As DataGridViewCell)

        Dim DestGrp As Graphics
        Dim toplamboy As Integer
        Dim Destbmp As Bitmap
        Dim h = DtCell.Size.Height
        Dim adres As String
        If GridStil Then h = h - 1
        Destbmp = New Bitmap(150, h)
        DestGrp = Graphics.FromImage(Destbmp)
        If tag_2 = "" Then tag_2 = "???"

        DestGrp.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, h))

        If col = 0 Then
            DestGrp.DrawLine(reload_pen, 0, 0, 0, h - 1)
            DestGrp.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If

        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then DestGrp.DrawRectangle(Pens.Black, 0, 0, 149, h - 1)
        End If


        ' Here the wire stops at the box edges, x 40 on the left and x 112 on the right, instead
        ' of at a text gap.
        DestGrp.DrawLine(reload_pen, 0, 36, 40, 36)
        DestGrp.DrawLine(reload_pen, 0, 37, 40, 37)
        DestGrp.DrawLine(reload_pen, 112, 36, 149, 36)
        DestGrp.DrawLine(reload_pen, 112, 37, 149, 37)
        ' Two nested rectangles, the inner one offset by one pixel and two pixels smaller, give
        ' the box a two-pixel border. The border spans x 40–111 and y 5–66.
        DestGrp.DrawRectangle(reload_pen, 40, 5, 71, 61)
        DestGrp.DrawRectangle(reload_pen, 41, 6, 69, 59)
        DestGrp.DrawString("INV_B", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)

        ' The input operand is drawn inside the box at y 48, below the wire, with a gray caption
        ' at the far left.
        DestGrp.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
        DestGrp.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 48)

        ' Label_en serves as a width gauge. Its Text is set to the address, and 112 minus its
        ' Width right-aligns the text against the box's right border. For a 30-pixel-wide address,
        ' toplamboy is 82, so the text spans x 82 to 112. An address wider than 112 pixels gives a
        ' negative x and is clipped on the left.
        adres = SymbolOrAddress(tag_2)
        Label_en.Text = adres
        toplamboy = 112 - Label_en.Width

        DestGrp.DrawString(adres, New Font("Arial", 8), New SolidBrush(Renk_yazı), toplamboy, 37)
        ' The gray Output caption starts at x 111, just outside the box, on the same row as the
        ' address.
        DestGrp.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 37)

        ' Only updown = 2 is handled for boxed blocks. The values 1 and 3, which draw connectors
        ' in SET_BF and RST_BF, draw nothing here.
        If updown = 2 Then
            DestGrp.DrawLine(reload_pen, 148, 38, 148, h - 1)
            DestGrp.DrawLine(reload_pen, 149, 38, 149, h - 1)
        End If

        DtCell.Value = Destbmp

    End Sub

    ''' <summary>
    ''' Draws the same drawing as INV_B with the name INV_W; coordinates must stay in step with
    ''' INV_B for the cells to line up.
    ''' </summary>
    Private Sub INV_W(ByVal DtCell As DataGridViewCell)

        Dim DestGrp As Graphics
        Dim toplamboy As Integer
        Dim Destbmp As Bitmap
        Dim h = DtCell.Size.Height
        Dim adres As String
        If GridStil Then h = h - 1
        Destbmp = New Bitmap(150, h)
        DestGrp = Graphics.FromImage(Destbmp)
        If tag_2 = "" Then tag_2 = "???"

        DestGrp.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, h))

        If col = 0 Then
            DestGrp.DrawLine(reload_pen, 0, 0, 0, h - 1)
            DestGrp.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If

        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then DestGrp.DrawRectangle(Pens.Black, 0, 0, 149, h - 1)
        End If

        DestGrp.DrawLine(reload_pen, 0, 36, 40, 36)
        DestGrp.DrawLine(reload_pen, 0, 37, 40, 37)
        DestGrp.DrawLine(reload_pen, 112, 36, 149, 36)
        DestGrp.DrawLine(reload_pen, 112, 37, 149, 37)
        DestGrp.DrawRectangle(reload_pen, 40, 5, 71, 61)
        DestGrp.DrawRectangle(reload_pen, 41, 6, 69, 59)
        DestGrp.DrawString("INV_W", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)


        DestGrp.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
        DestGrp.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 48)


        ' The output address is right-aligned with the same Label_en measurement as in INV_B,
        ' ending at x 112.
        adres = SymbolOrAddress(tag_2)
        Label_en.Text = adres
        toplamboy = 112 - Label_en.Width

        DestGrp.DrawString(adres, New Font("Arial", 8), New SolidBrush(Renk_yazı), toplamboy, 37)
        DestGrp.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 37)

        If updown = 2 Then
            DestGrp.DrawLine(reload_pen, 148, 38, 148, h - 1)
            DestGrp.DrawLine(reload_pen, 149, 38, 149, h - 1)
        End If

        DtCell.Value = Destbmp

    End Sub

    ''' <summary>
    ''' Draws the same drawing as INV_B with the name INV_D; only the label string differs.
    ''' </summary>
    Private Sub INV_D(ByVal DtCell As DataGridViewCell)

        Dim DestGrp As Graphics
        Dim toplamboy As Integer
        Dim Destbmp As Bitmap
        Dim h = DtCell.Size.Height
        Dim adres As String
        If GridStil Then h = h - 1
        Destbmp = New Bitmap(150, h)
        DestGrp = Graphics.FromImage(Destbmp)
        If tag_2 = "" Then tag_2 = "???"

        DestGrp.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, h))

        If col = 0 Then
            DestGrp.DrawLine(reload_pen, 0, 0, 0, h - 1)
            DestGrp.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If

        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then DestGrp.DrawRectangle(Pens.Black, 0, 0, 149, h - 1)
        End If


        DestGrp.DrawLine(reload_pen, 0, 36, 40, 36)
        DestGrp.DrawLine(reload_pen, 0, 37, 40, 37)
        DestGrp.DrawLine(reload_pen, 112, 36, 149, 36)
        DestGrp.DrawLine(reload_pen, 112, 37, 149, 37)
        DestGrp.DrawRectangle(reload_pen, 40, 5, 71, 61)
        DestGrp.DrawRectangle(reload_pen, 41, 6, 69, 59)
        DestGrp.DrawString("INV_D", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)


        DestGrp.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
        DestGrp.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 48)


        ' As in INV_B, the address width from Label_en decides its left x, and the Output caption
        ' stays fixed at x 111.
        adres = SymbolOrAddress(tag_2)
        Label_en.Text = adres
        toplamboy = 112 - Label_en.Width

        DestGrp.DrawString(adres, New Font("Arial", 8), New SolidBrush(Renk_yazı), toplamboy, 37)
        DestGrp.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 37)

        If updown = 2 Then
            DestGrp.DrawLine(reload_pen, 148, 38, 148, h - 1)
            DestGrp.DrawLine(reload_pen, 149, 38, 149, h - 1)
        End If

        DtCell.Value = Destbmp

    End Sub
    'AND blokları
    Private Sub AND_B(ByVal DtCell As DataGridViewCell)
        ' Draws the two-input variant of the boxed block. tag_1 and tag_2 are inputs at y 38 and
        ' 51, and tag_3 is the output. Both tag_2 and tag_3 get the "???" placeholder when empty,
        ' but tag_1 is never replaced, so an empty tag_1 goes straight to SymbolOrAddress.
        Dim DestGrp As Graphics
        Dim toplamboy As Integer
        Dim Destbmp As Bitmap
        Dim h = DtCell.Size.Height
        Dim adres As String
        If GridStil Then h = h - 1
        Destbmp = New Bitmap(150, h)
        DestGrp = Graphics.FromImage(Destbmp)
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"

        DestGrp.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, h))

        If col = 0 Then
            DestGrp.DrawLine(reload_pen, 0, 0, 0, h - 1)
            DestGrp.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If

        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then DestGrp.DrawRectangle(Pens.Black, 0, 0, 149, h - 1)
        End If


        DestGrp.DrawLine(reload_pen, 0, 36, 40, 36)
        DestGrp.DrawLine(reload_pen, 0, 37, 40, 37)
        DestGrp.DrawLine(reload_pen, 112, 36, 149, 36)
        DestGrp.DrawLine(reload_pen, 112, 37, 149, 37)
        DestGrp.DrawRectangle(reload_pen, 40, 5, 71, 61)
        DestGrp.DrawRectangle(reload_pen, 41, 6, 69, 59)
        DestGrp.DrawString("AND_B", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)


        ' The two input rows sit 13 pixels apart, both starting at x 41 inside the box, with gray
        ' captions at x 0.
        DestGrp.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        DestGrp.DrawString("Input 1", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        DestGrp.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        DestGrp.DrawString("Input 2", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        adres = SymbolOrAddress(tag_3)
        Label_en.Text = adres
        toplamboy = 112 - Label_en.Width

        ' The output address and caption move up to y 22, above the wire, because both input rows
        ' occupy the space below it.
        DestGrp.DrawString(adres, New Font("Arial", 8), New SolidBrush(Renk_yazı), toplamboy, 22)
        DestGrp.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)


        ' As in the INV blocks, only the lower connector (updown = 2) is drawn for AND_B.
        If updown = 2 Then
            DestGrp.DrawLine(reload_pen, 148, 38, 148, h - 1)
            DestGrp.DrawLine(reload_pen, 149, 38, 149, h - 1)

        End If
        DtCell.Value = Destbmp

    End Sub

End Class
