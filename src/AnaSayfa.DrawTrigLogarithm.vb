' Draws function-block symbols for an editor grid: each method paints a 150-pixel-wide bitmap of
' one block, captioned ATAN, COS, ACOS, LN, LOG_10, EXP or EXPT, and stores it as the value of the
' given DataGridViewCell. No operand or flag is passed in. Every method reads form state set
' beforehand: the operand tags tag_1 to tag_3, the colors renk_duvar, Renk_yazı, reload_color and
' reload_pen, and the flags GridStil, col and updown. Operand text goes through SymbolOrAddress,
' and Label_en serves as a measuring label so the output name can be right-aligned against the
' block. The six single-input methods share one layout, while EXPT moves its text rows to fit a
' second input.
Imports System.Net.Sockets
Imports System.Data.SqlClient
Imports System.Management
Imports System.Net.Dns
Imports System.IO.Ports
Imports RtuLib
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Math
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Paints the ATAN block: a double-bordered box spanning x 40 to 111 and y 5 to 66, with one
    ''' input wire entering on the left and one output wire leaving on the right, both on rows 36
    ''' and 37. COS, ACOS, LN, LOG_10 and EXP repeat this body line for line with only the caption
    ''' changed, so a layout change has to be made in all six.
    ''' </summary>
    Private Sub ATAN(ByVal DtCell As DataGridViewCell)
        ' Bitmap height follows the cell, shortened by one pixel when GridStil is nonzero; a
        ' 40-pixel cell then gives a 39-pixel bitmap, while the width stays fixed at 150.
        Dim height As Integer = DtCell.Size.Height
        If GridStil <> 0 Then
            height -= 1
        End If
        Dim bmpFB_G As Bitmap = New Bitmap(150, height)
        Dim grFB_G As Graphics = Graphics.FromImage(bmpFB_G)
        ' tag_2 is shared form state, so the "???" placeholder is written back and stays there
        ' after this call; SymbolOrAddress then receives "???" instead of an empty string.
        If tag_2 = "" Then tag_2 = "???"
        grFB_G.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, height))
        ' When col is 0, a two-pixel vertical line runs at x 0 and 1 down the full bitmap height.
        If col = 0 Then
            grFB_G.DrawLine(reload_pen, 0, 0, 0, height - 1)
            grFB_G.DrawLine(reload_pen, 1, 0, 1, height - 1)
        End If
        ' The black outline appears only if exactly one grid cell is selected and the background
        ' color equals RGB 200,255,255; any other color or selection count leaves the block
        ' unframed.
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then grFB_G.DrawRectangle(Pens.Black, 0, 0, 149, height - 1)
        End If
        ' Left wire runs from x 0 to the box edge at 40 and right wire from the box edge at 112 to
        ' 149, each two pixels thick by drawing rows 36 and 37.
        grFB_G.DrawLine(reload_pen, 0, 36, 40, 36)
        grFB_G.DrawLine(reload_pen, 0, 37, 40, 37)
        grFB_G.DrawLine(reload_pen, 112, 36, 149, 36)
        grFB_G.DrawLine(reload_pen, 112, 37, 149, 37)
        ' DrawRectangle includes both end pixels, so width 71 covers x 40 to 111, and the inner
        ' rectangle one pixel in gives a two-pixel border matching the wires.
        grFB_G.DrawRectangle(reload_pen, 40, 5, 71, 61)
        grFB_G.DrawRectangle(reload_pen, 41, 6, 69, 59)
        grFB_G.DrawString("ATAN", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)

        ' Input name sits inside the box at its left edge, while the gray "Input" label on the
        ' same row starts at x 0 under the incoming wire.
        grFB_G.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
        grFB_G.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 48)
        Dim name_2 As String
        name_2 = SymbolOrAddress(tag_2)
        ' Label_en is used only to measure: after its Text is set, its reported Width sets the
        ' start of the output name so the name ends at x 112, the box's right edge; a width of 30
        ' gives x 82, and a width over 112 gives a negative x that clips the name on the left.
        Label_en.Text = name_2
        Dim x_position As Integer
        x_position = 112 - Label_en.Width
        grFB_G.DrawString(name_2, New Font("Arial", 8), New SolidBrush(Renk_yazı), x_position, 37)
        ' "Output" starts at x 111, just past the box, on row 37 directly under the right-hand
        ' wire.
        grFB_G.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 37)
        ' With updown equal to 2, a two-pixel vertical line drops from row 38, directly under the
        ' output wire, to the bottom of the bitmap at x 148 and 149.
        If updown = 2 Then
            grFB_G.DrawLine(reload_pen, 148, 38, 148, height - 1)
            grFB_G.DrawLine(reload_pen, 149, 38, 149, height - 1)
        End If
        ' Assigning the Bitmap as the cell value is what makes the grid show the block; nothing is
        ' returned to the caller.
        DtCell.Value = bmpFB_G
    End Sub

    ''' <summary>
    ''' COS block, same geometry and text rows as ATAN with the caption "COS".
    ''' </summary>
    Private Sub COS(ByVal DtCell As DataGridViewCell)
        Dim height As Integer = DtCell.Size.Height
        If GridStil <> 0 Then
            height -= 1
        End If
        Dim bmpFB_G As Bitmap = New Bitmap(150, height)
        Dim grFB_G As Graphics = Graphics.FromImage(bmpFB_G)
        If tag_2 = "" Then tag_2 = "???"
        grFB_G.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, height))
        If col = 0 Then
            grFB_G.DrawLine(reload_pen, 0, 0, 0, height - 1)
            grFB_G.DrawLine(reload_pen, 1, 0, 1, height - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then grFB_G.DrawRectangle(Pens.Black, 0, 0, 149, height - 1)
        End If
        grFB_G.DrawLine(reload_pen, 0, 36, 40, 36)
        grFB_G.DrawLine(reload_pen, 0, 37, 40, 37)
        grFB_G.DrawLine(reload_pen, 112, 36, 149, 36)
        grFB_G.DrawLine(reload_pen, 112, 37, 149, 37)
        grFB_G.DrawRectangle(reload_pen, 40, 5, 71, 61)
        grFB_G.DrawRectangle(reload_pen, 41, 6, 69, 59)
        grFB_G.DrawString("COS", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)

        grFB_G.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
        grFB_G.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 48)
        Dim name_2 As String
        name_2 = SymbolOrAddress(tag_2)
        Label_en.Text = name_2
        Dim x_position As Integer
        x_position = 112 - Label_en.Width
        grFB_G.DrawString(name_2, New Font("Arial", 8), New SolidBrush(Renk_yazı), x_position, 37)
        grFB_G.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 37)
        If updown = 2 Then
            grFB_G.DrawLine(reload_pen, 148, 38, 148, height - 1)
            grFB_G.DrawLine(reload_pen, 149, 38, 149, height - 1)
        End If
        DtCell.Value = bmpFB_G
    End Sub

    ''' <summary>
    ''' ACOS block, identical to COS apart from the caption "ACOS" drawn in reload_color at 43,6 in
    ''' 10-point Arial.
    ''' </summary>
    Private Sub ACOS(ByVal DtCell As DataGridViewCell)
        Dim height As Integer = DtCell.Size.Height
        If GridStil <> 0 Then
            height -= 1
        End If
        ' Width is fixed at 150 whatever the cell's width; the right wire, the outline and the
        ' updown line all take pixel 149 as the last column.
        Dim bmpFB_G As Bitmap = New Bitmap(150, height)
        Dim grFB_G As Graphics = Graphics.FromImage(bmpFB_G)
        If tag_2 = "" Then tag_2 = "???"
        ' Filling the whole bitmap first gives every later stroke a known background, since a new
        ' Bitmap starts out transparent.
        grFB_G.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, height))
        If col = 0 Then
            grFB_G.DrawLine(reload_pen, 0, 0, 0, height - 1)
            grFB_G.DrawLine(reload_pen, 1, 0, 1, height - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then grFB_G.DrawRectangle(Pens.Black, 0, 0, 149, height - 1)
        End If
        grFB_G.DrawLine(reload_pen, 0, 36, 40, 36)
        grFB_G.DrawLine(reload_pen, 0, 37, 40, 37)
        grFB_G.DrawLine(reload_pen, 112, 36, 149, 36)
        grFB_G.DrawLine(reload_pen, 112, 37, 149, 37)
        grFB_G.DrawRectangle(reload_pen, 40, 5, 71, 61)
        grFB_G.DrawRectangle(reload_pen, 41, 6, 69, 59)
        grFB_G.DrawString("ACOS", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)

        grFB_G.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
        grFB_G.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 48)
        Dim name_2 As String
        name_2 = SymbolOrAddress(tag_2)
        Label_en.Text = name_2
        Dim x_position As Integer
        x_position = 112 - Label_en.Width
        grFB_G.DrawString(name_2, New Font("Arial", 8), New SolidBrush(Renk_yazı), x_position, 37)
        grFB_G.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 37)
        If updown = 2 Then
            grFB_G.DrawLine(reload_pen, 148, 38, 148, height - 1)
            grFB_G.DrawLine(reload_pen, 149, 38, 149, height - 1)
        End If
        DtCell.Value = bmpFB_G
    End Sub

    ''' <summary>
    ''' LN block, single-input layout with the caption "LN".
    ''' </summary>
    Private Sub LN(ByVal DtCell As DataGridViewCell)
        Dim height As Integer = DtCell.Size.Height
        If GridStil <> 0 Then
            height -= 1
        End If
        Dim bmpFB_G As Bitmap = New Bitmap(150, height)
        Dim grFB_G As Graphics = Graphics.FromImage(bmpFB_G)
        If tag_2 = "" Then tag_2 = "???"
        grFB_G.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, height))
        If col = 0 Then
            grFB_G.DrawLine(reload_pen, 0, 0, 0, height - 1)
            grFB_G.DrawLine(reload_pen, 1, 0, 1, height - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then grFB_G.DrawRectangle(Pens.Black, 0, 0, 149, height - 1)
        End If
        grFB_G.DrawLine(reload_pen, 0, 36, 40, 36)
        grFB_G.DrawLine(reload_pen, 0, 37, 40, 37)
        grFB_G.DrawLine(reload_pen, 112, 36, 149, 36)
        grFB_G.DrawLine(reload_pen, 112, 37, 149, 37)
        grFB_G.DrawRectangle(reload_pen, 40, 5, 71, 61)
        grFB_G.DrawRectangle(reload_pen, 41, 6, 69, 59)
        grFB_G.DrawString("LN", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)

        ' Operand names use Renk_yazı while the "Input" and "Output" labels are fixed gray, so
        ' only the tag text follows the color scheme.
        grFB_G.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
        grFB_G.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 48)
        Dim name_2 As String
        name_2 = SymbolOrAddress(tag_2)
        Label_en.Text = name_2
        Dim x_position As Integer
        x_position = 112 - Label_en.Width
        grFB_G.DrawString(name_2, New Font("Arial", 8), New SolidBrush(Renk_yazı), x_position, 37)
        grFB_G.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 37)
        If updown = 2 Then
            grFB_G.DrawLine(reload_pen, 148, 38, 148, height - 1)
            grFB_G.DrawLine(reload_pen, 149, 38, 149, height - 1)
        End If
        DtCell.Value = bmpFB_G
    End Sub

    ''' <summary>
    ''' LOG_10 block, single-input layout with the caption "LOG_10" starting at x 43 inside the box.
    ''' </summary>
    Private Sub LOG_10(ByVal DtCell As DataGridViewCell)
        Dim height As Integer = DtCell.Size.Height
        If GridStil <> 0 Then
            height -= 1
        End If
        Dim bmpFB_G As Bitmap = New Bitmap(150, height)
        Dim grFB_G As Graphics = Graphics.FromImage(bmpFB_G)
        ' Only tag_2 gets a placeholder here; an empty tag_1 reaches SymbolOrAddress unchanged.
        If tag_2 = "" Then tag_2 = "???"
        grFB_G.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, height))
        If col = 0 Then
            grFB_G.DrawLine(reload_pen, 0, 0, 0, height - 1)
            grFB_G.DrawLine(reload_pen, 1, 0, 1, height - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then grFB_G.DrawRectangle(Pens.Black, 0, 0, 149, height - 1)
        End If
        grFB_G.DrawLine(reload_pen, 0, 36, 40, 36)
        grFB_G.DrawLine(reload_pen, 0, 37, 40, 37)
        grFB_G.DrawLine(reload_pen, 112, 36, 149, 36)
        grFB_G.DrawLine(reload_pen, 112, 37, 149, 37)
        grFB_G.DrawRectangle(reload_pen, 40, 5, 71, 61)
        grFB_G.DrawRectangle(reload_pen, 41, 6, 69, 59)
        grFB_G.DrawString("LOG_10", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)

        grFB_G.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
        grFB_G.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 48)
        Dim name_2 As String
        name_2 = SymbolOrAddress(tag_2)
        Label_en.Text = name_2
        Dim x_position As Integer
        x_position = 112 - Label_en.Width
        grFB_G.DrawString(name_2, New Font("Arial", 8), New SolidBrush(Renk_yazı), x_position, 37)
        grFB_G.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 37)
        If updown = 2 Then
            grFB_G.DrawLine(reload_pen, 148, 38, 148, height - 1)
            grFB_G.DrawLine(reload_pen, 149, 38, 149, height - 1)
        End If
        DtCell.Value = bmpFB_G
    End Sub

    ''' <summary>
    ''' EXP block, single-input layout with the caption "EXP".
    ''' </summary>
    Private Sub EXP(ByVal DtCell As DataGridViewCell)
        Dim height As Integer = DtCell.Size.Height
        If GridStil <> 0 Then
            height -= 1
        End If
        Dim bmpFB_G As Bitmap = New Bitmap(150, height)
        Dim grFB_G As Graphics = Graphics.FromImage(bmpFB_G)
        If tag_2 = "" Then tag_2 = "???"
        grFB_G.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, height))
        If col = 0 Then
            grFB_G.DrawLine(reload_pen, 0, 0, 0, height - 1)
            grFB_G.DrawLine(reload_pen, 1, 0, 1, height - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then grFB_G.DrawRectangle(Pens.Black, 0, 0, 149, height - 1)
        End If
        grFB_G.DrawLine(reload_pen, 0, 36, 40, 36)
        grFB_G.DrawLine(reload_pen, 0, 37, 40, 37)
        grFB_G.DrawLine(reload_pen, 112, 36, 149, 36)
        grFB_G.DrawLine(reload_pen, 112, 37, 149, 37)
        grFB_G.DrawRectangle(reload_pen, 40, 5, 71, 61)
        grFB_G.DrawRectangle(reload_pen, 41, 6, 69, 59)
        grFB_G.DrawString("EXP", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)

        grFB_G.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
        grFB_G.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 48)
        Dim name_2 As String
        name_2 = SymbolOrAddress(tag_2)
        Label_en.Text = name_2
        Dim x_position As Integer
        x_position = 112 - Label_en.Width
        grFB_G.DrawString(name_2, New Font("Arial", 8), New SolidBrush(Renk_yazı), x_position, 37)
        grFB_G.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 37)
        If updown = 2 Then
            grFB_G.DrawLine(reload_pen, 148, 38, 148, height - 1)
            grFB_G.DrawLine(reload_pen, 149, 38, 149, height - 1)
        End If
        DtCell.Value = bmpFB_G
    End Sub

    ''' <summary>
    ''' EXPT draws a two-input block: tag_1 and tag_2 are the inputs and tag_3 is the output, so the
    ''' text rows move while the wires, box and updown line keep the single-input positions.
    ''' </summary>
    Private Sub EXPT(ByVal DtCell As DataGridViewCell)
        Dim height As Integer = DtCell.Size.Height
        If GridStil <> 0 Then
            height -= 1
        End If
        Dim bmpFB_G As Bitmap = New Bitmap(150, height)
        Dim grFB_G As Graphics = Graphics.FromImage(bmpFB_G)
        If tag_2 = "" Then tag_2 = "???"
        ' Both tag_2 and tag_3 get the "???" placeholder, and the change persists in that shared
        ' state; tag_1 is left as it is.
        If tag_3 = "" Then tag_3 = "???"
        grFB_G.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, height))
        If col = 0 Then
            grFB_G.DrawLine(reload_pen, 0, 0, 0, height - 1)
            grFB_G.DrawLine(reload_pen, 1, 0, 1, height - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then grFB_G.DrawRectangle(Pens.Black, 0, 0, 149, height - 1)
        End If
        grFB_G.DrawLine(reload_pen, 0, 36, 40, 36)
        grFB_G.DrawLine(reload_pen, 0, 37, 40, 37)
        grFB_G.DrawLine(reload_pen, 112, 36, 149, 36)
        grFB_G.DrawLine(reload_pen, 112, 37, 149, 37)
        grFB_G.DrawRectangle(reload_pen, 40, 5, 71, 61)
        grFB_G.DrawRectangle(reload_pen, 41, 6, 69, 59)
        grFB_G.DrawString("EXPT", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)

        ' Input rows at y 38 and 51 put both names and the "Input 1" and "Input 2" labels under
        ' the one left wire on rows 36 and 37; no second input wire is drawn.
        grFB_G.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        grFB_G.DrawString("Input 1", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        grFB_G.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        grFB_G.DrawString("Input 2", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        Dim name_2 As String
        ' Output name comes from tag_3 here, not tag_2, right-aligned to x 112 by the same
        ' Label_en measurement.
        name_2 = SymbolOrAddress(tag_3)
        Label_en.Text = name_2
        Dim x_position As Integer
        x_position = 112 - Label_en.Width
        ' Output text moves up to row 22, above the wire, so it stays clear of the two input rows
        ' below.
        grFB_G.DrawString(name_2, New Font("Arial", 8), New SolidBrush(Renk_yazı), x_position, 22)
        grFB_G.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)
        ' The updown line still starts at row 38 under the wire, even though the output text now
        ' sits above it.
        If updown = 2 Then
            grFB_G.DrawLine(reload_pen, 148, 38, 148, height - 1)
            grFB_G.DrawLine(reload_pen, 149, 38, 149, height - 1)
        End If
        DtCell.Value = bmpFB_G
    End Sub

End Class
