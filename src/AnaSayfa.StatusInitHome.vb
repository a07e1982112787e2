' Draws status images for motion-control function blocks on the AnaSayfa form: MC_INIT_status and
' MC_HOME_status each paint a 150-pixel-wide bitmap and place it in the DataGridView4 cell at
' row_, col_. Both read the shared tag fields, turn most of them into text through
' Float_val_getir, BitValGetir or USigned_val_getir, draw gray labels beside values in Renk_yazı,
' then add a frame and title whose pen and color follow aktif. The caller must set row_, col_ and
' the tag fields before calling. The methods also share renk_duvar, the three frame pens, Label_en
' as a width gauge, and the bl_blok_r/bl_blok_c cell.
Imports System.Runtime.InteropServices.Marshal
Imports System
Imports System.Management
Imports System.IO.Ports
Imports System.Windows.Forms
Imports MySql.Data.MySqlClient
Imports Renci
Imports System.Drawing
Imports System.Drawing.Imaging
Imports Microsoft.Win32
Imports Microsoft.Office.Interop
Imports office = Microsoft.Office.Core
Imports System.Data.OleDb
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' aktif picks the look: 0 gives aktif_pasif with a light-gray title, 1 gives aktif_olumsuz2
    ''' with a black title, 2 gives aktif_olumlu with a lime title. Any other value draws no frame
    ''' or title, yet still gets the lime left border when col_ is 0.
    ''' </summary>
    Private Sub MC_INIT_status(ByVal aktif As Byte)
        ' Any runtime error, such as row_ or col_ outside the grid, jumps to err and returns
        ' silently, so the cell keeps its previous image.
        On Error GoTo err
        Dim MyDrawing As Graphics
        Dim bosluk As Int32
        Dim MC_INIT_bilgi As Bitmap
        Dim rowHeight As Integer


        ' The bitmap takes the grid row's height so it fills the cell, but the frame reaches y=260
        ' (6+254), so a shorter row clips the lower rows.
        rowHeight = GetRowHeight(row_)
        MC_INIT_bilgi = New Bitmap(150, rowHeight)
        MyDrawing = Graphics.FromImage(MC_INIT_bilgi)
        MyDrawing.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, rowHeight))
        Dim tag_s1, tag_s2, tag_s3, tag_s4, tag_s5, tag_s6, tag_s7, tag_s8, tag_s9, tag_s10 As String
        Dim tag_s11, tag_s12, tag_s13, tag_s14, tag_s15, tag_s16, tag_s17, tag_s18, tag_s19 As String
        ' Only first-column cells get a two-pixel left border at x=0 and x=1: lime when aktif is
        ' above zero, light gray when it is zero.
        If col_ = 0 Then
            If aktif > 0 Then
                'sınır çizgileri
                MyDrawing.DrawLine(Pens.Lime, 0, 0, 0, rowHeight - 1)
                MyDrawing.DrawLine(Pens.Lime, 1, 0, 1, rowHeight - 1)
            Else
                'sınır çizgileri
                MyDrawing.DrawLine(Pens.LightGray, 0, 0, 0, rowHeight - 1)
                MyDrawing.DrawLine(Pens.LightGray, 1, 0, 1, rowHeight - 1)
            End If

        End If

        ' tag_1 is drawn as it stands, so only tags 2 to 19 pass through a converter chosen by the
        ' kind of value each holds.
        tag_s2 = Float_val_getir(tag_2)
        tag_s3 = BitValGetir(tag_3)
        tag_s4 = BitValGetir(tag_4)
        tag_s5 = BitValGetir(tag_5)
        tag_s6 = Float_val_getir(tag_6)
        tag_s7 = Float_val_getir(tag_7) 'max.vel
        tag_s8 = Float_val_getir(tag_8) 'max acc
        tag_s9 = Float_val_getir(tag_9)
        tag_s10 = Float_val_getir(tag_10)
        tag_s11 = Float_val_getir(tag_11)
        tag_s12 = USigned_val_getir(tag_12)
        tag_s13 = USigned_val_getir(tag_13)
        tag_s14 = BitValGetir(tag_14)
        tag_s15 = Float_val_getir(tag_15)
        tag_s16 = Float_val_getir(tag_16)
        tag_s17 = BitValGetir(tag_17)
        tag_s18 = BitValGetir(tag_18)
        tag_s19 = USigned_val_getir(tag_19)

        ' The axis text goes at x=95 in the header, just left of the "Ax.No" label at x=111.
        MyDrawing.DrawString(tag_1, New Font("Arial", 9), New SolidBrush(Color.Crimson), 95, 6) 'axis name   ax.name
        MyDrawing.DrawString("Ax.No", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 6) 'axis name   ax.name
        ' In the left column the labels sit at x=0 and the values at x=41, inside the frame's left
        ' edge. The rows step 13 pixels from y=38, after the first value at y=22.
        MyDrawing.DrawString(tag_s2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 22)
        MyDrawing.DrawString("Factor", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 22)

        MyDrawing.DrawString(tag_s3, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        MyDrawing.DrawString("Mn.Sw.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        MyDrawing.DrawString(tag_s4, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        MyDrawing.DrawString("Mx.Sw.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        MyDrawing.DrawString(tag_s5, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
        MyDrawing.DrawString("Emr.In.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)

        MyDrawing.DrawString(tag_s6, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 77)
        MyDrawing.DrawString("Mn.Vel.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 77)

        MyDrawing.DrawString(tag_s7, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 90)
        MyDrawing.DrawString("Mx.Vel.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 90)

        MyDrawing.DrawString(tag_s8, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 103)
        MyDrawing.DrawString("Accel.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 103)

        MyDrawing.DrawString(tag_s9, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 116)
        MyDrawing.DrawString("Decel.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 116)

        MyDrawing.DrawString(tag_s10, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 129)
        MyDrawing.DrawString("E.Dec.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 129)

        MyDrawing.DrawString(tag_s11, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 142)
        MyDrawing.DrawString("Jerk", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 142)
        'üçüncü sütun

        Label_en.Text = tag_s12
        ' Values in the right column are right-aligned to end at x=112, the frame's right edge
        ' (41+70=111). Label_en gets the text and then its Width is read as the text width; if
        ' Width is 30, bosluk is 82 and the text spans 82 to 112. This holds only when that label
        ' sizes itself to its text.
        bosluk = 112 - Label_en.Width
        MyDrawing.DrawString(tag_s12, New Font("Arial", 8), New SolidBrush(Renk_yazı), bosluk, 155)
        MyDrawing.DrawString("PTO", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 155)

        Label_en.Text = tag_s13
        bosluk = 112 - Label_en.Width
        MyDrawing.DrawString(tag_s13, New Font("Arial", 8), New SolidBrush(Renk_yazı), bosluk, 168)
        MyDrawing.DrawString("Frq..", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 168)

        Label_en.Text = tag_s14
        bosluk = 112 - Label_en.Width
        MyDrawing.DrawString(tag_s14, New Font("Arial", 8), New SolidBrush(Renk_yazı), bosluk, 181)
        MyDrawing.DrawString("Dir.", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 181)

        Label_en.Text = tag_s15
        bosluk = 112 - Label_en.Width
        MyDrawing.DrawString(tag_s15, New Font("Arial", 8), New SolidBrush(Renk_yazı), bosluk, 194)
        MyDrawing.DrawString("Pos.", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 194)

        Label_en.Text = tag_s16
        bosluk = 112 - Label_en.Width
        MyDrawing.DrawString(tag_s16, New Font("Arial", 8), New SolidBrush(Renk_yazı), bosluk, 207)
        MyDrawing.DrawString("Vel.", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 207)

        Label_en.Text = tag_s17
        bosluk = 112 - Label_en.Width
        MyDrawing.DrawString(tag_s17, New Font("Arial", 8), New SolidBrush(Renk_yazı), bosluk, 220)
        MyDrawing.DrawString("Done", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 220)

        Label_en.Text = tag_s18
        bosluk = 112 - Label_en.Width
        MyDrawing.DrawString(tag_s18, New Font("Arial", 8), New SolidBrush(Renk_yazı), bosluk, 233)
        MyDrawing.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 233)

        Label_en.Text = tag_s19
        bosluk = 112 - Label_en.Width
        MyDrawing.DrawString(tag_s19, New Font("Arial", 8), New SolidBrush(Renk_yazı), bosluk, 246)
        MyDrawing.DrawString("Status", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 246)

        ' The lines at y=37 on both sides of the frame (x 0–40 and 112–150) set the header apart
        ' from the rows. The frame spans x 41–111 and y 6–260.
        Select Case aktif

            Case 0
                MyDrawing.DrawLine(aktif_pasif, 0, 37, 40, 37)
                MyDrawing.DrawLine(aktif_pasif, 112, 37, 150, 37)
                MyDrawing.DrawRectangle(aktif_pasif, 41, 6, 70, 254) 'klavuz
                MyDrawing.DrawString("MC_INIT", New Font("Arial", 9), New SolidBrush(Color.LightGray), 43, 6)
            Case 1
                MyDrawing.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                MyDrawing.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                MyDrawing.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 254) 'klavuz
                MyDrawing.DrawString("MC_INIT", New Font("Arial", 9), New SolidBrush(Color.Black), 43, 6)
            Case 2
                MyDrawing.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                MyDrawing.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                MyDrawing.DrawRectangle(aktif_olumlu, 41, 6, 70, 254) 'klavuz
                MyDrawing.DrawString("MC_INIT", New Font("Arial", 9), New SolidBrush(Color.Lime), 43, 6)

        End Select

        ' When the current cell is the bl_blok cell, the finished bitmap is thrown away and the
        ' grid is left as it was.
        If bl_blok_r = row_ And bl_blok_c = col_ Then
            Exit Sub
        End If
        ' The bitmap becomes the cell's value, so the grid shows it in place of text.
        DataGridView4.Rows.Item(row_).Cells.Item(col_).Value = MC_INIT_bilgi


        ' This return keeps the normal path apart from the err label.
        Exit Sub
' Errors end here with no message and no cell update.
err:
    End Sub
    ''' <summary>
    ''' Follows the same drawing scheme as MC_INIT_status with fewer rows, and its frame is 137
    ''' high, ending at y=143 just under the last row at y=129. The aktif values and the col_ border
    ''' behave the same way.
    ''' </summary>
    Private Sub MC_HOME_status(ByVal aktif As Byte)
        ' As in MC_INIT_status, any error leaves the cell untouched.
        On Error GoTo err
        Dim MyDrawing As Graphics
        Dim bosluk As Int32
        Dim MC_HOME_bilgi As Bitmap
        Dim rowHeight As Integer


        ' Row height again sizes the bitmap, and the content reaches y=143.
        rowHeight = GetRowHeight(row_)
        MC_HOME_bilgi = New Bitmap(150, rowHeight)
        MyDrawing = Graphics.FromImage(MC_HOME_bilgi)
        MyDrawing.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, rowHeight))
        Dim tag_s1, tag_s2, tag_s3, tag_s4, tag_s5, tag_s6, tag_s7, tag_s8, tag_s9, tag_s10 As String
        Dim tag_s11, tag_s12, tag_s13, tag_s14, tag_s15, tag_s16, tag_s17, tag_s18, tag_s19 As String
        If col_ = 0 Then
            If aktif > 0 Then
                'sınır çizgileri
                MyDrawing.DrawLine(Pens.Lime, 0, 0, 0, rowHeight - 1)
                MyDrawing.DrawLine(Pens.Lime, 1, 0, 1, rowHeight - 1)
            Else
                'sınır çizgileri
                MyDrawing.DrawLine(Pens.LightGray, 0, 0, 0, rowHeight - 1)
                MyDrawing.DrawLine(Pens.LightGray, 1, 0, 1, rowHeight - 1)
            End If

        End If

        ' Mode is an unsigned value, position and the two velocities are floats, and the last four
        ' are bit values, which fill the left column and the right-aligned rows.
        tag_s2 = USigned_val_getir(tag_2)
        tag_s3 = Float_val_getir(tag_3)
        tag_s4 = Float_val_getir(tag_4)
        tag_s5 = Float_val_getir(tag_5)
        tag_s6 = BitValGetir(tag_6)
        tag_s7 = BitValGetir(tag_7)
        tag_s8 = BitValGetir(tag_8)
        tag_s9 = BitValGetir(tag_9) 'error

        ' Here the axis value goes in the first left-column row at y=22, not in the header as in
        ' MC_INIT_status.
        MyDrawing.DrawString(tag_1, New Font("Arial", 8), New SolidBrush(Color.Crimson), 41, 22) 'axis name   ax.name
        MyDrawing.DrawString("Ax.No", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 22) 'axis name   ax.name

        MyDrawing.DrawString(tag_s2, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        MyDrawing.DrawString("Mode", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        MyDrawing.DrawString(tag_s3, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        MyDrawing.DrawString("Pos.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        MyDrawing.DrawString(tag_s4, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
        MyDrawing.DrawString("Vel.H.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)

        MyDrawing.DrawString(tag_s5, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 77)
        MyDrawing.DrawString("Vel.L.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 77)

        MyDrawing.DrawString(tag_s6, New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 90)
        MyDrawing.DrawString("Hm.Sw.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 90)
        ' Done, Busy and Error are right-aligned at x=112 with Label_en's width, as in
        ' MC_INIT_status. The labels follow at x=111.
        Label_en.Text = tag_s7
        bosluk = 112 - Label_en.Width
        MyDrawing.DrawString(tag_s7, New Font("Arial", 8), New SolidBrush(Renk_yazı), bosluk, 103)
        MyDrawing.DrawString("Done", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 103)

        Label_en.Text = tag_s8
        bosluk = 112 - Label_en.Width
        MyDrawing.DrawString(tag_s8, New Font("Arial", 8), New SolidBrush(Renk_yazı), bosluk, 116)
        MyDrawing.DrawString("Busy.", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 116)

        Label_en.Text = tag_s9
        bosluk = 112 - Label_en.Width
        MyDrawing.DrawString(tag_s9, New Font("Arial", 8), New SolidBrush(Renk_yazı), bosluk, 129)
        MyDrawing.DrawString("Error", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 129)


        Select Case aktif

            Case 0
                ' The header lines at y=37 match MC_INIT_status, so both kinds of block line up
                ' when they sit side by side in the grid.
                MyDrawing.DrawLine(aktif_pasif, 0, 37, 40, 37)
                MyDrawing.DrawLine(aktif_pasif, 112, 37, 150, 37)
                MyDrawing.DrawRectangle(aktif_pasif, 41, 6, 70, 137) 'klavuz
                MyDrawing.DrawString("MC_HOME", New Font("Arial", 9), New SolidBrush(Color.LightGray), 43, 6)
            Case 1
                MyDrawing.DrawLine(aktif_olumsuz2, 0, 37, 40, 37)
                MyDrawing.DrawLine(aktif_olumsuz2, 112, 37, 150, 37)
                MyDrawing.DrawRectangle(aktif_olumsuz2, 41, 6, 70, 137) 'klavuz
                MyDrawing.DrawString("MC_HOME", New Font("Arial", 9), New SolidBrush(Color.Black), 43, 6)
            Case 2
                MyDrawing.DrawLine(aktif_olumlu, 0, 37, 40, 37)
                MyDrawing.DrawLine(aktif_olumlu, 112, 37, 150, 37)
                MyDrawing.DrawRectangle(aktif_olumlu, 41, 6, 70, 137) 'klavuz
                MyDrawing.DrawString("MC_HOME", New Font("Arial", 9), New SolidBrush(Color.Lime), 43, 6)

        End Select

        ' This is the same bl_blok cell check as in MC_INIT_status: the drawing is done but not
        ' stored.
        If bl_blok_r = row_ And bl_blok_c = col_ Then
            Exit Sub
        End If


        ' The image only reaches the grid once every drawing step has passed without error.
        DataGridView4.Rows.Item(row_).Cells.Item(col_).Value = MC_HOME_bilgi


        Exit Sub
err:
    End Sub
End Class
