' Repaints a panel of lamps and numbers from the values held in val_arr_name and val_arr_val. It
' draws two status lamps that follow the visibility of PlcStop and PlcRun, the input and output
' byte named in fields 9 and 11, eight input rows and eight output rows of numbers, and a
' hand-mode lamp. Each value is found by building a name such as "IB 12" or "QB 40", looking it up
' in val_arr_name and reading the byte at the same index in val_arr_val, so the two arrays must
' stay parallel. Fields of str_sp decide which rows are shown and how wide each value is, and
' GetCpuInpAdr and GetCpuOutAdr turn a row key into its starting byte address. A value's box is
' painted LemonChiffon before its text is drawn. A row that is skipped or whose bytes are missing
' is left as it was.
Imports System.IO.Ports
Imports System.Management
Imports System.Runtime.InteropServices.Marshal
Imports System.Net.Mail
Imports DundasWinGauge
Imports DundasWinChart
Imports System.Xml.XPath
Imports System.Text
Imports Renci.SshNet
Imports dbAutoTrack.PDFWriter
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared and read-only, so one font instance serves every refresh instead of a new font being
    ''' built on each repaint; every number drawn here uses it.
    ''' </summary>
    Private Shared ReadOnly cpuValueFont As New System.Drawing.Font("Arial", 8.5)

    ''' <summary>
    ''' Draw is typed Object, so FillRectangle and DrawString are bound at run time and the object
    ''' must accept these argument shapes. str_sp must have at least 74 entries because fields up to
    ''' 73 are read. Fields 58 to 73 are compared with integers, which turns their text into
    ''' numbers, so they must hold numeric text. Fields 58 to 65 carry type codes for the input rows
    ''' and fields 66 to 73 carry width codes for the output rows.
    ''' </summary>
    Public Sub CpuCommonRefresh(ByVal Draw As Object, ByVal str_sp() As String)

        Dim cnt As Integer
        Dim tmp As Byte
        Dim ret_val() As Byte
        Dim con_ref, val_ref, i_aref1, i_aref2, i_aref3 As Integer
        Dim ret_val_ref() As Byte
        Dim con_man, val_man, i_man1, i_man2, i_man3 As Integer
        Dim ret_val_man() As Byte
        Dim con_hhl, val_hhl, i_hhl1, i_hhl2, i_hhl3 As Integer
        Dim ret_val_hhl() As Byte
        Dim con_hl, val_hl, i_hl1, i_hl2, i_hl3 As Integer
        Dim ret_val_hl() As Byte
        Dim con_reqpr, val_reqpr, i_reqpr1, i_reqpr2, i_reqpr3 As Integer
        Dim ret_val_reqpr() As Byte
        Dim con_reqavsp, val_reqavsp, i_reqavsp1, i_reqavsp2, i_reqavsp3 As Integer
        Dim ret_val_reqavsp() As Byte
        Dim con_ztpr, val_ztpr, i_ztpr1, i_ztpr2, i_ztpr3 As Integer
        Dim ret_val_ztpr() As Byte
        Dim con_cvpr, val_cvpr, i_cvpr1, i_cvpr2, i_cvpr3 As Integer
        Dim ret_val_cvpr() As Byte
        Dim i_zt, i_zt1, i_zt2, i_zt3 As Integer
        Dim ret_val_zt() As Byte
        Dim i_cv, i_cv1, i_cv2, i_cv3 As Integer
        Dim ret_val_cv() As Byte
        Dim i_opby, i_opby1, i_opby2, i_opby3 As Integer
        Dim ret_val_opby() As Byte
        Dim i_cl, i_cl1, i_cl2, i_cl3 As Integer
        Dim ret_val_cl() As Byte
        Dim i_upspr, i_upspr1, i_upspr2, i_upspr3 As Integer
        Dim ret_val_upspr() As Byte
        Dim i_downpr, i_downpr1, i_downpr2, i_downpr3 As Integer
        Dim ret_val_downpr() As Byte
        Dim i_up, i_up1, i_up2, i_up3 As Integer
        Dim ret_val_up() As Byte
        Dim i_down, i_down1, i_down2, i_down3 As Integer
        Dim ret_val_down() As Byte

        ' The stop lamp is painted at two spots, one near x 112 and one at the left edge.
        ' LemonChiffon is the panel background, so painting it blanks the lamp and does not leave
        ' a stale red square.
        If PlcStop.Visible = True Then
            Draw.FillRectangle(Brushes.Red, 112, 277, 8, 8)
            Draw.FillRectangle(Brushes.Red, 4, 278, 8, 8)
        Else
            Draw.FillRectangle(Brushes.LemonChiffon, 112, 277, 8, 8)
            Draw.FillRectangle(Brushes.LemonChiffon, 4, 278, 8, 8)
        End If

        ' The run lamp follows the same two-spot pattern in lime, at the top of the panel.
        If PlcRun.Visible = True Then
            Draw.FillRectangle(Brushes.Lime, 112, 14, 8, 8)
            Draw.FillRectangle(Brushes.Lime, 4, 15, 8, 8)
        Else
            Draw.FillRectangle(Brushes.LemonChiffon, 112, 14, 8, 8)
            Draw.FillRectangle(Brushes.LemonChiffon, 4, 15, 8, 8)
        End If

        '--INPUT 
        cnt = Array.IndexOf(val_arr_name, "IB " + str_sp(9))
        ' Array.IndexOf returns the first matching index or -1. With duplicate names the first one
        ' wins, and a missing name leaves that display as it was.
        If cnt > -1 Then
            tmp = val_arr_val(cnt)
            ' Widening the byte to Int16 and taking its bytes gives a two-byte array. On a
            ' little-endian machine the value sits in element 0 and zero in element 1, so a byte
            ' of 37 becomes {37, 0}.
            ret_val = System.BitConverter.GetBytes(CType(tmp, Int16))
            DrawFirstRight(Draw, ret_val)
        End If

        '--OUTPUT 
        cnt = Array.IndexOf(val_arr_name, "QB " + str_sp(11))
        If cnt > -1 Then
            tmp = val_arr_val(cnt)
            ' Same conversion as for the input byte, applied to the output byte named in field 11
            ' and handed to DrawSeccondRight.
            ret_val = System.BitConverter.GetBytes(CType(tmp, Int16))
            DrawSeccondRight(Draw, ret_val)
        End If


        '-CPU-reference
        If str_sp(58) <> 0 And _
           str_sp(58) <> 13 And _
           str_sp(58) <> 14 And _
           str_sp(58) <> 15 Then

            ' Reached only when the type code in field 58 is something other than 0, 13, 14 or 15;
            ' for those four codes no bytes are read and the row is left untouched. GetCpuInpAdr
            ' gives the first of four consecutive input byte addresses for key DI0.
            con_ref = GetCpuInpAdr(str_sp, "DI0")
            ' Each of the four bytes is looked up by its own name, so they need not sit next to
            ' each other in val_arr_name; only their addresses must be consecutive.
            i_aref1 = Array.IndexOf(val_arr_name, "IB " + CStr(con_ref))
            i_aref2 = Array.IndexOf(val_arr_name, "IB " + CStr(con_ref + 1))
            i_aref3 = Array.IndexOf(val_arr_name, "IB " + CStr(con_ref + 2))
            val_ref = Array.IndexOf(val_arr_name, "IB " + CStr(con_ref + 3))

            ' All four bytes must be present. If any one is missing the row is not redrawn, so a
            ' value built from only some of its bytes is never shown.
            If i_aref1 > -1 And _
               i_aref2 > -1 And _
               i_aref3 > -1 And _
               val_ref > -1 Then

                ' The lowest address goes to the highest index. With IB 10 to 13 holding 0, 0, 1,
                ' 44, the array becomes {44, 1, 0, 0}, which read least-significant byte first is
                ' 300. GetMotionValue decides how these bytes become text.
                ReDim ret_val_ref(3)
                ret_val_ref(3) = val_arr_val(i_aref1)
                ret_val_ref(2) = val_arr_val(i_aref2)
                ret_val_ref(1) = val_arr_val(i_aref3)
                ret_val_ref(0) = val_arr_val(val_ref)

                ' The 47 by 12 box is blanked first so a shorter new value does not leave digits
                ' of the old one behind. Input rows sit 13 pixels apart, starting at y 27 for this
                ' row.
                Draw.FillRectangle(Brushes.LemonChiffon, 62, 27, 47, 12)
                ' GetMotionValue receives this row's type code from field 58 together with the
                ' four bytes.
                Draw.DrawString(GetMotionValue(CInt(str_sp(58)), ret_val_ref), cpuValueFont, Brushes.Blue, 61, 27)
            End If
        End If


        '-CPU-manuel
        If str_sp(58) = 2 Or _
           str_sp(58) >= 4 And str_sp(58) <= 8 Then
        Else
            ' And binds tighter than Or, so the outer test reads as code 2, or codes 4 through 8,
            ' in field 58, and in those cases this row is skipped entirely. Otherwise field 59
            ' supplies this row's own type code, with the same 0/13/14/15 exclusions. For example,
            ' field 58 = 5 hides this row whatever field 59 holds.
            If str_sp(59) <> 0 And _
                str_sp(59) <> 13 And _
                str_sp(59) <> 14 And _
                str_sp(59) <> 15 Then

                ' Key DI1 selects this row's address. The byte order and the four-byte requirement
                ' match the reference row, and the value is drawn at y 40.
                con_man = GetCpuInpAdr(str_sp, "DI1")
                i_man1 = Array.IndexOf(val_arr_name, "IB " + CStr(con_man))
                i_man2 = Array.IndexOf(val_arr_name, "IB " + CStr(con_man + 1))
                i_man3 = Array.IndexOf(val_arr_name, "IB " + CStr(con_man + 2))
                val_man = Array.IndexOf(val_arr_name, "IB " + CStr(con_man + 3))

                If i_man1 > -1 And _
                   i_man2 > -1 And _
                   i_man3 > -1 And _
                   val_man > -1 Then

                    ' Reversed in the same way as the reference row, so the byte at con_man lands
                    ' in element 3.
                    ReDim ret_val_man(3)
                    ret_val_man(3) = val_arr_val(i_man1)
                    ret_val_man(2) = val_arr_val(i_man2)
                    ret_val_man(1) = val_arr_val(i_man3)
                    ret_val_man(0) = val_arr_val(val_man)

                    Draw.FillRectangle(Brushes.LemonChiffon, 62, 40, 47, 12)
                    Draw.DrawString(GetMotionValue(CInt(str_sp(59)), ret_val_man), cpuValueFont, Brushes.Blue, 61, 40)
                End If
            End If
        End If


        '-CPU-Hidrolik-hamuer
        If str_sp(58) = 6 Or _
           str_sp(58) = 8 Then
        Else
            ' This row also depends on field 58, but only codes 6 and 8 hide it. Field 60 is its
            ' own type code, its key is DI2, and it is drawn at y 53.
            If str_sp(60) <> 0 And _
                str_sp(60) <> 13 And _
                str_sp(60) <> 14 And _
                str_sp(60) <> 15 Then

                con_hhl = GetCpuInpAdr(str_sp, "DI2")
                i_hhl1 = Array.IndexOf(val_arr_name, "IB " + CStr(con_hhl))
                i_hhl2 = Array.IndexOf(val_arr_name, "IB " + CStr(con_hhl + 1))
                i_hhl3 = Array.IndexOf(val_arr_name, "IB " + CStr(con_hhl + 2))
                val_hhl = Array.IndexOf(val_arr_name, "IB " + CStr(con_hhl + 3))

                If i_hhl1 > -1 And _
                   i_hhl2 > -1 And _
                   i_hhl3 > -1 And _
                   val_hhl > -1 Then

                    ReDim ret_val_hhl(3)
                    ret_val_hhl(3) = val_arr_val(i_hhl1)
                    ret_val_hhl(2) = val_arr_val(i_hhl2)
                    ret_val_hhl(1) = val_arr_val(i_hhl3)
                    ret_val_hhl(0) = val_arr_val(val_hhl)

                    Draw.FillRectangle(Brushes.LemonChiffon, 62, 53, 47, 12)
                    Draw.DrawString(GetMotionValue(CInt(str_sp(60)), ret_val_hhl), cpuValueFont, Brushes.Blue, 61, 53)
                End If
            End If
        End If

        '-CPU-Hidrolik-hamuer
        If str_sp(60) = 2 Or _
           str_sp(60) = 4 Or _
           str_sp(60) = 5 Or _
           str_sp(60) = 7 Then
        Else
            ' Unlike the rows above, this row is governed by field 60, the previous row's code:
            ' codes 2, 4, 5 or 7 there hide it. Field 61 is its own type code, its key is DI3, and
            ' it is drawn at y 66.
            If str_sp(61) <> 0 And _
                str_sp(61) <> 13 And _
                str_sp(61) <> 14 And _
                str_sp(61) <> 15 Then

                con_hl = GetCpuInpAdr(str_sp, "DI3")
                i_hl1 = Array.IndexOf(val_arr_name, "IB " + CStr(con_hl))
                i_hl2 = Array.IndexOf(val_arr_name, "IB " + CStr(con_hl + 1))
                i_hl3 = Array.IndexOf(val_arr_name, "IB " + CStr(con_hl + 2))
                val_hl = Array.IndexOf(val_arr_name, "IB " + CStr(con_hl + 3))

                If i_hl1 > -1 And _
                   i_hl2 > -1 And _
                   i_hl3 > -1 And _
                   val_hl > -1 Then

                    ReDim ret_val_hl(3)
                    ret_val_hl(3) = val_arr_val(i_hl1)
                    ret_val_hl(2) = val_arr_val(i_hl2)
                    ret_val_hl(1) = val_arr_val(i_hl3)
                    ret_val_hl(0) = val_arr_val(val_hl)

                    Draw.FillRectangle(Brushes.LemonChiffon, 62, 66, 47, 12)
                    Draw.DrawString(GetMotionValue(CInt(str_sp(61)), ret_val_hl), cpuValueFont, Brushes.Blue, 61, 66)
                End If
            End If
        End If

        '-CPU-preset-required
        If str_sp(62) <> 0 And _
           str_sp(62) <> 13 And _
           str_sp(62) <> 14 And _
           str_sp(62) <> 15 Then

            ' The second group of four rows repeats the first group's rules with fields 62 to 65
            ' and keys DI4 to DI7. Like the reference row, this head row depends only on its own
            ' code in field 62 and is drawn at y 79.
            con_reqpr = GetCpuInpAdr(str_sp, "DI4")
            i_reqpr1 = Array.IndexOf(val_arr_name, "IB " + CStr(con_reqpr))
            i_reqpr2 = Array.IndexOf(val_arr_name, "IB " + CStr(con_reqpr + 1))
            i_reqpr3 = Array.IndexOf(val_arr_name, "IB " + CStr(con_reqpr + 2))
            val_reqpr = Array.IndexOf(val_arr_name, "IB " + CStr(con_reqpr + 3))

            If i_reqpr1 > -1 And _
               i_reqpr2 > -1 And _
               i_reqpr3 > -1 And _
               val_reqpr > -1 Then

                ReDim ret_val_reqpr(3)
                ret_val_reqpr(3) = val_arr_val(i_reqpr1)
                ret_val_reqpr(2) = val_arr_val(i_reqpr2)
                ret_val_reqpr(1) = val_arr_val(i_reqpr3)
                ret_val_reqpr(0) = val_arr_val(val_reqpr)

                Draw.FillRectangle(Brushes.LemonChiffon, 62, 79, 47, 12)
                Draw.DrawString(GetMotionValue(CInt(str_sp(62)), ret_val_reqpr), cpuValueFont, Brushes.Blue, 61, 79)
            End If
        End If

        '-CPU-required spm
        If str_sp(62) = 2 Or _
           str_sp(62) >= 4 And str_sp(62) <= 8 Then
        Else
            ' Hidden when field 62 is 2 or 4 through 8, mirroring how the DI1 row depends on field
            ' 58. Its own code is in field 63, its key is DI5, and it is drawn at y 92.
            If str_sp(63) <> 0 And _
                str_sp(63) <> 13 And _
                str_sp(63) <> 14 And _
                str_sp(63) <> 15 Then

                con_reqavsp = GetCpuInpAdr(str_sp, "DI5")
                i_reqavsp1 = Array.IndexOf(val_arr_name, "IB " + CStr(con_reqavsp))
                i_reqavsp2 = Array.IndexOf(val_arr_name, "IB " + CStr(con_reqavsp + 1))
                i_reqavsp3 = Array.IndexOf(val_arr_name, "IB " + CStr(con_reqavsp + 2))
                val_reqavsp = Array.IndexOf(val_arr_name, "IB " + CStr(con_reqavsp + 3))

                If i_reqavsp1 > -1 And _
                   i_reqavsp2 > -1 And _
                   i_reqavsp3 > -1 And _
                   val_reqavsp > -1 Then

                    ReDim ret_val_reqavsp(3)
                    ret_val_reqavsp(3) = val_arr_val(i_reqavsp1)
                    ret_val_reqavsp(2) = val_arr_val(i_reqavsp2)
                    ret_val_reqavsp(1) = val_arr_val(i_reqavsp3)
                    ret_val_reqavsp(0) = val_arr_val(val_reqavsp)

                    Draw.FillRectangle(Brushes.LemonChiffon, 62, 92, 47, 12)
                    Draw.DrawString(GetMotionValue(CInt(str_sp(63)), ret_val_reqavsp), cpuValueFont, Brushes.Blue, 61, 92)
                End If
            End If
        End If

        '-CPU-press-reg-preset
        If str_sp(62) = 6 Or _
           str_sp(62) = 8 Then
        Else
            ' Hidden when field 62 is 6 or 8. Its own code is in field 64, its key is DI6, and it
            ' is drawn at y 105.
            If str_sp(64) <> 0 And _
                str_sp(64) <> 13 And _
                str_sp(64) <> 14 And _
                str_sp(64) <> 15 Then

                con_ztpr = GetCpuInpAdr(str_sp, "DI6")
                i_ztpr1 = Array.IndexOf(val_arr_name, "IB " + CStr(con_ztpr))
                i_ztpr2 = Array.IndexOf(val_arr_name, "IB " + CStr(con_ztpr + 1))
                i_ztpr3 = Array.IndexOf(val_arr_name, "IB " + CStr(con_ztpr + 2))
                val_ztpr = Array.IndexOf(val_arr_name, "IB " + CStr(con_ztpr + 3))

                If i_ztpr1 > -1 And _
                   i_ztpr2 > -1 And _
                   i_ztpr3 > -1 And _
                   val_ztpr > -1 Then

                    ReDim ret_val_ztpr(3)
                    ret_val_ztpr(3) = val_arr_val(i_ztpr1)
                    ret_val_ztpr(2) = val_arr_val(i_ztpr2)
                    ret_val_ztpr(1) = val_arr_val(i_ztpr3)
                    ret_val_ztpr(0) = val_arr_val(val_ztpr)

                    Draw.FillRectangle(Brushes.LemonChiffon, 62, 105, 47, 12)
                    Draw.DrawString(GetMotionValue(CInt(str_sp(64)), ret_val_ztpr), cpuValueFont, Brushes.Blue, 61, 105)
                End If
            End If
        End If

        '-CPU-cushin-vakm-pres
        If str_sp(64) = 2 Or _
           str_sp(64) = 4 Or _
           str_sp(64) = 5 Or _
           str_sp(64) = 7 Then
        Else
            ' Hidden when field 64 is 2, 4, 5 or 7, the way the DI3 row depends on field 60. Its
            ' own code is in field 65, its key is DI7, and it is drawn at y 118.
            If str_sp(65) <> 0 And _
                str_sp(65) <> 13 And _
                str_sp(65) <> 14 And _
                str_sp(65) <> 15 Then

                con_cvpr = GetCpuInpAdr(str_sp, "DI7")
                i_cvpr1 = Array.IndexOf(val_arr_name, "IB " + CStr(con_cvpr))
                i_cvpr2 = Array.IndexOf(val_arr_name, "IB " + CStr(con_cvpr + 1))
                i_cvpr3 = Array.IndexOf(val_arr_name, "IB " + CStr(con_cvpr + 2))
                val_cvpr = Array.IndexOf(val_arr_name, "IB " + CStr(con_cvpr + 3))

                If i_cvpr1 > -1 And _
                   i_cvpr2 > -1 And _
                   i_cvpr3 > -1 And _
                   val_cvpr > -1 Then

                    ReDim ret_val_cvpr(3)
                    ret_val_cvpr(3) = val_arr_val(i_cvpr1)
                    ret_val_cvpr(2) = val_arr_val(i_cvpr2)
                    ret_val_cvpr(1) = val_arr_val(i_cvpr3)
                    ret_val_cvpr(0) = val_arr_val(val_cvpr)

                    Draw.FillRectangle(Brushes.LemonChiffon, 62, 118, 47, 12)
                    Draw.DrawString(GetMotionValue(CInt(str_sp(65)), ret_val_cvpr), cpuValueFont, Brushes.Blue, 61, 118)
                End If
            End If
        End If

        '-CPU-zero time
        If str_sp(66) = 1 Then

            ' Output rows use a width code instead of a type code: field 66 = 1 reads two bytes, 2
            ' reads four, and any other value draws nothing and leaves the row as it was. Here cnt
            ' holds a byte address from GetCpuOutAdr, not an array index. Output rows start at y
            ' 170 and sit 13 pixels apart.
            cnt = GetCpuOutAdr(str_sp, "DQ0")
            i_zt1 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt))
            i_zt2 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 1))

            If i_zt1 > -1 And _
               i_zt2 > -1 Then

                ' The array is sized to four bytes but only elements 0 and 1 are filled. The first
                ' address goes to element 1, so it becomes the high byte. With QB 20 = 1 and QB 21
                ' = 244 the array starts {244, 1}, and ToUInt16 gives 500 on a little-endian
                ' machine.
                ReDim ret_val_zt(3)
                ret_val_zt(1) = val_arr_val(i_zt1)
                ret_val_zt(0) = val_arr_val(i_zt2)
                Draw.FillRectangle(Brushes.LemonChiffon, 62, 170, 47, 12)
                ' Shown as an unsigned value, so the two-byte form ranges from 0 to 65535.
                Draw.DrawString(System.BitConverter.ToUInt16(ret_val_zt, 0), cpuValueFont, Brushes.Blue, 61, 170)
            End If

        ElseIf str_sp(66) = 2 Then

            ' Four-byte form: QB n through n+3 are each looked up, and all four must be found
            ' before anything is drawn.
            cnt = GetCpuOutAdr(str_sp, "DQ0")
            i_zt = Array.IndexOf(val_arr_name, "QB " + CStr(cnt))
            i_zt1 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 1))
            i_zt2 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 2))
            i_zt3 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 3))

            If i_zt > -1 And _
               i_zt1 > -1 And _
               i_zt2 > -1 And _
               i_zt3 > -1 Then

                ' Reversed as for the input rows. QB n to n+3 holding 0, 1, 134, 160 give {160,
                ' 134, 1, 0}, which ToUInt32 reads as 100000.
                ReDim ret_val_zt(3)
                ret_val_zt(3) = val_arr_val(i_zt)
                ret_val_zt(2) = val_arr_val(i_zt1)
                ret_val_zt(1) = val_arr_val(i_zt2)
                ret_val_zt(0) = val_arr_val(i_zt3)
                Draw.FillRectangle(Brushes.LemonChiffon, 62, 170, 47, 12)
                Draw.DrawString(System.BitConverter.ToUInt32(ret_val_zt, 0), cpuValueFont, Brushes.Blue, 61, 170)
            End If
        End If

        '-CPU-cushin-valve-time
        If str_sp(67) = 1 Then

            ' Same two-byte/four-byte scheme, driven by field 67 and key DQ1, drawn at y 183.
            cnt = GetCpuOutAdr(str_sp, "DQ1")
            i_cv1 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt))
            i_cv2 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 1))

            If i_cv1 > -1 And _
               i_cv2 > -1 Then

                ReDim ret_val_cv(3)
                ret_val_cv(1) = val_arr_val(i_cv1)
                ret_val_cv(0) = val_arr_val(i_cv2)
                Draw.FillRectangle(Brushes.LemonChiffon, 62, 183, 47, 12)
                Draw.DrawString(System.BitConverter.ToUInt16(ret_val_cv, 0), cpuValueFont, Brushes.Blue, 61, 183)
            End If


        ElseIf str_sp(67) = 2 Then

            ' Both widths start at the same address, so changing field 67 from 1 to 2 changes how
            ' many bytes after that address are combined.
            cnt = GetCpuOutAdr(str_sp, "DQ1")
            i_cv = Array.IndexOf(val_arr_name, "QB " + CStr(cnt))
            i_cv1 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 1))
            i_cv2 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 2))
            i_cv3 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 3))

            If i_cv > -1 And _
               i_cv1 > -1 And _
               i_cv2 > -1 And _
               i_cv3 > -1 Then

                ReDim ret_val_cv(3)
                ret_val_cv(3) = val_arr_val(i_cv)
                ret_val_cv(2) = val_arr_val(i_cv1)
                ret_val_cv(1) = val_arr_val(i_cv2)
                ret_val_cv(0) = val_arr_val(i_cv3)
                Draw.FillRectangle(Brushes.LemonChiffon, 62, 183, 47, 12)
                Draw.DrawString(System.BitConverter.ToUInt32(ret_val_cv, 0), cpuValueFont, Brushes.Blue, 61, 183)
            End If
        End If

        '-CPU-operating-by
        If str_sp(68) = 1 Then

            ' Field 68 and key DQ2, drawn at y 196.
            cnt = GetCpuOutAdr(str_sp, "DQ2")
            i_opby1 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt))
            i_opby2 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 1))

            If i_opby1 > -1 And _
               i_opby2 > -1 Then

                ReDim ret_val_opby(3)
                ret_val_opby(1) = val_arr_val(i_opby1)
                ret_val_opby(0) = val_arr_val(i_opby2)
                Draw.FillRectangle(Brushes.LemonChiffon, 62, 196, 47, 12)
                Draw.DrawString(System.BitConverter.ToUInt16(ret_val_opby, 0), cpuValueFont, Brushes.Blue, 61, 196)
            End If

        ElseIf str_sp(68) = 2 Then

            ' Four-byte form for DQ2; the byte at the first address becomes the most significant.
            cnt = GetCpuOutAdr(str_sp, "DQ2")
            i_opby = Array.IndexOf(val_arr_name, "QB " + CStr(cnt))
            i_opby1 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 1))
            i_opby2 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 2))
            i_opby3 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 3))

            If i_opby > -1 And _
               i_opby1 > -1 And _
               i_opby2 > -1 And _
               i_opby3 > -1 Then

                ReDim ret_val_opby(3)
                ret_val_opby(3) = val_arr_val(i_opby)
                ret_val_opby(2) = val_arr_val(i_opby1)
                ret_val_opby(1) = val_arr_val(i_opby2)
                ret_val_opby(0) = val_arr_val(i_opby3)
                Draw.FillRectangle(Brushes.LemonChiffon, 62, 196, 47, 12)
                Draw.DrawString(System.BitConverter.ToUInt32(ret_val_opby, 0), cpuValueFont, Brushes.Blue, 61, 196)
            End If
        End If


        '-CPU-closure-limit
        If str_sp(69) = 1 Then

            ' Field 69 and key DQ3, drawn at y 209.
            cnt = GetCpuOutAdr(str_sp, "DQ3")
            i_cl1 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt))
            i_cl2 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 1))

            If i_cl1 > -1 And _
               i_cl2 > -1 Then

                ReDim ret_val_cl(3)
                ret_val_cl(1) = val_arr_val(i_cl1)
                ret_val_cl(0) = val_arr_val(i_cl2)
                Draw.FillRectangle(Brushes.LemonChiffon, 62, 209, 47, 12)
                Draw.DrawString(System.BitConverter.ToUInt16(ret_val_cl, 0), cpuValueFont, Brushes.Blue, 61, 209)

            End If

        ElseIf str_sp(69) = 2 Then

            ' Four-byte form for DQ3, using the same reversal and all-present rule.
            cnt = GetCpuOutAdr(str_sp, "DQ3")
            i_cl = Array.IndexOf(val_arr_name, "QB " + CStr(cnt))
            i_cl1 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 1))
            i_cl2 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 2))
            i_cl3 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 3))

            If i_cl > -1 And _
               i_cl1 > -1 And _
               i_cl2 > -1 And _
               i_cl3 > -1 Then

                ReDim ret_val_cl(3)
                ret_val_cl(3) = val_arr_val(i_cl)
                ret_val_cl(2) = val_arr_val(i_cl1)
                ret_val_cl(1) = val_arr_val(i_cl2)
                ret_val_cl(0) = val_arr_val(i_cl3)
                Draw.FillRectangle(Brushes.LemonChiffon, 62, 209, 47, 12)
                Draw.DrawString(System.BitConverter.ToUInt32(ret_val_cl, 0), cpuValueFont, Brushes.Blue, 61, 209)
            End If

        End If

        '-CPU-up-slow-press
        If str_sp(70) = 1 Then

            ' Field 70 and key DQ4, drawn at y 222.
            cnt = GetCpuOutAdr(str_sp, "DQ4")
            i_upspr1 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt))
            i_upspr2 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 1))

            If i_upspr1 > -1 And _
               i_upspr2 > -1 Then

                ReDim ret_val_upspr(3)
                ret_val_upspr(1) = val_arr_val(i_upspr1)
                ret_val_upspr(0) = val_arr_val(i_upspr2)
                Draw.FillRectangle(Brushes.LemonChiffon, 62, 222, 47, 12)
                Draw.DrawString(System.BitConverter.ToUInt16(ret_val_upspr, 0), cpuValueFont, Brushes.Blue, 61, 222)
            End If

        ElseIf str_sp(70) = 2 Then

            ' Four-byte form for DQ4.
            cnt = GetCpuOutAdr(str_sp, "DQ4")
            i_upspr = Array.IndexOf(val_arr_name, "QB " + CStr(cnt))
            i_upspr1 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 1))
            i_upspr2 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 2))
            i_upspr3 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 3))

            If i_upspr > -1 And _
               i_upspr1 > -1 And _
               i_upspr2 > -1 And _
               i_upspr3 > -1 Then

                ReDim ret_val_upspr(3)
                ret_val_upspr(3) = val_arr_val(i_upspr)
                ret_val_upspr(2) = val_arr_val(i_upspr1)
                ret_val_upspr(1) = val_arr_val(i_upspr2)
                ret_val_upspr(0) = val_arr_val(i_upspr3)
                Draw.FillRectangle(Brushes.LemonChiffon, 62, 222, 47, 12)
                Draw.DrawString(System.BitConverter.ToUInt32(ret_val_upspr, 0), cpuValueFont, Brushes.Blue, 61, 222)
            End If
        End If


        '-CPU-down-slow-press
        If str_sp(71) = 1 Then

            ' Field 71 and key DQ5, drawn at y 235.
            cnt = GetCpuOutAdr(str_sp, "DQ5")
            i_downpr1 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt))
            i_downpr2 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 1))

            If i_downpr1 > -1 And _
               i_downpr2 > -1 Then

                ReDim ret_val_downpr(3)
                ret_val_downpr(1) = val_arr_val(i_downpr1)
                ret_val_downpr(0) = val_arr_val(i_downpr2)
                Draw.FillRectangle(Brushes.LemonChiffon, 62, 235, 47, 12)
                Draw.DrawString(System.BitConverter.ToUInt16(ret_val_downpr, 0), cpuValueFont, Brushes.Blue, 61, 235)
            End If


        ElseIf str_sp(71) = 2 Then

            ' Four-byte form for DQ5.
            cnt = GetCpuOutAdr(str_sp, "DQ5")
            i_downpr = Array.IndexOf(val_arr_name, "QB " + CStr(cnt))
            i_downpr1 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 1))
            i_downpr2 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 2))
            i_downpr3 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 3))

            If i_downpr > -1 And _
               i_downpr1 > -1 And _
               i_downpr2 > -1 And _
               i_downpr3 > -1 Then

                ReDim ret_val_downpr(3)
                ret_val_downpr(3) = val_arr_val(i_downpr)
                ret_val_downpr(2) = val_arr_val(i_downpr1)
                ret_val_downpr(1) = val_arr_val(i_downpr2)
                ret_val_downpr(0) = val_arr_val(i_downpr3)
                Draw.FillRectangle(Brushes.LemonChiffon, 62, 235, 47, 12)
                Draw.DrawString(System.BitConverter.ToUInt32(ret_val_downpr, 0), cpuValueFont, Brushes.Blue, 61, 235)
            End If
        End If


        '-CPU-up
        If str_sp(72) = 1 Then

            ' Field 72 and key DQ6, drawn at y 248.
            cnt = GetCpuOutAdr(str_sp, "DQ6")
            i_up1 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt))
            i_up2 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 1))

            If i_up1 > -1 And _
               i_up2 > -1 Then

                ReDim ret_val_up(3)
                ret_val_up(1) = val_arr_val(i_up1)
                ret_val_up(0) = val_arr_val(i_up2)
                Draw.FillRectangle(Brushes.LemonChiffon, 62, 248, 47, 12)
                Draw.DrawString(System.BitConverter.ToUInt16(ret_val_up, 0), cpuValueFont, Brushes.Blue, 61, 248)
            End If
        ElseIf str_sp(72) = 2 Then

            ' Four-byte form for DQ6.
            cnt = GetCpuOutAdr(str_sp, "DQ6")
            i_up = Array.IndexOf(val_arr_name, "QB " + CStr(cnt))
            i_up1 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 1))
            i_up2 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 2))
            i_up3 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 3))

            If i_up > -1 And _
               i_up1 > -1 And _
               i_up2 > -1 And _
               i_up3 > -1 Then

                ReDim ret_val_up(3)
                ret_val_up(3) = val_arr_val(i_up)
                ret_val_up(2) = val_arr_val(i_up1)
                ret_val_up(1) = val_arr_val(i_up2)
                ret_val_up(0) = val_arr_val(i_up3)
                Draw.FillRectangle(Brushes.LemonChiffon, 62, 248, 47, 12)
                Draw.DrawString(System.BitConverter.ToUInt32(ret_val_up, 0), cpuValueFont, Brushes.Blue, 61, 248)
            End If
        End If

        '-CPU-down
        If str_sp(73) = 1 Then

            ' Field 73 and key DQ7, drawn at y 261, the last output row.
            cnt = GetCpuOutAdr(str_sp, "DQ7")
            i_down1 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt))
            i_down2 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 1))

            If i_down1 > -1 And _
               i_down2 > -1 Then

                ReDim ret_val_down(3)
                ret_val_down(1) = val_arr_val(i_down1)
                ret_val_down(0) = val_arr_val(i_down2)
                Draw.FillRectangle(Brushes.LemonChiffon, 62, 261, 47, 12)
                Draw.DrawString(System.BitConverter.ToUInt16(ret_val_down, 0), cpuValueFont, Brushes.Blue, 61, 261)
            End If
        ElseIf str_sp(73) = 2 Then

            ' Four-byte form for DQ7.
            cnt = GetCpuOutAdr(str_sp, "DQ7")
            i_down = Array.IndexOf(val_arr_name, "QB " + CStr(cnt))
            i_down1 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 1))
            i_down2 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 2))
            i_down3 = Array.IndexOf(val_arr_name, "QB " + CStr(cnt + 3))

            If i_down > -1 And _
               i_down1 > -1 And _
               i_down2 > -1 And _
               i_down3 > -1 Then

                ReDim ret_val_down(3)
                ret_val_down(3) = val_arr_val(i_down)
                ret_val_down(2) = val_arr_val(i_down1)
                ret_val_down(1) = val_arr_val(i_down2)
                ret_val_down(0) = val_arr_val(i_down3)
                Draw.FillRectangle(Brushes.LemonChiffon, 62, 261, 47, 12)
                Draw.DrawString(System.BitConverter.ToUInt32(ret_val_down, 0), cpuValueFont, Brushes.Blue, 61, 261)
            End If
        End If

        '-CPU-hand-mode
        cnt = Array.IndexOf(val_arr_name, "D0.B18")
        ' The hand-mode lamp reads the single entry named "D0.B18". Any non-zero byte lights it
        ' red at the left edge just below the run lamp, zero blanks it, and an absent entry leaves
        ' it as it was.
        If cnt > -1 Then
            tmp = val_arr_val(cnt)
            If tmp <> 0 Then
                Draw.FillRectangle(Brushes.Red, 4, 28, 8, 8)
            Else
                Draw.FillRectangle(Brushes.LemonChiffon, 4, 28, 8, 8)
            End If
        End If


    End Sub


End Class
