' Renders function-block pictures for grid cells. Each method paints a bitmap 150 pixels wide and
' as tall as the cell, then stores it as the cell's value. All five methods use one layout: a
' background fill, optional connecting lines at the left and right edges, a two-pixel wire at y
' 36–37 that enters from the left and leaves to the right, a double-outlined box between x 40 and
' 111, and captioned operand rows. Operand text comes from the form-level fields tag_1 to tag_6,
' which the caller must set before each call, and Label_en is reused to measure the output text's
' width.
Imports System.Net.Mail
Imports System.Data.OleDb
Imports System.IO.Ports
Imports System.Management
Imports System.Security.Permissions
Imports System.Math
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.TextBox
Imports Renci.SshNet
Imports Dundas.Charting.WinControl
Imports System.Security.Cryptography
Imports Microsoft.Win32

Partial Public Class AnaSayfa

    Inherits System.Windows.Forms.Form

    Private Sub UI_BCD(ByVal DtCell As DataGridViewCell)
        Dim resim_yükseklik As Integer = DtCell.Size.Height
        ' When GridStil is nonzero the bitmap is one pixel shorter than the cell, for example 39
        ' pixels for a 40-pixel cell, so the grid line under the cell stays visible.
        If GridStil <> 0 Then resim_yükseklik = resim_yükseklik - 1

        Dim b As New Bitmap(150, resim_yükseklik)
        Dim g As Graphics = Graphics.FromImage(b)


        Dim cikis_adi As String

        ' Only tag_2, the output operand, gets the "???" placeholder here; tag_1 is drawn as it
        ' is. The shared field itself is overwritten, so the placeholder stays after this call
        ' returns.
        If tag_2 = "" Then tag_2 = "???"
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, resim_yükseklik))
        ' In the first column (col = 0) a two-pixel vertical line at x 0 and 1 is drawn down the
        ' whole height of the bitmap.
        If col = 0 Then
            g.DrawLine(reload_pen, 0, 0, 0, resim_yükseklik - 1)
            g.DrawLine(reload_pen, 1, 0, 1, resim_yükseklik - 1)
        End If

        ' The black outline around the whole bitmap is drawn only when exactly one grid cell is
        ' selected and the background is exactly RGB (200,255,255). Any other background colour
        ' gets no outline.
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then g.DrawRectangle(Pens.Black, 0, 0, 149, resim_yükseklik - 1)
        End If

        ' The wire segments are doubled one pixel apart so that they look two pixels thick. The
        ' left segment runs from x 0 to the box at x 40, and the right one runs from x 112 to the
        ' edge at x 149.
        g.DrawLine(reload_pen, 0, 36, 40, 36)
        g.DrawLine(reload_pen, 0, 37, 40, 37)

        g.DrawLine(reload_pen, 112, 36, 149, 36)
        g.DrawLine(reload_pen, 112, 37, 149, 37)

        ' The outer rectangle covers x 40–111 and y 5–66, and the inner one covers x 41–110 and y
        ' 6–65. Together they make a two-pixel border, and the title goes in the top-left corner
        ' of the inside.
        g.DrawRectangle(reload_pen, 40, 5, 71, 61)
        g.DrawRectangle(reload_pen, 41, 6, 69, 59)
        g.DrawString("UI_BCD", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)

        ' The input operand sits at y 48, below the wire, and its grey caption is drawn at x 0,
        ' outside the box.
        g.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
        g.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 48)

        ' Label_en only measures the text: once its Text is set, its Width is used to right-align
        ' the output name against x 112. For example, a width of 30 gives x = 82. A name wider
        ' than 112 pixels would start at a negative x and be clipped.
        cikis_adi = SymbolOrAddress(tag_2)
        Label_en.Text = cikis_adi
        Dim genislik As Integer = 112 - Label_en.Width
        ' In this block the output name goes at y 37, just below the right wire. The other methods
        ' draw it at y 22, above the wire.
        g.DrawString(cikis_adi, New Font("Arial", 8), New SolidBrush(Renk_yazı), genislik, 37)
        g.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 37)


        ' When updown is 2, a two-pixel vertical line is drawn on the right edge from y 38 down to
        ' the bottom, continuing the right wire downward.
        If updown = 2 Then
            g.DrawLine(reload_pen, 148, 38, 148, resim_yükseklik - 1)
            g.DrawLine(reload_pen, 149, 38, 149, resim_yükseklik - 1)
        End If

        ' The Graphics is released before the bitmap is assigned, so all drawing is finished when
        ' the cell receives the image.
        g.Dispose()
        DtCell.Value = b

    End Sub
    Private Sub SCALE_(ByVal DtCell As DataGridViewCell)
        Dim resim_yükseklik As Integer = DtCell.Size.Height
        If GridStil <> 0 Then resim_yükseklik = resim_yükseklik - 1

        Dim b As New Bitmap(150, resim_yükseklik)
        Dim g As Graphics = Graphics.FromImage(b)
        Dim cikis_adi As String

        ' All six operands get the "???" placeholder here, including the input tag_1, because each
        ' one is drawn as a separate row.
        If tag_1 = "" Then tag_1 = "???"
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"
        If tag_4 = "" Then tag_4 = "???"
        If tag_5 = "" Then tag_5 = "???"
        If tag_6 = "" Then tag_6 = "???"

        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, resim_yükseklik))

        If col = 0 Then
            g.DrawLine(reload_pen, 0, 0, 0, resim_yükseklik - 1)
            g.DrawLine(reload_pen, 1, 0, 1, resim_yükseklik - 1)
        End If

        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then g.DrawRectangle(Pens.Black, 0, 0, 149, resim_yükseklik - 1)
        End If

        g.DrawLine(reload_pen, 0, 36, 40, 36)
        g.DrawLine(reload_pen, 0, 37, 40, 37)

        g.DrawLine(reload_pen, 112, 36, 149, 36)
        g.DrawLine(reload_pen, 112, 37, 149, 37)

        ' This box is taller than the others: y 5–104 outside and 6–103 inside. That leaves room
        ' for five operand rows at y 38, 51, 64, 77 and 90, which are 13 pixels apart.
        g.DrawRectangle(reload_pen, 40, 5, 71, 99)
        g.DrawRectangle(reload_pen, 41, 6, 69, 97)
        g.DrawString("SCALE", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)

        g.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        g.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        g.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        g.DrawString("I.Min", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        g.DrawString(SymbolOrAddress(tag_3), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
        g.DrawString("I.Max", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)

        ' The rows skip tag_4: tag_5 and tag_6 fill the Q rows, and tag_4 is drawn separately as
        ' the output.
        g.DrawString(SymbolOrAddress(tag_5), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 77)
        g.DrawString("Q.Min", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 77)

        g.DrawString(SymbolOrAddress(tag_6), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 90)
        g.DrawString("Q.Max", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 90)

        ' tag_4 is the output operand. It is right-aligned above the right wire at y 22, using the
        ' same Label_en measurement as the other blocks.
        cikis_adi = SymbolOrAddress(tag_4)
        Label_en.Text = cikis_adi
        Dim genislik As Integer = 112 - Label_en.Width
        g.DrawString(cikis_adi, New Font("Arial", 8), New SolidBrush(Renk_yazı), genislik, 22)
        g.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)


        If updown = 2 Then
            g.DrawLine(reload_pen, 148, 38, 148, resim_yükseklik - 1)
            g.DrawLine(reload_pen, 149, 38, 149, resim_yükseklik - 1)
        End If

        g.Dispose()
        DtCell.Value = b
    End Sub

    Private Sub VAL_STR(ByVal DtCell As DataGridViewCell)

        Dim resim_yükseklik As Integer = DtCell.Size.Height
        If GridStil <> 0 Then resim_yükseklik = resim_yükseklik - 1

        Dim b As New Bitmap(150, resim_yükseklik)
        Dim g As Graphics = Graphics.FromImage(b)
        Dim cikis_adi As String

        ' tag_1, the format operand, has no "???" placeholder, so an empty format is drawn as an
        ' empty string.
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, resim_yükseklik))


        If col = 0 Then
            g.DrawLine(reload_pen, 0, 0, 0, resim_yükseklik - 1)
            g.DrawLine(reload_pen, 1, 0, 1, resim_yükseklik - 1)
        End If

        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then g.DrawRectangle(Pens.Black, 0, 0, 149, resim_yükseklik - 1)
        End If

        g.DrawLine(reload_pen, 0, 36, 40, 36)
        g.DrawLine(reload_pen, 0, 37, 40, 37)

        g.DrawLine(reload_pen, 112, 36, 149, 36)
        g.DrawLine(reload_pen, 112, 37, 149, 37)

        g.DrawRectangle(reload_pen, 40, 5, 71, 61)
        g.DrawRectangle(reload_pen, 41, 6, 69, 59)
        g.DrawString("VAL_STR", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        ' The first row holds the format operand and the second holds the input. tag_3 is the
        ' output.
        g.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        g.DrawString("Format", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        g.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        g.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        cikis_adi = SymbolOrAddress(tag_3)
        Label_en.Text = cikis_adi
        Dim genislik As Integer = 112 - Label_en.Width
        g.DrawString(cikis_adi, New Font("Arial", 8), New SolidBrush(Renk_yazı), genislik, 22)
        g.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)


        If updown = 2 Then
            g.DrawLine(reload_pen, 148, 38, 148, resim_yükseklik - 1)
            g.DrawLine(reload_pen, 149, 38, 149, resim_yükseklik - 1)
        End If

        g.Dispose()
        DtCell.Value = b

    End Sub
    Private Sub STR_VAL(ByVal DtCell As DataGridViewCell)
        Dim resim_yükseklik As Integer = DtCell.Size.Height
        If GridStil <> 0 Then resim_yükseklik = resim_yükseklik - 1

        Dim b As New Bitmap(150, resim_yükseklik)
        Dim g As Graphics = Graphics.FromImage(b)
        Dim cikis_adi As String
        ' This block has the same operand layout as VAL_STR: tag_1 is the format, tag_2 the input
        ' and tag_3 the output. Only the title differs.
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"

        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, resim_yükseklik))

        If col = 0 Then
            g.DrawLine(reload_pen, 0, 0, 0, resim_yükseklik - 1)
            g.DrawLine(reload_pen, 1, 0, 1, resim_yükseklik - 1)
        End If

        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then g.DrawRectangle(Pens.Black, 0, 0, 149, resim_yükseklik - 1)
        End If

        g.DrawLine(reload_pen, 0, 36, 40, 36)
        g.DrawLine(reload_pen, 0, 37, 40, 37)

        g.DrawLine(reload_pen, 112, 36, 149, 36)
        g.DrawLine(reload_pen, 112, 37, 149, 37)

        g.DrawRectangle(reload_pen, 40, 5, 71, 61)
        g.DrawRectangle(reload_pen, 41, 6, 69, 59)
        g.DrawString("STR_VAL", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        g.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        g.DrawString("Format", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        g.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        g.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        ' The output name is right-aligned to end at x 112. Its width comes from Label_en after
        ' its Text is set.
        cikis_adi = SymbolOrAddress(tag_3)
        Label_en.Text = cikis_adi
        Dim genislik As Integer = 112 - Label_en.Width
        g.DrawString(cikis_adi, New Font("Arial", 8), New SolidBrush(Renk_yazı), genislik, 22)
        g.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)


        If updown = 2 Then
            g.DrawLine(reload_pen, 148, 38, 148, resim_yükseklik - 1)
            g.DrawLine(reload_pen, 149, 38, 149, resim_yükseklik - 1)
        End If

        g.Dispose()
        DtCell.Value = b

    End Sub

    Private Sub ctu(ByVal DtCell As DataGridViewCell)
        Dim resim_yükseklik As Integer = DtCell.Size.Height
        If GridStil <> 0 Then resim_yükseklik = resim_yükseklik - 1

        Dim b As New Bitmap(150, resim_yükseklik)
        Dim g As Graphics = Graphics.FromImage(b)
        Dim cikis_adi As String

        ' tag_1, the counter number, gets no placeholder: it is drawn as it is in the header
        ' instead of as an operand row.
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"
        If tag_4 = "" Then tag_4 = "???"

        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, resim_yükseklik))

        If col = 0 Then
            g.DrawLine(reload_pen, 0, 0, 0, resim_yükseklik - 1)
            g.DrawLine(reload_pen, 1, 0, 1, resim_yükseklik - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then g.DrawRectangle(Pens.Black, 0, 0, 149, resim_yükseklik - 1)
        End If

        g.DrawLine(reload_pen, 0, 36, 40, 36)
        g.DrawLine(reload_pen, 0, 37, 40, 37)

        g.DrawLine(reload_pen, 112, 36, 149, 36)
        g.DrawLine(reload_pen, 112, 37, 149, 37)

        g.DrawRectangle(reload_pen, 40, 5, 71, 61)
        g.DrawRectangle(reload_pen, 41, 6, 69, 59)

        g.DrawString("CTU", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        ' The counter number goes into the header beside the title, in Crimson at x 75. It is
        ' drawn without passing through SymbolOrAddress, and its "Cnt.No" caption sits outside the
        ' box at x 111.
        g.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.Crimson), 75, 6)
        g.DrawString("Cnt.No", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 6)

        ' The two inputs are tag_2 and tag_3, captioned Set and Up, in the rows at y 38 and 51.
        g.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        g.DrawString("Set", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        g.DrawString(SymbolOrAddress(tag_3), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        g.DrawString("Up", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)


        ' tag_4 is the counter's value operand. It is right-aligned above the right wire, and its
        ' caption reads "Value" instead of "Output".
        cikis_adi = SymbolOrAddress(tag_4)
        Label_en.Text = cikis_adi
        Dim genislik As Integer = 112 - Label_en.Width
        g.DrawString(cikis_adi, New Font("Arial", 8), New SolidBrush(Renk_yazı), genislik, 22)
        g.DrawString("Value", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)


        ' As in the other blocks, updown = 2 extends the right wire downward along the bitmap's
        ' right edge.
        If updown = 2 Then
            g.DrawLine(reload_pen, 148, 38, 148, resim_yükseklik - 1)
            g.DrawLine(reload_pen, 149, 38, 149, resim_yükseklik - 1)
        End If

        g.Dispose()
        DtCell.Value = b

    End Sub

End Class
