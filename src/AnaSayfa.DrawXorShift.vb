' Draws six ladder function blocks (XOR_W, XOR_D, SHR_B, SHR_W, SHR_D, SHL_B) as 150-pixel-wide
' bitmaps and stores each one as a DataGridView cell's Value. Every method takes only the target
' cell and reads the rest from shared form state: tag_1..tag_3 for the operand texts, col and
' updown for the connecting rails, renk_duvar for the background, GridStil for the height, and
' reload_pen, reload_color and Renk_yazı for colours. The caller must set these fields before each
' call. Operands pass through SymbolOrAddress before they are drawn, and Label_en is used to
' measure the output text so it can be right-aligned. The six methods share one layout and differ
' only in the title text and the captions of the two inputs.
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System
Imports System.Net.Sockets
Imports Renci.SshNet
Imports System.Xml.Serialization
Imports System.Management
Imports System.Threading.Thread
Imports System.Drawing.Printing
Imports Dundas.Charting.WinControl
Imports ZenneLio.BarGraph
Imports Microsoft.Office.Interop
Imports excel = Microsoft.Office.Interop.Excel
Imports System.Threading.Timer
Imports WExcel = Microsoft.Office.Interop.Excel
Imports System.Security.Cryptography
Imports System.Security.Permissions
Imports MySql.Data.MySqlClient
Imports System.Math
Partial Public Class AnaSayfa

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws a two-input block: input wire on the left, boxed title, two operand texts inside the
    ''' box, output text and wire on the right. The finished bitmap becomes the cell's Value.
    ''' </summary>
    Private Sub XOR_W(ByVal DtCell As DataGridViewCell)
        Dim w As Integer
        Dim e As Graphics
        ' When GridStil is nonzero, the bitmap is one pixel shorter than the cell, so a 70-pixel
        ' cell gets a 69-pixel image. Every h - 1 below then means the last row of that shorter
        ' image.
        Dim h As Integer = DtCell.Size.Height
        If GridStil <> 0 Then
            h = h - 1
        End If
        Dim w1 As String
        ' The width is fixed at 150 whatever the cell's width, and every x coordinate below
        ' assumes the range 0..149.
        Dim Cell_degeri As New Bitmap(150, h)
        e = Graphics.FromImage(Cell_degeri)
        ' The defaults are written back into the shared fields, so "???" remains in tag_2 and
        ' tag_3 after this call. tag_1 gets no default.
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"
        e.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, h))
        ' In column 0 a two-pixel vertical rail is drawn at the left edge over the full image
        ' height.
        If col = 0 Then
            e.DrawLine(reload_pen, 0, 0, 0, h - 1)
            e.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If
        ' A black frame appears only when exactly one grid cell is selected and the background is
        ' exactly 200,255,255. Any other shade leaves the block unframed.
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                e.DrawRectangle(System.Drawing.Pens.Black, 0, 0, 149, h - 1)
            End If
        End If
        ' The input wire is two pixels thick (rows 36 and 37) and runs from the left edge to the
        ' box at x 40.
        e.DrawLine(reload_pen, 0, 36, 40, 36)
        e.DrawLine(reload_pen, 0, 37, 40, 37)

        ' The output wire mirrors the input wire and runs from the box's right side at x 112 to
        ' the right edge at x 149.
        e.DrawLine(reload_pen, 112, 36, 149, 36)
        e.DrawLine(reload_pen, 112, 37, 149, 37)

        ' Two nested rectangles give the box a two-pixel outline spanning x 40..111 and y 5..66.
        e.DrawRectangle(reload_pen, 40, 5, 71, 61)
        e.DrawRectangle(reload_pen, 41, 6, 69, 59)
        e.DrawString("XOR_W", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)

        ' Operand texts start at x 41 inside the box, and the grey captions at x 0 lie outside it
        ' over the input wire. Input 1 is at y 38 and Input 2 at y 51.
        e.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        e.DrawString("Input 1", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        e.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        e.DrawString("Input 2", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        ' The output text is right-aligned against x 112 by first placing it in Label_en and
        ' reading the label's width. For example, a width of 30 puts the text at x 82. A text
        ' wider than 112 pixels gives a negative x and is clipped at the left.
        w1 = (SymbolOrAddress(tag_3))
        Label_en.Text = w1
        w = 112 - Label_en.Width
        e.DrawString(w1, New Font("Arial", 8), New SolidBrush(Renk_yazı), w, 22)
        ' The "Output" caption starts at x 111, just right of the box, at the same height as the
        ' output text.
        e.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        ' When updown is 2, a two-pixel rail runs down the right edge from just below the output
        ' wire (y 38) to the bottom of the image.
        If updown = 2 Then
            e.DrawLine(reload_pen, 148, 38, 148, h - 1)
            e.DrawLine(reload_pen, 149, 38, 149, h - 1)

        End If
        DtCell.Value = Cell_degeri

    End Sub
    ''' <summary>
    ''' Draws the same block as XOR_W, with "XOR_D" as the only difference, in the title.
    ''' </summary>
    Private Sub XOR_D(ByVal DtCell As DataGridViewCell)

        Dim w As Integer
        Dim e As Graphics
        Dim h As Integer = DtCell.Size.Height
        If GridStil <> 0 Then
            h = h - 1
        End If
        Dim w1 As String
        Dim Cell_degeri As New Bitmap(150, h)
        e = Graphics.FromImage(Cell_degeri)
        ' As in XOR_W, these defaults change the shared fields, not local copies.
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"
        e.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, h))
        If col = 0 Then
            e.DrawLine(reload_pen, 0, 0, 0, h - 1)
            e.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If
        ' The frame rule matches XOR_W: one selected cell and a background of exactly 200,255,255.
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                e.DrawRectangle(System.Drawing.Pens.Black, 0, 0, 149, h - 1)
            End If
        End If
        e.DrawLine(reload_pen, 0, 36, 40, 36)
        e.DrawLine(reload_pen, 0, 37, 40, 37)

        e.DrawLine(reload_pen, 112, 36, 149, 36)
        e.DrawLine(reload_pen, 112, 37, 149, 37)

        e.DrawRectangle(reload_pen, 40, 5, 71, 61)
        e.DrawRectangle(reload_pen, 41, 6, 69, 59)
        e.DrawString("XOR_D", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)

        e.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        e.DrawString("Input 1", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        e.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        e.DrawString("Input 2", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        ' The output text is right-aligned with Label_en's width, as in XOR_W.
        w1 = (SymbolOrAddress(tag_3))
        Label_en.Text = w1
        w = 112 - Label_en.Width
        e.DrawString(w1, New Font("Arial", 8), New SolidBrush(Renk_yazı), w, 22)
        e.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)
        ' The right-edge rail for updown = 2 starts at y 38, below the output wire.
        If updown = 2 Then
            e.DrawLine(reload_pen, 148, 38, 148, h - 1)
            e.DrawLine(reload_pen, 149, 38, 149, h - 1)

        End If
        DtCell.Value = Cell_degeri

    End Sub
    ''' <summary>
    ''' Uses the XOR layout, but the captions read "Input" and "Count", so tag_1 is the value and
    ''' tag_2 the amount for the shift block titled SHR_B.
    ''' </summary>
    Private Sub SHR_B(ByVal DtCell As DataGridViewCell)
        Dim w As Integer
        Dim e As Graphics
        ' Height rule as in XOR_W: one pixel less when GridStil is nonzero.
        Dim h As Integer = DtCell.Size.Height
        If GridStil <> 0 Then
            h = h - 1
        End If
        Dim w1 As String
        Dim Cell_degeri As New Bitmap(150, h)
        e = Graphics.FromImage(Cell_degeri)
        ' An empty count or output shows as "???". An empty input tag_1 is not replaced.
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"
        e.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, h))

        ' Left rail drawn only for column 0.
        If col = 0 Then
            e.DrawLine(reload_pen, 0, 0, 0, h - 1)
            e.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                e.DrawRectangle(System.Drawing.Pens.Black, 0, 0, 149, h - 1)
            End If
        End If
        e.DrawLine(reload_pen, 0, 36, 40, 36)
        e.DrawLine(reload_pen, 0, 37, 40, 37)

        e.DrawLine(reload_pen, 112, 36, 149, 36)
        e.DrawLine(reload_pen, 112, 37, 149, 37)

        e.DrawRectangle(reload_pen, 40, 5, 71, 61)
        e.DrawRectangle(reload_pen, 41, 6, 69, 59)
        e.DrawString("SHR_B", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)

        e.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        e.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        e.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        ' tag_2 is drawn under the "Count" caption at y 51.
        e.DrawString("Count", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        w1 = (SymbolOrAddress(tag_3))
        Label_en.Text = w1
        ' Right-aligns the output text against the box edge by measuring it in Label_en.
        w = 112 - Label_en.Width
        e.DrawString(w1, New Font("Arial", 8), New SolidBrush(Renk_yazı), w, 22)
        e.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)
        If updown = 2 Then
            e.DrawLine(reload_pen, 148, 38, 148, h - 1)
            e.DrawLine(reload_pen, 149, 38, 149, h - 1)

        End If

        DtCell.Value = Cell_degeri
    End Sub
    ''' <summary>
    ''' Same as SHR_B except for the title text.
    ''' </summary>
    Private Sub SHR_W(ByVal DtCell As DataGridViewCell)
        Dim w As Integer
        Dim e As Graphics
        ' The bitmap height follows the cell height, less one pixel when GridStil is nonzero.
        Dim h As Integer = DtCell.Size.Height
        If GridStil <> 0 Then
            h = h - 1
        End If
        Dim w1 As String
        Dim Cell_degeri As New Bitmap(150, h)
        e = Graphics.FromImage(Cell_degeri)
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"
        e.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, h))
        If col = 0 Then
            e.DrawLine(reload_pen, 0, 0, 0, h - 1)
            e.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If
        ' The black frame is drawn only for a single selection on the exact 200,255,255
        ' background.
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                e.DrawRectangle(System.Drawing.Pens.Black, 0, 0, 149, h - 1)
            End If
        End If
        e.DrawLine(reload_pen, 0, 36, 40, 36)
        e.DrawLine(reload_pen, 0, 37, 40, 37)

        e.DrawLine(reload_pen, 112, 36, 149, 36)
        e.DrawLine(reload_pen, 112, 37, 149, 37)

        e.DrawRectangle(reload_pen, 40, 5, 71, 61)
        e.DrawRectangle(reload_pen, 41, 6, 69, 59)
        e.DrawString("SHR_W", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)

        e.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        e.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        ' The second operand is captioned "Count", as in SHR_B.
        e.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        e.DrawString("Count", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        w1 = (SymbolOrAddress(tag_3))
        Label_en.Text = w1
        w = 112 - Label_en.Width
        e.DrawString(w1, New Font("Arial", 8), New SolidBrush(Renk_yazı), w, 22)
        e.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        ' Rail on the right edge only when updown is 2.
        If updown = 2 Then
            e.DrawLine(reload_pen, 148, 38, 148, h - 1)
            e.DrawLine(reload_pen, 149, 38, 149, h - 1)

        End If
        DtCell.Value = Cell_degeri
    End Sub
    ''' <summary>
    ''' Same as SHR_B except for the title text.
    ''' </summary>
    Private Sub SHR_D(ByVal DtCell As DataGridViewCell)
        Dim w As Integer
        Dim e As Graphics
        Dim h As Integer = DtCell.Size.Height
        If GridStil <> 0 Then
            h = h - 1
        End If
        Dim w1 As String
        Dim Cell_degeri As New Bitmap(150, h)
        e = Graphics.FromImage(Cell_degeri)
        ' These defaults persist in the shared fields after the call.
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"
        e.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, h))
        If col = 0 Then
            e.DrawLine(reload_pen, 0, 0, 0, h - 1)
            e.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                e.DrawRectangle(System.Drawing.Pens.Black, 0, 0, 149, h - 1)
            End If
        End If
        e.DrawLine(reload_pen, 0, 36, 40, 36)
        e.DrawLine(reload_pen, 0, 37, 40, 37)

        ' Output wire from the box edge to the right border, rows 36 and 37.
        e.DrawLine(reload_pen, 112, 36, 149, 36)
        e.DrawLine(reload_pen, 112, 37, 149, 37)

        e.DrawRectangle(reload_pen, 40, 5, 71, 61)
        e.DrawRectangle(reload_pen, 41, 6, 69, 59)
        e.DrawString("SHR_D", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)

        e.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        e.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        e.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        e.DrawString("Count", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        ' The output position is 112 minus the measured label width.
        w1 = (SymbolOrAddress(tag_3))
        Label_en.Text = w1
        w = 112 - Label_en.Width
        e.DrawString(w1, New Font("Arial", 8), New SolidBrush(Renk_yazı), w, 22)
        e.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)
        ' When updown is 2, the right-hand rail continues from below the output wire to the last
        ' image row.
        If updown = 2 Then
            e.DrawLine(reload_pen, 148, 38, 148, h - 1)
            e.DrawLine(reload_pen, 149, 38, 149, h - 1)

        End If

        DtCell.Value = Cell_degeri
    End Sub
    ''' <summary>
    ''' Same layout and captions as the SHR methods. Only the title, "SHL_B", differs.
    ''' </summary>
    Private Sub SHL_B(ByVal DtCell As DataGridViewCell)
        Dim w As Integer
        Dim e As Graphics
        Dim h As Integer = DtCell.Size.Height
        If GridStil <> 0 Then
            h = h - 1
        End If
        Dim w1 As String
        Dim Cell_degeri As New Bitmap(150, h)
        e = Graphics.FromImage(Cell_degeri)
        ' "???" placeholders apply to the count and output only.
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"
        e.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, h))
        If col = 0 Then
            e.DrawLine(reload_pen, 0, 0, 0, h - 1)
            e.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If
        ' Frame shown under the same single-selection and exact-colour rule.
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                e.DrawRectangle(System.Drawing.Pens.Black, 0, 0, 149, h - 1)
            End If
        End If
        e.DrawLine(reload_pen, 0, 36, 40, 36)
        e.DrawLine(reload_pen, 0, 37, 40, 37)

        e.DrawLine(reload_pen, 112, 36, 149, 36)
        e.DrawLine(reload_pen, 112, 37, 149, 37)

        e.DrawRectangle(reload_pen, 40, 5, 71, 61)
        e.DrawRectangle(reload_pen, 41, 6, 69, 59)
        e.DrawString("SHL_B", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)

        e.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        e.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        e.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        e.DrawString("Count", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        ' Label_en's text is overwritten on every call, so after drawing it holds the last output
        ' operand.
        w1 = (SymbolOrAddress(tag_3))
        Label_en.Text = w1
        w = 112 - Label_en.Width
        e.DrawString(w1, New Font("Arial", 8), New SolidBrush(Renk_yazı), w, 22)
        e.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)
        If updown = 2 Then
            e.DrawLine(reload_pen, 148, 38, 148, h - 1)
            e.DrawLine(reload_pen, 149, 38, 149, h - 1)

        End If
        ' The image is stored in the cell. The grid shows it only if the cell displays images.
        DtCell.Value = Cell_degeri
    End Sub

End Class
