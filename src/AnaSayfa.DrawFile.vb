Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ' Offline images of the file boxes. The compiler stores the file ID (tag_1) raw, so it is
    ' drawn as typed in crimson, as the *_status twins (AnaSayfa.119-122.vb, AnaSayfa_Functions.vb)
    ' draw it; DELETE_F alone takes its ID from an address.

    Private Sub CREATE_F(ByVal DtCell As DataGridViewCell)
        Kutu(DtCell, "CREATE_F", 99, "#ID,1,22|FL.No,2,38|LN.Len.,3,51|>Done,4,64|>Busy,5,77|>Error,6,90", 9)
    End Sub

    Private Sub DELETE_F(ByVal DtCell As DataGridViewCell)
        Kutu(DtCell, "DELETE_F", 60, "ID,1,22|>Done,2,38|>Error,3,51", 9)
    End Sub

    Private Sub OPEN_F(ByVal DtCell As DataGridViewCell)
        Kutu(DtCell, "OPEN_F", 86, "#ID,1,22|FL.No,2,38|>Done,3,51|>Busy,4,64|>Error,5,77", 9)
    End Sub

    Private Sub CLOSE_F(ByVal DtCell As DataGridViewCell)
        Kutu(DtCell, "CLOSE_F", 60, "#FL.No,1,22|>Done,2,38|>Error,3,51", 9)
    End Sub

    Private Sub APPEND_F(ByVal DtCell As DataGridViewCell)
        Kutu(DtCell, "APPEND_F", 86, "#ID,1,22|Addr.,2,38|Length,3,51|>Done,4,64|>Error,5,77", 9)
    End Sub

    ''' <summary>
    ''' READ_F and REPLACE_F take the same operands; REPLACE_F's longer name is drawn smaller.
    ''' </summary>
    Private Sub SatırKutusu(ByVal DtCell As DataGridViewCell, ByVal Ad As String, ByVal ad_font As Single)
        Kutu(DtCell, Ad, 112, "#ID,1,22|Addr.,2,38|Line,3,51|Index,4,64|Length,5,77|>Done,6,90|>Error,7,103", ad_font)
    End Sub

    Private Sub READ_F(ByVal DtCell As DataGridViewCell)
        SatırKutusu(DtCell, "READ_F", 9)
    End Sub

    Private Sub REPLACE_F(ByVal DtCell As DataGridViewCell)
        SatırKutusu(DtCell, "REPLACE_F", 8)
    End Sub

    ''' <summary>
    ''' NumOfLine and FILE_SIZE give one value out (the line count or the size) besides Done and
    ''' Error.
    ''' </summary>
    Private Sub DosyaBilgiKutusu(ByVal DtCell As DataGridViewCell, ByVal Ad As String, ByVal cikis As String)
        Kutu(DtCell, Ad, 73, "#ID,1,22|>" & cikis & ",2,38|>Done,3,51|>Error,4,64", 9)
    End Sub

    Private Sub NumOfLine(ByVal DtCell As DataGridViewCell)
        DosyaBilgiKutusu(DtCell, "NumOfLine", "Count")
    End Sub

    Private Sub FILE_SIZE(ByVal DtCell As DataGridViewCell)
        DosyaBilgiKutusu(DtCell, "FILE_SIZE", "Size")
    End Sub

End Class
