' Paints the text labels of a CPU module picture onto a drawing surface from one string field
' array. It draws a title split from field 0, and a right-hand column of input labels at rows 27
' to 118 and output labels at rows 170 to 261. It also draws the CPU address and a left-hand
' column of status captions. Each input or output label is either a bit address built from field 9
' or 11, or an address from GetCpuInpAdr or GetCpuOutAdr, chosen by the per-channel mode fields 58
' to 73. Draw is late bound, so every DrawString call is resolved at run time.
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fields are compared with numbers throughout, so the mode fields 58 to 73 must hold numeric
    ''' text or the implicit conversion throws. str_sp(0) must contain " (" for the title split at
    ''' the top and bottom.
    ''' </summary>
    Public Sub DrawCpuCommon(ByVal Draw As Object, ByVal str_sp() As String)
        ' Draws the text before the first " (" in white at the top, so "NAME (TYPE)" gives "NAME".
        ' The x position is 18 plus whatever GetStringLocation returns for that same text.
        Draw.DrawString(Split(str_sp(0), " (")(0), New Font("Arial", 8.5), New SolidBrush(Color.White), 18 + GetStringLocation(Draw, Split(str_sp(0), " (")(0)), 0)

        Draw.DrawString("Run", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 14)
        ' Modes 0, 13, 14 and 15 give a plain bit label from the input byte in field 9 plus the
        ' channel number, so field 9 "0" gives "I 0.0". Any other mode asks GetCpuInpAdr for the
        ' channel's address and prefixes "ID".
        If str_sp(58) = 0 Or str_sp(58) = 13 Or str_sp(58) = 14 Or str_sp(58) = 15 Then
            Draw.DrawString("I " & str_sp(9) & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 27)
        Else
            Draw.DrawString("ID " & GetCpuInpAdr(str_sp, "DI0"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 27)
        End If

        ''Id.0 
        If str_sp(58) = 2 Or str_sp(58) >= 4 And str_sp(58) <= 8 Then
        Else
            ' And binds tighter than Or, so channel 1 is skipped when channel 0's mode is 2 or any
            ' value from 4 to 8. The even channels' modes decide whether the next one or two rows
            ' are left blank.
            If str_sp(59) = 0 Or str_sp(59) = 13 Or str_sp(59) = 14 Or str_sp(59) = 15 Then
                Draw.DrawString("I " & str_sp(9) & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 40)
            Else
                Draw.DrawString("ID " & GetCpuInpAdr(str_sp, "DI1"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 40)
            End If
        End If

        ''Id.1
        If str_sp(58) = 6 Or str_sp(58) = 8 Then
        Else
            ' Channel 2 is also governed by channel 0. Modes 6 and 8 blank both rows 1 and 2,
            ' while mode 2, 4, 5 or 7 blanks only row 1. For example, field 58 = "5" leaves row 1
            ' empty but still draws row 2.
            If str_sp(60) = 0 Or str_sp(60) = 13 Or str_sp(60) = 14 Or str_sp(60) = 15 Then
                Draw.DrawString("I " & str_sp(9) & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 53)
            Else
                Draw.DrawString("ID " & GetCpuInpAdr(str_sp, "DI2"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 53)
            End If
        End If

        ''Id.2
        If str_sp(60) = 2 Or str_sp(60) = 4 Or str_sp(60) = 5 Or str_sp(60) = 7 Then
        Else
            ' Channel 3 is blanked by channel 2's modes 2, 4, 5 or 7, a narrower set than the one
            ' channel 0 applies to channel 1.
            If str_sp(61) = 0 Or str_sp(61) = 13 Or str_sp(61) = 14 Or str_sp(61) = 15 Then
                Draw.DrawString("I " & str_sp(9) & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 66)
            Else
                Draw.DrawString("ID " & GetCpuInpAdr(str_sp, "DI3"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 66)
            End If
        End If

        ''Id.3
        If str_sp(62) = 0 Or str_sp(62) = 13 Or str_sp(62) = 14 Or str_sp(62) = 15 Then
            ' Channel 4 has no blanking condition, so its row at 79 is drawn on every call.
            Draw.DrawString("I " & str_sp(9) & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 79)
        Else
            Draw.DrawString("ID " & GetCpuInpAdr(str_sp, "DI4"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 79)
        End If

        ''Id.4
        If str_sp(62) = 2 Or str_sp(62) >= 4 And str_sp(62) <= 8 Then
        Else
            ' Channels 5 to 7 repeat the channel 1 to 3 pattern. Channel 4's mode (field 62) and
            ' channel 6's mode (field 64) decide the blanks.
            If str_sp(63) = 0 Or str_sp(63) = 13 Or str_sp(63) = 14 Or str_sp(63) = 15 Then
                Draw.DrawString("I " & str_sp(9) & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 92)
            Else
                Draw.DrawString("ID " & GetCpuInpAdr(str_sp, "DI5"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 92)
            End If
        End If

        ''Id.5
        If str_sp(62) = 6 Or str_sp(62) = 8 Then
        Else
            If str_sp(64) = 0 Or str_sp(64) = 13 Or str_sp(64) = 14 Or str_sp(64) = 15 Then
                Draw.DrawString("I " & str_sp(9) & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 105)
            Else
                Draw.DrawString("ID " & GetCpuInpAdr(str_sp, "DI6"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 105)
            End If
        End If

        ''Id.6
        If str_sp(64) = 2 Or str_sp(64) = 4 Or str_sp(64) = 5 Or str_sp(64) = 7 Then
        Else
            If str_sp(65) = 0 Or str_sp(65) = 13 Or str_sp(65) = 14 Or str_sp(65) = 15 Then
                Draw.DrawString("I " & str_sp(9) & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 118)
            Else
                Draw.DrawString("ID " & GetCpuInpAdr(str_sp, "DI7"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 118)
            End If
        End If

        ''Id.7

        If str_sp(66) = 0 Then
            ' Output modes in fields 66 to 73 work as follows: 0 gives a bit label from the output
            ' byte in field 11, and 1 gives a word label "QW". Any other value gives a double-word
            ' label "QD". Both "QW" and "QD" are addressed by GetCpuOutAdr. No output row is ever
            ' blanked.
            Draw.DrawString("Q " & str_sp(11) & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 170)
        ElseIf str_sp(66) = 1 Then
            Draw.DrawString("QW " & GetCpuOutAdr(str_sp, "DQ0"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 170)
        Else
            Draw.DrawString("QD " & GetCpuOutAdr(str_sp, "DQ0"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 170)
        End If

        If str_sp(67) = 0 Then
            Draw.DrawString("Q " & str_sp(11) & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 183)
        ElseIf str_sp(67) = 1 Then
            Draw.DrawString("QW " & GetCpuOutAdr(str_sp, "DQ1"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 183)
        Else
            Draw.DrawString("QD " & GetCpuOutAdr(str_sp, "DQ1"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 183)
        End If

        If str_sp(68) = 0 Then
            Draw.DrawString("Q " & str_sp(11) & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 196)
        ElseIf str_sp(68) = 1 Then
            Draw.DrawString("QW " & GetCpuOutAdr(str_sp, "DQ2"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 196)
        Else
            Draw.DrawString("QD " & GetCpuOutAdr(str_sp, "DQ2"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 196)
        End If

        If str_sp(69) = 0 Then
            Draw.DrawString("Q " & str_sp(11) & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 209)
        ElseIf str_sp(69) = 1 Then
            Draw.DrawString("QW " & GetCpuOutAdr(str_sp, "DQ3"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 209)
        Else
            Draw.DrawString("QD " & GetCpuOutAdr(str_sp, "DQ3"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 209)
        End If

        If str_sp(70) = 0 Then
            Draw.DrawString("Q " & str_sp(11) & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 222)
        ElseIf str_sp(70) = 1 Then
            Draw.DrawString("QW " & GetCpuOutAdr(str_sp, "DQ4"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 222)
        Else
            Draw.DrawString("QD " & GetCpuOutAdr(str_sp, "DQ4"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 222)
        End If

        If str_sp(71) = 0 Then
            Draw.DrawString("Q " & str_sp(11) & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 235)
        ElseIf str_sp(71) = 1 Then
            Draw.DrawString("QW " & GetCpuOutAdr(str_sp, "DQ5"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 235)
        Else
            Draw.DrawString("QD " & GetCpuOutAdr(str_sp, "DQ5"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 235)
        End If

        If str_sp(72) = 0 Then
            Draw.DrawString("Q " & str_sp(11) & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 248)
        ElseIf str_sp(72) = 1 Then
            Draw.DrawString("QW " & GetCpuOutAdr(str_sp, "DQ6"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 248)
        Else
            Draw.DrawString("QD " & GetCpuOutAdr(str_sp, "DQ6"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 248)
        End If
        If str_sp(73) = 0 Then
            ' Rows advance by 13 pixels, so channel 7 lands at 261, just above the Stop caption at
            ' 274.
            Draw.DrawString("Q " & str_sp(11) & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 261)
        ElseIf str_sp(73) = 1 Then
            Draw.DrawString("QW " & GetCpuOutAdr(str_sp, "DQ7"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 261)
        Else
            Draw.DrawString("QD " & GetCpuOutAdr(str_sp, "DQ7"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 261)
        End If

        ''Cpu Address
        Draw.DrawString("Cpu Address:" & str_sp(1), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(Draw, "Cpu Address:" & str_sp(1)), 144)
        ' Field 56 is drawn under the CPU address at row 157, with the same GetStringLocation
        ' offset as the title.
        Draw.DrawString(str_sp(56), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(Draw, str_sp(56)), 157)

        ''Stop
        Draw.DrawString("Stop", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 274)

        ' Draws the text after " (" minus its last character, so "NAME (TYPE)" yields "TYPE" in
        ' white at the bottom. Split(...)(1) raises an index error if field 0 has no " (". An
        ' empty remainder, as in "NAME (", makes the Mid length -1, which throws.
        Draw.DrawString(Mid(Split(str_sp(0), " (")(1), 1, Split(str_sp(0), " (")(1).Length - 1), New Font("Arial", 8.5), New SolidBrush(Color.White), 33, 288)

        ' The left column at x = 18 holds status captions. Rows 40 to 79 stay empty in this
        ' column.
        Draw.DrawString("Run", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 14)
        Draw.DrawString("Fault", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 27)

        ' Field 13 must be exactly the text "True" for the Cm0 Tx and Rx captions to appear at
        ' rows 92 and 105, because this is a string comparison.
        If str_sp(13) = "True" Then
            Draw.DrawString("Cm0 Tx", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 92)
            Draw.DrawString("Cm0 Rx", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 105)
        End If

        Draw.DrawString("Stop", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 274)
    End Sub

End Class
