' Formats stored values as display text by type code and width, writes typed-in text back as raw
' bytes, and paints MOV instruction cells for the grid. MOV_status reads the cell's tag_1, tag_2
' and tag_3 and the row_ and col_ position, and formats input and output through GetConstantToVal.
' When aktif is 2 and the two texts differ, it passes the input text to SetUnknownValue, which
' parses it by the same type code and writes it to the item named by tag_2. The two functions use
' the same codes, 1 to 4, with anything else read as unsigned. The painted bitmap then replaces
' the cell's previous image.
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    '******  Text yazmaya yarayan kutu için gerekli kod ******
    ''' <summary>
    ''' Converts Value into display text for Type 1 signed, 2 hex, 3 text, 4 float, or any other
    ''' type as unsigned, at width BWD "B", "W" or "D". A non-numeric Value is passed to the *_getir
    ''' helpers.
    ''' </summary>
    Function GetConstantToVal(ByVal Value As String, ByVal Type As String, ByVal BWD As String)
        Dim part1 As Byte()
        Dim part2 As Byte()
        Dim Fpart2, Fpart1 As Single
        Dim SBpart2 As SByte
        Dim SWpart2 As Int16
        Dim Intpart2, Intpart1 As Int32
        Dim Fgelen(), retstr As String
        Dim Cinsi, F, UintVal As UInt32
        Dim i As Int32
        Dim Byt() As Byte
        Dim Uintpart1 As UInt32
        Dim bytpart1() As Byte
        Dim uintpart2 As UInt32
        Dim bytpart2() As Byte
        Dim IsOk As Boolean
        Dim IntPart() As UInt32
        Dim rStr, rVal As String
        Dim PartN() As UInt32
        ' Numeric text is converted here. Any other text is looked up through the *_getir helpers
        ' in the branch further down.
        If IsNumeric(Value) Then
            Select Case Type
                Case 1
                    ' Text containing AyracSayı is read as a Single, and its bit pattern is
                    ' returned as Int32. For example, 1.5 has bits 0x3FC00000 and yields
                    ' 1069547520.
                    If Value.IndexOf(AyracSayı) > -1 Then  'char daha sonra floating point gelirse diye birşey vermek için yamadım
                        Fpart1 = Value
                        part1 = BitConverter.GetBytes(Fpart1)
                        Return BitConverter.ToInt32(part1, 0)
                    Else
                        Select Case BWD
                            Case "B"
                                ' Folds an unsigned byte into the signed range. For example, 200
                                ' gives -128 + 73 - 1 = -56, which is 200 - 256. Values of 127 or
                                ' less, negatives included, come back unchanged.
                                If Value > 127 Then Return -128 + (Value - 127) - 1    'Signet data bitleri sıkıştırarak almak için gerekli.
                                Return Value
                            Case "W"
                                ' For example, 40000 gives -32768 + 7233 - 1 = -25536, which is
                                ' 40000 - 65536.
                                If Value > 32767 Then Return -32768 + (Value - 32767) - 1
                                Return Value
                            Case "D"
                                If Value > 2147483647 Then Return -2147483648 + (Value - 2147483647) - 1
                                Return Value
                        End Select
                    End If
                Case 2
                    If Value.IndexOf(AyracSayı) > -1 Then
                        Fpart1 = Value
                        bytpart1 = BitConverter.GetBytes(Fpart1)
                        'üstteki dönüşümü aynı anda yapamadım
                        Return Hex(BitConverter.ToUInt32(bytpart1, 0))
                    End If
                    ' A negative value is narrowed to the signed type of the width, so Hex prints
                    ' two's complement at that width. For example, -1 gives FF for B, FFFF for W
                    ' and FFFFFFFF for D. A value below the signed range of the width throws an
                    ' overflow on the assignment.
                    If Value < 0 Then
                        Select Case BWD
                            Case "B"
                                SBpart2 = Value
                                Return Hex(SBpart2)
                            Case "W"
                                SWpart2 = Value
                                Return Hex(SWpart2)
                            Case "D"
                                Intpart2 = Value
                                Return Hex(Intpart2)
                        End Select
                    Else
                        ' Non-negative values are printed without padding to the width. For
                        ' example, 255 gives FF.
                        Return Hex(Value)
                    End If
                ' Builds a 32-bit pattern first: float bits, two's complement for a negative, or
                ' the plain value. It then reads bytes from high to low as characters, using four
                ' bytes for D, two for W and one for B.
                Case 3
                    If Value.IndexOf(AyracSayı) > -1 Then
                        Fpart1 = Value
                        bytpart1 = BitConverter.GetBytes(Fpart1)
                        Uintpart1 = BitConverter.ToUInt32(bytpart1, 0)
                    ElseIf Value < 0 Then
                        Intpart1 = Value
                        bytpart1 = BitConverter.GetBytes(Intpart1)
                        Uintpart1 = BitConverter.ToUInt32(bytpart1, 0)
                    Else
                        Uintpart1 = Value
                    End If
                    ' Reading stops at the first byte below 31. For example, W with 16706 (0x4142)
                    ' gives 'A' from byte 1 and 'B' from byte 0, so "AB".
                    Byt = BitConverter.GetBytes(Uintpart1)
                    rVal = ""
                    If BWD = "D" Then
                        If Byt(3) < 31 Then Return rVal
                        rVal &= Chr(Byt(3))
                        If Byt(2) < 31 Then Return rVal
                        rVal &= Chr(Byt(2))
                    End If
                    If BWD = "D" Or BWD = "W" Then
                        If Byt(1) < 31 Then Return rVal
                        rVal &= Chr(Byt(1))
                    End If
                    If Byt(0) < 31 Then Return rVal
                    rVal &= Chr(Byt(0))
                    Return rVal
                Case 4
                    ' Integer text is read as the bits of a Single, for example 1069547520 gives
                    ' 1.5. Positive values go through UInt32, while zero and negatives go through
                    ' Int32. Text containing AyracSayı is returned unchanged.
                    If Value.IndexOf(AyracSayı) = -1 Then
                        If Value > 0 Then
                            F = Value
                            part1 = BitConverter.GetBytes(F)
                            Return BitConverter.ToSingle(part1, 0)
                        Else
                            i = Value
                            part1 = BitConverter.GetBytes(i)
                            Return BitConverter.ToSingle(part1, 0)
                        End If
                    Else
                        Return Value
                    End If
                Case Else
                    ' Float text returns its Single bits as UInt32. A negative integer gets 2 to
                    ' the power of the width added. For example, -1 gives 255, 65535 or
                    ' 4294967295, and -56 at B gives 200, which reverses the case 1 example.
                    If Value.IndexOf(AyracSayı) > -1 Then
                        Fpart1 = Value
                        part1 = BitConverter.GetBytes(Fpart1)
                        Return BitConverter.ToUInt32(part1, 0)
                    Else
                        If Value < 0 Then
                            Select Case BWD
                                Case "B"
                                    Return 255 + Value + 1
                                Case "W"
                                    Return 65535 + Value + 1
                                Case "D"
                                    Return 4294967295 + Value + 1
                            End Select
                        Else
                            Return Value
                        End If
                    End If
            End Select
        Else
            ' Named values: only Signed_val_getir receives the width. The unsigned and float
            ' helpers get the name alone.
            Select Case Type
                Case 1
                    Return Signed_val_getir(Value, BWD)
                Case 2
                    Return Hex(USigned_val_getir(Value))
                Case 3
                    ' Uses the same byte order as case 3 for numbers, but a byte of 30 or less is
                    ' skipped instead of ending the text.
                    UintVal = USigned_val_getir(Value)

                    Byt = BitConverter.GetBytes(UintVal)
                    retstr = ""
                    If BWD = "D" Then
                        If Byt(3) > 30 Then retstr &= Chr(Byt(3))
                        If Byt(2) > 30 Then retstr &= Chr(Byt(2))
                    End If
                    If BWD = "D" Or BWD = "W" Then
                        If Byt(1) > 30 Then retstr &= Chr(Byt(1))
                    End If
                    If Byt(0) > 30 Then retstr &= Chr(Byt(0))
                    Return retstr
                Case 4
                    Return Float_val_getir(Value)
                Case Else
                    Return USigned_val_getir(Value)
            End Select
        End If
        ' Reached when BWD is none of B, W or D in a branch that selects on it. The input text is
        ' then returned as it came.
        Return Value
    End Function
    ''' <summary>
    ''' Parses Value according to Type, writes it to Name at width BWD through ByteValYaz,
    ''' WordValYaz or DWordValYaz, and returns the value it stored.
    ''' </summary>
    Function SetUnknownValue(ByVal Name As String, ByVal Value As String, ByVal Type As String, ByVal BWD As String)
        Dim Fbytes() As Byte, IVAL As Int32
        Dim DI, FI, II, GI, TI As UInteger
        Dim Uiarr() As Byte
        Dim EbytI As Single, UintI As UInteger
        Select Case Type
            Case 1
                ' Takes the two's-complement bytes of an Int32. For example, -1 gives byte 255 for
                ' B, 65535 for W and 4294967295 for D.
                IVAL = Value
                Fbytes = BitConverter.GetBytes(IVAL)
                Select Case BWD
                    Case "B"
                        ByteValYaz(Name, Fbytes(0))
                    Case "W"
                        ' Only the low two bytes are copied into a zeroed buffer, so u stays at or
                        ' below 65535 and CUShort accepts it.
                        Dim byt(0 To 3) As Byte
                        byt(0) = Fbytes(0)
                        byt(1) = Fbytes(1)
                        Dim u As UInteger
                        u = BitConverter.ToUInt32(byt, 0)
                        WordValYaz(Name, CUShort(u))
                    Case "D"
                        Dim u As UInt32
                        u = BitConverter.ToUInt32(Fbytes, 0)
                        DWordValYaz(Name, u)
                End Select
            Case 2 'hex
                ' Parses base 16, for example FF gives 255. For W, a result above 65535 makes
                ' CUShort throw an overflow.
                FI = Convert.ToUInt32(Value, 16)

                Select Case BWD
                    Case "B"
                        ByteValYaz(Name, FI)
                    Case "W"
                        WordValYaz(Name, CUShort(FI))
                    Case "D"
                        DWordValYaz(Name, FI)
                End Select

            Case 3  'string 32 bit için
                II = 0

                ' Up to four characters, the first in the highest byte, as GetConstantToVal reads
                ' them back: "AB" gives 65 * 256 + 66.
                For Each harf As Char In Mid(Value, 1, 4)
                    II = II * 256 + Asc(harf)
                Next

                Select Case BWD
                    Case "B"
                        ByteValYaz(Name, II)
                    Case "W"

                        WordValYaz(Name, CUShort(II))

                    Case "D"

                        DWordValYaz(Name, II)
                End Select

            Case 4
                ' Converts the text to Single. If the result is infinite or NaN, its top byte is
                ' replaced with 63 while the lower three bytes are kept, which gives a finite
                ' number. For example, +Infinity (0x7F800000) becomes 0x3F800000, which is 1.0.
                EbytI = Value
                Fbytes = BitConverter.GetBytes(EbytI)
                If Single.IsInfinity(EbytI) Then
                    Fbytes(3) = 63
                    EbytI = BitConverter.ToSingle(Fbytes, 0)
                End If
                If Single.IsNaN(EbytI) Then
                    Fbytes(3) = 63
                    EbytI = BitConverter.ToSingle(Fbytes, 0)
                End If
                If Single.IsNegativeInfinity(EbytI) Then
                    Fbytes(3) = 63
                    EbytI = BitConverter.ToSingle(Fbytes, 0)
                End If
                If Single.IsPositiveInfinity(EbytI) Then
                    Fbytes(3) = 63
                    EbytI = BitConverter.ToSingle(Fbytes, 0)
                End If

                ' The four float bytes are always written as a DWord, whatever BWD says.
                UintI = BitConverter.ToUInt32(Fbytes, 0)

                DWordValYaz(Name, UintI)
                ' Returns the float actually stored, so the caller displays the corrected value
                ' rather than the typed text.
                Value = EbytI
            ' The raw text is handed to the writers, which convert it implicitly.
            Case Else
                Select Case BWD
                    Case "B"
                        ByteValYaz(Name, Value)
                    Case "W"
                        WordValYaz(Name, Value)
                    Case "D"
                        DWordValYaz(Name, Value)
                End Select
        End Select
        Return Value
    End Function
    ''' <summary>
    ''' Paints a cell 150 pixels wide and one row high for a MOV instruction at row_ and col_, then
    ''' places it in DataGridView4. aktif 0, 1 and 2 select the pen and the instruction colour, and
    ''' aktif 2 also copies input to output.
    ''' </summary>
    Private Sub MOV_status(ByVal aktif As Byte, ByVal Instruction As String)
        ' Any error jumps straight to the disposal block, so the cell keeps its old image.
        On Error GoTo Adres_bulunamadı
        Dim strHolder, strValue1, strValue2 As String
        Dim mygraphic As Graphics               'eklendi 16.01.2013
        Dim rowHeit, wid As Integer
        Dim dg_canvas As Bitmap
        Dim f8, f10 As Font
        Dim duvarBrush, yaziBrush As SolidBrush
        Dim eskiResim As Object
        rowHeit = GetRowHeight(row_)
        dg_canvas = New Bitmap(150, rowHeit)
        mygraphic = Graphics.FromImage(dg_canvas)      ' yenii 
        f8 = New Font("Arial", 8)
        f10 = New Font("Arial", 10)
        duvarBrush = New SolidBrush(renk_duvar)
        yaziBrush = New SolidBrush(Renk_yazı)
        mygraphic.FillRectangle(duvarBrush, New Rectangle(0, 0, 150, rowHeit))
        ' Only column 0 gets a two-pixel bar on its left edge. The bar is lime when aktif is above
        ' 0 and light gray otherwise.
        If col_ = 0 Then
            If aktif > 0 Then
                mygraphic.DrawLine(Pens.Lime, 0, 0, 0, rowHeit - 1)
                mygraphic.DrawLine(Pens.Lime, 1, 0, 1, rowHeit - 1)
            Else
                mygraphic.DrawLine(Pens.LightGray, 0, 0, 0, rowHeit - 1)
                mygraphic.DrawLine(Pens.LightGray, 1, 0, 1, rowHeit - 1)
            End If
        End If
        Dim bwd As String
        ' The width is taken from the output operand tag_2 and used for both operands. tag_3
        ' chooses the text format.
        bwd = Tip_bul(tag_2)
        strValue1 = GetConstantToVal(tag_1, tag_3, bwd)
        strValue2 = GetConstantToVal(tag_2, tag_3, bwd)
        ' The layout is fixed: the input is drawn left of the box at y 48, the output right of it
        ' at y 37, and the box spans x 41 to 111.
        mygraphic.DrawString("Input", f8, Brushes.Gray, 0, 48)
        mygraphic.DrawString("Output", f8, Brushes.Gray, 111, 37)
        Select Case tag_3
            Case 1
                strHolder = "Signed"
            Case 2
                strHolder = "Hex"
            Case 3
                strHolder = "String"
            Case 4
                strHolder = "Floatpoint"
            Case Else
                strHolder = "UnSigned"
        End Select
        mygraphic.DrawString(strHolder, f8, Brushes.Gray, 43, 23)
        On Error GoTo Adres_bulunamadı
        Select Case aktif
            Case 0
                mygraphic.DrawLine(aktif_pasif, 0, 37, 40, 37)
                mygraphic.DrawRectangle(aktif_pasif, 41, 6, 70, 60)
                mygraphic.DrawLine(aktif_pasif, 112, 37, 150, 37)
                mygraphic.DrawString(Instruction, f10, Brushes.LightGray, 43, 6)
                mygraphic.DrawString(strValue1, f8, yaziBrush, 41, 48)
                ' The width of Label_en after it receives the text is used to right-align the
                ' output so it ends at x 112.
                Label_en.Text = strValue2        'eskiden grid_100 idi
                wid = 112 - Label_en.Width
                mygraphic.DrawString(strValue2, f8, yaziBrush, wid, 37)

            Case 1                                  'Hata durumu fonksiyonu tamamlanmadı -- eskiden 2 idi
                mygraphic.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                mygraphic.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 60)
                mygraphic.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                mygraphic.DrawString(Instruction, f10, Brushes.Black, 43, 6)
                mygraphic.DrawString(strValue1, f8, yaziBrush, 41, 48)
                Label_en.Text = strValue2
                wid = 112 - Label_en.Width
                mygraphic.DrawString(strValue2, f8, yaziBrush, wid, 37)
            Case 2
                mygraphic.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                mygraphic.DrawRectangle(aktif_olumlu, 41, 6, 70, 60)
                mygraphic.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                mygraphic.DrawString(Instruction, f10, Brushes.Lime, 43, 6)
                mygraphic.DrawString(strValue1, f8, yaziBrush, 41, 48)
                'yapılan değişiklikler için inputu ilk önce yazıyoruz
                'eğer bu farklı ise output değişiyor demektir

                If strValue1 <> strValue2 Then
                    ' The displayed input text is parsed back with the same type and width. For
                    ' example, type 1, B, input 200 displays -56, and writing "-56" stores byte
                    ' 200. The output then shows the returned text.
                    strValue2 = SetUnknownValue(tag_2, strValue1, tag_3, bwd)
                End If
                Label_en.Text = strValue2        'eskiden a idi
                wid = 112 - Label_en.Width
                mygraphic.DrawString(strValue2, f8, yaziBrush, wid, 37)
        End Select

        '************   eklendi  (resim yazı yazılıyor)   *************   eklendi
        If bl_blok_r = row_ And bl_blok_c = col_ Then GoTo Adres_bulunamadı
        ' The old image is kept until the new bitmap is assigned, and only then disposed. Clearing
        ' dg_canvas stops the cleanup below from disposing the bitmap the cell now holds.
        eskiResim = DataGridView4.Rows(row_).Cells(col_).Value
        DataGridView4.Rows(row_).Cells(col_).Value = dg_canvas
        dg_canvas = Nothing
        If TypeOf eskiResim Is Bitmap Then DirectCast(eskiResim, Bitmap).Dispose()
' Runs both after the normal path and after an error, releasing whichever drawing objects were
' created.
Adres_bulunamadı:
        If mygraphic IsNot Nothing Then mygraphic.Dispose()
        If dg_canvas IsNot Nothing Then dg_canvas.Dispose()
        If f8 IsNot Nothing Then f8.Dispose()
        If f10 IsNot Nothing Then f10.Dispose()
        If duvarBrush IsNot Nothing Then duvarBrush.Dispose()
        If yaziBrush IsNot Nothing Then yaziBrush.Dispose()
    End Sub

End Class
