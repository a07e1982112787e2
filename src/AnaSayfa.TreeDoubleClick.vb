' Handles a double-click on the instruction tree by opening a block or placing an instruction in
' the ladder grid. A level-3 node is first replaced by its parent, and the node text is checked
' with col_check. Block names open a program or data block, and any other name outside the
' instruction list only moves focus back to DataGridView4. An instruction name is written over the
' current cell. The cell's existing operand text in DataGridView5 is kept only when the old and
' new instructions fall in the same compatibility group. Shared form fields (komut, tag_1, row,
' col, kaydedilmedi) carry state between this method, string_çöz and pic_yap, so their order of
' use matters.
Imports System.IO.Ports
Imports System.Management

Imports System.Xml.XPath
Imports dbAutoTrack.PDFWriter
Imports Renci.SshNet
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Runs in a fixed order: resolve the node, validate it, branch to block opening, check editor
    ''' state, reconcile the old cell content, then redraw at the current cell.
    ''' </summary>
    Private Sub treeviewdoubleclik()
        ' Set before any check, so the unsaved flag is raised even when the method returns early
        ' below.
        kaydedilmedi = True
        Dim el As String
        Try
            ' Instructions are taken from level 2, so a deeper node is swapped for its parent
            ' before its text is read.
            If (TreeView1.SelectedNode.Level = 3) Then TreeView1.SelectedNode = TreeView1.SelectedNode.Parent
            el = TreeView1.SelectedNode.Text
        Catch ex As Exception
            ' With no selected node, reading Level or Text throws, and the double-click is ignored
            ' without a message.
            Exit Sub
        End Try

        ' A zero from col_check rejects the element for the current cell and stops here with
        ' message 62.
        If (col_check(el) = 0) Then
            MsgBox(mesaj(62))
            Exit Sub
        End If
        ' The empty branches only list the instruction names that are placed in the grid further
        ' down. Any other text, such as a block or category node, falls to the Else branch.
        If el = "NO" Then
        ElseIf el = "NC" Then
        ElseIf el = "P_TRIG" Then
        ElseIf el = "P" Then
        ElseIf el = "N_TRIG" Then
        ElseIf el = "N" Then
        ElseIf el = "NOT" Then
        ElseIf el = "Q" Then
        ElseIf el = "S" Then
        ElseIf el = "R" Then
        ElseIf el = "SR" Then
        ElseIf el = "RS" Then
        ElseIf el = "SET_BF" Then
        ElseIf el = "RST_BF" Then
        ElseIf el = "INV_B" Then
        ElseIf el = "INV_W" Then
        ElseIf el = "INV_D" Then
        ElseIf el = "AND_B" Then
        ElseIf el = "AND_W" Then
        ElseIf el = "AND_D" Then
        ElseIf el = "OR_B" Then
        ElseIf el = "OR_W" Then
        ElseIf el = "OR_D" Then
        ElseIf el = "XOR_B" Then
        ElseIf el = "XOR_W" Then
        ElseIf el = "XOR_D" Then
        ElseIf el = "SHR_B" Then
        ElseIf el = "SHR_W" Then
        ElseIf el = "SHR_D" Then
        ElseIf el = "SHL_B" Then
        ElseIf el = "SHL_W" Then
        ElseIf el = "SHL_D" Then
        ElseIf el = "ROR_B" Then
        ElseIf el = "ROR_W" Then
        ElseIf el = "ROR_D" Then
        ElseIf el = "ROL_B" Then
        ElseIf el = "ROL_W" Then
        ElseIf el = "ROL_D" Then
        ElseIf el = "RCV" Then
        ElseIf el = "SEND" Then
        ElseIf el = "MASTER" Then
        ElseIf el = "SLAVE" Then
        ElseIf el = "TSEND" Then
        ElseIf el = "TRCV" Then
        ElseIf el = "TSERVER" Then
        ElseIf el = "TCLIENT" Then
        ElseIf el = "USEND" Then
        ElseIf el = "URCV" Then
        ElseIf el = "USERVER" Then
        ElseIf el = "UCLIENT" Then
        ElseIf el = "SPI" Then
        ElseIf el = "==UI" Then
        ElseIf el = "<>UI" Then
        ElseIf el = ">=UI" Then
        ElseIf el = "<=UI" Then
        ElseIf el = ">UI" Then
        ElseIf el = "<UI" Then
        ElseIf el = "==SI" Then
        ElseIf el = "<>SI" Then
        ElseIf el = ">=SI" Then
        ElseIf el = "<=SI" Then
        ElseIf el = ">SI" Then
        ElseIf el = "<SI" Then
        ElseIf el = "==F" Then
        ElseIf el = "<>F" Then
        ElseIf el = ">=F" Then
        ElseIf el = "<=F" Then
        ElseIf el = ">F" Then
        ElseIf el = "<F" Then
        ElseIf el = "UI_F" Then
        ElseIf el = "F_UI" Then
        ElseIf el = "SI_F" Then
        ElseIf el = "F_SI" Then
        ElseIf el = "BCD_UI" Then
        ElseIf el = "UI_BCD" Then
        ElseIf el = "SCALE" Then
        ElseIf el = "VAL_STR" Then
        ElseIf el = "STR_VAL" Then
        ElseIf el = "CTU" Then
        ElseIf el = "CTD" Then
        ElseIf el = "CTUD" Then
        ElseIf el = "PID" Then
        ElseIf el = "PID_STEP" Then
        ElseIf el = "PWM" Then
        ElseIf el = "ADD_UI" Then
        ElseIf el = "SUB_UI" Then
        ElseIf el = "MUL_UI" Then
        ElseIf el = "DIV_UI" Then
        ElseIf el = "LIM_UI" Then
        ElseIf el = "INC_UI" Then
        ElseIf el = "DEC_UI" Then
        ElseIf el = "MOD_UI" Then
        ElseIf el = "ADD_SI" Then
        ElseIf el = "SUB_SI" Then
        ElseIf el = "MUL_SI" Then
        ElseIf el = "DIV_SI" Then
        ElseIf el = "LIM_SI" Then
        ElseIf el = "INC_SI" Then
        ElseIf el = "DEC_SI" Then
        ElseIf el = "MOD_SI" Then
        ElseIf el = "NEG_IB" Then
        ElseIf el = "NEG_IW" Then
        ElseIf el = "NEG_ID" Then
        ElseIf el = "ABS_IB" Then
        ElseIf el = "ABS_IW" Then
        ElseIf el = "ABS_ID" Then
        ElseIf el = "ADD_F" Then
        ElseIf el = "SUB_F" Then
        ElseIf el = "MUL_F" Then
        ElseIf el = "DIV_F" Then
        ElseIf el = "LIM_F" Then
        ElseIf el = "NEG_F" Then
        ElseIf el = "ABS_F" Then
        ElseIf el = "SQRT" Then
        ElseIf el = "SIN" Then
        ElseIf el = "ASIN" Then
        ElseIf el = "TAN" Then
        ElseIf el = "ATAN" Then
        ElseIf el = "COS" Then
        ElseIf el = "ACOS" Then
        ElseIf el = "LN" Then
        ElseIf el = "LOG_10" Then
        ElseIf el = "EXP" Then
        ElseIf el = "EXPT" Then
        ElseIf el = "MOV_B" Then
        ElseIf el = "MOV_W" Then
        ElseIf el = "MOV_D" Then
        ElseIf el = "MOV_BLK" Then
        ElseIf el = "FILL_BLK" Then
        ElseIf el = "FIELD_R" Then
        ElseIf el = "FIELD_W" Then
        ElseIf el = "MC_INIT" Then
        ElseIf el = "MC_HOME" Then
        ElseIf el = "MC_HALT" Then
        ElseIf el = "MC_MV_ABS" Then
        ElseIf el = "MC_MV_REL" Then
        ElseIf el = "MC_MV_VEL" Then
        ElseIf el = "MC_JOG" Then
        ElseIf el = "MC_WRITE" Then
        ElseIf el = "MC_READ" Then
        ElseIf el = "CREATE_F" Then
        ElseIf el = "DELETE_F" Then
        ElseIf el = "OPEN_F" Then
        ElseIf el = "CLOSE_F" Then
        ElseIf el = "APPEND_F" Then
        ElseIf el = "READ_F" Then
        ElseIf el = "REPLACE_F" Then
        ElseIf el = "NumOfLine" Then
        ElseIf el = "FILE_SIZE" Then
        ElseIf el = "TON" Then
        ElseIf el = "TOF" Then
        ElseIf el = "TP" Then
        ElseIf el = "Call PB" Then
        ElseIf el = "Call FB" Then
        ElseIf el = "RET BL" Then
        ElseIf el = "RET NT" Then
        ElseIf el = "JUMP" Then
        Else
            ' Block names are matched either exactly or by their first three characters. For
            ' example, "PB 12" gives Mid = "PB " and opens as a program block.
            If el = "StartUp Block" Or
               el = "ShutDown Block" Or
               el = "Main Block" Or
               el = "Interrupt" Or
               Mid(el, 1, 3) = "PB " Or
                Mid(el, 1, 3) = "FB " Then
                ' Which of net_gotur or db_gotur runs depends on data_bloklar's visibility.
                ' TextBox2 must hold the block name before blok_getir runs.
                If Not data_bloklar.Visible Then net_gotur() Else db_gotur()
                TextBox2.Text = el
                DataOrLadder(False)
                blok_getir()
            End If
            ' This is a separate If rather than ElseIf. No name can match both this and the block
            ' test above, since "DB " differs from "PB ", "FB " and the four fixed names.
            If (Mid(el, 1, 3) = "DB ") Then
                If (data_bloklar.Visible) Then db_gotur() Else net_gotur()
                TextBox2.Text = el
                DataOrLadder(True)
                db_getir()
            End If
            ' Every non-instruction node ends here, so nothing below runs for it. A category node
            ' that matches no block name only moves focus.
            DataGridView4.Focus()
            Exit Sub
        End If

        ' Placement is refused in three cases, tested in this order. Status_Of visible stops
        ' silently. A visible data_bloklar shows message 70. TextBox2 equal to message 164 shows
        ' message 60.
        If Status_Of.Visible Then Exit Sub
        If data_bloklar.Visible Then
            MsgBox(mesaj(70))
            Exit Sub
        End If
        If TextBox2.Text = mesaj(164) Then
            MsgBox(mesaj(60))
            Exit Sub
        End If
        ' Parses the text stored in DataGridView5 at the row and col left from the previous call,
        ' not yet the newly selected cell. komut and tag_1 are compared right after this call, so
        ' it must run first.
        string_çöz(True, CStr(DataGridView5.Rows(row).Cells(col).Value))
        ' Re-placing the same instruction leaves the cell's operand text untouched. Only a change
        ' of instruction goes through the compatibility test.
        If Not (komut = el) Then
            Dim uyumlu As Boolean = False
            ' Contacts and coils may swap freely, except that Q, R or S onto a tag starting with T
            ' or C is not compatible. For example, komut "NO" with tag_1 "T3" and el "S" leaves
            ' uyumlu False, so the text is cleared. The same tag with el "NC" keeps it.
            If el = "NO" Or el = "NC" Or el = "Q" Or el = "S" Or el = "R" Or el = "P_TRIG" Or el = "N_TRIG" Then
                If komut = "NO" Or komut = "NC" Or komut = "Q" Or komut = "S" Or komut = "R" Or komut = "P_TRIG" Or komut = "N_TRIG" Then
                    If Not ((el = "Q" Or el = "R" Or el = "S") And (Mid(tag_1, 1, 1) = "T" Or Mid(tag_1, 1, 1) = "C")) Then
                        uyumlu = True
                    End If
                End If
            End If
            ' Bitwise, shift and rotate instructions are grouped by width only. AND_B to SHL_B
            ' keeps the operands, while AND_B to AND_W clears them, because _B, _W and _D are
            ' never mixed.
            If el = "AND_B" Or el = "OR_B" Or el = "XOR_B" Or el = "SHR_B" Or el = "SHL_B" Or el = "ROR_B" Or el = "ROL_B" Then
                If komut = "AND_B" Or komut = "OR_B" Or komut = "XOR_B" Or komut = "SHR_B" Or komut = "SHL_B" Or komut = "ROR_B" Or komut = "ROL_B" Then uyumlu = True
            End If
            If el = "AND_W" Or el = "OR_W" Or el = "XOR_W" Or el = "SHR_W" Or el = "SHL_W" Or el = "ROR_W" Or el = "ROL_W" Then
                If komut = "AND_W" Or komut = "OR_W" Or komut = "XOR_W" Or komut = "SHR_W" Or komut = "SHL_W" Or komut = "ROR_W" Or komut = "ROL_W" Then uyumlu = True
            End If
            If el = "AND_D" Or el = "OR_D" Or el = "XOR_D" Or el = "SHR_D" Or el = "SHL_D" Or el = "ROR_D" Or el = "ROL_D" Then
                If komut = "AND_D" Or komut = "OR_D" Or komut = "XOR_D" Or komut = "SHR_D" Or komut = "SHL_D" Or komut = "ROR_D" Or komut = "ROL_D" Then uyumlu = True
            End If
            ' Comparisons are interchangeable only within one data type: unsigned, signed, or
            ' float in the two groups that follow.
            If el = "==UI" Or el = "<>UI" Or el = ">=UI" Or el = "<=UI" Or el = ">UI" Or el = "<UI" Then
                If komut = "==UI" Or komut = "<>UI" Or komut = ">=UI" Or komut = "<=UI" Or komut = ">UI" Or komut = "<UI" Then uyumlu = True
            End If
            If el = "==SI" Or el = "<>SI" Or el = ">=SI" Or el = "<=SI" Or el = ">SI" Or el = "<SI" Then
                If komut = "==SI" Or komut = "<>SI" Or komut = ">=SI" Or komut = "<=SI" Or komut = ">SI" Or komut = "<SI" Then uyumlu = True
            End If
            If el = "==F" Or el = "<>F" Or el = ">=F" Or el = "<=F" Or el = ">F" Or el = "<F" Then
                If komut = "==F" Or komut = "<>F" Or komut = ">=F" Or komut = "<=F" Or komut = ">F" Or komut = "<F" Then uyumlu = True
            End If
            ' CTUD is in no group, so changing to or from it always clears the cell text.
            If el = "CTU" Or el = "CTD" Then
                If komut = "CTU" Or komut = "CTD" Then uyumlu = True
            End If
            ' Addition pairs with multiplication and subtraction with division, each kept apart.
            ' So ADD_UI to SUB_UI clears the operands.
            If el = "ADD_UI" Or el = "MUL_UI" Then
                If komut = "ADD_UI" Or komut = "MUL_UI" Then uyumlu = True
            End If
            If el = "SUB_UI" Or el = "DIV_UI" Then
                If komut = "SUB_UI" Or komut = "DIV_UI" Then uyumlu = True
            End If
            If el = "ADD_SI" Or el = "MUL_SI" Then
                If komut = "ADD_SI" Or komut = "MUL_SI" Then uyumlu = True
            End If
            If el = "SUB_SI" Or el = "DIV_SI" Then
                If komut = "SUB_SI" Or komut = "DIV_SI" Then uyumlu = True
            End If
            If el = "INC_UI" Or el = "DEC_UI" Then
                If komut = "INC_UI" Or komut = "DEC_UI" Then uyumlu = True
            End If
            If el = "INC_SI" Or el = "DEC_SI" Then
                If komut = "INC_SI" Or komut = "DEC_SI" Then uyumlu = True
            End If
            If el = "NEG_IB" Or el = "ABS_IB" Then
                If komut = "NEG_IB" Or komut = "ABS_IB" Then uyumlu = True
            End If
            If el = "NEG_IW" Or el = "ABS_IW" Then
                If komut = "NEG_IW" Or komut = "ABS_IW" Then uyumlu = True
            End If
            If el = "NEG_ID" Or el = "ABS_ID" Then
                If komut = "NEG_ID" Or komut = "ABS_ID" Then uyumlu = True
            End If
            ' EXPT shares the ADD_F and MUL_F group, so switching among these three keeps the
            ' operand text.
            If el = "ADD_F" Or el = "MUL_F" Or el = "EXPT" Then
                If komut = "ADD_F" Or komut = "MUL_F" Or komut = "EXPT" Then uyumlu = True
            End If
            If el = "SUB_F" Or el = "DIV_F" Then
                If komut = "SUB_F" Or komut = "DIV_F" Then uyumlu = True
            End If
            ' The single-input float functions form one group. For example, SIN to LN keeps the
            ' operands, but SIN to ADD_F clears them.
            If el = "NEG_F" Or el = "ABS_F" Or el = "SQRT" Or el = "SIN" Or el = "ASIN" Or el = "TAN" Or el = "ATAN" Or el = "COS" Or el = "ACOS" Or el = "LN" Or el = "LOG_10" Or el = "EXP" Then
                If komut = "NEG_F" Or komut = "ABS_F" Or komut = "SQRT" Or komut = "SIN" Or komut = "ASIN" Or komut = "TAN" Or komut = "ATAN" Or komut = "COS" Or komut = "ACOS" Or komut = "LN" Or komut = "LOG_10" Or komut = "EXP" Then uyumlu = True
            End If
            If el = "TON" Or el = "TOF" Or el = "TP" Then
                If komut = "TON" Or komut = "TOF" Or komut = "TP" Then uyumlu = True
            End If
            If el = "P" Or el = "N" Then
                If komut = "P" Or komut = "N" Then uyumlu = True
            End If
            If el = "SR" Or el = "RS" Then
                If komut = "SR" Or komut = "RS" Then uyumlu = True
            End If
            If el = "SET_BF" Or el = "RST_BF" Then
                If komut = "SET_BF" Or komut = "RST_BF" Then uyumlu = True
            End If
            If el = "BCD_UI" Or el = "UI_BCD" Then
                If komut = "BCD_UI" Or komut = "UI_BCD" Then uyumlu = True
            End If
            ' Only the three move commands swap among themselves. MC_INIT, MC_HOME, MC_HALT and
            ' MC_JOG are in no group.
            If el = "MC_MV_ABS" Or el = "MC_MV_REL" Or el = "MC_MV_VEL" Then
                If komut = "MC_MV_ABS" Or komut = "MC_MV_REL" Or komut = "MC_MV_VEL" Then uyumlu = True
            End If
            If el = "MC_WRITE" Or el = "MC_READ" Then
                If komut = "MC_WRITE" Or komut = "MC_READ" Then uyumlu = True
            End If
            ' File instructions outside these two pairs, such as OPEN_F or CREATE_F, always clear
            ' the cell on change.
            If el = "READ_F" Or el = "REPLACE_F" Then
                If komut = "READ_F" Or komut = "REPLACE_F" Then uyumlu = True
            End If
            If el = "NumOfLine" Or el = "FILE_SIZE" Then
                If komut = "NumOfLine" Or komut = "FILE_SIZE" Then uyumlu = True
            End If
            ' Clears the old operand text at the previous row and col, then records el as the
            ' current instruction so later code sees the new one.
            If Not uyumlu Then DataGridView5.Rows(row).Cells(col).Value = ""
            komut = el
        End If
        ' row and col move to DataGridView4's current cell only here. The earlier read and clear
        ' of DataGridView5 therefore used the previous position.
        row = DataGridView4.CurrentCellAddress.Y
        col = DataGridView4.CurrentCellAddress.X
        ' The colour is assigned just before pic_yap(False), which then runs with the updated row
        ' and col.
        renk_duvar = Color.FromArgb(200, 255, 255)
        pic_yap(False)
        ' Focus returns to the ladder grid so further keyboard editing continues there.
        DataGridView4.Focus()
    End Sub
End Class
