Option Strict Off

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds one instruction record for a single ladder element. Fields are separated by Kod. The
    ''' record opens with four header fields: target name, ValueArr(21), data type and second data
    ''' type. Next come the operand values, then one symbol field per operand in the same order.
    ''' ValueArr(0) picks the branch by exact string match. Every handled branch reads ValueArr(21),
    ''' so ValueArr needs at least 22 entries. FileLineIndex, SymbolCount and SymbolEndIndex are
    ''' ByRef and are only passed on to GetSymbol. Any change made to them therefore happens in the
    ''' order of the GetSymbol calls below.
    ''' </summary>
    Public Function GetInstruction(ByVal ValueArr() As String, ByVal DbVariableAddr As ArrayList, ByVal DbVariableSymbol As ArrayList, ByVal _VariableAddress As ArrayList, ByVal _VariableSymbol As ArrayList, ByRef FileLineIndex As Integer, ByVal FileLine As ArrayList, ByVal _BlockAddress As ArrayList, ByVal _BlockSymbol As ArrayList, ByRef SymbolCount As Integer, ByRef SymbolEndIndex As Integer) As Object
        ' Chr(0) is the field terminator because operand text can hold spaces, periods and commas.
        ' Every field, empty ones included, is closed by exactly one Kod. That keeps field
        ' positions fixed even when a value is blank.
        Dim Kod As String = Chr(0)
        ' Each branch below starts Out over with "=" rather than appending to it. The empty start
        ' therefore only shows in the final Else branch, where the unsupported-element record is
        ' built from nothing but a single Kod.
        Dim Out As String = ""
        ' P holds the operand count of the fixed-shape branches, and each of those passes it to
        ' InstructionDoldur twice. Branches with no operands, one operand or a variable count pass
        ' 0, 1, instDec or I0 instead, so P keeps its default of 0 there.
        Dim P As Integer
        ' Vtip is the single data type a branch uses for its header field and as the default type
        ' of its symbol lookups. Only the branches that need one set it. Branches that write "???"
        ' leave it unset and pass types such as "BOOL" or "REAL" straight to GetSymbol.
        Dim Vtip As String
        ' i_ is the index into ValueArr for the pass-through branch, whose operand count is found
        ' by scanning rather than fixed.
        Dim i_ As Integer
        ' instDec counts the operand fields written by the pass-through branch and then serves as
        ' that branch's count for InstructionDoldur.
        Dim instDec As Integer
        ' Vtip1 is the first of two types. CONV uses it as the source type and SCALE as the type
        ' of its first three operands, with a local Vtip2 as the second type in each case.
        Dim Vtip1 As String
        ' Line elements have no operands. Both sections are empty and each is closed with a count
        ' of 0.
        If ValueArr(0) = "Vertical Line" Then
            ' The name field is the fixed word "Vertical", not the full element name. Example:
            ' ValueArr(21) = "7" gives "Vertical", Kod, "7", Kod, "???", Kod, an empty field and
            ' Kod, before the two zero-count calls below.
            Out = "Vertical" & Kod & ValueArr(21) & Kod & "???" & Kod & "" & Kod
            ' InstructionDoldur is called once after the operand values and once after the
            ' symbols, each time with that section's count. In every branch the two counts are the
            ' same.
            Out = InstructionDoldur(Out, 0)
            ' This second zero-count call closes the symbol section, so a line element has the
            ' same section layout as any other record.
            Out = InstructionDoldur(Out, 0)
        ElseIf ValueArr(0) = "Horizontal Line" Then
            ' Identical in shape to the Vertical record. Only the name field differs, so a reader
            ' of the record tells the two line kinds apart by that field alone.
            Out = "Horizontal" & Kod & ValueArr(21) & Kod & "???" & Kod & "" & Kod
            ' Zero-count close of the operand section, as for the vertical line.
            Out = InstructionDoldur(Out, 0)
            ' Zero-count close of the symbol section.
            Out = InstructionDoldur(Out, 0)
        ElseIf (ValueArr(0) = "NO") Or (ValueArr(0) = "NC") Or (ValueArr(0) = "Q") Or (ValueArr(0) = "S") Or (ValueArr(0) = "R") Or (ValueArr(0) = "P_TRIG") Or (ValueArr(0) = "N_TRIG") Then
            ' Each operand goes through ParameterReplace before it is written. The written value
            ' and the symbol lookup both see the element as it stands after that call.
            ParameterReplace(ValueArr(1))
            ' Bit-level elements carry "???" as their data type. Their single operand is always
            ' looked up as BOOL.
            Out = ValueArr(0) & Kod & ValueArr(21) & Kod & "???" & Kod & "" & Kod
            ' The single operand goes right after the four header fields, which puts it fifth in
            ' the record.
            Out = Out & ValueArr(1) & Kod
            ' The count 1 matches the one operand field just written.
            Out = InstructionDoldur(Out, 1)
            ' The bit operand is always looked up here, with no IsNumeric test. These element
            ' types are not expected to take a numeric literal in that slot.
            Out = Out & GetSymbol(ValueArr(1), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' Closes the symbol section with the same count of 1, so there is one symbol field per
            ' operand.
            Out = InstructionDoldur(Out, 1)
        ElseIf (ValueArr(0) = "SR") Or (ValueArr(0) = "RS") Then
            ' SR and RS take three bit operands. All three are written in ValueArr order and all
            ' three are looked up as BOOL with no literal test.
            P = 3
            ' Each of the three operands is passed through ParameterReplace before anything is
            ' written.
            ParameterReplace(ValueArr(1))
            ParameterReplace(ValueArr(2))
            ParameterReplace(ValueArr(3))
            ' The element name is kept as ValueArr(0), so the record says "SR" or "RS" itself.
            Out = ValueArr(0) & Kod & ValueArr(21) & Kod & "???" & Kod & "" & Kod
            Out = Out & ValueArr(1) & Kod
            Out = Out & ValueArr(2) & Kod
            Out = Out & ValueArr(3) & Kod
            ' The count 3 matches the three operand fields just written.
            Out = InstructionDoldur(Out, P)
            ' The three BOOL lookups run in operand order, so any change GetSymbol makes to the
            ' ByRef counters happens for operand 1, then 2, then 3.
            Out = Out & GetSymbol(ValueArr(1), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(2), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(3), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' Closes the symbol section with the same count as the operand section.
            Out = InstructionDoldur(Out, P)
        ElseIf (ValueArr(0) = "P") Or (ValueArr(0) = "N") Then
            ' P and N take two bit operands, written and looked up in ValueArr order with no
            ' literal test.
            P = 2
            ParameterReplace(ValueArr(1))
            ParameterReplace(ValueArr(2))
            ' The name is written as "P" or "N" unchanged.
            Out = ValueArr(0) & Kod & ValueArr(21) & Kod & "???" & Kod & "" & Kod
            Out = Out & ValueArr(1) & Kod
            Out = Out & ValueArr(2) & Kod
            ' Count 2 matches the two operand fields just written.
            Out = InstructionDoldur(Out, P)
            Out = Out & GetSymbol(ValueArr(1), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(2), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' Symbol section closed with the same count of 2.
            Out = InstructionDoldur(Out, P)
        ElseIf (ValueArr(0) = "NOT") Then
            ' Unlike the line elements, NOT keeps its own name as the first field. It has no
            ' operands, so both sections close with 0.
            Out = ValueArr(0) & Kod & ValueArr(21) & Kod & "???" & Kod & "" & Kod
            Out = InstructionDoldur(Out, 0)
            Out = InstructionDoldur(Out, 0)
        ElseIf (ValueArr(0) = "SET_BF") Or (ValueArr(0) = "RST_BF") Then
            ' SET_BF and RST_BF take a bit operand and a second operand that may be a numeric
            ' literal.
            P = 2
            ParameterReplace(ValueArr(1))
            ParameterReplace(ValueArr(2))

            ' The header type stays "???" here. Vtip is used only for the lookup of the second
            ' operand, while the bit operand is looked up as BOOL.
            Vtip = "UINT"
            ' The header type field is "???" even though Vtip was just set. Vtip reaches only the
            ' second lookup below.
            Out = ValueArr(0) & Kod & ValueArr(21) & Kod & "???" & Kod & "" & Kod
            Out = Out & ValueArr(1) & Kod
            Out = Out & ValueArr(2) & Kod 'Due_k Field
            ' Count 2 matches the bit operand and the second operand written above.
            Out = InstructionDoldur(Out, P)
            ' The bit operand is always looked up as BOOL, whatever Vtip holds.
            Out = Out & GetSymbol(ValueArr(1), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' A numeric literal has no symbol, so it gets an empty field. This keeps the symbol
            ' count equal to P and the fields aligned with the operands.
            If IsNumeric(ValueArr(2)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(2), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            ' Closes the symbol section with P = 2, the same count used for the operands.
            Out = InstructionDoldur(Out, P)

            'mantari
        ElseIf (ValueArr(0) = "AND_B") Or (ValueArr(0) = "AND_W") Or (ValueArr(0) = "AND_D") Or (ValueArr(0) = "OR_B") Or (ValueArr(0) = "OR_W") Or (ValueArr(0) = "OR_D") Or (ValueArr(0) = "XOR_B") Or (ValueArr(0) = "XOR_W") Or (ValueArr(0) = "XOR_D") Or (ValueArr(0) = "SHR_B") Or (ValueArr(0) = "SHR_W") Or (ValueArr(0) = "SHR_D") Or (ValueArr(0) = "SHL_B") Or (ValueArr(0) = "SHL_W") Or (ValueArr(0) = "SHL_D") Or (ValueArr(0) = "ROR_B") Or (ValueArr(0) = "ROR_W") Or (ValueArr(0) = "ROR_D") Or (ValueArr(0) = "ROL_B") Or (ValueArr(0) = "ROL_W") Or (ValueArr(0) = "ROL_D") Then
            ' The bit-operation branch covers AND, OR, XOR, SHR, SHL, ROR and ROL in three widths
            ' each, 21 names in all, and every one takes three operands.
            P = 3
            ParameterReplace(ValueArr(1))
            ParameterReplace(ValueArr(2))
            ParameterReplace(ValueArr(3))

            ' All 21 names share the type UINT. The header and all three lookups use it.
            Vtip = "UINT"
            ' Substring(0, 3) drops the width suffix, e.g. "AND_W" gives "AND" and "SHL_D" gives
            ' "SHL". Byte, word and double forms are all written with type UINT.
            Out = ValueArr(0).Substring(0, 3) & Kod & ValueArr(21) & Kod & Vtip & Kod & "" & Kod
            ' The three operands are written in ValueArr order, 1, 2, 3, with no reordering.
            Out = Out & ValueArr(1) & Kod
            Out = Out & ValueArr(2) & Kod
            Out = Out & ValueArr(3) & Kod
            ' Count 3 matches the three operands.
            Out = InstructionDoldur(Out, P)
            ' The first operand is always looked up, with no literal test.
            Out = Out & GetSymbol(ValueArr(1), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' The second operand may be a literal shift count or mask. A numeric value gets an
            ' empty symbol field instead of a lookup, keeping three symbol fields for P = 3.
            If IsNumeric(ValueArr(2)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(2), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            ' The third operand is always looked up, with no literal test. Only the middle operand
            ' is allowed to be a literal.
            Out = Out & GetSymbol(ValueArr(3), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' Symbol section closed with the same count of 3.
            Out = InstructionDoldur(Out, P)

            'mantari
        ElseIf (ValueArr(0) = "INV_B") Or (ValueArr(0) = "INV_W") Or (ValueArr(0) = "INV_D") Then
            ' INV takes two operands. Both are looked up with no literal test.
            P = 2
            ParameterReplace(ValueArr(1))
            ParameterReplace(ValueArr(2))

            ' Every INV width is typed UINT, the same as the other bit-operation forms.
            Vtip = "UINT"
            ' All three INV widths are written as one "INV" with type UINT.
            Out = "INV" & Kod & ValueArr(21) & Kod & Vtip & Kod & "" & Kod
            ' Operands are written in ValueArr order.
            Out = Out & ValueArr(1) & Kod
            Out = Out & ValueArr(2) & Kod
            ' Count 2 for the two operands.
            Out = InstructionDoldur(Out, P)
            ' Both INV operands are looked up unconditionally, in the same order they were
            ' written.
            Out = Out & GetSymbol(ValueArr(1), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(2), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' Symbol section closed with 2, matching the operand section.
            Out = InstructionDoldur(Out, P)

        ElseIf (ValueArr(0) = "==UI") Or (ValueArr(0) = "<>UI") Or (ValueArr(0) = ">=UI") Or (ValueArr(0) = "<=UI") Or (ValueArr(0) = ">UI") Or (ValueArr(0) = "<UI") Then
            ' The six unsigned comparisons take two operands. The first is always looked up, and
            ' the second may be a numeric literal.
            P = 2
            ParameterReplace(ValueArr(1))
            ParameterReplace(ValueArr(2))

            ' UINT marks these as unsigned comparisons. The signed branch below writes the same
            ' stripped operator with INT.
            Vtip = "UINT"
            ' Length - 2 strips the two-letter UI suffix, e.g. "<>UI" gives "<>" and ">UI" gives
            ' ">". Unsigned and signed comparisons then differ only in the type field.
            Out = ValueArr(0).Substring(0, ValueArr(0).Length - 2) & Kod & ValueArr(21) & Kod & Vtip & Kod & "" & Kod
            ' Operands are written in ValueArr order, left side then right side.
            Out = Out & ValueArr(1) & Kod
            Out = Out & ValueArr(2) & Kod
            ' Count 2 for the two compared operands.
            Out = InstructionDoldur(Out, P)
            ' The first compared operand is looked up unconditionally.
            Out = Out & GetSymbol(ValueArr(1), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' A numeric right-hand side, e.g. "100", gets an empty symbol field instead of a
            ' lookup.
            If IsNumeric(ValueArr(2)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(2), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            ' Closes the symbol section with the same count of 2.
            Out = InstructionDoldur(Out, P)

        ElseIf (ValueArr(0) = "==SI") Or (ValueArr(0) = "<>SI") Or (ValueArr(0) = ">=SI") Or (ValueArr(0) = "<=SI") Or (ValueArr(0) = ">SI") Or (ValueArr(0) = "<SI") Then
            ' The signed comparisons share the layout of the unsigned ones. Only the type field
            ' differs.
            P = 2
            ParameterReplace(ValueArr(1))
            ParameterReplace(ValueArr(2))

            ' INT is the only difference from the UI branch above, in the header and in both
            ' lookups.
            Vtip = "INT"
            ' Same suffix strip as the UI comparisons, e.g. ">=SI" gives ">=". The header type INT
            ' carries the signedness.
            Out = ValueArr(0).Substring(0, ValueArr(0).Length - 2) & Kod & ValueArr(21) & Kod & Vtip & Kod & "" & Kod
            Out = Out & ValueArr(1) & Kod
            Out = Out & ValueArr(2) & Kod
            ' Count 2 for the two operands.
            Out = InstructionDoldur(Out, P)
            Out = Out & GetSymbol(ValueArr(1), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' Same literal rule as the unsigned branch: only the second operand may be numeric.
            If IsNumeric(ValueArr(2)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(2), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            ' Symbol section closed with 2.
            Out = InstructionDoldur(Out, P)

        ElseIf (ValueArr(0) = "==F") Or (ValueArr(0) = "<>F") Or (ValueArr(0) = ">=F") Or (ValueArr(0) = "<=F") Or (ValueArr(0) = ">F") Or (ValueArr(0) = "<F") Then
            ' The REAL comparisons follow the same two-operand layout as the integer ones.
            P = 2
            ParameterReplace(ValueArr(1))
            ParameterReplace(ValueArr(2))

            ' REAL is used for the header and for both lookups.
            Vtip = "REAL"
            ' Length - 1 strips the single "F", e.g. "<=F" gives "<=". REAL goes in the type
            ' field.
            Out = ValueArr(0).Substring(0, ValueArr(0).Length - 1) & Kod & ValueArr(21) & Kod & Vtip & Kod & "" & Kod
            Out = Out & ValueArr(1) & Kod
            Out = Out & ValueArr(2) & Kod
            ' Count 2 for the two operands.
            Out = InstructionDoldur(Out, P)
            Out = Out & GetSymbol(ValueArr(1), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' A numeric second operand such as "1.5" gets an empty field rather than a REAL
            ' lookup.
            If IsNumeric(ValueArr(2)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(2), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            ' Symbol section closed with 2.
            Out = InstructionDoldur(Out, P)

        ElseIf (ValueArr(0) = "UI_F") Or (ValueArr(0) = "F_UI") Or (ValueArr(0) = "SI_F") Or (ValueArr(0) = "F_SI") Or (ValueArr(0) = "BCD_UI") Or (ValueArr(0) = "UI_BCD") Then
            ' The warning does not stop conversion. BCD_UI and UI_BCD fall to Case Else below and
            ' are written as CONV with UINT for both types.
            If (ValueArr(0) = "BCD_UI") Or (ValueArr(0) = "UI_BCD") Then
                ' The message is shown once for each such element exported, and conversion carries
                ' on after it is closed.
                MsgBox("Lanbelio SOFT not support " & ValueArr(0))
            End If
            ' Every conversion has two operands: the value read and the value written.
            P = 2
            ParameterReplace(ValueArr(1))
            ParameterReplace(ValueArr(2))
            ' Vtip2 is declared inside this branch, so its scope ends with the branch. The SCALE
            ' branch declares its own Vtip2 without a clash.
            Dim Vtip2 As String

            ' The Select maps each name to a source and destination type pair. Example: "F_SI"
            ' gives Vtip1 = "REAL" and Vtip2 = "INT".
            Select Case ValueArr(0)
                Case "UI_F"
                    Vtip1 = "UINT"
                    Vtip2 = "REAL"
                Case "SI_F"
                    Vtip1 = "INT"
                    Vtip2 = "REAL"
                Case "F_UI"
                    Vtip1 = "REAL"
                    Vtip2 = "UINT"
                Case "F_SI"
                    Vtip1 = "REAL"
                    Vtip2 = "INT"
                ' Only BCD_UI and UI_BCD reach this case, since the ElseIf above admits no other
                ' names.
                Case Else
                    Vtip1 = "UINT"
                    Vtip2 = "UINT"
            End Select

            ' For CONV the third header field holds the source type and the fourth the destination
            ' type. The two lookups use the same pair, ValueArr(1) as Vtip1 and ValueArr(2) as
            ' Vtip2.
            Out = "CONV" & Kod & ValueArr(21) & Kod & Vtip1 & Kod & Vtip2 & Kod
            ' Operands are written source then destination, in ValueArr order.
            Out = Out & ValueArr(1) & Kod
            Out = Out & ValueArr(2) & Kod
            ' Count 2 for source and destination.
            Out = InstructionDoldur(Out, P)
            ' The source operand is looked up with no literal test, as is the destination on the
            ' next line.
            Out = Out & GetSymbol(ValueArr(1), Vtip1, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(2), Vtip2, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' Closes the symbol section with 2.
            Out = InstructionDoldur(Out, P)

        ElseIf (ValueArr(0) = "SCALE") Then
            ' SCALE has six operands. Unlike most branches, its header carries two types: INT in
            ' the third field and REAL in the fourth.
            P = 6
            ParameterReplace(ValueArr(1))
            ParameterReplace(ValueArr(2))
            ParameterReplace(ValueArr(3))
            ParameterReplace(ValueArr(4))
            ParameterReplace(ValueArr(5))
            ParameterReplace(ValueArr(6))
            ' A separate Vtip2 local to this branch, independent of the one declared in the
            ' conversion branch.
            Dim Vtip2 As String
            ' The first three operands, 1, 2 and 3, are treated as INT.
            Vtip1 = "INT"
            ' The last three written, 5, 6 and 4, are treated as REAL.
            Vtip2 = "REAL"
            ' SCALE writes its operands in the order 1, 2, 3, 5, 6, 4, moving ValueArr(4) to the
            ' end. The symbol section below repeats that order. The first three are looked up as
            ' INT and the last three as REAL. Changing the operand order here means changing the
            ' lookup order to match.
            Out = ValueArr(0) & Kod & ValueArr(21) & Kod & Vtip1 & Kod & Vtip2 & Kod
            Out = Out & ValueArr(1) & Kod
            Out = Out & ValueArr(2) & Kod
            Out = Out & ValueArr(3) & Kod
            Out = Out & ValueArr(5) & Kod
            Out = Out & ValueArr(6) & Kod
            Out = Out & ValueArr(4) & Kod
            ' Count 6 matches the six operand fields. ValueArr(4) is the last of them.
            Out = InstructionDoldur(Out, P)
            ' Symbol lookups follow the same 1, 2, 3, 5, 6, 4 order as the operand values above.
            ' Numeric literals get an empty field so the count stays at P = 6.
            Out = Out & GetSymbol(ValueArr(1), Vtip1, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' The second and third INT operands may be literals. The first is always looked up.
            If IsNumeric(ValueArr(2)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(2), Vtip1, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(3)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(3), Vtip1, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            ' ValueArr(5) and ValueArr(6) are the first two REAL operands, and each may be a
            ' numeric literal.
            If IsNumeric(ValueArr(5)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(5), Vtip2, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(6)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(6), Vtip2, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            ' ValueArr(4), written last, is always looked up as REAL, with no literal test.
            Out = Out & GetSymbol(ValueArr(4), Vtip2, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' Symbol section closed with 6.
            Out = InstructionDoldur(Out, P)

        ElseIf (ValueArr(0) = "CTU") Or (ValueArr(0) = "CTD") Then
            ' The counter number in ValueArr(1) is written with a "C " prefix and looked up under
            ' the same prefixed name as BOOL. For example, "3" becomes "C 3". ValueArr(1) is not
            ' passed to ParameterReplace.
            P = 4
            ' Counters take four operands: the prefixed counter name plus ValueArr(2) to
            ' ValueArr(4), all typed UINT apart from the name.
            ParameterReplace(ValueArr(2))
            ParameterReplace(ValueArr(3))
            ParameterReplace(ValueArr(4))
            ' UINT goes in the header and is used for every operand lookup except the counter
            ' name.
            Vtip = "UINT"
            Out = ValueArr(0) & Kod & ValueArr(21) & Kod & Vtip & Kod & "" & Kod
            ' The prefix makes the first operand "C 3" for a counter number of 3, as the header
            ' comment above describes.
            Out = Out & "C " & ValueArr(1) & Kod
            Out = Out & ValueArr(2) & Kod
            Out = Out & ValueArr(3) & Kod
            Out = Out & ValueArr(4) & Kod
            ' Count 4: the counter name and three operands.
            Out = InstructionDoldur(Out, P)
            ' The lookup name must carry the same "C " prefix as the operand written above, or the
            ' symbol would be searched under the bare number.
            Out = Out & GetSymbol("C " & ValueArr(1), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod

            ' Of the three value operands, only ValueArr(2) may be a numeric literal.
            If IsNumeric(ValueArr(2)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(2), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            ' ValueArr(3) and ValueArr(4) are always looked up as UINT.
            Out = Out & GetSymbol(ValueArr(3), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(4), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' Closes the symbol section with 4.
            Out = InstructionDoldur(Out, P)

        ElseIf (ValueArr(0) = "CTUD") Then
            ' CTUD has one more operand than CTU and CTD: the "C " name plus ValueArr(2) to
            ' ValueArr(5), giving P = 5.
            P = 5
            ' ValueArr(1) is again left out of ParameterReplace. It is written only behind the "C
            ' " prefix.
            ParameterReplace(ValueArr(2))
            ParameterReplace(ValueArr(3))
            ParameterReplace(ValueArr(4))
            ParameterReplace(ValueArr(5))
            Vtip = "UINT"
            Out = ValueArr(0) & Kod & ValueArr(21) & Kod & Vtip & Kod & "" & Kod
            ' Same "C " prefix as the single-direction counters.
            Out = Out & "C " & ValueArr(1) & Kod
            Out = Out & ValueArr(2) & Kod
            Out = Out & ValueArr(3) & Kod
            Out = Out & ValueArr(4) & Kod
            Out = Out & ValueArr(5) & Kod
            ' Count 5 for the counter name and four operands.
            Out = InstructionDoldur(Out, P)
            ' The counter symbol is looked up under the prefixed name as BOOL, matching the CTU
            ' and CTD branches.
            Out = Out & GetSymbol("C " & ValueArr(1), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod

            ' Only ValueArr(2) is tested for a literal. ValueArr(3) to ValueArr(5) are always
            ' looked up.
            If IsNumeric(ValueArr(2)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(2), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            Out = Out & GetSymbol(ValueArr(3), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(4), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(5), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' Symbol section closed with 5.
            Out = InstructionDoldur(Out, P)

        ElseIf (ValueArr(0) = "PID") Then
            ' PID writes eleven operands plus two "???" fields, which gives P = 13. ValueArr(6) is
            ' moved after ValueArr(11). ValueArr(1) is written as it stands without
            ' ParameterReplace.
            P = 13
            ' The ParameterReplace calls follow the write order, with ValueArr(6) last. Each
            ' operand is processed once, before the record is assembled.
            ParameterReplace(ValueArr(2))
            ParameterReplace(ValueArr(3))
            ParameterReplace(ValueArr(4))
            ParameterReplace(ValueArr(5))
            ParameterReplace(ValueArr(7))
            ParameterReplace(ValueArr(8))
            ParameterReplace(ValueArr(9))
            ParameterReplace(ValueArr(10))
            ParameterReplace(ValueArr(11))
            ParameterReplace(ValueArr(6))
            ' PID keeps its own name, and its header type is "???". Each operand's type is given
            ' one by one in the lookups below.
            Out = ValueArr(0) & Kod & ValueArr(21) & Kod & "???" & Kod & "" & Kod
            Out = Out & ValueArr(1) & Kod
            Out = Out & ValueArr(2) & Kod
            Out = Out & ValueArr(3) & Kod
            Out = Out & ValueArr(4) & Kod
            Out = Out & ValueArr(5) & Kod
            Out = Out & ValueArr(7) & Kod
            Out = Out & ValueArr(8) & Kod
            Out = Out & ValueArr(9) & Kod
            Out = Out & ValueArr(10) & Kod
            Out = Out & ValueArr(11) & Kod
            Out = Out & ValueArr(6) & Kod
            ' The two "???" values are written as operands in their own right and count toward P =
            ' 13.
            Out = Out & "???" & Kod
            Out = Out & "???" & Kod
            ' Count 13: eleven ValueArr operands plus the two "???" fields.
            Out = InstructionDoldur(Out, P)
            ' The empty field pairs with ValueArr(1). The lookups that follow use the same order
            ' as the operands above. The two closing empty fields pair with the two "???"
            ' operands, so the symbol count is also 13.
            Out = Out & "" & Kod
            ' ValueArr(2) may be a literal. If not, it is looked up as REAL.
            If IsNumeric(ValueArr(2)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(2), "REAL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            ' ValueArr(3) is always looked up as REAL, with no literal test.
            Out = Out & GetSymbol(ValueArr(3), "REAL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' ValueArr(4) and ValueArr(5) may each be a numeric literal.
            If IsNumeric(ValueArr(4)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(4), "REAL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(5)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(5), "REAL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            ' ValueArr(7), the sixth operand written, may be a literal.
            If IsNumeric(ValueArr(7)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(7), "REAL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(8)) Then
                Out = Out & "" & Kod
            Else
                ' ValueArr(8) is the only PID operand looked up as UINT. ValueArr(9) below is
                ' BOOL, and the rest are REAL.
                Out = Out & GetSymbol(ValueArr(8), "UINT", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            ' ValueArr(9) is always looked up as BOOL.
            Out = Out & GetSymbol(ValueArr(9), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' ValueArr(10) and ValueArr(11) may be literals, and otherwise are REAL.
            If IsNumeric(ValueArr(10)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(10), "REAL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(11)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(11), "REAL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            ' ValueArr(6), written after ValueArr(11), is always looked up as REAL.
            Out = Out & GetSymbol(ValueArr(6), "REAL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & "" & Kod
            Out = Out & "" & Kod
            ' Closes the symbol section with 13, matching the operand section.
            Out = InstructionDoldur(Out, P)

        ElseIf (ValueArr(0) = "PID_STEP") Then
            ' PID_STEP is written as an ACTUATOR record after the warning. Only ValueArr(2) and
            ' ValueArr(8) to ValueArr(19) are kept, in the order 2, 9 to 15, 8, 16 to 19, which
            ' makes 13 fields. ValueArr(1) and ValueArr(3) to ValueArr(7) are dropped.
            MsgBox("Lanbelio SOFT not support PID_S, you can use PID + ACTUATOR")
            ' The ACTUATOR record has thirteen operands, all taken from the PID_STEP inputs as
            ' described above.
            P = 13
            ' Only the thirteen kept operands are passed through ParameterReplace. The dropped
            ' ones are never touched.
            ParameterReplace(ValueArr(2))
            ParameterReplace(ValueArr(9))
            ParameterReplace(ValueArr(10))
            ParameterReplace(ValueArr(11))
            ParameterReplace(ValueArr(12))
            ParameterReplace(ValueArr(13))
            ParameterReplace(ValueArr(14))
            ParameterReplace(ValueArr(15))
            ParameterReplace(ValueArr(8))
            ParameterReplace(ValueArr(16))
            ParameterReplace(ValueArr(17))
            ParameterReplace(ValueArr(18))
            ParameterReplace(ValueArr(19))
            ' The record is named ACTUATOR, not PID_STEP, and uses "???" as its type.
            Out = "ACTUATOR" & Kod & ValueArr(21) & Kod & "???" & Kod & "" & Kod
            ' ValueArr(2) comes first, then ValueArr(9) to ValueArr(15).
            Out = Out & ValueArr(2) & Kod
            Out = Out & ValueArr(9) & Kod
            Out = Out & ValueArr(10) & Kod
            Out = Out & ValueArr(11) & Kod
            Out = Out & ValueArr(12) & Kod
            Out = Out & ValueArr(13) & Kod
            Out = Out & ValueArr(14) & Kod
            Out = Out & ValueArr(15) & Kod
            ' ValueArr(8) is moved after ValueArr(15), ahead of ValueArr(16) to ValueArr(19).
            Out = Out & ValueArr(8) & Kod
            Out = Out & ValueArr(16) & Kod
            Out = Out & ValueArr(17) & Kod
            Out = Out & ValueArr(18) & Kod
            Out = Out & ValueArr(19) & Kod
            ' Count 13 for the kept operands.
            Out = InstructionDoldur(Out, P)

            ' Symbols follow the same 2, 9 to 15, 8, 16 to 19 order as the operands. Only
            ' ValueArr(2), ValueArr(10) and ValueArr(11) may be literals.
            If IsNumeric(ValueArr(2)) Then
                'MENSUBE//
                Out = Out & "" & Kod
            Else
                ' A non-literal ValueArr(2) is looked up as REAL.
                Out = Out & GetSymbol(ValueArr(2), "REAL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If

            ' ValueArr(9) is always looked up as BOOL.
            Out = Out & GetSymbol(ValueArr(9), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod

            ' ValueArr(10) and ValueArr(11) are UINT when they are not literals.
            If IsNumeric(ValueArr(10)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(10), "UINT", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(11)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(11), "UINT", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            ' ValueArr(12) to ValueArr(15) are four BOOL lookups in a row, with no literal test.
            Out = Out & GetSymbol(ValueArr(12), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(13), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(14), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(15), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod

            ' ValueArr(8) is looked up as REAL here, at its moved position after ValueArr(15).
            Out = Out & GetSymbol(ValueArr(8), "REAL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' ValueArr(16) and ValueArr(17) are BOOL.
            Out = Out & GetSymbol(ValueArr(16), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(17), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' The last two, ValueArr(18) and ValueArr(19), are UINT, with no literal test.
            Out = Out & GetSymbol(ValueArr(18), "UINT", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(19), "UINT", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod

            ' Symbol section closed with 13.
            Out = InstructionDoldur(Out, P)
        ElseIf (ValueArr(0) = "PWM") Then
            ' PWM writes ValueArr(1) as it stands, without ParameterReplace. Its symbol slot is
            ' the empty field written first below. The other three operands are looked up as REAL,
            ' UINT and BOOL.
            P = 4
            ' Only ValueArr(2) to ValueArr(4) pass through ParameterReplace. ValueArr(1) is
            ' written unchanged.
            ParameterReplace(ValueArr(2))
            ParameterReplace(ValueArr(3))
            ParameterReplace(ValueArr(4))
            ' PWM keeps its own name with "???" as type.
            Out = ValueArr(0) & Kod & ValueArr(21) & Kod & "???" & Kod & "" & Kod
            Out = Out & ValueArr(1) & Kod
            Out = Out & ValueArr(2) & Kod
            Out = Out & ValueArr(3) & Kod
            Out = Out & ValueArr(4) & Kod
            ' Count 4: ValueArr(1) plus three operands.
            Out = InstructionDoldur(Out, P)
            Out = Out & "" & Kod
            ' ValueArr(2) may be a literal, and otherwise is REAL.
            If IsNumeric(ValueArr(2)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(2), "REAL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            ' ValueArr(3) may be a literal, and otherwise is UINT.
            If IsNumeric(ValueArr(3)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(3), "UINT", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            ' ValueArr(4) is always looked up as BOOL.
            Out = Out & GetSymbol(ValueArr(4), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod

            ' Symbol section closed with 4.
            Out = InstructionDoldur(Out, P)
        ElseIf (ValueArr(0) = "ADD_UI") Or (ValueArr(0) = "SUB_UI") Or (ValueArr(0) = "DIV_UI") Or (ValueArr(0) = "MUL_UI") Or (ValueArr(0) = "MOD_UI") Or (ValueArr(0) = "ADD_SI") Or (ValueArr(0) = "SUB_SI") Or (ValueArr(0) = "DIV_SI") Or (ValueArr(0) = "MUL_SI") Or (ValueArr(0) = "MOD_SI") Or (ValueArr(0) = "ADD_F") Or (ValueArr(0) = "SUB_F") Or (ValueArr(0) = "MUL_F") Or (ValueArr(0) = "DIV_F") Or (ValueArr(0) = "EXPT") Then
            ' The two-input arithmetic operations, integer and REAL, all take three operands: two
            ' inputs and a result.
            P = 3
            ParameterReplace(ValueArr(1))
            ParameterReplace(ValueArr(2))
            ParameterReplace(ValueArr(3))
            ' Every name admitted by the ElseIf matches one case here, so Vtip is always set
            ' before it is used.
            Select Case ValueArr(0)
                Case "ADD_UI", "SUB_UI", "DIV_UI", "MUL_UI", "MOD_UI"
                    Vtip = "UINT"
                Case "ADD_SI", "SUB_SI", "DIV_SI", "MUL_SI", "MOD_SI"
                    Vtip = "INT"
                Case "ADD_F", "SUB_F", "MUL_F", "DIV_F", "EXPT"
                    Vtip = "REAL"

            End Select
            ' EXPT is written whole because its first three letters would give "EXP". That is the
            ' same name the unary branch writes for EXP, and the two would become
            ' indistinguishable.
            If ValueArr(0) = "EXPT" Then
                ' EXPT keeps all four letters and is typed REAL.
                Out = "EXPT" & Kod & ValueArr(21) & Kod & Vtip & Kod & "" & Kod
            Else
                ' Substring(0, 3) keeps only the operation, e.g. "MUL_SI" gives "MUL". Unsigned,
                ' signed and REAL forms differ only by Vtip.
                Out = ValueArr(0).Substring(0, 3) & Kod & ValueArr(21) & Kod & Vtip & Kod & "" & Kod
            End If
            ' Operands are written in ValueArr order: the two inputs, then the result.
            Out = Out & ValueArr(1) & Kod
            Out = Out & ValueArr(2) & Kod
            Out = Out & ValueArr(3) & Kod
            ' Count 3 for the two inputs and the result.
            Out = InstructionDoldur(Out, P)
            ' In this branch either input may be a numeric literal, so both are tested.
            If IsNumeric(ValueArr(1)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(1), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(2)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(2), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            ' The third operand is always looked up, with no literal test.
            Out = Out & GetSymbol(ValueArr(3), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' Closes the symbol section with 3.
            Out = InstructionDoldur(Out, P)
        ElseIf (ValueArr(0) = "INC_UI") Or (ValueArr(0) = "DEC_UI") Or (ValueArr(0) = "INC_SI") Or (ValueArr(0) = "DEC_SI") Or (ValueArr(0) = "NEG_IB") Or (ValueArr(0) = "NEG_IW") Or (ValueArr(0) = "NEG_ID") Or (ValueArr(0) = "ABS_IB") Or (ValueArr(0) = "ABS_IW") Or (ValueArr(0) = "ABS_ID") Or (ValueArr(0) = "NEG_F") Or (ValueArr(0) = "ABS_F") Or (ValueArr(0) = "SQRT") Or (ValueArr(0) = "COS") Or (ValueArr(0) = "ACOS") Or (ValueArr(0) = "SIN") Or (ValueArr(0) = "ASIN") Or (ValueArr(0) = "TAN") Or (ValueArr(0) = "ATAN") Or (ValueArr(0) = "LN") Or (ValueArr(0) = "LOG_10") Or (ValueArr(0) = "EXP") Then
            ' The one-input operations take an input and a result, two operands in all.
            P = 2
            ParameterReplace(ValueArr(1))
            ParameterReplace(ValueArr(2))

            ' Every name admitted by the ElseIf matches one case, so Vtip is always set. SI,
            ' signed-integer NEG and ABS get INT, UI gets UINT, and the float forms get REAL.
            Select Case ValueArr(0)
                Case "INC_UI", "DEC_UI"
                    Vtip = "UINT"
                Case "INC_SI", "DEC_SI"
                    Vtip = "INT"
                ' Byte, word and double NEG and ABS forms are all typed INT.
                Case "NEG_IB", "NEG_IW", "NEG_ID", "ABS_IB", "ABS_IW", "ABS_ID"
                    Vtip = "INT"
                Case "SQRT", "NEG_F", "ABS_F"
                    Vtip = "REAL"
                Case "COS", "ACOS", "SIN", "ASIN", "TAN", "ATAN", "LN", "LOG_10", "EXP"
                    Vtip = "REAL"
            End Select


            ' These four names are exactly four letters long, so Substring(0, 4) keeps them whole.
            ' Cutting to three, as the Else does, would give "ACO", "ASI", "ATA" or "SQR".
            If (ValueArr(0) = "ACOS") Or (ValueArr(0) = "ASIN") Or (ValueArr(0) = "ATAN") Or (ValueArr(0) = "SQRT") Then
                ' Example: "ACOS" gives "ACOS", since the four-character substring is the whole
                ' string.
                Out = ValueArr(0).Substring(0, 4) & Kod & ValueArr(21) & Kod & Vtip & Kod & "" & Kod
            ElseIf (ValueArr(0) = "LOG_10") Then
                ' LOG_10 is written whole. Three characters would give "LOG", and four would give
                ' "LOG_".
                Out = "LOG_10" & Kod & ValueArr(21) & Kod & Vtip & Kod & "" & Kod
            ElseIf (ValueArr(0) = "LN") Then
                ' LN is written whole because it has only two characters. Substring(0, 3) would
                ' throw ArgumentOutOfRangeException on it.
                Out = "LN" & Kod & ValueArr(21) & Kod & Vtip & Kod & "" & Kod

            Else
                ' Substring(0, 3) drops the suffix, e.g. "INC_UI" gives "INC", "NEG_IB" gives
                ' "NEG", "ABS_F" gives "ABS". COS, SIN, TAN and EXP are already three letters and
                ' pass through unchanged.
                Out = ValueArr(0).Substring(0, 3) & Kod & ValueArr(21) & Kod & Vtip & Kod & "" & Kod
            End If
            ' Input, then result.
            Out = Out & ValueArr(1) & Kod
            Out = Out & ValueArr(2) & Kod
            ' Count 2 for input and result.
            Out = InstructionDoldur(Out, P)
            ' The input may be a numeric literal, which gets an empty field.
            If IsNumeric(ValueArr(1)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(1), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If

            ' The result operand is always looked up.
            Out = Out & GetSymbol(ValueArr(2), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod

            ' Symbol section closed with 2.
            Out = InstructionDoldur(Out, P)

        ElseIf (ValueArr(0) = "LIM_UI") Or (ValueArr(0) = "LIM_SI") Or (ValueArr(0) = "LIM_F") Then
            ' The limit operations take four operands. The first and fourth are always looked up,
            ' and the middle two may be literals.
            P = 4
            ParameterReplace(ValueArr(1))
            ParameterReplace(ValueArr(2))
            ParameterReplace(ValueArr(3))
            ParameterReplace(ValueArr(4))
            ' LIM_UI is UINT, LIM_SI is INT and LIM_F is REAL. Input and output bounds share
            ' the same type.
            Vtip = "UINT"
            ' The later line wins, so each name maps to exactly one type. Example: "LIM_F" gives
            ' "REAL".
            If ValueArr(0) = "LIM_SI" Then Vtip = "INT"
            If ValueArr(0) = "LIM_F" Then Vtip = "REAL"
            ' All three variants are written as "LIM". They are told apart by the type field.
            Out = "LIM" & Kod & ValueArr(21) & Kod & Vtip & Kod & "" & Kod
            ' The four operands are written in ValueArr order.
            Out = Out & ValueArr(1) & Kod
            Out = Out & ValueArr(2) & Kod
            Out = Out & ValueArr(3) & Kod
            Out = Out & ValueArr(4) & Kod
            ' Count 4 for the four operands.
            Out = InstructionDoldur(Out, P)
            ' The first operand is always looked up, with no literal test.
            Out = Out & GetSymbol(ValueArr(1), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' The second and third operands may be numeric literals, e.g. fixed bounds such as "0"
            ' or "100".
            If IsNumeric(ValueArr(2)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(2), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(3)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(3), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            ' The fourth operand is always looked up.
            Out = Out & GetSymbol(ValueArr(4), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' Closes the symbol section with 4.
            Out = InstructionDoldur(Out, P)

        ElseIf (ValueArr(0) = "MOV_B") Or (ValueArr(0) = "MOV_W") Or (ValueArr(0) = "MOV_D") Then
            ' The three move widths collapse into one MOVE record whose type is worked out from
            ' its operands, not from the name.
            P = 2
            ParameterReplace(ValueArr(1))
            ParameterReplace(ValueArr(2))
            ' The destination's type decides the MOVE type first. When GetTypeFromAddress returns
            ' the "*TypeHere*" marker, this branch treats it as no type found for that address.
            Vtip = GetTypeFromAddress(ValueArr(2), DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol)
            ' "*TypeHere*" is compared as an exact string, so only that exact return value
            ' triggers the fallback.
            If Vtip = "*TypeHere*" Then
                ' Fallback order: destination type, then source type if the source is not a
                ' literal, then a guess from the literal's text. UINT is used when nothing else
                ' applies.
                If Not IsNumeric(ValueArr(1)) Then
                    ' Only a non-literal source is used to look up a type.
                    Vtip = GetTypeFromAddress(ValueArr(1), DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol)
                    ' If the source has no type either, UINT is the last resort.
                    If Vtip = "*TypeHere*" Then
                        Vtip = "UINT"
                    Else
                        ' A type found for the source is passed through GetGenericType, as a type
                        ' found for the destination is.
                        Vtip = GetGenericType(Vtip)
                    End If
                Else
                    ' A numeric literal with a period or comma is typed REAL, e.g. "1.5" or "1,5".
                    ' A literal like "100" stays UINT. Both marks are checked because the decimal
                    ' mark can be either.
                    If ValueArr(1).Contains(".") Or ValueArr(1).Contains(",") Then
                        ' Example: "2.5" makes the move REAL even when the destination had no
                        ' known type.
                        Vtip = "REAL"
                    Else
                        ' Example: "100" gives UINT.
                        Vtip = "UINT"
                    End If
                End If
            Else
                ' A found type always goes through GetGenericType. The result is used in the
                ' header and in both symbol lookups.
                Vtip = GetGenericType(Vtip)
            End If

            ' All three widths write the name "MOVE". The width is carried only by the Vtip worked
            ' out above.
            Out = "MOVE" & Kod & ValueArr(21) & Kod & Vtip & Kod & "" & Kod
            ' Source, then destination.
            Out = Out & ValueArr(1) & Kod
            Out = Out & ValueArr(2) & Kod
            ' Count 2 for source and destination.
            Out = InstructionDoldur(Out, P)
            ' A numeric source gets an empty symbol field.
            If IsNumeric(ValueArr(1)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(1), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            ' The destination is always looked up with the same Vtip.
            Out = Out & GetSymbol(ValueArr(2), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' Symbol section closed with 2.
            Out = InstructionDoldur(Out, P)

        ElseIf (ValueArr(0) = "MOV_BLK") Or (ValueArr(0) = "FILL_BLK") Or (ValueArr(0) = "FIELD_R") Or (ValueArr(0) = "FIELD_W") Then
            ' The block operations take three operands. The first two may be literals, and the
            ' third is always looked up.
            P = 3
            ParameterReplace(ValueArr(1))
            ParameterReplace(ValueArr(2))
            ParameterReplace(ValueArr(3))
            ' UINT is used for the header and for every lookup in this branch.
            Vtip = "UINT"
            ' Each of the four names admitted by the ElseIf has a case, so Out always receives a
            ' header before the operands are appended.
            Select Case ValueArr(0)
                ' The source block names are mapped to the target names MOVE_BLK, FILL_BLK,
                ' FIELD_READ and FIELD_WRITE. All four use UINT for every operand.
                Case "MOV_BLK"
                    Out = "MOVE_BLK" & Kod & ValueArr(21) & Kod & Vtip & Kod & "" & Kod
                Case "FILL_BLK"
                    Out = "FILL_BLK" & Kod & ValueArr(21) & Kod & Vtip & Kod & "" & Kod
                Case "FIELD_R"
                    Out = "FIELD_READ" & Kod & ValueArr(21) & Kod & Vtip & Kod & "" & Kod
                Case "FIELD_W"
                    Out = "FIELD_WRITE" & Kod & ValueArr(21) & Kod & Vtip & Kod & "" & Kod
            End Select
            ' Operands are written in ValueArr order, with no reordering.
            Out = Out & ValueArr(1) & Kod
            Out = Out & ValueArr(2) & Kod
            Out = Out & ValueArr(3) & Kod
            ' Count 3 for the three operands.
            Out = InstructionDoldur(Out, P)
            ' The first two operands are each tested for a numeric literal.
            If IsNumeric(ValueArr(1)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(1), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(2)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(2), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            ' The third operand is always looked up.
            Out = Out & GetSymbol(ValueArr(3), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' Symbol section closed with 3.
            Out = InstructionDoldur(Out, P)
        ElseIf (ValueArr(0) = "MC_INIT") Or (ValueArr(0) = "MC_HOME") Or (ValueArr(0) = "MC_HALT") Or (ValueArr(0) = "MC_MV_ABS") Or (ValueArr(0) = "MC_MV_REL") Or (ValueArr(0) = "MC_MV_VEL") Or (ValueArr(0) = "MC_JOG") Or (ValueArr(0) = "MC_WRITE") Or (ValueArr(0) = "MC_READ") Or (ValueArr(0) = "RCV") Or (ValueArr(0) = "SEND") Or (ValueArr(0) = "USEND") Or (ValueArr(0) = "SPI") Then

            ' These blocks are passed through under their own names with "???" as type.
            Out = ValueArr(0) & Kod & ValueArr(21) & Kod & "???" & Kod & "" & Kod
            ' ValueArr(1) is written without ParameterReplace. It is the only operand here that is
            ' not processed.
            Out = Out & ValueArr(1) & Kod
            ' instDec starts at 1 to count ValueArr(1), which has already been written.
            instDec = 1
            ' Operands are read from index 2 up to the first empty entry, and never past index 20.
            ' instDec counts ValueArr(1) plus those entries. Example: entries 2, 3 and 4 filled
            ' and entry 5 empty give instDec = 4.
            For i_ = 2 To 20
                ' The scan stops at the first empty entry, so a filled entry after a gap is
                ' dropped. Example: entries 2 and 4 filled with entry 3 empty writes only entry 2
                ' and gives instDec = 2.
                If ValueArr(i_) = "" Then Exit For
                ' Each scanned operand is processed just before it is written, in index order.
                ParameterReplace(ValueArr(i_))
                Out = Out & ValueArr(i_) & Kod
                instDec += 1
            Next
            ' instDec covers ValueArr(1) plus every scanned operand.
            Out = InstructionDoldur(Out, instDec)
            ' ValueArr(1) is written as it stands and never looked up, so its symbol slot is left
            ' empty.
            Out = Out & "" & Kod
            'NEW CODE 06_10_2022
            For i_ = 2 To instDec
                ' The loop above runs from 2 to instDec, exactly the indexes written in the first
                ' pass, because the last index written is 1 + (count of scanned operands) =
                ' instDec. Example: instDec = 4 covers indexes 2, 3 and 4. With instDec = 1 the
                ' loop does not run.
                If IsNumeric(ValueArr(i_)) Then
                    Out = Out & "" & Kod
                Else
                    ' With no fixed signature for these blocks, each operand's type comes from
                    ' GetDefaultType on its own text rather than from a branch-wide Vtip.
                    Out = Out & GetSymbol(ValueArr(i_), GetDefaultType(ValueArr(i_)), DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
                End If
            Next
            ' Closes the symbol section with the same instDec, giving one symbol field per operand
            ' field.
            Out = InstructionDoldur(Out, instDec)

        ElseIf (ValueArr(0) = "MASTER") Then
            ' MASTER writes operands in the order 1, 2, 3, 4, 5, 11, 6, 7, 10, 8, 9, 12, which
            ' gives 12 fields = P.
            P = 12
            ' ValueArr(1) is left out of ParameterReplace, like the other blocks whose first
            ' symbol field is left empty.
            ParameterReplace(ValueArr(2))
            ParameterReplace(ValueArr(3))
            ParameterReplace(ValueArr(4))
            ParameterReplace(ValueArr(5))
            ParameterReplace(ValueArr(6))
            ParameterReplace(ValueArr(7))
            ParameterReplace(ValueArr(8))
            ParameterReplace(ValueArr(9))
            ParameterReplace(ValueArr(10))
            ParameterReplace(ValueArr(11))
            ParameterReplace(ValueArr(12))
            Vtip = "UINT"
            ' MASTER keeps its name and is typed UINT.
            Out = ValueArr(0) & Kod & ValueArr(21) & Kod & Vtip & Kod & "" & Kod
            ' ValueArr(1) is written unchanged, followed by ValueArr(2) to ValueArr(5) in order.
            Out = Out & ValueArr(1) & Kod
            Out = Out & ValueArr(2) & Kod
            Out = Out & ValueArr(3) & Kod
            Out = Out & ValueArr(4) & Kod
            Out = Out & ValueArr(5) & Kod
            ' ValueArr(11) is moved ahead of ValueArr(6), and ValueArr(10) sits between
            ' ValueArr(7) and ValueArr(8).
            Out = Out & ValueArr(11) & Kod
            Out = Out & ValueArr(6) & Kod
            Out = Out & ValueArr(7) & Kod
            Out = Out & ValueArr(10) & Kod
            Out = Out & ValueArr(8) & Kod
            Out = Out & ValueArr(9) & Kod
            Out = Out & ValueArr(12) & Kod
            ' Count 12 for the twelve operands.
            Out = InstructionDoldur(Out, P)
            ' The empty field pairs with ValueArr(1). The lookups below repeat the operand order,
            ' with 7, 10, 8 and 9 as BOOL.
            Out = Out & "" & Kod
            ' ValueArr(2) is always looked up. ValueArr(3) may be a literal.
            Out = Out & GetSymbol(ValueArr(2), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            If IsNumeric(ValueArr(3)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(3), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            ' ValueArr(4) is always looked up. ValueArr(5) may be a literal.
            Out = Out & GetSymbol(ValueArr(4), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            If IsNumeric(ValueArr(5)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(5), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            ' ValueArr(11) is tested for a literal at its moved position.
            If IsNumeric(ValueArr(11)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(11), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            ' ValueArr(6) is always looked up as UINT.
            Out = Out & GetSymbol(ValueArr(6), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(7), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(10), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(8), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(9), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' ValueArr(12), written last, is looked up as UINT.
            Out = Out & GetSymbol(ValueArr(12), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod

            ' Symbol section closed with 12.
            Out = InstructionDoldur(Out, P)

        ElseIf (ValueArr(0) = "SLAVE") Then
            ' SLAVE writes operands in the order 1, 4, 5, 11, 2, 3, 6, 10, 7, 8, 9, which gives 11
            ' fields = P.
            P = 11
            ' ValueArr(1) is again excluded from ParameterReplace. ValueArr(2) to ValueArr(11) are
            ' processed.
            ParameterReplace(ValueArr(2))
            ParameterReplace(ValueArr(3))
            ParameterReplace(ValueArr(4))
            ParameterReplace(ValueArr(5))
            ParameterReplace(ValueArr(6))
            ParameterReplace(ValueArr(7))
            ParameterReplace(ValueArr(8))
            ParameterReplace(ValueArr(9))
            ParameterReplace(ValueArr(10))
            ParameterReplace(ValueArr(11))
            Vtip = "UINT"
            ' SLAVE keeps its name and is typed UINT.
            Out = ValueArr(0) & Kod & ValueArr(21) & Kod & Vtip & Kod & "" & Kod
            Out = Out & ValueArr(1) & Kod
            ' ValueArr(4), ValueArr(5) and ValueArr(11) come before ValueArr(2) and ValueArr(3) in
            ' the written order.
            Out = Out & ValueArr(4) & Kod
            Out = Out & ValueArr(5) & Kod
            Out = Out & ValueArr(11) & Kod
            Out = Out & ValueArr(2) & Kod
            Out = Out & ValueArr(3) & Kod
            Out = Out & ValueArr(6) & Kod
            Out = Out & ValueArr(10) & Kod
            Out = Out & ValueArr(7) & Kod
            Out = Out & ValueArr(8) & Kod
            Out = Out & ValueArr(9) & Kod
            ' Count 11 for the eleven operands.
            Out = InstructionDoldur(Out, P)
            ' The empty field pairs with ValueArr(1). The lookups below follow the same order as
            ' the operands.
            Out = Out & "" & Kod

            ' ValueArr(4) is always looked up. ValueArr(5) may be a literal.
            Out = Out & GetSymbol(ValueArr(4), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            If IsNumeric(ValueArr(5)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(5), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            ' ValueArr(11) and ValueArr(2) are always looked up as UINT.
            Out = Out & GetSymbol(ValueArr(11), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(2), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' ValueArr(3) may be a literal.
            If IsNumeric(ValueArr(3)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(3), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            ' ValueArr(6) is always looked up as UINT, the last of the UINT lookups here.
            Out = Out & GetSymbol(ValueArr(6), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' ValueArr(10), ValueArr(7), ValueArr(8) and ValueArr(9) are the BOOL operands, looked
            ' up in written order.
            Out = Out & GetSymbol(ValueArr(10), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod

            Out = Out & GetSymbol(ValueArr(7), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(8), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(9), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod

            ' Closes the symbol section with 11.
            Out = InstructionDoldur(Out, P)

        ElseIf (ValueArr(0) = "TRCV") Or (ValueArr(0) = "URCV") Then
            ' TRCV and URCV write operands in the order 3, 4, 5, 1, 6, 2, 7, 9, 8, which gives 9
            ' fields = P.
            P = 9
            ' Here all nine operands, ValueArr(1) included, pass through ParameterReplace.
            ParameterReplace(ValueArr(1))
            ParameterReplace(ValueArr(2))
            ParameterReplace(ValueArr(3))
            ParameterReplace(ValueArr(4))
            ParameterReplace(ValueArr(5))
            ParameterReplace(ValueArr(6))
            ParameterReplace(ValueArr(7))
            ParameterReplace(ValueArr(8))
            ParameterReplace(ValueArr(9))
            Vtip = "UINT"
            ' TRCV and URCV keep their own names and share the UINT layout.
            Out = ValueArr(0) & Kod & ValueArr(21) & Kod & Vtip & Kod & "" & Kod
            ' ValueArr(3) is written first, not ValueArr(1).
            Out = Out & ValueArr(3) & Kod
            Out = Out & ValueArr(4) & Kod
            Out = Out & ValueArr(5) & Kod
            ' ValueArr(1) is written fourth.
            Out = Out & ValueArr(1) & Kod
            Out = Out & ValueArr(6) & Kod
            Out = Out & ValueArr(2) & Kod
            Out = Out & ValueArr(7) & Kod
            Out = Out & ValueArr(9) & Kod
            Out = Out & ValueArr(8) & Kod
            ' Count 9 for the nine operands.
            Out = InstructionDoldur(Out, P)
            ' The empty field pairs with ValueArr(3), the first operand written. It is never
            ' looked up even though it went through ParameterReplace.
            Out = Out & "" & Kod
            ' ValueArr(4) is always looked up. ValueArr(5) may be a literal.
            Out = Out & GetSymbol(ValueArr(4), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            If IsNumeric(ValueArr(5)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(5), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If

            ' ValueArr(1), ValueArr(6) and ValueArr(2) are always looked up as UINT, in written
            ' order.
            Out = Out & GetSymbol(ValueArr(1), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(6), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod

            Out = Out & GetSymbol(ValueArr(2), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' ValueArr(7), ValueArr(9) and ValueArr(8) are BOOL, matching their written order.
            Out = Out & GetSymbol(ValueArr(7), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(9), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(8), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod

            ' Symbol section closed with 9.
            Out = InstructionDoldur(Out, P)

        ElseIf (ValueArr(0) = "TSEND") Then
            ' TSEND writes operands in the order 2, 3, 4, 5, 9, 1, 6, 8, 7, 10. The symbol section
            ' below repeats this order exactly with no leading empty field.
            P = 10
            ' All ten TSEND operands pass through ParameterReplace.
            ParameterReplace(ValueArr(1))
            ParameterReplace(ValueArr(2))
            ParameterReplace(ValueArr(3))
            ParameterReplace(ValueArr(4))
            ParameterReplace(ValueArr(5))
            ParameterReplace(ValueArr(6))
            ParameterReplace(ValueArr(7))
            ParameterReplace(ValueArr(8))
            ParameterReplace(ValueArr(9))
            ParameterReplace(ValueArr(10))

            Vtip = "UINT"
            ' TSEND keeps its name and is typed UINT.
            Out = ValueArr(0) & Kod & ValueArr(21) & Kod & Vtip & Kod & "" & Kod
            ' ValueArr(2) to ValueArr(5) come first, then ValueArr(9), then ValueArr(1).
            Out = Out & ValueArr(2) & Kod
            Out = Out & ValueArr(3) & Kod
            Out = Out & ValueArr(4) & Kod
            Out = Out & ValueArr(5) & Kod
            Out = Out & ValueArr(9) & Kod
            Out = Out & ValueArr(1) & Kod
            Out = Out & ValueArr(6) & Kod
            Out = Out & ValueArr(8) & Kod
            Out = Out & ValueArr(7) & Kod
            Out = Out & ValueArr(10) & Kod
            ' Count 10 for the ten operands.
            Out = InstructionDoldur(Out, P)
            ' The first five written operands may each be a numeric literal.
            If IsNumeric(ValueArr(2)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(2), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(3)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(3), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(4)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(4), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(5)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(5), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(9)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(9), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            ' ValueArr(1) is always looked up as UINT, at its written position.
            Out = Out & GetSymbol(ValueArr(1), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' ValueArr(6), ValueArr(8) and ValueArr(7) are the BOOL operands.
            Out = Out & GetSymbol(ValueArr(6), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod

            Out = Out & GetSymbol(ValueArr(8), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(7), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' ValueArr(10), written last, is looked up as UINT.
            Out = Out & GetSymbol(ValueArr(10), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' Closes the symbol section with 10.
            Out = InstructionDoldur(Out, P)

        ElseIf (ValueArr(0) = "TSERVER") Then
            ' TSERVER writes operands in the order 2, 3, 4, 8, 9, 10, 1, 5, 6, 7, 11, 14, 12, 13,
            ' which gives 14 fields = P. The lookups below use the same order.
            P = 14
            ' All fourteen TSERVER operands pass through ParameterReplace.
            ParameterReplace(ValueArr(1))
            ParameterReplace(ValueArr(2))
            ParameterReplace(ValueArr(3))
            ParameterReplace(ValueArr(4))
            ParameterReplace(ValueArr(5))
            ParameterReplace(ValueArr(6))
            ParameterReplace(ValueArr(7))
            ParameterReplace(ValueArr(8))
            ParameterReplace(ValueArr(9))
            ParameterReplace(ValueArr(10))
            ParameterReplace(ValueArr(11))
            ParameterReplace(ValueArr(12))
            ParameterReplace(ValueArr(13))
            ParameterReplace(ValueArr(14))

            Vtip = "UINT"
            ' TSERVER keeps its name and is typed UINT.
            Out = ValueArr(0) & Kod & ValueArr(21) & Kod & Vtip & Kod & "" & Kod
            ' ValueArr(2) to ValueArr(4) come first, then ValueArr(8) to ValueArr(10), then
            ' ValueArr(1).
            Out = Out & ValueArr(2) & Kod
            Out = Out & ValueArr(3) & Kod
            Out = Out & ValueArr(4) & Kod
            Out = Out & ValueArr(8) & Kod
            Out = Out & ValueArr(9) & Kod
            Out = Out & ValueArr(10) & Kod
            Out = Out & ValueArr(1) & Kod
            Out = Out & ValueArr(5) & Kod
            Out = Out & ValueArr(6) & Kod
            Out = Out & ValueArr(7) & Kod
            Out = Out & ValueArr(11) & Kod
            Out = Out & ValueArr(14) & Kod
            Out = Out & ValueArr(12) & Kod
            Out = Out & ValueArr(13) & Kod
            ' Count 14 for the fourteen operands.
            Out = InstructionDoldur(Out, P)
            ' The first three written operands may be literals.
            If IsNumeric(ValueArr(2)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(2), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(3)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(3), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(4)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(4), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            ' ValueArr(8) is looked up as BOOL, but a numeric literal in that slot still gets an
            ' empty field.
            If IsNumeric(ValueArr(8)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(8), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            ' ValueArr(9) and ValueArr(10) may be literals, and otherwise are UINT.
            If IsNumeric(ValueArr(9)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(9), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(10)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(10), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If

            ' ValueArr(1), ValueArr(5) and ValueArr(6) are always looked up as UINT.
            Out = Out & GetSymbol(ValueArr(1), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(5), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(6), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod

            ' ValueArr(7), ValueArr(11), ValueArr(14) and ValueArr(12) are BOOL, following the
            ' written order.
            Out = Out & GetSymbol(ValueArr(7), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(11), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(14), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(12), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' ValueArr(13), written last, is UINT.
            Out = Out & GetSymbol(ValueArr(13), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod

            ' Symbol section closed with 14.
            Out = InstructionDoldur(Out, P)
        ElseIf (ValueArr(0) = "TCLIENT") Then
            ' TCLIENT writes operands in the order 2, 3, 4, 5, 6, 7, 14, 1, 8, 9, 12, 13, 10, 11,
            ' 15, which gives 15 fields = P. The lookups below use the same order.
            P = 15
            ' All fifteen TCLIENT operands pass through ParameterReplace.
            ParameterReplace(ValueArr(1))
            ParameterReplace(ValueArr(2))
            ParameterReplace(ValueArr(3))
            ParameterReplace(ValueArr(4))
            ParameterReplace(ValueArr(5))
            ParameterReplace(ValueArr(6))
            ParameterReplace(ValueArr(7))
            ParameterReplace(ValueArr(8))
            ParameterReplace(ValueArr(9))
            ParameterReplace(ValueArr(10))
            ParameterReplace(ValueArr(11))
            ParameterReplace(ValueArr(12))
            ParameterReplace(ValueArr(13))
            ParameterReplace(ValueArr(14))
            ParameterReplace(ValueArr(15))

            Vtip = "UINT"
            ' TCLIENT keeps its name and is typed UINT.
            Out = ValueArr(0) & Kod & ValueArr(21) & Kod & Vtip & Kod & "" & Kod
            ' ValueArr(2) to ValueArr(7) come first, then ValueArr(14), then ValueArr(1).
            Out = Out & ValueArr(2) & Kod
            Out = Out & ValueArr(3) & Kod
            Out = Out & ValueArr(4) & Kod
            Out = Out & ValueArr(5) & Kod
            Out = Out & ValueArr(6) & Kod
            Out = Out & ValueArr(7) & Kod
            Out = Out & ValueArr(14) & Kod
            Out = Out & ValueArr(1) & Kod
            Out = Out & ValueArr(8) & Kod
            Out = Out & ValueArr(9) & Kod
            Out = Out & ValueArr(12) & Kod
            Out = Out & ValueArr(13) & Kod
            Out = Out & ValueArr(10) & Kod
            Out = Out & ValueArr(11) & Kod
            Out = Out & ValueArr(15) & Kod
            ' Count 15 for the fifteen operands.
            Out = InstructionDoldur(Out, P)
            ' The first seven written operands, ValueArr(2) to ValueArr(7) and ValueArr(14), may
            ' each be a literal.
            If IsNumeric(ValueArr(2)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(2), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(3)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(3), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(4)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(4), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(5)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(5), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(6)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(6), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(7)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(7), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(14)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(14), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If

            ' ValueArr(1) and ValueArr(8) are always looked up as UINT.
            Out = Out & GetSymbol(ValueArr(1), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(8), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' ValueArr(9), ValueArr(12), ValueArr(13), ValueArr(10) and ValueArr(11) are the BOOL
            ' operands, in written order.
            Out = Out & GetSymbol(ValueArr(9), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod

            Out = Out & GetSymbol(ValueArr(12), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(13), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(10), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(11), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod

            ' ValueArr(15), written last, is UINT.
            Out = Out & GetSymbol(ValueArr(15), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod

            ' Closes the symbol section with 15.
            Out = InstructionDoldur(Out, P)
        ElseIf (ValueArr(0) = "USERVER") Then
            ' USERVER writes operands in the order 2, 3, 4, 8, 9, 10, 1, 5, 6, 7, 11, 12, 13,
            ' which gives 13 fields = P. The lookups below use the same order.
            P = 13
            ' All thirteen USERVER operands pass through ParameterReplace.
            ParameterReplace(ValueArr(1))
            ParameterReplace(ValueArr(2))
            ParameterReplace(ValueArr(3))
            ParameterReplace(ValueArr(4))
            ParameterReplace(ValueArr(5))
            ParameterReplace(ValueArr(6))
            ParameterReplace(ValueArr(7))
            ParameterReplace(ValueArr(8))
            ParameterReplace(ValueArr(9))
            ParameterReplace(ValueArr(10))
            ParameterReplace(ValueArr(11))
            ParameterReplace(ValueArr(12))
            ParameterReplace(ValueArr(13))

            Vtip = "UINT"
            ' USERVER keeps its name and is typed UINT. Its order matches TSERVER up to
            ' ValueArr(11).
            Out = ValueArr(0) & Kod & ValueArr(21) & Kod & Vtip & Kod & "" & Kod
            Out = Out & ValueArr(2) & Kod
            Out = Out & ValueArr(3) & Kod
            Out = Out & ValueArr(4) & Kod
            Out = Out & ValueArr(8) & Kod
            Out = Out & ValueArr(9) & Kod
            Out = Out & ValueArr(10) & Kod
            Out = Out & ValueArr(1) & Kod
            Out = Out & ValueArr(5) & Kod
            Out = Out & ValueArr(6) & Kod
            Out = Out & ValueArr(7) & Kod
            Out = Out & ValueArr(11) & Kod
            Out = Out & ValueArr(12) & Kod
            Out = Out & ValueArr(13) & Kod
            ' Count 13 for the thirteen operands.
            Out = InstructionDoldur(Out, P)
            ' The first six written operands may be literals. ValueArr(8) is BOOL when it is not
            ' one.
            If IsNumeric(ValueArr(2)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(2), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(3)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(3), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(4)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(4), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(8)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(8), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(9)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(9), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(10)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(10), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If

            ' ValueArr(1), ValueArr(5) and ValueArr(6) are always looked up as UINT.
            Out = Out & GetSymbol(ValueArr(1), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(5), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(6), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' ValueArr(7), ValueArr(11), ValueArr(12) and ValueArr(13) are BOOL. Unlike TSERVER,
            ' the last operand is BOOL too.
            Out = Out & GetSymbol(ValueArr(7), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod

            Out = Out & GetSymbol(ValueArr(11), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(12), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(13), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' Symbol section closed with 13.
            Out = InstructionDoldur(Out, P)
        ElseIf (ValueArr(0) = "UCLIENT") Then
            ' UCLIENT writes operands in the order 2, 3, 4, 5, 6, 7, 12, 1, 8, 9, 10, 11, 13,
            ' which gives 13 fields = P. The lookups below use the same order.
            P = 13
            ' All thirteen UCLIENT operands pass through ParameterReplace.
            ParameterReplace(ValueArr(1))
            ParameterReplace(ValueArr(2))
            ParameterReplace(ValueArr(3))
            ParameterReplace(ValueArr(4))
            ParameterReplace(ValueArr(5))
            ParameterReplace(ValueArr(6))
            ParameterReplace(ValueArr(7))
            ParameterReplace(ValueArr(8))
            ParameterReplace(ValueArr(9))
            ParameterReplace(ValueArr(10))
            ParameterReplace(ValueArr(11))
            ParameterReplace(ValueArr(12))
            ParameterReplace(ValueArr(13))

            Vtip = "UINT"
            ' UCLIENT keeps its name and is typed UINT.
            Out = ValueArr(0) & Kod & ValueArr(21) & Kod & Vtip & Kod & "" & Kod
            ' ValueArr(2) to ValueArr(7) come first, then ValueArr(12), then ValueArr(1).
            Out = Out & ValueArr(2) & Kod
            Out = Out & ValueArr(3) & Kod
            Out = Out & ValueArr(4) & Kod
            Out = Out & ValueArr(5) & Kod
            Out = Out & ValueArr(6) & Kod
            Out = Out & ValueArr(7) & Kod
            Out = Out & ValueArr(12) & Kod
            Out = Out & ValueArr(1) & Kod
            Out = Out & ValueArr(8) & Kod
            Out = Out & ValueArr(9) & Kod
            Out = Out & ValueArr(10) & Kod
            Out = Out & ValueArr(11) & Kod
            Out = Out & ValueArr(13) & Kod
            ' Count 13 for the thirteen operands.
            Out = InstructionDoldur(Out, P)
            ' The first seven written operands may each be a literal.
            If IsNumeric(ValueArr(2)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(2), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(3)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(3), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(4)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(4), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(5)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(5), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(6)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(6), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(7)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(7), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            If IsNumeric(ValueArr(12)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(12), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If

            ' ValueArr(1) and ValueArr(8) are always looked up as UINT.
            Out = Out & GetSymbol(ValueArr(1), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(8), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' ValueArr(9), ValueArr(10) and ValueArr(11) are BOOL.
            Out = Out & GetSymbol(ValueArr(9), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod

            Out = Out & GetSymbol(ValueArr(10), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            Out = Out & GetSymbol(ValueArr(11), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod

            ' ValueArr(13), written last, is UINT.
            Out = Out & GetSymbol(ValueArr(13), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod

            ' Closes the symbol section with 13.
            Out = InstructionDoldur(Out, P)
        ElseIf ValueArr(0) = "Call PB" Then
            ' Program and function block calls share the record name "CALL". The "PB " or "FB "
            ' prefix on the first operand tells them apart.
            Out = "CALL" & Kod & ValueArr(21) & Kod & "???" & Kod & "" & Kod
            ' The block number gets a "PB " prefix and is looked up with an empty type string,
            ' since a block call has no data type.
            Out = Out & "PB " & ValueArr(1) & Kod
            ' Count 1 for the single block field.
            Out = InstructionDoldur(Out, 1)
            ' The symbol is looked up under the prefixed name, e.g. "PB 2", the same text as the
            ' operand field.
            Out = Out & GetSymbol("PB " & ValueArr(1), "", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' Symbol section closed with 1.
            Out = InstructionDoldur(Out, 1)
        ElseIf ValueArr(0) = "Call FB" Then
            ' Same CALL header as the PB branch.
            Out = "CALL" & Kod & ValueArr(21) & Kod & "???" & Kod & "" & Kod
            ' ValueArr(1) gets the "FB " prefix and is not passed to ParameterReplace.
            Out = Out & "FB " & ValueArr(1) & Kod
            ' I0 counts the fields written so far and starts at 1 for the block field.
            Dim I0 As Integer = 1
            ' I1 is the ValueArr index being scanned and starts at the first parameter.
            Dim I1 As Integer = 2
            ' Parameters start at index 2 and stop at the first empty entry or after index 9, so
            ' at most eight are taken. I0 ends as 1 plus the number taken, the 1 being the "FB n"
            ' field. Example: ValueArr(2) = "5", ValueArr(3) = "True", ValueArr(4) a variable name
            ' and ValueArr(5) = "" give I0 = 4.
            Do
                ' If ValueArr(2) is already empty, the loop leaves at once and I0 stays 1.
                If ValueArr(I1) = "" Then Exit Do
                ' I0 rises once for each parameter written, before its field is appended.
                I0 = I0 + 1
                ' Numeric literals and the exact spellings "True" and "False" skip
                ' ParameterReplace. The test is case-sensitive, so any other spelling of a boolean
                ' is treated as a variable.
                If IsNumeric(ValueArr(I1)) Or (ValueArr(I1) = "True") Or (ValueArr(I1) = "False") Then
                    ' Only the two exact boolean spellings are upper-cased. Numbers are written
                    ' unchanged.
                    If (ValueArr(I1) = "True") Or (ValueArr(I1) = "False") Then
                        ' Booleans are written upper-cased, so "True" becomes "TRUE".
                        Out = Out & ValueArr(I1).ToUpper & Kod 'string number
                    Else
                        ' Numeric parameters are written as they stand, e.g. "5" stays "5".
                        Out = Out & ValueArr(I1) & Kod  'string number
                    End If
                Else
                    ' Only non-literal parameters are processed before being written.
                    ParameterReplace(ValueArr(I1))
                    Out = Out & ValueArr(I1) & Kod
                End If
                ' The loop ends after ValueArr(9), so a tenth or later parameter is never written.
                I1 += 1
            Loop While I1 < 10
            ' I0 counts the block field plus its parameters and is passed as the operand count for
            ' this section.
            Out = InstructionDoldur(Out, I0)
            'pozitiv mantari
            Out = Out & GetSymbol("FB " & ValueArr(1), "", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            'negative mantari
            I1 = 2
            ' This loop must use the same stop rule and the same literal test as the first loop.
            ' The symbol fields then line up one-to-one with the parameters written above, and
            ' literals get an empty field. In the example above, the fields are the FB symbol, "",
            ' "" and one lookup: four, matching I0.
            Do
                ' Same stop rule as the writing loop, so both loops cover the same indexes.
                If ValueArr(I1) = "" Then Exit Do
                ' This is the exact negation of the literal test in the writing loop, so each
                ' written literal gets one empty field here.
                If IsNumeric(ValueArr(I1)) = False And Not ValueArr(I1) = "True" And Not ValueArr(I1) = "False" Then
                    ' Each non-literal parameter gets its type from GetDefaultType on its own
                    ' text, as in the pass-through block branch.
                    Out = Out & GetSymbol(ValueArr(I1), GetDefaultType(ValueArr(I1)), DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
                Else
                    ' An empty field stands in for a literal parameter.
                    Out = Out & "" & Kod
                End If
                ' Advances in step with the writing loop, ending after ValueArr(9).
                I1 += 1
            Loop While I1 < 10
            ' Closes the symbol section with I0, the same count as the operand section.
            Out = InstructionDoldur(Out, I0)
        ElseIf ValueArr(0) = "RET NT" Then
            ' The return elements are renamed, "RET NT" to RET_NET and "RET BL" to RET_BLK. They
            ' carry no operands.
            Out = "RET_NET" & Kod & ValueArr(21) & Kod & "???" & Kod & "" & Kod
            ' Zero-count close of the operand section.
            Out = InstructionDoldur(Out, 0)
            ' Zero-count close of the symbol section.
            Out = InstructionDoldur(Out, 0)
        ElseIf ValueArr(0) = "RET BL" Then
            ' Same no-operand shape as RET_NET, under the name RET_BLK.
            Out = "RET_BLK" & Kod & ValueArr(21) & Kod & "???" & Kod & "" & Kod
            Out = InstructionDoldur(Out, 0)
            Out = InstructionDoldur(Out, 0)
        ElseIf (ValueArr(0) = "TON") Or (ValueArr(0) = "TOF") Or (ValueArr(0) = "TP") Then
            ' Timers have three operands: the prefixed timer name, ValueArr(2) and ValueArr(3).
            ' Only ValueArr(2) may be a literal.
            P = 3
            ' ValueArr(1) is not passed to ParameterReplace, since it is written only behind the
            ' "T " prefix.
            ParameterReplace(ValueArr(2))
            ParameterReplace(ValueArr(3))
            Vtip = "UINT"
            ' The timer keeps its own name and is typed UINT.
            Out = ValueArr(0) & Kod & ValueArr(21) & Kod & Vtip & Kod & "" & Kod
            ' Timers follow the counter pattern: "T " plus the number in ValueArr(1), looked up as
            ' BOOL under the prefixed name.
            Out = Out & "T " & ValueArr(1) & Kod
            ' ValueArr(2), then ValueArr(3), follow the timer name in ValueArr order.
            Out = Out & ValueArr(2) & Kod
            Out = Out & ValueArr(3) & Kod
            ' Count 3: the timer name plus two operands.
            Out = InstructionDoldur(Out, P)
            ' The lookup uses the same "T " prefixed name as the operand field, e.g. "T 4".
            Out = Out & GetSymbol("T " & ValueArr(1), "BOOL", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' ValueArr(2) may be a numeric literal, which gets an empty field.
            If IsNumeric(ValueArr(2)) Then
                Out = Out & "" & Kod
            Else
                Out = Out & GetSymbol(ValueArr(2), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            End If
            ' ValueArr(3) is always looked up as UINT.
            Out = Out & GetSymbol(ValueArr(3), Vtip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Kod
            ' Symbol section closed with 3.
            Out = InstructionDoldur(Out, P)
        Else
            ' No warning is shown for an empty name or for Vertical and Horizontal elements that
            ' did not match the exact "Vertical Line" or "Horizontal Line" branches. Those still
            ' return the single-Kod record.
            If ValueArr(0) <> "" And Not ValueArr(0).StartsWith("Vertical") And Not ValueArr(0).StartsWith("Horizontal") Then
                ' The message appears once for each unsupported element, and the export goes on
                ' with the minimal record.
                MsgBox("Lanbelio SOFT not support " & ValueArr(0))
            End If

            ' Out is still empty here, so an unsupported element yields a single Kod, with no
            ' header, operand or symbol fields.
            Out = Out & Kod
        End If
        ' Out is a String returned through the Object return type. Every branch ends with the
        ' symbol section closed, except the Else branch, which returns only Kod.
        Return Out
    End Function

End Class
