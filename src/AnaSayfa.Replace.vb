Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces operand eski with yeni in the instruction that GetUsage listed at blok ("name
    ''' 'symbol'") and adres ("network:RrowCcol"). Operands are compared as element_çıkar gives
    ''' them, so "T 4" matches the "4" of a TON and the new operand must keep that form ("T 5").
    ''' Returns False when a matching operand cannot take yeni.
    ''' </summary>
    Friend Function operand_değiştir(ByVal eski As String, ByVal yeni As String, ByVal blok As String, ByVal adres As String) As Boolean
        Dim blok_adı As String = Split(blok, " '")(0)
        Dim yer() As String = Split(adres, ":")
        Dim rc() As String = Split(Mid(yer(1), 2), "C")
        ' Same layout as net_getir: cells 3 to 258 hold the 16 x 16 grid row by row.
        Dim hücre As Integer = (rc(0) - 1) * 16 + (rc(1) - 1) + 3
        operand_değiştir = True
        For i As Integer = 0 To Bloklar.RowCount - 1
            If Bloklar.Rows(i).Cells(0).Value = blok_adı AndAlso Bloklar.Rows(i).Cells(1).Value = yer(0) - 1 Then
                Dim ins As String = Bloklar.Rows(i).Cells(hücre).Value
                Dim alan() As String = Split(ins, ";")
                ' A short instruction ends element_çıkar early; the operands read so far stay set.
                Try
                    element_çıkar(ins)
                Catch ex As Exception
                End Try
                Dim taglar() As String = {tag_1, tag_2, tag_3, tag_4, tag_5, tag_6, tag_7, tag_8, tag_9, tag_10, _
                                          tag_11, tag_12, tag_13, tag_14, tag_15, tag_16, tag_17, tag_18, tag_19, tag_20}
                For k As Integer = 1 To 20
                    If taglar(k - 1) = eski Then
                        ' What element_çıkar put around the field ("T ", "PB " and " (Block)") must
                        ' also be around the new operand.
                        Dim ön As String = Mid(eski, 1, InStr(eski, alan(k)) - 1)
                        Dim son As String = Mid(eski, ön.Length + alan(k).Length + 1)
                        If yeni.Length > ön.Length + son.Length AndAlso yeni.StartsWith(ön) AndAlso yeni.EndsWith(son) Then
                            alan(k) = Mid(yeni, ön.Length + 1, yeni.Length - ön.Length - son.Length)
                        Else
                            operand_değiştir = False
                        End If
                    End If
                Next
                If Join(alan, ";") <> ins Then
                    Bloklar.Rows(i).Cells(hücre).Value = Join(alan, ";")
                    kaydedilmedi = True
                End If
                Exit For
            End If
        Next
    End Function

End Class
