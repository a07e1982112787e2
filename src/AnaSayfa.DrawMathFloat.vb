' Renders instruction blocks as bitmaps for grid cells. Every method here draws the same
' 150-pixel-wide box with a title, two input rows and one output row, and differs from the others
' only in the title text. The finished image is stored as the cell's Value. Operands and colors
' are not passed in: the methods read form-level fields (tag_1 to tag_3, renk_duvar, col, updown,
' GridStil, reload_pen, reload_color, Renk_yazı), so the caller must set them before each call.
' Empty tag_2 or tag_3 is overwritten with "???" in those shared fields, and the placeholder stays
' after the call returns.
Imports System.Web
Imports System.Math
Imports System.IO.Ports
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Security.Cryptography

Partial Public Class AnaSayfa
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Draws into a new bitmap instead of painting the cell directly, so the picture travels as
   ''' DtCell.Value. The height comes from the cell, while the width is fixed at 150, and every x
   ''' coordinate below assumes that width.
   ''' </summary>
   Private Sub MOD_UI(ByVal DtCell As System.Windows.Forms.DataGridViewCell)
       Dim command As String
       Dim i, Ü As Integer, u, Bmp As Bitmap, Cell_height As Integer
       Dim z As Graphics
       Cell_height = DtCell.Size.Height
       ' When GridStil is nonzero the image is one pixel shorter than the cell: a 70-pixel cell
       ' yields a 69-pixel bitmap. Each Cell_height - 1 below then lands on that bitmap's last
       ' row.
       If GridStil <> 0 Then Cell_height = Cell_height - 1
       Bmp = New Bitmap(150, Cell_height) : z = Graphics.FromImage(Bmp)
       ' Empty second input and output are replaced in the shared fields themselves, not in
       ' locals, so the change outlasts this call. tag_1 gets no such default.
       If tag_2 = "" Then tag_2 = "???"
       If tag_3 = "" Then tag_3 = "???"
       ' Fills the whole image with renk_duvar first, so the lines and text drawn afterwards sit
       ' on that background.
       z.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, Cell_height))

       ' Only when col is exactly 0: a two-pixel vertical rail at x 0 and 1 over the full height.
       If col = 0 Then z.DrawLine(reload_pen, 0, 0, 0, Cell_height - 1) : z.DrawLine(reload_pen, 1, 0, 1, Cell_height - 1)
       ' The black frame appears only when exactly one grid cell is selected and the background
       ' equals RGB(200,255,255). Any other background skips it even with a single selection.
       If DataGridView4.SelectedCells.Count = 1 Then
           If renk_duvar = Color.FromArgb(200, 255, 255) Then z.DrawRectangle(Pens.Black, 0, 0, 149, Cell_height - 1)
       End If
       ' Two-pixel horizontal rails at y 36–37 run from the left edge to the box at x 40, and from
       ' x 112 to the right edge at x 149. They meet the box beside the first input row.
       z.DrawLine(reload_pen, 0, 36, 40, 36) : z.DrawLine(reload_pen, 0, 37, 40, 37) 'yukari_asagi
       z.DrawLine(reload_pen, 112, 36, 149, 36) : z.DrawLine(reload_pen, 112, 37, 149, 37) 'yukari_asagi

       ' Two nested rectangles make a two-pixel border: the outer one spans x 40–111 and y 5–66,
       ' the inner one x 41–110 and y 6–65. A cell shorter than 67 pixels clips the bottom of the
       ' box.
       z.DrawRectangle(reload_pen, 40, 5, 71, 61)
       z.DrawRectangle(reload_pen, 41, 6, 69, 59)
       'yazilar
       z.DrawString("MOD_UI", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
       ' Operand texts sit inside the box at y 38 and 51, each with a gray caption to its left
       ' starting at x 0.
       z.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
       z.DrawString("Input 1", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
       z.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
       z.DrawString("Input 2", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
       command = SymbolOrAddress(tag_3) 'text çevirme
       ' Label_en serves as a ruler: its text is set to the output string, and its Width is read
       ' back to right-align that string.
       Label_en.Text = command
       Ü = 112 - Label_en.Width
       ' The output text starts at x = 112 minus the label width so that it ends at the box's
       ' right edge; a width of 30 gives x = 82. This relies on Label_en resizing to its text. A
       ' string wider than 112 pixels gives a negative x and runs off the left.
       z.DrawString(command, New Font("Arial", 8), New SolidBrush(Renk_yazı), Ü, 22)
       z.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

       ' When updown is 2, a two-pixel vertical rail at x 148–149 runs from y 38 down to the last
       ' row. It continues the right-hand horizontal rail toward the next cell.
       If updown = 2 Then
           z.DrawLine(reload_pen, 148, 38, 148, Cell_height - 1)
           z.DrawLine(reload_pen, 149, 38, 149, Cell_height - 1)
       End If
       ' Nothing before this line touches the cell; assigning the bitmap is what makes the drawing
       ' appear.
       DtCell.Value = Bmp
   End Sub
   ''' <summary>
   ''' Same steps and coordinates as MOD_UI, titled MOD_SI. A change to geometry or colors has to be
   ''' repeated in every sibling method to keep the blocks alike.
   ''' </summary>
   Private Sub MOD_SI(ByVal DtCell As System.Windows.Forms.DataGridViewCell)
       Dim command As String
       Dim i, Ü As Integer, u, Bmp As Bitmap, Cell_height As Integer
       Dim z As Graphics
       Cell_height = DtCell.Size.Height
       ' Same height rule: the nonzero-GridStil case trims one pixel, and vertical extents use
       ' Cell_height - 1 to stay inside the image.
       If GridStil <> 0 Then Cell_height = Cell_height - 1
       Bmp = New Bitmap(150, Cell_height) : z = Graphics.FromImage(Bmp)
       If tag_2 = "" Then tag_2 = "???"
       If tag_3 = "" Then tag_3 = "???"
       z.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, Cell_height))

       If col = 0 Then z.DrawLine(reload_pen, 0, 0, 0, Cell_height - 1) : z.DrawLine(reload_pen, 1, 0, 1, Cell_height - 1)
       If DataGridView4.SelectedCells.Count = 1 Then
           If renk_duvar = Color.FromArgb(200, 255, 255) Then z.DrawRectangle(Pens.Black, 0, 0, 149, Cell_height - 1)
       End If
       z.DrawLine(reload_pen, 0, 36, 40, 36) : z.DrawLine(reload_pen, 0, 37, 40, 37) 'yukari_asagi
       z.DrawLine(reload_pen, 112, 36, 149, 36) : z.DrawLine(reload_pen, 112, 37, 149, 37) 'yukari_asagi

       z.DrawRectangle(reload_pen, 40, 5, 71, 61)
       z.DrawRectangle(reload_pen, 41, 6, 69, 59)
       'yazilar
       z.DrawString("MOD_SI", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
       z.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
       z.DrawString("Input 1", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
       z.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
       z.DrawString("Input 2", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
       ' The output passes through SymbolOrAddress before it is measured. The measured width is
       ' therefore that of the displayed string, not of tag_3 itself.
       command = SymbolOrAddress(tag_3) 'text çevirme
       Label_en.Text = command
       Ü = 112 - Label_en.Width
       z.DrawString(command, New Font("Arial", 8), New SolidBrush(Renk_yazı), Ü, 22)
       z.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

       ' Right rail down the cell only for updown = 2; other values leave the right side open
       ' below the output row.
       If updown = 2 Then
           z.DrawLine(reload_pen, 148, 38, 148, Cell_height - 1)
           z.DrawLine(reload_pen, 149, 38, 149, Cell_height - 1)
       End If
       DtCell.Value = Bmp
   End Sub

   ''' <summary>
   ''' Titled ADD_F; the drawing sequence is otherwise identical to the other blocks.
   ''' </summary>
   Private Sub add_float(ByVal DtCell As System.Windows.Forms.DataGridViewCell)
       Dim command As String
       Dim i, Ü As Integer, u, Bmp As Bitmap, Cell_height As Integer
       Dim z As Graphics
       Cell_height = DtCell.Size.Height
       If GridStil <> 0 Then Cell_height = Cell_height - 1
       Bmp = New Bitmap(150, Cell_height) : z = Graphics.FromImage(Bmp)
       ' Defaulting happens before any drawing, so SymbolOrAddress receives "???" rather than an
       ' empty string for the second input and the output.
       If tag_2 = "" Then tag_2 = "???"
       If tag_3 = "" Then tag_3 = "???"
       z.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, Cell_height))

       If col = 0 Then z.DrawLine(reload_pen, 0, 0, 0, Cell_height - 1) : z.DrawLine(reload_pen, 1, 0, 1, Cell_height - 1)
       ' The selection frame runs x 0–149 and y 0 to Cell_height - 1, tracing the image border
       ' just inside its edges.
       If DataGridView4.SelectedCells.Count = 1 Then
           If renk_duvar = Color.FromArgb(200, 255, 255) Then z.DrawRectangle(Pens.Black, 0, 0, 149, Cell_height - 1)
       End If
       z.DrawLine(reload_pen, 0, 36, 40, 36) : z.DrawLine(reload_pen, 0, 37, 40, 37) 'yukari_asagi
       z.DrawLine(reload_pen, 112, 36, 149, 36) : z.DrawLine(reload_pen, 112, 37, 149, 37) 'yukari_asagi

       z.DrawRectangle(reload_pen, 40, 5, 71, 61)
       z.DrawRectangle(reload_pen, 41, 6, 69, 59)
       'yazilar
       z.DrawString("ADD_F", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
       z.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
       z.DrawString("Input 1", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
       z.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
       z.DrawString("Input 2", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
       command = SymbolOrAddress(tag_3) 'text çevirme
       Label_en.Text = command
       Ü = 112 - Label_en.Width
       z.DrawString(command, New Font("Arial", 8), New SolidBrush(Renk_yazı), Ü, 22)
       z.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

       If updown = 2 Then
           z.DrawLine(reload_pen, 148, 38, 148, Cell_height - 1)
           z.DrawLine(reload_pen, 149, 38, 149, Cell_height - 1)
       End If
       DtCell.Value = Bmp
   End Sub

   ''' <summary>
   ''' Titled SUB_F; it shares all fields and coordinates with the other blocks.
   ''' </summary>
   Private Sub sub_float(ByVal DtCell As System.Windows.Forms.DataGridViewCell)
       Dim command As String
       Dim i, Ü As Integer, u, Bmp As Bitmap, Cell_height As Integer
       Dim z As Graphics
       Cell_height = DtCell.Size.Height
       If GridStil <> 0 Then Cell_height = Cell_height - 1
       Bmp = New Bitmap(150, Cell_height) : z = Graphics.FromImage(Bmp)
       If tag_2 = "" Then tag_2 = "???"
       If tag_3 = "" Then tag_3 = "???"
       z.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, Cell_height))

       ' Cells in any column other than 0 start without a left rail, so only the first column
       ' shows the connection from the left.
       If col = 0 Then z.DrawLine(reload_pen, 0, 0, 0, Cell_height - 1) : z.DrawLine(reload_pen, 1, 0, 1, Cell_height - 1)
       If DataGridView4.SelectedCells.Count = 1 Then
           If renk_duvar = Color.FromArgb(200, 255, 255) Then z.DrawRectangle(Pens.Black, 0, 0, 149, Cell_height - 1)
       End If
       z.DrawLine(reload_pen, 0, 36, 40, 36) : z.DrawLine(reload_pen, 0, 37, 40, 37) 'yukari_asagi
       z.DrawLine(reload_pen, 112, 36, 149, 36) : z.DrawLine(reload_pen, 112, 37, 149, 37) 'yukari_asagi

       z.DrawRectangle(reload_pen, 40, 5, 71, 61)
       z.DrawRectangle(reload_pen, 41, 6, 69, 59)
       'yazilar
       z.DrawString("SUB_F", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
       z.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
       z.DrawString("Input 1", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
       z.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
       z.DrawString("Input 2", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

       command = SymbolOrAddress(tag_3) 'text çevirme
       Label_en.Text = command
       Ü = 112 - Label_en.Width
       ' Ü depends on the width Label_en reports right after its text is set, so the label
       ' assignment must stay before this line.
       z.DrawString(command, New Font("Arial", 8), New SolidBrush(Renk_yazı), Ü, 22)
       z.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

       If updown = 2 Then
           z.DrawLine(reload_pen, 148, 38, 148, Cell_height - 1)
           z.DrawLine(reload_pen, 149, 38, 149, Cell_height - 1)
       End If
       DtCell.Value = Bmp
   End Sub

   ''' <summary>
   ''' Titled MUL_F; drawing order matters only in that the background fill comes first and later
   ''' shapes overwrite earlier ones.
   ''' </summary>
   Private Sub mul_float(ByVal DtCell As System.Windows.Forms.DataGridViewCell)
       Dim command As String
       Dim i, Ü As Integer, u, Bmp As Bitmap, Cell_height As Integer
       Dim z As Graphics
       Cell_height = DtCell.Size.Height
       If GridStil <> 0 Then Cell_height = Cell_height - 1
       Bmp = New Bitmap(150, Cell_height) : z = Graphics.FromImage(Bmp)
       If tag_2 = "" Then tag_2 = "???"
       If tag_3 = "" Then tag_3 = "???"
       z.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, Cell_height))

       If col = 0 Then z.DrawLine(reload_pen, 0, 0, 0, Cell_height - 1) : z.DrawLine(reload_pen, 1, 0, 1, Cell_height - 1)
       If DataGridView4.SelectedCells.Count = 1 Then
           If renk_duvar = Color.FromArgb(200, 255, 255) Then z.DrawRectangle(Pens.Black, 0, 0, 149, Cell_height - 1)
       End If
       z.DrawLine(reload_pen, 0, 36, 40, 36) : z.DrawLine(reload_pen, 0, 37, 40, 37) 'yukari_asagi
       z.DrawLine(reload_pen, 112, 36, 149, 36) : z.DrawLine(reload_pen, 112, 37, 149, 37) 'yukari_asagi

       z.DrawRectangle(reload_pen, 40, 5, 71, 61)
       z.DrawRectangle(reload_pen, 41, 6, 69, 59)
       'yazilar
       z.DrawString("MUL_F", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
       ' tag_1 is passed without the "???" default, so an empty first operand is drawn as whatever
       ' SymbolOrAddress returns for it.
       z.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
       z.DrawString("Input 1", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
       z.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
       z.DrawString("Input 2", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
       command = SymbolOrAddress(tag_3) 'text çevirme
       Label_en.Text = command
       Ü = 112 - Label_en.Width
       z.DrawString(command, New Font("Arial", 8), New SolidBrush(Renk_yazı), Ü, 22)
       z.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

       If updown = 2 Then
           z.DrawLine(reload_pen, 148, 38, 148, Cell_height - 1)
           z.DrawLine(reload_pen, 149, 38, 149, Cell_height - 1)
       End If
       DtCell.Value = Bmp
   End Sub

   ''' <summary>
   ''' Titled DIV_F. The title uses reload_color in a 10-point font at (43, 6), while operand and
   ''' output text use Renk_yazı at 8 points.
   ''' </summary>
   Private Sub dıv_float(ByVal DtCell As System.Windows.Forms.DataGridViewCell)
       Dim command As String
       Dim i, Ü As Integer, u, Bmp As Bitmap, Cell_height As Integer
       Dim z As Graphics
       Cell_height = DtCell.Size.Height
       If GridStil <> 0 Then Cell_height = Cell_height - 1
       Bmp = New Bitmap(150, Cell_height) : z = Graphics.FromImage(Bmp)
       If tag_2 = "" Then tag_2 = "???"
       If tag_3 = "" Then tag_3 = "???"
       z.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, Cell_height))

       If col = 0 Then z.DrawLine(reload_pen, 0, 0, 0, Cell_height - 1) : z.DrawLine(reload_pen, 1, 0, 1, Cell_height - 1)
       If DataGridView4.SelectedCells.Count = 1 Then
           If renk_duvar = Color.FromArgb(200, 255, 255) Then z.DrawRectangle(Pens.Black, 0, 0, 149, Cell_height - 1)
       End If
       z.DrawLine(reload_pen, 0, 36, 40, 36) : z.DrawLine(reload_pen, 0, 37, 40, 37) 'yukari_asagi
       z.DrawLine(reload_pen, 112, 36, 149, 36) : z.DrawLine(reload_pen, 112, 37, 149, 37) 'yukari_asagi

       z.DrawRectangle(reload_pen, 40, 5, 71, 61)
       z.DrawRectangle(reload_pen, 41, 6, 69, 59)
       'yazilar
       z.DrawString("DIV_F", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
       z.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
       z.DrawString("Input 1", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
       z.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
       z.DrawString("Input 2", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

       command = SymbolOrAddress(tag_3) 'text çevirme
       Label_en.Text = command
       Ü = 112 - Label_en.Width
       ' Output placement follows the same rule as the siblings: the string ends near x 112, and
       ' the gray Output caption starts at x 111 beside it.
       z.DrawString(command, New Font("Arial", 8), New SolidBrush(Renk_yazı), Ü, 22)
       z.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

       If updown = 2 Then
           z.DrawLine(reload_pen, 148, 38, 148, Cell_height - 1)
           z.DrawLine(reload_pen, 149, 38, 149, Cell_height - 1)
       End If
       ' Each call builds a fresh bitmap, and this assignment replaces whatever image the cell
       ' held before.
       DtCell.Value = Bmp
   End Sub
End Class
