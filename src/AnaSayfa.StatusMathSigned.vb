' Draws the cell image for signed-integer instruction blocks in DataGridView4: the two-input
' arithmetic instructions and the LIM_SI clamp. Each method reads its operand values through
' Signed_val_getir and Tip_bul, using the form fields tag_1 to tag_4. It draws wires, a box,
' labels and values onto a 150-pixel-wide bitmap, then places the bitmap in the cell at row_ and
' col_, so the caller must set those fields first. The aktif byte picks the pen and text colour.
' Only state 2 works out a result and writes it to the output tag. Both methods use Label_en to
' measure the result text so it can be right-aligned.
Imports Microsoft.VisualBasic.FileIO
Imports System.IO.Ports
Imports System.Text
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Math
Imports MySql.Data.MySqlClient
Imports System.Security.AccessControl
Imports Microsoft.Win32
Imports System.Management
Imports System.DirectoryServices
Imports System.Security.Principal
Imports Renci.SshNet

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Renders one two-input signed math instruction whose operation is named by Instruction.
    ''' States 0 and 1 only show the current tag values; state 2 also evaluates the operation and
    ''' updates the output tag.
    ''' </summary>
    Private Sub SINT_Math_status(ByVal aktif As Byte, ByVal Instruction As String)
        ' Stays 0 when Instruction matches none of the five cases, so in state 2 an unmatched name
        ' leads to 0 being written whenever the output tag holds something else.
        Dim hesap_sonuc As Integer = 0
        ' Any runtime error jumps straight to Hata_Alndi_, so the cell keeps its previous image
        ' and only the Graphics object is released.
        On Error GoTo Hata_Alndi_

        Dim XXXX As Integer
        Dim Signed_deger1, Signed_deger2, sonuc As Integer
        Dim Satir_Yuksekligi As Integer

        Const Genislik As Integer = 150

        ' The bitmap height follows the row so the image fills the cell; the fixed width matches
        ' the drawing, whose right-hand wire ends at x = 150.
        Satir_Yuksekligi = GetRowHeight(row_)

        Dim bm As New Bitmap(Genislik, Satir_Yuksekligi)
        Dim g As Graphics = Graphics.FromImage(bm)
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, Genislik, Satir_Yuksekligi))

        ' Only first-column cells get a two-pixel rail on the left edge: lime when aktif is
        ' nonzero, light gray when it is 0.
        If col_ = 0 Then
            If aktif > 0 Then
                g.DrawLine(Pens.Lime, 0, 0, 0, Satir_Yuksekligi - 1)
                g.DrawLine(Pens.Lime, 1, 0, 1, Satir_Yuksekligi - 1)
            Else
                g.DrawLine(Pens.LightGray, 0, 0, 0, Satir_Yuksekligi - 1)
                g.DrawLine(Pens.LightGray, 1, 0, 1, Satir_Yuksekligi - 1)
            End If
        End If

        ' All three values are read before branching, so states 0 and 1 can still show the output
        ' tag's stored value without computing anything.
        Signed_deger1 = Signed_val_getir(tag_1, Tip_bul(tag_1))
        Signed_deger2 = Signed_val_getir(tag_2, Tip_bul(tag_2))
        sonuc = Signed_val_getir(tag_3, Tip_bul(tag_3))

        g.DrawString("Input 1", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        g.DrawString("Input 2", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        g.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        Select Case aktif
            Case 0
                ' Layout shared by every state: input wire from x 0 to 40 at y 37, box from x 41
                ' to 111, output wire from x 112 to 150.
                g.DrawLine(aktif_pasif, 0, 37, 40, 37)
                g.DrawRectangle(aktif_pasif, 41, 6, 70, 60)
                g.DrawLine(aktif_pasif, 112, 37, 150, 37)

                g.DrawString(Instruction, New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)

                g.DrawString(Signed_deger1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                g.DrawString(Signed_deger2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)

                ''' Sonuc Yazdır """"

                Label_en.Text = sonuc

                ' Label_en is given the text only so its width can be read; subtracting that width
                ' from 112 makes the result end at the box's right edge, e.g. a 30-pixel label
                ' starts at x 82.
                XXXX = 112 - Label_en.Width

                g.DrawString(sonuc, New Font("Arial", 8), New SolidBrush(Renk_yazı), XXXX, 22)

            Case 1
                g.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                g.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 60)
                g.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)

                g.DrawString(Instruction, New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)

                g.DrawString(Signed_deger1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                g.DrawString(Signed_deger2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)

                ''' Sonuc Yazdır """"

                Label_en.Text = sonuc

                XXXX = 112 - Label_en.Width

                g.DrawString(sonuc, New Font("Arial", 8), New SolidBrush(Renk_yazı), XXXX, 22)

            Case 2
                g.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                g.DrawRectangle(aktif_olumlu, 41, 6, 70, 60)
                g.DrawLine(aktif_olumlu, 112, 37, 150, 37)

                g.DrawString(Instruction, New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)

                g.DrawString(Signed_deger1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                g.DrawString(Signed_deger2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)

                ' The output tag's type decides both the range SInt_Limit applies and how many
                ' bytes are written back.
                Dim tip_ As String = Tip_bul(tag_3)
                Select Case Instruction
                    Case "ADD_SI"
                        Dim lng_ As Long
                        ' Val turns each Integer into a Double through its text, and the result is
                        ' stored as a Long, so a sum beyond the Integer range does not overflow
                        ' here; SInt_Limit receives it as text.
                        lng_ = Val(Signed_deger1) + Val(Signed_deger2)
                        hesap_sonuc = SInt_Limit(tip_, CStr(lng_))

                    Case "SUB_SI"
                        Dim lng_ As Long

                        lng_ = Val(Signed_deger1) - Val(Signed_deger2)
                        hesap_sonuc = SInt_Limit(tip_, CStr(lng_))

                    Case "MUL_SI"
                        Dim lng_ As Long

                        lng_ = Val(Signed_deger1) * Val(Signed_deger2)
                        hesap_sonuc = SInt_Limit(tip_, CStr(lng_))

                    Case "DIV_SI"
                        Dim lng_ As Long

                        ' A zero or negative divisor gives a quotient of 0.
                        If Signed_deger2 > 0 Then
                            ' Converting the Double quotient to Long rounds halves to even: 7 / 2
                            ' = 3.5 becomes 4, and -7 / 2 = -3.5 becomes -4.
                            lng_ = Val(Signed_deger1) / Val(Signed_deger2)
                        Else
                            lng_ = 0
                        End If

                        ' Stepping down when quotient times divisor exceeds the dividend gives the
                        ' floor: 4 * 2 = 8 > 7 gives 3, while -4 * 2 = -8 is not above -7, so -4
                        ' stays as the floor of -3.5.
                        If Signed_deger2 > 0 AndAlso Val(lng_) * Val(Signed_deger2) > Val(Signed_deger1) Then
                            lng_ = lng_ - 1
                        End If
                        hesap_sonuc = SInt_Limit(tip_, CStr(lng_))

                    Case "MOD_SI"
                        Dim lng_ As Long

                        ' Integer Mod by zero would raise an error, so a zero divisor passes the
                        ' dividend through. Otherwise the remainder takes the sign of the
                        ' dividend: -7 Mod 2 = -1.
                        If Signed_deger2 = 0 Then
                            lng_ = Signed_deger1
                        Else
                            lng_ = Signed_deger1 Mod Signed_deger2
                        End If

                        hesap_sonuc = SInt_Limit(tip_, CStr(lng_))
                End Select

                ' The tag is written only when its stored value differs from the computed one, so
                ' redrawing an unchanged result causes no write.
                If sonuc <> hesap_sonuc Then
                    Dim deger() As Byte

                    ' GetBytes returns the Integer's two's-complement bytes, lowest byte first on
                    ' little-endian hosts, so deger(0) is the low byte.
                    deger = BitConverter.GetBytes(hesap_sonuc)

                    Select Case tip_
                        Case "B"
                            ByteValYaz(tag_3, deger(0))

                        Case "W"
                            ' Only the low two bytes are copied into a zeroed four-byte buffer, so
                            ' the word receives the 16-bit pattern; for example -5 becomes 65531.
                            Dim suz(3) As Byte
                            Dim deger_ As UInteger
                            suz(0) = deger(0)
                            suz(1) = deger(1)

                            deger_ = BitConverter.ToUInt32(suz, 0)
                            WordValYaz(tag_3, deger_)

                        Case "D"
                            Dim deger_ As UInteger
                            ' All four bytes are reinterpreted as unsigned, so -5 is written as
                            ' 4294967291.
                            deger_ = BitConverter.ToUInt32(deger, 0)
                            DWordValYaz(tag_3, deger_)
                    End Select

                    ' The displayed output becomes the computed value directly, without reading
                    ' the tag back.
                    sonuc = hesap_sonuc
                End If

                ''' Sonuc Yazdır """"

                Label_en.Text = sonuc

                XXXX = 112 - Label_en.Width

                g.DrawString(sonuc, New Font("Arial", 8), New SolidBrush(Renk_yazı), XXXX, 22)
        End Select

        ' When bl_blok_r and bl_blok_c point at this cell, the drawn bitmap is not assigned and
        ' the cell keeps its current image.
        If bl_blok_r = row_ And bl_blok_c = col_ Then
        Else
            DataGridView4.Rows(row_).Cells(col_).Value = bm

        End If

' Reached both by normal fall-through and after an error; g is checked because an error before it
' is created leaves it Nothing.
Hata_Alndi_:
        If g IsNot Nothing Then g.Dispose()
    End Sub


    ''' <summary>
    ''' Renders the LIM_SI block, which clamps the tag_1 input between tag_2 (low) and tag_3 (high)
    ''' and stores the result in tag_4. As with the math block, only state 2 evaluates and writes.
    ''' </summary>
    Private Sub LIM_SI_status(ByVal aktif As Byte)
        On Error GoTo Hata_Alndi_
        Dim XXXX As Integer
        Dim Signed_deger1, Signed_deger2, Signed_deger3, Signed_deger4 As Integer
        Dim Satir_Yuksekligi As Integer
        Const Genislik As Integer = 150

        Satir_Yuksekligi = GetRowHeight(row_)

        Dim bm As New Bitmap(Genislik, Satir_Yuksekligi)
        Dim g As Graphics = Graphics.FromImage(bm)
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, Genislik, Satir_Yuksekligi))

        If col_ = 0 Then
            If aktif > 0 Then
                g.DrawLine(Pens.Lime, 0, 0, 0, Satir_Yuksekligi - 1)
                g.DrawLine(Pens.Lime, 1, 0, 1, Satir_Yuksekligi - 1)
            Else
                g.DrawLine(Pens.LightGray, 0, 0, 0, Satir_Yuksekligi - 1)
                g.DrawLine(Pens.LightGray, 1, 0, 1, Satir_Yuksekligi - 1)
            End If
        End If

        Signed_deger1 = Signed_val_getir(tag_1, Tip_bul(tag_1))
        Signed_deger2 = Signed_val_getir(tag_2, Tip_bul(tag_2))
        Signed_deger3 = Signed_val_getir(tag_3, Tip_bul(tag_3))
        Signed_deger4 = Signed_val_getir(tag_4, Tip_bul(tag_4))

        g.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        g.DrawString("Low", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        g.DrawString("High", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)
        g.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        Select Case aktif
            Case 0
                g.DrawLine(aktif_pasif, 0, 37, 40, 37)
                ' The box is 73 pixels tall instead of 60 to leave room for the third input row at
                ' y 64.
                g.DrawRectangle(aktif_pasif, 41, 6, 70, 73)
                g.DrawLine(aktif_pasif, 112, 37, 150, 37)

                g.DrawString("LIM_SI", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)

                g.DrawString(Signed_deger1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                g.DrawString(Signed_deger2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                g.DrawString(Signed_deger3, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)

                ''' Sonuc Yazdır """"

                Label_en.Text = Signed_deger4

                XXXX = 112 - Label_en.Width

                g.DrawString(Signed_deger4, New Font("Arial", 8), New SolidBrush(Renk_yazı), XXXX, 22)

            Case 1
                g.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                g.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 73)
                g.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)

                g.DrawString("LIM_SI", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)

                g.DrawString(Signed_deger1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                g.DrawString(Signed_deger2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                g.DrawString(Signed_deger3, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)

                ''' Sonuc Yazdır """"

                Label_en.Text = Signed_deger4

                XXXX = 112 - Label_en.Width

                g.DrawString(Signed_deger4, New Font("Arial", 8), New SolidBrush(Renk_yazı), XXXX, 22)

            Case 2
                g.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                g.DrawRectangle(aktif_olumlu, 41, 6, 70, 73)
                g.DrawLine(aktif_olumlu, 112, 37, 150, 37)

                g.DrawString("LIM_SI", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)

                g.DrawString(Signed_deger1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                g.DrawString(Signed_deger2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                g.DrawString(Signed_deger3, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)

                Dim deger() As Byte


                ' The low bound is checked first, so if low exceeds high, an input below low still
                ' takes low. With low 0 and high 100, an input of 150 gives 100 and an input of -3
                ' gives 0.
                If Signed_deger1 < Signed_deger2 Then
                    Signed_deger1 = Signed_deger2
                ElseIf Signed_deger1 > Signed_deger3 Then 'limit
                    Signed_deger1 = Signed_deger3
                End If

                ' A byte or word output keeps only the low bits, so the limited value is compared as the tag stores it.
                If If(Tip_bul(tag_4) = "B", ((Signed_deger1 And &HFF) Xor &H80) - &H80, If(Tip_bul(tag_4) = "W", ((Signed_deger1 And &HFFFF) Xor &H8000) - &H8000, Signed_deger1)) <> Signed_deger4 Then

                    Dim tip_ As String = Tip_bul(tag_4)
                    Select Case tip_
                        Case "B"
                            deger = BitConverter.GetBytes(Signed_deger1)
                            ByteValYaz(tag_4, deger(0))

                        Case "W"
                            Dim deger_ As UInteger
                            deger = BitConverter.GetBytes(Signed_deger1)

                            ' Clearing the upper two bytes keeps the 16-bit pattern, so -5 is
                            ' written to a word as 65531.
                            deger(2) = 0
                            deger(3) = 0

                            deger_ = BitConverter.ToUInt32(deger, 0)
                            WordValYaz(tag_4, deger_)

                        Case "D"
                            Dim deger_ As UInteger
                            deger = BitConverter.GetBytes(Signed_deger1)
                            deger_ = BitConverter.ToUInt32(deger, 0)
                            DWordValYaz(tag_4, deger_)
                    End Select

                    ' The output is read back from the tag after writing, so the drawn value is
                    ' what the tag actually holds after the write.
                    Signed_deger4 = Signed_val_getir(tag_4, tip_)
                End If

                ''' Sonuc Yazdır """"

                Label_en.Text = Signed_deger4

                XXXX = 112 - Label_en.Width

                g.DrawString(Signed_deger4, New Font("Arial", 8), New SolidBrush(Renk_yazı), XXXX, 22)

        End Select

        If bl_blok_r = row_ And bl_blok_c = col_ Then
        Else
            DataGridView4.Rows(row_).Cells(col_).Value = bm
        End If
Hata_Alndi_:
        If g IsNot Nothing Then g.Dispose()
    End Sub

End Class
