' Provides the in-grid variable editor and moves one network's 16-by-16 cell grid between the
' editing grids and the Bloklar store table. While the user types in SetVariableTextBox, the key
' handler builds a sorted suggestion list in SetVariableCombo. Suggestions come either from
' entries stored in Bloklar under a data block named by the typed prefix, or from the address and
' symbol rows of DataGridView3. A committed pick writes the bare address back and saves it.
' net_gotur copies DataGridView5 into the Bloklar row for TextBox2's block and net_no (or appends
' one), and net_getir loads such a row back, both using the layout name, network number, comment,
' then 256 cells row by row.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Drives the suggestion list by key. Enter commits and moves on, Escape discards, Up/Down hand
    ''' the open list to the combo, Tab is ignored, and any other key rebuilds the list from the
    ''' current text.
    ''' </summary>
    Private Sub SetVariableTextBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SetVariableTextBox.KeyUp
        ' The handler only restores komut; controls that were already hidden or shown stay that
        ' way.
        On Error GoTo hata
        Dim tmp As String = Nothing
        Dim komutSaklandi As Boolean = False
        If e.KeyData = Keys.Enter Then
            ' KeyUpBlok swallows exactly one Enter and is cleared by it.
            If KeyUpBlok = True Then
                KeyUpBlok = False
                Return
            End If
            DataGridView4.Select()
            SetVariableTextBox.Visible = False
            SetVariableCombo.DroppedDown = False
            SetVariableCombo.Visible = False
            SetVariableTimer.Enabled = False
            ' GetNexIndex advances VarSetIndex; past VarSetMaxIndex there is nothing left to edit,
            ' so the grid just keeps focus.
            GetNexIndex()
            If VarSetIndex > VarSetMaxIndex Then Return
            DataGridView4.Select()
            ' BlockValidated is set only for the duration of this GetSelectedVariable call.
            BlockValidated = True
            GetSelectedVariable(Nothing, False)
            BlockValidated = False

        ElseIf e.KeyData = Keys.Down Then
            ' With the list open and the box not tagged "N", the timer is stopped so arrow keys
            ' move through the combo instead of the timer acting on it.
            If SetVariableCombo.DroppedDown = True Then
                If sender.Tag = "N" Then
                    Exit Sub
                End If
                SetVariableTimer.Enabled = False
            End If
        ElseIf e.KeyData = Keys.Up Then
            If SetVariableCombo.DroppedDown = True Then
                If sender.Tag = "N" Then
                    Exit Sub
                End If
                SetVariableTimer.Enabled = False
            End If
        ElseIf e.KeyData = Keys.Escape Then
            ' Clearing the text first means nothing typed survives an Escape.
            SetVariableTextBox.Text = ""
            DataGridView4.Select()
            SetVariableCombo.DroppedDown = False
            SetVariableCombo.Visible = False
            SetVariableTextBox.Visible = False
            SetVariableTimer.Enabled = False
        ElseIf e.KeyData = Keys.Tab Then
            Exit Sub
        Else
            ' Tag "N" boxes never get suggestions, and an empty box closes any open list.
            If sender.Tag = "N" Then Exit Sub
            If sender.Text = "" Then
                SetVariableCombo.DroppedDown = False
                SetVariableCombo.Visible = False
                SetVariableTimer.Enabled = False

                Exit Sub
            End If
            Dim DB_test As Boolean
            Dim mylist As New ArrayList
            Dim parts() As String
            DB_test = False
            ' Turns a typed data block prefix into the block name used in Bloklar, e.g. "D5.D"
            ' gives parts(0) = "DB 5"; a lone "D" before the dot is not treated as a block.
            If sender.Text.ToString.ToUpper.StartsWith("D") Then
                parts = Split(sender.Text, ".")
                If parts.Length > 1 Then
                    If parts(0).Length > 1 Then
                        parts(0) = "DB " & Mid(parts(0), 2, parts(0).Length - 1)
                        DB_test = True
                    End If
                End If
            End If

            If DB_test = True Then
                ' db_string_çöz overwrites komut and tag_1, so komut is saved here and put back on
                ' every exit path, including the error handler.
                tmp = komut
                komutSaklandi = True
                If sender.Tag = "V" Then
                    Dim ara As String()
                    ' Scans every network row stored under that block name, decoding each stored
                    ' cell into komut and tag_1.
                    For ind1 As Int32 = 0 To Bloklar.Rows.Count - 1
                        If parts(0) = Bloklar.Rows(ind1).Cells(0).Value Then
                            ' Cells 3 to 258 are the 256 cells of one network.
                            For kk As Int32 = 3 To 3 + 255
                                ' The first empty cell ends the whole search, not just this row,
                                ' and jumps straight to building the list.
                                If Bloklar.Rows(ind1).Cells(kk).Value <> "" Then
                                    db_string_çöz(Bloklar.Rows(ind1).Cells(kk).Value)
                                    ara = Split(komut, ".")
                                    ' Under tag "V", entries whose second dot-separated part
                                    ' starts with "X" are left out; matches show as "entry 'tag'"
                                    ' when a tag exists.
                                    If Not ara(1).StartsWith("X") Then
                                        If komut.StartsWith(sender.Text.ToString.ToUpper) Then
                                            If tag_1 <> "" Then
                                                mylist.Add(komut & " '" & tag_1 & "'")
                                            Else
                                                mylist.Add(komut)
                                            End If
                                        End If
                                    End If
                                Else
                                    komut = tmp
                                    GoTo listele
                                End If
                            Next
                        End If
                    Next
                Else
                    Dim ara As String()
                    For ind1 As Int32 = 0 To Bloklar.Rows.Count - 1
                        If parts(0) = Bloklar.Rows(ind1).Cells(0).Value Then

                            For kk As Int32 = 3 To 3 + 255

                                If Bloklar.Rows(ind1).Cells(kk).Value <> "" Then
                                    db_string_çöz(Bloklar.Rows(ind1).Cells(kk).Value)
                                    ara = Split(komut, ".")
                                    ' For other tags, the second part must start with the box's
                                    ' tag letter instead.
                                    If ara(1).StartsWith(sender.Tag) Then
                                        If komut.StartsWith(sender.Text.ToString.ToUpper) Then
                                            If tag_1 <> "" Then
                                                mylist.Add(komut & " '" & tag_1 & "'")
                                            Else
                                                mylist.Add(komut)
                                            End If
                                        End If
                                    End If
                                Else
                                    komut = tmp
                                    GoTo listele
                                End If
                            Next
                        End If
                    Next
                End If
                komut = tmp
            Else
                Dim str As String = sender.Text.ToUpper
                str = str.Replace("İ", "I")
                ' Inserts a space between the letter prefix and the first digit to match stored
                ' names, e.g. "M10" becomes "M 10" and "MW10" becomes "MW 10"; text that already
                ' has the space is left alone.
                Select Case str.Length
                    Case Is > 1
                        If Mid(str, 2, 1) <> " " Then
                            If IsNumeric(Mid(str, 2, 1)) Then
                                str = Mid(str, 1, 1) & " " & Mid(str, 2, str.Length)
                            Else
                                If str.Length > 2 Then
                                    If Mid(str, 3, 1) <> " " Then
                                        If IsNumeric(Mid(str, 3, 1)) Then
                                            str = Mid(str, 1, 2) & " " & Mid(str, 3, str.Length)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                End Select
                ' Tag "V" lists names with a two-letter prefix, "X" lists one-letter prefixes, and
                ' any other tag lists names whose second character equals the tag. "(Block)" rows
                ' are never offered.
                Select Case sender.Tag
                    Case "V"
                        ' The last row of DataGridView3 is not scanned.
                        For ind1 As Int32 = 0 To DataGridView3.RowCount - 2
                            If Not DataGridView3.Rows(ind1).Cells(0).Value.ToString.EndsWith("(Block)") Then
                                If Mid(DataGridView3.Rows(ind1).Cells(0).Value, 2, 1) <> " " Then
                                    ' A row can add two entries: "name 'symbol'" when the name
                                    ' matches, then "symbol 'name" when the symbol starts with the
                                    ' typed text.
                                    If Not DataGridView3.Rows(ind1).Cells(0).Value.ToString.ToUpper.StartsWith(str) Then
                                        GoTo oly
                                    End If
                                    If DataGridView3.Rows(ind1).Cells(1).Value <> "" Then
                                        mylist.Add(DataGridView3.Rows(ind1).Cells(0).Value & " '" & DataGridView3.Rows(ind1).Cells(1).Value & "'")
                                    Else
                                        mylist.Add(DataGridView3.Rows(ind1).Cells(0).Value)
                                    End If
oly:
                                    If Not DataGridView3.Rows(ind1).Cells(1).Value.ToString.ToUpper.StartsWith(sender.Text.ToString.ToUpper) Then Continue For
                                    ' This entry has no closing quote, which
                                    ' SetVariableCombo_SelectedIndexChanged relies on to tell it
                                    ' apart from "name 'symbol'".
                                    mylist.Add(DataGridView3.Rows(ind1).Cells(1).Value & " '" & DataGridView3.Rows(ind1).Cells(0).Value)
                                End If
                            End If
                        Next
                    Case "X"
                        For ind1 As Int32 = 0 To DataGridView3.RowCount - 2
                            If DataGridView3.Rows(ind1).Cells(0).Value.ToString.EndsWith("(Block)") Then Continue For
                            If Mid(DataGridView3.Rows(ind1).Cells(0).Value, 2, 1) = " " Then
                                If Not DataGridView3.Rows(ind1).Cells(0).Value.ToString.ToUpper.StartsWith(str) Then
                                    GoTo oly2
                                End If
                                If DataGridView3.Rows(ind1).Cells(1).Value <> "" Then
                                    mylist.Add(DataGridView3.Rows(ind1).Cells(0).Value & " '" & DataGridView3.Rows(ind1).Cells(1).Value & "'")
                                Else
                                    mylist.Add(DataGridView3.Rows(ind1).Cells(0).Value)
                                End If
oly2:
                                If Not DataGridView3.Rows(ind1).Cells(1).Value.ToString.ToUpper.StartsWith(sender.Text.ToString.ToUpper) Then Continue For
                                mylist.Add(DataGridView3.Rows(ind1).Cells(1).Value & " '" & DataGridView3.Rows(ind1).Cells(0).Value)
                            End If
                        Next
                    Case Else
                        For ind1 As Int32 = 0 To DataGridView3.RowCount - 2
                            If DataGridView3.Rows(ind1).Cells(0).Value.ToString.EndsWith("(Block)") Then Continue For
                            If Mid(DataGridView3.Rows(ind1).Cells(0).Value, 2, 1) = sender.Tag Then
                                If Not DataGridView3.Rows(ind1).Cells(0).Value.ToString.ToUpper.StartsWith(str) Then
                                    GoTo oly3
                                End If
                                If DataGridView3.Rows(ind1).Cells(1).Value <> "" Then
                                    mylist.Add(DataGridView3.Rows(ind1).Cells(0).Value & " '" & DataGridView3.Rows(ind1).Cells(1).Value & "'")
                                Else
                                    mylist.Add(DataGridView3.Rows(ind1).Cells(0).Value)
                                End If
oly3:
                                If Not DataGridView3.Rows(ind1).Cells(1).Value.ToString.ToUpper.StartsWith(sender.Text.ToString.ToUpper) Then Continue For
                                mylist.Add(DataGridView3.Rows(ind1).Cells(1).Value & " '" & DataGridView3.Rows(ind1).Cells(0).Value)
                            End If
                        Next
                End Select
            End If
listele:
            ' Sorting puts names and symbols in one alphabetical list. The combo is placed one
            ' pixel above the text box so it drops down over it.
            If mylist.Count > 0 Then
                mylist.Sort()
                SetVariableCombo.Items.Clear()
                SetVariableCombo.Items.AddRange(mylist.ToArray)
                SetVariableCombo.Location = New Point(sender.Location.X, sender.Location.Y - 1)
                SetVariableCombo.DroppedDown = True
                ' mylist is local, so clearing and trimming it here only releases its storage
                ' early.
                mylist.Clear()
                mylist.TrimToSize()
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Else
                SetVariableCombo.DroppedDown = False
                SetVariableCombo.Visible = False
                SetVariableTimer.Enabled = False

            End If
        End If
        Exit Sub
hata:
        ' Reached only through On Error, so controls are not reset here.
        If komutSaklandi Then komut = tmp
    End Sub

    ''' <summary>
    ''' Runs on SelectionChangeCommitted, so only a user's pick saves, not a programmatic change of
    ''' SelectedIndex.
    ''' </summary>
    Private Sub SetVariableCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetVariableCombo.SelectionChangeCommitted
        On Error GoTo err
        ' Every list format yields the address. "M 10 'Motor'" splits into 3 parts and keeps "M
        ' 10" minus its trailing space, "M 10" gives 1 part, and "Motor 'M 10" gives 2 parts,
        ' whose second is the address.
        Dim splt() As String = Split(SetVariableCombo.SelectedItem, "'")

        If splt.Length = 3 Then
            SetVariableTextBox.Text = Mid(splt(0), 1, splt(0).Length - 1)
        ElseIf splt.Length = 1 Then
            SetVariableTextBox.Text = splt(0)
        Else
            SetVariableTextBox.Text = splt(1)
        End If
' The cleanup and save below also run after an error, since the handler label falls through into
' them.
err:

        DataGridView4.Select()
        SetVariableCombo.DroppedDown = False
        SetVariableCombo.Visible = False
        SetVariableTextBox.Visible = False
        SetVariableTimer.Enabled = False
        SaveVariableData()
    End Sub
    ''' <summary>
    ''' Loads the network for TextBox2's block and net_no into DataGridView5, or an empty grid if
    ''' none is stored. It then redraws, strips or adds the symbol suffix on the block name, and
    ''' refreshes usage and the other networks.
    ''' </summary>
    Friend Sub net_getir()

        If Not Status_Of.Visible Then ToolStripButtonUndo.Visible = True
        ReferansDTGrid.Columns(1).ReadOnly = False

        ' Removes the " 'symbol'" suffix by cutting two characters before the first quote, e.g.
        ' "Block 1 'Mix'" has its quote at 9 and keeps the first 7 characters, "Block 1".
        For ll As Integer = 1 To TextBox2.Text.Length
            If Mid(TextBox2.Text, ll, 1) = "'" Then
                TextBox2.Text = Mid(TextBox2.Text, 1, ll - 2)
                Exit For
            End If
        Next
        For ll As Int32 = 0 To Bloklar.RowCount - 1
            If TextBox2.Text = Bloklar.Rows(ll).Cells(0).Value Then

                If net_no = Bloklar.Rows(ll).Cells(1).Value Then

                    TextBox1.Text = Bloklar.Rows(ll).Cells(2).Value
                    For nn As Int32 = 0 To 15
                        For mm As Int32 = 0 To 15
                            ' Cell (nn, mm) is stored in column nn*16+mm+3, e.g. row 2, column 5
                            ' reads column 40; old tooltips and tags are cleared at the same time.
                            DataGridView5.Rows(nn).Cells(mm).Value = Bloklar.Rows(ll).Cells(nn * 16 + mm + 3).Value
                            DataGridView4.Rows(nn).Cells(mm).ToolTipText = ""
                            DataGridView5.Rows(nn).Cells(mm).Tag = ""
                        Next
                    Next

                    GoTo ok
                End If
            End If
        Next
        ' No stored row: the grid is rebuilt as 16 empty rows with the default comment.
        DataGridView5.Rows.Clear()
        DataGridView5.RowCount = 16
        TextBox1.Text = "Network Comment:"
ok:
        ' undoredo_dan is raised only while reload runs with the cursor reset to the first cell.
        undoredo_dan = True
        row = 0
        col = 0
        DataGridView4.CurrentCell = DataGridView4.Rows(0).Cells(0)
        reload()
        undoredo_dan = False
        ' These four blocks get no symbol suffix but still get tooltips, usage and the other
        ' networks.
        If TextBox2.Text = "StartUp Block" Then GoTo L1
        If TextBox2.Text = "ShutDown Block" Then GoTo L1
        If TextBox2.Text = "Interrupt" Then GoTo L1

        If TextBox2.Text = "Main Block" Then GoTo L1
        ' net_gotur splits this suffix off on " '" before saving. A block with no symbol gets " ''", as its
        ' tree node does, so that net_gotur finds the block in the tree.
        Dim sat As String = symbol_getir(TextBox2.Text & " (Block)")
        TextBox2.Text = TextBox2.Text & " '" & sat & "'"

L1:
        If Status_Of.Visible Then SetDataGridView4ToolTip()
        ' From here on errors are ignored, so a missing current cell just skips the usage lookup.
        On Error Resume Next
        If Not DataGridView5.Rows(DataGridView4.CurrentCell.RowIndex).Cells(DataGridView4.CurrentCell.ColumnIndex).Value = "" Then
            GetUsageForSelectedInstruction(DataGridView5.Rows(DataGridView4.CurrentCell.RowIndex).Cells(DataGridView4.CurrentCell.ColumnIndex).Value)
        Else
            ReferansDTGrid.Rows.Clear()
        End If
        ' Runs after the grid and TextBox2 are updated.
        CreateOtherNetwork()

    End Sub

    ''' <summary>
    ''' Saves DataGridView5 and TextBox1 into Bloklar under the current block and net_no, and
    ''' records net_no as the block's last network. Nothing is saved unless TextBox2 names a tree
    ''' node.
    ''' </summary>
    Friend Sub net_gotur()
        InstructionCombo.Visible = False
        Dim main_kutu As String
        ' The first four root children are matched directly; the children of nodes 4 and 5 are
        ' matched one level down. Any other text leaves Bloklar untouched.
        For jj As Int32 = 0 To 3
            If TreeView1.Nodes(0).Nodes(jj).Text = TextBox2.Text Then
                GoTo Ogren
            End If
        Next
        For jj As Int32 = 0 To TreeView1.Nodes(0).Nodes(4).Nodes.Count - 1
            If TreeView1.Nodes(0).Nodes(4).Nodes(jj).Text = TextBox2.Text Then
                GoTo Ogren
            End If
        Next
        For jj As Int32 = 0 To TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1
            If TreeView1.Nodes(0).Nodes(5).Nodes(jj).Text = TextBox2.Text Then
                GoTo Ogren
            End If
        Next
        Exit Sub
Ogren:
        ' When Status_Of is visible nothing is written; only the open tab index is recorded as the
        ' block's last network, with errors ignored.
        If Status_Of.Visible Then
            On Error Resume Next
            blok_last_net(Blok_No_getir(TextBox2.Text)) = TabControl2.SelectedIndex
            Exit Sub

        End If
        bos_vert_temizle()
        ' The block named by mesaj(164) is never stored.
        If TextBox2.Text = mesaj(164) Then Exit Sub
        ' Dropping the " 'symbol'" suffix gives the bare block name that Bloklar rows are keyed
        ' on.
        Dim ara() As String = Split(TextBox2.Text, " '")
        main_kutu = ara(0)
        For kk As Int32 = 0 To Bloklar.RowCount - 1
            If main_kutu = Bloklar.Rows(kk).Cells(0).Value Then
                ' An existing row for this block and network is overwritten in place, using the
                ' same column layout net_getir reads.
                If net_no = Bloklar.Rows(kk).Cells(1).Value Then
                    Bloklar.Rows(kk).Cells(2).Value = TextBox1.Text
                    For nn As Int32 = 0 To 15
                        For mm As Int32 = 0 To 15
                            Bloklar.Rows(kk).Cells(nn * 16 + mm + 3).Value = DataGridView5.Rows(nn).Cells(mm).Value
                        Next
                    Next
                    GoTo exitt
                End If
            End If
        Next
        ' net_no of -1 stores no new row, so no last network is recorded for it either.
        If net_no = -1 Then Exit Sub 'NETWORK No

        ' Otherwise a new row is appended, so each block and network pair is found once by the
        ' loop above.
        Bloklar.Rows.Add()
        Bloklar.Rows(Bloklar.RowCount - 1).Cells(0).Value = main_kutu
        Bloklar.Rows(Bloklar.RowCount - 1).Cells(1).Value = net_no
        Bloklar.Rows(Bloklar.RowCount - 1).Cells(2).Value = TextBox1.Text
        For nn As Int32 = 0 To 15
            For mm As Int32 = 0 To 15
                Bloklar.Rows(Bloklar.RowCount - 1).Cells(nn * 16 + mm + 3).Value = DataGridView5.Rows(nn).Cells(mm).Value
            Next
        Next
exitt:

        ' Both the overwrite and append paths end here, so the last network always follows a save.
        blok_last_net(Blok_No_getir(main_kutu)) = net_no
    End Sub
End Class
