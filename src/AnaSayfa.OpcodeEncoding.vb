' Translates the mnemonic of one PLC instruction into a numeric opcode and writes it into the
' program image of the current block. TipKode reads the mnemonic from the first element of an
' already split instruction. It claims the next address by advancing the shared counter epr_adr,
' then stores the code in Blok_Epr_Data at row block_cnt and that address. The caller must set
' block_cnt and epr_adr first. After each call epr_adr points one past the slot just written, so
' repeated calls place opcodes back to back. PWM and PID also check their second element against
' PLC_FUNC_SIZE and report a rejected index by returning False.
Imports System.IO.Ports
Imports System.Threading.Thread
Imports System.DateTime
Imports ArtakUsb
Imports RtuSlave
Imports RtuServer
Imports System.Management
Imports System.Runtime
Imports System.Xml.Serialization
Imports System.Security.Cryptography
Imports dbAutoTrack
Imports dbAutoTrack.PdfWriter
Imports dbAutoTrack.Colors
Imports dbAutoTrack.PdfContent.Texts
Imports dbAutoTrack.PdfContent.Shapes
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

#Region "Blok Instruction"

    ''' <summary>
    ''' The function has no As clause, so it returns Object and callers get a boxed True or False.
    ''' The opcode goes in the slot just claimed. For example, with block_cnt = 2 and epr_adr = 0,
    ''' the instruction {"NO", ...} raises epr_adr to 1 and stores 1 in Blok_Epr_Data(2, 0). Only
    ''' the first element is read, apart from the PWM and PID checks. This function writes no
    ''' operands.
    ''' </summary>
    Function TipKode(ByVal Instruction() As String)
        ' The increment comes before the Select, so it happens on every call. That includes a
        ' mnemonic that matches no Case and a PWM or PID that is rejected. In those cases the
        ' claimed slot keeps its earlier contents.
        epr_adr += 1
        ' Each Case is an exact match on the whole string, with no trimming. Mnemonics such as
        ' "Call PB", "RET NT" and "RET BL" include a space, so the caller's split must keep them
        ' in one element.
        Select Case Instruction(0)
            Case ("END")
                ' END gets opcode 0.
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 0
            Case ("NO")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 1
            Case ("NC")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 2
            Case ("Q")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 3
            Case ("S")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 4
            Case ("R")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 5
            Case ("P_TRIG")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 6
            Case ("N_TRIG")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 7
            ' The comparisons come in three families of six: unsigned integer (8 to 13), signed
            ' integer (14 to 19) and float (20 to 25). Each family uses the same order: ==, <>,
            ' >=, <=, >, <. The code for an operator is its family base plus a fixed offset. For
            ' example, >= is base + 2, so >=SI is 14 + 2 = 16.
            Case ("==UI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 8
            Case ("<>UI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 9
            Case (">=UI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 10
            Case ("<=UI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 11
            Case (">UI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 12
            Case ("<UI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 13
            Case ("==SI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 14
            Case ("<>SI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 15
            Case (">=SI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 16
            Case ("<=SI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 17
            Case (">SI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 18
            Case ("<SI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 19
            Case ("==F")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 20
            Case ("<>F")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 21
            Case (">=F")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 22
            Case ("<=F")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 23
            Case (">F")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 24
            Case ("<F")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 25
            ' Conversion between signed integer and float uses 26 for SI to F and 27 for F to SI.
            ' The unsigned conversions are placed elsewhere, at 105 and 106.
            Case ("SI_F")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 26
            Case ("F_SI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 27
            Case ("NOT")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 28
            Case ("PWM")
                ' PWM must carry a second element, or indexing Instruction(1) throws.
                ' Instruction(1) is a String. If PLC_FUNC_SIZE is numeric, Visual Basic converts
                ' the string to a number for this comparison, and a non-numeric operand raises a
                ' conversion error instead of returning False. An index equal to PLC_FUNC_SIZE or
                ' larger is rejected. For example, if PLC_FUNC_SIZE is 8, operand "8" fails and
                ' "7" passes.
                If (Instruction(1) >= PLC_FUNC_SIZE) Then
                    ' This returns before the opcode is written. epr_adr has already been advanced
                    ' by one, so the caller must handle that claimed slot when it gets False.
                    Return False
                End If
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 29
            ' Unsigned arithmetic uses six codes in the order ADD, SUB, MUL, DIV, INC, DEC (30 to
            ' 35). Signed arithmetic repeats that order at 36 to 41. Float has only ADD to DIV (42
            ' to 45), with no INC or DEC.
            Case ("ADD_UI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 30
            Case ("SUB_UI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 31
            Case ("MUL_UI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 32
            Case ("DIV_UI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 33
            Case ("INC_UI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 34
            Case ("DEC_UI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 35
            Case ("ADD_SI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 36
            Case ("SUB_SI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 37
            Case ("MUL_SI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 38
            Case ("DIV_SI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 39
            Case ("INC_SI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 40
            Case ("DEC_SI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 41
            Case ("ADD_F")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 42
            Case ("SUB_F")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 43
            Case ("MUL_F")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 44
            Case ("DIV_F")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 45
            ' The moves come in byte, word and double-word widths as 46, 47 and 48. The B/W/D
            ' suffix keeps this same order in every later bitwise group.
            Case ("MOV_B")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 46
            Case ("MOV_W")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 47
            Case ("MOV_D")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 48
            ' Counters use 49 to 51 and timers 52 to 53. The pulse timer TP is numbered
            ' separately, at 113.
            Case ("CTU")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 49
            Case ("CTD")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 50
            Case ("CTUD")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 51
            Case ("TON")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 52
            Case ("TOF")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 53
            ' The two call forms, 54 and 55, are matched on their full text, including the space.
            Case ("Call PB")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 54
            Case ("Call FB")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 55
            ' The bitwise operations INV, AND, OR, XOR, SHR, SHL, ROR and ROL each take three
            ' consecutive codes in B, W, D order, from 56 to 79. For example, XOR starts at 65, so
            ' XOR_D is 65 + 2 = 67.
            Case ("INV_B")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 56
            Case ("INV_W")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 57
            Case ("INV_D")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 58
            Case ("AND_B")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 59
            Case ("AND_W")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 60
            Case ("AND_D")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 61
            Case ("OR_B")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 62
            Case ("OR_W")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 63
            Case ("OR_D")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 64
            Case ("XOR_B")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 65
            Case ("XOR_W")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 66
            Case ("XOR_D")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 67
            Case ("SHR_B")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 68
            Case ("SHR_W")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 69
            Case ("SHR_D")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 70
            Case ("SHL_B")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 71
            Case ("SHL_W")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 72
            Case ("SHL_D")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 73
            Case ("ROR_B")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 74
            Case ("ROR_W")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 75
            Case ("ROR_D")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 76
            Case ("ROL_B")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 77
            Case ("ROL_W")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 78
            Case ("ROL_D")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 79
            ' NEG and ABS each cover byte, word and double-word signed integers plus float, in
            ' that order: NEG is 80 to 83 and ABS is 84 to 87.
            Case ("NEG_IB")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 80
            Case ("NEG_IW")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 81
            Case ("NEG_ID")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 82
            Case ("NEG_F")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 83
            Case ("ABS_IB")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 84
            Case ("ABS_IW")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 85
            Case ("ABS_ID")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 86
            Case ("ABS_F")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 87
            ' The math functions SQRT through EXPT take 88 to 98, each with a single code and no
            ' type suffix.
            Case ("SQRT")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 88
            Case ("SIN")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 89
            Case ("ASIN")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 90
            Case ("TAN")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 91
            Case ("ATAN")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 92
            Case ("COS")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 93
            Case ("ACOS")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 94
            Case ("LN")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 95
            Case ("EXP")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 96
            Case ("LOG_10")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 97
            Case ("EXPT")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 98
            ' Modulo exists only for unsigned (99) and signed (100) integers, not for float.
            Case ("MOD_UI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 99
            Case ("MOD_SI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 100
            Case ("SCALE")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 101
            Case ("PID")
                ' PID has the same guard as PWM, against the same PLC_FUNC_SIZE limit, and the
                ' same rules apply. It needs a second element and a numeric index below the limit.
                ' On rejection the claimed slot is left unwritten and the result is False.
                If (Instruction(1) >= PLC_FUNC_SIZE) Then
                    Return False
                End If
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 102
            Case ("RCV")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 103
            Case ("SEND")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 104
            ' Unsigned-to-float (105) and float-to-unsigned (106) complete the conversions begun
            ' at 26 and 27.
            Case ("UI_F")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 105
            Case ("F_UI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 106
            ' The control-flow codes sit at the top of the range, 253 to 255, away from the
            ' sequential codes. The sequential codes stop at 154, so the two groups do not
            ' overlap.
            Case ("JUMP")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 253
            ' RET NT and RET BL differ only in their suffix. Each is matched as one spaced string
            ' and given its own code, 254 and 255.
            Case ("RET NT")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 254
            Case ("RET BL")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 255
            ' After the control-flow cases, numbering resumes at 107, directly after UI/F
            ' conversion's 106. Source order therefore does not follow numeric order here. When
            ' adding a mnemonic, check the largest sequential code in use rather than the value
            ' just above.
            Case ("SR")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 107
            Case ("RS")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 108
            Case ("P")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 109
            Case ("N")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 110
            Case ("SET_BF")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 111
            Case ("RST_BF")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 112
            ' TP gets 113, next to the flip-flop and edge codes, not with TON and TOF at 52 and
            ' 53.
            Case ("TP")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 113
            ' The limit operations follow the UI, SI, F type order used elsewhere, taking 114 to
            ' 116.
            Case ("LIM_UI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 114
            Case ("LIM_SI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 115
            Case ("LIM_F")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 116
            Case ("BCD_UI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 117
            Case ("UI_BCD")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 118
            Case ("MOV_BLK")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 119
            Case ("FILL_BLK")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 120
            Case ("FIELD_R")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 121
            Case ("FIELD_W")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 122
            ' The network codes 123 to 130 come in four pairs: TSERVER and TCLIENT, TSEND and
            ' TRCV, then the U-prefixed versions in the same order. Each U-prefixed code is its
            ' T-prefixed partner plus 4. For example, TSEND is 125, so USEND is 129.
            Case ("TSERVER")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 123
            Case ("TCLIENT")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 124
            Case ("TSEND")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 125
            Case ("TRCV")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 126
            Case ("USERVER")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 127
            Case ("UCLIENT")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 128
            Case ("USEND")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 129
            Case ("URCV")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 130
            Case ("SPI")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 131
            Case ("MASTER")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 132
            Case ("SLAVE")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 133
            Case ("STR_VAL")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 134
            Case ("VAL_STR")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 135
            Case ("PID_STEP")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 136
            ' The MC_ family takes 137 to 145 in one consecutive run.
            Case ("MC_INIT")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 137
            Case ("MC_HOME")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 138
            Case ("MC_HALT")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 139
            Case ("MC_MV_ABS")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 140
            Case ("MC_MV_REL")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 141
            Case ("MC_MV_VEL")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 142
            Case ("MC_JOG")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 143
            Case ("MC_WRITE")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 144
            Case ("MC_READ")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 145
            ' The file operations take 146 to 154, with NumOfLine and FILE_SIZE placed last in the
            ' run.
            Case ("CREATE_F")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 146
            Case ("DELETE_F")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 147
            Case ("OPEN_F")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 148
            Case ("CLOSE_F")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 149
            Case ("APPEND_F")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 150
            Case ("READ_F")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 151
            Case ("REPLACE_F")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 152
            ' NumOfLine is the one mnemonic in mixed case. Because matching is exact, the caller
            ' must supply exactly this capitalization.
            Case ("NumOfLine")
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 153
            Case ("FILE_SIZE")
                ' FILE_SIZE at 154 is the highest sequential code. Codes 155 to 252 are unused,
                ' and every code used here fits within 0 to 255.
                Blok_Epr_Data(block_cnt, epr_adr - 1) = 154
        End Select

        ' True is returned whenever neither guard rejected the instruction. This includes a
        ' mnemonic that matched no Case, which leaves the claimed slot unwritten.
        Return True
    End Function

#End Region

End Class
