' Renders status tiles for a UDP server block and a UDP client block as 150-pixel-wide bitmaps and
' stores each one in the DataGridView4 cell at row_, col_. Both methods follow the same path: read
' thirteen values through the tag_1 to tag_13 fields, draw gray captions beside them, draw a frame
' and title whose pen and color depend on the aktif state, then assign the bitmap to the cell. The
' caller must set row_, col_ and the tag fields before calling, since neither method takes them as
' parameters. Label_en is shared as a scratch label for measuring text width, and any runtime
' error ends the method without touching the cell.
Imports System.Windows.Forms
Imports System.Math
Imports System.IO.Ports
Imports System.Text
Imports System.Data.OleDb
Imports System.Management
Imports office = Microsoft.Office.Core
Imports System.Net.Mail


Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the server tile. aktif selects the look: 0 draws gray with aktif_pasif, 1 draws a
    ''' black title with aktif_olumsuz2, and 2 draws a lime title with aktif_olumlu. Any other value
    ''' leaves out the frame and title but still stores the bitmap.
    ''' </summary>
    Private Sub USERVER_status(ByVal aktif As Byte)
        ' Any failure, including a failed conversion further down, jumps to olmaz, so the grid
        ' cell keeps its previous image.
        On Error GoTo olmaz
        Dim g As Graphics
        Dim rowh As Integer = GetRowHeight(row_)
        ' The bitmap height follows the row so the image fills the cell. The layout reaches down
        ' to y 195, so rows shorter than that clip the lower entries.
        Dim bmp As New Bitmap(150, rowh)

        g = Graphics.FromImage(bmp)
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, rowh))

        ' Only the first grid column gets a two-pixel edge bar at x 0 and 1. Any nonzero aktif
        ' counts as true here, so states 1 and 2 both show lime.
        If col_ = 0 Then
            If aktif Then
                g.DrawLine(System.Drawing.Pens.Lime, 0, 0, 0, rowh - 1)
                g.DrawLine(System.Drawing.Pens.Lime, 1, 0, 1, rowh - 1)
            Else
                g.DrawLine(System.Drawing.Pens.LightGray, 0, 0, 0, rowh - 1)
                g.DrawLine(System.Drawing.Pens.LightGray, 1, 0, 1, rowh - 1)
            End If
        End If

        Dim alan As Label
        Dim buyuk_en As Integer

        Dim yazi_1 As String
        Dim yazi_2 As String

        Dim yazi_3 As String
        Dim yazi_4 As String
        Dim yazi_5 As String
        Dim yazi_6 As String
        Dim yazi_7 As String
        Dim yazi_8 As String
        Dim yazi_9 As String
        Dim yazi_10 As String
        Dim yazi_11 As String
        Dim yazi_12 As String
        Dim yazi_13 As String

        Dim ipAddressBytes() As Byte
        Dim ipUnsignedIntegerRepresentation As UInteger

        ' Tags 7, 8, 11, 12 and 13 are read as bits through BitValGetir, and the rest are read as
        ' unsigned values.
        yazi_1 = USigned_val_getir(tag_1)
        yazi_2 = USigned_val_getir(tag_2)
        yazi_3 = USigned_val_getir(tag_3)
        yazi_4 = USigned_val_getir(tag_4)
        yazi_5 = USigned_val_getir(tag_5)
        yazi_6 = USigned_val_getir(tag_6)
        yazi_7 = BitValGetir(tag_7)
        yazi_8 = BitValGetir(tag_8)
        yazi_9 = USigned_val_getir(tag_9)
        yazi_10 = USigned_val_getir(tag_10)
        yazi_11 = BitValGetir(tag_11)
        yazi_12 = BitValGetir(tag_12)
        yazi_13 = BitValGetir(tag_13)

        ' Left column: the gray caption sits at x 0 and the value is left-aligned at x 41. Rows
        ' are 13 pixels apart.
        g.DrawString(yazi_2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        g.DrawString("U.Port", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 0, 38)
        g.DrawString(yazi_3, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        g.DrawString("R.Addr", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 0, 51)
        g.DrawString(yazi_4, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
        g.DrawString("Mx.Cnt", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 0, 64)

        g.DrawString(yazi_8, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 116)
        g.DrawString("S.Req.", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 0, 116)
        g.DrawString(yazi_9, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 129)
        g.DrawString("S.Addr", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 0, 129)
        g.DrawString(yazi_10, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 142)
        g.DrawString("Count", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 0, 142)

        ' Right-column values are right-aligned against x 112. The label's width after its text is
        ' set is taken as the text width, so a width of 30 starts the text at 82. The caption then
        ' sits just to the right, at 111.
        alan = Label_en
        alan.Text = yazi_1
        buyuk_en = 112 - alan.Width
        g.DrawString(yazi_1, New Font("Arial", 8), New SolidBrush(Renk_yazı), buyuk_en, 22)
        g.DrawString("Socket", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 111, 22)

        alan = Label_en
        alan.Text = yazi_5
        buyuk_en = 112 - alan.Width
        g.DrawString(yazi_5, New Font("Arial", 8), New SolidBrush(Renk_yazı), buyuk_en, 77)
        g.DrawString("R.Cnt", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 111, 77)

        ' Value 6 holds an IPv4 address as one integer. On a little-endian machine GetBytes
        ' returns the low byte first, so reading index 3 down to 0 prints the high byte first:
        ' 3232235777 gives 192.168.1.1. A non-numeric value is drawn as read. A negative or
        ' too-large number makes CUInt fail, and the error handler then skips the update.
        If IsNumeric(yazi_6) Then
            ipUnsignedIntegerRepresentation = CUInt(yazi_6)
            ipAddressBytes = BitConverter.GetBytes(ipUnsignedIntegerRepresentation)
            yazi_6 = ipAddressBytes(3) & "."
            yazi_6 = yazi_6 & ipAddressBytes(2) & "."
            yazi_6 = yazi_6 & ipAddressBytes(1) & "."
            yazi_6 = yazi_6 & ipAddressBytes(0)
        End If

        alan = Label_en
        alan.Text = yazi_6
        buyuk_en = 112 - alan.Width
        g.DrawString(yazi_6, New Font("Arial", 8), New SolidBrush(Renk_yazı), buyuk_en, 90)
        g.DrawString("Ip Addr", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 111, 90)

        alan = Label_en
        alan.Text = yazi_7
        buyuk_en = 112 - alan.Width
        g.DrawString(yazi_7, New Font("Arial", 8), New SolidBrush(Renk_yazı), buyuk_en, 103)
        g.DrawString("Rcved", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 111, 103)

        alan = Label_en
        alan.Text = yazi_11
        buyuk_en = 112 - alan.Width
        g.DrawString(yazi_11, New Font("Arial", 8), New SolidBrush(Renk_yazı), buyuk_en, 155)
        g.DrawString("Done", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 111, 155)

        alan = Label_en
        alan.Text = yazi_12
        buyuk_en = 112 - alan.Width
        g.DrawString(yazi_12, New Font("Arial", 8), New SolidBrush(Renk_yazı), buyuk_en, 168)
        g.DrawString("Busy", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 111, 168)

        alan = Label_en
        alan.Text = yazi_13
        buyuk_en = 112 - alan.Width
        g.DrawString(yazi_13, New Font("Arial", 8), New SolidBrush(Renk_yazı), buyuk_en, 181)
        g.DrawString("Error", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 111, 181)

        ' The frame spans x 41 to 111 and y 6 to 195, with connector lines at y 37 running out to
        ' both tile edges. The pen and the title color show the state.
        Select Case aktif
            Case 0
                g.DrawLine(aktif_pasif, 0, 37, 40, 37)
                g.DrawLine(aktif_pasif, 112, 37, 150, 37)
                g.DrawRectangle(aktif_pasif, 41, 6, 70, 189)
                g.DrawString("USERVER", New Font("Arial", 10), New SolidBrush(Drawing.Color.LightGray), 43, 6)
            Case 1
                g.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                g.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                g.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 189)
                g.DrawString("USERVER", New Font("Arial", 10), New SolidBrush(Drawing.Color.Black), 43, 6)
            Case 2
                g.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                g.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                g.DrawRectangle(aktif_olumlu, 41, 6, 70, 189)
                g.DrawString("USERVER", New Font("Arial", 10), New SolidBrush(Drawing.Color.Lime), 43, 6)
        End Select
        ' The cell at bl_blok_r, bl_blok_c is never overwritten, even though its bitmap has
        ' already been drawn.
        If bl_blok_r = row_ And bl_blok_c = col_ Then Exit Sub
        DataGridView4.Rows(row_).Cells(col_).Value = bmp
olmaz:
    End Sub

    ''' <summary>
    ''' Draws the client tile with the same size, state rules, edge bar and error handling as
    ''' USERVER_status, but with its own fields. Here the address is value 2, values 9 to 11 are
    ''' bits, and value 12 sits in the left column.
    ''' </summary>
    Private Sub UCLIENT_status(ByVal aktif As Byte)
        On Error GoTo olmaz
        Dim g As Graphics
        Dim rowh As Integer = GetRowHeight(row_)
        Dim bmp As New Bitmap(150, rowh)
        g = Graphics.FromImage(bmp)
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, rowh))

        If col_ = 0 Then
            If aktif Then
                g.DrawLine(System.Drawing.Pens.Lime, 0, 0, 0, rowh - 1)
                g.DrawLine(System.Drawing.Pens.Lime, 1, 0, 1, rowh - 1)
            Else
                g.DrawLine(System.Drawing.Pens.LightGray, 0, 0, 0, rowh - 1)
                g.DrawLine(System.Drawing.Pens.LightGray, 1, 0, 1, rowh - 1)
            End If
        End If

        Dim alan As Label
        Dim buyuk_en As Integer

        Dim yazi_1 As String
        Dim yazi_2 As String

        Dim yazi_3 As String
        Dim yazi_4 As String
        Dim yazi_5 As String
        Dim yazi_6 As String
        Dim yazi_7 As String
        Dim yazi_8 As String
        Dim yazi_9 As String
        Dim yazi_10 As String
        Dim yazi_11 As String
        Dim yazi_12 As String
        Dim yazi_13 As String

        Dim ipAddressBytes() As Byte
        Dim ipUnsignedIntegerRepresentation As UInteger

        ' Unlike the server tile, tags 7 and 8 are read as unsigned values here. Only tags 9, 10
        ' and 11 go through BitValGetir.
        yazi_1 = USigned_val_getir(tag_1)
        yazi_2 = USigned_val_getir(tag_2)
        yazi_3 = USigned_val_getir(tag_3)
        yazi_4 = USigned_val_getir(tag_4)
        yazi_5 = USigned_val_getir(tag_5)
        yazi_6 = USigned_val_getir(tag_6)
        yazi_7 = USigned_val_getir(tag_7)
        yazi_8 = USigned_val_getir(tag_8)
        yazi_9 = BitValGetir(tag_9)
        yazi_10 = BitValGetir(tag_10)
        yazi_11 = BitValGetir(tag_11)

        yazi_12 = USigned_val_getir(tag_12)
        yazi_13 = USigned_val_getir(tag_13)

        ' Applies the same integer-to-dotted-address conversion as the server's value 6, this time
        ' to value 2, before it is drawn at the top of the left column. The same CUInt failure
        ' case applies.
        If IsNumeric(yazi_2) Then
            ipUnsignedIntegerRepresentation = CUInt(yazi_2)
            ipAddressBytes = BitConverter.GetBytes(ipUnsignedIntegerRepresentation)
            yazi_2 = ipAddressBytes(3) & "."
            yazi_2 = yazi_2 & ipAddressBytes(2) & "."
            yazi_2 = yazi_2 & ipAddressBytes(1) & "."
            yazi_2 = yazi_2 & ipAddressBytes(0)
        End If

        g.DrawString(yazi_2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        g.DrawString("Ip Addr", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 0, 38)


        ' The left column continues in 13-pixel steps from y 38 to 103 and then jumps to y 168 for
        ' value 12, leaving y 116 to 155 empty on that side.
        g.DrawString(yazi_3, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        g.DrawString("U.Port", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 0, 51)
        g.DrawString(yazi_4, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
        g.DrawString("S.Addr", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 0, 64)

        g.DrawString(yazi_5, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 77)
        g.DrawString("Count", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 0, 77)
        g.DrawString(yazi_6, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 90)
        g.DrawString("R.Addr", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 0, 90)
        g.DrawString(yazi_7, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 103)
        g.DrawString("Mx.Cnt", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 0, 103)

        g.DrawString(yazi_12, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 168)
        g.DrawString("T.Msec", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 0, 168)

        ' Right-column values use the same measure-and-align step against x 112 as the server
        ' tile. Each one reassigns Label_en.Text before its width is read.
        alan = Label_en
        alan.Text = yazi_1
        buyuk_en = 112 - alan.Width
        g.DrawString(yazi_1, New Font("Arial", 8), New SolidBrush(Renk_yazı), buyuk_en, 22)
        g.DrawString("Socket", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 111, 22)

        alan = Label_en
        alan.Text = yazi_8
        buyuk_en = 112 - alan.Width
        g.DrawString(yazi_8, New Font("Arial", 8), New SolidBrush(Renk_yazı), buyuk_en, 116)
        g.DrawString("R.Cnt", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 111, 116)

        alan = Label_en
        alan.Text = yazi_9
        buyuk_en = 112 - alan.Width
        g.DrawString(yazi_9, New Font("Arial", 8), New SolidBrush(Renk_yazı), buyuk_en, 129)
        g.DrawString("Done", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 111, 129)

        alan = Label_en
        alan.Text = yazi_10
        buyuk_en = 112 - alan.Width
        g.DrawString(yazi_10, New Font("Arial", 8), New SolidBrush(Renk_yazı), buyuk_en, 142)
        g.DrawString("Busy", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 111, 142)

        alan = Label_en
        alan.Text = yazi_11
        buyuk_en = 112 - alan.Width
        g.DrawString(yazi_11, New Font("Arial", 8), New SolidBrush(Renk_yazı), buyuk_en, 155)
        g.DrawString("Error", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 111, 155)

        alan = Label_en
        alan.Text = yazi_13
        buyuk_en = 112 - alan.Width
        g.DrawString(yazi_13, New Font("Arial", 8), New SolidBrush(Renk_yazı), buyuk_en, 181)
        g.DrawString("TTemp", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 111, 181)

        ' The state drawing matches the server tile; only the title text differs.
        Select Case aktif
            Case 0
                g.DrawLine(aktif_pasif, 0, 37, 40, 37)
                g.DrawLine(aktif_pasif, 112, 37, 150, 37)
                g.DrawRectangle(aktif_pasif, 41, 6, 70, 189)
                g.DrawString("UCLIENT", New Font("Arial", 10), New SolidBrush(Drawing.Color.LightGray), 43, 6)
            Case 1
                g.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                g.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                g.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 189)
                g.DrawString("UCLIENT", New Font("Arial", 10), New SolidBrush(Drawing.Color.Black), 43, 6)
            Case 2
                g.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                g.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                g.DrawRectangle(aktif_olumlu, 41, 6, 70, 189)
                g.DrawString("UCLIENT", New Font("Arial", 10), New SolidBrush(Drawing.Color.Lime), 43, 6)
        End Select
        ' As in the server tile, the cell at bl_blok_r, bl_blok_c is left unchanged.
        If bl_blok_r = row_ And bl_blok_c = col_ Then Exit Sub
        DataGridView4.Rows(row_).Cells(col_).Value = bmp
olmaz:
    End Sub
End Class
