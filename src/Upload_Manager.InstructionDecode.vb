Partial Public Class Upload_Manager
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Decodes the instruction whose opcode byte is at Byt_Adr in block Bl_Adr and returns it as
    ''' one line of text. With no As clause the return type is Object, and every path returns a
    ''' String. Ins_Cnt chooses which entry of Instruction_olumlu_adr_tmp and
    ''' Instruction_olumluz_adr_tmp gets this instruction's stored addresses. Operand offsets follow
    ''' the widths that the offset spacing below shows: one byte for a direct Up_Blok_Epr_Data read,
    ''' three for Adr_Yap_Analog and epr_adr_bul, four for Adr_Yap_Bit and five for
    ''' Adr_Yap_Analog_Sayılı. Adding a field means moving every later offset in that case,
    ''' including the final address.
    ''' </summary>
    Public Function Instruction_Tag_bul(ByVal Bl_Adr As Integer, ByVal Byt_Adr As Integer, ByVal Ins_Cnt As Integer)
        ' The opcode is the byte at Byt_Adr itself, and every operand offset in the cases below is
        ' counted from this same byte, so Byt_Adr + 1 is always the first byte after the opcode.
        ' Holding it in an Integer lets the Select Case compare it directly with the literal case
        ' values, including 253 to 255.
        Dim Instruction As Integer = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr)
        ' deger has two jobs. Inside many cases it holds the raw text of a five-byte field while
        ' that text is tested and converted. After the Select Case it is overwritten with the
        ' finished line that is returned. A value a case leaves in deger therefore never reaches
        ' the output directly; only the named field variables do.
        Dim deger As String
        ' The operand fields start empty, so every field an opcode does not set contributes
        ' nothing between its semicolons.
        Dim islem_turu As String = ""
        ' a_adr becomes the second field, right after the opcode name. Depending on the opcode it
        ' holds a bit operand, an analog operand, the decimal text of a single byte, or a
        ' five-byte field that may have been reinterpreted as signed or as a float.
        Dim a_adr As String = ""
        ' s_adr becomes the third field. Call FB puts its first parameter slot here, and the
        ' compare opcodes put their five-byte comparison value here, reinterpreted or not
        ' according to the UI, SI or F suffix.
        Dim s_adr As String = ""
        ' z_adr becomes the fourth field. Call FB puts its second parameter slot here, and the
        ' three-operand arithmetic and logic opcodes put their analog result operand here.
        Dim z_adr As String = ""
        ' a_s_adr becomes the fifth field. In SCALE it is filled last, from the analog operand at
        ' +24, even though it sits before that opcode's float fields in the output.
        Dim a_s_adr As String = ""
        ' a_biti_adr becomes the sixth field. CTUD stores its analog operand at +15 here, while
        ' CTU and CTD, which have no second bit operand, leave it empty.
        Dim a_biti_adr As String = ""
        ' deger_adr becomes the seventh field. It is a separate variable from deger, so its value
        ' is not disturbed when deger is reused as scratch space inside a case.
        Dim deger_adr As String = ""
        ' z_adr_tutulan becomes the eighth field. For Call FB it holds parameter slot 5, read from
        ' the slot that starts at +28.
        Dim z_adr_tutulan As String = ""
        ' h_adr_olumlu becomes the ninth field. For Call FB it holds parameter slot 6, read from
        ' the slot that starts at +33.
        Dim h_adr_olumlu As String = ""
        ' m_s_adr becomes the tenth field and is the last one Call FB can fill, with parameter
        ' slot 7 starting at +38.
        Dim m_s_adr As String = ""
        ' m_z_adr becomes the eleventh field. The cases that write it are PID, TSERVER, TCLIENT,
        ' TSEND, USERVER, UCLIENT, MASTER, SLAVE, PID_STEP and MC_INIT; for every other opcode it
        ' stays empty.
        Dim m_z_adr As String = ""
        ' kendi_adr becomes the twelfth field. The cases that write it are PID, TSERVER, TCLIENT,
        ' USERVER, UCLIENT, MASTER, SLAVE, PID_STEP and MC_INIT.
        Dim kendi_adr As String = ""
        ' veri_adr becomes the thirteenth field. The cases that write it are TSERVER, TCLIENT,
        ' USERVER, UCLIENT, MASTER, PID_STEP and MC_INIT.
        Dim veri_adr As String = ""
        ' Ton_zaman becomes the fourteenth field. The cases that write it are TSERVER, TCLIENT,
        ' USERVER, UCLIENT, PID_STEP and MC_INIT; the timer opcodes TON, TOF and TP do not touch
        ' it.
        Dim Ton_zaman As String = ""
        ' sayac_reset becomes the fifteenth field. It is written by TSERVER and PID_STEP as a bit
        ' operand, by TCLIENT as a five-byte field, and by MC_INIT as a bit operand at +55.
        Dim sayac_reset As String = ""
        ' Sayac_art becomes the sixteenth field. It is written by TCLIENT as an analog operand at
        ' +58, by PID_STEP as a bit operand at +59 and by MC_INIT as an analog operand at +59.
        Dim Sayac_art As String = ""
        ' Sayac_eksil becomes the seventeenth field. The counter opcodes CTU, CTD and CTUD do not
        ' write it; it is filled by PID_STEP at +63 and MC_INIT at +62.
        Dim Sayac_eksil As String = ""
        ' Sayac_preset_deger becomes the eighteenth field, filled by PID_STEP with a bit operand
        ' at +67 and by MC_INIT with a bit operand at +65.
        Dim Sayac_preset_deger As String = ""
        ' Sayac_deger becomes the nineteenth field, filled by PID_STEP with an analog operand at
        ' +71 and by MC_INIT with a bit operand at +69.
        Dim Sayac_deger As String = ""
        ' jump_ret_adr becomes the twentieth field, filled by PID_STEP from +74 and MC_INIT from
        ' +73. JUMP and RET NT do not write it; their address goes only into
        ' Instruction_olumlu_adr_tmp.
        Dim jump_ret_adr As String = ""
        Dim aim_bit As String = ""

        ' BitConverter.GetBytes returns a new four-byte array, so each conversion below replaces
        ' this array rather than filling it, and the value it starts with is never read.
        Dim number_value_byte As Byte() = New Byte(3) {}

        ' Select Case needs an exact value match. An opcode not listed here runs no branch, stores
        ' no address under Ins_Cnt, and produces 21 empty fields, which is a string of 21
        ' semicolons.
        Select Case Instruction
            ' END returns before the concatenation, so its text has no separators, unlike every
            ' other opcode. Nothing is written to either address array, so the entries at Ins_Cnt
            ' keep whatever they held before.
            Case 0
                Return ("END")
            ' NO example: if the bytes at +5 to +7 are 00 00 2A, epr_adr_bul gives 42, and 42 is
            ' stored in Instruction_olumlu_adr_tmp(Ins_Cnt). Ins_Cnt must be a valid index into
            ' both address arrays, or the assignment throws.
            Case 1
                islem_turu = "NO"
                ' The bit operand is four bytes wide, +1 to +4, so nothing else of this
                ' instruction can start before +5.
                a_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 1)
                ' NO layout: opcode at +0, four-byte bit operand at +1 to +4, first address at +5
                ' to +7 and second address at +8 to +10, 11 bytes in all. NC, P_TRIG and N_TRIG
                ' use the same layout.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 5))
                ' Only opcodes that carry two addresses write Instruction_olumluz_adr_tmp. For
                ' every other opcode that entry is left untouched, so its old value must not be
                ' read as belonging to this instruction.
                Instruction_olumluz_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 8))
            ' NC decodes exactly the bytes NO decodes, so two instructions whose bytes differ only
            ' in the opcode produce texts that differ only in the first field.
            Case 2
                islem_turu = "NC"
                a_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 1)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 5))
                Instruction_olumluz_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 8))
            ' Q, S and R differ only by name here. Each decodes one four-byte bit operand and one
            ' address at +5, so their texts differ only in the first field.
            Case 3
                islem_turu = "Q"
                a_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 1)
                ' CInt cannot overflow here, since epr_adr_bul builds its value from three bytes
                ' and so returns at most 16777215.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 5))
            ' Q, S and R carry one bit operand and one address, so the instruction ends at +7 with
            ' no second address.
            Case 4
                islem_turu = "S"
                a_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 1)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 5))
            Case 5
                islem_turu = "R"
                a_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 1)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 5))
            ' The second address at +8 uses the same three-byte decoding as the first. For
            ' example, bytes 00 01 00 give 256, and bytes 01 00 00 give 65536.
            Case 6
                islem_turu = "P_TRIG"
                a_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 1)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 5))
                Instruction_olumluz_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 8))
            Case 7
                islem_turu = "N_TRIG"
                a_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 1)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 5))
                Instruction_olumluz_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 8))
            Case 8
                islem_turu = "==UI"
                ' The UI compares keep the five-byte field text exactly as returned, while the SI
                ' compares in 14 to 19 reinterpret it. The same stored 4294967295 therefore shows
                ' as 4294967295 under ==UI and as -1 under ==SI. Layout: analog operand at +1,
                ' five-byte field at +4, then two addresses at +9 and +12, 15 bytes in all.
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                ' s_adr receives the returned text unchanged, so whatever comes back for the
                ' field, numeric or not, appears as is in the third field.
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 9))
                Instruction_olumluz_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            ' The six UI compares from 8 to 13 decode identically, so only the name in the first
            ' field tells them apart.
            Case 9
                islem_turu = "<>UI"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 9))
                Instruction_olumluz_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 10
                islem_turu = ">=UI"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 9))
                Instruction_olumluz_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 11
                islem_turu = "<=UI"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 9))
                Instruction_olumluz_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 12
                islem_turu = ">UI"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 9))
                Instruction_olumluz_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 13
                islem_turu = "<UI"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 9))
                Instruction_olumluz_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            ' The six SI compares from 14 to 19 use the UI compare offsets. They differ from
            ' opcodes 8 to 13 only in the signed reading of the field at +4.
            Case 14
                islem_turu = "==SI"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                ' The field text goes into deger first because it must pass IsNumeric before the
                ' signed value can replace it in s_adr.
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                ' The signed integer cases all use the same step. Numeric text is taken as an
                ' unsigned 32-bit pattern and reinterpreted as a signed Int32. Text that is not
                ' numeric is kept exactly as returned.
                If IsNumeric(deger) = True Then
                    ' CUInt throws OverflowException for text below 0 or above 4294967295, so "-1"
                    ' passes IsNumeric but fails here. Fractional text is rounded to the nearest
                    ' integer with ties to even, so "2.5" becomes 2 and "3.5" becomes 4.
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    ' GetBytes and ToInt32 run on the same machine with the same byte order, so
                    ' the 32-bit pattern carries over unchanged on any host. For example
                    ' 4294967295 becomes -1, 2147483648 becomes -2147483648, and anything up to
                    ' 2147483647 stays the same.
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    ' Assigning the Integer to a String field turns it into its decimal text.
                    s_adr = BitConverter.ToInt32(number_value_byte, 0)
                Else
                    ' With non-numeric text the third field holds whatever text came back for the
                    ' operand, so a reader of this field can see either a signed number or that
                    ' raw text.
                    s_adr = deger
                End If
                ' Both addresses are read after the operands, so the signed conversion above has
                ' no effect on where they are found.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 9))
                Instruction_olumluz_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 15
                islem_turu = "<>SI"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                If IsNumeric(deger) = True Then
                    ' For example, field text 4294967196 converts to the UInt32 4294967196, whose
                    ' bit pattern reads back as -100 on the next two lines.
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    s_adr = BitConverter.ToInt32(number_value_byte, 0)
                Else
                    s_adr = deger
                End If
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 9))
                Instruction_olumluz_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            ' >=SI repeats the ==SI steps with a different name; its offsets and its signed
            ' reading of +4 are the same.
            Case 16
                islem_turu = ">=SI"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    s_adr = BitConverter.ToInt32(number_value_byte, 0)
                Else
                    s_adr = deger
                End If
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 9))
                Instruction_olumluz_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 17
                islem_turu = "<=SI"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    s_adr = BitConverter.ToInt32(number_value_byte, 0)
                Else
                    s_adr = deger
                End If
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 9))
                Instruction_olumluz_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 18
                islem_turu = ">SI"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    s_adr = BitConverter.ToInt32(number_value_byte, 0)
                Else
                    s_adr = deger
                End If
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 9))
                Instruction_olumluz_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 19
                islem_turu = "<SI"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    s_adr = BitConverter.ToInt32(number_value_byte, 0)
                Else
                    s_adr = deger
                End If
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 9))
                Instruction_olumluz_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            ' The six float compares 20 to 25 share the compare offsets and read the field at +4
            ' as a Single instead of an Int32.
            Case 20
                islem_turu = "==F"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                ' The float cases reinterpret the same 32-bit pattern as a Single instead of an
                ' Int32. For example 1065353216 gives 1.0 and 3212836864 gives -1.0. The Single
                ' then goes through CheckDecimalPlace before it becomes the field text.
                If IsNumeric(deger) = True Then
                    ' For example, field text 1120403456 decodes as the Single 100. Its text has
                    ' no separator, so CheckDecimalPlace appends the separator and 0, giving 100
                    ' plus the separator plus 0.
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    ' CheckDecimalPlace hands back either that extended text or the Single itself,
                    ' and both become text when stored in s_adr. For example 1069547520 decodes as
                    ' 1.5, which already shows a separator, so it stays 1.5.
                    s_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    s_adr = deger
                End If
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 9))
                Instruction_olumluz_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            ' Negative floats go through the same step. For example 3240099840 decodes as -10,
            ' which has no separator, so it becomes -10 plus the separator plus 0.
            Case 21
                islem_turu = "<>F"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    s_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    s_adr = deger
                End If
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 9))
                Instruction_olumluz_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            ' >=F repeats the ==F steps with a different name.
            Case 22
                islem_turu = ">=F"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    s_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    s_adr = deger
                End If
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 9))
                Instruction_olumluz_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 23
                islem_turu = "<=F"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    s_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    s_adr = deger
                End If
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 9))
                Instruction_olumluz_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 24
                islem_turu = ">F"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    s_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    s_adr = deger
                End If
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 9))
                Instruction_olumluz_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 25
                islem_turu = "<F"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    s_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    s_adr = deger
                End If
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 9))
                Instruction_olumluz_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            ' The conversion opcodes take two analog operands at +1 and +4 and one address at +7,
            ' 10 bytes in all. The same layout serves INV, NEG, ABS, SQRT, the trigonometric and
            ' log opcodes, UI_F, F_UI, BCD_UI and UI_BCD.
            Case 26
                ' SI_F and F_SI decode both operands as three-byte analog operands, and no signed
                ' or float reading of their text happens in this method.
                islem_turu = "SI_F"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 7))
            Case 27
                ' F_SI decodes exactly as SI_F does.
                islem_turu = "F_SI"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 7))
            Case 28
                ' NOT fills no operand field, so its text is NOT followed by 21 semicolons.
                islem_turu = "NOT"
                ' NOT has no operand, so its two addresses start right after the opcode, at +1 and
                ' +4.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 1))
                ' The second address ends at +6, so NOT is seven bytes long. For example, bytes 00
                ' 00 10 at +1 and 00 00 20 at +4 store 16 and 32.
                Instruction_olumluz_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 4))
            ' PWM is the only opcode here that reads a float at +2 and then keeps the next
            ' five-byte field at +7 as returned.
            Case 29
                islem_turu = "PWM"
                ' The direct byte read is one byte wide, so the next field starts at +2. The byte
                ' becomes text through implicit conversion.
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 2)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    ' A zero field decodes as the Single 0, whose text has no separator, so it
                    ' becomes 0 plus the separator plus 0.
                    s_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    s_adr = deger
                End If
                ' This five-byte field is kept as returned, while the field at +2 is read as a
                ' float.
                z_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 7)
                ' The bit operand at +12 to +15 sits directly after the raw five-byte field, which
                ' ends at +11.
                a_s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 12)
                ' PWM layout: byte at +1, float at +2, raw field at +7, bit operand at +12 and
                ' address at +16, 19 bytes in all.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 16))
            ' ADD_UI layout: analog operand at +1 to +3, five-byte field at +4 to +8, analog
            ' result at +9 to +11 and address at +12 to +14, 15 bytes in all. MUL_UI, the AND, OR,
            ' XOR, shift and rotate opcodes and MOV_BLK use the same offsets.
            Case 30
                islem_turu = "ADD_UI"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                ' The five-byte field is kept as returned, so a value such as 4294967295 shows
                ' unchanged under ADD_UI.
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 31
                islem_turu = "SUB_UI"
                ' SUB_UI and DIV_UI start with a five-byte field where ADD_UI and MUL_UI start
                ' with a three-byte analog operand. Every later field therefore shifts by two:
                ' operands at +6 and +11 and the address at +14, instead of +4, +9 and +12. MOD_UI
                ' has the same layout.
                a_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 1)
                ' Both operands of the UI subtraction are kept as returned, with no signed
                ' reinterpretation.
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 6)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 11)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 14))
            ' MUL_UI decodes exactly as ADD_UI does.
            Case 32
                islem_turu = "MUL_UI"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            ' DIV_UI decodes exactly as SUB_UI does, with both five-byte fields kept as returned.
            Case 33
                islem_turu = "DIV_UI"
                a_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 6)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 11)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 14))
            Case 34
                islem_turu = "INC_UI"
                ' INC_UI and DEC_UI put the five-byte field first, at +1, the analog result at +6
                ' and the address at +9, 12 bytes in all.
                a_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 6)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 9))
            ' DEC_UI decodes exactly as INC_UI does.
            Case 35
                islem_turu = "DEC_UI"
                a_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 6)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 9))
            ' ADD_SI keeps the ADD_UI offsets. Only the field at +4 is reinterpreted as signed;
            ' the analog operands at +1 and +9 pass through unchanged.
            Case 36
                islem_turu = "ADD_SI"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    s_adr = BitConverter.ToInt32(number_value_byte, 0)
                Else
                    s_adr = deger
                End If
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                ' The address at +12 follows the analog result at +9 to +11, so ADD_SI is 15 bytes
                ' long, the same as ADD_UI.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 37
                islem_turu = "SUB_SI"
                ' deger is reused for the second operand, so the first conversion has to finish
                ' and be stored in a_adr before the read at +6 overwrites deger.
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 1)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    ' For example, first-field text 4294967040 becomes -256 here, while SUB_UI
                    ' would keep the same bytes as 4294967040.
                    a_adr = BitConverter.ToInt32(number_value_byte, 0)
                Else
                    a_adr = deger
                End If
                ' This second five-byte field starts right after the first one ends, at +1 + 5.
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 6)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    s_adr = BitConverter.ToInt32(number_value_byte, 0)
                Else
                    s_adr = deger
                End If
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 11)
                ' The address occupies +14 to +16, so SUB_SI is 17 bytes long.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 14))
            Case 38
                islem_turu = "MUL_SI"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    s_adr = BitConverter.ToInt32(number_value_byte, 0)
                Else
                    s_adr = deger
                End If
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            ' DIV_SI decodes exactly as SUB_SI does, with both five-byte fields read as signed.
            Case 39
                islem_turu = "DIV_SI"
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 1)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    a_adr = BitConverter.ToInt32(number_value_byte, 0)
                Else
                    a_adr = deger
                End If
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 6)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    s_adr = BitConverter.ToInt32(number_value_byte, 0)
                Else
                    s_adr = deger
                End If
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 11)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 14))
            ' INC_SI and DEC_SI read the signed field at +1 to +5 first and the analog operand
            ' after it.
            Case 40
                islem_turu = "INC_SI"
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 1)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    a_adr = BitConverter.ToInt32(number_value_byte, 0)
                Else
                    a_adr = deger
                End If
                ' The analog operand occupies +6 to +8 and the address +9 to +11, so INC_SI is 12
                ' bytes long.
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 6)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 9))
            Case 41
                islem_turu = "DEC_SI"
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 1)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    a_adr = BitConverter.ToInt32(number_value_byte, 0)
                Else
                    a_adr = deger
                End If
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 6)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 9))
            ' ADD_F keeps the ADD_UI offsets; only the field at +4 is read as a Single.
            Case 42
                islem_turu = "ADD_F"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    s_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    s_adr = deger
                End If
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            ' SUB_F reads both five-byte fields as floats, at +1 and +6, so both the second and
            ' third fields can carry the appended separator and 0.
            Case 43
                islem_turu = "SUB_F"
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 1)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    a_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    a_adr = deger
                End If
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 6)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    s_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    s_adr = deger
                End If
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 11)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 14))
            ' MUL_F decodes exactly as ADD_F does.
            Case 44
                islem_turu = "MUL_F"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    s_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    s_adr = deger
                End If
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            ' DIV_F decodes exactly as SUB_F does.
            Case 45
                islem_turu = "DIV_F"
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 1)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    a_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    a_adr = deger
                End If
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 6)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    s_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    s_adr = deger
                End If
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 11)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 14))
            ' MOV_B, MOV_W and MOV_D all read the first field as a signed 32-bit value, whatever
            ' width the name suggests. Field text 4294967295 shows as -1 under each of them.
            Case 46
                islem_turu = "MOV_B"
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 1)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    a_adr = BitConverter.ToInt32(number_value_byte, 0)
                Else
                    a_adr = deger
                End If
                ' The analog operand starts at +6, right after the five-byte field at +1 to +5,
                ' and the address follows at +9.
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 6)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 9))
            Case 47
                islem_turu = "MOV_W"
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 1)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    a_adr = BitConverter.ToInt32(number_value_byte, 0)
                Else
                    a_adr = deger
                End If
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 6)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 9))
            ' MOV_D decodes exactly as MOV_B and MOV_W do.
            Case 48
                islem_turu = "MOV_D"
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 1)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    a_adr = BitConverter.ToInt32(number_value_byte, 0)
                Else
                    a_adr = deger
                End If
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 6)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 9))
            Case 49
                islem_turu = "CTU"
                ' Counter layout: byte at +1, five-byte field at +2 kept as returned, bit operand
                ' at +7, analog operand at +11 and address at +14. CTD uses the same layout.
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                ' The five-byte field starts at +2 because the value before it is a single byte.
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 2)
                ' The bit operand occupies +7 to +10.
                z_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 7)
                ' The analog operand occupies +11 to +13, so with the address at +14 to +16 CTU is
                ' 17 bytes long.
                a_s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 11)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 14))
            ' CTD decodes exactly as CTU does.
            Case 50
                islem_turu = "CTD"
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 2)
                z_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 7)
                a_s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 11)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 14))
            Case 51
                islem_turu = "CTUD"
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 2)
                z_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 7)
                ' CTUD adds a second four-byte bit operand at +11, which pushes the analog operand
                ' to +15 and the address to +18.
                a_s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 11)
                a_biti_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 15)
                ' The address occupies +18 to +20, so CTUD is 21 bytes long, four more than CTU
                ' because of the extra bit operand.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 18))
            Case 52
                islem_turu = "TON"
                ' The timer layout is shared with TOF and TP: byte at +1, five-byte field at +2,
                ' analog operand at +7 and address at +10, 13 bytes in all.
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                ' The timer's five-byte field is kept as returned, with no signed or float
                ' reading.
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 2)
                ' The analog operand occupies +7 to +9.
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 7)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 10))
            ' TOF decodes exactly as TON does.
            Case 53
                islem_turu = "TOF"
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 2)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 7)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 10))
            Case 54
                islem_turu = "Call PB"
                ' Call PB carries only a byte operand, so its single address starts at +2.
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                ' Call PB is five bytes long: opcode, one byte at +1 and the address at +2 to +4.
                ' For example, bytes 00 02 00 there store 512.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 2))
            Case 55
                islem_turu = "Call FB"
                ' The byte at +1 is stored as its decimal text, and the count byte read next sits
                ' at +2.
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                ' "/" gives a Double, and assigning it to an Integer rounds to the nearest whole
                ' number. A byte value never divides by five to an exact half, so no tie occurs.
                ' Bytes 0 to 2 give 0 parameters, 3 to 7 give 1 and 8 to 12 give 2. For example 12
                ' / 5 = 2.4 rounds to 2 and 13 / 5 = 2.6 rounds to 3.
                Dim fb_point_number As Integer = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 2) / 5
                ' Parameter slot k, counting from 0, starts at +3 + 5k, so the slots start at +3,
                ' +8, +13 and so on up to +38. A nonzero first byte sends the whole slot, from its
                ' start, to GetFbPrmNumeric. A zero first byte sends the four bytes after it to
                ' Adr_Yap_FB.
                If fb_point_number > 0 Then
                    ' For slot 0 the tested byte at +3 is also the header that GetFbPrmNumeric
                    ' reads. Its low nibble selects the layout and its high nibble the signedness,
                    ' and a header of 0 routes the slot to Adr_Yap_FB instead.
                    If AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 3) > 0 Then
                        ' For example, a header of &H23 selects layout 3 with type 2, so the bytes
                        ' 00 00 01 2C at +4 to +7 show as the unsigned value 300.
                        s_adr = GetFbPrmNumeric(Bl_Adr, Byt_Adr + 3)
                    Else
                        ' With a zero header the four bytes after it, +4 to +7, go to Adr_Yap_FB,
                        ' so both kinds of slot occupy the same five bytes and later slots stay at
                        ' fixed offsets.
                        s_adr = Adr_Yap_FB(Bl_Adr, Byt_Adr + 4)
                    End If
                Else
                    ' Slots beyond the count stay empty, so a call with fewer parameters still
                    ' yields all 21 fields in the same positions.
                    s_adr = ""
                End If
                If fb_point_number > 1 Then
                    If AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 8) > 0 Then
                        ' Slot 1 starts at +8. A header whose low nibble is 1 shows False when the
                        ' byte at +12 is 0 and True otherwise.
                        z_adr = GetFbPrmNumeric(Bl_Adr, Byt_Adr + 8)
                    Else
                        ' A zero header at +8 sends +9 to +12 to Adr_Yap_FB.
                        z_adr = Adr_Yap_FB(Bl_Adr, Byt_Adr + 9)
                    End If
                Else
                    z_adr = ""
                End If
                If fb_point_number > 2 Then
                    If AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 13) > 0 Then
                        ' Slot 2 starts at +13. For example, header &H32 selects layout 2 with
                        ' type 3, so a byte of 255 at +17 shows as -1.
                        a_s_adr = GetFbPrmNumeric(Bl_Adr, Byt_Adr + 13)
                    Else
                        ' A zero header at +13 sends +14 to +17 to Adr_Yap_FB.
                        a_s_adr = Adr_Yap_FB(Bl_Adr, Byt_Adr + 14)
                    End If
                Else
                    a_s_adr = ""
                End If
                If fb_point_number > 3 Then
                    If AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 18) > 0 Then
                        ' Slot 3 starts at +18. A header of &H34 reads +19 to +22 as a signed
                        ' 32-bit value, so FF FF FF FE shows as -2.
                        a_biti_adr = GetFbPrmNumeric(Bl_Adr, Byt_Adr + 18)
                    Else
                        ' A zero header at +18 sends +19 to +22 to Adr_Yap_FB.
                        a_biti_adr = Adr_Yap_FB(Bl_Adr, Byt_Adr + 19)
                    End If
                Else
                    a_biti_adr = ""
                End If
                If fb_point_number > 4 Then
                    If AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 23) > 0 Then
                        ' Slot 4 starts at +23. A header with layout 4 and a type other than 2 or
                        ' 3 reads +24 to +27 as a Single, so 41 20 00 00 shows as 10 plus the
                        ' separator plus 0.
                        deger_adr = GetFbPrmNumeric(Bl_Adr, Byt_Adr + 23)
                    Else
                        ' A zero header at +23 sends +24 to +27 to Adr_Yap_FB.
                        deger_adr = Adr_Yap_FB(Bl_Adr, Byt_Adr + 24)
                    End If
                Else
                    deger_adr = ""
                End If
                If fb_point_number > 5 Then
                    If AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 28) > 0 Then
                        ' Slot 5 starts at +28. A nonzero header whose low nibble is 0 or above 4,
                        ' such as &H20, still goes to GetFbPrmNumeric, which returns 0, so the
                        ' field shows 0.
                        z_adr_tutulan = GetFbPrmNumeric(Bl_Adr, Byt_Adr + 28)
                    Else
                        ' A zero header at +28 sends +29 to +32 to Adr_Yap_FB.
                        z_adr_tutulan = Adr_Yap_FB(Bl_Adr, Byt_Adr + 29)
                    End If
                Else
                    z_adr_tutulan = ""
                End If
                If fb_point_number > 6 Then
                    If AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 33) > 0 Then
                        ' Slot 6 starts at +33 and ends at +37.
                        h_adr_olumlu = GetFbPrmNumeric(Bl_Adr, Byt_Adr + 33)
                    Else
                        ' A zero header at +33 sends +34 to +37 to Adr_Yap_FB.
                        h_adr_olumlu = Adr_Yap_FB(Bl_Adr, Byt_Adr + 34)
                    End If
                Else
                    h_adr_olumlu = ""
                End If
                ' Only the first eight slots reach the text. A count above eight is still fully
                ' skipped by the address offset below, so the next-address read stays aligned.
                If fb_point_number > 7 Then
                    If AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 38) > 0 Then
                        ' Slot 7 is the last one decoded, at +38 to +42.
                        m_s_adr = GetFbPrmNumeric(Bl_Adr, Byt_Adr + 38)
                    Else
                        ' A zero header at +38 sends +39 to +42 to Adr_Yap_FB.
                        m_s_adr = Adr_Yap_FB(Bl_Adr, Byt_Adr + 39)
                    End If
                Else
                    ' When fewer than eight slots exist, m_s_adr is set to empty explicitly, which
                    ' gives the same result as its empty initial value.
                    m_s_adr = ""
                End If
                ' The next address follows the last slot whatever the count. A count of 3 reads it
                ' at +18, a count of 0 at +3, and a count byte of 255, which rounds to 51, at
                ' +258.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 3 + (fb_point_number * 5)))
            ' The INV opcodes use the two-operand conversion layout and carry no five-byte field,
            ' so nothing in them is reinterpreted.
            Case 56
                islem_turu = "INV_B"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 7))
            Case 57
                islem_turu = "INV_W"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 7))
            Case 58
                islem_turu = "INV_D"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 7))
            Case 59
                ' AND_B keeps its five-byte mask field at +4 as returned, so a mask such as
                ' 4294967295 shows in full.
                islem_turu = "AND_B"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 60
                islem_turu = "AND_W"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 61
                islem_turu = "AND_D"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 62
                islem_turu = "OR_B"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 63
                islem_turu = "OR_W"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 64
                islem_turu = "OR_D"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 65
                islem_turu = "XOR_B"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 66
                islem_turu = "XOR_W"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 67
                islem_turu = "XOR_D"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 68
                ' The shift opcodes keep the five-byte field at +4 as returned and use the ADD_UI
                ' offsets.
                islem_turu = "SHR_B"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 69
                islem_turu = "SHR_W"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 70
                islem_turu = "SHR_D"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 71
                islem_turu = "SHL_B"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 72
                islem_turu = "SHL_W"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 73
                islem_turu = "SHL_D"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 74
                ' The rotate opcodes decode exactly as the shift opcodes do; only the name
                ' differs.
                islem_turu = "ROR_B"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 75
                islem_turu = "ROR_W"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 76
                islem_turu = "ROR_D"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 77
                islem_turu = "ROL_B"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 78
                islem_turu = "ROL_W"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 79
                islem_turu = "ROL_D"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 80
                ' The NEG and ABS opcodes decode two three-byte analog operands and one address at
                ' +7, seven bytes after the opcode.
                islem_turu = "NEG_IB"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 7))
            Case 81
                islem_turu = "NEG_IW"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 7))
            Case 82
                islem_turu = "NEG_ID"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 7))
            Case 83
                ' NEG_F and ABS_F have no five-byte field, so, unlike the F arithmetic opcodes,
                ' nothing in them passes through CheckDecimalPlace.
                islem_turu = "NEG_F"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 7))
            Case 84
                islem_turu = "ABS_IB"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 7))
            Case 85
                islem_turu = "ABS_IW"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 7))
            Case 86
                islem_turu = "ABS_ID"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 7))
            Case 87
                islem_turu = "ABS_F"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 7))
            Case 88
                ' SQRT and the trigonometric, logarithm and exponent opcodes up to LOG_10 decode
                ' exactly like NEG_IB.
                islem_turu = "SQRT"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 7))
            Case 89
                islem_turu = "SIN"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 7))
            Case 90
                islem_turu = "ASIN"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 7))
            Case 91
                islem_turu = "TAN"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 7))
            Case 92
                islem_turu = "ATAN"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 7))
            Case 93
                islem_turu = "COS"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 7))
            Case 94
                islem_turu = "ACOS"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 7))
            Case 95
                islem_turu = "LN"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 7))
            Case 96
                islem_turu = "EXP"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 7))
            Case 97
                islem_turu = "LOG_10"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 7))
            Case 98
                ' EXPT reads both operands as floats, and they are five bytes apart at +1 and +6.
                ' The analog result is at +11 and the address at +14.
                islem_turu = "EXPT"
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 1)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    ' For example, field text 1073741824 decodes as 2, which becomes 2 plus the
                    ' separator plus 0 in the second field.
                    a_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    a_adr = deger
                End If
                ' The second float field starts at +6, so a_adr must be finished before deger is
                ' overwritten here.
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 6)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    s_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    s_adr = deger
                End If
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 11)
                ' The address occupies +14 to +16, so EXPT is 17 bytes long.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 14))
            ' MOD_UI decodes exactly as DIV_UI does.
            Case 99
                islem_turu = "MOD_UI"
                a_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 6)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 11)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 14))
            ' MOD_SI decodes exactly as DIV_SI does.
            Case 100
                islem_turu = "MOD_SI"
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 1)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    a_adr = BitConverter.ToInt32(number_value_byte, 0)
                Else
                    a_adr = deger
                End If
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 6)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    s_adr = BitConverter.ToInt32(number_value_byte, 0)
                Else
                    s_adr = deger
                End If
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 11)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 14))
            Case 101
                ' SCALE reads the fields in a fixed order: analog at +1, two signed fields at +4
                ' and +9, two float fields at +14 and +19, analog at +24 and the address at +27,
                ' 30 bytes in all. Its float results go into a_biti_adr and deger_adr, so a_s_adr,
                ' which comes earlier in the output, holds the last operand read.
                islem_turu = "SCALE"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    ' For example, text 4294967286 at +4 becomes -10 in the third field.
                    s_adr = BitConverter.ToInt32(number_value_byte, 0)
                Else
                    s_adr = deger
                End If
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 9)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    ' The second signed field at +9 fills z_adr, the fourth field.
                    z_adr = BitConverter.ToInt32(number_value_byte, 0)
                Else
                    z_adr = deger
                End If
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 14)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    ' The first float field at +14 fills a_biti_adr, the sixth field, so the fifth
                    ' field is skipped until +24 is read.
                    a_biti_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    a_biti_adr = deger
                End If
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 19)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    ' The second float at +19 fills deger_adr, the seventh field.
                    deger_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    deger_adr = deger
                End If
                ' The analog operand at +24 to +26 lands in a_s_adr, the fifth field, placing it
                ' between the two signed fields and the two float fields in the text.
                a_s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 24)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 27))
            Case 102
                islem_turu = "PID"
                ' PID mixes float fields with fields kept as returned. Each field keeps its own
                ' branch, so moving a field between the two kinds changes only that operand's
                ' text.
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                ' The float at +2 follows the byte at +1. For example, 1056964608 there decodes as
                ' 0.5, which already has a separator and is kept.
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 2)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    s_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    s_adr = deger
                End If
                ' The analog operand at +7 to +9 sits between the first two float fields.
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 7)
                ' The float fields at +10, +15 and +20 are contiguous, five bytes each.
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 10)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    a_s_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    a_s_adr = deger
                End If
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 15)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    a_biti_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    a_biti_adr = deger
                End If
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 20)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    z_adr_tutulan = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    z_adr_tutulan = deger
                End If
                ' This field at +25 is kept as returned, with no float reinterpretation, unlike
                ' the float fields on either side of it.
                h_adr_olumlu = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 25)
                ' The analog operand at +30 to +32 follows the raw field at +25 to +29.
                deger_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 30)
                ' The four-byte bit operand at +33 moves the next five-byte field to +37.
                m_s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 33)
                ' The float at +37 follows the bit operand at +33 to +36.
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 37)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    m_z_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    m_z_adr = deger
                End If
                ' The last float occupies +42 to +46, just before the address.
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 42)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    kendi_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    kendi_adr = deger
                End If
                ' The PID instruction ends with its address at +47 to +49, 50 bytes in all.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 47))
            Case 103
                islem_turu = "RCV"
                ' RCV layout: byte at +1, analog at +2, five-byte field at +5, analog at +10,
                ' three bit operands at +13, +17 and +21, and the address at +25.
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                ' RCV's analog operand follows the single byte at +1.
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 2)
                z_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 5)
                a_s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 10)
                a_biti_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 13)
                deger_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 17)
                z_adr_tutulan = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 21)
                ' The address occupies +25 to +27, so RCV is 28 bytes long.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 25))
            Case 104
                ' SEND layout: byte at +1, analog at +2, five-byte field at +5, three bit operands
                ' at +10, +14 and +18, and the address at +22, 25 bytes in all.
                islem_turu = "SEND"
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 2)
                z_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 5)
                a_s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 10)
                a_biti_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 14)
                deger_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 18)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 22))
            ' UI_F and F_UI decode both operands as analog operands, and no conversion of their
            ' text happens here.
            Case 105
                islem_turu = "UI_F"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 7))
            Case 106
                islem_turu = "F_UI"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 7))
            ' JUMP and RET NT carry only an address, read right after the opcode at +1.
            Case 253
                ' JUMP is four bytes long. For example, bytes 00 00 64 at +1 to +3 store 100 in
                ' Instruction_olumlu_adr_tmp(Ins_Cnt).
                islem_turu = "JUMP"
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 1))
            Case 254
                ' RET NT decodes exactly as JUMP does.
                islem_turu = "RET NT"
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 1))
            ' RET BL writes no address, so the entries at Ins_Cnt keep their earlier values, and
            ' the text holds only the name and empty fields.
            Case 255
                ' Nothing after the opcode byte is read, so RET BL's text is its name followed by
                ' 21 semicolons.
                islem_turu = "RET BL"
            ' Cases are matched by value, so 107 and later work the same after 253 to 255. Each
            ' value may appear only once.
            Case 107
                islem_turu = "SR"
                ' SR and RS read three bit operands four bytes apart and the address at +13.
                a_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 5)
                z_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 9)
                ' The address occupies +13 to +15, so SR is 16 bytes long.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 13))
            ' RS decodes exactly as SR does.
            Case 108
                islem_turu = "RS"
                a_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 5)
                z_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 13))
            Case 109
                islem_turu = "P"
                ' P and N carry two bit operands and two addresses, at +9 and +12, 15 bytes in
                ' all.
                a_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 5)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 9))
                Instruction_olumluz_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 110
                ' N decodes exactly as P does.
                islem_turu = "N"
                a_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 5)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 9))
                Instruction_olumluz_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 111
                ' SET_BF layout: bit operand at +1 to +4, five-byte field at +5 to +9 and address
                ' at +10 to +12, 13 bytes in all.
                islem_turu = "SET_BF"
                a_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 1)
                ' SET_BF and RST_BF keep the five-byte field as returned, with no signed
                ' reinterpretation.
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 5)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 10))
            ' RST_BF decodes exactly as SET_BF does.
            Case 112
                islem_turu = "RST_BF"
                a_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 5)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 10))
            Case 113
                islem_turu = "TP"
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 2)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 7)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 10))
            Case 114
                islem_turu = "LIM_UI"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                ' LIM_UI keeps both limit fields as returned, while LIM_SI reads them as signed
                ' and LIM_F reads them as floats. All three use the same offsets and end with the
                ' address at +17.
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                ' The second limit field occupies +9 to +13.
                z_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 9)
                a_s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 14)
                ' The address occupies +17 to +19, so LIM_UI is 20 bytes long.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 17))
            Case 115
                islem_turu = "LIM_SI"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    ' For example, lower-limit text 4294967196 shows as -100.
                    s_adr = BitConverter.ToInt32(number_value_byte, 0)
                Else
                    s_adr = deger
                End If
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 9)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    z_adr = BitConverter.ToInt32(number_value_byte, 0)
                Else
                    z_adr = deger
                End If
                a_s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 14)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 17))
            Case 116
                islem_turu = "LIM_F"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    ' For example, limit text 1092616192 decodes as 10, which becomes 10 plus the
                    ' separator plus 0.
                    s_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    s_adr = deger
                End If
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 9)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    z_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    z_adr = deger
                End If
                a_s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 14)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 17))
            ' BCD_UI and UI_BCD decode two analog operands and perform no digit conversion here.
            Case 117
                islem_turu = "BCD_UI"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 7))
            Case 118
                islem_turu = "UI_BCD"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 7))
            Case 119
                ' MOV_BLK uses the ADD_UI offsets and keeps its five-byte field as returned.
                islem_turu = "MOV_BLK"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 120
                islem_turu = "FILL_BLK"
                ' FILL_BLK reads its first field as signed, but keeps the second five-byte field
                ' at +6 as returned.
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 1)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    a_adr = BitConverter.ToInt32(number_value_byte, 0)
                Else
                    a_adr = deger
                End If
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 6)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 11)
                ' The address occupies +14 to +16, so FILL_BLK is 17 bytes long.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 14))
            Case 121
                islem_turu = "FIELD_R"
                ' FIELD_R starts with a five-byte field at +1, so its two analog operands come at
                ' +6 and +9 and the address at +12.
                a_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 6)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                ' The address occupies +12 to +14, so FIELD_R is 15 bytes long.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 122
                islem_turu = "FIELD_W"
                ' FIELD_W keeps its first five-byte field as returned.
                a_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 1)
                ' FIELD_W reads its second five-byte field as a float, while the first is kept as
                ' returned.
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 6)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    s_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    s_adr = deger
                End If
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 11)
                ' The address occupies +14 to +16, so FIELD_W is 17 bytes long.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 14))
            Case 123
                ' TSERVER fills fourteen fields, through sayac_reset, and ends with its address at
                ' +55, 58 bytes in all. USERVER has the same layout up to its thirteenth field and
                ' ends at +51.
                islem_turu = "TSERVER"
                ' TSERVER alternates analog and five-byte fields at first: analog at +1, field at
                ' +4, analog at +9, field at +12, then analogs at +17 and +20.
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                a_s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 12)
                a_biti_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 17)
                deger_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 20)
                ' From +23 the fields become bit operands at +23 and +27, then an analog operand
                ' at +31 and a five-byte field at +34, followed by four more bit operands from +39
                ' to +54.
                z_adr_tutulan = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 23)
                h_adr_olumlu = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 27)
                m_s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 31)
                m_z_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 34)
                kendi_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 39)
                veri_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 43)
                Ton_zaman = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 47)
                sayac_reset = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 51)
                ' The address occupies +55 to +57.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 55))
            Case 124
                islem_turu = "TCLIENT"
                ' TCLIENT fills sixteen fields, through Sayac_art, and its address is at +61.
                ' UCLIENT has the same layout through +41 and then differs.
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                ' TCLIENT starts with two five-byte fields at +4 and +9, so its layout differs
                ' from TSERVER's from the third field on.
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 9)
                a_s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 14)
                a_biti_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 17)
                deger_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 22)
                z_adr_tutulan = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 25)
                h_adr_olumlu = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 30)
                m_s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 33)
                m_z_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 37)
                kendi_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 41)
                veri_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 45)
                Ton_zaman = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 49)
                ' In TCLIENT the fifteenth field is a five-byte field at +53, while TSERVER puts a
                ' bit operand there.
                sayac_reset = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 53)
                Sayac_art = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 58)
                ' The address occupies +61 to +63, so TCLIENT is 64 bytes long.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 61))
            Case 125
                islem_turu = "TSEND"
                ' TSEND moves from analog and five-byte fields to three bit operands at +22, +26
                ' and +30, so its last five-byte field lands at +34 and the address at +42.
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 9)
                a_s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 14)
                a_biti_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 17)
                ' The three bit operands occupy +22 to +33.
                deger_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 22)
                z_adr_tutulan = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 26)
                h_adr_olumlu = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 30)
                m_s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 34)
                m_z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 39)
                ' The address occupies +42 to +44, so TSEND is 45 bytes long.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 42))
            Case 126
                islem_turu = "TRCV"
                ' TRCV and URCV share this layout: two analog operands at +1 and +4, and the
                ' address at +35.
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                ' The five-byte field at +7 follows the two analog operands.
                z_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 7)
                a_s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 12)
                a_biti_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 15)
                deger_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 20)
                z_adr_tutulan = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 23)
                h_adr_olumlu = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 27)
                m_s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 31)
                ' The address occupies +35 to +37, so TRCV is 38 bytes long.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 35))
            Case 127
                ' USERVER reads the TSERVER offsets through +50 and fills one field fewer; with
                ' its address at +51 it is 54 bytes long.
                islem_turu = "USERVER"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                a_s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 12)
                a_biti_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 17)
                deger_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 20)
                z_adr_tutulan = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 23)
                h_adr_olumlu = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 27)
                m_s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 31)
                m_z_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 34)
                kendi_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 39)
                veri_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 43)
                Ton_zaman = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 47)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 51))
            Case 128
                islem_turu = "UCLIENT"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 9)
                a_s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 14)
                a_biti_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 17)
                deger_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 22)
                z_adr_tutulan = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 25)
                h_adr_olumlu = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 30)
                m_s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 33)
                m_z_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 37)
                kendi_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 41)
                ' From +45 UCLIENT diverges from TCLIENT: the thirteenth field is a five-byte
                ' field and the fourteenth an analog operand at +50.
                veri_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 45)
                Ton_zaman = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 50)
                ' The address occupies +53 to +55, so UCLIENT is 56 bytes long.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 53))
            Case 129
                ' USEND layout: two five-byte fields at +1 and +6, analog at +11, five-byte field
                ' at +14, bit operands at +19 and +23, and the address at +27.
                islem_turu = "USEND"
                a_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 6)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 11)
                a_s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 14)
                a_biti_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 19)
                deger_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 23)
                ' The address occupies +27 to +29, so USEND is 30 bytes long.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 27))
            Case 130
                ' URCV decodes exactly as TRCV does.
                islem_turu = "URCV"
                a_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 4)
                z_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 7)
                a_s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 12)
                a_biti_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 15)
                deger_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 20)
                z_adr_tutulan = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 23)
                h_adr_olumlu = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 27)
                m_s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 31)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 35))
            Case 131
                islem_turu = "SPI"
                ' SPI starts with a byte at +1, then two analog operands at +2 and +5, a five-byte
                ' field at +8, two bit operands and the address at +21.
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                ' SPI's two analog operands occupy +2 to +7.
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 2)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 5)
                a_s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 8)
                a_biti_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 13)
                deger_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 17)
                ' The address occupies +21 to +23, so SPI is 24 bytes long.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 21))
            Case 132
                islem_turu = "MASTER"
                ' MASTER and SLAVE share the first ten fields. MASTER then adds a five-byte field
                ' and an analog operand and ends at +45, while SLAVE adds one bit operand and ends
                ' at +41.
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 2)
                z_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 5)
                a_s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 10)
                a_biti_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 13)
                deger_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 18)
                z_adr_tutulan = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 21)
                h_adr_olumlu = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 25)
                m_s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 29)
                m_z_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 33)
                kendi_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 37)
                veri_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 42)
                ' The address occupies +45 to +47, so MASTER is 48 bytes long.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 45))
            Case 133
                islem_turu = "SLAVE"
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 2)
                z_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 5)
                a_s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 10)
                a_biti_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 13)
                deger_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 18)
                z_adr_tutulan = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 21)
                h_adr_olumlu = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 25)
                m_s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 29)
                m_z_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 33)
                kendi_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 37)
                ' The address occupies +41 to +43, so SLAVE is 44 bytes long.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 41))
            Case 134
                ' STR_VAL uses the FIELD_R offsets: five-byte field at +1, analog operands at +6
                ' and +9, and the address at +12.
                islem_turu = "STR_VAL"
                a_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 6)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 135
                ' VAL_STR decodes exactly as STR_VAL does.
                islem_turu = "VAL_STR"
                a_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 6)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 9)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 12))
            Case 136
                ' PID_STEP uses nineteen fields, through jump_ret_adr, and is the widest layout
                ' here: the address is at +77, 80 bytes in all.
                islem_turu = "PID_STEP"
                ' PID_STEP shares PID's first four offsets: byte at +1, float at +2, analog at +7
                ' and float at +10.
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 2)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    s_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    s_adr = deger
                End If
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 7)
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 10)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    a_s_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    a_s_adr = deger
                End If
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 15)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    a_biti_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    a_biti_adr = deger
                End If
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 20)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    deger_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    deger_adr = deger
                End If
                ' The five-byte field at +25 is kept as returned, as in PID.
                z_adr_tutulan = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 25)
                h_adr_olumlu = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 30)
                m_s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 33)
                m_z_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 37)
                kendi_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 42)
                veri_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 47)
                Ton_zaman = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 51)
                sayac_reset = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 55)
                Sayac_art = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 59)
                Sayac_eksil = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 63)
                Sayac_preset_deger = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 67)
                ' The two analog operands at +71 and +74 close the operand list.
                Sayac_deger = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 71)
                jump_ret_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 74)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 77))
            Case 137
                ' MC_INIT reads a float at +2, three bit operands, six floats from +19 to +44, and
                ' then mixed fields through +73. The address is at +76.
                islem_turu = "MC_INIT"
                ' MC_INIT starts with a byte at +1 and a float at +2 to +6.
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 2)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    s_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    s_adr = deger
                End If
                ' The three bit operands occupy +7 to +18, so the first float follows at +19.
                z_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 7)
                a_s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 11)
                a_biti_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 15)
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 19)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    deger_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    deger_adr = deger
                End If
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 24)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    z_adr_tutulan = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    z_adr_tutulan = deger
                End If
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 29)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    h_adr_olumlu = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    h_adr_olumlu = deger
                End If
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 34)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    m_s_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    m_s_adr = deger
                End If
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 39)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    m_z_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    m_z_adr = deger
                End If
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 44)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    kendi_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    kendi_adr = deger
                End If
                ' The analog operands at +49 and +52 come after the last float, which ends at +48.
                veri_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 49)
                Ton_zaman = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 52)
                sayac_reset = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 55)
                Sayac_art = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 59)
                Sayac_eksil = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 62)
                Sayac_preset_deger = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 65)
                Sayac_deger = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 69)
                jump_ret_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 73)
                ' The address occupies +76 to +78, so MC_INIT is 79 bytes long.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 76))
            Case 138
                islem_turu = "MC_HOME"
                ' MC_HOME starts with a byte at +1.
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                ' MC_HOME keeps its first five-byte field as returned and reads the next three as
                ' floats, at +7, +12 and +17.
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 2)
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 7)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    z_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    z_adr = deger
                End If
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 12)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    a_s_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    a_s_adr = deger
                End If
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 17)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    a_biti_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    a_biti_adr = deger
                End If
                deger_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 22)
                z_adr_tutulan = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 26)
                h_adr_olumlu = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 30)
                m_s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 34)
                ' The four bit operands occupy +22 to +37 and the address +38 to +40, so MC_HOME
                ' is 41 bytes long.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 38))
            Case 139
                ' MC_HALT layout: byte at +1, bit operands at +2, +6 and +10, and the address at
                ' +14, 17 bytes in all.
                islem_turu = "MC_HALT"
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 2)
                z_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 6)
                a_s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 10)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 14))
            Case 140
                ' MC_MV_ABS and MC_MV_REL read both five-byte fields as floats. MC_MV_VEL keeps
                ' the first one as returned. All three end with the address at +24.
                islem_turu = "MC_MV_ABS"
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 2)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    s_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    s_adr = deger
                End If
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 7)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    z_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    z_adr = deger
                End If
                a_s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 12)
                a_biti_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 16)
                deger_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 20)
                ' The address occupies +24 to +26, so MC_MV_ABS is 27 bytes long.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 24))
            Case 141
                ' MC_MV_REL decodes exactly as MC_MV_ABS does.
                islem_turu = "MC_MV_REL"
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 2)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    s_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    s_adr = deger
                End If
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 7)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    z_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    z_adr = deger
                End If
                a_s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 12)
                a_biti_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 16)
                deger_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 20)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 24))
            Case 142
                ' MC_MV_VEL keeps its first five-byte field at +2 as returned.
                islem_turu = "MC_MV_VEL"
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 2)
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 7)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    z_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    z_adr = deger
                End If
                a_s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 12)
                a_biti_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 16)
                deger_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 20)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 24))
            Case 143
                islem_turu = "MC_JOG"
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                ' MC_JOG reads one float at +2 and then five bit operands, so its address is at
                ' +27.
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 2)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    s_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    s_adr = deger
                End If
                z_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 7)
                a_s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 11)
                a_biti_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 15)
                deger_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 19)
                z_adr_tutulan = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 23)
                ' The address occupies +27 to +29, so MC_JOG is 30 bytes long.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 27))
            Case 144
                islem_turu = "MC_WRITE"
                ' MC_WRITE keeps the field at +2 as returned and reads the field at +7 as a float.
                ' MC_READ instead puts an analog operand at +7.
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 2)
                deger = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 7)
                If IsNumeric(deger) = True Then
                    Dim number_value_uint As UInt32 = CUInt(deger)
                    number_value_byte = BitConverter.GetBytes(number_value_uint)
                    z_adr = CheckDecimalPlace(BitConverter.ToSingle(number_value_byte, 0))
                Else
                    z_adr = deger
                End If
                a_s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 12)
                a_biti_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 16)
                ' The address occupies +20 to +22, so MC_WRITE is 23 bytes long.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 20))
            Case 145
                ' MC_READ keeps its five-byte field at +2 as returned.
                islem_turu = "MC_READ"
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 2)
                z_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 7)
                a_s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 10)
                a_biti_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 14)
                ' The address occupies +18 to +20, so MC_READ is 21 bytes long.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 18))
            Case 146
                islem_turu = "CREATE_F"
                ' The file opcodes start with a byte at +1, except DELETE_F, which starts with a
                ' five-byte field, so its bit operands come at +6 and +10.
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 2)
                z_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 7)
                a_s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 12)
                a_biti_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 16)
                deger_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 20)
                ' The address occupies +24 to +26, so CREATE_F is 27 bytes long.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 24))
            Case 147
                islem_turu = "DELETE_F"
                a_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 6)
                z_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 10)
                ' The address occupies +14 to +16, so DELETE_F is 17 bytes long.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 14))
            Case 148
                ' OPEN_F layout: byte at +1, five-byte field at +2, bit operands at +7, +11 and
                ' +15, and the address at +19, 22 bytes in all.
                islem_turu = "OPEN_F"
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 2)
                z_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 7)
                a_s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 11)
                a_biti_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 15)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 19))
            Case 149
                ' CLOSE_F layout: byte at +1, bit operands at +2 and +6, and the address at +10,
                ' 13 bytes in all.
                islem_turu = "CLOSE_F"
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 2)
                z_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 6)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 10))
            Case 150
                ' APPEND_F layout: byte at +1, analog at +2, five-byte field at +5, bit operands
                ' at +10 and +14, and the address at +18, 21 bytes in all.
                islem_turu = "APPEND_F"
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 2)
                z_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 5)
                a_s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 10)
                a_biti_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 14)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 18))
            Case 151
                islem_turu = "READ_F"
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                ' READ_F and REPLACE_F share this layout: analog at +2, three five-byte fields
                ' from +5, two bit operands and the address at +28.
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 2)
                z_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 5)
                a_s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 10)
                a_biti_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 15)
                deger_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 20)
                z_adr_tutulan = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 24)
                ' The address occupies +28 to +30, so READ_F is 31 bytes long.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 28))
            Case 152
                ' REPLACE_F decodes exactly as READ_F does.
                islem_turu = "REPLACE_F"
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 2)
                z_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 5)
                a_s_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 10)
                a_biti_adr = Adr_Yap_Analog_Sayılı(Bl_Adr, Byt_Adr + 15)
                deger_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 20)
                z_adr_tutulan = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 24)
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 28))
            Case 153
                islem_turu = "NumOfLine"
                ' NumOfLine and FILE_SIZE share this layout: byte, analog at +2, two bit operands
                ' and the address at +13.
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 2)
                z_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 5)
                a_s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 9)
                ' The address occupies +13 to +15, so NumOfLine is 16 bytes long.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 13))
            Case 154
                ' FILE_SIZE decodes exactly as NumOfLine does.
                islem_turu = "FILE_SIZE"
                a_adr = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
                s_adr = Adr_Yap_Analog(Bl_Adr, Byt_Adr + 2)
                z_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 5)
                a_s_adr = Adr_Yap_Bit(Bl_Adr, Byt_Adr + 9)
                ' FILE_SIZE, at 154, is the highest opcode below 253 that has a case, so any value
                ' from 155 to 252 falls through with all fields empty.
                Instruction_olumlu_adr_tmp(Ins_Cnt) = CInt(epr_adr_bul(Bl_Adr, Byt_Adr + 13))
        End Select

        ' Every field keeps its own slot whatever the opcode, so a reader must split on ';' and
        ' index by position, not by how many operands the opcode has. The text always has 21
        ' fields, each followed by ';', so it ends with ';'. For NO the result is the name, ';',
        ' the bit operand, ';', and then 19 more semicolons. aim_bit is never set in this method,
        ' so the last field is always empty. Reordering this chain moves every operand for every
        ' opcode.
        deger = islem_turu + ";" + a_adr + ";" + s_adr + ";" + z_adr + ";" + a_s_adr + ";" + a_biti_adr + ";" + deger_adr + ";" + z_adr_tutulan + ";" + h_adr_olumlu + ";" + m_s_adr + ";" + m_z_adr + ";" + kendi_adr + ";" + veri_adr + ";" + Ton_zaman + ";" + sayac_reset + ";" + Sayac_art + ";" + Sayac_eksil + ";" + Sayac_preset_deger + ";" + Sayac_deger + ";" + jump_ret_adr + ";" + aim_bit + ";"
        ' The String is returned through the Object return type.
        Return (deger)
    End Function

End Class
