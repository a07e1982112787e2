Imports System.Globalization

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one operand of the instruction being compiled into Blok_Epr_Data(block_cnt, epr_adr...)
    ''' and moves epr_adr past it, in the layout the upload decoders read back (Upload_Manager.AddressFormat.vb,
    ''' Upload_Manager.InstructionDecode.vb):
    ''' - kod 0, bit address: A, H, L and the bit number (4 bytes, Adr_Yap_Bit).
    ''' - kod 0, byte/word/double word address: A, H, L (3 bytes, Adr_Yap_Analog).
    ''' - kod set (the instruction code, for an operand that may also be a number): 5 bytes
    '''   (Adr_Yap_Analog_Sayılı), either 0, 0, A, H, L for an address or the type code and the
    '''   value in four bytes, high byte first, for a number.
    ''' - A literal (a number, True or False; with kod 0 only the arguments of Call FB) always takes
    '''   those 5 bytes; AdrÇöz replaces the first of them with the parameter tag (GetFbPrmNumeric).
    ''' Returns the type code of a literal (2 unsigned, 3 signed, 4 float) and 0 for an address.
    ''' An empty operand or a text that is no address raises an error, which derle reports as a
    ''' compile error at the cell being compiled.
    ''' </summary>
    Function AdrYap(ByVal adres As String, ByVal kod As Integer) As Integer
        Dim A, V, bitNo, boy As Integer
        If adres = "" Then Throw New ArgumentException("operand")

        If IsNumeric(adres) OrElse adres.ToUpper = "TRUE" OrElse adres.ToUpper = "FALSE" Then
            Dim deger() As Byte = Nothing
            Dim tip As Integer = SabitKodu(adres, deger)
            EprYaz(tip, deger(3), deger(2), deger(1), deger(0))
            Return tip
        End If

        ' Temporaries belong to the function block being compiled (slots 260 to 515).
        Dim fbNo As String = ""
        If block_cnt > 259 And block_cnt < 516 Then fbNo = block_cnt - 260
        boy = AdresKodu(adres, fbNo, A, V, bitNo)
        ' A bit address cannot stand where a number may stand.
        If boy < 0 Or (boy = 0 And kod <> 0) Then Throw New ArgumentException(adres)

        If kod <> 0 Then EprYaz(0, 0)
        EprYaz(A, V >> 8, V And 255)
        If boy = 0 Then EprYaz(bitNo)
        Return 0
    End Function

    ''' <summary>
    ''' Appends the bytes at epr_adr of the block being compiled.
    ''' </summary>
    Private Sub EprYaz(ByVal ParamArray baytlar() As Integer)
        For Each b As Integer In baytlar
            Blok_Epr_Data(block_cnt, epr_adr) = b
            epr_adr += 1
        Next
    End Sub

    ''' <summary>
    ''' The 32-bit pattern of a literal, least significant byte first, and its type code: True and
    ''' False are 1 and 0 (code 2); a number with the decimal separator or an exponent is a Single
    ''' (code 4), as TempPrmCheck tells real numbers; a negative whole number is an Int32 (code 3)
    ''' and any other a UInt32 (code 2). A value that does not fit raises an overflow error.
    ''' </summary>
    Private Function SabitKodu(ByVal sabit As String, ByRef deger() As Byte) As Integer
        If sabit.ToUpper = "TRUE" Or sabit.ToUpper = "FALSE" Then
            deger = BitConverter.GetBytes(CUInt(IIf(sabit.ToUpper = "TRUE", 1, 0)))
            Return 2
        End If
        If sabit.Contains(AyracSayı) Or sabit.ToUpper.Contains("E") Then
            deger = BitConverter.GetBytes(CSng(sabit))
            Return 4
        End If
        If CDec(sabit) < 0 Then
            deger = BitConverter.GetBytes(CInt(sabit))
            Return 3
        End If
        deger = BitConverter.GetBytes(CUInt(sabit))
        Return 2
    End Function

    ''' <summary>
    ''' Reads an operand written as AdressDuzelt writes it ("I 0.0", "Q 1.7", "F 2.3", "T 5", "C 3",
    ''' "IB 6", "QW 2", "FD 4", "D2.X10.3", "D2.B5", "D2.W6", "D2.D8") or a temporary ("Temp3") into
    ''' the 3-byte address of PROTOCOL.md 1.3: A is 0, or the data block number plus one; V = H * 256
    ''' + L is the area offset (I 0, Q 1024, F 2048, T 3072, C 3328, temporary &amp;H1000) plus the
    ''' size offset (byte &amp;H2000, word &amp;H4000, double word &amp;H8000) plus the number;
    ''' bitNo is the bit of a bit address. A temporary takes its size from the parameter list of
    ''' function block fbNo. Returns the size as adr_boy counts it (0 bit, 1 byte, 2 word, 4 double
    ''' word), or -1 when the text is no address. Byte numbers run to 1023 and must leave the whole
    ''' value inside 1024 bytes, as AdressDuzelt allows.
    ''' </summary>
    Function AdresKodu(ByVal adres As String, ByVal fbNo As String, ByRef A As Integer, ByRef V As Integer, ByRef bitNo As Integer) As Integer
        Dim n, boy As Integer
        Dim p() As String
        A = 0 : V = 0 : bitNo = 0
        If adres Is Nothing Then Return -1

        If adres.StartsWith("Temp") Then
            If Not Numara(Mid(adres, 5), 255, n) Then Return -1
            Dim fb As Integer = GetFbIndex(fbNo)
            If fbNo = "" Or fb < 0 Then Return -1
            Dim prm() As String = Split(Bloklar.Rows(fb).Cells(0).Tag, ";")
            V = &H1000 + n
            For boy = 0 To 4
                If boy <> 3 AndAlso TempValueCheck("XBW D"(boy), adres, prm) Then Return boy
            Next
            Return -1
        End If

        If adres.StartsWith("D") Then
            p = Split(adres, ".")
            If p.Length < 2 OrElse p(1) = "" Then Return -1
            If Not Numara(Mid(p(0), 2), 254, n) Then Return -1
            A = n + 1
            boy = "XBW D".IndexOf(p(1)(0))
            If boy < 0 Or boy = 3 Then Return -1
            If Not Numara(Mid(p(1), 2), 1024 - Math.Max(boy, 1), n) Then Return -1
            If boy = 0 Then
                If p.Length <> 3 OrElse Not Numara(p(2), 7, bitNo) Then Return -1
                V = n
            Else
                If p.Length <> 2 Then Return -1
                V = BoyOfseti(boy) + n
            End If
            Return boy
        End If

        p = Split(adres, " ")
        If p.Length <> 2 Then Return -1
        Select Case p(0)
            Case "T", "C"
                If Not Numara(p(1), 255, n) Then Return -1
                V = IIf(p(0) = "T", 3072, 3328) + n
                Return 0
            Case "I", "Q", "F"
                Dim b() As String = Split(p(1), ".")
                If b.Length <> 2 OrElse Not Numara(b(0), 1023, n) OrElse Not Numara(b(1), 7, bitNo) Then Return -1
                V = "IQF".IndexOf(p(0)) * 1024 + n
                Return 0
            Case "IB", "QB", "FB", "IW", "QW", "FW", "ID", "QD", "FD"
                boy = "XBW D".IndexOf(p(0)(1))
                If Not Numara(p(1), 1024 - boy, n) Then Return -1
                V = BoyOfseti(boy) + "IQF".IndexOf(p(0)(0)) * 1024 + n
                Return boy
        End Select
        Return -1
    End Function

    ''' <summary>
    ''' Size offset of the 3-byte address for a size as adr_boy counts it: byte &amp;H2000, word
    ''' &amp;H4000, double word &amp;H8000 (Adr_Yap_Analog, and bits 5 to 7 in Adr_Yap_FB).
    ''' </summary>
    Private Function BoyOfseti(ByVal boy As Integer) As Integer
        Return Choose(boy + 1, 0, &H2000, &H4000, 0, &H8000)
    End Function

    ''' <summary>
    ''' True when metin is a plain decimal number from 0 to enBüyük, given back in sayi.
    ''' </summary>
    Private Function Numara(ByVal metin As String, ByVal enBüyük As Integer, ByRef sayi As Integer) As Boolean
        Return Integer.TryParse(metin, NumberStyles.None, CultureInfo.InvariantCulture, sayi) AndAlso sayi <= enBüyük
    End Function

End Class
