' Computes a starting address for a named input or output slot from one row of split configuration
' fields. Each function starts from a base address field and walks the slots in a fixed order,
' adding a width for every earlier slot that its field marks as occupied. It returns as soon as
' the running total reaches the requested slot name. The fields are Strings that are converted to
' numbers implicitly, so a non-numeric field raises a conversion error.
Imports System
Imports System.Net.Dns
Imports System.Math
Imports System.Net.Sockets
Imports System.Drawing.Color
Imports Microsoft.Win32
Imports System.Management
Imports Renci.SshNet.Common
Imports Renci.SshNet
Imports Renci.SshNet.Sftp
Imports System.String
Imports Excel = Microsoft.Office.Interop.Excel
Imports MySql.Data.MySqlClient


Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Inputs are walked in the order AI0 to AI7, then DI0 to DI7, starting from field 92. Fields
    ''' 74 to 81 each add 2 when positive. Fields 58 to 65 each add 4 when their code qualifies.
    ''' With no As clause, the Integer is returned as Object.
    ''' </summary>
    Function GetCpuInpAdr(ByVal str_sp() As String, ByVal Type As String)
        Dim main_adr As Integer = str_sp(92)
        If Type = "AI0" Then Return main_adr

        ' Example: field 92 = "100", 74 = "1", 75 = "0", Type "AI2" gives 100, then 102, then 102
        ' unchanged, so the result is 102.
        If str_sp(74) > 0 Then
            main_adr = main_adr + 2
        End If
        If Type = "AI1" Then Return main_adr

        If str_sp(75) > 0 Then
            main_adr = main_adr + 2
        End If
        If Type = "AI2" Then Return main_adr

        If str_sp(76) > 0 Then
            main_adr = main_adr + 2
        End If
        If Type = "AI3" Then Return main_adr

        If str_sp(77) > 0 Then
            main_adr = main_adr + 2
        End If

        If Type = "AI4" Then Return main_adr

        If str_sp(78) > 0 Then
            main_adr = main_adr + 2
        End If
        If Type = "AI5" Then Return main_adr

        If str_sp(79) > 0 Then
            main_adr = main_adr + 2
        End If
        If Type = "AI6" Then Return main_adr

        If str_sp(80) > 0 Then
            main_adr = main_adr + 2
        End If
        If Type = "AI7" Then Return main_adr

        If str_sp(81) > 0 Then
            main_adr = main_adr + 2
        End If

        ' DI0 begins only after all eight analog widths have been added, so a change to any of
        ' fields 74 to 81 moves every DI address.
        If Type = "DI0" Then Return main_adr

        If str_sp(58) > 0 Then
            main_adr = main_adr + 4
        End If

        If Type = "DI1" Then Return main_adr

        ' Only codes 1, 3 and 9 to 15 take up space here. Any other value, including zero, adds
        ' nothing.
        Select Case str_sp(59)
            Case 1, 3, 9, 10, 11, 12, 13, 14, 15
                main_adr = main_adr + 4
        End Select
        If Type = "DI2" Then Return main_adr

        ' Codes 6 and 8 take up no space even though they are positive.
        If str_sp(60) > 0 And str_sp(60) <> 6 And str_sp(60) <> 8 Then
            main_adr = main_adr + 4
        End If
        If Type = "DI3" Then Return main_adr

        Select Case str_sp(61)
            Case 1, 3, 9, 10, 11, 12, 13, 14, 15
                main_adr = main_adr + 4
        End Select

        If Type = "DI4" Then Return main_adr

        If str_sp(62) > 0 Then
            main_adr = main_adr + 4
        End If

        If Type = "DI5" Then Return main_adr

        Select Case str_sp(63)
            Case 1, 3, 9, 10, 11, 12, 13, 14, 15
                main_adr = main_adr + 4
        End Select

        If Type = "DI6" Then Return main_adr

        If str_sp(64) > 0 And str_sp(64) <> 6 And str_sp(64) <> 8 Then
            main_adr = main_adr + 4
        End If

        If Type = "DI7" Then Return main_adr

        Select Case str_sp(65)
            Case 1, 3, 9, 10, 11, 12, 13, 14, 15
                main_adr = main_adr + 4
        End Select

        ' A Type that matches no name falls through to this line and gets the total past every
        ' slot.
        Return main_adr
    End Function

    ''' <summary>
    ''' Outputs are walked as AQ0 and AQ1, then DQ0 to DQ7, starting from field 94. Fields 90 and 91
    ''' each add 2 when positive.
    ''' </summary>
    Function GetCpuOutAdr(ByVal str_sp() As String, ByVal Type As String)
        Dim main_adr As Integer = str_sp(94)
        If Type = "AQ0" Then Return main_adr

        If str_sp(90) > 0 Then
            main_adr = main_adr + 2
        End If

        If Type = "AQ1" Then Return main_adr

        If str_sp(91) > 0 Then
            main_adr = main_adr + 2
        End If

        If Type = "DQ0" Then Return main_adr

        ' A code of 1 adds 2 and a code of 2 adds 4. Any other code adds nothing. Example: field
        ' 94 = "200", 90 = "1", 91 = "0", 66 = "2", Type "DQ1" gives 202, then 202, then 206.
        If str_sp(66) = 1 Then
            main_adr = main_adr + 2
        ElseIf str_sp(66) = 2 Then
            main_adr = main_adr + 4
        End If

        If Type = "DQ1" Then Return main_adr

        If str_sp(67) = 1 Then
            main_adr = main_adr + 2
        ElseIf str_sp(67) = 2 Then
            main_adr = main_adr + 4
        End If

        If Type = "DQ2" Then Return main_adr

        If str_sp(68) = 1 Then
            main_adr = main_adr + 2
        ElseIf str_sp(68) = 2 Then
            main_adr = main_adr + 4
        End If

        If Type = "DQ3" Then Return main_adr

        If str_sp(69) = 1 Then
            main_adr = main_adr + 2
        ElseIf str_sp(69) = 2 Then
            main_adr = main_adr + 4
        End If

        If Type = "DQ4" Then Return main_adr

        If str_sp(70) = 1 Then
            main_adr = main_adr + 2
        ElseIf str_sp(70) = 2 Then
            main_adr = main_adr + 4
        End If

        If Type = "DQ5" Then Return main_adr

        If str_sp(71) = 1 Then
            main_adr = main_adr + 2
        ElseIf str_sp(71) = 2 Then
            main_adr = main_adr + 4
        End If
        If Type = "DQ6" Then Return main_adr

        If str_sp(72) = 1 Then
            main_adr = main_adr + 2
        ElseIf str_sp(72) = 2 Then
            main_adr = main_adr + 4
        End If
        If Type = "DQ7" Then Return main_adr

        If str_sp(73) = 1 Then
            main_adr = main_adr + 2
        ElseIf str_sp(73) = 2 Then
            main_adr = main_adr + 4
        End If
        ' An unrecognised Type gets the address past DQ7.
        Return main_adr
    End Function

End Class
