' Draws the grid-cell image for a signed-integer unary instruction and for a two-input float
' instruction, and computes each block's result when it is active. Both drawing methods share form
' state: row_ and col_ pick the DataGridView4 cell, tag_1 to tag_3 name the operands, and the pens
' and brushes style the box by the aktif level 0, 1 or 2. Only level 2 computes. Both methods read
' the current output before drawing and write through ByteValYaz, WordValYaz or DWordValYaz only
' when a computed value differs from it, then draw the value the output now holds. Each bitmap
' either goes into the cell or is disposed, and the drawing objects are released through
' Cizim_kaynaklarini_birak on both the normal and the error path.
#Region "Imports"

Imports System.Data
Imports System.Drawing
Imports System.Data.SqlClient
Imports System.Text
Imports System.Math
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports System.Net.Sockets
Imports System.Management

Imports Renci.SshNet

Imports dbAutoTrack.PDFWriter
Imports dbAutoTrack.PDFFont
Imports dbAutoTrack.PDFColor

Imports MySql.Data.MySqlClient

Imports office = Microsoft.Office.Core
Imports excel = Microsoft.Office.Interop.Excel
Imports System.Net.Mime.MediaTypeNames
Imports System.Security

#End Region

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

#Region "Değişken Tanımlamalar Matematik"

#End Region

#Region "SPEED INT ALAN MATEMATİK FONKSİYONLARI"

    ''' <summary>
    ''' Renders and, at aktif 2, executes NEG, ABS, INC_SI or DEC_SI on tag_1 as input and tag_2 as
    ''' output. At levels 0 and 1 it only shows the stored values in grey or black.
    ''' </summary>
    Private Sub SINT_Math_2_status(ByVal aktif As Byte, ByVal Instruction As String)

        ' Any runtime error jumps to hata. A value already written to tag_2 stays written, and the
        ' cell keeps its old image.
        On Error GoTo hata
        ' Width is fixed at 150 while height follows the row, so every coordinate below assumes a
        ' box spanning x 41 to 111.
        Dim yukseklik As Integer = GetRowHeight(row_)
        Dim imgBitmap As New Bitmap(150, yukseklik)
        Dim cizim_ortami As Graphics = Graphics.FromImage(imgBitmap)
        Dim yazi_8 As New Font("Arial", 8)
        Dim yazi_10 As New Font("Arial", 10)
        Dim firca_yazi As New SolidBrush(Renk_yazı)
        Dim firca_duvar As New SolidBrush(renk_duvar)
        cizim_ortami.FillRectangle(firca_duvar,
                                   New Rectangle(0, 0, 150, yukseklik))

        ' Only first-column cells get a two-pixel left bar: lime when the block is active at any
        ' level above 0, light grey otherwise.
        If col_ = 0 Then
            If aktif > 0 Then
                cizim_ortami.DrawLine(Pens.Lime, 0, 0, 0, yukseklik - 1)
                cizim_ortami.DrawLine(Pens.Lime, 1, 0, 1, yukseklik - 1)
            Else
                cizim_ortami.DrawLine(Pens.LightGray, 0, 0, 0, yukseklik - 1)
                cizim_ortami.DrawLine(Pens.LightGray, 1, 0, 1, yukseklik - 1)
            End If
        End If

        ' cikis starts as the output's current value. It is both the baseline for "changed?" tests
        ' and the number drawn, so it must be updated whenever a write happens.
        Dim giris, cikis As Integer
        giris = Signed_val_getir(tag_1, "")
        cikis = Signed_val_getir(tag_2, "")

        Dim x_pos As Integer
        cizim_ortami.DrawString("Input", yazi_8, Brushes.Gray, 0, 48)
        cizim_ortami.DrawString("Output", yazi_8, Brushes.Gray, 111, 37)

        Select Case aktif

            Case 0
                cizim_ortami.DrawLine(aktif_pasif, 0, 37, 40, 37)
                cizim_ortami.DrawRectangle(aktif_pasif, 41, 6, 70, 60)
                cizim_ortami.DrawLine(aktif_pasif, 112, 37, 150, 37)
                cizim_ortami.DrawString(Instruction, yazi_10, Brushes.LightGray, 43, 6)
                cizim_ortami.DrawString(giris, yazi_8, firca_yazi, 41, 48)
                ' Label_en is used only as a measuring aid. Its Width after taking the text sets
                ' the start x so the number ends near the box edge, e.g. width 30 gives x 82.
                Label_en.Text = cikis
                x_pos = 112 - Label_en.Width
                cizim_ortami.DrawString(cikis, yazi_8, firca_yazi, x_pos, 37)

            Case 1
                cizim_ortami.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                cizim_ortami.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 60)
                cizim_ortami.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                cizim_ortami.DrawString(Instruction, yazi_10, Brushes.Black, 43, 6)
                cizim_ortami.DrawString(giris, yazi_8, firca_yazi, 41, 48)
                Label_en.Text = cikis
                x_pos = 112 - Label_en.Width
                cizim_ortami.DrawString(cikis, yazi_8, firca_yazi, x_pos, 37)

            ' Case 2 is the only branch that computes and writes; the local buffers below serve
            ' its instruction cases.
            Case 2

                Dim int8 As SByte
                Dim int8_array4, int8_cvt As Byte()
                Dim int8_uint32 As UInt32
                Dim int8_vl As Byte

                Dim int16 As Int16
                Dim int16_array(3), int16_array2(1) As Byte
                Dim int16_cvt As Byte()
                Dim int16_uint32 As UInt32

                Dim int32 As Int32
                Dim int32_cvt As Byte()
                Dim int32_uint32 As UInt32

                Dim int_summary As Int32

                Dim rslt_array3(3) As Byte
                Dim rslt_cvt As Byte()
                Dim rslt_uint32_b As UInt32
                Dim rslt_us As UInt16
                Dim rslt_int64 As Int64

                cizim_ortami.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                cizim_ortami.DrawRectangle(aktif_olumlu, 41, 6, 70, 60)
                cizim_ortami.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                cizim_ortami.DrawString(Instruction, yazi_10, Brushes.Lime, 43, 6)

                cizim_ortami.DrawString(giris, yazi_8, firca_yazi, 41, 48)

                Select Case Instruction
                    Case "NEG_IB"
                        ' Negating -128 would give 128, which does not fit an SByte. The input is
                        ' first moved to -127, so the result saturates at 127.
                        If giris = -128 Then giris += 1
                        int8 = giris * -1
                        If int8 <> cikis Then
                            cikis = int8
                            ' Turns the signed result into its two's-complement byte for
                            ' ByteValYaz, e.g. -5 becomes 251.
                            If int8 >= 0 Then
                                int8_vl = CByte(int8)
                            Else
                                int8_vl = CByte(256 + int8)
                            End If
                            ByteValYaz(tag_2, int8_vl)
                        End If

                    Case "NEG_IW"
                        If giris = -32768 Then giris += 1
                        int16 = giris * -1
                        If cikis <> int16 Then
                            cikis = int16
                            ' The two little-endian bytes of the Int16 go into the low half of a
                            ' four-byte buffer whose upper bytes stay zero. So -1 (FF FF) is
                            ' written as 65535.
                            int16_cvt = BitConverter.GetBytes(int16)
                            int16_array(0) = int16_cvt(0)
                            int16_array(1) = int16_cvt(1)
                            int16_uint32 = BitConverter.ToUInt32(int16_array, 0)
                            WordValYaz(tag_2, int16_uint32)
                        End If

                    Case "NEG_ID"
                        ' Same saturation trick for the 32-bit minimum. Val yields a Double, and
                        ' the negated value is narrowed back into Int32.
                        If giris = -2147483648 Then giris += 1
                        int32 = Val(giris) * -1
                        If int32 <> cikis Then
                            cikis = int32
                            int32_cvt = BitConverter.GetBytes(int32)
                            ' Reinterprets the Int32 bits as unsigned for DWordValYaz, e.g. -1
                            ' becomes 4294967295.
                            int32_uint32 = BitConverter.ToUInt32(int32_cvt, 0)
                            DWordValYaz(tag_2, int32_uint32)
                        End If
                    Case "ABS_IB"
                        ' Math.Abs throws OverflowException for SByte.MinValue. Moving -128 to
                        ' -127 first makes ABS_IB return 127 instead.
                        If giris = -128 Then giris += 1
                        int8 = CSByte(giris)
                        int8 = Math.Abs(int8)
                        If int8 <> cikis Then
                            cikis = int8
                            If int8 >= 0 Then
                                int8_vl = CByte(int8)
                            Else
                                int8_vl = CByte(256 + int8)
                            End If
                            ByteValYaz(tag_2, int8_vl)
                        End If
                    Case "ABS_IW"
                        ' Same guard for Int16: ABS_IW of -32768 yields 32767.
                        If giris = -32768 Then giris += 1
                        int16 = CShort(giris)
                        int16 = Math.Abs(int16)
                        If int16 <> cikis Then
                            cikis = int16
                            int16_cvt = BitConverter.GetBytes(int16)
                            int16_array(0) = int16_cvt(0)
                            int16_array(1) = int16_cvt(1)
                            int16_uint32 = BitConverter.ToUInt32(int16_array, 0)
                            WordValYaz(tag_2, int16_uint32)
                        End If

                    Case "ABS_ID"
                        ' Same guard for Int32: ABS_ID of -2147483648 yields 2147483647.
                        If giris = -2147483648 Then giris += 1
                        int32 = CInt(giris)
                        int32 = Math.Abs(int32)
                        If int32 <> cikis Then
                            cikis = int32
                            int32_cvt = BitConverter.GetBytes(int32)
                            int32_uint32 = BitConverter.ToUInt32(int32_cvt, 0)
                            DWordValYaz(tag_2, int32_uint32)
                        End If

                    ' INC_SI accumulates: the output becomes output plus input, clamped to the
                    ' range of the type Tip_bul reports for tag_2. A type letter other than B, W
                    ' or D leaves the output untouched.
                    Case "INC_SI"
                        Select Case Tip_bul(tag_2)
                            Case "B"
                                ' Saturating add, e.g. output 120 plus input 20 gives 140, which
                                ' is clamped to 127.
                                int_summary = (cikis + giris)
                                If int_summary > 127 Then
                                    int_summary = 127
                                ElseIf int_summary < -128 Then
                                    int_summary = -128
                                End If

                                ' No write happens when the sum equals the output, such as input 0
                                ' or an output already at its limit.
                                If int_summary <> cikis Then
                                    ' GetBytes of the Int32 sum yields four little-endian bytes.
                                    ' After the round trip through UInt32 only byte 0 is written,
                                    ' e.g. -3 gives FD FF FF FF, so 253 is written.
                                    int8_cvt = BitConverter.GetBytes(int_summary)   '1byte 00000000 32 byte olarak sonuç veriyior. 
                                    int8_uint32 = BitConverter.ToUInt32(int8_cvt, 0)
                                    int8_array4 = BitConverter.GetBytes(int8_uint32)
                                    ByteValYaz(tag_2, int8_array4(0))
                                    ' Decodes the written byte back to signed so the drawn value
                                    ' matches the stored one: 253 becomes 253 - 256 = -3.
                                    If int8_cvt(0) < 128 Then
                                        cikis = int8_cvt(0)      'positife
                                    Else               '128'de fark
                                        cikis = int8_cvt(0) - 256  'x-256 mantığı
                                    End If
                                End If

                            Case "W"
                                int_summary = (cikis + giris)
                                If int_summary > 32767 Then
                                    int_summary = 32767
                                ElseIf int_summary < -32768 Then
                                    int_summary = -32768
                                End If

                                If int_summary <> cikis Then
                                    ' Only the low two bytes are kept. They are written unsigned
                                    ' (-2 goes out as 65534) and read back signed for display.
                                    int16_cvt = BitConverter.GetBytes(int_summary)
                                    int16_array2(0) = int16_cvt(0)
                                    int16_array2(1) = int16_cvt(1)

                                    rslt_us = BitConverter.ToUInt16(int16_array2, 0)
                                    WordValYaz(tag_2, rslt_us)
                                    cikis = BitConverter.ToInt16(int16_array2, 0)
                                End If

                            Case "D"
                                ' The sum is taken in Int64 because two Int32 values near their
                                ' limits would overflow, e.g. 2147483647 + 1 = 2147483648, which
                                ' is then clamped.
                                rslt_int64 = (Val(cikis) + Val(giris))
                                If rslt_int64 > 2147483647 Then
                                    rslt_int64 = 2147483647
                                ElseIf rslt_int64 < -2147483648 Then
                                    rslt_int64 = -2147483648
                                End If

                                If rslt_int64 <> cikis Then
                                    ' GetBytes of the Int64 gives eight bytes. The clamp
                                    ' guarantees the low four hold the full Int32 value, and only
                                    ' those are written and decoded.
                                    rslt_cvt = BitConverter.GetBytes(rslt_int64)
                                    rslt_array3(0) = rslt_cvt(0)
                                    rslt_array3(1) = rslt_cvt(1)
                                    rslt_array3(2) = rslt_cvt(2)
                                    rslt_array3(3) = rslt_cvt(3)

                                    rslt_uint32_b = BitConverter.ToUInt32(rslt_array3, 0)
                                    DWordValYaz(tag_2, rslt_uint32_b)
                                    cikis = BitConverter.ToInt32(rslt_array3, 0)
                                End If
                        End Select

                    ' DEC_SI mirrors INC_SI with the input subtracted from the output, using the
                    ' same clamping, write-on-change rule and byte handling per type.
                    Case "DEC_SI"

                        Select Case Tip_bul(tag_2)
                            Case "B"
                                ' Saturating subtract, e.g. output -120 minus input 20 gives -140,
                                ' which is clamped to -128.
                                int_summary = (cikis - giris)
                                If int_summary > 127 Then
                                    int_summary = 127
                                ElseIf int_summary < -128 Then
                                    int_summary = -128
                                End If

                                If int_summary <> cikis Then
                                    int8_cvt = BitConverter.GetBytes(int_summary)   '1byte 00000000 32 byte olarak sonuç veriyior. 
                                    int8_uint32 = BitConverter.ToUInt32(int8_cvt, 0)
                                    int8_array4 = BitConverter.GetBytes(int8_uint32)
                                    ByteValYaz(tag_2, int8_array4(0))
                                    If int8_cvt(0) < 128 Then
                                        cikis = int8_cvt(0)      'positife
                                    Else               '128'de fark
                                        cikis = int8_cvt(0) - 256  'x-256 mantığı
                                    End If
                                End If

                            Case "W"
                                int_summary = (cikis - giris)
                                If int_summary > 32767 Then
                                    int_summary = 32767
                                ElseIf int_summary < -32768 Then
                                    int_summary = -32768
                                End If

                                If int_summary <> cikis Then
                                    int16_cvt = BitConverter.GetBytes(int_summary)
                                    int16_array2(0) = int16_cvt(0)
                                    int16_array2(1) = int16_cvt(1)

                                    rslt_us = BitConverter.ToUInt16(int16_array2, 0)
                                    WordValYaz(tag_2, rslt_us)
                                    cikis = BitConverter.ToInt16(int16_array2, 0)
                                End If

                            Case "D"
                                ' Int64 again keeps the difference exact before clamping, e.g.
                                ' -2147483648 minus 1 gives -2147483649, which is clamped back.
                                rslt_int64 = (Val(cikis) - Val(giris))
                                If rslt_int64 > 2147483647 Then
                                    rslt_int64 = 2147483647
                                ElseIf rslt_int64 < -2147483648 Then
                                    rslt_int64 = -2147483648
                                End If

                                If rslt_int64 <> cikis Then
                                    rslt_cvt = BitConverter.GetBytes(rslt_int64)
                                    rslt_array3(0) = rslt_cvt(0)
                                    rslt_array3(1) = rslt_cvt(1)
                                    rslt_array3(2) = rslt_cvt(2)
                                    rslt_array3(3) = rslt_cvt(3)

                                    rslt_uint32_b = BitConverter.ToUInt32(rslt_array3, 0)
                                    DWordValYaz(tag_2, rslt_uint32_b)
                                    cikis = BitConverter.ToInt32(rslt_array3, 0)
                                End If
                        End Select


                End Select

                ' Draws whatever cikis ends up holding: the new value after a write, otherwise the
                ' value read at the start.
                Label_en.Text = cikis
                x_pos = 112 - Label_en.Width
                cizim_ortami.DrawString(cikis, yazi_8, firca_yazi, x_pos, 37)

        End Select

        ' The bitmap is not passed here, because on the normal path the grid cell takes it.
        Cizim_kaynaklarini_birak(cizim_ortami, yazi_8, yazi_10, firca_yazi, firca_duvar)

        ' The cell at bl_blok_r, bl_blok_c is never overwritten; the freshly drawn bitmap is
        ' disposed instead.
        If bl_blok_r = row_ And bl_blok_c = col_ Then
            imgBitmap.Dispose()
            Exit Sub
        End If

        DataGridView4.Rows(row_).Cells(col_).Value = imgBitmap

        Exit Sub
' The error path disposes everything, including the bitmap. Cizim_kaynaklarini_birak skips any
' object still Nothing if the failure happened before it was created.
hata:
        Cizim_kaynaklarini_birak(cizim_ortami, yazi_8, yazi_10, firca_yazi, firca_duvar, imgBitmap)

    End Sub

    ''' <summary>
    ''' Renders and, at aktif 2, executes a Single-precision binary operation on tag_1 and tag_2,
    ''' with tag_3 as output. The layout matches the integer method but has two input labels and the
    ''' output drawn higher, at y 22.
    ''' </summary>
    Private Sub FLOAT_Math_status(ByVal aktif As Byte, ByVal Instruction As String)

        On Error GoTo hata
        Dim yukseklik As Integer = GetRowHeight(row_)
        Dim imgBitmap As New Bitmap(150, yukseklik)
        Dim cizim_ortami As Graphics = Graphics.FromImage(imgBitmap)
        Dim yazi_8 As New Font("Arial", 8)
        Dim yazi_10 As New Font("Arial", 10)
        Dim firca_yazi As New SolidBrush(Renk_yazı)
        Dim firca_duvar As New SolidBrush(renk_duvar)
        cizim_ortami.FillRectangle(firca_duvar,
                                   New Rectangle(0, 0, 150, yukseklik))

        If col_ = 0 Then
            If aktif > 0 Then
                cizim_ortami.DrawLine(Pens.Lime, 0, 0, 0, yukseklik - 1)
                cizim_ortami.DrawLine(Pens.Lime, 1, 0, 1, yukseklik - 1)
            Else
                cizim_ortami.DrawLine(Pens.LightGray, 0, 0, 0, yukseklik - 1)
                cizim_ortami.DrawLine(Pens.LightGray, 1, 0, 1, yukseklik - 1)
            End If
        End If

        ' All three operands are read before drawing. cikis is the current value of tag_3 and the
        ' baseline for the change test.
        Dim giris1, giris2, cikis As Single

        giris1 = Float_val_getir(tag_1)
        giris2 = Float_val_getir(tag_2)
        cikis = Float_val_getir(tag_3)

        Dim x_pos As Integer
        cizim_ortami.DrawString("Input 1", yazi_8, Brushes.Gray, 0, 38)
        cizim_ortami.DrawString("Input 2", yazi_8, Brushes.Gray, 0, 51)
        cizim_ortami.DrawString("Output", yazi_8, Brushes.Gray, 111, 22)

        Select Case aktif

            Case 0
                cizim_ortami.DrawLine(aktif_pasif, 0, 37, 40, 37)
                cizim_ortami.DrawRectangle(aktif_pasif, 41, 6, 70, 60)
                cizim_ortami.DrawLine(aktif_pasif, 112, 37, 150, 37)
                cizim_ortami.DrawString(Instruction, yazi_10, Brushes.LightGray, 43, 6)
                cizim_ortami.DrawString(giris1, yazi_8, firca_yazi, 41, 38)
                cizim_ortami.DrawString(giris2, yazi_8, firca_yazi, 41, 51)
                Label_en.Text = cikis
                x_pos = 112 - Label_en.Width
                cizim_ortami.DrawString(cikis, yazi_8, firca_yazi, x_pos, 22)

            Case 1
                cizim_ortami.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                cizim_ortami.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 60)
                cizim_ortami.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                cizim_ortami.DrawString(Instruction, yazi_10, Brushes.Black, 43, 6)
                cizim_ortami.DrawString(giris1, yazi_8, firca_yazi, 41, 38)
                cizim_ortami.DrawString(giris2, yazi_8, firca_yazi, 41, 51)

                Label_en.Text = cikis
                x_pos = 112 - Label_en.Width
                cizim_ortami.DrawString(cikis, yazi_8, firca_yazi, x_pos, 22)

            Case 2

                Dim rslt_ As Single
                Dim rslt_cvt As Byte()
                Dim rslt_uint32 As UInt32

                cizim_ortami.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                cizim_ortami.DrawRectangle(aktif_olumlu, 41, 6, 70, 60)
                cizim_ortami.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                cizim_ortami.DrawString(Instruction, yazi_10, Brushes.Lime, 43, 6)
                cizim_ortami.DrawString(giris1, yazi_8, firca_yazi, 41, 38)
                cizim_ortami.DrawString(giris2, yazi_8, firca_yazi, 41, 51)

                ' Each instruction sets rslt_ from the two inputs; the result is stored only if it
                ' differs from the current output.
                Select Case Instruction
                    Case "ADD_F"
                        rslt_ = giris1 + giris2
                    Case "SUB_F"
                        rslt_ = giris1 - giris2
                    Case "MUL_F"
                        rslt_ = giris1 * giris2
                    ' Division by zero is defined here as 0 rather than letting Single produce
                    ' Infinity or NaN.
                    Case "DIV_F"
                        If giris2 <> 0 Then
                            rslt_ = giris1 / giris2
                        Else
                            rslt_ = 0
                        End If
                    ' The VB ^ operator works in Double, so the power is narrowed back to Single,
                    ' e.g. 2 ^ 10 gives 1024.
                    Case "EXPT"
                        rslt_ = giris1 ^ giris2
                End Select

                ' Non-finite results are patched in their byte form before being written, so tag_3
                ' never receives an Infinity or NaN bit pattern from these checks.
                If cikis <> rslt_ Then
                    rslt_cvt = BitConverter.GetBytes(rslt_)
                    ' Byte 3 holds the sign and top exponent bits of the little-endian IEEE 754
                    ' value. Setting it to 3F clears the sign and makes the value finite:
                    ' +Infinity (00 00 80 7F) and -Infinity (00 00 80 FF) both become 1.0.
                    If Single.IsInfinity(rslt_) Then
                        rslt_cvt(3) = &H3F
                        rslt_ = CType(BitConverter.ToSingle(rslt_cvt, 0), Single)
                    End If
                    ' A NaN is patched the same way, e.g. 00 00 C0 FF becomes 00 00 C0 3F, which
                    ' is 1.5.
                    If Single.IsNaN(rslt_) Then
                        rslt_cvt(3) = &H3F
                        rslt_ = BitConverter.ToSingle(rslt_cvt, 0)
                    End If
                    If Single.IsNegativeInfinity(rslt_) Then
                        rslt_cvt(3) = &H3F
                        rslt_ = BitConverter.ToSingle(rslt_cvt, 0)
                    End If
                    If Single.IsPositiveInfinity(rslt_) Then
                        rslt_cvt(3) = &H3F
                        rslt_ = BitConverter.ToSingle(rslt_cvt, 0)
                    End If
                    ' The (possibly patched) Single bits are reinterpreted as UInt32 for
                    ' DWordValYaz. cikis then takes the same value so the drawn number matches.
                    rslt_uint32 = BitConverter.ToUInt32(rslt_cvt, 0)
                    DWordValYaz(tag_3, rslt_uint32)
                    cikis = rslt_
                End If

                Label_en.Text = cikis
                x_pos = 112 - Label_en.Width
                cizim_ortami.DrawString(cikis, yazi_8, firca_yazi, x_pos, 22)

        End Select

        Cizim_kaynaklarini_birak(cizim_ortami, yazi_8, yazi_10, firca_yazi, firca_duvar)

        ' As in the integer method, the cell at bl_blok_r, bl_blok_c keeps its image and the new
        ' bitmap is discarded.
        If bl_blok_r = row_ And bl_blok_c = col_ Then
            imgBitmap.Dispose()
            Exit Sub
        End If

        DataGridView4.Rows(row_).Cells(col_).Value = imgBitmap

        Exit Sub
' Disposes the bitmap together with the drawing objects, since it never reached the grid.
hata:
        Cizim_kaynaklarini_birak(cizim_ortami, yazi_8, yazi_10, firca_yazi, firca_duvar, imgBitmap)

    End Sub

    ''' <summary>
    ''' Disposes each passed object in order and skips Nothing entries, so callers may pass objects
    ''' whose creation never happened.
    ''' </summary>
    Private Sub Cizim_kaynaklarini_birak(ByVal ParamArray nesneler() As IDisposable)
        For Each nesne As IDisposable In nesneler
            If nesne IsNot Nothing Then nesne.Dispose()
        Next
    End Sub

#End Region

End Class
