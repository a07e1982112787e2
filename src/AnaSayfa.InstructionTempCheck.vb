' Checks one instruction cell of the Bloklar grid against the "Temp" declarations of the FB it
' belongs to, and returns True only when every operand that starts with "Temp" passes.
' TempTypeCheckForInstruction reads the instruction from cell (i, i2) and the declaration list
' from the Tag of column 0 in row i. Both are semicolon-separated strings. The first instruction
' element picks a Case that names, slot by slot, the type code each Temp operand is checked
' against through TempValueCheck, and it stops calling TempValueCheck after the first failure.
' "Call FB" instead compares each Temp operand with the called block's own Tag, and a runtime
' error or an opcode that returns from no Case ends in False.
Imports dbAutoTrack.Rich_3
Imports MySql.Data.MySqlClient
Imports dbAutoTrack
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Renci
Imports System.Threading.Thread


Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' i is the grid row and i2 the column of the instruction cell. Column 0 of a row holds the
    ''' block name in its Value and the semicolon-separated declaration list in its Tag. The
    ''' function returns a Boolean value, and the caller can treat False as "some Temp operand does
    ''' not fit".
    ''' </summary>
    Public Function TempTypeCheckForInstruction(ByVal i As Integer, ByVal i2 As Integer)
        ' Any runtime error jumps to hata and returns False instead of throwing. Such errors
        ' include reading a Parameters slot beyond the split length, a Nothing cell value, or a
        ' declaration entry without a dot in the Call FB branch. As a result, a malformed or short
        ' instruction string simply fails the check.
        On Error GoTo hata
        ' Left at its default until it is set to True just before the Select. Each Case then only
        ' lowers it through TempValueCheck results.
        Dim condition As Boolean
        ' Element 0 is the opcode and the later elements are operand slots in instruction order.
        ' For example, "ADD_UI;Temp1;V1;Temp2" gives Parameters(0) = "ADD_UI", slot 1 = "Temp1",
        ' slot 2 = "V1" and slot 3 = "Temp2". Each Case below reads only the slot indexes listed
        ' for that opcode.
        Dim Parameters As String() = Split(Bloklar.Rows(i).Cells(i2).Value, ";")
        ' The declaration list of the block that owns row i. Every TempValueCheck call receives
        ' this array and the Call FB branch searches it. An empty or missing Tag splits into a
        ' single element, which is what the Length < 2 test below detects.
        Dim fbParameters As String() = Split(Bloklar.Rows(i).Cells(0).Tag, ";")

        'Eğer Inst parametreleri bulunmuyorsa(jump label'ı ), parametre adları FB isminin yanına tag olarak varılır
        If fbParameters.Length < 2 Then
            ' The fallback lookup runs only for rows whose column 0 starts with "FB ". Other rows
            ' keep the short array, and their Temp operands are then checked against that
            ' one-element list.
            If Bloklar.Rows(i).Cells(0).Value.ToString.StartsWith("FB ") Then
                ' Scans from the top of the grid for the first row carrying the same column 0 text
                ' and borrows its Tag. Example: if rows 3 and 7 both read "FB Pump" and row 7 has
                ' no tag, then checking row 7 picks up row 3's declarations. If row i itself is
                ' the first match, the array simply stays as it was.
                For k As Integer = 0 To Bloklar.RowCount - 1
                    If Bloklar.Rows(k).Cells(0).Value = Bloklar.Rows(i).Cells(0).Value Then
                        fbParameters = Split(Bloklar.Rows(k).Cells(0).Tag, ";")
                        ' Only the first matching row is used, so later rows with the same name
                        ' never supply declarations here.
                        Exit For
                    End If
                Next
            End If
        End If
        ' Operands that do not start with "Temp" never touch condition. An instruction with no
        ' Temp operand therefore returns True from any Case that ends in Return condition.
        condition = True
        ' Each Case returns from inside itself. Only an opcode with no Case, or a Call FB whose
        ' target row is absent, leaves the Select and falls into hata.
        Select Case Parameters(0)
            ' These opcodes have no operands to check and return True at once, whatever slots
            ' follow the opcode.
            Case "END", "NOT", "Call PB", "JUMP", "RET NT", "RET BL"
                Return True

            ' Only slot 1 is examined, with code "X". The TempValueCheck result is returned
            ' directly, so condition is not used in this branch.
            Case "NO", "NC", "Q", "S", "R", "P_TRIG", "N_TRIG"
                If Parameters(1).StartsWith("Temp") Then Return TempValueCheck("X", Parameters(1), fbParameters)
                Return condition
            ' Both operands of these comparisons and conversions are checked with "BWD". The
            ' opcodes with UI and SI suffixes share one code here.
            Case "==UI", "<>UI", ">=UI", "<=UI", ">UI", "<UI", _
                 "==SI", "<>SI", ">=SI", "<=SI", ">SI", "<SI", "BCD_UI", "UI_BCD"
                ' Slot 1 is checked only when it is a Temp operand. Otherwise condition keeps the
                ' True set above.
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(1), fbParameters)
                ' "And" evaluates both sides, so Parameters(2) is read even after slot 1 failed. A
                ' missing slot 2 therefore still raises the error path and yields False.
                ' TempValueCheck itself is skipped once condition is False, so the first failure
                ' decides the result.
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(2), fbParameters)
                Return condition
            ' Comparisons with the F suffix check both operands with "D" instead of the "BWD" used
            ' for the integer comparisons above.
            Case "==F", "<>F", ">=F", "<=F", ">F", "<F"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("D", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(2), fbParameters)
                Return condition
            ' These conversions use different codes per slot: slot 1 (the source) is checked as
            ' "BWD" and slot 2 (the destination) as "D".
            Case "SI_F", "UI_F"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(2), fbParameters)
                Return condition
            ' This is the reverse of the SI_F/UI_F layout: slot 1 is checked as "D" and slot 2 as
            ' "BWD".
            Case "F_SI", "F_UI"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("D", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(2), fbParameters)
                Return condition
            ' Slot 1 is never examined. Slots 2, 3 and 4 are checked as "D", "BWD" and "X", so the
            ' parameter string needs at least five elements.
            Case "PWM"
                If Parameters(2).StartsWith("Temp") Then condition = TempValueCheck("D", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(4), fbParameters)
                Return condition
            ' These three-operand integer, string and block instructions check slots 1 to 3 all
            ' with "BWD". A string with fewer than four elements takes the error path to False.
            Case "ADD_UI", "SUB_UI", "MUL_UI", "DIV_UI", "MOD_UI", "MOD_SI", _
                     "ADD_SI", "SUB_SI", "MUL_SI", "DIV_SI", "VAL_STR", "STR_VAL", "MOV_BLK", "FILL_BLK", _
                     "FIELD_R", "FIELD_W"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(3), fbParameters)
                Return condition
            ' Increment and decrement check two operand slots, both with "BWD".
            Case "INC_UI", "DEC_UI", "INC_SI", "DEC_SI"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(2), fbParameters)
                Return condition
            ' Float arithmetic checks all three slots with "D".
            Case "ADD_F", "SUB_F", "MUL_F", "DIV_F"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("D", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(3), fbParameters)
                Return condition
            ' The code letter matches the opcode suffix: B here, W and D in the two following
            ' Cases, and the same holds for both slots.
            Case "MOV_B", "INV_B"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("B", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("B", Parameters(2), fbParameters)
                Return condition
            ' Same two-slot layout as MOV_B, with code "W".
            Case "MOV_W", "INV_W"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("W", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("W", Parameters(2), fbParameters)
                Return condition
            ' Same two-slot layout as MOV_B, with code "D".
            Case "MOV_D", "INV_D"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("D", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(2), fbParameters)
                Return condition
            ' Counters skip slot 1. Slots 2 to 4 are checked as "BWD", "X" and "BWD".
            Case "CTU", "CTD"
                If Parameters(2).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(4), fbParameters)
                Return condition
            ' The up/down counter has one more "X" slot than CTU/CTD. Slots 2 to 5 are checked as
            ' "BWD", "X", "X" and "BWD".
            Case "CTUD"
                If Parameters(2).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(4), fbParameters)
                If Parameters(5).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(5), fbParameters)
                Return condition
            ' Timers skip slot 1 and check only slots 2 and 3, both with "BWD". Any further slots
            ' are ignored.
            Case "TON", "TOF", "TP"
                If Parameters(2).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(3), fbParameters)
                Return condition
            ' Instead of fixed type codes, each Temp operand's type suffix in this block's
            ' declarations must equal the suffix of the called block's declaration at the same
            ' position. Parameters(1) is the called block's name.
            Case "Call FB"
                ' Example: Parameters(1) = "Pump" matches the row whose column 0 reads "FB Pump".
                ' If no row matches, the loop ends without returning, control leaves the Select
                ' and hata returns False.
                For k As Integer = 0 To Bloklar.RowCount - 1
                    If Bloklar.Rows(k).Cells(0).Value = "FB " & Parameters(1) Then
                        ' The called block's declarations, in order. FBvars(0) lines up with call
                        ' slot 2, FBvars(1) with slot 3, and so on.
                        Dim FBvars As String() = Split(Bloklar.Rows(k).Cells(0).Tag, ";")
                        ' Slots 2 to 9 give eight call operands. Parameters needs at least ten
                        ' elements and FBvars at least eight, otherwise the error path returns
                        ' False.
                        For k2 As Integer = 2 To 9
                            ' Non-Temp operands are skipped, so only Temp arguments are compared
                            ' with the called block's declarations.
                            If Parameters(k2).StartsWith("Temp") And condition = True Then
                                Dim k3 As Integer
                                ' The search finds the first declaration of this block that begins
                                ' with the operand text, and the last split element is not
                                ' searched. The match is by prefix, so for "Temp1" an earlier
                                ' entry starting "Temp12" would be the one taken.
                                For k3 = 0 To fbParameters.Length - 2
                                    If fbParameters(k3).StartsWith(Parameters(k2)) Then
                                        Exit For
                                    End If
                                Next
                                ' The type suffix is taken as the text after the first dot of the
                                ' first space-separated word. For example, "Temp1.W note" becomes
                                ' "Temp1.W", which splits into "Temp1" and "W", and FBVarFound(1)
                                ' = "W". An entry without a dot makes index 1 fail and leads to
                                ' False.
                                Dim FBVarFound As String() = Split(fbParameters(k3), " ")
                                FBVarFound = Split(FBVarFound(0), ".")
                                ' The called block's declaration at position k2 - 2 is reduced the
                                ' same way, so call slot 4, for instance, is compared with
                                ' FBvars(2).
                                Dim FBVar As String() = Split(FBvars(k2 - 2), " ")
                                FBVar = Split(FBVar(0), ".")
                                ' The first mismatching suffix returns False at once. A match just
                                ' keeps condition True and moves on to the next slot.
                                If FBVarFound(1) = FBVar(1) Then
                                    condition = True
                                Else
                                    Return False
                                End If
                            End If
                        Next
                        ' Every Temp operand in slots 2 to 9 matched its counterpart, or there
                        ' were none, so the call passes.
                        Return condition
                    End If
                Next
            ' Bitwise logic follows the suffix rule: all three slots use B here, W and D in the
            ' next two Cases.
            Case "AND_B", "OR_B", "XOR_B"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("B", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("B", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("B", Parameters(3), fbParameters)
                Return condition
            ' Same three-slot layout as AND_B, with code "W".
            Case "AND_W", "OR_W", "XOR_W"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("W", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("W", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("W", Parameters(3), fbParameters)
                Return condition
            ' Same three-slot layout as AND_B, with code "D".
            Case "AND_D", "OR_D", "XOR_D"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("D", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(3), fbParameters)
                Return condition
            ' Shifts and rotates check slots 1 and 3 with the suffix code but always check slot 2
            ' (the count) with "BWD". The W and D variants below keep the same slot 2 rule.
            Case "SHR_B", "SHL_B", "ROR_B", "ROL_B"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("B", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("B", Parameters(3), fbParameters)
                Return condition
            ' Same layout as the byte shifts, with "W" on slots 1 and 3.
            Case "SHR_W", "SHL_W", "ROR_W", "ROL_W"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("W", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("W", Parameters(3), fbParameters)
                Return condition
            ' Same layout as the byte shifts, with "D" on slots 1 and 3.
            Case "SHR_D", "SHL_D", "ROR_D", "ROL_D"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("D", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(3), fbParameters)
                Return condition
            ' Unary negate and absolute value check input and output with the suffix code: "B"
            ' here and "W" in the next Case.
            Case "NEG_IB", "ABS_IB"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("B", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("B", Parameters(2), fbParameters)
                Return condition
            ' Word variant of the unary layout, so both slots use "W".
            Case "NEG_IW", "ABS_IW"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("W", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("W", Parameters(2), fbParameters)
                Return condition
            ' Double-word integer, float and math functions share one two-slot layout, with "D" on
            ' both slots.
            Case "NEG_ID", "ABS_ID", "NEG_F", "ABS_F", "SQRT", "SIN", "ASIN", "TAN", "ATAN", "COS", "ACOS", "LN", "EXP", "LOG_10"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("D", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(2), fbParameters)
                Return condition
            ' The power function takes three slots, all checked as "D".
            Case "EXPT"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("D", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(3), fbParameters)
                Return condition
            ' Slots 1 to 3 are checked as "BWD" and slots 4 to 6 as "D", so the string needs seven
            ' elements.
            Case "SCALE"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(4), fbParameters)
                If Parameters(5).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(5), fbParameters)
                If Parameters(6).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(6), fbParameters)
                Return condition
            ' Slot 1 is skipped. Slots 2 to 7 are all "D" except slot 6, which uses "BWD".
            Case "PID"
                If Parameters(2).StartsWith("Temp") Then condition = TempValueCheck("D", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(4), fbParameters)
                If Parameters(5).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(5), fbParameters)
                If Parameters(6).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(6), fbParameters)
                If Parameters(7).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(7), fbParameters)
                Return condition
            ' Both operand slots use "X".
            Case "P", "N"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("X", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(2), fbParameters)
                Return condition
            ' Slot 1 is checked as "X" and slot 2 as "BWD".
            Case "SET_BF", "RST_BF"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("X", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(2), fbParameters)
                Return condition
            ' Three slots, all "X".
            Case "SR", "RS"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("X", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(3), fbParameters)
                Return condition
            ' Slot 1 is skipped. Slots 2 to 4 use "BWD" and slots 5 to 7 use "X", so eight
            ' elements are required.
            Case "RCV"
                If Parameters(2).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(4), fbParameters)
                If Parameters(5).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(5), fbParameters)
                If Parameters(6).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(6), fbParameters)
                If Parameters(7).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(7), fbParameters)
                Return condition
            ' Slot 1 is skipped. Slots 2 and 3 use "BWD" and slots 4 to 6 use "X".
            Case "SEND"
                If Parameters(2).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(4), fbParameters)
                If Parameters(5).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(5), fbParameters)
                If Parameters(6).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(6), fbParameters)
                Return condition
            ' Slot 1 is skipped. Slots 2 to 6 use "BWD", slots 7 to 10 use "X", slot 11 uses "BWD"
            ' and slot 12 uses "W", so the string must split into thirteen elements.
            Case "MASTER"
                If Parameters(2).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(4), fbParameters)
                If Parameters(5).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(5), fbParameters)
                If Parameters(6).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(6), fbParameters)
                If Parameters(7).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(7), fbParameters)
                If Parameters(8).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(8), fbParameters)
                If Parameters(9).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(9), fbParameters)
                If Parameters(10).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(10), fbParameters)
                If Parameters(11).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(11), fbParameters)
                If Parameters(12).StartsWith("Temp") And condition = True Then condition = TempValueCheck("W", Parameters(12), fbParameters)
                Return condition
            ' Same opening as MASTER (slots 2 to 6 "BWD"), but slots 7 to 11 are all "X" and there
            ' is no slot 12.
            Case "SLAVE"
                If Parameters(2).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(4), fbParameters)
                If Parameters(5).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(5), fbParameters)
                If Parameters(6).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(6), fbParameters)
                If Parameters(7).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(7), fbParameters)
                If Parameters(8).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(8), fbParameters)
                If Parameters(9).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(9), fbParameters)
                If Parameters(10).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(10), fbParameters)
                If Parameters(11).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(11), fbParameters)
                Return condition

            ' Starts at slot 1: slot 1 is "BWD", slot 2 is "D", slots 3 to 6 are "BWD" and slots 7
            ' to 9 are "X".
            Case "TRCV"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(4), fbParameters)
                If Parameters(5).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(5), fbParameters)
                If Parameters(6).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(6), fbParameters)
                If Parameters(7).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(7), fbParameters)
                If Parameters(8).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(8), fbParameters)
                If Parameters(9).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(9), fbParameters)
                Return condition
            ' Like TRCV up to slot 5, then slots 6 to 8 are "X", slot 9 is "BWD" and slot 10 is
            ' "W".
            Case "TSEND"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(4), fbParameters)
                If Parameters(5).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(5), fbParameters)
                If Parameters(6).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(6), fbParameters)
                If Parameters(7).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(7), fbParameters)
                If Parameters(8).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(8), fbParameters)
                If Parameters(9).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(9), fbParameters)
                If Parameters(10).StartsWith("Temp") And condition = True Then condition = TempValueCheck("W", Parameters(10), fbParameters)
                Return condition
            ' Fourteen slots: 1 to 5 "BWD", 6 "D", 7 and 8 "X", 9 and 10 "BWD", 11 to 14 "X".
            ' Fewer than fifteen elements takes the error path.
            Case "TSERVER"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(4), fbParameters)
                If Parameters(5).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(5), fbParameters)
                If Parameters(6).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(6), fbParameters)
                If Parameters(7).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(7), fbParameters)
                If Parameters(8).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(8), fbParameters)
                If Parameters(9).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(9), fbParameters)
                If Parameters(10).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(10), fbParameters)
                If Parameters(11).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(11), fbParameters)
                If Parameters(12).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(12), fbParameters)
                If Parameters(13).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(13), fbParameters)
                If Parameters(14).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(14), fbParameters)
                Return condition
            ' Fifteen slots: 1 "BWD", 2 "D", 3 to 8 "BWD", 9 to 13 "X", 14 "BWD", 15 "W".
            Case "TCLIENT"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(2), fbParameters)

                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(4), fbParameters)
                If Parameters(5).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(5), fbParameters)
                If Parameters(6).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(6), fbParameters)
                If Parameters(7).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(7), fbParameters)
                If Parameters(8).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(8), fbParameters)

                If Parameters(9).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(9), fbParameters)
                If Parameters(10).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(10), fbParameters)
                If Parameters(11).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(11), fbParameters)
                If Parameters(12).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(12), fbParameters)
                If Parameters(13).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(13), fbParameters)
                If Parameters(14).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(14), fbParameters)
                If Parameters(15).StartsWith("Temp") And condition = True Then condition = TempValueCheck("W", Parameters(15), fbParameters)
                Return condition
            ' Same slot layout as TRCV: 1 "BWD", 2 "D", 3 to 6 "BWD", 7 to 9 "X".
            Case "URCV"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(4), fbParameters)
                If Parameters(5).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(5), fbParameters)
                If Parameters(6).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(6), fbParameters)
                If Parameters(7).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(7), fbParameters)
                If Parameters(8).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(8), fbParameters)
                If Parameters(9).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(9), fbParameters)
                Return condition
            ' Unlike the other network Cases, slot 1 is checked as "D". Slots 2 to 4 use "BWD" and
            ' slots 5 and 6 use "X".
            Case "USEND"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("D", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(4), fbParameters)
                If Parameters(5).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(5), fbParameters)
                If Parameters(6).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(6), fbParameters)
                Return condition
            ' Thirteen slots: 1 to 5 "BWD", 6 "D", 7 and 8 "X", 9 and 10 "BWD", 11 to 13 "X".
            Case "USERVER"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(4), fbParameters)
                If Parameters(5).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(5), fbParameters)
                If Parameters(6).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(6), fbParameters)
                If Parameters(7).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(7), fbParameters)
                If Parameters(8).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(8), fbParameters)
                If Parameters(9).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(9), fbParameters)
                If Parameters(10).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(10), fbParameters)
                If Parameters(11).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(11), fbParameters)
                If Parameters(12).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(12), fbParameters)
                If Parameters(13).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(13), fbParameters)
                Return condition
            ' Thirteen slots: 1 "BWD", 2 "D", 3 to 8 "BWD", 9 to 11 "X", 12 "BWD", 13 "W".
            Case "UCLIENT"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(4), fbParameters)
                If Parameters(5).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(5), fbParameters)
                If Parameters(6).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(6), fbParameters)
                If Parameters(7).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(7), fbParameters)
                If Parameters(8).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(8), fbParameters)
                If Parameters(9).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(9), fbParameters)
                If Parameters(10).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(10), fbParameters)
                If Parameters(11).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(11), fbParameters)
                If Parameters(12).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(12), fbParameters)

                If Parameters(13).StartsWith("Temp") And condition = True Then condition = TempValueCheck("W", Parameters(13), fbParameters)
                Return condition
            ' Slot 1 is skipped. Slots 2 to 4 use "BWD" and slots 5 and 6 use "X".
            Case "SPI"
                If Parameters(2).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(4), fbParameters)
                If Parameters(5).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(5), fbParameters)
                If Parameters(6).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(6), fbParameters)
                Return condition
            Case "BCD_UI"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(4), fbParameters)
                If Parameters(5).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(5), fbParameters)
                If Parameters(6).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(6), fbParameters)
                If Parameters(7).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(7), fbParameters)
                If Parameters(8).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(8), fbParameters)
                If Parameters(9).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(9), fbParameters)
                If Parameters(10).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(10), fbParameters)
                If Parameters(11).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(11), fbParameters)
                If Parameters(12).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(12), fbParameters)
                If Parameters(13).StartsWith("Temp") And condition = True Then condition = TempValueCheck("W", Parameters(13), fbParameters)
                Return condition
            Case "UI_BCD"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(4), fbParameters)
                If Parameters(5).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(5), fbParameters)
                If Parameters(6).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(6), fbParameters)
                If Parameters(7).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(7), fbParameters)
                If Parameters(8).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(8), fbParameters)
                If Parameters(9).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(9), fbParameters)
                If Parameters(10).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(10), fbParameters)
                If Parameters(11).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(11), fbParameters)
                If Parameters(12).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(12), fbParameters)
                If Parameters(13).StartsWith("Temp") And condition = True Then condition = TempValueCheck("W", Parameters(13), fbParameters)
                Return condition
            ' Slot 1 is skipped, and slots 2 to 19 are read, so twenty elements are needed. Most
            ' numeric slots use "D", slots 7, 10 and 11 use "BWD", and slots 9 and 12 to 17 use
            ' "X".
            Case "PID_STEP"
                If Parameters(2).StartsWith("Temp") Then condition = TempValueCheck("D", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(4), fbParameters)
                If Parameters(5).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(5), fbParameters)
                If Parameters(6).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(6), fbParameters)
                If Parameters(7).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(7), fbParameters)
                If Parameters(8).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(8), fbParameters)
                If Parameters(9).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(9), fbParameters)
                If Parameters(10).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(10), fbParameters)
                If Parameters(11).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(11), fbParameters)
                If Parameters(12).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(12), fbParameters)
                If Parameters(13).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(13), fbParameters)
                If Parameters(14).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(14), fbParameters)
                If Parameters(15).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(15), fbParameters)
                If Parameters(16).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(16), fbParameters)
                If Parameters(17).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(17), fbParameters)
                If Parameters(18).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(18), fbParameters)
                If Parameters(19).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(19), fbParameters)
                Return condition
            ' Four slots, all "BWD", for both integer variants.
            Case "LIM_UI", "LIM_SI"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(4), fbParameters)
                Return condition
            ' The float limit uses the same four slots, all "D".
            Case "LIM_F"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("D", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(4), fbParameters)
                Return condition

            ' Slot 1 is skipped. Slots 2 to 19 mix codes: "D" for 2, 6 to 12, 15 and 16; "X" for 3
            ' to 5, 14, 17 and 18; "W" for 13 and 19.
            Case "MC_INIT"
                If Parameters(2).StartsWith("Temp") Then condition = TempValueCheck("D", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(4), fbParameters)
                If Parameters(5).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(5), fbParameters)
                If Parameters(6).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(6), fbParameters)
                If Parameters(7).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(7), fbParameters)
                If Parameters(8).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(8), fbParameters)
                If Parameters(9).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(9), fbParameters)
                If Parameters(10).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(10), fbParameters)
                If Parameters(11).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(11), fbParameters)
                If Parameters(12).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(12), fbParameters)
                If Parameters(13).StartsWith("Temp") And condition = True Then condition = TempValueCheck("W", Parameters(13), fbParameters)
                If Parameters(14).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(14), fbParameters)
                If Parameters(15).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(15), fbParameters)
                If Parameters(16).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(16), fbParameters)
                If Parameters(17).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(17), fbParameters)
                If Parameters(18).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(18), fbParameters)
                If Parameters(19).StartsWith("Temp") And condition = True Then condition = TempValueCheck("W", Parameters(19), fbParameters)
                Return condition
            ' Slot 2 is "BWD", slots 3 to 5 are "D" and slots 6 to 9 are "X".
            Case "MC_HOME"
                If Parameters(2).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(4), fbParameters)
                If Parameters(5).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(5), fbParameters)
                If Parameters(6).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(6), fbParameters)
                If Parameters(7).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(7), fbParameters)
                If Parameters(8).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(8), fbParameters)
                If Parameters(9).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(9), fbParameters)
                Return condition
            ' Slots 2 to 4, all "X".
            Case "MC_HALT"
                If Parameters(2).StartsWith("Temp") Then condition = TempValueCheck("X", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(4), fbParameters)
                Return condition
            ' The three move variants share slots 2 and 3 as "D" and slots 4 to 6 as "X".
            Case "MC_MV_ABS", "MC_MV_REL", "MC_MV_VEL"
                If Parameters(2).StartsWith("Temp") Then condition = TempValueCheck("D", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(4), fbParameters)
                If Parameters(5).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(5), fbParameters)
                If Parameters(6).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(6), fbParameters)
                Return condition
            ' Slot 2 is "D" and slots 3 to 7 are "X".
            Case "MC_JOG"
                If Parameters(2).StartsWith("Temp") Then condition = TempValueCheck("D", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(4), fbParameters)
                If Parameters(5).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(5), fbParameters)
                If Parameters(6).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(6), fbParameters)
                If Parameters(7).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(7), fbParameters)
                Return condition

            ' Slot 2 is "BWD", slot 3 is "D", and slots 4 and 5 are "X".
            Case "MC_WRITE", "MC_READ"
                If Parameters(2).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("D", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(4), fbParameters)
                If Parameters(5).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(5), fbParameters)
                Return condition
            ' Slots 2 and 3 are "BWD" and slots 4 to 6 are "X".
            Case "CREATE_F"
                If Parameters(2).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(4), fbParameters)
                If Parameters(5).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(5), fbParameters)
                If Parameters(6).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(6), fbParameters)
                Return condition
            ' This file Case starts at slot 1: "BWD", followed by two "X" slots.
            Case "DELETE_F"
                If Parameters(1).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(1), fbParameters)
                If Parameters(2).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(3), fbParameters)
                Return condition
            ' Slot 2 is "BWD" and slots 3 to 5 are "X".
            Case "OPEN_F"
                If Parameters(2).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(4), fbParameters)
                If Parameters(5).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(5), fbParameters)
                Return condition
            ' Slot 2 is "BWD" and slots 3 and 4 are "X".
            Case "NmOfLine", "FILE_SIZE"
                If Parameters(2).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(4), fbParameters)
                Return condition
            ' Only slots 2 and 3 are read, both "X".
            Case "CLOSE_F"
                If Parameters(2).StartsWith("Temp") Then condition = TempValueCheck("X", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(3), fbParameters)
                Return condition
            ' Slots 2 and 3 are "BWD" and slots 4 and 5 are "X".
            Case "APPEND_F"
                If Parameters(2).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(4), fbParameters)
                If Parameters(5).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(5), fbParameters)
                Return condition
            ' Slots 2 to 5 are "BWD" and slots 6 and 7 are "X", so eight elements are required.
            Case "READ_F", "REPLACE_F"
                If Parameters(2).StartsWith("Temp") Then condition = TempValueCheck("BWD", Parameters(2), fbParameters)
                If Parameters(3).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(3), fbParameters)
                If Parameters(4).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(4), fbParameters)
                If Parameters(5).StartsWith("Temp") And condition = True Then condition = TempValueCheck("BWD", Parameters(5), fbParameters)
                If Parameters(6).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(6), fbParameters)
                If Parameters(7).StartsWith("Temp") And condition = True Then condition = TempValueCheck("X", Parameters(7), fbParameters)
                Return condition
        End Select
' Reached both by the On Error jump and by falling out of the Select. That covers an opcode with
' no Case and a Call FB target that is not in the grid, and each of these ends in False.
hata:
        Return False
    End Function

End Class
