Partial Public Class PlcHardDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Output twin of GetInpAddress: the "byte.bit" output address of a Raspberry Pi pin from the
    ''' output start byte in NumericUpDown34. Every earlier pin set to output (index 2) takes one
    ''' bit, and a used bit 7 moves the next pin to bit 0 of the following byte. A combo that is no
    ''' pin gives "Unused".
    ''' </summary>
    Public Function GetOutAddress(ByVal Combo As ComboBox) As Object
        Dim i As Integer = 0, j As Integer = 0
        For Each Pin As ComboBox In PiPinCombos()
            If Combo.Name = Pin.Name Then Return NumericUpDown34.Value + j & "." & i
            If Pin.SelectedIndex = 2 Then
                If i = 7 Then j = j + 1 : i = 0 Else i = i + 1
            End If
        Next
        Return "Unused"
    End Function

    ''' <summary>
    ''' The 26 Raspberry Pi pin combos in address order (the order GetInpAddress counts them).
    ''' </summary>
    Private Function PiPinCombos() As ComboBox()
        Return {PiCombo1, PiCombo2, PiCombo3, PiCombo4, PiCombo5, PiCombo6, PiCombo7, PiCombo8, PiCombo9, PiCombo10, PiCombo11, PiCombo12, PiCombo13,
                PiCombo14, PiCombo15, PiCombo16, PiCombo17, PiCombo18, PiCombo19, PiCombo20, PiCombo21, PiCombo22, PiCombo23, PiCombo24, PiCombo25, PiCombo26}
    End Function

    ''' <summary>
    ''' True for the analog input types that take two channels as one double word: 3, 4 and 5 of
    ''' the TypeCombo list (ObjectNameList 168-170), the same indexes RefreshInpAdr pairs for A2/A3.
    ''' </summary>
    Private Function IsPairType(ByVal typeIndex As Integer) As Boolean
        Select Case typeIndex
            Case 3, 4, 5
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Analog module channel pairs 1-2, 3-4, 5-6 and 7-8, as RefreshInpAdr pairs A2/A3 of an HMI
    ''' L0: a double-word type on the odd channel forces the even one to the same type and filter
    ''' and locks its type; any other type frees it, and an even channel left with a double-word
    ''' type of its own goes back to 0.
    ''' </summary>
    Public Sub GetComboCombine1()
        Call TypeComboCombine(TypeCombo1, TypeCombo2, FilterCombo1, FilterCombo2)
    End Sub
    Public Sub GetComboCombine3()
        Call TypeComboCombine(TypeCombo3, TypeCombo4, FilterCombo3, FilterCombo4)
    End Sub
    Public Sub GetComboCombine5()
        Call TypeComboCombine(TypeCombo5, TypeCombo6, FilterCombo5, FilterCombo6)
    End Sub
    Public Sub GetComboCombine7()
        Call TypeComboCombine(TypeCombo7, TypeCombo8, FilterCombo7, FilterCombo8)
    End Sub
    Private Sub TypeComboCombine(ByVal Tip1 As ComboBox, ByVal Tip2 As ComboBox, ByVal Filtre1 As ComboBox, ByVal Filtre2 As ComboBox)
        If IsPairType(Tip1.SelectedIndex) Then
            Tip2.SelectedIndex = Tip1.SelectedIndex
            Tip2.Enabled = False
            Filtre2.SelectedIndex = Filtre1.SelectedIndex
        Else
            If IsPairType(Tip2.SelectedIndex) Then Tip2.SelectedIndex = 0
            Tip2.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Fills Combo1 with the gains of analog channel type typeIndex (TypeCombo order, ObjectNameList
    ''' 165-180): x1 to x128 for the thermocouple and millivolt types, x1 to x8 for PT100, 0-1 V,
    ''' NTC and PT1000, and x1 alone for the others. OK packs the gain index in 4 bits, so a list
    ''' stays under 16 entries. With flag True the gain already chosen stays while the new list has
    ''' it (a type change); otherwise the first gain is selected and Load restores the stored one.
    ''' Combo2 is the even partner of an odd channel: while the type joins both channels into one,
    ''' it gets the same list and gain.
    ''' </summary>
    Public Sub GetGainComboItem(ByVal Combo1 As ComboBox, ByVal Combo2 As ComboBox, ByVal typeIndex As Integer, ByVal flag As Boolean)
        Dim adet As Integer
        Select Case typeIndex
            Case 3, 4, 12, 13
                adet = 8
            Case 5, 11, 14, 15
                adet = 4
            Case Else
                adet = 1
        End Select
        Dim secili As Integer = Combo1.SelectedIndex
        If flag = False Or secili < 0 Or secili >= adet Then secili = 0
        Combo1.Items.Clear()
        For i As Integer = 0 To adet - 1
            Combo1.Items.Add("x" & (1 << i))
        Next
        Combo1.SelectedIndex = secili
        If Combo2 IsNot Nothing AndAlso IsPairType(typeIndex) Then
            Call GetGainComboItem(Combo2, Nothing, typeIndex, False)
            Combo2.SelectedIndex = secili
        End If
    End Sub

    ''' <summary>
    ''' Motion Control twin of CpuEncGetComboCombine for EncInpCombo1-8 (same item order 407-409,
    ''' 428, 429, 410-419 up to index 8): in each group of four inputs a two-input type (2, 4-8) on
    ''' the first takes the second, a three-input type (6, 8) also the third, and a two-input type
    ''' (2, 4, 5, 7) on the third takes the fourth. A taken input copies the master's type and is
    ''' locked; once freed, an input left with a group type goes back to 0.
    ''' </summary>
    Public Sub EncGetComboCombine()
        Call EncComboGroup(EncInpCombo1, EncInpCombo2, EncInpCombo3, EncInpCombo4)
        Call EncComboGroup(EncInpCombo5, EncInpCombo6, EncInpCombo7, EncInpCombo8)
    End Sub
    Private Sub EncComboGroup(ByVal Giris0 As ComboBox, ByVal Giris1 As ComboBox, ByVal Giris2 As ComboBox, ByVal Giris3 As ComboBox)
        If (Giris0.SelectedIndex = 2) Or ((Giris0.SelectedIndex >= 4) And (Giris0.SelectedIndex <= 8)) Then
            Giris1.SelectedIndex = Giris0.SelectedIndex
            Giris1.Enabled = False
        Else
            If (Giris1.SelectedIndex = 2) Or ((Giris1.SelectedIndex >= 4) And (Giris1.SelectedIndex <= 8)) Then Giris1.SelectedIndex = 0
            Giris1.Enabled = True
        End If
        If (Giris0.SelectedIndex = 6) Or (Giris0.SelectedIndex = 8) Then
            Giris2.SelectedIndex = Giris0.SelectedIndex
            Giris2.Enabled = False
        Else
            If (Giris2.SelectedIndex = 6) Or (Giris2.SelectedIndex = 8) Then Giris2.SelectedIndex = 0
            Giris2.Enabled = True
        End If
        If (Giris2.SelectedIndex = 2) Or (Giris2.SelectedIndex = 4) Or (Giris2.SelectedIndex = 5) Or (Giris2.SelectedIndex = 7) Then
            Giris3.SelectedIndex = Giris2.SelectedIndex
            Giris3.Enabled = False
        Else
            If (Giris3.SelectedIndex = 2) Or ((Giris3.SelectedIndex >= 4) And (Giris3.SelectedIndex <= 8)) Then Giris3.SelectedIndex = 0
            Giris3.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' CP100/CP101 twin of Com1Rs485ComboCombine for both ports (parity Rs485ComboBox3/8, stop
    ''' bits 4/9, data bits 5/10): with parity and 2 stop bits the data bits are 7, with no parity
    ''' and 1 stop bit they are 8.
    ''' </summary>
    Public Sub Rs485ComboCombine()
        If Rs485ComboBox3.SelectedIndex < 2 Then
            If Rs485ComboBox4.SelectedIndex = 1 Then Rs485ComboBox5.SelectedIndex = 0
        Else
            If Rs485ComboBox4.SelectedIndex = 0 Then Rs485ComboBox5.SelectedIndex = 1
        End If
        If Rs485ComboBox8.SelectedIndex < 2 Then
            If Rs485ComboBox9.SelectedIndex = 1 Then Rs485ComboBox10.SelectedIndex = 0
        Else
            If Rs485ComboBox9.SelectedIndex = 0 Then Rs485ComboBox10.SelectedIndex = 1
        End If
    End Sub

End Class
