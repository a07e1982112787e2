' Renders the status picture of two kinds of operation blocks into a 150-pixel-wide bitmap for the
' DataGridView4 cell at row_ and col_, and, when the block is energized, also carries out its
' work. BitOp_2_status applies an AND, OR, XOR, shift or rotate to the values named by tag_1 and
' tag_2 and writes the result to tag_3. Compare_UInt_status compares the two unsigned operands and
' returns a 0/1/2 code on the same scale as its aktif input. Both routines depend on the
' form-level row_, col_, tag_1 to tag_3, bl_blok_r and bl_blok_c, which must be set before each
' call. They also share the pens, colours and Label_en.
Imports System.Net.Mail
Imports System.Security
Imports System.Security.Principal
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports System.Text
Imports System.IO.Ports
Imports System.Math
Imports System.Xml.XPath
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.CompilerServices
Imports System.Collections
Imports System.Management
Imports System.Data.OleDb.OleDbConnection
Imports System.Drawing
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

#Region "functions_for_blocks_status"

    'Bit status operators
    Private Sub BitOp_2_status(ByVal aktif As Byte, ByVal Instruction As String)
        ' aktif picks one of three looks: 0 is passive, 1 is active but not energized, and 2 is
        ' energized, which is the only state that computes and stores a result. Any error jumps to
        ' hata, so the cell keeps its previous picture.
        On Error GoTo hata
        Dim g As Graphics
        Dim say, str_x As Integer
        Dim bm As Bitmap
        Dim in1, in2, out As String
        Dim rowheight As Integer
        rowheight = GetRowHeight(row_)
        ' The bitmap is always 150 pixels wide, but its height follows the grid row. The fixed y
        ' coordinates below, which reach about 66, assume a row at least that tall.
        bm = New Bitmap(150, rowheight)
        g = Graphics.FromImage(bm)
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, rowheight))
        ' Only blocks in the first column draw a two-pixel left edge, lime when aktif is non-zero
        ' and light gray otherwise.
        If col_ = 0 Then
            If aktif > 0 Then
                g.DrawLine(Pens.Lime, 0, 0, 0, rowheight - 1)
                g.DrawLine(Pens.Lime, 1, 0, 1, rowheight - 1)
            Else
                g.DrawLine(Pens.LightGray, 0, 0, 0, rowheight - 1)
                g.DrawLine(Pens.LightGray, 1, 0, 1, rowheight - 1)
            End If
        End If
        ' The operands and the current output are kept as the strings returned by
        ' USigned_val_getir. Later arithmetic and comparisons depend on Visual Basic's implicit
        ' string-to-number conversion.
        in1 = USigned_val_getir(tag_1)
        in2 = USigned_val_getir(tag_2)
        out = USigned_val_getir(tag_3)
        g.DrawString("Input 1", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)
        g.DrawString("Input 2", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)
        g.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        Select Case aktif
            Case 0
                g.DrawLine(aktif_pasif, 0, 37, 40, 37)
                g.DrawRectangle(aktif_pasif, 41, 6, 70, 60)
                g.DrawLine(aktif_pasif, 112, 37, 150, 37)
                g.DrawString(Instruction, New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)
                g.DrawString(in1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                g.DrawString(in2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                Label_en.Text = out
                ' Label_en takes the output text so that its Width can measure that text. The
                ' output is then drawn ending at x=112, flush with the right side of the box.
                str_x = 112 - Label_en.Width
                g.DrawString(out, New Font("Arial", 8), New SolidBrush(Renk_yazı), str_x, 22)

            Case 1
                g.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                g.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 60)
                g.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                g.DrawString(Instruction, New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
                g.DrawString(in1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                g.DrawString(in2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                Label_en.Text = out
                str_x = 112 - Label_en.Width
                g.DrawString(out, New Font("Arial", 8), New SolidBrush(Renk_yazı), str_x, 22)

            Case 2
                Dim a, b As Byte
                Dim aa, bb As UShort
                Dim aaa, bbb As UInteger
                Dim bytes() As Byte
                Dim bits As BitArray
                Dim bytesw() As Byte
                Dim bitsw As BitArray
                Dim bytesd() As Byte
                Dim bitsd As BitArray

                g.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                g.DrawRectangle(aktif_olumlu, 41, 6, 70, 60)
                g.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                g.DrawString(Instruction, New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
                g.DrawString(in1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                g.DrawString(in2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                ' The last letter of Instruction picks the operand width: B is 8-bit Byte, W is
                ' 16-bit UShort and D is 32-bit UInteger. The leading letters pick the operation.
                If Instruction.EndsWith("B") Then
                    a = in1
                    If Instruction.StartsWith("A") Then
                        b = in2
                        a = a And b
                    ElseIf Instruction.StartsWith("O") Then
                        b = in2
                        a = a Or b
                    ElseIf Instruction.StartsWith("X") Then
                        b = in2
                        a = a Xor b
                    ElseIf Instruction.StartsWith("SHR") Then
                        ' Shift and rotate counts are clamped to the width minus one. For example,
                        ' SHLB with in2=9 becomes a shift of 7, so an input of 1 yields 128.
                        If in2 > 7 Then in2 = 7
                        a = a >> (in2 And 7)
                    ElseIf Instruction.StartsWith("SHL") Then
                        If in2 > 7 Then in2 = 7
                        a = a << (in2 And 7)
                    ElseIf Instruction.StartsWith("ROR") Then
                        If in2 > 7 Then in2 = 7
                        ' The original bits are captured before the loop because a changes on each
                        ' step. BitArray index i is bit i of the value on a little-endian
                        ' platform.
                        bytes = BitConverter.GetBytes(a)
                        bits = New BitArray(bytes)
                        ' Each pass shifts right and copies original bit say into the top bit. For
                        ' example, ROR by 1 on 3 (00000011) gives 129 (10000001), and a count of 0
                        ' leaves a unchanged.
                        For say = 0 To in2 - 1
                            a >>= 1
                            If bits(say) = True Then a = a Or 128
                        Next
                        a = a
                    ElseIf Instruction.StartsWith("ROL") Then
                        If in2 > 7 Then in2 = 7
                        bytesw = BitConverter.GetBytes(a)
                        bitsw = New BitArray(bytesw)
                        ' Each pass shifts left and copies original bit 7-say into bit 0. For
                        ' example, ROL by 1 on 129 (10000001) gives 3 (00000011).
                        For say = 0 To in2 - 1
                            a <<= 1
                            If bitsw(7 - say) = True Then a = a Or 1
                        Next
                    End If
                    ' The result is written to tag_3 only when it differs from the stored output.
                    ' This avoids a store on every redraw when nothing has changed.
                    If Not out = a Then
                        out = a
                        ByteValYaz(tag_3, a)
                    End If

                ElseIf Instruction.EndsWith("W") Then
                    ' The 16-bit branch uses the same steps as the byte branch, with clamp 15 and
                    ' 32768 as the top-bit mask.
                    aa = in1
                    If Instruction.StartsWith("A") Then
                        bb = in2
                        aa = aa And bb

                    ElseIf Instruction.StartsWith("O") Then
                        bb = in2
                        aa = aa Or bb
                    ElseIf Instruction.StartsWith("X") Then
                        bb = in2
                        aa = aa Xor bb
                    ElseIf Instruction.StartsWith("SHR") Then
                        If in2 > 15 Then in2 = 15
                        aa = aa >> (in2 And 15)
                    ElseIf Instruction.StartsWith("SHL") Then
                        If in2 > 15 Then in2 = 15
                        aa = aa << (in2 And 15)
                    ElseIf Instruction.StartsWith("ROR") Then
                        ' For ROR, 32768 sets bit 15, the top bit of a UShort. For ROL, index
                        ' 15-say reads the original bit that wraps into bit 0.
                        bytes = BitConverter.GetBytes(aa)
                        If in2 > 15 Then in2 = 15
                        bits = New BitArray(bytes)
                        For say = 0 To in2 - 1
                            aa >>= 1
                            If bits(say) = True Then aa = aa Or 32768
                        Next
                    ElseIf Instruction.StartsWith("ROL") Then
                        bytes = BitConverter.GetBytes(aa)
                        If in2 > 15 Then in2 = 15
                        bits = New BitArray(bytes)
                        For say = 0 To in2 - 1
                            aa <<= 1
                            If bits(15 - say) = True Then aa = aa Or 1
                        Next
                    End If
                    If Not out = aa Then
                        out = aa
                        WordValYaz(tag_3, aa)
                    End If
                ElseIf Instruction.EndsWith("D") Then
                    ' The 32-bit branch uses a clamp of 31. In the rotate loops, 2147483648 is the
                    ' bit-31 mask.
                    aaa = in1
                    If Instruction.StartsWith("A") Then
                        bbb = in2
                        aaa = aaa And bbb
                    ElseIf Instruction.StartsWith("O") Then
                        bbb = in2
                        aaa = aaa Or bbb
                    ElseIf Instruction.StartsWith("X") Then
                        bbb = in2
                        aaa = aaa Xor bbb
                    ElseIf Instruction.StartsWith("SHR") Then
                        ' SHR clamps a separate UInteger copy of the count instead of reassigning
                        ' in2. The result is the same as in the other shift branches.
                        Dim b_say As UInteger = in2
                        If b_say > 31 Then b_say = 31
                        aaa = aaa >> b_say
                    ElseIf Instruction.StartsWith("SHL") Then
                        If in2 > 31 Then in2 = 31
                        aaa = aaa << in2
                    ElseIf Instruction.StartsWith("ROR") Then
                        bytesd = BitConverter.GetBytes(aaa)
                        If in2 > 31 Then in2 = 31
                        bitsd = New BitArray(bytesd)
                        For say = 0 To in2 - 1
                            aaa >>= 1
                            If bitsd(say) = True Then aaa = aaa Or 2147483648
                        Next
                    ElseIf Instruction.StartsWith("ROL") Then
                        bytesd = BitConverter.GetBytes(aaa)
                        If in2 > 31 Then in2 = 31
                        bitsd = New BitArray(bytesd)
                        For say = 0 To in2 - 1
                            aaa <<= 1
                            If bitsd(31 - say) = True Then aaa = aaa Or 1
                        Next
                    End If
                    If Not out = aaa Then
                        out = aaa
                        DWordValYaz(tag_3, aaa)
                    End If
                End If
                ' Whatever value out holds at this point is redrawn. It is the new result if one
                ' was written, or the unchanged stored value otherwise.
                Label_en.Text = out
                str_x = 112 - Label_en.Width
                g.DrawString(out, New Font("Arial", 8), New SolidBrush(Renk_yazı), str_x, 22)
        End Select
        ' The Graphics object is released before the bitmap is handed to the grid.
        g.Dispose()

        ' When this block is the one recorded in bl_blok_r and bl_blok_c, the cell is left
        ' untouched. The freshly drawn bitmap is then simply dropped.
        If (bl_blok_r = row_) And (bl_blok_c = col_) Then Exit Sub
        DataGridView4.Rows(row_).Cells(col_).Value = bm
        Exit Sub
hata:
        ' Disposing here only if g exists covers errors raised before Graphics.FromImage
        ' succeeded.
        If g IsNot Nothing Then g.Dispose()

    End Sub

    'Unsigned int datatype comparison
    Function Compare_UInt_status(ByVal aktif As Byte, ByVal Instruction As String)
        ' Returns 0 for passive, 1 for active-but-false and 2 for energized-and-true. The result
        ' is untyped, so callers receive an Object. Any runtime error, including a failed
        ' conversion of an operand to UInteger, ends at hata and yields 1.
        On Error GoTo hata
        Dim g As Graphics
        Dim bm As Bitmap
        Dim rowheight As Integer
        Dim f, s As UInteger
        rowheight = GetRowHeight(row_)
        bm = New Bitmap(150, rowheight)
        ' The bitmap is placed in the cell before anything is drawn on it, so the cell holds the
        ' same Bitmap object that the drawing below fills. The block recorded in bl_blok_r and
        ' bl_blok_c is skipped.
        If (bl_blok_r = row_) And (bl_blok_c = col_) Then
        Else
            DataGridView4.Rows(row_).Cells(col_).Value = bm
        End If
        g = Graphics.FromImage(bm)
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, rowheight))
        If col_ = 0 Then
            If aktif > 0 Then
                g.DrawLine(Pens.Lime, 0, 0, 0, rowheight - 1)
                g.DrawLine(Pens.Lime, 1, 0, 1, rowheight - 1)
            Else
                g.DrawLine(Pens.LightGray, 0, 0, 0, rowheight - 1)
                g.DrawLine(Pens.LightGray, 1, 0, 1, rowheight - 1)
            End If
        End If
        ' Both operands are converted to UInteger here. A negative or over-large value raises an
        ' error and sends control to hata.
        f = USigned_val_getir(tag_1)
        s = USigned_val_getir(tag_2)
        ' An aktif value other than 0, 1 or 2 matches no case and falls through to hata, which
        ' returns 1.
        Select Case aktif
            Case 0
                g.DrawLine(aktif_pasif, 0, 37, 50, 37)
                g.DrawLine(aktif_pasif, 98, 37, 150, 37)
                g.DrawRectangle(Pens.LightGray, 49, 27, 1, 19)
                g.DrawRectangle(Pens.LightGray, 98, 27, 1, 19)
                g.DrawString(Instruction, New Font("Arial", 14), New SolidBrush(Color.LightGray), 51, 26)

                ' Each operand's symbol is drawn in green with its value beneath it: the first
                ' operand at offsets 1 and 13, the second at 59 and 47.
                CenterText(symbol_getir(tag_1), g, Color.Green, 1)
                CenterText(f, g, Renk_yazı, 13)
                CenterText(symbol_getir(tag_2), g, Color.Green, 59)
                CenterText(s, g, Renk_yazı, 47)
                g.Dispose()
                Return 0
            Case 1
                g.DrawLine(aktif_olumsuz1, 0, 37, 50, 37)
                g.DrawLine(aktif_olumsuz2, 0, 37, 50, 37)
                g.DrawLine(aktif_olumsuz1, 98, 37, 150, 37)
                g.DrawLine(aktif_olumsuz2, 98, 37, 150, 37)
                g.DrawRectangle(Pens.Black, 49, 27, 1, 19)
                g.DrawRectangle(Pens.Black, 98, 27, 1, 19)
                g.DrawString(Instruction, New Font("Arial", 14), New SolidBrush(Color.Black), 51, 26)

                CenterText(symbol_getir(tag_1), g, Color.Green, 1)
                CenterText(f, g, Renk_yazı, 13)
                CenterText(symbol_getir(tag_2), g, Color.Green, 59)
                CenterText(s, g, Renk_yazı, 47)
                g.Dispose()
                Return 1
            Case 2
                Dim a As Boolean

                g.DrawLine(aktif_olumlu, 0, 37, 50, 37)
                ' An Instruction that matches none of these six strings leaves a False. The block
                ' then draws and returns as not satisfied.
                Select Case Instruction
                    Case "==UI"
                        If f = s Then a = True
                    Case "<>UI"
                        If Not f = s Then a = True
                    Case ">=UI"
                        ' >= and <= are written as the negation of the strict opposite. For
                        ' example, f=5 and s=5 make ">=UI" true because 5 < 5 is false.
                        If Not f < s Then a = True
                    Case "<=UI"
                        If Not f > s Then a = True
                    Case ">UI"
                        If f > s Then a = True
                    Case "<UI"
                        If f < s Then a = True
                End Select

                ' Only a true comparison powers the right-hand line and returns 2. A false one
                ' draws the black, unpowered look and returns 1.
                If a = True Then
                    g.DrawLine(aktif_olumlu, 98, 37, 150, 37)
                    g.DrawRectangle(Pens.Lime, 49, 27, 1, 19)
                    g.DrawRectangle(Pens.Lime, 98, 27, 1, 19)
                    g.DrawString(Instruction, New Font("Arial", 14), New SolidBrush(Color.Lime), 51, 26)
                    CenterText(symbol_getir(tag_1), g, Color.Green, 1)
                    CenterText(f, g, Renk_yazı, 13)
                    CenterText(symbol_getir(tag_2), g, Color.Green, 59)
                    CenterText(s, g, Renk_yazı, 47)
                    g.Dispose()
                    Return 2
                Else
                    g.DrawLine(aktif_olumsuz1, 98, 37, 150, 37)
                    g.DrawLine(aktif_olumsuz2, 98, 37, 150, 37)
                    g.DrawRectangle(Pens.Black, 49, 27, 1, 19)
                    g.DrawRectangle(Pens.Black, 98, 27, 1, 19)
                    g.DrawString(Instruction, New Font("Arial", 14), New SolidBrush(Color.Black), 51, 26)
                    CenterText(symbol_getir(tag_1), g, Color.Green, 1)
                    CenterText(f, g, Renk_yazı, 13)
                    CenterText(symbol_getir(tag_2), g, Color.Green, 59)
                    CenterText(s, g, Renk_yazı, 47)
                    g.Dispose()
                    Return 1
                End If
        End Select
' Both the error path and an unmatched aktif arrive here, release g and report 1.
hata:
        If g IsNot Nothing Then g.Dispose()
        Return 1
    End Function

#End Region

End Class
