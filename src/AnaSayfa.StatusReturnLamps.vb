' Draws status graphics for the form: a "RETURN / BLOCK" cell image in DataGridView4 and columns
' of eight small indicator lamps. RET_BL_status paints into the image already stored in the cell
' at the shared row_ and col_ position, so callers must set both fields first. In its positive
' state it also clears the later entries of the shared aktif_kayıt table. The three Draw routines
' read eight bits from a byte array and fill an 8x8 square for each one: lime when the bit is set,
' LemonChiffon when it is clear.
Imports Microsoft.Office.Interop
Imports System.Net.Sockets
Imports System.IO.File
Imports DundasWinChart
Imports System.Management
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports DundasWinGauge
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns 0 for aktif 0 or 2, and 1 for aktif 1. Any other aktif value leaves the Select Case
    ''' without returning, reaches L0 and also returns 1, after only the background and edge bar are
    ''' drawn.
    ''' </summary>
    Public Function RET_BL_status(ByVal aktif As Byte)
        ' Any runtime error jumps to L0 and returns 1, possibly after part of the image has been
        ' drawn. Examples are a cell value that is not an image or row_/col_ out of range.
        On Error GoTo L0
        Dim hcrow As Integer = GetRowHeight(row_)
        Dim value As Object = DataGridView4.Rows(row_).Cells(col_).Value
        ' Because value is an object reference, the drawing goes into the image object held by the
        ' cell, not into a separate bitmap.
        Dim grafik As Graphics = Graphics.FromImage(value)
        ' Wipes a 150-pixel-wide strip the full row height with renk_duvar so the previous state's
        ' lines and text do not remain underneath.
        grafik.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0 _
                   , 0, 150, hcrow))
        ' Only the first column gets a two-pixel bar on its left edge: lime for aktif 1 or 2,
        ' light gray for 0.
        If col_ = 0 Then
            If aktif > 0 Then
                grafik.DrawLine(Pens.Lime, 0, 0, 0, hcrow - 1)
                grafik.DrawLine(Pens.Lime, 1, 0, 1, hcrow - 1)
            Else
                grafik.DrawLine(Pens.LightGray, 0, 0, 0, hcrow - 1)
                grafik.DrawLine(Pens.LightGray, 1, 0, 1, hcrow - 1)
            End If
        End If
        ' Each state draws the same shapes with different pens and text colours. The 40-pixel line
        ' at y=37 runs from the left edge to the 70x60 box that starts at x=41.
        Select Case aktif
            Case 0
                grafik.DrawLine(aktif_pasif, 0, 37, 40, 37)
                grafik.DrawRectangle(aktif_pasif, 41, 6, 70, 60)
                grafik.DrawString("RETURN", New Drawing.Font("Arial", 10), _
                             New SolidBrush(Color.LightGray), 43, 6)
                grafik.DrawString("BLOCK", New Drawing.Font("Arial", 10), _
                             New SolidBrush(Color.LightGray), 43, 26)
                Return 0
            Case 1
                grafik.DrawLine(aktif_olumsuz1, 0, 37, 40, 37)
                ' The same line and box are stroked twice, and aktif_olumsuz2 is drawn over
                ' aktif_olumsuz1.
                grafik.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                grafik.DrawRectangle(aktif_olumsuz1, 41, 6, 70, 60)
                grafik.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 60)
                grafik.DrawString("RETURN", New Drawing.Font("Arial", 10), _
                             New SolidBrush(Color.Black), 43, 6)
                grafik.DrawString("BLOCK", New Drawing.Font("Arial", 10), _
                             New SolidBrush(Color.Black), 43, 26)
                Return 1
            Case 2
                grafik.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                grafik.DrawRectangle(aktif_olumlu, 41, 6, 70, 60)
                grafik.DrawString("RETURN", New Drawing.Font("Arial", 10), _
                             New SolidBrush(Color.Lime), 43, 6)
                grafik.DrawString("BLOCK", New Drawing.Font("Arial", 10), _
                             New SolidBrush(Color.Lime), 43, 26)
                ' Zeroes every aktif_kayıt entry after the current position in row-major order.
                ' For example, row_=2 and col_=5 clears (2,6) to (2,15), then all of rows 3 to 15,
                ' and keeps (2,0) to (2,5). With col_=15 or row_=15 the matching loop does not
                ' run. The table must be at least 16x16.
                Dim d, c As Integer
                For d = col_ + 1 To 15
                    aktif_kayıt(row_, d) = 0
                Next
                For c = row_ + 1 To 15
                    For d = 0 To 15
                        aktif_kayıt(c, d) = 0
                    Next
                Next
                Return 0
        End Select
' Reached both by errors and by aktif values above 2.
L0:
        Return 1
    End Function
    ''' <summary>
    ''' Draw is late-bound and needs a FillRectangle(brush, x, y, w, h) method. BitArray takes the
    ''' low bit of byt(0) as durum(0), so byt = {&amp;H05} lights lamps 1 and 3. Only the first
    ''' eight bits are read, and an empty array fails at durum(0). The lamps sit at x=112 in two
    ''' groups of four, with a large gap between y=106 and y=172.
    ''' </summary>
    Public Sub DrawRightMC(ByVal Draw As Object, ByVal byt() As Byte)
        Dim durum As BitArray = New BitArray(byt)
        If durum(0) Then '1
            Draw.FillRectangle(New SolidBrush(Color.Lime), 112, 27, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 27, 8, 8)
        End If
        If durum(1) Then '2
            Draw.FillRectangle(New SolidBrush(Color.Lime), 112, 53, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 53, 8, 8)
        End If
        If durum(2) Then '3
            Draw.FillRectangle(New SolidBrush(Color.Lime), 112, 79, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 79, 8, 8)
        End If
        If durum(3) Then '4
            Draw.FillRectangle(New SolidBrush(Color.Lime), 112, 106, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 106, 8, 8)
        End If
        If durum(4) Then '5
            Draw.FillRectangle(New SolidBrush(Color.Lime), 112, 172, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 172, 8, 8)
        End If
        If durum(5) Then '6
            Draw.FillRectangle(New SolidBrush(Color.Lime), 112, 198, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 198, 8, 8)
        End If
        If durum(6) Then '7
            Draw.FillRectangle(New SolidBrush(Color.Lime), 112, 224, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 224, 8, 8)
        End If
        If durum(7) Then '8
            Draw.FillRectangle(New SolidBrush(Color.Lime), 112, 251, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 251, 8, 8)
        End If
    End Sub
    ''' <summary>
    ''' Same bit order and two-group layout as DrawRightMC, but at x=4, and each lamp is one pixel
    ''' lower.
    ''' </summary>
    Public Sub DrawLeftMC(ByVal Draw As Object, ByVal byt() As Byte)
        Dim durum As BitArray = New BitArray(byt)
        If durum(0) Then '1
            Draw.FillRectangle(New SolidBrush(Color.Lime), 4, 28, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 4, 28, 8, 8)
        End If
        If durum(1) Then '2
            Draw.FillRectangle(New SolidBrush(Color.Lime), 4, 54, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 4, 54, 8, 8)
        End If
        If durum(2) Then '3
            Draw.FillRectangle(New SolidBrush(Color.Lime), 4, 80, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 4, 80, 8, 8)
        End If
        If durum(3) Then '4
            Draw.FillRectangle(New SolidBrush(Color.Lime), 4, 107, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 4, 107, 8, 8)
        End If
        If durum(4) Then '5
            Draw.FillRectangle(New SolidBrush(Color.Lime), 4, 173, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 4, 173, 8, 8)
        End If
        If durum(5) Then '6
            Draw.FillRectangle(New SolidBrush(Color.Lime), 4, 199, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 4, 199, 8, 8)
        End If
        If durum(6) Then '7
            Draw.FillRectangle(New SolidBrush(Color.Lime), 4, 225, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 4, 225, 8, 8)
        End If
        If durum(7) Then '8
            Draw.FillRectangle(New SolidBrush(Color.Lime), 4, 252, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 4, 252, 8, 8)
        End If
    End Sub
    ''' <summary>
    ''' Uses the same bit order as the other routines but places all eight lamps in one column at
    ''' x=112. They are spaced about 13 pixels apart, from y=27 to y=119.
    ''' </summary>
    Public Sub DrawFirstRight(ByVal Draw As Object, ByVal byt() As Byte)
        Dim durum As BitArray = New BitArray(byt)
        If durum(0) Then '1
            Draw.FillRectangle(New SolidBrush(Color.Lime), 112, 27, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 27, 8, 8)
        End If
        If durum(1) Then '2
            Draw.FillRectangle(New SolidBrush(Color.Lime), 112, 40, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 40, 8, 8)
        End If
        If durum(2) Then '3
            Draw.FillRectangle(New SolidBrush(Color.Lime), 112, 53, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 53, 8, 8)
        End If
        If durum(3) Then '4
            Draw.FillRectangle(New SolidBrush(Color.Lime), 112, 66, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 66, 8, 8)
        End If
        If durum(4) Then '5
            Draw.FillRectangle(New SolidBrush(Color.Lime), 112, 79, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 79, 8, 8)
        End If
        If durum(5) Then '6
            Draw.FillRectangle(New SolidBrush(Color.Lime), 112, 92, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 92, 8, 8)
        End If
        If durum(6) Then '7
            Draw.FillRectangle(New SolidBrush(Color.Lime), 112, 106, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 106, 8, 8)
        End If
        If durum(7) Then '8
            Draw.FillRectangle(New SolidBrush(Color.Lime), 112, 119, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 119, 8, 8)
        End If
    End Sub
End Class
