' Draws function blocks captioned CTD, CTUD and PID into 150-pixel-wide bitmaps and stores each
' bitmap as the value of a DataGridView cell. Each method takes only the target cell. Everything
' else comes from form-level state set before the call: the tag_1 to tag_11 strings, the colours
' and pen, col, updown, GridStil and the Label_en control. The three methods share one layout:
' input rows on the left from y=38 in 13-pixel steps, a boxed body between x=40 and x=111, and one
' right-aligned value at y=22. They differ only in row count, labels and box height.
Partial Public Class AnaSayfa

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the CTD block: two left-side inputs (tag_2 as Set, tag_3 as Down) and one right-side
    ''' value (tag_4). Bitmap height follows the cell, so a cell shorter than about 67 pixels clips
    ''' the bottom of the box.
    ''' </summary>
    Private Sub ctd(ByVal DtCell As DataGridViewCell)
        Dim pw As Integer
        Dim ptx As String
        Dim w As Integer = DtCell.Size.Height
        ' When GridStil is set, the bitmap is one pixel shorter than the cell, leaving room for
        ' the grid line.
        If GridStil Then w = w - 1
        Dim DrawBitmap As New Bitmap(150, w)
        Dim g As Graphics = Graphics.FromImage(DrawBitmap)
        ' Empty tags are overwritten in the shared fields themselves, so any later code reading
        ' these fields sees "???" rather than an empty string. tag_1 is not checked and may draw
        ' nothing.
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"
        If tag_4 = "" Then tag_4 = "???"
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, w))
        ' A double line on the left edge (x=0 and x=1) is drawn only when col is 0.
        If col = 0 Then
            g.DrawLine(reload_pen, 0, 0, 0, w - 1)
            g.DrawLine(reload_pen, 1, 0, 1, w - 1)
        End If
        ' The black outline appears only when exactly one cell is selected in DataGridView4 and
        ' the background colour is exactly (200,255,255).
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then g.DrawRectangle(Pens.Black, 0, 0, 149, w - 1)
        End If
        ' Two-pixel stubs at y=36 and y=37 run from x=0 to x=40 and from x=112 to x=149, meeting
        ' the box walls at x=40 and x=111.
        g.DrawLine(reload_pen, 0, 36, 40, 36)
        g.DrawLine(reload_pen, 0, 37, 40, 37)
        g.DrawLine(reload_pen, 112, 36, 149, 36)
        g.DrawLine(reload_pen, 112, 37, 149, 37)
        ' Two nested rectangles give a two-pixel border. The outer one spans y=5 to y=66, enough
        ' to enclose the Down row text starting at y=51.
        g.DrawRectangle(reload_pen, 40, 5, 71, 61)
        g.DrawRectangle(reload_pen, 41, 6, 69, 59)
        g.DrawString("CTD", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        ' tag_1 is drawn as given, without SymbolOrAddress, beside the caption.
        g.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.Crimson), 75, 6)
        g.DrawString("Cnt.No", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 6)
        g.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        g.DrawString("Set", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        g.DrawString(SymbolOrAddress(tag_3), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        g.DrawString("Down", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        ptx = SymbolOrAddress(tag_4)
        ' Label_en acts as a text measurer. With a width of, for example, 30 after the text is
        ' assigned, pw = 112 - 30 = 82, so the text ends near the box's right wall.
        Label_en.Text = ptx
        pw = 112 - Label_en.Width
        g.DrawString(ptx, New Font("Arial", 8), New SolidBrush(Renk_yazı), pw, 22)
        g.DrawString("Value", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)
        ' When updown is 2, a two-pixel vertical line is drawn at the right edge from the stub
        ' level (y=38) to the bottom.
        If updown = 2 Then
            g.DrawLine(reload_pen, 148, 38, 148, w - 1)
            g.DrawLine(reload_pen, 149, 38, 149, w - 1)
        End If
        ' The finished bitmap becomes the cell's value, which the grid then shows in place of
        ' text.
        DtCell.Value = DrawBitmap
    End Sub

    ''' <summary>
    ''' Same layout as ctd with one extra input row: tag_2 Set, tag_3 Up, tag_4 Down, and tag_5 as
    ''' the right-side value.
    ''' </summary>
    Private Sub ctud(ByVal DtCell As DataGridViewCell)
        Dim pw As Integer
        Dim ptx As String
        Dim w As Integer = DtCell.Size.Height
        If GridStil Then w = w - 1
        Dim DrawBitmap As New Bitmap(150, w)
        Dim g As Graphics = Graphics.FromImage(DrawBitmap)
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"
        If tag_4 = "" Then tag_4 = "???"
        If tag_5 = "" Then tag_5 = "???"
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, w))
        If col = 0 Then
            g.DrawLine(reload_pen, 0, 0, 0, w - 1)
            g.DrawLine(reload_pen, 1, 0, 1, w - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then g.DrawRectangle(Pens.Black, 0, 0, 149, w - 1)
        End If
        g.DrawLine(reload_pen, 0, 36, 40, 36)
        g.DrawLine(reload_pen, 0, 37, 40, 37)
        g.DrawLine(reload_pen, 112, 36, 149, 36)
        g.DrawLine(reload_pen, 112, 37, 149, 37)
        ' The box is 74 pixels tall (y=5 to y=79) to hold the third input row at y=64. Cells
        ' shorter than about 80 pixels clip it.
        g.DrawRectangle(reload_pen, 40, 5, 71, 74)
        g.DrawRectangle(reload_pen, 41, 6, 69, 72)
        g.DrawString("CTUD", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        ' The caption is wider than in ctd, so tag_1 starts at x=80 instead of 75.
        g.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.Crimson), 80, 6)
        g.DrawString("Cnt.No", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 6)
        g.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        g.DrawString("Set", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        g.DrawString(SymbolOrAddress(tag_3), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        g.DrawString("Up", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        g.DrawString(SymbolOrAddress(tag_4), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
        g.DrawString("Down", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)
        ptx = SymbolOrAddress(tag_5)
        Label_en.Text = ptx
        pw = 112 - Label_en.Width
        g.DrawString(ptx, New Font("Arial", 8), New SolidBrush(Renk_yazı), pw, 22)
        g.DrawString("Value", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)
        If updown = 2 Then
            g.DrawLine(reload_pen, 148, 38, 148, w - 1)
            g.DrawLine(reload_pen, 149, 38, 149, w - 1)
        End If
        DtCell.Value = DrawBitmap
    End Sub

    ''' <summary>
    ''' Draws the PID block with nine input rows (tag_2 to tag_5 and tag_7 to tag_11) and tag_6 as
    ''' the right-side Output value.
    ''' </summary>
    Private Sub PID(ByVal DtCell As DataGridViewCell)
        Dim pw As Integer
        Dim ptx As String
        Dim w As Integer = DtCell.Size.Height
        If GridStil Then w = w - 1
        Dim DrawBitmap As New Bitmap(150, w)
        Dim g As Graphics = Graphics.FromImage(DrawBitmap)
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
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, w))
        If col = 0 Then
            g.DrawLine(reload_pen, 0, 0, 0, w - 1)
            g.DrawLine(reload_pen, 1, 0, 1, w - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then g.DrawRectangle(Pens.Black, 0, 0, 149, w - 1)
        End If
        g.DrawLine(reload_pen, 0, 36, 40, 36)
        g.DrawLine(reload_pen, 0, 37, 40, 37)
        g.DrawLine(reload_pen, 112, 36, 149, 36)
        g.DrawLine(reload_pen, 112, 37, 149, 37)
        ' Nine rows at 13-pixel spacing run from y=38 to y=142, so the box extends to y=156. The
        ' cell must be at least about 157 pixels tall for the whole block to show.
        g.DrawRectangle(reload_pen, 40, 5, 71, 151)
        g.DrawRectangle(reload_pen, 41, 6, 69, 149)
        g.DrawString("PID", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        g.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.Crimson), 70, 6)
        g.DrawString("Pid.No", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 6)
        g.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        g.DrawString("Set", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        g.DrawString(SymbolOrAddress(tag_3), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        g.DrawString("P.V.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        g.DrawString(SymbolOrAddress(tag_4), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
        g.DrawString("P", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)
        g.DrawString(SymbolOrAddress(tag_5), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 77)
        g.DrawString("I", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 77)
        ' The D row uses tag_7, not tag_6, because tag_6 is reserved for the Output text drawn at
        ' y=22.
        g.DrawString(SymbolOrAddress(tag_7), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 90)
        g.DrawString("D", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 90)
        g.DrawString(SymbolOrAddress(tag_8), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 103)
        g.DrawString("Period", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 103)
        g.DrawString(SymbolOrAddress(tag_9), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 116)
        g.DrawString("A/M", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 116)
        g.DrawString(SymbolOrAddress(tag_10), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 129)
        g.DrawString("Q.Min", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 129)
        g.DrawString(SymbolOrAddress(tag_11), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 142)
        g.DrawString("Q.Max", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 142)
        ' The right-alignment is the same as in the counter blocks. pw is 112 minus Label_en's
        ' width once it holds the Output text.
        ptx = SymbolOrAddress(tag_6)
        Label_en.Text = ptx
        pw = 112 - Label_en.Width
        g.DrawString(ptx, New Font("Arial", 8), New SolidBrush(Renk_yazı), pw, 22)
        g.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)
        If updown = 2 Then
            g.DrawLine(reload_pen, 148, 38, 148, w - 1)
            g.DrawLine(reload_pen, 149, 38, 149, w - 1)
        End If
        DtCell.Value = DrawBitmap
    End Sub
End Class
