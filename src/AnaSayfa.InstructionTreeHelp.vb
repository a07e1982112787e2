Imports System.Threading
Imports System.IO
Imports Renci.SshNet
Imports Renci.SshNet.Common
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    'Event Region
    Private Sub TreeView1_AfterSelect(sender As System.Object, e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        ' The flag swallows exactly one AfterSelect. It is cleared, and that selection changes
        ' neither the help text nor the editor. The next selection is handled normally.
        If (TreeviewAfterSelectBlock) = True Then
            ' Because this branch never touches InfoTextBox, the box keeps whatever text it showed
            ' before, even though the tree now has a different node selected.
            TreeviewAfterSelectBlock = False
        Else


            ' This must stay ahead of the name lookup, because the prefix fallback after it treats
            ' an empty box as "no exact match".
            InfoTextBox.Text = ""
            ' In AfterSelect the selected node is the one just chosen, so ax holds its caption.
            ' Each test below needs the whole caption to match, spaces included, so "Call PB"
            ' matches only with exactly one space between the two words.
            Dim ax As String = TreeView1.SelectedNode.Text
            ' Node text is compared against each name in turn, and the first match wins. If a tree
            ' node is renamed without changing its string here, it gets no help text. The indexes
            ' into Ins_mesaj are not in tree order; for example, "P" uses 133 but "P_TRIG" uses
            ' 12. The highest index used is 183, so Ins_mesaj must accept every index up to that.
            If (ax = "Programs") Then
                'Project Programs Instruction Region
                InfoTextBox.Text = Ins_mesaj(0)
            ElseIf (ax = "StartUp Block") Then
                ' Messages 1 to 4 belong to the four fixed blocks. Each branch assigns the help
                ' text before the guarded call, so the new text is already in the box whatever
                ' treeviewdoubleclik then does.
                InfoTextBox.Text = Ins_mesaj(1)
                ' treeviewdoubleclikBlock only suppresses the call. The help text above is still
                ' replaced either way.
                If (treeviewdoubleclikBlock = False) Then
                    ' treeviewdoubleclik takes no arguments, so anything it needs about the
                    ' selection must come from the form itself rather than from this handler.
                    treeviewdoubleclik()
                End If
            ElseIf (ax = "ShutDown Block") Then
                ' ShutDown, Interrupt and Main repeat the StartUp pattern with messages 2, 3 and
                ' 4. A new exact name that needs the same behaviour must copy both the assignment
                ' and the guarded call into its own branch.
                InfoTextBox.Text = Ins_mesaj(2)
                If (treeviewdoubleclikBlock = False) Then
                    treeviewdoubleclik()
                End If
            ElseIf (ax = "Interrupt") Then
                InfoTextBox.Text = Ins_mesaj(3)
                If (treeviewdoubleclikBlock = False) Then
                    treeviewdoubleclik()
                End If
            ElseIf (ax = "Main Block") Then
                InfoTextBox.Text = Ins_mesaj(4)
                If (treeviewdoubleclikBlock = False) Then
                    treeviewdoubleclik()
                End If
            ElseIf (ax = "Program Block") Then
                ' Unlike the four fixed blocks above, this node and every name after it only show
                ' help text and never call treeviewdoubleclik.
                InfoTextBox.Text = Ins_mesaj(5)
            ElseIf (ax = "Function Block") Then
                ' "Function Block" and "Data Block" are matched here by their full caption, so
                ' they never reach the prefix tests at the end. "Data Block" shows message 7,
                ' while a caption such as "DB 5" falls through to the prefix tests and shows 129.
                InfoTextBox.Text = Ins_mesaj(6)
            ElseIf (ax = "Data Block") Then
                InfoTextBox.Text = Ins_mesaj(7)

            ElseIf (ax = "Instructions") Then
                ' Category captions get their own message in the same way as leaf instructions.
                ' Selecting "Instructions" shows message 8 and nothing else happens.
                InfoTextBox.Text = Ins_mesaj(8)
            ElseIf (ax = "Bit Logic") Then
                ' The "Bit Logic" heading uses 9 and its first items follow in order. "NO" is 10,
                ' "NC" is 11, and "Q", "S" and "R" are 15 to 17.
                InfoTextBox.Text = Ins_mesaj(9)
            ElseIf (ax = "NO") Then
                InfoTextBox.Text = Ins_mesaj(10)
            ElseIf (ax = "NC") Then
                InfoTextBox.Text = Ins_mesaj(11)
            ElseIf (ax = "P") Then
                InfoTextBox.Text = Ins_mesaj(133)
            ElseIf (ax = "P_TRIG") Then
                InfoTextBox.Text = Ins_mesaj(12)
            ElseIf (ax = "N") Then
                InfoTextBox.Text = Ins_mesaj(134)
            ElseIf (ax = "N_TRIG") Then
                InfoTextBox.Text = Ins_mesaj(13)
            ElseIf (ax = "NOT") Then
                InfoTextBox.Text = Ins_mesaj(14)
            ElseIf (ax = "Q") Then
                InfoTextBox.Text = Ins_mesaj(15)
            ElseIf (ax = "S") Then
                InfoTextBox.Text = Ins_mesaj(16)
            ElseIf (ax = "R") Then
                InfoTextBox.Text = Ins_mesaj(17)
            ElseIf (ax = "SR") Then
                ' Messages 133 to 138 all go to Bit Logic names. They sit after the run 12 to 17
                ' used by the other items in that group, so the indexes for a group can be split
                ' across two ranges.
                InfoTextBox.Text = Ins_mesaj(135)
            ElseIf (ax = "RS") Then
                InfoTextBox.Text = Ins_mesaj(136)


            ElseIf (ax = "SET_BF") Then
                InfoTextBox.Text = Ins_mesaj(137)
            ElseIf (ax = "RST_BF") Then
                InfoTextBox.Text = Ins_mesaj(138)
            ElseIf (ax = "Bit Operation") Then
                ' The "Bit Operation" heading uses 163, far from its items, which run from 18 to
                ' 41. Selecting the heading shows 163, and selecting "INV_B" shows 18.
                InfoTextBox.Text = Ins_mesaj(163)
            ElseIf (ax = "INV_B") Then
                ' Each operation here takes three consecutive indexes in the order _B, _W, _D. For
                ' example, ROL starts at 39, so "ROL_D" is 39 + 2 = 41.
                InfoTextBox.Text = Ins_mesaj(18)
            ElseIf (ax = "INV_W") Then
                InfoTextBox.Text = Ins_mesaj(19)
            ElseIf (ax = "INV_D") Then
                InfoTextBox.Text = Ins_mesaj(20)
            ElseIf (ax = "AND_B") Then
                InfoTextBox.Text = Ins_mesaj(21)
            ElseIf (ax = "AND_W") Then
                InfoTextBox.Text = Ins_mesaj(22)
            ElseIf (ax = "AND_D") Then
                InfoTextBox.Text = Ins_mesaj(23)
            ElseIf (ax = "OR_B") Then
                InfoTextBox.Text = Ins_mesaj(24)
            ElseIf (ax = "OR_W") Then
                InfoTextBox.Text = Ins_mesaj(25)
            ElseIf (ax = "OR_D") Then
                InfoTextBox.Text = Ins_mesaj(26)
            ElseIf (ax = "XOR_B") Then
                InfoTextBox.Text = Ins_mesaj(27)
            ElseIf (ax = "XOR_W") Then
                InfoTextBox.Text = Ins_mesaj(28)
            ElseIf (ax = "XOR_D") Then
                InfoTextBox.Text = Ins_mesaj(29)
            ElseIf (ax = "SHR_B") Then
                InfoTextBox.Text = Ins_mesaj(30)
            ElseIf (ax = "SHR_W") Then
                InfoTextBox.Text = Ins_mesaj(31)
            ElseIf (ax = "SHR_D") Then
                InfoTextBox.Text = Ins_mesaj(32)
            ElseIf (ax = "SHL_B") Then
                InfoTextBox.Text = Ins_mesaj(33)
            ElseIf (ax = "SHL_W") Then
                InfoTextBox.Text = Ins_mesaj(34)
            ElseIf (ax = "SHL_D") Then
                InfoTextBox.Text = Ins_mesaj(35)
            ElseIf (ax = "ROR_B") Then
                InfoTextBox.Text = Ins_mesaj(36)
            ElseIf (ax = "ROR_W") Then
                InfoTextBox.Text = Ins_mesaj(37)
            ElseIf (ax = "ROR_D") Then
                InfoTextBox.Text = Ins_mesaj(38)
            ElseIf (ax = "ROL_B") Then
                InfoTextBox.Text = Ins_mesaj(39)
            ElseIf (ax = "ROL_W") Then
                InfoTextBox.Text = Ins_mesaj(40)
            ElseIf (ax = "ROL_D") Then
                InfoTextBox.Text = Ins_mesaj(41)


            ElseIf (ax = "Communication") Then
                ' "Communication" uses 42, and "RCV" and "SEND" take 43 and 44. Every other item
                ' in this group, from "MASTER" through "SPI", uses 139 to 149 in caption order.
                InfoTextBox.Text = Ins_mesaj(42)

            ElseIf (ax = "RCV") Then
                InfoTextBox.Text = Ins_mesaj(43)
            ElseIf (ax = "SEND") Then
                InfoTextBox.Text = Ins_mesaj(44)
            ElseIf (ax = "MASTER") Then
                InfoTextBox.Text = Ins_mesaj(139)
            ElseIf (ax = "SLAVE") Then
                InfoTextBox.Text = Ins_mesaj(140)
            ElseIf (ax = "TSEND") Then
                InfoTextBox.Text = Ins_mesaj(141)
            ElseIf (ax = "TRCV") Then
                InfoTextBox.Text = Ins_mesaj(142)
            ElseIf (ax = "TSERVER") Then
                InfoTextBox.Text = Ins_mesaj(143)
            ElseIf (ax = "TCLIENT") Then
                InfoTextBox.Text = Ins_mesaj(144)
            ElseIf (ax = "USEND") Then
                InfoTextBox.Text = Ins_mesaj(145)
            ElseIf (ax = "URCV") Then
                InfoTextBox.Text = Ins_mesaj(146)
            ElseIf (ax = "USERVER") Then
                InfoTextBox.Text = Ins_mesaj(147)
            ElseIf (ax = "UCLIENT") Then
                InfoTextBox.Text = Ins_mesaj(148)
            ElseIf (ax = "SPI") Then
                InfoTextBox.Text = Ins_mesaj(149)

            ElseIf (ax = "Compare") Then
                ' The compare group uses 45 for its heading, then 46 to 63 in three runs of six
                ' for UI, SI and F. Each run keeps the order ==, <>, >=, <=, >, <, so ">SI" is 52
                ' + 4 = 56.
                InfoTextBox.Text = Ins_mesaj(45)
            ElseIf (ax = "==UI") Then
                InfoTextBox.Text = Ins_mesaj(46)
            ElseIf (ax = "<>UI") Then
                InfoTextBox.Text = Ins_mesaj(47)
            ElseIf (ax = ">=UI") Then
                InfoTextBox.Text = Ins_mesaj(48)

            ElseIf (ax = "<=UI") Then
                ' The caption must be written exactly as "<=UI"; a node captioned "=<UI" matches
                ' no branch and gets no help text.
                InfoTextBox.Text = Ins_mesaj(49)
            ElseIf (ax = ">UI") Then
                InfoTextBox.Text = Ins_mesaj(50)
            ElseIf (ax = "<UI") Then
                InfoTextBox.Text = Ins_mesaj(51)
            ElseIf (ax = "==SI") Then
                InfoTextBox.Text = Ins_mesaj(52)
            ElseIf (ax = "<>SI") Then
                InfoTextBox.Text = Ins_mesaj(53)
            ElseIf (ax = ">=SI") Then
                InfoTextBox.Text = Ins_mesaj(54)
            ElseIf (ax = "<=SI") Then
                InfoTextBox.Text = Ins_mesaj(55)
            ElseIf (ax = ">SI") Then
                InfoTextBox.Text = Ins_mesaj(56)
            ElseIf (ax = "<SI") Then
                InfoTextBox.Text = Ins_mesaj(57)
            ElseIf (ax = "==F") Then
                InfoTextBox.Text = Ins_mesaj(58)
            ElseIf (ax = "<>F") Then
                InfoTextBox.Text = Ins_mesaj(59)
            ElseIf (ax = ">=F") Then
                InfoTextBox.Text = Ins_mesaj(60)
            ElseIf (ax = "<=F") Then
                InfoTextBox.Text = Ins_mesaj(61)
            ElseIf (ax = ">F") Then
                InfoTextBox.Text = Ins_mesaj(62)
            ElseIf (ax = "<F") Then
                InfoTextBox.Text = Ins_mesaj(63)

            ElseIf (ax = "Convert") Then
                ' The conversion items use 65 to 68, then SCALE uses 69. The BCD pair and the
                ' string pair use 150 to 153, so the indexes here do not follow tree order.
                InfoTextBox.Text = Ins_mesaj(64)
            ElseIf (ax = "UI_F") Then
                InfoTextBox.Text = Ins_mesaj(65)
            ElseIf (ax = "F_UI") Then
                InfoTextBox.Text = Ins_mesaj(66)
            ElseIf (ax = "SI_F") Then
                InfoTextBox.Text = Ins_mesaj(67)
            ElseIf (ax = "F_SI") Then
                InfoTextBox.Text = Ins_mesaj(68)
            ElseIf (ax = "BCD_UI") Then
                InfoTextBox.Text = Ins_mesaj(150)
            ElseIf (ax = "UI_BCD") Then
                InfoTextBox.Text = Ins_mesaj(151)
            ElseIf (ax = "SCALE") Then
                InfoTextBox.Text = Ins_mesaj(69)
            ElseIf (ax = "VAL_STR") Then
                InfoTextBox.Text = Ins_mesaj(152)
            ElseIf (ax = "STR_VAL") Then
                InfoTextBox.Text = Ins_mesaj(153)

            ElseIf (ax = "Extended") Then
                ' "Extended" is 70, "PID" is 71 and "PWM" is 72, while "PID_STEP" sits at 154
                ' between them.
                InfoTextBox.Text = Ins_mesaj(70)

            ElseIf (ax = "PID") Then
                InfoTextBox.Text = Ins_mesaj(71)
            ElseIf (ax = "PID_STEP") Then
                InfoTextBox.Text = Ins_mesaj(154)
            ElseIf (ax = "PWM") Then
                InfoTextBox.Text = Ins_mesaj(72)

            ElseIf (ax = "Counter") Then
                ' The counter heading and its three items use four consecutive indexes, 73 to 76.
                InfoTextBox.Text = Ins_mesaj(73)
            ElseIf (ax = "CTU") Then
                InfoTextBox.Text = Ins_mesaj(74)
            ElseIf (ax = "CTD") Then
                InfoTextBox.Text = Ins_mesaj(75)
            ElseIf (ax = "CTUD") Then
                InfoTextBox.Text = Ins_mesaj(76)

            ElseIf (ax = "Integer Mathematics") Then
                ' The integer group runs from 77 to 97, except for LIM_UI and LIM_SI, which use
                ' 155 and 156. For example, "INC_UI" is 82, even though it is the next caption
                ' after "LIM_UI" at 155.
                InfoTextBox.Text = Ins_mesaj(77)
            ElseIf (ax = "ADD_UI") Then
                InfoTextBox.Text = Ins_mesaj(78)
            ElseIf (ax = "SUB_UI") Then
                InfoTextBox.Text = Ins_mesaj(79)
            ElseIf (ax = "MUL_UI") Then
                InfoTextBox.Text = Ins_mesaj(80)
            ElseIf (ax = "DIV_UI") Then
                InfoTextBox.Text = Ins_mesaj(81)
            ElseIf (ax = "LIM_UI") Then
                InfoTextBox.Text = Ins_mesaj(155)
            ElseIf (ax = "INC_UI") Then
                InfoTextBox.Text = Ins_mesaj(82)
            ElseIf (ax = "DEC_UI") Then
                InfoTextBox.Text = Ins_mesaj(83)
            ElseIf (ax = "ADD_SI") Then
                InfoTextBox.Text = Ins_mesaj(84)
            ElseIf (ax = "SUB_SI") Then
                InfoTextBox.Text = Ins_mesaj(85)
            ElseIf (ax = "MUL_SI") Then
                InfoTextBox.Text = Ins_mesaj(86)
            ElseIf (ax = "DIV_SI") Then
                InfoTextBox.Text = Ins_mesaj(87)
            ElseIf (ax = "LIM_SI") Then
                InfoTextBox.Text = Ins_mesaj(156)
            ElseIf (ax = "INC_SI") Then
                InfoTextBox.Text = Ins_mesaj(88)
            ElseIf (ax = "DEC_SI") Then
                InfoTextBox.Text = Ins_mesaj(89)
            ElseIf (ax = "NEG_IB") Then
                ' NEG and ABS use IB, IW and ID suffixes in that order. NEG takes 90 to 92 and ABS
                ' takes 93 to 95.
                InfoTextBox.Text = Ins_mesaj(90)
            ElseIf (ax = "NEG_IW") Then
                InfoTextBox.Text = Ins_mesaj(91)
            ElseIf (ax = "NEG_ID") Then
                InfoTextBox.Text = Ins_mesaj(92)
            ElseIf (ax = "ABS_IB") Then
                InfoTextBox.Text = Ins_mesaj(93)
            ElseIf (ax = "ABS_IW") Then
                InfoTextBox.Text = Ins_mesaj(94)
            ElseIf (ax = "ABS_ID") Then
                InfoTextBox.Text = Ins_mesaj(95)
            ElseIf (ax = "MOD_UI") Then
                InfoTextBox.Text = Ins_mesaj(96)
            ElseIf (ax = "MOD_SI") Then
                InfoTextBox.Text = Ins_mesaj(97)

            ElseIf (ax = "Float Point Mathematics") Then
                ' The float group runs from 98 to 115, with "LIM_F" at 157. Everything from
                ' "NEG_F" on is one below its position count, because LIM_F takes no index in that
                ' run.
                InfoTextBox.Text = Ins_mesaj(98)
            ElseIf (ax = "ADD_F") Then
                InfoTextBox.Text = Ins_mesaj(99)
            ElseIf (ax = "SUB_F") Then
                InfoTextBox.Text = Ins_mesaj(100)
            ElseIf (ax = "MUL_F") Then
                InfoTextBox.Text = Ins_mesaj(101)
            ElseIf (ax = "DIV_F") Then
                InfoTextBox.Text = Ins_mesaj(102)
            ElseIf (ax = "LIM_F") Then
                InfoTextBox.Text = Ins_mesaj(157)
            ElseIf (ax = "NEG_F") Then
                InfoTextBox.Text = Ins_mesaj(103)
            ElseIf (ax = "ABS_F") Then
                InfoTextBox.Text = Ins_mesaj(104)
            ElseIf (ax = "SQRT") Then
                InfoTextBox.Text = Ins_mesaj(105)
            ElseIf (ax = "SIN") Then
                InfoTextBox.Text = Ins_mesaj(106)
            ElseIf (ax = "ASIN") Then
                InfoTextBox.Text = Ins_mesaj(107)
            ElseIf (ax = "TAN") Then
                InfoTextBox.Text = Ins_mesaj(108)
            ElseIf (ax = "ATAN") Then
                InfoTextBox.Text = Ins_mesaj(109)
            ElseIf (ax = "COS") Then
                InfoTextBox.Text = Ins_mesaj(110)
            ElseIf (ax = "ACOS") Then
                InfoTextBox.Text = Ins_mesaj(111)
            ElseIf (ax = "LN") Then
                InfoTextBox.Text = Ins_mesaj(112)
            ElseIf (ax = "LOG_10") Then
                InfoTextBox.Text = Ins_mesaj(113)
            ElseIf (ax = "EXP") Then
                InfoTextBox.Text = Ins_mesaj(114)
            ElseIf (ax = "EXPT") Then
                InfoTextBox.Text = Ins_mesaj(115)

            ElseIf (ax = "Move") Then
                ' "Move" is 116, and the three MOV sizes are 117 to 119. The block and field items
                ' use 158 to 161.
                InfoTextBox.Text = Ins_mesaj(116)
            ElseIf (ax = "MOV_B") Then
                InfoTextBox.Text = Ins_mesaj(117)
            ElseIf (ax = "MOV_W") Then
                InfoTextBox.Text = Ins_mesaj(118)
            ElseIf (ax = "MOV_D") Then
                InfoTextBox.Text = Ins_mesaj(119)
            ElseIf (ax = "MOV_BLK") Then
                InfoTextBox.Text = Ins_mesaj(158)
            ElseIf (ax = "FILL_BLK") Then
                InfoTextBox.Text = Ins_mesaj(159)
            ElseIf (ax = "FIELD_R") Then
                InfoTextBox.Text = Ins_mesaj(160)
            ElseIf (ax = "FIELD_W") Then
                InfoTextBox.Text = Ins_mesaj(161)

            ElseIf (ax = "File") Then
                ' The file group is one unbroken run from 174 for the heading to 183 for
                ' "FILE_SIZE".
                InfoTextBox.Text = Ins_mesaj(174)
            ElseIf (ax = "CREATE_F") Then
                InfoTextBox.Text = Ins_mesaj(175)
            ElseIf (ax = "DELETE_F") Then
                InfoTextBox.Text = Ins_mesaj(176)
            ElseIf (ax = "OPEN_F") Then
                InfoTextBox.Text = Ins_mesaj(177)
            ElseIf (ax = "CLOSE_F") Then
                InfoTextBox.Text = Ins_mesaj(178)
            ElseIf (ax = "APPEND_F") Then
                InfoTextBox.Text = Ins_mesaj(179)
            ElseIf (ax = "READ_F") Then
                InfoTextBox.Text = Ins_mesaj(180)
            ElseIf (ax = "REPLACE_F") Then
                InfoTextBox.Text = Ins_mesaj(181)
            ElseIf (ax = "NumOfLine") Then
                InfoTextBox.Text = Ins_mesaj(182)
            ElseIf (ax = "FILE_SIZE") Then
                InfoTextBox.Text = Ins_mesaj(183)

            ElseIf (ax = "Timer") Then
                ' The timer heading and TON and TOF use 120 to 122, while "TP" uses 162.
                InfoTextBox.Text = Ins_mesaj(120)
            ElseIf (ax = "TON") Then
                InfoTextBox.Text = Ins_mesaj(121)
            ElseIf (ax = "TOF") Then
                InfoTextBox.Text = Ins_mesaj(122)
            ElseIf (ax = "TP") Then
                InfoTextBox.Text = Ins_mesaj(162)

            ElseIf (ax = "Motion") Then
                ' The motion heading and its nine items form one run, 164 to 173, in caption
                ' order.
                InfoTextBox.Text = Ins_mesaj(164)
            ElseIf (ax = "MC_INIT") Then
                InfoTextBox.Text = Ins_mesaj(165)
            ElseIf (ax = "MC_HOME") Then
                InfoTextBox.Text = Ins_mesaj(166)
            ElseIf (ax = "MC_HALT") Then
                InfoTextBox.Text = Ins_mesaj(167)
            ElseIf (ax = "MC_MV_ABS") Then
                InfoTextBox.Text = Ins_mesaj(168)
            ElseIf (ax = "MC_MV_REL") Then
                InfoTextBox.Text = Ins_mesaj(169)
            ElseIf (ax = "MC_MV_VEL") Then
                InfoTextBox.Text = Ins_mesaj(170)
            ElseIf (ax = "MC_JOG") Then
                InfoTextBox.Text = Ins_mesaj(171)
            ElseIf (ax = "MC_WRITE") Then
                InfoTextBox.Text = Ins_mesaj(172)
            ElseIf (ax = "MC_READ") Then
                InfoTextBox.Text = Ins_mesaj(173)


            ElseIf (ax = "Program Control") Then
                ' Program Control uses 123 to 128. "Call PB" and "Call FB" are matched here by
                ' full caption; they do not start with "PB" or "FB", so they would never reach the
                ' prefix branches anyway.
                InfoTextBox.Text = Ins_mesaj(123)
            ElseIf (ax = "Call PB") Then
                InfoTextBox.Text = Ins_mesaj(124)
            ElseIf (ax = "Call FB") Then
                InfoTextBox.Text = Ins_mesaj(125)
            ElseIf (ax = "RET BL") Then
                InfoTextBox.Text = Ins_mesaj(126)
            ElseIf (ax = "RET NT") Then
                InfoTextBox.Text = Ins_mesaj(127)
            ElseIf (ax = "JUMP") Then
                InfoTextBox.Text = Ins_mesaj(128)

            End If
            ' The prefix tests run only when no exact name matched. Each one shows a message and,
            ' unless treeviewdoubleclikBlock is set, calls treeviewdoubleclik, just like the fixed
            ' blocks.
            Dim xc As Boolean
            ' An empty InfoTextBox here is the only sign that no exact name matched, which is why
            ' the box is cleared before the lookup. The prefix tests below then cover block nodes
            ' whose text carries a number or name, such as one starting with "PB". If a matched
            ' message is itself empty, these prefix tests also run.
            xc = (InfoTextBox.Text = "")
            If (xc = True) Then
                ' The caption is read again from the tree instead of from ax, but it is the same
                ' string. StartsWith here is case-sensitive, so a caption starting with "db"
                ' matches none of these prefixes. For example, "DB 5" fails this test, passes the
                ' "DB" test below and shows 129.
                xc = TreeView1.SelectedNode.Text.StartsWith("DB 0")
                If (xc = True) Then
                    InfoTextBox.Text = Ins_mesaj(129)
                    If (treeviewdoubleclikBlock = False) Then
                        treeviewdoubleclik()
                    End If
                    ' Leaving here stops a node whose text starts with "DB 0" from also passing
                    ' the "DB" test below and calling treeviewdoubleclik a second time.
                    Exit Sub
                End If
                ' Any text starting with "DB" gets message 129, the same as the "DB 0" branch
                ' above.
                xc = TreeView1.SelectedNode.Text.StartsWith("DB")
                If (xc = True) Then
                    InfoTextBox.Text = Ins_mesaj(129)
                    If (treeviewdoubleclikBlock = False) Then
                        treeviewdoubleclik()
                    End If
                    ' A caption starting with "DB" cannot also start with "PB" or "FB". So this
                    ' exit only skips the remaining StartsWith calls and never changes which
                    ' message is shown.
                    Exit Sub
                End If
                ' "PB" and "FB" nodes get messages 131 and 132. A node whose text matches none of
                ' the three prefixes leaves the help box empty.
                xc = TreeView1.SelectedNode.Text.StartsWith("PB")
                ' Any caption that begins with these two letters matches, whatever follows them,
                ' such as "PB1" or "PBX". The exact name "Program Block" starts with "Pr", so it
                ' is never tested here and never calls treeviewdoubleclik.
                If (xc = True) Then
                    InfoTextBox.Text = Ins_mesaj(131)
                    If (treeviewdoubleclikBlock = False) Then
                        treeviewdoubleclik()
                    End If
                    Exit Sub
                End If
                ' A caption reaching this test has already failed the "DB" and "PB" tests. If it
                ' also fails this one, the handler ends with InfoTextBox empty and
                ' treeviewdoubleclik not called.
                xc = TreeView1.SelectedNode.Text.StartsWith("FB")
                If (xc = True) Then
                    InfoTextBox.Text = Ins_mesaj(132)
                    If (treeviewdoubleclikBlock = False) Then
                        treeviewdoubleclik()
                    End If
                    Exit Sub
                End If

            End If
        End If
    End Sub

   
End Class
