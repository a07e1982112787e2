' Paints function-block symbols into grid cells. Each of the six methods builds a 150-pixel-wide
' bitmap showing a titled box with a doubled border, two labelled inputs and one output, then
' stores it as the given cell's Value. All six use the same layout and differ only in the title
' text. They read form state the caller must set first: tag_1, tag_2 and tag_3 for the operand
' texts, col and updown for the connecting rails, and renk_duvar for the background. They also
' write "???" back into empty tag_2 and tag_3 and overwrite Label_en.Text on every call.
Imports easy_counter

Partial Public Class AnaSayfa

    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Draws the AND_W block. The bitmap height follows the cell, so call it after the row height
    ''' is settled; the width is always 150, whatever the column width.
    ''' </summary>
    Private Sub AND_W(ByVal DtCell As Windows.Forms.DataGridViewCell)

        Dim h As Integer = DtCell.Size.Height
        ' When GridStil is true the image is one pixel shorter than the cell, so a 70-pixel cell
        ' gives a 69-pixel bitmap.
        If GridStil Then h -= 1

        Dim MyImage As New Bitmap(150, h) 'dikdörtgen
        Dim gr As Graphics = Graphics.FromImage(MyImage)
        ' The placeholder is written into the shared fields, not into locals, so it is still there
        ' after the call. tag_1 gets no such default and is drawn exactly as SymbolOrAddress
        ' returns it.
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"

        ' The fill covers the whole bitmap first, so every later stroke sits on renk_duvar.
        gr.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, h))

        ' Only in the first column, a two-pixel vertical rail at x 0 and 1 runs the full image
        ' height.
        If col = 0 Then
            gr.DrawLine(reload_pen, 0, 0, 0, h - 1)
            gr.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If

        ' The outline around the whole image appears only when exactly one grid cell is selected
        ' and renk_duvar equals the colour built by Color.FromArgb(200, 255, 255).
        If DataGridView4.SelectedCells.Count = 1 Then
            If renk_duvar = Color.FromArgb(200, 255, 255) Then gr.DrawRectangle(System.Drawing.Pens.Black, 0, 0, 149, h - 1)
        End If

        ' The input and output stubs are two-pixel lines at y 36 and 37. They run from the left
        ' edge to the box (x 0 to 40) and from the box to the right edge (x 112 to 149).
        gr.DrawLine(reload_pen, 0, 36, 40, 36)
        gr.DrawLine(reload_pen, 0, 37, 40, 37)
        gr.DrawLine(reload_pen, 112, 36, 149, 36)
        gr.DrawLine(reload_pen, 112, 37, 149, 37)
        ' Two nested rectangles make a two-pixel border. The outer one covers x 40 to 111 and y 5
        ' to 66, and the inner one x 41 to 110 and y 6 to 65. The bottom edge therefore shows only
        ' when h is at least 67.
        gr.DrawRectangle(reload_pen, 40, 5, 71, 61)
        gr.DrawRectangle(reload_pen, 41, 6, 69, 59)

        ' The title sits at the box's top left. The input operands are drawn inside the box at y
        ' 38 and 51, and their grey captions over the left stub area starting at x 0.
        gr.DrawString("AND_W", New System.Drawing.Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        gr.DrawString(SymbolOrAddress(tag_1), New System.Drawing.Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        gr.DrawString("Input 1", New System.Drawing.Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        gr.DrawString(SymbolOrAddress(tag_2), New System.Drawing.Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        gr.DrawString("Input 2", New System.Drawing.Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        ' The output text is right-aligned to x 112. Label_en receives the text only so its width
        ' can be read back, so a 30-pixel-wide label puts the text at x 82. This works only if
        ' Label_en resizes to fit its text; otherwise every output starts at the same x.
        Dim metin As String = SymbolOrAddress(tag_3)

        Label_en.Text = metin
        Dim x As Integer = 112 - Label_en.Width
        gr.DrawString(metin, New System.Drawing.Font("Arial", 8), New SolidBrush(Renk_yazı), x, 22)
        ' The "Output" caption sits just right of the box, above the output stub.
        gr.DrawString("Output", New System.Drawing.Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        ' When updown is 2, a two-pixel rail at x 148 and 149 continues from the output stub at y
        ' 38 down to the bottom of the image.
        If updown = 2 Then

            gr.DrawLine(reload_pen, 148, 38, 148, h - 1)
            gr.DrawLine(reload_pen, 149, 38, 149, h - 1)

        End If



        ' Nothing is returned; assigning the bitmap to the cell is the method's only output
        ' besides the field and label side effects.
        DtCell.Value = MyImage


    End Sub
    ''' <summary>
    ''' Repeats AND_W step for step, including the "???" write-back and the use of Label_en, with
    ''' AND_D as the title.
    ''' </summary>
    Private Sub AND_D(ByVal DtCell As Windows.Forms.DataGridViewCell)

        Dim h As Integer = DtCell.Size.Height
        If GridStil Then h -= 1

        Dim MyImage As New Bitmap(150, h) 'dikdörtgen
        Dim gr As Graphics = Graphics.FromImage(MyImage)
        ' As in AND_W, an empty tag_2 or tag_3 stays "???" for whatever reads those fields next.
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"

        gr.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, h))

        If col = 0 Then
            gr.DrawLine(reload_pen, 0, 0, 0, h - 1)
            gr.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If

        If DataGridView4.SelectedCells.Count = 1 Then
            If renk_duvar = Color.FromArgb(200, 255, 255) Then gr.DrawRectangle(System.Drawing.Pens.Black, 0, 0, 149, h - 1)
        End If

        gr.DrawLine(reload_pen, 0, 36, 40, 36)
        gr.DrawLine(reload_pen, 0, 37, 40, 37)
        gr.DrawLine(reload_pen, 112, 36, 149, 36)
        gr.DrawLine(reload_pen, 112, 37, 149, 37)
        gr.DrawRectangle(reload_pen, 40, 5, 71, 61)
        gr.DrawRectangle(reload_pen, 41, 6, 69, 59)

        gr.DrawString("AND_D", New System.Drawing.Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        gr.DrawString(SymbolOrAddress(tag_1), New System.Drawing.Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        gr.DrawString("Input 1", New System.Drawing.Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        gr.DrawString(SymbolOrAddress(tag_2), New System.Drawing.Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        gr.DrawString("Input 2", New System.Drawing.Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        Dim metin As String = SymbolOrAddress(tag_3)

        Label_en.Text = metin
        ' The right edge of the output text is fixed at x 112, and the left position depends on
        ' the label width measured just above.
        Dim x As Integer = 112 - Label_en.Width
        gr.DrawString(metin, New System.Drawing.Font("Arial", 8), New SolidBrush(Renk_yazı), x, 22)
        gr.DrawString("Output", New System.Drawing.Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        ' The downward rail at x 148 and 149 is drawn only for updown = 2; any other value leaves
        ' the right side open below the stub.
        If updown = 2 Then

            gr.DrawLine(reload_pen, 148, 38, 148, h - 1)
            gr.DrawLine(reload_pen, 149, 38, 149, h - 1)

        End If



        ' The cell's previous image is replaced, not drawn over.
        DtCell.Value = MyImage


    End Sub
    ''' <summary>
    ''' Same layout as AND_W with the title OR_B; any change to the geometry has to be copied into
    ''' all six methods to keep the blocks aligned.
    ''' </summary>
    Private Sub OR_B(ByVal DtCell As Windows.Forms.DataGridViewCell)

        Dim h As Integer = DtCell.Size.Height
        If GridStil Then h -= 1

        Dim MyImage As New Bitmap(150, h) 'dikdörtgen
        Dim gr As Graphics = Graphics.FromImage(MyImage)
        ' This call can change tag_2 and tag_3 as seen by the caller.
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"

        gr.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, h))

        If col = 0 Then
            gr.DrawLine(reload_pen, 0, 0, 0, h - 1)
            gr.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If

        If DataGridView4.SelectedCells.Count = 1 Then
            If renk_duvar = Color.FromArgb(200, 255, 255) Then gr.DrawRectangle(System.Drawing.Pens.Black, 0, 0, 149, h - 1)
        End If

        gr.DrawLine(reload_pen, 0, 36, 40, 36)
        gr.DrawLine(reload_pen, 0, 37, 40, 37)
        gr.DrawLine(reload_pen, 112, 36, 149, 36)
        gr.DrawLine(reload_pen, 112, 37, 149, 37)
        gr.DrawRectangle(reload_pen, 40, 5, 71, 61)
        gr.DrawRectangle(reload_pen, 41, 6, 69, 59)

        gr.DrawString("OR_B", New System.Drawing.Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        gr.DrawString(SymbolOrAddress(tag_1), New System.Drawing.Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        gr.DrawString("Input 1", New System.Drawing.Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        gr.DrawString(SymbolOrAddress(tag_2), New System.Drawing.Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        gr.DrawString("Input 2", New System.Drawing.Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        Dim metin As String = SymbolOrAddress(tag_3)

        Label_en.Text = metin
        ' The output text width comes from Label_en, so that label's font and sizing decide where
        ' the text lands.
        Dim x As Integer = 112 - Label_en.Width
        gr.DrawString(metin, New System.Drawing.Font("Arial", 8), New SolidBrush(Renk_yazı), x, 22)
        gr.DrawString("Output", New System.Drawing.Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        ' The rail starts at y 38, just under the output stub, so it joins the stub instead of
        ' crossing the box.
        If updown = 2 Then

            gr.DrawLine(reload_pen, 148, 38, 148, h - 1)
            gr.DrawLine(reload_pen, 149, 38, 149, h - 1)

        End If



        DtCell.Value = MyImage


    End Sub
    ''' <summary>
    ''' Same drawing as AND_W with the title OR_W.
    ''' </summary>
    Private Sub OR_W(ByVal DtCell As Windows.Forms.DataGridViewCell)

        Dim h As Integer = DtCell.Size.Height
        If GridStil Then h -= 1

        Dim MyImage As New Bitmap(150, h) 'dikdörtgen
        Dim gr As Graphics = Graphics.FromImage(MyImage)
        ' Only tag_2 and tag_3 are defaulted; an empty tag_1 is passed to SymbolOrAddress
        ' unchanged.
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"

        gr.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, h))

        If col = 0 Then
            gr.DrawLine(reload_pen, 0, 0, 0, h - 1)
            gr.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If

        If DataGridView4.SelectedCells.Count = 1 Then
            If renk_duvar = Color.FromArgb(200, 255, 255) Then gr.DrawRectangle(System.Drawing.Pens.Black, 0, 0, 149, h - 1)
        End If

        gr.DrawLine(reload_pen, 0, 36, 40, 36)
        gr.DrawLine(reload_pen, 0, 37, 40, 37)
        gr.DrawLine(reload_pen, 112, 36, 149, 36)
        gr.DrawLine(reload_pen, 112, 37, 149, 37)
        gr.DrawRectangle(reload_pen, 40, 5, 71, 61)
        gr.DrawRectangle(reload_pen, 41, 6, 69, 59)

        gr.DrawString("OR_W", New System.Drawing.Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        gr.DrawString(SymbolOrAddress(tag_1), New System.Drawing.Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        gr.DrawString("Input 1", New System.Drawing.Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        gr.DrawString(SymbolOrAddress(tag_2), New System.Drawing.Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        gr.DrawString("Input 2", New System.Drawing.Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        Dim metin As String = SymbolOrAddress(tag_3)

        Label_en.Text = metin
        ' Worked case: a 45-pixel label gives x = 67, so the text runs from 67 up to the box edge
        ' at 112.
        Dim x As Integer = 112 - Label_en.Width
        gr.DrawString(metin, New System.Drawing.Font("Arial", 8), New SolidBrush(Renk_yazı), x, 22)
        gr.DrawString("Output", New System.Drawing.Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        If updown = 2 Then

            gr.DrawLine(reload_pen, 148, 38, 148, h - 1)
            gr.DrawLine(reload_pen, 149, 38, 149, h - 1)

        End If



        ' The bitmap height matches the cell only if the row height does not change after this
        ' call.
        DtCell.Value = MyImage


    End Sub
    ''' <summary>
    ''' Same drawing as AND_W with the title OR_D.
    ''' </summary>
    Private Sub OR_D(ByVal DtCell As Windows.Forms.DataGridViewCell)

        Dim h As Integer = DtCell.Size.Height
        If GridStil Then h -= 1

        Dim MyImage As New Bitmap(150, h) 'dikdörtgen
        Dim gr As Graphics = Graphics.FromImage(MyImage)
        ' Empty operands become "???" in the shared fields before SymbolOrAddress sees them.
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"

        gr.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, h))

        If col = 0 Then
            gr.DrawLine(reload_pen, 0, 0, 0, h - 1)
            gr.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If

        If DataGridView4.SelectedCells.Count = 1 Then
            If renk_duvar = Color.FromArgb(200, 255, 255) Then gr.DrawRectangle(System.Drawing.Pens.Black, 0, 0, 149, h - 1)
        End If

        gr.DrawLine(reload_pen, 0, 36, 40, 36)
        gr.DrawLine(reload_pen, 0, 37, 40, 37)
        gr.DrawLine(reload_pen, 112, 36, 149, 36)
        gr.DrawLine(reload_pen, 112, 37, 149, 37)
        gr.DrawRectangle(reload_pen, 40, 5, 71, 61)
        gr.DrawRectangle(reload_pen, 41, 6, 69, 59)

        gr.DrawString("OR_D", New System.Drawing.Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        gr.DrawString(SymbolOrAddress(tag_1), New System.Drawing.Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        gr.DrawString("Input 1", New System.Drawing.Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        gr.DrawString(SymbolOrAddress(tag_2), New System.Drawing.Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        gr.DrawString("Input 2", New System.Drawing.Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        Dim metin As String = SymbolOrAddress(tag_3)

        Label_en.Text = metin
        ' Label_en is overwritten here, so any text shown in it is lost after each block is drawn.
        Dim x As Integer = 112 - Label_en.Width
        gr.DrawString(metin, New System.Drawing.Font("Arial", 8), New SolidBrush(Renk_yazı), x, 22)
        gr.DrawString("Output", New System.Drawing.Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        ' col and updown are read as they stand at call time, so the caller must set them for this
        ' cell before calling.
        If updown = 2 Then

            gr.DrawLine(reload_pen, 148, 38, 148, h - 1)
            gr.DrawLine(reload_pen, 149, 38, 149, h - 1)

        End If



        DtCell.Value = MyImage


    End Sub
    ''' <summary>
    ''' Same drawing as AND_W with the title XOR_B.
    ''' </summary>
    Private Sub XOR_B(ByVal DtCell As Windows.Forms.DataGridViewCell)

        Dim h As Integer = DtCell.Size.Height
        If GridStil Then h -= 1

        Dim MyImage As New Bitmap(150, h) 'dikdörtgen
        Dim gr As Graphics = Graphics.FromImage(MyImage)
        ' The same "???" write-back as the other five methods, visible to the caller afterwards.
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"

        gr.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, h))

        If col = 0 Then
            gr.DrawLine(reload_pen, 0, 0, 0, h - 1)
            gr.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If

        If DataGridView4.SelectedCells.Count = 1 Then
            If renk_duvar = Color.FromArgb(200, 255, 255) Then gr.DrawRectangle(System.Drawing.Pens.Black, 0, 0, 149, h - 1)
        End If

        gr.DrawLine(reload_pen, 0, 36, 40, 36)
        gr.DrawLine(reload_pen, 0, 37, 40, 37)
        gr.DrawLine(reload_pen, 112, 36, 149, 36)
        gr.DrawLine(reload_pen, 112, 37, 149, 37)
        gr.DrawRectangle(reload_pen, 40, 5, 71, 61)
        gr.DrawRectangle(reload_pen, 41, 6, 69, 59)

        gr.DrawString("XOR_B", New System.Drawing.Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        gr.DrawString(SymbolOrAddress(tag_1), New System.Drawing.Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        gr.DrawString("Input 1", New System.Drawing.Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        gr.DrawString(SymbolOrAddress(tag_2), New System.Drawing.Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        gr.DrawString("Input 2", New System.Drawing.Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        Dim metin As String = SymbolOrAddress(tag_3)

        Label_en.Text = metin
        ' The output text is right-aligned exactly as in the other blocks, by measuring it through
        ' Label_en.
        Dim x As Integer = 112 - Label_en.Width
        gr.DrawString(metin, New System.Drawing.Font("Arial", 8), New SolidBrush(Renk_yazı), x, 22)
        gr.DrawString("Output", New System.Drawing.Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        ' The same updown = 2 rail as the other blocks, from the output stub to the bottom edge.
        If updown = 2 Then

            gr.DrawLine(reload_pen, 148, 38, 148, h - 1)
            gr.DrawLine(reload_pen, 149, 38, 149, h - 1)

        End If



        ' The cell shows the new XOR_B image once its Value is set.
        DtCell.Value = MyImage


    End Sub

End Class
