' Renders function-block cells of DataGridView4 as 150-pixel-wide bitmaps and, when a block is in
' state 2, computes its float result and writes it back. Both routines read operands through
' Float_val_getir from the form-level tag fields, draw a frame whose pen and title colour follow
' the aktif state, and right-align the output text by measuring it with Label_en. They rely on
' row_, col_ and the tag fields being set before the call. The bitmap is assigned to the cell only
' when that cell is not the one held in bl_blok_r and bl_blok_c.
Imports System.Text
Imports System.IO.Ports
Imports System.Math
Imports System.Data.SqlClient
Imports System.Net.Sockets
Imports Microsoft.Win32

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws a limit block from four tags (input, low, high, output). aktif values 0, 1 and 2 pick
    ''' the pen and title colour; any other value leaves only the background, bar and captions. Any
    ''' runtime error jumps to Hata, so the cell keeps its previous image.
    ''' </summary>
    Private Sub LIM_F_status(ByVal aktif As Byte)
        On Error GoTo Hata
        Dim y As Integer
        ' The bitmap takes the current row height so the image fills the cell vertically.
        Dim resim_satir_yüksekligi As Integer = GetRowHeight(row_)
        Dim bmp As Bitmap = New Bitmap(150, resim_satir_yüksekligi)
        Dim g As Graphics = Graphics.FromImage(bmp)
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, resim_satir_yüksekligi))
        ' Only first-column cells get the two-pixel left bar: lime when aktif is nonzero, light
        ' gray when it is zero.
        If col_ = 0 Then
            If aktif > 0 Then
                g.DrawLine(Pens.Lime, 0, 0, 0, resim_satir_yüksekligi - 1)
                g.DrawLine(Pens.Lime, 1, 0, 1, resim_satir_yüksekligi - 1)
            Else
                g.DrawLine(Pens.LightGray, 0, 0, 0, resim_satir_yüksekligi - 1)
                g.DrawLine(Pens.LightGray, 1, 0, 1, resim_satir_yüksekligi - 1)
            End If
        End If
        Dim input As Single = Float_val_getir(tag_1)
        Dim low As Single = Float_val_getir(tag_2)
        Dim high As Single = Float_val_getir(tag_3)
        Dim output As Single = Float_val_getir(tag_4)
        g.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        g.DrawString("Low", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        g.DrawString("High", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)
        g.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        Select Case aktif
            Case 0
                g.DrawLine(aktif_pasif, 0, 37, 40, 37)
                g.DrawRectangle(aktif_pasif, 41, 6, 70, 73)
                g.DrawLine(aktif_pasif, 112, 37, 150, 37)
                g.DrawString("LIM_F", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)
                g.DrawString(input, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                g.DrawString(low, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                g.DrawString(high, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
                Label_en.Text = output
                ' Label_en is used to measure the output text so it ends at x=112, just right of
                ' the box edge at 41+70. For example, a label 30 pixels wide gives y=82.
                y = 112 - Label_en.Width
                g.DrawString(output, New Font("Arial", 8), New SolidBrush(Renk_yazı), y, 22)
            Case 1
                g.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                g.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 73)
                g.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                g.DrawString("LIM_F", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
                g.DrawString(input, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                g.DrawString(low, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                g.DrawString(high, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
                Label_en.Text = output
                y = 112 - Label_en.Width
                g.DrawString(output, New Font("Arial", 8), New SolidBrush(Renk_yazı), y, 22)
            Case 2
                g.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                g.DrawRectangle(aktif_olumlu, 41, 6, 70, 73)
                g.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                g.DrawString("LIM_F", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
                g.DrawString(input, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                g.DrawString(low, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                g.DrawString(high, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
                'output=input veya low veya high a göre ayarlanacak
                If input < low Then
                    input = low
                ElseIf input > high Then
                    input = high
                End If
                ' The tag is written only when the clamped value differs from the stored output,
                ' so an unchanged block causes no write on each redraw. A NaN on either side
                ' compares unequal and always reaches this branch.
                If input <> output Then
                    Dim resultFloat As Single = input
                    Dim resultBytes() As Byte = BitConverter.GetBytes(resultFloat)
                    ' Each non-finite case overwrites byte 3 of the BitConverter bytes and
                    ' re-reads the float. The checks run in sequence on the re-read value, so
                    ' later checks see the altered number rather than the original.
                    If Single.IsInfinity(resultFloat) Then
                        resultBytes(3) = &H3F 'exponent highest byte
                        resultFloat = BitConverter.ToSingle(resultBytes, 0)
                    End If
                    If Single.IsNaN(resultFloat) Then
                        resultBytes(3) = &H3F 'exponent highest byte
                        resultFloat = BitConverter.ToSingle(resultBytes, 0)
                    End If
                    If Single.IsNegativeInfinity(resultFloat) Then
                        resultBytes(3) = &H3F 'exponent highest byte
                        resultFloat = BitConverter.ToSingle(resultBytes, 0)
                    End If
                    If Single.IsPositiveInfinity(resultFloat) Then
                        resultBytes(3) = &H3F 'exponent highest byte
                        resultFloat = BitConverter.ToSingle(resultBytes, 0)
                    End If
                    ' Output is taken from the possibly altered value, so the drawn text matches
                    ' the bits sent to the tag.
                    output = resultFloat
                    ' The float's raw bit pattern is passed unchanged as an unsigned 32-bit word.
                    Dim deger As UInteger = BitConverter.ToUInt32(resultBytes, 0)
                    DWordValYaz(tag_4, deger)
                End If
                Label_en.Text = output
                y = 112 - Label_en.Width
                g.DrawString(output, New Font("Arial", 8), New SolidBrush(Renk_yazı), y, 22)
        End Select

        ' For the cell recorded in bl_blok_r and bl_blok_c the new image is discarded. In state 2
        ' the tag write has already happened by this point.
        If bl_blok_r = row_ And bl_blok_c = col_ Then
            Exit Sub
        Else
            DataGridView4.Rows(row_).Cells(col_).Value = bmp
        End If
Hata:
    End Sub

    ''' <summary>
    ''' Draws a one-input float math block whose title is Instruction. In state 2 it applies the
    ''' function named by Instruction to the tag_1 value and stores the result in tag_2. The pens,
    ''' captions and error handling match LIM_F_status.
    ''' </summary>
    Private Sub FLOAT_Math_2_status(ByVal aktif As Byte, ByVal Instruction As String)
        On Error GoTo Hata
        Dim resim_satir_yüksekligi As Integer = GetRowHeight(row_)
        Dim bmp As Bitmap = New Bitmap(150, resim_satir_yüksekligi)
        Dim g As Graphics = Graphics.FromImage(bmp)
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, resim_satir_yüksekligi))
        If col_ = 0 Then
            If aktif > 0 Then
                g.DrawLine(Pens.Lime, 0, 0, 0, resim_satir_yüksekligi - 1)
                g.DrawLine(Pens.Lime, 1, 0, 1, resim_satir_yüksekligi - 1)
            Else
                g.DrawLine(Pens.LightGray, 0, 0, 0, resim_satir_yüksekligi - 1)
                g.DrawLine(Pens.LightGray, 1, 0, 1, resim_satir_yüksekligi - 1)
            End If
        End If
        Dim y As Integer
        Dim input As Single = Float_val_getir(tag_1)
        Dim output As Single = Float_val_getir(tag_2)
        g.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 48)
        g.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 37)
        ' Result starts at 0. An Instruction not listed below therefore yields 0, which is written
        ' whenever the stored output is not already 0.
        Dim result As Single
        Select Case aktif
            Case 0
                g.DrawLine(aktif_pasif, 0, 37, 40, 37)
                g.DrawRectangle(aktif_pasif, 41, 6, 70, 60)
                g.DrawLine(aktif_pasif, 112, 37, 150, 37)

                g.DrawString(Instruction, New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)
                g.DrawString(input, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)

                Label_en.Text = output
                y = 112 - Label_en.Width
                g.DrawString(output, New Font("Arial", 8), New SolidBrush(Renk_yazı), y, 37)

            Case 1
                g.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                g.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 60)
                g.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)

                g.DrawString(Instruction, New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
                g.DrawString(input, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)

                Label_en.Text = output
                y = 112 - Label_en.Width
                g.DrawString(output, New Font("Arial", 8), New SolidBrush(Renk_yazı), y, 37)

            Case 2
                g.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                g.DrawRectangle(aktif_olumlu, 41, 6, 70, 60)
                g.DrawLine(aktif_olumlu, 112, 37, 150, 37)

                g.DrawString(Instruction, New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
                g.DrawString(input, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
                ' The Math functions return Double and are narrowed to Single on assignment. The
                ' trig functions work in radians. SQRT of -4 gives NaN, LN of 0 gives negative
                ' infinity, and EXP of 100 exceeds the Single range and becomes infinity when
                ' narrowed. Those cases are caught by the byte replacement below.
                Select Case Instruction
                    Case Is = "NEG_F"
                        result = input * -1
                    Case Is = "ABS_F"
                        result = Abs(input)
                    Case Is = "SQRT"
                        result = Math.Sqrt(input)
                    Case Is = "SIN"
                        result = Math.Sin(input)
                    Case Is = "ASIN"
                        result = Math.Asin(input)
                    Case Is = "TAN"
                        result = Math.Tan(input)
                    Case Is = "ATAN"
                        result = Math.Atan(input)
                    Case Is = "COS"
                        result = Math.Cos(input)
                    Case Is = "ACOS"
                        result = Math.Acos(input)
                    Case Is = "LN"
                        result = Log(input)
                    Case Is = "LOG_10"
                        result = Log10(input)
                    Case Is = "EXP"
                        result = Math.Exp(input)
                End Select
                ' A write happens only on change, and a NaN result always counts as a change.
                If output <> result Then
                    Dim resultBytes() As Byte = BitConverter.GetBytes(result)
                    ' This uses the same top-byte replacement as the limit block. The same bytes
                    ' are then sent to tag_2.
                    If Single.IsInfinity(result) Then
                        resultBytes(3) = &H3F 'exponent highest byte
                        result = BitConverter.ToSingle(resultBytes, 0)
                    End If
                    If Single.IsNaN(result) Then
                        resultBytes(3) = &H3F 'exponent highest byte
                        result = BitConverter.ToSingle(resultBytes, 0)
                    End If
                    If Single.IsNegativeInfinity(result) Then
                        resultBytes(3) = &H3F 'exponent highest byte
                        result = BitConverter.ToSingle(resultBytes, 0)
                    End If
                    If Single.IsPositiveInfinity(result) Then
                        resultBytes(3) = &H3F 'exponent highest byte
                        result = BitConverter.ToSingle(resultBytes, 0)
                    End If
                    output = result
                    Dim deger As UInteger = BitConverter.ToUInt32(resultBytes, 0)
                    DWordValYaz(tag_2, deger)
                End If

                Label_en.Text = output
                y = 112 - Label_en.Width
                g.DrawString(output, New Font("Arial", 8), New SolidBrush(Renk_yazı), y, 37)
        End Select

        ' This cell check behaves as in LIM_F_status, and the tag_2 write is not undone when the
        ' image is skipped.
        If bl_blok_r = row_ And bl_blok_c = col_ Then
            Exit Sub
        Else
            DataGridView4.Rows(row_).Cells(col_).Value = bmp
        End If
Hata:
    End Sub

End Class
