Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ' Offline images of the motion boxes beside MC_INIT. The axis number (tag_1) is a constant
    ' the compiler stores raw, so it is drawn as typed in crimson, as MC_HOME_status and its
    ' siblings (AnaSayfa.107-109.vb) draw it; the other operands sit where those twins show them.

    Private Sub MC_HOME(ByVal DtCell As DataGridViewCell)
        Kutu(DtCell, "MC_HOME", 137, "#Ax.No,1,22|Mode,2,38|Pos.,3,51|Vel.H.,4,64|Vel.L.,5,77|Hm.Sw.,6,90|>Done,7,103|>Busy.,8,116|>Error,9,129", 9)
    End Sub

    Private Sub MC_HALT(ByVal DtCell As DataGridViewCell)
        Kutu(DtCell, "MC_HALT", 73, "#Ax.No,1,22|>Done,2,38|>Busy.,3,51|>Error,4,64", 9)
    End Sub

    ''' <summary>
    ''' The move boxes differ only in name and in the captions of their two inputs and first
    ''' output: axis, two inputs, then three outputs, with the long name in a smaller font.
    ''' </summary>
    Private Sub HareketKutusu(ByVal DtCell As DataGridViewCell, ByVal Ad As String, ByVal giris_1 As String, ByVal giris_2 As String, ByVal cikis_1 As String)
        Kutu(DtCell, Ad, 99, "#Ax.No,1,22|" & giris_1 & ",2,38|" & giris_2 & ",3,51|>" & cikis_1 & ",4,64|>Busy.,5,77|>Error,6,90", 8, 41)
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
        Kutu(DtCell, "MC_JOG", 112, "#Ax.No,1,22|Vel.,2,38|Frwd.,3,51|Bcwd.,4,64|>In Vel.,5,77|>Busy.,6,90|>Error,7,103", 9)
    End Sub

    ''' <summary>
    ''' MC_WRITE takes the parameter value in; MC_READ gives it out. Otherwise they are alike.
    ''' </summary>
    Private Sub ParametreKutusu(ByVal DtCell As DataGridViewCell, ByVal Ad As String)
        Kutu(DtCell, Ad, 86, "#Ax.No,1,22|Prm.No,2,38|" & If(Ad = "MC_WRITE", "", ">") & "Value,3,51|>Done,4,64|>Error,5,77", 9)
    End Sub

    Private Sub MC_WRITE(ByVal DtCell As DataGridViewCell)
        ParametreKutusu(DtCell, "MC_WRITE")
    End Sub

    Private Sub MC_READ(ByVal DtCell As DataGridViewCell)
        ParametreKutusu(DtCell, "MC_READ")
    End Sub

End Class
