' Draws the grid-cell images for timer and counter blocks in DataGridView4 and keeps each block's
' bit in step with the values it shows. Every routine reads the shared fields row_, col_ and tag_1
' to tag_4 set by its caller. It builds a bitmap 150 pixels wide and as tall as the row, then
' paints the block in one of three styles chosen by aktif (0, 1 or 2). In styles 1 and 2 it
' compares the shown values and writes the key "T " or "C " followed by tag_1 through ByteValYaz,
' but only when the bit read back differs, so repeated redraws cause no repeated writes. The cell
' whose position matches bl_blok_r and bl_blok_c is never given the new image.
Imports RtuLib
#If Not PocketPC Then
Imports System.Security.Cryptography
Imports System.Math
Imports System.Management
Imports System.IO.Ports
Imports System.DateTime
Imports Microsoft.VisualBasic.FileIO
Imports System.Net.Sockets
Imports Microsoft.Office.Interop
#Else
Imports OpenNETCF.Runtime.InteropServices
Imports OpenNETCF.IO.Ports
#End If

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Style 0 draws gray with the aktif_pasif pen, style 1 draws black text with the two
    ''' aktif_olumsuz pens, and style 2 draws lime with aktif_olumlu; any other aktif value draws
    ''' only the background and captions. tag_1 is drawn as the number, and tag_2 and tag_3 are read
    ''' through USigned_val_getir and shown as the T.Msec and Value fields.
    ''' </summary>
    Private Sub TOF_status(ByVal aktif As Byte)                                                ' TOF statu gorsellestirme


        ' A runtime error jumps to hata, which normal flow also falls through to, so the cleanup
        ' runs on both paths.
        On Error GoTo hata
        Dim grafik As Graphics
        Dim sayı As Bitmap
        Dim satır_height As Integer = GetRowHeight(row_)
        ' The width is fixed at 150 and every coordinate below assumes it; the height follows the
        ' row so the image fills the cell.
        sayı = New Bitmap(150, satır_height)


        ' The cell keeps a reference to this Bitmap, so the drawing that follows changes the same
        ' image the cell holds; an error part way through leaves a partly drawn image in the cell.
        If Not (bl_blok_r = row_ And bl_blok_c = col_) Then
            DataGridView4.Rows(row_).Cells(col_).Value = sayı
        End If

        grafik = Graphics.FromImage(sayı)

        grafik.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, satır_height))

        ' Only column 0 gets the two-pixel bar at x 0 and 1, lime when aktif is above 0 and light
        ' gray at 0.
        If col_ = 0 Then
            If aktif > 0 Then
                grafik.DrawLine(Pens.Lime, 0, 0, 0, satır_height - 1)
                grafik.DrawLine(Pens.Lime, 1, 0, 1, satır_height - 1)
            Else
                grafik.DrawLine(Pens.LightGray, 0, 0, 0, satır_height - 1)
                grafik.DrawLine(Pens.LightGray, 1, 0, 1, satır_height - 1)
            End If
        End If

        ' preset is later compared with 0 as a number, so it must hold numeric text for that
        ' comparison to succeed.
        Dim enable, preset As String
        Dim enableb As Boolean
        enable = USigned_val_getir(tag_2)
        preset = USigned_val_getir(tag_3)
        Dim durum As Integer
        Dim font8 As New Font("Arial", 8)
        Dim font10 As New Font("Arial", 10)
        Dim fırça_yazı As New SolidBrush(Renk_yazı)
        grafik.DrawString("Tmr.No", font8, Brushes.Gray, 111, 6)
        grafik.DrawString("T.Msec", font8, Brushes.Gray, 0, 48)
        grafik.DrawString("Value", font8, Brushes.Gray, 111, 37)
        Select Case aktif
            Case 0
                ' The layout is shared by all styles: an input wire at y 37 from x 0 to 40, the
                ' box at (41,6) sized 70 by 60 ending at x 111, and an output wire from x 112 to
                ' 150.
                grafik.DrawLine(aktif_pasif, 0, 37, 40, 37)
                grafik.DrawLine(aktif_pasif, 112, 37, 150, 37)
                grafik.DrawRectangle(aktif_pasif, 41, 6, 70, 60)
                grafik.DrawString("TOF", font10, Brushes.LightGray, 43, 6)
                grafik.DrawString(tag_1, font10, Brushes.LightGray, 75, 6)
                grafik.DrawString(enable, font8, fırça_yazı, 41, 48)
                ' Label_en serves as a text measure: after its Text is set, its Width gives durum
                ' = 112 minus that width, which right-aligns the value against the box edge; a
                ' width of 24 gives x 88.
                Label_en.Text = preset
                durum = 112 - Label_en.Width
                grafik.DrawString(preset, font8, fırça_yazı, durum, 37)

            Case 1
                ' Each wire and the box are drawn twice, first with aktif_olumsuz1 and then with
                ' aktif_olumsuz2, so the second pen paints over the first.
                grafik.DrawLine(aktif_olumsuz1, 0, 37, 40, 37)
                grafik.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                grafik.DrawLine(aktif_olumsuz1, 112, 37, 150, 37)
                grafik.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                grafik.DrawRectangle(aktif_olumsuz1, 41, 6, 70, 60)
                grafik.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 60)
                grafik.DrawString("TOF", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
                grafik.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.Black), 75, 6)
                grafik.DrawString(enable, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
                Label_en.Text = preset
                durum = 112 - Label_en.Width
                grafik.DrawString(preset, New Font("Arial", 8), New SolidBrush(Renk_yazı), durum, 37)

                ' In style 1 the timer bit follows preset: it is cleared when preset is 0 and set
                ' otherwise. With preset "250" and the bit False, 1 is written once, and the next
                ' call writes nothing.
                enableb = BitValGetir("T " & tag_1)
                If preset = 0 Then
                    If enableb = True Then
                        ByteValYaz("T " & tag_1, 0)
                    End If
                Else
                    If enableb = False Then
                        ByteValYaz("T " & tag_1, 1)
                    End If
                End If

            Case 2
                grafik.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                grafik.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                grafik.DrawRectangle(aktif_olumlu, 41, 6, 70, 60)
                grafik.DrawString("TOF", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
                grafik.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.Lime), 75, 6)
                grafik.DrawString(enable, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
                Label_en.Text = preset
                durum = 112 - Label_en.Width
                grafik.DrawString(preset, New Font("Arial", 8), New SolidBrush(Renk_yazı), durum, 37)
                ' Style 2 turns the bit on whatever the preset, writing only when it reads False.
                enableb = BitValGetir("T " & tag_1)
                If enableb = False Then
                    ByteValYaz("T " & tag_1, 1)
                End If
        End Select

' The Nothing checks cover an error raised before the fonts and brush were created.
hata:
        If grafik IsNot Nothing Then grafik.Dispose()
        If font8 IsNot Nothing Then font8.Dispose()
        If font10 IsNot Nothing Then font10.Dispose()
        If fırça_yazı IsNot Nothing Then fırça_yazı.Dispose()
    End Sub

    ''' <summary>
    ''' Has the same layout and styles as TOF_status but labels the box "TP". In both style 1 and
    ''' style 2 the bit "T " &amp; tag_1 follows whether preset is above 0.
    ''' </summary>
    Private Sub TP_status(ByVal aktif As Byte)                                                ' TP statu gorsellestirme


        On Error GoTo hata
        Dim grafik As Graphics
        Dim sayı As Bitmap
        Dim satır_height As Integer = GetRowHeight(row_)
        sayı = New Bitmap(150, satır_height)


        If Not (bl_blok_r = row_ And bl_blok_c = col_) Then
            DataGridView4.Rows(row_).Cells(col_).Value = sayı
        End If

        grafik = Graphics.FromImage(sayı)

        grafik.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, satır_height))

        If col_ = 0 Then
            If aktif > 0 Then
                grafik.DrawLine(Pens.Lime, 0, 0, 0, satır_height - 1)
                grafik.DrawLine(Pens.Lime, 1, 0, 1, satır_height - 1)
            Else
                grafik.DrawLine(Pens.LightGray, 0, 0, 0, satır_height - 1)
                grafik.DrawLine(Pens.LightGray, 1, 0, 1, satır_height - 1)
            End If
        End If


        Dim enable, preset As String
        Dim enableb, presetb As Boolean
        enable = USigned_val_getir(tag_2)
        preset = USigned_val_getir(tag_3)
        Dim durum As Integer
        ' These captions use fonts and brushes created inline; only the Graphics is released at
        ' hata.
        grafik.DrawString("Tmr.No", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 6)
        grafik.DrawString("T.Msec", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 48)
        grafik.DrawString("Value", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 37)
        Select Case aktif
            Case 0
                grafik.DrawLine(aktif_pasif, 0, 37, 40, 37)
                grafik.DrawLine(aktif_pasif, 112, 37, 150, 37)
                grafik.DrawRectangle(aktif_pasif, 41, 6, 70, 60)
                grafik.DrawString("TP", New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)
                grafik.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.LightGray), 75, 6)
                grafik.DrawString(enable, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
                Label_en.Text = preset
                durum = 112 - Label_en.Width
                grafik.DrawString(preset, New Font("Arial", 8), New SolidBrush(Renk_yazı), durum, 37)
            Case 1
                grafik.DrawLine(aktif_olumsuz1, 0, 37, 40, 37)
                grafik.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                grafik.DrawLine(aktif_olumsuz1, 112, 37, 150, 37)
                grafik.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                grafik.DrawRectangle(aktif_olumsuz1, 41, 6, 70, 60)
                grafik.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 60)
                grafik.DrawString("TP", New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
                grafik.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.Black), 75, 6)
                grafik.DrawString(enable, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
                Label_en.Text = preset
                durum = 112 - Label_en.Width
                grafik.DrawString(preset, New Font("Arial", 8), New SolidBrush(Renk_yazı), durum, 37)
                enableb = BitValGetir("T " & tag_1)
                ' With preset "0" and the bit True, 0 is written; with preset "100" and the bit
                ' False, 1 is written.
                If preset > 0 Then
                    If enableb = False Then
                        ByteValYaz("T " & tag_1, 1)
                    End If
                Else
                    If enableb = True Then
                        ByteValYaz("T " & tag_1, 0)
                    End If
                End If
            Case 2
                grafik.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                grafik.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                grafik.DrawRectangle(aktif_olumlu, 41, 6, 70, 60)
                grafik.DrawString("TP", New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
                grafik.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.Lime), 75, 6)
                grafik.DrawString(enable, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 48)
                Label_en.Text = preset
                durum = 112 - Label_en.Width
                grafik.DrawString(preset, New Font("Arial", 8), New SolidBrush(Renk_yazı), durum, 37)
                ' Style 2 applies the same rule as style 1 through presetb, so the two styles
                ' differ only in how they are drawn.
                presetb = BitValGetir("T " & tag_1)
                If preset > 0 Then
                    If presetb = False Then
                        ByteValYaz("T " & tag_1, 1)
                    End If
                Else
                    If presetb = True Then
                        ByteValYaz("T " & tag_1, 0)
                    End If
                End If
        End Select

hata:
        If grafik IsNot Nothing Then grafik.Dispose()
    End Sub

    ''' <summary>
    ''' Instruction is drawn in the box and also picks the bit rule in style 2. tag_1 is the counter
    ''' number, tag_2 the Set field, tag_3 is read as a bit and shown beside Up, and tag_4 is the
    ''' value at the top right.
    ''' </summary>
    Private Sub COUNT_status(ByVal aktif As Byte, ByVal Instruction As String)                                                ' COUNT statu gorsellestirme


        On Error GoTo hata
        Dim grafik As Graphics
        Dim sayı As Bitmap
        Dim satır_height As Integer = GetRowHeight(row_)
        sayı = New Bitmap(150, satır_height)


        ' Unlike the timer routines, the bitmap goes into the cell only after drawing is done, so
        ' on an error the cell keeps its previous image.
        grafik = Graphics.FromImage(sayı)

        grafik.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, satır_height))

        If col_ = 0 Then
            If aktif > 0 Then
                grafik.DrawLine(Pens.Lime, 0, 0, 0, satır_height - 1)
                grafik.DrawLine(Pens.Lime, 1, 0, 1, satır_height - 1)
            Else
                grafik.DrawLine(Pens.LightGray, 0, 0, 0, satır_height - 1)
                grafik.DrawLine(Pens.LightGray, 1, 0, 1, satır_height - 1)
            End If
        End If

        Dim enable, preset, direction As String
        Dim presetb As Boolean
        enable = USigned_val_getir(tag_2)           ' set deger                 'counter
        ' direction takes the result of BitValGetir as a String, and that text form is what gets
        ' drawn beside Up.
        direction = BitValGetir(tag_3)              ' counter up down           'counter
        preset = USigned_val_getir(tag_4)           ' counter value             'counter
        Dim durum As Integer
        grafik.DrawString("Cnt.No", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 6)       'counter
        grafik.DrawString("Set", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)           'counter
        grafik.DrawString("Up", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)            'counter
        ' Counter fields sit at y 22, 38 and 51 instead of the timer positions, so the preset
        ' alignment below uses y 22.
        grafik.DrawString("Value", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        Select Case aktif                           'counter
            Case 0
                grafik.DrawLine(aktif_pasif, 0, 37, 40, 37)
                grafik.DrawLine(aktif_pasif, 112, 37, 150, 37)
                grafik.DrawRectangle(aktif_pasif, 41, 6, 70, 60)
                grafik.DrawString(Instruction, New Font("Arial", 10), New SolidBrush(Color.LightGray), 43, 6)
                grafik.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.LightGray), 75, 6)
                grafik.DrawString(enable, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                grafik.DrawString(direction, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                Label_en.Text = preset
                durum = 112 - Label_en.Width
                grafik.DrawString(preset, New Font("Arial", 8), New SolidBrush(Renk_yazı), durum, 22)

            Case 1
                ' Style 1 for counters uses only aktif_olumsuz2 and draws each shape once.
                grafik.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                grafik.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                grafik.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 60)
                grafik.DrawString(Instruction, New Font("Arial", 10), New SolidBrush(Color.Black), 43, 6)
                grafik.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.Black), 75, 6)
                grafik.DrawString(enable, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                grafik.DrawString(direction, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                Label_en.Text = preset
                durum = 112 - Label_en.Width
                grafik.DrawString(preset, New Font("Arial", 8), New SolidBrush(Renk_yazı), durum, 22)

                Dim bla As Boolean
                ' Style 1 only clears the counter bit when it is set and never sets it.
                bla = BitValGetir("C " & tag_1)
                If bla = True Then
                    ByteValYaz("C " & tag_1, 0)
                End If

            Case 2
                grafik.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                grafik.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                grafik.DrawRectangle(aktif_olumlu, 41, 6, 70, 60)
                grafik.DrawString(Instruction, New Font("Arial", 10), New SolidBrush(Color.Lime), 43, 6)
                grafik.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.Lime), 75, 6)
                grafik.DrawString(enable, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
                grafik.DrawString(direction, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
                Label_en.Text = preset
                durum = 112 - Label_en.Width
                grafik.DrawString(preset, New Font("Arial", 8), New SolidBrush(Renk_yazı), durum, 22)
                presetb = BitValGetir("C " & tag_1)
                If Instruction = "CTU" Then                                 'counter
                    ' For "CTU" the bit is set when the Set value is at most the counter value,
                    ' compared through Val, so non-numeric text counts as 0. Set "5" with value
                    ' "7" gives 1; with value "3" it gives 0.
                    If Val(enable) <= Val(preset) Then                      'counter
                        If presetb = False Then
                            ByteValYaz("C " & tag_1, 1)
                        End If
                    Else
                        If presetb = True Then
                            ByteValYaz("C " & tag_1, 0)
                        End If
                    End If
                Else
                    ' For any other instruction the bit is set only when the counter value is 0:
                    ' "0" gives 1 and "4" gives 0.
                    If preset = 0 Then                                      'counter
                        If presetb = False Then
                            ByteValYaz("C " & tag_1, 1)
                        End If
                    Else                                                    'counter
                        If presetb = True Then
                            ByteValYaz("C " & tag_1, 0)
                        End If
                    End If
                End If

        End Select

        ' The blocked cell keeps its image, and the unused bitmap is released here instead.
        If Not (bl_blok_r = row_ And bl_blok_c = col_) Then
            DataGridView4.Rows(row_).Cells(col_).Value = sayı
        Else
            sayı.Dispose()
        End If

hata:
        If grafik IsNot Nothing Then grafik.Dispose()
    End Sub


End Class
