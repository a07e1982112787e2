' Renders the fixed text labels of one CPU module panel onto a supplied Graphics surface, from a
' string array of module settings read by position. DrawCpuOne relies on GetStringLocation for the
' x offset of some labels, and on GetCpuInpAdr and GetCpuOutAdr for the addresses shown after IW,
' ID, QW and QD. Labels sit in a column at x 62, one row every 13 pixels from y 14 to 183, with
' "Stop" and the bracketed part of the title at the bottom.
Imports System.IO.Ports
Imports Renci.SshNet

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    Sub DrawCpuOne(ByVal Draw As Graphics, ByVal str_sp() As String)
        ' Splits the title at " (", so "CPU 1 (ABC)" gives "CPU 1" for the top label and "ABC)"
        ' for the bottom label.
        Dim s_tip() As String = Split(str_sp(0), " (")

        Draw.DrawString(s_tip(0), New Font("Arial", 8.5), New SolidBrush(Color.White), 18 + GetStringLocation(Draw, s_tip(0)), 0)
        Draw.DrawString("Run ->", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 14)
        Draw.DrawString("Fault ->", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 27)
        ' Analog input labels are drawn only when fields 74 and 75 are greater than zero;
        ' otherwise their rows stay blank.
        If str_sp(74) > 0 Then Draw.DrawString("IW " & GetCpuInpAdr(str_sp, "AI0"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 14)
        If str_sp(75) > 0 Then Draw.DrawString("IW " & GetCpuInpAdr(str_sp, "AI1"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 27)
        ' Field 58 selects the label of input 0. Codes 0, 13, 14 and 15 give a bit address built
        ' from the input byte in field 9, so a field 9 of "3" gives "I 3.0". Any other code gives
        ' an ID address.
        If str_sp(58) = 0 Or str_sp(58) = 13 Or str_sp(58) = 14 Or str_sp(58) = 15 Then
            Draw.DrawString("I " & str_sp(9) & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 40)
        Else
            Draw.DrawString("ID " & GetCpuInpAdr(str_sp, "DI0"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 40)
        End If
        ' This branch is empty on purpose: when input 0 has code 2 or 4 through 8, the input 1 row
        ' is left blank. Otherwise field 59 picks the bit or ID form in the same way as for input
        ' 0.
        If str_sp(58) = 2 Or (str_sp(58) >= 4 And str_sp(58) <= 8) Then
        ElseIf str_sp(59) = 0 Or str_sp(59) = 13 Or str_sp(59) = 14 Or str_sp(59) = 15 Then
            Draw.DrawString("I " & str_sp(9) & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 53)
        Else
            Draw.DrawString("ID " & GetCpuInpAdr(str_sp, "DI1"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 53)
        End If
        ' Input 2 is blanked only for input 0 codes 6 and 8. Input 3 below is blanked for input 2
        ' codes 2, 4, 5 and 7.
        If str_sp(58) = 6 Or str_sp(58) = 8 Then
        ElseIf str_sp(60) = 0 Or str_sp(60) = 13 Or str_sp(60) = 14 Or str_sp(60) = 15 Then
            Draw.DrawString("I " & str_sp(9) & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 66)
        Else
            Draw.DrawString("ID " & GetCpuInpAdr(str_sp, "DI2"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 66)
        End If
        If str_sp(60) = 2 Or str_sp(60) = 4 Or str_sp(60) = 5 Or str_sp(60) = 7 Then
        ElseIf str_sp(61) = 0 Or str_sp(61) = 13 Or str_sp(61) = 14 Or str_sp(61) = 15 Then
            Draw.DrawString("I " & str_sp(9) & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 79)
        Else
            Draw.DrawString("ID " & GetCpuInpAdr(str_sp, "DI3"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 79)
        End If
        ' Each output's mode field (66 to 69) picks the label form. A value of 0 gives a bit of
        ' the output byte in field 11, 1 gives a QW address, and any other value gives a QD
        ' address.
        If str_sp(66) = 0 Then
            Draw.DrawString("Q " & str_sp(11) & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 92)
        ElseIf str_sp(66) = 1 Then
            Draw.DrawString("QW " & GetCpuOutAdr(str_sp, "DQ0"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 92)
        Else
            Draw.DrawString("QD " & GetCpuOutAdr(str_sp, "DQ0"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 92)
        End If
        If str_sp(67) = 0 Then
            Draw.DrawString("Q " & str_sp(11) & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 105)
        ElseIf str_sp(67) = 1 Then
            Draw.DrawString("QW " & GetCpuOutAdr(str_sp, "DQ1"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 105)
        Else
            Draw.DrawString("QD " & GetCpuOutAdr(str_sp, "DQ1"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 105)
        End If
        If str_sp(68) = 0 Then
            Draw.DrawString("Q " & str_sp(11) & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 118)
        ElseIf str_sp(68) = 1 Then
            Draw.DrawString("QW " & GetCpuOutAdr(str_sp, "DQ2"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 118)
        Else
            Draw.DrawString("QD " & GetCpuOutAdr(str_sp, "DQ2"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 118)
        End If
        If str_sp(69) = 0 Then
            Draw.DrawString("Q " & str_sp(11) & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 131)
        ElseIf str_sp(69) = 1 Then
            Draw.DrawString("QW " & GetCpuOutAdr(str_sp, "DQ3"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 131)
        Else
            Draw.DrawString("QD " & GetCpuOutAdr(str_sp, "DQ3"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 131)
        End If
        ' The address row and the field 56 row use the same GetStringLocation offset rule as the
        ' title.
        Draw.DrawString("Cpu Address:" & str_sp(1), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(Draw, "Cpu Address:" & str_sp(1)), 144)
        Draw.DrawString(str_sp(56), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(Draw, str_sp(56)), 157)
        ' The communication rows are drawn only when field 13 holds exactly the text "True".
        If str_sp(13) = "True" Then
            Draw.DrawString("Cm0 Rx", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 170)
            Draw.DrawString("Cm0 Tx", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 183)
        End If
        Draw.DrawString("Stop", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 274)
        ' Mid$ drops the last character of the bracketed part, which removes the closing
        ' parenthesis, so "ABC)" becomes "ABC".
        Draw.DrawString(Mid$(s_tip(1), 1, s_tip(1).Length - 1), New Font("Arial", 8.5), New SolidBrush(Color.White), 33, 288)
    End Sub


End Class
