' Draws 150-pixel-wide cell images for two instruction blocks on DataGridView4, and for the
' unsigned math block it also computes and stores the result. Both methods read the current cell
' from the shared row_ and col_ fields and take operand values through tag_1, tag_2 and tag_3. The
' aktif state (0, 1 or 2) picks the pens and title colour. The output value is right-aligned by
' measuring it with Label_en. Each finished bitmap goes into the cell unless that cell matches
' bl_blok_r and bl_blok_c, and a runtime error skips the update.
Imports System.IO.Ports
Imports System.Management
Imports System.Convert
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports Renci.SshNet
Imports MySql.Data.MySqlClient

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the STR_VAL block: tag_1 supplies a format code, tag_2 the input shown in mode 3, and
    ''' tag_3 the output shown in the mode that the format code selects. Values are only displayed;
    ''' nothing is written back to any tag.
    ''' </summary>
    Private Sub STR_VAL_status(ByVal aktif As Byte)
        ' Any error jumps to Hata at the end, so a failed read or draw leaves the cell's previous
        ' image in place.
        On Error GoTo Hata

        Dim cdr As Graphics
        Dim RowHeigth As Integer = GetRowHeight(row_)
        Dim x_yaz As Integer
        Dim Format As String
        Dim Isim As String
        Dim Giris As String
        Dim Cikis As String

        ' The bitmap height follows the row so the image fills the cell; the width of 150 matches
        ' every x coordinate used below.
        Dim bmp As New Bitmap(150, RowHeigth)
        cdr = Graphics.FromImage(bmp)
        cdr.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, RowHeigth))

        ' Only the first column gets the two-pixel left bar, lime when the state is above 0 and
        ' light gray when it is 0.
        If col_ = 0 Then
            If aktif > 0 Then
                cdr.DrawLine(Pens.Lime, 0, 0, 0, RowHeigth - 1)
                cdr.DrawLine(Pens.Lime, 1, 0, 1, RowHeigth - 1)
            Else
                cdr.DrawLine(Pens.LightGray, 0, 0, 0, RowHeigth - 1)
                cdr.DrawLine(Pens.LightGray, 1, 0, 1, RowHeigth - 1)
            End If
        End If


        Dim sonuc As String
        Format = Tip_bul(tag_1)
        sonuc = GetConstantToVal(tag_1, 0, Format)

        Format = Tip_bul(tag_2)
        Giris = GetConstantToVal(tag_2, 3, Format)

        Format = Tip_bul(tag_3)

        ' sonuc is text, so each Case compares it as a number. Codes 1 to 5 pick the label and
        ' display mode for tag_3; for example, 3 shows Floatpoint with mode 4. Any other numeric
        ' code falls back to Boolean with mode 0, and a non-numeric code raises an error that ends
        ' the method through Hata.
        Select Case sonuc
            Case 1
                Isim = "UnSigned"
                Cikis = GetConstantToVal(tag_3, 0, Format)
            Case 2
                Isim = "Signed"
                Cikis = GetConstantToVal(tag_3, 1, Format)
            Case 3
                Isim = "Floatpoint"
                Cikis = GetConstantToVal(tag_3, 4, Format)
            Case 4
                Isim = "hex"
                Cikis = GetConstantToVal(tag_3, 2, Format)
            Case 5
                Isim = "HEX"
                Cikis = GetConstantToVal(tag_3, 2, Format)
            Case Else
                Isim = "Boolean"
                Cikis = GetConstantToVal(tag_3, 0, Format)
        End Select

        cdr.DrawString("Format", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 0, 38)
        cdr.DrawString("Input", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 0, 51)
        cdr.DrawString("Output", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 111, 22)
        cdr.DrawString(Isim, New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 40, 38)

        On Error GoTo Hata
        ' The three states share one layout and differ only in pen and title colour: 0 uses
        ' aktif_pasif with light gray, 1 uses aktif_olumsuz2 with black, and 2 uses aktif_olumlu
        ' with lime. Any other value leaves the box and values undrawn.
        Select Case aktif
            Case 0
                cdr.DrawLine(aktif_pasif, 0, 37, 40, 37)
                cdr.DrawRectangle(aktif_pasif, 41, 6, 70, 60)
                cdr.DrawLine(aktif_pasif, 112, 37, 150, 37)
                cdr.DrawString("STR_VAL", New Font("Arial", 10), New SolidBrush(Drawing.Color.LightGray), 43, 6)
                cdr.DrawString(Giris, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                ' Label_en is set here only to measure the output text. Its Width then
                ' right-aligns the string to end at x 112, the box's right edge; for example, a
                ' width of 30 gives x_yaz 82.
                Label_en.Text = Cikis
                x_yaz = 112 - Label_en.Width
                cdr.DrawString(Cikis, New Font("Arial", 8), New SolidBrush(Renk_yazı), x_yaz, 22)
            Case 1

                cdr.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                cdr.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 60)
                cdr.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                cdr.DrawString("STR_VAL", New Font("Arial", 10), New SolidBrush(Drawing.Color.Black), 43, 6)
                cdr.DrawString(Giris, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                Label_en.Text = Cikis
                x_yaz = 112 - Label_en.Width
                cdr.DrawString(Cikis, New Font("Arial", 8), New SolidBrush(Renk_yazı), x_yaz, 22)
            Case 2
                cdr.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                cdr.DrawRectangle(aktif_olumlu, 41, 6, 70, 60)
                cdr.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                cdr.DrawString("STR_VAL", New Font("Arial", 10), New SolidBrush(Drawing.Color.Lime), 43, 6)
                cdr.DrawString(Giris, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                Label_en.Text = Cikis
                x_yaz = 112 - Label_en.Width
                cdr.DrawString(Cikis, New Font("Arial", 8), New SolidBrush(Renk_yazı), x_yaz, 22)
        End Select

        ' The cell at bl_blok_r, bl_blok_c is left untouched, so the new bitmap is discarded for
        ' that position.
        If bl_blok_r = row_ And bl_blok_c = col_ Then Exit Sub
        DataGridView4.Rows(row_).Cells(col_).Value = bmp

Hata:
    End Sub

    ''' <summary>
    ''' Draws an unsigned arithmetic block titled by Instruction and, only in state 2, computes q1
    ''' op q2 into tag_3. States 0 and 1 only display the value already stored in tag_3.
    ''' </summary>
    Private Sub UINT_Math_status(ByVal aktif As Byte, ByVal Instruction As String)
        On Error GoTo Hata

        Dim cdr As Graphics
        Dim RowHeigth As Integer = GetRowHeight(row_)
        Dim x_yaz As Integer

        Dim bmp As New Bitmap(150, RowHeigth)
        cdr = Graphics.FromImage(bmp)
        cdr.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, RowHeigth))

        If col_ = 0 Then
            If aktif > 0 Then
                cdr.DrawLine(Pens.Lime, 0, 0, 0, RowHeigth - 1)
                cdr.DrawLine(Pens.Lime, 1, 0, 1, RowHeigth - 1)
            Else
                cdr.DrawLine(Pens.LightGray, 0, 0, 0, RowHeigth - 1)
                cdr.DrawLine(Pens.LightGray, 1, 0, 1, RowHeigth - 1)
            End If
        End If

        ' q3t1 holds the freshly computed result so it can be compared with the stored q3 before
        ' anything is written.
        Dim q1, q2, q3, q3t1 As UInteger
        Dim Format As String
        Dim sonuc As ULong

        q1 = USigned_val_getir(tag_1)
        q2 = USigned_val_getir(tag_2)
        q3 = USigned_val_getir(tag_3)

        cdr.DrawString("Input 1", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 0, 38)
        cdr.DrawString("Input 2", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 0, 51)
        cdr.DrawString("Output", New Font("Arial", 8), New SolidBrush(Drawing.Color.Gray), 111, 22)

        Select Case aktif
            Case 0
                cdr.DrawLine(aktif_pasif, 0, 37, 40, 37)
                cdr.DrawRectangle(aktif_pasif, 41, 6, 70, 60)
                cdr.DrawLine(aktif_pasif, 112, 37, 150, 37)
                cdr.DrawString(Instruction, New Font("Arial", 10), New SolidBrush(Drawing.Color.LightGray), 43, 6)
                cdr.DrawString(q1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                cdr.DrawString(q2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                Label_en.Text = q3
                x_yaz = 112 - Label_en.Width
                cdr.DrawString(q3, New Font("Arial", 8), New SolidBrush(Renk_yazı), x_yaz, 22)
            Case 1

                cdr.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                cdr.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 60)
                cdr.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                cdr.DrawString(Instruction, New Font("Arial", 10), New SolidBrush(Drawing.Color.Black), 43, 6)
                cdr.DrawString(q1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                cdr.DrawString(q2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                Label_en.Text = q3
                x_yaz = 112 - Label_en.Width
                cdr.DrawString(q3, New Font("Arial", 8), New SolidBrush(Renk_yazı), x_yaz, 22)
            Case 2
                cdr.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                cdr.DrawRectangle(aktif_olumlu, 41, 6, 70, 60)
                cdr.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                cdr.DrawString(Instruction, New Font("Arial", 10), New SolidBrush(Drawing.Color.Lime), 43, 6)
                cdr.DrawString(q1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                cdr.DrawString(q2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)

                ' The output tag's format is read once and feeds both UInt_Limit and the choice of
                ' writer below.
                Format = Tip_bul(tag_3)
                Select Case Instruction
                    Case "ADD_UI"
                        ' Val works on the operands' text and returns Double, so the sum is formed
                        ' in Double and reaches UInt_Limit as a ULong.
                        sonuc = Val(q1) + Val(q2)
                        q3t1 = UInt_Limit(Format, sonuc)
                    ' Subtracting only when q1 exceeds q2 keeps the UInteger result from going
                    ' below zero; for example, 3 minus 5 yields 0.
                    Case "SUB_UI" : If Val(q1) > Val(q2) Then
                            q3t1 = q1 - q2
                        Else : q3t1 = 0
                        End If
                        q3t1 = UInt_Limit(Format, q3t1)
                    ' The product is formed in Double like the sum, then passed through
                    ' UInt_Limit.
                    Case "MUL_UI" : sonuc = Val(q1) * Val(q2)
                        q3t1 = UInt_Limit(Format, sonuc)
                    Case "DIV_UI"
                        If q2 > 0 Then
                            ' Assigning a Double quotient to ULong rounds rather than truncates;
                            ' for example, 7/2 = 3.5 becomes 4.
                            sonuc = Val(q1) / Val(q2)
                        Else
                            sonuc = 0
                        End If
                        ' This check turns a rounded-up quotient back into the floor: 4 times 2 is
                        ' 8, which is above 7, so the result becomes 3. A zero divisor gives 0,
                        ' and the check leaves it at 0.
                        If Val(sonuc) * Val(q2) > Val(q1) Then
                            sonuc = sonuc - 1
                        End If
                        q3t1 = UInt_Limit(Format, sonuc)
                    Case "MOD_UI"
                        ' A zero divisor is avoided by taking q1 itself as the result; for
                        ' example, 9 mod 0 shows 9.
                        If q2 > 0 Then
                            q3t1 = q1 Mod q2
                        Else
                            q3t1 = q1
                        End If
                        q3t1 = UInt_Limit(Format, q3t1)
                End Select

                ' Only a changed value is written, and only formats B, W and D have a writer. For
                ' any other format, the new value is displayed but not stored.
                If q3 <> q3t1 Then
                    Select Case Format
                        Case "B"
                            ByteValYaz(tag_3, q3t1)
                        Case "W"
                            WordValYaz(tag_3, q3t1)
                        Case "D"
                            DWordValYaz(tag_3, q3t1)
                    End Select
                    q3 = q3t1
                End If
                Label_en.Text = q3
                x_yaz = 112 - Label_en.Width
                cdr.DrawString(q3, New Font("Arial", 8), New SolidBrush(Renk_yazı), x_yaz, 22)


        End Select

        ' The tag write above happens before this check, so in state 2 the result is stored even
        ' when the image is not placed.
        If bl_blok_r = row_ And bl_blok_c = col_ Then Exit Sub
        DataGridView4.Rows(row_).Cells(col_).Value = bmp
Hata:
    End Sub

End Class
