Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ' Offline images of the motion boxes beside MC_INIT. The axis number (tag_1) is a constant
    ' the compiler stores raw, so it is drawn as typed in crimson, as MC_HOME_status and its
    ' siblings (AnaSayfa.107-109.vb) draw it; the other operands sit where those twins show them.

    Private Sub MC_HOME(ByVal DtCell As DataGridViewCell)
        Dim g As Graphics = KutuBaşla(DtCell, "MC_HOME", 137, 9)
        SabitYaz(g, "Ax.No", tag_1, 22)
        GirişYaz(g, "Mode", tag_2, 38)
        GirişYaz(g, "Pos.", tag_3, 51)
        GirişYaz(g, "Vel.H.", tag_4, 64)
        GirişYaz(g, "Vel.L.", tag_5, 77)
        GirişYaz(g, "Hm.Sw.", tag_6, 90)
        ÇıkışYaz(g, "Done", tag_7, 103)
        ÇıkışYaz(g, "Busy.", tag_8, 116)
        ÇıkışYaz(g, "Error", tag_9, 129)
    End Sub

    Private Sub MC_HALT(ByVal DtCell As DataGridViewCell)
        Dim g As Graphics = KutuBaşla(DtCell, "MC_HALT", 73, 9)
        SabitYaz(g, "Ax.No", tag_1, 22)
        ÇıkışYaz(g, "Done", tag_2, 38)
        ÇıkışYaz(g, "Busy.", tag_3, 51)
        ÇıkışYaz(g, "Error", tag_4, 64)
    End Sub

    ''' <summary>
    ''' The move boxes differ only in name and in the captions of their two inputs and first
    ''' output: axis, two inputs, then three outputs, with the long name in a smaller font.
    ''' </summary>
    Private Sub HareketKutusu(ByVal DtCell As DataGridViewCell, ByVal Ad As String, ByVal giris_1 As String, ByVal giris_2 As String, ByVal cikis_1 As String)
        Dim g As Graphics = KutuBaşla(DtCell, Ad, 99, 8, 41)
        SabitYaz(g, "Ax.No", tag_1, 22)
        GirişYaz(g, giris_1, tag_2, 38)
        GirişYaz(g, giris_2, tag_3, 51)
        ÇıkışYaz(g, cikis_1, tag_4, 64)
        ÇıkışYaz(g, "Busy.", tag_5, 77)
        ÇıkışYaz(g, "Error", tag_6, 90)
    End Sub

    Private Sub MC_MV_ABS(ByVal DtCell As DataGridViewCell)
        HareketKutusu(DtCell, "MC_MV_ABS", "Pos.", "Vel.", "Done")
    End Sub

    Private Sub MC_MV_REL(ByVal DtCell As DataGridViewCell)
        HareketKutusu(DtCell, "MC_MV_REL", "Dist.", "Vel.", "Done")
    End Sub

    Private Sub MC_MV_VEL(ByVal DtCell As DataGridViewCell)
        HareketKutusu(DtCell, "MC_MV_VEL", "Dir.", "Vel.", "In Vel.")
    End Sub

    Private Sub MC_JOG(ByVal DtCell As DataGridViewCell)
        Dim g As Graphics = KutuBaşla(DtCell, "MC_JOG", 112, 9)
        SabitYaz(g, "Ax.No", tag_1, 22)
        GirişYaz(g, "Vel.", tag_2, 38)
        GirişYaz(g, "Frwd.", tag_3, 51)
        GirişYaz(g, "Bcwd.", tag_4, 64)
        ÇıkışYaz(g, "In Vel.", tag_5, 77)
        ÇıkışYaz(g, "Busy.", tag_6, 90)
        ÇıkışYaz(g, "Error", tag_7, 103)
    End Sub

    ''' <summary>
    ''' MC_WRITE takes the parameter value in; MC_READ gives it out. Otherwise they are alike.
    ''' </summary>
    Private Sub ParametreKutusu(ByVal DtCell As DataGridViewCell, ByVal Ad As String)
        Dim g As Graphics = KutuBaşla(DtCell, Ad, 86, 9)
        SabitYaz(g, "Ax.No", tag_1, 22)
        GirişYaz(g, "Prm.No", tag_2, 38)
        If Ad = "MC_WRITE" Then
            GirişYaz(g, "Value", tag_3, 51)
        Else
            ÇıkışYaz(g, "Value", tag_3, 51)
        End If
        ÇıkışYaz(g, "Done", tag_4, 64)
        ÇıkışYaz(g, "Error", tag_5, 77)
    End Sub

    Private Sub MC_WRITE(ByVal DtCell As DataGridViewCell)
        ParametreKutusu(DtCell, "MC_WRITE")
    End Sub

    Private Sub MC_READ(ByVal DtCell As DataGridViewCell)
        ParametreKutusu(DtCell, "MC_READ")
    End Sub

End Class
