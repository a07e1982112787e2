' Renders a conversion instruction cell for the grid and, when the instruction is in its set
' state, performs the conversion by writing tag_2. Convert_1_status reads the current values of
' tag_1 and tag_2 through the value-getter helpers. It then draws the input value, box and
' instruction name into a 150-pixel-wide bitmap whose colours follow aktif. For aktif 2 it
' converts string1 and writes the result with the Byte, Word or DWord writers, only when the
' result differs from what tag_2 already holds. The shared row_, col_, tag_1 and tag_2 fields must
' be set before the call, and the finished bitmap becomes the value of DataGridView4's cell at
' row_, col_.
Imports System.Management
Imports System.IO.Ports
Imports System.Net.Sockets
Imports System.Xml.XPath
Imports Microsoft.Win32
Imports System.Text
Imports MySql.Data.MySqlClient
Imports Renci.SshNet
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' aktif selects the style: 0 passive, 1 gray, 2 set, and only 2 writes to tag_2; an
    ''' Instruction name not listed below leaves both value strings empty.
    ''' </summary>
    Private Sub Convert_1_status(ByVal aktif As Byte, ByVal Instruction As String)
        ' Any runtime error, such as a failed numeric conversion of a value string, jumps to Son,
        ' which disposes the graphics and leaves the grid cell unchanged.
        On Error GoTo Son
        ' The bitmap height follows the current row's height; the box is drawn down to y 66, so a
        ' shorter row clips it.
        Dim h As Integer = GetRowHeight(row_)
        Dim bm As New Bitmap(150, h)
        Dim g As Graphics = Graphics.FromImage(bm)
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, h))

        ' Only cells in the first column get the two-pixel left rail, lime when aktif is non-zero
        ' and light gray otherwise.
        If col_ = 0 Then
            If aktif > 0 Then
                g.DrawLine(Pens.Lime, 0, 0, 0, h - 1)
                g.DrawLine(Pens.Lime, 1, 0, 1, h - 1)
            Else
                g.DrawLine(Pens.LightGray, 0, 0, 0, h - 1)
                g.DrawLine(Pens.LightGray, 1, 0, 1, h - 1)
            End If
        End If
        Dim dizi() As String
        Dim string1 As String = ""
        Dim string2 As String = ""
        Dim sayi As String
        Dim sayi1() As String
        g.DrawString("Input", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 48)
        g.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 37)

        ' string1 receives the input value from tag_1 and string2 the current output from tag_2,
        ' each read in the numeric form the instruction name implies.
        Select Case Instruction
            Case "UI_F"
                string1 = USigned_val_getir(tag_1) 'Unsigned
                string2 = Float_val_getir(tag_2)
            Case "F_UI"
                string1 = Float_val_getir(tag_1)
                string2 = USigned_val_getir(tag_2)
            Case "SI_F"
                string1 = Signed_val_getir(tag_1, Tip_bul(tag_1)) 'Signed
                string2 = Float_val_getir(tag_2)
            Case "F_SI"
                string1 = Float_val_getir(tag_1)
                string2 = Signed_val_getir(tag_2, Tip_bul(tag_2))
            Case "BCD_UI"
                ' The size letter comes from the first character after the dot when the tag starts
                ' with D, otherwise from the tag's second character; for example "MW10" gives "W".
                If tag_1.StartsWith("D") Then
                    dizi = Split(tag_1, ".")
                    sayi = Mid(dizi(1), 1, 1)
                Else
                    sayi = Mid(tag_1, 2, 1)
                End If
                string1 = GetConstantToVal(tag_1, 2, sayi) 'Istenilen basamagin degerini almak icin(basamak= 2, W = word - birimler basamagi)
                string2 = USigned_val_getir(tag_2)
            Case "UI_BCD"
                string1 = USigned_val_getir(tag_1)
                If tag_2.StartsWith("D") Then
                    sayi1 = Split(tag_2, ".")
                    sayi = Mid(sayi1(1), 1, 1)
                Else
                    sayi = Mid(tag_2, 2, 1)
                End If
                string2 = GetConstantToVal(tag_2, 2, sayi) 'Istenilen basamagin degerini almak icin(basamak= 2, W = word - birimler basamagi)
        End Select

        Select Case aktif
            Case 0 'pasif
                g.DrawLine(aktif_pasif, 0, 37, 40, 37)
                g.DrawRectangle(aktif_pasif, 41, 6, 70, 60)
                g.DrawLine(aktif_pasif, 112, 37, 150, 37)
                g.DrawString(Instruction, New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)
                g.DrawString(string1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)

                ' Label_en serves as a text measurer: once its text is set, its width places
                ' string2 so the text ends at x 112, just right of the box edge at 111.
                Label_en.Text = string2
                Dim cizgi_1 As Integer = 112 - Label_en.Width
                g.DrawString(string2, New Font("Arial", 8), New SolidBrush(Renk_yazı), cizgi_1, 37)
            Case 1 'Gri
                g.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                g.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 60)
                g.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                g.DrawString(Instruction, New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
                g.DrawString(string1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
                Label_en.Text = string2
                Dim cizgi_1 As Integer = 112 - Label_en.Width
                g.DrawString(string2, New Font("Arial", 8), New SolidBrush(Renk_yazı), cizgi_1, 37)
            Case 2 'set
                g.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                g.DrawRectangle(aktif_olumlu, 41, 6, 70, 60)
                g.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                g.DrawString(Instruction, New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
                g.DrawString(string1, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
                Select Case Instruction
                    Case "UI_F"
                        ' The input is compared with the current output as Single values; on a
                        ' difference the float's raw bits are written as a DWord, so input 1
                        ' becomes 1.0, stored as the IEEE 754 pattern 0x3F800000 (1065353216).
                        Dim Number As String = Convert.ToSingle(string1)
                        Dim temp As Single = Number
                        Dim compare As Single = string2
                        If temp <> compare Then
                            Dim bytes As Byte() = BitConverter.GetBytes(temp)
                            Dim BinaryInt As UInt32 = BitConverter.ToUInt32(bytes, 0)
                            string2 = temp
                            DWordValYaz(tag_2, BinaryInt)
                        End If
                    Case "F_UI"
                        ' The stored UInt32 is turned into its Single text and compared with the
                        ' input text, so tag_2 is rewritten only when they differ.
                        Dim say As UInt32 = string2
                        Dim converted As String = Convert.ToSingle(say)
                        If converted <> string1 Then
                            ' Inputs from 0 up to just below 4294967295 are rounded into the
                            ' UInt32; anything larger saturates at UInt32.MaxValue.
                            If CDbl(string1) < 4294967295 Then
                                ' Negative inputs are rounded to Int32 and their two's-complement
                                ' bytes reused, so -1 is stored as 4294967295.
                                If CDbl(string1) < 0 Then
                                    Dim hesap As Int32 = Convert.ToInt32(Convert.ToDouble(string1))
                                    Dim bytes As Byte() = BitConverter.GetBytes(hesap)
                                    say = BitConverter.ToUInt32(bytes, 0)
                                Else
                                    say = Convert.ToUInt32(Convert.ToDouble(string1))
                                End If

                            Else
                                say = UInt32.MaxValue
                            End If
                            DWordValYaz(tag_2, say)
                            ' Reading tag_2 back makes the displayed output match what the tag now
                            ' holds.
                            string2 = USigned_val_getir(tag_2)
                        End If
                    Case "SI_F"
                        ' Same bit-pattern write as UI_F, with the input read as a signed value.
                        Dim gelen As String = Convert.ToSingle(string1)
                        Dim temp As Single = gelen
                        Dim compare As Single = string2
                        If temp <> compare Then
                            Dim bytes As Byte() = BitConverter.GetBytes(temp)
                            Dim deneme As UInt32 = BitConverter.ToUInt32(bytes, 0)
                            string2 = temp
                            DWordValYaz(tag_2, deneme)
                        End If
                    Case "F_SI"
                        Dim say As Int32 = string2
                        Dim converted As String = Convert.ToSingle(say)
                        If converted <> string1 Then
                            ' Only inputs strictly between the Int32 limits are rounded and
                            ' written as their two's-complement pattern; outside that range tag_2
                            ' is not written and 0 is shown.
                            If CDbl(string1) < 2147483647 And CDbl(string1) > -2147483648 Then
                                say = Convert.ToInt32(Convert.ToDouble(string1))
                                Dim bytes As Byte() = BitConverter.GetBytes(say)
                                Dim BinaryInt As UInt32 = BitConverter.ToUInt32(bytes, 0)
                                DWordValYaz(tag_2, BinaryInt)
                                string2 = Signed_val_getir(tag_2, Tip_bul(tag_2))
                            Else
                                string2 = 0
                            End If

                        End If
                    Case "BCD_UI"
                        ' The values are compared as text, and the target size letter is taken
                        ' from tag_2 in the same way as for tag_1 above.
                        If string2 <> string1 Then
                            If tag_2.StartsWith("D") Then
                                dizi = Split(tag_2, ".")
                                sayi = Mid(dizi(1), 1, 1)
                            Else
                                sayi = Mid(tag_2, 2, 1)
                            End If

                            Select Case sayi
                                Case "B"
                                    ' A byte target keeps only the low byte of larger values, so
                                    ' 300 Mod 256 = 44 is written and shown.
                                    If CDbl(string1) > 255 Then
                                        Dim temp As UInt32 = (CDbl(string1) Mod 256)
                                        ByteValYaz(tag_2, temp)
                                        string2 = temp
                                    Else
                                        ByteValYaz(tag_2, string1)
                                        string2 = string1
                                    End If
                                Case "W"
                                    ' A word target keeps the low 16 bits, so 70000 Mod 65536 =
                                    ' 4464.
                                    If CDbl(string1) > 65535 Then
                                        Dim temp As UInt32 = (CDbl(string1) Mod 65536)
                                        WordValYaz(tag_2, temp)
                                        string2 = temp
                                    Else
                                        WordValYaz(tag_2, string1)
                                        string2 = string1
                                    End If
                                Case "D"
                                    ' A DWord target takes string1 unchanged.
                                    DWordValYaz(tag_2, string1)
                                    string2 = string1
                            End Select
                        End If
                    Case "UI_BCD"
                        If string2 <> string1 Then
                            If tag_2.StartsWith("D") Then
                                sayi1 = Split(tag_2, ".")
                                sayi = Mid(sayi1(1), 1, 1)
                            Else
                                sayi = Mid(tag_2, 2, 1)
                            End If
                            ' Parsing the decimal text as hexadecimal packs each decimal digit
                            ' into a nibble, so "25" becomes 0x25 = 37, the BCD form of 25.
                            Dim dgr As UInt32 = Convert.ToInt32(string1, 16)

                            Select Case sayi
                                Case "B"
                                    If dgr > 255 Then
                                        ' Oversized patterns keep only the low byte, and the
                                        ' display then shows that truncated number instead of the
                                        ' input text.
                                        dgr = dgr Mod 256
                                        ByteValYaz(tag_2, dgr)
                                        string2 = dgr
                                    Else
                                        ByteValYaz(tag_2, dgr)
                                        ' In range, the BCD pattern is written while the display
                                        ' keeps the decimal input text.
                                        string2 = string1
                                    End If
                                Case "W"
                                    If dgr > 65535 Then
                                        dgr = dgr Mod 65536
                                        WordValYaz(tag_2, dgr)
                                        string2 = dgr
                                    Else
                                        WordValYaz(tag_2, dgr)
                                        string2 = string1
                                    End If
                                Case "D"
                                    DWordValYaz(tag_2, dgr)
                                    string2 = string1
                            End Select
                        End If
                End Select
                ' After any write, string2 holds the newly shown value, right-aligned against x
                ' 112 like the other states.
                Label_en.Text = string2
                Dim cizgi_1 As Integer = 112 - Label_en.Width
                g.DrawString(string2, New Font("Arial", 8), New SolidBrush(Renk_yazı), cizgi_1, 37)
        End Select

        ' When row_ and col_ match bl_blok_r and bl_blok_c, the drawing is discarded and the cell
        ' keeps its previous image.
        If bl_blok_r = row_ And bl_blok_c = col_ Then
            g.Dispose()
            Exit Sub
        End If
        ' On the normal path the bitmap replaces the cell's value; the graphics object is still
        ' disposed below.
        DataGridView4.Rows(row_).Cells(col_).Value = bm
Son:
        ' Son is reached both after normal completion and after an error; g is Nothing if the
        ' failure came before Graphics.FromImage.
        If g IsNot Nothing Then g.Dispose()

    End Sub

End Class
