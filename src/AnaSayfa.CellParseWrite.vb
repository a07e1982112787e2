' Ladder-grid cell handling for the form: each DataGridView5 cell holds one element as a semicolon
' string made of a command, twenty tags and a vertical-link code, and these methods decode, write
' and size those cells. string_çöz splits a cell into the shared fields komut, tag_1 to tag_20,
' tag_updown and updown. pic_yap uses string_çöz to read the cell at the shared row and col,
' writes the fields back, walks to neighbouring rows to add or remove vertical links, then
' restores row and calls reload. col_check rejects some element names in column 15, and
' GetMaxHeight picks a row height from the elements in a sixteen-cell row. Callers set row, col,
' komut and updown_duble before pic_yap, which resets updown and updown_duble to 0 on exit.
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form


#Region "Ladder"

    ''' <summary>
    ''' Returns 0 to reject and 1 to accept. Only when col is 15 are the line, contact, edge, NOT
    ''' and comparison names below rejected; every other name, and every name in any other column,
    ''' gets 1. Each test compares the whole string.
    ''' </summary>
    Public Function col_check(ByVal komut_2 As String)
        If col = 15 = True Then
            If komut_2 = "Horizontal Line" Then Return 0
            If komut_2 = "Vertical Line" Then Return 0
            If komut_2 = "NO" Then Return 0
            If komut_2 = "NC" Then Return 0
            If komut_2 = "P_TRIG" Then Return 0
            If komut_2 = "P" Then Return 0
            If komut_2 = "N_TRIG" Then Return 0
            If komut_2 = "N" Then Return 0
            If komut_2 = "NOT" Then Return 0
            If komut_2 = "==UI" Then Return 0
            If komut_2 = "<>UI" Then Return 0
            If komut_2 = ">=UI" Then Return 0
            If komut_2 = "<=UI" Then Return 0
            If komut_2 = ">UI" Then Return 0
            If komut_2 = "<UI" Then Return 0
            If komut_2 = "==SI" Then Return 0
            If komut_2 = "<>SI" Then Return 0
            If komut_2 = ">=SI" Then Return 0
            If komut_2 = "<=SI" Then Return 0
            If komut_2 = ">SI" Then Return 0
            If komut_2 = "<SI" Then Return 0
            If komut_2 = "==F" Then Return 0
            If komut_2 = "<>F" Then Return 0
            If komut_2 = ">=F" Then Return 0
            If komut_2 = "<=F" Then Return 0
            If komut_2 = ">F" Then Return 0
            If komut_2 = "<F" Then Return 0
        End If
        Return 1
    End Function
    ''' <summary>
    ''' Decodes one cell string into the shared fields. Field 0 is the command, fields 1 to 20 are
    ''' the tags and field 21 is the link code. A written cell ends with ";", so Split gives 23
    ''' pieces; for example "NO;X0;...;;1;" yields eleman(21) = "1". The string needs at least 21
    ''' pieces for the tag reads to succeed.
    ''' </summary>
    Friend Sub string_çöz(ByVal eski_yeni As Boolean, ByVal str As String)
        Dim eleman() As String

        ' An empty cell clears the command and link state only when eski_yeni is true; otherwise
        ' every field keeps its previous value.
        If str = "" Then
            If eski_yeni = True Then
                komut = ""
                updown = 0
                tag_updown = 0
            End If
            Exit Sub
        End If
        eleman = Split(str, ";")

        ' With eski_yeni false the caller's komut survives, so a new command can be written over
        ' an existing cell's tags.
        If eski_yeni = True Then komut = eleman(0)

        tag_1 = eleman(1)

        tag_2 = eleman(2)

        tag_3 = eleman(3)

        tag_4 = eleman(4)

        tag_5 = eleman(5)

        tag_6 = eleman(6)

        tag_7 = eleman(7)

        tag_8 = eleman(8)

        tag_9 = eleman(9)

        tag_10 = eleman(10)

        tag_11 = eleman(11)

        tag_12 = eleman(12)

        tag_13 = eleman(13)

        tag_14 = eleman(14)

        tag_15 = eleman(15)

        tag_16 = eleman(16)

        tag_17 = eleman(17)

        tag_18 = eleman(18)

        tag_19 = eleman(19)

        tag_20 = eleman(20)

        ' The link code is taken only when there are more than 22 pieces, which means the trailing
        ' separator is present. Shorter strings count as having no link.
        If eleman.Length > 22 = True Then
            tag_updown = eleman(21)
        Else
            tag_updown = 0
        End If

        ' A non-zero updown set by the caller wins over the stored code. Only when updown is 0 is
        ' the stored value adopted, and a non-numeric value falls back to 0.
        If updown = 0 Then
            If IsNumeric(tag_updown) Then
                updown = CInt(tag_updown)
            Else
                updown = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes komut and the tags into DataGridView5 at (row, col) and keeps vertical links
    ''' consistent, looping over neighbouring rows with Continue While. Here a cell reached by
    ''' moving up gets code 2, one reached by moving down gets 1, and 3 marks both. ar tracks a
    ''' Delete: 1 once the cell is cleared, 2 while the neighbour above is rewritten, 3 while the
    ''' one below is. sonunda marks that the single link step for updown_duble has been taken.
    ''' </summary>
    Private Sub pic_yap(ByVal eski_yeni As Boolean)
        ' row moves during the walk; this saved value is restored at the end.
        Dim emre_row As Integer = row
        Dim ar As Integer
        Dim sonunda As Boolean
        While (1)
            ' An empty cell gets blank tags, so values from a previously visited cell are not
            ' carried into it.
            If DataGridView5.Rows(row).Cells(col).Value <> "" Then
                string_çöz(eski_yeni, DataGridView5.Rows(row).Cells(col).Value)
            Else
                tag_1 = ""
                tag_2 = ""
                tag_3 = ""
                tag_4 = ""
                tag_5 = ""
                tag_6 = ""
                tag_7 = ""
                tag_8 = ""
                tag_9 = ""
                tag_10 = ""
                tag_11 = ""
                tag_12 = ""
                tag_13 = ""
                tag_14 = ""
                tag_15 = ""
                tag_16 = ""
                tag_17 = ""
                tag_18 = ""
                tag_19 = ""
                tag_20 = ""
            End If
            If updown_duble > 0 Then
                If (sonunda = False) Then
                    ' Before the link step, a cell whose stored code is 2 (not on row 0) or 1 (not
                    ' on row 15) is set to 3, keeping its existing link alongside the new one. And
                    ' binds tighter than Or, so the test reads (row > 0 And tag_updown = 2) Or
                    ' (row < 15 And tag_updown = 1).
                    If row > 0 And tag_updown = 2 Or row < 15 And tag_updown = 1 Then
                        updown = 3
                    End If
                End If
            End If
            ' Second neighbour of a Delete, the cell below the cleared one, drops its upward link:
            ' 3 becomes 2 and 1 becomes 0. This block comes before the ar = 1 block so that one
            ' pass advances ar by only one stage.
            If ar = 2 Then
                ar = 3
                If updown = 3 Then
                    updown = 2
                End If
                If updown = 1 Then
                    updown = 0
                End If

            End If
            ' First neighbour of a Delete, the cell above the cleared one, drops its downward
            ' link: 3 becomes 1 and 2 becomes 0.
            If ar = 1 Then
                ar = 2
                If updown = 3 Then
                    updown = 1
                End If
                If updown = 2 Then
                    updown = 0
                End If
            End If
            ' Delete blanks the cell and starts the neighbour walk. Anything else is stored as
            ' komut, the 20 tags and updown, each followed by ";".
            If komut = "Delete" Then
                ar = 1
                DataGridView5.Rows(row).Cells(col).Value = ""

            Else
                DataGridView5.Rows(row).Cells(col).Value = komut + ";" + _
                                                    tag_1 + ";" + _
                                                    tag_2 + ";" + _
                                                    tag_3 + ";" + _
                                                    tag_4 + ";" + _
                                                    tag_5 + ";" + _
                                                    tag_6 + ";" + _
                                                    tag_7 + ";" + _
                                                    tag_8 + ";" + _
                                                    tag_9 + ";" + _
                                                    tag_10 + ";" + _
                                                    tag_11 + ";" + _
                                                    tag_12 + ";" + _
                                                    tag_13 + ";" + _
                                                    tag_14 + ";" + _
                                                    tag_15 + ";" + _
                                                    tag_16 + ";" + _
                                                    tag_17 + ";" + _
                                                    tag_18 + ";" + _
                                                    tag_19 + ";" + _
                                                    tag_20 + ";" & _
                                               updown & ";"

            End If



            ' One extra step for linking: updown_duble 1 goes to the row above and 2 to the row
            ' below, staying within rows 0 to 15. An empty target gets a "Vertical Line". An
            ' occupied one keeps its element and has its code merged; for example, a stored 1 plus
            ' an upward step gives 3.
            If sonunda = False Then
                If updown_duble = 1 And row > 0 Then
                    row = row - 1
                    If DataGridView5.Rows(row).Cells(col).Value = "" Then
                        komut = "Vertical Line"
                        updown = 2
                    Else
                        updown = 0
                        ' Parsing with false here only reads the stored code into updown, which
                        ' was reset to 0 just before so the stored value is adopted. The next pass
                        ' parses again with eski_yeni true to recover the command.
                        string_çöz(False, DataGridView5.Rows(row).Cells(col).Value)
                        If updown = 0 Or updown = 2 Then
                            updown = 2
                        Else
                            updown = 3
                        End If
                    End If
                    sonunda = True
                    eski_yeni = True
                    Continue While
                ElseIf updown_duble = 2 And row < 15 Then
                    row = row + 1
                    If DataGridView5.Rows(row).Cells(col).Value = "" Then
                        komut = "Vertical Line"
                        updown = 1
                    Else
                        updown = 0
                        string_çöz(False, DataGridView5.Rows(row).Cells(col).Value)
                        If updown = 0 Or updown = 1 Then
                            updown = 1
                        Else
                            updown = 3
                        End If
                    End If
                    sonunda = True
                    eski_yeni = True
                    Continue While
                End If
            End If
            ' Outside a Delete walk (ar 1 or 2), a normal write ends after one cell, or after the
            ' single link step.
            If Not komut = "Delete" Then
                If Not (ar > 0 And ar < 3) Then Exit While
            End If
            ' Prefer the cell above. If it is empty, or row is 0, go to the cell below and jump
            ' straight to stage 2. With no occupied neighbour the walk ends.
            If ar = 1 Then   '''''''''''üst
                If row > 0 Then
                    If DataGridView5.Rows(row - 1).Cells(col).Value <> "" Then
                        row = row - 1
                        eski_yeni = True
                        updown = 0
                        Continue While
                    ElseIf row < 15 AndAlso DataGridView5.Rows(row + 1).Cells(col).Value <> "" Then
                        ar = 2
                        row = row + 1
                        eski_yeni = True
                        updown = 0
                        Continue While
                    End If
                Else
                    If DataGridView5.Rows(row + 1).Cells(col).Value <> "" Then
                        ar = 2
                        row = row + 1
                        eski_yeni = True
                        updown = 0
                        Continue While

                    End If
                End If
            End If
            ' From the cell above the cleared one, the cell below the cleared one is two rows
            ' down. The row < 14 test keeps row + 2 within 15.
            If ar = 2 Then '''''''''''''''''alt kısım 
                If row < 14 Then
                    If DataGridView5.Rows(row + 2).Cells(col).Value <> "" Then
                        row = row + 2
                        eski_yeni = True
                        updown = 0
                        Continue While
                    Else
                        Exit While
                    End If
                Else
                    Exit While
                End If
            End If

            Exit While
        End While
        ' Restore the caller's row and clear the link state so the next call starts from 0, then
        ' reload runs.
        row = emre_row
        updown = 0
        updown_duble = 0
        reload()
    End Sub
    ''' <summary>
    ''' Returns, as Object, the pixel height needed for a row. r must hold at least 16 cell strings,
    ''' and the tallest element wins over a base of 74. When GridStil is non-zero, the base and
    ''' every element height are one pixel higher.
    ''' </summary>
    Public Function GetMaxHeight(ByVal r As String()) As Object
        Dim MaxHeight As Integer
        Dim defHeight As Integer
        Dim fbIndex As Integer
        Dim fbPrmCount As Integer
        If (GridStil = 0) Then
            MaxHeight = 74
        Else
            MaxHeight = 75
        End If

        ' Empty cells add nothing, and a cell with an unlisted prefix leaves the height unchanged.
        For i As Integer = 0 To 15
            If r(i) <> "" Then
                ' PID_STEP is tested before the plain PID prefix, which it also matches, so it
                ' gets 267 rather than 163.
                If r(i).StartsWith("PID_STEP") Or r(i).StartsWith("MC_INIT") Then
                    If (GridStil = 0) Then
                        If MaxHeight < 267 Then MaxHeight = 267
                    Else
                        If MaxHeight < 268 Then MaxHeight = 268
                    End If

                ElseIf r(i).StartsWith("PID") Or r(i).StartsWith("TSEND") Then
                    If (GridStil = 0) Then
                        If MaxHeight < 163 Then MaxHeight = 163
                    Else
                        If MaxHeight < 164 Then MaxHeight = 164
                    End If

                ElseIf r(i).StartsWith("CTUD") Or r(i).StartsWith("LIM_UI") Or r(i).StartsWith("LIM_SI") Or r(i).StartsWith("LIM_F") Or r(i).StartsWith("MC_HALT") Or r(i).StartsWith("NumOfLine") Or r(i).StartsWith("FILE_SIZE") Then
                    If (GridStil = 0) Then
                        If MaxHeight < 85 Then MaxHeight = 85
                    Else
                        If MaxHeight < 86 Then MaxHeight = 86
                    End If
                ElseIf r(i).StartsWith("MC_READ") Or r(i).StartsWith("MC_WRITE") Or r(i).StartsWith("APPEND_F") Or r(i).StartsWith("OPEN_F") Then
                    If (GridStil = 0) Then
                        If MaxHeight < 98 Then MaxHeight = 98
                    Else
                        If MaxHeight < 99 Then MaxHeight = 99
                    End If
                ElseIf r(i).StartsWith("SCALE") Or r(i).StartsWith("USEND") Or r(i).StartsWith("SPI") Or r(i).StartsWith("SEND") Or r(i).StartsWith("MC_MV_ABS") Or r(i).StartsWith("MC_MV_REL") Or r(i).StartsWith("MC_MV_VEL") Or r(i).StartsWith("CREATE_F") Then
                    If (GridStil = 0) Then
                        If MaxHeight < 111 Then MaxHeight = 111
                    Else
                        If MaxHeight < 112 Then MaxHeight = 112
                    End If

                ElseIf r(i).StartsWith("MASTER") Then
                    If (GridStil = 0) Then
                        If MaxHeight < 189 Then MaxHeight = 189
                    Else
                        If MaxHeight < 190 Then MaxHeight = 190
                    End If
                ElseIf r(i).StartsWith("SLAVE") Then
                    If (GridStil = 0) Then
                        If MaxHeight < 176 Then MaxHeight = 176
                    Else
                        If MaxHeight < 177 Then MaxHeight = 177
                    End If

                ElseIf r(i).StartsWith("TCLIENT") Then
                    If (GridStil = 0) Then
                        If MaxHeight < 228 Then MaxHeight = 228
                    Else
                        If MaxHeight < 229 Then MaxHeight = 229
                    End If
                ElseIf r(i).StartsWith("RCV") Or r(i).StartsWith("MC_JOG") Or r(i).StartsWith("REPLACE_F") Or r(i).StartsWith("READ_F") Then
                    If (GridStil = 0) Then
                        If MaxHeight < 124 Then MaxHeight = 124
                    Else
                        If MaxHeight < 125 Then MaxHeight = 125
                    End If
                ElseIf r(i).StartsWith("TRCV") Or r(i).StartsWith("URCV") Or r(i).StartsWith("MC_HOME") Then
                    If (GridStil = 0) Then
                        If MaxHeight < 150 Then MaxHeight = 150
                    Else
                        If MaxHeight < 151 Then MaxHeight = 151
                    End If
                ElseIf r(i).StartsWith("USERVER") Or r(i).StartsWith("UCLIENT") Then
                    If (GridStil = 0) Then
                        If MaxHeight < 202 Then MaxHeight = 202
                    Else
                        If MaxHeight < 203 Then MaxHeight = 203
                    End If
                ElseIf r(i).StartsWith("TSERVER") Then
                    If (GridStil = 0) Then
                        If MaxHeight < 215 Then MaxHeight = 215
                    Else
                        If MaxHeight < 216 Then MaxHeight = 216
                    End If

                ElseIf r(i).StartsWith("Call FB") Then
                    ' Field 1 of a Call FB cell names the block, and the height grows by 13 per
                    ' parameter beyond two. For example, 6 parameters with GridStil 0 give 74 + 4
                    ' * 13 = 126. A count of 0 or less is skipped, and a count of 1 gives 61,
                    ' which never beats the base.
                    Dim fblist() As String = Split(r(i), ";")
                    fbIndex = GetFbIndex(fblist(1))
                    fbPrmCount = GetFbPrmCount(fbIndex)
                    If (fbPrmCount > 0) Then
                        If (GridStil = 0) Then
                            defHeight = 74 + (fbPrmCount - 2) * 13
                        Else
                            defHeight = 75 + (fbPrmCount - 2) * 13
                        End If

                        If (defHeight > MaxHeight) Then MaxHeight = defHeight
                    End If


                End If
            End If
        Next

        Return MaxHeight
    End Function
#End Region


End Class
