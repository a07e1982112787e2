' Draws the ladder view of the selected tab and block, and keeps a bounded undo history for each
' tab and block beside it. reload reads each instruction text from DataGridView5 and parses it
' with string_çöz. It then hands the matching DataGridView4 cell to a drawing routine chosen by
' the parsed name. The form-level fields komut, tag_1, Renk_yazı, renk_duvar and updown carry
' values between these steps. History lives in the shared arrays undoredo_, undoredo_index_,
' undoredo_cnt_ and undoredo_max_, all keyed by tab index and block number, and undoredo_degisti
' tells reload whether the texts still equal the slot at the current count.
Imports System.Net.Sockets
Imports System.IO.Ports
Imports Microsoft.VisualBasic
Imports System.Math
Imports System.Object
Imports System.Drawing
Imports Dundas.Charting.WinControl
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Security
Imports Renci.SshNet

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Redraws the 16×16 ladder grid in DataGridView4 from the instruction texts held in
    ''' DataGridView5. Unless the redraw comes from undo or redo, or leaves the texts as last
    ''' recorded, it records a history slot for the
    ''' current tab and block. It then updates the Undo and Redo buttons.
    ''' </summary>
    Private Sub reload()
        ' The selected tab index is stored in a Byte and used as the first key of every history
        ' array, so the index must fit in 0 to 255.
        Dim i As Byte

        ' The block number comes from blok_no_bul on TextBox2's text and is the last key of every
        ' history array. A different block on the same tab therefore has its own count, max and
        ' snapshots.
        Dim blok_nosu As Integer = blok_no_bul(TextBox2.Text)

        Dim kontrol As Boolean
        ' SelectedIndex is -1 when no tab is selected. The sub then returns before touching
        ' history, buttons or the grid, and GetOtherNetwork is not called.
        If TabControl2.SelectedIndex = -1 Then
            Exit Sub
        Else
            i = TabControl2.SelectedIndex
            ' Recording needs the undoredo_dan flag to be False and, in addition, either an empty
            ' history (count 0) or texts that differ from the slot at the current count. For
            ' example, with count 3 and slot 3 equal to the grid, nothing is recorded and only the
            ' button states are refreshed. With count 0, undoredo_degisti is not called at all.
            Dim kayit As Boolean = undoredo_dan = False AndAlso (undoredo_cnt_(i, blok_nosu) = 0 OrElse undoredo_degisti(i, blok_nosu))
            If kayit Then
                ' The count now points at the new slot, so the snapshot written in the row loop
                ' and the cell position stored below both land one slot past the previous state.
                undoredo_cnt_(i, blok_nosu) = undoredo_cnt_(i, blok_nosu) + 1
                ' The history holds slots 0 to 100. Reaching 101 means the buffer is full, and the
                ' oldest slot must be dropped before the new one is written.
                If undoredo_cnt_(i, blok_nosu) > 100 Then

                    ' Each pass copies slot j+1 into slot j, so slot 0 is lost and slots 1 to 100
                    ' move down by one. Slot 100 keeps its old texts until the row loop overwrites
                    ' it. Example: on entry with count 100, count becomes 101, the shift runs, and
                    ' count returns to 100, so the new snapshot goes into slot 100.
                    For j = 0 To 99
                        For c = 0 To 15
                            For cc = 0 To 15
                                undoredo_(i, c, cc, j, blok_nosu) = undoredo_(i, c, cc, j + 1, blok_nosu)
                            Next
                        Next
                        ' The stored cell positions move with the snapshots, so each slot number
                        ' keeps its own pair of texts and position.
                        undoredo_index_(i, j, 0, blok_nosu) = undoredo_index_(i, j + 1, 0, blok_nosu)
                        undoredo_index_(i, j, 1, blok_nosu) = undoredo_index_(i, j + 1, 1, blok_nosu)

                    Next
                    ' After the shift the count is back to 100, the last slot of the buffer, which
                    ' the new snapshot then overwrites.
                    undoredo_cnt_(i, blok_nosu) = undoredo_cnt_(i, blok_nosu) - 1
                End If
                ' The current cell of DataGridView4 is saved in the same slot number as the
                ' snapshot, with the row (Y) in entry 0 and the column (X) in entry 1.
                undoredo_index_(i, undoredo_cnt_(i, blok_nosu), 0, blok_nosu) = DataGridView4.CurrentCellAddress.Y
                undoredo_index_(i, undoredo_cnt_(i, blok_nosu), 1, blok_nosu) = DataGridView4.CurrentCellAddress.X

                ' Setting max equal to count discards any redo steps beyond the new slot. A fresh
                ' edit after an undo therefore cuts off the undone branch.
                undoredo_max_(i, blok_nosu) = undoredo_cnt_(i, blok_nosu)
                ' A newly recorded slot is always the last one, so there is nothing to redo.
                ToolStripButtonRedo.Enabled = False

            Else
                ' Without recording, redo is offered only when max is past count. Example: after
                ' undoing from 6 to 4 with max 6, Redo is enabled; at count 6 it is not.
                If undoredo_max_(i, blok_nosu) <= undoredo_cnt_(i, blok_nosu) Then
                    ToolStripButtonRedo.Enabled = False
                Else
                    ToolStripButtonRedo.Enabled = True
                End If

            End If
            ' Undo needs at least one earlier slot, so it stays disabled while the count is 0.
            If undoredo_cnt_(i, blok_nosu) > 0 Then

                ToolStripButtonUndo.Enabled = True
            Else
                ToolStripButtonUndo.Enabled = False
            End If
            ' kontrol is set only while recording. It becomes True if any cell text differs from
            ' the slot just before the new one, and the check after the loop reads it.
            kontrol = False
            For row = 0 To 15
                ' The 16 texts of the row are gathered first so that the row's height, from
                ' GetMaxHeight, is set before any of its cells is drawn.
                Dim rowcelldeger(15) As String
                For col = 0 To 15
                    rowcelldeger(col) = DataGridView5.Rows(row).Cells(col).Value
                Next
                DataGridView4.Rows(row).Height = GetMaxHeight(rowcelldeger)

                For col = 0 To 15

                    If kayit Then
                        ' The snapshot for the new slot is filled cell by cell in the same pass
                        ' that draws the grid, so recording needs no separate loop over the 256
                        ' cells.
                        undoredo_(i, row, col, undoredo_cnt_(i, blok_nosu), blok_nosu) = DataGridView5.Rows(row).Cells(col).Value
                        ' The new texts are compared with slot count-1, the state before this
                        ' redraw. On the very first record (count 0 to 1), this is slot 0.
                        If undoredo_(i, row, col, undoredo_cnt_(i, blok_nosu) - 1, blok_nosu) <> DataGridView5.Rows(row).Cells(col).Value Then
                            kontrol = True
                        End If
                    End If

                    ' renk_duvar is a form field, not an argument. It is set for each cell just
                    ' before that cell's drawing call, light cyan for a selected cell and white
                    ' otherwise.
                    If DataGridView4.Rows(row).Cells(col).Selected = True Then
                        renk_duvar = Color.FromArgb(200, 255, 255)
                    Else
                        renk_duvar = Color.White
                    End If

                    ' An empty text skips parsing and draws the cell through bos, the same routine
                    ' used for unknown instruction names.
                    If DataGridView5.Rows(row).Cells(col).Value <> "" Then
                        updown = 0
                        ' updown is cleared before every parse. After string_çöz returns, the code
                        ' reads komut and tag_1, so those fields carry its result into the checks
                        ' and dispatch below.
                        string_çöz(True, DataGridView5.Rows(row).Cells(col).Value)
                        ' A missing tag, or one that is already "???", is shown as "???" in
                        ' crimson. Any other tag is drawn in blue. Renk_yazı, like renk_duvar, is
                        ' a field set before the drawing call rather than passed in.
                        If tag_1 = "???" Or tag_1 = "" Then
                            tag_1 = "???"
                            Renk_yazı = Color.Crimson
                        Else
                            Renk_yazı = Color.Blue
                        End If

                        ' The parsed instruction name picks the drawing routine. Each routine
                        ' receives the DataGridView4 cell at the same row and column as the
                        ' DataGridView5 text it was parsed from.
                        Select Case (komut)
                            Case "Vertical Line"
                                vertical_line(DataGridView4.Rows(row).Cells(col))

                            Case "Horizontal Line"
                                horizontal_line(DataGridView4.Rows(row).Cells(col))

                            Case "NO" 'Acık Kontak"
                                açık_kontak(DataGridView4.Rows(row).Cells(col))

                            Case "NC" 'Kapalı Kontak"
                                kapalı_kontak(DataGridView4.Rows(row).Cells(col))

                            Case "P" 'positive Kontak"
                                P_KONTAK(DataGridView4.Rows(row).Cells(col))

                            Case "P_TRIG" 'positive trig Kontak"
                                P_TRIG_kontak(DataGridView4.Rows(row).Cells(col))

                            Case "N" 'negative Kontak"
                                N_KONTAK(DataGridView4.Rows(row).Cells(col))

                            Case "N_TRIG" 'negative trig Kontak"
                                N_TRIG_kontak(DataGridView4.Rows(row).Cells(col))

                            Case "NOT"
                                not_(DataGridView4.Rows(row).Cells(col))

                            Case "Q" 'output"
                                Output(DataGridView4.Rows(row).Cells(col))

                            Case "S"
                                Set_insruction(DataGridView4.Rows(row).Cells(col))

                            Case "R"
                                reset(DataGridView4.Rows(row).Cells(col))

                            Case "SR"
                                SR(DataGridView4.Rows(row).Cells(col))

                            Case "RS"
                                RS(DataGridView4.Rows(row).Cells(col))

                            Case "SET_BF"
                                SET_BF(DataGridView4.Rows(row).Cells(col))

                            Case "RST_BF"
                                RST_BF(DataGridView4.Rows(row).Cells(col))

                            Case "INV_B"
                                INV_B(DataGridView4.Rows(row).Cells(col))

                            Case "INV_W"
                                INV_W(DataGridView4.Rows(row).Cells(col))

                            Case "INV_D"
                                INV_D(DataGridView4.Rows(row).Cells(col))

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
                                '---------------------------------------
                            Case "==UI"
                                ' The comparison cases come in three groups of six operators, with
                                ' the suffixes UI, SI and F, and each operator has its own
                                ' routine.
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
                                '--------------------------------------------------------
                            Case "UI_F"
                                ' The four conversion cases pair UI and SI with F in both
                                ' directions, each with its own routine.
                                Uınt_float(DataGridView4.Rows(row).Cells(col))
                            Case "F_UI"
                                float_Uınt(DataGridView4.Rows(row).Cells(col))
                            Case "SI_F"
                                Sınt_float(DataGridView4.Rows(row).Cells(col))
                            Case "F_SI"
                                float_Sınt(DataGridView4.Rows(row).Cells(col))
                                '----------------------------------------------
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

                            Case "ADD_UI"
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

                            Case "ADD_SI"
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

                            Case "TON"
                                ton(DataGridView4.Rows(row).Cells(col))

                            Case "TOF"
                                tof(DataGridView4.Rows(row).Cells(col))

                            Case "TP"
                                TP(DataGridView4.Rows(row).Cells(col))

                            Case "Call PB"
                                call_pb(DataGridView4.Rows(row).Cells(col))

                            Case "Call FB"
                                ' Call FB is the only case that also passes the cell's raw text
                                ' from DataGridView5 to its routine, besides the cell to draw.
                                call_fb(DataGridView4.Rows(row).Cells(col), DataGridView5.Rows(row).Cells(col).Value)
                            Case "RET BL"
                                RET_BL(DataGridView4.Rows(row).Cells(col))

                            Case "RET NT"
                                RET_NT(DataGridView4.Rows(row).Cells(col))
                            Case "JUMP"
                                JUMP(DataGridView4.Rows(row).Cells(col))

                            ' A name that matches no case is drawn as an empty cell, so an unknown
                            ' instruction text leaves its cell drawn like a blank one.
                            Case Else
                                bos(DataGridView4.Rows(row).Cells(col))

                        End Select
                    Else
                        bos(DataGridView4.Rows(row).Cells(col))

                    End If
                Next
            Next
            ' updown is cleared again so no value set during the last cell's parse or drawing is
            ' left behind after the redraw.
            updown = 0
            ' row and col are not declared in this sub, so the loops above used form-level fields
            ' and left them at 16. Here they are set back to the current cell's row and column.
            row = DataGridView4.CurrentCellAddress.Y
            col = DataGridView4.CurrentCellAddress.X
            If kayit Then
                ' A redraw that changed no cell is not recorded above; a recorded slot that still
                ' matches the previous one is given back. The snapshot is
                ' cleared and count and max both step back, so refreshing the grid without an edit
                ' adds no undo step. Example: count 5 becomes 6 on entry, nothing differs from
                ' slot 5, so slot 6 is emptied and count returns to 5. While count is 1, the slot
                ' is kept even when it matches slot 0.
                If kontrol = False Then
                    ' A slot is given back only when count is above 1. At count 1 the snapshot is
                    ' kept even when it matches slot 0, so the first recorded state always
                    ' survives.
                    If undoredo_cnt_(i, blok_nosu) > 1 Then
                        For satir As Integer = 0 To 15
                            For sutun As Integer = 0 To 15
                                ' Only the 256 texts of the extra slot are cleared. The
                                ' undoredo_index_ entries at that number stay as they are until
                                ' the next recording writes a new position into the same slot
                                ' number.
                                undoredo_(i, satir, sutun, undoredo_cnt_(i, blok_nosu), blok_nosu) = Nothing
                            Next
                        Next
                        ' count and max step back together, which leaves no redo step pointing at
                        ' the cleared slot.
                        undoredo_cnt_(i, blok_nosu) = undoredo_cnt_(i, blok_nosu) - 1
                        undoredo_max_(i, blok_nosu) = undoredo_cnt_(i, blok_nosu)

                    End If
                End If
            End If

            ' GetOtherNetwork runs on every path that gets past the tab check, after history,
            ' buttons and all 256 cells have been updated.
            GetOtherNetwork()


        End If
    End Sub

    ''' <summary>
    ''' Tells reload whether the grid has moved away from the stored state. It compares every
    ''' DataGridView5 cell text with the snapshot in the slot at the current count for tab i and
    ''' block blok_nosu, and returns True on any difference.
    ''' </summary>
    Private Function undoredo_degisti(ByVal i As Byte, ByVal blok_nosu As Integer) As Boolean
        For satir As Integer = 0 To 15
            For sutun As Integer = 0 To 15
                ' The scan stops at the first differing cell. Example: if only row 2, column 5 was
                ' edited, the scan returns True at that cell and skips the remaining cells.
                If undoredo_(i, satir, sutun, undoredo_cnt_(i, blok_nosu), blok_nosu) <> DataGridView5.Rows(satir).Cells(sutun).Value Then
                    Return True
                End If
            Next
        Next
        ' All 256 texts equal the current slot, so reload leaves the history unchanged and only
        ' refreshes the button states and the grid.
        Return False
    End Function

End Class
