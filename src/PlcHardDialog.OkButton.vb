' Handles the OK button of the hardware dialog. It checks the entered address with Adres_Check,
' then rebuilds the semicolon-separated ModulProperty string for the module named in ModulName
' from the dialog's controls, and closes the dialog with OK. CPU and HMI models get their string
' from CreateCpuString, and the Raspberry Pi string is built from scratch. Every other module
' splits the stored ModulProperty, overwrites fixed positions with control values and joins it
' again, so fields it does not touch keep their old text. Several settings are packed into one
' number by multiplying combo indices by powers of two.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.Math
Imports Renci.SshNet
Partial Public Class PlcHardDialog
    Inherits System.Windows.Forms.Form

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' If the address check fails, the handler leaves before ModulProperty is touched and
        ' before DialogResult is set, so the dialog stays open with the old string.
        If Adres_Check() = False Then
            Exit Sub
        End If

        ' Holds the fields of the current ModulProperty in the split-based cases; element 0 is the
        ' module name, and the field's position is its meaning.
        Dim split_string() As String

        ' Names are matched as exact strings; a name not listed here falls through to Case Else.
        Select Case ModulName
            Case "STM 407 (SC-03210-80)", "CPU ZERO (SC-03210-00)", "CPU ONE (SC-00604-00)",
                 "CPU 100 (SC-10808-00)", "CPU 100F (SC-10808-20)", "CPU 100R (SC-10808-40)",
                 "CPU 101 (SC-11410-00)", "CPU 101F (SC-11410-20)", "CPU 101R (SC-11410-40)",
                 "CPU 102 (SC-11210-00)", "CPU 102F (SC-11210-20)", "CPU 102R (SC-11210-40)",
                 "CPU 200 (SC-20808-00)", "CPU 200F (SC-20808-20)", "CPU 200R (SC-20808-40)",
                 "CPU 201 (SC-21410-00)", "CPU 201F (SC-21410-20)", "CPU 201R (SC-21410-40)",
                 "CPU 202 (SC-21210-00)", "CPU 202F (SC-21210-20)", "CPU 202R (SC-21210-40)",
                 "CPU 301 (SC-31410-00)",
                 "HMI Basic L0 (xB-xxxxxx-0x)", "HMI Basic L1 (xB-xxxxxx-1x)", "HMI Basic L2 (xB-xxxxxx-2x)", "HMI Plus L0 (xP-xxxxxx-0x)", "HMI Plus L1 (xP-xxxxxx-1x)", "HMI Plus L2 (xP-xxxxxx-2x)"
                Dim plcstr As String

                plcstr = CreateCpuString(ModulName)

                ' An empty result from CreateCpuString means the CPU string could not be built;
                ' ModulProperty keeps its old value and the dialog stays open.
                If plcstr = "" Then Exit Sub
                ModulProperty = plcstr

            Case "Raspberry Pi (SC-00808-00)"
                ' With CheckBox14 ticked, ComboBox19 must have an index of at least 1; both no
                ' selection (-1) and the first entry (0) are rejected.
                If CheckBox14.Checked And ComboBox19.SelectedIndex < 1 Then
                    MsgBox(AnaSayfa.mesaj(185))
                    Exit Sub
                End If

                If CheckBox11.Checked Or CheckBox10.Checked Then
                    ' TextBox12 may hold at most 8 characters, but only when CheckBox11 or
                    ' CheckBox10 is ticked.
                    If TextBox12.Text.Length > 8 Then
                        MsgBox(AnaSayfa.mesaj(186))
                        Exit Sub
                    End If
                End If

                ' The Pi string is rebuilt entirely rather than patched, so any earlier fields are
                ' discarded; it ends up with 87 fields (indices 0 to 86), and inserting a field
                ' here shifts every later index.
                ModulProperty = "Raspberry Pi (SC-00808-00)"
                ' Check states are written as the text True or False, and numeric values as their
                ' text form.
                ModulProperty = ModulProperty & ";" & NumericUpDown12.Value & ";" & NumericUpDown25.Value & ";" & CheckBox11.Checked & ";" & CheckBox10.Checked
                ModulProperty = ModulProperty & ";" & TextBox12.Text & ";" & RadioButton10.Checked & ";" & RadioButton9.Checked & ";" & RadioButton8.Checked
                ' If ComboBox19 has no selection, SelectedItem is Nothing and concatenates as an
                ' empty field, so the field count does not change.
                ModulProperty = ModulProperty & ";" & CheckBox14.Checked & ";" & ComboBox19.SelectedItem

                ' The literal 3 is written as a fixed field after each of these two values.
                ModulProperty = ModulProperty & ";" & NumericUpDown33.Value & ";" & 3
                ModulProperty = ModulProperty & ";" & NumericUpDown34.Value & ";" & 3

                ModulProperty = ModulProperty & ";" & CheckBox13.Checked & ";" & NumericUpDown30.Value & ";" & NumericUpDown29.Value & ";" & NumericUpDown28.Value & ";" & NumericUpDown27.Value & ";" & NumericUpDown26.Value
                ModulProperty = ModulProperty & ";" & CheckBox12.Checked & ";" & ComboBox18.SelectedItem & ";" & ComboBox10.SelectedItem & ";" & ComboBox55.SelectedItem & ";" & ComboBox56.SelectedItem & ";" & ComboBox16.SelectedItem & ";" & ComboBox17.SelectedItem
                ModulProperty = ModulProperty & ";" & NumericUpDown32.Value & ";" & NumericUpDown31.Value

                ' Each SelectedIndex is written as a plain number, and -1 is written for a combo
                ' with no selection; this line adds 26 fields.
                ModulProperty = ModulProperty & ";" & PiCombo1.SelectedIndex & ";" & PiCombo2.SelectedIndex & ";" & PiCombo3.SelectedIndex & ";" & PiCombo4.SelectedIndex & ";" & PiCombo5.SelectedIndex & ";" &
                                PiCombo6.SelectedIndex & ";" & PiCombo7.SelectedIndex & ";" & PiCombo8.SelectedIndex & ";" & PiCombo9.SelectedIndex & ";" & PiCombo10.SelectedIndex & ";" &
                                PiCombo11.SelectedIndex & ";" & PiCombo12.SelectedIndex & ";" & PiCombo13.SelectedIndex & ";" & PiCombo14.SelectedIndex & ";" & PiCombo15.SelectedIndex & ";" &
                                PiCombo16.SelectedIndex & ";" & PiCombo17.SelectedIndex & ";" & PiCombo18.SelectedIndex & ";" & PiCombo19.SelectedIndex & ";" & PiCombo20.SelectedIndex & ";" &
                                PiCombo21.SelectedIndex & ";" & PiCombo22.SelectedIndex & ";" & PiCombo23.SelectedIndex & ";" & PiCombo24.SelectedIndex & ";" & PiCombo25.SelectedIndex & ";" & PiCombo26.SelectedIndex
                ' Another 26 fields, one per I/O set combo, in the same order as the combos above.
                ModulProperty = ModulProperty & ";" & PiIOSetCombo1.SelectedIndex & ";" & PiIOSetCombo2.SelectedIndex & ";" & PiIOSetCombo3.SelectedIndex & ";" & PiIOSetCombo4.SelectedIndex & ";" & PiIOSetCombo5.SelectedIndex & ";" &
                                PiIOSetCombo6.SelectedIndex & ";" & PiIOSetCombo7.SelectedIndex & ";" & PiIOSetCombo8.SelectedIndex & ";" & PiIOSetCombo9.SelectedIndex & ";" & PiIOSetCombo10.SelectedIndex & ";" &
                                PiIOSetCombo11.SelectedIndex & ";" & PiIOSetCombo12.SelectedIndex & ";" & PiIOSetCombo13.SelectedIndex & ";" & PiIOSetCombo14.SelectedIndex & ";" & PiIOSetCombo15.SelectedIndex & ";" &
                                PiIOSetCombo16.SelectedIndex & ";" & PiIOSetCombo17.SelectedIndex & ";" & PiIOSetCombo18.SelectedIndex & ";" & PiIOSetCombo19.SelectedIndex & ";" & PiIOSetCombo20.SelectedIndex & ";" &
                                PiIOSetCombo21.SelectedIndex & ";" & PiIOSetCombo22.SelectedIndex & ";" & PiIOSetCombo23.SelectedIndex & ";" & PiIOSetCombo24.SelectedIndex & ";" & PiIOSetCombo25.SelectedIndex & ";" & PiIOSetCombo26.SelectedIndex
                ' Four system I/O indices follow, then a single check state closes the string.
                ModulProperty = ModulProperty & ";" & SysIOCombo1.SelectedIndex & ";" & SysIOCombo2.SelectedIndex & ";" & SysIOCombo3.SelectedIndex & ";" & SysIOCombo4.SelectedIndex
                ModulProperty = ModulProperty & ";" & CheckBox1.Checked

            Case "1 Loadcell 20 Bits (SM-40100-60)"
                ' The stored string must already have at least 8 fields (indices 0 to 7), or
                ' assigning split_string(7) throws.
                split_string = Split(ModulProperty, ";")
                ' Restarting from the name and appending indices 1 upward keeps fields 1 to 4 and
                ' any fields after 7 exactly as stored.
                ModulProperty = split_string(0)
                ' The numeric value is converted to text when it is placed in the string array.
                split_string(5) = NumericUpDown1.Value
                split_string(6) = NumericUpDown8.Value
                split_string(7) = FilterCombo1.SelectedIndex

                ' Rejoins every field after the name; each split-based case below ends with the
                ' same loop.
                For i As Integer = 1 To split_string.Length - 1
                    ModulProperty = ModulProperty & ";" & split_string(i)
                Next

            Case "2 Loadcell 20 Bits (SM-40200-60)"
                split_string = Split(ModulProperty, ";")
                ModulProperty = split_string(0)
                split_string(5) = NumericUpDown1.Value
                split_string(6) = NumericUpDown8.Value
                ' Packs two filter indices into one field, with channel 2 weighted by 16: indices
                ' 3 and 2 give 3 + 2*16 = 35; the two stay separable only while channel 1's index
                ' is below 16.
                split_string(7) = FilterCombo1.SelectedIndex + FilterCombo2.SelectedIndex * 16

                For i As Integer = 1 To split_string.Length - 1
                    ModulProperty = ModulProperty & ";" & split_string(i)
                Next

            Case "4 AI 16 Bits (SM-40400-00)"
                split_string = Split(ModulProperty, ";")
                ModulProperty = split_string(0)
                split_string(5) = NumericUpDown1.Value
                split_string(6) = NumericUpDown8.Value
                ' Type indices for a channel pair share one field with weight 16, as the filter
                ' pair does.
                split_string(7) = TypeCombo1.SelectedIndex + TypeCombo2.SelectedIndex * 16
                split_string(8) = TypeCombo3.SelectedIndex + TypeCombo4.SelectedIndex * 16
                ' Gain pairs use weight 32 instead: indices 5 and 1 give 5 + 32 = 37, so channel
                ' 1's gain index must stay below 32.
                split_string(9) = GainCombo1.SelectedIndex + GainCombo2.SelectedIndex * 32
                split_string(10) = GainCombo3.SelectedIndex + GainCombo4.SelectedIndex * 32
                split_string(11) = FilterCombo1.SelectedIndex + FilterCombo2.SelectedIndex * 16
                split_string(12) = FilterCombo3.SelectedIndex + FilterCombo4.SelectedIndex * 16

                For i As Integer = 1 To split_string.Length - 1
                    ModulProperty = ModulProperty & ";" & split_string(i)
                Next

            ' The eight-channel layout needs at least 19 fields. Field 6 is not written, so it
            ' keeps its stored value, unlike the four-channel case.
            Case "8 AI 16 Bits (SM-40800-00)"
                split_string = Split(ModulProperty, ";")
                ModulProperty = split_string(0)
                split_string(5) = NumericUpDown1.Value
                split_string(7) = TypeCombo1.SelectedIndex + TypeCombo2.SelectedIndex * 16
                split_string(8) = TypeCombo3.SelectedIndex + TypeCombo4.SelectedIndex * 16
                split_string(9) = TypeCombo5.SelectedIndex + TypeCombo6.SelectedIndex * 16
                split_string(10) = TypeCombo7.SelectedIndex + TypeCombo8.SelectedIndex * 16
                split_string(11) = GainCombo1.SelectedIndex + GainCombo2.SelectedIndex * 32
                split_string(12) = GainCombo3.SelectedIndex + GainCombo4.SelectedIndex * 32
                split_string(13) = GainCombo5.SelectedIndex + GainCombo6.SelectedIndex * 32
                split_string(14) = GainCombo7.SelectedIndex + GainCombo8.SelectedIndex * 32
                split_string(15) = FilterCombo1.SelectedIndex + FilterCombo2.SelectedIndex * 16
                split_string(16) = FilterCombo3.SelectedIndex + FilterCombo4.SelectedIndex * 16
                split_string(17) = FilterCombo5.SelectedIndex + FilterCombo6.SelectedIndex * 16
                split_string(18) = FilterCombo7.SelectedIndex + FilterCombo8.SelectedIndex * 16
                For i As Integer = 1 To split_string.Length - 1
                    ModulProperty = ModulProperty & ";" & split_string(i)
                Next

            ' Both models share the field layout of the four-channel analog input case.
            Case "4 AI 16 Bits 2 AQ 12 Bits (SM-60402-00)", "4 AI 16 Bits 2 AQ 16 Bits (SM-60402-20)"
                split_string = Split(ModulProperty, ";")
                ModulProperty = split_string(0)
                split_string(5) = NumericUpDown1.Value
                split_string(6) = NumericUpDown8.Value
                split_string(7) = TypeCombo1.SelectedIndex + TypeCombo2.SelectedIndex * 16
                split_string(8) = TypeCombo3.SelectedIndex + TypeCombo4.SelectedIndex * 16
                split_string(9) = GainCombo1.SelectedIndex + GainCombo2.SelectedIndex * 32
                split_string(10) = GainCombo3.SelectedIndex + GainCombo4.SelectedIndex * 32
                split_string(11) = FilterCombo1.SelectedIndex + FilterCombo2.SelectedIndex * 16
                split_string(12) = FilterCombo3.SelectedIndex + FilterCombo4.SelectedIndex * 16
                For i As Integer = 1 To split_string.Length - 1
                    ModulProperty = ModulProperty & ";" & split_string(i)
                Next

            Case "Motion Control (SM-70808-00)"
                split_string = Split(ModulProperty, ";")
                ModulProperty = split_string(0)
                split_string(5) = EncNumericUpDown1.Value
                split_string(6) = EncNumericUpDown3.Value

                ' Each pair of encoder input combos packs into one field with weight 16, giving
                ' four fields for eight inputs.
                split_string(7) = EncInpCombo1.SelectedIndex + EncInpCombo2.SelectedIndex * 16
                split_string(8) = EncInpCombo3.SelectedIndex + EncInpCombo4.SelectedIndex * 16
                split_string(9) = EncInpCombo5.SelectedIndex + EncInpCombo6.SelectedIndex * 16
                split_string(10) = EncInpCombo7.SelectedIndex + EncInpCombo8.SelectedIndex * 16
                ' Four two-bit fields with weights 1, 4, 16 and 64: indices 1, 2, 0 and 3 give 1 +
                ' 8 + 0 + 192 = 201; each index must be 0 to 3 to stay in its own bits.
                split_string(11) = EncOutCombo1.SelectedIndex + EncOutCombo2.SelectedIndex * 4 + EncOutCombo3.SelectedIndex * 16 + EncOutCombo4.SelectedIndex * 64
                split_string(12) = EncOutCombo5.SelectedIndex + EncOutCombo6.SelectedIndex * 4 + EncOutCombo7.SelectedIndex * 16 + EncOutCombo8.SelectedIndex * 64

                For i As Integer = 1 To split_string.Length - 1
                    ModulProperty = ModulProperty & ";" & split_string(i)
                Next

                ModulProperty = ModulProperty

            ' Needs at least 35 fields. Field 5 is the input start address and field 6 is left as
            ' stored.
            Case "Remote IO CPU (SM-90000-00)"
                split_string = Split(ModulProperty, ";")
                ModulProperty = split_string(0)

                split_string(5) = RemoteInpStartAdr.Value
                split_string(7) = RemoteID.Value
                split_string(8) = RemoteTimeout.Value

                ' Each address is stored as four octet fields: IP in 9 to 12, mask in 13 to 16,
                ' gateway in 17 to 20 and DNS in 21 to 24, followed by six MAC bytes in 25 to 30
                ' and the multicast address in 31 to 34.
                split_string(9) = RemoteIP_0.Value
                split_string(10) = RemoteIP_1.Value
                split_string(11) = RemoteIP_2.Value
                split_string(12) = RemoteIP_3.Value
                split_string(13) = RemoteIPMask_0.Value
                split_string(14) = RemoteIPMask_1.Value
                split_string(15) = RemoteIPMask_2.Value
                split_string(16) = RemoteIPMask_3.Value
                split_string(17) = RemoteIPGate_0.Value
                split_string(18) = RemoteIPGate_1.Value
                split_string(19) = RemoteIPGate_2.Value
                split_string(20) = RemoteIPGate_3.Value
                split_string(21) = RemoteDNS_0.Value
                split_string(22) = RemoteDNS_1.Value
                split_string(23) = RemoteDNS_2.Value
                split_string(24) = RemoteDNS_3.Value
                split_string(25) = RemoteIOMac0.Value
                split_string(26) = RemoteIOMac1.Value
                split_string(27) = RemoteIOMac2.Value
                split_string(28) = RemoteIOMac3.Value
                split_string(29) = RemoteIOMac4.Value
                split_string(30) = RemoteIOMac5.Value
                split_string(31) = MulticastIp0.Value
                split_string(32) = MulticastIp1.Value
                split_string(33) = MulticastIp2.Value
                split_string(34) = MulticastIp3.Value

                For i As Integer = 1 To split_string.Length - 1
                    ModulProperty = ModulProperty & ";" & split_string(i)
                Next

                ModulProperty = ModulProperty

            Case "CP100 Communication (SM-80202-00)", "CP101 Communication (SM-80202-20)"
                split_string = Split(ModulProperty, ";")
                ModulProperty = split_string(0)
                split_string(5) = Rs485NumericUpDown1.Value
                split_string(6) = Rs485NumericUpDown3.Value
                ' d0 and d1 turn check states into 0 or 1 so they can be added as single bits.
                Dim d0, d1 As Integer
                d0 = 0
                If Rs485CheckBox3.Checked = True Then d0 = 1
                d1 = 0
                If Rs485CheckBox1.Checked = True Then d1 = 1
                ' Port 1 settings packed by weight: ComboBox1 at 1, d0 at 2, ComboBox4 at 4,
                ' ComboBox3 at 8, ComboBox5 at 32, d1 at 128. For example, 1, 1, 0, 2, 1, 1 gives
                ' 1+2+0+16+32+128 = 179. The parts stay apart only if ComboBox1 and ComboBox4 are
                ' 0 or 1, and ComboBox3 and ComboBox5 are 0 to 3.
                split_string(7) = Rs485ComboBox1.SelectedIndex + d0 * 2 + Rs485ComboBox4.SelectedIndex * 4 + Rs485ComboBox3.SelectedIndex * 8 + Rs485ComboBox5.SelectedIndex * 32 + d1 * 128
                split_string(8) = Rs485ComboBox2.SelectedIndex
                ' Both bits are reset before port 2 so that port 1's check states cannot carry
                ' over.
                d0 = 0
                If Rs485CheckBox4.Checked = True Then d0 = 1
                d1 = 0
                If Rs485CheckBox2.Checked = True Then d1 = 1
                ' Port 2 uses the same bit layout in field 9, and its plain index goes into field
                ' 10.
                split_string(9) = Rs485ComboBox6.SelectedIndex + d0 * 2 + Rs485ComboBox9.SelectedIndex * 4 + Rs485ComboBox8.SelectedIndex * 8 + Rs485ComboBox10.SelectedIndex * 32 + d1 * 128
                split_string(10) = Rs485ComboBox7.SelectedIndex
                ' The label Tags are copied as text; a Tag of Nothing ends up as an empty field.
                split_string(11) = Rs485Label15.Tag
                split_string(12) = Rs485Label16.Tag
                split_string(13) = Rs485Label17.Tag
                split_string(14) = Rs485Label18.Tag

                For i As Integer = 1 To split_string.Length - 1
                    ModulProperty = ModulProperty & ";" & split_string(i)
                Next
            ' Generic modules: the dialog's Tag, if set, lists the controls built for the module's
            ' extra parameters.
            Case Else
                split_string = Split(ModulProperty, ";")
                ModulProperty = split_string(0)
                ' The NumericUpDown entries in the list fill consecutive fields from 7 in list
                ' order, and other controls do not use an index. For a list of a Label,
                ' NumericUpDown A, a CheckBox and NumericUpDown B, A goes to field 7 and B to
                ' field 8.
                If Me.Tag IsNot Nothing Then
                    Dim nlist As ArrayList = Me.Tag
                    Dim s As Integer = 7
                    For i As Integer = 0 To nlist.Count - 1
                        ' The comparison uses the exact runtime type name, so a control derived
                        ' from NumericUpDown would not match.
                        If nlist.Item(i).GetType.ToString = "System.Windows.Forms.NumericUpDown" Then
                            split_string(s) = nlist.Item(i).Value
                            s = s + 1
                        End If
                    Next
                End If

                ' The text in NumericUpDown5.Tag decides which of fields 5 and 6 take values. For
                ' IQ, field 5 gets NumericUpDown4 and field 6 gets NumericUpDown3. For I, only
                ' field 5 gets NumericUpDown4, and for Q, only field 6 does. For any other Tag the
                ' rejoin loop never runs, so ModulProperty is left as the name alone, yet the
                ' dialog still closes with OK.
                Select Case NumericUpDown5.Tag
                    Case "IQ"
                        split_string(5) = NumericUpDown4.Value
                        split_string(6) = NumericUpDown3.Value

                        For i As Integer = 1 To split_string.Length - 1
                            ModulProperty = ModulProperty & ";" & split_string(i)
                        Next
                    Case "I"
                        split_string(5) = NumericUpDown4.Value
                        For i As Integer = 1 To split_string.Length - 1
                            ModulProperty = ModulProperty & ";" & split_string(i)
                        Next
                    Case "Q"
                        split_string(6) = NumericUpDown4.Value
                        For i As Integer = 1 To split_string.Length - 1
                            ModulProperty = ModulProperty & ";" & split_string(i)
                        Next
                End Select
        End Select

        ' Only cases that did not exit early reach this point; a caller using ShowDialog gets OK
        ' back and can then read the rebuilt ModulProperty.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
End Class
