' Paints the state of single bytes as columns of eight small squares onto a supplied Graphics
' surface, one column per method, each at fixed pixel positions. Every method turns the byte array
' into a BitArray and checks its first eight bits. A set bit paints its square Lime and a clear
' bit paints it LemonChiffon, so each call repaints the whole column. The methods share no state.
' The caller chooses the surface and when to draw, and the three columns do not overlap.
Imports System.Management
Imports System.IO.Ports
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.EventArgs
Imports Renci.SshNet
Imports Renci.SshNet.Sftp
Imports System.Math
Imports System.Drawing.Printing
Imports System.Net.Sockets

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Draws the column at x = 112, with squares from y = 172 down to y = 264. It lies beside the
    ''' column that DrawSeccondLeft draws at x = 4, and each of its squares sits one pixel higher
    ''' than the matching one there.
    ''' </summary>
    Public Sub DrawSeccondRight(ByVal Draw As Graphics, ByVal byt As Byte())
        ' A BitArray built from bytes puts the least significant bit of byt(0) at index 0, so only
        ' the first byte affects the drawing and any later bytes are ignored. An empty array
        ' leaves no index 0 and Item(0) throws, and Nothing fails in the constructor.
        Dim BA As New BitArray(byt)
        ' For example, byt = {&H05} sets indexes 0 and 2, so the squares at y = 172 and y = 198
        ' turn Lime and the other six turn LemonChiffon.
        If BA.Item(0) = True Then
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.Lime), 112, 172, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.LemonChiffon), 112, 172, 8, 8)
        End If
        If BA.Item(1) = True Then
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.Lime), 112, 185, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.LemonChiffon), 112, 185, 8, 8)
        End If
        If BA.Item(2) = True Then
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.Lime), 112, 198, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.LemonChiffon), 112, 198, 8, 8)
        End If
        If BA.Item(3) = True Then
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.Lime), 112, 211, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.LemonChiffon), 112, 211, 8, 8)
        End If

        If BA.Item(4) = True Then
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.Lime), 112, 224, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.LemonChiffon), 112, 224, 8, 8)
        End If
        If BA.Item(5) = True Then
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.Lime), 112, 237, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.LemonChiffon), 112, 237, 8, 8)
        End If
        ' The step between rows is 13 pixels, but here it is 14 (237 to 251), and the last row
        ' keeps the 13 step (264). Any new row added to this column has to follow these
        ' coordinates.
        If BA.Item(6) = True Then
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.Lime), 112, 251, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.LemonChiffon), 112, 251, 8, 8)
        End If
        If BA.Item(7) = True Then
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.Lime), 112, 264, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.LemonChiffon), 112, 264, 8, 8)
        End If

    End Sub

    ''' <summary>
    ''' Draws the column at x = 4, with squares from y = 28 to y = 120. Bit 0 is at the top, and
    ''' each square is 8 by 8 pixels.
    ''' </summary>
    Public Sub DrawFirstLeft(ByVal Draw As Graphics, ByVal byt As Byte())
        ' The same byte-to-bit mapping applies: for example, byt = {&H80} lights only index 7, the
        ' bottom square at y = 120.
        Dim BA As New BitArray(byt)
        If BA.Item(0) = True Then
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.Lime), 4, 28, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.LemonChiffon), 4, 28, 8, 8)
        End If

        If BA.Item(1) = True Then
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.Lime), 4, 41, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.LemonChiffon), 4, 41, 8, 8)
        End If
        If BA.Item(2) = True Then
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.Lime), 4, 54, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.LemonChiffon), 4, 54, 8, 8)
        End If
        If BA.Item(3) = True Then
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.Lime), 4, 67, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.LemonChiffon), 4, 67, 8, 8)
        End If

        If BA.Item(4) = True Then
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.Lime), 4, 80, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.LemonChiffon), 4, 80, 8, 8)
        End If
        If BA.Item(5) = True Then
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.Lime), 4, 93, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.LemonChiffon), 4, 93, 8, 8)
        End If
        ' The gap here is again 14 pixels (93 to 107) instead of 13, matching the other two
        ' columns.
        If BA.Item(6) = True Then
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.Lime), 4, 107, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.LemonChiffon), 4, 107, 8, 8)
        End If
        If BA.Item(7) = True Then
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.Lime), 4, 120, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.LemonChiffon), 4, 120, 8, 8)
        End If

    End Sub

    ''' <summary>
    ''' Draws the column at x = 4, with squares from y = 173 to y = 265, below the column drawn by
    ''' DrawFirstLeft.
    ''' </summary>
    Public Sub DrawSeccondLeft(ByVal Draw As Graphics, ByVal byt As Byte())
        Dim BA As New BitArray(byt)
        If BA.Item(0) = True Then
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.Lime), 4, 173, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.LemonChiffon), 4, 173, 8, 8)
        End If
        If BA.Item(1) = True Then
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.Lime), 4, 186, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.LemonChiffon), 4, 186, 8, 8)
        End If
        If BA.Item(2) = True Then
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.Lime), 4, 199, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.LemonChiffon), 4, 199, 8, 8)
        End If
        If BA.Item(3) = True Then
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.Lime), 4, 212, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.LemonChiffon), 4, 212, 8, 8)
        End If

        If BA.Item(4) = True Then
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.Lime), 4, 225, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.LemonChiffon), 4, 225, 8, 8)
        End If
        If BA.Item(5) = True Then
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.Lime), 4, 238, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.LemonChiffon), 4, 238, 8, 8)
        End If
        ' The gap here is 14 pixels (238 to 252), as in the other columns.
        If BA.Item(6) = True Then
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.Lime), 4, 252, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.LemonChiffon), 4, 252, 8, 8)
        End If
        ' Bit 7, the most significant bit of byt(0), controls the bottom square.
        If BA.Item(7) = True Then
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.Lime), 4, 265, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(System.Drawing.Color.LemonChiffon), 4, 265, 8, 8)
        End If

    End Sub

End Class
