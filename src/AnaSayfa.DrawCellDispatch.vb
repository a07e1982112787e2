' Draws one ladder-diagram grid cell by decoding the instruction string stored for that cell and
' passing the cell to a drawing routine chosen by instruction keyword. CreatePic first sets
' form-level fields that the drawing routines can read: the background colour renk_duvar, the text
' colour Renk_yazı and updown. It then calls string_çöz with the cell text, and the Select Case
' that follows reads komut and tag_1. An empty string and an unrecognised keyword both end in bos,
' so any cell without a known instruction is drawn the same way.
Imports System
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports System.Net.Sockets
Imports Renci.SshNet

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Renders a single cell from its stored text. DtCell is read before any check, so it must
        ''' not be Nothing. The str argument is used only for decoding and for the "Call FB" branch.
        ''' The method returns nothing; all of its output goes through the shared colour fields and
        ''' the drawing routine it calls.
        ''' </summary>
        Public Sub CreatePic(ByVal str As String, ByVal DtCell As DataGridViewCell)

        ' Selected cells get a pale cyan background, RGB (200, 255, 255), and all others get
        ' white. This is assigned before the empty-string test, so renk_duvar is set on both
        ' branches. Whichever routine draws the cell, including bos, therefore finds a current
        ' value rather than one left from the previous cell.
        If DtCell.Selected Then renk_duvar = Color.FromArgb(200, 255, 255) Else renk_duvar = Color.White

        If str <> "" Then


            ' updown is a shared field, not a local, so it is reset to 0 on each non-empty call
            ' before decoding. Without this, a value set while drawing an earlier cell could carry
            ' into this one.
            updown = 0
            ' The Select Case below reads komut and tag_1 after this call, so the call must come
            ' first. Moving it below the tag check or the dispatch would make them use the
            ' previous cell's values.
            string_çöz(True, str)

            ' An empty tag is replaced by "???" and drawn in crimson, and a tag that is already
            ' "???" also stays crimson. Any other tag is drawn in blue. For example, "" becomes
            ' "???" in crimson, while "X1" stays "X1" in blue. Or does not short-circuit here, but
            ' both sides are plain string comparisons, so evaluating both has no side effect.
            If tag_1 = "???" Or tag_1 = "" Then tag_1 = "???" : Renk_yazı = Color.Crimson Else Renk_yazı = Color.Blue


            ' Keywords are matched as exact strings, including embedded spaces as in "Call PB" and
            ' operator symbols as in ">=UI". A keyword that differs in spelling or spacing from
            ' every case falls through to Case Else.
            Select Case komut
                ' Plain connecting wires: a vertical and a horizontal segment each have their own
                ' routine.
                Case "Vertical Line"
                    vertical_line(DtCell)
                Case "Horizontal Line"
                    horizontal_line(DtCell)

                ' Contact instructions. The normally-open, normally-closed and the P, P_TRIG, N
                ' and N_TRIG variants each map to a separate routine.
                Case "NO"
                    açık_kontak(DtCell)
                Case "NC"
                    kapalı_kontak(DtCell)
                Case "P"
                    P_KONTAK(DtCell)
                Case "P_TRIG"
                    P_TRIG_kontak(DtCell)
                Case "N"
                    N_KONTAK(DtCell)
                Case "N_TRIG"
                    N_TRIG_kontak(DtCell)

                Case "NOT"
                    not_(DtCell)

                ' Coil-style outputs, including the set/reset pair in both orders (SR and RS), are
                ' drawn by separate routines.
                Case "Q"
                    Output(DtCell)
                Case "S"
                    Set_insruction(DtCell)
                Case "R"
                    reset(DtCell)
                Case "SR"
                    SR(DtCell)
                Case "RS"
                    RS(DtCell)

                Case "SET_BF"
                    SET_BF(DtCell)
                Case "RST_BF"
                    RST_BF(DtCell)


                ' Bitwise operations. Each operation has _B, _W and _D variants, and every variant
                ' is dispatched to its own routine rather than one routine taking a width
                ' argument.
                Case "INV_B"
                    INV_B(DtCell)
                Case "INV_W"
                    INV_W(DtCell)
                Case "INV_D"
                    INV_D(DtCell)
                Case "AND_B"
                    AND_B(DtCell)
                Case "AND_W"
                    AND_W(DtCell)
                Case "AND_D"
                    AND_D(DtCell)
                Case "OR_B"
                    OR_B(DtCell)
                Case "OR_W"
                    OR_W(DtCell)
                Case "OR_D"
                    OR_D(DtCell)
                Case "XOR_B"
                    XOR_B(DtCell)
                Case "XOR_W"
                    XOR_W(DtCell)
                Case "XOR_D"
                    XOR_D(DtCell)
                Case "SHR_B"
                    SHR_B(DtCell)
                Case "SHR_W"
                    SHR_W(DtCell)
                Case "SHR_D"
                    SHR_D(DtCell)
                Case "SHL_B"
                    SHL_B(DtCell)
                Case "SHL_W"
                    SHL_W(DtCell)
                Case "SHL_D"
                    SHL_D(DtCell)
                Case "ROR_B"
                    ROR_B(DtCell)
                Case "ROR_W"
                    ROR_W(DtCell)
                Case "ROR_D"
                    ROR_D(DtCell)
                Case "ROL_B"
                    ROL_B(DtCell)
                Case "ROL_W"
                    ROL_W(DtCell)
                Case "ROL_D"
                    ROL_D(DtCell)


                ' Communication blocks. The RCV/SEND, MASTER/SLAVE, the T- and U-prefixed send,
                ' receive, server and client blocks, and SPI each have a distinct routine.
                Case "RCV"
                    rcv(DtCell)
                Case "SEND"
                    send(DtCell)

                Case "MASTER"
                    MASTER(DtCell)
                Case "SLAVE"
                    SLAVE(DtCell)


                Case "TSEND"
                    TSEND(DtCell)
                Case "TRCV"
                    TRCV(DtCell)
                Case "TSERVER"
                    TSERVER(DtCell)
                Case "TCLIENT"
                    TCLIENT(DtCell)

                Case "USEND"
                    USEND(DtCell)
                Case "URCV"
                    URCV(DtCell)
                Case "USERVER"
                    USERVER(DtCell)
                Case "UCLIENT"
                    UCLIENT(DtCell)

                Case "SPI"
                    SPI(DtCell)

                ' Comparisons come in three families: UI, SI and F. Each of the six relational
                ' keywords in each family calls its own routine, giving eighteen cases.
                Case "==UI"
                    esit_integer(DtCell)
                Case "<>UI"
                    farklı_integer(DtCell)
                Case ">=UI"
                    b_esit_integer(DtCell)
                Case "<=UI"
                    k_esit_integer(DtCell)
                Case ">UI"
                    büyük_integer(DtCell)
                Case "<UI"
                    küçük_integer(DtCell)

                Case "==SI"
                    esit_signed_integer(DtCell)
                Case "<>SI"
                    farklı_signed_integer(DtCell)
                Case ">=SI"
                    b_esit_signed_integer(DtCell)
                Case "<=SI"
                    k_esit_signed_integer(DtCell)
                Case ">SI"
                    büyük_signed_integer(DtCell)
                Case "<SI"
                    küçük_signed_integer(DtCell)

                Case "==F"
                    esit_float(DtCell)
                Case "<>F"
                    farklı_float(DtCell)
                Case ">=F"
                    b_esit_float(DtCell)
                Case "<=F"
                    k_esit_float(DtCell)
                Case ">F"
                    büyük_float(DtCell)
                Case "<F"
                    küçük_float(DtCell)

                ' Conversions between the UI, SI and F types and the BCD forms, plus SCALE and the
                ' VAL_STR/STR_VAL pair.
                Case "UI_F"
                    Uınt_float(DtCell)
                Case "F_UI"
                    float_Uınt(DtCell)
                Case "SI_F"
                    Sınt_float(DtCell)
                Case "F_SI"
                    float_Sınt(DtCell)

                Case "BCD_UI"
                    BCD_UI(DtCell)
                Case "UI_BCD"
                    UI_BCD(DtCell)

                Case "SCALE"
                    SCALE_(DtCell)

                Case "VAL_STR"
                    VAL_STR(DtCell)
                Case "STR_VAL"
                    STR_VAL(DtCell)

                ' Counters CTU, CTD and CTUD, followed by the PID, PID_STEP and PWM blocks.
                Case "CTU"
                    ctu(DtCell)
                Case "CTD"
                    ctd(DtCell)
                Case "CTUD"
                    ctud(DtCell)


                Case "PID"
                    PID(DtCell)
                Case "PID_STEP"
                    PID_STEP(DtCell)
                Case "PWM"
                    PWM(DtCell)

                ' Arithmetic for UI and SI mirrors the same eight operations per family. This is
                ' followed by the NEG and ABS variants and the float group, which also holds the
                ' math functions from SQRT to EXPT.
                Case "ADD_UI"
                    add_ınt(DtCell)
                Case "SUB_UI"
                    sub_ınt(DtCell)
                Case "MUL_UI"
                    mul_ınt(DtCell)
                Case "DIV_UI"
                    dıv_ınt(DtCell)
                Case "LIM_UI"
                    LIM_UI(DtCell)
                Case "INC_UI"
                    ınc_ınt(DtCell)
                Case "DEC_UI"
                    dec_ınt(DtCell)
                Case "MOD_UI"
                    MOD_UI(DtCell)

                Case "ADD_SI"
                    add_signed_ınt(DtCell)
                Case "SUB_SI"
                    sub_signed_ınt(DtCell)
                Case "MUL_SI"
                    mul_signed_ınt(DtCell)
                Case "DIV_SI"
                    dıv_signed_ınt(DtCell)
                Case "LIM_SI"
                    LIM_SI(DtCell)
                Case "INC_SI"
                    ınc_signed_ınt(DtCell)
                Case "DEC_SI"
                    dec_signed_ınt(DtCell)
                Case "MOD_SI"
                    MOD_SI(DtCell)

                Case "NEG_IB"
                    NEG_IB(DtCell)
                Case "NEG_IW"
                    NEG_IW(DtCell)
                Case "NEG_ID"
                    NEG_ID(DtCell)

                Case "ABS_IB"
                    ABS_IB(DtCell)
                Case "ABS_IW"
                    ABS_IW(DtCell)
                Case "ABS_ID"
                    ABS_ID(DtCell)

                Case "ADD_F"
                    add_float(DtCell)
                Case "SUB_F"
                    sub_float(DtCell)
                Case "MUL_F"
                    mul_float(DtCell)
                Case "DIV_F"
                    dıv_float(DtCell)
                Case "LIM_F"
                    LIM_F(DtCell)
                Case "NEG_F"
                    NEG_F(DtCell)
                Case "ABS_F"
                    ABS_F(DtCell)
                Case "SQRT"
                    SQRT(DtCell)
                Case "SIN"
                    SIN(DtCell)
                Case "ASIN"
                    ASIN(DtCell)
                Case "TAN"
                    TAN(DtCell)
                Case "ATAN"
                    ATAN(DtCell)
                Case "COS"
                    COS(DtCell)
                Case "ACOS"
                    ACOS(DtCell)
                Case "LN"
                    LN(DtCell)
                Case "LOG_10"
                    LOG_10(DtCell)
                Case "EXP"
                    EXP(DtCell)
                Case "EXPT"
                    EXPT(DtCell)

                ' Moves and block operations, then the MC_ motion group and the file-handling
                ' group.
                Case "MOV_B"
                    move_byte(DtCell)
                Case "MOV_W"
                    move_word(DtCell)
                Case "MOV_D"
                    move_dword(DtCell)
                Case "MOV_BLK"
                    MOV_BLK(DtCell)
                Case "FILL_BLK"
                    FILL_BLK(DtCell)
                Case "FIELD_R"
                    FIELD_R(DtCell)
                Case "FIELD_W"
                    FIELD_W(DtCell)

                Case "MC_INIT"
                    MC_INIT(DtCell)
                Case "MC_HOME"
                    MC_HOME(DtCell)
                Case "MC_HALT"
                    MC_HALT(DtCell)
                Case "MC_MV_ABS"
                    MC_MV_ABS(DtCell)
                Case "MC_MV_REL"
                    MC_MV_REL(DtCell)
                Case "MC_MV_VEL"
                    MC_MV_VEL(DtCell)
                Case "MC_JOG"
                    MC_JOG(DtCell)

                Case "MC_WRITE"
                    MC_WRITE(DtCell)
                Case "MC_READ"
                    MC_READ(DtCell)

                Case "CREATE_F"
                    CREATE_F(DtCell)
                Case "DELETE_F"
                    DELETE_F(DtCell)
                Case "OPEN_F"
                    OPEN_F(DtCell)
                Case "CLOSE_F"
                    CLOSE_F(DtCell)
                Case "APPEND_F"
                    APPEND_F(DtCell)
                Case "READ_F"
                    READ_F(DtCell)
                Case "REPLACE_F"
                    REPLACE_F(DtCell)
                Case "NumOfLine"
                    NumOfLine(DtCell)
                Case "FILE_SIZE"
                    FILE_SIZE(DtCell)

                ' Timer blocks TON, TOF and TP.
                Case "TON"
                    ton(DtCell)
                Case "TOF"
                    tof(DtCell)
                Case "TP"
                    TP(DtCell)

                ' "Call FB" is the only case that also receives the raw cell string str. Every
                ' other routine gets just the cell and works from the fields that decoding set.
                Case "Call PB"
                    call_pb(DtCell)
                Case "Call FB"
                    call_fb(DtCell, str)

                Case "RET BL"
                    RET_BL(DtCell)


                Case "RET NT"
                    RET_NT(DtCell)

                Case "JUMP"
                    JUMP(DtCell)

                ' An unknown or misspelled keyword draws the cell with bos, the same result as an
                ' empty cell, so no error is raised for text that cannot be decoded.
                Case Else
                    bos(DtCell)

            End Select


        Else

            ' For empty text, string_çöz is not called and updown, tag_1 and Renk_yazı are left
            ' untouched. Only renk_duvar has been updated for this cell.
            bos(DtCell)

        End If
    End Sub

End Class
