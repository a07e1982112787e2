' Recomputes the input address map shown in this hardware dialog whenever the start address or a
' channel type changes. RefreshInpAdr walks the analog channels A0..A7 and then the digital
' channels DI0..DI7 with one running byte offset, which starts at AnInpStartNumeric. Each active
' analog channel takes a 2-byte word (IW) or a 4-byte double word (ID), and each digital input
' with a counting type takes a further double word after the analog ones. Before the digital pass,
' CpuEncGetComboCombine links paired DI combos, so a multi-input function is counted once. Every
' event handler here simply reruns the whole refresh.
Partial Public Class PlcHardDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Addresses are assigned in fixed order, so switching one channel off moves every later
    ''' address down. Example: with a start of 100, A0 and A1 active and an L2 model with A2 active,
    ''' the code shows IW 100, IW 102 and ID 104, and the next free offset is 108.
    ''' </summary>
    Public Sub RefreshInpAdr()
        'Aggiorna la colonna indirizzo del modulo
        Dim InAdr As Integer = AnInpStartNumeric.Value
        'In ingresso AN ad indirizzo INPUT sempre diretto con word
        'E/S A0..A7 16 bit o 32 bit di ingresso analogico
        If A0TipComboBox.SelectedIndex > 0 Then
            A0AdrTextBox.Text = "IW " & Convert.ToString(InAdr)
            A0FilterComboBox.Enabled = True
            InAdr += 2
        Else
            A0AdrTextBox.Text = ""
            A0FilterComboBox.Enabled = False
        End If
        If A1TipComboBox.SelectedIndex > 0 Then
            A1AdrTextBox.Text = "IW " & Convert.ToString(InAdr)
            A1FilterComboBox.Enabled = True
            InAdr += 2
        Else
            A1AdrTextBox.Text = ""
            A1FilterComboBox.Enabled = False
        End If
        ' The model name decides whether A2 can be 32-bit and whether it then takes A3's slot as
        ' well.
        Select Case ModulName
            Case "HMI Basic L2 (xB-xxxxxx-2x)", "HMI Plus L2 (xP-xxxxxx-2x)"
                ' On L2 models any active A2 type is a double word, and it advances the offset by
                ' 4.
                If A2TipComboBox.SelectedIndex > 0 Then
                    A2AdrTextBox.Text = "ID " & Convert.ToString(InAdr)
                    A2FilterComboBox.Enabled = True
                    InAdr += 4
                Else
                    A2AdrTextBox.Text = ""
                    A2FilterComboBox.Enabled = False
                End If
                ' A3 copies A2's type, including 0, and is locked with no address of its own, so
                ' the pair always reads as one 32-bit channel or as two unused ones.
                A3TipComboBox.SelectedIndex = A2TipComboBox.SelectedIndex
                A3TipComboBox.Enabled = False
                A3AdrTextBox.Text = ""
                A3FilterComboBox.Enabled = False
            ' On L0/L1 models A2 types 3, 4 and 5 are 32-bit and take A3 too, while types 1 and 2
            ' are 16-bit and leave A3 free.
            Case "HMI Basic L0 (xB-xxxxxx-0x)", "HMI Basic L1 (xB-xxxxxx-1x)", "HMI Plus L0 (xP-xxxxxx-0x)", "HMI Plus L1 (xP-xxxxxx-1x)"
                Select Case A2TipComboBox.SelectedIndex
                    Case 0
                        A2AdrTextBox.Text = ""
                        A2FilterComboBox.Enabled = False
                        ' A2 is off, so an A3 still holding a paired 32-bit type from an earlier
                        ' choice is cleared; without this it would stay locked.
                        Select Case A3TipComboBox.SelectedIndex
                            Case 3, 4, 5
                                A3TipComboBox.SelectedIndex = 0
                        End Select
                    Case 3, 4, 5
                        A2AdrTextBox.Text = "ID " & Convert.ToString(InAdr)
                        A2FilterComboBox.Enabled = True
                        InAdr += 4
                        ' Copying the type into A3 sends A3 to the 3,4,5 branch below, which locks
                        ' it without an address.
                        A3TipComboBox.SelectedIndex = A2TipComboBox.SelectedIndex
                    Case Else 'Nota: 1 e 2 prima
                        A2AdrTextBox.Text = "IW " & Convert.ToString(InAdr)
                        A2FilterComboBox.Enabled = True
                        InAdr += 2
                        ' A 16-bit A2 cannot own A3, so a leftover paired type on A3 is cleared.
                        Select Case A3TipComboBox.SelectedIndex
                            Case 3, 4, 5
                                A3TipComboBox.SelectedIndex = 0
                        End Select
                End Select
                ' This runs after the A2 handling, so it sees any value that A2 has just forced
                ' onto A3.
                Select Case A3TipComboBox.SelectedIndex
                    Case 0
                        A3TipComboBox.Enabled = True
                        A3AdrTextBox.Text = ""
                        A3FilterComboBox.Enabled = False
                    Case 3, 4, 5
                        ' A3 is part of A2's double word: its type cannot be changed and it has no
                        ' address, but its filter stays enabled.
                        A3TipComboBox.Enabled = False
                        A3AdrTextBox.Text = ""
                        A3FilterComboBox.Enabled = True
                    ' A3 with a 16-bit type takes the word right after A2, for example IW 106 when
                    ' A2 is IW 104.
                    Case Else 'Nota: 1 e 2 prima
                        A3TipComboBox.Enabled = True
                        A3AdrTextBox.Text = "IW " & Convert.ToString(InAdr)
                        A3FilterComboBox.Enabled = True
                        InAdr += 2
                End Select
            ' Other module names treat A2 and A3 as separate 16-bit words with no pairing.
            Case Else 'Muta
                If A2TipComboBox.SelectedIndex > 0 Then
                    A2AdrTextBox.Text = "IW " & Convert.ToString(InAdr)
                    A2FilterComboBox.Enabled = True
                    InAdr += 2
                Else
                    A2AdrTextBox.Text = ""
                    A2FilterComboBox.Enabled = False
                End If
                If A3TipComboBox.SelectedIndex > 0 Then
                    A3AdrTextBox.Text = "IW " & Convert.ToString(InAdr)
                    A3FilterComboBox.Enabled = True
                    InAdr += 2
                Else
                    A3AdrTextBox.Text = ""
                    A3FilterComboBox.Enabled = False
                End If
        End Select

        ' A4/A5 repeat the A2/A3 pairing, but here L1 models join L2 in the always-32-bit group,
        ' whereas for A2 they had the 16/32-bit choice.
        Select Case ModulName
            Case "HMI Basic L1 (xB-xxxxxx-1x)", "HMI Basic L2 (xB-xxxxxx-2x)", "HMI Plus L1 (xP-xxxxxx-1x)", "HMI Plus L2 (xP-xxxxxx-2x)"
                If A4TipComboBox.SelectedIndex > 0 Then
                    A4AdrTextBox.Text = "ID " & Convert.ToString(InAdr)
                    A4FilterComboBox.Enabled = True
                    InAdr += 4
                Else
                    A4AdrTextBox.Text = ""
                    A4FilterComboBox.Enabled = False
                End If
                A5TipComboBox.SelectedIndex = A4TipComboBox.SelectedIndex
                A5TipComboBox.Enabled = False
                A5AdrTextBox.Text = ""
                A5FilterComboBox.Enabled = False
            ' Only L0 models let A4 choose between 16-bit (1, 2) and paired 32-bit (3, 4, 5)
            ' types.
            Case "HMI Basic L0 (xB-xxxxxx-0x)", "HMI Plus L0 (xP-xxxxxx-0x)"
                Select Case A4TipComboBox.SelectedIndex
                    Case 0
                        A4AdrTextBox.Text = ""
                        A4FilterComboBox.Enabled = False
                        Select Case A5TipComboBox.SelectedIndex
                            Case 3, 4, 5
                                A5TipComboBox.SelectedIndex = 0
                        End Select
                    Case 3, 4, 5
                        A4AdrTextBox.Text = "ID " & Convert.ToString(InAdr)
                        A4FilterComboBox.Enabled = True
                        InAdr += 4
                        A5TipComboBox.SelectedIndex = A4TipComboBox.SelectedIndex
                    Case Else 'Nota: 1 e 2 prima
                        A4AdrTextBox.Text = "IW " & Convert.ToString(InAdr)
                        A4FilterComboBox.Enabled = True
                        InAdr += 2
                        Select Case A5TipComboBox.SelectedIndex
                            Case 3, 4, 5
                                A5TipComboBox.SelectedIndex = 0
                        End Select
                End Select
                ' As for A3: 0 keeps A5 free, 3 to 5 lock it under A4's double word, and other
                ' types take their own word.
                Select Case A5TipComboBox.SelectedIndex
                    Case 0
                        A5TipComboBox.Enabled = True
                        A5AdrTextBox.Text = ""
                        A5FilterComboBox.Enabled = False
                    Case 3, 4, 5
                        A5TipComboBox.Enabled = False
                        A5AdrTextBox.Text = ""
                        A5FilterComboBox.Enabled = True
                    Case Else 'Nota: 1 e 2 prima
                        A5TipComboBox.Enabled = True
                        A5AdrTextBox.Text = "IW " & Convert.ToString(InAdr)
                        A5FilterComboBox.Enabled = True
                        InAdr += 2
                End Select
            ' Models not named above, CPU modules included, give A4 and A5 separate words.
            Case Else 'Muta, compreso TUTTI i CPU
                If A4TipComboBox.SelectedIndex > 0 Then
                    A4AdrTextBox.Text = "IW " & Convert.ToString(InAdr)
                    A4FilterComboBox.Enabled = True
                    InAdr += 2
                Else
                    A4AdrTextBox.Text = ""
                    A4FilterComboBox.Enabled = False
                End If
                If A5TipComboBox.SelectedIndex > 0 Then
                    A5AdrTextBox.Text = "IW " & Convert.ToString(InAdr)
                    A5FilterComboBox.Enabled = True
                    InAdr += 2
                Else
                    A5AdrTextBox.Text = ""
                    A5FilterComboBox.Enabled = False
                End If
        End Select
        ' A6 and A7 are plain 16-bit words for every model.
        If A6TipComboBox.SelectedIndex > 0 Then
            A6AdrTextBox.Text = "IW " & Convert.ToString(InAdr)
            A6FilterComboBox.Enabled = True
            InAdr += 2
        Else
            A6AdrTextBox.Text = ""
            A6FilterComboBox.Enabled = False
        End If
        If A7TipComboBox.SelectedIndex > 0 Then
            A7AdrTextBox.Text = "IW " & Convert.ToString(InAdr)
            A7FilterComboBox.Enabled = True
            InAdr += 2
        Else
            A7AdrTextBox.Text = ""
            A7FilterComboBox.Enabled = False
        End If

        'E/S D0..D7 1 bit di ingresso digitale
        'qua si gestisce il contatore veloce che occupa 32 bit e ci vuole una word in piu'
        CpuEncGetComboCombine()
        DI0BitAdrTextBox.Text = "I " & Convert.ToString(InpStartNumeric.Value) & ".0"
        ' A DI gets a double word only if it is enabled and its type is from 1 to 12. A combo
        ' locked by CpuEncGetComboCombine is disabled, so a function spanning several inputs takes
        ' one ID, on its lowest channel. Example: with DI0 type 6, DI1 and DI2 are locked, and
        ' only DI0 gets ID.
        If DI0TipComboBox.Enabled And (DI0TipComboBox.SelectedIndex > 0) And (DI0TipComboBox.SelectedIndex < 13) Then 'Includi anche counter HSC
            DI0WordAdrTextBox.Text = "ID " & Convert.ToString(InAdr)
            InAdr += 4
        Else
            DI0WordAdrTextBox.Text = ""
        End If
        DI1BitAdrTextBox.Text = "I " & Convert.ToString(InpStartNumeric.Value) & ".1"
        If DI1TipComboBox.Enabled And (DI1TipComboBox.SelectedIndex > 0) And (DI1TipComboBox.SelectedIndex < 13) Then
            DI1WordAdrTextBox.Text = "ID " & Convert.ToString(InAdr)
            InAdr += 4
        Else
            DI1WordAdrTextBox.Text = ""
        End If
        DI2BitAdrTextBox.Text = "I " & Convert.ToString(InpStartNumeric.Value) & ".2"
        If DI2TipComboBox.Enabled And (DI2TipComboBox.SelectedIndex > 0) And (DI2TipComboBox.SelectedIndex < 13) Then
            DI2WordAdrTextBox.Text = "ID " & Convert.ToString(InAdr)
            InAdr += 4
        Else
            DI2WordAdrTextBox.Text = ""
        End If
        DI3BitAdrTextBox.Text = "I " & Convert.ToString(InpStartNumeric.Value) & ".3"
        If DI3TipComboBox.Enabled And (DI3TipComboBox.SelectedIndex > 0) And (DI3TipComboBox.SelectedIndex < 13) Then
            DI3WordAdrTextBox.Text = "ID " & Convert.ToString(InAdr)
            InAdr += 4
        Else
            DI3WordAdrTextBox.Text = ""
        End If
        DI4BitAdrTextBox.Text = "I " & Convert.ToString(InpStartNumeric.Value) & ".4"
        If DI4TipComboBox.Enabled And (DI4TipComboBox.SelectedIndex > 0) And (DI4TipComboBox.SelectedIndex < 13) Then
            DI4WordAdrTextBox.Text = "ID " & Convert.ToString(InAdr)
            InAdr += 4
        Else
            DI4WordAdrTextBox.Text = ""
        End If
        DI5BitAdrTextBox.Text = "I " & Convert.ToString(InpStartNumeric.Value) & ".5"
        If DI5TipComboBox.Enabled And (DI5TipComboBox.SelectedIndex > 0) And (DI5TipComboBox.SelectedIndex < 13) Then
            DI5WordAdrTextBox.Text = "ID " & Convert.ToString(InAdr)
            InAdr += 4
        Else
            DI5WordAdrTextBox.Text = ""
        End If
        DI6BitAdrTextBox.Text = "I " & Convert.ToString(InpStartNumeric.Value) & ".6"
        If DI6TipComboBox.Enabled And (DI6TipComboBox.SelectedIndex > 0) And (DI6TipComboBox.SelectedIndex < 13) Then
            DI6WordAdrTextBox.Text = "ID " & Convert.ToString(InAdr)
            InAdr += 4
        Else
            DI6WordAdrTextBox.Text = ""
        End If
        DI7BitAdrTextBox.Text = "I " & Convert.ToString(InpStartNumeric.Value) & ".7"
        If DI7TipComboBox.Enabled And (DI7TipComboBox.SelectedIndex > 0) And (DI7TipComboBox.SelectedIndex < 13) Then
            DI7WordAdrTextBox.Text = "ID " & Convert.ToString(InAdr)
            InAdr += 4
        Else
            DI7WordAdrTextBox.Text = ""
        End If

        'Fine dispositivo
        If InAdr > 0 Then
            ' The end is the last byte used. Example: a start of 100 with two active words leaves
            ' InAdr at 104, so the end is 103. With no active channel the end is one below the
            ' start, and 0 when the start is 0.
            AnInpEndNumeric.Value = InAdr - 1
        Else
            AnInpEndNumeric.Value = 0
        End If
        'SE  da una parola e' possibile leggere / forzare 16 move puo' essere master Modbus
        Select Case ModulName
            ' Plus models reserve two bytes for the digital input image, other models one.
            Case "HMI Plus L0 (xP-xxxxxx-0x)", "HMI Plus L1 (xP-xxxxxx-1x)", "HMI Plus L2 (xP-xxxxxx-2x)"
                InpEndNumeric.Value = InpStartNumeric.Value + 1
            Case Else
                InpEndNumeric.Value = InpStartNumeric.Value
        End Select

        ' For these two CPU names SelectTableIO runs last, once every address field has been
        ' refreshed.
        If ModulName = "STM 407 (SC-03210-80)" Or ModulName = "CPU ZERO (SC-03210-00)" Then SelectTableIO()
    End Sub

    ''' <summary>
    ''' Keeps paired digital combos consistent, in the same pattern for DI0..DI3 and for DI4..DI7.
    ''' The lead channel's type is copied onto the following channels it needs, and they are
    ''' disabled. When the lead channel lets them go, a follower still holding a paired type is
    ''' reset to 0. It only sets combos and Enabled flags; RefreshInpAdr reads them afterwards.
    ''' </summary>
    Public Sub CpuEncGetComboCombine()

        'Verifica CPU locale encoder con step time
        If (DI0TipComboBox.SelectedIndex = 2) Or ((DI0TipComboBox.SelectedIndex >= 4) And (DI0TipComboBox.SelectedIndex <= 8)) Then
            DI1TipComboBox.SelectedIndex = DI0TipComboBox.SelectedIndex
            DI1TipComboBox.Enabled = False
        Else
            ' DI0 no longer claims DI1, so a paired type left on DI1 is cleared before DI1 is
            ' unlocked.
            If (DI1TipComboBox.SelectedIndex = 2) Or ((DI1TipComboBox.SelectedIndex >= 4) And (DI1TipComboBox.SelectedIndex <= 8)) Then
                DI1TipComboBox.SelectedIndex = 0
            End If
            DI1TipComboBox.Enabled = True
        End If
        ' DI0 types 6 and 8 also use DI2, so those two types span three inputs.
        If (DI0TipComboBox.SelectedIndex = 6) Or (DI0TipComboBox.SelectedIndex = 8) Then
            DI2TipComboBox.SelectedIndex = DI0TipComboBox.SelectedIndex
            DI2TipComboBox.Enabled = False
        Else
            If (DI2TipComboBox.SelectedIndex = 6) Or (DI2TipComboBox.SelectedIndex = 8) Then
                DI2TipComboBox.SelectedIndex = 0
            End If
            DI2TipComboBox.Enabled = True
        End If
        ' This is checked after DI2 may have been forced by DI0. Types 6 and 8 are not in this
        ' list, so DI0 type 6 locks DI1 and DI2 but does not claim DI3, while DI2 type 7 on its
        ' own locks DI3.
        If (DI2TipComboBox.SelectedIndex = 2) Or (DI2TipComboBox.SelectedIndex = 4) Or _
           (DI2TipComboBox.SelectedIndex = 5) Or (DI2TipComboBox.SelectedIndex = 7) Then
            DI3TipComboBox.SelectedIndex = DI2TipComboBox.SelectedIndex
            DI3TipComboBox.Enabled = False
        Else
            ' DI2 does not claim DI3, so a paired type left on DI3 is reset here, and DI3 is
            ' unlocked only in that case.
            If (DI3TipComboBox.SelectedIndex = 2) Or ((DI3TipComboBox.SelectedIndex >= 4) And (DI3TipComboBox.SelectedIndex <= 8)) Then
                DI3TipComboBox.SelectedIndex = 0
                DI3TipComboBox.Enabled = True
            End If
        End If
        ' DI4 leads DI5 with the same types (2, 4 to 8) that DI0 uses for DI1.
        If (DI4TipComboBox.SelectedIndex = 2) Or ((DI4TipComboBox.SelectedIndex >= 4) And (DI4TipComboBox.SelectedIndex <= 8)) Then
            DI5TipComboBox.SelectedIndex = DI4TipComboBox.SelectedIndex
            DI5TipComboBox.Enabled = False
        Else
            If (DI5TipComboBox.SelectedIndex = 2) Or ((DI5TipComboBox.SelectedIndex >= 4) And (DI5TipComboBox.SelectedIndex <= 8)) Then
                DI5TipComboBox.SelectedIndex = 0
            End If
            ' On CPU ONE this branch never enables DI5, so it keeps the Enabled state it already
            ' had.
            If ModulName <> "CPU ONE (SC-00604-00)" Then DI5TipComboBox.Enabled = True
        End If
        ' DI4 types 6 and 8 also take DI6, as DI0 does with DI2.
        If (DI4TipComboBox.SelectedIndex = 6) Or (DI4TipComboBox.SelectedIndex = 8) Then
            DI6TipComboBox.SelectedIndex = DI4TipComboBox.SelectedIndex
            DI6TipComboBox.Enabled = False
        Else
            If (DI6TipComboBox.SelectedIndex = 6) Or (DI6TipComboBox.SelectedIndex = 8) Then
                DI6TipComboBox.SelectedIndex = 0
            End If
            ' On CPU ONE DI6 is likewise not enabled here.
            If ModulName <> "CPU ONE (SC-00604-00)" Then DI6TipComboBox.Enabled = True
        End If
        ' DI6 leads DI7 with types 2, 4, 5 and 7, as DI2 does with DI3.
        If (DI6TipComboBox.SelectedIndex = 2) Or (DI6TipComboBox.SelectedIndex = 4) Or _
           (DI6TipComboBox.SelectedIndex = 5) Or (DI6TipComboBox.SelectedIndex = 7) Then
            DI7TipComboBox.SelectedIndex = DI6TipComboBox.SelectedIndex
            DI7TipComboBox.Enabled = False
        Else
            ' A paired type left on DI7 is cleared, and DI7 is enabled only then and only when the
            ' module is not CPU ONE.
            If (DI7TipComboBox.SelectedIndex = 2) Or ((DI7TipComboBox.SelectedIndex >= 4) And (DI7TipComboBox.SelectedIndex <= 8)) Then
                DI7TipComboBox.SelectedIndex = 0
                If ModulName <> "CPU ONE (SC-00604-00)" Then DI7TipComboBox.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' KeyUp covers values typed into the start field, and ValueChanged covers the spin buttons and
    ''' changes made in code. Either one reruns the full refresh.
    ''' </summary>
    Private Sub InpStartNumeric_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles InpStartNumeric.KeyUp
        RefreshInpAdr()
    End Sub
    Private Sub InpStartNumeric_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles InpStartNumeric.ValueChanged
        RefreshInpAdr()
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted is raised only by user choices, so the SelectedIndex assignments
    ''' made inside RefreshInpAdr do not start the refresh again.
    ''' </summary>
    Private Sub A0TipComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles A0TipComboBox.SelectionChangeCommitted
        RefreshInpAdr()
    End Sub
    Private Sub A1TipComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles A1TipComboBox.SelectionChangeCommitted
        RefreshInpAdr()
    End Sub
    Private Sub A2TipComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles A2TipComboBox.SelectionChangeCommitted
        RefreshInpAdr()
    End Sub
    Private Sub A3TipComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles A3TipComboBox.SelectionChangeCommitted
        RefreshInpAdr()
    End Sub
    Private Sub A4TipComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles A4TipComboBox.SelectionChangeCommitted
        RefreshInpAdr()
    End Sub
    Private Sub A5TipComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles A5TipComboBox.SelectionChangeCommitted
        RefreshInpAdr()
    End Sub
    Private Sub A6TipComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles A6TipComboBox.SelectionChangeCommitted
        RefreshInpAdr()
    End Sub
    Private Sub A7TipComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles A7TipComboBox.SelectionChangeCommitted
        RefreshInpAdr()
    End Sub

    ''' <summary>
    ''' The DI handlers also run the full refresh, which runs CpuEncGetComboCombine first, so the
    ''' pairing is applied before the word addresses are counted.
    ''' </summary>
    Private Sub DI0TipComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles DI0TipComboBox.SelectionChangeCommitted
        RefreshInpAdr()
    End Sub
    Private Sub DI1TipComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles DI1TipComboBox.SelectionChangeCommitted
        RefreshInpAdr()
    End Sub
    Private Sub DI2TipComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles DI2TipComboBox.SelectionChangeCommitted
        RefreshInpAdr()
    End Sub
    Private Sub DI3TipComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles DI3TipComboBox.SelectionChangeCommitted
        RefreshInpAdr()
    End Sub
    Private Sub DI4TipComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles DI4TipComboBox.SelectionChangeCommitted
        RefreshInpAdr()
    End Sub
    Private Sub DI5TipComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles DI5TipComboBox.SelectionChangeCommitted
        RefreshInpAdr()
    End Sub
    Private Sub DI6TipComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles DI6TipComboBox.SelectionChangeCommitted
        RefreshInpAdr()
    End Sub
    Private Sub DI7TipComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles DI7TipComboBox.SelectionChangeCommitted
        RefreshInpAdr()
    End Sub
End Class
