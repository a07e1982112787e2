' Draws instruction blocks titled MOV_B, MOV_W, MOV_D, MOV_BLK, FILL_BLK and FIELD_R as bitmaps
' and places each one into a DataGridView cell as the cell's value. Each method reads its inputs
' from form-level fields rather than parameters: operand tags tag_1 to tag_3, fill colour
' renk_duvar, flags col, updown and GridStil, and shared pens and colours. Callers must set these
' fields before each call. Every method uses the same 150-pixel-wide frame: a boxed title,
' two-pixel horizontal lines on both sides, and optional edge lines. Label_en serves as a
' text-width measure for right-aligning the output operand.
Imports System.Net.Mail
Imports System.Data.OleDb
Imports System.Convert
Imports System.Net.Sockets
Imports System.Security.Permissions
Imports Microsoft.Win32.SafeHandles
Imports System.Resources

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a 150-pixel-wide bitmap as tall as the cell, then assigns it to DtCell.Value;
    ''' single-operand layout with tag_1 shown as input and tag_2 as output.
    ''' </summary>
    Private Sub move_byte(ByVal DtCell As DataGridViewCell)
        Dim Irect As Rectangle
        ' When GridStil is nonzero the bitmap is one pixel shorter, e.g. cell height 70 gives a
        ' 69-pixel bitmap, so the edge lines ending at boy - 1 (68) stay inside it.
        Dim boy As Integer = DtCell.Size.Height
        If GridStil <> 0 Then
            boy -= 1
        End If
        Dim bm_2 As New Bitmap(150, boy)

        Dim graf_2 As Graphics = Graphics.FromImage(bm_2)
        ' This writes the field itself, so an empty tag_2 stays "???" for any later code that
        ' reads it, not only for this drawing.
        If tag_2 = "" Then tag_2 = "???"
        ' The background fill must come first, because every later line and string is painted over
        ' it.
        graf_2.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, boy))
        ' col = 0 adds a two-pixel vertical line down the full left edge (x 0 and 1).
        If col = 0 Then
            graf_2.DrawLine(reload_pen, 0, 0, 0, boy - 1)
            graf_2.DrawLine(reload_pen, 1, 0, 1, boy - 1)
        End If
        ' The black outline is drawn only when exactly one grid cell is selected and the fill
        ' colour is exactly ARGB (255,200,255,255); any other colour skips it.
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                graf_2.DrawRectangle(Pens.Black, 0, 0, 149, boy - 1)
            End If
        End If
        ' Two-pixel lines at y 36-37 run from the left edge to the box at x 40, and from the box's
        ' right side at x 112 to the right edge at 149.
        graf_2.DrawLine(reload_pen, 0, 36, 40, 36)
        graf_2.DrawLine(reload_pen, 0, 37, 40, 37)
        graf_2.DrawLine(reload_pen, 112, 36, 149, 36)
        graf_2.DrawLine(reload_pen, 112, 37, 149, 37)
        ' The two nested rectangles form a two-pixel border spanning x 40 to 111 and y 5 to 66; a
        ' bitmap shorter than 67 pixels clips its bottom.
        graf_2.DrawRectangle(reload_pen, 40, 5, 71, 61)
        graf_2.DrawRectangle(reload_pen, 41, 6, 69, 59)
        graf_2.DrawString("MOV_B", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        ' The input text is whatever SymbolOrAddress returns for tag_1, drawn inside the box below
        ' the title.
        Dim HsAd As String = SymbolOrAddress(tag_1)
        graf_2.DrawString(HsAd, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
        graf_2.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 48)
        Dim cikisi As String = SymbolOrAddress(tag_2)
        ' Setting Label_en.Text and then reading Label_en.Width gives the text's width.
        ' Subtracting it from 112 right-aligns the output against the box's right edge, e.g. a
        ' width of 30 puts the text at x 82.
        Label_en.Text = cikisi
        Dim i As Integer = 112 - Label_en.Width
        graf_2.DrawString(cikisi, New Font("Arial", 8), New SolidBrush(Renk_yazı), i, 37)
        graf_2.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 37)
        ' updown = 2 extends the right-hand line downward with a two-pixel vertical line at x
        ' 148-149 from y 38 to the bottom.
        If updown = 2 Then
            graf_2.DrawLine(reload_pen, 148, 38, 148, boy - 1)
            graf_2.DrawLine(reload_pen, 149, 38, 149, boy - 1)
        End If
        ' The bitmap is handed to the cell and kept by it; only the Graphics object is disposed
        ' here.
        DtCell.Value = bm_2
        graf_2.Dispose()
    End Sub

    ''' <summary>
    ''' Same layout and inputs as move_byte; only the title text differs.
    ''' </summary>
    Private Sub move_word(ByVal DtCell As DataGridViewCell)
        Dim Irect As Rectangle
        Dim boy As Integer = DtCell.Size.Height
        If GridStil <> 0 Then
            boy -= 1
        End If
        Dim bm_2 As New Bitmap(150, boy)
        Dim graf_2 As Graphics = Graphics.FromImage(bm_2)
        If tag_2 = "" Then tag_2 = "???"
        graf_2.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, boy))
        If col = 0 Then
            graf_2.DrawLine(reload_pen, 0, 0, 0, boy - 1)
            graf_2.DrawLine(reload_pen, 1, 0, 1, boy - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                graf_2.DrawRectangle(Pens.Black, 0, 0, 149, boy - 1)
            End If
        End If
        graf_2.DrawLine(reload_pen, 0, 36, 40, 36)
        graf_2.DrawLine(reload_pen, 0, 37, 40, 37)
        graf_2.DrawLine(reload_pen, 112, 36, 149, 36)
        graf_2.DrawLine(reload_pen, 112, 37, 149, 37)
        graf_2.DrawRectangle(reload_pen, 40, 5, 71, 61)
        graf_2.DrawRectangle(reload_pen, 41, 6, 69, 59)
        graf_2.DrawString("MOV_W", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        Dim HsAd As String = SymbolOrAddress(tag_1)
        graf_2.DrawString(HsAd, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
        graf_2.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 48)
        Dim cikisi As String = SymbolOrAddress(tag_2)
        Label_en.Text = cikisi
        Dim i As Integer = 112 - Label_en.Width
        graf_2.DrawString(cikisi, New Font("Arial", 8), New SolidBrush(Renk_yazı), i, 37)
        graf_2.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 37)
        If updown = 2 Then
            graf_2.DrawLine(reload_pen, 148, 38, 148, boy - 1)
            graf_2.DrawLine(reload_pen, 149, 38, 149, boy - 1)
        End If
        DtCell.Value = bm_2
        graf_2.Dispose()
    End Sub
    ''' <summary>
    ''' Same layout and inputs as move_byte; only the title text differs.
    ''' </summary>
    Private Sub move_dword(ByVal DtCell As DataGridViewCell)
        Dim Irect As Rectangle
        Dim boy As Integer = DtCell.Size.Height
        If GridStil <> 0 Then
            boy -= 1
        End If
        Dim bm_2 As New Bitmap(150, boy)
        Dim graf_2 As Graphics = Graphics.FromImage(bm_2)
        If tag_2 = "" Then tag_2 = "???"
        graf_2.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, boy))
        If col = 0 Then
            graf_2.DrawLine(reload_pen, 0, 0, 0, boy - 1)
            graf_2.DrawLine(reload_pen, 1, 0, 1, boy - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                graf_2.DrawRectangle(Pens.Black, 0, 0, 149, boy - 1)
            End If
        End If
        graf_2.DrawLine(reload_pen, 0, 36, 40, 36)
        graf_2.DrawLine(reload_pen, 0, 37, 40, 37)
        graf_2.DrawLine(reload_pen, 112, 36, 149, 36)
        graf_2.DrawLine(reload_pen, 112, 37, 149, 37)
        graf_2.DrawRectangle(reload_pen, 40, 5, 71, 61)
        graf_2.DrawRectangle(reload_pen, 41, 6, 69, 59)
        graf_2.DrawString("MOV_D", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        Dim HsAd As String = SymbolOrAddress(tag_1)
        graf_2.DrawString(HsAd, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
        graf_2.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 48)
        Dim cikisi As String = SymbolOrAddress(tag_2)
        Label_en.Text = cikisi
        Dim i As Integer = 112 - Label_en.Width
        graf_2.DrawString(cikisi, New Font("Arial", 8), New SolidBrush(Renk_yazı), i, 37)
        graf_2.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 37)
        If updown = 2 Then
            graf_2.DrawLine(reload_pen, 148, 38, 148, boy - 1)
            graf_2.DrawLine(reload_pen, 149, 38, 149, boy - 1)
        End If
        DtCell.Value = bm_2
        graf_2.Dispose()
    End Sub

    ''' <summary>
    ''' Three-operand layout: tag_1 and tag_2 are stacked on the left at y 38 and 51, and tag_3 is
    ''' right-aligned at y 22, above the right-hand line.
    ''' </summary>
    Private Sub MOV_BLK(ByVal DtCell As DataGridViewCell)
        Dim Irect As Rectangle
        Dim boy As Integer = DtCell.Size.Height
        If GridStil <> 0 Then
            boy -= 1
        End If
        Dim bm_2 As New Bitmap(150, boy)
        Dim graf_2 As Graphics = Graphics.FromImage(bm_2)
        If tag_2 = "" Then tag_2 = "???"
        ' tag_3 is defaulted here as well, because it supplies the output text in this layout.
        If tag_3 = "" Then tag_3 = "???"
        graf_2.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, boy))
        If col = 0 Then
            graf_2.DrawLine(reload_pen, 0, 0, 0, boy - 1)
            graf_2.DrawLine(reload_pen, 1, 0, 1, boy - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                graf_2.DrawRectangle(Pens.Black, 0, 0, 149, boy - 1)
            End If
        End If
        graf_2.DrawLine(reload_pen, 0, 36, 40, 36)
        graf_2.DrawLine(reload_pen, 0, 37, 40, 37)
        graf_2.DrawLine(reload_pen, 112, 36, 149, 36)
        graf_2.DrawLine(reload_pen, 112, 37, 149, 37)
        graf_2.DrawRectangle(reload_pen, 40, 5, 71, 61)
        graf_2.DrawRectangle(reload_pen, 41, 6, 69, 59)
        graf_2.DrawString("MOV_BLK", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        Dim HsAd As String = SymbolOrAddress(tag_1)
        ' The two left operands sit 13 pixels apart, one 8-point line each. Their gray captions
        ' start at x 0, just below the horizontal line at y 36-37.
        graf_2.DrawString(HsAd, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        graf_2.DrawString("I.Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        graf_2.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        graf_2.DrawString("Count", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        Dim cikisi As String = SymbolOrAddress(tag_3)
        Label_en.Text = cikisi
        Dim i As Integer = 112 - Label_en.Width
        ' The output is drawn at y 22, above the line, rather than at y 37 as in the
        ' single-operand blocks. This leaves the area below the line for the left-hand captions.
        graf_2.DrawString(cikisi, New Font("Arial", 8), New SolidBrush(Renk_yazı), i, 22)
        graf_2.DrawString("Q.Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)
        If updown = 2 Then
            graf_2.DrawLine(reload_pen, 148, 38, 148, boy - 1)
            graf_2.DrawLine(reload_pen, 149, 38, 149, boy - 1)
        End If
        DtCell.Value = bm_2
        graf_2.Dispose()
    End Sub

    ''' <summary>
    ''' Same three-operand layout as MOV_BLK; only the title and the first left caption ("Input"
    ''' instead of "I.Addr") differ.
    ''' </summary>
    Private Sub FILL_BLK(ByVal DtCell As DataGridViewCell)
        Dim Irect As Rectangle
        Dim boy As Integer = DtCell.Size.Height
        If GridStil <> 0 Then
            boy -= 1
        End If
        Dim bm_2 As New Bitmap(150, boy)
        Dim graf_2 As Graphics = Graphics.FromImage(bm_2)
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"
        graf_2.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, boy))
        If col = 0 Then
            graf_2.DrawLine(reload_pen, 0, 0, 0, boy - 1)
            graf_2.DrawLine(reload_pen, 1, 0, 1, boy - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                graf_2.DrawRectangle(Pens.Black, 0, 0, 149, boy - 1)
            End If
        End If
        graf_2.DrawLine(reload_pen, 0, 36, 40, 36)
        graf_2.DrawLine(reload_pen, 0, 37, 40, 37)
        graf_2.DrawLine(reload_pen, 112, 36, 149, 36)
        graf_2.DrawLine(reload_pen, 112, 37, 149, 37)
        graf_2.DrawRectangle(reload_pen, 40, 5, 71, 61)
        graf_2.DrawRectangle(reload_pen, 41, 6, 69, 59)
        graf_2.DrawString("FILL_BLK", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        Dim HsAd As String = SymbolOrAddress(tag_1)
        graf_2.DrawString(HsAd, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        graf_2.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        ' The tag_2 text is measured by nothing, so long text may run past the box's right border
        ' at x 111.
        graf_2.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        graf_2.DrawString("Count", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        Dim cikisi As String = SymbolOrAddress(tag_3)
        Label_en.Text = cikisi
        Dim i As Integer = 112 - Label_en.Width
        graf_2.DrawString(cikisi, New Font("Arial", 8), New SolidBrush(Renk_yazı), i, 22)
        graf_2.DrawString("Q.Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)
        If updown = 2 Then
            graf_2.DrawLine(reload_pen, 148, 38, 148, boy - 1)
            graf_2.DrawLine(reload_pen, 149, 38, 149, boy - 1)
        End If
        DtCell.Value = bm_2
        graf_2.Dispose()
    End Sub

    ''' <summary>
    ''' Same three-operand layout as MOV_BLK, with captions Index and I.Addr on the left and Value
    ''' on the right for tag_3.
    ''' </summary>
    Private Sub FIELD_R(ByVal DtCell As DataGridViewCell)
        Dim Irect As Rectangle
        Dim boy As Integer = DtCell.Size.Height
        If GridStil <> 0 Then
            boy -= 1
        End If
        Dim bm_2 As New Bitmap(150, boy)
        Dim graf_2 As Graphics = Graphics.FromImage(bm_2)
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"
        graf_2.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, boy))
        If col = 0 Then
            graf_2.DrawLine(reload_pen, 0, 0, 0, boy - 1)
            graf_2.DrawLine(reload_pen, 1, 0, 1, boy - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                graf_2.DrawRectangle(Pens.Black, 0, 0, 149, boy - 1)
            End If
        End If
        graf_2.DrawLine(reload_pen, 0, 36, 40, 36)
        graf_2.DrawLine(reload_pen, 0, 37, 40, 37)
        graf_2.DrawLine(reload_pen, 112, 36, 149, 36)
        graf_2.DrawLine(reload_pen, 112, 37, 149, 37)
        graf_2.DrawRectangle(reload_pen, 40, 5, 71, 61)
        graf_2.DrawRectangle(reload_pen, 41, 6, 69, 59)
        graf_2.DrawString("FIELD_R", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        Dim HsAd As String = SymbolOrAddress(tag_1)
        graf_2.DrawString(HsAd, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        graf_2.DrawString("Index", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        graf_2.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        graf_2.DrawString("I.Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        Dim cikisi As String = SymbolOrAddress(tag_3)
        Label_en.Text = cikisi
        ' As in the other blocks, the right-alignment depends on Label_en's width following its
        ' new text. With a text wider than 112 pixels, i becomes negative and the text starts left
        ' of the bitmap.
        Dim i As Integer = 112 - Label_en.Width
        graf_2.DrawString(cikisi, New Font("Arial", 8), New SolidBrush(Renk_yazı), i, 22)
        graf_2.DrawString("Value", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)
        ' The right-edge line starts at y 38, just under the two-pixel line at 36-37, so the two
        ' joined lines form one continuous corner.
        If updown = 2 Then
            graf_2.DrawLine(reload_pen, 148, 38, 148, boy - 1)
            graf_2.DrawLine(reload_pen, 149, 38, 149, boy - 1)
        End If
        DtCell.Value = bm_2
        graf_2.Dispose()
    End Sub

End Class
