' Redraws the status panel of one CPU onto a supplied Graphics surface: LED squares for stop, run,
' a fault flag and the low four bits of one input and one output byte, plus numeric text fields
' for up to four counter-style inputs, four outputs and two analog inputs. Apart from the stop and
' run LEDs, which mirror the visibility of the PlcStop and PlcRun controls, every value comes from
' the parallel arrays val_arr_name and val_arr_val. Entries are looked up by names such as "IB 5"
' or "QB 3", with byte addresses taken from the configuration row str_sp directly or through
' GetCpuInpAdr and GetCpuOutAdr. Multi-byte values are stored most significant byte first and are
' reversed into a buffer before BitConverter reads them, which assumes a little-endian machine.
' Each text field is blanked with the background colour before its value is drawn. A field whose
' bytes are not all found is left untouched, so whatever was drawn there earlier stays.
Imports System
Imports System.IO.Ports
Imports System.Data
Imports System.Math
Imports Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.Management

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

#Region "Cpu 0,1,2"

    ''' <summary>
    ''' Paints one frame of the panel from str_sp, a split configuration row whose string fields are
    ''' compared as numbers. Fields 9 and 11 give the LED byte addresses, 58 to 61 the input modes,
    ''' 66 to 69 the output widths, and 74 and 75 enable the analog fields. All output goes to Draw
    ''' at fixed pixel positions. LemonChiffon is the off colour for LEDs and the blank colour for
    ''' text fields.
    ''' </summary>
    Public Sub CpuOneRefresh(ByVal Draw As Graphics, ByVal str_sp() As String)

        '''''''''''''''''Leds'''''''''''''''''''''''''

        If PlcStop.Visible = True Then
            Draw.FillRectangle(New SolidBrush(Color.Red), 112, 277, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 277, 8, 8)
        End If


        If PlcRun.Visible = True Then
            Draw.FillRectangle(New SolidBrush(Color.Lime), 112, 14, 8, 8)
        Else
            Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 14, 8, 8)
        End If

        ' Array.IndexOf returns -1 when no entry named "IB n" exists. In that case the four input
        ' LEDs are not repainted and keep their previous colour.
        Dim da As Integer = Array.IndexOf(val_arr_name, "IB " & str_sp(9))
        Dim Data As Byte
        Dim Bits As Collections.BitArray
        Dim WordData() As Byte
        Dim Words As Collections.BitArray

        If da > -1 Then

            Data = val_arr_val(da)
            ' The byte is widened to Short only so BitConverter can produce a byte array for
            ' BitArray. Bit 0 of that array is the least significant bit of the input byte, so a
            ' value of 5 (binary 0101) lights the LEDs for bits 0 and 2.
            WordData = BitConverter.GetBytes(CType(Data, Short))
            Bits = New Collections.BitArray(WordData)

            ' Bits 0 to 3 map to LEDs stacked about 13 pixels apart from y 40. The upper four bits
            ' of the byte are never shown.
            If Bits.Get(0) = True Then
                Draw.FillRectangle(New SolidBrush(Color.Lime), 112, 40, 8, 8)
            Else
                Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 40, 8, 8)
            End If

            If Bits.Get(1) = True Then
                Draw.FillRectangle(New SolidBrush(Color.Lime), 112, 53, 8, 8)
            Else
                Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 53, 8, 8)
            End If

            If Bits.Get(2) = True Then
                Draw.FillRectangle(New SolidBrush(Color.Lime), 112, 66, 8, 8)
            Else
                Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 66, 8, 8)
            End If

            If Bits.Get(3) = True Then
                Draw.FillRectangle(New SolidBrush(Color.Lime), 112, 79, 8, 8)
            Else
                Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 79, 8, 8)
            End If

        End If

        ' Uses the same bit-to-LED mapping for the output byte named by field 11, drawn from y 92
        ' below the input LEDs. da is reused from here on, since the earlier input index is no
        ' longer needed.
        da = Array.IndexOf(val_arr_name, "QB " & str_sp(11))

        If da > -1 Then

            Data = val_arr_val(da)
            WordData = BitConverter.GetBytes(CType(Data, Short))
            Words = New Collections.BitArray(WordData)

            If Words.Get(0) = True Then
                Draw.FillRectangle(New SolidBrush(Color.Lime), 112, 92, 8, 8)
            Else
                Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 92, 8, 8)
            End If

            If Words.Get(1) = True Then
                Draw.FillRectangle(New SolidBrush(Color.Lime), 112, 106, 8, 8)
            Else
                Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 106, 8, 8)
            End If

            If Words.Get(2) = True Then
                Draw.FillRectangle(New SolidBrush(Color.Lime), 112, 119, 8, 8)
            Else
                Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 119, 8, 8)
            End If

            If Words.Get(3) = True Then
                Draw.FillRectangle(New SolidBrush(Color.Lime), 112, 132, 8, 8)
            Else
                Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 132, 8, 8)
            End If

        End If

        '''''''''''''''''Leds''''''''''''''''''''''''''


        '''''''''''''''''Inputs'''''''''''''''''''''''''

        If str_sp(58) <> 0 And str_sp(58) <> 13 And str_sp(58) <> 14 And str_sp(58) <> 15 Then

            ' Modes 0, 13, 14 and 15 in field 58 leave the first counter field undrawn. Any other
            ' mode reads four consecutive input bytes starting at the address GetCpuInpAdr returns
            ' for "DI0".
            Dim c1 As Integer = GetCpuInpAdr(str_sp, "DI0")

            ' Because + binds tighter than &, "IB " & c1 + 1 concatenates the sum. With c1 = 4 the
            ' next three names are "IB 5", "IB 6" and "IB 7".
            da = Array.IndexOf(val_arr_name, "IB " & c1)
            Dim da2 As Integer = Array.IndexOf(val_arr_name, "IB " & c1 + 1)
            Dim da3 As Integer = Array.IndexOf(val_arr_name, "IB " & c1 + 2)
            Dim da4 As Integer = Array.IndexOf(val_arr_name, "IB " & c1 + 3)

            ' All four bytes must exist, so a single missing name skips the whole field rather
            ' than drawing a partial value.
            If da > -1 And da2 > -1 And da3 > -1 And da4 > -1 Then

                Dim g(3) As Byte
                ' The first address goes into the highest slot, reversing a most-significant-first
                ' value into little-endian order. For IB 4 to 7 holding 00 00 01 2C the buffer
                ' becomes 2C 01 00 00, which reads as 300 as a little-endian 32-bit value.
                g(3) = val_arr_val(da)
                g(2) = val_arr_val(da2)
                g(1) = val_arr_val(da3)
                g(0) = val_arr_val(da4)


                ' The 47 by 12 background rectangle erases the previous text before the new value
                ' is drawn. Without it, digits left over from a longer earlier value would stay
                ' visible.
                Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 40, 47, 12)
                ' GetMotionValue receives the mode from field 58 together with the reordered bytes
                ' and supplies the string that is shown.
                Draw.DrawString(GetMotionValue(str_sp(58), g), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 40)


            End If

        End If

        ' VB evaluates And before Or, so this reads as mode 2, or any mode from 4 to 8. In those
        ' cases the DI1 field is skipped entirely. Otherwise field 59 decides, with the same 0,
        ' 13, 14 and 15 exclusions.
        If str_sp(58) = 2 Or str_sp(58) >= 4 And str_sp(58) <= 8 Then

        Else
            If str_sp(59) <> 0 And str_sp(59) <> 13 And str_sp(59) <> 14 And str_sp(59) <> 15 Then

                Dim c1 As Integer = GetCpuInpAdr(str_sp, "DI1")

                da = Array.IndexOf(val_arr_name, "IB " & c1)
                Dim da2 As Integer = Array.IndexOf(val_arr_name, "IB " & c1 + 1)
                Dim da3 As Integer = Array.IndexOf(val_arr_name, "IB " & c1 + 2)
                Dim da4 As Integer = Array.IndexOf(val_arr_name, "IB " & c1 + 3)

                If da > -1 And da2 > -1 And da3 > -1 And da4 > -1 Then

                    Dim g(3) As Byte

                    g(3) = val_arr_val(da)
                    g(2) = val_arr_val(da2)
                    g(1) = val_arr_val(da3)
                    g(0) = val_arr_val(da4)

                    Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 53, 47, 12)
                    Draw.DrawString(GetMotionValue(str_sp(59), g), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 53)


                End If


            End If

        End If

        ' The DI2 field is skipped when field 58 is 6 or 8, regardless of its own mode in field
        ' 60.
        If str_sp(58) = 6 Or str_sp(58) = 8 Then

        Else
            If str_sp(60) <> 0 And str_sp(60) <> 13 And str_sp(60) <> 14 And str_sp(60) <> 15 Then
                Dim c1 As Integer = GetCpuInpAdr(str_sp, "DI2")

                da = Array.IndexOf(val_arr_name, "IB " & c1)
                Dim da2 As Integer = Array.IndexOf(val_arr_name, "IB " & c1 + 1)
                Dim da3 As Integer = Array.IndexOf(val_arr_name, "IB " & c1 + 2)
                Dim da4 As Integer = Array.IndexOf(val_arr_name, "IB " & c1 + 3)

                If da > -1 And da2 > -1 And da3 > -1 And da4 > -1 Then

                    Dim g(3) As Byte

                    g(3) = val_arr_val(da)
                    g(2) = val_arr_val(da2)
                    g(1) = val_arr_val(da3)
                    g(0) = val_arr_val(da4)
                    Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 66, 47, 12)
                    Draw.DrawString(GetMotionValue(str_sp(60), g), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 66)

                End If

            End If

        End If


        ' The DI3 field is skipped when field 60 is 2, 4, 5 or 7. Otherwise field 61 governs it as
        ' for the other inputs.
        If str_sp(60) = 2 Or str_sp(60) = 4 Or str_sp(60) = 5 Or str_sp(60) = 7 Then

        Else
            If str_sp(61) <> 0 And str_sp(61) <> 13 And str_sp(61) <> 14 And str_sp(61) <> 15 Then
                Dim c1 As Integer = GetCpuInpAdr(str_sp, "DI3")

                da = Array.IndexOf(val_arr_name, "IB " & c1)
                Dim da2 As Integer = Array.IndexOf(val_arr_name, "IB " & c1 + 1)
                Dim da3 As Integer = Array.IndexOf(val_arr_name, "IB " & c1 + 2)
                Dim da4 As Integer = Array.IndexOf(val_arr_name, "IB " & c1 + 3)

                If da > -1 And da2 > -1 And da3 > -1 And da4 > -1 Then

                    Dim g(3) As Byte

                    g(3) = val_arr_val(da)
                    g(2) = val_arr_val(da2)
                    g(1) = val_arr_val(da3)
                    g(0) = val_arr_val(da4)
                    Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 79, 47, 12)
                    Draw.DrawString(GetMotionValue(str_sp(61), g), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 79)

                End If


            End If

        End If

        '''''''''''''''''Inputs'''''''''''''''''''''''''


        '''''''''''''''''Outputs'''''''''''''''''''''''

        If str_sp(66) = 1 Then '2byte


            ' Field 66 sets the width of the first output value. A 1 reads two bytes from the
            ' "DQ0" address and a 2 reads four; any other value draws nothing for this field.
            Dim d2 As Integer = GetCpuOutAdr(str_sp, "DQ0")
            da = Array.IndexOf(val_arr_name, "QB " & d2)
            Dim da2 As Integer = Array.IndexOf(val_arr_name, "QB " & d2 + 1)

            If da > -1 And da2 > -1 Then
                Dim g(3) As Byte

                ' Only the first two slots of the four-byte buffer are filled, with the first
                ' address as the high byte. Output bytes 01 and F4 therefore give ToUInt16 = 500.
                g(1) = val_arr_val(da)
                g(0) = val_arr_val(da2)

                Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 92, 47, 12)
                ' The number is passed straight to DrawString and converted to its decimal text
                ' implicitly.
                Draw.DrawString(BitConverter.ToUInt16(g, 0), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 92)

            End If

        Else

            If str_sp(66) = 2 Then '4byte

                Dim d2 As Integer = GetCpuOutAdr(str_sp, "DQ0")

                da = Array.IndexOf(val_arr_name, "QB " & d2)
                Dim da2 As Integer = Array.IndexOf(val_arr_name, "QB " & d2 + 1)
                Dim da3 As Integer = Array.IndexOf(val_arr_name, "QB " & d2 + 2)
                Dim da4 As Integer = Array.IndexOf(val_arr_name, "QB " & d2 + 3)

                If da > -1 And da2 > -1 And da3 > -1 And da4 > -1 Then

                    Dim g(3) As Byte

                    ' The four-byte case reverses the bytes the same way as the inputs. It shows
                    ' the raw unsigned 32-bit value instead of passing it through GetMotionValue.
                    g(3) = val_arr_val(da)
                    g(2) = val_arr_val(da2)
                    g(1) = val_arr_val(da3)
                    g(0) = val_arr_val(da4)

                    Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 92, 47, 12)
                    Draw.DrawString(BitConverter.ToUInt32(g, 0), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 92)

                End If

            End If

        End If

        ' DQ1 repeats the DQ0 logic, with its width taken from field 67 and its text drawn at y
        ' 105. Here g holds the address and g2 the byte buffer.
        If str_sp(67) = 1 Then

            Dim g As Integer = GetCpuOutAdr(str_sp, "DQ1")

            da = Array.IndexOf(val_arr_name, "QB " & g)
            Dim da2 As Integer = Array.IndexOf(val_arr_name, "QB " & g + 1)

            If da > -1 And da2 > -1 Then
                Dim g2(3) As Byte
                g2(1) = val_arr_val(da)
                g2(0) = val_arr_val(da2)

                Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 105, 47, 12)
                Draw.DrawString(BitConverter.ToUInt16(g2, 0), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 105)

            End If

        Else

            If str_sp(67) = 2 Then

                Dim d2 As Integer = GetCpuOutAdr(str_sp, "DQ1")

                da = Array.IndexOf(val_arr_name, "QB " & d2)
                Dim da2 As Integer = Array.IndexOf(val_arr_name, "QB " & d2 + 1)
                Dim da3 As Integer = Array.IndexOf(val_arr_name, "QB " & d2 + 2)
                Dim da4 As Integer = Array.IndexOf(val_arr_name, "QB " & d2 + 3)


                If da > -1 And da2 > -1 And da3 > -1 And da4 > -1 Then

                    Dim g(3) As Byte

                    g(3) = val_arr_val(da)
                    g(2) = val_arr_val(da2)
                    g(1) = val_arr_val(da3)
                    g(0) = val_arr_val(da4)

                    Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 105, 47, 12)
                    Draw.DrawString(BitConverter.ToUInt32(g, 0), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 105)

                End If
            End If


        End If

        ' DQ2 follows the same two-byte or four-byte rule, with its width from field 68 and its
        ' text drawn at y 118.
        If str_sp(68) = 1 Then


            Dim g As Integer = GetCpuOutAdr(str_sp, "DQ2")

            da = Array.IndexOf(val_arr_name, "QB " & g)
            Dim da2 As Integer = Array.IndexOf(val_arr_name, "QB " & g + 1)

            If da > -1 And da2 > -1 Then

                Dim g2(3) As Byte
                g2(1) = val_arr_val(da)
                g2(0) = val_arr_val(da2)
                Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 118, 47, 12)
                Draw.DrawString(BitConverter.ToUInt16(g2, 0), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 118)

            End If

        Else

            If str_sp(68) = 2 Then

                Dim d2 As Integer = GetCpuOutAdr(str_sp, "DQ2")

                da = Array.IndexOf(val_arr_name, "QB " & d2)
                Dim da2 As Integer = Array.IndexOf(val_arr_name, "QB " & d2 + 1)
                Dim da3 As Integer = Array.IndexOf(val_arr_name, "QB " & d2 + 2)
                Dim da4 As Integer = Array.IndexOf(val_arr_name, "QB " & d2 + 3)


                If da > -1 And da2 > -1 And da3 > -1 And da4 > -1 Then

                    Dim g(3) As Byte
                    g(3) = val_arr_val(da)
                    g(2) = val_arr_val(da2)
                    g(1) = val_arr_val(da3)
                    g(0) = val_arr_val(da4)
                    Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 118, 47, 12)

                    Draw.DrawString(BitConverter.ToUInt32(g, 0), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 118)

                End If

            End If

        End If

        ' DQ3 follows the same rule, with its width from field 69 and its text drawn at y 131, the
        ' last output row.
        If str_sp(69) = 1 Then

            Dim g As Integer = GetCpuOutAdr(str_sp, "DQ3")
            da = Array.IndexOf(val_arr_name, "QB " & g)
            Dim da2 As Integer = Array.IndexOf(val_arr_name, "QB " & g + 1)

            If da > -1 And da2 > -1 Then

                Dim g2(3) As Byte
                g2(1) = val_arr_val(da)
                g2(0) = val_arr_val(da2)
                Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 131, 47, 12)

                Draw.DrawString(BitConverter.ToUInt16(g2, 0), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 131)

            End If

        Else

            If str_sp(69) = 2 Then

                Dim d2 As Integer = GetCpuOutAdr(str_sp, "DQ3")

                da = Array.IndexOf(val_arr_name, "QB " & d2)
                Dim da2 As Integer = Array.IndexOf(val_arr_name, "QB " & d2 + 1)
                Dim da3 As Integer = Array.IndexOf(val_arr_name, "QB " & d2 + 2)
                Dim da4 As Integer = Array.IndexOf(val_arr_name, "QB " & d2 + 3)

                If da > -1 And da2 > -1 And da3 > -1 And da4 > -1 Then

                    Dim g(3) As Byte
                    g(3) = val_arr_val(da)
                    g(2) = val_arr_val(da2)
                    g(1) = val_arr_val(da3)
                    g(0) = val_arr_val(da4)

                    Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 131, 47, 12)

                    Draw.DrawString(BitConverter.ToUInt32(g, 0), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 131)

                End If
            End If


        End If



        ' The entry named "D0.B18" drives the LED at y 28. Any nonzero byte shows red and zero
        ' shows the background colour.
        Dim mw As Integer = Array.IndexOf(val_arr_name, "D0.B18")

        If mw > 0 Then

            Dim bt As Byte = val_arr_val(mw)

            If bt <> 0 Then
                Draw.FillRectangle(New SolidBrush(Color.Red), 112, 28, 8, 8)
            Else
                Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 28, 8, 8)
            End If

        End If
        '''''''''''''''''Outputs'''''''''''''''''''''''

        If str_sp(74) > 0 Then

            ' A value above zero in field 74 enables the first analog field. It is read as a
            ' two-byte unsigned value with the high byte at the address GetCpuInpAdr gives for
            ' "AI0", and drawn in the top row at y 14.
            Dim gi As Integer = GetCpuInpAdr(str_sp, "AI0")
            da = Array.IndexOf(val_arr_name, "IB " & gi)
            Dim da2 As Integer = Array.IndexOf(val_arr_name, "IB " & gi + 1)

            If da > -1 And da2 > -1 Then

                Dim g2(3) As Byte
                g2(1) = val_arr_val(da)
                g2(0) = val_arr_val(da2)
                Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 14, 47, 12)
                Draw.DrawString(BitConverter.ToUInt16(g2, 0), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 62, 14)

            End If

        End If

        If str_sp(75) > 0 Then

            ' The second analog field, enabled by field 75, uses the "AI1" address and the same
            ' high-byte-first order. It is drawn one row lower at y 27, between the first analog
            ' value and the DI0 field.
            Dim gi As Integer = GetCpuInpAdr(str_sp, "AI1")
            da = Array.IndexOf(val_arr_name, "IB " & gi)
            Dim da2 As Integer = Array.IndexOf(val_arr_name, "IB " & gi + 1)

            If da > -1 And da2 > -1 Then

                Dim g2(3) As Byte
                g2(1) = val_arr_val(da)
                g2(0) = val_arr_val(da2)
                Draw.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 27, 47, 12)
                Draw.DrawString(BitConverter.ToUInt16(g2, 0), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 62, 27)

            End If

        End If

    End Sub

#End Region

End Class
