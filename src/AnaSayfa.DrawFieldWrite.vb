' Renders two function-block cells, FIELD_W and MC_INIT, as 150-pixel-wide bitmaps and stores each
' bitmap as the value of the DataGridViewCell passed in. Both methods read operand text from the
' shared tag_N fields and position or connection state from col, updown and GridStil, so the
' caller must set these before calling. Both draw the same frame: background fill, optional left
' and right vertical bars, horizontal connection lines at y 36–37, a double-bordered box between x
' 40 and 111, then labelled operands. Empty operand fields are overwritten with "???", and that
' change stays in the shared fields after the call.
Imports System.Runtime.InteropServices
Imports System.IO.Ports


Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws a FIELD_W block with Index and Value operands on the left and a right-aligned Q.Addr
    ''' value on the right.
    ''' </summary>
    Private Sub FIELD_W(ByVal DtCell As DataGridViewCell)

        Dim Width As Integer
        ' The bitmap matches the cell height, one pixel less when GridStil is nonzero. A 70-pixel
        ' cell gives a 69-pixel bitmap, so the full-height bars end at y 68.
        Dim Height As Integer = DtCell.Size.Height
        If GridStil <> 0 Then
            Height -= 1
        End If

        Dim Grafik As Graphics
        ' The width is fixed at 150 whatever the column width is, and every x coordinate below
        ' assumes it.
        Dim Resim As New Bitmap(150, Height)

        Grafik = Graphics.FromImage(Resim)

        ' tag_1 gets no "???" default here, so an empty tag_1 goes to SymbolOrAddress as it is.
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"

        Grafik.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, Height))

        ' col = 0 adds a two-pixel bar on the left edge down the whole bitmap height.
        If col = 0 Then
            Grafik.DrawLine(reload_pen, 0, 0, 0, Height - 1)
            Grafik.DrawLine(reload_pen, 1, 0, 1, Height - 1)
        End If

        ' The black outline appears only when exactly one cell of DataGridView4 is selected and
        ' the background is exactly RGB(200,255,255). Any other colour leaves no outline.
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                Grafik.DrawRectangle(Pens.Black, 0, 0, 149, Height - 1)
            End If
        End If

        ' Two-pixel lines run from the left edge to the box, and from the box's right side at x
        ' 112 to the right edge.
        Grafik.DrawLine(reload_pen, 0, 36, 40, 36)
        Grafik.DrawLine(reload_pen, 0, 37, 40, 37)

        Grafik.DrawLine(reload_pen, 112, 36, 149, 36)
        Grafik.DrawLine(reload_pen, 112, 37, 149, 37)

        ' Two nested rectangles give a two-pixel border. The outer one covers x 40–111 and y 5–66;
        ' the inner one covers x 41–110 and y 6–65.
        Grafik.DrawRectangle(reload_pen, 40, 5, 71, 61)
        Grafik.DrawRectangle(reload_pen, 41, 6, 69, 59)

        Grafik.DrawString("FIELD_W", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)

        Grafik.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        Grafik.DrawString("Index", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        Grafik.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        Grafik.DrawString("Value", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        Dim value As String = SymbolOrAddress(tag_3)

        ' Label_en is used to measure the text. Its width after assignment sets the x position so
        ' the value ends at x 112, where the "Q.Addr" caption starts. For example, a width of 30
        ' draws the value at x 82.
        Label_en.Text = value
        Width = 112 - Label_en.Width

        Grafik.DrawString(value, New Font("Arial", 8), New SolidBrush(Renk_yazı), Width, 22)
        Grafik.DrawString("Q.Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        ' updown = 2 adds a right-edge bar from y 38 down, below the output line, instead of down
        ' the full height.
        If updown = 2 Then
            Grafik.DrawLine(reload_pen, 148, 38, 148, Height - 1)
            Grafik.DrawLine(reload_pen, 149, 38, 149, Height - 1)
        End If

        Grafik.Dispose()
        ' The bitmap is not disposed here because the cell now holds it for display.
        DtCell.Value = Resim

    End Sub

    ''' <summary>
    ''' Draws an MC_INIT block. Its box is far taller than FIELD_W's and shows eleven labelled
    ''' operands on the left and eight right-aligned ones on the right.
    ''' </summary>
    Private Sub MC_INIT(ByVal DtCell As DataGridViewCell)

        Dim Width As Integer
        Dim Height As Integer = DtCell.Size.Height
        If GridStil <> 0 Then
            Height -= 1
        End If

        Dim Grafik As Graphics
        Dim Resim As New Bitmap(150, Height)

        Grafik = Graphics.FromImage(Resim)


        ' tag_2 through tag_19 are defaulted to "???"; tag_1 is not.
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
        If tag_16 = "" Then tag_16 = "???"
        If tag_17 = "" Then tag_17 = "???"
        If tag_18 = "" Then tag_18 = "???"
        If tag_19 = "" Then tag_19 = "???"


        Grafik.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, Height))

        If col = 0 Then
            Grafik.DrawLine(reload_pen, 0, 0, 0, Height - 1)
            Grafik.DrawLine(reload_pen, 1, 0, 1, Height - 1)
        End If

        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                Grafik.DrawRectangle(Pens.Black, 0, 0, 149, Height - 1)
            End If
        End If

        Grafik.DrawLine(reload_pen, 0, 36, 40, 36)
        Grafik.DrawLine(reload_pen, 0, 37, 40, 37)

        Grafik.DrawLine(reload_pen, 112, 36, 149, 36)
        Grafik.DrawLine(reload_pen, 112, 37, 149, 37)

        ' This box spans y 5 to 260. On a bitmap shorter than 261 pixels, its lower border and
        ' lower rows are clipped.
        Grafik.DrawRectangle(reload_pen, 40, 5, 71, 255)
        Grafik.DrawRectangle(reload_pen, 41, 6, 69, 253)

        Grafik.DrawString("MC_INIT", New Font("Arial", 9), New SolidBrush(reload_color), 43, 6)
        ' tag_1 is drawn as raw text in crimson at x 95, next to the "Ax.No" caption. It does not
        ' pass through SymbolOrAddress.
        Grafik.DrawString(tag_1, New Font("Arial", 9), New SolidBrush(Color.Crimson), 95, 6)
        Grafik.DrawString("Ax.No", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 6)

        ' Left-column operands start at y 22 and then step 13 pixels from y 38 to y 142. Each
        ' value sits at x 41 with its grey caption at x 0.
        Grafik.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 22)
        Grafik.DrawString("Factor", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 22)

        Grafik.DrawString(SymbolOrAddress(tag_3), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        Grafik.DrawString("Mn.Sw.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        Grafik.DrawString(SymbolOrAddress(tag_4), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        Grafik.DrawString("Mx.Sw.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        Grafik.DrawString(SymbolOrAddress(tag_5), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
        Grafik.DrawString("Emr.In.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)

        Grafik.DrawString(SymbolOrAddress(tag_6), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 77)
        Grafik.DrawString("Mn.Vel.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 77)

        Grafik.DrawString(SymbolOrAddress(tag_7), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 90)
        Grafik.DrawString("Mx.Vel.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 90)

        Grafik.DrawString(SymbolOrAddress(tag_8), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 103)
        Grafik.DrawString("Accel.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 103)

        Grafik.DrawString(SymbolOrAddress(tag_9), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 116)
        Grafik.DrawString("Decel.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 116)

        Grafik.DrawString(SymbolOrAddress(tag_10), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 129)
        Grafik.DrawString("E.Dec.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 129)

        Grafik.DrawString(SymbolOrAddress(tag_11), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 142)
        Grafik.DrawString("Jerk", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 142)

        ' Right-column operands run from y 155 to y 246 in 13-pixel steps. Each value is
        ' right-aligned to x 112 with the same Label_en measurement used in FIELD_W, so Label_en
        ' ends up holding the tag_19 text.
        Dim value As String = SymbolOrAddress(tag_12)
        Label_en.Text = value
        Width = 112 - Label_en.Width
        Grafik.DrawString(value, New Font("Arial", 8), New SolidBrush(Renk_yazı), Width, 155)
        Grafik.DrawString("PTO", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 155)


        value = SymbolOrAddress(tag_13)
        Label_en.Text = value
        Width = 112 - Label_en.Width
        Grafik.DrawString(value, New Font("Arial", 8), New SolidBrush(Renk_yazı), Width, 168)
        Grafik.DrawString("Frq.", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 168)


        value = SymbolOrAddress(tag_14)
        Label_en.Text = value
        Width = 112 - Label_en.Width
        Grafik.DrawString(value, New Font("Arial", 8), New SolidBrush(Renk_yazı), Width, 181)
        Grafik.DrawString("Dir.", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 181)


        value = SymbolOrAddress(tag_15)
        Label_en.Text = value
        Width = 112 - Label_en.Width
        Grafik.DrawString(value, New Font("Arial", 8), New SolidBrush(Renk_yazı), Width, 194)
        Grafik.DrawString("Pos.", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 194)


        value = SymbolOrAddress(tag_16)
        Label_en.Text = value
        Width = 112 - Label_en.Width
        Grafik.DrawString(value, New Font("Arial", 8), New SolidBrush(Renk_yazı), Width, 207)
        Grafik.DrawString("Vel.", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 207)


        value = SymbolOrAddress(tag_17)
        Label_en.Text = value
        Width = 112 - Label_en.Width
        Grafik.DrawString(value, New Font("Arial", 8), New SolidBrush(Renk_yazı), Width, 220)
        Grafik.DrawString("Done", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 220)


        value = SymbolOrAddress(tag_18)
        Label_en.Text = value
        Width = 112 - Label_en.Width
        Grafik.DrawString(value, New Font("Arial", 8), New SolidBrush(Renk_yazı), Width, 233)
        Grafik.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 233)


        value = SymbolOrAddress(tag_19)
        Label_en.Text = value
        Width = 112 - Label_en.Width
        Grafik.DrawString(value, New Font("Arial", 8), New SolidBrush(Renk_yazı), Width, 246)
        Grafik.DrawString("Status", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 246)

        ' This is the same right-edge bar as in FIELD_W. Here it runs past the connection line
        ' down the tall block, as far as the bitmap height allows.
        If updown = 2 Then
            Grafik.DrawLine(reload_pen, 148, 38, 148, Height - 1)
            Grafik.DrawLine(reload_pen, 149, 38, 149, Height - 1)
        End If

        Grafik.Dispose()
        ' The cell takes the finished bitmap only after the Graphics object is disposed, so all
        ' drawing is complete before it is shown.
        DtCell.Value = Resim

    End Sub

End Class
