' Draws status tiles for motion function blocks into the DataGridView4 grid. Each routine paints a
' 150-pixel-wide bitmap as tall as the current row, showing the block's title box, axis tag and
' values, and stores it as the value of the cell at row_ and col_. All four read shared form state
' set before the call: the target cell in row_ and col_, the tag names tag_1 to tag_6, the colours
' renk_duvar and Renk_yazı, and the state pens. The aktif argument selects the frame pen and title
' colour. Any runtime error ends a routine through On Error without changing the cell.
Imports System.Math
Imports System.Management
Imports System.IO.Ports
Imports System.Net.Mail
Imports RTULIBRARY

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Paints the MC_HALT tile with the axis tag and three right-hand outputs: Done, Busy and
    ''' Error. Its frame is 73 pixels tall, spanning y 6 to 79, because it has no left-hand inputs.
    ''' </summary>
    Private Sub MC_HALT_status(ByVal aktif As Byte)
        ' On any runtime error, control jumps to MKR at the end, so the routine exits and the grid
        ' cell keeps its previous image.
        On Error GoTo MKR
        ' The bitmap height follows the grid row so the image fills the cell; drawing past the
        ' bitmap's bottom edge is clipped, so a short row hides the lower values.
        Dim satir As Int32 = GetRowHeight(row_)
        Dim blk As New Bitmap(150, satir)
        Dim grp As Graphics = Graphics.FromImage(blk)
        ' Painting the whole bitmap with renk_duvar first makes undrawn areas match the grid
        ' background.
        grp.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, satir))
        ' Only first-column cells get a 2-pixel bar on the left edge. It is lime for any nonzero
        ' aktif and light gray for 0, and it ends at satir - 1 so it stays inside the bitmap.
        If col_ = 0 Then
            If aktif > 0 Then
                grp.DrawLine(Pens.Lime, 0, 0, 0, satir - 1)
                grp.DrawLine(Pens.Lime, 1, 0, 1, satir - 1)
            Else
                grp.DrawLine(Pens.LightGray, 0, 0, 0, satir - 1)
                grp.DrawLine(Pens.LightGray, 1, 0, 1, satir - 1)
            End If
        End If
        ' The three tags are read as bit values and drawn beside the Done, Busy and Error
        ' captions.
        Dim deger_1 As String = BitValGetir(tag_2)
        Dim deger_2 As String = BitValGetir(tag_3)
        Dim deger_3 As String = BitValGetir(tag_4)
        Dim fnt As New Font("Arial", 8)
        Dim br_yazi As New SolidBrush(Renk_yazı)

        ' tag_1 goes inside the box at x 41, level with the gray Ax.No caption at x 0.
        grp.DrawString(tag_1, fnt, Brushes.Crimson, 41, 22)
        grp.DrawString("Ax.No", fnt, Brushes.Gray, 0, 22)
        ' Label_en serves as a text ruler: its Width after taking a value's text is used as that
        ' string's width. Drawing at 112 minus that width ends the value at x 112, against the
        ' caption at 111. For a 20-pixel-wide value the text starts at x 92.
        Label_en.Text = deger_1
        Dim sag_pos As Int32 = 112 - Label_en.Width
        grp.DrawString(deger_1, fnt, br_yazi, sag_pos, 38)
        grp.DrawString("Done", fnt, Brushes.Gray, 111, 38)
        Label_en.Text = deger_2
        sag_pos = 112 - Label_en.Width
        grp.DrawString(deger_2, fnt, br_yazi, sag_pos, 51)
        grp.DrawString("Busy.", fnt, Brushes.Gray, 111, 51)
        Label_en.Text = deger_3
        sag_pos = 112 - Label_en.Width
        grp.DrawString(deger_3, fnt, br_yazi, sag_pos, 64)
        grp.DrawString("Error", fnt, Brushes.Gray, 111, 64)

        ' The state picks one pen for both connector stubs at y 37, the box outline and the title
        ' colour: 0 is light gray, 1 is black, 2 is lime. The stubs run from x 0 to 40 and from
        ' 112 to 150. Any aktif above 2 matches no case, so the tile has no frame or title.
        Select Case aktif
            Case 0
                grp.DrawLine(aktif_pasif, 0, 37, 40, 37)
                grp.DrawLine(aktif_pasif, 112, 37, 150, 37)
                grp.DrawRectangle(aktif_pasif, 41, 6, 70, 73)
                grp.DrawString("MC_HALT", New Font("Arial", 9), New SolidBrush(Color.LightGray), 43, 6)
            Case 1
                grp.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                grp.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                grp.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 73)
                grp.DrawString("MC_HALT", New Font("Arial", 9), New SolidBrush(Color.Black), 43, 6)
            Case 2
                grp.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                grp.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                grp.DrawRectangle(aktif_olumlu, 41, 6, 70, 73)
                grp.DrawString("MC_HALT", New Font("Arial", 9), New SolidBrush(Color.Lime), 43, 6)
        End Select
        ' fnt and br_yazi are released here only after every DrawString that uses them has run.
        grp.Dispose()
        fnt.Dispose()
        br_yazi.Dispose()
        ' This parses as (bl_blok_r = row_) And ((bl_blok_c = col_) = True), so only the exact
        ' cell held in bl_blok_r and bl_blok_c is skipped; that cell keeps its current value.
        If bl_blok_r = row_ And bl_blok_c = col_ = True Then Exit Sub
        ' An out-of-range row_ or col_ raises an error here, which On Error turns into a silent
        ' exit.
        DataGridView4.Rows(row_).Cells(col_).Value = blk
MKR:
    End Sub

    ''' <summary>
    ''' Uses the MC_HALT layout plus two left-aligned inputs, Pos. and Vel., at y 38 and 51. The
    ''' three right-aligned bits move down to y 64, 77 and 90, 13 pixels apart, so the box grows to
    ''' 99 pixels tall.
    ''' </summary>
    Private Sub MC_MV_ABS_status(ByVal aktif As Byte)
        On Error GoTo MKRA
        Dim satir As Int32 = GetRowHeight(row_)
        Dim blk As New Bitmap(150, satir)
        Dim grp As Graphics = Graphics.FromImage(blk)
        grp.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, satir))
        If col_ = 0 Then
            If aktif > 0 Then
                grp.DrawLine(Pens.Lime, 0, 0, 0, satir - 1)
                grp.DrawLine(Pens.Lime, 1, 0, 1, satir - 1)
            Else
                grp.DrawLine(Pens.LightGray, 0, 0, 0, satir - 1)
                grp.DrawLine(Pens.LightGray, 1, 0, 1, satir - 1)
            End If
        End If

        ' tag_2 and tag_3 are formatted as floats and drawn left-aligned at x 41; tag_4 to tag_6
        ' are formatted as bits.
        Dim deger_1 As String = Float_val_getir(tag_2)
        Dim deger_2 As String = Float_val_getir(tag_3)
        Dim deger_3 As String = BitValGetir(tag_4)
        Dim deger_4 As String = BitValGetir(tag_5)
        Dim deger_5 As String = BitValGetir(tag_6)

        grp.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Crimson), 41, 22)
        grp.DrawString("Ax.No", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 22)
        grp.DrawString(deger_1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        grp.DrawString("Pos.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        grp.DrawString(deger_2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        grp.DrawString("Vel.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        ' Each bit value is right-aligned the same way as in MC_HALT, remeasuring Label_en for
        ' each string.
        Label_en.Text = deger_3
        Dim sag_pos As Int32 = 112 - Label_en.Width
        grp.DrawString(deger_3, New Font("Arial", 8), New SolidBrush(Renk_yazı), sag_pos, 64)
        grp.DrawString("Done", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 64)
        Label_en.Text = deger_4
        sag_pos = 112 - Label_en.Width
        grp.DrawString(deger_4, New Font("Arial", 8), New SolidBrush(Renk_yazı), sag_pos, 77)
        grp.DrawString("Busy.", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 77)
        Label_en.Text = deger_5
        sag_pos = 112 - Label_en.Width
        grp.DrawString(deger_5, New Font("Arial", 8), New SolidBrush(Renk_yazı), sag_pos, 90)
        grp.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 90)

        ' Uses the same state-to-pen mapping as MC_HALT, but the title is drawn at size 8 from x
        ' 41 rather than size 9 from x 43.
        Select Case aktif
            Case 0
                grp.DrawLine(aktif_pasif, 0, 37, 40, 37)
                grp.DrawLine(aktif_pasif, 112, 37, 150, 37)
                grp.DrawRectangle(aktif_pasif, 41, 6, 70, 99)
                grp.DrawString("MC_MV_ABS", New Font("Arial", 8), New SolidBrush(Color.LightGray), 41, 6)
            Case 1
                grp.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                grp.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                grp.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 99)
                grp.DrawString("MC_MV_ABS", New Font("Arial", 8), New SolidBrush(Color.Black), 41, 6)
            Case 2
                grp.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                grp.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                grp.DrawRectangle(aktif_olumlu, 41, 6, 70, 99)
                grp.DrawString("MC_MV_ABS", New Font("Arial", 8), New SolidBrush(Color.Lime), 41, 6)
        End Select
        grp.Dispose()
        ' The blocked cell in bl_blok_r and bl_blok_c keeps its old image, and the new bitmap is
        ' dropped.
        If bl_blok_r = row_ And bl_blok_c = col_ = True Then Exit Sub
        DataGridView4.Rows(row_).Cells(col_).Value = blk
MKRA:
    End Sub

    ''' <summary>
    ''' Differs from MC_MV_ABS only in the Dist. caption for the first input and in the title, so a
    ''' layout change in one should be mirrored in the other.
    ''' </summary>
    Private Sub MC_MV_REL_status(ByVal aktif As Byte)
        On Error GoTo MKRA
        Dim satir As Int32 = GetRowHeight(row_)
        Dim blk As New Bitmap(150, satir)
        Dim grp As Graphics = Graphics.FromImage(blk)
        grp.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, satir))
        If col_ = 0 Then
            If aktif > 0 Then
                grp.DrawLine(Pens.Lime, 0, 0, 0, satir - 1)
                grp.DrawLine(Pens.Lime, 1, 0, 1, satir - 1)
            Else
                grp.DrawLine(Pens.LightGray, 0, 0, 0, satir - 1)
                grp.DrawLine(Pens.LightGray, 1, 0, 1, satir - 1)
            End If
        End If

        ' Like MC_MV_ABS, this reads two float inputs and three bit outputs for the five value
        ' rows.
        Dim deger_1 As String = Float_val_getir(tag_2)
        Dim deger_2 As String = Float_val_getir(tag_3)
        Dim deger_3 As String = BitValGetir(tag_4)
        Dim deger_4 As String = BitValGetir(tag_5)
        Dim deger_5 As String = BitValGetir(tag_6)

        grp.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Crimson), 41, 22)
        grp.DrawString("Ax.No", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 22)
        grp.DrawString(deger_1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        grp.DrawString("Dist.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        grp.DrawString(deger_2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        grp.DrawString("Vel.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        Label_en.Text = deger_3
        Dim sag_pos As Int32 = 112 - Label_en.Width
        grp.DrawString(deger_3, New Font("Arial", 8), New SolidBrush(Renk_yazı), sag_pos, 64)
        grp.DrawString("Done", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 64)
        Label_en.Text = deger_4
        sag_pos = 112 - Label_en.Width
        grp.DrawString(deger_4, New Font("Arial", 8), New SolidBrush(Renk_yazı), sag_pos, 77)
        grp.DrawString("Busy.", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 77)
        ' The Error value sits on the last row at y 90, inside the 99-pixel frame that ends at y
        ' 105.
        Label_en.Text = deger_5
        sag_pos = 112 - Label_en.Width
        grp.DrawString(deger_5, New Font("Arial", 8), New SolidBrush(Renk_yazı), sag_pos, 90)
        grp.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 90)

        Select Case aktif
            Case 0
                grp.DrawLine(aktif_pasif, 0, 37, 40, 37)
                grp.DrawLine(aktif_pasif, 112, 37, 150, 37)
                grp.DrawRectangle(aktif_pasif, 41, 6, 70, 99)
                grp.DrawString("MC_MV_REL", New Font("Arial", 8), New SolidBrush(Color.LightGray), 41, 6)
            Case 1
                grp.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                grp.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                grp.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 99)
                grp.DrawString("MC_MV_REL", New Font("Arial", 8), New SolidBrush(Color.Black), 41, 6)
            Case 2
                grp.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                grp.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                grp.DrawRectangle(aktif_olumlu, 41, 6, 70, 99)
                grp.DrawString("MC_MV_REL", New Font("Arial", 8), New SolidBrush(Color.Lime), 41, 6)
        End Select
        grp.Dispose()
        ' As above, the cell named by bl_blok_r and bl_blok_c is left as it was.
        If bl_blok_r = row_ And bl_blok_c = col_ = True Then Exit Sub
        DataGridView4.Rows(row_).Cells(col_).Value = blk
MKRA:
    End Sub

    ''' <summary>
    ''' Differs from the other moving tiles in its first input, which is read through
    ''' USigned_val_getir and captioned Dir., and in its first output, captioned In Vel. instead of
    ''' Done.
    ''' </summary>
    Private Sub MC_MV_VEL_status(ByVal aktif As Byte)
        On Error GoTo MKRA
        Dim satir As Int32 = GetRowHeight(row_)
        Dim blk As New Bitmap(150, satir)
        Dim grp As Graphics = Graphics.FromImage(blk)
        grp.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, satir))
        If col_ = 0 Then
            If aktif > 0 Then
                grp.DrawLine(Pens.Lime, 0, 0, 0, satir - 1)
                grp.DrawLine(Pens.Lime, 1, 0, 1, satir - 1)
            Else
                grp.DrawLine(Pens.LightGray, 0, 0, 0, satir - 1)
                grp.DrawLine(Pens.LightGray, 1, 0, 1, satir - 1)
            End If
        End If
        ' tag_2 goes through USigned_val_getir rather than the float formatter, unlike the first
        ' input of the absolute and relative tiles.
        Dim deger_1 As String = USigned_val_getir(tag_2)
        Dim deger_2 As String = Float_val_getir(tag_3)
        Dim deger_3 As String = BitValGetir(tag_4)
        Dim deger_4 As String = BitValGetir(tag_5)
        Dim deger_5 As String = BitValGetir(tag_6)

        grp.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Crimson), 41, 22)
        grp.DrawString("Ax.No", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 22)
        grp.DrawString(deger_1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        grp.DrawString("Dir.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        grp.DrawString(deger_2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        grp.DrawString("Vel.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        ' The In Vel. bit is right-aligned against x 112 by measuring it through Label_en.
        Label_en.Text = deger_3
        Dim sag_pos As Int32 = 112 - Label_en.Width
        grp.DrawString(deger_3, New Font("Arial", 8), New SolidBrush(Renk_yazı), sag_pos, 64)
        grp.DrawString("In Vel.", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 64)
        Label_en.Text = deger_4
        sag_pos = 112 - Label_en.Width
        grp.DrawString(deger_4, New Font("Arial", 8), New SolidBrush(Renk_yazı), sag_pos, 77)
        grp.DrawString("Busy.", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 77)
        Label_en.Text = deger_5
        sag_pos = 112 - Label_en.Width
        grp.DrawString(deger_5, New Font("Arial", 8), New SolidBrush(Renk_yazı), sag_pos, 90)
        grp.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 90)

        ' States 0, 1 and 2 select the light gray, black and lime styles; other values leave the
        ' tile unframed.
        Select Case aktif
            Case 0
                grp.DrawLine(aktif_pasif, 0, 37, 40, 37)
                grp.DrawLine(aktif_pasif, 112, 37, 150, 37)
                grp.DrawRectangle(aktif_pasif, 41, 6, 70, 99)
                grp.DrawString("MC_MV_VEL", New Font("Arial", 8), New SolidBrush(Color.LightGray), 41, 6)
            Case 1
                grp.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                grp.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                grp.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 99)
                grp.DrawString("MC_MV_VEL", New Font("Arial", 8), New SolidBrush(Color.Black), 41, 6)
            Case 2
                grp.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                grp.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                grp.DrawRectangle(aktif_olumlu, 41, 6, 70, 99)
                grp.DrawString("MC_MV_VEL", New Font("Arial", 8), New SolidBrush(Color.Lime), 41, 6)
        End Select
        grp.Dispose()
        ' When the current cell matches bl_blok_r and bl_blok_c, the routine exits before writing
        ' the bitmap.
        If bl_blok_r = row_ And bl_blok_c = col_ = True Then Exit Sub
        ' Storing the bitmap as the cell value replaces whatever image the cell held before.
        DataGridView4.Rows(row_).Cells(col_).Value = blk
MKRA:
    End Sub

End Class
