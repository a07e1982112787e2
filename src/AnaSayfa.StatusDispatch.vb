' Evaluates one cell of a ladder-style program grid. Cell_Call takes an instruction name, the
' incoming power-flow byte and a direction flag. It first picks a highlight colour for the current
' grid cell, then sends the call to the matching *_status handler. The cell position comes from
' the shared row_ and col_ fields, so the caller must set them before each call. Contacts, edge
' detectors, compares and the two RET instructions return a value derived from their handler;
' every other case hands back aktif as it stands after its handler runs.
#Region "Imports"

Imports System
Imports System.IO
Imports System.Net.Mail
Imports System.Threading
Imports System.Security.Cryptography
Imports System.IO.Ports
Imports Microsoft.VisualBasic
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Net.Sockets

#End Region

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

#Region "Instructions Definition"
    ''' <summary>
    ''' Komut picks the handler by matching it against the Case strings, and UpDown only matters for
    ''' a Vertical Line. Because aktif is passed ByVal, reassigning it inside this function never
    ''' touches the caller's variable, so the result reaches the caller only through the return
    ''' value.
    ''' </summary>
    Function Cell_Call(ByVal Komut As String, ByVal aktif As Byte, ByVal UpDown As Byte)
        ' row_ and col_ index both DataGridView4 and aktif_kayıt, so they must point at an
        ' existing cell before the call, or the Rows/Cells indexers throw.
        If DataGridView4.Rows(row_).Cells(col_).Selected = True Then
            ' A selected cell gets light cyan RGB(200,255,255) and any other cell gets white. The
            ' colour is stored in renk_duvar before any handler below runs.
            renk_duvar = Color.FromArgb(200, 255, 255)
        Else
            renk_duvar = Color.White
        End If

        ' A Komut with no matching Case skips every handler and falls through to the final Return,
        ' so an unknown or misspelled name yields aktif unchanged.
        Select Case Komut
            Case "Vertical Line"
                ' With UpDown = 1 the incoming aktif is returned as is. Any other UpDown value
                ' ignores aktif and reads the stored state from aktif_kayıt instead.
                If UpDown = 1 Then
                    Return (aktif)
                Else
                    ' aktif_kayıt is read one row and one column past the grid position. For
                    ' example, at row_=2 and col_=3 this returns aktif_kayıt(3,4).
                    Return (aktif_kayıt(row_ + 1, col_ + 1))
                End If

            Case "Horizontal Line"
                ' The value returned is aktif as it stands after HOR_status runs, not a result
                ' produced by HOR_status.
                HOR_status(aktif)
                Return (aktif)

#Region "Bit Instructions"
            ' Contacts and edge detectors return their handler's result, which replaces the
            ' incoming flow. For example, NO with aktif=1 yields whatever NO_status(1) returns.
            Case "NO"
                Return (NO_status(aktif))
            Case "NC"
                Return (NC_status(aktif))
            Case "P"
                Return (P_status(aktif))

            Case "P_TRIG"
                Return (P_TRIG_status(aktif))

            Case "N_TRIG"
                Return (N_TRIG_status(aktif))

            Case "N"
                Return (N_status(aktif))

            Case "NOT"
                Return (NOT_status(aktif))

            ' Output-type instructions from here through ROL_D run their handler for its effects.
            ' They then return aktif rather than anything the handler returns.
            Case "Q"
                Q_status(aktif)
                Return (aktif)


            Case "S"
                S_status(aktif)
                Return (aktif)

            Case "R"
                R_status(aktif)
                Return (aktif)

            Case "SR"
                SR_status(aktif)
                Return (aktif)

            Case "RS"
                RS_status(aktif)
                Return (aktif)


            Case "SET_BF"
                SET_BF_status(aktif)
                Return (aktif)

            Case "RST_BF"
                RST_BF_status(aktif)
                Return (aktif)

            ' BitOp_1_status and BitOp_2_status receive the whole instruction name, suffix
            ' included. This lets one handler serve the _B, _W and _D forms of each operation.
            Case "INV_B"
                BitOp_1_status(aktif, "INV_B")
                Return (aktif)

            Case "INV_W"
                BitOp_1_status(aktif, "INV_W")
                Return (aktif)


            Case "INV_D"
                BitOp_1_status(aktif, "INV_D")
                Return (aktif)

            ' AND, OR, XOR, the shifts and the rotates all go to BitOp_2_status, while the INV
            ' forms above go to BitOp_1_status.
            Case "AND_B"
                BitOp_2_status(aktif, "AND_B")
                Return (aktif)

            Case "AND_W"
                BitOp_2_status(aktif, "AND_W")
                Return (aktif)

            Case "AND_D"
                BitOp_2_status(aktif, "AND_D")
                Return (aktif)

            Case "OR_B"
                BitOp_2_status(aktif, "OR_B")
                Return (aktif)

            Case "OR_W"
                BitOp_2_status(aktif, "OR_W")
                Return (aktif)

            Case "OR_D"
                BitOp_2_status(aktif, "OR_D")
                Return (aktif)

            Case "XOR_B"
                BitOp_2_status(aktif, "XOR_B")
                Return (aktif)

            Case "XOR_W"
                BitOp_2_status(aktif, "XOR_W")
                Return (aktif)

            Case "XOR_D"
                BitOp_2_status(aktif, "XOR_D")
                Return (aktif)

            Case "SHR_B"
                BitOp_2_status(aktif, "SHR_B")
                Return (aktif)

            Case "SHR_W"
                BitOp_2_status(aktif, "SHR_W")
                Return (aktif)

            Case "SHR_D"
                BitOp_2_status(aktif, "SHR_D")
                Return (aktif)

            Case "SHL_B"
                BitOp_2_status(aktif, "SHL_B")
                Return (aktif)

            Case "SHL_W"
                BitOp_2_status(aktif, "SHL_W")
                Return (aktif)

            Case "SHL_D"
                BitOp_2_status(aktif, "SHL_D")
                Return (aktif)

            Case "ROR_B"
                BitOp_2_status(aktif, "ROR_B")
                Return (aktif)

            Case "ROR_W"
                BitOp_2_status(aktif, "ROR_W")
                Return (aktif)

            Case "ROR_D"
                BitOp_2_status(aktif, "ROR_D")
                Return (aktif)


            Case "ROL_B"
                BitOp_2_status(aktif, "ROL_B")
                Return (aktif)

            Case "ROL_W"
                BitOp_2_status(aktif, "ROL_W")
                Return (aktif)

            Case "ROL_D"
                BitOp_2_status(aktif, "ROL_D")
                Return (aktif)

#End Region

#Region "Network Instructions"
            ' None of the network cases has its own Return. Each one leaves the Select and reaches
            ' the final Return (aktif), which gives the same result as an explicit Return (aktif).
            Case "RCV"
                RCV_status(aktif)

            Case "SEND"
                SEND_status(aktif)

            Case "MASTER"
                MASTER_status(aktif)

            Case "SLAVE"
                SLAVE_status(aktif)


            Case "TSEND"
                TSEND_status(aktif)

            Case "TRCV"
                TRCV_status(aktif)

            Case "TSERVER"
                TSERVER_status(aktif)

            Case "TCLIENT"
                TCLIENT_status(aktif)

            Case "USEND"
                USEND_status(aktif)

            Case "URCV"
                URCV_status(aktif)

            Case "USERVER"
                USERVER_status(aktif)

            Case "UCLIENT"
                UCLIENT_status(aktif)

            Case "SPI"
                SPI_status(aktif)

#End Region

#Region "Compare Instructions"
            ' The comparison handler's return value becomes this cell's output. The operator
            ' string selects the relation, and the family (UInt, SInt, Float) selects which
            ' handler evaluates it.
            Case "==UI"
                Return (Compare_UInt_status(aktif, "==UI"))

            Case "<>UI"
                Return (Compare_UInt_status(aktif, "<>UI"))

            Case ">=UI"
                Return (Compare_UInt_status(aktif, ">=UI"))

            Case "<=UI"
                Return (Compare_UInt_status(aktif, "<=UI"))

            Case ">UI"
                Return (Compare_UInt_status(aktif, ">UI"))

            Case "<UI"
                Return (Compare_UInt_status(aktif, "<UI"))


            Case "==SI"
                Return (Compare_SInt_status(aktif, "==SI"))

            Case "<>SI"
                Return (Compare_SInt_status(aktif, "<>SI"))

            Case ">=SI"
                Return (Compare_SInt_status(aktif, ">=SI"))

            Case "<=SI"
                Return (Compare_SInt_status(aktif, "<=SI"))

            Case ">SI"
                Return (Compare_SInt_status(aktif, ">SI"))

            Case "<SI"
                Return (Compare_SInt_status(aktif, "<SI"))


            Case "==F"
                Return (Compare_Float_status(aktif, "==F"))

            Case "<>F"
                Return (Compare_Float_status(aktif, "<>F"))

            Case ">=F"
                Return (Compare_Float_status(aktif, ">=F"))

            Case "<=F"
                Return (Compare_Float_status(aktif, "<=F"))

            Case ">F"
                Return (Compare_Float_status(aktif, ">F"))

            Case "<F"
                Return (Compare_Float_status(aktif, "<F"))
#End Region

#Region "Conversion Instructions"
            ' UI_F, F_UI, SI_F, F_SI and SCALE return explicitly, while BCD_UI, UI_BCD, VAL_STR
            ' and STR_VAL fall through to the final Return. Both paths return aktif after the
            ' handler call.
            Case "UI_F"
                Convert_1_status(aktif, "UI_F")
                Return (aktif)
            Case "F_UI"
                Convert_1_status(aktif, "F_UI")
                Return (aktif)
            Case "SI_F"
                Convert_1_status(aktif, "SI_F")
                Return (aktif)
            Case "F_SI"
                Convert_1_status(aktif, "F_SI")
                Return (aktif)
            Case "BCD_UI"
                Convert_1_status(aktif, "BCD_UI")
            Case "UI_BCD"
                Convert_1_status(aktif, "UI_BCD")

            Case "VAL_STR"
                VAL_STR_status(aktif)
            Case "STR_VAL"
                STR_VAL_status(aktif)
            Case "SCALE"
                SCALE_status(aktif)
                Return (aktif)

#End Region

#Region "Counter Instructions"

            ' CTU and CTD share COUNT_status, which tells them apart by the name string. CTUD has
            ' a handler of its own.
            Case "CTU"
                COUNT_status(aktif, "CTU")

            Case "CTD"
                COUNT_status(aktif, "CTD")

            Case "CTUD"
                CTUD_status(aktif)
#End Region

#Region "Math Instructions"
            ' Every math case relies on the final Return, so the handler's work shows only through
            ' its effects and the cell passes aktif on.
            Case "PID"
                PID_status(aktif)
            Case "PID_STEP"
                PID_STEP_status(aktif)
            Case "PWM"
                PWM_status(aktif)
            ' Add, subtract, multiply, divide and modulo go to the *_Math_status handlers. INC,
            ' DEC, NEG, ABS and the float functions go to the *_Math_2_status handlers, and the
            ' LIM forms have dedicated handlers.
            Case "ADD_UI"
                UINT_Math_status(aktif, "ADD_UI")
            Case "SUB_UI"
                UINT_Math_status(aktif, "SUB_UI")
            Case "MUL_UI"
                UINT_Math_status(aktif, "MUL_UI")
            Case "DIV_UI"
                UINT_Math_status(aktif, "DIV_UI")
            Case "LIM_UI"
                LIM_UI_status(aktif)
            Case "INC_UI"
                UINT_Math_2_status(aktif, "INC_UI")
            Case "DEC_UI"
                UINT_Math_2_status(aktif, "DEC_UI")
            Case "MOD_UI"
                UINT_Math_status(aktif, "MOD_UI")

            Case "ADD_SI"
                SINT_Math_status(aktif, "ADD_SI")
            Case "SUB_SI"
                SINT_Math_status(aktif, "SUB_SI")
            Case "MUL_SI"
                SINT_Math_status(aktif, "MUL_SI")
            Case "DIV_SI"
                SINT_Math_status(aktif, "DIV_SI")
            Case "LIM_SI"
                LIM_SI_status(aktif)
            Case "INC_SI"
                SINT_Math_2_status(aktif, "INC_SI")
            Case "DEC_SI"
                SINT_Math_2_status(aktif, "DEC_SI")
            Case "MOD_SI"
                SINT_Math_status(aktif, "MOD_SI")
            Case "NEG_IB"
                SINT_Math_2_status(aktif, "NEG_IB")
            Case "NEG_IW"
                SINT_Math_2_status(aktif, "NEG_IW")
            Case "NEG_ID"
                SINT_Math_2_status(aktif, "NEG_ID")
            Case "ABS_IB"
                SINT_Math_2_status(aktif, "ABS_IB")
            Case "ABS_IW"
                SINT_Math_2_status(aktif, "ABS_IW")
            Case "ABS_ID"
                SINT_Math_2_status(aktif, "ABS_ID")

            Case "ADD_F"
                FLOAT_Math_status(aktif, "ADD_F")
            Case "SUB_F"
                FLOAT_Math_status(aktif, "SUB_F")
            Case "MUL_F"
                FLOAT_Math_status(aktif, "MUL_F")
            Case "DIV_F"
                FLOAT_Math_status(aktif, "DIV_F")
            Case "LIM_F"
                LIM_F_status(aktif)
            Case "NEG_F"
                FLOAT_Math_2_status(aktif, "NEG_F")
            Case "ABS_F"
                FLOAT_Math_2_status(aktif, "ABS_F")
            Case "SQRT"
                FLOAT_Math_2_status(aktif, "SQRT")
            Case "SIN"
                FLOAT_Math_2_status(aktif, "SIN")
            Case "ASIN"
                FLOAT_Math_2_status(aktif, "ASIN")
            Case "TAN"
                FLOAT_Math_2_status(aktif, "TAN")
            Case "ATAN"
                FLOAT_Math_2_status(aktif, "ATAN")
            Case "COS"
                FLOAT_Math_2_status(aktif, "COS")
            Case "ACOS"
                FLOAT_Math_2_status(aktif, "ACOS")
            Case "LN"
                FLOAT_Math_2_status(aktif, "LN")
            Case "LOG_10"
                FLOAT_Math_2_status(aktif, "LOG_10")
            Case "EXP"
                FLOAT_Math_2_status(aktif, "EXP")
            ' EXPT is routed to FLOAT_Math_status together with ADD_F to DIV_F, not to
            ' FLOAT_Math_2_status with the other float functions.
            Case "EXPT"
                FLOAT_Math_status(aktif, "EXPT")
#End Region

#Region "Move Instructions"
            ' The three MOV forms share MOV_status, which receives the suffix as part of the name.
            ' MOV_BLK and FILL_BLK each have their own handler.
            Case "MOV_B"
                MOV_status(aktif, "MOV_B")
            Case "MOV_W"
                MOV_status(aktif, "MOV_W")
            Case "MOV_D"
                MOV_status(aktif, "MOV_D")

            Case "MOV_BLK"
                MOV_BLK_status(aktif)
            Case "FILL_BLK"
                FILL_BLK_status(aktif)
#End Region

#Region "Word Instructions"
            ' FIELD_R and FIELD_W return aktif as it stands after their handler runs, via the
            ' final Return.
            Case "FIELD_R"
                FIELD_R_status(aktif)
            Case "FIELD_W"
                FIELD_W_status(aktif)

#End Region

#Region "Motion Control Instructions"
            ' The motion cases call their handler and fall through to the final Return, so their
            ' output is aktif after the call.
            Case "MC_INIT"
                MC_INIT_status(aktif)
            Case "MC_HOME"
                MC_HOME_status(aktif)
            Case "MC_HALT"
                MC_HALT_status(aktif)
            Case "MC_MV_ABS"
                MC_MV_ABS_status(aktif)
            Case "MC_MV_REL"
                MC_MV_REL_status(aktif)
            Case "MC_MV_VEL"
                MC_MV_VEL_status(aktif)
            Case "MC_JOG"
                MC_JOG_status(aktif)

#End Region

#Region "File Instructions"
            ' MC_WRITE and MC_READ are dispatched in this group alongside the file handlers. Like
            ' them, they return aktif as it stands after the call.
            Case "MC_WRITE"
                MC_WRITE_status(aktif)

            Case "MC_READ"
                MC_READ_status(aktif)

            Case "CREATE_F"
                CREATE_F_status(aktif)

            Case "DELETE_F"
                DELETE_F_status(aktif)

            Case "OPEN_F"
                OPEN_F_status(aktif)

            Case "CLOSE_F"
                CLOSE_F_status(aktif)

            Case "APPEND_F"
                APPEND_F_status(aktif)

            Case "READ_F"
                READ_F_status(aktif)

            Case "REPLACE_F"
                REPLACE_F_status(aktif)

            Case "NumOfLine"
                NumOfLine_status(aktif)

            Case "FILE_SIZE"
                FILE_SIZE_status(aktif)
#End Region

#Region "Timer Instructions"
            ' TON, TOF and TP return aktif as it stands after their handler runs, not any value
            ' the handler returns.
            Case "TON"
                TON_status(aktif)
            Case "TOF"
                TOF_status(aktif)
            Case "TP"
                TP_status(aktif)
#End Region

#Region "Call-Return Control Instructions"
            ' Call PB and Call FB run their handler and then pass aktif on through the final
            ' Return.
            Case "Call PB"
                CALL_PB_status(aktif)

            Case "Call FB"
                CALL_FB_status(aktif)

            ' RET BL and RET NT keep their handler's result by assigning it to aktif, which the
            ' final Return then hands back.
            Case "RET BL"
                aktif = RET_BL_status(aktif)
            Case "RET NT"
                aktif = RET_NT_status(aktif)
            ' JUMP runs JUMP_status and, like the call cases, returns aktif through the final
            ' Return.
            Case "JUMP"
                JUMP_status(aktif)

#End Region
        End Select
        ' Every case that has no Return inside the Select reaches this line, including unmatched
        ' names. The result is aktif as it stands here, which RET BL and RET NT may have
        ' reassigned above.
        Return (aktif)
    End Function

#End Region

End Class
