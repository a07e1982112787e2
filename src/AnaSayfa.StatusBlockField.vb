' Draws the status pictures for four block instructions (MOV_BLK, FILL_BLK, FIELD_R, FIELD_W) into
' cells of DataGridView4. Each method paints a 150-pixel-wide bitmap as tall as the current row,
' with a box, its connecting lines, operand labels, a format tag and a count or value
' right-aligned in the header. Every method reads the shared form state row_, col_, tag_1 to
' tag_4, the colour fields and the pens. The caller must set that state before the call. Each
' method ends by putting the bitmap into the cell at row_, col_, unless that cell matches
' bl_blok_r and bl_blok_c.
Imports System.IO.Ports
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports DundasWinChart.Chart
Imports TheCirlce
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Win32

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Renders the MOV_BLK cell: tag_1 is the I.Addr operand, tag_2 the Q.Addr operand, and tag_3
    ''' the count shown in the header; aktif chooses the pen and title colour.
    ''' </summary>
    Private Sub MOV_BLK_status(ByVal aktif As Byte)
        On Error GoTo hata
        Dim ril, Q_Adr, counval As String
        Dim h As String
        ' The bitmap takes the grid row's height, so the fixed coordinates below assume a row
        ' about 66 pixels tall; anything drawn below that height is clipped by GDI+ without an
        ' error.
        Dim values As Integer = GetRowHeight(row_)
        Dim MyImage As New Bitmap(150, values)
        Dim MyGraphics As Graphics = Graphics.FromImage(MyImage)
        MyGraphics.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, values))

        ' Only a column-0 cell gets the two-pixel bar on its left edge: lime for any nonzero
        ' aktif, light gray for 0.
        If col_ = 0 Then
            If aktif > 0 Then
                MyGraphics.DrawLine(Pens.Lime, 0, 0, 0, values - 1)
                MyGraphics.DrawLine(Pens.Lime, 1, 0, 1, values - 1)
            Else
                MyGraphics.DrawLine(Pens.LightGray, 0, 0, 0, values - 1)
                MyGraphics.DrawLine(Pens.LightGray, 1, 0, 1, values - 1)
            End If
        End If

        ' tag_1 and tag_3 are formatted through GetConstantToVal with the display format tag_4 and
        ' the type that Tip_bul reports for each, while tag_2 goes through USigned_val_getir with
        ' no format.
        ril = GetConstantToVal(tag_1, tag_4, Tip_bul(tag_1))
        Q_Adr = USigned_val_getir(tag_2)
        counval = GetConstantToVal(tag_3, tag_4, Tip_bul(tag_3))

        Dim yaziFont As New Font("Arial", 8)
        Dim griFirca As New SolidBrush(Color.Gray)
        Dim yaziFirca As New SolidBrush(Renk_yazı)
        MyGraphics.DrawString("I.Addr", yaziFont, griFirca, 0, 38)
        MyGraphics.DrawString("Count", yaziFont, griFirca, 0, 51)
        MyGraphics.DrawString("Q.Addr", yaziFont, griFirca, 111, 22)
        MyGraphics.DrawString(ril, yaziFont, yaziFirca, 41, 38)
        MyGraphics.DrawString(Q_Adr, yaziFont, yaziFirca, 41, 51)
        ' These three objects are created once and disposed here, after the five strings that use
        ' them have been drawn.
        yaziFont.Dispose() : griFirca.Dispose() : yaziFirca.Dispose()

        ' tag_4 is compared as a string, so "1" through "4" pick their labels, and anything else,
        ' including an empty tag, shows "US".
        Select Case tag_4
            Case "1"
                h = "SI"
            Case "2"
                h = "Hex"
            Case "3"
                h = "Str"
            Case "4"
                h = "Flt"
            Case Else
                h = "US"
        End Select

        MyGraphics.DrawString(h, New Font("Arial", 8), New SolidBrush(Color.Gray), 43, 23)

        On Error GoTo hata
        ' Only 0, 1 and 2 draw the box, the connecting lines, the title and the count; any other
        ' aktif value leaves just the labels and the background.
        Select Case aktif
            Case 0
                MyGraphics.DrawLine(aktif_pasif, 0, 37, 40, 37)
                MyGraphics.DrawRectangle(aktif_pasif, 41, 6, 70, 60)
                MyGraphics.DrawLine(aktif_pasif, 112, 37, 150, 37)
                MyGraphics.DrawString("MOV_BLK", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)
                Label_en.Text = counval
                ' Label_en serves only to measure the text width, so the count ends at x 112, the
                ' box's right edge (41 + 70 + 1). For example, a label width of 30 draws the count
                ' from x 82.
                Dim res As Integer = 112 - Label_en.Width
                MyGraphics.DrawString(counval, New Font("Arial", 8), New SolidBrush(Renk_yazı), res, 22)
            Case 1
                MyGraphics.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                MyGraphics.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 60)
                MyGraphics.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                MyGraphics.DrawString("MOV_BLK", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
                Label_en.Text = counval
                Dim res2 As Integer = 112 - Label_en.Width
                MyGraphics.DrawString(counval, New Font("Arial", 8), New SolidBrush(Renk_yazı), res2, 22)
            Case 2
                MyGraphics.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                MyGraphics.DrawRectangle(aktif_olumlu, 41, 6, 70, 60)
                MyGraphics.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                MyGraphics.DrawString("MOV_BLK", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
                Label_en.Text = counval
                Dim res3 As Integer = 112 - Label_en.Width
                MyGraphics.DrawString(counval, New Font("Arial", 8), New SolidBrush(Renk_yazı), res3, 22)
        End Select

        MyGraphics.Dispose()
        ' When the cell matches bl_blok_r and bl_blok_c, the grid is left unchanged and the unused
        ' bitmap is freed before returning.
        If bl_blok_r = row_ And bl_blok_c = col_ Then MyImage.Dispose() : Exit Sub
        DataGridView4.Rows(row_).Cells(col_).Value = MyImage
        Exit Sub
' Any runtime error after the first statement jumps here and the sub ends silently, so the cell
' keeps its previous picture.
hata:

    End Sub
    ''' <summary>
    ''' Renders the FILL_BLK cell with the same layout and operand order as MOV_BLK: tag_1 at
    ''' I.Addr, tag_2 at Q.Addr, and tag_3 as the right-aligned count.
    ''' </summary>
    Private Sub FILL_BLK_status(ByVal aktif As Byte)
        On Error GoTo hata
        Dim ril, Q_Adr, counval As String
        Dim h As String
        Dim values As Integer = GetRowHeight(row_)
        Dim MyImage As New Bitmap(150, values)
        Dim MyGraphics As Graphics = Graphics.FromImage(MyImage)
        MyGraphics.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, values))

        If col_ = 0 Then
            If aktif > 0 Then
                MyGraphics.DrawLine(Pens.Lime, 0, 0, 0, values - 1)
                MyGraphics.DrawLine(Pens.Lime, 1, 0, 1, values - 1)
            Else
                MyGraphics.DrawLine(Pens.LightGray, 0, 0, 0, values - 1)
                MyGraphics.DrawLine(Pens.LightGray, 1, 0, 1, values - 1)
            End If
        End If

        ril = GetConstantToVal(tag_1, tag_4, Tip_bul(tag_1))
        Q_Adr = USigned_val_getir(tag_2)
        counval = GetConstantToVal(tag_3, tag_4, Tip_bul(tag_3))

        ' Each call builds its own Font and SolidBrush inline, and none of them is disposed in
        ' this method.
        MyGraphics.DrawString("I.Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        MyGraphics.DrawString("Count", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        MyGraphics.DrawString("Q.Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)
        MyGraphics.DrawString(ril, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        MyGraphics.DrawString(Q_Adr, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)

        Select Case tag_4
            Case "1"
                h = "SI"
            Case "2"
                h = "Hex"
            Case "3"
                h = "Str"
            Case "4"
                h = "Flt"
            Case Else
                h = "US"
        End Select

        MyGraphics.DrawString(h, New Font("Arial", 8), New SolidBrush(Color.Gray), 43, 23)

        On Error GoTo hata
        ' aktif 0 uses aktif_pasif with a light gray title, 1 uses aktif_olumsuz2 with black, and
        ' 2 uses aktif_olumlu with lime; the count text always uses Renk_yazı.
        Select Case aktif
            Case 0
                MyGraphics.DrawLine(aktif_pasif, 0, 37, 40, 37)
                MyGraphics.DrawRectangle(aktif_pasif, 41, 6, 70, 60)
                MyGraphics.DrawLine(aktif_pasif, 112, 37, 150, 37)
                MyGraphics.DrawString("FILL_BLK", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)
                Label_en.Text = counval
                ' The count is right-aligned against x 112 using the width Label_en reports after
                ' its Text is set.
                Dim res As Integer = 112 - Label_en.Width
                MyGraphics.DrawString(counval, New Font("Arial", 8), New SolidBrush(Renk_yazı), res, 22)
            Case 1
                MyGraphics.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                MyGraphics.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 60)
                MyGraphics.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                MyGraphics.DrawString("FILL_BLK", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
                Label_en.Text = counval
                Dim res2 As Integer = 112 - Label_en.Width
                MyGraphics.DrawString(counval, New Font("Arial", 8), New SolidBrush(Renk_yazı), res2, 22)
            Case 2
                MyGraphics.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                MyGraphics.DrawRectangle(aktif_olumlu, 41, 6, 70, 60)
                MyGraphics.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                MyGraphics.DrawString("FILL_BLK", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
                Label_en.Text = counval
                Dim res3 As Integer = 112 - Label_en.Width
                MyGraphics.DrawString(counval, New Font("Arial", 8), New SolidBrush(Renk_yazı), res3, 22)
        End Select

        MyGraphics.Dispose()
        ' On a match with bl_blok_r and bl_blok_c the method returns without touching the cell, so
        ' the grid keeps whatever it already showed.
        If bl_blok_r = row_ And bl_blok_c = col_ Then Exit Sub
        DataGridView4.Rows(row_).Cells(col_).Value = MyImage
        Exit Sub
hata:

    End Sub
    ''' <summary>
    ''' Renders the FIELD_R cell; unlike the two block methods, tag_1 goes through USigned_val_getir
    ''' and is shown as Index, and tag_2 is formatted by type and shown as I.Addr.
    ''' </summary>
    Private Sub FIELD_R_status(ByVal aktif As Byte)
        On Error GoTo hata
        Dim ril, Q_Adr, counval As String
        Dim h As String
        Dim values As Integer = GetRowHeight(row_)
        Dim MyImage As New Bitmap(150, values)
        Dim MyGraphics As Graphics = Graphics.FromImage(MyImage)
        MyGraphics.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, values))

        If col_ = 0 Then
            If aktif > 0 Then
                MyGraphics.DrawLine(Pens.Lime, 0, 0, 0, values - 1)
                MyGraphics.DrawLine(Pens.Lime, 1, 0, 1, values - 1)
            Else
                MyGraphics.DrawLine(Pens.LightGray, 0, 0, 0, values - 1)
                MyGraphics.DrawLine(Pens.LightGray, 1, 0, 1, values - 1)
            End If
        End If

        Q_Adr = USigned_val_getir(tag_1)
        ril = GetConstantToVal(tag_2, tag_4, Tip_bul(tag_2))
        counval = GetConstantToVal(tag_3, tag_4, Tip_bul(tag_3))

        ' Index and I.Addr sit on the left at y 38 and 51, and "Value" labels the header text at
        ' the right, where the formatted tag_3 is drawn.
        MyGraphics.DrawString("Index", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        MyGraphics.DrawString("I.Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        MyGraphics.DrawString("Value", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)
        MyGraphics.DrawString(Q_Adr, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        MyGraphics.DrawString(ril, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)

        Select Case tag_4
            Case "1"
                h = "SI"
            Case "2"
                h = "Hex"
            Case "3"
                h = "Str"
            Case "4"
                h = "Flt"
            Case Else
                h = "US"
        End Select


        MyGraphics.DrawString(h, New Font("Arial", 8), New SolidBrush(Color.Gray), 43, 23)
        On Error GoTo hata
        ' The same three-way aktif switch as the other methods; only the title text differs.
        Select Case aktif
            Case 0
                MyGraphics.DrawLine(aktif_pasif, 0, 37, 40, 37)
                MyGraphics.DrawRectangle(aktif_pasif, 41, 6, 70, 60)
                MyGraphics.DrawLine(aktif_pasif, 112, 37, 150, 37)
                MyGraphics.DrawString("FIELD_R", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)
                Label_en.Text = counval
                ' With Label_en 45 pixels wide, for example, the tag_3 text starts at x 67 and
                ' ends at the box edge.
                Dim res As Integer = 112 - Label_en.Width
                MyGraphics.DrawString(counval, New Font("Arial", 8), New SolidBrush(Renk_yazı), res, 22)
            Case 1
                MyGraphics.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                MyGraphics.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 60)
                MyGraphics.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                MyGraphics.DrawString("FIELD_R", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
                Label_en.Text = counval
                Dim res2 As Integer = 112 - Label_en.Width
                MyGraphics.DrawString(counval, New Font("Arial", 8), New SolidBrush(Renk_yazı), res2, 22)
            Case 2
                MyGraphics.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                MyGraphics.DrawRectangle(aktif_olumlu, 41, 6, 70, 60)
                MyGraphics.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                MyGraphics.DrawString("FIELD_R", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
                Label_en.Text = counval
                Dim res3 As Integer = 112 - Label_en.Width
                MyGraphics.DrawString(counval, New Font("Arial", 8), New SolidBrush(Renk_yazı), res3, 22)
        End Select
        MyGraphics.Dispose()
        ' The cell is written only when it is not the one at bl_blok_r, bl_blok_c.
        If bl_blok_r = row_ And bl_blok_c = col_ Then Exit Sub
        DataGridView4.Rows(row_).Cells(col_).Value = MyImage
        Exit Sub
hata:


    End Sub
    ''' <summary>
    ''' Renders the FIELD_W cell; it reads its operands like FIELD_R, but the left labels are Index
    ''' and Value and the header label is Q.Addr.
    ''' </summary>
    Private Sub FIELD_W_status(ByVal aktif As Byte)
        On Error GoTo hata
        Dim ril, Q_Adr, counval As String
        Dim h As String
        Dim values As Integer = GetRowHeight(row_)
        Dim MyImage As New Bitmap(150, values)
        Dim MyGraphics As Graphics = Graphics.FromImage(MyImage)
        MyGraphics.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, values))

        If col_ = 0 Then
            If aktif > 0 Then
                MyGraphics.DrawLine(Pens.Lime, 0, 0, 0, values - 1)
                MyGraphics.DrawLine(Pens.Lime, 1, 0, 1, values - 1)
            Else
                MyGraphics.DrawLine(Pens.LightGray, 0, 0, 0, values - 1)
                MyGraphics.DrawLine(Pens.LightGray, 1, 0, 1, values - 1)
            End If
        End If


        Q_Adr = USigned_val_getir(tag_1)
        ril = GetConstantToVal(tag_2, tag_4, Tip_bul(tag_2))
        counval = GetConstantToVal(tag_3, tag_4, Tip_bul(tag_3))

        ' The formatted tag_2 appears beside "Value" on the left, and the tag_3 text appears under
        ' the "Q.Addr" heading at the right.
        MyGraphics.DrawString("Index", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        MyGraphics.DrawString("Value", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        MyGraphics.DrawString("Q.Addr", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)
        MyGraphics.DrawString(Q_Adr, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        MyGraphics.DrawString(ril, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)

        Select Case tag_4
            Case "1"
                h = "SI"
            Case "2"
                h = "Hex"
            Case "3"
                h = "Str"
            Case "4"
                h = "Flt"
            Case Else
                h = "US"
        End Select

        MyGraphics.DrawString(h, New Font("Arial", 8), New SolidBrush(Color.Gray), 43, 23)
        On Error GoTo hata
        ' For aktif 0, 1 or 2 the box, the lines and the FIELD_W title are drawn in the matching
        ' pen and colour, followed by the right-aligned tag_3 text.
        Select Case aktif
            Case 0
                MyGraphics.DrawLine(aktif_pasif, 0, 37, 40, 37)
                MyGraphics.DrawRectangle(aktif_pasif, 41, 6, 70, 60)
                MyGraphics.DrawLine(aktif_pasif, 112, 37, 150, 37)
                MyGraphics.DrawString("FIELD_W", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)
                Label_en.Text = counval
                Dim res As Integer = 112 - Label_en.Width
                MyGraphics.DrawString(counval, New Font("Arial", 8), New SolidBrush(Renk_yazı), res, 22)

            Case 1
                MyGraphics.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                MyGraphics.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 60)
                MyGraphics.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                MyGraphics.DrawString("FIELD_W", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
                Label_en.Text = counval
                Dim res2 As Integer = 112 - Label_en.Width
                MyGraphics.DrawString(counval, New Font("Arial", 8), New SolidBrush(Renk_yazı), res2, 22)
            Case 2
                MyGraphics.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                MyGraphics.DrawRectangle(aktif_olumlu, 41, 6, 70, 60)
                MyGraphics.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                MyGraphics.DrawString("FIELD_W", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
                Label_en.Text = counval
                Dim res3 As Integer = 112 - Label_en.Width
                MyGraphics.DrawString(counval, New Font("Arial", 8), New SolidBrush(Renk_yazı), res3, 22)
        End Select
        MyGraphics.Dispose()
        ' The bitmap is assigned to the cell at row_, col_ only when that cell differs from
        ' bl_blok_r, bl_blok_c.
        If bl_blok_r = row_ And bl_blok_c = col_ Then Exit Sub
        DataGridView4.Rows(row_).Cells(col_).Value = MyImage
        Exit Sub
' Errors anywhere in the method land here and end it without updating the grid.
hata:


    End Sub

End Class
