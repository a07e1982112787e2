' Paints the status picture of two kinds of unsigned function cells into DataGridView4. Each
' routine draws a 150-pixel-wide bitmap for the cell at the shared row_ and col_ fields, so the
' caller must set those first. In the active state (aktif = 2) each routine also works out a new
' output value and writes it to the output tag before drawing it. LIM_UI_status clamps an input
' between a low and a high tag, and UINT_Math_2_status adds or subtracts the input to or from the
' output tag with saturation. Tip_bul gives the width of each tag ("B", "W" or "D"), and Label_en
' is used here to measure the printed output so it can be right-aligned.
Imports System.IO.Ports
Imports System.Text
Imports System.Data
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Imports System.Math
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Net.Sockets
Imports System.IO.MemoryStream

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    '...................... ..........
    '------------------------

    Private Sub LIM_UI_status(ByVal aktif As Byte)
        ' Any runtime error jumps to the end label, so the cell keeps its previous picture; a tag
        ' write already made before the error stays done.
        On Error GoTo mg
        Dim g As Graphics
        Dim bg_x As Integer
        ' The bitmap takes the current row's height, so tall rows get background below the drawn
        ' box.
        Dim Myheight As Integer = GetRowHeight(row_)
        Dim Mybitmap = New Bitmap(150, Myheight) 'geçici bir bitmap nesnesi oluşturuyor
        g = Graphics.FromImage(Mybitmap)            'G graphic nesnesine dönüştürülüp çizdirilecek nesne belirleniyor ve boyutu veriliyor
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, Myheight))
        ' Only cells in the first column get the two-pixel left bar: lime for any nonzero aktif,
        ' light gray for zero.
        If col_ = 0 Then
            If aktif > 0 Then
                g.DrawLine(Pens.Lime, 0, 0, 0, Myheight - 1)
                g.DrawLine(Pens.Lime, 1, 0, 1, Myheight - 1)
            Else
                g.DrawLine(Pens.LightGray, 0, 0, 0, Myheight - 1)
                g.DrawLine(Pens.LightGray, 1, 0, 1, Myheight - 1)
            End If
        End If
        ' Tags 1 to 4 are read as input, low limit, high limit and output, each widened to UInt32
        ' whatever its width.
        Dim in_ As UInt32 = USigned_val_getir(tag_1) 'Word,Byte, Dword olabilir.
        Dim min_ As UInt32 = USigned_val_getir(tag_2)
        Dim max_ As UInt32 = USigned_val_getir(tag_3)
        Dim out_ As UInt32 = USigned_val_getir(tag_4)
        g.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        g.DrawString("Low", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        g.DrawString("High", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)
        g.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)
        ' aktif picks the pen and title colour: 0 uses aktif_pasif with a light gray title, 1 uses
        ' aktif_olumsuz2 with black, 2 uses aktif_olumlu with lime. Only 2 computes and writes a
        ' value. Any other value draws just the background, left bar and labels.
        Select Case aktif
            Case 0
                g.DrawLine(aktif_pasif, 0, 37, 40, 37)
                g.DrawRectangle(aktif_pasif, 41, 6, 70, 73)
                g.DrawLine(aktif_pasif, 112, 37, 150, 37)
                g.DrawString("LIM_UI", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)

                g.DrawString(in_, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                g.DrawString(min_, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                g.DrawString(max_, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
                Label_en.Text = out_
                ' Label_en's width after its text is set stands in for the printed width, so the
                ' output number ends at x 112, the box's right edge.
                bg_x = 112 - Label_en.Width
                g.DrawString(out_, New Font("Arial", 8), New SolidBrush(Renk_yazı), bg_x, 22)
            Case 1
                g.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                g.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 73)
                g.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                g.DrawString("LIM_UI", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)

                g.DrawString(in_, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                g.DrawString(min_, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                g.DrawString(max_, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
                Label_en.Text = out_
                bg_x = 112 - Label_en.Width
                g.DrawString(out_, New Font("Arial", 8), New SolidBrush(Renk_yazı), bg_x, 22)
            Case 2
                g.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                g.DrawRectangle(aktif_olumlu, 41, 6, 70, 73)
                g.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                g.DrawString("LIM_UI", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)

                g.DrawString(in_, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                g.DrawString(min_, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                g.DrawString(max_, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
                '------------
                If in_ < min_ Then
                    in_ = min_
                Else
                    If in_ > max_ Then
                        in_ = max_
                    End If
                End If
                ' The clamped value is masked to the output tag's width before comparing, so an
                ' unchanged output is not rewritten. Example: byte output, clamped 300 masks to
                ' 44; if the output already holds 44 nothing is written.
                If (in_ And If(Tip_bul(tag_4) = "B", &HFFUI, If(Tip_bul(tag_4) = "W", &HFFFFUI, &HFFFFFFFFUI))) <> out_ Then
                    Select Case Tip_bul(tag_4)
                        Case "B"
                            ' A byte output keeps only the lowest byte of the clamped value, so
                            ' values above 255 wrap rather than saturate.
                            Dim v11() As Byte = BitConverter.GetBytes(in_)
                            in_ = v11(0)
                            ByteValYaz(tag_4, in_)
                        Case "W"
                            Dim v11() As Byte = BitConverter.GetBytes(in_)
                            ' The low two bytes are rebuilt as high*256+low. On a little-endian
                            ' machine this is the value mod 65536: 70000 becomes 4464.
                            in_ = ((CInt(v11(1)) * 256) + CInt(v11(0)))
                            WordValYaz(tag_4, in_)
                        Case "D"
                            DWordValYaz(tag_4, in_)
                    End Select
                    ' out_ takes the written value for display. If Tip_bul returns a type other
                    ' than B, W or D, nothing is written but the display still shows the clamped
                    ' input.
                    out_ = in_
                End If
                Label_en.Text = out_
                '---------------
                bg_x = 112 - Label_en.Width
                g.DrawString(out_, New Font("Arial", 8), New SolidBrush(Renk_yazı), bg_x, 22)
        End Select
        ' When this row and column match bl_blok_r and bl_blok_c the new picture is dropped. Any
        ' tag write above has already happened.
        If bl_blok_r = row_ And bl_blok_c = col_ Then Exit Sub
        DataGridView4.Rows(row_).Cells(col_).Value = Mybitmap
mg:

    End Sub

    ''' <summary>
    ''' Draws an INC_UI or DEC_UI style cell whose title is the Instruction text. When aktif is 2 it
    ''' adds tag_1 to tag_2 or subtracts it, saturating at the output type's limits and writing only
    ''' on change.
    ''' </summary>
    Private Sub UINT_Math_2_status(ByVal aktif As Byte, ByVal Instruction As String)
        On Error GoTo mg
        Dim g As Graphics
        Dim bg_x As Integer
        Dim Myheight As Integer = GetRowHeight(row_)
        Dim Mybitmap = New Bitmap(150, Myheight) 'geçici bir bitmap nesnesi oluşturuyor
        g = Graphics.FromImage(Mybitmap)            'G graphic nesnesine dönüştürülüp çizdirilecek nesne belirleniyor ve boyutu veriliyor
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, Myheight))
        If col_ = 0 Then
            If aktif > 0 Then
                g.DrawLine(Pens.Lime, 0, 0, 0, Myheight - 1)
                g.DrawLine(Pens.Lime, 1, 0, 1, Myheight - 1)
            Else
                g.DrawLine(Pens.LightGray, 0, 0, 0, Myheight - 1)
                g.DrawLine(Pens.LightGray, 1, 0, 1, Myheight - 1)
            End If
        End If
        ' Tag 1 is the step amount and tag 2 is both the value read and the target written back.
        Dim in_ As UInt32 = USigned_val_getir(tag_1) 'Word,Byte, Dword olabilir.
        Dim out_ As UInt32 = USigned_val_getir(tag_2)
        g.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 48)
        g.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 37)
        ' Same state scheme as LIM_UI_status: only aktif 2 changes the output tag, and an
        ' Instruction other than INC_UI or DEC_UI just redraws.
        Select Case aktif
            Case 0
                g.DrawLine(aktif_pasif, 0, 37, 40, 37)
                g.DrawRectangle(aktif_pasif, 41, 6, 70, 60)
                g.DrawLine(aktif_pasif, 112, 37, 150, 37)
                g.DrawString(Instruction, New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)

                g.DrawString(in_, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
                Label_en.Text = out_
                bg_x = 112 - Label_en.Width
                g.DrawString(out_, New Font("Arial", 8), New SolidBrush(Renk_yazı), bg_x, 37)
            Case 1
                g.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                g.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 60)
                g.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                g.DrawString(Instruction, New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)

                g.DrawString(in_, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
                Label_en.Text = out_
                bg_x = 112 - Label_en.Width
                g.DrawString(out_, New Font("Arial", 8), New SolidBrush(Renk_yazı), bg_x, 37)
            Case 2
                g.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                g.DrawRectangle(aktif_olumlu, 41, 6, 70, 60)
                g.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                g.DrawString(Instruction, New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)

                g.DrawString(in_, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
                '-----------------------
                If Instruction = "INC_UI" Then                                    '===================================================================================
                    Select Case Tip_bul(tag_2)
                        Case "B"
                            Dim yenideger_ As UInt32 = 0
                            ' The sum is formed in Long so it cannot overflow UInt32 before the
                            ' test. Example: output 250 plus input 10 is 260, which caps at 255.
                            If ((CLng(out_) + CLng(in_)) > &HFF) Then
                                yenideger_ = &HFF
                            Else
                                yenideger_ = (out_ + in_)
                            End If
                            If yenideger_ <> out_ Then
                                Dim v11() As Byte = BitConverter.GetBytes(yenideger_)
                                out_ = v11(0)
                                ByteValYaz(tag_2, out_)
                            End If
                        Case "W"
                            Dim yenideger_ As UInt16 = 0
                            ' Capping at 65535 keeps the UInt16 assignment below from overflowing.
                            ' Example: 65000 plus 1000 becomes 65535.
                            If ((CLng(out_) + CLng(in_)) > &HFFFF) Then
                                yenideger_ = &HFFFF
                            Else
                                yenideger_ = out_ + in_
                            End If
                            If yenideger_ <> out_ Then
                                Dim v11() As Byte = BitConverter.GetBytes(yenideger_)
                                Dim v111(1) As Byte
                                v111(0) = v11(0)
                                v111(1) = v11(1)
                                ' Copying two bytes and converting back gives the same UInt16
                                ' value, so the word written equals the capped sum.
                                yenideger_ = BitConverter.ToUInt16(v111, 0)
                                WordValYaz(tag_2, yenideger_)
                                out_ = yenideger_
                            End If
                        Case "D"
                            Dim yenideger_ As UInt32 = 0
                            Dim t_ As Long
                            ' Val turns each operand into a Double before the sum is stored in a
                            ' Long, so sums past the 32-bit range are caught. Example: 4294967290
                            ' plus 10 is 4294967300, capped to 4294967295.
                            t_ = (Val(out_) + Val(in_))
                            If t_ > 4294967295L Then
                                t_ = 4294967295L
                            End If
                            If t_ <> out_ Then
                                ' GetBytes on the Long yields eight bytes; the first four, on a
                                ' little-endian machine, are the low 32 bits, which after capping
                                ' hold the whole value.
                                Dim v11() As Byte = BitConverter.GetBytes(t_)
                                Dim v111(3) As Byte
                                v111(0) = v11(0)
                                v111(1) = v11(1)
                                v111(2) = v11(2)
                                v111(3) = v11(3)
                                yenideger_ = BitConverter.ToUInt32(v111, 0)
                                DWordValYaz(tag_2, yenideger_)
                                out_ = yenideger_
                            End If
                    End Select
                ElseIf Instruction = "DEC_UI" Then
                    Select Case Tip_bul(tag_2)
                        Case "B"
                            Dim yenideger_ As UInt32 = 0
                            ' Subtracting in Long lets a negative result be seen instead of a
                            ' UInt32 overflow. Example: output 5 minus input 9 floors to 0.
                            If ((CLng(out_) - CLng(in_)) < 0) Then
                                yenideger_ = 0
                            Else
                                yenideger_ = (out_ - in_)
                            End If
                            If yenideger_ <> out_ Then
                                Dim v11() As Byte = BitConverter.GetBytes(yenideger_)
                                out_ = v11(0)
                                ByteValYaz(tag_2, out_)
                            End If
                        Case "W"
                            Dim yenideger_ As UInt32 = 0
                            If ((CLng(out_) - CLng(in_)) < 0) Then
                                yenideger_ = 0
                            Else
                                yenideger_ = out_ - in_
                            End If
                            If yenideger_ <> out_ Then
                                Dim v11() As Byte = BitConverter.GetBytes(yenideger_)
                                Dim v111(1) As Byte
                                v111(0) = v11(0)
                                v111(1) = v11(1)
                                ' The result is at most the old word value here, so keeping the
                                ' low two bytes does not change it.
                                yenideger_ = BitConverter.ToUInt16(v111, 0)
                                WordValYaz(tag_2, yenideger_)
                                out_ = yenideger_
                            End If
                        Case "D"
                            Dim yenideger_ As UInt32 = 0
                            Dim t_ As Long
                            ' Negative differences floor at 0, so a DWord output never wraps below
                            ' zero: 3 minus 8 gives 0.
                            t_ = (Val(out_) - Val(in_))
                            If t_ < 0 Then
                                t_ = 0
                            End If
                            If t_ <> out_ Then
                                Dim v11() As Byte = BitConverter.GetBytes(t_)
                                Dim v111(3) As Byte
                                v111(0) = v11(0)
                                v111(1) = v11(1)
                                v111(2) = v11(2)
                                v111(3) = v11(3)
                                yenideger_ = BitConverter.ToUInt32(v111, 0)
                                DWordValYaz(tag_2, yenideger_)
                                out_ = yenideger_
                            End If
                    End Select
                End If
                '-----------------------
                Label_en.Text = out_
                ' The output is right-aligned at x 112 as in the other states, now showing the
                ' value after any write.
                bg_x = 112 - Label_en.Width
                g.DrawString(out_, New Font("Arial", 8), New SolidBrush(Renk_yazı), bg_x, 37)
        End Select
        ' A matching bl_blok_r and bl_blok_c skips updating the cell picture, after the INC or DEC
        ' write has already been made.
        If bl_blok_r = row_ And bl_blok_c = col_ Then Exit Sub
        DataGridView4.Rows(row_).Cells(col_).Value = Mybitmap
mg:

    End Sub


End Class
