' Draws grid cells for two function blocks, a linear scaling block and a value-to-string block, as
' 150-pixel-wide bitmaps. Both routines read the shared row_, col_ and tag_1 to tag_6 fields, so a
' caller must set these before calling. Each routine fills the background, adds a left edge bar in
' column 0, writes captions, and draws a frame in a pen picked by aktif. It then stores the bitmap
' in DataGridView4 unless the cell matches bl_blok_r/bl_blok_c. In state 2 only, the scaling block
' also computes its output and writes it back through DWordValYaz.
Imports System.IO.Ports
Imports System.Management
Imports System.Environment
Imports System.Security.Cryptography
Imports System.Text
Imports System.Net.Mail
Imports Microsoft.VisualBasic.ControlChars
Imports System.Drawing.Image
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Security


Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' aktif 0, 1 and 2 pick the pasif, olumsuz2 and olumlu pens and the title colour. Any other
    ''' value leaves only the gray captions and the edge bar, but the bitmap is still stored.
    ''' </summary>
    Private Sub SCALE_status(ByVal aktif As Byte)
        ' Any runtime error jumps to hata and leaves the sub before the cell is assigned, so the
        ' cell keeps its previous image.
        On Error GoTo hata
        Dim graph As System.Drawing.Graphics
        Dim label_pos As Integer
        ' The bitmap height follows the row's height so the image fills the cell. The fixed 150
        ' width matches the x coordinates used below, which run up to 150.
        Dim cell_height As Integer = GetRowHeight(row_)
        Dim myfile As New System.Drawing.Bitmap(150, cell_height)
        graph = System.Drawing.Graphics.FromImage(myfile)
        graph.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, cell_height))

        ' Only first-column cells get a two-pixel vertical bar on the left edge. It is lime when
        ' aktif is nonzero and light gray when it is zero.
        If col_ = 0 Then
            If aktif > 0 Then
                graph.DrawLine(Pens.Lime, 0, 0, 0, cell_height - 1)
                graph.DrawLine(Pens.Lime, 1, 0, 1, cell_height - 1)
            Else
                graph.DrawLine(Pens.LightGray, 0, 0, 0, cell_height - 1)
                graph.DrawLine(Pens.LightGray, 1, 0, 1, cell_height - 1)
            End If
        End If

        ' The three inputs are read as signed integers using the type Tip_bul reports for each
        ' tag. The three outputs below are read as Single.
        Dim inval_ As Integer = Signed_val_getir(tag_1, Tip_bul(tag_1))
        Dim inmin_ As Integer = Signed_val_getir(tag_2, Tip_bul(tag_2))
        Dim inmax_ As Integer = Signed_val_getir(tag_3, Tip_bul(tag_3))
        Dim Outval_ As Single = Float_val_getir(tag_4)
        Dim Outmin_ As Single = Float_val_getir(tag_5)
        Dim Outmax_ As Single = Float_val_getir(tag_6)

        Dim newOut As Single
        Dim LyteArray() As Byte
        Dim UintValue As UInt32

        ' Caption rows sit 13 pixels apart, at y = 38, 51, 64, 77 and 90. Each case draws its
        ' value at x=41 on the same row as its caption.
        graph.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        graph.DrawString("I.Min", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        graph.DrawString("I.Max", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)

        graph.DrawString("Q.Min", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 77)
        graph.DrawString("Q.Max", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 90)

        graph.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)
        ' The three cases differ only in the pen and title colour. Case 2 also recomputes the
        ' output before drawing it.
        Select Case aktif
            Case 0
                graph.DrawLine(aktif_pasif, 0, 37, 40, 37)
                graph.DrawRectangle(aktif_pasif, 41, 6, 70, 99)
                graph.DrawLine(aktif_pasif, 112, 37, 150, 37)
                graph.DrawString("SCALE", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)
                graph.DrawString(inval_, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                graph.DrawString(inmin_, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                graph.DrawString(inmax_, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
                graph.DrawString(Outmin_, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 77)
                graph.DrawString(Outmax_, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 90)
                ' Label_en is only used for measuring. Its Width after the text is set moves the
                ' value left so it ends near x=112, just inside the frame's right edge.
                Label_en.Text = Outval_
                label_pos = 112 - Label_en.Width
                graph.DrawString(Outval_, New Font("Arial", 8), New SolidBrush(Renk_yazı), label_pos, 22)
            Case 1
                graph.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                graph.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 99)
                graph.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                graph.DrawString("SCALE", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
                graph.DrawString(inval_, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                graph.DrawString(inmin_, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                graph.DrawString(inmax_, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
                graph.DrawString(Outmin_, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 77)
                graph.DrawString(Outmax_, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 90)
                Label_en.Text = Outval_
                label_pos = 112 - Label_en.Width
                graph.DrawString(Outval_, New Font("Arial", 8), New SolidBrush(Renk_yazı), label_pos, 22)

            Case 2

                graph.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                graph.DrawRectangle(aktif_olumlu, 41, 6, 70, 99)
                graph.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                graph.DrawString("SCALE", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
                graph.DrawString(inval_, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                graph.DrawString(inmin_, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                graph.DrawString(inmax_, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
                graph.DrawString(Outmin_, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 77)
                graph.DrawString(Outmax_, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 90)
                '-------------------------------------------------
                newOut = ((inval_ - inmin_) * (Outmax_ - Outmin_) / (inmax_ - inmin_)) + Outmin_
                ' newOut, computed just above, maps inval_ from the input range onto the output
                ' range. For example, with input 0..100, output 0..10 and inval_ 50, the result is
                ' 50*10/100+0 = 5. When inmax_ equals inmin_, the Single division gives an
                ' infinity or NaN rather than an error. A NaN never equals Outval_, so it is
                ' written.
                If newOut <> Outval_ Then
                    Outval_ = newOut
                    ' These two lines reinterpret the Single's four bytes as a UInt32 without
                    ' numeric conversion. DWordValYaz therefore receives the IEEE bit pattern; for
                    ' example, 5.0 becomes &H40A00000.
                    LyteArray = BitConverter.GetBytes(newOut)
                    UintValue = BitConverter.ToUInt32(LyteArray, 0)
                    DWordValYaz(tag_4, UintValue)
                End If
                Label_en.Text = Outval_
                label_pos = 112 - Label_en.Width
                graph.DrawString(Outval_, New Font("Arial", 8), New SolidBrush(Renk_yazı), label_pos, 22)
        End Select
        ' For the cell at bl_blok_r/bl_blok_c, the drawn bitmap is discarded. Any write-back done
        ' above has still happened.
        If bl_blok_r = row_ And bl_blok_c = col_ Then Exit Sub
        DataGridView4.Rows.Item(row_).Cells(col_).Value = myfile
' Normal flow also falls through this label, so both the error path and the success path end here.
hata:   Exit Sub

    End Sub

    ''' <summary>
    ''' The type code from tag_1 picks a format name and the mode passed to GetConstantToVal for
    ''' tag_2. The output text comes from tag_3 with mode 3.
    ''' </summary>
    Private Sub VAL_STR_status(ByVal aktif As Byte)
        On Error GoTo hata
        Dim graph As System.Drawing.Graphics
        Dim label_pos As Integer
        Dim cell_height As Integer = GetRowHeight(row_)
        Dim myfile As New System.Drawing.Bitmap(150, cell_height)
        graph = System.Drawing.Graphics.FromImage(myfile)
        graph.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, cell_height))

        If col_ = 0 Then
            If aktif > 0 Then
                graph.DrawLine(Pens.Lime, 0, 0, 0, cell_height - 1)
                graph.DrawLine(Pens.Lime, 1, 0, 1, cell_height - 1)
            Else
                graph.DrawLine(Pens.LightGray, 0, 0, 0, cell_height - 1)
                graph.DrawLine(Pens.LightGray, 1, 0, 1, cell_height - 1)
            End If
        End If
        Dim fmt_value As String
        Dim veri_type As String
        Dim veri_value As String
        Dim type_ As String
        Dim format_ As String

        veri_type = Tip_bul(tag_1)
        ' type_ is compared as a string. Any value other than "1" to "5", including an empty one,
        ' falls to the Boolean branch.
        type_ = GetConstantToVal(tag_1, 0, veri_type)

        veri_type = Tip_bul(tag_2)
        Select Case type_
            Case "1"
                format_ = "UnSigned"
                fmt_value = GetConstantToVal(tag_2, 0, veri_type)
            Case "2"
                format_ = "Signed"
                ' Unsigned and Boolean use mode 0, Signed mode 1, Floatpoint mode 4, and both hex
                ' cases mode 2. The two hex cases differ only in the case of the label shown.
                fmt_value = GetConstantToVal(tag_2, 1, veri_type)
            Case "3"
                format_ = "Floatpoint"
                fmt_value = GetConstantToVal(tag_2, 4, veri_type)
            Case "4"
                format_ = "hex"
                fmt_value = GetConstantToVal(tag_2, 2, veri_type)
            Case "5"
                format_ = "HEX"
                fmt_value = GetConstantToVal(tag_2, 2, veri_type)
            Case Else
                format_ = "Boolean"
                fmt_value = GetConstantToVal(tag_2, 0, veri_type)
        End Select

        veri_type = Tip_bul(tag_3)
        veri_value = GetConstantToVal(tag_3, 3, veri_type)

        graph.DrawString("Format", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        graph.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        graph.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        ' The format name is drawn in gray beside its caption for every aktif value, before the
        ' state-specific drawing.
        graph.DrawString(format_, New Font("Arial", 8), New SolidBrush(Color.Gray), 40, 38)



        On Error GoTo hata

        Select Case aktif


            Case 0
                graph.DrawLine(aktif_pasif, 0, 37, 40, 37)
                ' The frame is 60 pixels tall, not 99 as in the scaling block, because only the
                ' Format and Input rows sit inside it.
                graph.DrawRectangle(aktif_pasif, 41, 6, 70, 60)
                graph.DrawLine(aktif_pasif, 112, 37, 150, 37)
                graph.DrawString("VAL_STR", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)
                graph.DrawString(fmt_value, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                ' Label_en's width after the text is set places the output string so it ends near
                ' x=112, the same as in the scaling block.
                Label_en.Text = veri_value
                label_pos = 112 - Label_en.Width
                graph.DrawString(veri_value, New Font("Arial", 8), New SolidBrush(Renk_yazı), label_pos, 22)
            Case 1
                graph.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                graph.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 60)
                graph.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                graph.DrawString("VAL_STR", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
                graph.DrawString(fmt_value, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                Label_en.Text = veri_value
                label_pos = 112 - Label_en.Width
                graph.DrawString(veri_value, New Font("Arial", 8), New SolidBrush(Renk_yazı), label_pos, 22)

            Case 2
                graph.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                graph.DrawRectangle(aktif_olumlu, 41, 6, 70, 60)
                graph.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                graph.DrawString("VAL_STR", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
                graph.DrawString(fmt_value, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                Label_en.Text = veri_value
                label_pos = 112 - Label_en.Width
                graph.DrawString(veri_value, New Font("Arial", 8), New SolidBrush(Renk_yazı), label_pos, 22)
            ' An unknown aktif draws no frame, title or values. The bitmap with only captions and
            ' the format name is still stored below.
            Case Else
        End Select
        ' The same exclusion applies here: the cell at bl_blok_r/bl_blok_c is left unchanged.
        If bl_blok_r = row_ And bl_blok_c = col_ Then Exit Sub
        DataGridView4.Rows.Item(row_).Cells(col_).Value = myfile
hata:   Exit Sub


    End Sub


End Class
