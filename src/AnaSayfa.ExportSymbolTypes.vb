' Resolves PLC-style addresses to symbol names and type names through parallel ArrayLists: one
' holds addresses, the other holds Chr(0)-joined entries whose field 0 is the symbol and field 1
' is the type, and matching lines go into the FileLine output list. SaveDB walks the Bloklar grid,
' fills the DB tables and appends one FileLine per DB block, so GetSymbol and GetTypeFromAddress
' find "D" addresses only once SaveDB has added them. GetSymbol also gives unnamed or unknown
' variables a generated "Tag (n)" name and keeps the table and FileLine in step. The type helpers
' map grid labels and an address's size letter to names such as BOOL, USINT, INT and REAL. Two
' toolbar handlers start a new project from a chosen CPU, or open a saved one after offering to
' save.
Imports System.Net.Sockets
Imports System.Management
Imports Dundas.Gauges.WinControl
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports RtuLib
Imports System.Security
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports Renci.SshNet
Imports System.Globalization

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the first matching branch runs, so "Temp" is tested before the "F" case. Replace acts
    ''' on every occurrence, so a value starting with F has all its F characters turned into M.
    ''' Examples: "Temp0" becomes "Temp 0", and "1.5" becomes "1,5" when the current culture uses a
    ''' comma.
    ''' </summary>
    Public Sub ParameterReplace(ByRef Value As String)
        If Value.StartsWith("Temp") Then
            Value = Value.Replace("Temp", "Temp ")
        ElseIf Value.StartsWith("F") Then
            Value = Value.Replace("F", "M")
        ElseIf IsNumeric(Value) Then
            If Value.Contains(".") And NumberFormatInfo.CurrentInfo.NumberDecimalSeparator <> "." Then
                Value = Value.Replace(".", NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
            ElseIf Value.Contains(",") And NumberFormatInfo.CurrentInfo.NumberDecimalSeparator <> "," Then
                Value = Value.Replace(",", NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Dispatches on the address prefix. Temp addresses index PrmSymbol, D addresses give a quoted
    ''' block symbol plus the variable symbol, PB/FB give the block symbol, and anything else goes
    ''' through the variable tables. The ByRef counters are shared with the caller: SymbolCount
    ''' numbers generated tags, SymbolEndIndex is where new symbol lines go into FileLine, and
    ''' FileLineIndex moves when an insert shifts the caller's position.
    ''' </summary>
    Public Function GetSymbol(ByVal Address As String, ByVal Type As String, ByVal DbVariableAddr As ArrayList, ByVal DbVariableSymbol As ArrayList, ByVal _VariableAddress As ArrayList, ByVal _VariableSymbol As ArrayList,
                              ByRef FileLineIndex As Integer, ByVal FileLine As ArrayList, ByVal _BlockAddress As ArrayList, ByVal _BlockSymbol As ArrayList, ByRef SymbolCount As Integer, ByRef SymbolEndIndex As Integer)
        ' Chr(0) separates the fields inside every table entry and FileLine line.
        Dim Sp As String = Chr(0)
        If Address.StartsWith("Temp") Then
            ' Reads the single character after "Temp " as the index, e.g. "Temp 3" gives 3, so the
            ' address must have the spaced form that ParameterReplace produces.
            Dim Index As Integer = Address.Substring(5, 1)
            Return PrmSymbol(Index)
        ElseIf Address.StartsWith("D") Then
            Dim Index As Integer = DbVariableAddr.IndexOf(Address)
            If Index > -1 Then
                Dim Symbolx() As String = DbVariableSymbol.Item(Index).ToString.Split(Sp)
                Dim Adx() As String = Address.ToString.Split(".")
                ' Example: "D5.W2" splits to "D5", giving the key "DB 5", the same form as the
                ' block names in Bloklar and _BlockAddress.
                Dim BlockAddress As String = "DB " & Adx(0).Substring(1, Adx(0).Length - 1)
                Dim _Index As Integer = _BlockAddress.IndexOf(BlockAddress)
                If _Index > -1 Then
                    Dim _Symbol() As String = _BlockSymbol(_Index).ToString.Split(Sp)
                    Return Chr(34) & _Symbol(0) & Chr(34) & "." & Symbolx(0)
                End If
            End If
            ' Reached when either the variable or its block is missing from the tables.
            Return ""
        ElseIf Address.StartsWith("PB") Or Address.StartsWith("FB") Then
            Dim Index As Integer = _BlockAddress.IndexOf(Address)
            If Index > -1 Then
                Dim _Symbol() As String = _BlockSymbol(Index).ToString.Split(Sp)
                Return _Symbol(0)
            Else
                ' An unknown PB/FB gets a placeholder "(LD)" entry with an empty comment field, so
                ' later calls return the same name without adding a second entry.
                _BlockAddress.Add(Address)
                _BlockSymbol.Add(Address + " (LD)" + Sp)
                Return Address & " (LD)"
            End If
        Else
            Dim Index As Integer = _VariableAddress.IndexOf(Address)
            Dim Symbol As String
            If Index > -1 Then
                Symbol = _VariableSymbol(Index).ToString
                Dim Symbolx() As String = Symbol.Split(Sp)

                ' Symbol entries are "symbol, type, comment" joined by Chr(0); an empty symbol
                ' gets a generated "Tag (n)" name, kept in the table and in the matching FileLine
                ' entry.
                If Symbolx(0) = "" Then
                    Symbolx(0) = "Tag (" & SymbolCount & ")"
                    SymbolCount += 1
                    ' "*TypeHere*" marks an entry whose type is still open; the first call for
                    ' that address fills it with the Type the caller passes.
                    If Symbolx(1) = "*TypeHere*" Then Symbolx(1) = Type
                    _VariableSymbol(Index) = Symbolx(0) & Sp & Symbolx(1) & Sp & Symbolx(2)
                    ReWriteSymbol(SymbolEndIndex, Address, FileLine, Symbolx(1), Symbolx(0))
                Else
                    If Symbolx(1) = "*TypeHere*" Then
                        _VariableSymbol(Index) = Symbolx(0) & Sp & Type & Sp & Symbolx(2)
                        ' Only the type changes here, so ReWriteSymbol is called without a symbol
                        ' and keeps the one already in FileLine.
                        ReWriteSymbol(SymbolEndIndex, Address, FileLine, Type)
                    End If
                End If
                Return Symbolx(0)
            Else
                ' A new address is appended to both tables and inserted into FileLine at
                ' SymbolEndIndex, so symbol lines stay together. The insert shifts later lines, so
                ' both indexes move by one. Example: with SymbolCount = 4 the name is "Tag (4)"
                ' and SymbolCount becomes 5.
                Symbol = "Tag (" & SymbolCount & ")"
                SymbolCount += 1
                _VariableAddress.Add(Address)
                _VariableSymbol.Add(Symbol & Sp & Type & Sp & "")
                FileLine.Insert(SymbolEndIndex, Address & Sp & Symbol & Sp & Type & Sp & "")
                SymbolEndIndex += 1
                FileLineIndex += 1
                Return Symbol
            End If
        End If
    End Function

    ''' <summary>
    ''' The loop runs from PrmCount to 24 inclusive, appending 25 - PrmCount separators. Example:
    ''' PrmCount 3 adds 22 separators. Nothing is added when PrmCount is above 24.
    ''' </summary>
    Public Function InstructionDoldur(ByVal Instruction As String, ByVal PrmCount As Integer)
        Dim Sp As String = Chr(0)
        For i As Integer = PrmCount To 24
            Instruction &= Sp
        Next
        Return Instruction
    End Function

    ''' <summary>
    ''' Only rows whose first cell starts with "DB" are used. Consecutive rows with the same name
    ''' are merged into one block by the inner loop, which moves i forward, and each block ends up
    ''' as one FileLine line.
    ''' </summary>
    Public Sub SaveDB(ByVal DbVariableAddr As ArrayList, ByVal DbVariableSymbol As ArrayList, ByVal FileLine As ArrayList, ByVal _BlockAddress As ArrayList, ByVal _BlockSymbol As ArrayList)
        Dim DbSay As Integer = 0
        Dim Sp As String = Chr(0)
        Dim i As Integer, j As Integer
        For i = 0 To Bloklar.Rows.Count - 1
            Dim Sembol As String = ""
            If Bloklar.Rows(i).Cells(0).Value.ToString.StartsWith("DB") Then
                ' Adres starts at 2 and grows by each variable's byte size. A zero-size entry adds
                ' one only when its address ends in ".0".
                Dim Adres As Integer = 2
                Dim SymbolInt As Integer = 0
                Do
                    For j = 3 To 258
                        ' An empty cell ends the row's list. Nothing also compares equal to "" in
                        ' VB, so an unset cell ends it too.
                        If Bloklar.Rows(i).Cells(j).Value = "" Then
                            Exit For
                        Else
                            ' Each cell holds "Æ"-separated fields: address, symbol, grid type
                            ' label, then three more that are copied to the output unchanged.
                            Dim info() As String = Bloklar.Rows(i).Cells(j).Value.ToString.Split("Æ")
                            If info(1) = "" Then
                                ' SymbolInt is reset for each block, so generated names restart at
                                ' "Tag (0)" in every DB.
                                info(1) = "Tag (" & SymbolInt & ")"
                                SymbolInt += 1
                            End If
                            Dim BitCount = GetLengthFromAddress(info(0))
                            If BitCount = 0 Then
                                If info(0).EndsWith(".0") Then
                                    Adres += 1
                                End If
                            Else
                                Adres += BitCount
                            End If
                            Dim Type As String = ConvertTypeForDB(info(2))
                            DbVariableAddr.Add(info(0))
                            DbVariableSymbol.Add(info(1) & Sp & Type)
                            ' Per-variable fields: address, symbol, converted type, byte size, the
                            ' three copied fields and an empty field, each followed by a
                            ' separator.
                            Sembol &= info(0) & Sp & info(1) & Sp & Type & Sp & BitCount & Sp & info(3) & Sp & info(4) & Sp & info(5) & Sp & "" & Sp
                        End If
                    Next
                    ' The merge stops at the last grid row or when the next row has a different
                    ' name. i stays on the block's last row, so the For loop goes on after the
                    ' whole block.
                    If Not i < Bloklar.Rows.Count - 1 Then
                        Exit Do
                    End If
                    If Bloklar.Rows(i).Cells(0).Value.ToString <> Bloklar.Rows(i + 1).Cells(0).Value.ToString Then
                        Exit Do
                    End If
                    i += 1
                Loop
                Dim BlokAdi As String = Bloklar.Rows(i).Cells(0).Value.ToString
                Dim Index As Integer = _BlockAddress.IndexOf(BlokAdi)
                If Index > -1 Then
                    ' A block already in the table keeps its stored symbol entry, which already
                    ' carries its own comment field.
                    BlokAdi &= Sp & _BlockSymbol(Index)
                Else
                    _BlockAddress.Add(BlokAdi)
                    _BlockSymbol.Add(BlokAdi & " (DB)" & Sp & "")
                    BlokAdi = BlokAdi & Sp & BlokAdi & " (DB)" & Sp & ""
                    DbSay += 1
                End If

                ' "DB 0" gets the fixed value 1026. Other blocks add ceil((Adres - 2) * 5 / 8).
                ' Example: three word variables give Adres = 8 and uzunluk = 30; 30 Mod 8 is 6, so
                ' Adres becomes 8 + 3 + 1 = 12.
                If Bloklar.Rows(i).Cells(0).Value.ToString = "DB 0" Then
                    BlokAdi &= Sp & "1026" & Sp
                Else
                    Dim uzunluk As Integer = (Adres - 2) * 5
                    If uzunluk Mod 8 = 0 Then
                        Adres += (uzunluk / 8)
                    Else
                        Adres += (uzunluk \ 8) + 1
                    End If
                    BlokAdi &= Sp & Adres & Sp
                End If

                ' The block header fields come first, followed by all the variable fields.
                Sembol = BlokAdi & Sembol
                FileLine.Add(Sembol)
            End If
        Next
    End Sub

#Region "Değişken Tipi Değistirme"
    ''' <summary>
    ''' Labels not listed, such as ones already in the target form, are returned unchanged.
    ''' </summary>
    Public Function ConvertTypeForDB(ByVal Type As String)
        Select Case Type
            Case "Bool"
                Return "BOOL"
            Case "UInteger Byte"
                Return "USINT"
            Case "UInteger Word"
                Return "UINT"
            Case "UInteger DWord"
                Return "UDINT"
            Case "SInteger Byte"
                Return "SINT"
            Case "SInteger Word"
                Return "INT"
            Case "SInteger DWord"
                Return "DINT"
            Case "Floating"
                Return "REAL"
            Case "Date"
                Return "DATE"
            Case "Time Of Day"
                Return "TIME"
            Case Else
                Return Type
        End Select
    End Function

    ''' <summary>
    ''' Lines are expected as address, symbol, type, comment. Any fields after the comment are
    ''' dropped when the line is rebuilt.
    ''' </summary>
    Public Sub ReWriteSymbol(ByVal SymbolEndIndex As Integer, ByVal Address As String, ByVal FileLine As ArrayList, ByVal Type As String, Optional ByVal Symbol As String = Nothing)
        Dim Sp As String = Chr(0)
        ' Scans indexes 0 to SymbolEndIndex inclusive and rewrites only the first matching line.
        ' The comment is kept, the type is replaced, and the symbol too when one is given.
        For i As Integer = 0 To SymbolEndIndex
            If Split(FileLine.Item(i), Sp)(0) = Address Then
                Dim Data() As String = FileLine.Item(i).ToString.Split(Sp)
                If Symbol IsNot Nothing Then Data(1) = Symbol
                FileLine.Item(i) = Address & Sp & Data(1) & Sp & Type & Sp & Data(3)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' T and C are tested after Temp, so only plain timer and counter addresses give BOOL. A
    ''' missing entry or an empty type field falls back to GetDefaultType.
    ''' </summary>
    Public Function GetTypeFromAddress(ByVal Address As String, ByVal DbVariableAddr As ArrayList, ByVal DbVariableSymbol As ArrayList, ByVal _VariableAddress As ArrayList, ByVal _VariableSymbol As ArrayList)
        Dim Soft As String = Chr(0)
        If Address.StartsWith("Temp") Then
            Dim Index As Integer = Address.Substring(5, 1)
            Return PrmType(Index)
        ElseIf Address.StartsWith("T") Or Address.StartsWith("C") Then
            Return "BOOL"
        ElseIf Address.StartsWith("D") Then
            Dim Index As Integer = DbVariableAddr.IndexOf(Address)
            If Index > -1 Then
                Dim Symbol() As String = DbVariableSymbol.Item(Index).ToString.Split(Soft)
                If Not Symbol(1) = "" Then
                    Return Symbol(1)
                End If
            End If
        Else
            Dim Index As Integer = _VariableAddress.IndexOf(Address)
            If Index > -1 Then
                Dim Symbol() As String = _VariableSymbol.Item(Index).ToString.Split(Soft)
                If Not Symbol(1) = "" Then
                    Return Symbol(1)
                End If
            End If
        End If
        Return GetDefaultType(Address)
    End Function

    ''' <summary>
    ''' Collapses integer widths, e.g. DINT becomes INT and UDINT becomes UINT, so types can be
    ''' compared by signedness alone.
    ''' </summary>
    Public Function GetGenericType(ByVal Type As String)
        Select Case Type
            Case "SINT", "INT", "DINT", "LINT"
                Return "INT"
            Case "USINT", "UINT", "UDINT", "ULINT"
                Return "UINT"
            Case Else
                Return Type
        End Select
    End Function

    ''' <summary>
    ''' Example: "MW10" has length 2 and gives UINT. Length 0, which covers bit, timer, counter and
    ''' unrecognised addresses, gives BOOL.
    ''' </summary>
    Public Function GetDefaultType(ByVal Address As String)
        Dim Length = GetLengthFromAddress(Address)
        If Length = 1 Then
            Return "USINT"
        ElseIf Length = 2 Then
            Return "UINT"
        ElseIf Length = 4 Then
            Return "UDINT"
        Else
            Return "BOOL"
        End If
    End Function

    ''' <summary>
    ''' An integer label whose address length is not 1, 2 or 4 drops out of the Select and comes
    ''' back unchanged, e.g. "UInteger".
    ''' </summary>
    Public Function ConvertTypeForStatus(ByVal Address As String, ByVal Type As String)
        Select Case Type
            Case "Bool"
                Return "BOOL"
            Case "UInteger"
                Dim Length = GetLengthFromAddress(Address)
                If Length = 1 Then
                    Return "USINT"
                ElseIf Length = 2 Then
                    Return "UINT"
                ElseIf Length = 4 Then
                    Return "UDINT"
                End If
            Case "SInteger"
                Dim Length = GetLengthFromAddress(Address)
                If Length = 1 Then
                    Return "SINT"
                ElseIf Length = 2 Then
                    Return "INT"
                ElseIf Length = 4 Then
                    Return "DINT"
                End If
            Case "Floating"
                Return "REAL"
            Case "Date"
                Return "DATE"
            Case "Time Of Day"
                Return "TIME"
        End Select
        Return Type
    End Function

    ''' <summary>
    ''' Counts the dots in the address. Without a dot, the second character B/W/D gives 1/2/4 bytes,
    ''' e.g. "MB3" gives 1 and "ID8" gives 4. With one dot, a D address takes its size letter from
    ''' after the dot. Everything else, such as the bit address "I0.1", gives 0.
    ''' </summary>
    Public Function GetLengthFromAddress(ByVal Address As String)
        Select Case Address.Split(".").Length - 1
            Case 0
                ' Timers and counters are checked first so their second character is never read as
                ' a size letter.
                If Address.StartsWith("C") Or Address.StartsWith("T") Then
                    Return 0
                ElseIf Address.Length > 1 Then
                    Dim c As String = Address.Substring(1, 1)
                    If c = "B" Then
                        Return 1
                    ElseIf c = "W" Then
                        Return 2
                    ElseIf c = "D" Then
                        Return 4
                    End If
                End If
            Case 1
                If Address.StartsWith("D") Then
                    Dim c As String = Address.Split(".")(1).Substring(0, 1)
                    If c = "B" Then
                        Return 1
                    ElseIf c = "W" Then
                        Return 2
                    ElseIf c = "D" Then
                        Return 4
                    End If
                End If
        End Select
        Return 0
    End Function

#End Region

#Region "Boxes Menu"

    ''' <summary>
    ''' Hides the editing box, clicks SimulatorOn when its Tag is above zero, then asks for a CPU.
    ''' Cancelling the CPU dialog leaves the current project untouched.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        SetVariableTextBox.Visible = False
        If Not SimulatorOn.Tag Is Nothing AndAlso SimulatorOn.Tag > 0 Then
            SimulatorOn.PerformClick()
        End If

        Dim CpuShifrine As String
        If CpuSelectDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Mono drops a closed dialog's handles, and the tree's selection with them, until a handle is made again.
            Dim treeHandle = CpuSelectDialog.Hard_TreeView.Handle
            CpuShifrine = CpuSelectDialog.Hard_TreeView.SelectedNode.Text
        Else
            Exit Sub
        End If

        OpenFileDialog1.FileName = ""
        SaveFileDialog1.FileName = "New Project"
        Me.Text = "New Project"
        açılış(False)
        Hardware_sil()
        hrd_c = 0
        hrd_r = 0
        ' The exact node text picks the hardware routine; every other CPU goes to AddArmCpu.
        If CpuShifrine = "Raspberry Pi (SC-00808-00)" Then
            AddRaspberry(CpuShifrine)
        Else
            AddArmCpu(CpuShifrine)
        End If
        make_picture()

    End Sub

    ''' <summary>
    ''' With unsaved changes, Yes saves first through ToolStripButton3, No goes on, and Cancel
    ''' returns with the flag unchanged. The flag is cleared before the file dialog, whether or not
    ''' a file is then opened.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click

        SetVariableTextBox.Visible = False
        If kaydedilmedi Then
            Select Case MsgBox(mesaj(59), MsgBoxStyle.YesNoCancel)
                Case MsgBoxResult.Yes
                    ToolStripButton3.PerformClick()
                Case MsgBoxResult.No
                Case MsgBoxResult.Cancel, MsgBoxResult.Abort
                    Exit Sub
            End Select

        End If
        kaydedilmedi = False

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Proje_Getir()
        End If
    End Sub

#End Region


End Class
