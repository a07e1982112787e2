' Draws the picture for a signed-integer math instruction (add, subtract, multiply, divide, limit,
' increment) into a grid cell and stores that bitmap as the cell's value. Each method takes only
' the target cell and reads everything else from form-level state: the operand texts tag_1 to
' tag_4, the colors and pen, the column index col, the flag updown and the style GridStil, so
' callers must set these before each call. The methods share one 150-pixel-wide layout: gray input
' captions on the left, an orange-style box in the middle, and the output name right-aligned
' against the box's right edge. Empty operand fields are overwritten with "???", and that change
' stays in the shared fields after the call.
Imports Microsoft.Office.Interop
Imports System.Net.Mail
Imports System.Runtime.InteropServices 'dll import icin gerekli (send bottom tum islemler icin) 
Imports System.Management


Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Draws the ADD_SI block with two inputs (tag_1, tag_2) and one output (tag_3); the later
    ''' methods repeat this layout and differ only in title, rows and positions.
    ''' </summary>
    Private Sub add_signed_ınt(ByVal DtCell As DataGridViewCell)

        Dim grx As Graphics

        Dim yeni_img As Bitmap 'yeni_img resim ismi
        ' The bitmap matches the cell height, so blocks of different heights line up row by row;
        ' for example, a 70-pixel cell with a nonzero GridStil gives H = 69, one pixel shorter so
        ' the grid line between rows stays visible.
        Dim H As Integer = DtCell.Size.Height
        If GridStil <> 0 Then H = H - 1
        yeni_img = New Bitmap(150, H) 'görsel^in bosyutu
        grx = Graphics.FromImage(yeni_img)


        ' Only the second input and the output get the "???" placeholder; tag_1 is drawn as it is.
        ' Because tag_2 and tag_3 are shared fields, the placeholder stays set for any code that
        ' reads them after this call.
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"
        ' The whole bitmap is painted first so every later line and string lands on the background
        ' color instead of on transparent pixels.
        grx.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, H)) ' duvar renklendirme , arka plan renklendirmek icin satir

        ' In the first column, two vertical lines at x 0 and 1 form the left rail that the input
        ' wire at y 36/37 connects to.
        If col = 0 Then
            grx.DrawLine(reload_pen, 0, 0, 0, H - 1)
            grx.DrawLine(reload_pen, 1, 0, 1, H - 1)
        End If


        ' The black frame appears only when exactly one cell is selected and the background holds
        ' the highlight color 200,255,255, so the single selected block is outlined.
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                grx.DrawRectangle(Pens.Black, 0, 0, 149, H - 1)
            End If
        End If

        ' The two-pixel wires run from the left edge to the box at x 40 and from the box edge at x
        ' 112 to the right edge; both sit at y 36 and 37 so neighboring cells join into one line.
        grx.DrawLine(reload_pen, 0, 36, 40, 36)
        grx.DrawLine(reload_pen, 0, 37, 40, 37)
        grx.DrawLine(reload_pen, 112, 36, 149, 36)
        grx.DrawLine(reload_pen, 112, 37, 149, 37)
        ' The nested rectangles form a two-pixel box spanning x 40 to 111 and y 5 to 66, which is
        ' the height that holds the title and two input rows.
        grx.DrawRectangle(reload_pen, 40, 5, 71, 61)
        grx.DrawRectangle(reload_pen, 41, 6, 69, 59)

        grx.DrawString("ADD_SI", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)

        ' Operand names go through SymbolOrAddress before drawing, and they sit inside the box at
        ' x 41 next to their gray captions at x 0; the rows are 13 pixels apart (38, 51).
        grx.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        grx.DrawString("Input 1", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        grx.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        grx.DrawString("Input 2", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        Dim tut_label As String = SymbolOrAddress(tag_3) ' etiket ismini okuyor tag metnini okuturyor

        ' Label_en serves as a text ruler: after its text is set, its Width gives the start x that
        ' makes the output name end at x 112. For example, a width of 30 gives pos = 82. The
        ' alignment holds only if the label resizes to its text.
        Label_en.Text = tut_label
        Dim pos As Integer = 112 - Label_en.Width

        grx.DrawString(tut_label, New Font("Arial", 8), New SolidBrush(Renk_yazı), pos, 22)

        ' The "Output" caption starts at x 111, just right of the box, on the same row as the
        ' right-aligned output name.
        grx.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        ' When updown is 2, a two-pixel vertical line at x 148 and 149 runs from the output wire
        ' down to the bottom of the cell, carrying the connection into the row below.
        If updown = 2 Then ' grid yapısındaki next stp kısmının alta cizilmesi icin
            grx.DrawLine(reload_pen, 148, 38, 148, H - 1)
            grx.DrawLine(reload_pen, 149, 38, 149, H - 1)
        End If


        ' Assigning the bitmap to the cell's value is what makes the grid show the drawing;
        ' nothing is displayed before this line.
        DtCell.Value = yeni_img

    End Sub
    ''' <summary>
    ''' Draws the SUB_SI block with the same layout, placeholders and output placement as ADD_SI;
    ''' only the title text differs.
    ''' </summary>
    Private Sub sub_signed_ınt(ByVal DtCell As DataGridViewCell)

        Dim grx As Graphics

        Dim yeni_img As Bitmap 'yeni_img resim ismi
        Dim H As Integer = DtCell.Size.Height
        If GridStil <> 0 Then H = H - 1
        yeni_img = New Bitmap(150, H) 'görsel^in bosyutu
        grx = Graphics.FromImage(yeni_img)


        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"
        grx.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, H)) ' duvar renklendirme , arka plan renklendirmek icin satir

        If col = 0 Then
            grx.DrawLine(reload_pen, 0, 0, 0, H - 1)
            grx.DrawLine(reload_pen, 1, 0, 1, H - 1)
        End If

        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                grx.DrawRectangle(Pens.Black, 0, 0, 149, H - 1)
            End If
        End If

        grx.DrawLine(reload_pen, 0, 36, 40, 36)
        grx.DrawLine(reload_pen, 0, 37, 40, 37)
        grx.DrawLine(reload_pen, 112, 36, 149, 36)
        grx.DrawLine(reload_pen, 112, 37, 149, 37)
        grx.DrawRectangle(reload_pen, 40, 5, 71, 61)
        grx.DrawRectangle(reload_pen, 41, 6, 69, 59)

        grx.DrawString("SUB_SI", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)

        grx.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        grx.DrawString("Input 1", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        grx.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        grx.DrawString("Input 2", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        Dim tut_label As String = SymbolOrAddress(tag_3) ' etiket ismini okuyor tag metnini okuturyor
        ' The label measurement and the hard-coded x 112 must stay in step with the box's right
        ' edge, or the output name will overlap the box or float away from it.
        Label_en.Text = tut_label
        Dim pos As Integer = 112 - Label_en.Width

        grx.DrawString(tut_label, New Font("Arial", 8), New SolidBrush(Renk_yazı), pos, 22)

        grx.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        If updown = 2 Then ' grid yapısındaki next stp kısmının alta cizilmesi icin
            grx.DrawLine(reload_pen, 148, 38, 148, H - 1)
            grx.DrawLine(reload_pen, 149, 38, 149, H - 1)
        End If

        DtCell.Value = yeni_img

    End Sub
    ''' <summary>
    ''' Draws the MUL_SI block; inputs are tag_1 and tag_2 and the output is tag_3, laid out exactly
    ''' as in the add and subtract blocks.
    ''' </summary>
    Private Sub mul_signed_ınt(ByVal DtCell As DataGridViewCell)

        Dim grx As Graphics

        Dim yeni_img As Bitmap 'yeni_img resim ismi
        Dim H As Integer = DtCell.Size.Height
        If GridStil <> 0 Then H = H - 1
        yeni_img = New Bitmap(150, H) 'görsel^in bosyutu
        grx = Graphics.FromImage(yeni_img)


        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"
        grx.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, H)) ' duvar renklendirme , arka plan renklendirmek icin satir

        If col = 0 Then
            grx.DrawLine(reload_pen, 0, 0, 0, H - 1)
            grx.DrawLine(reload_pen, 1, 0, 1, H - 1)
        End If

        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                grx.DrawRectangle(Pens.Black, 0, 0, 149, H - 1)
            End If
        End If

        grx.DrawLine(reload_pen, 0, 36, 40, 36)
        grx.DrawLine(reload_pen, 0, 37, 40, 37)
        grx.DrawLine(reload_pen, 112, 36, 149, 36)
        grx.DrawLine(reload_pen, 112, 37, 149, 37)
        grx.DrawRectangle(reload_pen, 40, 5, 71, 61)
        grx.DrawRectangle(reload_pen, 41, 6, 69, 59)

        grx.DrawString("MUL_SI", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)

        grx.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        grx.DrawString("Input 1", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        grx.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        grx.DrawString("Input 2", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        Dim tut_label As String = SymbolOrAddress(tag_3) ' etiket ismini okuyor tag metnini okuturyor
        Label_en.Text = tut_label
        Dim pos As Integer = 112 - Label_en.Width

        grx.DrawString(tut_label, New Font("Arial", 8), New SolidBrush(Renk_yazı), pos, 22)

        grx.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        ' Same downward continuation as the other blocks: it starts at y 38, just below the output
        ' wire, so the two lines meet without a gap.
        If updown = 2 Then
            grx.DrawLine(reload_pen, 148, 38, 148, H - 1)
            grx.DrawLine(reload_pen, 149, 38, 149, H - 1)
        End If

        DtCell.Value = yeni_img

    End Sub
    ''' <summary>
    ''' Draws the DIV_SI block; apart from the title it matches the other two-input blocks,
    ''' including the "???" placeholders written back into tag_2 and tag_3.
    ''' </summary>
    Private Sub dıv_signed_ınt(ByVal DtCell As DataGridViewCell)

        Dim grx As Graphics

        Dim yeni_img As Bitmap 'yeni_img resim ismi
        Dim H As Integer = DtCell.Size.Height
        If GridStil <> 0 Then H = H - 1
        yeni_img = New Bitmap(150, H) 'görsel^in bosyutu
        grx = Graphics.FromImage(yeni_img)


        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"

        grx.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, H)) ' duvar renklendirme , arka plan renklendirmek icin satir

        If col = 0 Then
            grx.DrawLine(reload_pen, 0, 0, 0, H - 1)
            grx.DrawLine(reload_pen, 1, 0, 1, H - 1)
        End If

        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                grx.DrawRectangle(Pens.Black, 0, 0, 149, H - 1)
            End If
        End If

        grx.DrawLine(reload_pen, 0, 36, 40, 36)
        grx.DrawLine(reload_pen, 0, 37, 40, 37)
        grx.DrawLine(reload_pen, 112, 36, 149, 36)
        grx.DrawLine(reload_pen, 112, 37, 149, 37)
        grx.DrawRectangle(reload_pen, 40, 5, 71, 61)
        grx.DrawRectangle(reload_pen, 41, 6, 69, 59)

        grx.DrawString("DIV_SI", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)

        grx.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        grx.DrawString("Input 1", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        grx.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        grx.DrawString("Input 2", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        Dim tut_label As String = SymbolOrAddress(tag_3) ' etiket ismini okuyor tag metnini okuturyor
        Label_en.Text = tut_label
        ' Right-aligning keeps long and short output names ending at the same point; for example,
        ' a 50-pixel-wide name starts at x 62.
        Dim pos As Integer = 112 - Label_en.Width

        grx.DrawString(tut_label, New Font("Arial", 8), New SolidBrush(Renk_yazı), pos, 22)

        grx.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        If updown = 2 Then
            grx.DrawLine(reload_pen, 148, 38, 148, H - 1)
            grx.DrawLine(reload_pen, 149, 38, 149, H - 1)
        End If

        DtCell.Value = yeni_img

    End Sub
    ''' <summary>
    ''' Draws the LIM_SI block, which has three inputs (value, low bound, high bound in tag_1 to
    ''' tag_3) and puts its output in tag_4, so it checks and fills one more placeholder than the
    ''' arithmetic blocks.
    ''' </summary>
    Private Sub LIM_SI(ByVal DtCell As DataGridViewCell)

        Dim grx As Graphics

        Dim yeni_img As Bitmap ' yeni_img resim ismi
        Dim H As Integer = DtCell.Size.Height
        If GridStil <> 0 Then H = H - 1

        yeni_img = New Bitmap(150, H) ' görsel^in bosyutu
        grx = Graphics.FromImage(yeni_img)


        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"
        ' tag_4 is the output here, so it gets the placeholder; tag_1 is again drawn unchanged.
        If tag_4 = "" Then tag_4 = "???"
        grx.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, H)) ' duvar renklendirme , arka plan renklendirmek icin satir

        If col = 0 Then
            grx.DrawLine(reload_pen, 0, 0, 0, H - 1)
            grx.DrawLine(reload_pen, 1, 0, 1, H - 1)
        End If

        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                grx.DrawRectangle(Pens.Black, 0, 0, 149, H - 1)
            End If
        End If

        ' preview deki ciroribin carpılmsı ıcın gerekli kısmlar baslangı
        grx.DrawLine(reload_pen, 0, 36, 40, 36)
        grx.DrawLine(reload_pen, 0, 37, 40, 37)
        grx.DrawLine(reload_pen, 112, 36, 149, 36)
        grx.DrawLine(reload_pen, 112, 37, 149, 37)
        ' The box is 74 pixels tall instead of 61, reaching y 79, so the third row at y 64 fits
        ' inside; the wire heights stay at 36/37 so it still joins its neighbors.
        grx.DrawRectangle(reload_pen, 40, 5, 71, 74)
        grx.DrawRectangle(reload_pen, 41, 6, 69, 72)
        ' preview deki ciroribin carpılmsı ıcın gerekli kısmlar bitis

        grx.DrawString("LIM_SI", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)

        grx.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        grx.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        grx.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        grx.DrawString("Low", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        ' The High row continues the 13-pixel spacing: 38, 51, 64.
        grx.DrawString(SymbolOrAddress(tag_3), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
        grx.DrawString("High", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)

        ' The output name comes from tag_4, not tag_3, because tag_3 holds the high bound in this
        ' block.
        Dim tut_label As String = SymbolOrAddress(tag_4) ' etiket ismini okuyor tag metnini okuturyor

        Label_en.Text = tut_label
        Dim pos As Integer = 112 - Label_en.Width

        grx.DrawString(tut_label, New Font("Arial", 8), New SolidBrush(Renk_yazı), pos, 22)

        grx.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        If updown = 2 Then ' grid yapısındaki next stp kısmının alta cizilmesi icin
            grx.DrawLine(reload_pen, 148, 38, 148, H - 1)
            grx.DrawLine(reload_pen, 149, 38, 149, H - 1)
        End If

        DtCell.Value = yeni_img 'resmi tabloya tanındır, görselleri tabloya aktarıyor

    End Sub

    ''' <summary>
    ''' Draws the INC_SI block, which has one input (tag_1) and one output (tag_2), so only tag_2
    ''' gets the "???" placeholder.
    ''' </summary>
    Private Sub ınc_signed_ınt(ByVal DtCell As DataGridViewCell)


        Dim grx As Graphics

        Dim yeni_img As Bitmap ' yeni_img resim ismi
        Dim H As Integer = DtCell.Size.Height
        If GridStil <> 0 Then H = H - 1

        yeni_img = New Bitmap(150, H) ' görsel^in bosyutu
        grx = Graphics.FromImage(yeni_img)


        If tag_2 = "" Then tag_2 = "???"
        grx.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, H)) ' duvar renklendirme , arka plan renklendirmek icin satir

        If col = 0 Then
            grx.DrawLine(reload_pen, 0, 0, 0, H - 1)
            grx.DrawLine(reload_pen, 1, 0, 1, H - 1)
        End If

        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                grx.DrawRectangle(Pens.Black, 0, 0, 149, H - 1)
            End If
        End If

        ' preview deki ciroribin carpılmsı ıcın gerekli kısmlar baslangı
        grx.DrawLine(reload_pen, 0, 36, 40, 36)
        grx.DrawLine(reload_pen, 0, 37, 40, 37)
        grx.DrawLine(reload_pen, 112, 36, 149, 36)
        grx.DrawLine(reload_pen, 112, 37, 149, 37)
        grx.DrawRectangle(reload_pen, 40, 5, 71, 61)
        grx.DrawRectangle(reload_pen, 41, 6, 69, 59)
        ' preview deki ciroribin carpılmsı ıcın gerekli kısmlar bitis


        grx.DrawString("INC_SI", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)

        ' With a single input, the input row moves down to y 48 and the output row up to y 37, so
        ' the two rows sit on either side of the wire instead of stacking like the two-input
        ' layout.
        grx.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
        grx.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 48)

        Dim tut_label As String = SymbolOrAddress(tag_2) ' etiket ismini okuyor tag metnini okuturyor
        Label_en.Text = tut_label
        Dim pos As Integer = 112 - Label_en.Width

        ' The output is drawn at y 37, not 22, and still ends at x 112 using the same Label_en
        ' width measurement.
        grx.DrawString(tut_label, New Font("Arial", 8), New SolidBrush(Renk_yazı), pos, 37)
        grx.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 37)

        If updown = 2 Then ' grid yapısındaki next stp kısmının alta cizilmesi icin
            grx.DrawLine(reload_pen, 148, 38, 148, H - 1)
            grx.DrawLine(reload_pen, 149, 38, 149, H - 1)
        End If

        ' As in the other blocks, the finished bitmap becomes the cell's value, and the Graphics
        ' drawing is complete by this point.
        DtCell.Value = yeni_img 'resmi tabloya tanındır, görselleri tabloya aktarıyor

    End Sub

End Class
