' Redraws one cell of the DataGridView4 grid from the text held at the same row and column of
' DataGridView5, then moves the shared row and col fields onto the grid's current cell. The text
' is parsed by string_çöz. The command name left in komut then picks one routine from a long
' Select Case, and each routine receives the DataGridView4 cell to draw into. Before that
' dispatch, the shared fields renk_duvar and Renk_yazı are set from the cell's selection state and
' from tag_1, and bl_blok_r, bl_blok_c and reset_time are updated. Because row and col are read at
' the start and rewritten at the end, each call draws the cell chosen by the previous call, or by
' other code that set them, and a -1 in either field stops the next call.
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The form-level row and col act as this method's input instead of parameters, so callers must
    ''' set both before calling. Both grids must have a cell at that position, since DataGridView4
    ''' and DataGridView5 are indexed with the same pair. Errors raised while drawing are not caught
    ''' here, because the On Error handler is only switched on after the Select Case has finished.
    ''' </summary>
    Public Sub CellStatus_Refresh()
        ' A -1 in either index means no cell. The fallback at the end of this method writes -1
        ' into both, so a call that follows a failed lookup of the current cell returns here
        ' without drawing.
        If row = -1 Then Exit Sub
        If col = -1 Then Exit Sub

        ' Records the cell being drawn in bl_blok_r and bl_blok_c before row and col are
        ' overwritten at the end, so the drawn position stays readable after this method returns.
        bl_blok_r = row
        bl_blok_c = col
        ' Stores a moment two seconds ahead: a call made at time t leaves reset_time at t plus two
        ' seconds, and each later call pushes it forward again.
        reset_time = Now.AddSeconds(2)

        ' The background follows the DataGridView4 cell's own selection. A selected cell gets
        ' Color.FromArgb(200, 255, 255), which is red 200 with full green and blue, a pale cyan;
        ' any other cell gets white. Both colors are set before any drawing routine below runs.
        If DataGridView4.Rows(row).Cells(col).Selected = True Then
            renk_duvar = Color.FromArgb(200, 255, 255)
        Else
            renk_duvar = Color.White
        End If
        ' Only a cell whose DataGridView5 text is not empty is parsed; an empty one skips straight
        ' to the Else branch and is drawn with bos.
        If DataGridView5.Rows(row).Cells(col).Value <> "" Then
            ' updown is cleared on every parse so that no value from the previously drawn cell
            ' carries over into this one.
            updown = 0
            ' The cell's raw text goes to string_çöz with True as the first argument. The tag_1
            ' and komut checks that follow read those fields right after this call returns.
            string_çöz(True, DataGridView5.Rows(row).Cells(col).Value)

            ' An empty tag_1 is replaced with the placeholder "???", so both cases end with the
            ' same text and the Crimson text color, while any other tag gives Blue.
            If tag_1 = "???" Or tag_1 = "" Then
                tag_1 = "???"
                Renk_yazı = Color.Crimson
            Else
                Renk_yazı = Color.Blue
            End If


            ' komut is matched against the listed names exactly as written. Every branch passes
            ' the same DataGridView4 cell, so adding a command means adding a Case here plus a
            ' routine that accepts a DataGridViewCell.
            Select Case komut

                ' Line and contact cases come first. Pairs such as P and P_TRIG, or N and N_TRIG,
                ' share the same comment text yet call separate routines.
                Case "Vertical Line"
                    vertical_line(DataGridView4.Rows(row).Cells(col))
                Case "Horizontal Line"
                    horizontal_line(DataGridView4.Rows(row).Cells(col))
                Case "NO"
                    'kontak aç
                    açık_kontak(DataGridView4.Rows(row).Cells(col))
                Case "NC"
                    'kontak kapa
                    kapalı_kontak(DataGridView4.Rows(row).Cells(col))
                Case "P"
                    'kontak pozitif yükselen kenar
                    P_KONTAK(DataGridView4.Rows(row).Cells(col))
                Case "P_TRIG"
                    'kontak pozitif yükselen kenar
                    P_TRIG_kontak(DataGridView4.Rows(row).Cells(col))
                Case "N"
                    'kontak negatif düşen kenar
                    N_KONTAK(DataGridView4.Rows(row).Cells(col))
                Case "N_TRIG"
                    'kontak negatif düşen kenar
                    N_TRIG_kontak(DataGridView4.Rows(row).Cells(col))
                Case "NOT"
                    not_(DataGridView4.Rows(row).Cells(col))
                Case "Q"
                    'output
                    Output(DataGridView4.Rows(row).Cells(col))
                Case "S"
                    'Set command
                    Set_insruction(DataGridView4.Rows(row).Cells(col))
                Case "R"
                    'reset command
                    reset(DataGridView4.Rows(row).Cells(col))
                Case "SR"
                    'SR command
                    SR(DataGridView4.Rows(row).Cells(col))
                Case "RS"
                    'RS command
                    RS(DataGridView4.Rows(row).Cells(col))
                Case "SET_BF"
                    'SET_BF command
                    SET_BF(DataGridView4.Rows(row).Cells(col))
                Case "RST_BF"
                    'RST_BF command
                    RST_BF(DataGridView4.Rows(row).Cells(col))
                Case "INV_B"
                    'INV_B command
                    INV_B(DataGridView4.Rows(row).Cells(col))
                Case "INV_W"
                    'INV_W command
                    INV_W(DataGridView4.Rows(row).Cells(col))
                Case "INV_D"
                    'INV_D command
                    INV_D(DataGridView4.Rows(row).Cells(col))

                ' The bitwise families follow one pattern: the suffix _B, _W or _D on the name
                ' selects a routine with the same suffix, for AND, OR, XOR, shift and rotate
                ' alike.
                Case "AND_B"
                    AND_B(DataGridView4.Rows(row).Cells(col))
                Case "AND_W"
                    AND_W(DataGridView4.Rows(row).Cells(col))
                Case "AND_D"
                    AND_D(DataGridView4.Rows(row).Cells(col))


                Case "OR_B"
                    OR_B(DataGridView4.Rows(row).Cells(col))
                Case "OR_W"
                    OR_W(DataGridView4.Rows(row).Cells(col))
                Case "OR_D"
                    OR_D(DataGridView4.Rows(row).Cells(col))

                Case "XOR_B"
                    XOR_B(DataGridView4.Rows(row).Cells(col))
                Case "XOR_W"
                    XOR_W(DataGridView4.Rows(row).Cells(col))
                Case "XOR_D"
                    XOR_D(DataGridView4.Rows(row).Cells(col))

                Case "SHR_B"
                    SHR_B(DataGridView4.Rows(row).Cells(col))
                Case "SHR_W"
                    SHR_W(DataGridView4.Rows(row).Cells(col))
                Case "SHR_D"
                    SHR_D(DataGridView4.Rows(row).Cells(col))

                Case "SHL_B"
                    SHL_B(DataGridView4.Rows(row).Cells(col))
                Case "SHL_W"
                    SHL_W(DataGridView4.Rows(row).Cells(col))
                Case "SHL_D"
                    SHL_D(DataGridView4.Rows(row).Cells(col))

                Case "ROR_B"
                    ROR_B(DataGridView4.Rows(row).Cells(col))
                Case "ROR_W"
                    ROR_W(DataGridView4.Rows(row).Cells(col))
                Case "ROR_D"
                    ROR_D(DataGridView4.Rows(row).Cells(col))

                Case "ROL_B"
                    ROL_B(DataGridView4.Rows(row).Cells(col))
                Case "ROL_W"
                    ROL_W(DataGridView4.Rows(row).Cells(col))
                Case "ROL_D"
                    ROL_D(DataGridView4.Rows(row).Cells(col))
                ' RCV and SEND go to the lowercase routines rcv and send, while the communication
                ' names after them call routines spelled exactly like their Case label.
                Case "RCV"
                    rcv(DataGridView4.Rows(row).Cells(col))
                Case "SEND"
                    send(DataGridView4.Rows(row).Cells(col))

                Case "MASTER"
                    MASTER(DataGridView4.Rows(row).Cells(col))
                Case "SLAVE"
                    SLAVE(DataGridView4.Rows(row).Cells(col))

                Case "TSEND"
                    TSEND(DataGridView4.Rows(row).Cells(col))
                Case "TRCV"
                    TRCV(DataGridView4.Rows(row).Cells(col))
                Case "TSERVER"
                    TSERVER(DataGridView4.Rows(row).Cells(col))
                Case "TCLIENT"
                    TCLIENT(DataGridView4.Rows(row).Cells(col))

                Case "USEND"
                    USEND(DataGridView4.Rows(row).Cells(col))
                Case "URCV"
                    URCV(DataGridView4.Rows(row).Cells(col))
                Case "USERVER"
                    USERVER(DataGridView4.Rows(row).Cells(col))
                Case "UCLIENT"
                    UCLIENT(DataGridView4.Rows(row).Cells(col))
                Case "SPI"
                    SPI(DataGridView4.Rows(row).Cells(col))

                ' Comparisons come in three groups of six, keyed by the suffix UI, SI or F. Within
                ' each group the operator prefix picks the routine, so ">=F" calls b_esit_float
                ' and "<UI" calls küçük_integer.
                Case "==UI"
                    esit_integer(DataGridView4.Rows(row).Cells(col))
                Case "<>UI"
                    farklı_integer(DataGridView4.Rows(row).Cells(col))
                Case ">=UI"
                    b_esit_integer(DataGridView4.Rows(row).Cells(col))
                Case "<=UI"
                    k_esit_integer(DataGridView4.Rows(row).Cells(col))
                Case ">UI"
                    büyük_integer(DataGridView4.Rows(row).Cells(col))
                Case "<UI"
                    küçük_integer(DataGridView4.Rows(row).Cells(col))

                Case "==SI"
                    esit_signed_integer(DataGridView4.Rows(row).Cells(col))
                Case "<>SI"
                    farklı_signed_integer(DataGridView4.Rows(row).Cells(col))
                Case ">=SI"
                    b_esit_signed_integer(DataGridView4.Rows(row).Cells(col))
                Case "<=SI"
                    k_esit_signed_integer(DataGridView4.Rows(row).Cells(col))
                Case ">SI"
                    büyük_signed_integer(DataGridView4.Rows(row).Cells(col))
                Case "<SI"
                    küçük_signed_integer(DataGridView4.Rows(row).Cells(col))

                Case "==F"
                    esit_float(DataGridView4.Rows(row).Cells(col))
                Case "<>F"
                    farklı_float(DataGridView4.Rows(row).Cells(col))
                Case ">=F"
                    b_esit_float(DataGridView4.Rows(row).Cells(col))
                Case "<=F"
                    k_esit_float(DataGridView4.Rows(row).Cells(col))
                Case ">F"
                    büyük_float(DataGridView4.Rows(row).Cells(col))
                Case "<F"
                    küçük_float(DataGridView4.Rows(row).Cells(col))

                ' Conversions are paired in both directions, for example "UI_F" calls Uınt_float
                ' and "F_UI" calls float_Uınt. These routine names use the dotless ı, so a search
                ' for the plain ASCII spelling will not find them.
                Case "UI_F"
                    Uınt_float(DataGridView4.Rows(row).Cells(col))
                Case "F_UI"
                    float_Uınt(DataGridView4.Rows(row).Cells(col))

                Case "SI_F"
                    Sınt_float(DataGridView4.Rows(row).Cells(col))
                Case "F_SI"
                    float_Sınt(DataGridView4.Rows(row).Cells(col))

                Case "BCD_UI"
                    BCD_UI(DataGridView4.Rows(row).Cells(col))
                Case "UI_BCD"
                    UI_BCD(DataGridView4.Rows(row).Cells(col))

                Case "SCALE"
                    SCALE_(DataGridView4.Rows(row).Cells(col))
                Case "VAL_STR"
                    VAL_STR(DataGridView4.Rows(row).Cells(col))
                Case "STR_VAL"
                    STR_VAL(DataGridView4.Rows(row).Cells(col))
                Case "CTU"
                    ctu(DataGridView4.Rows(row).Cells(col))
                Case "CTD"
                    ctd(DataGridView4.Rows(row).Cells(col))
                Case "CTUD"
                    ctud(DataGridView4.Rows(row).Cells(col))
                Case "PID"
                    PID(DataGridView4.Rows(row).Cells(col))
                Case "PID_STEP"
                    PID_STEP(DataGridView4.Rows(row).Cells(col))
                Case "PWM"
                    PWM(DataGridView4.Rows(row).Cells(col))

                    'Integer Operates---------------------------------------------------
                Case "ADD_UI"
                    ' Unsigned arithmetic: the Case labels end in _UI while most routine names use
                    ' the ınt spelling, so a rename on either side has to be matched by hand.
                    add_ınt(DataGridView4.Rows(row).Cells(col))
                Case "SUB_UI"
                    sub_ınt(DataGridView4.Rows(row).Cells(col))
                Case "MUL_UI"
                    mul_ınt(DataGridView4.Rows(row).Cells(col))
                Case "DIV_UI"
                    dıv_ınt(DataGridView4.Rows(row).Cells(col))
                Case "LIM_UI"
                    LIM_UI(DataGridView4.Rows(row).Cells(col))
                Case "INC_UI"
                    ınc_ınt(DataGridView4.Rows(row).Cells(col))
                Case "DEC_UI"
                    dec_ınt(DataGridView4.Rows(row).Cells(col))
                Case "MOD_UI"
                    MOD_UI(DataGridView4.Rows(row).Cells(col))

                    'Signed Integer Operates------------------------------------------------------
                Case "ADD_SI"
                    ' Signed arithmetic mirrors the unsigned block case for case, with _SI labels
                    ' and signed_ınt routine names.
                    add_signed_ınt(DataGridView4.Rows(row).Cells(col))
                Case "SUB_SI"
                    sub_signed_ınt(DataGridView4.Rows(row).Cells(col))
                Case "MUL_SI"
                    mul_signed_ınt(DataGridView4.Rows(row).Cells(col))
                Case "DIV_SI"
                    dıv_signed_ınt(DataGridView4.Rows(row).Cells(col))
                Case "LIM_SI"
                    LIM_SI(DataGridView4.Rows(row).Cells(col))
                Case "INC_SI"
                    ınc_signed_ınt(DataGridView4.Rows(row).Cells(col))
                Case "DEC_SI"
                    dec_signed_ınt(DataGridView4.Rows(row).Cells(col))
                Case "MOD_SI"
                    MOD_SI(DataGridView4.Rows(row).Cells(col))

                ' NEG and ABS are keyed by width with the suffixes IB, IW and ID, while their
                ' float versions further down use NEG_F and ABS_F.
                Case "NEG_IB"
                    NEG_IB(DataGridView4.Rows(row).Cells(col))
                Case "NEG_IW"
                    NEG_IW(DataGridView4.Rows(row).Cells(col))
                Case "NEG_ID"
                    NEG_ID(DataGridView4.Rows(row).Cells(col))


                Case "ABS_IB"
                    ABS_IB(DataGridView4.Rows(row).Cells(col))
                Case "ABS_IW"
                    ABS_IW(DataGridView4.Rows(row).Cells(col))
                Case "ABS_ID"
                    ABS_ID(DataGridView4.Rows(row).Cells(col))

                    'Real Operates---------------------------------------------------
                Case "ADD_F"
                    add_float(DataGridView4.Rows(row).Cells(col))
                Case "SUB_F"
                    sub_float(DataGridView4.Rows(row).Cells(col))
                Case "MUL_F"
                    mul_float(DataGridView4.Rows(row).Cells(col))
                Case "DIV_F"
                    dıv_float(DataGridView4.Rows(row).Cells(col))
                Case "LIM_F"
                    LIM_F(DataGridView4.Rows(row).Cells(col))


                Case "NEG_F"
                    NEG_F(DataGridView4.Rows(row).Cells(col))

                Case "ABS_F"
                    ABS_F(DataGridView4.Rows(row).Cells(col))

                Case "SQRT"
                    SQRT(DataGridView4.Rows(row).Cells(col))

                Case "SIN"
                    SIN(DataGridView4.Rows(row).Cells(col))
                Case "ASIN"
                    ASIN(DataGridView4.Rows(row).Cells(col))
                Case "TAN"
                    TAN(DataGridView4.Rows(row).Cells(col))
                Case "ATAN"
                    ATAN(DataGridView4.Rows(row).Cells(col))
                Case "COS"
                    COS(DataGridView4.Rows(row).Cells(col))
                Case "ACOS"
                    ACOS(DataGridView4.Rows(row).Cells(col))

                Case "LN"
                    LN(DataGridView4.Rows(row).Cells(col))
                Case "LOG_10"
                    LOG_10(DataGridView4.Rows(row).Cells(col))
                Case "EXP"
                    EXP(DataGridView4.Rows(row).Cells(col))
                Case "EXPT"
                    EXPT(DataGridView4.Rows(row).Cells(col))


                ' Among the move names, only MOV_B, MOV_W and MOV_D call routines with spelled-out
                ' names (move_byte, move_word, move_dword); MOV_BLK and FILL_BLK keep their label
                ' as the routine name.
                Case "MOV_B"
                    move_byte(DataGridView4.Rows(row).Cells(col))
                Case "MOV_W"
                    move_word(DataGridView4.Rows(row).Cells(col))
                Case "MOV_D"
                    move_dword(DataGridView4.Rows(row).Cells(col))

                Case "MOV_BLK"
                    MOV_BLK(DataGridView4.Rows(row).Cells(col))
                Case "FILL_BLK"
                    FILL_BLK(DataGridView4.Rows(row).Cells(col))

                Case "FIELD_R"
                    FIELD_R(DataGridView4.Rows(row).Cells(col))
                Case "FIELD_W"
                    FIELD_W(DataGridView4.Rows(row).Cells(col))

                ' The motion commands, the file commands, NumOfLine and FILE_SIZE each call a
                ' routine with exactly the same name as their label.
                Case "MC_INIT"
                    MC_INIT(DataGridView4.Rows(row).Cells(col))
                Case "MC_HOME"
                    MC_HOME(DataGridView4.Rows(row).Cells(col))
                Case "MC_HALT"
                    MC_HALT(DataGridView4.Rows(row).Cells(col))
                Case "MC_MV_ABS"
                    MC_MV_ABS(DataGridView4.Rows(row).Cells(col))
                Case "MC_MV_REL"
                    MC_MV_REL(DataGridView4.Rows(row).Cells(col))
                Case "MC_MV_VEL"
                    MC_MV_VEL(DataGridView4.Rows(row).Cells(col))
                Case "MC_JOG"
                    MC_JOG(DataGridView4.Rows(row).Cells(col))

                Case "MC_WRITE"
                    MC_WRITE(DataGridView4.Rows(row).Cells(col))
                Case "MC_READ"
                    MC_READ(DataGridView4.Rows(row).Cells(col))


                Case "CREATE_F"
                    CREATE_F(DataGridView4.Rows(row).Cells(col))
                Case "DELETE_F"
                    DELETE_F(DataGridView4.Rows(row).Cells(col))
                Case "OPEN_F"
                    OPEN_F(DataGridView4.Rows(row).Cells(col))
                Case "CLOSE_F"
                    CLOSE_F(DataGridView4.Rows(row).Cells(col))
                Case "APPEND_F"
                    APPEND_F(DataGridView4.Rows(row).Cells(col))
                Case "READ_F"
                    READ_F(DataGridView4.Rows(row).Cells(col))
                Case "REPLACE_F"
                    REPLACE_F(DataGridView4.Rows(row).Cells(col))

                Case "NumOfLine"
                    NumOfLine(DataGridView4.Rows(row).Cells(col))
                Case "FILE_SIZE"
                    FILE_SIZE(DataGridView4.Rows(row).Cells(col))


                ' TON and TOF go to the lowercase routines ton and tof, while TP keeps its
                ' capitals.
                Case "TON"
                    ton(DataGridView4.Rows(row).Cells(col))
                Case "TOF"
                    tof(DataGridView4.Rows(row).Cells(col))
                Case "TP"
                    TP(DataGridView4.Rows(row).Cells(col))

                ' The call and return names contain a space, so the parsed komut must carry that
                ' space, as in "Call PB", to reach these branches.
                Case "Call PB"
                    call_pb(DataGridView4.Rows(row).Cells(col))
                Case "Call FB"
                    ' Call FB is the only branch that also receives the raw DataGridView5 text,
                    ' which is read again from the grid rather than taken from the parsed fields.
                    call_fb(DataGridView4.Rows(row).Cells(col), DataGridView5.Rows(row).Cells(col).Value)
                Case "RET BL"
                    RET_BL(DataGridView4.Rows(row).Cells(col))
                Case "RET NT"
                    RET_NT(DataGridView4.Rows(row).Cells(col))
                Case "JUMP"
                    JUMP(DataGridView4.Rows(row).Cells(col))


                ' Any komut not listed above, including a misspelled one, is drawn the same way as
                ' an empty cell, through bos.
                Case Else
                    bos(DataGridView4.Rows(row).Cells(col))
            End Select
        Else
            ' For empty DataGridView5 text the cell is drawn with bos, and string_çöz, updown and
            ' Renk_yazı are left as the previous call set them.
            bos(DataGridView4.Rows(row).Cells(col))
        End If

        ' The error handler is switched on only here, so it covers the two CurrentCell reads below
        ' and nothing above. When DataGridView4 has no current cell, CurrentCell is Nothing, and
        ' reading RowIndex raises an error that jumps to kurtar.
        On Error GoTo kurtar
        ' row and col now follow the grid's current cell, so the next call draws that cell. For
        ' example, with the cursor on row 3, column 5, the next call redraws (3, 5) and stores 3
        ' and 5 in bl_blok_r and bl_blok_c.
        row = DataGridView4.CurrentCell.RowIndex
        col = DataGridView4.CurrentCell.ColumnIndex
        ' Leaves before the kurtar label, so a successful read keeps its indices instead of
        ' falling through to the -1 fallback.
        Exit Sub
kurtar:
        ' The fallback is -1, so on the next call the guard at the top stops it and no cell is
        ' redrawn.
        row = -1
        col = -1
    End Sub

End Class
