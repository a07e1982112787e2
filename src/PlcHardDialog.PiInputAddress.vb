' Computes the input address of one of twenty-six combo boxes by walking them in a fixed order and
' counting how many earlier ones have SelectedIndex 1. Each such combo takes the next bit, and
' bits run 0 to 7 before carrying into the next byte. The byte is NumericUpDown33.Value plus the
' number of carries, and the result is text of the form byte.bit. Because the answer depends on
' the selections of every combo before the one asked for, it changes whenever one of those
' selections changes.
Partial Public Class PlcHardDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Matches the argument by Name, not by reference. The asked combo's own SelectedIndex is never
    ''' read, so it gets the next free address even when its index is not 1. The value returned is a
    ''' String typed as Object.
    ''' </summary>
    Public Function GetInpAddress(ByVal Combo As ComboBox) As Object

        ' i is the bit within the current byte; j is the number of bytes past
        ' NumericUpDown33.Value.
        Dim i As Integer
        Dim j As Integer

        i = 0 : j = 0

        ' The + binds tighter than &, so j is added to the Decimal base before concatenation: with
        ' base 10, j 0 and i 0, the result is "10.0".
        If Combo.Name = PiCombo1.Name Then Return NumericUpDown33.Value + j & "." & i
        ' Only earlier combos advance the bit. With base 10 and combos 1 and 3 at index 1, asking
        ' for combo 4 gives "10.2".
        If PiCombo1.SelectedIndex = 1 Then i = i + 1
        If Combo.Name = PiCombo2.Name Then Return NumericUpDown33.Value + j & "." & i
        If PiCombo2.SelectedIndex = 1 Then i = i + 1
        If Combo.Name = PiCombo3.Name Then Return NumericUpDown33.Value + j & "." & i
        If PiCombo3.SelectedIndex = 1 Then i = i + 1
        If Combo.Name = PiCombo4.Name Then Return NumericUpDown33.Value + j & "." & i
        If PiCombo4.SelectedIndex = 1 Then i = i + 1
        If Combo.Name = PiCombo5.Name Then Return NumericUpDown33.Value + j & "." & i
        If PiCombo5.SelectedIndex = 1 Then i = i + 1
        If Combo.Name = PiCombo6.Name Then Return NumericUpDown33.Value + j & "." & i
        If PiCombo6.SelectedIndex = 1 Then i = i + 1
        If Combo.Name = PiCombo7.Name Then Return NumericUpDown33.Value + j & "." & i
        If PiCombo7.SelectedIndex = 1 Then i = i + 1
        If Combo.Name = PiCombo8.Name Then Return NumericUpDown33.Value + j & "." & i
        ' The first seven combos can raise i to at most 7, so they need no carry check. From here
        ' on, a bit index of 7 carries instead: in the one-line If, both j = j + 1 and i = 0
        ' belong to Then. With combos 1 to 8 all at index 1 and base 10, combo 9 gets "11.0".
        If PiCombo8.SelectedIndex = 1 Then
            If i = 7 Then j = j + 1 : i = 0 Else i = i + 1
        End If

        If Combo.Name = PiCombo9.Name Then Return NumericUpDown33.Value + j & "." & i
        If PiCombo9.SelectedIndex = 1 Then
            If i = 7 Then j = j + 1 : i = 0 Else i = i + 1
        End If

        If Combo.Name = PiCombo10.Name Then Return NumericUpDown33.Value + j & "." & i
        If PiCombo10.SelectedIndex = 1 Then
            If i = 7 Then j = j + 1 : i = 0 Else i = i + 1
        End If

        If Combo.Name = PiCombo11.Name Then Return NumericUpDown33.Value + j & "." & i
        If PiCombo11.SelectedIndex = 1 Then
            If i = 7 Then j = j + 1 : i = 0 Else i = i + 1
        End If

        If Combo.Name = PiCombo12.Name Then Return NumericUpDown33.Value + j & "." & i
        If PiCombo12.SelectedIndex = 1 Then
            If i = 7 Then j = j + 1 : i = 0 Else i = i + 1
        End If

        If Combo.Name = PiCombo13.Name Then Return NumericUpDown33.Value + j & "." & i
        If PiCombo13.SelectedIndex = 1 Then
            If i = 7 Then j = j + 1 : i = 0 Else i = i + 1
        End If

        If Combo.Name = PiCombo14.Name Then Return NumericUpDown33.Value + j & "." & i
        If PiCombo14.SelectedIndex = 1 Then
            If i = 7 Then j = j + 1 : i = 0 Else i = i + 1
        End If

        If Combo.Name = PiCombo15.Name Then Return NumericUpDown33.Value + j & "." & i
        If PiCombo15.SelectedIndex = 1 Then
            If i = 7 Then j = j + 1 : i = 0 Else i = i + 1
        End If

        If Combo.Name = PiCombo16.Name Then Return NumericUpDown33.Value + j & "." & i
        If PiCombo16.SelectedIndex = 1 Then
            If i = 7 Then j = j + 1 : i = 0 Else i = i + 1
        End If

        If Combo.Name = PiCombo17.Name Then Return NumericUpDown33.Value + j & "." & i
        If PiCombo17.SelectedIndex = 1 Then
            If i = 7 Then j = j + 1 : i = 0 Else i = i + 1
        End If

        If Combo.Name = PiCombo18.Name Then Return NumericUpDown33.Value + j & "." & i
        If PiCombo18.SelectedIndex = 1 Then
            If i = 7 Then j = j + 1 : i = 0 Else i = i + 1
        End If

        If Combo.Name = PiCombo19.Name Then Return NumericUpDown33.Value + j & "." & i
        If PiCombo19.SelectedIndex = 1 Then
            If i = 7 Then j = j + 1 : i = 0 Else i = i + 1
        End If

        If Combo.Name = PiCombo20.Name Then Return NumericUpDown33.Value + j & "." & i
        If PiCombo20.SelectedIndex = 1 Then
            If i = 7 Then j = j + 1 : i = 0 Else i = i + 1
        End If

        If Combo.Name = PiCombo21.Name Then Return NumericUpDown33.Value + j & "." & i
        If PiCombo21.SelectedIndex = 1 Then
            If i = 7 Then j = j + 1 : i = 0 Else i = i + 1
        End If

        If Combo.Name = PiCombo22.Name Then Return NumericUpDown33.Value + j & "." & i
        If PiCombo22.SelectedIndex = 1 Then
            If i = 7 Then j = j + 1 : i = 0 Else i = i + 1
        End If

        If Combo.Name = PiCombo23.Name Then Return NumericUpDown33.Value + j & "." & i
        If PiCombo23.SelectedIndex = 1 Then
            If i = 7 Then j = j + 1 : i = 0 Else i = i + 1
        End If

        If Combo.Name = PiCombo24.Name Then Return NumericUpDown33.Value + j & "." & i
        If PiCombo24.SelectedIndex = 1 Then
            If i = 7 Then j = j + 1 : i = 0 Else i = i + 1
        End If

        If Combo.Name = PiCombo25.Name Then Return NumericUpDown33.Value + j & "." & i
        If PiCombo25.SelectedIndex = 1 Then
            If i = 7 Then j = j + 1 : i = 0 Else i = i + 1
        End If

        ' This is the last combo, so its own selection is never counted.
        If Combo.Name = PiCombo26.Name Then Return NumericUpDown33.Value + j & "." & i

        ' Reached only when the argument's Name matches none of the twenty-six combos.
        Return "Unused"

    End Function

End Class
