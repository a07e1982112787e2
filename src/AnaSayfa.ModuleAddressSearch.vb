' Assigns input and output address blocks in a 1024-slot space to hardware modules, resets the
' hardware grids and centers label text. GetModuleString looks up a module record in
' ExtensionModule by name. It asks Inp_Adres_Bul and Out_Adres_Bul for the first free block of
' each needed length and returns a semicolon string holding the lengths and the addresses found.
' Both finders rebuild their occupancy map on every call from the semicolon text in
' DataGridView10's cells, so the grid must already hold the placed modules before a search.
' Hardware_sil empties both grids and refills the first row with slot images.
Imports Microsoft.Office.Interop
Imports System.IO
Imports MySql.Data
Imports System.Runtime.Serialization.Formatters.Binary
Imports dbAutoTrack

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns an empty string when no record has Name in its second field. Fields 4 and 5 are the
    ''' input and output lengths. Each finder gets 1024 minus the length as its upper bound, so a
    ''' block of 8 may start no later than 1016. A length of 0 skips the search and leaves that
    ''' address at 0.
    ''' </summary>
    Public Function GetModuleString(ByVal Name As String)
        For i = 0 To ExtensionModule.Count - 1
            Dim values() As String = Split(ExtensionModule.Item(i), ";")

            If values(1) = Name Then
                Dim address1 As Integer
                Dim address2 As Integer
                Dim module_info As String
                If values(4) > 0 Then address1 = Inp_Adres_Bul(1024 - values(4), values(4), 0)
                If values(5) > 0 Then address2 = Out_Adres_Bul(1024 - values(5), values(5), 0)
                ' Result layout: name, fields 2 and 3, input length, output length, input address,
                ' output address, then the extras. For ordinary modules, the finders read grid
                ' cells in this same layout.
                module_info = values(1) & ";" & values(2) & ";" & values(3) & ";" & values(4) & ";" & values(5) & ";" & address1 & ";" & address2
                ' Extra fields whose text starts with Information are dropped. For the rest, only
                ' the text after the last pipe is kept, so "a|b|7" adds 7.
                For j = 6 To values.Length - 1
                    If Not values(j).StartsWith("Information") Then
                        Dim extension_values() As String = Split(values(j), "|")
                        module_info += ";" & extension_values(extension_values.Length - 1)
                    End If
                Next
                Return module_info
            End If
        Next
        Return ""
    End Function

    Public Sub Hardware_sil()
        ' Each grid is left with one empty row so that row 0 exists for the images below.
        HardwareDtGrid.Rows.Clear() : HardwareDtGrid.Rows.Add() : DataGridView10.Rows.Clear() : DataGridView10.Rows.Add()
        Dim path = Application.ExecutablePath
        Dim imagepath As String
        Dim image As Bitmap
        ' Drops the last path segment, the executable's file name, to get its folder with a
        ' trailing backslash.
        Dim checklist() As String = Split(path, "\")
        path = ""
        For i = 0 To checklist.Length - 2
            path += checklist(i) & "\"
        Next i
        path += "Images\" : imagepath = "Slot.png"
        image = Image.FromFile(path & imagepath)
        ' Fills the first 16 columns of row 0, so the grid needs at least that many columns.
        For j = 0 To 15
            HardwareDtGrid.Rows(0).Cells(j).Value = image
        Next
    End Sub
    ''' <summary>
    ''' Returns the lowest start at or after ofset where len consecutive slots are free. When no
    ''' block fits within maks, it shows mesaj(105) and returns 0. In the local adress map, free
    ''' slots are 0 and taken slots are marked -1.
    ''' </summary>
    Public Function Inp_Adres_Bul(ByVal maks As Integer, ByVal len As Integer, ByVal ofset As Integer)

        Dim adress(1023), adr_step As Integer
        Dim txt_chrs() As String
        Dim type As String

        'FILL ADRESS
        For co = 0 To DataGridView10.ColumnCount - 1
            For rr = 0 To DataGridView10.RowCount - 1
                If DataGridView10.Rows(rr).Cells(co).Value <> "" Then
                    ' The cell at hrd_r, hrd_c is left out of the map, so its own block counts as
                    ' free.
                    If rr <> hrd_r Or co <> hrd_c Then

                        txt_chrs = Split(DataGridView10.Rows(rr).Cells(co).Value, ";")
                        type = txt_chrs(0)

                        If type = "STM 407 (SC-03210-80)" OrElse
                            type = "CPU ZERO (SC-03210-00)" OrElse
                            type = "CPU ONE (SC-00604-00)" OrElse
                            type = "CPU 100 (SC-10808-00)" OrElse
                            type = "CPU 100F (SC-10808-20)" OrElse
                            type = "CPU 100R (SC-10808-40)" OrElse
                            type = "CPU 101 (SC-11410-00)" OrElse
                            type = "CPU 101F (SC-11410-20)" OrElse
                            type = "CPU 101R (SC-11410-40)" OrElse
                            type = "CPU 102 (SC-11210-00)" OrElse
                            type = "CPU 102F (SC-11210-20)" OrElse
                            type = "CPU 102R (SC-11210-40)" OrElse
                            type = "CPU 200 (SC-20808-00)" OrElse
                            type = "CPU 200F (SC-20808-20)" OrElse
                            type = "CPU 200R (SC-20808-40)" OrElse
                            type = "CPU 201 (SC-21410-00)" OrElse
                            type = "CPU 201F (SC-21410-20)" OrElse
                            type = "CPU 201R (SC-21410-40)" OrElse
                            type = "CPU 202 (SC-21210-00)" OrElse
                            type = "CPU 202F (SC-21210-20)" OrElse
                            type = "CPU 202R (SC-21210-40)" OrElse
                            type = "CPU 301 (SC-31410-00)" OrElse
                            type = "HMI Basic L0 (xB-xxxxxx-0x)" OrElse
                            type = "HMI Basic L1 (xB-xxxxxx-1x)" OrElse
                            type = "HMI Basic L2 (xB-xxxxxx-2x)" OrElse
                            type = "HMI Plus L0 (xP-xxxxxx-0x)" OrElse
                            type = "HMI Plus L1 (xP-xxxxxx-1x)" OrElse
                            type = "HMI Plus L2 (xP-xxxxxx-2x)" Then
                                ' Types in this list hold two input blocks: one with its start in
                                ' field 9 and length in field 10, the other with its start in
                                ' field 92 and length in field 93.
                                For r As Integer = Val(txt_chrs(9)) To Val(txt_chrs(9)) + Val(txt_chrs(10)) - 1
                                    adress(r) = -1
                                Next
                                For r As Integer = Val(txt_chrs(92)) To Val(txt_chrs(92)) + Val(txt_chrs(93)) - 1
                                    adress(r) = -1
                                Next
                            ElseIf type = "Raspberry Pi (SC-00808-00)" Then
                            ' This one type keeps its input block start and length in fields 11
                            ' and 12.
                            For r As Integer = Val(txt_chrs(11)) To Val(txt_chrs(11)) + Val(txt_chrs(12)) - 1
                                    adress(r) = -1
                                Next
                            Else
                            ' Any other module stores its input address in field 5 and its input
                            ' length in field 3, the positions where GetModuleString writes them.
                            For r As Integer = Val(txt_chrs(5)) To Val(txt_chrs(5)) + Val(txt_chrs(3)) - 1
                                    adress(r) = -1
                                Next
                            End If
                    End If
                End If
            Next
        Next

        'FIND FREE ADRESS
        adr_step = ofset
        Do While adr_step <= 1023
            ' A start slot must be free, and every following slot up to start plus len minus 1
            ' must be free and within 0 to 1023. Example: with slots 0 to 7 taken and len 4,
            ' starts 0 to 7 fail and 8 is returned.
            If adress(adr_step) = 0 Then
                For j = adr_step + 1 To adr_step + len - 1
                    If j > 1023 OrElse adress(j) = -1 Then
                        ' Any conflict jumps here to try the next start slot.
                        GoTo next_adress
                    End If
                Next
                Exit Do
            End If
next_adress:
            adr_step += 1
        Loop
        ' When the scan runs past 1023, adr_step is 1024, which exceeds any maks GetModuleString
        ' passes, so this reports failure too.
        If adr_step <= maks Then Return adr_step Else MsgBox(mesaj(105)) : Return 0
    End Function

    ''' <summary>
    ''' Same search as Inp_Adres_Bul, but the map is built from each module's output blocks.
    ''' </summary>
    Public Function Out_Adres_Bul(ByVal maks As Integer, ByVal len As Integer, ByVal ofset As Integer)

        Dim adress(1023), adr_step As Integer
        Dim txt_chrs() As String
        Dim type As String

        'FILL ADRESS
        For co = 0 To DataGridView10.ColumnCount - 1
            For rr = 0 To DataGridView10.RowCount - 1
                If DataGridView10.Rows(rr).Cells(co).Value <> "" Then
                    If rr <> hrd_r Or co <> hrd_c Then

                        txt_chrs = Split(DataGridView10.Rows(rr).Cells(co).Value, ";")
                        type = txt_chrs(0)

                        If type = "STM 407 (SC-03210-80)" OrElse
                            type = "CPU ZERO (SC-03210-00)" OrElse
                            type = "CPU ONE (SC-00604-00)" OrElse
                            type = "CPU 100 (SC-10808-00)" OrElse
                            type = "CPU 100F (SC-10808-20)" OrElse
                            type = "CPU 100R (SC-10808-40)" OrElse
                            type = "CPU 101 (SC-11410-00)" OrElse
                            type = "CPU 101F (SC-11410-20)" OrElse
                            type = "CPU 101R (SC-11410-40)" OrElse
                            type = "CPU 102 (SC-11210-00)" OrElse
                            type = "CPU 102F (SC-11210-20)" OrElse
                            type = "CPU 102R (SC-11210-40)" OrElse
                            type = "CPU 200 (SC-20808-00)" OrElse
                            type = "CPU 200F (SC-20808-20)" OrElse
                            type = "CPU 200R (SC-20808-40)" OrElse
                            type = "CPU 201 (SC-21410-00)" OrElse
                            type = "CPU 201F (SC-21410-20)" OrElse
                            type = "CPU 201R (SC-21410-40)" OrElse
                            type = "CPU 202 (SC-21210-00)" OrElse
                            type = "CPU 202F (SC-21210-20)" OrElse
                            type = "CPU 202R (SC-21210-40)" OrElse
                            type = "CPU 301 (SC-31410-00)" OrElse
                            type = "HMI Basic L0 (xB-xxxxxx-0x)" OrElse
                            type = "HMI Basic L1 (xB-xxxxxx-1x)" OrElse
                            type = "HMI Basic L2 (xB-xxxxxx-2x)" OrElse
                            type = "HMI Plus L0 (xP-xxxxxx-0x)" OrElse
                            type = "HMI Plus L1 (xP-xxxxxx-1x)" OrElse
                                type = "HMI Plus L2 (xP-xxxxxx-2x)" Then
                                ' Output blocks of the listed types: start in field 11 with length
                                ' in field 12, and start in field 94 with length in field 95.
                                For r As Integer = Val(txt_chrs(11)) To Val(txt_chrs(11)) + Val(txt_chrs(12)) - 1
                                    adress(r) = -1
                                Next
                                For r As Integer = Val(txt_chrs(94)) To Val(txt_chrs(94)) + Val(txt_chrs(95)) - 1
                                    adress(r) = -1
                                Next
                            ElseIf type = "Raspberry Pi (SC-00808-00)" Then
                                ' This one type keeps its output block start and length in fields
                                ' 13 and 14.
                                For r As Integer = Val(txt_chrs(13)) To Val(txt_chrs(13)) + Val(txt_chrs(14)) - 1
                                    adress(r) = -1
                                Next
                            Else
                                ' Ordinary modules store their output address in field 6 and
                                ' output length in field 4, matching GetModuleString's layout.
                                For r As Integer = Val(txt_chrs(6)) To Val(txt_chrs(6)) + Val(txt_chrs(4)) - 1
                                    adress(r) = -1
                                Next
                            End If
                    End If
                End If
            Next
        Next

        'FIND FREE ADRESS
        adr_step = ofset
        Do While adr_step <= 1023
            If adress(adr_step) = 0 Then
                For j = adr_step + 1 To adr_step + len - 1
                    If j > 1023 OrElse adress(j) = -1 Then
                        GoTo next_adress
                    End If
                Next
                Exit Do
            End If
next_adress:
            adr_step += 1
        Loop
        If adr_step <= maks Then Return adr_step Else MsgBox(mesaj(105)) : Return 0
    End Function


    ''' <summary>
    ''' Returns the left offset that centers str, drawn in 8.5-point Arial, within 87 units. A
    ''' string 47 wide gives (87 - 47) / 2 = 20, and anything wider than 87 gives 0.
    ''' </summary>
    Public Function GetStringLocation(ByVal draw As Graphics, ByVal str As String)
        Dim size As SizeF = draw.MeasureString(str, New Font("Arial", 8.5))
        If size.Width > 87 Then Return 0
        Dim point As Single = (87.0 - size.Width) / 2
        Return point
    End Function

End Class
