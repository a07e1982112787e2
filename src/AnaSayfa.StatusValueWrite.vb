' Takes the value typed into an inline status editor, checks it against the data type recorded in
' the editor's Tag, and queues a write command only when it differs from the value the point
' currently holds. The Tag carries an address and a type code separated by ";", and together they
' pick which check Sayı_kontrol applies and which type name Yaz_Str_Yap receives. BCD, string and
' IP entries are first turned into an unsigned number and then follow the same unsigned path.
' Accepted writes are appended to the form-level queue Yaz_val at index Yaz_cnt, and bl_blok_r and
' bl_blok_c are reset to -1 afterwards.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.Math
Imports System.IO.Ports
Imports System.Net.Sockets
Imports RtuSlave

Imports DundasWinGauge

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form
#Region "UserProgram"

#End Region


    ''' <summary>
    ''' Runs when the editor passes validation, reads the bound point from the Tag, and either
    ''' returns early (rejected or unchanged input) or adds exactly one entry to the write queue.
    ''' </summary>
    Private Sub StatusSetTextBox_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles StatusSetTextBox.Validated
        ' With Resume Next, a failing statement is skipped and execution carries on. The IP branch
        ' relies on this by checking Err.Number afterwards, and the BCD branch relies on x1
        ' keeping its initial value when parsing fails.
        On Error Resume Next
        Dim mTmp As String
        Dim t() As String
        ' The editor is hidden before any check, so it closes even when the input is rejected or
        ' unchanged.
        StatusSetTextBox.Visible = False
        ' An empty Tag means no point is bound to the editor, so nothing is written.
        If StatusSetTextBox.Tag = "" Then Exit Sub
        ' t(0) is the point's address and t(1) its type code; the Select below branches on the
        ' type code.
        t = Split(StatusSetTextBox.Tag.ToString, ";")
        Dim p() As String
        Dim tr() As String
        Dim x1 As String
        Select Case t(1)
            Case "B"
                ' The code treats an empty result from Sayı_kontrol as rejected input, and every
                ' branch stops there without queuing anything.
                mTmp = Sayı_kontrol("Bool", StatusSetTextBox.Text)
                If mTmp = "" Then Exit Sub
                ' Boolean points are compared through BitValGetir rather than StatusValueGet, so a
                ' bit that already holds the entered value is not rewritten.
                If BitValGetir(t(0)) = mTmp Then Exit Sub
                Yaz_val(Yaz_cnt) = Yaz_Str_Yap(t(0), mTmp, "Bool")
                ' The counter stops advancing at 256, so once it reaches that value every further
                ' write lands in the same slot and replaces the previous entry.
                If Yaz_cnt < 256 Then Yaz_cnt = Yaz_cnt + 1
            Case "U"
                ' For unsigned points the second character of the address selects the width: B for
                ' byte, W for word and D for double word.
                If Mid(t(0), 2, 1) = "B" Then
                    mTmp = Sayı_kontrol("Ubyte", StatusSetTextBox.Text)
                    If mTmp = "" Then
                        Exit Sub
                    End If
                    ' StatusValueGet loads the point's current value into StatusValue, and the
                    ' comparison that follows drops a write that would not change anything.
                    StatusValueGet(t(0), t(1))
                    If StatusValue = mTmp Then
                        Exit Sub
                    End If
                    Yaz_val(Yaz_cnt) = Yaz_Str_Yap(t(0), mTmp, "UInteger Byte")
                    If Yaz_cnt < 256 Then Yaz_cnt = Yaz_cnt + 1
                ElseIf Mid(t(0), 2, 1) = "W" Then
                    mTmp = Sayı_kontrol("Uword", StatusSetTextBox.Text)
                    If mTmp = "" Then
                        Exit Sub
                    End If
                    StatusValueGet(t(0), t(1))
                    If StatusValue = mTmp Then
                        Exit Sub
                    End If
                    Yaz_val(Yaz_cnt) = Yaz_Str_Yap(t(0), mTmp, "UInteger Word")
                    If Yaz_cnt < 256 Then Yaz_cnt = Yaz_cnt + 1
                ElseIf Mid(t(0), 2, 1) = "D" Then
                    mTmp = Sayı_kontrol("Udword", StatusSetTextBox.Text)
                    If mTmp = "" Then
                        Exit Sub
                    End If
                    StatusValueGet(t(0), t(1))
                    If StatusValue = mTmp Then
                        Exit Sub
                    End If
                    Yaz_val(Yaz_cnt) = Yaz_Str_Yap(t(0), mTmp, "UInteger DWord")
                    If Yaz_cnt < 256 Then Yaz_cnt = Yaz_cnt + 1
                Else
                    ' When the second character is not a width letter, the address is split on "."
                    ' and the first letter of the part after the first dot decides the width.
                    tr = Split(t(0), ".")
                    If tr(1).StartsWith("B") Then
                        mTmp = Sayı_kontrol("Ubyte", StatusSetTextBox.Text)
                        If mTmp = "" Then
                            Exit Sub
                        End If
                        StatusValueGet(t(0), t(1))
                        If StatusValue = mTmp Then
                            Exit Sub
                        End If
                        Yaz_val(Yaz_cnt) = Yaz_Str_Yap(t(0), mTmp, "UInteger Byte")
                        If Yaz_cnt < 256 Then Yaz_cnt = Yaz_cnt + 1
                    ElseIf tr(1).StartsWith("W") Then
                        mTmp = Sayı_kontrol("Uword", StatusSetTextBox.Text)
                        If mTmp = "" Then
                            Exit Sub
                        End If
                        StatusValueGet(t(0), t(1))
                        If StatusValue = mTmp Then
                            Exit Sub
                        End If
                        Yaz_val(Yaz_cnt) = Yaz_Str_Yap(t(0), mTmp, "UInteger Word")
                        If Yaz_cnt < 256 Then Yaz_cnt = Yaz_cnt + 1
                    Else
                        ' Any suffix not starting with B or W is treated as a double word.
                        mTmp = Sayı_kontrol("Udword", StatusSetTextBox.Text)
                        If mTmp = "" Then
                            Exit Sub
                        End If
                        StatusValueGet(t(0), t(1))
                        If StatusValue = mTmp Then
                            Exit Sub
                        End If
                        Yaz_val(Yaz_cnt) = Yaz_Str_Yap(t(0), mTmp, "UInteger DWord")
                        If Yaz_cnt < 256 Then Yaz_cnt = Yaz_cnt + 1
                    End If
                End If
            ' Signed points use the same width selection as unsigned ones, but with signed checks
            ' and signed type names.
            Case "S"
                If Mid(t(0), 2, 1) = "B" Then
                    mTmp = Sayı_kontrol("Sbyte", StatusSetTextBox.Text)
                    If mTmp = "" Then Exit Sub
                    StatusValueGet(t(0), t(1))
                    If StatusValue = mTmp Then
                        Exit Sub
                    End If
                    Yaz_val(Yaz_cnt) = Yaz_Str_Yap(t(0), mTmp, "SInteger Byte")
                    If Yaz_cnt < 256 Then Yaz_cnt = Yaz_cnt + 1
                ElseIf Mid(t(0), 2, 1) = "W" Then
                    mTmp = Sayı_kontrol("Sword", StatusSetTextBox.Text)
                    If mTmp = "" Then Exit Sub
                    StatusValueGet(t(0), t(1))
                    If StatusValue = mTmp Then
                        Exit Sub
                    End If
                    Yaz_val(Yaz_cnt) = Yaz_Str_Yap(t(0), mTmp, "SInteger Word")
                    If Yaz_cnt < 256 Then Yaz_cnt = Yaz_cnt + 1
                ElseIf Mid(t(0), 2, 1) = "D" Then
                    mTmp = Sayı_kontrol("Sdword", StatusSetTextBox.Text)
                    If mTmp = "" Then Exit Sub
                    StatusValueGet(t(0), t(1))
                    If StatusValue = mTmp Then
                        Exit Sub
                    End If
                    Yaz_val(Yaz_cnt) = Yaz_Str_Yap(t(0), mTmp, "SInteger DWord")
                    If Yaz_cnt < 256 Then Yaz_cnt = Yaz_cnt + 1
                Else
                    ' Same suffix rule as the unsigned branch: B gives byte, W gives word,
                    ' anything else double word.
                    p = Split(t(0), ".")
                    If p(1).StartsWith("B") Then
                        mTmp = Sayı_kontrol("Sbyte", StatusSetTextBox.Text)
                        If mTmp = "" Then Exit Sub
                        StatusValueGet(t(0), t(1))
                        If StatusValue = mTmp Then
                            Exit Sub
                        End If
                        Yaz_val(Yaz_cnt) = Yaz_Str_Yap(t(0), mTmp, "SInteger Byte")
                        If Yaz_cnt < 256 Then Yaz_cnt = Yaz_cnt + 1
                    ElseIf p(1).StartsWith("W") Then
                        mTmp = Sayı_kontrol("Sword", StatusSetTextBox.Text)
                        If mTmp = "" Then Exit Sub
                        StatusValueGet(t(0), t(1))
                        If StatusValue = mTmp Then
                            Exit Sub
                        End If
                        Yaz_val(Yaz_cnt) = Yaz_Str_Yap(t(0), mTmp, "SInteger Word")
                        If Yaz_cnt < 256 Then Yaz_cnt = Yaz_cnt + 1
                    Else
                        mTmp = Sayı_kontrol("Sdword", StatusSetTextBox.Text)
                        If mTmp = "" Then Exit Sub
                        StatusValueGet(t(0), t(1))
                        If StatusValue = mTmp Then
                            Exit Sub
                        End If
                        Yaz_val(Yaz_cnt) = Yaz_Str_Yap(t(0), mTmp, "SInteger DWord")
                        If Yaz_cnt < 256 Then Yaz_cnt = Yaz_cnt + 1
                    End If
                End If
            ' Floating-point points have a single format, so the address is not inspected for a
            ' width.
            Case "F"
                mTmp = Sayı_kontrol("Float", StatusSetTextBox.Text)
                If mTmp = "" Then Exit Sub
                StatusValueGet(t(0), t(1))
                If StatusValue = mTmp Then
                    Exit Sub
                End If
                Yaz_val(Yaz_cnt) = Yaz_Str_Yap(t(0), mTmp, "Floating")
                If Yaz_cnt < 256 Then Yaz_cnt = Yaz_cnt + 1
            Case "BCD"
                ' The text is parsed as hexadecimal so that its digits map directly onto BCD
                ' nibbles. For example, entering 0125 gives 0x125 = 293, which is the BCD bit
                ' pattern for 125. That number is then checked as an ordinary unsigned value.
                x1 = Convert.ToUInt32(StatusSetTextBox.Text, 16)
                ' If the hex parse fails, Resume Next skips the assignment and x1 stays Nothing,
                ' which this test catches.
                If x1 Is Nothing Then
                    Exit Sub
                End If
                ' BCD points are queued with the unsigned type names, and the width is chosen
                ' exactly as in the U case.
                If Mid(t(0), 2, 1) = "B" Then
                    mTmp = Sayı_kontrol("Ubyte", x1)
                    If mTmp = "" Then
                        Exit Sub
                    End If
                    StatusValueGet(t(0), t(1))
                    If StatusValue = mTmp Then
                        Exit Sub
                    End If
                    Yaz_val(Yaz_cnt) = Yaz_Str_Yap(t(0), mTmp, "UInteger Byte")
                    If Yaz_cnt < 256 Then Yaz_cnt = Yaz_cnt + 1
                ElseIf Mid(t(0), 2, 1) = "W" Then
                    mTmp = Sayı_kontrol("Uword", x1)
                    If mTmp = "" Then
                        Exit Sub
                    End If
                    StatusValueGet(t(0), t(1))
                    If StatusValue = mTmp Then
                        Exit Sub
                    End If
                    Yaz_val(Yaz_cnt) = Yaz_Str_Yap(t(0), mTmp, "UInteger Word")
                    If Yaz_cnt < 256 Then Yaz_cnt = Yaz_cnt + 1
                ElseIf Mid(t(0), 2, 1) = "D" Then
                    mTmp = Sayı_kontrol("Udword", x1)
                    If mTmp = "" Then
                        Exit Sub
                    End If
                    StatusValueGet(t(0), t(1))
                    If StatusValue = mTmp Then
                        Exit Sub
                    End If
                    Yaz_val(Yaz_cnt) = Yaz_Str_Yap(t(0), mTmp, "UInteger DWord")
                    If Yaz_cnt < 256 Then Yaz_cnt = Yaz_cnt + 1
                Else
                    tr = Split(t(0), ".")
                    If tr(1).StartsWith("B") Then
                        mTmp = Sayı_kontrol("Ubyte", x1)
                        If mTmp = "" Then
                            Exit Sub
                        End If
                        StatusValueGet(t(0), t(1))
                        If StatusValue = mTmp Then
                            Exit Sub
                        End If
                        Yaz_val(Yaz_cnt) = Yaz_Str_Yap(t(0), mTmp, "UInteger Byte")
                        If Yaz_cnt < 256 Then Yaz_cnt = Yaz_cnt + 1
                    ElseIf tr(1).StartsWith("W") Then
                        mTmp = Sayı_kontrol("Uword", x1)
                        If mTmp = "" Then
                            Exit Sub
                        End If
                        StatusValueGet(t(0), t(1))
                        If StatusValue = mTmp Then
                            Exit Sub
                        End If
                        Yaz_val(Yaz_cnt) = Yaz_Str_Yap(t(0), mTmp, "UInteger Word")
                        If Yaz_cnt < 256 Then Yaz_cnt = Yaz_cnt + 1
                    Else
                        mTmp = Sayı_kontrol("Udword", x1)
                        If mTmp = "" Then
                            Exit Sub
                        End If
                        StatusValueGet(t(0), t(1))
                        If StatusValue = mTmp Then
                            Exit Sub
                        End If
                        Yaz_val(Yaz_cnt) = Yaz_Str_Yap(t(0), mTmp, "UInteger DWord")
                        If Yaz_cnt < 256 Then Yaz_cnt = Yaz_cnt + 1
                    End If
                End If
            Case "STR"
                Dim ltr As String
                ' Empty text is written as zero.
                If StatusSetTextBox.Text = "" Then
                    ltr = 0
                Else
                    ' Up to four characters are packed big-endian, with the first character in the
                    ' highest byte. For example, "AB" gives 65*256 + 66 = 16706. Characters after
                    ' the fourth are ignored.
                    Select Case StatusSetTextBox.Text.Length - 1
                        Case 0
                            ltr = Asc(StatusSetTextBox.Text)
                        Case 1
                            ltr = Asc(Mid(StatusSetTextBox.Text, 1, 1)) * 256
                            ltr = ltr + Asc(Mid(StatusSetTextBox.Text, 2, 1))
                        Case 2
                            ltr = Asc(Mid(StatusSetTextBox.Text, 1, 1)) * 65536
                            ltr = ltr + Asc(Mid(StatusSetTextBox.Text, 2, 1)) * 256
                            ltr = ltr + Asc(Mid(StatusSetTextBox.Text, 3, 1))
                        ' Four or more characters fill all four bytes of a 32-bit value.
                        Case Else
                            ltr = Asc(Mid(StatusSetTextBox.Text, 1, 1)) * 16777216
                            ltr = ltr + Asc(Mid(StatusSetTextBox.Text, 2, 1)) * 65536
                            ltr = ltr + Asc(Mid(StatusSetTextBox.Text, 3, 1)) * 256
                            ltr = ltr + Asc(Mid(StatusSetTextBox.Text, 4, 1))
                    End Select
                End If

                ' The packed number goes through the same unsigned width selection and checks as
                ' the U case.
                If Mid(t(0), 2, 1) = "B" Then
                    mTmp = Sayı_kontrol("Ubyte", ltr)
                    If mTmp = "" Then
                        Exit Sub
                    End If
                    StatusValueGet(t(0), t(1))
                    If StatusValue = mTmp Then
                        Exit Sub
                    End If
                    Yaz_val(Yaz_cnt) = Yaz_Str_Yap(t(0), mTmp, "UInteger Byte")
                    If Yaz_cnt < 256 Then Yaz_cnt = Yaz_cnt + 1
                ElseIf Mid(t(0), 2, 1) = "W" Then
                    mTmp = Sayı_kontrol("Uword", ltr)
                    If mTmp = "" Then
                        Exit Sub
                    End If
                    StatusValueGet(t(0), t(1))
                    If StatusValue = mTmp Then
                        Exit Sub
                    End If
                    Yaz_val(Yaz_cnt) = Yaz_Str_Yap(t(0), mTmp, "UInteger Word")
                    If Yaz_cnt < 256 Then Yaz_cnt = Yaz_cnt + 1
                ElseIf Mid(t(0), 2, 1) = "D" Then
                    mTmp = Sayı_kontrol("Udword", ltr)
                    If mTmp = "" Then
                        Exit Sub
                    End If
                    StatusValueGet(t(0), t(1))
                    If StatusValue = mTmp Then
                        Exit Sub
                    End If
                    Yaz_val(Yaz_cnt) = Yaz_Str_Yap(t(0), mTmp, "UInteger DWord")
                    If Yaz_cnt < 256 Then Yaz_cnt = Yaz_cnt + 1
                Else
                    tr = Split(t(0), ".")
                    If tr(1).StartsWith("B") Then
                        mTmp = Sayı_kontrol("Ubyte", ltr)
                        If mTmp = "" Then
                            Exit Sub
                        End If
                        StatusValueGet(t(0), t(1))
                        If StatusValue = mTmp Then
                            Exit Sub
                        End If
                        Yaz_val(Yaz_cnt) = Yaz_Str_Yap(t(0), mTmp, "UInteger Byte")
                        If Yaz_cnt < 256 Then Yaz_cnt = Yaz_cnt + 1
                    ElseIf tr(1).StartsWith("W") Then
                        mTmp = Sayı_kontrol("Uword", ltr)
                        If mTmp = "" Then
                            Exit Sub
                        End If
                        StatusValueGet(t(0), t(1))
                        If StatusValue = mTmp Then
                            Exit Sub
                        End If
                        Yaz_val(Yaz_cnt) = Yaz_Str_Yap(t(0), mTmp, "UInteger Word")
                        If Yaz_cnt < 256 Then Yaz_cnt = Yaz_cnt + 1
                    Else
                        mTmp = Sayı_kontrol("Udword", ltr)
                        If mTmp = "" Then
                            Exit Sub
                        End If
                        StatusValueGet(t(0), t(1))
                        If StatusValue = mTmp Then
                            Exit Sub
                        End If
                        Yaz_val(Yaz_cnt) = Yaz_Str_Yap(t(0), mTmp, "UInteger DWord")
                        If Yaz_cnt < 256 Then Yaz_cnt = Yaz_cnt + 1
                    End If
                End If

            ' IP points accept either a plain number or dotted four-part notation, and the result
            ' is always queued as an unsigned double word.
            Case "IP"
                Dim ss() As String = Split(StatusSetTextBox.Text, ".")
                Dim ss2 As String
                ' Text without a dot is taken as the raw 32-bit value and checked as an unsigned
                ' double word.
                If ss.Length = 1 Then
                    ss2 = Sayı_kontrol("Udword", StatusSetTextBox.Text)
                    If ss2 = "" Then Exit Sub
                Else
                    ' Dotted text must have exactly four parts; any other count leaves without
                    ' writing.
                    If ss.Length = 4 Then
                        Dim ss3(3) As Byte
                        ' Err is cleared so the Err.Number test below reflects only these four
                        ' conversions. CByte fails on a non-numeric part or one outside 0 to 255.
                        Err.Clear()
                        ss3(3) = CByte(ss(0))
                        ss3(2) = CByte(ss(1))
                        ss3(1) = CByte(ss(2))
                        ss3(0) = CByte(ss(3))
                        If Err.Number <> 0 Then Exit Sub
                        ss2 = BitConverter.ToUInt32(ss3, 0)
                    Else
                        Exit Sub
                    End If
                End If
                If ss2 = "" Then Exit Sub
                StatusValueGet(t(0), t(1))
                ' As in the other branches, an address that already holds this value is not
                ' rewritten.
                If StatusValue = ss2 Then
                    Exit Sub
                End If

                Yaz_val(Yaz_cnt) = Yaz_Str_Yap(t(0), ss2, "UInteger DWord")
                If Yaz_cnt < 256 Then Yaz_cnt = Yaz_cnt + 1
            ' An unrecognised type code queues nothing but still falls through to the reset below.
            Case Else

        End Select

        ' This reset is reached only after a write was queued or the type code was unrecognised.
        ' Rejected or unchanged input leaves earlier through Exit Sub and keeps bl_blok_r and
        ' bl_blok_c as they were.
        bl_blok_r = -1
        bl_blok_c = -1

    End Sub

End Class
