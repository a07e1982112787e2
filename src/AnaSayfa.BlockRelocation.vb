' Rewrites the 3-byte addresses stored inside one block's record stream in Up_Blok_Epr_Data so
' that each becomes an offset from the block's base value, which is kept in Up_Blok_Epr_Adr.
' Blok_Adr_Yap stores that base in the shared field last_epr_adr. It then walks the block record
' by record, using each record's first byte to choose where the address fields sit and how far to
' skip to the next record. For each address field it calls adres_yap, which reads the field
' big-endian, subtracts last_epr_adr and writes the low three bytes back in place. adres_yap reads
' last_epr_adr instead of taking the base as an argument, so it only gives a block-relative result
' once Blok_Adr_Yap has set that field for the same block.
Imports DundasWinChart
Imports System.Math
Imports System.Data.OleDb
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Walks the bytes of block BlokNo up to the count in Up_Blok_Epr_Adr(BlokNo, 1) minus one and
    ''' treats each position the walk lands on as a record type byte. For each type, the Select Case
    ''' gives the offsets of its 3-byte address fields from the type byte and a skip value; the
    ''' shared j + 1 after End Select makes the record length skip + 1. When compare is True the
    ''' stored base is left in place, so a repeat call on the same block subtracts the base a second
    ''' time.
    ''' </summary>
    Friend Sub Blok_Adr_Yap(ByVal BlokNo As Int32, ByVal compare As Boolean)
        Dim i, j, adrSayisi As Int32
        Dim sira, fark, deger_uzunluk As Byte
        Dim arttir As Int32 = 0
        ' The base is captured before the stored entry may be cleared below. adres_yap subtracts
        ' this copy, so clearing the array entry does not change what this pass writes.
        last_epr_adr = Up_Blok_Epr_Adr(BlokNo, 0)
        ' Blocks 260 through 515 start the walk at index 3, so their first three bytes are never
        ' read as a record type or rewritten.
        If BlokNo > 259 And BlokNo < 516 Then arttir = 3
        ' With compare False the stored base becomes 0, so a later call on this block captures 0
        ' and leaves the already-relative fields as they are.
        If compare = False Then Up_Blok_Epr_Adr(BlokNo, 0) = 0
        j = arttir
        ' This is the last index that may start a record. A stored count of 0 gives -1, and the
        ' loop body never runs because j starts at 0 or 3.
        adrSayisi = Up_Blok_Epr_Adr(BlokNo, 1) - 1
        ' Only the position of the type byte is compared with adrSayisi, not the end of the record
        ' it starts.
        Do Until j > adrSayisi
            ' Type values with no Case here, such as 155 to 252, get no rewrite and only the j + 1
            ' below, so they are stepped over as one-byte records.
            Select Case Up_Blok_Epr_Data(BlokNo, j)
                ' Type 0 holds no address and is a single byte, so runs of zero bytes are walked
                ' one at a time.
                Case 0
                Case 1
                    ' Two-field record: fields at j+5 and j+8, and with the shared j + 1 the next
                    ' record starts 13 bytes on. For a type byte at 10, the fields are bytes 15-17
                    ' and 18-20 and the next type byte is at 23.
                    adres_yap(j + 5, BlokNo)
                    adres_yap(j + 8, BlokNo)
                    j = j + 12
                Case 2
                    adres_yap(j + 5, BlokNo)
                    adres_yap(j + 8, BlokNo)
                    j = j + 12
                Case 3
                    ' Every one-field type in this Select skips its field offset plus 3, so the
                    ' record ends with exactly one byte after the 3-byte field. Here the field is
                    ' bytes j+5 to j+7 and the record spans 9 bytes.
                    adres_yap(j + 5, BlokNo)
                    j = j + 8
                Case 4
                    adres_yap(j + 5, BlokNo)
                    j = j + 8
                Case 5
                    adres_yap(j + 5, BlokNo)
                    j = j + 8
                Case 6
                    adres_yap(j + 5, BlokNo)
                    adres_yap(j + 8, BlokNo)
                    j = j + 12
                Case 7
                    adres_yap(j + 5, BlokNo)
                    adres_yap(j + 8, BlokNo)
                    j = j + 12
                ' Types 8 to 25, and 109 and 110 further down, share one layout: two fields at j+9
                ' and j+12 in a 17-byte record, with two bytes after the second field.
                Case 8
                    adres_yap(j + 9, BlokNo)
                    adres_yap(j + 12, BlokNo)
                    j = j + 16
                Case 9
                    adres_yap(j + 9, BlokNo)
                    adres_yap(j + 12, BlokNo)
                    j = j + 16
                Case 10
                    adres_yap(j + 9, BlokNo)
                    adres_yap(j + 12, BlokNo)
                    j = j + 16
                Case 11
                    adres_yap(j + 9, BlokNo)
                    adres_yap(j + 12, BlokNo)
                    j = j + 16
                Case 12
                    adres_yap(j + 9, BlokNo)
                    adres_yap(j + 12, BlokNo)
                    j = j + 16
                Case 13
                    adres_yap(j + 9, BlokNo)
                    adres_yap(j + 12, BlokNo)
                    j = j + 16
                Case 14
                    adres_yap(j + 9, BlokNo)
                    adres_yap(j + 12, BlokNo)
                    j = j + 16
                Case 15
                    adres_yap(j + 9, BlokNo)
                    adres_yap(j + 12, BlokNo)
                    j = j + 16
                Case 16
                    adres_yap(j + 9, BlokNo)
                    adres_yap(j + 12, BlokNo)
                    j = j + 16
                Case 17
                    adres_yap(j + 9, BlokNo)
                    adres_yap(j + 12, BlokNo)
                    j = j + 16
                Case 18
                    adres_yap(j + 9, BlokNo)
                    adres_yap(j + 12, BlokNo)
                    j = j + 16
                Case 19
                    adres_yap(j + 9, BlokNo)
                    adres_yap(j + 12, BlokNo)
                    j = j + 16
                Case 20
                    adres_yap(j + 9, BlokNo)
                    adres_yap(j + 12, BlokNo)
                    j = j + 16
                Case 21
                    adres_yap(j + 9, BlokNo)
                    adres_yap(j + 12, BlokNo)
                    j = j + 16
                Case 22
                    adres_yap(j + 9, BlokNo)
                    adres_yap(j + 12, BlokNo)
                    j = j + 16
                Case 23
                    adres_yap(j + 9, BlokNo)
                    adres_yap(j + 12, BlokNo)
                    j = j + 16
                Case 24
                    adres_yap(j + 9, BlokNo)
                    adres_yap(j + 12, BlokNo)
                    j = j + 16
                Case 25
                    adres_yap(j + 9, BlokNo)
                    adres_yap(j + 12, BlokNo)
                    j = j + 16
                Case 26
                    ' For a type 26 byte at index 0, the field is bytes 7-9, byte 10 closes the
                    ' record and the next type byte is read at 11.
                    adres_yap(j + 7, BlokNo)
                    j = j + 10
                Case 27
                    adres_yap(j + 7, BlokNo)
                    j = j + 10
                Case 28
                    ' Type 28 places its two fields right after the type byte, at j+1 and j+4, in
                    ' a 9-byte record.
                    adres_yap(j + 1, BlokNo)
                    adres_yap(j + 4, BlokNo)
                    j = j + 8
                Case 29
                    adres_yap(j + 16, BlokNo) : j = j + 19
                Case 30
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 31
                    adres_yap(j + 14, BlokNo) : j = j + 17
                Case 32
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 33
                    adres_yap(j + 14, BlokNo) : j = j + 17
                Case 34
                    adres_yap(j + 9, BlokNo) : j = j + 12
                Case 35
                    adres_yap(j + 9, BlokNo) : j = j + 12
                Case 36
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 37
                    adres_yap(j + 14, BlokNo) : j = j + 17
                Case 38
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 39
                    adres_yap(j + 14, BlokNo) : j = j + 17
                Case 40
                    adres_yap(j + 9, BlokNo) : j = j + 12
                Case 41
                    adres_yap(j + 9, BlokNo) : j = j + 12
                Case 42
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 43
                    adres_yap(j + 14, BlokNo) : j = j + 17
                Case 44
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 45
                    adres_yap(j + 14, BlokNo) : j = j + 17
                Case 46
                    adres_yap(j + 9, BlokNo) : j = j + 12
                Case 47
                    adres_yap(j + 9, BlokNo) : j = j + 12
                Case 48
                    adres_yap(j + 9, BlokNo) : j = j + 12
                Case 49
                    adres_yap(j + 14, BlokNo) : j = j + 17
                Case 50
                    adres_yap(j + 14, BlokNo) : j = j + 17
                Case 51
                    adres_yap(j + 18, BlokNo) : j = j + 21
                Case 52
                    adres_yap(j + 10, BlokNo) : j = j + 13
                Case 53
                    adres_yap(j + 10, BlokNo) : j = j + 13
                Case 54
                    adres_yap(j + 2, BlokNo) : j = j + 5
                Case 55
                    ' Type 55 is the only variable-length record. The byte at j+2 gives a length
                    ' n, the field sits at j+3+n and the next record starts 7+n bytes on. With n =
                    ' 4 at j = 0, the field is bytes 7-9 and the next type byte is at 11.
                    deger_uzunluk = Up_Blok_Epr_Data(BlokNo, j + 2) : adres_yap(j + 3 + deger_uzunluk, BlokNo)
                    j = j + 6 + deger_uzunluk
                Case 56
                    adres_yap(j + 7, BlokNo) : j = j + 10
                Case 57
                    adres_yap(j + 7, BlokNo) : j = j + 10
                Case 58
                    adres_yap(j + 7, BlokNo) : j = j + 10
                Case 59
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 60
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 61
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 62
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 63
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 64
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 65
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 66
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 67
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 68
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 69
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 70
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 71
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 72
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 73
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 74
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 75
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 76
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 77
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 78
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 79
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 80
                    adres_yap(j + 7, BlokNo) : j = j + 10
                Case 81
                    adres_yap(j + 7, BlokNo) : j = j + 10
                Case 82
                    adres_yap(j + 7, BlokNo) : j = j + 10
                Case 83
                    adres_yap(j + 7, BlokNo) : j = j + 10
                Case 84
                    adres_yap(j + 7, BlokNo) : j = j + 10
                Case 85
                    adres_yap(j + 7, BlokNo) : j = j + 10
                Case 86
                    adres_yap(j + 7, BlokNo) : j = j + 10
                Case 87
                    adres_yap(j + 7, BlokNo) : j = j + 10
                Case 88
                    adres_yap(j + 7, BlokNo) : j = j + 10
                Case 89
                    adres_yap(j + 7, BlokNo) : j = j + 10
                Case 90
                    adres_yap(j + 7, BlokNo) : j = j + 10
                Case 91
                    adres_yap(j + 7, BlokNo) : j = j + 10
                Case 92
                    adres_yap(j + 7, BlokNo) : j = j + 10
                Case 93
                    adres_yap(j + 7, BlokNo) : j = j + 10
                Case 94
                    adres_yap(j + 7, BlokNo) : j = j + 10
                Case 95
                    adres_yap(j + 7, BlokNo) : j = j + 10
                Case 96
                    adres_yap(j + 7, BlokNo) : j = j + 10
                Case 97
                    adres_yap(j + 7, BlokNo) : j = j + 10
                Case 98
                    adres_yap(j + 14, BlokNo) : j = j + 17
                Case 99
                    adres_yap(j + 14, BlokNo) : j = j + 17
                Case 100
                    adres_yap(j + 14, BlokNo) : j = j + 17
                Case 101
                    adres_yap(j + 27, BlokNo) : j = j + 30
                Case 102
                    adres_yap(j + 47, BlokNo) : j = j + 50
                Case 103
                    adres_yap(j + 25, BlokNo) : j = j + 28
                Case 104
                    adres_yap(j + 22, BlokNo) : j = j + 25
                Case 105
                    adres_yap(j + 7, BlokNo) : j = j + 10
                Case 106
                    adres_yap(j + 7, BlokNo) : j = j + 10
                ' Types &HFD and &HFE carry a field right after the type byte and span 5 bytes.
                Case &HFD
                    adres_yap(j + 1, BlokNo) : j = j + 4
                Case &HFE
                    adres_yap(j + 1, BlokNo) : j = j + 4
                ' &HFF carries no address. With the shared increment it spans 2 bytes, so the byte
                ' after it is never read as a type.
                Case &HFF
                    j = j + 1
                ' Select Case matches by value, so listing 107 onward after &HFF does not change
                ' which branch a type byte takes.
                Case 107
                    adres_yap(j + 13, BlokNo) : j = j + 16
                Case 108
                    adres_yap(j + 13, BlokNo) : j = j + 16
                Case 109
                    adres_yap(j + 9, BlokNo) : adres_yap(j + 12, BlokNo)
                    j = j + 16
                Case 110
                    adres_yap(j + 9, BlokNo) : adres_yap(j + 12, BlokNo)
                    j = j + 16
                Case 111
                    adres_yap(j + 10, BlokNo) : j = j + 13
                Case 112
                    adres_yap(j + 10, BlokNo) : j = j + 13
                Case 113
                    adres_yap(j + 10, BlokNo) : j = j + 13
                Case 114
                    adres_yap(j + 17, BlokNo) : j = j + 20
                Case 115
                    adres_yap(j + 17, BlokNo) : j = j + 20
                Case 116
                    adres_yap(j + 17, BlokNo) : j = j + 20
                Case 117
                    adres_yap(j + 7, BlokNo) : j = j + 10
                Case 118
                    adres_yap(j + 7, BlokNo) : j = j + 10
                Case 119
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 120
                    adres_yap(j + 14, BlokNo) : j = j + 17
                Case 121
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 122
                    adres_yap(j + 14, BlokNo) : j = j + 17
                ' These are the longest fixed records. Type 136 spans 81 bytes, yet each still
                ' holds its single field just before the final byte.
                Case 123
                    adres_yap(j + 55, BlokNo) : j = j + 58
                Case 124
                    adres_yap(j + 61, BlokNo) : j = j + 64
                Case 125
                    adres_yap(j + 42, BlokNo) : j = j + 45
                Case 126
                    adres_yap(j + 35, BlokNo) : j = j + 38
                Case 127
                    adres_yap(j + 51, BlokNo) : j = j + 54
                Case 128
                    adres_yap(j + 53, BlokNo) : j = j + 56
                Case 129
                    adres_yap(j + 27, BlokNo) : j = j + 30
                Case 130
                    adres_yap(j + 35, BlokNo) : j = j + 38
                Case 131
                    adres_yap(j + 21, BlokNo) : j = j + 24
                Case 132
                    adres_yap(j + 45, BlokNo) : j = j + 48
                Case 133
                    adres_yap(j + 41, BlokNo) : j = j + 44
                Case 134
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 135
                    adres_yap(j + 12, BlokNo) : j = j + 15
                Case 136
                    adres_yap(j + 77, BlokNo) : j = j + 80
                Case 137
                    adres_yap(j + 76, BlokNo) : j = j + 79
                Case 138
                    adres_yap(j + 38, BlokNo) : j = j + 41
                Case 139
                    adres_yap(j + 14, BlokNo) : j = j + 17
                Case 140
                    adres_yap(j + 24, BlokNo) : j = j + 27
                Case 141
                    adres_yap(j + 24, BlokNo) : j = j + 27
                Case 142
                    adres_yap(j + 24, BlokNo) : j = j + 27
                Case 143
                    adres_yap(j + 27, BlokNo) : j = j + 30
                Case 144
                    adres_yap(j + 20, BlokNo) : j = j + 23
                Case 145
                    adres_yap(j + 18, BlokNo) : j = j + 21
                Case 146
                    adres_yap(j + 24, BlokNo) : j = j + 27
                Case 147
                    adres_yap(j + 14, BlokNo) : j = j + 17
                Case 148
                    adres_yap(j + 19, BlokNo) : j = j + 22
                Case 149
                    adres_yap(j + 10, BlokNo) : j = j + 13
                Case 150
                    adres_yap(j + 18, BlokNo) : j = j + 21
                Case 151
                    adres_yap(j + 28, BlokNo) : j = j + 31
                Case 152
                    adres_yap(j + 28, BlokNo) : j = j + 31
                Case 153
                    adres_yap(j + 13, BlokNo) : j = j + 16
                Case 154
                    adres_yap(j + 13, BlokNo) : j = j + 16
            End Select
            ' This shared step moves past the last byte of the record just handled. It also makes
            ' every unhandled type a one-byte record.
            j = j + 1
        Loop
    End Sub
    ''' <summary>
    ''' Rebases one 3-byte big-endian field starting at adr in block BlokNo by subtracting
    ''' last_epr_adr, which must already hold the base for this block. The field is rewritten in
    ''' place and the bytes around it are not touched.
    ''' </summary>
    Public Sub adres_yap(ByVal adr As Int32, ByVal BlokNo As Int32)
        ' Four bytes let BitConverter read a UInt32. Index 3 stays 0 as the high byte, which
        ' limits the value read to 0 through 16777215.
        Dim mybyte(3) As Byte
        Dim uint_val As UInt32
        Dim int_val As Int32
        ' The byte at adr is the most significant, so the field is copied reversed into
        ' BitConverter's little-endian layout; bytes 01 02 03 give 0x010203.
        mybyte(2) = Up_Blok_Epr_Data(BlokNo, adr)
        mybyte(1) = Up_Blok_Epr_Data(BlokNo, adr + 1)
        mybyte(0) = Up_Blok_Epr_Data(BlokNo, adr + 2)
        uint_val = (BitConverter.ToUInt32(mybyte, 0))
        ' The value is at most 16777215, so the conversion to Int32 cannot overflow.
        int_val = CInt(uint_val)
        ' Example: field 0x010203 with a base of 0x010000 gives 0x000203, written back as 00 02
        ' 03. If the base is larger the result is negative; 0x000100 minus 0x000200 stores FF FF
        ' 00.
        int_val = int_val - last_epr_adr
        ' GetBytes returns a new little-endian array. Index 3 is never written back, so every
        ' result wraps to 24 bits.
        mybyte = BitConverter.GetBytes(int_val)
        ' The bytes are written back in reverse to restore big-endian order in the same three
        ' bytes that were read.
        Up_Blok_Epr_Data(BlokNo, adr) = mybyte(2)
        Up_Blok_Epr_Data(BlokNo, adr + 1) = mybyte(1)
        Up_Blok_Epr_Data(BlokNo, adr + 2) = mybyte(0)
    End Sub
End Class
