Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

#Region "Tutucular"

    ' SR is reset dominant, RS set dominant; both keep the output in tag_3.
    Private Sub SR(ByVal DtCell As DataGridViewCell)
        Kutu(DtCell, "SR", 60, "Set,1,38|Reset,2,51|>Output,3,22")
    End Sub

    Private Sub RS(ByVal DtCell As DataGridViewCell)
        Kutu(DtCell, "RS", 60, "Reset,1,38|Set,2,51|>Output,3,22")
    End Sub

#End Region

#Region "Program kontrol"

    ''' <summary>
    ''' Call of program block tag_1: "PB" and the block number in the title line, the block's
    ''' symbol under it, as CALL_PB_status draws it.
    ''' </summary>
    Private Sub call_pb(ByVal DtCell As DataGridViewCell)
        Dim g As Graphics = KutuBaşla(DtCell, "PB", 60)
        g.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(reload_color), 75, 6)
        g.DrawString(symbol_getir("PB " & tag_1 & " (Block)"), New Font("Arial", 8), New SolidBrush(Color.Green), 43, 20)
    End Sub

    ''' <summary>
    ''' Call of function block tag_1 with the cell text deger ("Call FB;block;prm1;...;prm8;..."):
    ''' one input line per parameter of the block, its pin label on the left, and a box 13 pixels
    ''' taller for each parameter beyond two, as CALL_FB_status draws it.
    ''' </summary>
    Private Sub call_fb(ByVal DtCell As DataGridViewCell, ByVal deger As String)
        Dim idx As Integer = GetFbIndex(tag_1), prmSay As Integer = GetFbPrmCount(idx)
        Dim prm() As String = Split(deger, ";")
        Dim g As Graphics = KutuBaşla(DtCell, "FB", If(prmSay > 2, 60 + (prmSay - 2) * 13, 60))
        g.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(reload_color), 75, 6)
        g.DrawString(symbol_getir("FB " & tag_1 & " (Block)"), New Font("Arial", 8), New SolidBrush(Color.Green), 43, 20)
        ' Parameters sit in fields 2 to 9 of the cell text, at most eight of them.
        For k As Integer = 0 To Math.Min(prmSay, 8) - 1
            GirişYaz(g, GetFbPrmSymbol(idx, k), prm(k + 2), 38 + k * 13)
        Next
    End Sub

    ''' <summary>
    ''' A box that ends the rung (return, jump): the rung runs only into it, as RET_BL_status,
    ''' RET_NT_status and JUMP_status draw it; no branch line can leave it.
    ''' </summary>
    Private Function SonKutu(ByVal DtCell As DataGridViewCell, ByVal Ad As String) As Graphics
        Dim g As Graphics = HücreBaşla(DtCell)
        Hat(g, 0, 40)
        g.DrawRectangle(reload_pen, 40, 5, 71, 61)
        g.DrawRectangle(reload_pen, 41, 6, 69, 59)
        g.DrawString(Ad, New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        Return g
    End Function

    Private Sub RET_BL(ByVal DtCell As DataGridViewCell)
        SonKutu(DtCell, "RETURN").DrawString("BLOCK", New Font("Arial", 10), New SolidBrush(reload_color), 43, 26)
    End Sub

    Private Sub RET_NT(ByVal DtCell As DataGridViewCell)
        SonKutu(DtCell, "RETURN").DrawString("NETWORK", New Font("Arial", 10), New SolidBrush(reload_color), 43, 26)
    End Sub

    ' Jumps to the cell at row tag_1, column tag_2.
    Private Sub JUMP(ByVal DtCell As DataGridViewCell)
        Dim g As Graphics = SonKutu(DtCell, "JUMP")
        GirişYaz(g, "Row", tag_1, 38)
        GirişYaz(g, "Column", tag_2, 51)
    End Sub

#End Region

End Class
