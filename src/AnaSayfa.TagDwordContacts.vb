' Keeps a tag table of parallel name and value arrays (val_arr_name, val_arr_val) consistent and
' readable, and paints contact and wire graphics into DataGridView4 cells while passing a state
' from cell to cell. DWordValYaz writes a 32-bit value and then patches the overlapping byte, word
' and double-word entries that exist, so different views of the same memory agree. The getter
' functions read entries back as unsigned, signed or single-precision values, and the Limit
' functions clamp numeric text to a type's range. The drawing routines read the shared fields
' row_, col_, updown, tag_1 and tag_2, so the caller must point these at the target cell before
' each call. Each routine takes an incoming state of 0, 1 or 2 and picks its pens from it, and the
' contact functions return a state derived from it.
Imports ZenneLio.PLC_Rckwl
Imports System.Text
Imports System.Net.Sockets
Imports ZenneLio.ModbusTCP
Imports System.math
Imports PccSimple
Imports System.ServiceProcess


Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form
#Region "  "

    ''' <summary>
    ''' Writes a 32-bit value to a tag and keeps overlapping table entries in step. Addressing is
    ''' big-endian: a word at k is bytes k and k+1 with k as the high byte, and a double word at k
    ''' is bytes k..k+3 with k most significant. Neighbour names are rebuilt from the parsed tag, so
    ''' only entries already present in val_arr_name change and missing ones are skipped.
    ''' </summary>
    Private Sub DWordValYaz(ByVal tag As String, ByVal value As UInt32)

        Dim sinif() As String = Split(tag, ".")
        Dim tag_type As String
        Dim tag_number As Integer
        Dim ayrac As String
        Dim bytes() As Byte
        ' Byte and word tags also arrive here; they are truncated, not clamped, and handed to the
        ' narrower writer. A tag with no dot is tested at its second character (the W in "MW 10"),
        ' and a dotted tag at the first character after the dot.
        If sinif.Length = 1 Then
            If Mid(sinif(0), 2, 1) = "W" Then
                ' Masking keeps the low 16 bits, e.g. 70000 (&H11170) becomes &H1170 = 4464.
                Dim udint As UInt16 = (value And &HFFFFL)
                WordValYaz(tag, udint)
                Exit Sub
            ElseIf Mid(sinif(0), 2, 1) = "B" Then
                Dim udint As Byte = (value And &HFFL)
                ByteValYaz(tag, udint)
                Exit Sub
            End If
        Else
            If Mid(sinif(1), 1, 1) = "W" Then
                Dim udint As UInt16 = (value And &HFFFFL)
                WordValYaz(tag, udint)
                Exit Sub
            ElseIf Mid(sinif(1), 1, 1) = "B" Then
                Dim udint As Byte = (value And &HFFL)
                ByteValYaz(tag, udint)
                Exit Sub
            End If
        End If
        ' The exact tag is stored unchanged, and the steps below touch only its neighbours, so a
        ' tag absent from the table still updates any overlapping entries.
        Dim index As Integer = Array.IndexOf(val_arr_name, tag)
        If index > -1 Then
            val_arr_val(index) = value
        End If

        ' GetBytes gives little-endian order, so bytes(3) is the most significant byte, which is
        ' why the code below reads from index 3 downward.
        bytes = BitConverter.GetBytes(value)
        ' Two name formats are parsed. Dotted names starting with D give the prefix "part." and
        ' the number after the letter following the dot, with no separator. Other names give a
        ' one-letter prefix and the number after a space, so "MD 10" yields prefix "M", number 10
        ' and separator " ", and neighbour names such as "MB 11" or "MW 9".
        If tag.StartsWith("D") Then
            sinif = Split(tag, ".")
            tag_type = sinif(0) & "."
            tag_number = CInt(Mid(sinif(1), 2, sinif(1).Length - 1))
            ayrac = ""
        Else
            sinif = Split(tag, " ")
            tag_type = Mid(sinif(0), 1, 1)
            tag_number = CInt(sinif(1))
            ayrac = " "
        End If

        ' Bytes n..n+3 receive the value most significant first. Example: "MD 10" = &H11223344
        ' sets MB 10=&H11, MB 11=&H22, MB 12=&H33 and MB 13=&H44, and this example is carried
        ' through the steps below.
        For i = 0 To 3
            ' + binds tighter than &, so tag_number + i is summed before it becomes text.
            index = Array.IndexOf(val_arr_name, tag_type & "B" & ayrac & tag_number + i)
            If index > -1 Then
                val_arr_val(index) = bytes(3 - i)
            End If
        Next

        ' Word n-1 spans bytes n-1 and n, so only its low byte takes the new top byte. Its old
        ' value is read first so the other half survives: MW 9 keeps its high byte and gets low
        ' byte &H11.
        index = Array.IndexOf(val_arr_name, tag_type & "W" & ayrac & tag_number - 1)
        If index > -1 Then
            Dim deger As UInt16 = val_arr_val(index)
            Dim bytes1() As Byte = BitConverter.GetBytes(deger)
            bytes1(0) = bytes(3)
            val_arr_val(index) = BitConverter.ToUInt16(bytes1, 0)
        End If

        ' Word n lies wholly inside the new value, with bytes(3) as its high byte and bytes(2) as
        ' its low byte, so MW 10 becomes &H1122.
        index = Array.IndexOf(val_arr_name, tag_type & "W" & ayrac & tag_number)
        If index > -1 Then
            Dim deger As UInt16 = val_arr_val(index)
            Dim bytes1() As Byte = BitConverter.GetBytes(deger)
            bytes1(1) = bytes(3)
            bytes1(0) = bytes(2)
            val_arr_val(index) = BitConverter.ToUInt16(bytes1, 0)
        End If

        ' MW 11 covers bytes 11 and 12 and becomes &H2233.
        index = Array.IndexOf(val_arr_name, tag_type & "W" & ayrac & tag_number + 1)
        If index > -1 Then
            Dim deger As UInt16 = val_arr_val(index)
            Dim bytes1() As Byte = BitConverter.GetBytes(deger)
            bytes1(1) = bytes(2)
            bytes1(0) = bytes(1)
            val_arr_val(index) = BitConverter.ToUInt16(bytes1, 0)
        End If

        ' MW 12 covers bytes 12 and 13 and becomes &H3344.
        index = Array.IndexOf(val_arr_name, tag_type & "W" & ayrac & tag_number + 2)
        If index > -1 Then
            Dim deger As UInt16 = val_arr_val(index)
            Dim bytes1() As Byte = BitConverter.GetBytes(deger)
            bytes1(1) = bytes(1)
            bytes1(0) = bytes(0)
            val_arr_val(index) = BitConverter.ToUInt16(bytes1, 0)
        End If
        ' Word n+3 spans bytes n+3 and n+4, so only its high byte changes, to &H44 in the example.
        index = Array.IndexOf(val_arr_name, tag_type & "W" & ayrac & tag_number + 3)
        If index > -1 Then
            Dim deger As UInt16 = val_arr_val(index)
            Dim bytes1() As Byte = BitConverter.GetBytes(deger)
            bytes1(1) = bytes(0)
            val_arr_val(index) = BitConverter.ToUInt16(bytes1, 0)
        End If

        ' Double words that start before n overlap it at their low end: D n-3 shares one byte, D
        ' n-2 two and D n-1 three. In the example MD 7 gets low byte &H11, MD 8 gets low half
        ' &H1122 and MD 9 gets low three bytes &H112233, and their upper bytes are kept.
        index = Array.IndexOf(val_arr_name, tag_type & "D" & ayrac & tag_number - 3)
        If index > -1 Then
            Dim deger As UInteger = val_arr_val(index)
            Dim bytes1() As Byte = BitConverter.GetBytes(deger)
            bytes1(0) = bytes(3)
            val_arr_val(index) = BitConverter.ToUInt32(bytes1, 0)
        End If


        index = Array.IndexOf(val_arr_name, tag_type & "D" & ayrac & tag_number - 2)
        If index > -1 Then
            Dim deger As UInteger = val_arr_val(index)
            Dim bytes1() As Byte = BitConverter.GetBytes(deger)
            bytes1(1) = bytes(3)
            bytes1(0) = bytes(2)
            val_arr_val(index) = BitConverter.ToUInt32(bytes1, 0)
        End If

        index = Array.IndexOf(val_arr_name, tag_type & "D" & ayrac & tag_number - 1)
        If index > -1 Then
            Dim deger As UInteger = val_arr_val(index)
            Dim bytes1() As Byte = BitConverter.GetBytes(deger)
            bytes1(2) = bytes(3)
            bytes1(1) = bytes(2)
            bytes1(0) = bytes(1)
            val_arr_val(index) = BitConverter.ToUInt32(bytes1, 0)
        End If

        ' Double words that start after n overlap it at their high end. MD 11 takes &H223344 in
        ' its top three bytes, MD 12 takes &H3344 in its top two and MD 13 takes &H44 in its top
        ' byte, and each keeps its lowest bytes.
        index = Array.IndexOf(val_arr_name, tag_type & "D" & ayrac & tag_number + 1)
        If index > -1 Then
            Dim deger As UInteger = val_arr_val(index)
            Dim bytes1() As Byte = BitConverter.GetBytes(deger)
            bytes1(3) = bytes(2)
            bytes1(2) = bytes(1)
            bytes1(1) = bytes(0)
            val_arr_val(index) = BitConverter.ToUInt32(bytes1, 0)
        End If

        index = Array.IndexOf(val_arr_name, tag_type & "D" & ayrac & tag_number + 2)
        If index > -1 Then
            Dim deger As UInteger = val_arr_val(index)
            Dim bytes1() As Byte = BitConverter.GetBytes(deger)
            bytes1(3) = bytes(1)
            bytes1(2) = bytes(0)
            val_arr_val(index) = BitConverter.ToUInt32(bytes1, 0)
        End If

        index = Array.IndexOf(val_arr_name, tag_type & "D" & ayrac & tag_number + 3)
        If index > -1 Then
            Dim deger As UInteger = val_arr_val(index)
            Dim bytes1() As Byte = BitConverter.GetBytes(deger)
            bytes1(3) = bytes(0)
            val_arr_val(index) = BitConverter.ToUInt32(bytes1, 0)
        End If

    End Sub

    ''' <summary>
    ''' Returns a tag's value as stored in the table. Numeric text is treated as a literal and
    ''' returned unchanged as the string, so constants and tag names can go through the same path.
    ''' Unknown names give 0.
    ''' </summary>
    Function USigned_val_getir(ByVal tag As String)
        If IsNumeric(tag) = True Then
            Return tag
        End If
        Dim index As Integer = Array.IndexOf(val_arr_name, tag)
        If index > -1 Then
            Return val_arr_val(index)
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Reads a tag as a signed integer whose width comes from its type letter, reinterpreting the
    ''' stored bits as two's complement. Names starting with "Temp" carry no letter, so their width
    ''' comes from BWD instead.
    ''' </summary>
    Function Signed_val_getir(ByVal tag As String, ByVal BWD As String)
        Dim sinif() As String
        Dim tip As String
        Dim udint As Byte
        Dim uwint As UInt16
        Dim udint32 As UInt32
        Dim bytes() As Byte
        If IsNumeric(tag) = True Then
            Return tag
        End If
        Dim index As Integer = Array.IndexOf(val_arr_name, tag)
        If index > -1 Then
            If tag.StartsWith("Temp") Then
                tip = BWD
            ElseIf tag.StartsWith("D") Then
                sinif = Split(tag, ".")
                tip = Mid(sinif(1), 1, 1)
            Else
                ' For names without a D prefix, the letter is the second character, e.g. "W" in
                ' "MW 10".
                tip = Mid(tag, 2, 1)
            End If
            Select Case tip
                Case "B"
                    udint = CType(val_arr_val(index), Byte)
                    If udint < 128 Then
                        Return udint
                    Else
                        ' Byte values 128..255 map to -128..-1, e.g. 200 becomes -56.
                        Return (udint - 256)
                    End If
                Case "W"
                    uwint = CType(val_arr_val(index), UInt16)
                    bytes = BitConverter.GetBytes(uwint)
                    ' The round trip through bytes reinterprets the bits, so 65535 becomes -1 and
                    ' 32768 becomes -32768.
                    Return BitConverter.ToInt16(bytes, 0)
                Case "D"
                    udint32 = CType(val_arr_val(index), UInt32)
                    bytes = BitConverter.GetBytes(udint32)
                    Return BitConverter.ToInt32(bytes, 0)
            End Select
        End If
        ' Missing tags and type letters other than B, W or D give 0.
        Return 0
    End Function

    ''' <summary>
    ''' Reads a tag's 32-bit pattern as an IEEE 754 single, so a stored &amp;H3F800000 returns 1.0.
    ''' Numeric text comes back as given, and unknown names give 0.
    ''' </summary>
    Function Float_val_getir(ByVal tag As String)
        If IsNumeric(tag) = True Then
            Return tag
        End If
        Dim index As Integer = Array.IndexOf(val_arr_name, tag)
        If index > -1 Then
            Dim udint32 As UInt32 = CType(val_arr_val(index), UInt32)
            Dim bytes() As Byte = BitConverter.GetBytes(udint32)
            Return BitConverter.ToSingle(bytes, 0)
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Caps numeric text at the largest unsigned value for B, W or D, e.g. ("B", "300") gives 255.
    ''' Only the upper bound is checked. Values at or under it come back as the original string, and
    ''' any other type letter gives 0.
    ''' </summary>
    Function UInt_Limit(ByVal tip As Char, ByVal value As String)
        Select Case tip
            Case "B"
                If CDbl(value) > 255 Then
                    Return 255
                Else
                    Return value
                End If
            Case "W"
                If CDbl(value) > 65535 Then
                    Return 65535
                Else
                    Return value
                End If
            Case "D"
                If CDbl(value) > 4294967295 Then
                    Return 4294967295
                Else
                    Return value
                End If
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Clamps numeric text into the signed range of B, W or D at both ends, e.g. ("W", "40000")
    ''' gives 32767 and ("B", "-200") gives -128. In-range values come back as the original string,
    ''' and other letters give 0.
    ''' </summary>
    Function SInt_Limit(ByVal tip As Char, ByVal value As String)
        Select Case tip
            Case "B"
                If CDbl(value) > 127 Then
                    Return 127
                ElseIf CDbl(value) < -128 Then
                    Return -128
                Else
                    Return value
                End If
            Case "W"
                If CDbl(value) > 32767 Then
                    Return 32767
                ElseIf CDbl(value) < -32768 Then
                    Return -32768
                Else
                    Return value
                End If
            Case "D"
                If CDbl(value) > 2147483647 Then
                    Return (2147483647)
                ElseIf CDbl(value) < -2147483648 Then
                    Return -2147483648
                Else
                    Return value
                End If
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Draws a vertical connector at x = 149 onto the bitmap already held in the current cell.
    ''' updown picks the span: 1 runs from the top down to the rung line near y 37, 2 from there to
    ''' the row bottom, and 3 the full height. aktif picks the pen: 0 uses aktif_pasif, 1 overlays
    ''' both aktif_olumsuz pens and 2 uses aktif_olumlu. In column 0 the left rail at x = 1 is drawn
    ''' too.
    ''' </summary>
    Public Sub updown_status(ByVal aktif As Byte)
        ' Any failure, such as a cell value that is not an image, jumps to hata and the method
        ' ends without drawing the rest.
        On Error GoTo hata
        Dim satır_yuk As Integer = GetRowHeight(row_)
        Dim ColumnObj = DataGridView4.Rows(row_).Cells(col_).Value
        Dim G As Graphics = Graphics.FromImage(ColumnObj)

        Select Case aktif
            Case 0
                Select Case updown
                    Case 1
                        G.DrawLine(aktif_pasif, 149, 0, 149, 37)
                    Case 2
                        G.DrawLine(aktif_pasif, 149, 36, 149, satır_yuk)
                    Case 3
                        G.DrawLine(aktif_pasif, 149, 0, 149, satır_yuk)
                End Select
                If col_ = 0 Then G.DrawLine(aktif_pasif, 1, 0, 1, satır_yuk)
            Case 1
                Select Case updown
                    Case 1
                        G.DrawLine(aktif_olumsuz1, 149, 0, 149, 38)
                        G.DrawLine(aktif_olumsuz2, 149, 0, 149, 38)
                    Case 2
                        G.DrawLine(aktif_olumsuz1, 149, 36, 149, satır_yuk)
                        G.DrawLine(aktif_olumsuz2, 149, 36, 149, satır_yuk)
                    Case 3
                        G.DrawLine(aktif_olumsuz1, 149, 0, 149, satır_yuk)
                        G.DrawLine(aktif_olumsuz2, 149, 0, 149, satır_yuk)
                End Select
                If col_ = 0 Then G.DrawLine(aktif_olumlu, 1, 0, 1, satır_yuk)
            Case 2
                Select Case updown
                    Case 1
                        G.DrawLine(aktif_olumlu, 149, 0, 149, 38)
                    Case 2
                        G.DrawLine(aktif_olumlu, 149, 36, 149, satır_yuk)
                    Case 3
                        G.DrawLine(aktif_olumlu, 149, 0, 149, satır_yuk)
                End Select
                If col_ = 0 Then G.DrawLine(aktif_olumlu, 1, 0, 1, satır_yuk)
        End Select
hata:
    End Sub

    ''' <summary>
    ''' Draws a plain horizontal wire across the full 150-pixel cell at y = 37, styled by aktif as
    ''' in updown_status. In column 0 a two-pixel left rail is added, lime when a nonzero state
    ''' arrives and light grey otherwise.
    ''' </summary>
    Private Sub HOR_status(ByVal aktif As Byte)
        On Error GoTo hata
        Dim satır_yuk As Integer = GetRowHeight(row_)
        Dim ColumnObj = DataGridView4.Rows(row_).Cells(col_).Value
        Dim G As Graphics = Graphics.FromImage(ColumnObj)

        If col_ = 0 Then
            If aktif > 0 Then
                G.DrawLine(Pens.Lime, 0, 0, 0, satır_yuk - 1)
                G.DrawLine(Pens.Lime, 1, 0, 1, satır_yuk - 1)
            Else
                G.DrawLine(Pens.LightGray, 0, 0, 0, satır_yuk - 1)
                G.DrawLine(Pens.LightGray, 1, 0, 1, satır_yuk - 1)
            End If
        End If

        Select Case aktif
            Case 0
                G.DrawLine(aktif_pasif, 0, 37, 150, 37)
            Case 1
                G.DrawLine(aktif_olumsuz1, 0, 37, 150, 37)
                G.DrawLine(aktif_olumsuz2, 0, 37, 150, 37)
            Case 2
                G.DrawLine(aktif_olumlu, 0, 37, 150, 37)
        End Select
hata:
    End Sub

    ''' <summary>
    ''' Draws a contact on the current cell and returns the state for the next element. The wire has
    ''' a gap from x 70 to 79 where two plates sit, and the plates turn lime when the bit at tag_1
    ''' is true. With the bit true the incoming state passes through; otherwise a nonzero state
    ''' becomes 1 and 0 stays 0. Example: aktif 2 returns 1 with the bit false and 2 with it true.
    ''' </summary>
    Public Function NO_status(ByVal aktif As Byte)
        On Error GoTo hata
        Dim fbvalue As Boolean = BitValGetir(tag_1)
        Dim satır_yuk As Integer = GetRowHeight(row_)
        Dim ColumnObj = DataGridView4.Rows(row_).Cells(col_).Value
        Dim G As Graphics = Graphics.FromImage(ColumnObj)

        If col_ = 0 Then
            If aktif > 0 Then
                G.DrawLine(Pens.Lime, 0, 0, 0, satır_yuk - 1)
                G.DrawLine(Pens.Lime, 1, 0, 1, satır_yuk - 1)
            Else
                G.DrawLine(Pens.LightGray, 0, 0, 0, satır_yuk - 1)
                G.DrawLine(Pens.LightGray, 1, 0, 1, satır_yuk - 1)
            End If
        End If

        Select Case aktif
            Case 0
                G.DrawLine(aktif_pasif, 0, 37, 70, 37)
                G.DrawLine(aktif_pasif, 79, 37, 150, 37)
            Case 1
                G.DrawLine(aktif_olumsuz1, 0, 37, 70, 37)
                G.DrawLine(aktif_olumsuz1, 79, 37, 150, 37)
                G.DrawLine(aktif_olumsuz2, 0, 37, 70, 37)
                G.DrawLine(aktif_olumsuz2, 79, 37, 150, 37)
            Case 2
                G.DrawLine(aktif_olumlu, 0, 37, 70, 37)
                ' The right half lights only in state 2 with the bit true; otherwise it is drawn
                ' with the olumsuz pens.
                If fbvalue = True Then
                    G.DrawLine(aktif_olumlu, 79, 37, 150, 37)
                Else
                    G.DrawLine(aktif_olumsuz1, 79, 37, 150, 37)
                    G.DrawLine(aktif_olumsuz2, 79, 37, 150, 37)
                End If
        End Select

        If fbvalue = True Then
            G.DrawRectangle(Pens.Lime, 69, 27, 1, 19)
            G.DrawRectangle(Pens.Lime, 79, 27, 1, 19)
            Return aktif
        Else
            G.DrawRectangle(Pens.Black, 69, 27, 1, 19)
            G.DrawRectangle(Pens.Black, 79, 27, 1, 19)
            If aktif > 0 Then
                Return 1
            Else
                Return 0
            End If
        End If
' Reached only on an error, since both branches above return first, and errors report state 1.
hata:
        Return 1
    End Function

    ''' <summary>
    ''' Works like NO_status with the bit's sense inverted: power passes when tag_1 reads false, and
    ''' a diagonal line between the plates marks the contact. Example: aktif 2 returns 1 with the
    ''' bit true and 2 with it false.
    ''' </summary>
    Public Function NC_status(ByVal aktif As Byte)
        On Error GoTo hata
        Dim fbvalue As Boolean = BitValGetir(tag_1)
        Dim satır_yuk As Integer = GetRowHeight(row_)
        Dim ColumnObj = DataGridView4.Rows(row_).Cells(col_).Value
        Dim G As Graphics = Graphics.FromImage(ColumnObj)
        If col_ = 0 Then
            If aktif > 0 Then
                G.DrawLine(Pens.Lime, 0, 0, 0, satır_yuk - 1)
                G.DrawLine(Pens.Lime, 1, 0, 1, satır_yuk - 1)
            Else
                G.DrawLine(Pens.LightGray, 0, 0, 0, satır_yuk - 1)
                G.DrawLine(Pens.LightGray, 1, 0, 1, satır_yuk - 1)
            End If
        End If

        Select Case aktif
            Case 0
                G.DrawLine(aktif_pasif, 0, 37, 70, 37)
                G.DrawLine(aktif_pasif, 79, 37, 150, 37)
            Case 1
                G.DrawLine(aktif_olumsuz1, 0, 37, 70, 37)
                G.DrawLine(aktif_olumsuz1, 79, 37, 150, 37)
                G.DrawLine(aktif_olumsuz2, 0, 37, 70, 37)
                G.DrawLine(aktif_olumsuz2, 79, 37, 150, 37)
            Case 2
                G.DrawLine(aktif_olumlu, 0, 37, 70, 37)
                If fbvalue = False Then
                    G.DrawLine(aktif_olumlu, 79, 37, 150, 37)
                Else
                    G.DrawLine(aktif_olumsuz1, 79, 37, 150, 37)
                    G.DrawLine(aktif_olumsuz2, 79, 37, 150, 37)
                End If
        End Select

        If fbvalue = False Then
            G.DrawRectangle(Pens.Lime, 69, 27, 1, 19)
            G.DrawRectangle(Pens.Lime, 79, 27, 1, 19)
            G.DrawLine(Pens.Lime, 72, 46, 76, 27)
            G.DrawLine(Pens.Lime, 73, 46, 77, 27)
            Return aktif
        Else
            G.DrawRectangle(Pens.Black, 69, 27, 1, 19)
            G.DrawRectangle(Pens.Black, 79, 27, 1, 19)
            G.DrawLine(Pens.Black, 72, 46, 76, 27)
            G.DrawLine(Pens.Black, 73, 46, 77, 27)
            If aktif > 0 Then
                Return 1
            Else
                Return 0
            End If
        End If
hata:
        Return 1
    End Function

    ''' <summary>
    ''' Draws a rising-edge element and returns its state, with tag_1 as the watched bit and tag_2
    ''' as its memory of the last level seen. Unlike the contact routines, it paints a new bitmap,
    ''' background and labels included, instead of drawing onto the cell's image. With aktif 2:
    ''' tag_1 false returns 1; tag_1 rising with memory false returns 2 and sets the memory; tag_1
    ''' held true returns 1; tag_1 false again clears the memory.
    ''' </summary>
    Public Function P_status(ByVal aktif As Byte)
        On Error GoTo hata
        Dim fb1value As Boolean = BitValGetir(tag_1)
        Dim fb2value As Boolean = BitValGetir(tag_2)
        Dim satır_yuk As Integer = GetRowHeight(row_)
        Dim ColumnObj As New Bitmap(150, satır_yuk)
        Dim G As Graphics = Graphics.FromImage(ColumnObj)
        If col_ = 0 Then
            If aktif > 0 Then
                G.DrawLine(Pens.Lime, 0, 0, 0, satır_yuk - 1)
                G.DrawLine(Pens.Lime, 1, 0, 1, satır_yuk - 1)
            Else
                G.DrawLine(Pens.LightGray, 0, 0, 0, satır_yuk - 1)
                G.DrawLine(Pens.LightGray, 1, 0, 1, satır_yuk - 1)
            End If
        End If
        G.FillRectangle(New SolidBrush(renk_duvar), 1, 1, 148, satır_yuk - 2)
        ' The labels are the symbols and current values of both bits, passed to CenterText with
        ' offsets 1, 13, 47 and 59.
        CenterText(symbol_getir(tag_1), G, Color.Green, 1)
        CenterText(fb1value, G, Renk_yazı, 13)
        CenterText(fb2value, G, Renk_yazı, 47)
        CenterText(symbol_getir(tag_2), G, Color.Green, 59)

        Dim deger As Integer

        Select Case aktif
            Case 0
                G.DrawLine(aktif_pasif, 0, 37, 60, 37)
                G.DrawLine(aktif_pasif, 89, 37, 150, 37)
                G.DrawRectangle(Pens.LightGray, 59, 27, 1, 19)
                G.DrawRectangle(Pens.LightGray, 89, 27, 1, 19)
                G.DrawString("P", New Font("Arial", 18), New SolidBrush(Color.LightGray), 63, 23)
                deger = 0
            Case 1
                G.DrawLine(aktif_olumsuz1, 0, 37, 60, 37)
                G.DrawLine(aktif_olumsuz1, 89, 37, 150, 37)
                G.DrawLine(aktif_olumsuz2, 0, 37, 60, 37)
                G.DrawLine(aktif_olumsuz2, 89, 37, 150, 37)
                G.DrawRectangle(Pens.Black, 59, 27, 1, 19)
                G.DrawRectangle(Pens.Black, 89, 27, 1, 19)

                G.DrawString("P", New Font("Arial", 18), New SolidBrush(Color.Black), 63, 23)
                ' The edge memory is cleared here whenever the incoming state is 1.
                If fb2value = True Then BitValYaz(tag_2, False)
                deger = aktif
            Case 2
                G.DrawLine(aktif_olumlu, 0, 37, 60, 37)
                ' A pulse needs the bit true now and the memory still false. Setting the memory
                ' here sends the next call with state 2 to the Else branch while the bit stays
                ' true.
                If fb1value = True And fb2value = False Then
                    G.DrawLine(aktif_olumlu, 89, 37, 150, 37)
                    G.DrawRectangle(Pens.Lime, 59, 27, 1, 19)
                    G.DrawRectangle(Pens.Lime, 89, 27, 1, 19)
                    G.DrawString("P", New Font("Arial", 18), New SolidBrush(Color.Lime), 63, 23)
                    BitValYaz(tag_2, True)

                    deger = aktif
                Else
                    G.DrawLine(aktif_olumsuz1, 89, 37, 150, 37)
                    G.DrawLine(aktif_olumsuz2, 89, 37, 150, 37)
                    G.DrawRectangle(Pens.Black, 59, 27, 1, 19)
                    G.DrawRectangle(Pens.Black, 89, 27, 1, 19)
                    G.DrawString("P", New Font("Arial", 18), New SolidBrush(Color.Black), 63, 23)
                    ' Clearing the memory only after the bit drops keeps a bit that stays true
                    ' from firing again.
                    If fb1value = False Then BitValYaz(tag_2, False)
                    deger = 1
                End If

        End Select

        ' The finished bitmap goes into the cell unless that cell is the one at bl_blok_r,
        ' bl_blok_c, which keeps its current image; the state is returned either way.
        If bl_blok_r <> row_ Or bl_blok_c <> col_ Then
            DataGridView4.Rows(row_).Cells(col_).Value = ColumnObj
        End If
        ' Returning here keeps normal runs out of hata, which reports state 1 on any error.
        Return deger
hata:
        Return 1
    End Function

#End Region

End Class
