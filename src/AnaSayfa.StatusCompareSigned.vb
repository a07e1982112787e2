' Draws the status graphic for signed-integer and floating-point compare instructions into
' 150-pixel-wide bitmaps shown in DataGridView4 at the shared row_ and col_ position. Both methods
' follow the same path: build the bitmap, place it in the cell, paint the background and an
' optional left bar, read the two operands named by tag_1 and tag_2, then draw one of three looks
' chosen by aktif. When aktif is 2 they also evaluate the comparison named by Instruction. The
' return value (0 for passive, 1 for inactive, false or failure, 2 for true) tells the caller how
' the compare ended, and row_, col_, tag_1 and tag_2 must be set before either method is called.
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One font object is shared by every call of both methods, so drawing a cell creates no font.
    ''' </summary>
    Private Shared ReadOnly compareFont As New Font("Arial", 14)

    ''' <summary>
    ''' Declared without an As clause, so the result is an Object holding 0, 1 or 2, not a typed
    ''' Integer.
    ''' </summary>
    Public Function Compare_SInt_status(ByVal aktif As Byte, ByVal Instruction As String)
        ' Any runtime error jumps to L0, which disposes the Graphics and reports 1, the same code
        ' as a false compare.
        On Error GoTo L0
        Dim grp As Graphics
        Dim bmp As Bitmap
        ' The bitmap matches the current row height, so every vertical line below ends at height -
        ' 1.
        Dim height As Integer = CInt(GetRowHeight(row_))
        bmp = New Bitmap(150, height)
        ' The bitmap goes into the cell before anything is drawn, and the drawing that follows
        ' lands on that same object. The cell at bl_blok_r, bl_blok_c is skipped, so its drawing
        ' is done but never placed.
        If Not (bl_blok_r = row_ And bl_blok_c = col_) Then
            DataGridView4.Rows(row_).Cells(col_).Value = bmp
        End If
        grp = Graphics.FromImage(bmp)
        Dim zemin As New SolidBrush(renk_duvar)
        grp.FillRectangle(zemin, New Rectangle(0, 0, 150, height))
        zemin.Dispose()
        ' Only cells in the first column get the two-pixel bar on the left edge, lime when aktif
        ' is 1 or 2 and light gray when it is 0.
        If col_ = 0 Then
            If aktif > 0 Then
                grp.DrawLine(Pens.Lime, 0, 0, 0, height - 1)
                grp.DrawLine(Pens.Lime, 1, 0, 1, height - 1)
            Else
                grp.DrawLine(Pens.LightGray, 0, 0, 0, height - 1)
                grp.DrawLine(Pens.LightGray, 1, 0, 1, height - 1)
            End If
        End If

        ' Both operands are read as Integer through Signed_val_getir with the type found by
        ' Tip_bul, so the comparisons below are integer comparisons.
        Dim tag1_ As Integer = Signed_val_getir(tag_1, Tip_bul(tag_1))
        Dim tag2_ As Integer = Signed_val_getir(tag_2, Tip_bul(tag_2))

        ' Values of aktif above 2 match no Case and fall through to L0, which returns 1.
        Select Case aktif
            Case 0
                grp.DrawLine(aktif_pasif, 0, 37, 50, 37)
                grp.DrawLine(aktif_pasif, 98, 37, 150, 37)
                grp.DrawRectangle(Pens.LightGray, 49, 27, 1, 19)
                grp.DrawRectangle(Pens.LightGray, 98, 27, 1, 19)
                grp.DrawString(Instruction, compareFont, Brushes.LightGray, 51, 26)
                ' Each operand shows its symbol above its value: the first at offsets 1 and 13,
                ' the second at 2 * 29 + 1 = 59 and 2 * 23 + 1 = 47.
                CenterText(symbol_getir(tag_1), grp, Color.Green, 1)
                CenterText(tag1_, grp, Renk_yazı, 13)
                CenterText(symbol_getir(tag_2), grp, Color.Green, 2 * 29 + 1)
                CenterText(tag2_, grp, Renk_yazı, 2 * 23 + 1)

                grp.Dispose()
                Return 0
            ' Drawn with the two aktif_olumsuz pens layered on both wire segments and black text
            ' and boxes, with no compare evaluated.
            Case 1
                grp.DrawLine(aktif_olumsuz1, 0, 37, 50, 37)
                grp.DrawLine(aktif_olumsuz2, 0, 37, 50, 37)
                grp.DrawLine(aktif_olumsuz1, 98, 37, 150, 37)
                grp.DrawLine(aktif_olumsuz2, 98, 37, 150, 37)
                grp.DrawRectangle(Pens.Black, 49, 27, 1, 19)
                grp.DrawRectangle(Pens.Black, 98, 27, 1, 19)
                grp.DrawString(Instruction, compareFont, Brushes.Black, 51, 26)
                CenterText(symbol_getir(tag_1), grp, Color.Green, 1)
                CenterText(tag1_, grp, Renk_yazı, 13)
                CenterText(symbol_getir(tag_2), grp, Color.Green, 2 * 29 + 1)
                CenterText(tag2_, grp, Renk_yazı, 2 * 23 + 1)
                grp.Dispose()
                Return 1
            ' Only this state evaluates the compare. The incoming segment is always drawn in
            ' aktif_olumlu, and the outgoing one depends on the result.
            Case 2
                grp.DrawLine(aktif_olumlu, 0, 37, 50, 37)
                Dim flag As Boolean
                ' Instruction must match one of these six strings exactly. Any other string leaves
                ' flag False, so the cell draws as false and 1 is returned.
                Select Case Instruction
                    Case "==SI"
                        If tag1_ = tag2_ Then flag = True
                    Case "<>SI"
                        If tag1_ <> tag2_ Then flag = True
                    Case ">=SI"
                        If tag1_ >= tag2_ Then flag = True
                    Case "<=SI"
                        If tag1_ <= tag2_ Then flag = True
                    Case ">SI"
                        If tag1_ > tag2_ Then flag = True
                    Case "<SI"
                        If tag1_ < tag2_ Then flag = True
                End Select
                ' A true result draws the outgoing segment, boxes and text in lime and returns 2.
                ' A false result mirrors state 1 and returns 1.
                If flag = True Then 'true ise
                    grp.DrawLine(aktif_olumlu, 98, 37, 150, 37)
                    grp.DrawRectangle(Pens.Lime, 49, 27, 1, 19)
                    grp.DrawRectangle(Pens.Lime, 98, 27, 1, 19)
                    grp.DrawString(Instruction, compareFont, Brushes.Lime, 51, 26)
                    CenterText(symbol_getir(tag_1), grp, Color.Green, 1)
                    CenterText(tag1_, grp, Renk_yazı, 13)
                    CenterText(symbol_getir(tag_2), grp, Color.Green, 2 * 29 + 1)
                    CenterText(tag2_, grp, Renk_yazı, 2 * 23 + 1)
                    grp.Dispose()
                    Return 2
                Else 'false ise
                    grp.DrawLine(aktif_olumsuz1, 98, 37, 150, 37)
                    grp.DrawLine(aktif_olumsuz2, 98, 37, 150, 37)
                    grp.DrawRectangle(Pens.Black, 49, 27, 1, 19)
                    grp.DrawRectangle(Pens.Black, 98, 27, 1, 19)
                    grp.DrawString(Instruction, compareFont, Brushes.Black, 51, 26)
                    CenterText(symbol_getir(tag_1), grp, Color.Green, 1)
                    CenterText(tag1_, grp, Renk_yazı, 13)
                    CenterText(symbol_getir(tag_2), grp, Color.Green, 2 * 29 + 1)
                    CenterText(tag2_, grp, Renk_yazı, 2 * 23 + 1)
                    grp.Dispose()
                    Return 1
                End If
        End Select
' Also reached by falling out of the Select when aktif is above 2, not only through an error. grp
' may be Nothing if the error came before Graphics.FromImage.
L0:
        If grp IsNot Nothing Then grp.Dispose()
        Return 1
    End Function

    ''' <summary>
    ''' Same layout and return codes as Compare_SInt_status, but it reads both operands as Single
    ''' and accepts only the "F" instruction names.
    ''' </summary>
    Public Function Compare_Float_status(ByVal aktif As Byte, ByVal Instruction As String)
        On Error GoTo L0
        Dim grp As Graphics
        Dim bmp As Bitmap
        Dim height As Integer = CInt(GetRowHeight(row_))
        bmp = New Bitmap(150, height)
        If Not (bl_blok_r = row_ And bl_blok_c = col_) Then
            DataGridView4.Rows(row_).Cells(col_).Value = bmp
        End If
        grp = Graphics.FromImage(bmp)
        Dim zemin As New SolidBrush(renk_duvar)
        grp.FillRectangle(zemin, New Rectangle(0, 0, 150, height))
        zemin.Dispose()
        If col_ = 0 Then
            If aktif > 0 Then
                grp.DrawLine(Pens.Lime, 0, 0, 0, height - 1)
                grp.DrawLine(Pens.Lime, 1, 0, 1, height - 1)
            Else
                grp.DrawLine(Pens.LightGray, 0, 0, 0, height - 1)
                grp.DrawLine(Pens.LightGray, 1, 0, 1, height - 1)
            End If
        End If

        ' Float_val_getir takes no type argument, unlike the signed path.
        Dim tag1_ As Single = Float_val_getir(tag_1)
        Dim tag2_ As Single = Float_val_getir(tag_2)

        Select Case aktif
            Case 0
                grp.DrawLine(aktif_pasif, 0, 37, 50, 37)
                grp.DrawLine(aktif_pasif, 98, 37, 150, 37)
                grp.DrawRectangle(Pens.LightGray, 49, 27, 1, 19)
                grp.DrawRectangle(Pens.LightGray, 98, 27, 1, 19)
                ' The instruction text starts at x 55 here instead of 51, and this applies in
                ' every state.
                grp.DrawString(Instruction, compareFont, Brushes.LightGray, 55, 26)
                CenterText(symbol_getir(tag_1), grp, Color.Green, 1)
                CenterText(tag1_, grp, Renk_yazı, 13)
                CenterText(symbol_getir(tag_2), grp, Color.Green, 2 * 29 + 1)
                CenterText(tag2_, grp, Renk_yazı, 2 * 23 + 1)
                grp.Dispose()
                Return 0
            Case 1
                grp.DrawLine(aktif_olumsuz1, 0, 37, 50, 37)
                grp.DrawLine(aktif_olumsuz2, 0, 37, 50, 37)
                grp.DrawLine(aktif_olumsuz1, 98, 37, 150, 37)
                grp.DrawLine(aktif_olumsuz2, 98, 37, 150, 37)
                grp.DrawRectangle(Pens.Black, 49, 27, 1, 19)
                grp.DrawRectangle(Pens.Black, 98, 27, 1, 19)
                grp.DrawString(Instruction, compareFont, Brushes.Black, 55, 26)
                CenterText(symbol_getir(tag_1), grp, Color.Green, 1)
                CenterText(tag1_, grp, Renk_yazı, 13)
                CenterText(symbol_getir(tag_2), grp, Color.Green, 2 * 29 + 1)
                CenterText(tag2_, grp, Renk_yazı, 2 * 23 + 1)
                grp.Dispose()
                Return 1
            Case 2
                grp.DrawLine(aktif_olumlu, 0, 37, 50, 37)
                Dim flag As Boolean
                ' These are Single comparisons, so a NaN operand makes ==F, >=F, <=F, >F and <F
                ' false and <>F true. For example, NaN <>F 1.0 returns 2.
                Select Case Instruction
                    Case "==F"
                        If tag1_ = tag2_ Then flag = True
                    Case "<>F"
                        If tag1_ <> tag2_ Then flag = True
                    Case ">=F"
                        If tag1_ >= tag2_ Then flag = True
                    Case "<=F"
                        If tag1_ <= tag2_ Then flag = True
                    Case ">F"
                        If tag1_ > tag2_ Then flag = True
                    Case "<F"
                        If tag1_ < tag2_ Then flag = True
                End Select
                If flag = True Then 'true ise
                    grp.DrawLine(aktif_olumlu, 98, 37, 150, 37)
                    grp.DrawRectangle(Pens.Lime, 49, 27, 1, 19)
                    grp.DrawRectangle(Pens.Lime, 98, 27, 1, 19)
                    grp.DrawString(Instruction, compareFont, Brushes.Lime, 55, 26)
                    CenterText(symbol_getir(tag_1), grp, Color.Green, 1)
                    CenterText(tag1_, grp, Renk_yazı, 13)
                    CenterText(symbol_getir(tag_2), grp, Color.Green, 2 * 29 + 1)
                    CenterText(tag2_, grp, Renk_yazı, 2 * 23 + 1)
                    grp.Dispose()
                    Return 2
                Else 'false ise
                    grp.DrawLine(aktif_olumsuz1, 98, 37, 150, 37)
                    grp.DrawLine(aktif_olumsuz2, 98, 37, 150, 37)
                    grp.DrawRectangle(Pens.Black, 49, 27, 1, 19)
                    grp.DrawRectangle(Pens.Black, 98, 27, 1, 19)
                    grp.DrawString(Instruction, compareFont, Brushes.Black, 55, 26)
                    CenterText(symbol_getir(tag_1), grp, Color.Green, 1)
                    CenterText(tag1_, grp, Renk_yazı, 13)
                    CenterText(symbol_getir(tag_2), grp, Color.Green, 2 * 29 + 1)
                    CenterText(tag2_, grp, Renk_yazı, 2 * 23 + 1)
                    grp.Dispose()
                    Return 1
                End If
        End Select
L0:
        ' Disposing here covers errors raised after the Graphics was created. The bitmap already
        ' placed in the cell stays there, partly drawn.
        If grp IsNot Nothing Then grp.Dispose()
        Return 1
    End Function
End Class
