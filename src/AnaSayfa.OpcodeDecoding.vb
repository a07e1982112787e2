' Turns program bytes held in Blok_Epr_Data back into instruction names and branch targets, and
' walks the rows of Blok_Derle_Grid. Tip_yap maps one opcode byte to its mnemonic. olumlu_adr_bul
' uses that mnemonic to decide how far the instruction runs, then reads a 24-bit address from near
' its end. rever_power_flow scans the grid downward from row_ and may move row_. Both EPROM
' readers rely on block_cnt to select the block, and the grid scan relies on row_ and col_ being
' set before the call.
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the scan stops without finding a qualifying row, and returns False after
    ''' moving row_ to the first qualifying row. A row qualifies only if it is reached through an
    ''' unbroken run of marked rows and its cell at col_ holds something other than a vertical line.
    ''' </summary>
    Function rever_power_flow()
        Dim reverse As Boolean
        Dim pp() As String
        ' Scanning starts on the row below row_. If row_ is already the last row, the loop body
        ' never runs and the result is True.
        For k = row_ + 1 To Blok_Derle_Grid.RowCount - 1
            reverse = False
            ' Only the first 16 cells are checked. The reverse flag is reset for each row, so
            ' every row must earn its own mark.
            For i = 0 To 15
                If Blok_Derle_Grid.Rows(k).Cells(i).Value <> "" Then
                    pp = Split(Blok_Derle_Grid.Rows(k).Cells(i).Value, ";")
                    ' Precondition: each non-empty cell holds at least 22 semicolon-separated
                    ' fields. Field 21 is a string compared with the numbers 1 and 3 through
                    ' implicit conversion. A cell "a;...;3" with 3 in field 21 marks the row.
                    If pp(21) = 1 Or pp(21) = 3 Then
                        reverse = True
                        Exit For
                    End If
                End If
            Next
            ' The first row with no marked cell ends the scan, so marks must be contiguous from
            ' row_ + 1 downward.
            If reverse = False Then Exit For
            ' An empty cell at col_, or a "Vertical Line" entry, lets the scan carry on to the
            ' next row.
            If Blok_Derle_Grid.Rows(k).Cells(col_).Value <> "" Then
                pp = Split(Blok_Derle_Grid.Rows(k).Cells(col_).Value, ";")
                If pp(0) <> "Vertical Line" Then
                    ' row_ changes only on this path. A True result leaves it untouched.
                    row_ = k
                    Return False
                End If
            End If
        Next
        ' True is also returned when the grid runs out while every scanned row was marked.
        Return True
    End Function
    ''' <summary>
    ''' Returns the address that the instruction at adres refers to. Flow-control opcodes instead
    ''' return the address just past themselves, which shows their fixed lengths: END is 1 byte,
    ''' JUMP and RET NT are 5 bytes, and RET BL is 2 bytes.
    ''' </summary>
    Function olumlu_adr_bul(ByVal adres As UInt32)
        Dim komut As String
        Dim j As Integer
        Dim output(3) As Byte
        ' The opcode byte is read from the block selected by block_cnt, so block_cnt must be set
        ' before the call.
        komut = Tip_yap(Blok_Epr_Data(block_cnt, adres))

        ' These four cases return without reading any operand bytes.
        Select Case komut
            Case "END"
                Return adres + 1
            Case "JUMP"
                Return adres + 5
            Case "RET NT"
                Return adres + 5
            Case "RET BL"
                Return adres + 2

        End Select

        ' j points one past the end of the instruction. The address sits in the last 4 bytes for
        ' In_Out instructions and 8 bytes from the end otherwise. In both cases the low byte comes
        ' 2 bytes before the stated offset ends.
        If In_Out(komut) Then
            j = EprSize(komut) + adres
            ' A Call FB is longer by a header whose size is read from the EPROM at the same
            ' address. Leaving it out would make j point inside the instruction.
            If komut = "Call FB" Then j += GetFbHeaderSizeFromEprom(adres)
            ' The bytes are stored most significant first, so they are placed into output in
            ' reverse order.
            output(2) = Blok_Epr_Data(block_cnt, j - 4)
            output(1) = Blok_Epr_Data(block_cnt, j - 3)
            output(0) = Blok_Epr_Data(block_cnt, j - 2)
        Else
            j = EprSize(komut) + adres
            If komut = "Call FB" Then j += GetFbHeaderSizeFromEprom(adres)
            ' This path matches the In_Out layout, but everything sits 4 bytes further back from
            ' the end of the instruction.
            output(2) = Blok_Epr_Data(block_cnt, j - 8)
            output(1) = Blok_Epr_Data(block_cnt, j - 7)
            output(0) = Blok_Epr_Data(block_cnt, j - 6)
        End If
        ' output(3) is never set and stays 0, so results cannot exceed 0xFFFFFF. For example,
        ' bytes 00 01 20 in storage order give output {0x20, 0x01, 0x00, 0} and the value 288.
        olumlu_adr_bul = BitConverter.ToUInt32(output, 0)

    End Function
    ''' <summary>
    ''' Maps an opcode byte to the mnemonic used by olumlu_adr_bul and its callers. The result has
    ''' no declared type, so it comes back as an Object holding a String.
    ''' </summary>
    Function Tip_yap(ByVal tip_kod As Byte)
        Select Case tip_kod
            ' Codes 0 to 154 are numbered without gaps. Codes 155 to 252 fall through to Case
            ' Else.
            Case 0
                Return "END"
            Case 1
                Return "NO"
            Case 2
                Return "NC"
            Case 3
                Return "Q"
            Case 4
                Return "S"
            Case 5
                Return "R"
            Case 6
                Return "P_TRIG"
            Case 7
                Return "N_TRIG"
                ' 8 bitlik tamsayı kısmı
            Case 8
                Return "==UI"
            Case 9
                Return "<>UI"
            Case 10
                Return ">=UI"
            Case 11
                Return "<=UI"
            Case 12
                Return ">UI"
            Case 13
                Return "<UI"
                '16 bitlik tamsayı kısmı
            Case 14
                Return "==SI"
            Case 15
                Return "<>SI"
            Case 16
                Return ">=SI"
            Case 17
                Return "<=SI"
            Case 18
                Return ">SI"
            Case 19
                Return "<SI"
                '32 bitlik reel kısmı
            Case 20
                Return "==F"
            Case 21
                Return "<>F"
            Case 22
                Return ">=F"
            Case 23
                Return "<=F"
            Case 24
                Return ">F"
            Case 25
                Return "<F"
            ' Codes 26 and 27 are conversions between the 16-bit signed and real types, grouped
            ' after the real comparisons.
            Case 26
                Return "SI_F"
            Case 27
                Return "F_SI"
            Case 28
                Return "NOT"
            Case 29
                Return "PWM"
            Case 30
                Return "ADD_UI"
            Case 31
                Return "SUB_UI"
            Case 32
                Return "MUL_UI"
            Case 33
                Return "DIV_UI"
            Case 34
                Return "INC_UI"
            Case 35
                Return "DEC_UI"
            Case 36
                Return "ADD_SI"
            Case 37
                Return "SUB_SI"
            Case 38
                Return "MUL_SI"
            Case 39
                Return "DIV_SI"
            Case 40
                Return "INC_SI"
            Case 41
                Return "DEC_SI"
            Case 42
                Return "ADD_F"
            Case 43
                Return "SUB_F"
            Case 44
                Return "MUL_F"
            Case 45
                Return "DIV_F"
            Case 46
                Return "MOV_B"
            Case 47
                Return "MOV_W"
            Case 48
                Return "MOV_D"
            Case 49
                Return "CTU"
            Case 50
                Return "CTD"
            Case 51
                Return "CTUD"
            Case 52
                Return "TON"
            Case 53
                Return "TOF"
            Case 54
                Return "Call PB"
            Case 55
                Return "Call FB"
            Case 56
                Return "INV_B"
            Case 57
                Return "INV_W"
            Case 58
                Return "INV_D"
            Case 59
                Return "AND_B"
            Case 60
                Return "AND_W"
            Case 61
                Return "AND_D"
            Case 62
                Return "OR_B"
            Case 63
                Return "OR_W"
            Case 64
                Return "OR_D"
            Case 65
                Return "XOR_B"
            Case 66
                Return "XOR_W"
            Case 67
                Return "XOR_D"
            Case 68
                Return "SHR_B"
            Case 69
                Return "SHR_W"
            Case 70
                Return "SHR_D"
            Case 71
                Return "SHL_B"
            Case 72
                Return "SHL_W"
            Case 73
                Return "SHL_D"
            Case 74
                Return "ROR_B"
            Case 75
                Return "ROR_W"
            Case 76
                Return "ROR_D"
            Case 77
                Return "ROL_B"
            Case 78
                Return "ROL_W"
            Case 79
                Return "ROL_D"
            Case 80
                Return "NEG_IB"
            Case 81
                Return "NEG_IW"
            Case 82
                Return "NEG_ID"
            Case 83
                Return "NEG_F"
            Case 84
                Return "ABS_IB"
            Case 85
                Return "ABS_IW"
            Case 86
                Return "ABS_ID"
            Case 87
                Return "ABS_F"
            Case 88
                Return "SQRT"
            Case 89
                Return "SIN"
            Case 90
                Return "ASIN"
            Case 91
                Return "TAN"
            Case 92
                Return "ATAN"
            Case 93
                Return "COS"
            Case 94
                Return "ACOS"
            Case 95
                Return "LN"
            Case 96
                Return "EXP"
            Case 97
                Return "LOG_10"
            Case 98
                Return "EXPT"
            Case 99
                Return "MOD_UI"
            Case 100
                Return "MOD_SI"
            Case 101
                Return "SCALE"
            Case 102
                Return "PID"
            Case 103
                Return "RCV"
            Case 104
                Return "SEND"
            Case 105
                Return "UI_F"
            Case 106
                Return "F_UI"
            Case 107
                Return "SR"
            Case 108
                Return "RS"
            Case 109
                Return "P"
            Case 110
                Return "N"
            Case 111
                Return "SET_BF"
            Case 112
                Return "RST_BF"
            Case 113
                Return "TP"
            Case 114
                Return "LIM_UI"
            Case 115
                Return "LIM_SI"
            Case 116
                Return "LIM_F"
            Case 117
                Return "BCD_UI"
            Case 118
                Return "UI_BCD"
            Case 119
                Return "MOV_BLK"
            Case 120
                Return "FILL_BLK"
            Case 121
                Return "FIELD_R"
            Case 122
                Return "FIELD_W"

            Case 123
                Return "TSERVER"
            Case 124
                Return "TCLIENT"
            Case 125
                Return "TSEND"
            Case 126
                Return "TRCV"
            Case 127
                Return "USERVER"
            Case 128
                Return "UCLIENT"
            Case 129
                Return "USEND"
            Case 130
                Return "URCV"
            Case 131
                Return "SPI"
            Case 132
                Return "MASTER"
            Case 133
                Return "SLAVE"
            Case 134
                Return "STR_VAL"
            Case 135
                Return "VAL_STR"
            Case 136
                Return "PID_STEP"
            Case 137
                Return "MC_INIT"
            Case 138
                Return "MC_HOME"
            Case 139
                Return "MC_HALT"
            Case 140
                Return "MC_MV_ABS"
            Case 141
                Return "MC_MV_REL"
            Case 142
                Return "MC_MV_VEL"
            Case 143
                Return "MC_JOG"
            Case 144
                Return "MC_WRITE"
            Case 145
                Return "MC_READ"
            Case 146
                Return "CREATE_F"
            Case 147
                Return "DELETE_F"
            Case 148
                Return "OPEN_F"
            Case 149
                Return "CLOSE_F"
            Case 150
                Return "APPEND_F"
            Case 151
                Return "READ_F"
            Case 152
                Return "REPLACE_F"

            Case 153
                Return "NumOfLine"
            Case 154
                Return "FILE_SIZE"

            ' Flow-control opcodes sit at the top of the byte range, apart from the contiguous
            ' instruction codes. olumlu_adr_bul gives these codes their own fixed-length handling.
            Case 253
                Return "JUMP"
            Case 254
                Return "RET NT"
            Case 255
                Return "RET BL"
            ' An unknown code returns an empty string rather than raising an error, so callers
            ' must handle "" themselves.
            Case Else
                Return ""
        End Select
    End Function
End Class
