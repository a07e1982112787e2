Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ' Offline images of the file boxes. The compiler stores the file ID (tag_1) raw, so it is
    ' drawn as typed in crimson, as the *_status twins (AnaSayfa.119-122.vb, AnaSayfa_Functions.vb)
    ' draw it; DELETE_F alone takes its ID from an address.

    Private Sub CREATE_F(ByVal DtCell As DataGridViewCell)
        Dim g As Graphics = KutuBaşla(DtCell, "CREATE_F", 99, 9)
        SabitYaz(g, "ID", tag_1, 22)
        GirişYaz(g, "FL.No", tag_2, 38)
        GirişYaz(g, "LN.Len.", tag_3, 51)
        ÇıkışYaz(g, "Done", tag_4, 64)
        ÇıkışYaz(g, "Busy", tag_5, 77)
        ÇıkışYaz(g, "Error", tag_6, 90)
    End Sub

    Private Sub DELETE_F(ByVal DtCell As DataGridViewCell)
        Dim g As Graphics = KutuBaşla(DtCell, "DELETE_F", 60, 9)
        GirişYaz(g, "ID", tag_1, 22)
        ÇıkışYaz(g, "Done", tag_2, 38)
        ÇıkışYaz(g, "Error", tag_3, 51)
    End Sub

    Private Sub OPEN_F(ByVal DtCell As DataGridViewCell)
        Dim g As Graphics = KutuBaşla(DtCell, "OPEN_F", 86, 9)
        SabitYaz(g, "ID", tag_1, 22)
        GirişYaz(g, "FL.No", tag_2, 38)
        ÇıkışYaz(g, "Done", tag_3, 51)
        ÇıkışYaz(g, "Busy", tag_4, 64)
        ÇıkışYaz(g, "Error", tag_5, 77)
    End Sub

    Private Sub CLOSE_F(ByVal DtCell As DataGridViewCell)
        Dim g As Graphics = KutuBaşla(DtCell, "CLOSE_F", 60, 9)
        SabitYaz(g, "FL.No", tag_1, 22)
        ÇıkışYaz(g, "Done", tag_2, 38)
        ÇıkışYaz(g, "Error", tag_3, 51)
    End Sub

    Private Sub APPEND_F(ByVal DtCell As DataGridViewCell)
        Dim g As Graphics = KutuBaşla(DtCell, "APPEND_F", 86, 9)
        SabitYaz(g, "ID", tag_1, 22)
        GirişYaz(g, "Addr.", tag_2, 38)
        GirişYaz(g, "Length", tag_3, 51)
        ÇıkışYaz(g, "Done", tag_4, 64)
        ÇıkışYaz(g, "Error", tag_5, 77)
    End Sub

    ''' <summary>
    ''' READ_F and REPLACE_F take the same operands; REPLACE_F's longer name is drawn smaller.
    ''' </summary>
    Private Sub SatırKutusu(ByVal DtCell As DataGridViewCell, ByVal Ad As String, ByVal ad_font As Single)
        Dim g As Graphics = KutuBaşla(DtCell, Ad, 112, ad_font)
        SabitYaz(g, "ID", tag_1, 22)
        GirişYaz(g, "Addr.", tag_2, 38)
        GirişYaz(g, "Line", tag_3, 51)
        GirişYaz(g, "Index", tag_4, 64)
        GirişYaz(g, "Length", tag_5, 77)
        ÇıkışYaz(g, "Done", tag_6, 90)
        ÇıkışYaz(g, "Error", tag_7, 103)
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
        Dim g As Graphics = KutuBaşla(DtCell, Ad, 73, 9)
        SabitYaz(g, "ID", tag_1, 22)
        ÇıkışYaz(g, cikis, tag_2, 38)
        ÇıkışYaz(g, "Done", tag_3, 51)
        ÇıkışYaz(g, "Error", tag_4, 64)
    End Sub

    Private Sub NumOfLine(ByVal DtCell As DataGridViewCell)
        DosyaBilgiKutusu(DtCell, "NumOfLine", "Count")
    End Sub

    Private Sub FILE_SIZE(ByVal DtCell As DataGridViewCell)
        DosyaBilgiKutusu(DtCell, "FILE_SIZE", "Size")
    End Sub

End Class
