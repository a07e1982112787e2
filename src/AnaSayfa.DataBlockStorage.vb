' Keeps data-block definitions in two grids and computes their addresses. The Bloklar grid stores
' each block as one or more rows of up to 256 encoded entries per row, and data_bloklar is the
' editable view of a single block. db_getir decodes a block into data_bloklar through
' db_string_çöz, and db_gotur writes it back in pages of 256. data_adres_yap assigns byte and bit
' offsets from each row's data type, and ModbusAdrCalc labels each row with a register number.
' Both use GetDbLenght, cached in tree node Tags, to find where the selected block starts after
' the blocks before it.
Imports System.Data.SqlClient
Imports RtuLib
Imports System.Net.Sockets
Imports System.Management
Imports System.Security.Cryptography
Imports System.Drawing.Drawing2D
Imports Renci
Imports System.Data.OleDb
Imports System.Data.Sql
Imports MySql.Data.MySqlClient
Imports Renci.SshNet
Imports System.IO.Ports

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes a register number into each data_bloklar row header, using the same bit, byte, word
    ''' and double-word packing rules as GetDbLenght. The base is the byte total of all blocks
    ''' listed before TreeView1.SelectedNode under Nodes(0).Nodes(6). A "½" suffix marks a value
    ''' that starts in the second byte of a register.
    ''' </summary>
    Public Sub ModbusAdrCalc()
        ' Any runtime error, such as an address cell without a ".", jumps to the end and leaves
        ' the remaining headers as they are.
        On Error GoTo Firstcapacity

        ' Running byte total of the blocks before the selected one. Each block is padded to an
        ' even count so every block starts on a whole register.
        Dim ilkadres As Integer = 0
        ' True while the next free byte is the second half of the current register.
        Dim yarim As Boolean = False
        Dim ds As Integer
        Dim idx As Integer
        For ds = 0 To TreeView1.Nodes(0).Nodes(6).Nodes.Count - 1

            ' Blocks are matched by full node text. The loop ends at the selected node through
            ' Exit Sub, so later blocks are never measured.
            If (TreeView1.SelectedNode.Text <> TreeView1.Nodes(0).Nodes(6).Nodes(ds).Text) Then
                ' A block's byte length is computed once and cached in the node's Tag. db_gotur
                ' refreshes that Tag after a save.
                If TreeView1.Nodes(0).Nodes(6).Nodes(ds).Tag Is Nothing Then
                    Dim mySplitBlock() As String
                    ' Node text looks like "DB 5 'symbol'". Cutting at the quote and then at the
                    ' space leaves the block number for GetDbLenght.
                    mySplitBlock = Split(TreeView1.Nodes(0).Nodes(6).Nodes(ds).Text, "'")
                    mySplitBlock = Split(mySplitBlock(0), " ")
                    TreeView1.Nodes(0).Nodes(6).Nodes(ds).Tag = GetDbLenght("DB " & mySplitBlock(1))
                End If
                ' The Tag holds the value returned by GetDbLenght, and the addition uses it as a
                ' byte count.
                ilkadres = ilkadres + TreeView1.Nodes(0).Nodes(6).Nodes(ds).Tag
                ' For example, blocks of 3 and 4 bytes give 3, padded to 4, plus 4 = 8. The
                ' selected block then starts at 8 / 2 + 41025 = 41029.
                If (ilkadres Mod 2) <> 0 Then
                    ilkadres = ilkadres + 1
                End If
            Else
                ' ilkadres is always even here, so the division is exact.
                Dim myAdress As Integer = ilkadres / 2 + 41025
                Dim myKeepAdres As Integer
                Dim i As Integer
                Dim myValue As Integer
                Dim indicator As Integer = 1

                ' When the grid shows its blank new-row line, the last row is left out.
                If data_bloklar.AllowUserToAddRows = True Then
                    indicator = 2
                End If

                For i = 0 To data_bloklar.RowCount - indicator
                    data_bloklar.Rows(i).HeaderCell.Value = ""
                    If i = 0 Then
                        If yarim = True Then
                            data_bloklar.Rows(i).HeaderCell.Value = myAdress.ToString & " " & ChrW(189)
                        Else
                            data_bloklar.Rows(i).HeaderCell.Value = myAdress.ToString
                        End If
                    End If

                    ' An address such as "D5.X0.3" splits into "D5", "X0" and "3". Rejoining the
                    ' last two gives "X0.3", so element 1 always begins with the type letter.
                    Dim storageBoolValue() As String = Split(data_bloklar.Rows(i).Cells(0).Value.ToString, ".", 3)

                    If storageBoolValue.Length > 2 Then
                        storageBoolValue(1) += "." & storageBoolValue(2)
                    End If

                    If storageBoolValue(1).StartsWith("X") Then
                        ' In a run of bits, only the first row of each register gets a header.
                        ' Later bits in the same register keep the blank header set above.
                        If ((idx = 0) Or (myKeepAdres <> myAdress)) Then
                            If yarim = True Then
                                data_bloklar.Rows(i).HeaderCell.Value = myAdress.ToString & " " & ChrW(189)
                            Else
                                data_bloklar.Rows(i).HeaderCell.Value = myAdress.ToString
                            End If
                            myKeepAdres = myAdress
                        End If
                        idx = idx + 1
                        myValue = idx
                        ' After eight bits one byte is full. The position moves to the second half
                        ' of the register, or to the next register if it was already in the second
                        ' half.
                        If 7 < myValue Then
                            idx = 0
                            If yarim = True Then
                                yarim = False
                                myAdress = myAdress + 1
                            Else
                                yarim = True
                            End If
                        End If

                    ElseIf storageBoolValue(1).StartsWith("B") Then
                        ' A byte, word or double word that follows a partly filled bit byte first
                        ' closes that byte, moving forward one half.
                        If idx > 0 Then
                            If yarim = True Then
                                yarim = False
                                myAdress = myAdress + 1
                            Else
                                yarim = True
                            End If
                            idx = 0
                        End If
                        If yarim = True Then
                            data_bloklar.Rows(i).HeaderCell.Value = myAdress.ToString & " " & ChrW(189)
                        Else
                            data_bloklar.Rows(i).HeaderCell.Value = myAdress.ToString
                        End If
                        myKeepAdres = myAdress
                        ' A byte takes one half of a register.
                        If yarim = True Then
                            yarim = False
                            myAdress = myAdress + 1
                        Else
                            yarim = True
                        End If
                    ElseIf storageBoolValue(1).StartsWith("W") Then
                        If idx > 0 Then
                            If yarim = True Then
                                yarim = False
                                myAdress = myAdress + 1
                            Else
                                yarim = True
                            End If
                            idx = 0
                        End If

                        If yarim = True Then
                            data_bloklar.Rows(i).HeaderCell.Value = myAdress.ToString & " " & ChrW(189)
                        Else
                            data_bloklar.Rows(i).HeaderCell.Value = myAdress.ToString
                        End If

                        myKeepAdres = myAdress
                        ' A word takes one whole register. If it starts in the second half it
                        ' keeps the "½" marker, and so does the next entry.
                        myAdress = myAdress + 1
                    ElseIf storageBoolValue(1).StartsWith("D") Then
                        If idx > 0 Then
                            If yarim = True Then
                                yarim = False
                                myAdress = myAdress + 1
                            Else
                                yarim = True
                            End If
                            idx = 0
                        End If
                        If yarim = True Then
                            data_bloklar.Rows(i).HeaderCell.Value = myAdress.ToString & " " & ChrW(189)
                        Else
                            data_bloklar.Rows(i).HeaderCell.Value = myAdress.ToString
                        End If
                        myKeepAdres = myAdress
                        ' A double word takes two registers.
                        myAdress = myAdress + 2
                    End If

                    If i = 0 And data_bloklar.Rows(i).HeaderCell.Value = "" Then
                        data_bloklar.Rows(i).HeaderCell.Value = myAdress
                    End If

                Next
                ' The selected block has been labelled, so no later blocks are read.
                Exit Sub
            End If

        Next
Firstcapacity:

    End Sub
    ''' <summary>
    ''' Returns a block's size in bytes from its stored Bloklar rows. Names are swapped in the code:
    ''' mybyteSize counts pending bits and myBitSize counts bytes. For example, entries X, X, X, B,
    ''' W give 3 bits, then 1 byte to close them plus 1 for the byte, then 2 for the word, for a
    ''' total of 4.
    ''' </summary>
    Public Function GetDbLenght(ByVal BlockName As String)
        Dim mySplitBlock() As String
        mySplitBlock = Split(BlockName, " ")
        ' "DB 5" becomes the prefix "D5.", the start of every stored entry of block 5.
        mySplitBlock(1) = "D" & mySplitBlock(1) & "."
        Dim mybyteSize As Integer
        Dim myBitSize As Integer
        Dim i As Integer
        Dim q As Integer

        ' A block longer than 256 entries fills several Bloklar rows with the same name. All of
        ' them are summed.
        For i = 0 To Bloklar.RowCount - 1
            If BlockName = Bloklar.Rows(i).Cells(0).Value Then
                ' Columns 3 onward hold the encoded entries. The first empty cell ends that row.
                For q = 3 To Bloklar.ColumnCount - 1
                    If Bloklar.Rows(i).Cells(q).Value = "" Then Exit For
                    If Bloklar.Rows(i).Cells(q).Value.ToString.StartsWith(mySplitBlock(1) & "X") Then
                        mybyteSize = mybyteSize + 1
                        ' Eight bits make one byte, and the bit counter starts again.
                        If mybyteSize > 7 Then
                            mybyteSize = 0
                            myBitSize = myBitSize + 1
                        End If
                    ElseIf Bloklar.Rows(i).Cells(q).Value.ToString.StartsWith(mySplitBlock(1) & "B") Then
                        If mybyteSize > 0 Then myBitSize = myBitSize + 1
                        myBitSize = myBitSize + 1
                        mybyteSize = 0
                    ElseIf Bloklar.Rows(i).Cells(q).Value.ToString.StartsWith(mySplitBlock(1) & "W") Then
                        If mybyteSize > 0 Then myBitSize = myBitSize + 1
                        myBitSize = myBitSize + 2
                        mybyteSize = 0
                    ElseIf Bloklar.Rows(i).Cells(q).Value.ToString.StartsWith(mySplitBlock(1) & "D") Then
                        If mybyteSize > 0 Then myBitSize = myBitSize + 1
                        myBitSize = myBitSize + 4
                        mybyteSize = 0
                    End If
                Next
                ' A bit group still open at the end of a row counts as one more byte.
                If mybyteSize > 0 Then myBitSize = myBitSize + 1
            End If
        Next
        Return myBitSize
    End Function

    ''' <summary>
    ''' Fills column 0 of data_bloklar with addresses such as "D5.X0.3", "D5.B1", "D5.W2" and
    ''' "D5.D4", based on the type in column 2. tamSayi is the running bit offset within the block,
    ''' capped at 8192 bits.
    ''' </summary>
    Private Sub data_adres_yap()
        Dim tamSayi As Integer
        Dim ysayi As Short
        Dim ksayi As Short
        Dim mySplitBlock() As String
        ' TextBox2 holds "DB n" here. The prefix becomes "Dn.", the same form GetDbLenght looks
        ' for.
        mySplitBlock = Split(TextBox2.Text, " ")
        mySplitBlock(1) = "D" & mySplitBlock(1) & "."

        For i = 0 To data_bloklar.RowCount - 2
            ' A row with no address and no type is treated as a Bool.
            If data_bloklar.Rows(i).Cells(0).Value = "" Then
                If data_bloklar.Rows(i).Cells(2).Value = "" Then
                    data_bloklar.Rows(i).Cells(2).Value = "Bool"
                End If
            End If
            ' The first row always sits at offset 0, and tamSayi starts at that row's size in
            ' bits.
            If i = 0 Then
                If (data_bloklar.Rows(i).Cells(2).Value = "Bool") Then
                    data_bloklar.Rows(i).Cells(0).Value = mySplitBlock(1) & "X0.0"
                    tamSayi = 1
                End If
                If (data_bloklar.Rows(i).Cells(2).Value = "UInteger Byte") Then
                    data_bloklar.Rows(i).Cells(0).Value = mySplitBlock(1) & "B0"
                    tamSayi = 8
                End If
                If (data_bloklar.Rows(i).Cells(2).Value = "SInteger Byte") Then
                    data_bloklar.Rows(i).Cells(0).Value = mySplitBlock(1) & "B0"
                    tamSayi = 8
                End If
                If (data_bloklar.Rows(i).Cells(2).Value = "UInteger Word") Then
                    data_bloklar.Rows(i).Cells(0).Value = mySplitBlock(1) & "W0"
                    tamSayi = 16
                End If
                If (data_bloklar.Rows(i).Cells(2).Value = "SInteger Word") Then
                    data_bloklar.Rows(i).Cells(0).Value = mySplitBlock(1) & "W0"
                    tamSayi = 16
                End If
                If (data_bloklar.Rows(i).Cells(2).Value = "Date") Then
                    data_bloklar.Rows(i).Cells(0).Value = mySplitBlock(1) & "W0"
                    tamSayi = 16
                End If
                If (data_bloklar.Rows(i).Cells(2).Value = "UInteger DWord") Then
                    data_bloklar.Rows(i).Cells(0).Value = mySplitBlock(1) & "D0"
                    tamSayi = 32
                End If
                If (data_bloklar.Rows(i).Cells(2).Value = "SInteger DWord") Then
                    data_bloklar.Rows(i).Cells(0).Value = mySplitBlock(1) & "D0"
                    tamSayi = 32
                End If
                If (data_bloklar.Rows(i).Cells(2).Value = "Floating") Then
                    data_bloklar.Rows(i).Cells(0).Value = mySplitBlock(1) & "D0"
                    tamSayi = 32
                End If
                If (data_bloklar.Rows(i).Cells(2).Value = "Time Of Day") Then
                    data_bloklar.Rows(i).Cells(0).Value = mySplitBlock(1) & "D0"
                    tamSayi = 32
                End If

            Else
                If data_bloklar.Rows(i).Cells(2).Value = "Bool" Then
                    Dim oncekisatirdata As String
                    oncekisatirdata = CStr(data_bloklar.Rows(i - 1).Cells(0).Value)
                    ' A Bool that follows a non-Bool row starts on a fresh byte. The loop raises
                    ' tamSayi until it reaches a whole byte.
                    If data_bloklar.Rows(i - 1).Cells(2).Value <> "Bool" Then
Looping:                ysayi = tamSayi / 8

                        If ysayi * 8 < tamSayi Then
                            tamSayi = tamSayi + 1
                            GoTo Looping
                        End If
                        If ysayi * 8 > tamSayi Then
                            tamSayi = ysayi * 8
                        End If
                    End If

                    ' Assigning the Double quotient to a Short rounds it. Stepping back by one
                    ' when it overshoots gives the floor, the byte index.
                    ysayi = tamSayi / 8
                    If ysayi * 8 > tamSayi Then ysayi = ysayi - 1

                    ' Inside a partly used byte, the bit index is the last character of the
                    ' previous address plus one. For example, after "D5.X0.2" with tamSayi 3 the
                    ' result is "D5.X0.3". At a byte boundary the index starts at 0.
                    If ysayi * 8 < tamSayi Then
                        ksayi = CDbl(Mid(oncekisatirdata, oncekisatirdata.Length, 1)) + 1
                        ysayi = ysayi
                    Else
                        ksayi = 0
                    End If
                    tamSayi = tamSayi + 1
                    ' The limit is checked before the address is written, so the rejected row and
                    ' every row after it keep their old addresses.
                    If tamSayi > 8192 Then GoTo uygun_degil
                    data_bloklar.Rows(i).Cells(0).Value = mySplitBlock(1) & "X" & CInt(ysayi) & "." & CInt(ksayi)
                ElseIf data_bloklar.Rows(i).Cells(2).Value = "UInteger Byte" Or data_bloklar.Rows(i).Cells(2).Value = "SInteger Byte" Then

                    Dim deger As String
                    deger = CStr(data_bloklar.Rows(i - 1).Cells(0).Value)

                    ' Rounds the bit offset up to the next whole byte, which closes any partly
                    ' used bit byte. For example, tamSayi 3 gives "B1" and tamSayi becomes 11.
                    ysayi = tamSayi / 8
                    If ysayi * 8 < tamSayi Then ysayi = ysayi + 1
                    tamSayi = tamSayi + 8
                    If tamSayi > 8192 Then GoTo uygun_degil
                    data_bloklar.Rows(i).Cells(0).Value = mySplitBlock(1) & "B" & ysayi
                ElseIf data_bloklar.Rows(i).Cells(2).Value = "UInteger Word" Or data_bloklar.Rows(i).Cells(2).Value = "SInteger Word" Or data_bloklar.Rows(i).Cells(2).Value = "Date" Then
                    Dim oncekisatirdata As String
                    oncekisatirdata = CStr(data_bloklar.Rows(i - 1).Cells(0).Value)
                    ' Words and double words round up to a whole byte in the same way. They are
                    ' not aligned to even bytes, so "B0" followed by a word gives "W1".
                    ysayi = tamSayi / 8
                    If ysayi * 8 < tamSayi Then ysayi = ysayi + 1

                    tamSayi = tamSayi + 16
                    If tamSayi > 8192 Then GoTo uygun_degil
                    data_bloklar.Rows(i).Cells(0).Value = mySplitBlock(1) & "W" & ysayi
                ElseIf data_bloklar.Rows(i).Cells(2).Value = "UInteger DWord" Or data_bloklar.Rows(i).Cells(2).Value = "SInteger DWord" Or data_bloklar.Rows(i).Cells(2).Value = "Floating" Or data_bloklar.Rows(i).Cells(2).Value = "Time Of Day" Then
                    Dim oncekisatirdata As String
                    oncekisatirdata = CStr(data_bloklar.Rows(i - 1).Cells(0).Value)
                    ysayi = tamSayi / 8
                    If ysayi * 8 < tamSayi Then ysayi = ysayi + 1

                    tamSayi = tamSayi + 32
                    If tamSayi > 8192 Then GoTo uygun_degil
                    data_bloklar.Rows(i).Cells(0).Value = mySplitBlock(1) & "D" & ysayi
                End If
            End If
        Next

        Exit Sub
' Reached only when a row would pass 8192 bits. It shows message 71 from mesaj.
uygun_degil:
        MsgBox(mesaj(71))
    End Sub
    ''' <summary>
    ''' Saves the edited data_bloklar contents back into Bloklar. It first removes the block's old
    ''' rows, then adds one row per 256 entries, then refreshes the block's cached byte length in
    ''' the tree.
    ''' </summary>
    Private Sub db_gotur()
        Dim kontrol As Integer
        Dim ileri As Integer
        Dim anlık As Integer
        Dim genislik As Integer
        Dim sayfa As Integer
        Dim blokname As String

        ' Nothing is saved when TextBox2 shows message 164 or while Status_Of is visible.
        If TextBox2.Text = mesaj(164) Then Exit Sub
        If Status_Of.Visible = True Then Exit Sub

        ' Moves the current cell to the first row before the grid is read.
        data_bloklar.CurrentCell = data_bloklar.Rows(0).Cells(0)
        blokname = TextBox2.Text
        ' Cuts a name such as "DB 5 'Motor'" just before the space ahead of the quote, leaving "DB
        ' 5". A name with no quote stays whole.
        For anlık = 1 To blokname.Length
            If Mid(blokname, anlık, 1) = "'" Then
                blokname = Mid(blokname, 1, anlık - 2)
                Exit For
            End If
        Next

        ' genislik counts the rows removed so far, which keeps the shifted index pointing at the
        ' row now at that position.
        For anlık = 0 To Bloklar.RowCount - 1
            If blokname = Bloklar.Rows(anlık - genislik).Cells(0).Value Then
                Bloklar.Rows.Remove(Bloklar.Rows(anlık - genislik))
                genislik = genislik + 1
            End If
        Next
        genislik = 0

        ' The entry count stops at the first row with an empty address.
        For anlık = 0 To data_bloklar.RowCount - 1
            If data_bloklar.Rows(anlık).Cells(0).Value = "" Then
                Exit For
            Else
                genislik = genislik + 1
            End If

        Next

        ' Number of 256-entry pages, rounded up and never less than one. For example, 300 entries
        ' give 2 pages, and 0 entries still give 1.
        kontrol = genislik / 256

        If kontrol * 256 < genislik Then kontrol = kontrol + 1
        If kontrol = 0 Then kontrol = 1

        For anlık = 1 To kontrol
            ' Each page row holds the block name, its page index and the block comment from
            ' TextBox1.
            Bloklar.Rows.Add(blokname, anlık - 1, TextBox1.Text)
        Next

        ' The new rows were appended at the end, so the matching rows appear in page order, and
        ' sayfa selects the 256 grid rows that each one receives.
        For anlık = 0 To Bloklar.RowCount - 1
            If blokname = Bloklar.Rows(anlık).Cells(0).Value Then
                For ileri = 3 To 258
                    Dim deger As String = ""
                    ' True only while the grid index ileri + sayfa*256 - 3 is a real row and not
                    ' the blank new-row line. Slots past the end are stored as "".
                    If data_bloklar.RowCount + 1 >= ileri + sayfa * 256 Then
                        If data_bloklar.Rows(ileri + sayfa * 256 - 3).Cells(0).Value <> "" Then
                            ' The entry is rebuilt as "D" plus the block number, then the address
                            ' parts, then ChrW(198). For example, "D5.X0.3" is followed by the
                            ' five values from cells 1 to 5, each ended by ChrW(198).
                            ' db_string_çöz splits on the same character.
                            Dim ilk_data() As String = Split(data_bloklar.Rows(ileri + sayfa * 256 - 3).Cells(0).Value, ".")
                            Dim mainName() As String = Split(blokname, " ")
                            If ilk_data.Length = 3 Then
                                deger = "D" & mainName(1) & "." & ilk_data(1) & "." & ilk_data(2) & ChrW(198)
                            Else
                                deger = "D" & mainName(1) & "." & ilk_data(1) & ChrW(198)
                            End If
                            Dim bildirdeger As Integer
                            For bildirdeger = 1 To 5
                                deger = deger & data_bloklar.Rows(ileri + sayfa * 256 - 3).Cells(bildirdeger).Value & ChrW(198)
                            Next
                        End If
                    End If
                    Bloklar.Rows(anlık).Cells(ileri).Value = deger
                Next
                sayfa = sayfa + 1
                ' Stops once the next page would start past the last row or at an empty address.
                If data_bloklar.RowCount - 1 < sayfa * 256 Then Exit For
                If data_bloklar.Rows(sayfa * 256).Cells(0).Value = "" Then Exit For
            End If
        Next

        blok_diz()

        Call using_element_symbol()
        ' The first tree node whose text starts with the block name gets its length recomputed.
        ' ModbusAdrCalc then uses the new size for the blocks that follow.
        For anlık = 0 To TreeView1.Nodes(0).Nodes(6).Nodes.Count - 1
            If TreeView1.Nodes(0).Nodes(6).Nodes(anlık).Text.StartsWith(blokname) Then
                TreeView1.Nodes(0).Nodes(6).Nodes(anlık).Tag = GetDbLenght(blokname)
                Exit For
            End If
        Next

    End Sub
    ''' <summary>
    ''' Loads the block named in TextBox2 from Bloklar into data_bloklar. It then adds the symbol to
    ''' the name, sets edit rights, and works out register headers and usage.
    ''' </summary>
    Friend Sub db_getir()
        Dim myscn As Integer
        Dim i As Integer
        Dim deger As String
        Dim genislik As Integer
        Dim drow As DataGridViewRow
        Dim Rows As New List(Of DataGridViewRow)()
        Me.ToolStripButtonUndo.Visible = False
        Me.ReferansDTGrid.Columns(1).ReadOnly = True

        ' The grid is cleared first, so rows from the previously shown block do not remain.
        data_bloklar.Rows.Clear()

        ' Removes the " 'symbol'" suffix added at the end of this method, so the name matches
        ' Bloklar.
        For genislik = 1 To TextBox2.Text.Length
            If Mid(TextBox2.Text, genislik, 1) = "'" Then
                TextBox2.Text = Mid(TextBox2.Text, 1, genislik - 2)
                Exit For
            End If
        Next

        ' Every page row of the block is read in order. A full row of 256 entries carries on into
        ' the next page.
        For genislik = 0 To Bloklar.RowCount - 1
            If TextBox2.Text = Bloklar.Rows(genislik).Cells(0).Value Then
                TextBox1.Text = Bloklar.Rows(genislik).Cells(2).Value
                For i = 3 To 258
                    deger = Bloklar.Rows(genislik).Cells(i).Value
                    If deger <> "" Then

                        ' db_string_çöz puts the six decoded fields into komut and tag_1 to tag_5,
                        ' which CreateCells reads straight away.
                        db_string_çöz(deger)

                        drow = New DataGridViewRow()
                        drow.CreateCells(data_bloklar, komut, tag_1, tag_2, tag_3, tag_4, tag_5)

                        Rows.Add(drow)
                    Else
                        ' The first empty slot ends the block, so later pages and the
                        ' default-comment check are skipped.
                        GoTo blokSonu
                    End If
                Next
                myscn = 1
            End If

        Next
        ' myscn stays 0 only when no Bloklar row matched, which means a new, empty block.
        If myscn = 0 Then TextBox1.Text = "Block Comment:"
blokSonu:
        deger = symbol_getir(TextBox2.Text & " (Block)")

        ' The name is shown as "DB n 'symbol'", the form that the quote-stripping loops here and
        ' in db_gotur remove again.
        TextBox2.Text = TextBox2.Text & " '" & deger & "'"
        ' All rows are added in one call rather than one at a time.
        data_bloklar.Rows.AddRange(Rows.ToArray)

        ' Rows cannot be deleted and column 3 is read-only when the name starts with "DB 0". Any
        ' other block is fully editable.
        If TextBox2.Text.StartsWith("DB 0") Then
            data_bloklar.AllowUserToDeleteRows = False
            data_bloklar.Columns(3).ReadOnly = True
        Else
            data_bloklar.AllowUserToDeleteRows = True
            data_bloklar.Columns(3).ReadOnly = False
        End If

        'ADRES YAPAYIM 
        ModbusAdrCalc()
        ' Runs after the grid is filled, and after ModbusAdrCalc has labelled the rows.
        GetUsageForSelectedDB()
        LadderPanel.Left = 1
        LadderPanel.Width = SplitContainer6.Panel2.Width - 3
    End Sub
    ''' <summary>
    ''' Splits one stored entry on ChrW(198) into the shared fields komut and tag_1 to tag_5, where
    ''' db_getir reads them.
    ''' </summary>
    Friend Sub db_string_çöz(ByVal str As String)

        ' With empty input the fields keep their previous values.
        If str = "" Then Exit Sub

        ' An entry written by db_gotur has a trailing separator, so it splits into seven parts and
        ' the last, empty one is ignored. Fewer than six parts raises an index error.
        Dim text_array As String() = Split(str, ChrW(198))
        komut = text_array(0)
        tag_1 = text_array(1)
        tag_2 = text_array(2)
        tag_3 = text_array(3)
        tag_4 = text_array(4)
        tag_5 = text_array(5)

    End Sub

End Class
