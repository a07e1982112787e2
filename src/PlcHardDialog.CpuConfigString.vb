' Checks the PLC hardware dialog's inputs and turns the CPU configuration into one
' semicolon-separated string. The class also has its own Chr and Asc, which map a byte to a
' character and back through Encoding.Default, so they differ from the Visual Basic built-ins of
' the same names. CreateCpuString runs every check before it builds anything. If a check fails, it
' shows a message and returns an empty string. Otherwise it appends the values in a fixed order,
' so each value's position in the result depends on that order.
Partial Public Class PlcHardDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' CByte throws OverflowException for values outside 0 to 255. The one byte is decoded with
    ''' Encoding.Default, so for values above 127 the character returned depends on that encoding.
    ''' No return type is declared, so the result comes back as Object.
    ''' </summary>
    Public Function Chr(ByVal i As Integer)
        Dim bteva(0) As Byte
        bteva(0) = CByte(i)
        Return System.Text.Encoding.Default.GetString(bteva, 0, 1)
    End Function

    ''' <summary>
    ''' Encodes the character with Encoding.Default and returns only the first byte. A character
    ''' that encodes to several bytes therefore loses everything after its first byte.
    ''' </summary>
    Public Function Asc(ByVal c As Char)
        Dim aval() As Byte
        aval = System.Text.Encoding.Default.GetBytes(CStr(c))
        Return aval(0)
    End Function

    Public Function CreateCpuString(ByVal ModulName As String)
        Dim strCpu As String = ""
        Dim i As Integer
        Dim x As Integer
        Dim t As Integer
        Dim Mask As UShort
        'IF PASSWORD IS ENABLED MAX SIZE 8 CHAR
        If WPCheckBox.Checked = True Or RWCheckBox.Checked = True Then
            If PassTextBox.Text.Length > 8 Then
                MsgBox(AnaSayfa.mesaj(186))
                Return strCpu
            End If
        End If
        ' Mid is 1-based, so the loop runs from 1 to Length. Any character with a UTF-16 code
        ' above 255 rejects the host name, which keeps the text within the Latin-1 range.
        For i = 1 To EthHostTextBox.Text.Length
            If AscW(Mid(EthHostTextBox.Text, i, 1)) > 255 Then
                MsgBox(AnaSayfa.mesaj(216))
                Return strCpu
            End If
        Next
        For x = 1 To WebUserNameTextBox.Text.Length
            If AscW(Mid(WebUserNameTextBox.Text, x, 1)) > 255 Then
                MsgBox(AnaSayfa.mesaj(217))
                Return strCpu
            End If
        Next
        For t = 1 To WebPasswordTextBox.Text.Length
            If AscW(Mid(WebPasswordTextBox.Text, t, 1)) > 255 Then
                MsgBox(AnaSayfa.mesaj(218))
                Return strCpu
            End If
        Next
        ' A clash is reported only when both services are enabled. Equal port numbers are accepted
        ' if either service is off.
        If TcpEnbCheckBox.Checked = True And WebEnbCheckBox.Checked = True Then
            If TcpPortNumeric.Value = WebPortNumeric.Value Then
                MsgBox(AnaSayfa.mesaj(115))
                Return strCpu
            End If
        End If
        ' From here on the order of appends sets the layout: inserting, removing or moving an
        ' append shifts every field after it. Booleans are written as "True" or "False".
        strCpu = ModulName
        strCpu = strCpu & ";" & ModAdrNumeric.Value
        strCpu = strCpu & ";" & MaxCycleNumeric.Value
        strCpu = strCpu & ";" & WPCheckBox.Checked
        strCpu = strCpu & ";" & RWCheckBox.Checked
        strCpu = strCpu & ";" & PassTextBox.Text
        strCpu = strCpu & ";" & RunModLastRadio.Checked
        strCpu = strCpu & ";" & RunModStopRadio.Checked
        strCpu = strCpu & ";" & RunModRunRadio.Checked
        strCpu = strCpu & ";" & InpStartNumeric.Value
        ' The end-inclusive range is stored as a count, not an end address. For example, start 0
        ' and end 7 gives 7 - 0 + 1 = 8.
        strCpu = strCpu & ";" & (InpEndNumeric.Value - InpStartNumeric.Value + 1)
        strCpu = strCpu & ";" & OutStartNumeric.Value
        strCpu = strCpu & ";" & (OutEndNumeric.Value - OutStartNumeric.Value + 1)
        'com1 params
        strCpu = strCpu & ";" & Com1CheckBox.Checked
        ' SelectedItem is Nothing when no entry is chosen, and concatenating Nothing gives an
        ' empty field.
        strCpu = strCpu & ";" & Com1BaudCombo.SelectedItem
        strCpu = strCpu & ";" & Com1ParityCombo.SelectedItem
        strCpu = strCpu & ";" & Com1StpBitCombo.SelectedItem
        strCpu = strCpu & ";" & Com1DataCombo.SelectedItem
        'com2 params
        strCpu = strCpu & ";" & Com2CheckBox.Checked
        strCpu = strCpu & ";" & Com2BaudCombo.SelectedItem
        strCpu = strCpu & ";" & Com2ParityCombo.SelectedItem
        strCpu = strCpu & ";" & Com2StpBitCombo.SelectedItem
        strCpu = strCpu & ";" & Com2DataCombo.SelectedItem
        strCpu = strCpu & ";" & TimeIntTimeNumeric.Value
        strCpu = strCpu & ";" & TimeIntFlagNumeric.Value
        'ETHERNET PARAMEETERS
        strCpu = strCpu & ";" & EthEnbCheckBox.Checked
        strCpu = strCpu & ";" & TcpEnbCheckBox.Checked
        strCpu = strCpu & ";" & WebEnbCheckBox.Checked
        strCpu = strCpu & ";" & WebPortNumeric.Value
        strCpu = strCpu & ";" & WebTimeOutNumeric.Value
        strCpu = strCpu & ";" & TcpPortNumeric.Value
        strCpu = strCpu & ";" & TcpTimeOutNumeric.Value
        strCpu = strCpu & ";" & DhcpCheckBox.Checked
        strCpu = strCpu & ";" & Ip0Numeric.Value
        strCpu = strCpu & ";" & Ip1Numeric.Value
        strCpu = strCpu & ";" & Ip2Numeric.Value
        strCpu = strCpu & ";" & Ip3Numeric.Value
        ' A constant twelve-zero field is written at this position whatever the dialog holds.
        strCpu = strCpu & ";" & "000000000000"
        strCpu = strCpu & ";" & IpMask0Numeric.Value
        strCpu = strCpu & ";" & IpMask1Numeric.Value
        strCpu = strCpu & ";" & IpMask2Numeric.Value
        strCpu = strCpu & ";" & IpMask3Numeric.Value
        strCpu = strCpu & ";" & Gate0Numeric.Value
        strCpu = strCpu & ";" & Gate1Numeric.Value
        strCpu = strCpu & ";" & Gate2Numeric.Value
        strCpu = strCpu & ";" & Gate3Numeric.Value
        strCpu = strCpu & ";" & PDns0Numeric.Value
        strCpu = strCpu & ";" & PDns1Numeric.Value
        strCpu = strCpu & ";" & PDns2Numeric.Value
        strCpu = strCpu & ";" & PDns3Numeric.Value
        strCpu = strCpu & ";" & SDns0Numeric.Value
        strCpu = strCpu & ";" & SDns1Numeric.Value
        strCpu = strCpu & ";" & SDns2Numeric.Value
        strCpu = strCpu & ";" & SDns3Numeric.Value
        strCpu = strCpu & ";" & WebUserNameTextBox.Text
        strCpu = strCpu & ";" & WebPasswordTextBox.Text
        strCpu = strCpu & ";" & EthHostTextBox.Text
        ' For these combos the index of the selected entry is written, not its text. With no
        ' selection this is -1.
        strCpu = strCpu & ";" & WebTypeCombo.SelectedIndex

        strCpu = strCpu & ";" & DI0TipComboBox.SelectedIndex
        strCpu = strCpu & ";" & DI1TipComboBox.SelectedIndex
        strCpu = strCpu & ";" & DI2TipComboBox.SelectedIndex
        strCpu = strCpu & ";" & DI3TipComboBox.SelectedIndex
        strCpu = strCpu & ";" & DI4TipComboBox.SelectedIndex
        strCpu = strCpu & ";" & DI5TipComboBox.SelectedIndex
        strCpu = strCpu & ";" & DI6TipComboBox.SelectedIndex
        strCpu = strCpu & ";" & DI7TipComboBox.SelectedIndex
        strCpu = strCpu & ";" & DQ0TipCombo.SelectedIndex
        strCpu = strCpu & ";" & DQ1TipCombo.SelectedIndex
        strCpu = strCpu & ";" & DQ2TipCombo.SelectedIndex
        strCpu = strCpu & ";" & DQ3TipCombo.SelectedIndex
        strCpu = strCpu & ";" & DQ4TipCombo.SelectedIndex
        strCpu = strCpu & ";" & DQ5TipCombo.SelectedIndex
        strCpu = strCpu & ";" & DQ6TipCombo.SelectedIndex
        strCpu = strCpu & ";" & DQ7TipCombo.SelectedIndex
        strCpu = strCpu & ";" & A0TipComboBox.SelectedIndex
        strCpu = strCpu & ";" & A1TipComboBox.SelectedIndex
        strCpu = strCpu & ";" & A2TipComboBox.SelectedIndex
        strCpu = strCpu & ";" & A3TipComboBox.SelectedIndex
        strCpu = strCpu & ";" & A4TipComboBox.SelectedIndex
        strCpu = strCpu & ";" & A5TipComboBox.SelectedIndex
        strCpu = strCpu & ";" & A6TipComboBox.SelectedIndex
        strCpu = strCpu & ";" & A7TipComboBox.SelectedIndex
        strCpu = strCpu & ";" & A0FilterComboBox.SelectedIndex
        strCpu = strCpu & ";" & A1FilterComboBox.SelectedIndex
        strCpu = strCpu & ";" & A2FilterComboBox.SelectedIndex
        strCpu = strCpu & ";" & A3FilterComboBox.SelectedIndex
        strCpu = strCpu & ";" & A4FilterComboBox.SelectedIndex
        strCpu = strCpu & ";" & A5FilterComboBox.SelectedIndex
        strCpu = strCpu & ";" & A6FilterComboBox.SelectedIndex
        strCpu = strCpu & ";" & A7FilterComboBox.SelectedIndex
        ' Tag is an Object, so whatever it holds is written through string conversion, and Nothing
        ' becomes an empty field.
        strCpu = strCpu & ";" & AQ0WordAdrTextBox.Tag
        strCpu = strCpu & ";" & AQ1WordAdrTextBox.Tag
        strCpu = strCpu & ";" & AnInpStartNumeric.Value
        ' The analog ranges use the same inclusive-count form, for example start 4 and end 5 gives
        ' 2.
        strCpu = strCpu & ";" & (AnInpEndNumeric.Value - AnInpStartNumeric.Value + 1)
        strCpu = strCpu & ";" & AnOutStartNumeric.Value
        strCpu = strCpu & ";" & (AnOutEndNumeric.Value - AnOutStartNumeric.Value + 1)

        ' Only these two module names get a computed mask. Every other module gets the literal "0"
        ' in the same position, so the number of fields is the same either way.
        If ModulName = "STM 407 (SC-03210-80)" Or ModulName = "CPU ZERO (SC-03210-00)" Then
            Mask = 0
            ' Each IO table whose SelectedIndex is not 0 sets one bit, from bit 0 for IO0 up to
            ' bit 15 for IO15. An index of -1, meaning nothing selected, also sets the bit. For
            ' example, IO0 and IO3 changed gives 1 + 8 = 9. If all sixteen are set the mask is
            ' 65535, which still fits in a UShort.
            If SelecTable_IO0.SelectedIndex <> 0 Then
                Mask = Mask + 1
            End If
            If SelecTable_IO1.SelectedIndex <> 0 Then
                Mask = Mask + 2
            End If
            If SelecTable_IO2.SelectedIndex <> 0 Then
                Mask = Mask + 4
            End If
            If SelecTable_IO3.SelectedIndex <> 0 Then
                Mask = Mask + 8
            End If
            If SelecTable_IO4.SelectedIndex <> 0 Then
                Mask = Mask + 16
            End If
            If SelecTable_IO5.SelectedIndex <> 0 Then
                Mask = Mask + 32
            End If
            If SelecTable_IO6.SelectedIndex <> 0 Then
                Mask = Mask + 64
            End If
            If SelecTable_IO7.SelectedIndex <> 0 Then
                Mask = Mask + 128
            End If
            If SelecTable_IO8.SelectedIndex <> 0 Then
                Mask = Mask + 256
            End If
            If SelecTable_IO9.SelectedIndex <> 0 Then
                Mask = Mask + 512
            End If
            If SelecTable_IO10.SelectedIndex <> 0 Then
                Mask = Mask + 1024
            End If
            If SelecTable_IO11.SelectedIndex <> 0 Then
                Mask = Mask + 2048
            End If
            If SelecTable_IO12.SelectedIndex <> 0 Then
                Mask = Mask + 4096
            End If
            If SelecTable_IO13.SelectedIndex <> 0 Then
                Mask = Mask + 8192
            End If
            If SelecTable_IO14.SelectedIndex <> 0 Then
                Mask = Mask + 16384
            End If
            If SelecTable_IO15.SelectedIndex <> 0 Then
                Mask = Mask + 32768
            End If
            strCpu = strCpu & ";" & Mask
        Else
            strCpu = strCpu & ";" & "0"
        End If
        ' The remote IO and UDP settings are always the last four fields, after the mask field.
        strCpu = strCpu & ";" & RemoteIOPort.Value
        strCpu = strCpu & ";" & UdpMinCycle.Value
        strCpu = strCpu & ";" & WaitRemoteIO.Checked
        strCpu = strCpu & ";" & IOModuleGotoStopMode.Checked
        ' Assigning to the function name sets the return value.
        CreateCpuString = strCpu
    End Function

End Class
