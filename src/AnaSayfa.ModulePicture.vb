Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the picture for the module recorded in cell (hrd_r, hrd_c) of DataGridView10 and
    ''' stores it in the same cell of HardwareDtGrid. Text goes in two columns, x = 18 and x = 62,
    ''' in rows 13 pixels apart. Rows run from "Run" at y = 14 to "Stop" at y = 274. The name is
    ''' drawn in white at the top (y = 0) and the order code at y = 288, with a centred caption at y
    ''' = 144 between the two halves.
    ''' </summary>
    Public Sub make_picture()
        ' The folder of the running executable is rebuilt by dropping the last "\"-separated part
        ' and keeping the trailing backslash. For example, a path ending in "\bin\prog.exe" gives
        ' a folder ending in "\bin\Images\".
        Dim appstr() As String = Split(Application.ExecutablePath, "\")
        ' apppath is built up from nothing, one path element per pass of the loop below. A program
        ' run from "D:\tools\app.exe" therefore yields "D:\tools\" before "Images\" is added.
        Dim apppath As String = ""
        ' q is declared at method scope instead of in the For statement because the same variable
        ' is used again later as the index over ExtensionModule in the fallback lookup. Both loops
        ' start it again from 0, so no value carries across.
        Dim q As Integer
        ' The upper bound of Length - 2 leaves out the last element, which is the file name.
        For q = 0 To appstr.Length - 2
            ' A "\" is appended after every element, the drive part included, so the folder text
            ' always ends in a separator. "Images\" and then each file name can be joined on
            ' without further checks.
            apppath = apppath & appstr(q) & "\"
        Next
        ' Every picture loaded in this method is apppath plus a file name, so all module images
        ' must sit in the Images folder beside the executable. FromFile throws
        ' FileNotFoundException when one is missing, and nothing in this method catches it.
        apppath = apppath & "Images\"
        ' img is the only picture that reaches the grid. Each branch below replaces it with a
        ' freshly loaded bitmap and draws onto that copy, so the image files on disk are never
        ' changed.
        Dim img As Bitmap
        Dim imgname As String
        ' imgname is used for this one file only. The module branches pass their file names to
        ' FromFile directly.
        imgname = "Slot.png"
        ' Slot.png is loaded before the record is read, so an empty cell or an unknown module name
        ' ends up with the slot picture.
        img = System.Drawing.Bitmap.FromFile(apppath & imgname)
        ' slotImg keeps a second reference to the slot bitmap, because img is overwritten when a
        ' module branch loads its own picture. The disposal check just above resim_yaz compares
        ' img against it.
        Dim slotImg As Image = img
        ' With Option Strict off, an unset (Nothing) cell value also compares equal to "", so
        ' empty and never-filled cells both get the slot picture.
        If DataGridView10.Rows.Item(hrd_r).Cells(hrd_c).Value = "" Then
            ' Only the first row, from the second column on, gets the two green captions. All
            ' other empty cells show the bare slot picture.
            If hrd_r = 0 And hrd_c > 0 Then
                ' Graphics.FromImage draws straight onto img, which is the slot bitmap itself. The
                ' captions therefore travel with the picture that is stored in the cell at
                ' resim_yaz.
                Dim graf As Graphics = Graphics.FromImage(img)
                ' These two captions use plain Arial 10, larger than the Arial 8.5 used for every
                ' module label below.
                Dim drawFont As New Font("Arial", 10)
                Dim drawBrush As New SolidBrush(System.Drawing.Color.Green)
                ' ObjectNameList entries 561 and 562 supply the caption text. They are drawn at x
                ' = 15 and at y = 131 and 157, 26 pixels apart around the middle of the picture.
                graf.DrawString(ObjectNameList(561), drawFont, drawBrush, 15, 131)
                graf.DrawString(ObjectNameList(562), drawFont, drawBrush, 15, 157)
                ' Disposing the Graphics only releases the drawing surface. The pixels already
                ' drawn stay in img.
                graf.Dispose()
            End If
            ' Jumping to the end keeps the record parsing below away from empty cells, where str(0)
            ' would be the only field.
            GoTo resim_yaz
        End If
        ' Each cell holds one ";"-separated record. str(0) is the module name followed by its
        ' order code in parentheses, and the remaining fields are read by fixed index. The CPU and
        ' HMI branches read up to str(91), so their records need at least 92 fields, or an
        ' IndexOutOfRangeException is thrown.
        Dim str() As String = Split(DataGridView10.Rows.Item(hrd_r).Cells(hrd_c).Value, ";")
        ' Matching is on the exact name text. A name that differs in any character falls through
        ' to the extension-module lookup.
        Select Case str(0)
            ' This Case lists all six HMI names. A record matching one of them never reaches the
            ' ExtensionModule lookup in Case Else.
            Case "HMI Basic L0 (xB-xxxxxx-0x)", "HMI Basic L1 (xB-xxxxxx-1x)", "HMI Basic L2 (xB-xxxxxx-2x)", _
                 "HMI Plus L0 (xP-xxxxxx-0x)", "HMI Plus L1 (xP-xxxxxx-1x)", "HMI Plus L2 (xP-xxxxxx-2x)"
                ' Once this new bitmap is loaded, img no longer refers to the slot bitmap, so
                ' slotImg is disposed after the Select ends.
                img = System.Drawing.Bitmap.FromFile(apppath & "Cpu8Analog.png")
                Dim graf As Graphics = Graphics.FromImage(img)
                ' DrawCpuCommon gets the same Graphics and record before any model-specific row is
                ' drawn. Anything it draws therefore lies beneath the labels this branch adds.
                DrawCpuCommon(graf, str)
                ' Only the exact text "True" counts. Comparison is case-sensitive, so other
                ' spellings leave the communication rows blank.
                If str(18) = "True" Then ' Cpu comm 
                    ' 170 - 104 and 183 - 104 put the two communication rows at y = 66 and 79,
                    ' above the analog rows that start at 170.
                    graf.DrawString("Cm1 Tx", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 170 - 104)
                    ' The Rx row is 13 pixels below the Tx row, the row pitch used throughout this
                    ' method.
                    graf.DrawString("Cm1 Rx", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 183 - 104)
                End If
                ' A comparison of the text field with 1 converts it to a number. A field that
                ' holds text other than a number throws InvalidCastException.
                If str(90) = 1 Then graf.DrawString("QW " & GetCpuOutAdr(str, "AQ0"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 248)
                ' AQ1 follows AQ0 one row lower, at 261. The two output rows are drawn only when
                ' their field is exactly 1, while the input rows below accept any positive value.
                If str(91) = 1 Then graf.DrawString("QW " & GetCpuOutAdr(str, "AQ1"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 261)
                ' Fields 74 to 79 hold one setting per analog input, AI0 to AI5 in this branch,
                ' and each channel moves down 13 pixels, so AI0 lands at 170 and AI1 at 183.
                ' GetCpuInpAdr receives the whole record and the channel name, and its result is
                ' appended after the "IW " prefix.
                If str(74) > 0 Then graf.DrawString("IW " & GetCpuInpAdr(str, "AI0"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 170)
                ' A setting of 0, or any negative number, leaves the AI1 row blank.
                If str(75) > 0 Then graf.DrawString("IW " & GetCpuInpAdr(str, "AI1"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 183)
                ' On the L2 models, AI2 is always labelled as a double word when its setting is
                ' positive, and no AI3 row is drawn.
                Select Case str(0)
                    ' On these two L2 names the AI2 setting decides only whether the row appears,
                    ' not whether it is a word or a double word.
                    Case "HMI Basic L2 (xB-xxxxxx-2x)", "HMI Plus L2 (xP-xxxxxx-2x)"
                        ' The ID label goes on the third analog row, y = 196.
                        If str(76) > 0 Then graf.DrawString("ID " & GetCpuInpAdr(str, "AI2"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 196)
                    Case Else
                        ' On the other models, settings 3, 4 and 5 mark AI2 as a double word that
                        ' also covers the AI3 row, so AI3 is labelled only when neither channel
                        ' uses those settings.
                        Select Case str(76)
                            ' The text field is compared with numbers here, so "3", "4" and "5"
                            ' match as numbers. Text that is not a number throws
                            ' InvalidCastException, as in the If tests above.
                            Case 3, 4, 5
                                graf.DrawString("ID " & GetCpuInpAdr(str, "AI2"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 196)
                            ' Every other value, 0 included, reaches this branch. 0 draws nothing
                            ' for AI2 because of the > 0 test, and any positive value other than
                            ' 3, 4 and 5 gives a word label.
                            Case Else
                                If str(76) > 0 Then graf.DrawString("IW " & GetCpuInpAdr(str, "AI2"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 196)
                                ' Settings 0, 3, 4 and 5 leave the AI3 row empty. 0 means the
                                ' channel is off, and 3 to 5 are the double-word settings.
                                Select Case str(77)
                                    ' The empty Case leaves the AI3 row blank for these values.
                                    ' For example, str(76) = "1" with str(77) = "4" gives IW for
                                    ' AI2 and nothing at y = 209.
                                    Case 0, 3, 4, 5
                                    ' Every other value of str(77), negative ones included, draws
                                    ' the AI3 word. This test has no > 0 check of its own.
                                    Case Else
                                        graf.DrawString("IW " & GetCpuInpAdr(str, "AI3"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 209)
                                End Select
                        End Select
                End Select

                ' This is the same rule as for AI2 and AI3, applied to the AI4 and AI5 pair, but
                ' here both L1 and L2 models take the double-word-only path.
                Select Case str(0)
                    ' The four L1 and L2 names take the double-word-only path here, while the AI2
                    ' rule above singles out only the L2 names. An L1 model therefore treats its
                    ' two channel pairs differently.
                    Case "HMI Basic L1 (xB-xxxxxx-1x)", "HMI Basic L2 (xB-xxxxxx-2x)", "HMI Plus L1 (xP-xxxxxx-1x)", "HMI Plus L2 (xP-xxxxxx-2x)"
                        ' For these four names the ID label goes at 222, the fifth analog row, and
                        ' the AI5 row at 235 is never drawn.
                        If str(78) > 0 Then graf.DrawString("ID " & GetCpuInpAdr(str, "AI4"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 222)
                    Case Else
                        ' This is the same value rule as for str(76), now applied to str(78), with
                        ' AI4 at 222 and AI5 at 235.
                        Select Case str(78)
                            Case 3, 4, 5
                                graf.DrawString("ID " & GetCpuInpAdr(str, "AI4"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 222)
                            Case Else
                                If str(78) > 0 Then graf.DrawString("IW " & GetCpuInpAdr(str, "AI4"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 222)
                                ' As for AI3, a value of 0, 3, 4 or 5 in str(79) leaves the AI5
                                ' row empty, and any other value draws it.
                                Select Case str(79)
                                    Case 0, 3, 4, 5
                                    Case Else
                                        graf.DrawString("IW " & GetCpuInpAdr(str, "AI5"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 235)
                                End Select
                        End Select
                End Select

                ' Only the Plus models carry the digital byte labels. They are placed at y = 131,
                ' between the two halves, with outputs in the left column and inputs in the right.
                Select Case str(0)
                    ' The three Plus names get the two byte labels. The Basic names reach the
                    ' empty Case Else and get none.
                    Case "HMI Plus L0 (xP-xxxxxx-0x)", "HMI Plus L1 (xP-xxxxxx-1x)", "HMI Plus L2 (xP-xxxxxx-2x)"
                        ' VB evaluates + before &, and + with a numeric operand adds, so str(11) +
                        ' 1 is the byte number plus one. If str(11) is "2", the label is "Q
                        ' 3.0-7". Non-numeric text in the field throws InvalidCastException here.
                        graf.DrawString("Q " & str(11) + 1 & ".0-7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 170 - 39)
                        ' Inputs come from str(9) and outputs from str(11), each shifted up by one
                        ' byte in the label. str(9) = "0" gives "I 1.0-7" in the right column at y
                        ' = 131.
                        graf.DrawString("I " & str(9) + 1 & ".0-7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 170 - 39)
                    Case Else
                End Select
                ' The Graphics for the HMI picture is released only after all three Select blocks
                ' above have drawn.
                graf.Dispose()
            ' These models reuse the 8-analog picture, but the two output words move up by 130
            ' pixels to y = 118 and 131. This frees rows 170 to 261 for all eight input words.
            Case "STM 407 (SC-03210-80)", "CPU ZERO (SC-03210-00)"
                ' The STM 407 and CPU ZERO records share this branch and the same 8-analog picture
                ' as the HMIs.
                img = System.Drawing.Bitmap.FromFile(apppath & "Cpu8Analog.png")
                Dim graf As Graphics = Graphics.FromImage(img)
                DrawCpuCommon(graf, str)
                ' The communication rows use the same str(18) test and the same rows, 66 and 79,
                ' as the HMI branch.
                If str(18) = "True" Then
                    graf.DrawString("Cm1 Tx", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 170 - 104)
                    graf.DrawString("Cm1 Rx", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 183 - 104)
                End If
                ' 248 - 130 = 118 and 261 - 130 = 131 put the two output words in the top half,
                ' just above the centre row at 144.
                If str(90) = 1 Then graf.DrawString("QW " & GetCpuOutAdr(str, "AQ0"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 248 - 130)
                If str(91) = 1 Then graf.DrawString("QW " & GetCpuOutAdr(str, "AQ1"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 261 - 130)
                ' Fields 74 to 81 map to AI0 to AI7 in order, each 13 pixels lower, from 170 down
                ' to 261. Every channel here is a word, with no double-word rule.
                If str(74) > 0 Then graf.DrawString("IW " & GetCpuInpAdr(str, "AI0"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 170)
                If str(75) > 0 Then graf.DrawString("IW " & GetCpuInpAdr(str, "AI1"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 183)
                If str(76) > 0 Then graf.DrawString("IW " & GetCpuInpAdr(str, "AI2"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 196)
                If str(77) > 0 Then graf.DrawString("IW " & GetCpuInpAdr(str, "AI3"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 209)
                If str(78) > 0 Then graf.DrawString("IW " & GetCpuInpAdr(str, "AI4"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 222)
                If str(79) > 0 Then graf.DrawString("IW " & GetCpuInpAdr(str, "AI5"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 235)
                ' AI6 and AI7 read fields 80 and 81, which the HMI branch leaves unread.
                If str(80) > 0 Then graf.DrawString("IW " & GetCpuInpAdr(str, "AI6"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 248)
                If str(81) > 0 Then graf.DrawString("IW " & GetCpuInpAdr(str, "AI7"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 261)
                graf.Dispose()
            ' Everything on this picture, labels included, is drawn by DrawCpuOne.
            Case "CPU ONE (SC-00604-00)"
                ' CpuOne.png is used by this one name alone.
                img = System.Drawing.Bitmap.FromFile(apppath & "CpuOne.png")
                Dim graf As Graphics = Graphics.FromImage(img)
                ' This branch adds no rows of its own. DrawCpuOne gets the Graphics and the
                ' record, and DrawCpuCommon is not called here.
                DrawCpuOne(graf, str)
                graf.Dispose()
            ' These models have no analog channels, so only the shared CPU labels are drawn.
            Case "CPU 100 (SC-10808-00)", "CPU 100F (SC-10808-20)", "CPU 100R (SC-10808-40)", "CPU 200 (SC-20808-00)", "CPU 200F (SC-20808-20)", "CPU 200R (SC-20808-40)"
                ' These six names share one picture and one drawing call.
                img = System.Drawing.Bitmap.FromFile(apppath & "CpuNoAnalog.png")
                Dim graf As Graphics = Graphics.FromImage(img)
                ' This branch reads no field of the record itself, so only what DrawCpuCommon
                ' draws appears on the picture.
                DrawCpuCommon(graf, str)
                graf.Dispose()
            ' This picture has six input word rows from y = 170 and the two output words at 248
            ' and 261.
            Case "CPU 101 (SC-11410-00)", "CPU 101F (SC-11410-20)", "CPU 101R (SC-11410-40)", "CPU 201 (SC-21410-00)", "CPU 201F (SC-21410-20)", "CPU 201R (SC-21410-40)", "CPU 301 (SC-31410-00)"
                ' Seven names share the 6-analog picture, CPU 301 among them.
                img = System.Drawing.Bitmap.FromFile(apppath & "Cpu6Analog.png")
                Dim graf As Graphics = Graphics.FromImage(img)
                ' Unlike the HMI, STM and CPU 102 branches, this one does not test str(18), so no
                ' Cm1 rows are drawn on this picture.
                DrawCpuCommon(graf, str)
                ' AI0 to AI5 read fields 74 to 79 and sit at rows 170 to 235, all labelled as
                ' words.
                If str(74) > 0 Then graf.DrawString("IW " & GetCpuInpAdr(str, "AI0"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 170)
                If str(75) > 0 Then graf.DrawString("IW " & GetCpuInpAdr(str, "AI1"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 183)
                If str(76) > 0 Then graf.DrawString("IW " & GetCpuInpAdr(str, "AI2"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 196)
                If str(77) > 0 Then graf.DrawString("IW " & GetCpuInpAdr(str, "AI3"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 209)
                If str(78) > 0 Then graf.DrawString("IW " & GetCpuInpAdr(str, "AI4"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 222)
                If str(79) > 0 Then graf.DrawString("IW " & GetCpuInpAdr(str, "AI5"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 235)
                ' The output words take rows 248 and 261 below the six inputs and use the same "=
                ' 1" test as elsewhere.
                If str(90) = 1 Then graf.DrawString("QW " & GetCpuOutAdr(str, "AQ0"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 248)
                If str(91) = 1 Then graf.DrawString("QW " & GetCpuOutAdr(str, "AQ1"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 261)
                graf.Dispose()
            ' The four input words start at y = 196, and the communication rows sit two rows
            ' higher at 170 and 183 (196 - 26).
            Case "CPU 102 (SC-11210-00)", "CPU 102F (SC-11210-20)", "CPU 102R (SC-11210-40)", "CPU 202 (SC-21210-00)", "CPU 202F (SC-21210-20)", "CPU 202R (SC-21210-40)"
                ' Six names share the 4-analog picture.
                img = System.Drawing.Bitmap.FromFile(apppath & "Cpu4Analog.png")
                Dim graf As Graphics = Graphics.FromImage(img)
                DrawCpuCommon(graf, str)
                ' On this picture the communication rows come before the inputs: 196 - 26 = 170
                ' and 209 - 26 = 183.
                If str(18) = "True" Then ' Com kartı
                    graf.DrawString("Cm1 Tx", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 196 - 26)
                    graf.DrawString("Cm1 Rx", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 209 - 26)
                End If
                ' AI0 to AI3 read fields 74 to 77 and sit at 196, 209, 222 and 235. Fields 78 and
                ' 79 are not read in this branch.
                If str(74) > 0 Then graf.DrawString("IW " & GetCpuInpAdr(str, "AI0"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 196)
                If str(75) > 0 Then graf.DrawString("IW " & GetCpuInpAdr(str, "AI1"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 209)
                If str(76) > 0 Then graf.DrawString("IW " & GetCpuInpAdr(str, "AI2"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 222)
                If str(77) > 0 Then graf.DrawString("IW " & GetCpuInpAdr(str, "AI3"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 235)
                ' The output words keep rows 248 and 261, as on the 6-analog picture.
                If str(90) = 1 Then graf.DrawString("QW " & GetCpuOutAdr(str, "AQ0"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 248)
                If str(91) = 1 Then graf.DrawString("QW " & GetCpuOutAdr(str, "AQ1"), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 261)
                graf.Dispose()
            ' The Raspberry board is drawn row by row here, with no shared CPU drawing routine.
            Case "Raspberry Pi (SC-00808-00)"
                img = System.Drawing.Bitmap.FromFile(apppath & "Raspberry.png")
                Dim graf As Graphics = Graphics.FromImage(img)
                ' Every name must contain " (" followed by the order code. Otherwise adi(1) does
                ' not exist and the Mid call below throws.
                Dim adi() As String = Split(str(0), " (")
                ' The part of the name before " (" is drawn in white at the top and centred with
                ' the offset from GetStringLocation, the same way the module headers below are
                ' placed.
                graf.DrawString(adi(0), New Font("Arial", 8.5), New SolidBrush(Color.White), 18 + GetStringLocation(graf, adi(0)), 0)
                ' Run and Stop frame the right column at y = 14 and 274, and the eight input bits
                ' fill the rows between them from 27 to 118.
                graf.DrawString("Run", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 14)
                ' Unlike the HMI labels, these input and output byte numbers are drawn as stored,
                ' with no +1. Inputs come from str(11) and outputs from str(13).
                graf.DrawString("I " & str(11) & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 27)
                ' Each bit row sits 13 pixels below the previous one, from .0 at 27 to .7 at 118.
                graf.DrawString("I " & str(11) & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 40)
                graf.DrawString("I " & str(11) & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 53)
                graf.DrawString("I " & str(11) & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 66)
                graf.DrawString("I " & str(11) & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 79)
                graf.DrawString("I " & str(11) & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 92)
                graf.DrawString("I " & str(11) & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 105)
                graf.DrawString("I " & str(11) & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 118)

                ' The CPU address text is centred by adding the offset GetStringLocation returns
                ' for that same text to x = 18.
                graf.DrawString("Cpu Address:" & str(1), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(graf, "Cpu Address:" & str(1)), 144)

                ' Output bits .0 to .7 of byte str(13) fill the lower right rows 170 to 261, below
                ' the CPU address caption at 144.
                graf.DrawString("Q " & str(13) & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 170)
                graf.DrawString("Q " & str(13) & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 183)
                graf.DrawString("Q " & str(13) & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 196)
                graf.DrawString("Q " & str(13) & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 209)
                graf.DrawString("Q " & str(13) & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 222)
                graf.DrawString("Q " & str(13) & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 235)
                graf.DrawString("Q " & str(13) & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 248)
                graf.DrawString("Q " & str(13) & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 261)

                ' Stop closes the right column at y = 274, one row below the last output bit.
                graf.DrawString("Stop", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 274)
                ' Mid drops the last character, which is the closing parenthesis of the order
                ' code. "Raspberry Pi (SC-00808-00)" gives "SC-00808-00".
                graf.DrawString(Mid(adi(1), 1, adi(1).Length - 1), New Font("Arial", 8.5), New SolidBrush(Color.White), 33, 288)

                ' The left column of this board starts at 222 with its own Run row, so the left
                ' rows above it stay empty.
                graf.DrawString("Run", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 222)
                ' On this board the communication flag is read from str(21), not str(18) as on the
                ' other CPUs.
                If str(21) = "True" Then ' Com kartı
                    ' Txd and Rxd take rows 235 and 248. When str(21) is not "True" those two rows
                    ' stay blank, and Power and Stop keep their own rows.
                    graf.DrawString("Txd", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 235)
                    graf.DrawString("Rxd", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 248)
                End If
                ' Power and Stop are drawn at 261 and 274 whatever the communication flag holds.
                graf.DrawString("Power", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 261)
                graf.DrawString("Stop", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 274)
                graf.Dispose()
            ' Every name not listed in the cases above ends up here, including names that match no
            ' catalogue entry.
            Case Else
                ' The lookup runs only for names not caught above. Each ExtensionModule entry is
                ' split on ";", with word(0) giving the kind prefix and word(1) the full module
                ' name. The loop does not stop at a match, so a later entry with the same name
                ' redraws img. If no entry matches, img still holds the Slot.png picture, which is
                ' what gets stored.
                For q = 0 To ExtensionModule.Count - 1
                    ' word is split again for each entry. Both word(0) and word(1) must exist, so
                    ' an entry with no ";" throws IndexOutOfRangeException at the name comparison.
                    Dim word() As String = Split(ExtensionModule(q), ";")
                    ' The comparison is on the whole name text, order code included, so the
                    ' catalogue entry and the cell record must spell the name identically.
                    If word(1) = str(0) Then
                        ' The prefix tests run in order, and StartsWith("DI") is also true for
                        ' "DIDQ", "DQ" does not start with "DI", and "AI" covers "AIAQ", "AI1L"
                        ' and "AI2L". The more specific prefixes must therefore stay ahead of the
                        ' shorter ones, or combined modules fall into the plain input branches.
                        If word(0).StartsWith("DIDQ") Then
                            ' str(3) is the input byte count. A count of 1 selects the 8-in/8-out
                            ' picture, and any other count selects the 16-in/16-out picture.
                            If str(3) = 1 Then
                                ' Each match loads a new bitmap into img. The slot bitmap it
                                ' replaces is disposed after the Select through slotImg.
                                img = System.Drawing.Bitmap.FromFile(apppath & "8Input8Output.png")
                            Else
                                img = System.Drawing.Bitmap.FromFile(apppath & "16Input16Output.png")
                            End If
                            ' strAd splits the full name at " (", so strAd(1) is the order code
                            ' with its closing parenthesis. It feeds the rating caption and the
                            ' white code at the bottom.
                            Dim graf As Graphics = Graphics.FromImage(img)
                            Dim strAd() As String = Split(str(0), " (")
                            ' Run heads the right column at y = 14 in both DIDQ layouts.
                            graf.DrawString("Run", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 14)
                            ' Relay models are recognised only by the name prefix, and get "RQ" in
                            ' the header instead of "DQ".
                            If str(0).StartsWith("8 DI 8 R") Or str(0).StartsWith("16 DI 16 R") Then
                                ' Byte counts times 8 give the point counts. For example, str(3) =
                                ' "2" and str(4) = "2" give "16 DI / 16 DQ".
                                graf.DrawString(str(3) * 8 & " DI / " & str(4) * 8 & " RQ", New Font("Arial", 8.5), New SolidBrush(Color.White), 18 + GetStringLocation(graf, str(3) * 8 & " DI / " & str(4) * 8 & " RQ"), 0)
                            Else
                                ' The header is centred at 18 plus the offset GetStringLocation
                                ' computes for the very same text. With str(3) = "1" and str(4) =
                                ' "1" it reads "8 DI / 8 DQ".
                                graf.DrawString(str(3) * 8 & " DI / " & str(4) * 8 & " DQ", New Font("Arial", 8.5), New SolidBrush(Color.White), 18 + GetStringLocation(graf, str(3) * 8 & " DI / " & str(4) * 8 & " DQ"), 0)
                            End If
                            ' In the 8/8 layout, input byte str(5) fills the top right and output
                            ' byte str(6) the bottom right. The 16/16 layout uses the right column
                            ' for output bytes str(6) and str(6)+1, and the left column for input
                            ' bytes str(5) and str(5)+1.
                            If str(3) = 1 Then
                                ' Input bits .0 to .7 take the eight top rows at 13-pixel steps,
                                ' from 27 to 118.
                                graf.DrawString("I " & str(5) & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 27)
                                graf.DrawString("I " & str(5) & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 40)
                                graf.DrawString("I " & str(5) & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 53)
                                graf.DrawString("I " & str(5) & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 66)
                                graf.DrawString("I " & str(5) & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 79)
                                graf.DrawString("I " & str(5) & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 92)
                                graf.DrawString("I " & str(5) & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 105)
                                graf.DrawString("I " & str(5) & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 118)
                                ' The rating caption comes from the order code ending: "00)" and
                                ' "20)" have a caption, and any other ending leaves y = 144 blank.
                                If strAd(1).EndsWith("00)") Then
                                    ' The rating caption sits on the centre row at y = 144,
                                    ' between the input half and the output half.
                                    graf.DrawString("Q.Current 0.5 A.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(graf, "Q.Current 0.5 A."), 144)
                                ElseIf strAd(1).EndsWith("20)") Then
                                    graf.DrawString("Q.Current 2.0 A.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(graf, "Q.Current 0.5 A."), 144)
                                End If
                                ' Output byte str(6) fills rows 170 to 261 in the right column, so
                                ' an 8/8 module uses only that column for addresses.
                                graf.DrawString("Q " & str(6) & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 170)
                                graf.DrawString("Q " & str(6) & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 183)
                                graf.DrawString("Q " & str(6) & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 196)
                                graf.DrawString("Q " & str(6) & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 209)
                                graf.DrawString("Q " & str(6) & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 222)
                                graf.DrawString("Q " & str(6) & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 235)
                                graf.DrawString("Q " & str(6) & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 248)
                                graf.DrawString("Q " & str(6) & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 261)
                            Else
                                ' On the 16/16 picture the right column carries only outputs, with
                                ' byte str(6) in the top half.
                                graf.DrawString("Q " & str(6) & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 27)
                                graf.DrawString("Q " & str(6) & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 40)
                                graf.DrawString("Q " & str(6) & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 53)
                                graf.DrawString("Q " & str(6) & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 66)
                                graf.DrawString("Q " & str(6) & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 79)
                                graf.DrawString("Q " & str(6) & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 92)
                                graf.DrawString("Q " & str(6) & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 105)
                                graf.DrawString("Q " & str(6) & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 118)

                                ' str(6) + 1 is numeric addition, so str(6) = "4" gives the labels
                                ' "Q 5.0" to "Q 5.7" in rows 170 to 261.
                                graf.DrawString("Q " & str(6) + 1 & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 170)
                                graf.DrawString("Q " & str(6) + 1 & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 183)
                                graf.DrawString("Q " & str(6) + 1 & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 196)
                                graf.DrawString("Q " & str(6) + 1 & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 209)
                                graf.DrawString("Q " & str(6) + 1 & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 222)
                                graf.DrawString("Q " & str(6) + 1 & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 235)
                                graf.DrawString("Q " & str(6) + 1 & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 248)
                                graf.DrawString("Q " & str(6) + 1 & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 261)
                                ' Each of these two captions is centred on its own text.
                                If strAd(1).EndsWith("00)") Then
                                    graf.DrawString("Q.Current 0.5 A.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(graf, "Q.Current 0.5 A."), 144)
                                ElseIf strAd(1).EndsWith("20)") Then
                                    graf.DrawString("Q.Current 2.0 A.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(graf, "Q.Current 2.0 A."), 144)
                                End If
                                ' The left column at x = 18 carries the inputs, starting with byte
                                ' str(5) in rows 27 to 118.
                                graf.DrawString("I " & str(5) & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 27)
                                graf.DrawString("I " & str(5) & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 40)
                                graf.DrawString("I " & str(5) & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 53)
                                graf.DrawString("I " & str(5) & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 66)
                                graf.DrawString("I " & str(5) & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 79)
                                graf.DrawString("I " & str(5) & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 92)
                                graf.DrawString("I " & str(5) & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 105)
                                graf.DrawString("I " & str(5) & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 118)
                                ' The second input byte, str(5) + 1, fills the lower left rows 170
                                ' to 261.
                                graf.DrawString("I " & str(5) + 1 & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 170)
                                graf.DrawString("I " & str(5) + 1 & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 183)
                                graf.DrawString("I " & str(5) + 1 & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 196)
                                graf.DrawString("I " & str(5) + 1 & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 209)
                                graf.DrawString("I " & str(5) + 1 & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 222)
                                graf.DrawString("I " & str(5) + 1 & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 235)
                                graf.DrawString("I " & str(5) + 1 & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 248)
                                graf.DrawString("I " & str(5) + 1 & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 261)
                                ' Only the 16/16 picture has Run and Stop rows in the left column
                                ' as well.
                                graf.DrawString("Run", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 14)
                                graf.DrawString("Stop", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 274)
                            End If
                            ' This Stop row at the foot of the right column is drawn for both DIDQ
                            ' layouts.
                            graf.DrawString("Stop", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 274)
                            ' The order code without its closing parenthesis is written in white
                            ' near the bottom edge, at x = 33 and y = 288.
                            graf.DrawString(Mid(strAd(1), 1, strAd(1).Length - 1), New Font("Arial", 8.5), New SolidBrush(Color.White), 33, 288)
                            ' Releasing the Graphics leaves the finished DIDQ picture in img.
                            graf.Dispose()
                        ElseIf word(0).StartsWith("DQ") Then
                            ' str(4) is the output byte count. 1 selects the 8-output picture, and
                            ' 2 selects a 16-output picture. Any other value, 0 included, selects
                            ' the 32-output picture.
                            If str(4) = 1 Then
                                ' A single output byte gets the 8OutputMC picture, whose rows are
                                ' 26 pixels apart.
                                img = System.Drawing.Bitmap.FromFile(apppath & "8OutputMC.png")
                            ElseIf str(4) = 2 Then
                                ' Only names starting with this exact prefix get the 16-output
                                ' picture with 26-pixel row spacing.
                                If str(0).StartsWith("16 RQ (SM-20016-5") Then
                                    img = System.Drawing.Bitmap.FromFile(apppath & "16OutputMC.png")
                                Else
                                    ' All other two-byte output names use 16Output.png, with
                                    ' 13-pixel rows and a rating caption on the centre row.
                                    img = System.Drawing.Bitmap.FromFile(apppath & "16Output.png")
                                End If
                            Else
                                ' The 32-output picture always labels four bytes, str(6) to str(6)
                                ' + 3, whatever count str(4) holds.
                                img = System.Drawing.Bitmap.FromFile(apppath & "32Output.png")
                            End If
                            Dim graf As Graphics = Graphics.FromImage(img)
                            Dim strAd() As String = Split(str(0), " (")
                            ' Run heads the right column on all three output pictures.
                            graf.DrawString("Run", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 14)
                            ' Only these three name prefixes count as relay modules. Every other
                            ' name in this branch gets the Digital Output header.
                            If str(0).StartsWith("8 RQ") Or str(0).StartsWith("16 RQ") Or str(0).StartsWith("32 RQ") Then
                                ' The header count is str(4) * 8, so str(4) = "2" gives "16 Relay
                                ' Output", centred on its own width.
                                graf.DrawString(str(4) * 8 & " Relay Output", New Font("Arial", 8.5), New SolidBrush(Color.White), 18 + GetStringLocation(graf, str(4) * 8 & " Relay Output"), 0)
                            Else
                                graf.DrawString(str(4) * 8 & " Digital Output", New Font("Arial", 8.5), New SolidBrush(Color.White), 18 + GetStringLocation(graf, str(4) * 8 & " Digital Output"), 0)
                            End If
                            ' Outputs on this picture use every other row (27, 53, 79, 105, then
                            ' 170 to 248), 26 pixels apart, to match the wider spacing of that
                            ' image.
                            If str(4) = 1 Then
                                ' Bits .0 to .3 sit at 27, 53, 79 and 105 in the top half.
                                graf.DrawString("Q " & str(6) & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 27)
                                graf.DrawString("Q " & str(6) & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 53)
                                graf.DrawString("Q " & str(6) & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 79)
                                graf.DrawString("Q " & str(6) & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 105)
                                ' Bits .4 to .7 continue in the bottom half at 170, 196, 222 and
                                ' 248, skipping the centre band.
                                graf.DrawString("Q " & str(6) & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 170)
                                graf.DrawString("Q " & str(6) & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 196)
                                graf.DrawString("Q " & str(6) & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 222)
                                graf.DrawString("Q " & str(6) & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 248)
                            ElseIf str(4) = 2 Then
                                ' Here byte str(6)+1 goes in the right column and byte str(6) in
                                ' the left column, both using the 26-pixel spacing.
                                If str(0).StartsWith("16 RQ (SM-20016-5") Then
                                    ' With str(6) = "6", the right column shows "Q 7.0" to "Q
                                    ' 7.7".
                                    graf.DrawString("Q " & str(6) + 1 & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 27)
                                    graf.DrawString("Q " & str(6) + 1 & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 53)
                                    graf.DrawString("Q " & str(6) + 1 & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 79)
                                    graf.DrawString("Q " & str(6) + 1 & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 105)
                                    graf.DrawString("Q " & str(6) + 1 & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 170)
                                    graf.DrawString("Q " & str(6) + 1 & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 196)
                                    graf.DrawString("Q " & str(6) + 1 & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 222)
                                    graf.DrawString("Q " & str(6) + 1 & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 248)
                                    ' The lower address byte, str(6), goes to the left column at x
                                    ' = 18, on the same 26-pixel rows as the right column.
                                    graf.DrawString("Q " & str(6) & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 27)
                                    graf.DrawString("Q " & str(6) & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 53)
                                    graf.DrawString("Q " & str(6) & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 79)
                                    graf.DrawString("Q " & str(6) & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 105)
                                    graf.DrawString("Q " & str(6) & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 170)
                                    graf.DrawString("Q " & str(6) & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 196)
                                    graf.DrawString("Q " & str(6) & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 222)
                                    graf.DrawString("Q " & str(6) & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 248)

                                    ' Only this 16-output picture, which uses both columns,
                                    ' repeats Run and Stop in the left column.
                                    graf.DrawString("Run", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 14)
                                    graf.DrawString("Stop", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 274)
                                Else
                                    ' The other 16-output names keep to the right column with
                                    ' 13-pixel rows, with byte str(6) from 27 to 118 on top.
                                    graf.DrawString("Q " & str(6) & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 27)
                                    graf.DrawString("Q " & str(6) & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 40)
                                    graf.DrawString("Q " & str(6) & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 53)
                                    graf.DrawString("Q " & str(6) & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 66)
                                    graf.DrawString("Q " & str(6) & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 79)
                                    graf.DrawString("Q " & str(6) & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 92)
                                    graf.DrawString("Q " & str(6) & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 105)
                                    graf.DrawString("Q " & str(6) & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 118)
                                    ' The rating caption on the centre row follows the same
                                    ' order-code endings as on the DIDQ pictures.
                                    If strAd(1).EndsWith("00)") Then
                                        graf.DrawString("Q.Current 0.5 A.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(graf, "Q.Current 0.5 A."), 144)
                                    ElseIf strAd(1).EndsWith("20)") Then
                                        graf.DrawString("Q.Current 2.0 A.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(graf, "Q.Current 2.0 A."), 144)
                                    End If

                                    ' Byte str(6) + 1 fills the lower right rows 170 to 261.
                                    graf.DrawString("Q " & str(6) + 1 & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 170)
                                    graf.DrawString("Q " & str(6) + 1 & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 183)
                                    graf.DrawString("Q " & str(6) + 1 & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 196)
                                    graf.DrawString("Q " & str(6) + 1 & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 209)
                                    graf.DrawString("Q " & str(6) + 1 & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 222)
                                    graf.DrawString("Q " & str(6) + 1 & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 235)
                                    graf.DrawString("Q " & str(6) + 1 & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 248)
                                    graf.DrawString("Q " & str(6) + 1 & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 261)
                                End If
                            Else
                                ' The 32-output layout puts bytes str(6)+2 and +3 in the right
                                ' column and bytes str(6) and +1 in the left column. With str(6) =
                                ' "10", the left column shows bytes 10 and 11 and the right column
                                ' 12 and 13.
                                graf.DrawString("Q " & str(6) + 2 & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 27)
                                ' The rows step by 13 from 27, so bit .7 of byte str(6) + 2 lands
                                ' at 118.
                                graf.DrawString("Q " & str(6) + 2 & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 40)
                                graf.DrawString("Q " & str(6) + 2 & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 53)
                                graf.DrawString("Q " & str(6) + 2 & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 66)
                                graf.DrawString("Q " & str(6) + 2 & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 79)
                                graf.DrawString("Q " & str(6) + 2 & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 92)
                                graf.DrawString("Q " & str(6) + 2 & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 105)
                                graf.DrawString("Q " & str(6) + 2 & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 118)

                                ' Byte str(6) + 3 completes the right column from 170 to 261.
                                graf.DrawString("Q " & str(6) + 3 & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 170)
                                graf.DrawString("Q " & str(6) + 3 & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 183)
                                graf.DrawString("Q " & str(6) + 3 & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 196)
                                graf.DrawString("Q " & str(6) + 3 & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 209)
                                graf.DrawString("Q " & str(6) + 3 & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 222)
                                graf.DrawString("Q " & str(6) + 3 & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 235)
                                graf.DrawString("Q " & str(6) + 3 & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 248)
                                graf.DrawString("Q " & str(6) + 3 & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 261)
                                ' The rating caption follows the same order-code endings, centred
                                ' on its own text.
                                If strAd(1).EndsWith("00)") Then
                                    graf.DrawString("Q.Current 0.5 A.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(graf, "Q.Current 0.5 A."), 144)
                                ElseIf strAd(1).EndsWith("20)") Then
                                    graf.DrawString("Q.Current 2.0 A.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(graf, "Q.Current 2.0 A."), 144)
                                End If

                                ' The left column starts at the lowest byte, str(6). Reading top
                                ' left, bottom left, top right, bottom right gives the four bytes
                                ' in address order.
                                graf.DrawString("Q " & str(6) & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 27)
                                graf.DrawString("Q " & str(6) & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 40)
                                graf.DrawString("Q " & str(6) & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 53)
                                graf.DrawString("Q " & str(6) & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 66)
                                graf.DrawString("Q " & str(6) & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 79)
                                graf.DrawString("Q " & str(6) & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 92)
                                graf.DrawString("Q " & str(6) & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 105)
                                graf.DrawString("Q " & str(6) & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 118)

                                ' Byte str(6) + 1 fills the lower left rows 170 to 261.
                                graf.DrawString("Q " & str(6) + 1 & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 170)
                                graf.DrawString("Q " & str(6) + 1 & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 183)
                                graf.DrawString("Q " & str(6) + 1 & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 196)
                                graf.DrawString("Q " & str(6) + 1 & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 209)
                                graf.DrawString("Q " & str(6) + 1 & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 222)
                                graf.DrawString("Q " & str(6) + 1 & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 235)
                                graf.DrawString("Q " & str(6) + 1 & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 248)
                                graf.DrawString("Q " & str(6) + 1 & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 261)

                                ' With both columns in use, the 32-output picture carries Run and
                                ' Stop on the left as well.
                                graf.DrawString("Run", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 14)
                                graf.DrawString("Stop", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 274)
                            End If
                            ' This Stop and the order code below are shared by all three output
                            ' layouts, so they are drawn once, after the layout choice.
                            graf.DrawString("Stop", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 274)
                            graf.DrawString(Mid(strAd(1), 1, strAd(1).Length - 1), New Font("Arial", 8.5), New SolidBrush(Color.White), 33, 288)
                            graf.Dispose()
                        ElseIf word(0).StartsWith("DI") Then
                            ' Any input byte count up to 2 uses the 16-input picture, which always
                            ' labels two bytes, str(5) and str(5)+1.
                            If str(3) > 2 Then
                                ' A count above 2, such as "4", selects the 32-input picture.
                                img = System.Drawing.Bitmap.FromFile(apppath & "32Input.png")
                            Else
                                img = System.Drawing.Bitmap.FromFile(apppath & "16Input.png")
                            End If
                            Dim graf As Graphics = Graphics.FromImage(img)
                            Dim strAd() As String = Split(str(0), " (")
                            ' Run heads the right column on both input pictures.
                            graf.DrawString("Run", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 14)
                            ' The header is the byte count times eight, so str(3) = "4" gives "32
                            ' Digital Input", centred on its own text.
                            graf.DrawString(str(3) * 8 & " Digital Input", New Font("Arial", 8.5), New SolidBrush(Color.White), 18 + GetStringLocation(graf, str(3) * 8 & " Digital Input"), 0)
                            ' This repeats the test that chose the picture, so the labels always
                            ' match the loaded layout.
                            If str(3) > 2 Then
                                ' The 32-input layout mirrors the 32-output layout: bytes +2 and
                                ' +3 on the right, bytes 0 and +1 on the left.
                                graf.DrawString("I " & str(5) + 2 & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 27)
                                ' Each bit row sits 13 pixels below the previous one, down to .7
                                ' at 118.
                                graf.DrawString("I " & str(5) + 2 & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 40)
                                graf.DrawString("I " & str(5) + 2 & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 53)
                                graf.DrawString("I " & str(5) + 2 & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 66)
                                graf.DrawString("I " & str(5) + 2 & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 79)
                                graf.DrawString("I " & str(5) + 2 & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 92)
                                graf.DrawString("I " & str(5) + 2 & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 105)
                                graf.DrawString("I " & str(5) + 2 & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 118)

                                ' Byte str(5) + 3 fills the lower right rows 170 to 261.
                                graf.DrawString("I " & str(5) + 3 & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 170)
                                graf.DrawString("I " & str(5) + 3 & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 183)
                                graf.DrawString("I " & str(5) + 3 & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 196)
                                graf.DrawString("I " & str(5) + 3 & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 209)
                                graf.DrawString("I " & str(5) + 3 & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 222)
                                graf.DrawString("I " & str(5) + 3 & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 235)
                                graf.DrawString("I " & str(5) + 3 & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 248)
                                graf.DrawString("I " & str(5) + 3 & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 261)

                                ' The lowest byte, str(5), fills the top left rows, as in the
                                ' 32-output layout.
                                graf.DrawString("I " & str(5) & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 27)
                                graf.DrawString("I " & str(5) & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 40)
                                graf.DrawString("I " & str(5) & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 53)
                                graf.DrawString("I " & str(5) & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 66)
                                graf.DrawString("I " & str(5) & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 79)
                                graf.DrawString("I " & str(5) & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 92)
                                graf.DrawString("I " & str(5) & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 105)
                                graf.DrawString("I " & str(5) & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 118)

                                ' Byte str(5) + 1 fills the lower left rows 170 to 261.
                                graf.DrawString("I " & str(5) + 1 & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 170)
                                graf.DrawString("I " & str(5) + 1 & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 183)
                                graf.DrawString("I " & str(5) + 1 & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 196)
                                graf.DrawString("I " & str(5) + 1 & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 209)
                                graf.DrawString("I " & str(5) + 1 & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 222)
                                graf.DrawString("I " & str(5) + 1 & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 235)
                                graf.DrawString("I " & str(5) + 1 & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 248)
                                graf.DrawString("I " & str(5) + 1 & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 261)

                                ' Both columns are in use on the 32-input picture, so Run and Stop
                                ' appear on the left too.
                                graf.DrawString("Run", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 14)
                                graf.DrawString("Stop", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 274)
                            Else
                                ' The 16-input picture uses only the right column, with byte
                                ' str(5) at rows 27 to 118.
                                graf.DrawString("I " & str(5) & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 27)
                                graf.DrawString("I " & str(5) & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 40)
                                graf.DrawString("I " & str(5) & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 53)
                                graf.DrawString("I " & str(5) & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 66)
                                graf.DrawString("I " & str(5) & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 79)
                                graf.DrawString("I " & str(5) & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 92)
                                graf.DrawString("I " & str(5) & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 105)
                                graf.DrawString("I " & str(5) & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 118)

                                ' Byte str(5) + 1 fills the lower right rows 170 to 261.
                                graf.DrawString("I " & str(5) + 1 & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 170)
                                graf.DrawString("I " & str(5) + 1 & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 183)
                                graf.DrawString("I " & str(5) + 1 & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 196)
                                graf.DrawString("I " & str(5) + 1 & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 209)
                                graf.DrawString("I " & str(5) + 1 & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 222)
                                graf.DrawString("I " & str(5) + 1 & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 235)
                                graf.DrawString("I " & str(5) + 1 & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 248)
                                graf.DrawString("I " & str(5) + 1 & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 261)
                            End If
                            ' The Stop row and the order code are shared by both input layouts.
                            graf.DrawString("Stop", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 274)
                            graf.DrawString(Mid(strAd(1), 1, strAd(1).Length - 1), New Font("Arial", 8.5), New SolidBrush(Color.White), 33, 288)
                            graf.Dispose()
                        ElseIf word(0).StartsWith("AIAQ") Then
                            ' The combined analog module has a single picture, whatever its
                            ' channel counts.
                            img = System.Drawing.Bitmap.FromFile(apppath & "AnalogInputOutput.png")
                            Dim graf As Graphics = Graphics.FromImage(img)
                            Dim strAd() As String = Split(str(0), " (")
                            graf.DrawString("Run", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 14)
                            ' The header text is fixed and is not computed from str(3) or str(4).
                            graf.DrawString("4 AI / 2 AQ", New Font("Arial", 8.5), New SolidBrush(Color.White), 18 + GetStringLocation(graf, "4 AI / 2 AQ"), 0)
                            ' Mode values 51, 68 and 85 in str(7) make channel 0 a double word
                            ' (ID), and channel 1 then gets no row of its own. Any other value
                            ' gives each channel a word (IW).
                            If str(7) = 51 Or str(7) = 68 Or str(7) = 85 Then
                                ' str(3) is the input byte count, and each word channel takes 2
                                ' bytes, so channel k is shown when str(3) exceeds 2k. With str(5)
                                ' = "20", CH1 is IW 22 and CH2 is IW 24 or ID 24.
                                If str(3) > 0 Then
                                    ' Each channel takes a name row and an address row 13 pixels
                                    ' apart, with CH 0 at 27 and its address at 40.
                                    graf.DrawString("CH 0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 27)
                                    ' In double-word mode the CH 0 address covers the 4 bytes from
                                    ' str(5), so rows 53 and 66 stay blank for CH 1.
                                    graf.DrawString("ID " & str(5), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 40)
                                End If
                            Else
                                ' In word mode, str(3) = "4" draws CH 0 and CH 1, while "2" draws
                                ' only CH 0, because CH 1 needs more than 2 bytes.
                                If str(3) > 0 Then
                                    graf.DrawString("CH 0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 27)
                                    graf.DrawString("IW " & str(5), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 40)
                                End If
                                If str(3) > 2 Then
                                    ' CH 1 takes rows 53 and 66, and its word starts 2 bytes after
                                    ' CH 0's.
                                    graf.DrawString("CH 1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 53)
                                    graf.DrawString("IW " & str(5) + 2, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 66)
                                End If
                            End If
                            ' str(8) sets the same word or double-word choice for the CH2 and CH3
                            ' pair as str(7) does for CH0 and CH1.
                            If str(8) = 51 Or str(8) = 68 Or str(8) = 85 Then
                                ' The CH 2 double word starts at str(5) + 4, after the four bytes
                                ' of channels 0 and 1, and needs a byte count above 4.
                                If str(3) > 4 Then
                                    graf.DrawString("CH 2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 79)
                                    graf.DrawString("ID " & str(5) + 4, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 92)
                                End If
                            Else
                                ' In word mode CH 2 and CH 3 sit at +4 and +6, so str(3) = "8"
                                ' draws all four channels.
                                If str(3) > 4 Then
                                    graf.DrawString("CH 2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 79)
                                    graf.DrawString("IW " & str(5) + 4, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 92)
                                End If
                                ' CH 3, at rows 105 and 118, needs more than 6 input bytes.
                                If str(3) > 6 Then
                                    graf.DrawString("CH 3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 105)
                                    graf.DrawString("IW " & str(5) + 6, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 118)
                                End If
                            End If
                            ' An order code ending in "00)" gets the 12-bit output caption, and
                            ' every other ending gets 16 bits.
                            If strAd(1).EndsWith("00)") Then
                                ' This caption is centred on its own text, like the other
                                ' centre-row captions.
                                graf.DrawString("AI 16 B / AQ 12 B", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(graf, "AI 16 B / AQ 12 B"), 144)
                            Else
                                graf.DrawString("AI 16 B / AQ 16 B", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(graf, "AI 16 B / AQ 16 B"), 144)
                            End If
                            ' The two output channels are words 2 bytes apart, at str(6) and
                            ' str(6)+2. Each channel offers the 5 V, 10 V and 20 mA rows.
                            graf.DrawString("CH0 QW " & str(6) & " 5 V.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(graf, "CH0 QW " & str(6) & " 5 V."), 170)
                            ' The 10 V and 20 mA range rows go in the right column under the
                            ' centred CH0 line, at 183 and 196.
                            graf.DrawString("10 V.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 183)
                            graf.DrawString("20 Ma.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 196)

                            ' The CH1 block starts at 222, 52 pixels below CH0's, which leaves the
                            ' row at 209 blank.
                            graf.DrawString("CH1 QW " & str(6) + 2 & " 5 V.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(graf, "CH0 QW " & str(6) + 2 & " 5 V."), 222)
                            ' The CH1 range rows sit at 235 and 248.
                            graf.DrawString("10 V.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 235)
                            graf.DrawString("20 Ma.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 248)

                            ' The Stop row and the order code close the picture, as on the digital
                            ' modules.
                            graf.DrawString("Stop", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 274)
                            graf.DrawString(Mid(strAd(1), 1, strAd(1).Length - 1), New Font("Arial", 8.5), New SolidBrush(Color.White), 33, 288)
                            graf.Dispose()
                        ElseIf word(0).StartsWith("AI1L") Then
                            ' The single load-cell module reuses the 4-input picture, with one
                            ' double-word channel at str(5).
                            img = System.Drawing.Bitmap.FromFile(apppath & "AnalogInput4.png")
                            Dim graf As Graphics = Graphics.FromImage(img)
                            Dim strAd() As String = Split(str(0), " (")
                            graf.DrawString("Run", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 14)
                            ' The header is fixed text, drawn in white and centred at the top.
                            graf.DrawString("1 Loadcell", New Font("Arial", 8.5), New SolidBrush(Color.White), 18 + GetStringLocation(graf, "1 Loadcell"), 0)
                            ' The single channel is drawn whatever str(3) holds, because this
                            ' branch reads no byte count.
                            graf.DrawString("CH 0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 27)
                            graf.DrawString("ID " & str(5), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 40)
                            ' The "20 Bits" caption is fixed text on the centre row.
                            graf.DrawString("20 Bits", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(graf, "20 Bits"), 144)
                            graf.DrawString("Stop", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 274)
                            graf.DrawString(Mid(strAd(1), 1, strAd(1).Length - 1), New Font("Arial", 8.5), New SolidBrush(Color.White), 33, 288)
                            graf.Dispose()
                        ElseIf word(0).StartsWith("AI2L") Then
                            ' The two-load-cell module uses the 8-input picture, with one channel
                            ' in each half.
                            img = System.Drawing.Bitmap.FromFile(apppath & "AnalogInput.png")
                            Dim graf As Graphics = Graphics.FromImage(img)
                            Dim strAd() As String = Split(str(0), " (")
                            graf.DrawString("Run", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 14)
                            graf.DrawString("2 Loadcell", New Font("Arial", 8.5), New SolidBrush(Color.White), 18 + GetStringLocation(graf, "2 Loadcell"), 0)
                            graf.DrawString("CH 0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 27)
                            graf.DrawString("ID " & str(5), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 40)
                            ' CH 1 starts the bottom half at 170, and its address follows one row
                            ' lower at 183.
                            graf.DrawString("CH 1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 170)
                            ' The second load-cell channel is a double word, so it sits 4 bytes
                            ' after the first.
                            graf.DrawString("ID " & str(5) + 4, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 183)
                            ' Both load-cell branches show the same fixed "20 Bits" caption.
                            graf.DrawString("20 Bits", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(graf, "20 Bits"), 144)
                            graf.DrawString("Stop", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 274)
                            graf.DrawString(Mid(strAd(1), 1, strAd(1).Length - 1), New Font("Arial", 8.5), New SolidBrush(Color.White), 33, 288)
                            graf.Dispose()
                        ElseIf word(0).StartsWith("AI") Then
                            ' Kinds starting with "AI4" get the 4-input picture, and all other
                            ' "AI" kinds get the 8-input one.
                            If word(0).StartsWith("AI4") Then
                                ' A kind starting with "AI4" loads AnalogInput4.png. Kinds
                                ' starting with "AI8", and any other AI kind, load
                                ' AnalogInput.png.
                                img = System.Drawing.Bitmap.FromFile(apppath & "AnalogInput4.png")
                            Else
                                img = System.Drawing.Bitmap.FromFile(apppath & "AnalogInput.png")
                            End If
                            Dim graf As Graphics = Graphics.FromImage(img)
                            Dim strAd() As String = Split(str(0), " (")
                            graf.DrawString("Run", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 14)
                            ' The same prefix test chooses the header text, either "4 Analog
                            ' Input" or "8 Analog Input".
                            If word(0).StartsWith("AI4") Then
                                graf.DrawString("4 Analog Input", New Font("Arial", 8.5), New SolidBrush(Color.White), 18 + GetStringLocation(graf, "8 Analog Input"), 0)
                            Else
                                graf.DrawString("8 Analog Input", New Font("Arial", 8.5), New SolidBrush(Color.White), 18 + GetStringLocation(graf, "8 Analog Input"), 0)
                            End If

                            ' These are the same mode values and byte thresholds as the combined
                            ' analog module. str(7) covers channels 0 and 1, and str(8) covers
                            ' channels 2 and 3.
                            If str(7) = 51 Or str(7) = 68 Or str(7) = 85 Then
                                ' CH 0 needs more than 0 input bytes. In double-word mode its
                                ' address covers bytes str(5) to str(5) + 3.
                                If str(3) > 0 Then
                                    graf.DrawString("CH 0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 27)
                                    graf.DrawString("ID " & str(5), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 40)
                                End If
                            Else
                                ' In word mode CH 0 is IW str(5) and CH 1 is IW str(5) + 2, as on
                                ' the combined module.
                                If str(3) > 0 Then
                                    graf.DrawString("CH 0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 27)
                                    graf.DrawString("IW " & str(5), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 40)
                                End If
                                If str(3) > 2 Then
                                    graf.DrawString("CH 1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 53)
                                    graf.DrawString("IW " & str(5) + 2, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 66)
                                End If
                            End If
                            ' str(8) governs channels 2 and 3, from byte str(5) + 4.
                            If str(8) = 51 Or str(8) = 68 Or str(8) = 85 Then
                                If str(3) > 4 Then
                                    graf.DrawString("CH 2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 79)
                                    graf.DrawString("ID " & str(5) + 4, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 92)
                                End If
                            Else
                                If str(3) > 4 Then
                                    graf.DrawString("CH 2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 79)
                                    graf.DrawString("IW " & str(5) + 4, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 92)
                                End If
                                If str(3) > 6 Then
                                    graf.DrawString("CH 3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 105)
                                    graf.DrawString("IW " & str(5) + 6, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 118)
                                End If
                            End If
                            ' Every kind in this branch shows "16 Bits" on the centre row,
                            ' whichever picture was loaded.
                            graf.DrawString("16 Bits", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(graf, "16 Bits"), 144)
                            ' Only kinds starting with "AI8" get channels 4 to 7, driven by str(9)
                            ' and str(10) and byte counts above 8. Other "AI" kinds except "AI4"
                            ' use the 8-input picture but label four channels at most.
                            If word(0).StartsWith("AI8") Then
                                ' str(9) governs channels 4 and 5 in the bottom half, starting at
                                ' byte str(5) + 8.
                                If str(9) = 51 Or str(9) = 68 Or str(9) = 85 Then
                                    ' In double-word mode CH 4 covers bytes +8 to +11, so rows 196
                                    ' and 209 stay blank.
                                    If str(3) > 8 Then
                                        graf.DrawString("CH 4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 170)
                                        graf.DrawString("ID " & str(5) + 8, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 183)
                                    End If
                                Else
                                    ' In word mode, str(3) = "12" draws CH 4 and CH 5 but not CH
                                    ' 6.
                                    If str(3) > 8 Then
                                        graf.DrawString("CH 4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 170)
                                        graf.DrawString("IW " & str(5) + 8, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 183)
                                    End If
                                    ' CH 5, at rows 196 and 209, needs more than 10 input bytes.
                                    If str(3) > 10 Then
                                        graf.DrawString("CH 5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 196)
                                        graf.DrawString("IW " & str(5) + 10, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 209)
                                    End If
                                End If
                                ' str(10) governs channels 6 and 7, from byte str(5) + 12.
                                If str(10) = 51 Or str(10) = 68 Or str(10) = 85 Then
                                    If str(3) > 12 Then
                                        graf.DrawString("CH 6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 222)
                                        graf.DrawString("ID " & str(5) + 12, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 235)
                                    End If
                                Else
                                    ' In word mode CH 6 is the word at +12, on rows 222 and 235.
                                    If str(3) > 12 Then
                                        graf.DrawString("CH 6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 222)
                                        graf.DrawString("IW " & str(5) + 12, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 235)
                                    End If
                                    ' CH 7 at +14 needs more than 14 bytes, so str(3) = "16" fills
                                    ' all eight channels.
                                    If str(3) > 14 Then
                                        graf.DrawString("CH 7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 248)
                                        graf.DrawString("IW " & str(5) + 14, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 261)
                                    End If
                                End If
                            End If
                            ' The Stop row and the order code are shared by both analog-input
                            ' pictures.
                            graf.DrawString("Stop", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 274)
                            graf.DrawString(Mid(strAd(1), 1, strAd(1).Length - 1), New Font("Arial", 8.5), New SolidBrush(Color.White), 33, 288)
                            graf.Dispose()
                        ElseIf word(0).StartsWith("AQ") Then
                            ' The analog output picture always shows four channels.
                            img = System.Drawing.Bitmap.FromFile(apppath & "AnalogOutput.png")
                            Dim graf As Graphics = Graphics.FromImage(img)
                            Dim strAd() As String = Split(str(0), " (")
                            graf.DrawString("Run", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 14)
                            ' The header is fixed, and the four channel blocks below are drawn
                            ' whatever str(4) holds.
                            graf.DrawString("4 Analog Output", New Font("Arial", 8.5), New SolidBrush(Color.White), 18 + GetStringLocation(graf, "4 Analog Output"), 0)
                            ' As with the combined module, only an order code ending in "00)" gets
                            ' the 12-bit caption.
                            If strAd(1).EndsWith("00)") Then
                                graf.DrawString("12 Bits", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(graf, "16 Bits"), 144)
                            Else
                                ' Order codes that do not end in "00)" get the 16 Bits caption.
                                graf.DrawString("16 Bits", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(graf, "16 Bits"), 144)
                            End If

                            ' The four output words sit 2 bytes apart, from str(6) to str(6)+6.
                            ' Each is followed by its 10 V and 20 mA rows.
                            graf.DrawString("CH0 QW " & str(6) & " 5 V.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(graf, "CH0 QW " & str(6) & " 5 V."), 27)
                            ' Each channel's 10 V and 20 mA range rows sit in the right column
                            ' under its centred line, here at 40 and 53.
                            graf.DrawString("10 V.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 40)
                            graf.DrawString("20 Ma.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 53)

                            ' The CH1 block starts at 79, 52 pixels (four rows) below CH0, and its
                            ' word is 2 bytes further on.
                            graf.DrawString("CH1 QW " & str(6) + 2 & " 5 V.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(graf, "CH0 QW " & str(6) + 2 & " 5 V."), 79)
                            graf.DrawString("10 V.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 92)
                            graf.DrawString("20 Ma.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 105)

                            ' CH2 starts the bottom half at 170, with its range rows at 183 and
                            ' 196.
                            graf.DrawString("CH2 QW " & str(6) + 4 & " 5 V.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(graf, "CH0 QW " & str(6) + 4 & " 5 V."), 170)
                            graf.DrawString("10 V.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 183)
                            graf.DrawString("20 Ma.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 196)

                            ' 27 + 195, 27 + 208 and 27 + 221 give rows 222, 235 and 248, the last
                            ' channel block in the bottom half.
                            graf.DrawString("CH3 QW " & str(6) + 6 & " 5 V.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(graf, "CH0 QW " & str(6) + 6 & " 5 V."), 27 + 195)
                            ' The CH3 range rows sit at 235 and 248.
                            graf.DrawString("10 V.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 27 + 208)
                            graf.DrawString("20 Ma.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 27 + 221)

                            ' The Stop row and the order code close the output picture.
                            graf.DrawString("Stop", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 274)
                            graf.DrawString(Mid(strAd(1), 1, strAd(1).Length - 1), New Font("Arial", 8.5), New SolidBrush(Color.White), 33, 288)
                            graf.Dispose()
                        ElseIf word(0).StartsWith("RemCPU") Then
                            ' The remote CPU has its own picture and reads only str(5) and str(7)
                            ' of its record.
                            img = System.Drawing.Bitmap.FromFile(apppath & "Remote.png")
                            Dim graf As Graphics = Graphics.FromImage(img)
                            Dim strAd() As String = Split(str(0), " (")
                            graf.DrawString("Run", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 14)
                            ' The header is fixed text, centred at the top.
                            graf.DrawString("Remote IO CPU", New Font("Arial", 8.5), New SolidBrush(Color.White), 18 + GetStringLocation(graf, "Remote IO CPU"), 0)
                            ' The remote CPU shows only its input byte str(5) and its ID from
                            ' str(7).
                            graf.DrawString("IB " & str(5), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 27)

                            ' str(7) is appended as stored and centred on the middle row at 144.
                            graf.DrawString("Cpu ID:" & str(7), New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(graf, "Cpu ID:" & str(7)), 144)

                            graf.DrawString(Mid(strAd(1), 1, strAd(1).Length - 1), New Font("Arial", 8.5), New SolidBrush(Color.White), 33, 288)
                            graf.Dispose()
                        ElseIf word(0).StartsWith("CP100") Or word(0).StartsWith("CP101") Then
                            ' CP100 and CP101 kinds share one picture. Only the centre caption
                            ' differs between them.
                            img = System.Drawing.Bitmap.FromFile(apppath & "CP100.png")
                            Dim graf As Graphics = Graphics.FromImage(img)
                            Dim strAd() As String = Split(str(0), " (")
                            graf.DrawString("Run", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 14)
                            graf.DrawString("Communication", New Font("Arial", 8.5), New SolidBrush(Color.White), 18 + GetStringLocation(graf, "Communication"), 0)
                            ' The kind prefix, not the order code, decides the interface caption.
                            If word(0).StartsWith("CP100") Then
                                graf.DrawString("2 x RS485/RS422", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(graf, "2 x RS485/RS422"), 144)
                            Else
                                graf.DrawString("2 x RS232", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18 + GetStringLocation(graf, "2 x RS232"), 144)
                            End If

                            ' Byte str(5) holds the status bits and byte str(6) the control bits.
                            ' The left column gives fixed names for each bit, in the same row
                            ' order.
                            graf.DrawString("I " & str(5) & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 27)
                            ' The status bits step down the right column by 13 pixels, from 27 to
                            ' 118.
                            graf.DrawString("I " & str(5) & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 40)
                            graf.DrawString("I " & str(5) & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 53)
                            graf.DrawString("I " & str(5) & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 66)
                            graf.DrawString("I " & str(5) & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 79)
                            graf.DrawString("I " & str(5) & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 92)
                            graf.DrawString("I " & str(5) & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 105)
                            graf.DrawString("I " & str(5) & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 118)

                            ' The control bits of byte str(6) fill rows 170 to 261.
                            graf.DrawString("Q " & str(6) & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 170)
                            graf.DrawString("Q " & str(6) & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 183)
                            graf.DrawString("Q " & str(6) & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 196)
                            graf.DrawString("Q " & str(6) & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 209)
                            graf.DrawString("Q " & str(6) & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 222)
                            graf.DrawString("Q " & str(6) & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 235)
                            graf.DrawString("Q " & str(6) & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 248)
                            graf.DrawString("Q " & str(6) & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 261)

                            ' The received data byte follows the status byte (IB str(5)+1), and
                            ' the sent data byte follows the control byte (QB str(6)+1).
                            graf.DrawString("Rcv.Byte IB " & str(5) + 1, New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 131)
                            ' The send byte line sits at 157, 26 pixels below the receive byte
                            ' line at 131, so the interface caption at 144 falls between them.
                            graf.DrawString("Snd.Byte QB " & str(6) + 1, New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 157)
                            graf.DrawString("Ch. Slc.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 27)
                            graf.DrawString("S.B.N.E", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 40)
                            graf.DrawString("R.B.N.E", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 53)
                            graf.DrawString("R.Comp.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 66)
                            graf.DrawString("Crc Err.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 79)
                            graf.DrawString("Frame 0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 92)
                            graf.DrawString("Frame 1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 105)
                            graf.DrawString("Frame 2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 118)
                            ' The control bit names line up with Q str(6).0 to .7 in the same way.
                            graf.DrawString("Ch. Slc.", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 170)
                            graf.DrawString("S. Data", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 183)
                            graf.DrawString("S. Flush", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 196)
                            graf.DrawString("R. Start", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 209)
                            graf.DrawString("R. Stop", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 222)
                            graf.DrawString("Frame 0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 235)
                            graf.DrawString("Frame 1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 248)
                            graf.DrawString("Frame 2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 261)
                            ' The Stop row and the order code close the communication picture.
                            graf.DrawString("Stop", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 274)
                            graf.DrawString(Mid(strAd(1), 1, strAd(1).Length - 1), New Font("Arial", 8.5), New SolidBrush(Color.White), 33, 288)
                            graf.Dispose()
                        ElseIf word(0).StartsWith("MotionControl") Then
                            ' The motion control picture is labelled from nibble fields str(7) to
                            ' str(10) for inputs and 2-bit fields in str(11) and str(12) for
                            ' outputs.
                            img = System.Drawing.Bitmap.FromFile(apppath & "MotionControl.png")
                            Dim graf As Graphics = Graphics.FromImage(img)
                            Dim strAd() As String = Split(str(0), " (")
                            graf.DrawString("Run", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 14)
                            ' The header is fixed text, centred at the top.
                            graf.DrawString("Motion Control", New Font("Arial", 8.5), New SolidBrush(Color.White), 18 + GetStringLocation(graf, "Motion Control"), 0)
                            If (str(7) And 15) = 0 Then graf.DrawString("I " & str(5) & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 27) Else graf.DrawString("ID " & str(5), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 27)
                            ' The high nibble of str(7) sets channel 1, whose slot starts 4 bytes
                            ' after channel 0, on row 40.
                            If (str(7) And 240) = 0 Then graf.DrawString("I " & str(5) + 4 & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 40) Else graf.DrawString("ID " & str(5) + 4, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 40)
                            ' str(8), str(9) and str(10) carry channels 2 and 3, 4 and 5, and 6
                            ' and 7, giving eight 4-byte slots from str(5) to str(5) + 28 on rows
                            ' 27 to 118.
                            If (str(8) And 15) = 0 Then graf.DrawString("I " & str(5) + 8 & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 53) Else graf.DrawString("ID " & str(5) + 8, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 53)
                            If (str(8) And 240) = 0 Then graf.DrawString("I " & str(5) + 12 & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 66) Else graf.DrawString("ID " & str(5) + 12, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 66)
                            If (str(9) And 15) = 0 Then graf.DrawString("I " & str(5) + 16 & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 79) Else graf.DrawString("ID " & str(5) + 16, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 79)
                            If (str(9) And 240) = 0 Then graf.DrawString("I " & str(5) + 20 & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 92) Else graf.DrawString("ID " & str(5) + 20, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 92)
                            If (str(10) And 15) = 0 Then graf.DrawString("I " & str(5) + 24 & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 105) Else graf.DrawString("ID " & str(5) + 24, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 105)
                            If (str(10) And 240) = 0 Then graf.DrawString("I " & str(5) + 28 & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 118) Else graf.DrawString("ID " & str(5) + 28, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 118)

                            ' str(11) and str(12) each hold four 2-bit output settings, masked by
                            ' 3, 12, 48 and 192. The eight output channels sit 4 bytes apart, from
                            ' str(6) to str(6)+28. A zero field gives a bit address. A field with
                            ' its lower bit set gives a word (QW). A field with only its upper bit
                            ' set gives a double word (QD). For example, str(11) = "6" gives QD
                            ' for channel 0 (6 And 3 = 2) and QW for channel 1 (6 And 12 = 4).
                            If (str(11) And 3) = 0 Then
                                ' An unset output channel shows the bit address of its slot's
                                ' first byte in black. Configured channels are drawn in their
                                ' group's colour.
                                graf.DrawString("Q " & str(6) & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 170)
                            Else
                                ' With Option Strict off, a nonzero And result counts as True.
                                ' This line therefore tests only the lower bit of the 2-bit field.
                                If str(11) And 1 Then
                                    ' For channel 0, a set lower bit gives a word label in brown.
                                    graf.DrawString("QW " & str(6), New Font("Arial", 8.5), New SolidBrush(Color.Brown), 62, 170)
                                Else
                                    graf.DrawString("QD " & str(6), New Font("Arial", 8.5), New SolidBrush(Color.Brown), 62, 170)
                                End If
                            End If

                            ' Mask 12 picks bits 2 and 3, the field of channel 1, whose slot is 4
                            ' bytes after channel 0.
                            If (str(11) And 12) = 0 Then
                                graf.DrawString("Q " & str(6) + 4 & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 183)
                            Else
                                ' Bit 2 alone decides between QW and QD here, as bit 0 does for
                                ' channel 0.
                                If str(11) And 4 Then
                                    graf.DrawString("QW " & str(6) + 4, New Font("Arial", 8.5), New SolidBrush(Color.Brown), 62, 183)
                                Else
                                    graf.DrawString("QD " & str(6) + 4, New Font("Arial", 8.5), New SolidBrush(Color.Brown), 62, 183)
                                End If
                            End If

                            ' Mask 48 picks bits 4 and 5 for channel 2, at str(6) + 8, still in
                            ' brown.
                            If (str(11) And 48) = 0 Then
                                graf.DrawString("Q " & str(6) + 8 & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 196)
                            Else
                                If str(11) And 16 Then
                                    graf.DrawString("QW " & str(6) + 8, New Font("Arial", 8.5), New SolidBrush(Color.Brown), 62, 196)
                                Else
                                    graf.DrawString("QD " & str(6) + 8, New Font("Arial", 8.5), New SolidBrush(Color.Brown), 62, 196)
                                End If
                            End If

                            ' Mask 192 picks bits 6 and 7 for channel 3, at str(6) + 12, the first
                            ' channel drawn in blue.
                            If (str(11) And 192) = 0 Then
                                graf.DrawString("Q " & str(6) + 12 & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 209)
                            Else
                                If str(11) And 64 Then
                                    ' Channels 0 to 2 are drawn in brown, 3 to 5 in blue and 6 to
                                    ' 7 in green. These colours match the three frequency words
                                    ' drawn below, so any change to the grouping must keep both in
                                    ' step.
                                    graf.DrawString("QW " & str(6) + 12, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 62, 209)
                                Else
                                    graf.DrawString("QD " & str(6) + 12, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 62, 209)
                                End If
                            End If

                            ' str(12) repeats the four masks for channels 4 to 7, starting at
                            ' str(6) + 16.
                            If (str(12) And 3) = 0 Then
                                graf.DrawString("Q " & str(6) + 16 & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 222)
                            Else
                                If str(12) And 1 Then
                                    graf.DrawString("QW " & str(6) + 16, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 62, 222)
                                Else
                                    graf.DrawString("QD " & str(6) + 16, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 62, 222)
                                End If
                            End If

                            ' Channel 5 sits at str(6) + 20 and is drawn in blue.
                            If (str(12) And 12) = 0 Then
                                graf.DrawString("Q " & str(6) + 20 & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 235)
                            Else
                                If str(12) And 4 Then
                                    graf.DrawString("QW " & str(6) + 20, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 62, 235)
                                Else
                                    graf.DrawString("QD " & str(6) + 20, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 62, 235)
                                End If
                            End If

                            ' Channel 6, at str(6) + 24, starts the green group.
                            If (str(12) And 48) = 0 Then
                                graf.DrawString("Q " & str(6) + 24 & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 248)
                            Else
                                If str(12) And 16 Then
                                    graf.DrawString("QW " & str(6) + 24, New Font("Arial", 8.5), New SolidBrush(Color.Green), 62, 248)
                                Else
                                    graf.DrawString("QD " & str(6) + 24, New Font("Arial", 8.5), New SolidBrush(Color.Green), 62, 248)
                                End If
                            End If

                            ' Channel 7, at str(6) + 28, takes the last output row, 261.
                            If (str(12) And 192) = 0 Then
                                graf.DrawString("Q " & str(6) + 28 & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 261)
                            Else
                                If str(12) And 64 Then
                                    graf.DrawString("QW " & str(6) + 28, New Font("Arial", 8.5), New SolidBrush(Color.Green), 62, 261)
                                Else
                                    graf.DrawString("QD " & str(6) + 28, New Font("Arial", 8.5), New SolidBrush(Color.Green), 62, 261)
                                End If
                            End If
                            ' The Stop row and the order code are drawn before the centre and
                            ' left-column labels.
                            graf.DrawString("Stop", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 274)
                            graf.DrawString(Mid(strAd(1), 1, strAd(1).Length - 1), New Font("Arial", 8.5), New SolidBrush(Color.White), 33, 288)
                            ' The three frequency words follow the eight 4-byte channel slots: 32
                            ' bytes, then words at +32, +34 and +36. Byte +38 and byte +39 come
                            ' after them.
                            graf.DrawString("Ch1 Frq. QW " & str(6) + 32, New Font("Arial", 8.5), New SolidBrush(Color.Brown), 18, 131)
                            ' The three frequency rows take 131, 144 and 157, the centre band that
                            ' other modules give to a single caption.
                            graf.DrawString("Ch2 Frq. QW " & str(6) + 34, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 18, 144)
                            graf.DrawString("Ch3 Frq. QW " & str(6) + 36, New Font("Arial", 8.5), New SolidBrush(Color.Green), 18, 157)

                            ' The left column labels bit k of byte str(6)+38 only when input
                            ' channel k has a nonzero nibble. An unconfigured channel leaves its
                            ' row blank.
                            If str(7) And 15 Then graf.DrawString("Q " & str(6) + 38 & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 27)
                            ' The high nibble of str(7) controls bit 1, on row 40, beside input
                            ' channel 1.
                            If str(7) And 240 Then graf.DrawString("Q " & str(6) + 38 & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 40)
                            ' The nibbles of str(8), str(9) and str(10) control bits 2 to 7 in the
                            ' same order, each on the row of its input channel.
                            If str(8) And 15 Then graf.DrawString("Q " & str(6) + 38 & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 53)
                            If str(8) And 240 Then graf.DrawString("Q " & str(6) + 38 & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 66)
                            If str(9) And 15 Then graf.DrawString("Q " & str(6) + 38 & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 79)
                            If str(9) And 240 Then graf.DrawString("Q " & str(6) + 38 & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 92)
                            If str(10) And 15 Then graf.DrawString("Q " & str(6) + 38 & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 105)
                            If str(10) And 240 Then graf.DrawString("Q " & str(6) + 38 & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 118)


                            ' Byte str(6)+39 carries one bit per output channel. Each bit is drawn
                            ' only when that channel's 2-bit field is nonzero, using the same
                            ' masks as the right column.
                            If str(11) And 3 Then graf.DrawString("Q " & str(6) + 39 & ".0", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 170)
                            ' Mask 12 controls bit 1 beside output channel 1, and each further
                            ' mask moves one bit and one row down.
                            If str(11) And 12 Then graf.DrawString("Q " & str(6) + 39 & ".1", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 183)
                            If str(11) And 48 Then graf.DrawString("Q " & str(6) + 39 & ".2", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 196)
                            If str(11) And 192 Then graf.DrawString("Q " & str(6) + 39 & ".3", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 209)
                            ' str(12)'s four fields control bits 4 to 7, beside output channels 4
                            ' to 7.
                            If str(12) And 3 Then graf.DrawString("Q " & str(6) + 39 & ".4", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 222)
                            If str(12) And 12 Then graf.DrawString("Q " & str(6) + 39 & ".5", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 235)
                            If str(12) And 48 Then graf.DrawString("Q " & str(6) + 39 & ".6", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 248)
                            If str(12) And 192 Then graf.DrawString("Q " & str(6) + 39 & ".7", New Font("Arial", 8.5), New SolidBrush(Color.Black), 18, 261)
                            graf.Dispose()
                        Else
                            ' Every kind prefix not matched above is drawn as a special module.
                            ' str(3) and str(4) are read as input and output byte counts.
                            img = System.Drawing.Bitmap.FromFile(apppath & "Special.png")
                            Dim graf As Graphics = Graphics.FromImage(img)
                            Dim strAd() As String = Split(str(0), " (")
                            graf.DrawString("Run", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 14)
                            ' The header is fixed text. The address rows below are built only from
                            ' str(3) to str(6).
                            graf.DrawString("Special Module", New Font("Arial", 8.5), New SolidBrush(Color.White), 18 + GetStringLocation(graf, "Special Module"), 0)
                            ' gap is the count of output bytes already drawn in the top half. With
                            ' no input bytes, the top half shows output bytes 0 to 7 and the
                            ' bottom half carries on from byte 8. With inputs present, the outputs
                            ' start in the bottom half at byte 0.
                            Dim gap As Integer = 0
                            ' Inputs take the top half whenever str(3) is positive, and at most
                            ' eight input byte rows fit there.
                            If str(3) > 0 Then
                                ' IB n sits at 27, and each further byte is 13 pixels lower, up to
                                ' IB n+7 at 118.
                                graf.DrawString("IB " & str(5), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 27)
                                If str(3) > 1 Then graf.DrawString("IB " & str(5) + 1, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 40)
                                If str(3) > 2 Then graf.DrawString("IB " & str(5) + 2, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 53)
                                If str(3) > 3 Then graf.DrawString("IB " & str(5) + 3, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 66)
                                If str(3) > 4 Then graf.DrawString("IB " & str(5) + 4, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 79)
                                If str(3) > 5 Then graf.DrawString("IB " & str(5) + 5, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 92)
                                If str(3) > 6 Then graf.DrawString("IB " & str(5) + 6, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 105)
                                If str(3) > 7 Then graf.DrawString("IB " & str(5) + 7, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 118)
                            Else
                                ' With no input bytes, the output bytes take the top half, up to
                                ' QB n+7 at 118.
                                If str(4) > 0 Then graf.DrawString("QB " & str(6), New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 27)
                                If str(4) > 1 Then graf.DrawString("QB " & str(6) + 1, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 40)
                                If str(4) > 2 Then graf.DrawString("QB " & str(6) + 2, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 53)
                                If str(4) > 3 Then graf.DrawString("QB " & str(6) + 3, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 66)
                                If str(4) > 4 Then graf.DrawString("QB " & str(6) + 4, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 79)
                                If str(4) > 5 Then graf.DrawString("QB " & str(6) + 5, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 92)
                                If str(4) > 6 Then graf.DrawString("QB " & str(6) + 6, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 105)
                                If str(4) > 7 Then graf.DrawString("QB " & str(6) + 7, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 118)
                                gap = 8
                            End If
                            ' When a module has both inputs and outputs, the bottom half goes to
                            ' the outputs, so input bytes past the eighth get no label. Example:
                            ' str(3) = 0 and str(4) = 12 gives QB n to n+7 on top and QB n+8 to
                            ' n+11 below. str(3) = 4 and str(4) = 3 gives four IB rows on top and
                            ' three QB rows below.
                            If str(4) > gap Then
                                ' The first bottom output row shows byte str(6) + gap at 170. With
                                ' gap 0 that is the module's first output byte, and with gap 8 its
                                ' ninth.
                                If str(4) > gap Then graf.DrawString("QB " & str(6) + gap, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 170)
                                If str(4) > gap + 1 Then graf.DrawString("QB " & str(6) + gap + 1, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 183)
                                If str(4) > gap + 2 Then graf.DrawString("QB " & str(6) + gap + 2, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 196)
                                If str(4) > gap + 3 Then graf.DrawString("QB " & str(6) + gap + 3, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 209)
                                If str(4) > gap + 4 Then graf.DrawString("QB " & str(6) + gap + 4, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 222)
                                If str(4) > gap + 5 Then graf.DrawString("QB " & str(6) + gap + 5, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 235)
                                If str(4) > gap + 6 Then graf.DrawString("QB " & str(6) + gap + 6, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 248)
                                If str(4) > gap + 7 Then graf.DrawString("QB " & str(6) + gap + 7, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 261)
                            Else
                                ' This branch runs when no outputs are left for the bottom half.
                                ' str(3) = 12 and str(4) = 0 gives IB n to n+7 on top and IB n+8
                                ' to n+11 below. str(3) = 0 and str(4) = 5 leaves the bottom half
                                ' blank.
                                If str(3) > 8 Then graf.DrawString("IB " & str(5) + 8, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 170)
                                If str(3) > 9 Then graf.DrawString("IB " & str(5) + 9, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 183)
                                If str(3) > 10 Then graf.DrawString("IB " & str(5) + 10, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 196)
                                If str(3) > 11 Then graf.DrawString("IB " & str(5) + 11, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 209)
                                If str(3) > 12 Then graf.DrawString("IB " & str(5) + 12, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 222)
                                If str(3) > 13 Then graf.DrawString("IB " & str(5) + 13, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 235)
                                If str(3) > 14 Then graf.DrawString("IB " & str(5) + 14, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 248)
                                If str(3) > 15 Then graf.DrawString("IB " & str(5) + 15, New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 261)
                            End If
                            ' The Stop row and the order code close the special module picture.
                            graf.DrawString("Stop", New Font("Arial", 8.5), New SolidBrush(Color.Black), 62, 274)
                            graf.DrawString(Mid(strAd(1), 1, strAd(1).Length - 1), New Font("Arial", 8.5), New SolidBrush(Color.White), 33, 288)
                            graf.Dispose()
                        End If
                    End If
                Next
        End Select

        ' img holds the picture of the last branch that drew. If the name matched nothing, it
        ' still holds the slot picture loaded at the start.
        If img IsNot slotImg Then slotImg.Dispose()
' The empty-cell path jumps here, past the slotImg disposal, because on that path img is the slot
' bitmap itself and is the picture that gets stored.
resim_yaz:
        ' TryCast gives Nothing when the cell holds no Image, so a cell that was never filled
        ' skips the disposal check after the assignment.
        Dim oldImg As Image = TryCast(HardwareDtGrid.Rows(hrd_r).Cells(hrd_c).Value, Image)
        ' The grid keeps the new bitmap and this method does not dispose it. On a later call for
        ' the same cell it becomes oldImg, and the line below disposes it unless another cell of
        ' the row still shows it.
        HardwareDtGrid.Rows(hrd_r).Cells(hrd_c).Value = img
        ' A new row's slot picture is shared by all its cells, so one another cell still shows is kept.
        If oldImg IsNot Nothing AndAlso oldImg IsNot img AndAlso Not HardwareDtGrid.Rows(hrd_r).Cells.Cast(Of DataGridViewCell).Any(Function(h) h.Value Is oldImg) Then oldImg.Dispose()
    End Sub

End Class
