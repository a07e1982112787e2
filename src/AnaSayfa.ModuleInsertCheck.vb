' Validates edits to the hardware layout on the main form before a module is placed or its output
' address range is accepted. The insert check decides by module type whether the current grid
' position in hrd_c and hrd_r is allowed, and for the remote IO type it may move that position
' itself. The address check scans every filled cell of DataGridView10, splits each cell's
' semicolon-separated record, and rejects the new output range if it overlaps the range stored in
' another cell. Both functions show a message from mesaj on rejection and return False, otherwise
' True.
Imports System.Net.Sockets
Imports Renci.SshNet

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

#Region "Deklerasyon"

#End Region
    ''' <summary>
    ''' Returns False after showing a message when module type tip may not go at the current
    ''' position, else True; with no As clause the result is an Object holding a Boolean.
    ''' </summary>
    Function Modul_Insert_Kontrol(ByVal tip As String)
        Select Case tip
            Case "Raspberry Pi (SC-00808-00)"
                ' Every CPU, HMI and Raspberry Pi type may only sit at row 0, column 0; any other
                ' position shows mesaj(107) and is refused.
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            Case "STM 407 (SC-03210-80)"
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            Case "CPU ZERO (SC-03210-00)"
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            Case "CPU ONE (SC-00604-00)"
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            Case "CPU 100 (SC-10808-00)"
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            Case "CPU 100F (SC-10808-20)"
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            Case "CPU 100R (SC-10808-40)"
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            Case "CPU 101 (SC-11410-00)"
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            Case "CPU 101F (SC-11410-20)"
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            Case "CPU 101R (SC-11410-40)"
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            Case "CPU 102 (SC-11210-00)"
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            Case "CPU 102F (SC-11210-20)"
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            Case "CPU 102R (SC-11210-40)"
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            Case "CPU 200 (SC-20808-00)"
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            Case "CPU 200F (SC-20808-20)"
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            Case "CPU 200R (SC-20808-40)"
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            Case "CPU 201 (SC-21410-00)"
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            Case "CPU 201F (SC-21410-20)"
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            Case "CPU 201R (SC-21410-40)"
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            Case "CPU 202 (SC-21210-00)"
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            Case "CPU 202F (SC-21210-20)"
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            Case "CPU 202R (SC-21210-40)"
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            Case "CPU 301 (SC-31410-00)"
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            Case "HMI Basic L0 (xB-xxxxxx-0x)"
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            Case "HMI Basic L1 (xB-xxxxxx-1x)"
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            Case "HMI Basic L2 (xB-xxxxxx-2x)"
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            Case "HMI Plus L0 (xP-xxxxxx-0x)"
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            Case "HMI Plus L1 (xP-xxxxxx-1x)"
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            Case "HMI Plus L2 (xP-xxxxxx-2x)"
                If hrd_c <> 0 Or hrd_r <> 0 Then
                    MsgBox(mesaj(107))
                    Return False
                End If
            ' The remote IO type is the one case that changes the selection instead of only
            ' checking it.
            Case "Remote IO CPU (SM-90000-00)"
                If hrd_c > 0 Then
                    ' The menu item's Click handler runs synchronously here, so the row count read
                    ' two lines later reflects whatever that handler changes.
                    AddToolStripMenuItem3.PerformClick()
                    hrd_c = 0
                    ' Moves the insert point to column 0 of the last row, and the grid's current
                    ' cell is set to match so later code sees the same position.
                    hrd_r = DataGridView10.RowCount - 1
                    HardwareDtGrid.CurrentCell = HardwareDtGrid.Rows(hrd_r).Cells(0)
                    Return True
                ElseIf hrd_r = 0 Then
                    MsgBox(mesaj(110))
                    Return False
                End If
            ' Types not listed above are the reverse of the CPU rule: every position except row 0,
            ' column 0 is accepted.
            Case Else
                If hrd_c = 0 And hrd_r = 0 Then
                    MsgBox(mesaj(110))
                    Return False
                End If
        End Select
        Return True
    End Function
    ''' <summary>
    ''' Checks whether outputs starting at Out_Adr with length Out_Boy clash with the range of any
    ''' other filled cell; r and c name the cell being edited.
    ''' </summary>
    Function Out_Adr_Kontrol(ByVal Out_Adr As Integer, ByVal Out_Boy As Integer, ByVal r As Integer, ByVal c As Integer)
        Dim findstring As String = ""
        ' Scans row by row and stops at the first conflict, so only one clash is ever reported.
        For i1 As Integer = 0 To DataGridView10.RowCount - 1
            For i2 As Integer = 0 To DataGridView10.ColumnCount - 1
                If DataGridView10.Rows(i1).Cells(i2).Value <> "" Then
                    ' Skips the cell being edited so its own old range does not count as a
                    ' conflict with its new one.
                    If i1 <> r Or i2 <> c Then
                        Dim d() As String
                        ' Field 0 of the record is the module type, which decides which later
                        ' fields hold the start address and length; with Option Strict off those
                        ' string fields are converted to numbers when compared.
                        d = Split(DataGridView10.Rows(i1).Cells(i2).Value, ";")
                        Dim tip As String = d(0)
                        Select Case tip
                            Case "STM 407 (SC-03210-80)",
                                 "CPU ZERO (SC-03210-00)",
                                 "CPU ONE (SC-00604-00)",
                                 "CPU 100 (SC-10808-00)",
                                 "CPU 100F (SC-10808-20)",
                                 "CPU 100R (SC-10808-40)",
                                 "CPU 101 (SC-11410-00)",
                                 "CPU 101F (SC-11410-20)",
                                 "CPU 101R (SC-11410-40)",
                                 "CPU 102 (SC-11210-00)",
                                 "CPU 102F (SC-11210-20)",
                                 "CPU 102R (SC-11210-40)",
                                 "CPU 200 (SC-20808-00)",
                                 "CPU 200F (SC-20808-20)",
                                 "CPU 200R (SC-20808-40)",
                                 "CPU 201 (SC-21410-00)",
                                 "CPU 201F (SC-21410-20)",
                                 "CPU 201R (SC-21410-40)",
                                 "CPU 202 (SC-21210-00)",
                                 "CPU 202F (SC-21210-20)",
                                 "CPU 202R (SC-21210-40)",
                                 "CPU 301 (SC-31410-00)",
                                 "HMI Basic L0 (xB-xxxxxx-0x)",
                                 "HMI Basic L1 (xB-xxxxxx-1x)",
                                 "HMI Basic L2 (xB-xxxxxx-2x)",
                                 "HMI Plus L0 (xP-xxxxxx-0x)",
                                 "HMI Plus L1 (xP-xxxxxx-1x)",
                                 "HMI Plus L2 (xP-xxxxxx-2x)"
                                ' Overlap test against start d(11) and length d(12): for Out_Adr
                                ' 10, Out_Boy 4 and a stored range starting at 12 with length 8,
                                ' 14 >= 12 and 10 <= 19, so the cell is reported.
                                If Out_Adr + Out_Boy >= d(11) And Out_Adr <= d(11) + (d(12) - 1) Then
                                    ' Because + binds tighter than &, r + 1 and the other terms
                                    ' are added before joining, giving 1-based row and column
                                    ' numbers in the message.
                                    findstring = mesaj(125) & r + 1 & mesaj(126) & c + 1 & mesaj(127) & i1 + 1 & mesaj(126) & i2 + 1
                                    MessageBox.Show(findstring, mesaj(121))
                                    Return False
                                ElseIf d(95) > 0 Then
                                    If Out_Adr + Out_Boy >= d(94) And Out_Adr <= d(94) + (d(95) - 1) Then
                                        findstring = mesaj(125) & r + 1 & mesaj(126) & c + 1 & mesaj(127) & i1 + 1 & mesaj(126) & i2 + 1
                                        MessageBox.Show(findstring, mesaj(121))
                                        Return False
                                    End If
                                End If
                            ' Raspberry Pi records keep their output range at d(13) with length
                            ' d(14) instead.
                            Case "Raspberry Pi (SC-00808-00)"
                                If Out_Adr + Out_Boy >= d(13) And Out_Adr <= d(13) + (d(14) - 1) Then
                                    findstring = mesaj(125) & r + 1 & mesaj(126) & c + 1 & mesaj(127) & i1 + 1 & mesaj(126) & i2 + 1
                                    MessageBox.Show(findstring, mesaj(121))
                                    Return False
                                End If
                            Case Else
                                ' All other module types store the start in d(6) and the length in
                                ' d(4); Val turns d(4) - 1 into a Double before adding the start.
                                If Out_Adr + Out_Boy >= d(6) And Out_Adr <= Val(d(4) - 1) + Val(d(6)) Then
                                    findstring = mesaj(125) & r + 1 & mesaj(126) & c + 1 & mesaj(127) & i1 + 1 & mesaj(126) & i2 + 1
                                    MessageBox.Show(findstring, mesaj(121))
                                    Return False
                                End If
                        End Select
                    End If
                End If
            Next
        Next
        ' Reached only when no other filled cell overlaps, including when the grid has no filled
        ' cells at all.
        Return True
    End Function


End Class
