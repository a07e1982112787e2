' Draws and evaluates edge-detector, negation and coil elements, one cell of DataGridView4 at a
' time. The cell is chosen by the shared row_ and col_ fields. Each routine takes a power level of
' 0, 1 or 2 and paints the wires with the aktif_pasif, aktif_olumsuz or aktif_olumlu pens to
' match. NOT_status swaps 1 and 2, so those two levels are opposites. The functions return the
' level handed to the next element. Bits named by tag_1 and tag_2 are read with BitValGetir and
' written with BitValYaz, so edge memory and coil states carry over between calls. The caller must
' set row_, col_ and the tags before each call. Errors jump to Hata_, where the functions return
' 1.
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passes 2 only on the first call of a run of 2 inputs, and returns 1 for the rest of that
    ''' run. Worked sequence, with tag_1 starting false: inputs 0, 2, 2, 1, 2 give outputs 0, 2, 1,
    ''' 1, 2. Inputs 2, 0, 2 give 2, 0, 1, because input 0 leaves the memory set. There is no As
    ''' clause, so callers receive the result as Object.
    ''' </summary>
    Public Function P_TRIG_status(ByVal aktif As Byte)
        On Error GoTo Hata_
        ' The bit is sampled once, before any BitValYaz in this call, and every branch below
        ' decides on this snapshot.
        Dim bit_deger As Boolean = BitValGetir(tag_1)
        Dim h As Integer = GetRowHeight(row_)
        ' The cell must already hold an Image. Drawing changes that image in place, so the cell is
        ' never reassigned here. If the value cannot back a Graphics, the error path returns 1 and
        ' nothing is drawn.
        Dim img = DataGridView4.Rows(row_).Cells(col_).Value
        Dim g As Graphics = Graphics.FromImage(img)
        ' Only the first column draws the two-pixel left rail. The test is aktif > 0, so level 1
        ' paints it lime just like level 2, and only level 0 paints it light gray.
        If col_ = 0 Then
            If aktif > 0 Then
                g.DrawLine(Pens.Lime, 0, 0, 0, h - 1)
                g.DrawLine(Pens.Lime, 1, 0, 1, h - 1)
            Else
                g.DrawLine(Pens.LightGray, 0, 0, 0, h - 1)
                g.DrawLine(Pens.LightGray, 1, 0, 1, h - 1)
            End If
        End If

        ' Any input above 2 matches no case. Execution then runs on into the Hata_ label and
        ' returns 1.
        Select Case aktif
            Case 0
                g.DrawLine(aktif_pasif, 0, 37, 50, 37)
                g.DrawLine(aktif_pasif, 99, 37, 150, 37)
                g.DrawRectangle(Pens.LightGray, 50, 27, 1, 19)
                g.DrawRectangle(Pens.LightGray, 99, 27, 1, 19)
                ' Painting the wall color between the edge bars at x 50 and x 99 erases the
                ' previous label, so text of an older color does not show around the new one.
                g.FillRectangle(New SolidBrush(renk_duvar), 52, 26, 45, 21)
                g.DrawString("P_TRIG", New Font("Arial", 9), New SolidBrush(Color.LightGray), 53, 29)
                Return 0
            Case 1
                g.DrawLine(aktif_olumsuz1, 0, 37, 50, 37)
                g.DrawLine(aktif_olumsuz1, 99, 37, 150, 37)
                g.DrawLine(aktif_olumsuz2, 0, 37, 50, 37)
                g.DrawLine(aktif_olumsuz2, 99, 37, 150, 37)
                g.DrawRectangle(Pens.Black, 50, 27, 1, 19)
                g.DrawRectangle(Pens.Black, 99, 27, 1, 19)
                g.FillRectangle(New SolidBrush(renk_duvar), 52, 26, 45, 21)
                g.DrawString("P_TRIG", New Font("Arial", 9), New SolidBrush(Color.Black), 53, 29)
                ' tag_1 holds the edge memory. Clearing it here lets the next input 2 count as a
                ' new edge. Input 0 does not clear it and passes 0 on.
                If bit_deger Then BitValYaz(tag_1, False)
                Return aktif
            Case 2
                g.DrawLine(aktif_olumlu, 0, 37, 50, 37)
                ' Tag_1 clear with input 2 means this is the first call of the run. Setting the
                ' bit makes every later 2 take the Else branch.
                If Not bit_deger Then
                    g.DrawLine(aktif_olumlu, 99, 37, 150, 37)
                    g.DrawRectangle(Pens.Lime, 50, 27, 1, 19)
                    g.DrawRectangle(Pens.Lime, 99, 27, 1, 19)
                    g.FillRectangle(New SolidBrush(renk_duvar), 52, 26, 45, 21)
                    g.DrawString("P_TRIG", New Font("Arial", 9), New SolidBrush(Color.Lime), 53, 29)
                    BitValYaz(tag_1, True)
                    Return aktif
                Else
                    g.DrawLine(aktif_olumsuz1, 99, 37, 150, 37)
                    g.DrawLine(aktif_olumsuz2, 99, 37, 150, 37)
                    g.DrawRectangle(Pens.Black, 50, 27, 1, 19)
                    g.DrawRectangle(Pens.Black, 99, 27, 1, 19)
                    g.FillRectangle(New SolidBrush(renk_duvar), 52, 26, 45, 21)
                    g.DrawString("P_TRIG", New Font("Arial", 9), New SolidBrush(Color.Black), 53, 29)
                    ' A held input keeps returning 1 until an input of 1 clears tag_1.
                    Return 1
                End If
        End Select
' Reached both by errors and by falling out of the Select.
Hata_:
        Return 1
    End Function
    ''' <summary>
    ''' Draws a contact that shows both tags' symbols and values and uses tag_2 as edge memory. With
    ''' input 2 it passes 2 only while both tag_1 and tag_2 are false, and then sets tag_2. Worked
    ''' trace at input 2, with tag_2 starting false: tag_1 true, false, false gives 1, 2, 1. The
    ''' first call clears tag_2, the second passes and sets it, and the third sees tag_2 set. So
    ''' power passes for one call after tag_1 turns false.
    ''' </summary>
    Public Function N_status(ByVal aktif As Byte)
        On Error GoTo Hata_
        Dim bit_deger_1 As Boolean = BitValGetir(tag_1)
        Dim bit_deger_2 As Boolean = BitValGetir(tag_2)

        Dim h As Integer = GetRowHeight(row_)
        ' Unlike the other routines, this one builds a fresh 150-pixel-wide bitmap each call
        ' instead of drawing over the cell's image. That is why a background fill follows.
        Dim img As New Bitmap(150, h)
        Dim g As Graphics = Graphics.FromImage(img)

        If col_ = 0 Then
            If aktif > 0 Then
                g.DrawLine(Pens.Lime, 0, 0, 0, h - 1)
                g.DrawLine(Pens.Lime, 1, 0, 1, h - 1)
            Else
                g.DrawLine(Pens.LightGray, 0, 0, 0, h - 1)
                g.DrawLine(Pens.LightGray, 1, 0, 1, h - 1)
            End If
        End If
        g.FillRectangle(New SolidBrush(renk_duvar), 1, 1, 148, h - 2)
        ' The texts are stacked at heights 1, 13, 47 and 59, which keeps them clear of the wire
        ' band around y 37. The values shown are the snapshots taken before this call's writes.
        CenterText(symbol_getir(tag_1), g, Color.Green, 1)
        CenterText(bit_deger_1, g, Renk_yazı, 13)
        CenterText(bit_deger_2, g, Renk_yazı, 47)
        CenterText(symbol_getir(tag_2), g, Color.Green, 59)
        ' The result is assigned to N_status instead of returned, so execution goes on to store
        ' the bitmap below.
        Select Case aktif
            Case 0
                g.DrawLine(aktif_pasif, 0, 37, 60, 37)
                g.DrawLine(aktif_pasif, 89, 37, 150, 37)

                g.DrawRectangle(Pens.LightGray, 59, 27, 1, 19)
                g.DrawRectangle(Pens.LightGray, 89, 27, 1, 19)
                g.DrawString("N", New Font("Arial", 18), New SolidBrush(Color.LightGray), 63, 23)
                N_status = 0
            Case 1
                g.DrawLine(aktif_olumsuz1, 0, 37, 60, 37)
                g.DrawLine(aktif_olumsuz1, 89, 37, 150, 37)
                g.DrawLine(aktif_olumsuz2, 0, 37, 60, 37)
                g.DrawLine(aktif_olumsuz2, 89, 37, 150, 37)
                g.DrawRectangle(Pens.Black, 59, 27, 1, 19)
                g.DrawRectangle(Pens.Black, 89, 27, 1, 19)
                g.DrawString("N", New Font("Arial", 18), New SolidBrush(Color.Black), 63, 23)
                If bit_deger_2 Then BitValYaz(tag_2, False)
                N_status = aktif
            Case 2
                g.DrawLine(aktif_olumlu, 0, 37, 60, 37)

                ' Both operands are Booleans, so And is a logical test here and both sides are
                ' always evaluated.
                If Not bit_deger_1 And Not bit_deger_2 Then
                    g.DrawLine(aktif_olumlu, 89, 37, 150, 37)
                    g.DrawRectangle(Pens.Lime, 59, 27, 1, 19)
                    g.DrawRectangle(Pens.Lime, 89, 27, 1, 19)
                    g.DrawString("N", New Font("Arial", 18), New SolidBrush(Color.Lime), 63, 23)
                    BitValYaz(tag_2, True)
                    N_status = aktif
                Else
                    g.DrawLine(aktif_olumsuz1, 89, 37, 150, 37)
                    g.DrawLine(aktif_olumsuz2, 89, 37, 150, 37)
                    g.DrawRectangle(Pens.Black, 59, 27, 1, 19)
                    g.DrawRectangle(Pens.Black, 89, 27, 1, 19)
                    g.DrawString("N", New Font("Arial", 18), New SolidBrush(Color.Black), 63, 23)
                    ' The memory is cleared only when tag_1 itself is set. A blocked pass caused
                    ' only by tag_2 leaves tag_2 set.
                    If bit_deger_1 Then BitValYaz(tag_2, False)
                    N_status = 1
                End If
        End Select

        ' When row_ and col_ match bl_blok_r and bl_blok_c, the new bitmap is not stored, and the
        ' cell keeps its old picture. The tag writes above still take effect.
        If bl_blok_r <> row_ Or bl_blok_c <> col_ Then
            DataGridView4.Rows(row_).Cells(col_).Value = img
        End If
        ' Exit Function keeps the assigned result. Without it, execution would reach Hata_ and
        ' always return 1. An input above 2 sets no result, so the function returns Nothing.
        Exit Function
Hata_:
        Return 1
    End Function

    ''' <summary>
    ''' The falling edge of P_TRIG's bit handling: input 2 sets tag_1 and returns 1, input 1 passes 2
    ''' once when tag_1 is set and clears it, else returns 1, and input 0 returns 0.
    ''' </summary>
    Public Function N_TRIG_status(ByVal aktif As Byte)
        On Error GoTo Hata_
        ' Worked trace with tag_1 starting false: inputs 2, 2, 1, 1 give 1, 1, 2, 1. The first 2
        ' sets the memory, and the first 1 after it consumes the memory.
        Dim bit_deger As Boolean = BitValGetir(tag_1)
        Dim h As Integer = GetRowHeight(row_)
        Dim img = DataGridView4.Rows(row_).Cells(col_).Value
        Dim g As Graphics = Graphics.FromImage(img)
        If col_ = 0 Then
            If aktif > 0 Then
                g.DrawLine(Pens.Lime, 0, 0, 0, h - 1)
                g.DrawLine(Pens.Lime, 1, 0, 1, h - 1)
            Else
                g.DrawLine(Pens.LightGray, 0, 0, 0, h - 1)
                g.DrawLine(Pens.LightGray, 1, 0, 1, h - 1)
            End If
        End If
        Select Case aktif
            Case 0
                g.DrawLine(aktif_pasif, 0, 37, 50, 37)
                g.DrawLine(aktif_pasif, 99, 37, 150, 37)
                g.DrawRectangle(Pens.LightGray, 50, 27, 1, 19)
                g.DrawRectangle(Pens.LightGray, 99, 27, 1, 19)
                g.FillRectangle(New SolidBrush(renk_duvar), 52, 26, 45, 21)
                g.DrawString("N_TRIG", New Font("Arial", 9), New SolidBrush(Color.LightGray), 53, 29)
                Return 0
            Case 1
                g.DrawLine(aktif_olumsuz1, 0, 37, 50, 37)
                g.DrawLine(aktif_olumsuz2, 0, 37, 50, 37)
                ' A set bit means the previous call saw input 2, so this 1 is the falling
                ' transition. Clearing the bit limits the pass to one call.
                If bit_deger Then
                    g.DrawLine(aktif_olumlu, 99, 37, 150, 37)
                    g.DrawRectangle(Pens.Lime, 50, 27, 1, 19)
                    g.DrawRectangle(Pens.Lime, 99, 27, 1, 19)
                    g.FillRectangle(New SolidBrush(renk_duvar), 52, 26, 45, 21)
                    g.DrawString("N_TRIG", New Font("Arial", 9), New SolidBrush(Color.Lime), 53, 29)
                    BitValYaz(tag_1, False)
                    Return 2
                Else
                    g.DrawLine(aktif_olumsuz1, 99, 37, 150, 37)
                    g.DrawLine(aktif_olumsuz2, 99, 37, 150, 37)
                    g.DrawRectangle(Pens.Black, 50, 27, 1, 19)
                    g.DrawRectangle(Pens.Black, 99, 27, 1, 19)
                    g.FillRectangle(New SolidBrush(renk_duvar), 52, 26, 45, 21)
                    g.DrawString("N_TRIG", New Font("Arial", 9), New SolidBrush(Color.Black), 53, 29)
                    Return 1
                End If
            Case 2
                ' The lime line is drawn over this false-state wire.
                g.DrawLine(aktif_olumsuz1, 0, 37, 50, 37)
                g.DrawLine(aktif_olumsuz2, 0, 37, 50, 37)
                g.DrawLine(aktif_olumlu, 0, 37, 50, 37)
                g.DrawLine(aktif_olumsuz1, 99, 37, 150, 37)
                g.DrawLine(aktif_olumsuz2, 99, 37, 150, 37)
                g.DrawRectangle(Pens.Black, 50, 27, 1, 19)
                g.DrawRectangle(Pens.Black, 99, 27, 1, 19)
                g.FillRectangle(New SolidBrush(renk_duvar), 52, 26, 45, 21)
                g.DrawString("N_TRIG", New Font("Arial", 9), New SolidBrush(Color.Black), 53, 29)
                ' Writing only when the bit is clear avoids a BitValYaz on every call while the
                ' input stays at 2.
                If Not bit_deger Then BitValYaz(tag_1, True)
                Return 1
        End Select
Hata_:
        Return 1
    End Function

    ''' <summary>
    ''' Inverts the level without reading or writing any tag. 1 becomes 2, 2 becomes 1, 0 stays 0,
    ''' and inputs above 2 fall through to return 1.
    ''' </summary>
    Public Function NOT_status(ByVal aktif As Byte)
        On Error GoTo Hata_
        Dim height As Integer = GetRowHeight(row_)
        Dim img = DataGridView4.Rows(row_).Cells(col_).Value
        Dim g As Graphics = Graphics.FromImage(img)
        ' The whole cell is repainted first, so nothing from an earlier state survives. The left
        ' rail is drawn after this fill so that it stays visible.
        g.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, height))
        If col_ = 0 Then
            If aktif > 0 Then
                g.DrawLine(Pens.Lime, 0, 0, 0, height - 1)
                g.DrawLine(Pens.Lime, 1, 0, 1, height - 1)
            Else
                g.DrawLine(Pens.LightGray, 0, 0, 0, height - 1)
                g.DrawLine(Pens.LightGray, 1, 0, 1, height - 1)
            End If
        End If
        Select Case aktif
            Case 0
                g.DrawLine(aktif_pasif, 0, 37, 50, 37)
                g.DrawLine(aktif_pasif, 99, 37, 150, 37)

                ' These nearly vertical strokes from y 26 to y 46 form the sides of the block.
                ' Their pen follows the level: idle pen for 0, the true pen for 1 and black for 2.
                g.DrawLine(aktif_pasif, 50, 26, 51, 46)
                g.DrawLine(aktif_pasif, 99, 26, 100, 46)

                g.DrawString("NOT", New Font("Arial", 14), New SolidBrush(Color.Black), 52, 26)

                Return 0
            Case 1
                g.DrawLine(aktif_olumsuz1, 0, 37, 50, 37)
                g.DrawLine(aktif_olumsuz2, 0, 37, 50, 37)

                g.DrawLine(aktif_olumlu, 99, 37, 150, 37)

                g.DrawLine(aktif_olumlu, 50, 26, 51, 46)
                g.DrawLine(aktif_olumlu, 99, 26, 100, 46)
                g.DrawString("NOT", New Font("Arial", 14), New SolidBrush(Color.Black), 52, 26)

                Return 2
            Case 2
                g.DrawLine(aktif_olumlu, 0, 37, 50, 37)
                g.DrawLine(aktif_olumsuz1, 99, 37, 150, 37)
                g.DrawLine(aktif_olumsuz2, 99, 37, 150, 37)
                g.DrawLine(aktif_black, 50, 26, 51, 46)
                g.DrawLine(aktif_black, 99, 26, 100, 46)
                g.DrawString("NOT", New Font("Arial", 14), New SolidBrush(Color.Black), 52, 26)
                Return 1
        End Select
Hata_:
        Return 1
    End Function
    ''' <summary>
    ''' Copies the input into tag_1 as a coil. Input 2 sets the bit, input 1 clears it, and input 0
    ''' leaves it alone. No value is returned.
    ''' </summary>
    Private Sub Q_status(ByVal aktif As Byte)
        On Error GoTo Hata_
        Dim h As Integer = GetRowHeight(row_)
        Dim img = DataGridView4.Rows(row_).Cells(col_).Value
        Dim g As Graphics = Graphics.FromImage(img)
        If col_ = 0 Then
            If aktif > 0 Then
                g.DrawLine(Pens.Lime, 0, 0, 0, h - 1)
                g.DrawLine(Pens.Lime, 1, 0, 1, h - 1)
            Else
                g.DrawLine(Pens.LightGray, 0, 0, 0, h - 1)
                g.DrawLine(Pens.LightGray, 1, 0, 1, h - 1)
            End If
        End If
        Dim bit_deger As Boolean = BitValGetir(tag_1)
        Select Case aktif
            ' At level 0 the stored bit is kept, and the label color shows it: lime if set, black
            ' if clear.
            Case 0
                g.DrawLine(aktif_pasif, 0, 37, 54, 37)
                g.DrawLine(aktif_pasif, 89, 37, 150, 37)
                g.FillRectangle(New SolidBrush(renk_duvar), 54, 27, 37, 21)
                If bit_deger Then
                    g.DrawString("(    )", New Font("Arial", 16), New SolidBrush(Color.Lime), 49, 24)
                Else
                    g.DrawString("(    )", New Font("Arial", 16), New SolidBrush(Color.Black), 49, 24)
                End If
            Case 1
                g.DrawLine(aktif_olumsuz1, 0, 37, 54, 37)
                g.DrawLine(aktif_olumsuz1, 89, 37, 150, 37)
                g.DrawLine(aktif_olumsuz2, 0, 37, 54, 37)
                g.DrawLine(aktif_olumsuz2, 89, 37, 150, 37)
                g.FillRectangle(New SolidBrush(renk_duvar), 54, 27, 37, 21)
                g.DrawString("(    )", New Font("Arial", 16), New SolidBrush(Color.Black), 49, 24)
                If bit_deger Then
                    BitValYaz(tag_1, False)
                End If
            Case 2
                g.DrawLine(aktif_olumlu, 0, 37, 54, 37)
                g.DrawLine(aktif_olumlu, 89, 37, 150, 37)
                g.FillRectangle(New SolidBrush(renk_duvar), 54, 27, 37, 21)
                g.DrawString("(    )", New Font("Arial", 16), New SolidBrush(Color.Lime), 49, 24)
                ' The bit is written only when it differs from the snapshot, so repeated calls at
                ' the same level cause no writes.
                If Not bit_deger Then
                    BitValYaz(tag_1, True)
                End If
        End Select
Hata_:
    End Sub

    ''' <summary>
    ''' A set coil: input 2 sets tag_1, and inputs 0 and 1 never clear it. The label is lime
    ''' whenever the bit is set.
    ''' </summary>
    Private Sub S_status(ByVal aktif As Byte)
        On Error GoTo Hata_
        Dim h As Integer = GetRowHeight(row_)
        Dim img = DataGridView4.Rows(row_).Cells(col_).Value
        Dim g As Graphics = Graphics.FromImage(img)
        If col_ = 0 Then
            If aktif > 0 Then
                g.DrawLine(Pens.Lime, 0, 0, 0, h - 1)
                g.DrawLine(Pens.Lime, 1, 0, 1, h - 1)
            Else
                g.DrawLine(Pens.LightGray, 0, 0, 0, h - 1)
                g.DrawLine(Pens.LightGray, 1, 0, 1, h - 1)
            End If
        End If
        Dim bit_deger As Boolean = BitValGetir(tag_1)
        ' Inputs 0 and 1 draw only the wires. Their label is drawn after the Select from the
        ' snapshot of tag_1.
        Select Case aktif
            Case 0
                g.DrawLine(aktif_pasif, 0, 37, 54, 37)
                g.DrawLine(aktif_pasif, 89, 37, 150, 37)
            Case 1
                g.DrawLine(aktif_olumsuz1, 0, 37, 54, 37)
                g.DrawLine(aktif_olumsuz1, 89, 37, 150, 37)
                g.DrawLine(aktif_olumsuz2, 0, 37, 54, 37)
                g.DrawLine(aktif_olumsuz2, 89, 37, 150, 37)
            Case 2
                g.DrawLine(aktif_olumlu, 0, 37, 54, 37)
                g.DrawLine(aktif_olumlu, 89, 37, 150, 37)
                g.FillRectangle(New SolidBrush(renk_duvar), 54, 27, 39, 21)
                g.DrawString("( S )", New Font("Arial", 16), New SolidBrush(Color.Lime), 49, 24)
                If Not bit_deger Then
                    BitValYaz(tag_1, True)
                End If
                ' Exit Sub is needed here. Falling through would repaint the label from the old
                ' snapshot, which is false on the first set, and turn it black right after setting
                ' the bit.
                Exit Sub
        End Select
        ' This point is reached only for inputs other than 2, including values above 2, which
        ' match no case and draw no wires.
        If bit_deger Then
            g.FillRectangle(New SolidBrush(renk_duvar), 54, 27, 39, 21)
            g.DrawString("( S )", New Font("Arial", 16), New SolidBrush(Color.Lime), 49, 24)
        Else
            g.FillRectangle(New SolidBrush(renk_duvar), 54, 27, 39, 21)
            g.DrawString("( S )", New Font("Arial", 16), New SolidBrush(Color.Black), 49, 24)
        End If
Hata_:
    End Sub

    ''' <summary>
    ''' A reset coil: input 2 clears tag_1, and inputs 0 and 1 leave it as it is. The label is lime
    ''' only while the bit stays set.
    ''' </summary>
    Private Sub R_status(ByVal aktif As Byte)
        On Error GoTo Hata_
        Dim h As Integer = GetRowHeight(row_)
        Dim img = DataGridView4.Rows(row_).Cells(col_).Value
        Dim g As Graphics = Graphics.FromImage(img)
        If col_ = 0 Then
            If aktif > 0 Then
                g.DrawLine(Pens.Lime, 0, 0, 0, h - 1)
                g.DrawLine(Pens.Lime, 1, 0, 1, h - 1)
            Else
                g.DrawLine(Pens.LightGray, 0, 0, 0, h - 1)
                g.DrawLine(Pens.LightGray, 1, 0, 1, h - 1)
            End If
        End If
        Dim bit_deger As Boolean = BitValGetir(tag_1)
        Select Case aktif
            Case 0
                g.DrawLine(aktif_pasif, 0, 37, 54, 37)
                g.DrawLine(aktif_pasif, 89, 37, 150, 37)
            Case 1
                g.DrawLine(aktif_olumsuz1, 0, 37, 54, 37)
                g.DrawLine(aktif_olumsuz1, 89, 37, 150, 37)
                g.DrawLine(aktif_olumsuz2, 0, 37, 54, 37)
                g.DrawLine(aktif_olumsuz2, 89, 37, 150, 37)
            Case 2
                g.DrawLine(aktif_olumlu, 0, 37, 54, 37)
                g.DrawLine(aktif_olumlu, 86, 37, 150, 37)
                g.FillRectangle(New SolidBrush(renk_duvar), 54, 27, 40, 21)
                g.DrawString("( R )", New Font("Arial", 16), New SolidBrush(Color.Black), 49, 24)
                If bit_deger Then
                    BitValYaz(tag_1, False)
                End If
                ' Exit Sub is needed here. Falling through would test the old snapshot, which is
                ' still true on the clearing call, and paint the label lime after the bit was
                ' reset.
                Exit Sub
        End Select
        ' Reached for inputs 0, 1 and any value above 2. The label shows the stored bit because
        ' these inputs never write it.
        If bit_deger Then
            g.FillRectangle(New SolidBrush(renk_duvar), 54, 27, 40, 21)
            g.DrawString("( R )", New Font("Arial", 16), New SolidBrush(Color.Lime), 49, 24)
        Else
            g.FillRectangle(New SolidBrush(renk_duvar), 54, 27, 40, 21)
            g.DrawString("( R )", New Font("Arial", 16), New SolidBrush(Color.Black), 49, 24)
        End If
Hata_:
    End Sub


End Class
