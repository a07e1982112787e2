Partial Public Class PlcHardDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A type change re-pairs the channels as Load does (GetComboCombine1/3/5/7) and reloads the
    ''' gains allowed for the new types, keeping the chosen gain where it still fits.
    ''' </summary>
    Private Sub TypeCombo1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles TypeCombo1.SelectionChangeCommitted, TypeCombo2.SelectionChangeCommitted, TypeCombo3.SelectionChangeCommitted, TypeCombo4.SelectionChangeCommitted, TypeCombo5.SelectionChangeCommitted, TypeCombo6.SelectionChangeCommitted, TypeCombo7.SelectionChangeCommitted, TypeCombo8.SelectionChangeCommitted
        If sender Is TypeCombo1 Or sender Is TypeCombo2 Then
            Call GetComboCombine1()
            Call GetGainComboItem(GainCombo1, GainCombo2, TypeCombo1.SelectedIndex, True)
            Call GetGainComboItem(GainCombo2, Nothing, TypeCombo2.SelectedIndex, True)
        ElseIf sender Is TypeCombo3 Or sender Is TypeCombo4 Then
            Call GetComboCombine3()
            Call GetGainComboItem(GainCombo3, GainCombo4, TypeCombo3.SelectedIndex, True)
            Call GetGainComboItem(GainCombo4, Nothing, TypeCombo4.SelectedIndex, True)
        ElseIf sender Is TypeCombo5 Or sender Is TypeCombo6 Then
            Call GetComboCombine5()
            Call GetGainComboItem(GainCombo5, GainCombo6, TypeCombo5.SelectedIndex, True)
            Call GetGainComboItem(GainCombo6, Nothing, TypeCombo6.SelectedIndex, True)
        Else
            Call GetComboCombine7()
            Call GetGainComboItem(GainCombo7, GainCombo8, TypeCombo7.SelectedIndex, True)
            Call GetGainComboItem(GainCombo8, Nothing, TypeCombo8.SelectedIndex, True)
        End If
    End Sub

    ''' <summary>
    ''' The odd channel's gain or filter drives the even one's while the pair works as one channel,
    ''' that is while the even type is shown and locked by GetComboCombine1/3/5/7 (GainCombo1 drives
    ''' GainCombo2, FilterCombo3 drives FilterCombo4, ...).
    ''' </summary>
    Private Sub GainCombo1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GainCombo1.SelectedIndexChanged, GainCombo3.SelectedIndexChanged, GainCombo5.SelectedIndexChanged, GainCombo7.SelectedIndexChanged, FilterCombo1.SelectedIndexChanged, FilterCombo3.SelectedIndexChanged, FilterCombo5.SelectedIndexChanged, FilterCombo7.SelectedIndexChanged
        Dim ad As String = sender.Name
        Dim n As Integer = CInt(ad.Substring(ad.Length - 1)) + 1
        Dim Ortak As ComboBox = TabPage3.Controls(ad.Substring(0, ad.Length - 1) & n)
        Dim Tip As ComboBox = TabPage3.Controls("TypeCombo" & n)
        If Tip.Visible And Not Tip.Enabled And Ortak.Items.Count > sender.SelectedIndex Then Ortak.SelectedIndex = sender.SelectedIndex
    End Sub

    ''' <summary>
    ''' The encoder input links are rebuilt after any input or output type change, and when the
    ''' motion page comes into view.
    ''' </summary>
    Private Sub EncInpCombo1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles EncInpCombo1.SelectionChangeCommitted, EncInpCombo2.SelectionChangeCommitted, EncInpCombo3.SelectionChangeCommitted, EncInpCombo4.SelectionChangeCommitted, EncInpCombo5.SelectionChangeCommitted, EncInpCombo6.SelectionChangeCommitted, EncInpCombo7.SelectionChangeCommitted, EncInpCombo8.SelectionChangeCommitted,
            EncOutCombo1.SelectionChangeCommitted, EncOutCombo2.SelectionChangeCommitted, EncOutCombo3.SelectionChangeCommitted, EncOutCombo4.SelectionChangeCommitted, EncOutCombo5.SelectionChangeCommitted, EncOutCombo6.SelectionChangeCommitted, EncOutCombo7.SelectionChangeCommitted, EncOutCombo8.SelectionChangeCommitted,
            EncInpCombo4.VisibleChanged
        Call EncGetComboCombine()
    End Sub

    ''' <summary>
    ''' The disabled end-address box follows its start box as start + count - 1, the count being
    ''' the start box's Tag that Load sets (as InpStartNumeric's twins keep their ends in step).
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NumericUpDown1.KeyUp, NumericUpDown1.ValueChanged, NumericUpDown3.KeyUp, NumericUpDown3.ValueChanged, NumericUpDown4.KeyUp, NumericUpDown4.ValueChanged, NumericUpDown8.KeyUp, NumericUpDown8.ValueChanged,
            EncNumericUpDown1.KeyUp, EncNumericUpDown1.ValueChanged, EncNumericUpDown3.KeyUp, EncNumericUpDown3.ValueChanged, Rs485NumericUpDown1.KeyUp, Rs485NumericUpDown1.ValueChanged, Rs485NumericUpDown3.KeyUp, Rs485NumericUpDown3.ValueChanged
        Dim Son As NumericUpDown
        If sender Is NumericUpDown1 Then
            Son = NumericUpDown2
        ElseIf sender Is NumericUpDown3 Then
            Son = NumericUpDown6
        ElseIf sender Is NumericUpDown4 Then
            Son = NumericUpDown5
        ElseIf sender Is NumericUpDown8 Then
            Son = NumericUpDown7
        ElseIf sender Is EncNumericUpDown1 Then
            Son = EncNumericUpDown2
        ElseIf sender Is EncNumericUpDown3 Then
            Son = EncNumericUpDown4
        ElseIf sender Is Rs485NumericUpDown1 Then
            Son = Rs485NumericUpDown2
        Else
            Son = Rs485NumericUpDown4
        End If
        Son.Value = sender.Value + CInt(sender.Tag) - 1
    End Sub

    ''' <summary>
    ''' Port enable, as Com1CheckBox: port 1 (Rs485CheckBox1) enables Rs485ComboBox1-5, port 2
    ''' (Rs485CheckBox2) Rs485ComboBox6-10.
    ''' </summary>
    Private Sub Rs485CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rs485CheckBox1.CheckedChanged, Rs485CheckBox2.CheckedChanged
        Rs485ComboBox1.Enabled = Rs485CheckBox1.Checked
        Rs485ComboBox2.Enabled = Rs485CheckBox1.Checked
        Rs485ComboBox3.Enabled = Rs485CheckBox1.Checked
        Rs485ComboBox4.Enabled = Rs485CheckBox1.Checked
        Rs485ComboBox5.Enabled = Rs485CheckBox1.Checked
        Rs485ComboBox6.Enabled = Rs485CheckBox2.Checked
        Rs485ComboBox7.Enabled = Rs485CheckBox2.Checked
        Rs485ComboBox8.Enabled = Rs485CheckBox2.Checked
        Rs485ComboBox9.Enabled = Rs485CheckBox2.Checked
        Rs485ComboBox10.Enabled = Rs485CheckBox2.Checked
    End Sub

    Private Sub Rs485ComboBox3_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles Rs485ComboBox3.SelectionChangeCommitted, Rs485ComboBox4.SelectionChangeCommitted, Rs485ComboBox5.SelectionChangeCommitted, Rs485ComboBox8.SelectionChangeCommitted, Rs485ComboBox9.SelectionChangeCommitted, Rs485ComboBox10.SelectionChangeCommitted
        Call Rs485ComboCombine()
    End Sub

    ''' <summary>
    ''' Puts the Raspberry Pi GPIO assignment back to what Load sets for a new Pi (AddRaspberry):
    ''' no system signal pins, every free pin unused and every pull setting off. The pins the
    ''' serial port and SPI hold stay theirs; their own check boxes release them.
    ''' </summary>
    Private Sub SetDefaultSettings_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SetDefaultSettings.Click
        SysIOCombo1.SelectedIndex = 0
        SysIOCombo2.SelectedIndex = 0
        SysIOCombo3.SelectedIndex = 0
        SysIOCombo4.SelectedIndex = 0
        For Each Pin As ComboBox In PiPinCombos()
            If Pin.Enabled Then Pin.SelectedIndex = 0
        Next
        For Each Pull As ComboBox In {PiIOSetCombo1, PiIOSetCombo2, PiIOSetCombo3, PiIOSetCombo4, PiIOSetCombo5, PiIOSetCombo6, PiIOSetCombo7, PiIOSetCombo8, PiIOSetCombo9,
                                      PiIOSetCombo10, PiIOSetCombo11, PiIOSetCombo12, PiIOSetCombo13, PiIOSetCombo14, PiIOSetCombo15, PiIOSetCombo16, PiIOSetCombo17,
                                      PiIOSetCombo18, PiIOSetCombo19, PiIOSetCombo20, PiIOSetCombo21, PiIOSetCombo22, PiIOSetCombo23, PiIOSetCombo24, PiIOSetCombo25, PiIOSetCombo26}
            Pull.SelectedIndex = 0
        Next
        PiIOSetComboVisible()
    End Sub

    ''' <summary>
    ''' MsgBox for the web-page workers (BackgroundWorker1-3), shown on the dialog's own thread. A box
    ''' opened by the worker thread itself can come up before WebPageLoad.ShowDialog (under Mono the
    ''' modal WebPageLoad then disables it), so the question could not be answered and the wait box
    ''' never closed.
    ''' </summary>
    Private Function Sor(ByVal Prompt As String, Optional ByVal Buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal Title As String = Nothing) As MsgBoxResult
        Return Me.Invoke(New Func(Of MsgBoxResult)(Function() MsgBox(Prompt, Buttons, Title)))
    End Function

End Class
