' Renders function-block pictures for grid cells. Each of the three methods paints a
' 150-pixel-wide bitmap sized to the given DataGridViewCell and stores it as the cell's Value.
' They read form-level state held elsewhere: the tag_1 to tag_19 operand strings, the colours and
' pen, and the col, updown and GridStil values. Each method draws a background, optional edge and
' selection marks, and a framed block with a title. Gray pin labels pair with operand text on the
' left at 13-pixel steps, and output operands are right-aligned to end at x=112 by measuring them
' with the Label_en control, whose Text changes as a side effect.
Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form


    Private Sub PID_STEP(ByVal DtCell As DataGridViewCell)
        Dim RowNo As Integer = DtCell.Size.Height
        ' The bitmap takes the cell's height, one pixel less when GridStil is nonzero: a 262-pixel
        ' cell gives a 261-pixel image. Bitmap rejects a zero height, so a 1-pixel cell with
        ' GridStil nonzero throws here.
        If GridStil <> 0 Then RowNo = RowNo - 1
        Dim img = New Bitmap(150, RowNo)
        Dim gra = Graphics.FromImage(img)

        ' Blank operands become "???" in the shared fields themselves, so the placeholder stays in
        ' tag_2 to tag_19 after this call. tag_1 is not checked.
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"
        If tag_4 = "" Then tag_4 = "???"
        If tag_5 = "" Then tag_5 = "???"
        If tag_6 = "" Then tag_6 = "???"
        If tag_7 = "" Then tag_7 = "???"
        If tag_8 = "" Then tag_8 = "???"
        If tag_9 = "" Then tag_9 = "???"
        If tag_10 = "" Then tag_10 = "???"
        If tag_11 = "" Then tag_11 = "???"
        If tag_12 = "" Then tag_12 = "???"
        If tag_13 = "" Then tag_13 = "???"
        If tag_14 = "" Then tag_14 = "???"
        If tag_15 = "" Then tag_15 = "???"
        If tag_16 = "" Then tag_16 = "???"
        If tag_17 = "" Then tag_17 = "???"
        If tag_18 = "" Then tag_18 = "???"
        If tag_19 = "" Then tag_19 = "???"


        ' The background is filled first so every later mark lands on top of it.
        gra.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, RowNo))

        ' In column 0, two adjacent lines at x=0 and x=1 form a thick left edge over the full
        ' image height.
        If col = 0 Then
            gra.DrawLine(reload_pen, 0, 0, 0, RowNo - 1)
            gra.DrawLine(reload_pen, 1, 0, 1, RowNo - 1)
        End If
        ' The outline appears only when exactly one cell is selected and the background is the
        ' (200,255,255) colour. It spans 0..149 by 0..RowNo-1, so it stays inside the bitmap.
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                gra.DrawRectangle(Pens.Black, 0, 0, 149, RowNo - 1)
            End If
        End If
        ' These double stubs at y=36-37 link the frame to the cell edges, x 0 to 40 on the left
        ' and x 112 to 149 on the right.
        gra.DrawLine(reload_pen, 0, 36, 40, 36)
        gra.DrawLine(reload_pen, 0, 37, 40, 37)

        gra.DrawLine(reload_pen, 112, 36, 149, 36)
        gra.DrawLine(reload_pen, 112, 37, 149, 37)


        ' The outer rectangle covers x 40..111 and y 5..260, and the inner one is inset by a
        ' pixel. Cells shorter than 261 pixels crop the bottom of the block and its last rows.
        gra.DrawRectangle(reload_pen, 40, 5, 71, 255)
        gra.DrawRectangle(reload_pen, 41, 6, 69, 253)

        ' The title and tag_1 share the top row. tag_1 is drawn in crimson without going through
        ' SymbolOrAddress.
        gra.DrawString("PID_S", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        gra.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.Crimson), 85, 6)

        gra.DrawString("Pid.No", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 6)
        ' In each left-side row the operand starts at x=41 inside the frame and its gray label
        ' sits at x=0 on the same y, 13 pixels below the previous row (38, 51, 64 and so on).
        gra.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        gra.DrawString("Set", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        gra.DrawString(SymbolOrAddress(tag_3), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        gra.DrawString("P.V.", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)

        gra.DrawString(SymbolOrAddress(tag_4), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 64)
        gra.DrawString("P", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 64)

        gra.DrawString(SymbolOrAddress(tag_5), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 77)
        gra.DrawString("I", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 77)

        gra.DrawString(SymbolOrAddress(tag_6), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 90)
        gra.DrawString("D", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 90)


        gra.DrawString(SymbolOrAddress(tag_7), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 103)
        gra.DrawString("Period", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 103)

        ' tag_8 is skipped here because it is the right-side A.Pos output drawn later, so the left
        ' column runs tag_2 to tag_7, then tag_9 to tag_15.
        gra.DrawString(SymbolOrAddress(tag_9), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 116)
        gra.DrawString("A/M", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 116)

        gra.DrawString(SymbolOrAddress(tag_10), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 129)
        gra.DrawString("Min.T", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 129)

        gra.DrawString(SymbolOrAddress(tag_11), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 142)
        gra.DrawString("Q.Max", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 142)

        gra.DrawString(SymbolOrAddress(tag_12), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 155)
        gra.DrawString("Mn.Up", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 155)

        gra.DrawString(SymbolOrAddress(tag_13), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 168)
        gra.DrawString("Mn.Dw", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 168)

        gra.DrawString(SymbolOrAddress(tag_14), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 181)
        gra.DrawString("Up Lim", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 181)
        gra.DrawString(SymbolOrAddress(tag_15), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 194)
        gra.DrawString("Dw.Lim", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 194)


        Dim strval As String
        Dim LeftGrid As Integer
        strval = SymbolOrAddress(tag_8)
        Label_en.Text = strval
        ' Label_en is given the text and its Width is subtracted from 112, so a string measuring
        ' 30 pixels starts at x=82. Label_en is left showing the last string measured.
        LeftGrid = 112 - Label_en.Width
        gra.DrawString(strval, New Font("Arial", 8), New SolidBrush(Renk_yazı), LeftGrid, 22)

        gra.DrawString("A.Pos.", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        ' The remaining right-side operands continue the 13-pixel spacing from y=207 to 246, with
        ' labels just outside the frame at x=111.
        strval = SymbolOrAddress(tag_16)
        Label_en.Text = strval
        LeftGrid = 112 - Label_en.Width
        gra.DrawString(strval, New Font("Arial", 8), New SolidBrush(Renk_yazı), LeftGrid, 207)
        gra.DrawString("Q.Up", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 207)

        strval = SymbolOrAddress(tag_17)
        Label_en.Text = strval
        LeftGrid = 112 - Label_en.Width
        gra.DrawString(strval, New Font("Arial", 8), New SolidBrush(Renk_yazı), LeftGrid, 220)
        gra.DrawString("Q.Dwn", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 220)

        strval = SymbolOrAddress(tag_18)
        Label_en.Text = strval
        LeftGrid = 112 - Label_en.Width
        gra.DrawString(strval, New Font("Arial", 8), New SolidBrush(Renk_yazı), LeftGrid, 233)
        gra.DrawString("Temp 1", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 233)

        strval = SymbolOrAddress(tag_19)
        Label_en.Text = strval
        LeftGrid = 112 - Label_en.Width
        gra.DrawString(strval, New Font("Arial", 8), New SolidBrush(Renk_yazı), LeftGrid, 246)
        gra.DrawString("Temp 2", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 246)


        ' When updown is 2, a double line runs down the right edge from y=38, just under the right
        ' stub, to the bottom of the image.
        If updown = 2 Then
            gra.DrawLine(reload_pen, 148, 38, 148, RowNo - 1)
            gra.DrawLine(reload_pen, 149, 38, 149, RowNo - 1)
        End If
        ' Assigning the bitmap is what updates the cell; nothing is drawn into the grid directly.
        DtCell.Value = img
    End Sub

    ''' <summary>
    ''' Uses the same layout as PID_STEP with a short frame: tag_2 (Set) and tag_3 (Period) are left
    ''' inputs, and tag_4 is the right-aligned output at y=22.
    ''' </summary>
    Private Sub PWM(ByVal DtCell As DataGridViewCell)
        Dim RowNo As Integer = DtCell.Size.Height
        If GridStil <> 0 Then RowNo = RowNo - 1
        Dim img = New Bitmap(150, RowNo)
        Dim gra = Graphics.FromImage(img)

        ' Only tag_2 to tag_4 get the "???" placeholder, and these fields keep it afterwards.
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"
        If tag_4 = "" Then tag_4 = "???"

        gra.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, RowNo))

        If col = 0 Then
            gra.DrawLine(reload_pen, 0, 0, 0, RowNo - 1)
            gra.DrawLine(reload_pen, 1, 0, 1, RowNo - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                gra.DrawRectangle(Pens.Black, 0, 0, 149, RowNo - 1)
            End If
        End If
        gra.DrawLine(reload_pen, 0, 36, 40, 36)
        gra.DrawLine(reload_pen, 0, 37, 40, 37)

        gra.DrawLine(reload_pen, 112, 36, 149, 36)
        gra.DrawLine(reload_pen, 112, 37, 149, 37)


        ' The frame height is 61 instead of 255 because only two input rows (y=38 and 51) must
        ' fit, so the block ends at y=66.
        gra.DrawRectangle(reload_pen, 40, 5, 71, 61)
        gra.DrawRectangle(reload_pen, 41, 6, 69, 59)

        gra.DrawString("PWM", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        ' tag_1 is drawn raw at x=80, five pixels left of its place in PID_STEP.
        gra.DrawString(tag_1, New Font("Arial", 10), New SolidBrush(Color.Crimson), 80, 6)

        gra.DrawString("P.No", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 6)
        gra.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        gra.DrawString("Set", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        gra.DrawString(SymbolOrAddress(tag_3), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        gra.DrawString("Period", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)


        Dim strval As String
        Dim LeftGrid As Integer
        ' The output's x position is computed through Label_en the same way as in PID_STEP.
        strval = SymbolOrAddress(tag_4)
        Label_en.Text = strval
        LeftGrid = 112 - Label_en.Width
        gra.DrawString(strval, New Font("Arial", 8), New SolidBrush(Renk_yazı), LeftGrid, 22)

        gra.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)

        If updown = 2 Then
            gra.DrawLine(reload_pen, 148, 38, 148, RowNo - 1)
            gra.DrawLine(reload_pen, 149, 38, 149, RowNo - 1)
        End If
        DtCell.Value = img
    End Sub

    ''' <summary>
    ''' Draws a two-input block titled ADD_UI inside the same short frame as PWM.
    ''' </summary>
    Private Sub add_ınt(ByVal DtCell As DataGridViewCell)
        Dim RowNo As Integer = DtCell.Size.Height
        If GridStil <> 0 Then RowNo = RowNo - 1
        Dim img = New Bitmap(150, RowNo)
        Dim gra = Graphics.FromImage(img)


        ' Here tag_1 is an input rather than a block number, yet only tag_2 and tag_3 receive the
        ' placeholder, so an empty tag_1 reaches SymbolOrAddress unchanged.
        If tag_2 = "" Then tag_2 = "???"
        If tag_3 = "" Then tag_3 = "???"

        gra.FillRectangle(New SolidBrush(renk_duvar), New Rectangle(0, 0, 150, RowNo))

        If col = 0 Then
            gra.DrawLine(reload_pen, 0, 0, 0, RowNo - 1)
            gra.DrawLine(reload_pen, 1, 0, 1, RowNo - 1)
        End If
        If DataGridView4.SelectedCells.Count = 1 Then
            If CType(renk_duvar, Color) = Color.FromArgb(200, 255, 255) Then
                gra.DrawRectangle(Pens.Black, 0, 0, 149, RowNo - 1)
            End If
        End If
        gra.DrawLine(reload_pen, 0, 36, 40, 36)
        gra.DrawLine(reload_pen, 0, 37, 40, 37)

        gra.DrawLine(reload_pen, 112, 36, 149, 36)
        gra.DrawLine(reload_pen, 112, 37, 149, 37)


        gra.DrawRectangle(reload_pen, 40, 5, 71, 61)
        gra.DrawRectangle(reload_pen, 41, 6, 69, 59)

        gra.DrawString("ADD_UI", New Font("Arial", 10), New SolidBrush(reload_color), 43, 6)
        ' No number sits beside the title; tag_1 and tag_2 fill the two left rows.
        gra.DrawString(SymbolOrAddress(tag_1), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 38)
        gra.DrawString("Input 1", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 38)

        gra.DrawString(SymbolOrAddress(tag_2), New Font("Arial", 8), New SolidBrush(Renk_yazı), 41, 51)
        gra.DrawString("Input 2", New Font("Arial", 8), New SolidBrush(Color.Gray), 0, 51)


        Dim strval As String
        Dim LeftGrid As Integer
        ' tag_3 is the output, right-aligned against x=112 through Label_en as in the other
        ' blocks.
        strval = SymbolOrAddress(tag_3)
        Label_en.Text = strval
        LeftGrid = 112 - Label_en.Width
        gra.DrawString(strval, New Font("Arial", 8), New SolidBrush(Renk_yazı), LeftGrid, 22)

        gra.DrawString("Output", New Font("Arial", 8), New SolidBrush(Color.Gray), 111, 22)


        ' updown 2 draws the same right rail as in PID_STEP, continuing from the right stub to the
        ' bottom of the image.
        If updown = 2 Then
            gra.DrawLine(reload_pen, 148, 38, 148, RowNo - 1)
            gra.DrawLine(reload_pen, 149, 38, 149, RowNo - 1)
        End If
        DtCell.Value = img
    End Sub
End Class
