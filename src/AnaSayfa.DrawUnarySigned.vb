' Draws seven block symbols into DataGridView cells, each a box with a title, one input operand on
' the left and one output operand on the right. Each block is rendered as a 150-pixel-wide bitmap
' and stored as the cell's Value. All seven methods follow the same sequence: size the bitmap from
' the cell, paint the background, add the optional left edge and selection outline, draw the wires
' and the double-line box, write the texts, then add the optional downward line. They read shared
' form state instead of parameters: tag_1 and tag_2 supply the operands, col and updown choose the
' optional edges, and renk_duvar, reload_pen, reload_color and Renk_yazı set the colors, so these
' must be set before each call.
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the ABS_ID block into DtCell; the cell's height sets the bitmap height, while the
    ''' width is fixed at 150 whatever the column width.
    ''' </summary>
    Private Sub ABS_ID(ByVal DtCell As DataGridViewCell)

        Dim ff As Graphics
        Dim x_end As Integer
        Dim PopPic As System.Drawing.Bitmap
        ' When GridStil is nonzero the bitmap is one pixel shorter than the cell; a 70-pixel cell
        ' gives h = 69, and every vertical line below then ends at h - 1 = 68, the last pixel row.
        Dim h As Integer = DtCell.Size.Height
        Dim IB_end As String

        If GridStil <> 0 Then
            h = h - 1
        End If

        PopPic = New System.Drawing.Bitmap(150, h)
        ff = Graphics.FromImage(PopPic)

        ' An empty output operand is replaced by "???" in the shared field itself, so the
        ' placeholder stays in tag_2 after this method returns.
        If tag_2 = "" Then
            tag_2 = "???"
        End If

        ff.FillRectangle(New System.Drawing.SolidBrush(CType(renk_duvar, Color)), New Rectangle(0, 0, 150, h))


        ' When col is 0, a two-pixel line at x = 0 and 1 runs the full height, marking the block's
        ' left edge.
        If col = 0 Then
            ff.DrawLine(reload_pen, 0, 0, 0, h - 1)
            ff.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If


        ' The black outline appears only when exactly one grid cell is selected and the background
        ' is exactly 200, 255, 255; the rectangle 0, 0, 149, h - 1 traces the outermost pixels of
        ' the bitmap.
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                ff.DrawRectangle(System.Drawing.Pens.Black, 0, 0, 149, h - 1)
            End If
        End If

        ' Input and output wires are two pixels thick at y = 36 and 37, running from the left edge
        ' to the box at x = 40 and from x = 112 to the right edge at 149.
        ff.DrawLine(reload_pen, 0, 36, 40, 36)
        ff.DrawLine(reload_pen, 0, 37, 40, 37)
        ff.DrawLine(reload_pen, 112, 36, 149, 36)
        ff.DrawLine(reload_pen, 112, 37, 149, 37)


        ' The rectangles nest one pixel apart: the outer spans x 40 to 111 and y 5 to 66, the
        ' inner x 41 to 110 and y 6 to 65, giving a two-pixel border that meets both wires.
        ff.DrawRectangle(reload_pen, 40, 5, 71, 61)
        ff.DrawRectangle(reload_pen, 41, 6, 69, 59)

        ff.DrawString("ABS_ID", New Font("Arial", 10), New System.Drawing.SolidBrush(CType(reload_color, Color)), 43, 6)
        ' The input operand is written inside the box's lower part at y = 48, with a grey "Input"
        ' caption at the far left, below the wire.
        ff.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 08), New System.Drawing.SolidBrush(CType(Renk_yazı, Color)), 41, 48)
        ff.DrawString("Input", New Font("Arial", 8), New System.Drawing.SolidBrush(Color.Gray), 00, 48)

        ' Label_en serves only as a ruler: once it holds the operand text, its Width is subtracted
        ' from 112 so the text ends at the box's right edge. A width of 30 gives x_end = 82, so
        ' the text spans 82 to 112, just under the output wire. A width above 112 gives a negative
        ' x, and the start of the text falls outside the bitmap.
        IB_end = SymbolOrAddress(tag_2)
        Label_en.Text = IB_end
        x_end = 112 - Label_en.Width
        ff.DrawString(IB_end, New Font("Arial", 8), New System.Drawing.SolidBrush(CType(Renk_yazı, Color)), x_end, 37)
        ' The grey "Output" caption starts at x = 111, right of the box and under the output wire.
        ff.DrawString("Output", New Font("Arial", 8), New System.Drawing.SolidBrush(Color.Gray), 111, 37)


        ' When updown is 2, a two-pixel line at x = 148 and 149 runs from y = 38, just below the
        ' horizontal wire, down to the bitmap's bottom row.
        If updown = 2 Then
            ff.DrawLine(reload_pen, 148, 38, 148, h - 1)
            ff.DrawLine(reload_pen, 149, 38, 149, h - 1)
        End If

        ' Assigning the bitmap replaces whatever the cell held; this method keeps no other
        ' reference to it.
        DtCell.Value = PopPic
    End Sub

    ''' <summary>
    ''' Draws the NEG_IW block; apart from the title, its output matches ABS_ID's for the same
    ''' shared state.
    ''' </summary>
    Private Sub NEG_IW(ByVal DtCell As DataGridViewCell)

        Dim ff As Graphics
        Dim x_end As Integer
        Dim PopPic As System.Drawing.Bitmap
        Dim h As Integer = DtCell.Size.Height
        Dim IB_end As String

        If GridStil <> 0 Then
            h = h - 1
        End If

        PopPic = New System.Drawing.Bitmap(150, h)
        ff = Graphics.FromImage(PopPic)

        ' Because this writes back to tag_2, an empty operand leaves "???" for whichever of these
        ' methods runs next.
        If tag_2 = "" Then
            tag_2 = "???"
        End If

        ff.FillRectangle(New System.Drawing.SolidBrush(CType(renk_duvar, Color)), New Rectangle(0, 0, 150, h))


        If col = 0 Then
            ff.DrawLine(reload_pen, 0, 0, 0, h - 1)
            ff.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If


        ' The selection test reads DataGridView4 directly, even when DtCell belongs to it, so the
        ' outline depends on the grid's current selection and not on DtCell alone.
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                ff.DrawRectangle(System.Drawing.Pens.Black, 0, 0, 149, h - 1)
            End If
        End If

        ff.DrawLine(reload_pen, 0, 36, 40, 36)
        ff.DrawLine(reload_pen, 0, 37, 40, 37)
        ff.DrawLine(reload_pen, 112, 36, 149, 36)
        ff.DrawLine(reload_pen, 112, 37, 149, 37)


        ff.DrawRectangle(reload_pen, 40, 5, 71, 61)
        ff.DrawRectangle(reload_pen, 41, 6, 69, 59)

        ff.DrawString("NEG_IW", New Font("Arial", 10), New System.Drawing.SolidBrush(CType(reload_color, Color)), 43, 6)
        ff.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 08), New System.Drawing.SolidBrush(CType(Renk_yazı, Color)), 41, 48)
        ff.DrawString("Input", New Font("Arial", 8), New System.Drawing.SolidBrush(Color.Gray), 00, 48)

        ' The output operand is first passed through SymbolOrAddress, and that converted text, not
        ' the raw tag_2, is what gets measured and drawn.
        IB_end = SymbolOrAddress(tag_2)
        Label_en.Text = IB_end
        x_end = 112 - Label_en.Width
        ff.DrawString(IB_end, New Font("Arial", 8), New System.Drawing.SolidBrush(CType(Renk_yazı, Color)), x_end, 37)
        ff.DrawString("Output", New Font("Arial", 8), New System.Drawing.SolidBrush(Color.Gray), 111, 37)


        ' The downward line starts at y = 38, directly below the two wire rows at 36 and 37, so
        ' the two strokes join without a gap.
        If updown = 2 Then
            ff.DrawLine(reload_pen, 148, 38, 148, h - 1)
            ff.DrawLine(reload_pen, 149, 38, 149, h - 1)
        End If

        DtCell.Value = PopPic
    End Sub

    ''' <summary>
    ''' Draws the NEG_ID block with the shared layout; only the title string differs.
    ''' </summary>
    Private Sub NEG_ID(ByVal DtCell As DataGridViewCell)

        Dim ff As Graphics
        Dim x_end As Integer
        Dim PopPic As System.Drawing.Bitmap
        Dim h As Integer = DtCell.Size.Height
        Dim IB_end As String

        If GridStil <> 0 Then
            h = h - 1
        End If

        PopPic = New System.Drawing.Bitmap(150, h)
        ff = Graphics.FromImage(PopPic)

        ' The placeholder check covers only tag_2; an empty tag_1 is passed to SymbolOrAddress
        ' unchanged.
        If tag_2 = "" Then
            tag_2 = "???"
        End If

        ff.FillRectangle(New System.Drawing.SolidBrush(CType(renk_duvar, Color)), New Rectangle(0, 0, 150, h))


        If col = 0 Then
            ff.DrawLine(reload_pen, 0, 0, 0, h - 1)
            ff.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If


        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                ff.DrawRectangle(System.Drawing.Pens.Black, 0, 0, 149, h - 1)
            End If
        End If

        ff.DrawLine(reload_pen, 0, 36, 40, 36)
        ff.DrawLine(reload_pen, 0, 37, 40, 37)
        ff.DrawLine(reload_pen, 112, 36, 149, 36)
        ff.DrawLine(reload_pen, 112, 37, 149, 37)


        ff.DrawRectangle(reload_pen, 40, 5, 71, 61)
        ff.DrawRectangle(reload_pen, 41, 6, 69, 59)

        ' The title is drawn in reload_color at Arial 10 from (43, 6), two pixels inside the inner
        ' border; every title in this file is six characters.
        ff.DrawString("NEG_ID", New Font("Arial", 10), New System.Drawing.SolidBrush(CType(reload_color, Color)), 43, 6)
        ff.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 08), New System.Drawing.SolidBrush(CType(Renk_yazı, Color)), 41, 48)
        ff.DrawString("Input", New Font("Arial", 8), New System.Drawing.SolidBrush(Color.Gray), 00, 48)

        IB_end = SymbolOrAddress(tag_2)
        Label_en.Text = IB_end
        x_end = 112 - Label_en.Width
        ff.DrawString(IB_end, New Font("Arial", 8), New System.Drawing.SolidBrush(CType(Renk_yazı, Color)), x_end, 37)
        ff.DrawString("Output", New Font("Arial", 8), New System.Drawing.SolidBrush(Color.Gray), 111, 37)


        If updown = 2 Then
            ff.DrawLine(reload_pen, 148, 38, 148, h - 1)
            ff.DrawLine(reload_pen, 149, 38, 149, h - 1)
        End If

        DtCell.Value = PopPic
    End Sub

    ''' <summary>
    ''' Draws the block titled DEC_SI, so the drawn title does not match this method's name.
    ''' </summary>
    Private Sub dec_signed_ınt(ByVal DtCell As DataGridViewCell)

        Dim ff As Graphics
        Dim x_end As Integer
        Dim PopPic As System.Drawing.Bitmap
        Dim h As Integer = DtCell.Size.Height
        Dim IB_end As String

        If GridStil <> 0 Then
            h = h - 1
        End If

        PopPic = New System.Drawing.Bitmap(150, h)
        ff = Graphics.FromImage(PopPic)

        If tag_2 = "" Then
            tag_2 = "???"
        End If

        ' The background fill covers the whole 150 by h bitmap, so every later stroke lands on
        ' renk_duvar, and the selection test below compares against that same value.
        ff.FillRectangle(New System.Drawing.SolidBrush(CType(renk_duvar, Color)), New Rectangle(0, 0, 150, h))


        If col = 0 Then
            ff.DrawLine(reload_pen, 0, 0, 0, h - 1)
            ff.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If


        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                ff.DrawRectangle(System.Drawing.Pens.Black, 0, 0, 149, h - 1)
            End If
        End If

        ff.DrawLine(reload_pen, 0, 36, 40, 36)
        ff.DrawLine(reload_pen, 0, 37, 40, 37)
        ff.DrawLine(reload_pen, 112, 36, 149, 36)
        ff.DrawLine(reload_pen, 112, 37, 149, 37)


        ff.DrawRectangle(reload_pen, 40, 5, 71, 61)
        ff.DrawRectangle(reload_pen, 41, 6, 69, 59)

        ff.DrawString("DEC_SI", New Font("Arial", 10), New System.Drawing.SolidBrush(CType(reload_color, Color)), 43, 6)
        ff.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 08), New System.Drawing.SolidBrush(CType(Renk_yazı, Color)), 41, 48)
        ff.DrawString("Input", New Font("Arial", 8), New System.Drawing.SolidBrush(Color.Gray), 00, 48)

        IB_end = SymbolOrAddress(tag_2)
        Label_en.Text = IB_end
        ' As in the other methods, x_end depends on Label_en's width after its text changes, so
        ' the label must size itself to its text for the right alignment to hold.
        x_end = 112 - Label_en.Width
        ff.DrawString(IB_end, New Font("Arial", 8), New System.Drawing.SolidBrush(CType(Renk_yazı, Color)), x_end, 37)
        ff.DrawString("Output", New Font("Arial", 8), New System.Drawing.SolidBrush(Color.Gray), 111, 37)


        If updown = 2 Then
            ff.DrawLine(reload_pen, 148, 38, 148, h - 1)
            ff.DrawLine(reload_pen, 149, 38, 149, h - 1)
        End If

        DtCell.Value = PopPic
    End Sub

    ''' <summary>
    ''' Draws the NEG_IB block using the same geometry and shared fields as the others.
    ''' </summary>
    Private Sub NEG_IB(ByVal DtCell As DataGridViewCell)

        Dim ff As Graphics
        Dim x_end As Integer
        Dim PopPic As System.Drawing.Bitmap
        Dim h As Integer = DtCell.Size.Height
        Dim IB_end As String

        If GridStil <> 0 Then
            h = h - 1
        End If

        PopPic = New System.Drawing.Bitmap(150, h)
        ff = Graphics.FromImage(PopPic)

        If tag_2 = "" Then
            tag_2 = "???"
        End If

        ff.FillRectangle(New System.Drawing.SolidBrush(CType(renk_duvar, Color)), New Rectangle(0, 0, 150, h))


        ' The left edge is drawn before the wires, so the input wire's first pixels at y = 36 and
        ' 37 overlap it in the same pen.
        If col = 0 Then
            ff.DrawLine(reload_pen, 0, 0, 0, h - 1)
            ff.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If


        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                ff.DrawRectangle(System.Drawing.Pens.Black, 0, 0, 149, h - 1)
            End If
        End If

        ff.DrawLine(reload_pen, 0, 36, 40, 36)
        ff.DrawLine(reload_pen, 0, 37, 40, 37)
        ff.DrawLine(reload_pen, 112, 36, 149, 36)
        ff.DrawLine(reload_pen, 112, 37, 149, 37)


        ff.DrawRectangle(reload_pen, 40, 5, 71, 61)
        ff.DrawRectangle(reload_pen, 41, 6, 69, 59)

        ff.DrawString("NEG_IB", New Font("Arial", 10), New System.Drawing.SolidBrush(CType(reload_color, Color)), 43, 6)
        ff.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 08), New System.Drawing.SolidBrush(CType(Renk_yazı, Color)), 41, 48)
        ff.DrawString("Input", New Font("Arial", 8), New System.Drawing.SolidBrush(Color.Gray), 00, 48)

        IB_end = SymbolOrAddress(tag_2)
        Label_en.Text = IB_end
        x_end = 112 - Label_en.Width
        ' The output operand sits at y = 37, one pixel below the top wire row, so its top overlaps
        ' the lower wire row in the text color.
        ff.DrawString(IB_end, New Font("Arial", 8), New System.Drawing.SolidBrush(CType(Renk_yazı, Color)), x_end, 37)
        ff.DrawString("Output", New Font("Arial", 8), New System.Drawing.SolidBrush(Color.Gray), 111, 37)


        If updown = 2 Then
            ff.DrawLine(reload_pen, 148, 38, 148, h - 1)
            ff.DrawLine(reload_pen, 149, 38, 149, h - 1)
        End If

        DtCell.Value = PopPic
    End Sub

    ''' <summary>
    ''' Draws the ABS_IB block; its output depends only on DtCell's height and the shared fields
    ''' read at call time.
    ''' </summary>
    Private Sub ABS_IB(ByVal DtCell As DataGridViewCell)

        Dim ff As Graphics
        Dim x_end As Integer
        Dim PopPic As System.Drawing.Bitmap
        Dim h As Integer = DtCell.Size.Height
        Dim IB_end As String

        If GridStil <> 0 Then
            h = h - 1
        End If

        PopPic = New System.Drawing.Bitmap(150, h)
        ff = Graphics.FromImage(PopPic)

        If tag_2 = "" Then
            tag_2 = "???"
        End If

        ff.FillRectangle(New System.Drawing.SolidBrush(CType(renk_duvar, Color)), New Rectangle(0, 0, 150, h))


        ' The col and updown checks are independent, so a block can have the left edge, the
        ' downward line, both or neither.
        If col = 0 Then
            ff.DrawLine(reload_pen, 0, 0, 0, h - 1)
            ff.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If


        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                ff.DrawRectangle(System.Drawing.Pens.Black, 0, 0, 149, h - 1)
            End If
        End If

        ff.DrawLine(reload_pen, 0, 36, 40, 36)
        ff.DrawLine(reload_pen, 0, 37, 40, 37)
        ff.DrawLine(reload_pen, 112, 36, 149, 36)
        ff.DrawLine(reload_pen, 112, 37, 149, 37)


        ff.DrawRectangle(reload_pen, 40, 5, 71, 61)
        ff.DrawRectangle(reload_pen, 41, 6, 69, 59)

        ff.DrawString("ABS_IB", New Font("Arial", 10), New System.Drawing.SolidBrush(CType(reload_color, Color)), 43, 6)
        ff.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 08), New System.Drawing.SolidBrush(CType(Renk_yazı, Color)), 41, 48)
        ff.DrawString("Input", New Font("Arial", 8), New System.Drawing.SolidBrush(Color.Gray), 00, 48)

        IB_end = SymbolOrAddress(tag_2)
        Label_en.Text = IB_end
        x_end = 112 - Label_en.Width
        ff.DrawString(IB_end, New Font("Arial", 8), New System.Drawing.SolidBrush(CType(Renk_yazı, Color)), x_end, 37)
        ff.DrawString("Output", New Font("Arial", 8), New System.Drawing.SolidBrush(Color.Gray), 111, 37)


        If updown = 2 Then
            ff.DrawLine(reload_pen, 148, 38, 148, h - 1)
            ff.DrawLine(reload_pen, 149, 38, 149, h - 1)
        End If

        DtCell.Value = PopPic
    End Sub

    ''' <summary>
    ''' Draws the ABS_IW block; changing the shared layout means editing each of the seven methods
    ''' in step, since they repeat it line for line.
    ''' </summary>
    Private Sub ABS_IW(ByVal DtCell As DataGridViewCell)

        Dim ff As Graphics
        Dim x_end As Integer
        Dim PopPic As System.Drawing.Bitmap
        Dim h As Integer = DtCell.Size.Height
        Dim IB_end As String

        If GridStil <> 0 Then
            h = h - 1
        End If

        PopPic = New System.Drawing.Bitmap(150, h)
        ff = Graphics.FromImage(PopPic)

        If tag_2 = "" Then
            tag_2 = "???"
        End If

        ff.FillRectangle(New System.Drawing.SolidBrush(CType(renk_duvar, Color)), New Rectangle(0, 0, 150, h))


        If col = 0 Then
            ff.DrawLine(reload_pen, 0, 0, 0, h - 1)
            ff.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If


        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                ff.DrawRectangle(System.Drawing.Pens.Black, 0, 0, 149, h - 1)
            End If
        End If

        ff.DrawLine(reload_pen, 0, 36, 40, 36)
        ff.DrawLine(reload_pen, 0, 37, 40, 37)
        ff.DrawLine(reload_pen, 112, 36, 149, 36)
        ff.DrawLine(reload_pen, 112, 37, 149, 37)


        ff.DrawRectangle(reload_pen, 40, 5, 71, 61)
        ff.DrawRectangle(reload_pen, 41, 6, 69, 59)

        ' Only this title string sets ABS_IW apart from the six other drawings.
        ff.DrawString("ABS_IW", New Font("Arial", 10), New System.Drawing.SolidBrush(CType(reload_color, Color)), 43, 6)
        ff.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 08), New System.Drawing.SolidBrush(CType(Renk_yazı, Color)), 41, 48)
        ff.DrawString("Input", New Font("Arial", 8), New System.Drawing.SolidBrush(Color.Gray), 00, 48)

        IB_end = SymbolOrAddress(tag_2)
        Label_en.Text = IB_end
        x_end = 112 - Label_en.Width
        ff.DrawString(IB_end, New Font("Arial", 8), New System.Drawing.SolidBrush(CType(Renk_yazı, Color)), x_end, 37)
        ff.DrawString("Output", New Font("Arial", 8), New System.Drawing.SolidBrush(Color.Gray), 111, 37)


        If updown = 2 Then
            ff.DrawLine(reload_pen, 148, 38, 148, h - 1)
            ff.DrawLine(reload_pen, 149, 38, 149, h - 1)
        End If

        ' The cell's previous Value, whether an earlier bitmap or anything else, is replaced here
        ' without being disposed.
        DtCell.Value = PopPic
    End Sub

End Class
