' Decodes a raw hardware-configuration byte block into one semicolon-separated record and loads it
' into the main form. HardStrCoz checks the type and version bytes. It then builds the record with
' one of two fixed field layouts: one for type code 1, one for every other nonzero code. Next it
' writes the record to DataGridView10, calls Hardware_sil and make_picture on AnaSayfa, passes any
' module section to GetModuleData, and rescales the two gauges. All shared state lives on
' AnaSayfa, and field positions matter because the code itself rewrites fields by index.
Imports Renci.SshNet

Partial Public Class Upload_Manager
    Inherits System.Windows.Forms.Form

#Region "print functions"

    ''' <summary>
    ''' Returns True once the record is stored and the gauges are set. It returns False after a
    ''' message when the type byte is 0, when the version byte differs from plc_ver, or when modules
    ''' are present but the MyVariable check fails. The array must reach index 0xF0 (241 bytes),
    ''' since the module word there is read for every accepted type.
    ''' </summary>
    Function HardStrCoz(ByVal Hard_Data() As Byte)
        Dim Bit_say As Byte
        Dim int32(3) As Byte
        Dim hrd_str As String = ""
        Dim hrd_int As UInt16
        Dim val_hardware_data As UInt16
        Dim cpu_name As String
        Dim ckplc_ser() As String
        Dim m As Integer

        ' Type code 0 is rejected with message 219 before any state is touched.
        If (Hard_Data(0) = 0) Then
            MsgBox(AnaSayfa.mesaj(219))
            Return False
        ElseIf (Hard_Data(0) = 1) Then
            hrd_str = "Raspberry Pi (SC-00808-00);"
            ' Byte 1 must equal plc_ver exactly: a newer value shows message 36 and an older one
            ' message 246. Both return before GetPlcTipVerInfo, so AnaSayfa is left unchanged.
            If (Hard_Data(1) > AnaSayfa.plc_ver) Then
                MsgBox(AnaSayfa.mesaj(36))
                Return False
            ElseIf (Hard_Data(1) < AnaSayfa.plc_ver) Then
                MsgBox(AnaSayfa.mesaj(246))
                Return False
            End If
            AnaSayfa.GetPlcTipVerInfo("Raspberry Pi (SC-00808-00)")
            ' Each step below appends a fixed number of fields, and the record is read by
            ' position, so adding or removing one shifts every later field.
            hrd_str = hrd_str & Hard_Data(13) & ";"
            ' Words are stored high byte first: the high byte goes to int32(1) and the low byte to
            ' int32(0), which BitConverter.ToUInt16 reads little-endian on the usual Windows host,
            ' so bytes 0x01 then 0x02 give 258.
            int32(1) = Hard_Data(11)
            int32(0) = Hard_Data(12)
            hrd_int = BitConverter.ToUInt16(int32, 0)
            hrd_str = hrd_str & hrd_int & ";"
            ' Byte 2 selects one of two exclusive flags: 1 gives True;False and 2 gives
            ' False;True. Any other value, including 0 (which becomes -1 after the Integer
            ' subtraction), gives both False.
            Select Case Hard_Data(2) - 1
                Case 0
                    hrd_str = hrd_str & "True;False;"
                Case 1
                    hrd_str = hrd_str & "False;True;"
                Case Else
                    hrd_str = hrd_str & "False;False;"
            End Select
            ' Bytes 3 to 10 form an eight-character text field; zero bytes are skipped rather than
            ' written, so zero-padded text comes out without trailing characters.
            For Bit_say = 3 To 10
                If (Hard_Data(Bit_say) > 0) Then hrd_str = hrd_str & Chr(Hard_Data(Bit_say))
            Next Bit_say
            hrd_str = hrd_str & ";"
            ' Byte 34 sets exactly one of three flags: 1 sets the second, 2 sets the third, and
            ' anything else sets the first.
            Select Case (Hard_Data(34) - 1)
                Case 0
                    hrd_str = hrd_str & "False;True;False;"
                Case 1
                    hrd_str = hrd_str & "False;False;True;"
                Case Else
                    hrd_str = hrd_str & "True;False;False;"
            End Select
            If (Hard_Data(40) = 1) Then
                hrd_str = hrd_str & "True;"
            Else
                hrd_str = hrd_str & "False;"
            End If
            ' Byte 41 is turned into pin text by AnaSayfa.GetRs485PinFromNo and written as its own
            ' field.
            hrd_str = hrd_str & AnaSayfa.GetRs485PinFromNo(Hard_Data(41)) & ";"
            int32(1) = Hard_Data(36)
            int32(0) = Hard_Data(37)
            hrd_int = BitConverter.ToUInt16(int32, 0)
            ' The literal 3 after this word and the next is a constant field in this layout; the
            ' other layout writes 1 in the same place.
            hrd_str = hrd_str & hrd_int & ";3;"
            int32(1) = Hard_Data(38)
            int32(0) = Hard_Data(39)
            ' The stored word carries an offset of 1024, so a raw 0x0464 (1124) is written as 100.
            hrd_int = BitConverter.ToUInt16(int32, 0) - 1024
            hrd_str = hrd_str & hrd_int & ";3;"
            If (Hard_Data(19) = 1) Then
                hrd_str = hrd_str & "True;"
            Else
                hrd_str = hrd_str & "False;"
            End If
            int32(1) = Hard_Data(20)
            int32(0) = Hard_Data(21)
            hrd_int = BitConverter.ToUInt16(int32, 0)
            hrd_str = hrd_str & hrd_int & ";"
            int32(1) = Hard_Data(22)
            int32(0) = Hard_Data(23)
            hrd_int = BitConverter.ToUInt16(int32, 0)
            hrd_str = hrd_str & hrd_int & ";"
            int32(1) = Hard_Data(24)
            int32(0) = Hard_Data(25)
            hrd_int = BitConverter.ToUInt16(int32, 0)
            hrd_str = hrd_str & hrd_int & ";"
            int32(1) = Hard_Data(26)
            int32(0) = Hard_Data(27)
            hrd_int = BitConverter.ToUInt16(int32, 0)
            hrd_str = hrd_str & hrd_int & ";"
            int32(1) = Hard_Data(28)
            int32(0) = Hard_Data(29)
            hrd_int = BitConverter.ToUInt16(int32, 0)
            hrd_str = hrd_str & hrd_int & ";"
            If (Hard_Data(14) = 1) Then
                hrd_str = hrd_str & "True;"
            Else
                hrd_str = hrd_str & "False;"
            End If
            Dim clk As Byte
            ' Byte 17 packs two settings: its upper five bits select the mode text here (0
            ' Hardware, 1 Software, 2 None) and its lower three bits select parity below. Any
            ' other upper value appends nothing, not even a separator.
            clk = Hard_Data(17) >> 3
            If (clk = "0") Then
                hrd_str = hrd_str & "Hardware;"
            ElseIf (clk = "1") Then
                hrd_str = hrd_str & "Software;"
            ElseIf (clk = "2") Then
                hrd_str = hrd_str & "None;"
            End If
            hrd_str = hrd_str & AnaSayfa.GetRs485PinFromNo(Hard_Data(18))
            ' When the pin text for byte 18 ends with Nothing, the field is tagged with Rs232
            ' before it is closed.
            If hrd_str.EndsWith("Nothing") = True Then
                hrd_str = hrd_str & " (Rs232);"
            Else
                hrd_str = hrd_str & ";"
            End If
            ' Byte 16 indexes a baud table from 1200 (code 0) to 230400 (code 8); codes above 8
            ' add no field. The byte is compared with the string cases through VB's implicit
            ' conversion.
            Select Case Hard_Data(16)
                Case "0"
                    hrd_str = hrd_str & "1200;"
                Case "1"
                    hrd_str = hrd_str & "2400;"
                Case "2"
                    hrd_str = hrd_str & "4800;"
                Case "3"
                    hrd_str = hrd_str & "9600;"
                Case "4"
                    hrd_str = hrd_str & "19200;"
                Case "5"
                    hrd_str = hrd_str & "38400;"
                Case "6"
                    hrd_str = hrd_str & "57600;"
                Case "7"
                    hrd_str = hrd_str & "115200;"
                Case "8"
                    hrd_str = hrd_str & "230400;"
            End Select
            Dim rs As Integer
            ' This layout knows five parity codes, 0 to 4, including Mark and Space; the other
            ' layout below knows only three.
            rs = Hard_Data(17) And 7
            Select Case rs
                Case "0"
                    hrd_str = hrd_str & "Odd;"
                Case "1"
                    hrd_str = hrd_str & "Even;"
                Case "2"
                    hrd_str = hrd_str & "Mark;"
                Case "3"
                    hrd_str = hrd_str & "Space;"
                Case "4"
                    hrd_str = hrd_str & "None;"
            End Select
            ' Byte 15 is split into bit 0 plus one, giving 1 or 2, and its upper seven bits; 0x11
            ' (17) yields 2 and 8.
            hrd_str = hrd_str & ((Hard_Data(15) And 1) + 1) & ";"
            hrd_str = hrd_str & CByte(Hard_Data(15) >> 1) & ";"
            int32(1) = Hard_Data(30)
            int32(0) = Hard_Data(31)
            ' Offset of 2048 removed, so a raw 2148 is written as 100.
            hrd_int = BitConverter.ToUInt16(int32, 0) - 2048

            hrd_str = hrd_str & hrd_int & ";"
            int32(1) = Hard_Data(32)
            int32(0) = Hard_Data(33)
            hrd_int = BitConverter.ToUInt16(int32, 0)
            hrd_str = hrd_str & hrd_int & ";"

            ' Bytes 42 to 67 each pack two values. This run writes the low five bits of all 26
            ' bytes and the next run writes their top three bits, so 0x65 (101) gives 5 here and 3
            ' twenty-six fields later.
            hrd_str = hrd_str & (Hard_Data(42) And &H1F) & ";"
            hrd_str = hrd_str & (Hard_Data(43) And &H1F) & ";"
            hrd_str = hrd_str & (Hard_Data(44) And &H1F) & ";"
            hrd_str = hrd_str & (Hard_Data(45) And &H1F) & ";"
            hrd_str = hrd_str & (Hard_Data(46) And &H1F) & ";"
            hrd_str = hrd_str & (Hard_Data(47) And &H1F) & ";"
            hrd_str = hrd_str & (Hard_Data(48) And &H1F) & ";"
            hrd_str = hrd_str & (Hard_Data(49) And &H1F) & ";"
            hrd_str = hrd_str & (Hard_Data(50) And &H1F) & ";"
            hrd_str = hrd_str & (Hard_Data(51) And &H1F) & ";"
            hrd_str = hrd_str & (Hard_Data(52) And &H1F) & ";"
            hrd_str = hrd_str & (Hard_Data(53) And &H1F) & ";"
            hrd_str = hrd_str & (Hard_Data(54) And &H1F) & ";"
            hrd_str = hrd_str & (Hard_Data(55) And &H1F) & ";"
            hrd_str = hrd_str & (Hard_Data(56) And &H1F) & ";"
            hrd_str = hrd_str & (Hard_Data(57) And &H1F) & ";"
            hrd_str = hrd_str & (Hard_Data(58) And &H1F) & ";"
            hrd_str = hrd_str & (Hard_Data(59) And &H1F) & ";"
            hrd_str = hrd_str & (Hard_Data(60) And &H1F) & ";"
            hrd_str = hrd_str & (Hard_Data(61) And &H1F) & ";"
            hrd_str = hrd_str & (Hard_Data(62) And &H1F) & ";"
            hrd_str = hrd_str & (Hard_Data(63) And &H1F) & ";"
            hrd_str = hrd_str & (Hard_Data(64) And &H1F) & ";"
            hrd_str = hrd_str & (Hard_Data(65) And &H1F) & ";"
            hrd_str = hrd_str & (Hard_Data(66) And &H1F) & ";"
            hrd_str = hrd_str & (Hard_Data(67) And &H1F) & ";"

            hrd_str = hrd_str & (CByte(Hard_Data(42)) >> 5) & ";"
            hrd_str = hrd_str & (CByte(Hard_Data(43)) >> 5) & ";"
            hrd_str = hrd_str & (CByte(Hard_Data(44)) >> 5) & ";"
            hrd_str = hrd_str & (CByte(Hard_Data(45)) >> 5) & ";"
            hrd_str = hrd_str & (CByte(Hard_Data(46)) >> 5) & ";"
            hrd_str = hrd_str & (CByte(Hard_Data(47)) >> 5) & ";"
            hrd_str = hrd_str & (CByte(Hard_Data(48)) >> 5) & ";"
            hrd_str = hrd_str & (CByte(Hard_Data(49)) >> 5) & ";"
            hrd_str = hrd_str & (CByte(Hard_Data(50)) >> 5) & ";"
            hrd_str = hrd_str & (CByte(Hard_Data(51)) >> 5) & ";"
            hrd_str = hrd_str & (CByte(Hard_Data(52)) >> 5) & ";"
            hrd_str = hrd_str & (CByte(Hard_Data(53)) >> 5) & ";"
            hrd_str = hrd_str & (CByte(Hard_Data(54)) >> 5) & ";"
            hrd_str = hrd_str & (CByte(Hard_Data(55)) >> 5) & ";"
            hrd_str = hrd_str & (CByte(Hard_Data(56)) >> 5) & ";"
            hrd_str = hrd_str & (CByte(Hard_Data(57)) >> 5) & ";"
            hrd_str = hrd_str & (CByte(Hard_Data(58)) >> 5) & ";"
            hrd_str = hrd_str & (CByte(Hard_Data(59)) >> 5) & ";"
            hrd_str = hrd_str & (CByte(Hard_Data(60)) >> 5) & ";"
            hrd_str = hrd_str & (CByte(Hard_Data(61)) >> 5) & ";"
            hrd_str = hrd_str & (CByte(Hard_Data(62)) >> 5) & ";"
            hrd_str = hrd_str & (CByte(Hard_Data(63)) >> 5) & ";"
            hrd_str = hrd_str & (CByte(Hard_Data(64)) >> 5) & ";"
            hrd_str = hrd_str & (CByte(Hard_Data(65)) >> 5) & ";"
            hrd_str = hrd_str & (CByte(Hard_Data(66)) >> 5) & ";"
            hrd_str = hrd_str & (CByte(Hard_Data(67)) >> 5) & ";"

            ' Bytes 68 to 71 are copied as plain decimal numbers.
            hrd_str = hrd_str & Hard_Data(68) & ";"
            hrd_str = hrd_str & Hard_Data(69) & ";"
            hrd_str = hrd_str & Hard_Data(70) & ";"
            hrd_str = hrd_str & Hard_Data(71) & ";"

            ' Last field of this layout, written without a trailing separator.
            If (Hard_Data(72) = 1) Then
                hrd_str = hrd_str & "True"
            Else
                hrd_str = hrd_str & "False"
            End If
        Else
            ' Every other nonzero code names a CPU through GetCpuNameFromNumber and uses a longer
            ' layout that reads bytes up to 0x77; the same version rule as above applies.
            cpu_name = AnaSayfa.GetCpuNameFromNumber(Hard_Data(0))
            hrd_str = cpu_name & ";"
            If (Hard_Data(1) > AnaSayfa.plc_ver) Then
                MsgBox(AnaSayfa.mesaj(36))
                Return False
            ElseIf (Hard_Data(1) < AnaSayfa.plc_ver) Then
                MsgBox(AnaSayfa.mesaj(246))
                Return False
            End If
            AnaSayfa.GetPlcTipVerInfo(cpu_name)
            hrd_str = hrd_str & Hard_Data(13) & ";"
            int32(1) = Hard_Data(11)
            int32(0) = Hard_Data(12)
            hrd_int = BitConverter.ToUInt16(int32, 0)
            hrd_str = hrd_str & hrd_int & ";"
            Select Case Hard_Data(2) - 1
                Case 0
                    hrd_str = hrd_str & "True;False;"
                Case 1
                    hrd_str = hrd_str & "False;True;"
                Case Else
                    hrd_str = hrd_str & "False;False;"
            End Select
            For Bit_say = 3 To 10
                If (Hard_Data(Bit_say) > 0) Then hrd_str = hrd_str & Chr(Hard_Data(Bit_say))
            Next Bit_say
            hrd_str = hrd_str & ";"
            Select Case (Hard_Data(34) - 1)
                Case 0
                    hrd_str = hrd_str & "False;True;False;"
                Case 1
                    hrd_str = hrd_str & "False;False;True;"
                Case Else
                    hrd_str = hrd_str & "True;False;False;"
            End Select
            int32(1) = Hard_Data(36)
            int32(0) = Hard_Data(37)
            hrd_int = BitConverter.ToUInt16(int32, 0)
            ' In this layout the constant 1 follows each of these two words.
            hrd_str = hrd_str & hrd_int & ";1;"
            int32(1) = Hard_Data(38)
            int32(0) = Hard_Data(39)
            hrd_int = BitConverter.ToUInt16(int32, 0) - 1024
            hrd_str = hrd_str & hrd_int & ";1;"
            If (Hard_Data(14) = 1) Then
                hrd_str = hrd_str & "True;"
            Else
                hrd_str = hrd_str & "False;"
            End If
            Select Case Hard_Data(16)
                Case "0"
                    hrd_str = hrd_str & "1200;"
                Case "1"
                    hrd_str = hrd_str & "2400;"
                Case "2"
                    hrd_str = hrd_str & "4800;"
                Case "3"
                    hrd_str = hrd_str & "9600;"
                Case "4"
                    hrd_str = hrd_str & "19200;"
                Case "5"
                    hrd_str = hrd_str & "38400;"
                Case "6"
                    hrd_str = hrd_str & "57600;"
                Case "7"
                    hrd_str = hrd_str & "115200;"
                Case "8"
                    hrd_str = hrd_str & "230400;"
            End Select
            Dim rs As Integer

            rs = Hard_Data(17) And 7
            Select Case rs
                Case "0"
                    hrd_str = hrd_str & "Odd;"
                Case "1"
                    hrd_str = hrd_str & "Even;"
                Case "2"
                    hrd_str = hrd_str & "None;"
            End Select
            hrd_str = hrd_str & ((Hard_Data(15) And 1) + 1) & ";"
            hrd_str = hrd_str & CByte(Hard_Data(15) >> 1) & ";"

            ' Bytes 44 to 47 are decoded with the same rules as bytes 14 to 17 above: a flag byte,
            ' a baud index, parity in the low three bits, and a byte split into bit 0 plus one and
            ' its upper seven bits.
            If (Hard_Data(44) = 1) Then
                hrd_str = hrd_str & "True;"
            Else
                hrd_str = hrd_str & "False;"
            End If

            Select Case Hard_Data(46)
                Case "0"
                    hrd_str = hrd_str & "1200;"
                Case "1"
                    hrd_str = hrd_str & "2400;"
                Case "2"
                    hrd_str = hrd_str & "4800;"
                Case "3"
                    hrd_str = hrd_str & "9600;"
                Case "4"
                    hrd_str = hrd_str & "19200;"
                Case "5"
                    hrd_str = hrd_str & "38400;"
                Case "6"
                    hrd_str = hrd_str & "57600;"
                Case "7"
                    hrd_str = hrd_str & "115200;"
                Case "8"
                    hrd_str = hrd_str & "230400;"
            End Select

            Select Case (Hard_Data(47) And 7)
                Case "0"
                    hrd_str = hrd_str & "Odd;"
                Case "1"
                    hrd_str = hrd_str & "Even;"
                Case "2"
                    hrd_str = hrd_str & "None;"
            End Select
            hrd_str = hrd_str & ((Hard_Data(45) And 1) + 1) & ";"
            hrd_str = hrd_str & CByte(Hard_Data(45) >> 1) & ";"

            int32(1) = Hard_Data(30)
            int32(0) = Hard_Data(31)
            hrd_int = BitConverter.ToUInt16(int32, 0) - 2048

            hrd_str = hrd_str & hrd_int & ";"

            int32(1) = Hard_Data(32)
            int32(0) = Hard_Data(33)
            hrd_int = BitConverter.ToUInt16(int32, 0)

            hrd_str = hrd_str & hrd_int & ";"

            ' The first of these three flags is True when either byte 18 or byte 19 equals 1; the
            ' next two report each byte alone.
            If (Hard_Data(18) = 1 Or Hard_Data(19) = 1) Then
                hrd_str = hrd_str & "True;"
            Else
                hrd_str = hrd_str & "False;"
            End If
            If (Hard_Data(18) = 1) Then
                hrd_str = hrd_str & "True;"
            Else
                hrd_str = hrd_str & "False;"
            End If
            If (Hard_Data(19) = 1) Then
                hrd_str = hrd_str & "True;"
            Else
                hrd_str = hrd_str & "False;"
            End If
            int32(1) = Hard_Data(20)
            int32(0) = Hard_Data(21)
            hrd_int = BitConverter.ToUInt16(int32, 0)
            hrd_str = hrd_str & hrd_int & ";"
            int32(1) = Hard_Data(22)
            int32(0) = Hard_Data(23)
            hrd_int = BitConverter.ToUInt16(int32, 0)
            hrd_str = hrd_str & hrd_int & ";"
            int32(1) = Hard_Data(24)
            int32(0) = Hard_Data(25)
            hrd_int = BitConverter.ToUInt16(int32, 0)
            hrd_str = hrd_str & hrd_int & ";"
            int32(1) = Hard_Data(26)
            int32(0) = Hard_Data(27)
            hrd_int = BitConverter.ToUInt16(int32, 0)
            hrd_str = hrd_str & hrd_int & ";"
            If (Hard_Data(28) = 1) Then
                hrd_str = hrd_str & "True;"
            Else
                hrd_str = hrd_str & "False;"
            End If
            ' Bytes 40 to 43 are copied as decimals; CStr and implicit conversion give the same
            ' text here.
            hrd_str = hrd_str & CStr(Hard_Data(40)) & ";"
            hrd_str = hrd_str & Hard_Data(41) & ";"
            hrd_str = hrd_str & Hard_Data(42) & ";"
            hrd_str = hrd_str & CStr(Hard_Data(43)) & ";"

            ' A constant field of twelve zeros keeps the positions after it fixed.
            hrd_str = hrd_str & "000000000000;"

            ' Bytes 67 through 82 are copied one field each, sixteen fields, filling positions 38
            ' to 53 of the split record.
            hrd_str = hrd_str & CStr(Hard_Data(67)) & ";"
            hrd_str = hrd_str & Hard_Data(68) & ";"
            hrd_str = hrd_str & Hard_Data(69) & ";"
            hrd_str = hrd_str & Hard_Data(70) & ";"
            hrd_str = hrd_str & Hard_Data(71) & ";"
            hrd_str = hrd_str & Hard_Data(72) & ";"
            hrd_str = hrd_str & Hard_Data(73) & ";"
            hrd_str = hrd_str & Hard_Data(74) & ";"
            hrd_str = hrd_str & Hard_Data(75) & ";"
            hrd_str = hrd_str & Hard_Data(76) & ";"
            hrd_str = hrd_str & Hard_Data(77) & ";"
            hrd_str = hrd_str & Hard_Data(78) & ";"
            hrd_str = hrd_str & Hard_Data(79) & ";"
            hrd_str = hrd_str & Hard_Data(80) & ";"
            hrd_str = hrd_str & Hard_Data(81) & ";"
            hrd_str = hrd_str & Hard_Data(82) & ";"

            ' Three ten-byte text fields start at 0x53, 0x5D and 0x67 and use the same
            ' zero-skipping rule as bytes 3 to 10.
            For Bit_say = &H53 To &H5C
                If (Hard_Data(Bit_say) > 0) Then hrd_str = hrd_str & Chr(Hard_Data(Bit_say))
            Next Bit_say
            hrd_str = hrd_str & ";"
            For Bit_say = &H5D To &H66
                If (Hard_Data(Bit_say) > 0) Then hrd_str = hrd_str & Chr(Hard_Data(Bit_say))
            Next Bit_say
            hrd_str = hrd_str & ";"
            For Bit_say = &H67 To &H70
                If (Hard_Data(Bit_say) > 0) Then hrd_str = hrd_str & Chr(Hard_Data(Bit_say))
            Next Bit_say
            hrd_str = hrd_str & ";"
            ' Byte 0x71 lands at position 57, just before the packed nibbles.
            hrd_str = hrd_str & Hard_Data(&H71) & ";"
            ' Bytes 0x30 to 0x33 each hold two 4-bit values, low nibble first; 0xA3 gives 3 then
            ' 10. They fill positions 58 to 65.
            hrd_str = hrd_str & (Hard_Data(&H30) And &HF) & ";"
            hrd_str = hrd_str & ((CByte(Hard_Data(&H30) >> 4)) And &HF) & ";"
            hrd_str = hrd_str & (Hard_Data(&H31) And &HF) & ";"
            hrd_str = hrd_str & ((CByte(Hard_Data(&H31) >> 4)) And &HF) & ";"
            hrd_str = hrd_str & (Hard_Data(&H32) And &HF) & ";"
            hrd_str = hrd_str & ((CByte(Hard_Data(&H32) >> 4)) And &HF) & ";"
            hrd_str = hrd_str & (Hard_Data(&H33) And &HF) & ";"
            hrd_str = hrd_str & ((CByte(Hard_Data(&H33) >> 4)) And &HF) & ";"
            ' Bytes 0x34 and 0x35 each hold four 2-bit values, lowest pair first; 0xE4 gives 0, 1,
            ' 2, 3. They fill positions 66 to 73.
            hrd_str = hrd_str & (Hard_Data(&H34) And &H3) & ";"
            hrd_str = hrd_str & ((CByte(Hard_Data(&H34) >> 2)) And &H3) & ";"
            hrd_str = hrd_str & ((CByte(Hard_Data(&H34) >> 4)) And &H3) & ";"
            hrd_str = hrd_str & ((CByte(Hard_Data(&H34) >> 6)) And &H3) & ";"
            hrd_str = hrd_str & (Hard_Data(&H35) And &H3) & ";"
            hrd_str = hrd_str & ((CByte(Hard_Data(&H35) >> 2)) And &H3) & ";"
            hrd_str = hrd_str & ((CByte(Hard_Data(&H35) >> 4)) And &H3) & ";"
            hrd_str = hrd_str & ((CByte(Hard_Data(&H35) >> 6)) And &H3) & ";"
            ' Each of the eight bits of bytes 0x36 and 0x37 combines into a three-state value: 0
            ' when the 0x36 bit is clear, 1 when only it is set, and 2 when both are set. These
            ' fill positions 74 to 81, four of which may be overwritten further down.
            For Bit_say = 0 To 7
                If (CByte(Hard_Data(&H36) >> (Bit_say And 7)) And 1) Then
                    If (CByte(Hard_Data(&H37) >> (Bit_say And 7)) And 1) Then
                        hrd_str = hrd_str & "2;"
                    Else
                        hrd_str = hrd_str & "1;"
                    End If
                Else
                    hrd_str = hrd_str & "0;"
                End If
            Next Bit_say
            ' Bytes 0x38 to 0x3B are split into nibbles like 0x30 to 0x33, filling positions 82 to
            ' 89.
            hrd_str = hrd_str & (Hard_Data(&H38) And &HF) & ";"
            hrd_str = hrd_str & ((CByte(Hard_Data(&H38) >> 4)) And &HF) & ";"
            hrd_str = hrd_str & (Hard_Data(&H39) And &HF) & ";"
            hrd_str = hrd_str & ((CByte(Hard_Data(&H39) >> 4)) And &HF) & ";"
            hrd_str = hrd_str & (Hard_Data(&H3A) And &HF) & ";"
            hrd_str = hrd_str & ((CByte(Hard_Data(&H3A) >> 4)) And &HF) & ";"
            hrd_str = hrd_str & (Hard_Data(&H3B) And &HF) & ";"
            hrd_str = hrd_str & ((CByte(Hard_Data(&H3B) >> 4)) And &HF) & ";"
            ' Bits 0 and 1 of byte 0x3C become two 0/1 fields at positions 90 and 91.
            If (Hard_Data(&H3C) And 1) Then
                hrd_str = hrd_str & "1;"
            Else
                hrd_str = hrd_str & "0;"
            End If
            If ((Hard_Data(&H3C) >> 1) And 1) Then
                hrd_str = hrd_str & "1;"
            Else
                hrd_str = hrd_str & "0;"
            End If

            ' Positions 92 and 94 hold these two words, and 93 and 95 hold the constant 1 after
            ' each; both constants are replaced after the split.
            int32(1) = Hard_Data(&H72)
            int32(0) = Hard_Data(&H73)
            hrd_int = BitConverter.ToUInt16(int32, 0)
            hrd_str = hrd_str & hrd_int & ";1;"
            int32(1) = Hard_Data(&H74)
            int32(0) = Hard_Data(&H75)
            hrd_int = BitConverter.ToUInt16(int32, 0) - 1024
            hrd_str = hrd_str & hrd_int & ";1;"
            ' Unlike the other words, this pair is taken low byte first: 0x76 is the low byte and
            ' 0x77 the high one. The result lands at position 96.
            int32(0) = Hard_Data(&H76)
            int32(1) = Hard_Data(&H77)
            hrd_int = BitConverter.ToUInt16(int32, 0)
            hrd_str = hrd_str & hrd_int & ";"
            int32(1) = Hard_Data(&H3D)
            int32(0) = Hard_Data(&H3E)
            hrd_int = BitConverter.ToUInt16(int32, 0)
            hrd_str = hrd_str & hrd_int & ";"
            hrd_str = hrd_str & Hard_Data(&H40) & ";"
            If (Hard_Data(&H3F) = 1) Then
                hrd_str = hrd_str & "True;"
            Else
                hrd_str = hrd_str & "False;"
            End If
            ' Final field, written without a trailing separator; the record then has 101 fields,
            ' positions 0 to 100.
            If (Hard_Data(&H1D) = 1) Then
                hrd_str = hrd_str & "True"
            Else
                hrd_str = hrd_str & "False"
            End If

            ' The record is split back into fields so single positions can be rewritten; the
            ' indexes used below depend on the exact field count built above.
            ckplc_ser = Split(hrd_str, ";")

            ' Position 93 becomes the GetCpuInpAdr result minus the value at 92, and 95 becomes
            ' the GetCpuOutAdr result minus 94. The string fields convert to numbers implicitly,
            ' and the results convert back to text.
            ckplc_ser(93) = AnaSayfa.GetCpuInpAdr(ckplc_ser, "") - ckplc_ser(92)
            ckplc_ser(95) = AnaSayfa.GetCpuOutAdr(ckplc_ser, "") - ckplc_ser(94)
            ' For CPU codes 50 to 55, the word at position 96 is spread as four nibbles into
            ' positions 76 to 79, replacing the three-state values there. GetBytes gives the low
            ' byte first on a little-endian host, so 4660 (0x1234) yields 76=4, 77=3, 78=2 and
            ' 79=1. int32 becomes a new two-byte array, which the later module-word read still
            ' fits.
            If Hard_Data(0) >= 50 And Hard_Data(0) <= 55 Then
                val_hardware_data = ckplc_ser(96)
                int32 = BitConverter.GetBytes(val_hardware_data)

                ckplc_ser(77) = int32(0) >> 4
                ckplc_ser(76) = int32(0) And &HF

                ckplc_ser(79) = int32(1) >> 4
                ckplc_ser(78) = int32(1) And &HF

            End If

            ' The fields are joined back with separators between them and none at the end,
            ' matching the string produced before the split.
            hrd_str = ""
            For m = 0 To ckplc_ser.Length - 2
                hrd_str = hrd_str & ckplc_ser(m) & ";"
            Next
            hrd_str = hrd_str & ckplc_ser(ckplc_ser.Length - 1)
        End If

        ' Both layouts end here. The grid is cleared and Hardware_sil is called before the record
        ' is stored in one cell, and hrd_r and hrd_c are reset before make_picture.
        AnaSayfa.DataGridView10.Rows.Clear()
        AnaSayfa.Hardware_sil()
        AnaSayfa.DataGridView10.Rows(0).Cells(0).Value = CStr(hrd_str)
        AnaSayfa.hrd_r = 0 : AnaSayfa.hrd_c = 0
        AnaSayfa.make_picture()

        ' The word at 0xEF/0xF0, high byte first, is read for both layouts; a value from 1 to 4879
        ' makes GetModuleData decode the module part of the same array with that value.
        int32(1) = Hard_Data(&HEF)
        int32(0) = Hard_Data(&HF0)
        hrd_int = BitConverter.ToUInt16(int32, 0)

        If (hrd_int > 0 And hrd_int < 4880) Then
            ' With plc_tip 1 or 2, a MyVariable below 1 stops here with message 103 and returns
            ' False, after the grid has already been updated.
            If (AnaSayfa.plc_tip > 0 And AnaSayfa.plc_tip < 3) Then
                If (AnaSayfa.MyVariable < 1) Then
                    MsgBox(AnaSayfa.mesaj(103))
                    Return False
                End If
            End If
            GetModuleData(Hard_Data, hrd_int)
        End If

        ' Gauge 1's scale is plc_mem_size divided by 1024, and its range covers the top 40
        ' percent; 65536 gives a maximum of 64 and a range from 38.4 to 64.
        AnaSayfa.GaugeContainer1.CircularGauges(1).Scales(0).Maximum = AnaSayfa.plc_mem_size / 1024
        AnaSayfa.GaugeContainer1.CircularGauges(1).Ranges(0).StartValue = AnaSayfa.GaugeContainer1.CircularGauges(1).Scales(0).Maximum * 0.6
        AnaSayfa.GaugeContainer1.CircularGauges(1).Ranges(0).EndValue = AnaSayfa.GaugeContainer1.CircularGauges(1).Scales(0).Maximum

        ' Gauge 0 is reset to a fixed 0 to 100 scale, with its range from 6 to 100.
        AnaSayfa.GaugeContainer1.CircularGauges(0).Scales(0).Maximum = 100
        AnaSayfa.GaugeContainer1.CircularGauges(0).Ranges(0).StartValue = 6
        AnaSayfa.GaugeContainer1.CircularGauges(0).Ranges(0).EndValue = 100
        Return True

    End Function

#End Region

End Class
