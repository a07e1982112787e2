' Draws the cell images for a group of numeric function blocks. Each block is rendered into a
' 150-pixel-wide bitmap, which becomes the value of the given DataGridViewCell. Every method reads
' shared form state: the operand texts in the tag_ fields, the background colour renk_duvar, the
' line pen and text colours, the column index col, the updown flag and GridStil. It then draws a
' fixed layout of wires, a double-lined box, a title and labels. Operand texts pass through
' SymbolOrAddress before they are drawn, and right-aligned output text is measured through the
' Label_en control. LIM_F has three inputs and draws its output above the wire; the other six
' methods share one single-input layout with the output drawn on the wire row.
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds the three-input block. A taller box holds the Input, Low and High rows at y 38, 51
    ''' and 64, and the output text (tag_4) sits right-aligned above the right wire at y 22. The tag
    ''' fields must already hold the current cell's operands when this is called. tag_1 is drawn as
    ''' given, while an empty tag_2, tag_3 or tag_4 is replaced with "???".
    ''' </summary>
    Private Sub LIM_F(ByVal DtCell As DataGridViewCell)
        '=================================================================
        '=================================================================
        Dim h As Integer = DtCell.Size.Height
        ' When GridStil is nonzero the bitmap is one pixel shorter than the cell, so an 80-pixel
        ' cell yields a 79-pixel bitmap. The resulting height must stay positive, because Bitmap
        ' rejects a zero or negative size.
        If GridStil <> 0 Then
            h -= 1
        End If


        Dim h1 As Integer
        Dim gfs As String
        ' The width is fixed at 150 pixels whatever the cell width is, and every x coordinate
        ' below, up to 149, assumes it.
        Dim w As Integer = 150
        Dim bmp As New Bitmap(w, h)
        Dim gm As Graphics = Graphics.FromImage(bmp)
        '=================================================================


        '=================================================================
        If tag_2 = "" Then tag_2 = "???"
        ' The placeholders are written back into the shared fields themselves, so these tags still
        ' hold "???" after this call and in anything that reads them later.
        If tag_3 = "" Then tag_3 = "???"
        If tag_4 = "" Then tag_4 = "???"
        '=================================================================
        gm.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, w, h))
        '=================================================================
        If col = 0 Then 'Extreme left cell, draw also Start Line
            ' Two one-pixel lines at x 0 and 1 form a 2-pixel rail over the full height; h - 1 is
            ' the last pixel row of the bitmap.
            gm.DrawLine(reload_pen, 0, 0, 0, h - 1)
            gm.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If
        ' The black frame is drawn only when exactly one cell is selected and the background
        ' equals Color.FromArgb(200, 255, 255). Using w - 1 and h - 1 puts its right and bottom
        ' edges on the last pixel column and row.
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                gm.DrawRectangle(Pens.Black, 0, 0, w - 1, h - 1)
            End If
        End If
        ' The wire is two pixel rows, y 36 and 37. It runs from the left edge to x 40, where the
        ' box starts, and resumes at x 112, just past the box's right edge at 111, out to x 149.
        gm.DrawLine(reload_pen, 0, 36, 40, 36)
        gm.DrawLine(reload_pen, 0, 37, 40, 37)
        gm.DrawLine(reload_pen, 112, 36, 149, 36)

        gm.DrawLine(reload_pen, 112, 37, 149, 37)
        ' The outer rectangle covers x 40–111 and y 5–79, and the inner one is inset by one pixel
        ' to make a 2-pixel frame. The bottom edge is visible only when the bitmap is at least 80
        ' pixels high.
        gm.DrawRectangle(reload_pen, 40, 5, 71, 74)
        gm.DrawRectangle(reload_pen, 41, 6, 69, 72)

        ' The block title is drawn in reload_color just inside the frame's top-left corner.
        gm.DrawString("LIM_F", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        '=================================name=================================
        gm.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        gm.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        '=================================description==========================
        gm.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)

        gm.DrawString("Low", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        '=================================description==========================
        gm.DrawString(SymbolOrAddress(tag_3), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)

        gm.DrawString("High", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)

        '=================================================================

        gfs = SymbolOrAddress(tag_4)
        ' Label_en acts as a ruler: the output text is assigned first and its width is read
        ' afterwards, so the order of these two lines matters. The string is then drawn ending at
        ' x 112, the box's right edge. For example, a width of 40 gives a start x of 112 - 40 =
        ' 72. A width above 112 gives a negative x, and the text begins off the left edge.
        Label_en.Text = gfs
        h1 = 112 - Label_en.Width
        gm.DrawString(gfs, New Font("Arial", 8), New SolidBrush(Renk_yazı), h1, 22)
        ' The Output caption starts at x 111, over the outgoing wire and outside the box.
        gm.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)
        '=================================================================
        If updown = 2 Then
            ' When updown is 2, a 2-pixel rail runs down the last two columns (x 148–149) from y
            ' 38, just below the wire, to the bottom row.
            gm.DrawLine(reload_pen, 148, 38, 148, h - 1)
            gm.DrawLine(reload_pen, 149, 38, 149, h - 1)
        End If
        '=================================================================
        DtCell.Value = bmp

    End Sub
    ''' <summary>
    ''' Single-input layout, identical in ABS_F, SQRT, SIN, ASIN and TAN apart from the title text.
    ''' One input row sits below the wire, and the output, taken from tag_2, is right-aligned on the
    ''' wire row. Only tag_2 is defaulted to "???"; tag_1 is drawn as given.
    ''' </summary>
    Private Sub NEG_F(ByVal DtCell As DataGridViewCell)
        '=================================================================
        '=================================================================
        Dim h As Integer = DtCell.Size.Height
        ' Same height rule as LIM_F: one pixel less than the cell when GridStil is nonzero.
        If GridStil <> 0 Then
            h -= 1
        End If


        Dim h1 As Integer
        Dim gfs As String
        Dim w As Integer = 150
        Dim bmp As New Bitmap(w, h)
        Dim gm As Graphics = Graphics.FromImage(bmp)
        '=================================================================


        '=================================================================
        If tag_2 = "" Then tag_2 = "???"
        '=================================================================
        gm.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, w, h))
        '=================================================================
        If col = 0 Then 'Extreme left cell, draw also Start Line
            gm.DrawLine(reload_pen, 0, 0, 0, h - 1)
            gm.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                gm.DrawRectangle(Pens.Black, 0, 0, w - 1, h - 1)
            End If
        End If
        ' The wire positions match LIM_F, so wires of neighbouring blocks of either kind meet at y
        ' 36–37.
        gm.DrawLine(reload_pen, 0, 36, 40, 36)
        gm.DrawLine(reload_pen, 0, 37, 40, 37)
        gm.DrawLine(reload_pen, 112, 36, 149, 36)

        gm.DrawLine(reload_pen, 112, 37, 149, 37)
        ' The frame is shorter than LIM_F's, spanning y 5–66 outside and y 6–65 inside, which
        ' leaves room for one operand row. Its bottom edge shows only when the bitmap is at least
        ' 67 pixels high.
        gm.DrawRectangle(reload_pen, 40, 5, 71, 61)
        gm.DrawRectangle(reload_pen, 41, 6, 69, 59)

        gm.DrawString("NEG_F", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        '=================================name=================================
        gm.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
        gm.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 48)
        '=================================description==========================
        gfs = SymbolOrAddress(tag_2)
        ' Same measuring step as LIM_F. Here the output text's top is at y 37, the wire's lower
        ' pixel row, instead of above the wire. Its right end is still pinned to x 112.
        Label_en.Text = gfs
        h1 = 112 - Label_en.Width
        gm.DrawString(gfs, New Font("Arial", 8), New SolidBrush(Renk_yazı), h1, 37)

        '=================================================================

        gm.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 37)
        '=================================================================
        If updown = 2 Then
            gm.DrawLine(reload_pen, 148, 38, 148, h - 1)
            gm.DrawLine(reload_pen, 149, 38, 149, h - 1)
        End If
        '=================================================================
        DtCell.Value = bmp
    End Sub
    ''' <summary>
    ''' Draws the same block as NEG_F with the title ABS_F. A layout change made in one of these
    ''' copies has to be repeated in all of them to keep the blocks aligned in the grid.
    ''' </summary>
    Private Sub ABS_F(ByVal DtCell As DataGridViewCell)
        '=================================================================
        '=================================================================
        Dim h As Integer = DtCell.Size.Height
        ' The bitmap height follows the cell height, less one pixel when GridStil is nonzero.
        If GridStil <> 0 Then
            h -= 1
        End If


        Dim h1 As Integer
        Dim gfs As String
        Dim w As Integer = 150
        Dim bmp As New Bitmap(w, h)
        Dim gm As Graphics = Graphics.FromImage(bmp)
        '=================================================================


        '=================================================================
        If tag_2 = "" Then tag_2 = "???"
        '=================================================================
        gm.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, w, h))
        '=================================================================
        If col = 0 Then 'Extreme left cell, draw also Start Line
            gm.DrawLine(reload_pen, 0, 0, 0, h - 1)
            gm.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If
        ' The selection frame appears only for a single selected cell whose background is exactly
        ' (200, 255, 255).
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                gm.DrawRectangle(Pens.Black, 0, 0, w - 1, h - 1)
            End If
        End If
        gm.DrawLine(reload_pen, 0, 36, 40, 36)
        gm.DrawLine(reload_pen, 0, 37, 40, 37)
        gm.DrawLine(reload_pen, 112, 36, 149, 36)

        gm.DrawLine(reload_pen, 112, 37, 149, 37)
        ' The frame spans x 40–111 and y 5–66, the same size as in NEG_F.
        gm.DrawRectangle(reload_pen, 40, 5, 71, 61)
        gm.DrawRectangle(reload_pen, 41, 6, 69, 59)

        gm.DrawString("ABS_F", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        '=================================name=================================
        gm.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
        gm.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 48)
        '=================================description==========================
        gfs = SymbolOrAddress(tag_2)
        Label_en.Text = gfs
        ' The output is right-aligned to x 112 from Label_en's width. For example, a measured
        ' width of 30 starts the text at x 82.
        h1 = 112 - Label_en.Width
        gm.DrawString(gfs, New Font("Arial", 8), New SolidBrush(Renk_yazı), h1, 37)

        '=================================================================

        gm.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 37)
        '=================================================================
        If updown = 2 Then
            ' The right-hand rail continues from the wire row to the bottom only when updown is 2.
            gm.DrawLine(reload_pen, 148, 38, 148, h - 1)
            gm.DrawLine(reload_pen, 149, 38, 149, h - 1)
        End If
        '=================================================================
        DtCell.Value = bmp
    End Sub
    ''' <summary>
    ''' Draws the single-input block titled SQRT, using the same layout and tag handling as NEG_F.
    ''' </summary>
    Private Sub SQRT(ByVal DtCell As DataGridViewCell)
        '=================================================================
        '=================================================================
        Dim h As Integer = DtCell.Size.Height
        ' One pixel is removed from the cell height when GridStil is nonzero; the result must stay
        ' above zero for the Bitmap.
        If GridStil <> 0 Then
            h -= 1
        End If


        Dim h1 As Integer
        Dim gfs As String
        Dim w As Integer = 150
        ' The bitmap is 150 by h, and all drawing below is clipped to it, so a short cell cuts off
        ' the lower part of the frame.
        Dim bmp As New Bitmap(w, h)
        Dim gm As Graphics = Graphics.FromImage(bmp)
        '=================================================================


        '=================================================================
        If tag_2 = "" Then tag_2 = "???"
        '=================================================================
        gm.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, w, h))
        '=================================================================
        If col = 0 Then 'Extreme left cell, draw also Start Line
            gm.DrawLine(reload_pen, 0, 0, 0, h - 1)
            gm.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                gm.DrawRectangle(Pens.Black, 0, 0, w - 1, h - 1)
            End If
        End If
        gm.DrawLine(reload_pen, 0, 36, 40, 36)
        gm.DrawLine(reload_pen, 0, 37, 40, 37)
        gm.DrawLine(reload_pen, 112, 36, 149, 36)

        gm.DrawLine(reload_pen, 112, 37, 149, 37)
        gm.DrawRectangle(reload_pen, 40, 5, 71, 61)
        ' The inner rectangle is offset by one pixel on each side to thicken the frame to 2
        ' pixels.
        gm.DrawRectangle(reload_pen, 41, 6, 69, 59)

        gm.DrawString("SQRT", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        '=================================name=================================
        gm.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
        gm.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 48)
        '=================================description==========================
        gfs = SymbolOrAddress(tag_2)
        Label_en.Text = gfs
        h1 = 112 - Label_en.Width
        ' The output text ends at x 112 because its start is 112 minus the width Label_en reports
        ' for the text.
        gm.DrawString(gfs, New Font("Arial", 8), New SolidBrush(Renk_yazı), h1, 37)

        '=================================================================

        gm.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 37)
        '=================================================================
        If updown = 2 Then
            ' The rail uses the bitmap's last two columns, 148 and 149, so it lines up with the
            ' wire's right end at x 149.
            gm.DrawLine(reload_pen, 148, 38, 148, h - 1)
            gm.DrawLine(reload_pen, 149, 38, 149, h - 1)
        End If
        '=================================================================
        DtCell.Value = bmp

    End Sub
    ''' <summary>
    ''' Draws the single-input block titled SIN, with the same layout as NEG_F.
    ''' </summary>
    Private Sub SIN(ByVal DtCell As DataGridViewCell)
        '=================================================================
        '=================================================================
        Dim h As Integer = DtCell.Size.Height
        ' Height is taken from the cell and reduced by one when GridStil is nonzero.
        If GridStil <> 0 Then
            h -= 1
        End If


        Dim h1 As Integer
        Dim gfs As String
        Dim w As Integer = 150
        ' A new bitmap is created on every call and assigned to the cell value, replacing the
        ' previous image.
        Dim bmp As New Bitmap(w, h)
        Dim gm As Graphics = Graphics.FromImage(bmp)
        '=================================================================


        '=================================================================
        If tag_2 = "" Then tag_2 = "???"
        '=================================================================
        gm.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, w, h))
        '=================================================================
        If col = 0 Then 'Extreme left cell, draw also Start Line
            gm.DrawLine(reload_pen, 0, 0, 0, h - 1)
            gm.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                gm.DrawRectangle(Pens.Black, 0, 0, w - 1, h - 1)
            End If
        End If
        gm.DrawLine(reload_pen, 0, 36, 40, 36)
        gm.DrawLine(reload_pen, 0, 37, 40, 37)
        ' The right wire segment starts at x 112, one pixel past the frame's outer edge at 111.
        gm.DrawLine(reload_pen, 112, 36, 149, 36)

        gm.DrawLine(reload_pen, 112, 37, 149, 37)
        gm.DrawRectangle(reload_pen, 40, 5, 71, 61)
        gm.DrawRectangle(reload_pen, 41, 6, 69, 59)

        gm.DrawString("SIN", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        '=================================name=================================
        gm.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
        gm.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 48)
        '=================================description==========================
        gfs = SymbolOrAddress(tag_2)
        Label_en.Text = gfs
        ' Label_en's text must be set before its width is read, otherwise the previous block's
        ' output text would determine the position.
        h1 = 112 - Label_en.Width
        gm.DrawString(gfs, New Font("Arial", 8), New SolidBrush(Renk_yazı), h1, 37)

        '=================================================================

        gm.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 37)
        '=================================================================
        If updown = 2 Then
            ' Only an updown value of exactly 2 adds the descending rail; any other value leaves
            ' the right edge open below the wire.
            gm.DrawLine(reload_pen, 148, 38, 148, h - 1)
            gm.DrawLine(reload_pen, 149, 38, 149, h - 1)
        End If
        '=================================================================
        DtCell.Value = bmp
    End Sub
    ''' <summary>
    ''' Draws the single-input block titled ASIN, with the same layout as NEG_F.
    ''' </summary>
    Private Sub ASIN(ByVal DtCell As DataGridViewCell)
        '=================================================================
        '=================================================================
        Dim h As Integer = DtCell.Size.Height
        ' The GridStil adjustment keeps the bitmap one pixel shorter than the cell whenever it is
        ' nonzero.
        If GridStil <> 0 Then
            h -= 1
        End If


        Dim h1 As Integer
        Dim gfs As String
        Dim w As Integer = 150
        Dim bmp As New Bitmap(w, h)
        Dim gm As Graphics = Graphics.FromImage(bmp)
        '=================================================================


        '=================================================================
        If tag_2 = "" Then tag_2 = "???"
        '=================================================================
        gm.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, w, h))
        '=================================================================
        If col = 0 Then 'Extreme left cell, draw also Start Line
            gm.DrawLine(reload_pen, 0, 0, 0, h - 1)
            gm.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                ' This frame is black and covers the whole bitmap, so it can overdraw the left
                ' rail at x 0 when col is 0.
                gm.DrawRectangle(Pens.Black, 0, 0, w - 1, h - 1)
            End If
        End If
        gm.DrawLine(reload_pen, 0, 36, 40, 36)
        gm.DrawLine(reload_pen, 0, 37, 40, 37)
        gm.DrawLine(reload_pen, 112, 36, 149, 36)

        gm.DrawLine(reload_pen, 112, 37, 149, 37)
        gm.DrawRectangle(reload_pen, 40, 5, 71, 61)
        gm.DrawRectangle(reload_pen, 41, 6, 69, 59)

        gm.DrawString("ASIN", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        '=================================name=================================
        gm.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
        gm.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 48)
        '=================================description==========================
        gfs = SymbolOrAddress(tag_2)
        Label_en.Text = gfs
        ' The output start x is 112 minus the measured width, so a 50-pixel text starts at x 62.
        h1 = 112 - Label_en.Width
        gm.DrawString(gfs, New Font("Arial", 8), New SolidBrush(Renk_yazı), h1, 37)

        '=================================================================

        gm.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 37)
        '=================================================================
        If updown = 2 Then
            ' The rail starts at y 38, just below the two wire rows, and ends at h - 1.
            gm.DrawLine(reload_pen, 148, 38, 148, h - 1)
            gm.DrawLine(reload_pen, 149, 38, 149, h - 1)
        End If
        '=================================================================
        DtCell.Value = bmp
    End Sub
    ''' <summary>
    ''' Draws the single-input block titled TAN, with the same layout as NEG_F.
    ''' </summary>
    Private Sub TAN(ByVal DtCell As DataGridViewCell)
        '=================================================================
        '=================================================================
        Dim h As Integer = DtCell.Size.Height
        ' Same one-pixel reduction when GridStil is nonzero.
        If GridStil <> 0 Then
            h -= 1
        End If


        Dim h1 As Integer
        Dim gfs As String
        Dim w As Integer = 150
        Dim bmp As New Bitmap(w, h)
        Dim gm As Graphics = Graphics.FromImage(bmp)
        '=================================================================


        '=================================================================
        If tag_2 = "" Then tag_2 = "???"
        '=================================================================
        gm.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, w, h))
        '=================================================================
        If col = 0 Then 'Extreme left cell, draw also Start Line
            gm.DrawLine(reload_pen, 0, 0, 0, h - 1)
            gm.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                ' The outline is drawn before the wires and text, so those later strokes paint
                ' over it where they cross.
                gm.DrawRectangle(Pens.Black, 0, 0, w - 1, h - 1)
            End If
        End If
        gm.DrawLine(reload_pen, 0, 36, 40, 36)
        gm.DrawLine(reload_pen, 0, 37, 40, 37)
        gm.DrawLine(reload_pen, 112, 36, 149, 36)

        gm.DrawLine(reload_pen, 112, 37, 149, 37)
        gm.DrawRectangle(reload_pen, 40, 5, 71, 61)
        gm.DrawRectangle(reload_pen, 41, 6, 69, 59)

        gm.DrawString("TAN", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        '=================================name=================================
        gm.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
        gm.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 48)
        '=================================description==========================
        gfs = SymbolOrAddress(tag_2)
        Label_en.Text = gfs
        ' The right alignment depends on Label_en's width following the assigned text; every
        ' block's output text goes through the same label.
        h1 = 112 - Label_en.Width
        gm.DrawString(gfs, New Font("Arial", 8), New SolidBrush(Renk_yazı), h1, 37)

        '=================================================================

        gm.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 37)
        '=================================================================
        If updown = 2 Then
            ' When updown is 2, two vertical lines at x 148 and 149 carry the output down to the
            ' bottom of the cell.
            gm.DrawLine(reload_pen, 148, 38, 148, h - 1)
            gm.DrawLine(reload_pen, 149, 38, 149, h - 1)
        End If
        '=================================================================
        DtCell.Value = bmp
    End Sub

End Class
