' Keeps a name-indexed memory image consistent across bit, byte, word and double-word views.
' Values live in the index-aligned arrays val_arr_name and val_arr_val, and every read or write
' first finds a tag's slot with Array.IndexOf, so only the first matching name is used. Tags come
' in two spellings: a dotted form starting with "D", whose second segment begins with a type
' letter, and a space-separated form whose number follows a space. Bit reads and writes go through
' the containing byte, and byte and word writes then copy the new bytes into every overlapping
' word and double-word entry that exists, so later reads of any width agree. Tip_bul pulls a tag's
' type letter out of its name, or out of the tree view for tags starting with "Temp".
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns an untyped result for a bit tag. The literals "True" and "False" pass straight
    ''' through, and a tag with its own slot is read directly. Otherwise the bit is taken from the
    ''' containing byte's slot, and False is returned when that byte slot is missing.
    ''' </summary>
    Public Function BitValGetir(ByVal tag As String)
        If tag = "True" Then Return True
        If tag = "False" Then Return False
        Dim sira = Array.IndexOf(val_arr_name, tag)
        If sira = -1 Then
            If tag.StartsWith("D") Then
                Dim arr() As String = Split(tag, ".")
                ' The byte name keeps the first segment and swaps the second segment's leading
                ' type letter for B, so a tag "<first>.<letter>3.5" reads bit 5 of "<first>.B3". A
                ' dotted tag without a third segment makes arr(2) throw.
                Dim tg As String = arr(0) & ".B" & Mid(arr(1), 2, arr(1).Length - 1)
                sira = Array.IndexOf(val_arr_name, tg)
                If sira = -1 Then
                    Return False
                Else
                    ' Assigning to a Byte converts the stored value implicitly, so a stored value
                    ' above 255 raises an OverflowException.
                    Dim degr As Byte
                    degr = val_arr_val(sira)
                    ' Widening the byte to a Short and taking its bytes puts the byte's bits at
                    ' BitArray positions 0 to 7, least significant first. For example, stored 5
                    ' (binary 101) gives bits 0 and 2 True and bit 1 False. Indexes 8 to 15 read
                    ' the zero high byte, and a bit index string is converted to an integer
                    ' implicitly, so an index above 15 throws.
                    Dim b As Byte() = BitConverter.GetBytes(CType(degr, Short))
                    Dim ba As New BitArray(b)
                    Return ba(arr(2))
                End If
            Else
                ' In the space form, the first token plus "B " plus the number before the dot
                ' names the byte, and the number after the dot is the bit. So "<area> 3.2" reads
                ' bit 2 of "<area>B 3".
                Dim arr() As String = Split(tag, " ")
                Dim sayis() = Split(arr(1), ".")
                sira = Array.IndexOf(val_arr_name, arr(0) & "B " & sayis(0))
                If sira = -1 Then
                    Return False
                Else
                    Dim degr As Byte
                    degr = val_arr_val(sira)
                    Dim b As Byte() = BitConverter.GetBytes(CType(degr, Short))
                    Dim ba As New BitArray(b)
                    Return ba(sayis(1))
                End If

            End If
        Else
            ' A tag with its own slot counts as set only when its value equals exactly 1, so a
            ' stored 2 reads as False.
            If CDbl(val_arr_val(sira)) = 1 Then
                Return True
            Else
                Return False
            End If

        End If
    End Function

    ''' <summary>
    ''' Writes one bit. A tag with its own slot only gets 1 or 0. Otherwise the containing byte is
    ''' changed, and that byte is copied into every overlapping word and double word. The call
    ''' returns silently if the byte slot is missing.
    ''' </summary>
    Private Sub BitValYaz(ByVal tag As String, ByVal value As Boolean)

        Dim sira = Array.IndexOf(val_arr_name, tag)
        If sira = -1 Then
            Dim words(3) As Byte
            If tag.StartsWith("D") Then
                Dim arr() As String = Split(tag, ".")
                ' son is the byte number that follows the type letter in the second segment.
                Dim son As String = Mid(arr(1), 2, arr(1).Length - 1)
                sira = Array.IndexOf(val_arr_name, arr(0) & ".B" & son)
                If sira = -1 Then
                    Exit Sub
                Else
                    Dim degr As Byte
                    degr = val_arr_val(sira)
                    Dim b As Byte() = BitConverter.GetBytes(CType(degr, Short))
                    Dim ba As New BitArray(b)
                    Dim i As Integer
                    ba(arr(2)) = value
                    degr = 0
                    ' Rebuilds the byte as a sum of powers of two over bits 0 to 7, for example
                    ' bits 0 and 2 set give 1 + 4 = 5. Positions 8 to 15 are ignored, so a bit
                    ' index above 7 leaves the stored byte unchanged.
                    For i = 0 To 7
                        degr = degr + Convert.ToByte(ba(i)).ToString * (2 ^ i)
                    Next
                    Me.val_arr_val(sira) = degr
                    ' Byte n sits in six wider entries. It is the low byte of word n-1 and the
                    ' high byte of word n. It is also byte 0, 1, 2 and 3 (least to most
                    ' significant) of double words n-3, n-2, n-1 and n. For byte 5 these are W4,
                    ' W5, D2, D3, D4 and D5.
                    If CDbl(son) > 0 Then
                        ' Arithmetic binds tighter than &, so CDbl(son) - 1 is computed before it
                        ' is appended to the name.
                        sira = Array.IndexOf(val_arr_name, arr(0) & ".W" & CDbl(son) - 1)
                        If sira > -1 Then
                            Dim deger As UInt16
                            deger = val_arr_val(sira)
                            words = BitConverter.GetBytes(deger)
                            ' On a little-endian machine, index 0 from GetBytes is the low byte
                            ' and index 1 the high byte.
                            words(0) = degr
                            Me.val_arr_val(sira) = BitConverter.ToUInt16(words, 0)
                        End If
                    End If

                    sira = Array.IndexOf(val_arr_name, arr(0) & ".W" & son)
                    If sira > -1 Then
                        Dim deger As UInt16
                        deger = val_arr_val(sira)
                        words = BitConverter.GetBytes(deger)
                        words(1) = degr
                        Me.val_arr_val(sira) = BitConverter.ToUInt16(words, 0)
                    End If

                    ' The > 2, > 1 and > 0 guards skip double words whose starting byte would fall
                    ' below 0.
                    If CDbl(son) > 2 Then
                        sira = Array.IndexOf(val_arr_name, arr(0) & ".D" & CDbl(son) - 3)
                        If sira > -1 Then
                            Dim deger As UInt32
                            deger = val_arr_val(sira)
                            words = BitConverter.GetBytes(deger)
                            words(0) = degr
                            Me.val_arr_val(sira) = BitConverter.ToUInt32(words, 0)
                        End If
                    End If
                    If CDbl(son) > 1 Then
                        sira = Array.IndexOf(val_arr_name, arr(0) & ".D" & CDbl(son) - 2)
                        If sira > -1 Then
                            Dim deger As UInt32
                            deger = val_arr_val(sira)
                            words = BitConverter.GetBytes(deger)
                            words(1) = degr
                            Me.val_arr_val(sira) = BitConverter.ToUInt32(words, 0)
                        End If
                    End If

                    If CDbl(son) > 0 Then
                        sira = Array.IndexOf(val_arr_name, arr(0) & ".D" & CDbl(son) - 1)
                        If sira > -1 Then
                            Dim deger As UInt32
                            deger = val_arr_val(sira)
                            words = BitConverter.GetBytes(deger)
                            words(2) = degr
                            Me.val_arr_val(sira) = BitConverter.ToUInt32(words, 0)
                        End If
                    End If

                    sira = Array.IndexOf(val_arr_name, arr(0) & ".D" & son)
                    If sira > -1 Then
                        Dim deger As UInt32
                        deger = val_arr_val(sira)
                        words = BitConverter.GetBytes(deger)
                        words(3) = degr
                        Me.val_arr_val(sira) = BitConverter.ToUInt32(words, 0)
                    End If

                End If
            Else
                ' The space form repeats the same steps, building names as the first token plus "W
                ' " or "D " plus the byte number.
                Dim arr() As String = Split(tag, " ")
                Dim sayis() = Split(arr(1), ".")
                sira = Array.IndexOf(val_arr_name, arr(0) & "B " & sayis(0))
                If sira = -1 Then
                    Exit Sub
                Else
                    Dim degr As Byte
                    degr = val_arr_val(sira)
                    Dim b As Byte() = BitConverter.GetBytes(CType(degr, Short))
                    Dim ba As New BitArray(b)
                    Dim i As Integer
                    ba(sayis(1)) = value
                    degr = 0
                    For i = 0 To 7
                        degr = degr + Convert.ToByte(ba(i)).ToString * (2 ^ i)
                    Next
                    Me.val_arr_val(sira) = degr
                    If CDbl(sayis(0)) > 0 Then
                        sira = Array.IndexOf(val_arr_name, arr(0) & "W " & CDbl(sayis(0)) - 1)
                        If sira > -1 Then
                            Dim deger As UInt16
                            deger = val_arr_val(sira)
                            words = BitConverter.GetBytes(deger)
                            words(0) = degr
                            Me.val_arr_val(sira) = BitConverter.ToUInt16(words, 0)
                        End If
                    End If

                    sira = Array.IndexOf(val_arr_name, arr(0) & "W " & sayis(0))
                    If sira > -1 Then
                        Dim deger As UInt16
                        deger = val_arr_val(sira)
                        words = BitConverter.GetBytes(deger)
                        words(1) = degr
                        Me.val_arr_val(sira) = BitConverter.ToUInt16(words, 0)
                    End If

                    If CDbl(sayis(0)) > 2 Then
                        sira = Array.IndexOf(val_arr_name, arr(0) & "D " & CDbl(sayis(0)) - 3)
                        If sira > -1 Then
                            Dim deger As UInt32
                            deger = val_arr_val(sira)
                            words = BitConverter.GetBytes(deger)
                            words(0) = degr
                            Me.val_arr_val(sira) = BitConverter.ToUInt32(words, 0)
                        End If
                    End If
                    If CDbl(sayis(0)) > 1 Then
                        sira = Array.IndexOf(val_arr_name, arr(0) & "D " & CDbl(sayis(0)) - 2)
                        If sira > -1 Then
                            Dim deger As UInt32
                            deger = val_arr_val(sira)
                            words = BitConverter.GetBytes(deger)
                            words(1) = degr
                            Me.val_arr_val(sira) = BitConverter.ToUInt32(words, 0)
                        End If
                    End If

                    If CDbl(sayis(0)) > 0 Then
                        sira = Array.IndexOf(val_arr_name, arr(0) & "D " & CDbl(sayis(0)) - 1)
                        If sira > -1 Then
                            Dim deger As UInt32
                            deger = val_arr_val(sira)
                            words = BitConverter.GetBytes(deger)
                            words(2) = degr
                            Me.val_arr_val(sira) = BitConverter.ToUInt32(words, 0)
                        End If
                    End If

                    sira = Array.IndexOf(val_arr_name, arr(0) & "D " & sayis(0))
                    If sira > -1 Then
                        Dim deger As UInt32
                        deger = val_arr_val(sira)
                        words = BitConverter.GetBytes(deger)
                        words(3) = degr
                        Me.val_arr_val(sira) = BitConverter.ToUInt32(words, 0)
                    End If

                End If

            End If
        Else
            ' A direct bit slot only ever holds 1 or 0, and no byte, word or double word is
            ' touched in this case.
            If value Then Me.val_arr_val(sira) = 1 Else Me.val_arr_val(sira) = 0
        End If

    End Sub
    ''' <summary>
    ''' Returns a tag's type letter as a string, or "" when a "Temp" tag has no matching tree node.
    ''' </summary>
    Public Function Tip_bul(ByVal tag As String)
        If tag.StartsWith("Temp") Then
            ' For "Temp" tags the search runs under the sixth child of the first root node. Among
            ' the children whose text equals TextBox2's text, it looks for a node whose text
            ' starts with the tag. It returns the second dot-separated piece of that node's first
            ' space-separated token, and the first match wins.
            For i = 0 To Me.TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1
                If Me.TreeView1.Nodes(0).Nodes(5).Nodes(i).Text = TextBox2.Text Then
                    For j = 0 To TreeView1.Nodes(0).Nodes(5).Nodes(i).Nodes.Count - 1
                        If TreeView1.Nodes(0).Nodes(5).Nodes(i).Nodes(j).Text.StartsWith(tag) Then
                            Dim arr() As String = Split(TreeView1.Nodes(0).Nodes(5).Nodes(i).Nodes(j).Text, " ")
                            arr = Split(arr(0), ".")
                            Return arr(1)

                        End If

                    Next
                End If
            Next


        Else
            ' A dotted tag's type is the first letter of its second segment, and a space-form
            ' tag's type is the second character of its first token.
            If tag.StartsWith("D") Then
                Dim arr() As String = Split(tag, ".")
                Return Mid(arr(1), 1, 1)

            Else
                Dim arr() As String = Split(tag, " ")
                Return Mid(arr(0), 2, 1)
            End If
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Stores a byte in its own slot if one exists. For any tag not starting with C or T, it then
    ''' copies the byte into the overlapping words and double words using the layout shown in
    ''' BitValYaz. This copying runs even when the byte tag itself has no slot.
    ''' </summary>
    Private Sub ByteValYaz(ByVal tag As String, ByVal value As Byte)
        Dim sira = Array.IndexOf(val_arr_name, tag)
        If sira > -1 Then Me.val_arr_val(sira) = value
        If tag.StartsWith("C") Then

        ElseIf tag.StartsWith("T") Then

        Else
            Dim dwords(3) As Byte
            Dim yaz, arr(), pr As String
            Dim sayi As Integer

            ' A dotted tag keeps its first segment and the dot as the prefix, with no space before
            ' the number. A space-form tag keeps only the first character of its first token and
            ' puts a space before the number, so the rebuilt names look like "<c>W 4".
            If tag.StartsWith("D") Then
                arr = Split(tag, ".")
                pr = arr(0) & "."
                sayi = CInt(Mid(arr(1), 2, arr(1).Length - 1))
                yaz = ""
            Else
                arr = Split(tag, " ")
                pr = Mid(arr(0), 1, 1)
                sayi = arr(1)
                yaz = " "
            End If

            ' For byte 5, W4 gets it as the low byte, W5 as the high byte, and D2, D3, D4 and D5
            ' as bytes 0, 1, 2 and 3.
            sira = Array.IndexOf(val_arr_name, pr & "W" & yaz & (sayi - 1))
            If sira > -1 Then
                Dim sval As UInt16
                sval = Me.val_arr_val(sira)
                dwords = BitConverter.GetBytes(sval)
                dwords(0) = value
                Me.val_arr_val(sira) = BitConverter.ToUInt16(dwords, 0)
            End If

            sira = Array.IndexOf(val_arr_name, pr & "W" & yaz & sayi)
            If sira > -1 Then
                Dim sval As UInt16
                sval = Me.val_arr_val(sira)
                dwords = BitConverter.GetBytes(sval)
                dwords(1) = value
                Me.val_arr_val(sira) = BitConverter.ToUInt16(dwords, 0)
            End If

            sira = Array.IndexOf(val_arr_name, pr & "D" & yaz & (sayi - 3))
            If sira > -1 Then
                Dim uval As UInt32
                uval = Me.val_arr_val(sira)
                dwords = BitConverter.GetBytes(uval)
                dwords(0) = value
                Me.val_arr_val(sira) = BitConverter.ToUInt32(dwords, 0)
            End If

            sira = Array.IndexOf(val_arr_name, pr & "D" & yaz & (sayi - 2))
            If sira > -1 Then
                Dim uval As UInt32
                uval = Me.val_arr_val(sira)
                dwords = BitConverter.GetBytes(uval)
                dwords(1) = value
                Me.val_arr_val(sira) = BitConverter.ToUInt32(dwords, 0)
            End If

            sira = Array.IndexOf(val_arr_name, pr & "D" & yaz & (sayi - 1))
            If sira > -1 Then
                Dim uval As UInt32
                uval = Me.val_arr_val(sira)
                dwords = BitConverter.GetBytes(uval)
                dwords(2) = value
                Me.val_arr_val(sira) = BitConverter.ToUInt32(dwords, 0)
            End If

            sira = Array.IndexOf(val_arr_name, pr & "D" & yaz & sayi)
            If sira > -1 Then
                Dim uval As UInt32
                uval = Me.val_arr_val(sira)
                dwords = BitConverter.GetBytes(uval)
                dwords(3) = value
                Me.val_arr_val(sira) = BitConverter.ToUInt32(dwords, 0)
            End If

        End If

    End Sub
    ''' <summary>
    ''' Writes a 16-bit value. A tag whose type letter is B is passed to ByteValYaz with only the
    ''' low 8 bits, so &amp;H1234 stores &amp;H34. Otherwise the word's own slot is set, and its two
    ''' bytes are copied into every overlapping byte, word and double-word slot.
    ''' </summary>
    Private Sub WordValYaz(ByVal tag As String, ByVal value As UInt16)

        Dim arr() As String = Split(tag, ".")
        ' A tag with no dot is the space form, whose type letter is the second character. A dotted
        ' tag's type letter begins its second segment.
        If arr.Length = 1 Then
            ' A byte tag is handed to ByteValYaz with the word's low byte.
            If Mid(arr(0), 2, 1) = "B" Then
                Dim ilk As Byte = value And &HFF
                ByteValYaz(tag, ilk)
                Exit Sub
            End If
        Else
            If Mid(arr(1), 1, 1) = "B" Then
                Dim ilk As Byte = value And &HFF
                ByteValYaz(tag, ilk)
                Exit Sub
            End If

        End If
        Dim sira = Array.IndexOf(val_arr_name, tag)


        If sira > -1 Then Me.val_arr_val(sira) = value
        ' On a little-endian machine, words(0) is the low byte and words(1) the high byte. Word n
        ' is made of byte n (high) and byte n+1 (low).
        Dim words As Byte() = BitConverter.GetBytes(value)
        Dim dwords As Byte()

        Dim pr As String
        Dim arr3() As String
        Dim sayi As Integer
        Dim son2 As String
        If tag.StartsWith("D") Then
            arr3 = Split(tag, ".")
            pr = arr3(0) & "."
            sayi = CInt(Mid(arr3(1), 2, arr3(1).Length - 1))
            son2 = ""
        Else
            arr3 = Split(tag, " ")
            pr = Mid(arr3(0), 1, 1)
            sayi = arr3(1)
            son2 = " "
        End If

        ' Writing &H1234 to word 4 gives B4 = &H12 and B5 = &H34. W3 gets &H12 as its low byte,
        ' and W5 gets &H34 as its high byte.
        sira = Array.IndexOf(val_arr_name, pr & "B" & son2 & sayi)
        If sira > -1 Then Me.val_arr_val(sira) = words(1)

        ' Arithmetic binds tighter than &, so sayi + 1 is added before it is appended to the name.
        sira = Array.IndexOf(val_arr_name, pr & "B" & son2 & sayi + 1)
        If sira > -1 Then Me.val_arr_val(sira) = words(0)

        sira = Array.IndexOf(val_arr_name, pr & "W" & son2 & sayi - 1)
        If sira > -1 Then
            Dim deger As UInt16
            deger = val_arr_val(sira)
            dwords = BitConverter.GetBytes(deger)
            dwords(0) = words(1)
            Me.val_arr_val(sira) = BitConverter.ToUInt16(dwords, 0)
        End If

        sira = Array.IndexOf(val_arr_name, pr & "W" & son2 & sayi + 1)
        If sira > -1 Then
            Dim deger As UInt16
            deger = val_arr_val(sira)
            dwords = BitConverter.GetBytes(deger)
            dwords(1) = words(0)
            Me.val_arr_val(sira) = BitConverter.ToUInt16(dwords, 0)
        End If

        ' Continuing the example: D1 gets &H12 in byte 0, and D2 holds &H1234 in its low half. D3
        ' has &H12 in byte 2 and &H34 in byte 1, and D4 holds &H1234 in its high half. D5 gets
        ' &H34 in its top byte, and bytes the word does not cover keep their old values.
        sira = Array.IndexOf(val_arr_name, pr & "D" & son2 & sayi - 3)
        If sira > -1 Then
            Dim deger As UInt32
            deger = val_arr_val(sira)
            dwords = BitConverter.GetBytes(deger)
            dwords(0) = words(1)
            Me.val_arr_val(sira) = BitConverter.ToUInt32(dwords, 0)
        End If
        sira = Array.IndexOf(val_arr_name, pr & "D" & son2 & sayi - 2)
        If sira > -1 Then
            Dim deger As UInt32
            deger = val_arr_val(sira)
            dwords = BitConverter.GetBytes(deger)
            dwords(1) = words(1)
            dwords(0) = words(0)
            Me.val_arr_val(sira) = BitConverter.ToUInt32(dwords, 0)
        End If

        sira = Array.IndexOf(val_arr_name, pr & "D" & son2 & sayi - 1)
        If sira > -1 Then
            Dim deger As UInt32
            deger = val_arr_val(sira)
            dwords = BitConverter.GetBytes(deger)
            dwords(2) = words(1)
            dwords(1) = words(0)
            Me.val_arr_val(sira) = BitConverter.ToUInt32(dwords, 0)
        End If
        sira = Array.IndexOf(val_arr_name, pr & "D" & son2 & sayi)
        If sira > -1 Then
            Dim deger As UInt32
            deger = val_arr_val(sira)
            dwords = BitConverter.GetBytes(deger)
            dwords(3) = words(1)
            dwords(2) = words(0)
            Me.val_arr_val(sira) = BitConverter.ToUInt32(dwords, 0)
        End If
        sira = Array.IndexOf(val_arr_name, pr & "D" & son2 & sayi + 1)
        If sira > -1 Then
            Dim deger As UInt32
            deger = val_arr_val(sira)
            dwords = BitConverter.GetBytes(deger)
            dwords(3) = words(0)
            Me.val_arr_val(sira) = BitConverter.ToUInt32(dwords, 0)
        End If

    End Sub

End Class
