Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

#Region "Kutu çizimi"

    ''' <summary>
    ''' Starts the offline image of a box instruction, laid out as the box siblings (SHL_B, TSERVER,
    ''' MC_INIT) draw it: the cell from HücreBaşla, the rung into the box (x 0 to 40) and out of it
    ''' (x 112 to 149), the double frame from y 5 down to 6 + kutu_boyu (the height the *_status
    ''' twin gives its frame), the name in the title line and, for updown 2, the link down the
    ''' right edge from just under the rung. The caller draws its operands on the returned Graphics
    ''' (Kutu, GirişYaz).
    ''' </summary>
    Private Function KutuBaşla(ByVal DtCell As DataGridViewCell, ByVal Ad As String, ByVal kutu_boyu As Integer, Optional ByVal ad_font As Single = 10, Optional ByVal ad_x As Integer = 43) As Graphics
        Dim g As Graphics = HücreBaşla(DtCell)
        Hat(g, 0, 40)
        Hat(g, 112, 149)
        g.DrawRectangle(reload_pen, 40, 5, 71, kutu_boyu + 1)
        g.DrawRectangle(reload_pen, 41, 6, 69, kutu_boyu - 1)
        g.DrawString(Ad, New Font("Arial", ad_font), New SolidBrush(reload_color), ad_x, 6)
        If updown = 2 Then Bağlantı(g)
        Return g
    End Function

    ''' <summary>
    ''' A box (KutuBaşla) with its operands laid out by düzen, one "caption,field,y" item for each,
    ''' separated by "|", field n being tag_n: a caption that starts with ">" is an output
    ''' (ÇıkışYaz), one that starts with "#" a constant (SabitYaz), any other an input (GirişYaz).
    ''' </summary>
    Private Function Kutu(ByVal DtCell As DataGridViewCell, ByVal Ad As String, ByVal kutu_boyu As Integer, ByVal düzen As String, Optional ByVal ad_font As Single = 10, Optional ByVal ad_x As Integer = 43) As Graphics
        Dim g As Graphics = KutuBaşla(DtCell, Ad, kutu_boyu, ad_font, ad_x)
        Dim t() As String = {"", tag_1, tag_2, tag_3, tag_4, tag_5, tag_6, tag_7, tag_8, tag_9, tag_10, tag_11, tag_12, tag_13, tag_14, tag_15, tag_16, tag_17, tag_18, tag_19, tag_20}
        For Each alan As String In Split(düzen, "|")
            Dim p() As String = Split(alan, ",")
            Select Case Strings.Left(p(0), 1)
                Case ">" : ÇıkışYaz(g, Mid(p(0), 2), t(p(1)), p(2))
                Case "#" : SabitYaz(g, Mid(p(0), 2), t(p(1)), p(2))
                Case Else : GirişYaz(g, p(0), t(p(1)), p(2))
            End Select
        Next
        Return g
    End Function

    ''' <summary>
    ''' An input operand: its symbol or address inside the box at x 41, its grey caption left of
    ''' the box. An empty tag shows "???", as in the siblings.
    ''' </summary>
    Private Sub GirişYaz(ByVal g As Graphics, ByVal etiket As String, ByVal tag As String, ByVal y As Integer)
        If tag = "" Then tag = "???"
        g.DrawString(SymbolOrAddress(tag), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, y)
        g.DrawString(etiket, New Font("Arial", 8), New SolidBrush(Color.Gray), 0, y)
    End Sub

    ''' <summary>
    ''' An output operand: its symbol or address right-aligned to end at the box edge (x 112,
    ''' measured through Label_en), its grey caption right of the box at x 111.
    ''' </summary>
    Private Sub ÇıkışYaz(ByVal g As Graphics, ByVal etiket As String, ByVal tag As String, ByVal y As Integer)
        If tag = "" Then tag = "???"
        Dim yazi As String = SymbolOrAddress(tag)
        Label_en.Text = yazi
        g.DrawString(yazi, New Font("Arial", 8), New SolidBrush(Renk_yazı), 112 - Label_en.Width, y)
        g.DrawString(etiket, New Font("Arial", 8), New SolidBrush(Color.Gray), 111, y)
    End Sub

    ''' <summary>
    ''' A constant operand that the compiler stores raw (axis number, file ID): drawn as typed in
    ''' crimson at x 41, with its grey caption left of the box, as the *_status twins draw it.
    ''' </summary>
    Private Sub SabitYaz(ByVal g As Graphics, ByVal etiket As String, ByVal tag As String, ByVal y As Integer)
        g.DrawString(tag, New Font("Arial", 8), New SolidBrush(Color.Crimson), 41, y)
        g.DrawString(etiket, New Font("Arial", 8), New SolidBrush(Color.Gray), 0, y)
    End Sub

    ''' <summary>
    ''' A numeric IP operand is shown dotted, most significant byte first (3232235777 becomes
    ''' 192.168.1.1), written back into the field as TCLIENT and URCV do.
    ''' </summary>
    Private Sub IpNoktalı(ByRef tag As String)
        If IsNumeric(tag) Then
            Dim ip As Byte() = BitConverter.GetBytes(CUInt(tag))
            tag = ip(3) & "." & ip(2) & "." & ip(1) & "." & ip(0)
        End If
    End Sub

#End Region

#Region "Kaydırma ve döndürme"

    ''' <summary>
    ''' Shift and rotate boxes, laid out as SHL_B: Input and Count in, Output above the rung.
    ''' </summary>
    Private Sub KaydırmaKutusu(ByVal DtCell As DataGridViewCell, ByVal Ad As String)
        Kutu(DtCell, Ad, 60, "Input,1,38|Count,2,51|>Output,3,22")
    End Sub

    Private Sub SHL_W(ByVal DtCell As DataGridViewCell)
        KaydırmaKutusu(DtCell, "SHL_W")
    End Sub

    Private Sub SHL_D(ByVal DtCell As DataGridViewCell)
        KaydırmaKutusu(DtCell, "SHL_D")
    End Sub

    Private Sub ROR_B(ByVal DtCell As DataGridViewCell)
        KaydırmaKutusu(DtCell, "ROR_B")
    End Sub

    Private Sub ROR_W(ByVal DtCell As DataGridViewCell)
        KaydırmaKutusu(DtCell, "ROR_W")
    End Sub

    Private Sub ROR_D(ByVal DtCell As DataGridViewCell)
        KaydırmaKutusu(DtCell, "ROR_D")
    End Sub

    Private Sub ROL_B(ByVal DtCell As DataGridViewCell)
        KaydırmaKutusu(DtCell, "ROL_B")
    End Sub

    Private Sub ROL_W(ByVal DtCell As DataGridViewCell)
        KaydırmaKutusu(DtCell, "ROL_W")
    End Sub

    Private Sub ROL_D(ByVal DtCell As DataGridViewCell)
        KaydırmaKutusu(DtCell, "ROL_D")
    End Sub

#End Region

#Region "Dönüşüm"

    ''' <summary>
    ''' Conversion boxes, laid out as UI_BCD and Convert_1_status: Input below the rung, Output on
    ''' it.
    ''' </summary>
    Private Sub DönüşümKutusu(ByVal DtCell As DataGridViewCell, ByVal Ad As String)
        Kutu(DtCell, Ad, 60, "Input,1,48|>Output,2,37")
    End Sub

    Private Sub Uınt_float(ByVal DtCell As DataGridViewCell)
        DönüşümKutusu(DtCell, "UI_F")
    End Sub

    Private Sub float_Uınt(ByVal DtCell As DataGridViewCell)
        DönüşümKutusu(DtCell, "F_UI")
    End Sub

    Private Sub Sınt_float(ByVal DtCell As DataGridViewCell)
        DönüşümKutusu(DtCell, "SI_F")
    End Sub

    Private Sub float_Sınt(ByVal DtCell As DataGridViewCell)
        DönüşümKutusu(DtCell, "F_SI")
    End Sub

    Private Sub BCD_UI(ByVal DtCell As DataGridViewCell)
        DönüşümKutusu(DtCell, "BCD_UI")
    End Sub

#End Region

#Region "Zamanlayıcılar"

    ''' <summary>
    ''' Timer boxes as TON_status draws them: the timer number as typed in crimson beside the name
    ''' (as ctu shows its counter number), T.Msec in, Value out.
    ''' </summary>
    Private Sub ZamanlayıcıKutusu(ByVal DtCell As DataGridViewCell, ByVal Ad As String)
        Dim g As Graphics = Kutu(DtCell, Ad, 60, "T.Msec,2,48|>Value,3,37")
        g.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.Crimson), 75, 6)
        g.DrawString("Tmr.No", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 6)
    End Sub

    Private Sub ton(ByVal DtCell As DataGridViewCell)
        ZamanlayıcıKutusu(DtCell, "TON")
    End Sub

    Private Sub tof(ByVal DtCell As DataGridViewCell)
        ZamanlayıcıKutusu(DtCell, "TOF")
    End Sub

    Private Sub TP(ByVal DtCell As DataGridViewCell)
        ZamanlayıcıKutusu(DtCell, "TP")
    End Sub

#End Region

End Class
