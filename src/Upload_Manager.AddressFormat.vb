' Turns raw address entries in the two-dimensional byte table AnaSayfa.Up_Blok_Epr_Data into
' readable operand names such as "I 3.2", "QW 16" or "D4.X10.1". Each function takes a first table
' index and a byte offset to the start of an entry. When the entry's first byte is nonzero, it
' holds a data block number plus one, and the next two bytes hold a 16-bit address with the high
' byte first. Adr_Yap_Bit and Adr_Yap_FB decode bit operands, while Adr_Yap_Analog decodes byte,
' word and double-word operands. Adr_Yap_Analog_Sayılı either passes an entry to Adr_Yap_Analog
' two bytes further on or returns a 32-bit constant. The functions only read the table and keep no
' state between calls.
Partial Public Class Upload_Manager
    Inherits System.Windows.Forms.Form

    Public Delegate Sub TcpRcv()

    ''' <summary>
    ''' Decodes a four-byte bit entry: byte 0 selects a data block, bytes 1-2 give the address and
    ''' byte 3 the bit number. Outside a data block the address range picks the area: 0-1023 I,
    ''' 1024-2047 Q, 2048-3071 F, 3072-3327 T, 3328-3583 C, and from 4096 Temp, each shown relative
    ''' to its range start. Example: bytes 0, &amp;H04, &amp;H05, 3 give 1029, hence "Q 5.3". For
    ''' 3584-4095 a message box appears and an empty string is returned.
    ''' </summary>
    Public Function Adr_Yap_Bit(ByVal Bl_Adr As Integer, ByVal Byt_Adr As Integer)

        Dim Adres_Ismi As String = ""
        Dim Adr_Değeri As UInt16
        Dim Adr_Byte(3) As Byte
        Dim data() As String

        If AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr) > 0 Then


            ' Byte 1 goes into the high slot and byte 2 into the low slot, so the little-endian
            ' BitConverter reads the stored big-endian pair; only the first two array elements are
            ' used.
            Adr_Byte(1) = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
            Adr_Byte(0) = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 2)
            Adr_Değeri = System.BitConverter.ToUInt16(Adr_Byte, 0)

            ' The stored block byte is one more than the block number, which lets 0 mean no data
            ' block; a stored 5 gives "D4.".
            Adres_Ismi = "D" & (AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr) - 1) & "."
            ' Inside a data block the raw address is kept with no range offsets, e.g. "D4.X10.1".
            data = {Adres_Ismi, "X", (Adr_Değeri), ".", AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 3)}
            Adres_Ismi = String.Join("", data)


        Else
            Adr_Byte(1) = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
            Adr_Byte(0) = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 2)
            Adr_Değeri = System.BitConverter.ToUInt16(Adr_Byte, 0)


            If Adr_Değeri < 1024 Then '1 024 adet I bulunduğundan
                Adres_Ismi = "I " & (Adr_Değeri) & "." & AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 3)
            ElseIf Adr_Değeri < 2048 Then
                Adres_Ismi = "Q " & (Adr_Değeri - 1024) & "." & AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 3)
            ElseIf Adr_Değeri < 3072 Then
                Adres_Ismi = "F " & (Adr_Değeri - 2048) & "." & AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 3)
            ElseIf Adr_Değeri < 3328 Then
                Adres_Ismi = "T " & (Adr_Değeri - (3072))
            ElseIf Adr_Değeri < 3584 Then
                Adres_Ismi = "C " & (Adr_Değeri - (3328))
            ElseIf Adr_Değeri >= 4096 Then
                Adres_Ismi = "Temp" & (Adr_Değeri - 4096)
            Else
                MsgBox("Invalid data!")
            End If

        End If


        Return Adres_Ismi

    End Function

    ''' <summary>
    ''' The result is untyped because it is either a name or a number. A zero first byte marks an
    ''' entry whose address layout starts two bytes later, so that layout is decoded by
    ''' Adr_Yap_Analog. Otherwise bytes 1-4 form a big-endian 32-bit constant; for example 0, 0, 1,
    ''' 0 gives 256.
    ''' </summary>
    Public Function Adr_Yap_Analog_Sayılı(ByVal Bl_Adr As Integer, ByVal Byt_Adr As Integer)

        If AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr) = 0 Then
            Return Adr_Yap_Analog(Bl_Adr, Byt_Adr + 2)
        Else
            Dim Adr_Byte(3) As Byte
            Dim Adr_Değeri As UInt32

            Adr_Byte(3) = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
            Adr_Byte(2) = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 2)
            Adr_Byte(1) = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 3)
            Adr_Byte(0) = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 4)
            Adr_Değeri = System.BitConverter.ToUInt32(Adr_Byte, 0)

            Return Adr_Değeri

        End If

    End Function

    ''' <summary>
    ''' The address encodes the width: 8192-16383 is byte, 16384-32767 is word, and 32768 upward is
    ''' double word, with the width base subtracted. With On Error Resume Next, a failing statement
    ''' is skipped instead of raising an error.
    ''' </summary>
    Public Function Adr_Yap_Analog(ByVal Bl_Adr As Integer, ByVal Byt_Adr As Integer)
        On Error Resume Next
        Dim Adres_Ismi As String


        Dim Adr_Değeri As UInt16
        Dim Adr_Byte(1) As Byte

        If AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr) > 0 Then

            Adr_Byte(1) = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
            Adr_Byte(0) = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 2)
            Adr_Değeri = System.BitConverter.ToUInt16(Adr_Byte, 0)

            Adres_Ismi = "D" & (AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr) - 1) & "."

            ' Inside a data block only the width base is removed, so 16394 gives "W10".
            If Adr_Değeri < 16384 Then
                Adres_Ismi = Adres_Ismi & "B" & (Adr_Değeri - 8192)
            ElseIf Adr_Değeri < 32768 Then
                Adres_Ismi = Adres_Ismi & "W" & (Adr_Değeri - 16384)
            Else
                Adres_Ismi = Adres_Ismi & "D" & (Adr_Değeri - 32768)
            End If


        Else

            Adr_Byte(1) = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
            Adr_Byte(0) = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 2)

            ' Bit &H10 of the high byte flags a temporary; the low byte alone is then the index
            ' and the width ranges are not consulted.
            If (Adr_Byte(1) And &H10) Then
                Adres_Ismi = "Temp" & Adr_Byte(0)
            Else
                Adr_Değeri = System.BitConverter.ToUInt16(Adr_Byte, 0)


                ' After the width base is removed, offsets 0-1023 are I, 1024-2047 are Q and
                ' higher ones are F, each relative to its start. Example: &H44, &H10 is 17424,
                ' minus 16384 is 1040, giving "QW 16".
                If Adr_Değeri < 16384 Then
                    Adr_Değeri = (Adr_Değeri - 8192)
                    If Adr_Değeri < 1024 Then
                        Adres_Ismi = "IB " & (Adr_Değeri)
                    ElseIf Adr_Değeri < 2048 Then
                        Adres_Ismi = "QB " & (Adr_Değeri - 1024)
                    Else
                        Adres_Ismi = "FB " & (Adr_Değeri - 2048)

                    End If
                ElseIf Adr_Değeri < 32768 Then
                    Adr_Değeri = (Adr_Değeri - 16384)
                    If Adr_Değeri < 1024 Then
                        Adres_Ismi = "IW " & (Adr_Değeri)
                    ElseIf Adr_Değeri < 2048 Then
                        Adres_Ismi = "QW " & (Adr_Değeri - 1024)
                    Else
                        Adres_Ismi = "FW " & (Adr_Değeri - 2048)

                    End If
                Else
                    Adr_Değeri = (Adr_Değeri - 32768)

                    If Adr_Değeri < 1024 Then
                        Adres_Ismi = "ID " & (Adr_Değeri)
                    ElseIf Adr_Değeri < 2048 Then
                        Adres_Ismi = "QD " & (Adr_Değeri - 1024)
                    Else
                        Adres_Ismi = "FD " & (Adr_Değeri - 2048)

                    End If
                End If
            End If


        End If

        Return Adres_Ismi


    End Function

    ''' <summary>
    ''' The second byte packs flags with the top of a 12-bit address: bit &amp;H10 marks a
    ''' temporary, bits &amp;HE0 give a width code (0 bit, 1 byte, 2 word, 4 double word), and its
    ''' low nibble plus byte 2 form the address. Because the width comes from the code, no width
    ''' base is subtracted as in Adr_Yap_Analog.
    ''' </summary>
    Public Function Adr_Yap_FB(ByVal Bl_Adr As Integer, ByVal Byt_Adr As Integer)

        Dim Adres_Ismi As String = ""
        Dim Adr_Değeri As UInt16
        Dim Adr_Byte(3) As Byte
        Dim Tip As Boolean = False
        Dim Tipi As Integer = 0

        If AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1) And &H10 Then Tip = True

        Tipi = (AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1) And &HE0) >> 5


        ' Masking to the low nibble keeps the address within 0-4095. Example: &H24, &H08 gives
        ' width code 1 and address &H408 = 1032, so "QB 8".
        Adr_Byte(1) = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1) And &HF

        Adr_Byte(0) = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 2)
        Adr_Değeri = System.BitConverter.ToUInt16(Adr_Byte, 0)


        If Tip Then
            Return "Temp" & Adr_Değeri
        Else

            If AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr) > 0 Then


                Adres_Ismi = "D" & (AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr) - 1) & "."
                ' Width codes 3, 5, 6 and 7 match no case, so the result stays as just the "D"
                ' prefix here and stays empty outside a data block.
                Select Case Tipi
                    Case 0
                        Dim data() As String = {Adres_Ismi, "X", Adr_Değeri, ".", AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 3)}
                        Adres_Ismi = String.Join("", data)
                    Case 1
                        Adres_Ismi = Adres_Ismi & "B" & Adr_Değeri
                    Case 2
                        Adres_Ismi = Adres_Ismi & "W" & Adr_Değeri
                    Case 4
                        Adres_Ismi = Adres_Ismi & "D" & Adr_Değeri

                End Select


            Else

                Select Case Tipi
                    Case 0
                        If Adr_Değeri < 1024 Then
                            'delta da 0-77 8. tabana göre yapılıyor 8. olursa elle düzeltilmeli herhangi bir fonksiyon yok
                            Adres_Ismi = "I " & (Adr_Değeri) & "." & AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 3)
                        ElseIf Adr_Değeri < 2048 Then
                            Adres_Ismi = "Q " & (Adr_Değeri - 1024) & "." & AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 3)
                        ElseIf Adr_Değeri < 3072 Then
                            Adres_Ismi = "F " & (Adr_Değeri - 2048) & "." & AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 3)
                        ElseIf Adr_Değeri < 3328 Then
                            Adres_Ismi = "T " & (Adr_Değeri - (3072))
                        Else
                            ' The address is at most 4095, so every value from 3328 upward lands
                            ' in C, and there is no invalid range as there is in Adr_Yap_Bit.
                            Adres_Ismi = "C " & (Adr_Değeri - (3328))
                        End If
                    Case 1
                        If Adr_Değeri < 1024 Then
                            Adres_Ismi = "IB " & (Adr_Değeri)
                        ElseIf Adr_Değeri < 2048 Then
                            Adres_Ismi = "QB " & (Adr_Değeri - 1024)
                        Else
                            Adres_Ismi = "FB " & (Adr_Değeri - 2048)

                        End If
                    Case 2
                        If Adr_Değeri < 1024 Then
                            Adres_Ismi = "IW " & (Adr_Değeri)
                        ElseIf Adr_Değeri < 2048 Then
                            Adres_Ismi = "QW " & (Adr_Değeri - 1024)
                        Else
                            Adres_Ismi = "FW " & (Adr_Değeri - 2048)

                        End If
                    Case 4
                        If Adr_Değeri < 1024 Then
                            Adres_Ismi = "ID " & (Adr_Değeri)
                        ElseIf Adr_Değeri < 2048 Then
                            Adres_Ismi = "QD " & (Adr_Değeri - 1024)
                        Else
                            Adres_Ismi = "FD " & (Adr_Değeri - 2048)

                        End If

                End Select


            End If

            Return Adres_Ismi
        End If
    End Function

End Class
