Imports System.Globalization

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The operand text SaveVariableData is checking; the checks below read it and leave it in the
    ''' form the cell keeps (the address as AdressDuzelt writes it, a number as the PLC takes it).
    ''' </summary>
    Friend textt As String

    ''' <summary>
    ''' Opens the in-place operand editor (SetVariableTextBox over the operand's label in the current
    ''' cell of DataGridView4) for one operand field of the instruction there. VarSetIndex names the
    ''' field: 100 (Element_Dialog) means the field under the mouse, or the instruction's first field
    ''' when the editor is opened from the keyboard; otherwise the field GetNexIndex or GetLastIndex
    ''' chose. Sets VarIndex, VarSetMaxIndex, the operand type SaveVariableData checks
    ''' (SetVariableCombo.Tag) and the suggestion filter of SetVariableTextBox_KeyUp (its Tag).
    ''' TipEnter is True when an Enter key opened it, so that key's KeyUp does not close it again.
    ''' </summary>
    Sub GetSelectedVariable(ByVal e As DataGridViewCellMouseEventArgs, ByVal TipEnter As Boolean)
        row = DataGridView4.CurrentCellAddress.Y
        col = DataGridView4.CurrentCellAddress.X
        If row < 0 Or col < 0 Then Exit Sub
        If DataGridView5.Rows(row).Cells(col).Value = "" Then Exit Sub
        string_çöz(True, DataGridView5.Rows(row).Cells(col).Value)

        Dim alanlar() As String = Split(OperandAlanları(komut), " ")
        If alanlar(0) = "" Then Exit Sub
        Dim secilen() As String = Nothing
        VarSetMaxIndex = 0
        For Each alan As String In alanlar
            Dim p() As String = Split(alan, ",")
            If CInt(p(0)) > VarSetMaxIndex Then VarSetMaxIndex = p(0)
            If VarSetIndex = 100 Then
                If e Is Nothing Then
                    If secilen Is Nothing Then secilen = p
                ElseIf secilen Is Nothing AndAlso CheckClickLocation(e.Location, 75, p(2) + 6) Then
                    secilen = p
                End If
            ElseIf CInt(p(0)) = VarSetIndex Then
                secilen = p
            End If
        Next
        If secilen Is Nothing Then Exit Sub

        VarIndex = secilen(0)
        VarSetIndex = VarIndex
        SetVariableCombo.Tag = secilen(1)
        SetVariableTextBox.Tag = KutuEtiketi(secilen(1))
        SetVariableTextBox.Text = Split(DataGridView5.Rows(row).Cells(col).Value, ";")(VarIndex)

        ' Placed like InstructionCombo in Element_Dialog, then over the label inside the box.
        Dim rect As Rectangle = DataGridView4.GetCellDisplayRectangle(col, row, True)
        SetVariableTextBox.Location = New Point(DataGridView4.Location.X + rect.X + LadderPanel.Location.X + 41, DataGridView4.Location.Y + rect.Y + LadderPanel.Location.Y + secilen(2) - 4)
        SetVariableCombo.Items.Clear()
        SetVariableCombo.Location = SetVariableTextBox.Location
        SetVariableCombo.Visible = True
        SetVariableTextBox.Visible = True
        SetVariableTextBox.BringToFront()
        SetVariableTextBox.Focus()
        SetVariableTextBox.SelectAll()
        KeyUpBlok = TipEnter
    End Sub

    ''' <summary>
    ''' The online counterpart of GetSelectedVariable, for a double-click on the current cell of
    ''' DataGridView4: on an operand's label it opens StatusSetTextBox there with the operand's value
    ''' and Tag "address;typecode" (StatusSetTextBox_Validated writes it); on the type label of a box
    ''' with a display type (the field StatusSetTypeCombo_DropDownClosed sets) it opens
    ''' StatusSetTypeCombo with Tag "row;col". Literals and temporaries are not opened, as
    ''' StatusValueGet refuses them.
    ''' </summary>
    Sub GetStatusVariable(ByVal e As DataGridViewCellMouseEventArgs)
        row = DataGridView4.CurrentCellAddress.Y
        col = DataGridView4.CurrentCellAddress.X
        If row < 0 Or col < 0 Then Exit Sub
        If DataGridView5.Rows(row).Cells(col).Value = "" Then Exit Sub
        string_çöz(True, DataGridView5.Rows(row).Cells(col).Value)
        Dim alanlar() As String = Split(DataGridView5.Rows(row).Cells(col).Value, ";")
        Dim tipAlanı As Integer = 0
        Select Case komut
            Case "MOV_B", "MOV_W", "MOV_D" : tipAlanı = 3
            Case "MOV_BLK", "FILL_BLK", "FIELD_R", "FIELD_W" : tipAlanı = 4
        End Select
        Dim rect As Rectangle = DataGridView4.GetCellDisplayRectangle(col, row, True)
        ' Mono's e.Location is the point in the grid (on Windows in the cell): the point inside the cell.
        Dim nokta As Point = e.Location - New Size(rect.Location)
        Dim yer As New Point(DataGridView4.Location.X + rect.X + LadderPanel.Location.X + 41, DataGridView4.Location.Y + rect.Y + LadderPanel.Location.Y)
        ' The type label is drawn at height 23, in the order of GetConstantToVal's types (MOV_status).
        If tipAlanı > 0 AndAlso CheckClickLocation(nokta, 75, 23 + 6) Then
            StatusSetTypeCombo.Items.Clear()
            StatusSetTypeCombo.Items.AddRange(New Object() {"UnSigned", "Signed", "Hex", "String", "Floatpoint"})
            StatusSetTypeCombo.SelectedIndex = DurumTipNo(alanlar(tipAlanı))
            StatusSetTypeCombo.Tag = row & ";" & col
            StatusSetTypeCombo.Location = New Point(yer.X, yer.Y + 19)
            StatusSetTypeCombo.Visible = True
            StatusSetTypeCombo.BringToFront()
            StatusSetTypeCombo.Focus()
            StatusSetTypeCombo.DroppedDown = True
            Exit Sub
        End If
        For Each alan As String In Split(OperandAlanları(komut), " ")
            Dim p() As String = Split(alan, ",")
            If alan <> "" AndAlso CheckClickLocation(nokta, 75, p(2) + 6) Then
                Dim kod As String = DurumTipi(p(1), p(0))
                If tipAlanı > 0 And p(1) <> "UV" Then kod = Split("U S BCD STR F")(DurumTipNo(alanlar(tipAlanı)))
                If Not StatusValueGet(alanlar(p(0)), If(kod = "B", "U", kod)) Then Exit Sub
                StatusSetTextBox.Text = If(kod = "B", BitValGetir(alanlar(p(0))), StatusValue)
                StatusSetTextBox.Tag = alanlar(p(0)) & ";" & kod
                StatusSetTextBox.Location = New Point(yer.X, yer.Y + p(2) - 4)
                StatusSetTextBox.Visible = True
                StatusSetTextBox.BringToFront()
                StatusSetTextBox.Focus()
                StatusSetTextBox.SelectAll()
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>The display type 0-4 kept in a box's type field; any other value shows as 0 (UnSigned).</summary>
    Private Function DurumTipNo(ByVal alan As String) As Integer
        If Val(alan) < 0 Or Val(alan) > 4 Then Return 0
        Return Val(alan)
    End Function

    ''' <summary>
    ''' The StatusValueGet type code of an operand of OperandAlanları type tip (field alan of komut), as
    ''' the online drawing shows it: B a bit, S signed, F float, BCD the hex side of BCD_UI/UI_BCD, IP an
    ''' IP address, U unsigned. An address-only operand takes its instruction's kind: F for a D of the
    ''' float instructions, S in the signed ones.
    ''' </summary>
    Private Function DurumTipi(ByVal tip As String, ByVal alan As Integer) As String
        Dim t() As String = Split(tip, ";")
        If t(0) = "X" Or (t(0) = "FB" AndAlso FbPrmTipi(t(1), alan - 2) = "X") Then Return "B"
        If (komut = "BCD_UI" And alan = 1) Or (komut = "UI_BCD" And alan = 2) Then Return "BCD"
        Select Case tip
            Case "SV" : Return "S"
            Case "FD" : Return "F"
            Case "IP" : Return "IP"
            Case "D"
                If komut Like "*F" Or komut Like "F_*" Or (komut = "MC_INIT" And alan > 12) Or Array.IndexOf({"SQRT", "SIN", "ASIN", "TAN", "ATAN", "COS", "ACOS", "LN", "EXP", "LOG_10", "EXPT", "SCALE", "PID", "MC_READ"}, komut) > -1 Then Return "F"
        End Select
        If tip Like "[VBWD]" And (komut Like "*SI*" Or komut Like "*_I?" Or komut = "SCALE") Then Return "S"
        Return "U"
    End Function

    ''' <summary>
    ''' The operand fields of an instruction as "field,type,y" items separated by spaces. Field is the
    ''' index of the operand in the cell text (tag_1 is 1); type is what SaveVariableData checks: X
    ''' bit address; B, W, D address of that size; V any byte/word/double word address; UV, SV
    ''' unsigned or signed number or address; UB/UW/UD unsigned number or address of that size;
    ''' NB/NW/ND number or address of that size; FD float or double word address; IP address text
    ''' or double word; N;min;max plain number; FB;n parameter of function block n. y is the height
    ''' of the operand's label in the instruction picture. The types follow the operands' encoding
    ''' (AdrÇöz, Instruction_Tag_bul) and TempTypeCheckForInstruction.
    ''' </summary>
    Private Function OperandAlanları(ByVal komut As String) As String
        Dim n As String = "N;0;255"
        Dim nf As String = "N;0;" & PLC_FUNC_SIZE - 1
        Select Case komut
            Case "NO", "NC", "P_TRIG", "N_TRIG", "Q", "S", "R"
                Return "1,X,13"
            Case "P", "N"
                Return "1,X,13 2,X,47"
            Case "SR", "RS"
                Return "1,X,38 2,X,51 3,X,22"
            Case "SET_BF", "RST_BF"
                Return "1,X,13 2,UV,47"
            Case "==UI", "<>UI", ">=UI", "<=UI", ">UI", "<UI"
                Return "1,V,13 2,UV,47"
            Case "==SI", "<>SI", ">=SI", "<=SI", ">SI", "<SI"
                Return "1,V,13 2,SV,47"
            Case "==F", "<>F", ">=F", "<=F", ">F", "<F"
                Return "1,D,13 2,FD,47"
            Case "SI_F", "UI_F"
                Return "1,V,48 2,D,37"
            Case "F_SI", "F_UI"
                Return "1,D,48 2,V,37"
            Case "BCD_UI", "UI_BCD"
                Return "1,V,48 2,V,37"
            Case "PWM"
                Return "1," & nf & ",6 2,FD,38 3,UV,51 4,X,22"
            Case "ADD_UI", "MUL_UI"
                Return "1,V,38 2,UV,51 3,V,22"
            Case "SUB_UI", "DIV_UI", "MOD_UI"
                Return "1,UV,38 2,UV,51 3,V,22"
            Case "INC_UI", "DEC_UI"
                Return "1,UV,48 2,V,37"
            Case "ADD_SI", "MUL_SI"
                Return "1,V,38 2,SV,51 3,V,22"
            Case "SUB_SI", "DIV_SI", "MOD_SI"
                Return "1,SV,38 2,SV,51 3,V,22"
            Case "INC_SI", "DEC_SI"
                Return "1,SV,48 2,V,37"
            Case "ADD_F", "MUL_F"
                Return "1,D,38 2,FD,51 3,D,22"
            Case "SUB_F", "DIV_F", "EXPT"
                Return "1,FD,38 2,FD,51 3,D,22"
            Case "MOV_B", "MOV_W", "MOV_D"
                Return "1,N" & Strings.Right(komut, 1) & ",48 2," & Strings.Right(komut, 1) & ",37"
            Case "INV_B", "INV_W", "INV_D", "NEG_IB", "NEG_IW", "NEG_ID", "ABS_IB", "ABS_IW", "ABS_ID"
                Return "1," & Strings.Right(komut, 1) & ",48 2," & Strings.Right(komut, 1) & ",37"
            Case "NEG_F", "ABS_F", "SQRT", "SIN", "ASIN", "TAN", "ATAN", "COS", "ACOS", "LN", "EXP", "LOG_10"
                Return "1,D,48 2,D,37"
            Case "AND_B", "AND_W", "AND_D", "OR_B", "OR_W", "OR_D", "XOR_B", "XOR_W", "XOR_D"
                Return "1," & Strings.Right(komut, 1) & ",38 2,U" & Strings.Right(komut, 1) & ",51 3," & Strings.Right(komut, 1) & ",22"
            Case "SHR_B", "SHR_W", "SHR_D", "SHL_B", "SHL_W", "SHL_D", "ROR_B", "ROR_W", "ROR_D", "ROL_B", "ROL_W", "ROL_D"
                Return "1," & Strings.Right(komut, 1) & ",38 2,UV,51 3," & Strings.Right(komut, 1) & ",22"
            Case "CTU", "CTD"
                Return "1," & n & ",6 2,UV,38 3,X,51 4,V,22"
            Case "CTUD"
                Return "1," & n & ",6 2,UV,38 3,X,51 4,X,64 5,V,22"
            Case "TON", "TOF", "TP"
                Return "1," & n & ",6 2,UV,48 3,V,37"
            Case "Call PB"
                Return "1," & n & ",6"
            Case "Call FB"
                Dim s As String = "1," & n & ",6"
                For k As Integer = 0 To Math.Min(GetFbPrmCount(GetFbIndex(tag_1)), 8) - 1
                    s &= " " & k + 2 & ",FB;" & tag_1 & "," & 38 + 13 * k
                Next
                Return s
            Case "JUMP"
                Return "1,N;1;16,38 2,N;1;16,51"
            Case "LIM_UI"
                Return "1,V,38 2,UV,51 3,UV,64 4,V,22"
            Case "LIM_SI"
                Return "1,V,38 2,SV,51 3,SV,64 4,V,22"
            Case "LIM_F"
                Return "1,D,38 2,FD,51 3,FD,64 4,D,22"
            Case "SCALE"
                Return "1,V,38 2,SV,51 3,SV,64 5,FD,77 6,FD,90 4,D,22"
            Case "MOV_BLK"
                Return "1,V,38 2,UV,51 3,V,22"
            Case "FILL_BLK"
                Return "1,SV,38 2,UV,51 3,V,22"
            Case "FIELD_R"
                Return "1,UV,38 2,V,51 3,V,22"
            Case "FIELD_W"
                Return "1,UV,38 2,FD,51 3,V,22"
            Case "VAL_STR", "STR_VAL"
                Return "1,UV,38 2,V,51 3,V,22"
            Case "PID"
                Return "1," & nf & ",6 2,FD,38 3,D,51 4,FD,64 5,FD,77 7,FD,90 8,UV,103 9,X,116 10,FD,129 11,FD,142 6,V,22"
            Case "PID_STEP"
                Return "1," & nf & ",6 2,FD,38 3,D,51 4,FD,64 5,FD,77 6,FD,90 7,UV,103 9,X,116 10,UV,129 11,UV,142 12,X,155 13,X,168 14,X,181 15,X,194 8,D,22 16,X,207 17,X,220 18,D,233 19,D,246"
            Case "RCV"
                Return "1," & n & ",38 2,V,51 3,UV,64 4,V,22 5,X,77 6,X,90 7,X,103"
            Case "SEND"
                Return "1," & n & ",38 2,V,51 3,UV,64 4,X,22 5,X,77 6,X,90"
            Case "MASTER"
                Return "1," & n & ",38 2,V,51 3,UV,64 4,V,77 5,UV,90 11,UV,155 6,V,22 7,X,103 10,X,116 8,X,129 9,X,142 12,W,168"
            Case "SLAVE"
                Return "1," & n & ",38 4,V,51 5,UV,64 11,X,90 2,V,103 3,UV,116 6,V,22 10,X,77 7,X,129 8,X,142 9,X,155"
            Case "SPI"
                Return "1," & n & ",38 2,V,51 3,V,64 4,UV,77 5,X,22 6,X,90"
            Case "TSEND"
                Return "2,IP,38 3,UV,51 4,V,64 5,UV,77 9,UV,129 1,V,22 6,X,90 8,X,103 7,X,116 10,W,142"
            Case "TRCV", "URCV"
                Return "3,UV,38 4,V,51 5,UV,64 1,V,22 6,V,77 2,D,90 7,X,103 9,X,116 8,X,129"
            Case "TSERVER"
                Return "2,UV,38 3,V,51 4,UV,64 8,X,116 9,V,129 10,UV,142 1,V,22 5,V,77 6,D,90 7,X,103 11,X,155 14,X,168 12,X,181 13,X,194"
            Case "USERVER"
                Return "2,UV,38 3,V,51 4,UV,64 8,X,116 9,V,129 10,UV,142 1,V,22 5,V,77 6,D,90 7,X,103 11,X,155 12,X,168 13,X,181"
            Case "TCLIENT"
                Return "2,IP,38 3,UV,51 4,V,64 5,UV,77 6,V,90 7,UV,103 14,UV,194 1,V,22 8,V,116 9,X,129 12,X,142 13,X,155 10,X,168 11,X,181 15,W,207"
            Case "UCLIENT"
                Return "2,IP,38 3,UV,51 4,V,64 5,UV,77 6,V,90 7,UV,103 12,UV,168 1,V,22 8,V,116 9,X,129 10,X,142 11,X,155 13,W,181"
            Case "USEND"
                Return "1,IP,38 2,UV,51 3,V,64 4,UV,77 5,X,22 6,X,90"
            Case "MC_INIT"
                Return "1," & n & ",6 2,FD,22 3,X,38 4,X,51 5,X,64 6,FD,77 7,FD,90 8,FD,103 9,FD,116 10,FD,129 11,FD,142 12,D,155 13,W,168 14,X,181 15,D,194 16,D,207 17,X,220 18,X,233 19,W,246"
            Case "MC_HOME"
                Return "1," & n & ",22 2,UV,38 3,FD,51 4,FD,64 5,FD,77 6,X,90 7,X,103 8,X,116 9,X,129"
            Case "MC_HALT"
                Return "1," & n & ",22 2,X,38 3,X,51 4,X,64"
            Case "MC_MV_ABS", "MC_MV_REL"
                Return "1," & n & ",22 2,FD,38 3,FD,51 4,X,64 5,X,77 6,X,90"
            Case "MC_MV_VEL"
                Return "1," & n & ",22 2,UV,38 3,FD,51 4,X,64 5,X,77 6,X,90"
            Case "MC_JOG"
                Return "1," & n & ",22 2,FD,38 3,X,51 4,X,64 5,X,77 6,X,90 7,X,103"
            Case "MC_WRITE"
                Return "1," & n & ",22 2,UV,38 3,FD,51 4,X,64 5,X,77"
            Case "MC_READ"
                Return "1," & n & ",22 2,UV,38 3,D,51 4,X,64 5,X,77"
            Case "CREATE_F"
                Return "1," & n & ",22 2,UV,38 3,UV,51 4,X,64 5,X,77 6,X,90"
            Case "DELETE_F"
                Return "1,UV,22 2,X,38 3,X,51"
            Case "OPEN_F"
                Return "1," & n & ",22 2,UV,38 3,X,51 4,X,64 5,X,77"
            Case "CLOSE_F"
                Return "1," & n & ",22 2,X,38 3,X,51"
            Case "APPEND_F"
                Return "1," & n & ",22 2,V,38 3,UV,51 4,X,64 5,X,77"
            Case "READ_F", "REPLACE_F"
                Return "1," & n & ",22 2,V,38 3,UV,51 4,UV,64 5,UV,77 6,X,90 7,X,103"
            Case "NumOfLine", "FILE_SIZE"
                Return "1," & n & ",22 2,V,38 3,X,51 4,X,64"
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' The suggestion filter SetVariableTextBox_KeyUp reads from the box's Tag for an operand type:
    ''' N no list, X bit addresses, B/W/D addresses of that size, V other addresses.
    ''' </summary>
    Private Function KutuEtiketi(ByVal tip As String) As String
        Dim t() As String = Split(tip, ";")
        Select Case t(0)
            Case "N", "X", "B", "W", "D" : Return t(0)
            Case "IP" : Return "D"
            Case "FB" : Return FbPrmTipi(t(1), VarIndex - 2)
        End Select
        If "BWD".Contains(Strings.Right(t(0), 1)) Then Return Strings.Right(t(0), 1)
        Return "V"
    End Function

    ''' <summary>
    ''' Type letter (X, B, W or D) of parameter prmNo of function block fbNo, from its list
    ''' "Temp0.X 'symbol';Temp1.W;..." (ParametreKaydet); "" when there is no such parameter.
    ''' </summary>
    Private Function FbPrmTipi(ByVal fbNo As String, ByVal prmNo As Integer) As String
        If prmNo < 0 Or prmNo >= GetFbPrmCount(GetFbIndex(fbNo)) Then Return ""
        Dim prm() As String = Split(Split(Split(Bloklar.Rows(GetFbIndex(fbNo)).Cells(0).Tag, ";")(prmNo), " ")(0), ".")
        If prm.Length < 2 Then Return ""
        Return prm(1)
    End Function

    ''' <summary>
    ''' Number of the function block open in the editor ("FB 3 'symbol'" gives "3"), whose
    ''' temporaries an operand may name; "" for other blocks.
    ''' </summary>
    Private Function EditFbNo() As String
        Dim ad As String = Split(TextBox2.Text, " '")(0)
        If ad.StartsWith("FB ") Then Return Mid(ad, 4)
        Return ""
    End Function

    ''' <summary>
    ''' Normalises an operand address in place (a temporary as "Temp3", anything else through
    ''' AdressDuzelt) and returns its size as AdresKodu gives it, -1 when it is no address.
    ''' </summary>
    Private Function OperandBoyu(ByRef adres As String) As Integer
        Dim A, V, b As Integer
        If adres Is Nothing Then Return -1
        adres = adres.Trim
        If adres.ToUpper.StartsWith("TEMP") Then
            adres = "Temp" & Mid(adres, 5)
        Else
            adres = AdressDuzelt(adres)
        End If
        Return AdresKodu(adres, EditFbNo, A, V, b)
    End Function

    ''' <summary>
    ''' Shows the code's own message for a rejected operand, mesaj(84) when the text is no address
    ''' and mesaj(83) when the address or number does not suit the operand, and returns False. The
    ''' message belongs to the in-place editor, so it shows only while that is open; and a symbol
    ''' typed in place of its address gets none, since SaveVariableData then looks the symbol up in
    ''' the suggestion list (CheckFromSymbol, items "symbol 'address") and checks its address. The
    ''' message comes while the focus moves from the editor to the ladder grid (Validated); Mono then
    ''' gives it to no control, so the grid takes it, as Windows gives it back.
    ''' </summary>
    Private Function OperandRed(ByVal no As Integer) As Boolean
        If Not SetVariableTextBox.Visible Then Return False
        For Each item As Object In SetVariableCombo.Items
            Dim parca() As String = Split(item.ToString, "'")
            If parca.Length = 2 AndAlso parca(0).ToUpper = textt.ToUpper & " " Then Return False
        Next
        MsgBox(mesaj(no))
        DataGridView4.Focus()
        Return False
    End Function

    ''' <summary>
    ''' textt must be a bit address: I, Q or F byte.bit (byte 0-1023, bit 0-7), T or C 0-255, a data
    ''' block bit "Dn.Xbyte.bit", or a bit temporary of the function block. With flag, the literals
    ''' True and False pass too (a bit parameter of Call FB).
    ''' </summary>
    Function bit_input(ByVal flag As Boolean) As Boolean
        If flag AndAlso (textt.ToUpper = "TRUE" Or textt.ToUpper = "FALSE") Then
            textt = StrConv(textt, VbStrConv.ProperCase)
            Return True
        End If
        Dim adres As String = textt
        Select Case OperandBoyu(adres)
            Case 0
                textt = adres
                Return True
            Case -1
                Return OperandRed(84)
        End Select
        Return OperandRed(83)
    End Function

    ''' <summary>
    ''' textt must be a whole number from -2147483648 to 4294967295 or a byte, word or double word
    ''' address.
    ''' </summary>
    Function integer_kontrol() As Boolean
        Return SayıVeyaAdres(Integer.MinValue, UInteger.MaxValue, False)
    End Function

    ''' <summary>
    ''' textt must be a whole number from 0 to 4294967295 or a byte, word or double word address.
    ''' </summary>
    Function U_integer_kontrol() As Boolean
        Return SayıVeyaAdres(0, UInteger.MaxValue, False)
    End Function

    ''' <summary>
    ''' textt must be a whole number from -2147483648 to 2147483647 or a byte, word or double word
    ''' address.
    ''' </summary>
    Function S_integer_kontrol() As Boolean
        Return SayıVeyaAdres(Integer.MinValue, Integer.MaxValue, False)
    End Function

    ''' <summary>
    ''' textt must be a number in the Single range or an address (the caller asks BWD("D") for the
    ''' size). A number is kept with its decimal part, "5" becoming "5.0" as the upload shows it
    ''' (CheckDecimalPlace), so the compiler writes it as a float.
    ''' </summary>
    Function float_kontrol() As Boolean
        Return SayıVeyaAdres(-Single.MaxValue, Single.MaxValue, True)
    End Function

    Private Function SayıVeyaAdres(ByVal enKüçük As Double, ByVal enBüyük As Double, ByVal ondalık As Boolean) As Boolean
        If IsNumeric(textt) Then
            Dim d As Double
            If Not Double.TryParse(textt, NumberStyles.Float, CultureInfo.CurrentCulture, d) Then Return OperandRed(84)
            If d < enKüçük Or d > enBüyük Or (Not ondalık And d <> Math.Truncate(d)) Then Return OperandRed(83)
            If ondalık Then
                textt = CSng(d).ToString
                If Not textt.Contains(AyracSayı) And Not textt.Contains("E") Then textt &= AyracSayı & "0"
            Else
                textt = d.ToString
            End If
            Return True
        End If
        Dim adres As String = textt
        Select Case OperandBoyu(adres)
            Case 1, 2, 4
                textt = adres
                Return True
            Case -1
                Return OperandRed(84)
        End Select
        Return OperandRed(83)
    End Function

    ''' <summary>
    ''' textt must fit size "B", "W" or "D" (or "X"): an address of that size, or a number that fits
    ''' it (-128 to 255, -32768 to 65535; any 32-bit whole number or real for D), as TempPrmCheck
    ''' takes literals. A text that is neither was already refused by the value check, so it gets no
    ''' second message here.
    ''' </summary>
    Function BWD(ByVal size As String) As Boolean
        Dim boy As Integer = "XBW D".IndexOf(size)
        If IsNumeric(textt) Then
            Dim d As Double
            If Not Double.TryParse(textt, NumberStyles.Float, CultureInfo.CurrentCulture, d) Then Return False
            Select Case size
                Case "B" : If d >= -128 And d <= 255 And d = Math.Truncate(d) Then Return True
                Case "W" : If d >= -32768 And d <= 65535 And d = Math.Truncate(d) Then Return True
                Case "D" : Return True
            End Select
            Return OperandRed(83)
        End If
        Dim adres As String = textt
        Dim b As Integer = OperandBoyu(adres)
        If b < 0 Then Return False
        If b = boy Then Return True
        Return OperandRed(83)
    End Function

    ''' <summary>
    ''' textt must suit parameter VarIndex - 2 of function block tag (the block Call FB calls): a bit
    ''' address, True or False for an X parameter; a number or address of the parameter's size
    ''' otherwise, a real number only for D. A temporary of the calling block is checked by size.
    ''' </summary>
    Function CheckFbTag(ByVal tag As String) As Boolean
        Dim tip As String = FbPrmTipi(tag, VarIndex - 2)
        Select Case tip
            Case "X"
                Return bit_input(True)
            Case "B", "W"
                Return integer_kontrol() AndAlso BWD(tip)
            Case "D"
                If IsNumeric(textt) AndAlso (textt.Contains(AyracSayı) Or textt.ToUpper.Contains("E")) Then Return float_kontrol()
                Return integer_kontrol() AndAlso BWD(tip)
        End Select
        Return OperandRed(84)
    End Function

End Class
