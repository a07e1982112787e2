' Keeps a labelled pin-assignment picture in step with the dialog's 26 PiCombo selections. Change
' handlers on the SysIO combos and ComboBox19 first ask GPIOComboEnb whether the chosen item is
' allowed, and fall back to index 0 when it is not. Every combo handler then calls
' PiIOSetComboVisible, which shows or hides each matching PiIOSetCombo and finishes by calling
' MakePicture. MakePicture reloads the base PNG from disk on each call and writes one MakeString
' label per combo at fixed coordinates, so old text never builds up. The NumericUpDown33/34
' handlers call MakePicture directly.
Imports System.Windows.Forms

Partial Public Class PlcHardDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passes CheckBox14's state as the second argument, where the SysIO handlers pass True. A
    ''' False result moves the combo back to index 0, which raises SelectedIndexChanged again and
    ''' repeats the check for item 0.
    ''' </summary>
    Private Sub ComboBox19_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox19.SelectedIndexChanged
        If GPIOComboEnb(CStr(ComboBox19.SelectedItem), CheckBox14.Checked, "Spi") = False Then
            ComboBox19.SelectedIndex = 0
        End If
        ' Runs even when the choice was rejected, so the visibility flags and the picture reflect
        ' the reset value.
        PiIOSetComboVisible()
    End Sub
    ''' <summary>
    ''' Applies one rule to all 26 pairs, matched only by their number: PiIOSetComboN is visible
    ''' only while PiComboN is on index 1, 3 or 6. MakeString labels exactly those indices as inputs
    ''' ("I ..." or "System I"). With nothing selected (index -1), the companion is hidden. Adding a
    ''' pin means adding a block here as well as a DrawString row in MakePicture.
    ''' </summary>
    Sub PiIOSetComboVisible()

        If (PiCombo1.SelectedIndex = 1 Or PiCombo1.SelectedIndex = 3 Or PiCombo1.SelectedIndex = 6) Then
            PiIOSetCombo1.Visible = True
        Else : PiIOSetCombo1.Visible = False
        End If
        If (PiCombo2.SelectedIndex = 1 Or PiCombo2.SelectedIndex = 3 Or PiCombo2.SelectedIndex = 6) Then
            PiIOSetCombo2.Visible = True
        Else : PiIOSetCombo2.Visible = False
        End If

        If (PiCombo3.SelectedIndex = 1 Or PiCombo3.SelectedIndex = 3 Or PiCombo3.SelectedIndex = 6) Then
            PiIOSetCombo3.Visible = True
        Else : PiIOSetCombo3.Visible = False
        End If
        If (PiCombo4.SelectedIndex = 1 Or PiCombo4.SelectedIndex = 3 Or PiCombo4.SelectedIndex = 6) Then
            PiIOSetCombo4.Visible = True
        Else : PiIOSetCombo4.Visible = False
        End If
        If (PiCombo5.SelectedIndex = 1 Or PiCombo5.SelectedIndex = 3 Or PiCombo5.SelectedIndex = 6) Then
            PiIOSetCombo5.Visible = True
        Else : PiIOSetCombo5.Visible = False
        End If
        If (PiCombo6.SelectedIndex = 1 Or PiCombo6.SelectedIndex = 3 Or PiCombo6.SelectedIndex = 6) Then
            PiIOSetCombo6.Visible = True
        Else : PiIOSetCombo6.Visible = False
        End If
        If (PiCombo7.SelectedIndex = 1 Or PiCombo7.SelectedIndex = 3 Or PiCombo7.SelectedIndex = 6) Then
            PiIOSetCombo7.Visible = True
        Else : PiIOSetCombo7.Visible = False
        End If
        If (PiCombo8.SelectedIndex = 1 Or PiCombo8.SelectedIndex = 3 Or PiCombo8.SelectedIndex = 6) Then
            PiIOSetCombo8.Visible = True
        Else : PiIOSetCombo8.Visible = False
        End If
        If (PiCombo9.SelectedIndex = 1 Or PiCombo9.SelectedIndex = 3 Or PiCombo9.SelectedIndex = 6) Then
            PiIOSetCombo9.Visible = True
        Else : PiIOSetCombo9.Visible = False
        End If
        If (PiCombo10.SelectedIndex = 1 Or PiCombo10.SelectedIndex = 3 Or PiCombo10.SelectedIndex = 6) Then
            PiIOSetCombo10.Visible = True
        Else : PiIOSetCombo10.Visible = False
        End If
        If (PiCombo11.SelectedIndex = 1 Or PiCombo11.SelectedIndex = 3 Or PiCombo11.SelectedIndex = 6) Then
            PiIOSetCombo11.Visible = True
        Else : PiIOSetCombo11.Visible = False
        End If
        If (PiCombo12.SelectedIndex = 1 Or PiCombo12.SelectedIndex = 3 Or PiCombo12.SelectedIndex = 6) Then
            PiIOSetCombo12.Visible = True
        Else : PiIOSetCombo12.Visible = False
        End If
        If (PiCombo13.SelectedIndex = 1 Or PiCombo13.SelectedIndex = 3 Or PiCombo13.SelectedIndex = 6) Then
            PiIOSetCombo13.Visible = True
        Else : PiIOSetCombo13.Visible = False
        End If
        If (PiCombo14.SelectedIndex = 1 Or PiCombo14.SelectedIndex = 3 Or PiCombo14.SelectedIndex = 6) Then
            PiIOSetCombo14.Visible = True
        Else : PiIOSetCombo14.Visible = False
        End If
        If (PiCombo15.SelectedIndex = 1 Or PiCombo15.SelectedIndex = 3 Or PiCombo15.SelectedIndex = 6) Then
            PiIOSetCombo15.Visible = True
        Else : PiIOSetCombo15.Visible = False
        End If
        If (PiCombo16.SelectedIndex = 1 Or PiCombo16.SelectedIndex = 3 Or PiCombo16.SelectedIndex = 6) Then
            PiIOSetCombo16.Visible = True
        Else : PiIOSetCombo16.Visible = False
        End If
        If (PiCombo17.SelectedIndex = 1 Or PiCombo17.SelectedIndex = 3 Or PiCombo17.SelectedIndex = 6) Then
            PiIOSetCombo17.Visible = True
        Else : PiIOSetCombo17.Visible = False
        End If
        If (PiCombo18.SelectedIndex = 1 Or PiCombo18.SelectedIndex = 3 Or PiCombo18.SelectedIndex = 6) Then
            PiIOSetCombo18.Visible = True
        Else : PiIOSetCombo18.Visible = False
        End If
        If (PiCombo19.SelectedIndex = 1 Or PiCombo19.SelectedIndex = 3 Or PiCombo19.SelectedIndex = 6) Then
            PiIOSetCombo19.Visible = True
        Else : PiIOSetCombo19.Visible = False
        End If
        If (PiCombo20.SelectedIndex = 1 Or PiCombo20.SelectedIndex = 3 Or PiCombo20.SelectedIndex = 6) Then
            PiIOSetCombo20.Visible = True
        Else : PiIOSetCombo20.Visible = False
        End If
        If (PiCombo21.SelectedIndex = 1 Or PiCombo21.SelectedIndex = 3 Or PiCombo21.SelectedIndex = 6) Then
            PiIOSetCombo21.Visible = True
        Else : PiIOSetCombo21.Visible = False
        End If
        If (PiCombo22.SelectedIndex = 1 Or PiCombo22.SelectedIndex = 3 Or PiCombo22.SelectedIndex = 6) Then
            PiIOSetCombo22.Visible = True
        Else : PiIOSetCombo22.Visible = False
        End If
        If (PiCombo23.SelectedIndex = 1 Or PiCombo23.SelectedIndex = 3 Or PiCombo23.SelectedIndex = 6) Then
            PiIOSetCombo23.Visible = True
        Else : PiIOSetCombo23.Visible = False
        End If
        If (PiCombo24.SelectedIndex = 1 Or PiCombo24.SelectedIndex = 3 Or PiCombo24.SelectedIndex = 6) Then
            PiIOSetCombo24.Visible = True
        Else : PiIOSetCombo24.Visible = False
        End If
        If (PiCombo25.SelectedIndex = 1 Or PiCombo25.SelectedIndex = 3 Or PiCombo25.SelectedIndex = 6) Then
            PiIOSetCombo25.Visible = True
        Else : PiIOSetCombo25.Visible = False
        End If
        If (PiCombo26.SelectedIndex = 1 Or PiCombo26.SelectedIndex = 3 Or PiCombo26.SelectedIndex = 6) Then
            PiIOSetCombo26.Visible = True
        Else : PiIOSetCombo26.Visible = False
        End If
        ' The redraw comes after every visibility flag is set, so the picture is rebuilt once per
        ' call rather than once per pin.
        MakePicture()
    End Sub
    ''' <summary>
    ''' The SysIO handlers differ only in the tag string they pass to GPIOComboEnb, and all pass
    ''' True as the second argument. A rejected choice goes back to index 0 before visibility and
    ''' the picture are refreshed.
    ''' </summary>
    Private Sub SysIOCombo1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SysIOCombo1.SelectedIndexChanged
        If GPIOComboEnb(CStr(SysIOCombo1.SelectedItem), True, "RSInput") = False Then
            SysIOCombo1.SelectedIndex = 0
        End If
        PiIOSetComboVisible()
    End Sub
    Private Sub SysIOCombo2_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SysIOCombo2.SelectedIndexChanged
        If GPIOComboEnb(CStr(SysIOCombo2.SelectedItem), True, "RunLed") = False Then
            SysIOCombo2.SelectedIndex = 0
        End If
        PiIOSetComboVisible()
    End Sub
    Private Sub SysIOCombo3_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SysIOCombo3.SelectedIndexChanged
        If GPIOComboEnb(CStr(SysIOCombo3.SelectedItem), True, "StopLed") = False Then
            SysIOCombo3.SelectedIndex = 0
        End If
        PiIOSetComboVisible()
    End Sub
    Private Sub SysIOCombo4_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SysIOCombo4.SelectedIndexChanged
        If GPIOComboEnb(CStr(SysIOCombo4.SelectedItem), True, "Shutdown") = False Then
            SysIOCombo4.SelectedIndex = 0
        End If
        PiIOSetComboVisible()
    End Sub
    ''' <summary>
    ''' One handler serves all 26 PiCombo boxes. SelectionChangeCommitted is raised only for choices
    ''' the user makes, not when SelectedIndex is set in code. This check therefore limits manual
    ''' picks to indices 0–2 (Unused, I, Q in MakeString), and indices 3–8 can only be reached from
    ''' code. Example: a user picks index 4 ("System Q"), and the box snaps back to 0 ("Unused").
    ''' </summary>
    Private Sub PiCombo1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles PiCombo1.SelectionChangeCommitted, PiCombo2.SelectionChangeCommitted, PiCombo3.SelectionChangeCommitted, PiCombo4.SelectionChangeCommitted, PiCombo5.SelectionChangeCommitted, PiCombo6.SelectionChangeCommitted, PiCombo7.SelectionChangeCommitted, PiCombo8.SelectionChangeCommitted, PiCombo9.SelectionChangeCommitted, PiCombo10.SelectionChangeCommitted, PiCombo11.SelectionChangeCommitted, PiCombo12.SelectionChangeCommitted, PiCombo13.SelectionChangeCommitted, PiCombo14.SelectionChangeCommitted, PiCombo15.SelectionChangeCommitted, PiCombo16.SelectionChangeCommitted, PiCombo17.SelectionChangeCommitted, PiCombo18.SelectionChangeCommitted, PiCombo19.SelectionChangeCommitted, PiCombo20.SelectionChangeCommitted, PiCombo21.SelectionChangeCommitted, PiCombo22.SelectionChangeCommitted, PiCombo23.SelectionChangeCommitted, PiCombo24.SelectionChangeCommitted, PiCombo25.SelectionChangeCommitted, PiCombo26.SelectionChangeCommitted
        ' sender is typed Object, so SelectedIndex is resolved by late binding at run time; this
        ' relies on each wired sender being a ComboBox.
        If sender.SelectedIndex > 2 Then sender.SelectedIndex = 0
        PiIOSetComboVisible()
    End Sub
    ''' <summary>
    ''' KeyUp redraws on each key release in the box, and ValueChanged covers spins and committed
    ''' edits. Both lead to the same full redraw.
    ''' </summary>
    Private Sub NumericUpDown33_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles NumericUpDown33.KeyUp
        MakePicture()
    End Sub
    Private Sub NumericUpDown33_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NumericUpDown33.ValueChanged
        MakePicture()
    End Sub
    ''' <summary>
    ''' Same pair of redraw triggers as NumericUpDown33.
    ''' </summary>
    Private Sub NumericUpDown34_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles NumericUpDown34.KeyUp
        MakePicture()
    End Sub
    Private Sub NumericUpDown34_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NumericUpDown34.ValueChanged
        MakePicture()
    End Sub
    ''' <summary>
    ''' Builds the diagram again on every call. The base image is read from disk, labels are drawn
    ''' onto that fresh copy, and the result replaces PictureBox1.Image. Image.FromFile throws if
    ''' the file is missing, and that exception reaches whichever handler asked for the redraw.
    ''' </summary>
    Sub MakePicture()
        Dim path As String = Application.ExecutablePath
        ' Removes the file name from the executable path. Splitting "C:\App\bin\Plc.exe" on "\"
        ' gives four parts, and joining all but the last, each followed by "\", gives
        ' "C:\App\bin\". "Images\" is then appended.
        Dim aa() As String = Split(path, "\")
        Dim i As Integer
        path = ""
        For i = 0 To aa.Length - 2
            path = path & aa(i) & "\"
        Next
        path = path & "Images\"
        Dim bm As New Bitmap(468, 546)
        Dim strFile As String = "Pi3B GPIO.png"
        bm = Image.FromFile(path & strFile)
        Dim grphcs As Graphics = Graphics.FromImage(bm)
        ' PoInt holds 19 row positions (indices 0 to 18), spaced 26.76 apart from 39: PoInt(1) =
        ' 65.76, PoInt(10) = 306.6 and PoInt(18) = 520.68. PoInt(0) is set here but equals the
        ' loop formula at i = 0.
        Dim PoInt(18) As Single
        PoInt(0) = 39
        For i = 1 To PoInt.Length - 1
            PoInt(i) = CSng(i * 26.76 + 39)
        Next
        ' PiCombo1 to 14 are drawn in the x = 160 column and PiCombo15 to 26 in the x = 263
        ' column. Rows are not consecutive. The left column skips rows 3, 7, 11, 12 and 18, and
        ' the right column skips 0, 1, 5, 8, 12, 13 and 15, so those positions get no label.
        ' Moving a combo to another pin means changing its row index here.
        grphcs.DrawString(MakeString(PiCombo1), New Font("Arial", CSng(8.25)), New SolidBrush(Color.Blue), 160, PoInt(0))
        grphcs.DrawString(MakeString(PiCombo2), New Font("Arial", CSng(8.25)), New SolidBrush(Color.Blue), 160, PoInt(1))
        grphcs.DrawString(MakeString(PiCombo3), New Font("Arial", CSng(8.25)), New SolidBrush(Color.Blue), 160, PoInt(2))
        grphcs.DrawString(MakeString(PiCombo4), New Font("Arial", CSng(8.25)), New SolidBrush(Color.Blue), 160, PoInt(4))
        grphcs.DrawString(MakeString(PiCombo5), New Font("Arial", CSng(8.25)), New SolidBrush(Color.Blue), 160, PoInt(5))
        grphcs.DrawString(MakeString(PiCombo6), New Font("Arial", CSng(8.25)), New SolidBrush(Color.Blue), 160, PoInt(6))
        grphcs.DrawString(MakeString(PiCombo7), New Font("Arial", CSng(8.25)), New SolidBrush(Color.Blue), 160, PoInt(8))
        grphcs.DrawString(MakeString(PiCombo8), New Font("Arial", CSng(8.25)), New SolidBrush(Color.Blue), 160, PoInt(9))
        grphcs.DrawString(MakeString(PiCombo9), New Font("Arial", CSng(8.25)), New SolidBrush(Color.Blue), 160, PoInt(10))
        grphcs.DrawString(MakeString(PiCombo10), New Font("Arial", CSng(8.25)), New SolidBrush(Color.Blue), 160, PoInt(13))
        grphcs.DrawString(MakeString(PiCombo11), New Font("Arial", CSng(8.25)), New SolidBrush(Color.Blue), 160, PoInt(14))
        grphcs.DrawString(MakeString(PiCombo12), New Font("Arial", CSng(8.25)), New SolidBrush(Color.Blue), 160, PoInt(15))
        grphcs.DrawString(MakeString(PiCombo13), New Font("Arial", CSng(8.25)), New SolidBrush(Color.Blue), 160, PoInt(16))
        grphcs.DrawString(MakeString(PiCombo14), New Font("Arial", CSng(8.25)), New SolidBrush(Color.Blue), 160, PoInt(17))
        ' The right column shares rows 2, 4, 6, 9, 10, 14, 16 and 17 with the left column, at a
        ' different x.
        grphcs.DrawString(MakeString(PiCombo15), New Font("Arial", CSng(8.25)), New SolidBrush(Color.Blue), 263, PoInt(2))
        grphcs.DrawString(MakeString(PiCombo16), New Font("Arial", CSng(8.25)), New SolidBrush(Color.Blue), 263, PoInt(3))
        grphcs.DrawString(MakeString(PiCombo17), New Font("Arial", CSng(8.25)), New SolidBrush(Color.Blue), 263, PoInt(4))
        grphcs.DrawString(MakeString(PiCombo18), New Font("Arial", CSng(8.25)), New SolidBrush(Color.Blue), 263, PoInt(6))
        grphcs.DrawString(MakeString(PiCombo19), New Font("Arial", CSng(8.25)), New SolidBrush(Color.Blue), 263, PoInt(7))
        grphcs.DrawString(MakeString(PiCombo20), New Font("Arial", CSng(8.25)), New SolidBrush(Color.Blue), 263, PoInt(9))
        grphcs.DrawString(MakeString(PiCombo21), New Font("Arial", CSng(8.25)), New SolidBrush(Color.Blue), 263, PoInt(10))
        grphcs.DrawString(MakeString(PiCombo22), New Font("Arial", CSng(8.25)), New SolidBrush(Color.Blue), 263, PoInt(11))
        grphcs.DrawString(MakeString(PiCombo23), New Font("Arial", CSng(8.25)), New SolidBrush(Color.Blue), 263, PoInt(14))
        grphcs.DrawString(MakeString(PiCombo24), New Font("Arial", CSng(8.25)), New SolidBrush(Color.Blue), 263, PoInt(16))
        grphcs.DrawString(MakeString(PiCombo25), New Font("Arial", CSng(8.25)), New SolidBrush(Color.Blue), 263, PoInt(17))
        grphcs.DrawString(MakeString(PiCombo26), New Font("Arial", CSng(8.25)), New SolidBrush(Color.Blue), 263, PoInt(18))
        ' The picture box now shows the newly labelled copy; earlier labels are gone because each
        ' call starts from the file.
        PictureBox1.Image = bm
    End Sub

    ''' <summary>
    ''' Turns a combo's SelectedIndex into the label drawn on the diagram. Only indices 1 and 2 add
    ''' an address, from GetInpAddress and GetOutAddress in that order. Indices 3 and 6 share
    ''' "System I", and 4 and 5 share "System Q". Any other index, including -1 for no selection,
    ''' returns an empty string, so that pin is drawn blank.
    ''' </summary>
    Function MakeString(ByVal Combo As ComboBox)
        Select Case Combo.SelectedIndex
            Case 0
                Return "Unused"
            Case 1
                Return "I " & GetInpAddress(Combo)
            Case 2
                Return "Q " & GetOutAddress(Combo)
            Case 3, 6
                Return "System I"
            Case 4, 5
                Return "System Q"
            Case 7
                Return "Com Port"
            Case 8
                Return "Spi"
            Case Else
                Return ""
        End Select
    End Function
End Class
