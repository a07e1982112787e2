' Renders live status tiles for function blocks into cells of DataGridView4. Each routine builds a
' 150-pixel-wide bitmap as tall as the current row, fills it with renk_duvar, reads its values by
' tag through Float_val_getir, USigned_val_getir and BitValGetir, and draws labels plus a framed
' title whose pen and colour follow aktif (0, 1 or 2). All routines depend on form-level state the
' caller must set first: row_ and col_ pick the cell, tag_1 to tag_7 name the values, and
' bl_blok_r/bl_blok_c mark a cell whose image is not replaced. TON_status also calls ByteValYaz on
' the "T " & tag_1 bit, so it changes state as well as drawing.
Imports System.IO.Ports
Imports Microsoft.Win32
Imports System.Management
Imports System.Runtime.InteropServices
Imports dbAutoTrack

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Draws the MC_JOG tile with axis, velocity, two direction bits and three status bits. aktif
    ''' selects the pen and title colour. A value other than 0, 1 or 2 leaves out the frame and
    ''' title but keeps every value and label. On any runtime error, On Error jumps to çık, so the
    ''' bitmap is not stored and the cell keeps its previous image.
    ''' </summary>
    Private Sub MC_JOG_status(ByVal aktif As Byte)
        On Error GoTo çık
        Dim sru, izin, geri, musait, beklet, hata_ As String
        Dim g As Graphics
        Dim uzunluk As Integer
        ' Height comes from the row, but the frame below reaches y = 118 (6 + 112), so a shorter
        ' row clips its bottom.
        Dim h As Integer = GetRowHeight(row_)
        Dim b As New Bitmap(150, h)
        g = Graphics.FromImage(b)
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, h))
        ' Only column 0 gets a two-pixel bar at x = 0 and 1. It is lime when aktif is 1 or 2 and
        ' light gray when it is 0.
        If col_ = 0 Then
            If aktif > 0 Then
                g.DrawLine(Pens.Lime, CInt(0), CInt(0), CInt(0), CInt(h - 1)) : g.DrawLine(Pens.Lime, CInt(1), CInt(0), CInt(1), CInt(h - 1))
            Else
                g.DrawLine(Pens.LightGray, CInt(0), CInt(0), CInt(0), CInt(h - 1)) : g.DrawLine(Pens.LightGray, CInt(1), CInt(0), CInt(1), CInt(h - 1))
            End If
        End If
        ' Velocity is read as float text and the five flags as bit text. All are read before
        ' drawing, so a failed read skips the whole tile.
        sru = Float_val_getir(tag_2)
        izin = BitValGetir(tag_3)
        geri = BitValGetir(tag_4)
        musait = BitValGetir(tag_5)
        beklet = BitValGetir(tag_6)
        hata_ = BitValGetir(tag_7)
        ' Left-hand labels sit at x = 0 with their values at x = 41, inside the frame. Rows are
        ' spaced 13 pixels apart from y = 38 down.
        g.DrawString(tag_1, New System.Drawing.Font("Arial", 8), New SolidBrush(System.Drawing.Color.Crimson), CSng(41), CSng(22)) : g.DrawString("Ax.No", New System.Drawing.Font("Arial", 8), New SolidBrush(System.Drawing.Color.Gray), CSng(0), CSng(22))
        g.DrawString(sru, New Font("Arial", 8), New SolidBrush(Renk_yazı), CSng(41), CSng(38))
        g.DrawString("Vel.", New Font("Arial", 8), New SolidBrush(Color.Gray), CSng(0), CSng(38))
        g.DrawString(izin, New Font("Arial", 8), New SolidBrush(Renk_yazı), CSng(41), CSng(51))
        g.DrawString("Frwd.", New Font("Arial", 8), New SolidBrush(Color.Gray), CSng(0), CSng(51))
        g.DrawString(geri, New Font("Arial", 8), New SolidBrush(Renk_yazı), CSng(41), CSng(64))
        g.DrawString("Bcwd.", New Font("Arial", 8), New SolidBrush(Color.Gray), CSng(0), CSng(64))
        ' Label_en serves only to measure text: after its Text is set, its Width gives the value's
        ' x as 112 - Width. For example, a width of 30 puts the value at x = 82, ending at 112
        ' next to the label at x = 111. This depends on Label_en sizing itself to its text.
        Label_en.Text = musait : uzunluk = 112 - Label_en.Width
        g.DrawString(musait, New Font("Arial", 8), New SolidBrush(Renk_yazı), CSng(uzunluk), CSng(77))
        g.DrawString("In Vel.", New Font("Arial", 8), New SolidBrush(Color.Gray), CSng(111), CSng(77))
        Label_en.Text = beklet : uzunluk = 112 - Label_en.Width
        g.DrawString(beklet, New Font("Arial", 8), New SolidBrush(Renk_yazı), CSng(uzunluk), CSng(90))
        g.DrawString("Busy.", New Font("Arial", 8), New SolidBrush(Color.Gray), CSng(111), CSng(90))
        Label_en.Text = hata_ : uzunluk = 112 - Label_en.Width
        g.DrawString(hata_, New Font("Arial", 8), New SolidBrush(Renk_yazı), CSng(uzunluk), CSng(103))
        g.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), CSng(111), CSng(103))
        ' All three states share one geometry. Stubs at y = 37 run from 0 to 40 and from 112 to
        ' 150 on either side of a frame at (41, 6) sized 70 by 112. Only the pen (aktif_pasif,
        ' aktif_olumsuz2, aktif_olumlu) and the title colour (light gray, black, lime) change.
        Select Case aktif
            Case 0 'pasif
                g.DrawLine(aktif_pasif, CInt(0), CInt(37), CInt(40), CInt(37)) : g.DrawLine(aktif_pasif, CInt(112), CInt(37), CInt(150), CInt(37))
                g.DrawRectangle(aktif_pasif, CInt(41), CInt(6), CInt(70), CInt(112))
                g.DrawString("MC_JOG", New Font("Arial", 9), New SolidBrush(Color.LightGray), CSng(43), CSng(6))
            Case 1 'olumsuz
                g.DrawLine(aktif_olumsuz2, CInt(0), CInt(37), CInt(40), CInt(37)) : g.DrawLine(aktif_olumsuz2, CInt(112), CInt(37), CInt(150), CInt(37))
                g.DrawRectangle(aktif_olumsuz2, CInt(41), CInt(6), CInt(70), CInt(112))
                g.DrawString("MC_JOG", New Font("Arial", 9), New SolidBrush(Color.Black), CSng(43), CSng(6))
            Case 2 'olumlu
                g.DrawLine(aktif_olumlu, CInt(0), CInt(37), CInt(40), CInt(37)) : g.DrawLine(aktif_olumlu, CInt(112), CInt(37), CInt(150), CInt(37))
                g.DrawRectangle(aktif_olumlu, CInt(41), CInt(6), CInt(70), CInt(112))
                g.DrawString("MC_JOG", New Font("Arial", 9), New SolidBrush(Color.Lime), CSng(43), CSng(6))
        End Select
        ' For the cell matching bl_blok_r/bl_blok_c, the new bitmap is drawn but never assigned,
        ' so that cell's image stays as it was. And evaluates both comparisons.
        If bl_blok_r = row_ And bl_blok_c = col_ Then GoTo çık
        DataGridView4.Rows(row_).Cells(col_).Value = b
çık:
        ' Only the Graphics is disposed here. The bitmap stays alive because the cell holds it, or
        ' it is simply dropped when not assigned.
        If g IsNot Nothing Then g.Dispose()
    End Sub
    ''' <summary>
    ''' Builds the MC_WRITE tile the same way as MC_JOG_status, with four values and a frame only 86
    ''' high (ending at y = 92).
    ''' </summary>
    Private Sub MC_WRITE_status(ByVal aktif As Byte)
        On Error GoTo çık
        Dim sru, adres_, deger, hata_ As String
        Dim g As Graphics
        Dim uzunluk As Integer
        Dim h As Integer = GetRowHeight(row_)
        Dim b As New Bitmap(150, h)
        g = Graphics.FromImage(b)
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, h))
        If col_ = 0 Then
            If aktif > 0 Then
                g.DrawLine(Pens.Lime, CInt(0), CInt(0), CInt(0), CInt(h - 1)) : g.DrawLine(Pens.Lime, CInt(1), CInt(0), CInt(1), CInt(h - 1))
            Else
                g.DrawLine(Pens.LightGray, CInt(0), CInt(0), CInt(0), CInt(h - 1)) : g.DrawLine(Pens.LightGray, CInt(1), CInt(0), CInt(1), CInt(h - 1))
            End If
        End If
        ' The parameter number is read as an unsigned value and the value as float text. Both are
        ' drawn left-aligned at x = 41. The Done and Error bits are right-aligned against x = 112.
        sru = USigned_val_getir(tag_2)
        adres_ = Float_val_getir(tag_3)
        deger = BitValGetir(tag_4)
        hata_ = BitValGetir(tag_5)
        g.DrawString(tag_1, New System.Drawing.Font("Arial", 8), New SolidBrush(System.Drawing.Color.Crimson), CSng(41), CSng(22)) : g.DrawString("Ax.No", New System.Drawing.Font("Arial", 8), New SolidBrush(System.Drawing.Color.Gray), CSng(0), CSng(22))
        g.DrawString(sru, New Font("Arial", 8), New SolidBrush(Renk_yazı), CSng(41), CSng(38))
        g.DrawString("Prm.No", New Font("Arial", 8), New SolidBrush(Color.Gray), CSng(0), CSng(38))
        g.DrawString(adres_, New Font("Arial", 8), New SolidBrush(Renk_yazı), CSng(41), CSng(51))
        g.DrawString("Value", New Font("Arial", 8), New SolidBrush(Color.Gray), CSng(0), CSng(51))
        Label_en.Text = deger : uzunluk = 112 - Label_en.Width
        g.DrawString(deger, New Font("Arial", 8), New SolidBrush(Renk_yazı), CSng(uzunluk), CSng(64))
        g.DrawString("Done", New Font("Arial", 8), New SolidBrush(Color.Gray), CSng(111), CSng(64))
        Label_en.Text = hata_ : uzunluk = 112 - Label_en.Width
        g.DrawString(hata_, New Font("Arial", 8), New SolidBrush(Renk_yazı), CSng(uzunluk), CSng(77))
        g.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), CSng(111), CSng(77))


        ' The three cases match MC_JOG_status except for the frame height and the title text.
        Select Case aktif
            Case 0 'pasif
                g.DrawLine(aktif_pasif, CInt(0), CInt(37), CInt(40), CInt(37)) : g.DrawLine(aktif_pasif, CInt(112), CInt(37), CInt(150), CInt(37))
                g.DrawRectangle(aktif_pasif, CInt(41), CInt(6), CInt(70), CInt(86))
                g.DrawString("MC_WRITE", New Font("Arial", 9), New SolidBrush(Color.LightGray), CSng(43), CSng(6))
            Case 1 'olumsuz
                g.DrawLine(aktif_olumsuz2, CInt(0), CInt(37), CInt(40), CInt(37)) : g.DrawLine(aktif_olumsuz2, CInt(112), CInt(37), CInt(150), CInt(37))
                g.DrawRectangle(aktif_olumsuz2, CInt(41), CInt(6), CInt(70), CInt(86))
                g.DrawString("MC_WRITE", New Font("Arial", 9), New SolidBrush(Color.Black), CSng(43), CSng(6))
            Case 2 'olumlu
                g.DrawLine(aktif_olumlu, CInt(0), CInt(37), CInt(40), CInt(37)) : g.DrawLine(aktif_olumlu, CInt(112), CInt(37), CInt(150), CInt(37))
                g.DrawRectangle(aktif_olumlu, CInt(41), CInt(6), CInt(70), CInt(86))
                g.DrawString("MC_WRITE", New Font("Arial", 9), New SolidBrush(Color.Lime), CSng(43), CSng(6))
        End Select
        If bl_blok_r = row_ And bl_blok_c = col_ Then GoTo çık
        DataGridView4.Rows(row_).Cells(col_).Value = b
çık:
        If g IsNot Nothing Then g.Dispose()
    End Sub
    ''' <summary>
    ''' Builds the MC_READ tile. It matches MC_WRITE_status except that the read value is
    ''' right-aligned in the right-hand column beside its label.
    ''' </summary>
    Private Sub MC_READ_status(ByVal aktif As Byte)
        On Error GoTo çık
        Dim sru, adres_, deger, hata_ As String
        Dim g As Graphics
        Dim uzunluk As Integer
        Dim h As Integer = GetRowHeight(row_)
        Dim b As New Bitmap(150, h)
        g = Graphics.FromImage(b)
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, h))
        If col_ = 0 Then
            If aktif > 0 Then
                g.DrawLine(Pens.Lime, CInt(0), CInt(0), CInt(0), CInt(h - 1)) : g.DrawLine(Pens.Lime, CInt(1), CInt(0), CInt(1), CInt(h - 1))
            Else
                g.DrawLine(Pens.LightGray, CInt(0), CInt(0), CInt(0), CInt(h - 1)) : g.DrawLine(Pens.LightGray, CInt(1), CInt(0), CInt(1), CInt(h - 1))
            End If
        End If
        sru = USigned_val_getir(tag_2)
        adres_ = Float_val_getir(tag_3)
        deger = BitValGetir(tag_4)
        hata_ = BitValGetir(tag_5)
        g.DrawString(tag_1, New System.Drawing.Font("Arial", 8), New SolidBrush(System.Drawing.Color.Crimson), CSng(41), CSng(22)) : g.DrawString("Ax.No", New System.Drawing.Font("Arial", 8), New SolidBrush(System.Drawing.Color.Gray), CSng(0), CSng(22))
        g.DrawString(sru, New Font("Arial", 8), New SolidBrush(Renk_yazı), CSng(41), CSng(38))
        g.DrawString("Prm.No", New Font("Arial", 8), New SolidBrush(Color.Gray), CSng(0), CSng(38))
        ' Value, Done and Error are each measured through Label_en in turn. Each measurement
        ' overwrites the last, so the Text must be set just before its Width is read.
        Label_en.Text = adres_ : uzunluk = 112 - Label_en.Width
        g.DrawString(adres_, New Font("Arial", 8), New SolidBrush(Renk_yazı), CSng(uzunluk), CSng(51))
        g.DrawString("Value", New Font("Arial", 8), New SolidBrush(Color.Gray), CSng(111), CSng(51))
        Label_en.Text = deger : uzunluk = 112 - Label_en.Width
        g.DrawString(deger, New Font("Arial", 8), New SolidBrush(Renk_yazı), CSng(uzunluk), CSng(64))
        g.DrawString("Done", New Font("Arial", 8), New SolidBrush(Color.Gray), CSng(111), CSng(64))
        Label_en.Text = hata_ : uzunluk = 112 - Label_en.Width
        g.DrawString(hata_, New Font("Arial", 8), New SolidBrush(Renk_yazı), CSng(uzunluk), CSng(77))
        g.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), CSng(111), CSng(77))
        Select Case aktif
            Case 0 'pasif
                g.DrawLine(aktif_pasif, CInt(0), CInt(37), CInt(40), CInt(37)) : g.DrawLine(aktif_pasif, CInt(112), CInt(37), CInt(150), CInt(37))
                g.DrawRectangle(aktif_pasif, CInt(41), CInt(6), CInt(70), CInt(86))
                g.DrawString("MC_READ", New Font("Arial", 9), New SolidBrush(Color.LightGray), CSng(43), CSng(6))
            Case 1 'olumsuz
                g.DrawLine(aktif_olumsuz2, CInt(0), CInt(37), CInt(40), CInt(37)) : g.DrawLine(aktif_olumsuz2, CInt(112), CInt(37), CInt(150), CInt(37))
                g.DrawRectangle(aktif_olumsuz2, CInt(41), CInt(6), CInt(70), CInt(86))
                g.DrawString("MC_READ", New Font("Arial", 9), New SolidBrush(Color.Black), CSng(43), CSng(6))
            Case 2 'olumlu
                g.DrawLine(aktif_olumlu, CInt(0), CInt(37), CInt(40), CInt(37)) : g.DrawLine(aktif_olumlu, CInt(112), CInt(37), CInt(150), CInt(37))
                g.DrawRectangle(aktif_olumlu, CInt(41), CInt(6), CInt(70), CInt(86))
                g.DrawString("MC_READ", New Font("Arial", 9), New SolidBrush(Color.Lime), CSng(43), CSng(6))
        End Select
        If bl_blok_r = row_ And bl_blok_c = col_ Then GoTo çık
        DataGridView4.Rows(row_).Cells(col_).Value = b
çık:
        If g IsNot Nothing Then g.Dispose()
    End Sub
    ''' <summary>
    ''' Draws the TON tile and keeps the "T " &amp; tag_1 bit in step with the timer value. Unlike
    ''' the other routines, the preset and value are drawn only inside the aktif cases. An aktif
    ''' outside 0 to 2 therefore shows only the three gray labels.
    ''' </summary>
    Private Sub TON_status(ByVal aktif As Byte)
        On Error GoTo çık
        Dim sru, adres_ As String
        Dim elde_varmı As Boolean
        Dim g As Graphics
        Dim uzunluk As Integer
        Dim h As Integer = GetRowHeight(row_)
        Dim b As New Bitmap(150, h)
        ' The cell receives the bitmap before drawing starts, so later drawing goes into the same
        ' object the cell holds and there is no assignment at the end. The same
        ' bl_blok_r/bl_blok_c check keeps the blocked cell unchanged.
        If Not (bl_blok_r = row_ And bl_blok_c = col_) Then DataGridView4.Rows(row_).Cells(col_).Value = b
        g = Graphics.FromImage(b)
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, h))
        If col_ = 0 Then
            If aktif > 0 Then
                g.DrawLine(Pens.Lime, CInt(0), CInt(0), CInt(0), CInt(h - 1)) : g.DrawLine(Pens.Lime, CInt(1), CInt(0), CInt(1), CInt(h - 1))
            Else
                g.DrawLine(Pens.LightGray, CInt(0), CInt(0), CInt(0), CInt(h - 1)) : g.DrawLine(Pens.LightGray, CInt(1), CInt(0), CInt(1), CInt(h - 1))
            End If
        End If
        sru = USigned_val_getir(tag_2)
        ' adres_ holds the value as text. In case 2 it is compared with 0 through implicit
        ' conversion, so text that does not parse as a number raises an error and jumps to çık.
        adres_ = USigned_val_getir(tag_3)
        g.DrawString("Tmr.No", New Font("Arial", 8), New SolidBrush(Color.Gray), CSng(111), CSng(6))
        g.DrawString("T.Msec", New Font("Arial", 8), New SolidBrush(Color.Gray), CSng(0), CSng(48))
        g.DrawString("Value", New Font("Arial", 8), New SolidBrush(Color.Gray), CSng(111), CSng(37))
        Select Case aktif
            Case 0 'pasif
                g.DrawLine(aktif_pasif, CInt(0), CInt(37), CInt(40), CInt(37)) : g.DrawLine(aktif_pasif, CInt(112), CInt(37), CInt(150), CInt(37))
                g.DrawRectangle(aktif_pasif, CInt(41), CInt(6), CInt(70), CInt(60))
                g.DrawString("TON", New Font("Arial", 10), New SolidBrush(Color.LightGray), CSng(43), CSng(6))
                g.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.LightGray), CSng(75), CSng(6))
                g.DrawString(sru, New Font("Arial", 8), New SolidBrush(Renk_yazı), CSng(41), CSng(48))
                Label_en.Text = adres_ : uzunluk = 112 - Label_en.Width
                g.DrawString(adres_, New Font("Arial", 8), New SolidBrush(Renk_yazı), CSng(uzunluk), CSng(37))
            Case 1 'olumsuz
                ' In state 1, each stub and the frame are stroked twice, first with aktif_olumsuz1
                ' and then with aktif_olumsuz2 on top. The second pen is visible wherever it
                ' covers the first.
                g.DrawLine(aktif_olumsuz1, CInt(0), CInt(37), CInt(40), CInt(37)) : g.DrawLine(aktif_olumsuz2, CInt(0), CInt(37), CInt(40), CInt(37))
                g.DrawLine(aktif_olumsuz1, CInt(112), CInt(37), CInt(150), CInt(37)) : g.DrawLine(aktif_olumsuz2, CInt(112), CInt(37), CInt(150), CInt(37))
                g.DrawRectangle(aktif_olumsuz1, CInt(41), CInt(6), CInt(70), CInt(60)) : g.DrawRectangle(aktif_olumsuz2, CInt(41), CInt(6), CInt(70), CInt(60))
                g.DrawString("TON", New Font("Arial", 10), New SolidBrush(Color.Black), CSng(43), CSng(6))
                g.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.Black), CSng(75), CSng(6))
                g.DrawString(sru, New Font("Arial", 8), New SolidBrush(Renk_yazı), CSng(41), CSng(48))
                Label_en.Text = adres_ : uzunluk = 112 - Label_en.Width
                g.DrawString(adres_, New Font("Arial", 8), New SolidBrush(Renk_yazı), CSng(uzunluk), CSng(37))
                ' In state 1, a set "T " & tag_1 bit is written back to 0. A cleared bit is left
                ' alone.
                Dim hata As Boolean = BitValGetir("T " & tag_1)
                If hata = True Then ByteValYaz("T " & tag_1, CByte(0))

            Case 2 'olumlu
                g.DrawLine(aktif_olumlu, CInt(0), CInt(37), CInt(40), CInt(37))
                g.DrawLine(aktif_olumlu, CInt(112), CInt(37), CInt(150), CInt(37))
                g.DrawRectangle(aktif_olumlu, CInt(41), CInt(6), CInt(70), CInt(60))
                g.DrawString("TON", New Font("Arial", 10), New SolidBrush(Color.Lime), CSng(43), CSng(6))
                g.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.Lime), CSng(75), CSng(6))
                g.DrawString(sru, New Font("Arial", 8), New SolidBrush(Renk_yazı), CSng(41), CSng(48))
                Label_en.Text = adres_ : uzunluk = 112 - Label_en.Width
                g.DrawString(adres_, New Font("Arial", 8), New SolidBrush(Renk_yazı), CSng(uzunluk), CSng(37))
                ' In state 2, the bit follows the value. A value of 0 with the bit clear writes 1,
                ' and a nonzero value (say 250) with the bit set writes 0. In the other two
                ' combinations nothing is written, so repeated calls do not rewrite the bit.
                elde_varmı = BitValGetir("T " & tag_1)
                If adres_ = 0 Then ' yazıyı kapat değer 0 ise
                    If elde_varmı = False Then
                        ByteValYaz("T " & tag_1, CByte(1))
                    End If
                Else 'yazı gelmiş ve süre de bitmişse
                    If elde_varmı = True Then
                        ByteValYaz("T " & tag_1, CByte(0))
                    End If
                End If
        End Select
çık:
        ' Both normal completion and any error end here. No store is skipped, because the bitmap
        ' was already assigned at the start.
        If g IsNot Nothing Then g.Dispose()
    End Sub
End Class
