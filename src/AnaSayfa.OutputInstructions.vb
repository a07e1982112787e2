' Decides whether an instruction mnemonic belongs to a fixed set of recognized names, as a
' yes-or-no lookup for code elsewhere on the form. The single function holds no state and calls
' nothing else, so callers may use it in any order and as often as they like. Its answer rests
' only on the exact strings written in its Select Case.
Imports System.Net.Sockets
Imports System.IO.Ports
Imports System.Drawing.Drawing2D
Imports Microsoft.Office.Interop
Imports System.Net.NetworkInformation
Imports Microsoft.Office.Interop.Excel
Imports office = Microsoft.Office.Interop.Excel
Imports System.Management
Imports System.Data.OleDb
Imports System.Security.Permissions
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Xml.Serialization
Imports System.Runtime.CompilerServices
Imports Microsoft.Win32
Imports System.Text.RegularExpressions.Regex
Imports Renci.SshNet
Imports System.Drawing.Design


Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

#Region "Separater string buffer"
    ''' <summary>
    ''' Has no As clause, so callers receive the Boolean boxed as Object. For example, In_Out("TON")
    ''' yields True, while In_Out("TONX") or In_Out("ton") under binary comparison yields False.
    ''' </summary>
    Public Function In_Out(Instruction As String)

        ' Matches the whole string only, with no trimming and no prefix match. Case sensitivity
        ' follows the project's Option Compare setting, which is binary unless set otherwise. A
        ' Nothing argument matches none of the listed names, so it falls to Case Else rather than
        ' throwing.
        Select Case Instruction

            ' Each listed name returns True on its own line, so adding a mnemonic takes one more
            ' Case line of the same form above Case Else.
            Case "Q" : Return True
            Case "S" : Return True
            Case "R" : Return True
            Case "INV_B" : Return True
            Case "INV_W" : Return True
            Case "INV_D" : Return True
            Case "AND_B" : Return True
            Case "AND_W" : Return True
            Case "AND_D" : Return True
            Case "OR_B" : Return True
            Case "OR_W" : Return True
            Case "OR_D" : Return True
            Case "XOR_B" : Return True
            Case "XOR_W" : Return True
            Case "XOR_D" : Return True
            Case "SHR_B" : Return True
            Case "SHR_W" : Return True
            Case "SHR_D" : Return True
            Case "SHL_B" : Return True
            Case "SHL_W" : Return True
            Case "SHL_D" : Return True
            Case "ROR_B" : Return True
            Case "ROR_W" : Return True
            Case "ROR_D" : Return True
            Case "ROL_B" : Return True
            Case "ROL_W" : Return True
            Case "ROL_D" : Return True
            Case "UI_F" : Return True
            Case "F_UI" : Return True
            Case "RCV" : Return True
            Case "SEND" : Return True
            Case "SI_F" : Return True
            Case "F_SI" : Return True
            Case "SCALE" : Return True
            Case "ADD_UI" : Return True
            Case "SUB_UI" : Return True
            Case "MUL_UI" : Return True
            Case "DIV_UI" : Return True
            Case "INC_UI" : Return True
            Case "DEC_UI" : Return True
            Case "MOD_UI" : Return True
            Case "ADD_SI" : Return True
            Case "SUB_SI" : Return True
            Case "MUL_SI" : Return True
            Case "DIV_SI" : Return True
            Case "INC_SI" : Return True
            Case "DEC_SI" : Return True
            Case "MOD_SI" : Return True

            ' Names ending in B, W and D come as one entry per width, so a new width needs its own
            ' Case line for each operation.
            Case "NEG_IB" : Return True
            Case "NEG_IW" : Return True
            Case "NEG_ID" : Return True
            Case "ABS_IB" : Return True
            Case "ABS_IW" : Return True
            Case "ABS_ID" : Return True

            ' The floating-point and math names below are matched like every other name, with no
            ' grouping by kind.
            Case "ADD_F" : Return True
            Case "SUB_F" : Return True
            Case "MUL_F" : Return True
            Case "DIV_F" : Return True
            Case "NEG_F" : Return True
            Case "ABS_F" : Return True
            Case "SQRT" : Return True
            Case "SIN" : Return True
            Case "ASIN" : Return True
            Case "TAN" : Return True
            Case "ATAN" : Return True
            Case "COS" : Return True
            Case "ACOS" : Return True
            Case "LN" : Return True
            Case "EXP" : Return True
            Case "LOG_10" : Return True
            Case "EXPT" : Return True
            Case "MOD_UI" : Return True


            Case "MOD_SI" : Return True
            Case "SCALE" : Return True


            ' The block and move names follow the same rule as above, and any spelling outside
            ' this list returns False.
            Case "PID" : Return True
            Case "PWM" : Return True
            Case "MOV_B" : Return True
            Case "MOV_W" : Return True
            Case "MOV_D" : Return True


            Case "CTU" : Return True
            Case "CTD" : Return True
            Case "CTUD" : Return True
            Case "TON" : Return True
            Case "TOF" : Return True
            ' "Call PB" and "Call FB" contain a space, so the caller must pass exactly one space
            ' between the words for them to match.
            Case "Call PB" : Return True
            Case "Call FB" : Return True


            ' "RET NT" and "RET BL" likewise need their single inner space. Without it the name
            ' goes to Case Else.
            Case "JUMP" : Return True
            Case "RET NT" : Return True
            Case "RET BL" : Return True
            Case "SR" : Return True
            Case "RS" : Return True
            Case "SET_BF" : Return True
            Case "RST_BF" : Return True
            Case "MASTER" : Return True
            Case "SLAVE" : Return True
            Case "TSEND" : Return True
            Case "TRCV" : Return True
            Case "TSERVER" : Return True
            Case "TCLIENT" : Return True


            ' The U-prefixed names sit apart from the T-prefixed ones above and are separate Case
            ' entries, so each must be listed in full.
            Case "USEND" : Return True
            Case "URCV" : Return True
            Case "USERVER" : Return True
            Case "UCLIENT" : Return True
            Case "SPI" : Return True
            Case "BCD_UI" : Return True
            Case "UI_BCD" : Return True
            Case "VAL_STR" : Return True
            Case "STR_VAL" : Return True
            Case "PID_STEP" : Return True


            ' Any name missing from this list, however close its spelling, is reported as False.
            Case "LIM_UI" : Return True
            Case "LIM_SI" : Return True
            Case "LIM_F" : Return True
            Case "MOV_BLK" : Return True
            Case "FILL_BLK" : Return True
            Case "FIELD_R" : Return True
            Case "FIELD_W" : Return True
            Case "TP" : Return True


            ' The MC_ names are matched one by one, so a new one needs its own Case line.
            Case "MC_INIT" : Return True
            Case "MC_HOME" : Return True
            Case "MC_HALT" : Return True
            Case "MC_MV_ABS" : Return True
            Case "MC_MV_REL" : Return True
            Case "MC_MV_VEL" : Return True
            Case "MC_JOG" : Return True
            Case "MC_WRITE" : Return True


            ' "NumOfLine" uses mixed case, so under binary comparison only that exact
            ' capitalization returns True.
            Case "MC_READ" : Return True
            Case "CREATE_F" : Return True
            Case "DELETE_F" : Return True
            Case "OPEN_F" : Return True
            Case "CLOSE_F" : Return True
            Case "APPEND_F" : Return True
            Case "READ_F" : Return True
            Case "REPLACE_F" : Return True
            Case "NumOfLine" : Return True
            Case "FILE_SIZE" : Return True

            ' Every string not listed above ends here, including unknown mnemonics and a Nothing
            ' argument.
            Case Else
                Return False
        End Select
    End Function

#End Region

End Class
