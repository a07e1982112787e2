' Each method paints a labelled block for one grid cell onto a 150-pixel-wide bitmap and stores
' that bitmap as the cell's Value, so the grid shows the block as an image. All six methods share
' one layout: a background fill, optional double bars on the left and right edges driven by the
' col and updown fields, a selection outline, a double-lined box with the block title, input texts
' on the left and the output text right-aligned against the output stub. They read shared form
' state (tag_1 to tag_4, GridStil, the colours and reload_pen), which callers set before each
' call. Empty output and second-input tags are overwritten with "???" in the shared fields
' themselves. Label_en is reused only to measure the output text's width.
Imports System.Windows.Forms
Imports System.IO.Ports
Imports System.String
Imports System.Security.Permissions
Imports Renci.SshNet
Imports Renci.SshNet.Sftp
Imports System.Net.Sockets
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the SUB_UI block, with inputs from tag_1 and tag_2 and the output from tag_3.
    ''' </summary>
    Private Sub sub_ınt(ByVal DtCell As DataGridViewCell)
        Dim gr As Graphics
        Dim x As Integer
        Dim gorselDeger As String
        Dim bm As Drawing.Bitmap
        Dim yukseklik As Integer = DtCell.Size().Height
        ' The height starts from the cell; a nonzero GridStil removes one pixel, so a 70-pixel
        ' cell gives a 150 by 69 bitmap, while GridStil 0 keeps the full height.
        If GridStil = 0 Then
        Else
            yukseklik = yukseklik - 1
        End If

        bm = New Drawing.Bitmap(150, yukseklik)
        gr = Graphics.FromImage(bm)

        ' The placeholder is written into the shared fields, so it persists after this call; tag_1
        ' is never defaulted and is passed to SymbolOrAddress even when empty.
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"
        gr.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, yukseklik))
        ' When col is 0, a two-pixel bar is drawn at x 0 and 1 down the whole left edge.
        If col = 0 Then


            gr.DrawLine(reload_pen, 0, 0, 0, yukseklik - 1)
            gr.DrawLine(reload_pen, 1, 0, 1, yukseklik - 1)
        End If
        ' The outline appears only when DataGridView4 has exactly one selected cell and the
        ' background equals RGB 200,255,255; 149 and yukseklik - 1 keep the right and bottom edges
        ' inside the bitmap, because DrawRectangle covers width plus one pixels.
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then


                gr.DrawRectangle(Pens.Black, 0, 0, 149, yukseklik - 1)
            End If
        End If
        ' The input stub is a double line at y 36 and 37 from x 0 to x 40, where the box starts.
        gr.DrawLine(reload_pen, 0, 36, 40, 36)
        gr.DrawLine(reload_pen, 0, 37, 40, 37)
        ' The output stub runs from x 112 (149 - 37), just past the box's right edge at 40 + 71 =
        ' 111, to the bitmap edge at 149.
        gr.DrawLine(reload_pen, 149 - 37, 36, 149, 36)
        gr.DrawLine(reload_pen, 149 - 37, 37, 149, 37)
        ' Two nested rectangles form a two-pixel frame: the outer one spans x 40 to 111 and y 5 to
        ' 66, and the inner one spans x 41 to 110 and y 6 to 65.
        gr.DrawRectangle(reload_pen, 40, 5, 71, 61)
        gr.DrawRectangle(reload_pen, 41, 6, 69, 59)
        gr.DrawString("SUB_UI", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        ' Input texts sit inside the box at x 41, and their grey captions sit outside it at x 0,
        ' in rows 13 pixels apart (38, then 51).
        gr.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        gr.DrawString("Input 1", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        gr.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        gr.DrawString("Input 2", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        ' The output text is put into Label_en and its Width is read back, so the text can end at
        ' x 112, where the stub begins; a 50-pixel width gives x = 112 - 50 = 62. The alignment
        ' follows the text only if Label_en resizes to its Text.
        gorselDeger = SymbolOrAddress(tag_3)
        Label_en.Text = gorselDeger
        x = 149 - 37 - Label_en.Width
        gr.DrawString(gorselDeger, New Font("Arial", 8), New SolidBrush(Renk_yazı), x, 22)
        ' The caption sits at x 111 on the same row, y 22, above the output stub.
        gr.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 149 - 38, 22)
        ' When updown is 2, a two-pixel bar runs down the right edge at x 148 and 149, from y 38
        ' (just below the output stub) to the bottom.
        If updown = 2 Then
            gr.DrawLine(reload_pen, 149 - 1, 38, 149 - 1, yukseklik - 1)
            gr.DrawLine(reload_pen, 149, 38, 149, yukseklik - 1)

        End If


        ' The Graphics is released before the bitmap is handed on; from here the cell holds the
        ' bitmap as its Value.
        gr.Dispose()
        DtCell.Value = bm
    End Sub
    ''' <summary>
    ''' Draws the MUL_UI block; only the title differs from sub_ınt, so any layout change must be
    ''' repeated in each of these methods.
    ''' </summary>
    Private Sub mul_ınt(ByVal DtCell As DataGridViewCell)
        Dim gr As Graphics
        Dim x As Integer
        Dim gorselDeger As String
        Dim bm As Drawing.Bitmap
        Dim yukseklik As Integer = DtCell.Size().Height
        If GridStil = 0 Then
        Else
            yukseklik = yukseklik - 1
        End If

        bm = New Drawing.Bitmap(150, yukseklik)
        gr = Graphics.FromImage(bm)

        ' As in sub_ınt, the defaults are written back into tag_2 and tag_3 and remain after the
        ' call.
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"
        gr.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, yukseklik))
        If col = 0 Then
            gr.DrawLine(reload_pen, 0, 0, 0, yukseklik - 1)
            gr.DrawLine(reload_pen, 1, 0, 1, yukseklik - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                gr.DrawRectangle(Pens.Black, 0, 0, 149, yukseklik - 1)
            End If
        End If
        gr.DrawLine(reload_pen, 0, 36, 40, 36)
        gr.DrawLine(reload_pen, 0, 37, 40, 37)
        gr.DrawLine(reload_pen, 149 - 37, 36, 149, 36)
        gr.DrawLine(reload_pen, 149 - 37, 37, 149, 37)
        gr.DrawRectangle(reload_pen, 40, 5, 71, 61)
        gr.DrawRectangle(reload_pen, 41, 6, 69, 59)
        gr.DrawString("MUL_UI", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        gr.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        gr.DrawString("Input 1", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        gr.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        gr.DrawString("Input 2", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        gorselDeger = SymbolOrAddress(tag_3)
        Label_en.Text = gorselDeger
        ' Right-aligns the output text against the stub at x 112 using the width that Label_en
        ' reports for it.
        x = 149 - 37 - Label_en.Width
        gr.DrawString(gorselDeger, New Font("Arial", 8), New SolidBrush(Renk_yazı), x, 22)
        gr.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 149 - 38, 22)
        ' The right-edge bar starts at y 38, so it joins the output stub at y 36 and 37 from
        ' below.
        If updown = 2 Then
            gr.DrawLine(reload_pen, 149 - 1, 38, 149 - 1, yukseklik - 1)
            gr.DrawLine(reload_pen, 149, 38, 149, yukseklik - 1)

        End If


        gr.Dispose()
        DtCell.Value = bm
    End Sub
    ''' <summary>
    ''' Draws the DIV_UI block with the same inputs, output and layout as sub_ınt.
    ''' </summary>
    Private Sub dıv_ınt(ByVal DtCell As DataGridViewCell)
        Dim gr As Graphics
        Dim x As Integer
        Dim gorselDeger As String
        Dim bm As Drawing.Bitmap
        Dim yukseklik As Integer = DtCell.Size().Height
        If GridStil = 0 Then
        Else
            yukseklik = yukseklik - 1
        End If

        bm = New Drawing.Bitmap(150, yukseklik)
        gr = Graphics.FromImage(bm)

        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"
        gr.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, yukseklik))
        If col = 0 Then
            gr.DrawLine(reload_pen, 0, 0, 0, yukseklik - 1)
            gr.DrawLine(reload_pen, 1, 0, 1, yukseklik - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then


                gr.DrawRectangle(Pens.Black, 0, 0, 149, yukseklik - 1)
            End If
        End If
        gr.DrawLine(reload_pen, 0, 36, 40, 36)
        gr.DrawLine(reload_pen, 0, 37, 40, 37)
        gr.DrawLine(reload_pen, 149 - 37, 36, 149, 36)
        gr.DrawLine(reload_pen, 149 - 37, 37, 149, 37)
        gr.DrawRectangle(reload_pen, 40, 5, 71, 61)
        gr.DrawRectangle(reload_pen, 41, 6, 69, 59)
        gr.DrawString("DIV_UI", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        gr.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        gr.DrawString("Input 1", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        gr.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        gr.DrawString("Input 2", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        gorselDeger = SymbolOrAddress(tag_3)
        Label_en.Text = gorselDeger
        ' The same measurement trick as in the other blocks; a long text gives a small x, and a
        ' text wider than 112 pixels starts left of the bitmap.
        x = 149 - 37 - Label_en.Width
        gr.DrawString(gorselDeger, New Font("Arial", 8), New SolidBrush(Renk_yazı), x, 22)
        gr.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 149 - 38, 22)
        If updown = 2 Then
            gr.DrawLine(reload_pen, 149 - 1, 38, 149 - 1, yukseklik - 1)
            gr.DrawLine(reload_pen, 149, 38, 149, yukseklik - 1)

        End If


        gr.Dispose()
        DtCell.Value = bm
    End Sub
    ''' <summary>
    ''' Draws the LIM_UI block with three inputs (tag_1 as Input, tag_2 as Low, tag_3 as High) and
    ''' tag_4 as the output.
    ''' </summary>
    Private Sub LIM_UI(ByVal DtCell As DataGridViewCell)
        Dim gr As Graphics
        Dim x As Integer
        Dim gorselDeger As String
        Dim bm As Drawing.Bitmap
        Dim yukseklik As Integer = DtCell.Size().Height
        If GridStil = 0 Then
        Else
            yukseklik = yukseklik - 1
        End If

        bm = New Drawing.Bitmap(150, yukseklik)
        gr = Graphics.FromImage(bm)

        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"
        ' tag_4 is the output here, so it gets the placeholder as well; tag_1 again does not.
        If tag_4 = "" Then tag_4 = "???"
        gr.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, yukseklik))
        If col = 0 Then
            gr.DrawLine(reload_pen, 0, 0, 0, yukseklik - 1)
            gr.DrawLine(reload_pen, 1, 0, 1, yukseklik - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                gr.DrawRectangle(Pens.Black, 0, 0, 149, yukseklik - 1)
            End If
        End If
        gr.DrawLine(reload_pen, 0, 36, 40, 36)
        gr.DrawLine(reload_pen, 0, 37, 40, 37)
        gr.DrawLine(reload_pen, 149 - 37, 36, 149, 36)
        gr.DrawLine(reload_pen, 149 - 37, 37, 149, 37)
        ' The frame is taller than in the two-input blocks: the outer rectangle spans y 5 to 79
        ' and the inner one y 6 to 78, so the bottom edge shows only when the bitmap is at least
        ' 80 pixels tall and is cut off in shorter cells.
        gr.DrawRectangle(reload_pen, 40, 5, 71, 74)
        gr.DrawRectangle(reload_pen, 41, 6, 69, 72)
        gr.DrawString("LIM_UI", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        gr.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        gr.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        gr.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        gr.DrawString("Low", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        ' The third row sits at y 64, keeping the 13-pixel spacing after 38 and 51 and fitting
        ' inside the taller frame.
        gr.DrawString(SymbolOrAddress(tag_3), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
        gr.DrawString("High", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)

        ' The output text comes from tag_4 and is right-aligned against x 112, as in the other
        ' blocks.
        gorselDeger = SymbolOrAddress(tag_4)
        Label_en.Text = gorselDeger
        x = 149 - 37 - Label_en.Width
        gr.DrawString(gorselDeger, New Font("Arial", 8), New SolidBrush(Renk_yazı), x, 22)
        gr.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 149 - 38, 22)
        If updown = 2 Then
            gr.DrawLine(reload_pen, 149 - 1, 38, 149 - 1, yukseklik - 1)
            gr.DrawLine(reload_pen, 149, 38, 149, yukseklik - 1)

        End If


        gr.Dispose()
        DtCell.Value = bm
    End Sub
    ''' <summary>
    ''' Draws the INC_UI block with one input, tag_1, and the output from tag_2; only tag_2 is
    ''' defaulted.
    ''' </summary>
    Private Sub ınc_ınt(ByVal DtCell As DataGridViewCell)
        Dim gr As Graphics
        Dim x As Integer
        Dim gorselDeger As String
        Dim bm As Drawing.Bitmap
        Dim yukseklik As Integer = DtCell.Size().Height
        If GridStil = 0 Then
        Else
            yukseklik = yukseklik - 1
        End If

        bm = New Drawing.Bitmap(150, yukseklik)
        gr = Graphics.FromImage(bm)

        If tag_2 = "" Then tag_2 = "???"
        gr.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, yukseklik))
        If col = 0 Then
            gr.DrawLine(reload_pen, 0, 0, 0, yukseklik - 1)
            gr.DrawLine(reload_pen, 1, 0, 1, yukseklik - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                gr.DrawRectangle(Pens.Black, 0, 0, 149, yukseklik - 1)
            End If
        End If
        gr.DrawLine(reload_pen, 0, 36, 40, 36)
        gr.DrawLine(reload_pen, 0, 37, 40, 37)
        gr.DrawLine(reload_pen, 149 - 37, 36, 149, 36)
        gr.DrawLine(reload_pen, 149 - 37, 37, 149, 37)
        gr.DrawRectangle(reload_pen, 40, 5, 71, 61)
        gr.DrawRectangle(reload_pen, 41, 6, 69, 59)
        gr.DrawString("INC_UI", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        ' With a single input, its text and caption are lowered to y 48.
        gr.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
        gr.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 48)

        gorselDeger = SymbolOrAddress(tag_2)
        Label_en.Text = gorselDeger
        x = 149 - 37 - Label_en.Width
        ' The output text and caption are drawn at y 37, level with the stub line, instead of y 22
        ' as in the two-input blocks.
        gr.DrawString(gorselDeger, New Font("Arial", 8), New SolidBrush(Renk_yazı), x, 37)
        gr.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 149 - 38, 37)
        If updown = 2 Then
            gr.DrawLine(reload_pen, 149 - 1, 38, 149 - 1, yukseklik - 1)
            gr.DrawLine(reload_pen, 149, 38, 149, yukseklik - 1)

        End If


        gr.Dispose()
        DtCell.Value = bm
    End Sub
    ''' <summary>
    ''' Draws the DEC_UI block; it matches ınc_ınt except for the title.
    ''' </summary>
    Private Sub dec_ınt(ByVal DtCell As DataGridViewCell)
        Dim gr As Graphics
        Dim x As Integer
        Dim gorselDeger As String
        Dim bm As Drawing.Bitmap
        Dim yukseklik As Integer = DtCell.Size().Height
        If GridStil = 0 Then
        Else
            yukseklik = yukseklik - 1
        End If

        bm = New Drawing.Bitmap(150, yukseklik)
        gr = Graphics.FromImage(bm)

        ' Only the output tag, tag_2, is replaced by "???" when empty.
        If tag_2 = "" Then tag_2 = "???"
        gr.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, yukseklik))
        If col = 0 Then
            gr.DrawLine(reload_pen, 0, 0, 0, yukseklik - 1)
            gr.DrawLine(reload_pen, 1, 0, 1, yukseklik - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                gr.DrawRectangle(Pens.Black, 0, 0, 149, yukseklik - 1)
            End If
        End If
        gr.DrawLine(reload_pen, 0, 36, 40, 36)
        gr.DrawLine(reload_pen, 0, 37, 40, 37)
        gr.DrawLine(reload_pen, 149 - 37, 36, 149, 36)
        gr.DrawLine(reload_pen, 149 - 37, 37, 149, 37)
        gr.DrawRectangle(reload_pen, 40, 5, 71, 61)
        gr.DrawRectangle(reload_pen, 41, 6, 69, 59)
        gr.DrawString("DEC_UI", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        gr.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
        gr.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 48)

        gorselDeger = SymbolOrAddress(tag_2)
        Label_en.Text = gorselDeger
        x = 149 - 37 - Label_en.Width
        ' The output is placed at y 37, as in ınc_ınt, with x taken from Label_en's measured
        ' width.
        gr.DrawString(gorselDeger, New Font("Arial", 8), New SolidBrush(Renk_yazı), x, 37)
        gr.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 149 - 38, 37)
        If updown = 2 Then
            gr.DrawLine(reload_pen, 149 - 1, 38, 149 - 1, yukseklik - 1)
            gr.DrawLine(reload_pen, 149, 38, 149, yukseklik - 1)

        End If


        gr.Dispose()
        DtCell.Value = bm
    End Sub

End Class
