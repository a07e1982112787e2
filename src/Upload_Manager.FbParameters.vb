' Rebuilds the temp-variable children of one function-block node in the main form's tree from an
' uploaded per-block byte table, and decodes numeric values from that same table.
' FbPrmAddInTreeview reads a temp count and packed 2-bit type codes from the table. It recreates
' the child nodes, keeps any names already attached to them, and copies the new list into the
' matching grid row's Tag. epr_adr_bul and GetFbPrmNumeric assemble multi-byte values from
' AnaSayfa.Up_Blok_Epr_Data, and CheckDecimalPlace formats floats for display. Every method reads
' state held by AnaSayfa, so the table must already hold the block's bytes when they run.
Imports System.IO.Ports
Partial Public Class Upload_Manager
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' EprBlkIndex selects the row of Up_Blok_Epr_Data to use: column 0 holds the temp count, and
    ''' columns 1 and 2 hold four 2-bit type codes each.
    ''' </summary>
    Public Sub FbPrmAddInTreeview(ByVal BlokName As String, ByVal EprBlkIndex As Integer)
        Dim FbTempCount As Byte
        Dim Prm() As String
        Dim prm_parca() As String


        For fb_sira As Integer = 0 To AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1
            ' The trailing space keeps a block name from matching a longer name that begins with
            ' it.
            If AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Text.StartsWith(BlokName & " ") Then
                ' Holds up to eight names, indexed by the child's position, so that each name can
                ' be reattached after the children are cleared.
                ReDim Prm(7)

                For o = 0 To AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Count - 1
                    ' A child labelled like Temp0.W 'speed' splits into three parts, and the part
                    ' between the quotes is the saved name. A child without a quoted name gives
                    ' fewer than three parts and leaves its slot as Nothing.
                    prm_parca = Split(AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes(o).Text, "'")

                    If prm_parca.Length > 2 Then
                        Prm(o) = prm_parca(1)
                    End If
                Next
                ' The old children must be read before this clear, because the names survive only
                ' in Prm.
                AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Clear()

                FbTempCount = AnaSayfa.Up_Blok_Epr_Data(EprBlkIndex, 0)

                If FbTempCount > 0 Then
                    ' Temp0 uses bits 0-1 of column 1, with code 0=X, 1=B, 2=W and 3=D. For
                    ' example, if the byte is 27 (binary 00011011), Temp0 is D, Temp1 is W
                    ' ((27>>2) And 3 = 2), Temp2 is B and Temp3 is X.
                    Select Case AnaSayfa.Up_Blok_Epr_Data(EprBlkIndex, 1) And 3
                        Case 0
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp0.X")
                        Case 1
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp0.B")
                        Case 2
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp0.W")
                        Case 3
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp0.D")
                    End Select
                    ' Unset slots are Nothing, which VB string comparison treats as equal to "",
                    ' so those children get no name suffix. Names go back by position, so a name
                    ' moves with its index even if that temp's type changed.
                    If Not Prm(0) = "" Then
                        With AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes(0)
                            .Text &= " '" & Prm(0) & "'"
                        End With
                    End If
                End If
                If FbTempCount > 1 Then
                    ' Each later temp shifts the same byte two more bits to reach its own code.
                    Select Case (AnaSayfa.Up_Blok_Epr_Data(EprBlkIndex, 1) >> 2) And 3
                        Case 0
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp1.X")
                        Case 1
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp1.B")
                        Case 2
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp1.W")
                        Case 3
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp1.D")
                    End Select
                    If Not Prm(1) = "" Then
                        With AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes(1)
                            .Text &= " '" & Prm(1) & "'"
                        End With
                    End If
                End If
                If FbTempCount > 2 Then
                    Select Case (AnaSayfa.Up_Blok_Epr_Data(EprBlkIndex, 1) >> 4) And 3
                        Case 0
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp2.X")
                        Case 1
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp2.B")
                        Case 2
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp2.W")
                        Case 3
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp2.D")
                    End Select
                    If Not Prm(2) = "" Then
                        With AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes(2)
                            .Text &= " '" & Prm(2) & "'"
                        End With
                    End If
                End If
                If FbTempCount > 3 Then
                    Select Case (AnaSayfa.Up_Blok_Epr_Data(EprBlkIndex, 1) >> 6) And 3
                        Case 0
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp3.X")
                        Case 1
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp3.B")
                        Case 2
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp3.W")
                        Case 3
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp3.D")
                    End Select
                    If Not Prm(3) = "" Then
                        With AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes(3)
                            .Text &= " '" & Prm(3) & "'"
                        End With
                    End If
                End If

                If FbTempCount > 4 Then
                    ' Temps 4-7 take their codes from column 2 in the same bit order that temps
                    ' 0-3 use in column 1.
                    Select Case AnaSayfa.Up_Blok_Epr_Data(EprBlkIndex, 2) And 3
                        Case 0
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp4.X")
                        Case 1
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp4.B")
                        Case 2
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp4.W")
                        Case 3
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp4.D")
                    End Select
                    If Not Prm(4) = "" Then
                        With AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes(4)
                            .Text &= " '" & Prm(4) & "'"
                        End With
                    End If
                End If
                If FbTempCount > 5 Then
                    Select Case (AnaSayfa.Up_Blok_Epr_Data(EprBlkIndex, 2) >> 2) And 3
                        Case 0
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp5.X")
                        Case 1
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp5.B")
                        Case 2
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp5.W")
                        Case 3
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp5.D")
                    End Select
                    If Not Prm(5) = "" Then
                        With AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes(5)
                            .Text &= " '" & Prm(5) & "'"
                        End With
                    End If
                End If
                If FbTempCount > 6 Then
                    Select Case (AnaSayfa.Up_Blok_Epr_Data(EprBlkIndex, 2) >> 4) And 3
                        Case 0
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp6.X")
                        Case 1
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp6.B")
                        Case 2
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp6.W")
                        Case 3
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp6.D")
                    End Select
                    If Not Prm(6) = "" Then
                        With AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes(6)
                            .Text &= " '" & Prm(6) & "'"
                        End With
                    End If
                End If
                If FbTempCount > 7 Then
                    Select Case (AnaSayfa.Up_Blok_Epr_Data(EprBlkIndex, 2) >> 6) And 3
                        Case 0
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp7.X")
                        Case 1
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp7.B")
                        Case 2
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp7.W")
                        Case 3
                            AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Add("Temp7.D")
                    End Select
                    If Not Prm(7) = "" Then
                        With AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes(7)
                            .Text &= " '" & Prm(7) & "'"
                        End With
                    End If
                End If

                ' The grid row's Tag mirrors the tree, with each child's full text followed by
                ' ";", for example "Temp0.D 'speed';Temp1.W;".
                For func_index As Integer = 0 To AnaSayfa.Bloklar.RowCount - 1
                    If BlokName = AnaSayfa.Bloklar.Rows(func_index).Cells(0).Value.ToString Then
                        ' The Tag is reset first, because the loop below only appends.
                        AnaSayfa.Bloklar.Rows(func_index).Cells(0).Tag = ""
                        For prm_index = 0 To AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes.Count - 1
                            With AnaSayfa.Bloklar.Rows(func_index).Cells(0)
                                .Tag &= AnaSayfa.TreeView1.Nodes(0).Nodes(5).Nodes(fb_sira).Nodes(prm_index).Text & ";"
                            End With
                        Next
                        Exit For
                    End If
                Next
                ' Only the first tree node that matches is rebuilt.
                Exit For

            End If
        Next
    End Sub

    ''' <summary>
    ''' Reads three consecutive bytes as a 24-bit big-endian number. The first byte lands in the
    ''' highest used position, and by(3) stays 0.
    ''' </summary>
    Public Function epr_adr_bul(Bl_Adr As Integer, Byt_Adr As Integer)
        Dim by(3) As Byte
        by(2) = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr)
        by(1) = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 1)
        by(0) = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, Byt_Adr + 2)
        ' On a little-endian host, the bytes 1, 2 and 3 give 66051 (0x010203).
        Return BitConverter.ToInt32(by, 0)
    End Function

    ''' <summary>
    ''' The byte at ByteAdr is a header: its low nibble selects the value's width, and its high
    ''' nibble selects signed, unsigned or float. The value bytes follow at ByteAdr+1 to ByteAdr+4,
    ''' and a one-byte value sits at +4. The result can be a String or a number.
    ''' </summary>
    Public Function GetFbPrmNumeric(ByVal Bl_Adr As Integer, ByVal ByteAdr As UInt32)
        Dim FbTempType As Byte
        Dim y2(3), y4(3) As Byte
        ' Type 2 means unsigned, and for 4-byte values type 3 means signed. Any other type is
        ' treated as signed in case 2 and case 3, and as float in case 4.
        FbTempType = (AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, ByteAdr) >> 4)
        Select Case AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, ByteAdr) And 15
            Case 1
                ' Any nonzero byte counts as True.
                If AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, ByteAdr + 4) = 0 Then
                    Return "False"
                Else
                    Return "True"
                End If

            Case 2
                If FbTempType = 2 Then Return AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, ByteAdr + 4)
                ' Two's-complement sign fix: a byte of 200 returns 200 - 256 = -56.
                If AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, ByteAdr + 4) < 128 Then Return AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, ByteAdr + 4) Else Return AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, ByteAdr + 4) - 256
            Case 3
                ' Bytes +1 to +4 are big-endian, so they are stored in reverse order for
                ' BitConverter. For example, FF FF FF FE gives -2 when signed and 4294967294 when
                ' unsigned (type 2).
                y2(3) = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, ByteAdr + 1) : y2(2) = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, ByteAdr + 2) : y2(1) = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, ByteAdr + 3) : y2(0) = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, ByteAdr + 4)
                If FbTempType = 2 Then Return BitConverter.ToUInt32(y2, 0) Else Return BitConverter.ToInt32(y2, 0)
            Case 4
                y4(3) = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, ByteAdr + 1) : y4(2) = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, ByteAdr + 2) : y4(1) = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, ByteAdr + 3) : y4(0) = AnaSayfa.Up_Blok_Epr_Data(Bl_Adr, ByteAdr + 4)
                ' Uses the same byte order as case 3. A float goes through CheckDecimalPlace, so a
                ' whole value such as 5 still shows a decimal part.
                If FbTempType = 2 Then Return BitConverter.ToUInt32(y4, 0) Else If FbTempType = 3 Then Return BitConverter.ToInt32(y4, 0) Else Return CheckDecimalPlace(BitConverter.ToSingle(y4, 0))

        End Select
        ' Header codes 0 and 5 to 15 have no decoding, and for these the method returns 0.
        Return 0
    End Function

    Public Function CheckDecimalPlace(ByVal value As Single)

        ' Split converts the Single to text using the current culture, then looks for the
        ' separator that AnaSayfa.AyracSayı defines.
        Dim str() As String = Split(value, AnaSayfa.AyracSayı)

        If str.Length = 1 Then
            ' With no separator in the text, the value is whole, so the separator and "0" are
            ' added: with a comma separator, 5 becomes "5,0". Otherwise the value is returned as
            ' it is.
            Return value & AnaSayfa.AyracSayı & "0"
        Else
            Return value
        End If
    End Function

End Class
