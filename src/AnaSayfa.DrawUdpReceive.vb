' Renders two function blocks, labelled URCV and USERVER, as 150-pixel-wide bitmaps and stores
' each image as the value of a DataGridViewCell. Both methods read the form's shared tag_ fields,
' which must be filled before the call. They write "???" back into any empty tag and may rewrite
' the address tag into dotted form, so these changes remain visible to later code. Every value is
' passed through SymbolOrAddress before drawing. Right-aligned values are measured by putting the
' text into Label_en and reading its Width.
Imports Microsoft.Win32
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports System.Text
Imports System.Linq
Imports System.Security.Cryptography
Imports Renci.SshNet

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the URCV block. tag_3 to tag_5 are the left-side values. tag_1, tag_6, tag_2, tag_7,
    ''' tag_9 and tag_8 run down the right side in that order, so Busy comes from tag_9 and Error
    ''' from tag_8.
    ''' </summary>
    Private Sub URCV(ByVal DtCell As DataGridViewCell)
        Dim reisim As String
        Dim heitg As Integer = DtCell.Size.Height
        ' When GridStil is nonzero the bitmap is one pixel shorter than the cell, for example 143
        ' pixels for a 144-pixel cell.
        If GridStil <> 0 Then heitg = heitg - 1

        Dim img As New Bitmap(150, heitg)
        Dim dra As Graphics = Graphics.FromImage(img)

        ' The placeholder is stored in the shared field itself. An empty tag_2 therefore becomes
        ' "???", fails IsNumeric below and is drawn as "???".
        If tag_1 = "" Then
            tag_1 = "???"
        End If
        If tag_2 = "" Then
            tag_2 = "???"
        End If
        If tag_3 = "" Then
            tag_3 = "???"
        End If
        If tag_4 = "" Then
            tag_4 = "???"
        End If
        If tag_5 = "" Then
            tag_5 = "???"
        End If
        If tag_6 = "" Then
            tag_6 = "???"
        End If
        If tag_7 = "" Then
            tag_7 = "???"
        End If
        If tag_8 = "" Then
            tag_8 = "???"
        End If
        If tag_9 = "" Then
            tag_9 = "???"
        End If


        ' The whole bitmap is filled with renk_duvar first, and everything else is drawn over it.
        dra.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, heitg))

        ' When col is 0, a two-pixel line is drawn down the full left edge.
        If col = 0 Then
            dra.DrawLine(reload_pen, 0, 0, 0, heitg - 1)
            dra.DrawLine(reload_pen, 1, 0, 1, heitg - 1)
        End If
        ' A black frame is drawn only when exactly one cell is selected and the fill colour is
        ' exactly ARGB 200,255,255.
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                dra.DrawRectangle(Pens.Black, 0, 0, 149, heitg - 1)
            End If
        End If

        ' These two-pixel stubs at y 36 and 37 run from the left cell edge to the box and from the
        ' box out to x 149.
        dra.DrawLine(reload_pen, 0, 36, 40, 36)
        dra.DrawLine(reload_pen, 0, 37, 40, 37)

        dra.DrawLine(reload_pen, 112, 36, 149, 36)
        dra.DrawLine(reload_pen, 112, 37, 149, 37)

        ' The outline is drawn twice, one pixel apart, to make a two-pixel border. It reaches y
        ' 143, so any cell shorter than that cuts off the bottom of the block.
        dra.DrawRectangle(reload_pen, 40, 5, 71, 138)
        dra.DrawRectangle(reload_pen, 41, 6, 69, 136)
        dra.DrawString("URCV", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)

        ' Left-side values start at x 41, just inside the box, and their gray captions start at x
        ' 0. Rows are 13 pixels apart from y 38.
        dra.DrawString(SymbolOrAddress(tag_3), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        dra.DrawString("U.Port", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        dra.DrawString(SymbolOrAddress(tag_4), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        dra.DrawString("R.Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        dra.DrawString(SymbolOrAddress(tag_5), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
        dra.DrawString("Mx.Cnt", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)

        ' Each right-side value is drawn so that it ends at x 112, the box's right edge, and its
        ' caption starts at x 111. For a measured width of 30 pixels, xx is 82. Label_en keeps the
        ' last value measured.
        reisim = SymbolOrAddress(tag_1)
        Label_en.Text = reisim
        Dim xx = 112 - Label_en.Width
        dra.DrawString(reisim, New Font("Arial", 8), New SolidBrush(Renk_yazı), xx, 22)
        dra.DrawString("Socket", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        reisim = SymbolOrAddress(tag_6)
        Label_en.Text = reisim
        xx = 112 - Label_en.Width
        dra.DrawString(reisim, New Font("Arial", 8), New SolidBrush(Renk_yazı), xx, 77)
        dra.DrawString("R.Cnt", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 77)

        If IsNumeric(tag_2) AndAlso CDbl(tag_2) >= 0 AndAlso CDbl(tag_2) <= UInt32.MaxValue Then
            ' The number is read as a 32-bit address, highest byte first. On little-endian
            ' Windows, BitConverter returns the lowest byte first, so zz(3) leads. For example,
            ' 3232235777 becomes 192.168.1.1. A negative value, or one above 4294967295, is
            ' left as typed.
            Dim k As UInt32 = tag_2
            Dim zz As Byte() = BitConverter.GetBytes(k)
            tag_2 = zz(3) & "."
            tag_2 = tag_2 & zz(2) & "."
            tag_2 = tag_2 & zz(1) & "."
            tag_2 = tag_2 & zz(0)
        End If
        reisim = SymbolOrAddress(tag_2)
        Label_en.Text = reisim
        xx = 112 - Label_en.Width
        dra.DrawString(reisim, New Font("Arial", 8), New SolidBrush(Renk_yazı), xx, 90)
        dra.DrawString("Ip Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 90)

        reisim = SymbolOrAddress(tag_7)
        Label_en.Text = reisim
        xx = 112 - Label_en.Width
        dra.DrawString(reisim, New Font("Arial", 8), New SolidBrush(Renk_yazı), xx, 103)
        dra.DrawString("Done", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 103)

        reisim = SymbolOrAddress(tag_9)
        Label_en.Text = reisim
        xx = 112 - Label_en.Width
        dra.DrawString(reisim, New Font("Arial", 8), New SolidBrush(Renk_yazı), xx, 116)
        dra.DrawString("Busy", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 116)

        reisim = SymbolOrAddress(tag_8)
        Label_en.Text = reisim
        xx = 112 - Label_en.Width
        dra.DrawString(reisim, New Font("Arial", 8), New SolidBrush(Renk_yazı), xx, 129)
        dra.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 129)

        ' When updown is 2, a two-pixel line runs down the right edge from y 38 to the bottom.
        If updown = 2 Then
            dra.DrawLine(reload_pen, 148, 38, 148, heitg - 1)
            dra.DrawLine(reload_pen, 149, 38, 149, heitg - 1)
        End If

        ' The Graphics object is released before the bitmap is given to the cell.
        dra.Dispose()
        DtCell.Value = img
    End Sub
    ''' <summary>
    ''' Draws the USERVER block in the same layout but taller. tag_2 to tag_4 and tag_8 to tag_10
    ''' are on the left side. tag_1, tag_5, tag_6, tag_7, tag_11, tag_12 and tag_13 are on the right
    ''' side.
    ''' </summary>
    Private Sub USERVER(ByVal DtCell As DataGridViewCell)
        Dim reisim As String
        Dim heitg As Integer = DtCell.Size.Height
        If GridStil <> 0 Then heitg = heitg - 1

        Dim img As New Bitmap(150, heitg)
        Dim dra As Graphics = Graphics.FromImage(img)

        ' As in URCV, each empty tag is replaced with "???" in the shared field.
        If tag_1 = "" Then
            tag_1 = "???"
        End If
        If tag_2 = "" Then
            tag_2 = "???"
        End If
        If tag_3 = "" Then
            tag_3 = "???"
        End If
        If tag_4 = "" Then
            tag_4 = "???"
        End If
        If tag_5 = "" Then
            tag_5 = "???"
        End If
        If tag_6 = "" Then
            tag_6 = "???"
        End If
        If tag_7 = "" Then
            tag_7 = "???"
        End If
        If tag_8 = "" Then
            tag_8 = "???"
        End If
        If tag_9 = "" Then
            tag_9 = "???"
        End If
        If tag_10 = "" Then
            tag_10 = "???"
        End If
        If tag_11 = "" Then
            tag_11 = "???"
        End If
        If tag_12 = "" Then
            tag_12 = "???"
        End If
        If tag_13 = "" Then
            tag_13 = "???"
        End If

        dra.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, heitg))

        If col = 0 Then
            dra.DrawLine(reload_pen, 0, 0, 0, heitg - 1)
            dra.DrawLine(reload_pen, 1, 0, 1, heitg - 1)
        End If

        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                dra.DrawRectangle(Pens.Black, 0, 0, 149, heitg - 1)
            End If
        End If

        dra.DrawLine(reload_pen, 0, 36, 40, 36)
        dra.DrawLine(reload_pen, 0, 37, 40, 37)

        dra.DrawLine(reload_pen, 112, 36, 149, 36)
        dra.DrawLine(reload_pen, 112, 37, 149, 37)

        ' The taller outline ends at y 195 to make room for the extra rows, so the cell must be
        ' taller than for URCV.
        dra.DrawRectangle(reload_pen, 40, 5, 71, 190)
        dra.DrawRectangle(reload_pen, 41, 6, 69, 188)
        dra.DrawString("USERVER", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)

        dra.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        dra.DrawString("U.Port", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        dra.DrawString(SymbolOrAddress(tag_3), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        dra.DrawString("R.Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        dra.DrawString(SymbolOrAddress(tag_4), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
        dra.DrawString("Mx.Cnt", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)

        ' A second group of left-side values starts at y 116. The left column is empty between y
        ' 77 and 103, where only right-side values appear.
        dra.DrawString(SymbolOrAddress(tag_8), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 116)
        dra.DrawString("S.Req.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 116)
        dra.DrawString(SymbolOrAddress(tag_9), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 129)
        dra.DrawString("S.Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 129)
        dra.DrawString(SymbolOrAddress(tag_10), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 142)
        dra.DrawString("Count", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 142)

        reisim = SymbolOrAddress(tag_1)
        Label_en.Text = reisim
        Dim xx = 112 - Label_en.Width
        dra.DrawString(reisim, New Font("Arial", 8), New SolidBrush(Renk_yazı), xx, 22)
        dra.DrawString("Socket", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        reisim = SymbolOrAddress(tag_5)
        Label_en.Text = reisim
        xx = 112 - Label_en.Width
        dra.DrawString(reisim, New Font("Arial", 8), New SolidBrush(Renk_yazı), xx, 77)
        dra.DrawString("R.Cnt", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 77)

        If IsNumeric(tag_6) AndAlso CDbl(tag_6) >= 0 AndAlso CDbl(tag_6) <= UInt32.MaxValue Then
            Dim k As UInt32 = tag_6
            Dim zz As Byte() = BitConverter.GetBytes(k)
            tag_6 = zz(3) & "."
            tag_6 = tag_6 & zz(2) & "."
            tag_6 = tag_6 & zz(1) & "."
            tag_6 = tag_6 & zz(0)
        End If
        reisim = SymbolOrAddress(tag_6)
        Label_en.Text = reisim
        xx = 112 - Label_en.Width
        dra.DrawString(reisim, New Font("Arial", 8), New SolidBrush(Renk_yazı), xx, 90)
        dra.DrawString("Ip Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 90)

        reisim = SymbolOrAddress(tag_7)
        Label_en.Text = reisim
        xx = 112 - Label_en.Width
        dra.DrawString(reisim, New Font("Arial", 8), New SolidBrush(Renk_yazı), xx, 103)
        dra.DrawString("Rcved", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 103)

        ' The last three status rows, at y 155, 168 and 181, sit inside the outline, which ends at
        ' y 195.
        reisim = SymbolOrAddress(tag_11)
        Label_en.Text = reisim
        xx = 112 - Label_en.Width
        dra.DrawString(reisim, New Font("Arial", 8), New SolidBrush(Renk_yazı), xx, 155)
        dra.DrawString("Done", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 155)

        reisim = SymbolOrAddress(tag_12)
        Label_en.Text = reisim
        xx = 112 - Label_en.Width
        dra.DrawString(reisim, New Font("Arial", 8), New SolidBrush(Renk_yazı), xx, 168)
        dra.DrawString("Busy", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 168)

        reisim = SymbolOrAddress(tag_13)
        Label_en.Text = reisim
        xx = 112 - Label_en.Width
        dra.DrawString(reisim, New Font("Arial", 8), New SolidBrush(Renk_yazı), xx, 181)
        dra.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 181)

        ' As in URCV, a right-edge line is drawn from y 38 when updown is 2.
        If updown = 2 Then
            dra.DrawLine(reload_pen, 148, 38, 148, heitg - 1)
            dra.DrawLine(reload_pen, 149, 38, 149, heitg - 1)
        End If

        ' The finished bitmap replaces the cell's value, and the grid paints it in place of text.
        dra.Dispose()
        DtCell.Value = img
    End Sub
End Class
