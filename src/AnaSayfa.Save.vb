Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Save: a project that has no file yet (a new project) goes through Save As.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        If OpenFileDialog1.FileName = "" Then
            ToolStripButton4_Click(sender, e)
        Else
            Proje_Kaydet()
        End If
    End Sub

    ''' <summary>
    ''' Save As: the new name becomes the project's file, the one Proje_Getir and the settings read,
    ''' once Proje_Kaydet has written it.
    ''' </summary>
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Proje_Kaydet(SaveFileDialog1.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Stores the editor of the open tab into the tables, as leaving the tab does
    ''' (TabControl1_SelectedIndexChanged): the block into Bloklar, the status table into
    ''' DataGridView9, the symbol table into SymbolArr.
    ''' </summary>
    Private Sub duzenleyici_gotur()
        If TabControl1.SelectedIndex = 0 Then
            If Mid(TextBox2.Text, 1, 2) = "DB" Then db_gotur() Else net_gotur()
        End If
        If TabControl1.SelectedIndex = 1 Then status_götür()
        If TabControl1.SelectedIndex = 3 Then symbol_gotur()
    End Sub

    ''' <summary>
    ''' Writes the project to dosya (by default OpenFileDialog1.FileName, which takes dosya once it is
    ''' written) as Proje_Getir reads it, one record a line,
    ''' fields split by "Œ" (the newer separator, so an ampersand in a comment stays): Ver, Hb, one blok
    ''' line a Bloklar row (cells 0-258, then the FB parameters), symbol, status (cells 0-4 and the
    ''' error texts of cells 1 and 3), hardware (the 16 rack cells and a closing separator), Chart2
    ''' and Chart3 (the series names and a closing separator). Proje_Getir splits the symbol lines
    ''' again on the ampersand alone, so their fields follow "symbolŒ" with ampersands between
    ''' (and an ampersand in a symbol or its comment ends that field there).
    ''' </summary>
    Private Sub Proje_Kaydet(Optional dosya As String = Nothing)
        If dosya Is Nothing Then dosya = OpenFileDialog1.FileName
        duzenleyici_gotur()
        Dim Ay As String = "Œ"
        Dim satir As String
        Try
            Using yazici As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(dosya, False, System.Text.Encoding.UTF8)
                yazici.WriteLine("Ver" & Ay & SoftVersion)
                yazici.WriteLine("Hb" & Ay & rtu_or_tcp & Ay & IpAdr & Ay & TcpPort & Ay & SerPort & Ay & Baudrate & Ay & Parity & Ay & StpBit & Ay & TimeOut & Ay & PlcAdres & Ay & PlcPassword)
                For Each r As DataGridViewRow In Bloklar.Rows
                    satir = "blok"
                    For col As Integer = 0 To 258
                        satir &= Ay & r.Cells(col).Value
                    Next
                    yazici.WriteLine(satir & Ay & FbPrmKayit(r))
                Next
                For Each r As DataGridViewRow In DataGridView3.Rows
                    If Not r.IsNewRow Then yazici.WriteLine("symbol" & Ay & "&" & r.Cells(0).Value & "&" & r.Cells(1).Value & "&" & r.Cells(2).Value)
                Next
                For Each r As DataGridViewRow In DataGridView9.Rows
                    satir = "status"
                    For col As Integer = 0 To 4
                        satir &= Ay & r.Cells(col).Value
                    Next
                    yazici.WriteLine(satir & Ay & r.Cells(1).ErrorText & Ay & r.Cells(3).ErrorText)
                Next
                For Each r As DataGridViewRow In DataGridView10.Rows
                    satir = "hardware"
                    For Each c As DataGridViewCell In r.Cells
                        satir &= Ay & c.Value
                    Next
                    yazici.WriteLine(satir & Ay)
                Next
                For Each grafik In {Chart2, Chart3}
                    satir = grafik.Name
                    For Each seri In grafik.Series
                        satir &= Ay & seri.Name
                    Next
                    yazici.WriteLine(satir & Ay)
                Next
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try
        OpenFileDialog1.FileName = dosya
        kaydedilmedi = False
        Me.Text = "ZenneLio   " & OpenFileDialog1.FileName
    End Sub

    ''' <summary>
    ''' The FB parameters of a Bloklar row as the file keeps them from 2.1.0 on: the names, each
    ''' ended by ";", then their comments, each ended by ";". Only the row whose Tag holds the list
    ''' (ParametreKaydet) has any. The names come from the Tag, the comments from the parameter
    ''' nodes of the FB in TreeView1 ("Temp0.X 'comment'").
    ''' </summary>
    Private Function FbPrmKayit(ByVal r As DataGridViewRow) As String
        Dim prm() As String = Split(r.Cells(0).Tag, ";")
        Dim adlar As String = "", yorumlar As String = ""
        Dim fb As TreeNode = Nothing
        For Each n As TreeNode In TreeView1.Nodes(0).Nodes(5).Nodes
            If Split(n.Text, " '")(0) = r.Cells(0).Value Then fb = n
        Next
        For k As Integer = 0 To prm.Length - 2
            adlar &= Split(prm(k), " '")(0) & ";"
            Dim yorum() As String = Split(If(fb IsNot Nothing AndAlso k < fb.Nodes.Count, fb.Nodes(k).Text, prm(k)), " '")
            If yorum.Length >= 2 Then yorumlar &= Mid(yorum(1), 1, yorum(1).Length - 1)
            yorumlar &= ";"
        Next
        Return adlar & yorumlar
    End Function

    ''' <summary>
    ''' Writes the project for the other tool (SaveAsFulmaticSoft), one record a line, each field
    ''' ended by Chr(0). First the symbol table: address, symbol, type, comment; addresses as
    ''' ParameterReplace writes operands (F as M), the type "*TypeHere*" until GetSymbol meets the
    ''' address in use, GetDefaultType for a symbol never used; GetSymbol adds the addresses in use
    ''' that have none. Then a record a data block (SaveDB). Then every other block: a record with
    ''' its name and symbol, for an FB its parameters (Temp n, symbol, type, as GetSymbol and
    ''' GetTypeFromAddress read them from PrmSymbol and PrmType); for each network a record
    ''' "Network", number, comment, then its 256 cells row by row, a GetInstruction record each.
    ''' Last the status tables: "Status", table, address, symbol, type (ConvertTypeForStatus).
    ''' </summary>
    Private Sub SaveAsFulmaticSoft_Click(sender As Object, e As EventArgs) Handles SaveAsFulmaticSoft.Click
        Dim dosya As New SaveFileDialog
        If dosya.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        duzenleyici_gotur()
        Dim Sp As String = Chr(0)
        Dim FileLine, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, _BlockAddress, _BlockSymbol As New ArrayList
        Dim FileLineIndex, SymbolCount, SymbolEndIndex As Integer
        Dim adres, tip As String
        Try
            For Each r As DataGridViewRow In DataGridView3.Rows
                adres = r.Cells(0).Value & ""
                If r.IsNewRow Or adres = "" Then Continue For
                ' Block symbols are keyed "PB 1 (Block)" in the symbol table.
                If adres.EndsWith("(Block)") Then
                    _BlockAddress.Add(Trim(adres.Replace("(Block)", "")))
                    _BlockSymbol.Add(r.Cells(1).Value & Sp & r.Cells(2).Value)
                Else
                    ParameterReplace(adres)
                    _VariableAddress.Add(adres)
                    _VariableSymbol.Add(r.Cells(1).Value & Sp & "*TypeHere*" & Sp & r.Cells(2).Value)
                    FileLine.Add(adres & Sp & r.Cells(1).Value & Sp & "*TypeHere*" & Sp & r.Cells(2).Value)
                End If
            Next
            SymbolEndIndex = FileLine.Count
            SaveDB(DbVariableAddr, DbVariableSymbol, FileLine, _BlockAddress, _BlockSymbol)

            Dim BlokAdi As String = ""
            For Each r As DataGridViewRow In Bloklar.Rows
                If r.Cells(0).Value.ToString.StartsWith("DB") Then Continue For
                ' The first row of a block carries its parameters (ParametreKaydet).
                If r.Cells(0).Value <> BlokAdi Then
                    BlokAdi = r.Cells(0).Value
                    Dim kayit As String = BlokAdi & Sp
                    If BlokAdi.StartsWith("PB") Or BlokAdi.StartsWith("FB") Then
                        kayit &= GetSymbol(BlokAdi, "", DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex)
                    End If
                    kayit &= Sp
                    ReDim PrmSymbol(9)
                    ReDim PrmType(9)
                    Dim prm() As String = Split(FbPrmKayit(r), ";")
                    Dim v As Integer = (prm.Length - 1) \ 2
                    For k As Integer = 0 To v - 1
                        PrmSymbol(k) = prm(k + v)
                        PrmType(k) = {"BOOL", "USINT", "UINT", "UDINT"}("XBWD".IndexOf(Split(prm(k), ".")(1)))
                        kayit &= "Temp " & k & Sp & PrmSymbol(k) & Sp & PrmType(k) & Sp
                    Next
                    FileLine.Add(kayit)
                End If
                FileLine.Add("Network" & Sp & r.Cells(1).Value & Sp & r.Cells(2).Value & Sp)
                For col As Integer = 3 To 258
                    FileLine.Add(GetInstruction(Split(r.Cells(col).Value & "", ";"), DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex))
                Next
            Next

            For Each r As DataGridViewRow In DataGridView9.Rows
                adres = r.Cells(1).Value & ""
                If adres = "" Then Continue For
                ParameterReplace(adres)
                tip = ConvertTypeForStatus(adres, r.Cells(3).Value & "")
                FileLine.Add("Status" & Sp & r.Cells(0).Value & Sp & adres & Sp & GetSymbol(adres, tip, DbVariableAddr, DbVariableSymbol, _VariableAddress, _VariableSymbol, FileLineIndex, FileLine, _BlockAddress, _BlockSymbol, SymbolCount, SymbolEndIndex) & Sp & tip & Sp)
            Next

            For k As Integer = 0 To SymbolEndIndex - 1
                FileLine(k) = FileLine(k).Replace("*TypeHere*", GetDefaultType(Split(FileLine(k), Sp)(0)))
            Next
            File.WriteAllLines(dosya.FileName, FileLine.Cast(Of String))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
