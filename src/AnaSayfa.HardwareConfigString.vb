' Builds the binary configuration image for a controller and its I/O racks, storing one byte per
' character of a String. The first cell of DataGridView10 holds the controller's fields, separated
' by semicolons. The model name in its first field selects one of two layouts, Raspberry Pi or the
' STM/CPU/HMI family, and the layout is then padded with bytes of 255. Module records follow: the
' rest of row 0 forms rack 0 and each further row forms one rack. Each record is its fields plus a
' rack-number byte, and the module block is closed by 255 and preceded by its 16-bit length. Most
' 16-bit values are written high byte first, and any limit breach (remote IO totals, rack or
' module count) shows a message and returns an empty string instead of the image.
Imports System.IO.Ports

Partial Public Class AnaSayfa
    Inherits Form

    ''' <summary>
    ''' Returns the packed string on success, or an empty string after a message box when a limit is
    ''' exceeded. A model name matching neither Case leaves the controller part empty, so the result
    ''' then starts directly with the module length field.
    ''' </summary>
    Function HardStrYap()
        Dim bytem() As Byte
        Dim resultstr As String = "" 'herbir modul için tutulacak veri.
        Dim cfgstring As String 'config bilgilerinin tutuldugu yer.
        Dim t, r As Integer 'satırlar arası gidilecek
        Dim b, numofrack As Integer 'rack sayısını geçici olarak tutmak için.
        Dim f, s As Integer 'bufferleri geçici olarak tutmak için.
        Dim remiopresent As Boolean
        Dim [rem] As UInt16
        Dim remboot As UInt16
        ' robj holds the controller's fields, and field 0 is the model name that picks the layout
        ' below. The same array is reused for each module cell later, so the controller fields are
        ' gone once the rack loops start.
        Dim robj() As String = Split(DataGridView10.Rows(0).Cells(0).Value, ";")
        bytem = New Byte(1) {} 'conversionlar için byte dizisi tanımlandı.
        Dim convh, convl As UInt16
        Dim k, h, g, i, j As Integer
        Dim m As Byte

        Select Case robj(0)
            Case "Raspberry Pi (SC-00808-00)"

                ' The mode byte starts the string by assignment, not by append. It is 0 when both
                ' flags are "False", 1 for field 3 and 2 for field 4; if both are "True" the
                ' second assignment wins and the byte is 2.
                If robj(3) = "False" And robj(4) = "False" Then
                    resultstr = Chr(0)
                Else
                    If robj(3) = "True" Then resultstr = Chr(1)
                    If robj(4) = "True" Then resultstr = Chr(2)
                End If
                ' Field 5 always occupies exactly 8 characters: longer text is cut at 8 and
                ' shorter text is padded with Chr(0). For example, "PLC1" gives P, L, C, 1 and
                ' four zero bytes.
                For i = 1 To 8
                    If robj(5).Length >= i Then
                        resultstr += Mid(robj(5), i, 1)
                    Else
                        resultstr += Chr(0)
                    End If
                Next
                ' BitConverter puts the low byte at index 0 on the usual little-endian platform,
                ' so index 1 is appended first to get high-byte-first order. For example, 300
                ' (0x012C) yields Chr(1) then Chr(44). The same pattern is used for the 16-bit
                ' fields below.
                convl = robj(2)  'Heartbeat Index
                bytem = BitConverter.GetBytes(convl)
                resultstr += Chr(bytem(1))
                resultstr += Chr(bytem(0)) 'Heartbeat Value
                resultstr += Chr(robj(1)) 'Device Id

                If robj(21) = "True" Then
                    resultstr += Chr(1)  'RS485 Enable
                Else
                    resultstr += Chr(0)  'RS485 Enable
                End If
                ' Packs two settings into one byte as field 26 minus one plus twice field 27. For
                ' example, 2 and 1 give 2-1+2 = 3.
                bytem(0) = robj(26) - 1 + (robj(27) * 2) ' Stop bitleri ve unutulan bitler.

                resultstr += Chr(bytem(0)) 'Stopbit - Unused bitler

                ' Baud text maps to codes 0 to 8. A rate that is not listed appends nothing, which
                ' moves every later byte one position earlier.
                Select Case robj(24) 'baud hızı derlenmiş alana ver
                    Case "1200"
                        resultstr += Chr(0)
                    Case "2400"
                        resultstr += Chr(1)
                    Case "4800"
                        resultstr += Chr(2)
                    Case "9600"
                        resultstr += Chr(3)
                    Case "19200"
                        resultstr += Chr(4)
                    Case "38400"
                        resultstr += Chr(5)
                    Case "57600"
                        resultstr += Chr(6)
                    Case "115200"
                        resultstr += Chr(7)
                    Case "230400"
                        resultstr += Chr(8)
                End Select
                ' Parity is only held in bytem(0) here and is emitted together with the
                ' flow-control choice in the next Select. If no case matches, bytem(0) still holds
                ' the stop-bit byte computed above.
                Select Case robj(25)
                    Case "Odd"
                        bytem(0) = 0
                    Case "Even"
                        bytem(0) = 1
                    Case "Mark"
                        bytem(0) = 2
                    Case "Space"
                        bytem(0) = 3
                    Case "None"
                        bytem(0) = 4

                End Select

                ' Flow control adds 0, 8 or 16 to the parity code to form one byte. For example,
                ' Even with Software flow gives 1+8 = 9.
                Select Case robj(22)
                    Case "Hardware"
                        resultstr += Chr(bytem(0))
                    Case "Software"
                        resultstr += Chr(bytem(0) + 8)
                    Case "None"
                        resultstr += Chr(bytem(0) + 16)
                End Select

                ' The pin text from field 23 goes through GetRs485Pin, and the returned value is
                ' written as one byte.
                resultstr += Chr(GetRs485Pin(robj(23)))  'Rx pin derlenmiş formatta belirtileceği aralığa yaz.

                If robj(15) = "True" Then
                    resultstr += Chr(1) 'remote io
                Else
                    resultstr += Chr(0)
                End If


                ' Fields 16 to 20 follow as five consecutive 16-bit values, high byte first, in
                ' field order.
                convl = robj(16)  'remote io heartbeat function code 03 ise  register adresi
                bytem = BitConverter.GetBytes(convl)
                resultstr += Chr(bytem(1))
                resultstr += Chr(bytem(0))

                convl = robj(17)  'remote io heartbeat okunacak adres
                bytem = BitConverter.GetBytes(convl)
                resultstr += Chr(bytem(1))
                resultstr += Chr(bytem(0))

                convl = robj(18)  'remote io için watchdog resetlendinde herhangi 
                bytem = BitConverter.GetBytes(convl)
                resultstr += Chr(bytem(1))
                resultstr += Chr(bytem(0))

                convl = robj(19)  'function code 03
                bytem = BitConverter.GetBytes(convl)
                resultstr += Chr(bytem(1))
                resultstr += Chr(bytem(0))


                convl = robj(20)  'function code 03
                bytem = BitConverter.GetBytes(convl)
                resultstr += Chr(bytem(1))
                resultstr += Chr(bytem(0))

                ' The cfg storage area is offset by 2048 before encoding: for example, 10 becomes
                ' 2058 (0x080A) and is written as Chr(8), Chr(10). The data area in the next block
                ' is written unchanged.
                convl = robj(29) + 2048 'cfg saklama alanı
                bytem = BitConverter.GetBytes(convl)
                resultstr += Chr(bytem(1))
                resultstr += Chr(bytem(0))

                convl = robj(28)  'data saklama alanı
                bytem = BitConverter.GetBytes(convl)
                resultstr += Chr(bytem(1))
                resultstr += Chr(bytem(0))

                ' Each of these three flags appends its own byte only when it is "True". This part
                ' is therefore zero to three bytes long, and the position of every following byte
                ' depends on how many flags are set.
                If robj(6) = "True" Then
                    resultstr += Chr(0) 'i2c mod A
                End If
                If robj(7) = "True" Then
                    resultstr += Chr(1) 'i2c mod B
                End If
                If robj(8) = "True" Then
                    resultstr += Chr(2) 'spi
                End If
                resultstr += Chr(0) 'spi mod
                convl = robj(11) 'spi freq
                bytem = BitConverter.GetBytes(convl)
                resultstr += Chr(bytem(1))
                resultstr += Chr(bytem(0))

                ' Field 13 gets the 1024 offset, the same offset applied to cfg addresses in the
                ' module records.
                convl = robj(13) + 1024
                bytem = BitConverter.GetBytes(convl)
                resultstr += Chr(bytem(1))
                resultstr += Chr(bytem(0))

                If robj(9) = "True" Then
                    resultstr += Chr(1) 'ss enable
                Else
                    resultstr += Chr(0) 'ss enable
                End If
                resultstr += Chr(GetRs485Pin(robj(10))) 'ss pin

                'Readinputs
                resultstr += Chr(robj(30) + (robj(56) * 32)) 'bits 0-5 gpio 2-7
                ' Each Readinputs byte, starting with the one just above, adds a value from fields
                ' 30-55 to 32 times the matching value from fields 56-81. This puts the second
                ' value in bit 5 and up; for example, 5 and 1 give 37. Twenty-six such bytes are
                ' written in all.
                resultstr += Chr(robj(31) + (robj(57) * 32)) 'bits 0-5 gpio 8-13
                resultstr += Chr(robj(32) + (robj(58) * 32)) 'bits 0-5 gpio 14-19
                resultstr += Chr(robj(33) + (robj(59) * 32)) 'bits 0-5 gpio 20-25
                resultstr += Chr(robj(34) + (robj(60) * 32)) 'bits 0-5 gpio 26-31
                resultstr += Chr(robj(35) + (robj(61) * 32)) 'bits 0-5 gpio 32-37
                resultstr += Chr(robj(36) + (robj(62) * 32)) 'bits 0-5 gpio 38-43
                resultstr += Chr(robj(37) + (robj(63) * 32)) 'bits 0-5 gpio 44-49 (5,13 pins not exist) bit 16-25
                resultstr += Chr(robj(38) + (robj(64) * 32)) 'bits 0-5 gpio 50-55
                resultstr += Chr(robj(39) + (robj(65) * 32)) 'bits 0-5 gpio 56-61 bit 16-25
                resultstr += Chr(robj(40) + (robj(66) * 32)) 'bits 0-5 gpio 62-67 bit 16-25
                resultstr += Chr(robj(41) + (robj(67) * 32)) 'bits 0-5 gpio 68-73 bit 16-25
                resultstr += Chr(robj(42) + (robj(68) * 32)) 'bits 0-5 gpio 74-79 bit 16-25
                resultstr += Chr(robj(43) + (robj(69) * 32)) 'bits 0-5 gpio 80-85 bit 16-25
                resultstr += Chr(robj(44) + (robj(70) * 32)) 'bits 0-5 gpio 86-91 bit 16-25
                resultstr += Chr(robj(45) + (robj(71) * 32)) 'bits 0-5 gpio 92-97 bit 16-25
                resultstr += Chr(robj(46) + (robj(72) * 32)) 'bits 0-5 gpio 98-103 bit 16-25
                resultstr += Chr(robj(47) + (robj(73) * 32)) 'bits 0-5 gpio 104-109 bit 16-25
                resultstr += Chr(robj(48) + (robj(74) * 32)) 'bits 0-5 gpio 110-115 bit 16-25
                resultstr += Chr(robj(49) + (robj(75) * 32)) 'bits 0-5 gpio 116-121 bit 16-25
                resultstr += Chr(robj(50) + (robj(76) * 32)) 'bits 0-5 gpio 122-127 bit 16-25
                resultstr += Chr(robj(51) + (robj(77) * 32)) 'bits 0-5 gpio 128-133 bit 16-25
                resultstr += Chr(robj(52) + (robj(78) * 32)) 'bits 0-5 gpio 134-139 bit 16-25
                resultstr += Chr(robj(53) + (robj(79) * 32)) 'bits 0-5 gpio 140-145 bit 16-25
                resultstr += Chr(robj(54) + (robj(80) * 32)) 'bits 0-5 gpio 146-151 bit 16-25
                resultstr += Chr(robj(55) + (robj(81) * 32)) 'bits 0-5 gpio 152-157 bit 16-25
                ' Fields 82 to 85 are numeric text, each converted directly into one byte by Chr.
                resultstr += Chr(robj(82)) 'rs232 flow
                resultstr += Chr(robj(83)) 'rs485 flow
                resultstr += Chr(robj(84)) 'rs422 flow
                resultstr += Chr(robj(85)) 'reset control

                If robj(86) = "True" Then
                    resultstr += Chr(1) 'remote io
                Else
                    resultstr += Chr(0)
                End If

                ' Fills the rest of this layout with 166 bytes of 255 (3928 to 4093 inclusive). r
                ' is only a counter here and is reused as the rack row index later.
                For r = 3928 To 4093
                    resultstr += Chr(255)
                Next

            ' These models share one layout whose field positions differ from the Raspberry Pi
            ' branch. The leading mode, name, heartbeat and device id bytes are encoded the same
            ' way.
            Case "STM 407 (SC-03210-80)", "CPU ZERO (SC-03210-00)", "CPU ONE (SC-00604-00)", "CPU 100 (SC-10808-00)", "CPU 100F (SC-10808-20)", "CPU 100R (SC-10808-40)", "CPU 101 (SC-11410-00)", "CPU 101F (SC-11410-20)", "CPU 101R (SC-11410-40)", "CPU 102 (SC-11210-00)", "CPU 102F (SC-11210-20)", "CPU 102R (SC-11210-40)", "CPU 200 (SC-20808-00)", "CPU 200F (SC-20808-20)", "CPU 200R (SC-20808-40)", "CPU 201 (SC-21410-00)", "CPU 201F (SC-21410-20)", "CPU 201R (SC-21410-40)", "CPU 202 (SC-21210-00)", "CPU 202F (SC-21210-20)", "CPU 202R (SC-21210-40)", "CPU 301 (SC-31410-00)", "HMI Basic L0 (xB-xxxxxx-0x)", "HMI Basic L1 (xB-xxxxxx-1x)", "HMI Basic L2 (xB-xxxxxx-2x)", "HMI Plus L0 (xP-xxxxxx-0x)", "HMI Plus L1 (xP-xxxxxx-1x)", "HMI Plus L2 (xP-xxxxxx-2x)"
                If robj(3) = "False" And robj(4) = "False" Then
                    resultstr = Chr(0)
                Else
                    If robj(3) = "True" Then resultstr = Chr(1)
                    If robj(4) = "True" Then resultstr = Chr(2)
                End If
                For i = 1 To 8
                    If robj(5).Length >= i Then
                        resultstr += Mid(robj(5), i, 1)
                    Else
                        resultstr += Chr(0)
                    End If
                Next
                convl = robj(2)  'Heartbeat Index
                bytem = BitConverter.GetBytes(convl)
                resultstr += Chr(bytem(1))
                resultstr += Chr(bytem(0)) 'Heartbeat Value
                resultstr += Chr(robj(1)) 'Device Id

                If robj(13) = "True" Then
                    resultstr += Chr(1)  'RS485 Enable
                Else
                    resultstr += Chr(0)  'RS485 Enable
                End If
                ' Same stop-bit packing as the Raspberry Pi branch, taken from fields 16 and 17.
                bytem(0) = robj(16) - 1 + (robj(17) * 2) ' Stop bitleri ve unutulan bitler.

                resultstr += Chr(bytem(0)) 'Stopbit - Unused bitler

                Select Case robj(14) 'baud hızı derlenmiş alana ver
                    Case "1200"
                        resultstr += Chr(0)
                    Case "2400"
                        resultstr += Chr(1)
                    Case "4800"
                        resultstr += Chr(2)
                    Case "9600"
                        resultstr += Chr(3)
                    Case "19200"
                        resultstr += Chr(4)
                    Case "38400"
                        resultstr += Chr(5)
                    Case "57600"
                        resultstr += Chr(6)
                    Case "115200"
                        resultstr += Chr(7)
                    Case "230400"
                        resultstr += Chr(8)
                End Select
                ' This family has three parity codes and no flow-control combination. The parity
                ' code is appended on its own right after.
                Select Case robj(15)
                    Case "Odd"
                        bytem(0) = 0
                    Case "Even"
                        bytem(0) = 1
                    Case "None"
                        bytem(0) = 2
                End Select
                resultstr += Chr(bytem(0))

                ' Each I2C bus byte is 1 only when field 25 and that bus's own flag are both
                ' "True", so field 25 works as a master switch.
                If robj(25) = "True" And robj(26) = "True" Then
                    resultstr += Chr(1) 'i2c0
                Else
                    resultstr += Chr(0) 'i2c0
                End If

                If robj(25) = "True" And robj(27) = "True" Then
                    resultstr += Chr(1)  'i2c1
                Else
                    resultstr += Chr(0) 'i2c1
                End If

                convl = robj(28) 'spi data acquisition
                bytem = BitConverter.GetBytes(convl)
                resultstr += Chr(bytem(1))
                resultstr += Chr(bytem(0))

                convl = robj(29) 'spi cfg
                bytem = BitConverter.GetBytes(convl)
                resultstr += Chr(bytem(1))
                resultstr += Chr(bytem(0))

                convl = robj(30) 'uart1
                bytem = BitConverter.GetBytes(convl)
                resultstr += Chr(bytem(1))
                resultstr += Chr(bytem(0))

                convl = robj(31) 'uart2
                bytem = BitConverter.GetBytes(convl)
                resultstr += Chr(bytem(1))
                resultstr += Chr(bytem(0))

                If robj(32) = "True" Then
                    resultstr += Chr(1)  'remote io
                Else
                    resultstr += Chr(0)
                End If

                ' Rows without a field 100 default thermo to enabled (1); longer rows take the
                ' value from field 100.
                If robj.Length < 101 Then
                    resultstr += Chr(1)  'thermo
                Else
                    If robj(100) = "True" Then
                        resultstr += Chr(1)  'thermo
                    Else
                        resultstr += Chr(0)  'thermo
                    End If
                End If

                convl = robj(24) + 2048 'cfg saklama alanı
                bytem = BitConverter.GetBytes(convl)
                resultstr += Chr(bytem(1))
                resultstr += Chr(bytem(0))


                convl = robj(23)  'data saklama alanı
                bytem = BitConverter.GetBytes(convl)
                resultstr += Chr(bytem(1))
                resultstr += Chr(bytem(0))

                If robj(6) = "True" Then
                    resultstr += Chr(0) 'i2c mod A
                End If
                If robj(7) = "True" Then
                    resultstr += Chr(1) 'i2c mod B
                End If
                If robj(8) = "True" Then
                    resultstr += Chr(2) 'spi
                End If
                resultstr += Chr(0) 'spi mod
                convl = robj(9) 'spi freq
                bytem = BitConverter.GetBytes(convl)
                resultstr += Chr(bytem(1))
                resultstr += Chr(bytem(0))

                convl = robj(11) + 1024  'function code 03
                bytem = BitConverter.GetBytes(convl)
                resultstr += Chr(bytem(1))
                resultstr += Chr(bytem(0))

                ' Fields 33 to 36 are numeric text, each written as a single byte.
                resultstr += Chr(robj(33)) 'ss enable
                resultstr += Chr(robj(34)) 'ss pin

                resultstr += Chr(robj(35)) 'rs232 flow
                resultstr += Chr(robj(36)) 'rs485 flow
                ' rs422 flow internal olduğundan bir def hatırlatmaz!!!

                If robj(18) = "True" Then
                    resultstr += Chr(1) 'reset control enable bilgisi
                Else
                    resultstr += Chr(0)
                End If

                ' Second serial block, built from fields 19 to 22 and encoded like the first:
                ' stop-bit byte, baud code, then parity code.
                bytem(0) = robj(21) - 1 + (robj(22) * 2) ' Stop bitleri ve unutulan bitler.

                resultstr += Chr(bytem(0)) 'Stopbit - Unused bitler
                Select Case robj(19) 'baud hızı derlenmiş alana ver
                    Case "1200"
                        resultstr += Chr(0)
                    Case "2400"
                        resultstr += Chr(1)
                    Case "4800"
                        resultstr += Chr(2)
                    Case "9600"
                        resultstr += Chr(3)
                    Case "19200"
                        resultstr += Chr(4)
                    Case "38400"
                        resultstr += Chr(5)
                    Case "57600"
                        resultstr += Chr(6)
                    Case "115200"
                        resultstr += Chr(7)
                    Case "230400"
                        resultstr += Chr(8)
                End Select
                Select Case robj(20)
                    Case "Odd"
                        bytem(0) = 0
                    Case "Even"
                        bytem(0) = 1
                    Case "None"
                        bytem(0) = 2
                End Select
                resultstr += Chr(bytem(0))
                ' Each pull-up byte holds two 4-bit values, the first in the low nibble and the
                ' second times 16 in the high nibble. For example, 3 and 2 give 35.
                resultstr += Chr(robj(58) + (robj(59) * 16)) 'pullup read d0-d3
                resultstr += Chr(robj(60) + (robj(61) * 16)) 'pullup read d4-d7
                resultstr += Chr(robj(62) + (robj(63) * 16)) 'pullup read d8-d11
                resultstr += Chr(robj(64) + (robj(65) * 16)) 'pullup read d12-d15

                ' Status bytes pack four 2-bit fields with weights 1, 4, 16 and 64. For example,
                ' 1, 2, 3 and 0 give 1+8+48+0 = 57.
                resultstr += Chr(robj(66) + (robj(67) * 4) + (robj(68) * 16) + (robj(69) * 64)) 'Status Byte 1

                resultstr += Chr(robj(70) + (robj(71) * 4) + (robj(72) * 16) + (robj(73) * 64)) 'Status Byte 2
                ' Fields 74-81 map to pins d0-d7. This mask sets a pin's bit when its value is
                ' above zero, and the next mask sets it only when the value equals 2. For example,
                ' d0=1 and d1=2 give 0x03 here and 0x02 in the next byte.
                m = 0
                If robj(74) > 0 Then
                    m = m Or &H1 'pull up-down read d0
                End If
                If robj(75) > 0 Then
                    m = m Or &H2 'pull up-down read d1
                End If
                If robj(76) > 0 Then
                    m = m Or &H4 'pull up-down read d2
                End If
                If robj(77) > 0 Then
                    m = m Or &H8 'pull up-down read d3
                End If
                If robj(78) > 0 Then
                    m = m Or &H10 'pull up-down read d4
                End If
                If robj(79) > 0 Then
                    m = m Or &H20 'pull up-down read d5
                End If
                If robj(80) > 0 Then
                    m = m Or &H40 'pull up-down read d6
                End If
                If robj(81) > 0 Then
                    m = m Or &H80 'pull up-down read d7
                End If
                resultstr += Chr(m)
                m = 0
                If robj(74) = 2 Then
                    m = m Or &H1 'pull up-down read outp d0
                End If
                If robj(75) = 2 Then
                    m = m Or &H2 'pull up-down read d1
                End If
                If robj(76) = 2 Then
                    m = m Or &H4 'pull up-down read d2
                End If
                If robj(77) = 2 Then
                    m = m Or &H8 'pull up-down read d3
                End If
                If robj(78) = 2 Then
                    m = m Or &H10 'pull up-down read d4
                End If
                If robj(79) = 2 Then
                    m = m Or &H20 'pull up-down read d5
                End If
                If robj(80) = 2 Then
                    m = m Or &H40 'pull up-down read d6
                End If
                If robj(81) = 2 Then
                    m = m Or &H80 'pull up-down read d7
                End If
                resultstr += Chr(m)

                resultstr += Chr(robj(82) + (robj(83) * 16)) 'pullup d8-d11
                resultstr += Chr(robj(84) + (robj(85) * 16)) 'pullup d12-d15

                resultstr += Chr(robj(86) + (robj(87) * 16)) 'free 1 port
                resultstr += Chr(robj(88) + (robj(89) * 16)) 'free 2 port

                ' Only d8 and d9 (fields 90 and 91) are mapped into this byte; bits 2 to 7 stay
                ' zero.
                m = 0
                If robj(90) > 0 Then
                    m = m Or &H1 'pull up-down d8
                End If
                If robj(91) > 0 Then
                    m = m Or &H2 'pull up-down d9
                End If
                resultstr += Chr(m)

                ' Rows longer than 99 fields supply their own watchdog 1 values: a 16-bit value
                ' from field 97, an enable byte from field 99 converted from text to Boolean, and
                ' a byte from field 98. Shorter rows get fixed defaults instead, and both branches
                ' write four bytes.
                If robj.Length > 99 Then 'alertın olduğu yerden itibaren kabul edilen uzunluğu aşmışsa
                    convl = robj(97) 'watch dog 1
                    bytem = BitConverter.GetBytes(convl)
                    resultstr += Chr(bytem(1))
                    resultstr += Chr(bytem(0))
                    If robj(99) Then
                        resultstr += Chr(1) 'watch dog 1 en
                    Else
                        resultstr += Chr(0) 'watch dog 1 en
                    End If
                    resultstr += Chr(robj(98)) 'watch dog 1 tmo pin

                Else 'aşmamışsa yani alert yoksa
                    ' The default 8000 is 0x1F40 and is written as Chr(31), Chr(64), followed by
                    ' the bytes 0 and 20.
                    convl = 8000
                    bytem = BitConverter.GetBytes(convl)
                    resultstr += Chr(bytem(1))
                    resultstr += Chr(bytem(0))
                    resultstr += Chr(0) 'watch dog 1 pin
                    resultstr += Chr(20) 'watch dog 1 tmo
                End If

                ' Watchdog 2 is always written as two zero bytes.
                resultstr += Chr(0) 'watch dog 2 idx read
                resultstr += Chr(0) 'watch dog 2 val read

                ' Fields 38 to 53 (analog, counter and clock entries) are each converted into one
                ' byte, in field order.
                resultstr += Chr(robj(38)) 'analog input
                resultstr += Chr(robj(39)) 'analog input
                resultstr += Chr(robj(40)) 'analog input
                resultstr += Chr(robj(41)) 'analog input
                resultstr += Chr(robj(42)) 'analog input
                resultstr += Chr(robj(43)) 'analog input

                resultstr += Chr(robj(44)) 'digital counter
                resultstr += Chr(robj(45)) 'digital counter
                resultstr += Chr(robj(46)) 'digital counter
                resultstr += Chr(robj(47)) 'digital counter
                resultstr += Chr(robj(48)) 'digital counter
                resultstr += Chr(robj(49)) 'digital counter
                resultstr += Chr(robj(50)) 'digital counter
                resultstr += Chr(robj(51)) 'digital counter

                resultstr += Chr(robj(52)) 'clock input
                resultstr += Chr(robj(53)) 'clock input

                ' Fields 54, 55 and 56 each fill a fixed 10-character slot, cut or zero-padded
                ' like the 8-character name.
                For i = 1 To 10
                    If robj(54).Length >= i Then
                        resultstr += Mid(robj(54), i, 1)
                    Else
                        resultstr += Chr(0)
                    End If
                Next
                For i = 1 To 10
                    If robj(55).Length >= i Then
                        resultstr += Mid(robj(55), i, 1)
                    Else
                        resultstr += Chr(0)
                    End If
                Next
                For i = 1 To 10
                    If robj(56).Length >= i Then
                        resultstr += Mid(robj(56), i, 1)
                    Else
                        resultstr += Chr(0)
                    End If
                Next
                resultstr += Chr(robj(57)) 'thermo
                convl = robj(92) 'digital buffer
                bytem = BitConverter.GetBytes(convl)
                resultstr += Chr(bytem(1))
                resultstr += Chr(bytem(0))

                ' Field 94 gets the 1024 cfg offset, while field 92 just above is written as is.
                convl = robj(94) + 1024 'digital buffer
                bytem = BitConverter.GetBytes(convl)
                resultstr += Chr(bytem(1))
                resultstr += Chr(bytem(0))

                ' Rows with fewer than 97 fields get two zero bytes. Otherwise the two bytes
                ' depend on the model: HMI models pack nibble pairs from fields 76-79, and the
                ' others write field 96.
                If robj.Length < 97 Then 'eski konfigurasyonlarda remote power mod olmayacaktır.
                    resultstr += Chr(0) 'remote power mod
                    resultstr += Chr(0) 'remote power mod
                Else
                    Select Case robj(0)
                        Case "HMI Basic L0 (xB-xxxxxx-0x)", "HMI Basic L1 (xB-xxxxxx-1x)", "HMI Basic L2 (xB-xxxxxx-2x)", "HMI Plus L0 (xP-xxxxxx-0x)", "HMI Plus L1 (xP-xxxxxx-1x)", "HMI Plus L2 (xP-xxxxxx-2x)"
                            ' The low 4 bits of field 77 go to the high nibble and field 76 fills
                            ' the low nibble. For example, 3 and 5 give 48 Or 5 = 53, and fields
                            ' 79 and 78 are packed the same way.
                            m = (robj(77) And 15) << 4
                            m = m Or robj(76)
                            resultstr += Chr(m)
                            m = (robj(79) And 15) << 4
                            m = m Or robj(78)
                            resultstr += Chr(m)
                        Case Else
                            ' Unlike the other 16-bit fields, this one is written low byte first
                            ' (index 0, then index 1).
                            convl = robj(96)
                            bytem = BitConverter.GetBytes(convl)
                            resultstr += Chr(bytem(0))
                            resultstr += Chr(bytem(1))
                    End Select
                End If

                ' Pads this layout with 119 bytes of 255 (3975 to 4093 inclusive).
                For r = 3975 To 4093
                    resultstr += Chr(255)
                Next
        End Select

        ' cfgstring collects every module record, and b counts modules from a start of 1 for the
        ' 1023 limit checked at the end.
        cfgstring = ""
        b = 1 'rack sayısı için başlangıç değeri

        ' Rack 0 is the rest of row 0, cells 1 to 15. Reading stops at the first cell equal to an
        ' empty string, so any module after a gap is ignored.
        For s = 1 To 15
            If DataGridView10.Rows(0).Cells(s).Value = "" Then Exit For
            b = b + 1
            robj = Split(DataGridView10.Rows(0).Cells(s).Value, ";")
            ' Each module record holds fields 1-4 as single bytes. Next comes a 16-bit
            ' process-data address if field 3 is above zero, and a 16-bit cfg address plus 1024 if
            ' field 4 is above zero. Every field from 7 to the end follows as one byte each.
            cfgstring += Chr(robj(1))
            cfgstring += Chr(robj(2))
            cfgstring += Chr(robj(3))
            cfgstring += Chr(robj(4))
            If robj(3) > 0 Then
                convl = robj(5)  'process data
                bytem = BitConverter.GetBytes(convl)
                cfgstring += Chr(bytem(1))
                cfgstring += Chr(bytem(0))
            End If
            If robj(4) > 0 Then
                convl = robj(6) + 1024  'cfg data
                bytem = BitConverter.GetBytes(convl)
                cfgstring += Chr(bytem(1))
                cfgstring += Chr(bytem(0))
            End If
            For t = 7 To robj.Length - 1
                cfgstring += Chr(robj(t))
            Next
            ' The trailing byte is the rack number: 0 for rack 0, while later racks write their
            ' row index in the same place.
            cfgstring += Chr(0)
        Next

        ' numofrack starts at 1 for rack 0 and grows by one per further row. remiopresent and the
        ' two remote counters carry over from row to row.
        numofrack = 1
        remiopresent = False
        ' Rows are counted from HardwareDtGrid but read from DataGridView10, so this loop relies
        ' on DataGridView10 having at least as many rows.
        For r = 1 To HardwareDtGrid.RowCount - 1

            numofrack += 1
            ' A later row holds up to 16 modules in cells 0 to 15, read until the first empty
            ' cell.
            For y = 0 To 15

                b = b + 1
                If DataGridView10.Rows(r).Cells(y).Value = "" Then Exit For

                robj = Split(DataGridView10.Rows(r).Cells(y).Value, ";")

                ' A Remote IO CPU module resets both remote counters, so the limits below cover
                ' the modules after it up to the next Remote IO CPU. Modules before the first one
                ' are not counted.
                If robj(0) = "Remote IO CPU (SM-90000-00)" Then
                    [rem] = 0
                    remboot = 0
                    remiopresent = True
                Else
                    ' [rem] grows by field 1 plus one per module; for example, a module with field
                    ' 1 = 7 adds 8.
                    If remiopresent = True Then [rem] += robj(1) + 1
                End If

                cfgstring += Chr(robj(1))
                cfgstring += Chr(robj(2))
                cfgstring += Chr(robj(3))
                cfgstring += Chr(robj(4))
                If robj(3) > 0 Then
                    convl = robj(5)  'process data
                    bytem = BitConverter.GetBytes(convl)
                    cfgstring += Chr(bytem(1))
                    cfgstring += Chr(bytem(0))
                End If
                If robj(4) > 0 Then
                    ' remboot sums field 4 over the modules that follow a Remote IO CPU.
                    If remiopresent = True Then remboot += robj(4)
                    convl = robj(6) + 1024  'cfg data
                    bytem = BitConverter.GetBytes(convl)
                    cfgstring += Chr(bytem(1))
                    cfgstring += Chr(bytem(0))
                End If
                For t = 7 To robj.Length - 1
                    cfgstring += Chr(robj(t))
                Next
                ' The row index is the rack byte that ties this module to its rack.
                cfgstring += Chr(r)

                ' Either remote total going above 1024 stops the whole build at once, even in
                ' mid-row, with the matching message and an empty result.
                If remiopresent = True Then
                    If remboot > 1024 Then
                        MsgBox(mesaj(244))
                        Return ""
                    ElseIf [rem] > 1024 Then
                        MsgBox(mesaj(245))
                        Return ""
                    End If
                End If
            Next
        Next

        ' Racks are counted as rows visited plus one, and more than 254 returns an empty result.
        If numofrack > 254 Then
            MsgBox("Maximum number of rack exceeded! You can use max. 255 rack.")
            Return ""
        End If
        ' With modules present, the block gets a closing 255 and is preceded by its length, which
        ' includes that byte. The length is taken high byte first from the low two bytes of the
        ' Integer; for example, 300 characters give Chr(1), Chr(44). Without modules, three bytes
        ' of 255 are written instead.
        If Not cfgstring = "" Then

            cfgstring += Chr(255)
            bytem = BitConverter.GetBytes(cfgstring.Length)
            resultstr += Chr(bytem(1))
            resultstr += Chr(bytem(0))
            resultstr += cfgstring
        Else

            resultstr += Chr(255)
            resultstr += Chr(255)
            resultstr += Chr(255)
        End If

        ' This limit is checked last, only after the whole image has been built.
        If b > 1023 Then
            MsgBox("Maximum number of modules exceeded! You can use max. 1023 module.")
            Return ""
        End If

        Return resultstr
    End Function
    
End Class
