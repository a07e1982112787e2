' Edits one operand of an instruction held in a DataGridView5 cell as a semicolon-separated
' string, using an in-place text box with a suggestion combo. SaveVariableData reads the operand
' kind and optional bounds from the combo's Tag, checks the typed text for that kind, and writes
' it back into slot VarIndex of the cell's fields. When a check fails, CheckFromSymbol may replace
' the text once with a matching symbol from the combo list before the check runs again. Validating
' the box triggers the save and hides the editor, and a timer steps the combo selection up or down
' while its Tag says so.
Imports System
Imports System.Management
Imports System.Net.Sockets
Imports System.IO.Ports
Imports System.Threading
Imports System.Threading.Timer
Imports System.Windows.Forms
Imports System.ComponentModel.ComponentResourceManager
Imports Renci.SshNet
Imports Renci.SshNet.Sftp
Imports Renci.SshNet.Common
Imports System.Security.Cryptography
Imports ZenneLio.FunctionBlocksModul

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True on the first combo item that equals the typed text or starts with it followed
    ''' by a space and quote, ignoring case, and puts the resolved name into the box. For example,
    ''' typing "start" against the item "Start 'Motor on'" splits into "Start ", "Motor on" and "",
    ''' which is three parts, so the trailing space is cut and the box becomes "Start".
    ''' </summary>
    Public Function CheckFromSymbol()
        For a As Integer = 0 To SetVariableCombo.Items.Count - 1
            If SetVariableCombo.Items(a).ToString.ToUpper.StartsWith(SetVariableTextBox.Text.ToUpper + " '") Or SetVariableCombo.Items(a).ToString.ToUpper = SetVariableTextBox.Text.ToUpper Then
                Dim v() As String = Split(SetVariableCombo.Items(a), "'")
                If v.Length = 3 Then
                    SetVariableTextBox.Text = Mid(v(0), 1, v(0).Length - 1)
                ElseIf v.Length = 1 Then
                    SetVariableTextBox.Text = v(0)
                Else
                    SetVariableTextBox.Text = v(1)
                End If
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Nothing is saved unless both the target cell and the box hold text, and any failed check
    ''' leaves the cell unchanged by exiting early.
    ''' </summary>
    Public Sub SaveVariableData()

        If DataGridView5.Rows(row).Cells(col).Value = "" Then Exit Sub
        If SetVariableTextBox.Text = "" Then Exit Sub

        ' Allows the symbol lookup only once per save, so each loop below runs its check at most
        ' twice.
        Dim x As Integer = 0
        ' Field 0 is the operand kind; for some kinds fields 1 and 2 are the lower and upper bound
        ' compared against the typed number.
        Dim degerler() As String = Split(SetVariableCombo.Tag, ";")
        Select Case degerler(0)
            Case "N"
                If Not IsNumeric(SetVariableTextBox.Text) Then Exit Sub
                If Val(SetVariableTextBox.Text) < degerler(1) Or Val(SetVariableTextBox.Text) > degerler(2) Then Exit Sub

            Case "X"
                ' The shared field textt is loaded before each check and copied back into the box
                ' after the loop, so any change made to it during the check is what ends up saved.
                Do
                    textt = SetVariableTextBox.Text
                    If bit_input(False) = False Then
                        If x = 0 Then
                            x = 1
                            If CheckFromSymbol() Then Continue Do
                        End If
                        Exit Sub
                    End If
                    Exit Do
                Loop
                SetVariableTextBox.Text = textt

            Case "UV"
                Do
                    textt = SetVariableTextBox.Text
                    If degerler.Length > 2 Then
                        If IsNumeric(SetVariableTextBox.Text) Then
                            If Val(SetVariableTextBox.Text) < degerler(1) Or Val(SetVariableTextBox.Text) > degerler(2) Then Exit Sub
                        End If
                    End If
                    If U_integer_kontrol() = False Then
                        If x = 0 Then
                            x = 1
                            If CheckFromSymbol() Then Continue Do
                        End If
                        Exit Sub
                    End If
                    Exit Do
                Loop
                SetVariableTextBox.Text = textt

            Case "B", "W", "D"
                Do
                    textt = SetVariableTextBox.Text
                    ' A plain number is refused here, so these kinds accept only text that passes
                    ' the other two checks or resolves through a symbol.
                    If IsNumeric(textt) Or integer_kontrol() = False Or BWD(degerler(0)) = False Then
                        If x = 0 Then
                            x = 1
                            If CheckFromSymbol() Then Continue Do
                        End If
                        Exit Sub
                    End If
                    Exit Do
                Loop
                SetVariableTextBox.Text = textt

            Case "UB", "UW", "UD"
                Do
                    textt = SetVariableTextBox.Text
                    ' With bounds present, a numeric entry is range-checked only and kept as
                    ' typed, while a non-numeric one goes through the unsigned and size checks.
                    If degerler.Length > 2 Then
                        If IsNumeric(SetVariableTextBox.Text) Then
                            If Val(SetVariableTextBox.Text) < degerler(1) Or Val(SetVariableTextBox.Text) > degerler(2) Then Exit Sub
                        Else
                            ' Mid takes the second letter of the kind, so UB, UW and UD are
                            ' checked with B, W and D.
                            If U_integer_kontrol() = False Or BWD(Mid(degerler(0), 2, 1)) = False Then
                                If x = 0 Then
                                    x = 1
                                    If CheckFromSymbol() Then Continue Do
                                End If
                                Exit Sub
                            End If
                            SetVariableTextBox.Text = textt
                        End If

                    Else 'brem belli sınırlamalar ve yazdırma yoksa
                        If U_integer_kontrol() = False Or BWD(Mid(degerler(0), 2, 1)) = False Then
                            If x = 0 Then
                                x = 1
                                If CheckFromSymbol() Then Continue Do
                            End If
                            Exit Sub
                        End If
                        SetVariableTextBox.Text = textt
                    End If
                    Exit Do
                Loop

            Case "V"
                Do
                    textt = SetVariableTextBox.Text
                    If IsNumeric(textt) Or integer_kontrol() = False Then
                        If x = 0 Then
                            x = 1
                            If CheckFromSymbol() Then Continue Do
                        End If
                        Exit Sub
                    End If
                    Exit Do
                Loop
                SetVariableTextBox.Text = textt

            Case "FD"
                Do
                    textt = SetVariableTextBox.Text
                    ' Floating entries are always size-checked as D.
                    If float_kontrol() = False Or BWD("D") = False Then
                        If x = 0 Then
                            x = 1
                            If CheckFromSymbol() Then Continue Do
                        End If
                        Exit Sub
                    End If
                    Exit Do
                Loop
                SetVariableTextBox.Text = textt

            Case "SV"
                Do
                    textt = SetVariableTextBox.Text
                    If degerler.Length > 2 Then
                        If IsNumeric(SetVariableTextBox.Text) Then
                            If Val(SetVariableTextBox.Text) < degerler(1) Or Val(SetVariableTextBox.Text) > degerler(2) Then Exit Sub
                        Else
                            If S_integer_kontrol() = False Then
                                If x = 0 Then
                                    x = 1
                                    If CheckFromSymbol() Then Continue Do
                                End If
                                Exit Sub
                            End If
                            SetVariableTextBox.Text = textt
                        End If
                    Else
                        If S_integer_kontrol() = False Then
                            If x = 0 Then
                                x = 1
                                If CheckFromSymbol() Then Continue Do
                            End If
                            Exit Sub
                        End If
                        SetVariableTextBox.Text = textt
                    End If
                    Exit Do
                Loop

            Case "NB", "NW", "ND"
                Do
                    textt = SetVariableTextBox.Text
                    If integer_kontrol() = False Or BWD(Mid(degerler(0), 2, 1)) = False Then
                        If x = 0 Then
                            x = 1
                            If CheckFromSymbol() Then Continue Do
                        End If
                        Exit Sub
                    End If
                    Exit Do
                Loop
                SetVariableTextBox.Text = textt

            Case "FB"
                Do
                    textt = SetVariableTextBox.Text
                    ' Field 1 of the Tag is passed on as the argument to the function-block check.
                    If CheckFbTag(degerler(1)) = False Then
                        If x = 0 Then
                            x = 1
                            If CheckFromSymbol() Then Continue Do
                        End If
                        Exit Sub
                    End If
                    Exit Do
                Loop
                SetVariableTextBox.Text = textt

            Case "NV"
                Do
                    textt = SetVariableTextBox.Text
                    If integer_kontrol() = False Then
                        If x = 0 Then
                            x = 1
                            If CheckFromSymbol() Then Continue Do
                        End If
                        Exit Sub
                    End If
                    Exit Do
                Loop
                SetVariableTextBox.Text = textt

            Case "IP"
                Do
                    Dim ip_parcalar() As String = Split(SetVariableTextBox.Text, ".")
                    textt = SetVariableTextBox.Text
                    If ip_parcalar.Length = 4 Then
                        Try
                            Dim bytes() As Byte = New Byte() {ip_parcalar(3), ip_parcalar(2), ip_parcalar(1), ip_parcalar(0)}
                            SetVariableTextBox.Text = BitConverter.ToUInt32(bytes, 0)
                        Catch ex As Exception
                            Exit Sub
                        End Try
                    Else
                        ' Entries without four dotted parts must already pass as an unsigned
                        ' double-word value.
                        If U_integer_kontrol() = False Or BWD("D") = False Then
                            If x = 0 Then
                                x = 1
                                If CheckFromSymbol() Then Continue Do
                            End If
                            Exit Sub
                        End If
                        SetVariableTextBox.Text = textt
                    End If
                    Exit Do
                Loop

            ' An unknown operand kind is never saved.
            Case Else
                Exit Sub

        End Select

        ' Only the slot chosen by VarIndex is replaced; every other field of the instruction
        ' string is kept.
        Dim degerler2() As String = Split(DataGridView5.Rows(row).Cells(col).Value, ";")
        degerler2(VarIndex) = SetVariableTextBox.Text

        ' For a function-block call, slots after the block's parameters, from parameter count plus
        ' 2 up to 9, are blanked, which assumes the string has at least ten fields.
        If degerler2(0).StartsWith("Call FB") Then
            Dim fbindex As Integer = GetFbPrmCount(GetFbIndex(degerler2(1)))
            For t1 As Integer = fbindex + 2 To 9
                degerler2(t1) = ""
            Next
        End If
        Dim kk2 As String = ""
        ' The last field, which is the empty piece after the trailing semicolon, is skipped and
        ' every kept field gets a semicolon, so "LD;M0.0;" is rebuilt as "LD;M0.0;".
        For k1 As Integer = 0 To degerler2.Length - 2
            kk2 += degerler2(k1) + ";"
        Next

        DataGridView5.Rows(row).Cells(col).Value = kk2
        komut = degerler2(0)
        pic_yap(False)
        net_gotur()
        ' Reads DataGridView5 at DataGridView4's current cell position, so the two grids are
        ' addressed with the same coordinates.
        GetUsageForSelectedInstruction(DataGridView5.Rows(DataGridView4.CurrentCellAddress.Y).Cells(DataGridView4.CurrentCellAddress.X).Value)
        blok_comment()
    End Sub
    Private Sub SetVariableTextBox_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetVariableTextBox.Validated
        ' The flag skips one validation only, clearing itself and keeping the focus in the box
        ' without saving.
        If BlockValidated Then
            BlockValidated = False
            SetVariableTextBox.Select()
            Exit Sub
        End If
        ' Saving runs before the editor is hidden, so the cell is updated from the text still
        ' shown.
        SaveVariableData()
        DataGridView4.Select()
        SetVariableTextBox.Visible = False
        SetVariableCombo.DroppedDown = False
        SetVariableCombo.Visible = False
        SetVariableTimer.Enabled = False
    End Sub
    ' Windows moves the focus on from the box when it is hidden, so its entry is validated (and saved)
    ' before the program goes on, for instance to another project; Mono leaves the focus in it.
    Private Sub SetVariableTextBox_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetVariableTextBox.VisibleChanged
        If Not SetVariableTextBox.Visible And SetVariableTextBox.Focused Then DataGridView4.Select()
    End Sub
    Private Sub SetVariableTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetVariableTimer.Tick
        ' Each tick moves the combo selection one step in the direction named by the Tag and
        ' copies that item into the box with the caret at the end.
        If SetVariableTimer.Tag = "Down" Then
            ' At either end of the list the selection stops moving, but the timer is not switched
            ' off here.
            If SetVariableCombo.Items.Count > (SetVariableCombo.SelectedIndex + 1) Then
                SetVariableCombo.SelectedIndex += 1
                SetVariableTextBox.Text = SetVariableCombo.SelectedItem
                SetVariableTextBox.SelectionStart = SetVariableTextBox.Text.Length
                SetVariableTimer.Enabled = True
            End If
        ElseIf SetVariableTimer.Tag = "Up" Then
            If SetVariableCombo.SelectedIndex > 0 Then
                SetVariableCombo.SelectedIndex -= 1
                SetVariableTextBox.Text = SetVariableCombo.SelectedItem
                SetVariableTextBox.SelectionStart = SetVariableTextBox.Text.Length
                SetVariableTimer.Enabled = True
            End If
        Else
            ' Any Tag other than Down or Up stops the timer.
            SetVariableTimer.Enabled = False
        End If
    End Sub
End Class
