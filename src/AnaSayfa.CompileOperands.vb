' Encodes the operand tokens of one instruction into the byte table Blok_Epr_Data for block
' block_cnt, after the caller has written the instruction's opcode. AdrÇöz reads that opcode back
' from the slot just before epr_adr and, per opcode, passes each operand token to AdrYap with
' either 0 or an opcode-number code as its second argument. Many opcodes first store their first
' token directly in the next slot and advance epr_adr themselves before any AdrYap call. The FB
' opcode also looks up the called block's parameter list in TreeView1 to get each parameter's type
' letter, and lays its arguments out in five-slot groups. block_cnt selects the row and epr_adr is
' the shared write cursor, moved both here and, as the FB padding check relies on, by AdrYap.
Imports System.Drawing.Imaging

Imports System.Drawing.Drawing2D
Imports System.Management
Imports System.Net.Mail
Imports System.Drawing.Printing
Imports System.Security.Cryptography
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports Microsoft.Office.Interop

Partial Public Class AnaSayfa
    Inherits Form

    ''' <summary>
    ''' str_sp holds the tokens of one source instruction, with index 0 taken as the mnemonic and
    ''' never read here. Operands start at index 1, and each case reads a fixed set of indexes. The
    ''' array must be long enough for the highest index its case reads, or indexing throws. Examples
    ''' are 14 for JOG, 15 for PWM and 19 for EZCOUNT and TPULS. The order of AdrYap calls, not the
    ''' token order, fixes the order of operands in the table.
    ''' </summary>
    Sub AdrÇöz(ByVal str_sp() As String)
        ' Counts the parameter children found for the called FB. Only the FB case uses it, and it
        ' is reset there before counting.
        Dim Fb_Cnt As Byte = 0
        ' Holds the slot where a literal FB argument starts, captured before AdrYap runs so that
        ' slot can be overwritten afterwards.
        Dim epradr As UInt32
        ' Holds the value returned by AdrYap for a literal FB argument, moved into the upper four
        ' bits so a type code can fill the lower four.
        Dim yksagr4 As Byte
        ' Holds the cursor just after the zero marker of an address FB argument, so the distance
        ' AdrYap moved it can be measured.
        Dim adres_sol As UInt32
        ' The selector is the value just before the cursor, so epr_adr must point one past the
        ' opcode when this is called. Opcode 28, and any value above 154, matches no case, and
        ' then no operand is encoded.
        Select Case Blok_Epr_Data(block_cnt, epr_adr - 1)
            ' Opcodes 0 to 7 take a single operand, encoded with code 0.
            Case 0 'ST
                AdrYap(str_sp(1), 0)
            Case 1 'STN
                AdrYap(str_sp(1), 0)
            Case 2 'PT
                AdrYap(str_sp(1), 0)
            Case 3 'PTN
                AdrYap(str_sp(1), 0)
            Case 4 '("SET")
                AdrYap(str_sp(1), 0)
            Case 5 '("SETN")
                AdrYap(str_sp(1), 0)
            Case 6 '("RST")
                AdrYap(str_sp(1), 0)
            Case 7 '("RSTN")
                AdrYap(str_sp(1), 0)
            ' Opcodes 8 to 25 share one layout: the first operand uses code 0 and the second uses
            ' the opcode itself. AdrYap can therefore treat the second operand according to the
            ' instruction.
            Case 8 '("L 1")
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 8)
            Case 9 '("LN 1")
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 9)
            Case 10  '("= 1")
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 10)
            Case 11 '("=N 1")
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 11)
            Case 12 '("SI 1"
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 12)
            Case 13 '"("SIN 1"
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 13)
            Case 14 '("RI 1")
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 14)
            Case 15 '("RIN 1")
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 15)
            Case 16 '("P 1")
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 16)
            Case 17 '("PN 1")
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 17)
            Case 18 '("N 1")
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 18)
            Case 19 'NOT")
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 19)
            Case 20 'P_DOWN
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 20)
            Case 21 'N_DOWN
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 21)
            Case 22 '("L 1")
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 22)
            Case 23 '("LN 1")
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 23)
            Case 24 '("= 1")
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 24)
            Case 25 '("=N 1")
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 25)
            ' Opcodes 26 and 27 encode both operands with code 0.
            Case 26 'Fb_CNT
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
            Case 27 'BloskAY EPRAD
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
            ' The first token is written as-is into the next slot, converted to the table's
            ' element type, and the cursor is moved past it. The two following operands are
            ' encoded with code 29 and the last with 0.
            Case 29 '("Fb CNT P1 ..")
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 29)
                AdrYap(str_sp(3), 29)
                AdrYap(str_sp(4), 0)
            ' Opcodes 30 to 45 come in pairs. The even "FB nodan" form tags only the second of
            ' three operands. The odd "OPRND" form tags both the first and second. The third
            ' operand always uses code 0.
            Case 30 'STN FB nodan
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 30)
                AdrYap(str_sp(3), 0)
            Case 31 'STN OPRND
                AdrYap(str_sp(1), 31)
                AdrYap(str_sp(2), 31)
                AdrYap(str_sp(3), 0)
            Case 32 'PT FB nodan  
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 32)
                AdrYap(str_sp(3), 0)
            Case 33 'PT OPRND
                AdrYap(str_sp(1), 33)
                AdrYap(str_sp(2), 33)
                AdrYap(str_sp(3), 0)
            ' STW and PTW tag their first operand with the opcode and encode the second with 0.
            Case 34 'STW
                AdrYap(str_sp(1), 34)
                AdrYap(str_sp(2), 0)
            Case 35 'PTW
                AdrYap(str_sp(1), 35)
                AdrYap(str_sp(2), 0)
            Case 36 'ST FB nodan
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 36)
                AdrYap(str_sp(3), 0)
            Case 37 'STD OPRND
                AdrYap(str_sp(1), 37)
                AdrYap(str_sp(2), 37)
                AdrYap(str_sp(3), 0)
            Case 38 'STR FB nodan
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 38)
                AdrYap(str_sp(3), 0)
            Case 39 'STR OPRND
                AdrYap(str_sp(1), 39)
                AdrYap(str_sp(2), 39)
                AdrYap(str_sp(3), 0)
            ' Opcodes 40 and 41 follow the same two-operand layout as 34 and 35, with the first
            ' operand tagged.
            Case 40 'STD
                AdrYap(str_sp(1), 40)
                AdrYap(str_sp(2), 0)
            Case 41 'STR
                AdrYap(str_sp(1), 41)
                AdrYap(str_sp(2), 0)
            Case 42 'PT FB nodan
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 42)
                AdrYap(str_sp(3), 0)
            Case 43 'PT OPRND
                AdrYap(str_sp(1), 43)
                AdrYap(str_sp(2), 43)
                AdrYap(str_sp(3), 0)

            Case 44 'PTR FB Nodan
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 44)
                AdrYap(str_sp(3), 0)
            Case 45 'PTR OPRND
                AdrYap(str_sp(1), 45)
                AdrYap(str_sp(2), 45)
                AdrYap(str_sp(3), 0)
            ' Opcodes 46 to 48 also tag only the first of two operands.
            Case 46 'PTD
                AdrYap(str_sp(1), 46)
                AdrYap(str_sp(2), 0)
            Case 47 'PTR
                AdrYap(str_sp(1), 47)
                AdrYap(str_sp(2), 0)
            Case 48 'PBR
                AdrYap(str_sp(1), 48)
                AdrYap(str_sp(2), 0)
            ' FOR and FORN store the first token raw, tag the second operand with the opcode, and
            ' encode the remaining two with 0.
            Case 49 'FOR
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 49)
                AdrYap(str_sp(3), 0)
                AdrYap(str_sp(4), 0)
            Case 50 'FORN
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 50)
                AdrYap(str_sp(3), 0)
                AdrYap(str_sp(4), 0)

            ' TON has one operand more than TOF and TP below: after the raw first token and the
            ' tagged second operand, three operands follow with code 0.
            Case 51 'TON 
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 51)
                AdrYap(str_sp(3), 0)
                AdrYap(str_sp(4), 0)
                AdrYap(str_sp(5), 0)

            ' TOF and TP store a raw first token followed by one tagged and one untagged operand.
            Case 52 'TOF 
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 52)
                AdrYap(str_sp(3), 0)

            Case 53 'TP
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 53)
                AdrYap(str_sp(3), 0)

            ' PN stores only its first token raw and calls AdrYap for nothing.
            Case 54 'PN
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
            ' FB stores the called block's number raw and then writes a length slot. Arguments
            ' follow as five-slot groups, each shaped by the type letter of the matching
            ' parameter.
            Case 55 'FB
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1

                ' Eight entries, indexes 0 to 7, holding the type letters of parameters in
                ' declaration order. Argument tokens 2 to 9 are matched to these by position.
                Dim Fb_Deg_Name(7) As String
                Fb_Cnt = 0
                Dim Ln As Integer
                Dim Lc As Integer
                Dim iz As String()
                ' Walks the children of the sixth child under the tree's first root node, looking
                ' for the entry of the called block.
                For Ln = 0 To TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1
                    ' The trailing space in the prefix keeps "FB 1" from matching an entry for "FB
                    ' 12".
                    If TreeView1.Nodes(0).Nodes(5).Nodes(Ln).Text.StartsWith("FB " & str_sp(1) & " ") Then
                        For Lc = 0 To TreeView1.Nodes(0).Nodes(5).Nodes(Ln).Nodes.Count - 1
                            ' A parameter node's text is cut at the first space and then at the
                            ' dot. For example, "IN1.W 0" gives "IN1.W" and then type letter "W".
                            ' Text without a dot leaves no second part to read.
                            iz = Split(TreeView1.Nodes(0).Nodes(5).Nodes(Ln).Nodes(Lc).Text, " ")
                            iz = Split(iz(0), ".")
                            Fb_Deg_Name(Lc) = iz(1)
                            Fb_Cnt += 1
                        Next
                    End If
                Next
                ' Five slots are counted per parameter. For example, three parameters give 15
                ' here. With at most eight names the value stays within 40.
                Blok_Epr_Data(block_cnt, epr_adr) = Fb_Cnt * 5
                epr_adr += 1
                ' Token index Ln maps to parameter Ln - 2, so token 2 pairs with the first
                ' parameter type.
                For Ln = 2 To 9
                    ' An empty token ends argument encoding and leaves the method at once. Fewer
                    ' arguments than parameters is therefore allowed, but the length slot above
                    ' still counts every parameter.
                    If str_sp(Ln) = "" Then Exit Sub
                    ' TRUE and FALSE are matched without regard to case, and anything IsNumeric
                    ' accepts also counts as a literal. Every other token is treated as an
                    ' address.
                    If str_sp(Ln).ToUpper = "TRUE" Or str_sp(Ln).ToUpper = "FALSE" Or IsNumeric(str_sp(Ln)) Then
                        ' The start slot is kept because AdrYap moves the cursor while encoding.
                        epradr = epr_adr
                        ' The value AdrYap returns is moved up four bits into a Byte. For example,
                        ' a return of 2 becomes 32.
                        yksagr4 = AdrYap(str_sp(Ln), 0) << 4
                        ' The first slot of the literal is overwritten with a type code (1 for X,
                        ' 2 for B, 3 for W, 4 for D) plus the shifted value. With a return of 2
                        ' and type W, the slot becomes 3 + 32 = 35. Any other letter, or no
                        ' parameter at that position, leaves the slot as AdrYap wrote it.
                        Select Case Fb_Deg_Name(Ln - 2)
                            Case "X"
                                Blok_Epr_Data(block_cnt, epradr) = 1 + yksagr4
                            Case "B"
                                Blok_Epr_Data(block_cnt, epradr) = 2 + yksagr4
                            Case "W"
                                Blok_Epr_Data(block_cnt, epradr) = 3 + yksagr4
                            Case "D"
                                Blok_Epr_Data(block_cnt, epradr) = 4 + yksagr4
                        End Select
                    Else
                        ' An address argument starts with a zero marker slot, which sets it apart
                        ' from a literal, whose first slot carries a nonzero type code.
                        Blok_Epr_Data(block_cnt, epr_adr) = 0
                        epr_adr += 1
                        ' Records the cursor after the marker so the slots used by AdrYap can be
                        ' counted.
                        adres_sol = epr_adr
                        AdrYap(str_sp(Ln), 0)
                        ' When AdrYap used exactly three slots, one more is skipped. The marker,
                        ' three slots and this pad then make five, matching the five per parameter
                        ' counted in the length slot.
                        If adres_sol + 3 = epr_adr Then epr_adr += 1
                    End If
                Next
            ' Opcodes 56 to 58 encode two operands with code 0.
            Case 56 'TMR
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
            Case 57
                AdrYap(str_sp(1), 0)
                ' Opcodes 59 to 79 share one three-operand layout: only the middle operand is
                ' tagged with the opcode, and the first and third use 0.
                AdrYap(str_sp(2), 0)
            Case 58 'UP 
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
            Case 59 'ADD
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 59)
                AdrYap(str_sp(3), 0)
            Case 60
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 60)
                AdrYap(str_sp(3), 0)
            Case 61
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 61)
                AdrYap(str_sp(3), 0)
            Case 62
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 62)
                AdrYap(str_sp(3), 0)
            Case 63
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 63)
                AdrYap(str_sp(3), 0)
            Case 64
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 64)
                AdrYap(str_sp(3), 0)
            Case 65
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 65)
                AdrYap(str_sp(3), 0)
            Case 66
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 66)
                AdrYap(str_sp(3), 0)
            Case 67
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 67)
                AdrYap(str_sp(3), 0)
            Case 68
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 68)
                AdrYap(str_sp(3), 0)
            Case 69
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 69)
                AdrYap(str_sp(3), 0)
            Case 70
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 70)
                AdrYap(str_sp(3), 0)
            Case 71
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 71)
                AdrYap(str_sp(3), 0)
            Case 72
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 72)
                AdrYap(str_sp(3), 0)
            Case 73
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 73)
                AdrYap(str_sp(3), 0)
            Case 74
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 74)
                AdrYap(str_sp(3), 0)
            Case 75
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 75)
                AdrYap(str_sp(3), 0)
            Case 76
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 76)
                AdrYap(str_sp(3), 0)
            Case 77
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 77)
                AdrYap(str_sp(3), 0)
            Case 78
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 78)
                AdrYap(str_sp(3), 0)
            Case 79
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 79)
                AdrYap(str_sp(3), 0)
            ' Opcodes 80 to 97 encode two operands, both with code 0, so AdrYap handles them
            ' without an instruction-specific code.
            Case 80
                AdrYap(str_sp(1), 0)

                AdrYap(str_sp(2), 0)
            Case 81 'ANDB
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
            Case 82 'ORB
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
            Case 83 'XORB
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
            Case 84 'ANDW
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
            Case 85 'ORW
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
            Case 86 'XORW
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
            Case 87 'ANDD
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
            Case 88 'ORD
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
            Case 89 'XORD
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
            Case 90 'INV
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
            Case 91 'NEGW
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
            Case 92 'NEGD
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
            Case 93 'SWAPB
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
            Case 94 'SWAPW
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
            Case 95 'SHLB
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
            Case 96 'SHLW
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
            Case 97 'SHLD
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
            ' PUSH, POP and PSTK tag their first two operands with the opcode and encode the third
            ' with 0.
            Case 98 'PUSH
                AdrYap(str_sp(1), 98)
                AdrYap(str_sp(2), 98)
                AdrYap(str_sp(3), 0)
            Case 99 'POP
                AdrYap(str_sp(1), 99)
                AdrYap(str_sp(2), 99)
                AdrYap(str_sp(3), 0)
            Case 100 'PSTK
                AdrYap(str_sp(1), 100)
                AdrYap(str_sp(2), 100)
                AdrYap(str_sp(3), 0)
            ' Operands are encoded in the order 1, 2, 3, 5, 6 and then 4. Token 4 is therefore
            ' written last, after the tagged tokens 5 and 6.
            Case 101 'INC
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 101)
                AdrYap(str_sp(3), 101)
                AdrYap(str_sp(5), 101)
                AdrYap(str_sp(6), 101)
                AdrYap(str_sp(4), 0)

            ' After the raw first token, operands are written in the order 2, 3, 4, 5, 7, 8, 6, 9,
            ' 10, 11. Tokens 6 and 9, both with code 0, are placed after the tagged ones, so
            ' reordering these calls changes the table layout.
            Case 102 'TABLE
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 102)
                AdrYap(str_sp(3), 0)
                AdrYap(str_sp(4), 102)
                AdrYap(str_sp(5), 102)
                AdrYap(str_sp(7), 102)
                AdrYap(str_sp(8), 102)
                AdrYap(str_sp(6), 0)
                AdrYap(str_sp(9), 0)
                AdrYap(str_sp(10), 102)
                AdrYap(str_sp(11), 102)
            ' LIFO and FIFO store a raw first token and tag only the third token. LIFO reads one
            ' operand more, up to index 7.
            Case 103 'LIFO CAR
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 0)
                AdrYap(str_sp(3), 103)
                AdrYap(str_sp(4), 0)
                AdrYap(str_sp(5), 0)
                AdrYap(str_sp(6), 0)
                AdrYap(str_sp(7), 0)
            Case 104 'FIFO CAR
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 0)
                AdrYap(str_sp(3), 104)
                AdrYap(str_sp(4), 0)
                AdrYap(str_sp(5), 0)
                AdrYap(str_sp(6), 0)
            ' Opcodes 105 to 110 encode all their operands with code 0. The RTC opcodes 107 and
            ' 108 take three, the rest take two.
            Case 105 'CALL HMI ENT
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
            Case 106 'CALL PID
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
            Case 107 '("DATE RTC") 107
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
                AdrYap(str_sp(3), 0)
            Case 108 '("CLOCK RTC") 108
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
                AdrYap(str_sp(3), 0)
            Case 109 'CALL IIC MEM
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
            Case 110 'CALL IIC RTC
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
            ' Opcodes 111 and 112 tag only their second operand.
            Case 111 'CALL IIC MTP
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 111)
            Case 112 'IIC NR
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 112)
            ' Opcode 113 stores a raw first token, then encodes one tagged and one untagged
            ' operand.
            Case 113 '("FB DN P1 ..")
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 113)
                AdrYap(str_sp(3), 0)
            ' Opcodes 114 to 116 tag the second and third of four operands, with the first and
            ' last using 0.
            Case 114
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 114)
                AdrYap(str_sp(3), 114)
                AdrYap(str_sp(4), 0)
            Case 115
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 115)
                AdrYap(str_sp(3), 115)
                AdrYap(str_sp(4), 0)
            Case 116
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 116)
                AdrYap(str_sp(3), 116)
                AdrYap(str_sp(4), 0)
            ' BTG and LDI encode two operands with code 0.
            Case 117 'BTG
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
            Case 118 'LDI
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
            ' CNTR tags its middle operand, SELM and DOTK tag their first two, and PRESET tags
            ' only its first.
            Case 119 'CNTR
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 119)
                AdrYap(str_sp(3), 0)
            Case 120 'SELM
                AdrYap(str_sp(1), 120)
                AdrYap(str_sp(2), 120)
                AdrYap(str_sp(3), 0)
            Case 121 'PRESET
                AdrYap(str_sp(1), 121)
                AdrYap(str_sp(2), 0)
                AdrYap(str_sp(3), 0)
            Case 122 'DOTK
                AdrYap(str_sp(1), 122)
                AdrYap(str_sp(2), 122)
                AdrYap(str_sp(3), 0)
            ' JOG reads tokens 1 to 14 and tags only tokens 2, 4 and 10.
            Case 123 'JOG
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 123)
                AdrYap(str_sp(3), 0)
                AdrYap(str_sp(4), 123)
                AdrYap(str_sp(5), 0)
                AdrYap(str_sp(6), 0)
                AdrYap(str_sp(7), 0)
                AdrYap(str_sp(8), 0)
                AdrYap(str_sp(9), 0)
                AdrYap(str_sp(10), 123)
                AdrYap(str_sp(11), 0)
                AdrYap(str_sp(12), 0)
                AdrYap(str_sp(13), 0)
                AdrYap(str_sp(14), 0)
            ' PWM reads up to token 15, tagging tokens 2, 3, 5, 7 and 14.
            Case 124 'PWM
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 124)
                AdrYap(str_sp(3), 124)
                AdrYap(str_sp(4), 0)
                AdrYap(str_sp(5), 124)
                AdrYap(str_sp(6), 0)

                AdrYap(str_sp(7), 124)
                AdrYap(str_sp(8), 0)
                AdrYap(str_sp(9), 0)
                AdrYap(str_sp(10), 0)
                AdrYap(str_sp(11), 0)
                AdrYap(str_sp(12), 0)
                AdrYap(str_sp(13), 0)
                AdrYap(str_sp(14), 124)
                AdrYap(str_sp(15), 0)
            ' FQOT reads ten operands and tags tokens 2, 3, 5 and 9.
            Case 125 'FQOT
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 125)
                AdrYap(str_sp(3), 125)
                AdrYap(str_sp(4), 0)
                AdrYap(str_sp(5), 125)
                AdrYap(str_sp(6), 0)
                AdrYap(str_sp(7), 0)
                AdrYap(str_sp(8), 0)
                AdrYap(str_sp(9), 125)
                AdrYap(str_sp(10), 0)
            ' PWM FQOT reads nine operands and tags only tokens 3 and 5.
            Case 126 'PWM FQOT

                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
                AdrYap(str_sp(3), 126)
                AdrYap(str_sp(4), 0)
                AdrYap(str_sp(5), 126)
                AdrYap(str_sp(6), 0)
                AdrYap(str_sp(7), 0)
                AdrYap(str_sp(8), 0)
                AdrYap(str_sp(9), 0)
            ' RXTX reads thirteen operands and tags tokens 2, 4 and 10.
            Case 127 'RXTX
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 127)
                AdrYap(str_sp(3), 0)
                AdrYap(str_sp(4), 127)
                AdrYap(str_sp(5), 0)
                AdrYap(str_sp(6), 0)
                AdrYap(str_sp(7), 0)
                AdrYap(str_sp(8), 0)
                AdrYap(str_sp(9), 0)
                AdrYap(str_sp(10), 127)

                AdrYap(str_sp(11), 0)
                AdrYap(str_sp(12), 0)
                AdrYap(str_sp(13), 0)
            ' COKANAL reads thirteen operands and tags tokens 2, 3, 5, 7 and 12.
            Case 128 'COKANAL
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 128)
                AdrYap(str_sp(3), 128)
                AdrYap(str_sp(4), 0)
                AdrYap(str_sp(5), 128)
                AdrYap(str_sp(6), 0)
                AdrYap(str_sp(7), 128)
                AdrYap(str_sp(8), 0)
                AdrYap(str_sp(9), 0)
                AdrYap(str_sp(10), 0)
                AdrYap(str_sp(11), 0)
                AdrYap(str_sp(12), 128)
                AdrYap(str_sp(13), 0)
            ' MADD tags tokens 1, 2 and 4 of six operands.
            Case 129 'MADD
                AdrYap(str_sp(1), 129)
                AdrYap(str_sp(2), 129)
                AdrYap(str_sp(3), 0)
                AdrYap(str_sp(4), 129)
                AdrYap(str_sp(5), 0)
                AdrYap(str_sp(6), 0)
            ' DISPB reads nine operands and tags tokens 3 and 5.
            Case 130 'DISPB
                AdrYap(str_sp(1), 0)
                AdrYap(str_sp(2), 0)
                AdrYap(str_sp(3), 130)
                AdrYap(str_sp(4), 0)
                AdrYap(str_sp(5), 130)
                AdrYap(str_sp(6), 0)

                AdrYap(str_sp(7), 0)
                AdrYap(str_sp(8), 0)
                AdrYap(str_sp(9), 0)
            ' From here on, most cases begin by storing the first token raw before encoding the
            ' rest. DGRD then tags only token 4.
            Case 131 'DGRD
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 0)
                AdrYap(str_sp(3), 0)
                AdrYap(str_sp(4), 131)
                AdrYap(str_sp(5), 0)
                AdrYap(str_sp(6), 0)
            ' Stores a raw first token, then reads operands 2 to 12 and tags tokens 3, 5 and 11.
            Case 132 'AWLT
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 0)
                AdrYap(str_sp(3), 132)
                AdrYap(str_sp(4), 0)
                AdrYap(str_sp(5), 132)
                AdrYap(str_sp(6), 0)
                AdrYap(str_sp(7), 0)
                AdrYap(str_sp(8), 0)
                AdrYap(str_sp(9), 0)
                AdrYap(str_sp(10), 0)
                AdrYap(str_sp(11), 132)
                AdrYap(str_sp(12), 0)
            ' Stores a raw first token, then reads operands 2 to 11 and tags tokens 3 and 5 with
            ' code 132.
            Case 133 'DWRT
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 0)
                AdrYap(str_sp(3), 132)
                AdrYap(str_sp(4), 0)
                AdrYap(str_sp(5), 132)
                AdrYap(str_sp(6), 0)
                AdrYap(str_sp(7), 0)
                AdrYap(str_sp(8), 0)
                AdrYap(str_sp(9), 0)
                AdrYap(str_sp(10), 0)
                AdrYap(str_sp(11), 0)
            ' Opcodes 134 and 135 tag their first operand and encode two more with 0, with no raw
            ' token stored.
            Case 134 'nop0
                AdrYap(str_sp(1), 134)
                AdrYap(str_sp(2), 0)
                AdrYap(str_sp(3), 0)
            Case 135 'nop1
                AdrYap(str_sp(1), 135)
                AdrYap(str_sp(2), 0)
                AdrYap(str_sp(3), 0)

            ' EZCOUNT stores a raw first token, then reads up to token 19. It tags tokens 2, 4 to
            ' 7, 10 and 11.
            Case 136 'EZCOUNT
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 136)
                AdrYap(str_sp(3), 0)
                AdrYap(str_sp(4), 136)
                AdrYap(str_sp(5), 136)
                AdrYap(str_sp(6), 136)
                AdrYap(str_sp(7), 136)
                AdrYap(str_sp(8), 0)
                AdrYap(str_sp(9), 0)
                AdrYap(str_sp(10), 136)
                AdrYap(str_sp(11), 136)
                AdrYap(str_sp(12), 0)
                AdrYap(str_sp(13), 0)
                AdrYap(str_sp(14), 0)
                AdrYap(str_sp(15), 0)
                AdrYap(str_sp(16), 0)
                AdrYap(str_sp(17), 0)
                AdrYap(str_sp(18), 0)
                AdrYap(str_sp(19), 0)
            ' TPULS stores a raw first token, tags tokens 2 and 6 to 11, and encodes the rest up
            ' to token 19 with 0.
            Case 137 'TPULS
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 137)
                AdrYap(str_sp(3), 0)
                AdrYap(str_sp(4), 0)
                AdrYap(str_sp(5), 0)
                AdrYap(str_sp(6), 137)

                AdrYap(str_sp(7), 137)
                AdrYap(str_sp(8), 137)
                AdrYap(str_sp(9), 137)
                AdrYap(str_sp(10), 137)
                AdrYap(str_sp(11), 137)
                AdrYap(str_sp(12), 0)
                AdrYap(str_sp(13), 0)
                AdrYap(str_sp(14), 0)
                AdrYap(str_sp(15), 0)
                AdrYap(str_sp(16), 0)
                AdrYap(str_sp(17), 0)
                AdrYap(str_sp(18), 0)
                AdrYap(str_sp(19), 0)
            ' After the raw first token, four tagged operands come before four untagged ones.
            Case 138 'six face matrix

                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 138)
                AdrYap(str_sp(3), 138)
                AdrYap(str_sp(4), 138)
                AdrYap(str_sp(5), 138)
                AdrYap(str_sp(6), 0)
                AdrYap(str_sp(7), 0)
                AdrYap(str_sp(8), 0)
                AdrYap(str_sp(9), 0)
            ' MCMP stores a raw first token and encodes three operands, all with code 0.
            Case 139 'MCMP
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 0)
                AdrYap(str_sp(3), 0)
                AdrYap(str_sp(4), 0)
            ' Opcodes 140 to 142 store a raw first token, tag tokens 2 and 3, and encode tokens 4
            ' to 6 with 0.
            Case 140 'AWLT
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 140)
                AdrYap(str_sp(3), 140)
                AdrYap(str_sp(4), 0)
                AdrYap(str_sp(5), 0)
                AdrYap(str_sp(6), 0)
            Case 141 'AWGT
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 141)
                AdrYap(str_sp(3), 141)
                AdrYap(str_sp(4), 0)
                AdrYap(str_sp(5), 0)
                AdrYap(str_sp(6), 0)
            Case 142 'CPLT
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 142)
                AdrYap(str_sp(3), 142)
                AdrYap(str_sp(4), 0)
                AdrYap(str_sp(5), 0)
                AdrYap(str_sp(6), 0)
            ' GRAY tags only token 2 of six operands after its raw first token.
            Case 143 'GRAY
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 143)
                AdrYap(str_sp(3), 0)
                AdrYap(str_sp(4), 0)
                AdrYap(str_sp(5), 0)
                AdrYap(str_sp(6), 0)
                AdrYap(str_sp(7), 0)

            ' NAND tags tokens 2 and 3 after its raw first token and encodes two more with 0.
            Case 144 'NAND
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 144)
                AdrYap(str_sp(3), 144)
                AdrYap(str_sp(4), 0)
                AdrYap(str_sp(5), 0)

            ' nrz tags token 2 and encodes tokens 3 to 5 with 0.
            Case 145 'nrz
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 145)
                AdrYap(str_sp(3), 0)
                AdrYap(str_sp(4), 0)
                AdrYap(str_sp(5), 0)
            ' smdv tags tokens 2 and 3 and encodes tokens 4 to 6 with 0.
            Case 146 'smdv
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 146)
                AdrYap(str_sp(3), 146)
                AdrYap(str_sp(4), 0)
                AdrYap(str_sp(5), 0)
                AdrYap(str_sp(6), 0)
            ' EADRES stores no raw token: it tags its first operand and encodes two more with 0.
            Case 147 'EADRES 
                AdrYap(str_sp(1), 147)
                AdrYap(str_sp(2), 0)
                AdrYap(str_sp(3), 0)
            ' RSTIM stores a raw first token, tags token 2 and encodes tokens 3 to 5 with 0.
            Case 148 'RSTIM 
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 148)
                AdrYap(str_sp(3), 0)
                AdrYap(str_sp(4), 0)
                AdrYap(str_sp(5), 0)

            ' SSB stores a raw first token and encodes two operands with code 0.
            Case 149 'SSB 
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 0)
                AdrYap(str_sp(3), 0)
            ' STCNT tags only token 3 after its raw first token.
            Case 150 'STCNT 
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 0)
                AdrYap(str_sp(3), 150)
                AdrYap(str_sp(4), 0)
                AdrYap(str_sp(5), 0)
            ' CPTM tags tokens 3 to 5 with its own code 151 and encodes tokens 2, 6 and 7 with 0.
            Case 151 'CPTM 
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 0)
                AdrYap(str_sp(3), 151)
                AdrYap(str_sp(4), 151)
                AdrYap(str_sp(5), 151)
                AdrYap(str_sp(6), 0)
                AdrYap(str_sp(7), 0)
            ' Stores a raw first token, then encodes tokens 3 to 5 with code 151 and tokens 2, 6
            ' and 7 with 0.
            Case 152 'STTM 
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 0)
                AdrYap(str_sp(3), 151)
                AdrYap(str_sp(4), 151)
                AdrYap(str_sp(5), 151)
                AdrYap(str_sp(6), 0)
                AdrYap(str_sp(7), 0)
            ' STMCL and STPARAM store a raw first token and encode three operands with code 0.
            Case 153 'STMCL 
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 0)
                AdrYap(str_sp(3), 0)
                AdrYap(str_sp(4), 0)
            Case 154 'STPARAM 
                Blok_Epr_Data(block_cnt, epr_adr) = str_sp(1)
                epr_adr += 1
                AdrYap(str_sp(2), 0)
                AdrYap(str_sp(3), 0)
                AdrYap(str_sp(4), 0)
        End Select

        ' Every path ends here except the FB case, which can leave earlier at its first empty
        ' argument token.
        Exit Sub
    End Sub
End Class
