Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

#Region "Hücre çizimi"

    ''' <summary>
    ''' Starts the offline image of a cell as the siblings (SET_BF, INV_B) do: a 150-pixel-wide
    ''' bitmap of the cell height filled with renk_duvar, the left rail in column 0 and the frame of
    ''' a single selected cell. The bitmap becomes the cell value at once; the caller draws on the
    ''' returned Graphics.
    ''' </summary>
    Private Function HücreBaşla(ByVal DtCell As DataGridViewCell) As Graphics
        Dim h As Integer = DtCell.Size.Height
        If GridStil Then h = h - 1
        Dim resim As New Bitmap(150, h)
        Dim g As Graphics = Graphics.FromImage(resim)

        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, h))
        If col = 0 Then
            g.DrawLine(reload_pen, 0, 0, 0, h - 1)
            g.DrawLine(reload_pen, 1, 0, 1, h - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then g.DrawRectangle(Pens.Black, 0, 0, 149, h - 1)
        End If

        DtCell.Value = resim
        Return g
    End Function

    ''' <summary>
    ''' The rung, two pixels thick at y 36 and 37, from x1 to x2.
    ''' </summary>
    Private Sub Hat(ByVal g As Graphics, ByVal x1 As Integer, ByVal x2 As Integer)
        g.DrawLine(reload_pen, x1, 36, x2, 36)
        g.DrawLine(reload_pen, x1, 37, x2, 37)
    End Sub

    ''' <summary>
    ''' The branch line on the right edge as in SET_BF: updown 1 runs from the top down to the rung,
    ''' 2 from the rung to the bottom, 3 the full height.
    ''' </summary>
    Private Sub Bağlantı(ByVal g As Graphics)
        Dim h As Integer = g.VisibleClipBounds.Height
        Select Case updown
            Case 1
                g.DrawLine(reload_pen, 148, 0, 148, 35)
                g.DrawLine(reload_pen, 149, 0, 149, 35)
            Case 2
                g.DrawLine(reload_pen, 148, 38, 148, h - 1)
                g.DrawLine(reload_pen, 149, 38, 149, h - 1)
            Case 3
                g.DrawLine(reload_pen, 148, 0, 148, h - 1)
                g.DrawLine(reload_pen, 149, 0, 149, h - 1)
        End Select
    End Sub

    ''' <summary>
    ''' A bit operand centred above the rung (symbol at y 1, address at y 13) or, for the second
    ''' operand, below it (address at y 47, symbol at y 59), as SET_BF and the *_status twins place
    ''' them.
    ''' </summary>
    Private Sub BitYaz(ByVal g As Graphics, ByRef tag As String, ByVal alt As Boolean)
        If tag = "" Then tag = "???"
        If alt Then
            CenterText(tag, g, Renk_yazı, 47)
            CenterText(symbol_getir(tag), g, Color.Green, 59)
        Else
            CenterText(symbol_getir(tag), g, Color.Green, 1)
            CenterText(tag, g, Renk_yazı, 13)
        End If
    End Sub

    Private Sub bos(ByVal DtCell As DataGridViewCell)
        HücreBaşla(DtCell)
    End Sub

    Private Sub vertical_line(ByVal DtCell As DataGridViewCell)
        Bağlantı(HücreBaşla(DtCell))
    End Sub

    Private Sub horizontal_line(ByVal DtCell As DataGridViewCell)
        Dim g As Graphics = HücreBaşla(DtCell)
        Hat(g, 0, 149)
        Bağlantı(g)
    End Sub

#End Region

#Region "Kontaklar"

    ''' <summary>
    ''' A contact between two bars at x sol and sağ (each two pixels wide, y 27 to 46), with its
    ''' label between them, the rung outside them and tagSay bit operands (tag_1 above, tag_2
    ''' below), laid out as the *_status twin of each contact.
    ''' </summary>
    Private Function Kontak(ByVal DtCell As DataGridViewCell, ByVal sol As Integer, ByVal sağ As Integer, ByVal etiket As String, ByVal punto As Single, ByVal ex As Integer, ByVal ey As Integer, ByVal tagSay As Integer) As Graphics
        Dim g As Graphics = HücreBaşla(DtCell)
        Hat(g, 0, sol)
        Hat(g, sağ, 149)
        g.DrawRectangle(reload_pen, sol, 27, 1, 19)
        g.DrawRectangle(reload_pen, sağ, 27, 1, 19)
        If etiket <> "" Then g.DrawString(etiket, New Font("Arial", punto), New SolidBrush(reload_color), ex, ey)
        If tagSay > 0 Then BitYaz(g, tag_1, False)
        If tagSay > 1 Then BitYaz(g, tag_2, True)
        Bağlantı(g)
        Return g
    End Function

    Private Sub açık_kontak(ByVal DtCell As DataGridViewCell)
        Kontak(DtCell, 69, 79, "", 0, 0, 0, 1)
    End Sub

    Private Sub kapalı_kontak(ByVal DtCell As DataGridViewCell)
        Dim g As Graphics = Kontak(DtCell, 69, 79, "", 0, 0, 0, 1)
        g.DrawLine(reload_pen, 72, 46, 76, 27)
        g.DrawLine(reload_pen, 73, 46, 77, 27)
    End Sub

    ' P and N: tag_1 is the input bit, tag_2 the edge memory.
    Private Sub P_KONTAK(ByVal DtCell As DataGridViewCell)
        Kontak(DtCell, 59, 89, "P", 18, 63, 23, 2)
    End Sub

    Private Sub N_KONTAK(ByVal DtCell As DataGridViewCell)
        Kontak(DtCell, 59, 89, "N", 18, 63, 23, 2)
    End Sub

    ' P_TRIG and N_TRIG act on the power flow; tag_1 is the edge memory.
    Private Sub P_TRIG_kontak(ByVal DtCell As DataGridViewCell)
        Kontak(DtCell, 50, 99, "P_TRIG", 9, 53, 29, 1)
    End Sub

    Private Sub N_TRIG_kontak(ByVal DtCell As DataGridViewCell)
        Kontak(DtCell, 50, 99, "N_TRIG", 9, 53, 29, 1)
    End Sub

    Private Sub not_(ByVal DtCell As DataGridViewCell)
        Kontak(DtCell, 50, 99, "NOT", 14, 52, 26, 0)
    End Sub

#End Region

#Region "Bobinler"

    ''' <summary>
    ''' A coil as Q_status, S_status and R_status draw it: the bracketed symbol at x 49 between the
    ''' rung pieces 0-54 and 89-149, tag_1 above.
    ''' </summary>
    Private Sub Bobin(ByVal DtCell As DataGridViewCell, ByVal sembol As String)
        Dim g As Graphics = HücreBaşla(DtCell)
        Hat(g, 0, 54)
        Hat(g, 89, 149)
        g.DrawString(sembol, New Font("Arial", 16), New SolidBrush(reload_color), 49, 24)
        BitYaz(g, tag_1, False)
        Bağlantı(g)
    End Sub

    Private Sub Output(ByVal DtCell As DataGridViewCell)
        Bobin(DtCell, "(    )")
    End Sub

    Private Sub Set_insruction(ByVal DtCell As DataGridViewCell)
        Bobin(DtCell, "( S )")
    End Sub

    Private Sub reset(ByVal DtCell As DataGridViewCell)
        Bobin(DtCell, "( R )")
    End Sub

#End Region

#Region "Karşılaştırma"

    ''' <summary>
    ''' The compare contacts as Compare_UInt_status, Compare_SInt_status and Compare_Float_status
    ''' draw them: bars at x 49 and 98 around the instruction name, tag_1 above the rung and tag_2
    ''' below.
    ''' </summary>
    Private Sub Karşılaştır(ByVal DtCell As DataGridViewCell, ByVal Instruction As String)
        Kontak(DtCell, 49, 98, Instruction, 14, 51, 26, 2)
    End Sub

    Private Sub esit_integer(ByVal DtCell As DataGridViewCell)
        Karşılaştır(DtCell, "==UI")
    End Sub

    Private Sub farklı_integer(ByVal DtCell As DataGridViewCell)
        Karşılaştır(DtCell, "<>UI")
    End Sub

    Private Sub b_esit_integer(ByVal DtCell As DataGridViewCell)
        Karşılaştır(DtCell, ">=UI")
    End Sub

    Private Sub k_esit_integer(ByVal DtCell As DataGridViewCell)
        Karşılaştır(DtCell, "<=UI")
    End Sub

    Private Sub büyük_integer(ByVal DtCell As DataGridViewCell)
        Karşılaştır(DtCell, ">UI")
    End Sub

    Private Sub küçük_integer(ByVal DtCell As DataGridViewCell)
        Karşılaştır(DtCell, "<UI")
    End Sub

    Private Sub esit_signed_integer(ByVal DtCell As DataGridViewCell)
        Karşılaştır(DtCell, "==SI")
    End Sub

    Private Sub farklı_signed_integer(ByVal DtCell As DataGridViewCell)
        Karşılaştır(DtCell, "<>SI")
    End Sub

    Private Sub b_esit_signed_integer(ByVal DtCell As DataGridViewCell)
        Karşılaştır(DtCell, ">=SI")
    End Sub

    Private Sub k_esit_signed_integer(ByVal DtCell As DataGridViewCell)
        Karşılaştır(DtCell, "<=SI")
    End Sub

    Private Sub büyük_signed_integer(ByVal DtCell As DataGridViewCell)
        Karşılaştır(DtCell, ">SI")
    End Sub

    Private Sub küçük_signed_integer(ByVal DtCell As DataGridViewCell)
        Karşılaştır(DtCell, "<SI")
    End Sub

    Private Sub esit_float(ByVal DtCell As DataGridViewCell)
        Karşılaştır(DtCell, "==F")
    End Sub

    Private Sub farklı_float(ByVal DtCell As DataGridViewCell)
        Karşılaştır(DtCell, "<>F")
    End Sub

    Private Sub b_esit_float(ByVal DtCell As DataGridViewCell)
        Karşılaştır(DtCell, ">=F")
    End Sub

    Private Sub k_esit_float(ByVal DtCell As DataGridViewCell)
        Karşılaştır(DtCell, "<=F")
    End Sub

    Private Sub büyük_float(ByVal DtCell As DataGridViewCell)
        Karşılaştır(DtCell, ">F")
    End Sub

    Private Sub küçük_float(ByVal DtCell As DataGridViewCell)
        Karşılaştır(DtCell, "<F")
    End Sub

#End Region

End Class
