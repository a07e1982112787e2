' Manages the dialog's Raspberry Pi pin page, where each of 26 PiCombo lists shows the use of one
' GPIO pin. A combo's Enabled flag and Tag together record ownership: a pin taken by a function is
' disabled and tagged with that function's name, and freeing it clears the Tag, re-enables it and
' selects index 0. The RS485 and SPI check boxes lock their fixed bus pins and then hand an extra
' pin, chosen in ComboBox10 or ComboBox19, to GPIOComboEnb. GPIOComboEnb first frees every pin
' tagged with the function and then claims the named pin through GPIOComboEnbFunc, which refuses
' when another function holds it. The remaining handlers link check boxes to the enabled state of
' related inputs and mirror a number into a label.
Imports Renci.SshNet
Imports Renci.SshNet.Sftp

Partial Public Class PlcHardDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both NumericUpDown31 handlers build the same text, so value 12 gives "F 12.7". KeyUp makes
    ''' the text follow keystrokes as well as spinner changes.
    ''' </summary>
    Private Sub NumericUpDown31_KeyUp(sender As Object, e As KeyEventArgs) Handles NumericUpDown31.KeyUp
        TextBox40.Text = "F " & NumericUpDown31.Value & ".7"
    End Sub

    Private Sub NumericUpDown31_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown31.ValueChanged
        TextBox40.Text = "F " & NumericUpDown31.Value & ".7"
    End Sub

    ''' <summary>
    ''' Turns RS485 on or off. GPIO 14 and 15 (PiCombo15 and PiCombo16) are claimed as the bus pins.
    ''' </summary>
    Private Sub CheckBox12_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox12.CheckedChanged
        If CheckBox12.Checked = True Then
            ' A disabled combo whose Tag is not "Rs485", including one with no Tag, belongs to
            ' something else, so the box is refused. Setting Checked to False re-enters this
            ' handler, which runs the Else branch before Exit Sub is reached.
            If PiCombo15.Enabled = False Then
                If PiCombo15.Tag <> "Rs485" Then
                    MsgBox(AnaSayfa.mesaj(183) + " GPIO 14")
                    CheckBox12.Checked = False
                    Exit Sub
                End If
            End If
            If PiCombo16.Enabled = False Then
                If PiCombo16.Tag <> "Rs485" Then
                    MsgBox(AnaSayfa.mesaj(183) + " GPIO 15")
                    CheckBox12.Checked = False
                    Exit Sub
                End If
            End If
            ' The five RS485 setting combos can be edited only while the bus is on.
            ComboBox55.Enabled = True
            ComboBox56.Enabled = True
            ComboBox16.Enabled = True
            ComboBox18.Enabled = True
            ComboBox10.Enabled = True
            ' Index 7 of PiComboText is the label GPIOComboEnbFunc also writes for "Rs485", so bus
            ' pins and the extra pin read alike.
            PiCombo15.Enabled = False
            PiCombo15.Tag = "Rs485"
            PiCombo15.SelectedItem = AnaSayfa.PiComboText(7)
            PiCombo16.Enabled = False
            PiCombo16.Tag = "Rs485"
            PiCombo16.SelectedItem = AnaSayfa.PiComboText(7)
            ' The extra pin comes from ComboBox10: GPIOComboEnb frees any earlier Rs485 extra pin
            ' and claims the new one. If the claim is refused, the selection drops to index 0,
            ' which raises ComboBox10_SelectedIndexChanged.
            If GPIOComboEnb(ComboBox10.SelectedItem, True, "Rs485") = False Then
                ComboBox10.SelectedIndex = 0
            End If
        Else
            ComboBox55.Enabled = False
            ComboBox56.Enabled = False
            ComboBox16.Enabled = False
            ComboBox18.Enabled = False
            ComboBox10.Enabled = False
            ' Only pins still tagged "Rs485" are released, so a pin already owned by another
            ' function keeps its lock.
            If PiCombo15.Tag = "Rs485" Then
                PiCombo15.Tag = Nothing
                PiCombo15.Enabled = True
                PiCombo15.SelectedIndex = 0
            End If
            If PiCombo16.Tag = "Rs485" Then
                PiCombo16.Tag = Nothing
                PiCombo16.Enabled = True
                PiCombo16.SelectedIndex = 0
            End If
            ' When this actually changes the index, ComboBox10's handler runs with CheckBox12 now
            ' unchecked, so GPIOComboEnb only frees the Rs485-tagged extra pin.
            ComboBox10.SelectedIndex = 0
        End If
        ' PiIOSetComboVisible runs after each ownership change in these handlers.
        PiIOSetComboVisible()
    End Sub

    ''' <summary>
    ''' Passes CheckBox12.Checked as Disable, so while RS485 is off a new selection only releases
    ''' pins and claims nothing.
    ''' </summary>
    Private Sub ComboBox10_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox10.SelectedIndexChanged
        If GPIOComboEnb(ComboBox10.SelectedItem, CheckBox12.Checked, "Rs485") = False Then
            ComboBox10.SelectedIndex = 0
        End If
        PiIOSetComboVisible()
    End Sub


    ''' <summary>
    ''' Works in two phases: it releases every combo tagged FuncName, except that function's own bus
    ''' pins, and then, if Disable is True, claims the combo for Name. It returns False only when
    ''' GPIOComboEnbFunc refuses, and True otherwise.
    ''' </summary>
    Public Function GPIOComboEnb(Name As String, Disable As Boolean, FuncName As String)
        If PiCombo1.Tag = FuncName Then
            PiCombo1.Tag = Nothing
            PiCombo1.Enabled = True
            PiCombo1.SelectedIndex = 0
        End If

        If PiCombo2.Tag = FuncName Then
            PiCombo2.Tag = Nothing
            PiCombo2.Enabled = True
            PiCombo2.SelectedIndex = 0
        End If

        If PiCombo3.Tag = FuncName Then
            PiCombo3.Tag = Nothing
            PiCombo3.Enabled = True
            PiCombo3.SelectedIndex = 0
        End If

        If PiCombo4.Tag = FuncName Then
            PiCombo4.Tag = Nothing
            PiCombo4.Enabled = True
            PiCombo4.SelectedIndex = 0
        End If

        If PiCombo5.Tag = FuncName Then
            PiCombo5.Tag = Nothing
            PiCombo5.Enabled = True
            PiCombo5.SelectedIndex = 0
        End If

        If PiCombo6.Tag = FuncName Then
            PiCombo6.Tag = Nothing
            PiCombo6.Enabled = True
            PiCombo6.SelectedIndex = 0
        End If

        ' PiCombo7, 8 and 9 are the SPI bus pins held by CheckBox14. Freeing them here would drop
        ' the bus every time the SPI extra pin changes.
        If FuncName <> "Spi" Then
            If PiCombo7.Tag = FuncName Then
                PiCombo7.Tag = Nothing
                PiCombo7.Enabled = True
                PiCombo7.SelectedIndex = 0
            End If
            If PiCombo8.Tag = FuncName Then
                PiCombo8.Tag = Nothing
                PiCombo8.Enabled = True
                PiCombo8.SelectedIndex = 0
            End If

            If PiCombo9.Tag = FuncName Then
                PiCombo9.Tag = Nothing
                PiCombo9.Enabled = True
                PiCombo9.SelectedIndex = 0
            End If
        End If

        If PiCombo10.Tag = FuncName Then
            PiCombo10.Tag = Nothing
            PiCombo10.Enabled = True
            PiCombo10.SelectedIndex = 0
        End If

        If PiCombo11.Tag = FuncName Then
            PiCombo11.Tag = Nothing
            PiCombo11.Enabled = True
            PiCombo11.SelectedIndex = 0
        End If

        If PiCombo12.Tag = FuncName Then
            PiCombo12.Tag = Nothing
            PiCombo12.Enabled = True
            PiCombo12.SelectedIndex = 0
        End If

        If PiCombo13.Tag = FuncName Then
            PiCombo13.Tag = Nothing
            PiCombo13.Enabled = True
            PiCombo13.SelectedIndex = 0
        End If

        If PiCombo14.Tag = FuncName Then
            PiCombo14.Tag = Nothing
            PiCombo14.Enabled = True
            PiCombo14.SelectedIndex = 0
        End If

        ' The RS485 bus pins PiCombo15 and PiCombo16 are likewise kept while the "Rs485" extra pin
        ' is reassigned.
        If FuncName <> "Rs485" Then
            If PiCombo15.Tag = FuncName Then
                PiCombo15.Tag = Nothing
                PiCombo15.Enabled = True
                PiCombo15.SelectedIndex = 0
            End If
            If PiCombo16.Tag = FuncName Then
                PiCombo16.Tag = Nothing
                PiCombo16.Enabled = True
                PiCombo16.SelectedIndex = 0
            End If
        End If

        If PiCombo17.Tag = FuncName Then
            PiCombo17.Tag = Nothing
            PiCombo17.Enabled = True
            PiCombo17.SelectedIndex = 0
        End If

        If PiCombo18.Tag = FuncName Then
            PiCombo18.Tag = Nothing
            PiCombo18.Enabled = True
            PiCombo18.SelectedIndex = 0
        End If

        If PiCombo19.Tag = FuncName Then
            PiCombo19.Tag = Nothing
            PiCombo19.Enabled = True
            PiCombo19.SelectedIndex = 0
        End If

        If PiCombo20.Tag = FuncName Then
            PiCombo20.Tag = Nothing
            PiCombo20.Enabled = True
            PiCombo20.SelectedIndex = 0
        End If

        If PiCombo21.Tag = FuncName Then
            PiCombo21.Tag = Nothing
            PiCombo21.Enabled = True
            PiCombo21.SelectedIndex = 0
        End If

        If PiCombo22.Tag = FuncName Then
            PiCombo22.Tag = Nothing
            PiCombo22.Enabled = True
            PiCombo22.SelectedIndex = 0
        End If

        If PiCombo23.Tag = FuncName Then
            PiCombo23.Tag = Nothing
            PiCombo23.Enabled = True
            PiCombo23.SelectedIndex = 0
        End If

        If PiCombo24.Tag = FuncName Then
            PiCombo24.Tag = Nothing
            PiCombo24.Enabled = True
            PiCombo24.SelectedIndex = 0
        End If

        If PiCombo25.Tag = FuncName Then
            PiCombo25.Tag = Nothing
            PiCombo25.Enabled = True
            PiCombo25.SelectedIndex = 0
        End If

        If PiCombo26.Tag = FuncName Then
            PiCombo26.Tag = Nothing
            PiCombo26.Enabled = True
            PiCombo26.SelectedIndex = 0
        End If
        ' Release-only mode: with Disable False the pins are freed and nothing new is claimed.
        If Disable = False Then
            Return True
        End If

        ' The pin-name-to-combo mapping is not in numeric order and must match the fixed checks in
        ' CheckBox12 (GPIO 14/15 to PiCombo15/16) and CheckBox14 (GPIO 10/9/11 to PiCombo7/8/9).
        ' For example, "GPIO 14" chosen as the Rs485 extra pin lands on PiCombo15, which is
        ' disabled but tagged "Rs485", so it is accepted.
        Select Case Name
            ' "Nothing" and any unlisted name claim no pin and report success. A null selection
            ' compares as an empty string and also ends in Case Else.
            Case "Nothing"
                Return True
            Case "GPIO 2"
                Return GPIOComboEnbFunc(PiCombo1, FuncName)
            Case "GPIO 3"
                Return GPIOComboEnbFunc(PiCombo2, FuncName)
            Case "GPIO 4"
                Return GPIOComboEnbFunc(PiCombo3, FuncName)
            Case "GPIO 5"
                Return GPIOComboEnbFunc(PiCombo10, FuncName)
            Case "GPIO 6"
                Return GPIOComboEnbFunc(PiCombo11, FuncName)
            Case "GPIO 7"
                Return GPIOComboEnbFunc(PiCombo22, FuncName)
            Case "GPIO 8"
                Return GPIOComboEnbFunc(PiCombo21, FuncName)
            Case "GPIO 9"
                Return GPIOComboEnbFunc(PiCombo8, FuncName)
            Case "GPIO 10"
                Return GPIOComboEnbFunc(PiCombo7, FuncName)
            Case "GPIO 11"
                Return GPIOComboEnbFunc(PiCombo9, FuncName)
            Case "GPIO 12"
                Return GPIOComboEnbFunc(PiCombo23, FuncName)
            Case "GPIO 13"
                Return GPIOComboEnbFunc(PiCombo12, FuncName)
            Case "GPIO 14"
                Return GPIOComboEnbFunc(PiCombo15, FuncName)
            Case "GPIO 15"
                Return GPIOComboEnbFunc(PiCombo16, FuncName)
            Case "GPIO 16"
                Return GPIOComboEnbFunc(PiCombo24, FuncName)
            Case "GPIO 17"
                Return GPIOComboEnbFunc(PiCombo4, FuncName)
            Case "GPIO 18"
                Return GPIOComboEnbFunc(PiCombo17, FuncName)
            Case "GPIO 19"
                Return GPIOComboEnbFunc(PiCombo13, FuncName)
            Case "GPIO 20"
                Return GPIOComboEnbFunc(PiCombo25, FuncName)
            Case "GPIO 21"
                Return GPIOComboEnbFunc(PiCombo26, FuncName)
            Case "GPIO 22"
                Return GPIOComboEnbFunc(PiCombo6, FuncName)
            Case "GPIO 23"
                Return GPIOComboEnbFunc(PiCombo18, FuncName)
            Case "GPIO 24"
                Return GPIOComboEnbFunc(PiCombo19, FuncName)
            Case "GPIO 25"
                Return GPIOComboEnbFunc(PiCombo20, FuncName)
            Case "GPIO 26"
                Return GPIOComboEnbFunc(PiCombo14, FuncName)
            Case "GPIO 27"
                Return GPIOComboEnbFunc(PiCombo5, FuncName)
            Case Else
                Return True
        End Select

    End Function

    ''' <summary>
    ''' Refuses a pin only when it is disabled and tagged with a different function. A free pin, or
    ''' one already tagged FuncName, is locked and tagged. A FuncName outside the six cases below is
    ''' still locked and tagged, but its displayed item is left unchanged.
    ''' </summary>
    Function GPIOComboEnbFunc(Combo As ComboBox, FuncName As String)
        If Combo.Enabled = False Then
            If Combo.Tag <> FuncName Then
                MsgBox(AnaSayfa.mesaj(181))
                Return False
            End If

        End If
        Combo.Enabled = False
        Combo.Tag = FuncName
        Select Case FuncName
            Case "Rs485"
                Combo.SelectedItem = AnaSayfa.PiComboText(7)
            Case "Spi"
                Combo.SelectedItem = AnaSayfa.PiComboText(8)
            Case "RSInput"
                Combo.SelectedItem = AnaSayfa.PiComboText(3)
            Case "RunLed"
                Combo.SelectedItem = AnaSayfa.PiComboText(4)
            Case "StopLed"
                Combo.SelectedItem = AnaSayfa.PiComboText(5)
            Case "Shutdown"
                Combo.SelectedItem = AnaSayfa.PiComboText(6)
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Gives all 26 combos the same list, so an index used elsewhere (0 for a freed pin, 3 to 8 for
    ''' function labels) means the same item in every combo. Clearing drops any current selection,
    ''' so stored assignments must be applied after this runs.
    ''' </summary>
    Public Sub PiComboDoldur()

        PiCombo1.Items.Clear()
        PiCombo2.Items.Clear()
        PiCombo3.Items.Clear()
        PiCombo4.Items.Clear()
        PiCombo5.Items.Clear()
        PiCombo6.Items.Clear()
        PiCombo7.Items.Clear()
        PiCombo8.Items.Clear()
        PiCombo9.Items.Clear()
        PiCombo10.Items.Clear()
        PiCombo11.Items.Clear()
        PiCombo12.Items.Clear()
        PiCombo13.Items.Clear()
        PiCombo14.Items.Clear()
        PiCombo15.Items.Clear()
        PiCombo16.Items.Clear()
        PiCombo17.Items.Clear()
        PiCombo18.Items.Clear()
        PiCombo19.Items.Clear()
        PiCombo20.Items.Clear()
        PiCombo21.Items.Clear()
        PiCombo22.Items.Clear()
        PiCombo23.Items.Clear()
        PiCombo24.Items.Clear()
        PiCombo25.Items.Clear()
        PiCombo26.Items.Clear()


        PiCombo1.Items.AddRange(AnaSayfa.PiComboText)
        PiCombo2.Items.AddRange(AnaSayfa.PiComboText)
        PiCombo3.Items.AddRange(AnaSayfa.PiComboText)
        PiCombo4.Items.AddRange(AnaSayfa.PiComboText)
        PiCombo5.Items.AddRange(AnaSayfa.PiComboText)
        PiCombo6.Items.AddRange(AnaSayfa.PiComboText)
        PiCombo7.Items.AddRange(AnaSayfa.PiComboText)
        PiCombo8.Items.AddRange(AnaSayfa.PiComboText)
        PiCombo9.Items.AddRange(AnaSayfa.PiComboText)
        PiCombo10.Items.AddRange(AnaSayfa.PiComboText)
        PiCombo11.Items.AddRange(AnaSayfa.PiComboText)
        PiCombo12.Items.AddRange(AnaSayfa.PiComboText)
        PiCombo13.Items.AddRange(AnaSayfa.PiComboText)
        PiCombo14.Items.AddRange(AnaSayfa.PiComboText)
        PiCombo15.Items.AddRange(AnaSayfa.PiComboText)
        PiCombo16.Items.AddRange(AnaSayfa.PiComboText)
        PiCombo17.Items.AddRange(AnaSayfa.PiComboText)
        PiCombo18.Items.AddRange(AnaSayfa.PiComboText)
        PiCombo19.Items.AddRange(AnaSayfa.PiComboText)
        PiCombo20.Items.AddRange(AnaSayfa.PiComboText)
        PiCombo21.Items.AddRange(AnaSayfa.PiComboText)
        PiCombo22.Items.AddRange(AnaSayfa.PiComboText)
        PiCombo23.Items.AddRange(AnaSayfa.PiComboText)
        PiCombo24.Items.AddRange(AnaSayfa.PiComboText)
        PiCombo25.Items.AddRange(AnaSayfa.PiComboText)
        PiCombo26.Items.AddRange(AnaSayfa.PiComboText)
    End Sub


    ''' <summary>
    ''' CheckBox11 and CheckBox10 are mutually exclusive, and TextBox12 is enabled while either is
    ''' checked. Unchecking the other box raises its handler, which disables TextBox12, so the
    ''' Enabled = True below must come after that line.
    ''' </summary>
    Private Sub CheckBox11_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox11.CheckedChanged
        If CheckBox11.Checked Then
            CheckBox10.Checked = False
            TextBox12.Enabled = True
        Else
            ' With both boxes clear, TextBox12 stays disabled.
            TextBox12.Enabled = False
        End If
    End Sub

    Private Sub CheckBox10_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox10.CheckedChanged
        If CheckBox10.Checked Then
            CheckBox11.Checked = False
            TextBox12.Enabled = True
        Else
            TextBox12.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' The five numeric inputs are editable only while CheckBox13 is checked.
    ''' </summary>
    Private Sub CheckBox13_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox13.CheckedChanged
        If CheckBox13.Checked Then
            NumericUpDown30.Enabled = True
            NumericUpDown29.Enabled = True
            NumericUpDown28.Enabled = True
            NumericUpDown27.Enabled = True
            NumericUpDown26.Enabled = True
        Else
            NumericUpDown30.Enabled = False
            NumericUpDown29.Enabled = False
            NumericUpDown28.Enabled = False
            NumericUpDown27.Enabled = False
            NumericUpDown26.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Follows the RS485 pattern for SPI: GPIO 10, 9 and 11 (PiCombo7, 8 and 9) are checked with
    ''' message 182 and locked with label index 8.
    ''' </summary>
    Private Sub CheckBox14_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox14.CheckedChanged
        If CheckBox14.Checked = True Then
            If PiCombo7.Enabled = False Then
                If PiCombo7.Tag <> "Spi" Then
                    MsgBox(AnaSayfa.mesaj(182) + " GPIO 10")
                    CheckBox14.Checked = False
                    Exit Sub
                End If
            End If
            If PiCombo8.Enabled = False Then
                If PiCombo8.Tag <> "Spi" Then
                    MsgBox(AnaSayfa.mesaj(182) + " GPIO 9")
                    CheckBox14.Checked = False
                    Exit Sub
                End If
            End If
            If PiCombo9.Enabled = False Then
                If PiCombo9.Tag <> "Spi" Then
                    MsgBox(AnaSayfa.mesaj(182) + " GPIO 11")
                    CheckBox14.Checked = False
                    Exit Sub
                End If
            End If
            ComboBox19.Enabled = True
            PiCombo7.Enabled = False
            PiCombo7.Tag = "Spi"
            PiCombo7.SelectedItem = AnaSayfa.PiComboText(8)
            PiCombo8.Enabled = False
            PiCombo8.Tag = "Spi"
            PiCombo8.SelectedItem = AnaSayfa.PiComboText(8)
            PiCombo9.Enabled = False
            PiCombo9.Tag = "Spi"
            PiCombo9.SelectedItem = AnaSayfa.PiComboText(8)

            ' With Disable False this call only frees Spi-tagged pins outside the three bus pins
            ' and returns True.
            GPIOComboEnb(ComboBox19.SelectedItem, False, "Spi")
            ' Claims the pin chosen in ComboBox19. If it is already owned elsewhere, the selection
            ' falls back to index 0.
            If GPIOComboEnb(ComboBox19.SelectedItem, True, "Spi") = False Then
                ComboBox19.SelectedIndex = 0
            End If
        Else
            ComboBox19.Enabled = False
            ' As with RS485, only bus pins still tagged "Spi" are returned to the free state with
            ' their first item selected.
            If PiCombo7.Tag = "Spi" Then
                PiCombo7.Tag = Nothing
                PiCombo7.Enabled = True
                PiCombo7.SelectedIndex = 0
            End If
            If PiCombo8.Tag = "Spi" Then
                PiCombo8.Tag = Nothing
                PiCombo8.Enabled = True
                PiCombo8.SelectedIndex = 0
            End If
            If PiCombo9.Tag = "Spi" Then
                PiCombo9.Tag = Nothing
                PiCombo9.Enabled = True
                PiCombo9.SelectedIndex = 0
            End If
            ComboBox19.SelectedIndex = 0
        End If
        PiIOSetComboVisible()
    End Sub

End Class
