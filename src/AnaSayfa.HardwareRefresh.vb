Imports RtuLib
Imports ZenneLio.Siemens_TCP_IP
Imports ZenneLio.Allen_Bradley_TCP_IP
Imports ZenneLio.Generic_TCP_IP

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Redraws the live state onto every module image in HardwareDtGrid. DataGridView10 holds, at
    ''' the same row and column, the semicolon-separated record of the module placed there, so both
    ''' grids must have the same shape. Each byte is found by its name ("IB n" or "QB n") in
    ''' val_arr_name and read from val_arr_val at the same index. When a name is absent, the
    ''' matching part of the image is left as it was rather than cleared.
    ''' </summary>
    Private Sub hardware_refresh()

        ' Any run-time error jumps to out and ends the whole pass. This covers a record with too
        ' few fields, a non-numeric address or count field, a missing image, or a byte value that
        ' does not fit a Byte. Cells already drawn keep their new state, every later cell keeps
        ' its previous image, and nothing is reported.
        On Error GoTo out

        ' c is the one Byte that every single-byte read in the pass shares. Each branch assigns it
        ' just before converting it to bits or text, so no value carries over from one module to
        ' the next. Because it is a Byte and not an Integer, a stored value that does not fit
        ' raises an error here instead of being cut down to eight bits.
        Dim c As Byte
        ' graph starts as Nothing so the handler at out can tell whether a drawing surface is
        ' open. An error raised before the first Graphics.FromImage, for example while reading a
        ' loop bound, reaches out with nothing to release. Each cell sets graph again and clears
        ' it, so it refers to one surface at a time.
        Dim graph As Graphics = Nothing
        ' i is the row index and col the column index. The same pair addresses both DataGridView10
        ' and HardwareDtGrid. InvalidateCell at the end of each cell takes them in the opposite
        ' order: column first, then row.
        Dim i As Int32
        Dim col As Int32

        Dim fc As Integer

        ' fc is never assigned, so it is 0 and the scan starts at the first row and column.
        For i = fc To DataGridView10.RowCount - 1
            ' The column bound comes only from DataGridView10. HardwareDtGrid is read with the
            ' same col, so if it had fewer columns, reading the image would raise an error. That
            ' error ends the pass at that cell, and every cell after it keeps its old picture.
            For col = fc To DataGridView10.ColumnCount - 1

                ' The cell at row hrd_blok_r, column hrd_blok_c is never redrawn by this pass.
                If hrd_blok_r = i And hrd_blok_c = col Then Continue For
                ' With Option Strict off, a cell holding Nothing compares equal to "", so both
                ' unset and empty cells are skipped.
                If DataGridView10.Rows(i).Cells(col).Value = "" Then Continue For

                ' The image is drawn on in place, so every rectangle and string below changes this
                ' object directly.
                Dim image_stream As Object = HardwareDtGrid.Rows(i).Cells(col).Value
                ' Graphics.FromImage throws for an image with an indexed pixel format or for a
                ' cell that holds no image, and that ends the pass through the error handler.
                graph = Graphics.FromImage(image_stream)
                ' Every field below is read by fixed position and mostly compared with numbers
                ' through implicit conversion. A record that is too short or a field that is not
                ' numeric therefore raises an error.
                Dim arr() As String = Split(DataGridView10.Rows(i).Cells(col).Value, ";")

                ' arr(0) is the module name. The known CPU and HMI names get fixed layouts; any
                ' other name is matched against ExtensionModule in Case Else.
                Select Case arr(0)
                    ' The name in field 0 must equal one of these six texts, including the
                    ' bracketed code. Any other spelling falls through to Case Else and is
                    ' searched for in ExtensionModule. If it matches nothing there, the image is
                    ' stored back unchanged.
                    Case "HMI Basic L0 (xB-xxxxxx-0x)", "HMI Basic L1 (xB-xxxxxx-1x)", "HMI Basic L2 (xB-xxxxxx-2x)", "HMI Plus L0 (xP-xxxxxx-0x)", "HMI Plus L1 (xP-xxxxxx-1x)", "HMI Plus L2 (xP-xxxxxx-2x)"

                        ' CpuCommonRefresh gets the open surface and the whole split record. It
                        ' runs before the analog values, so the output numbers drawn next paint
                        ' over anything it left in the boxes at y 248 and 261, not the other way
                        ' round.
                        CpuCommonRefresh(graph, arr)

                        ' arr(90) and arr(91) are compared as numbers, so these records need at
                        ' least 92 fields. Only the value 1 enables the channel.
                        If arr(90) = 1 Then
                            ' q is declared Int32, so the result of GetCpuOutAdr is held as a
                            ' whole number before any text is built. Both byte names for this
                            ' channel are then formed from that one number, which keeps the pair
                            ' consecutive.
                            Dim q As Int32 = GetCpuOutAdr(arr, "AQ0")
                            ' The lookup needs the exact text "QB " followed by the decimal
                            ' address. Array.IndexOf returns the first match, so a duplicated name
                            ' always reads its first entry.
                            Dim ql As Int32 = Array.IndexOf(val_arr_name, "QB " & q)
                            ' q + 1 is evaluated before & joins the text, so this looks up the
                            ' next address. For example, q = 64 looks up "QB 64" and then "QB 65".
                            Dim qh As Int32 = Array.IndexOf(val_arr_name, "QB " & q + 1)

                            ' aq is allocated only inside the If below. When either byte name is
                            ' missing, it stays unallocated, nothing is drawn, and the box keeps
                            ' the number drawn on an earlier pass. The display can therefore show
                            ' an old value without any sign that it is stale.
                            Dim aq() As Byte

                            ' Both lookups must succeed. If only one byte of the pair is present,
                            ' the channel is skipped, rather than showing a value built from one
                            ' real byte and a zero.
                            If ql > -1 And qh > -1 Then
                                ' Four bytes are allocated, but ToUInt16 reads only aq(0) and
                                ' aq(1); the upper two bytes stay 0.
                                ReDim aq(3)
                                ' The byte at the lower address goes into aq(1), the high half of
                                ' the little-endian UInt16, so the word is read high byte first.
                                ' For example, QB 10 = 1 and QB 11 = 44 give 1 * 256 + 44 = 300. A
                                ' stored value outside 0 to 255 makes the Byte conversion throw
                                ' and ends the pass.
                                aq(1) = val_arr_val(ql)
                                ' ToUInt16 uses aq(0) as the low half, so the byte at the higher
                                ' address adds its value directly. For example, the pair QB 10 = 0
                                ' and QB 11 = 255 gives 255, while QB 10 = 255 and QB 11 = 0 gives
                                ' 65280.
                                aq(0) = val_arr_val(qh)
                                ' The text area is filled with the background colour first because
                                ' the image keeps whatever was drawn before. Without this, the new
                                ' digits would be drawn over the old ones.
                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 15, 248, 47, 12)
                                ' Output words are shown unsigned, from 0 to 65535.
                                graph.DrawString(BitConverter.ToUInt16(aq, 0), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 15, 248)
                            End If
                        End If

                        ' The second output channel is read the same way and drawn 13 pixels
                        ' lower.
                        If arr(91) = 1 Then
                            ' Each channel gets its own address from GetCpuOutAdr, so AQ0 and AQ1
                            ' need not sit next to each other in the byte map. q, ql, qh and aq
                            ' are local to each If block, so these declarations do not clash with
                            ' the ones used for AQ0.
                            Dim q As Int32 = GetCpuOutAdr(arr, "AQ1")
                            Dim ql As Int32 = Array.IndexOf(val_arr_name, "QB " & q)
                            Dim qh As Int32 = Array.IndexOf(val_arr_name, "QB " & q + 1)

                            Dim aq() As Byte

                            If ql > -1 And qh > -1 Then
                                ReDim aq(3)
                                aq(1) = val_arr_val(ql)
                                aq(0) = val_arr_val(qh)
                                ' The AQ1 box covers y 261 to 272 and the AQ0 box covers y 248 to
                                ' 259. With a one-pixel gap between them, clearing one channel
                                ' never erases the digits of the other.
                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 15, 261, 47, 12)
                                ' The UInt16 is turned into its decimal text when it is passed to
                                ' DrawString, so a word of 300 is drawn as "300". The blue text on
                                ' the LemonChiffon box matches every other analog number on the
                                ' CPU images.
                                graph.DrawString(BitConverter.ToUInt16(aq, 0), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 15, 261)
                            End If
                        End If
                        ' This is called after the two output values are drawn, so anything it
                        ' paints in the same area ends up on top.
                        CpuCommonRefreshAnalog(graph, arr, 0)
                    ' These two names read fields 80, 81, 90 and 91, so their records need at
                    ' least 92 fields, the same as the HMI and CPU 101 cases. A shorter record
                    ' raises an error as soon as arr(90) is compared, and the pass ends.
                    Case "STM 407 (SC-03210-80)", "CPU ZERO (SC-03210-00)"
                        CpuCommonRefresh(graph, arr)

                        ' STM 407 and CPU ZERO draw their outputs at y 118 and 131. They use 248
                        ' and 261, which are the output rows of the other families, for the two
                        ' inputs further down.
                        If arr(90) = 1 Then
                            ' The output address is looked up exactly as in the HMI case. Only the
                            ' y position of the drawn value differs, so a change to the address
                            ' rule has to be made in every family.
                            Dim q As Int32 = GetCpuOutAdr(arr, "AQ0")
                            Dim ql As Int32 = Array.IndexOf(val_arr_name, "QB " & q)
                            Dim qh As Int32 = Array.IndexOf(val_arr_name, "QB " & q + 1)

                            Dim aq() As Byte

                            If ql > -1 And qh > -1 Then
                                ReDim aq(3)
                                aq(1) = val_arr_val(ql)
                                aq(0) = val_arr_val(qh)
                                ' The boxes at y 118 and 131 are each 12 pixels tall. They cover y
                                ' 118 to 129 and 131 to 142, the same spacing as the 248 and 261
                                ' pair used elsewhere.
                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 15, 118, 47, 12)
                                graph.DrawString(BitConverter.ToUInt16(aq, 0), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 15, 118)
                            End If
                        End If

                        If arr(91) = 1 Then
                            Dim q As Int32 = GetCpuOutAdr(arr, "AQ1")
                            Dim ql As Int32 = Array.IndexOf(val_arr_name, "QB " & q)
                            Dim qh As Int32 = Array.IndexOf(val_arr_name, "QB " & q + 1)

                            Dim aq() As Byte

                            If ql > -1 And qh > -1 Then
                                ReDim aq(3)
                                aq(1) = val_arr_val(ql)
                                aq(0) = val_arr_val(qh)
                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 15, 131, 47, 12)
                                graph.DrawString(BitConverter.ToUInt16(aq, 0), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 15, 131)
                            End If
                        End If

                        ' The analog call comes after the outputs and before the inputs. Whatever
                        ' it draws at y 248 or 261 is covered by the input numbers when arr(80) or
                        ' arr(81) enables them and both of their bytes are found. Otherwise the
                        ' analog drawing stays visible.
                        CpuCommonRefreshAnalog(graph, arr, 0)

                        ' These inputs are enabled by any value above 0 in arr(80) or arr(81),
                        ' whereas the outputs need exactly 1.
                        If arr(80) > 0 Then
                            ' Input words are read high byte first like the outputs and are also
                            ' shown unsigned. A word with its top bit set therefore shows as 32768
                            ' to 65535, not as a negative number.
                            Dim q As Int32 = GetCpuInpAdr(arr, "AI6")
                            ' The input lookups use the "IB " prefix, so an input and an output at
                            ' the same address are separate entries in val_arr_name. For example,
                            ' q = 20 reads IB 20 and IB 21, never QB 20.
                            Dim ql As Int32 = Array.IndexOf(val_arr_name, "IB " & q)
                            Dim qh As Int32 = Array.IndexOf(val_arr_name, "IB " & q + 1)

                            Dim aq() As Byte

                            If ql > -1 And qh > -1 Then
                                ReDim aq(3)
                                aq(1) = val_arr_val(ql)
                                ' Input words are put together the same way as the outputs. For
                                ' example, IB 20 = 128 and IB 21 = 0 give 32768, and IB 20 = 0 and
                                ' IB 21 = 128 give 128.
                                aq(0) = val_arr_val(qh)
                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 15, 248, 47, 12)
                                graph.DrawString(BitConverter.ToUInt16(aq, 0), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 15, 248)
                            End If
                        End If

                        ' Any count of 1 or more in arr(81) enables this channel. A value of 0 or
                        ' below leaves the box at y 261 as the analog call left it.
                        If arr(81) > 0 Then
                            ' AI7 is looked up on its own, not as AI6 plus 2, so the two input
                            ' channels follow whatever addresses GetCpuInpAdr returns for each
                            ' name.
                            Dim q As Int32 = GetCpuInpAdr(arr, "AI7")
                            Dim ql As Int32 = Array.IndexOf(val_arr_name, "IB " & q)
                            Dim qh As Int32 = Array.IndexOf(val_arr_name, "IB " & q + 1)

                            Dim aq() As Byte

                            If ql > -1 And qh > -1 Then
                                ReDim aq(3)
                                aq(1) = val_arr_val(ql)
                                aq(0) = val_arr_val(qh)
                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 15, 261, 47, 12)
                                graph.DrawString(BitConverter.ToUInt16(aq, 0), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 15, 261)
                            End If
                        End If

                    ' For CPU ONE, this method reads no field beyond arr(0) itself. The whole
                    ' record goes to CpuOneRefresh, so the 92-field need of the other CPU families
                    ' does not come from this case.
                    Case "CPU ONE (SC-00604-00)"
                        ' CPU ONE uses its own drawing routine and draws none of the analog values
                        ' below.
                        CpuOneRefresh(graph, arr)
                    Case "CPU 100 (SC-10808-00)", "CPU 100F (SC-10808-20)", "CPU 100R (SC-10808-40)", "CPU 200 (SC-20808-00)", "CPU 200F (SC-20808-20)", "CPU 200R (SC-20808-40)"
                        ' These families show only what CpuCommonRefresh draws, with no analog
                        ' values.
                        CpuCommonRefresh(graph, arr)
                    ' These families use the same layout as the HMI models: two outputs at y 248
                    ' and 261, then CpuCommonRefreshAnalog with 0.
                    Case "CPU 101 (SC-11410-00)", "CPU 101F (SC-11410-20)", "CPU 101R (SC-11410-40)", "CPU 201 (SC-21410-00)", "CPU 201F (SC-21410-20)", "CPU 201R (SC-21410-40)", "CPU 301 (SC-31410-00)"

                        ' "CPU 301 (SC-31410-00)" is handled here, but AdresYap's CPU list does
                        ' not contain that name. AdresYap therefore fills its address fields
                        ' through its Case Else branch, while this branch reads fields 90 and 91
                        ' and the addresses from GetCpuOutAdr.
                        CpuCommonRefresh(graph, arr)

                        If arr(90) = 1 Then
                            Dim q As Int32 = GetCpuOutAdr(arr, "AQ0")
                            Dim ql As Int32 = Array.IndexOf(val_arr_name, "QB " & q)
                            Dim qh As Int32 = Array.IndexOf(val_arr_name, "QB " & q + 1)

                            Dim aq() As Byte

                            If ql > -1 And qh > -1 Then
                                ReDim aq(3)
                                aq(1) = val_arr_val(ql)
                                aq(0) = val_arr_val(qh)
                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 15, 248, 47, 12)
                                graph.DrawString(BitConverter.ToUInt16(aq, 0), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 15, 248)
                            End If
                        End If

                        If arr(91) = 1 Then
                            Dim q As Int32 = GetCpuOutAdr(arr, "AQ1")
                            Dim ql As Int32 = Array.IndexOf(val_arr_name, "QB " & q)
                            Dim qh As Int32 = Array.IndexOf(val_arr_name, "QB " & q + 1)

                            Dim aq() As Byte

                            If ql > -1 And qh > -1 Then
                                ReDim aq(3)
                                aq(1) = val_arr_val(ql)
                                aq(0) = val_arr_val(qh)
                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 15, 261, 47, 12)
                                graph.DrawString(BitConverter.ToUInt16(aq, 0), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 15, 261)
                            End If
                        End If

                        CpuCommonRefreshAnalog(graph, arr, 0)

                    ' The six 102 and 202 names draw both outputs in the same boxes as the 101
                    ' family. They differ only in the last argument passed to
                    ' CpuCommonRefreshAnalog after the outputs.
                    Case "CPU 102 (SC-11210-00)", "CPU 102F (SC-11210-20)", "CPU 102R (SC-11210-40)", "CPU 202 (SC-21210-00)", "CPU 202F (SC-21210-20)", "CPU 202R (SC-21210-40)"

                        CpuCommonRefresh(graph, arr)

                        If arr(90) = 1 Then
                            Dim q As Int32 = GetCpuOutAdr(arr, "AQ0")
                            Dim ql As Int32 = Array.IndexOf(val_arr_name, "QB " & q)
                            Dim qh As Int32 = Array.IndexOf(val_arr_name, "QB " & q + 1)

                            Dim aq() As Byte

                            If ql > -1 And qh > -1 Then
                                ReDim aq(3)
                                aq(1) = val_arr_val(ql)
                                aq(0) = val_arr_val(qh)
                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 15, 248, 47, 12)
                                graph.DrawString(BitConverter.ToUInt16(aq, 0), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 15, 248)
                            End If
                        End If

                        If arr(91) = 1 Then
                            Dim q As Int32 = GetCpuOutAdr(arr, "AQ1")
                            Dim ql As Int32 = Array.IndexOf(val_arr_name, "QB " & q)
                            Dim qh As Int32 = Array.IndexOf(val_arr_name, "QB " & q + 1)

                            Dim aq() As Byte

                            If ql > -1 And qh > -1 Then
                                ReDim aq(3)
                                aq(1) = val_arr_val(ql)
                                aq(0) = val_arr_val(qh)
                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 15, 261, 47, 12)
                                graph.DrawString(BitConverter.ToUInt16(aq, 0), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 15, 261)
                            End If
                        End If

                        ' This family passes 26 as the last argument, where every other family
                        ' passes 0.
                        CpuCommonRefreshAnalog(graph, arr, 26)

                    ' The Raspberry Pi reads its byte addresses from arr(11) and arr(13), the
                    ' fields that AdresYap fills for this name with Inp_Adres_Bul and
                    ' Out_Adres_Bul. The record needs at least 14 fields here; arr(12) and arr(14)
                    ' are not read by this method.
                    Case "Raspberry Pi (SC-00808-00)"

                        ' The Raspberry Pi image has run and stop LEDs in both the right column (x
                        ' 112) and the left column (x 4), and both sets follow PlcStop and PlcRun.
                        ' No count field is checked: there is always one input byte and one output
                        ' byte.
                        If PlcStop.Visible Then
                            ' The two stop squares are not level. The right one starts at y 277
                            ' and the left one at y 278, and each is 8 by 8 pixels. Red means
                            ' PlcStop is visible, and LemonChiffon paints the square back to the
                            ' background colour.
                            graph.FillRectangle(New SolidBrush(Color.Red), 112, 277, 8, 8)
                            graph.FillRectangle(New SolidBrush(Color.Red), 4, 278, 8, 8)
                        Else
                            ' Clearing with LemonChiffon, the same colour as the value boxes,
                            ' makes an unlit LED look like empty background. A lamp that switches
                            ' off is therefore visibly erased, not left red from the last pass.
                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 277, 8, 8)
                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 4, 278, 8, 8)
                        End If

                        ' The right run square sits at the top of its column, y 14. The left one
                        ' is lower, at y 226, which differs from the left run square at y 15 used
                        ' by the extension modules.
                        If PlcRun.Visible Then
                            graph.FillRectangle(New SolidBrush(Color.Lime), 112, 14, 8, 8)
                            graph.FillRectangle(New SolidBrush(Color.Lime), 4, 226, 8, 8)
                        Else
                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 14, 8, 8)
                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 4, 226, 8, 8)
                        End If

                        ' The input byte address is arr(11) and the output byte address is
                        ' arr(13). Each is a single byte drawn as eight LEDs.
                        Dim ioflowDatai As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(11))
                        ' When IB arr(11) is absent, all eight input LEDs keep their colours from
                        ' the previous pass. The output byte is still looked up below, so inputs
                        ' and outputs update independently.
                        If ioflowDatai > -1 Then
                            ' c is a Byte, so a stored value outside 0 to 255 throws here and ends
                            ' the pass.
                            c = val_arr_val(ioflowDatai)

                            ' On a little-endian machine, GetBytes of the Int16 puts the byte
                            ' value in the first of two bytes. So ba(0) to ba(7) are bits 0 to 7
                            ' of c, and ba(8) to ba(15) are always false. For example, c = 5
                            ' lights ba(0) and ba(2).
                            Dim at As Byte() = BitConverter.GetBytes(CType(c, Int16))
                            Dim ba As New Collections.BitArray(at)

                            If ba(0) = True Then
                                ' Input LEDs run down the right column from y 27 in steps of 13,
                                ' except for a 14-pixel step between bit 5 and bit 6.
                                graph.FillRectangle(New SolidBrush(Color.Lime), 112, 27, 8, 8)
                            Else
                                ' A bit that is 0 paints its square LemonChiffon. A byte that is
                                ' present with a bit going from 1 to 0 is therefore shown as off,
                                ' unlike a missing byte, which leaves every square as it was.
                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 27, 8, 8)
                            End If

                            If ba(1) = True Then
                                graph.FillRectangle(New SolidBrush(Color.Lime), 112, 40, 8, 8)
                            Else
                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 40, 8, 8)
                            End If


                            If ba(2) = True Then
                                graph.FillRectangle(New SolidBrush(Color.Lime), 112, 53, 8, 8)
                            Else
                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 53, 8, 8)
                            End If

                            If ba(3) = True Then
                                graph.FillRectangle(New SolidBrush(Color.Lime), 112, 66, 8, 8)
                            Else
                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 66, 8, 8)
                            End If

                            If ba(4) = True Then
                                graph.FillRectangle(New SolidBrush(Color.Lime), 112, 79, 8, 8)
                            Else
                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 79, 8, 8)
                            End If

                            If ba(5) = True Then
                                graph.FillRectangle(New SolidBrush(Color.Lime), 112, 92, 8, 8)
                            Else
                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 92, 8, 8)
                            End If

                            ' Bit 6 is at y 106, so the eight input squares end at y 126. That is
                            ' above the first output square at y 172.
                            If ba(6) = True Then
                                graph.FillRectangle(New SolidBrush(Color.Lime), 112, 106, 8, 8)
                            Else
                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 106, 8, 8)
                            End If

                            If ba(7) = True Then
                                graph.FillRectangle(New SolidBrush(Color.Lime), 112, 119, 8, 8)
                            Else
                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 119, 8, 8)
                            End If
                        End If

                        ' ioflowDatai is reused for the output byte. It is overwritten here, so
                        ' whether the input lookup succeeded has no effect on the output lookup.
                        ioflowDatai = Array.IndexOf(val_arr_name, "QB " & arr(13))
                        If ioflowDatai > -1 Then
                            c = val_arr_val(ioflowDatai)

                            ' Outputs go through the same Int16 and BitArray steps as the inputs.
                            ' For example, QB = 128 lights only ba(7), the square at y 264, and QB
                            ' = 0 clears all eight.
                            Dim at As Byte() = BitConverter.GetBytes(CType(c, Int16))
                            Dim ba As New Collections.BitArray(at)

                            ' Output LEDs use the same column, from y 172 to y 264.
                            If ba(0) = True Then
                                graph.FillRectangle(New SolidBrush(Color.Lime), 112, 172, 8, 8)
                            Else
                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 172, 8, 8)
                            End If

                            If ba(1) = True Then
                                graph.FillRectangle(New SolidBrush(Color.Lime), 112, 185, 8, 8)
                            Else
                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 185, 8, 8)
                            End If

                            If ba(2) = True Then
                                graph.FillRectangle(New SolidBrush(Color.Lime), 112, 198, 8, 8)
                            Else
                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 198, 8, 8)
                            End If

                            If ba(3) = True Then
                                graph.FillRectangle(New SolidBrush(Color.Lime), 112, 211, 8, 8)
                            Else
                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 211, 8, 8)
                            End If

                            If ba(4) = True Then
                                graph.FillRectangle(New SolidBrush(Color.Lime), 112, 224, 8, 8)
                            Else
                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 224, 8, 8)
                            End If

                            If ba(5) = True Then
                                graph.FillRectangle(New SolidBrush(Color.Lime), 112, 237, 8, 8)
                            Else
                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 237, 8, 8)
                            End If

                            ' The outputs have the same 14-pixel step as the inputs: bit 5 sits at
                            ' y 237 and bit 6 at y 251. Moving one square without the others would
                            ' break the even spacing the image expects.
                            If ba(6) = True Then
                                graph.FillRectangle(New SolidBrush(Color.Lime), 112, 251, 8, 8)
                            Else
                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 251, 8, 8)
                            End If

                            If ba(7) = True Then
                                graph.FillRectangle(New SolidBrush(Color.Lime), 112, 264, 8, 8)
                            Else
                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 264, 8, 8)
                            End If
                        End If

                    Case Else

                        ' The loop does not stop at the first match. If several ExtensionModule
                        ' entries carry the same name in field 1, each one draws on the image in
                        ' turn, and the last one wins where they overlap.
                        For this_extension As Int32 = 0 To ExtensionModule.Count - 1
                            ' Field 0 is a file name whose prefix selects the module kind. Field 1
                            ' is the module name that is compared with arr(0).
                            Dim arr_extension() As String = Split(ExtensionModule(this_extension), ";")

                            ' An ExtensionModule entry without a semicolon has no field 1. Reading
                            ' it raises an error that ends the whole pass, including the cells
                            ' after this one, even if a later entry would have matched.
                            If arr(0) = arr_extension(1) Then

                                ' The order of these prefix tests matters. "DIDQ" must come before
                                ' "DI", and "AIAQ", "AI1L" and "AI2L" must come before "AI",
                                ' because each longer prefix also starts with the shorter one and
                                ' the first true test wins.
                                If arr_extension(0).StartsWith("DIDQ") Then

                                    ' The 0808 variants show one input byte in the first right
                                    ' group and one output byte in the second right group. Other
                                    ' DIDQ variants put outputs on the right and inputs on the
                                    ' left.
                                    If arr_extension(0).EndsWith("0808.txt") Or arr_extension(0).EndsWith("0808A2.txt") Then

                                        ' For extension modules, the run and stop LEDs mirror
                                        ' whether the PlcRun and PlcStop controls are visible.
                                        If PlcStop.Visible Then
                                            ' Extension modules put their stop and run squares in
                                            ' the right column at the same points as the Raspberry
                                            ' Pi: stop at (112, 277) and run at (112, 14).
                                            graph.FillRectangle(New SolidBrush(Color.Red), 112, 277, 8, 8)
                                        Else
                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 277, 8, 8)
                                        End If

                                        If PlcRun.Visible Then
                                            graph.FillRectangle(New SolidBrush(Color.Lime), 112, 14, 8, 8)
                                        Else
                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 14, 8, 8)
                                        End If

                                        ' arr(3) is the number of input bytes and arr(5) the first
                                        ' input byte address; arr(4) and arr(6) play the same
                                        ' roles for outputs.
                                        If arr(3) > 0 Then
                                            ' The 0808 variants look up only one input byte. A
                                            ' count in arr(3) above 1 still shows just IB arr(5),
                                            ' and a count of 0 skips the inputs and leaves their
                                            ' group as drawn before.
                                            Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5))
                                            If ioflowData > -1 Then
                                                c = val_arr_val(ioflowData)
                                                ' The draw routines take the bits from element 0 of
                                                ' the array, which is where GetBytes of the Int16
                                                ' puts the byte value.
                                                Dim b() As Byte = BitConverter.GetBytes(CType(c, Int16))
                                                ' In the 0808 layout the input byte goes to the
                                                ' first right group. The other DIDQ variants send
                                                ' their first input byte to the first left group.
                                                DrawFirstRight(graph, b)
                                            End If
                                        End If

                                        ' Only arr(4) above 0 is tested, so a count of 2 or more
                                        ' still shows the single byte QB arr(6) and nothing beyond
                                        ' it.
                                        If arr(4) > 0 Then
                                            Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6))
                                            If ioflowData > -1 Then
                                                c = val_arr_val(ioflowData)
                                                Dim b() As Byte = BitConverter.GetBytes(CType(c, Int16))
                                                ' The output byte takes the second right group,
                                                ' below the inputs in the same column.
                                                DrawSeccondRight(graph, b)
                                            End If
                                        End If

                                    Else

                                        ' In this layout the right column is lit first and then
                                        ' filled with outputs. The left column is drawn only
                                        ' further down, when there are inputs.
                                        If PlcStop.Visible Then
                                            graph.FillRectangle(New SolidBrush(Color.Red), 112, 277, 8, 8)
                                        Else
                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 277, 8, 8)
                                        End If

                                        If PlcRun.Visible Then
                                            graph.FillRectangle(New SolidBrush(Color.Lime), 112, 14, 8, 8)
                                        Else
                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 14, 8, 8)
                                        End If

                                        ' A count of 1 in arr(4) draws QB arr(6) in the first
                                        ' right group. A count of 2 or more also draws QB arr(6)+1
                                        ' in the second group. For example, arr(4) = 2 and arr(6)
                                        ' = 3 show QB 3 and QB 4, and a count above 2 adds no
                                        ' third byte.
                                        If arr(4) > 0 Then
                                            Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6))
                                            If ioflowData > -1 Then
                                                c = val_arr_val(ioflowData)
                                                Dim b() As Byte = BitConverter.GetBytes(CType(c, Int16))
                                                DrawFirstRight(graph, b)
                                            End If
                                        End If

                                        If arr(4) > 1 Then
                                            ' arr(6) is a string, so + first converts it to a
                                            ' number and adds, and & then appends the sum: "10" +
                                            ' 1 gives "QB 11". The lookup without an offset uses
                                            ' the field text as written, so a field such as "010"
                                            ' finds "QB 11" for the next byte but looks for "QB
                                            ' 010" for the first. The address field must therefore
                                            ' be a plain decimal number for both lookups to agree.
                                            Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6) + 1)
                                            If ioflowData > -1 Then
                                                c = val_arr_val(ioflowData)
                                                Dim b() As Byte = BitConverter.GetBytes(CType(c, Int16))
                                                DrawSeccondRight(graph, b)
                                            End If
                                        End If

                                        ' The left column's run and stop LEDs are drawn only when
                                        ' the module has input bytes. When arr(3) is 0 they keep
                                        ' whatever was drawn before.
                                        If arr(3) > 0 Then

                                            ' The left stop square at (4, 278) and the left run
                                            ' square at (4, 15) are each one pixel lower than the
                                            ' right-column pair at 277 and 14.
                                            If PlcStop.Visible Then
                                                graph.FillRectangle(New SolidBrush(Color.Red), 4, 278, 8, 8)
                                            Else
                                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 4, 278, 8, 8)
                                            End If

                                            If PlcRun.Visible Then
                                                graph.FillRectangle(New SolidBrush(Color.Lime), 4, 15, 8, 8)
                                            Else
                                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 4, 15, 8, 8)
                                            End If

                                            ' The first input byte goes to the first left group.
                                            ' When arr(3) is 2 or more, IB arr(5)+1 fills the
                                            ' second left group. For example, arr(3) = 2 and
                                            ' arr(5) = 6 show IB 6 and IB 7 on the left.
                                            Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5))
                                            If ioflowData > -1 Then
                                                c = val_arr_val(ioflowData)
                                                Dim b() As Byte = BitConverter.GetBytes(CType(c, Int16))
                                                DrawFirstLeft(graph, b)
                                            End If
                                        End If

                                        ' As for the outputs, no byte past the second is read, so
                                        ' an input count of 3 or more shows the same two groups as
                                        ' 2.
                                        If arr(3) > 1 Then
                                            Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 1)
                                            If ioflowData > -1 Then
                                                c = val_arr_val(ioflowData)
                                                Dim b() As Byte = BitConverter.GetBytes(CType(c, Int16))
                                                DrawSeccondLeft(graph, b)
                                            End If
                                        End If
                                    End If

                                ElseIf arr_extension(0).StartsWith("DI") Then

                                    ' The DI branch lights the right-column run and stop squares
                                    ' whatever the byte count, even when arr(3) is 0 and no input
                                    ' byte is read.
                                    If PlcStop.Visible Then
                                        graph.FillRectangle(New SolidBrush(Color.Red), 112, 277, 8, 8)
                                    Else
                                        graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 277, 8, 8)
                                    End If

                                    If PlcRun.Visible Then
                                        graph.FillRectangle(New SolidBrush(Color.Lime), 112, 14, 8, 8)
                                    Else
                                        graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 14, 8, 8)
                                    End If

                                    ' The layout depends on the byte count. With one or two bytes,
                                    ' both go to the right column. With three or four, the first
                                    ' two go to the left column and bytes three and four go to the
                                    ' right. For example, arr(3) = 4 and arr(5) = 8 put IB 8 and
                                    ' IB 9 on the left and IB 10 and IB 11 on the right.
                                    If arr(3) > 0 Then
                                        Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5))
                                        If ioflowData > -1 Then
                                            c = val_arr_val(ioflowData)
                                            Dim b() As Byte = BitConverter.GetBytes(CType(c, Int16))
                                            ' A count of 1 or 2 sends the first byte to the right
                                            ' column, and 3 or 4 sends it to the left. The
                                            ' comparison is numeric after implicit conversion, so
                                            ' the text "2" counts as 2.
                                            If arr(3) < 3 Then
                                                DrawFirstRight(graph, b)
                                            Else
                                                DrawFirstLeft(graph, b)
                                            End If
                                        End If
                                    End If

                                    If arr(3) > 1 Then
                                        Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 1)
                                        If ioflowData > -1 Then
                                            c = val_arr_val(ioflowData)
                                            Dim b() As Byte = BitConverter.GetBytes(CType(c, Int16))
                                            If arr(3) < 3 Then
                                                ' With two bytes, the second one takes the second
                                                ' right group. With three or four, it takes the
                                                ' second left group, next to the first byte.
                                                DrawSeccondRight(graph, b)
                                            Else
                                                DrawSeccondLeft(graph, b)
                                            End If
                                        End If
                                    End If

                                    ' The left-column run and stop LEDs are drawn only for modules
                                    ' with more than two bytes, because only those use the left
                                    ' column.
                                    If arr(3) > 2 Then

                                        If PlcStop.Visible Then
                                            graph.FillRectangle(New SolidBrush(Color.Red), 4, 278, 8, 8)
                                        Else
                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 4, 278, 8, 8)
                                        End If

                                        If PlcRun.Visible Then
                                            graph.FillRectangle(New SolidBrush(Color.Lime), 4, 15, 8, 8)
                                        Else
                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 4, 15, 8, 8)
                                        End If

                                        ' For arr(3) = 3, the third byte IB arr(5)+2 takes the
                                        ' first right group. The second right group is not drawn
                                        ' and keeps its earlier picture.
                                        Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 2)
                                        If ioflowData > -1 Then
                                            c = val_arr_val(ioflowData)
                                            Dim b() As Byte = BitConverter.GetBytes(CType(c, Int16))
                                            DrawFirstRight(graph, b)
                                        End If
                                    End If

                                    ' No byte past IB arr(5)+3 is read, so a count such as 6 draws
                                    ' the same four groups as 4.
                                    If arr(3) > 3 Then
                                        Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 3)
                                        If ioflowData > -1 Then
                                            c = val_arr_val(ioflowData)
                                            Dim b() As Byte = BitConverter.GetBytes(CType(c, Int16))
                                            DrawSeccondRight(graph, b)
                                        End If
                                    End If

                                ElseIf arr_extension(0).StartsWith("DQ") Then

                                    ' The DQ branch also lights the right-column run and stop
                                    ' squares before any count is checked, so a DQ module with no
                                    ' outputs still shows the PLC state.
                                    If PlcStop.Visible Then
                                        graph.FillRectangle(New SolidBrush(Color.Red), 112, 277, 8, 8)
                                    Else
                                        graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 277, 8, 8)
                                    End If

                                    If PlcRun.Visible Then
                                        graph.FillRectangle(New SolidBrush(Color.Lime), 112, 14, 8, 8)
                                    Else
                                        graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 14, 8, 8)
                                    End If

                                    ' For MC variants, arr(4) = 1 sends the single output byte to
                                    ' the right group. Any other count, including 0, shows two
                                    ' bytes: QB arr(6) on the left and QB arr(6)+1 on the right.
                                    If arr_extension(0).EndsWith("MC.txt") Then
                                        ' In the MC layout, a count of exactly 1 draws one byte on
                                        ' the right with DrawRightMC. It leaves the left side
                                        ' untouched, including its run and stop squares.
                                        If arr(4) = 1 Then
                                            Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6))
                                            If ioflowData > -1 Then
                                                c = val_arr_val(ioflowData)
                                                Dim b() As Byte = BitConverter.GetBytes(CType(c, Int16))
                                                DrawRightMC(graph, b)
                                            End If
                                        Else

                                            ' In the two-byte MC path, the left run and stop
                                            ' squares follow PlcStop and PlcRun at the same
                                            ' left-column points as the other layouts, (4, 278)
                                            ' and (4, 15).
                                            If PlcStop.Visible Then
                                                graph.FillRectangle(New SolidBrush(Color.Red), 4, 278, 8, 8)
                                            Else
                                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 4, 278, 8, 8)
                                            End If

                                            If PlcRun.Visible Then
                                                graph.FillRectangle(New SolidBrush(Color.Lime), 4, 15, 8, 8)
                                            Else
                                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 4, 15, 8, 8)
                                            End If

                                            Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6))
                                            If ioflowData > -1 Then
                                                c = val_arr_val(ioflowData)
                                                Dim b() As Byte = BitConverter.GetBytes(CType(c, Int16))
                                                DrawLeftMC(graph, b)
                                            End If

                                            ' The second byte is looked up even if the first one
                                            ' was missing, so the right group can update while the
                                            ' left one keeps its old picture.
                                            ioflowData = Array.IndexOf(val_arr_name, "QB " & arr(6) + 1)
                                            If ioflowData > -1 Then
                                                c = val_arr_val(ioflowData)
                                                Dim b() As Byte = BitConverter.GetBytes(CType(c, Int16))
                                                DrawRightMC(graph, b)
                                            End If
                                        End If
                                    Else
                                        ' This follows the same byte-count layout as the DI
                                        ' branch, using arr(4) and arr(6).
                                        If arr(4) > 0 Then
                                            ' The non-MC DQ layout follows the DI rule with output
                                            ' bytes. For example, arr(4) = 4 and arr(6) = 0 put QB
                                            ' 0 and QB 1 on the left and QB 2 and QB 3 on the
                                            ' right.
                                            Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6))
                                            If ioflowData > -1 Then
                                                c = val_arr_val(ioflowData)
                                                Dim b() As Byte = BitConverter.GetBytes(CType(c, Int16))
                                                If arr(4) < 3 Then
                                                    DrawFirstRight(graph, b)
                                                Else
                                                    DrawFirstLeft(graph, b)
                                                End If
                                            End If
                                        End If

                                        ' With a count of 2, QB arr(6)+1 goes to the second right
                                        ' group. With 3 or 4, it goes to the second left group.
                                        If arr(4) > 1 Then
                                            Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6) + 1)
                                            If ioflowData > -1 Then
                                                c = val_arr_val(ioflowData)
                                                Dim b() As Byte = BitConverter.GetBytes(CType(c, Int16))
                                                If arr(4) < 3 Then
                                                    DrawSeccondRight(graph, b)
                                                Else
                                                    DrawSeccondLeft(graph, b)
                                                End If
                                            End If
                                        End If

                                        If arr(4) > 2 Then

                                            If PlcStop.Visible Then
                                                graph.FillRectangle(New SolidBrush(Color.Red), 4, 278, 8, 8)
                                            Else
                                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 4, 278, 8, 8)
                                            End If

                                            If PlcRun.Visible Then
                                                graph.FillRectangle(New SolidBrush(Color.Lime), 4, 15, 8, 8)
                                            Else
                                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 4, 15, 8, 8)
                                            End If

                                            ' For arr(4) of 3 or more, QB arr(6)+2 fills the first
                                            ' right group, which the first byte vacated by moving
                                            ' left.
                                            Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6) + 2)
                                            If ioflowData > -1 Then
                                                c = val_arr_val(ioflowData)
                                                Dim b() As Byte = BitConverter.GetBytes(CType(c, Int16))
                                                DrawFirstRight(graph, b)
                                            End If
                                        End If

                                        If arr(4) > 3 Then
                                            Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6) + 3)
                                            If ioflowData > -1 Then
                                                c = val_arr_val(ioflowData)
                                                Dim b() As Byte = BitConverter.GetBytes(CType(c, Int16))
                                                DrawSeccondRight(graph, b)
                                            End If
                                        End If
                                    End If

                                ElseIf arr_extension(0).StartsWith("AIAQ") Then

                                    ' AIAQ modules show the right-column run and stop squares
                                    ' first. Inputs are then drawn in the value column from y 27
                                    ' and outputs from y 209.
                                    If PlcStop.Visible Then
                                        graph.FillRectangle(New SolidBrush(Color.Red), 112, 277, 8, 8)
                                    Else
                                        graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 277, 8, 8)
                                    End If

                                    If PlcRun.Visible Then
                                        graph.FillRectangle(New SolidBrush(Color.Lime), 112, 14, 8, 8)
                                    Else
                                        graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 14, 8, 8)
                                    End If

                                    ' When arr(3) is 0, no input channel is drawn at all.
                                    If arr(3) > 0 Then
                                        ' If arr(7) is 51, 68 or 85, the first four input bytes
                                        ' are shown as one signed 32-bit value; otherwise they are
                                        ' two signed 16-bit channels. arr(8) makes the same choice
                                        ' for bytes 4 to 7.
                                        If arr(7) = 51 Or arr(7) = 68 Or arr(7) = 85 Then
                                            ' The 32-bit case needs all four byte names. The
                                            ' lookups are nested, so the first missing name stops
                                            ' the chain and the box at y 27 keeps its old value.
                                            Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5))
                                            If ioflowData > -1 Then
                                                Dim ioflowData1 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 1)
                                                If ioflowData1 > -1 Then
                                                    Dim ioflowData2 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 2)
                                                    If ioflowData2 > -1 Then
                                                        Dim ioflowData3 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 3)
                                                        If ioflowData3 > -1 Then
                                                            Dim aq() As Byte
                                                            ReDim aq(3)
                                                            ' The four bytes are stored in reverse into the
                                                            ' little-endian buffer, so the byte at the lowest
                                                            ' address becomes the most significant. For example,
                                                            ' bytes 0, 1, 134, 160 read as 100000, and bytes
                                                            ' 255, 255, 255, 254 read as -2.
                                                            aq(3) = val_arr_val(ioflowData)
                                                            aq(2) = val_arr_val(ioflowData1)
                                                            aq(1) = val_arr_val(ioflowData2)
                                                            aq(0) = val_arr_val(ioflowData3)
                                                            ' The Int32 is turned into decimal text as it is
                                                            ' stored in aaa, so DrawString receives text.
                                                            ' Negative values are drawn with a minus sign, for
                                                            ' example "-2".
                                                            Dim aaa As String = BitConverter.ToInt32(aq, 0)
                                                            ' Extension-module values use a box from x 62 to
                                                            ' 108, clear of the LED column at x 112. CPU images
                                                            ' instead draw their analog values at x 15.
                                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 27, 47, 12)
                                                            graph.DrawString(aaa, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 27)
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        Else
                                            ' In the 16-bit case the two channel pairs are looked
                                            ' up independently, so one box can update while the
                                            ' other stays as it was.
                                            Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5))
                                            If ioflowData > -1 Then
                                                Dim ioflowData_next As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 1)
                                                If ioflowData_next > -1 Then
                                                    Dim aq() As Byte
                                                    ReDim aq(3)
                                                    aq(1) = val_arr_val(ioflowData)
                                                    aq(0) = val_arr_val(ioflowData_next)
                                                    ' 16-bit input channels are signed. For example,
                                                    ' bytes 255 and 56 give -200.
                                                    Dim aaaBox As Int16 = BitConverter.ToInt16(aq, 0)
                                                    graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 27, 47, 12)
                                                    graph.DrawString(aaaBox, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 27)
                                                End If
                                            End If
                                            ' This is the second channel of the pair, IB arr(5)+2
                                            ' and +3, drawn at y 53.
                                            ioflowData = Array.IndexOf(val_arr_name, "IB " & arr(5) + 2)
                                            If ioflowData > -1 Then
                                                Dim ioflowData_next As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 3)
                                                If ioflowData_next > -1 Then
                                                    Dim aq() As Byte
                                                    ReDim aq(3)
                                                    aq(1) = val_arr_val(ioflowData)
                                                    aq(0) = val_arr_val(ioflowData_next)
                                                    Dim aaaBox As Int16 = BitConverter.ToInt16(aq, 0)
                                                    graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 53, 47, 12)
                                                    graph.DrawString(aaaBox, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 53)
                                                End If
                                            End If
                                        End If

                                        ' Either a 32-bit value is drawn at y 79, or two 16-bit
                                        ' values are drawn at y 79 and y 105.
                                        If arr(8) = 51 Or arr(8) = 68 Or arr(8) = 85 Then
                                            ' The second group always starts four bytes in, at IB
                                            ' arr(5)+4, whether the first group was read as one
                                            ' 32-bit value or two 16-bit ones.
                                            Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 4)
                                            If ioflowData > -1 Then
                                                Dim ioflowData1 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 5)
                                                If ioflowData1 > -1 Then
                                                    Dim ioflowData2 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 6)
                                                    If ioflowData2 > -1 Then
                                                        Dim ioflowData3 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 7)
                                                        If ioflowData3 > -1 Then
                                                            Dim aq() As Byte
                                                            ReDim aq(3)
                                                            aq(3) = val_arr_val(ioflowData)
                                                            aq(2) = val_arr_val(ioflowData1)
                                                            aq(1) = val_arr_val(ioflowData2)
                                                            aq(0) = val_arr_val(ioflowData3)
                                                            Dim aaa As String = BitConverter.ToInt32(aq, 0)
                                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 79, 47, 12)
                                                            graph.DrawString(aaa, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 79)
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        Else
                                            Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 4)
                                            If ioflowData > -1 Then
                                                Dim ioflowData_next As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 5)
                                                If ioflowData_next > -1 Then
                                                    Dim aq() As Byte
                                                    ReDim aq(3)
                                                    aq(1) = val_arr_val(ioflowData)
                                                    aq(0) = val_arr_val(ioflowData_next)
                                                    ' When arr(8) is not one of the three values, the
                                                    ' second group is two 16-bit channels at y 79 and y
                                                    ' 105, reading IB arr(5)+4 to +7.
                                                    Dim aaaBox As Int16 = BitConverter.ToInt16(aq, 0)
                                                    graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 79, 47, 12)
                                                    graph.DrawString(aaaBox, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 79)
                                                End If
                                            End If
                                            ioflowData = Array.IndexOf(val_arr_name, "IB " & arr(5) + 6)
                                            If ioflowData > -1 Then
                                                Dim ioflowData_next As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 7)
                                                If ioflowData_next > -1 Then
                                                    Dim aq() As Byte
                                                    ReDim aq(3)
                                                    aq(1) = val_arr_val(ioflowData)
                                                    aq(0) = val_arr_val(ioflowData_next)
                                                    Dim aaaBox As Int16 = BitConverter.ToInt16(aq, 0)
                                                    graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 105, 47, 12)
                                                    graph.DrawString(aaaBox, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 105)
                                                End If
                                            End If
                                        End If
                                    End If

                                    ' The outputs are two unsigned 16-bit words, QB arr(6) to +1
                                    ' and +2 to +3, drawn at y 209 and y 261.
                                    If arr(4) > 0 Then
                                        ' Only arr(4) above 0 is tested. A count of 1 still looks
                                        ' up all four bytes QB arr(6) to +3 and shows both words
                                        ' if they exist.
                                        Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6))
                                        If ioflowData > -1 Then
                                            Dim ioflowData_next As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6) + 1)
                                            If ioflowData_next > -1 Then
                                                Dim aq() As Byte
                                                ReDim aq(3)
                                                aq(1) = val_arr_val(ioflowData)
                                                aq(0) = val_arr_val(ioflowData_next)
                                                ' Output words here are unsigned. Bytes 255 and 56
                                                ' show 65336, where an input channel shows the same
                                                ' two bytes as -200.
                                                Dim aaaBox As UInt16 = BitConverter.ToUInt16(aq, 0)
                                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 209, 47, 12)
                                                graph.DrawString(aaaBox, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 209)
                                            End If
                                        End If
                                        ' The second word reads QB arr(6)+2 and +3 no matter what
                                        ' the first word found.
                                        ioflowData = Array.IndexOf(val_arr_name, "QB " & arr(6) + 2)
                                        If ioflowData > -1 Then
                                            Dim ioflowData_next As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6) + 3)
                                            If ioflowData_next > -1 Then
                                                Dim aq() As Byte
                                                ReDim aq(3)
                                                aq(1) = val_arr_val(ioflowData)
                                                aq(0) = val_arr_val(ioflowData_next)
                                                Dim aaaBox As UInt16 = BitConverter.ToUInt16(aq, 0)
                                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 261, 47, 12)
                                                graph.DrawString(aaaBox, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 261)
                                            End If
                                        End If
                                    End If

                                ElseIf arr_extension(0).StartsWith("AI1L") Then

                                    If PlcStop.Visible Then
                                        graph.FillRectangle(New SolidBrush(Color.Red), 112, 277, 8, 8)
                                    Else
                                        graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 277, 8, 8)
                                    End If

                                    If PlcRun.Visible Then
                                        graph.FillRectangle(New SolidBrush(Color.Lime), 112, 14, 8, 8)
                                    Else
                                        graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 14, 8, 8)
                                    End If

                                    ' AI1L reads one signed 32-bit value from IB arr(5) to +3 and
                                    ' does not check arr(3).
                                    Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5))
                                    ' AI1L updates only the box at y 27 and the run and stop
                                    ' squares. Any other number on its image stays as drawn
                                    ' before.
                                    If ioflowData > -1 Then
                                        Dim ioflowData1 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 1)
                                        If ioflowData1 > -1 Then
                                            Dim ioflowData2 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 2)
                                            If ioflowData2 > -1 Then
                                                Dim ioflowData3 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 3)
                                                If ioflowData3 > -1 Then
                                                    Dim aq() As Byte
                                                    ReDim aq(3)
                                                    ' The byte order is the same as for the other 32-bit
                                                    ' values. Bytes 0, 0, 1, 0 read as 256, and 128, 0,
                                                    ' 0, 0 read as -2147483648.
                                                    aq(3) = val_arr_val(ioflowData)
                                                    aq(2) = val_arr_val(ioflowData1)
                                                    aq(1) = val_arr_val(ioflowData2)
                                                    aq(0) = val_arr_val(ioflowData3)
                                                    Dim aaa As String = BitConverter.ToInt32(aq, 0)
                                                    graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 27, 47, 12)
                                                    graph.DrawString(aaa, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 27)
                                                End If
                                            End If
                                        End If
                                    End If

                                ElseIf arr_extension(0).StartsWith("AI2L") Then

                                    If PlcStop.Visible Then
                                        graph.FillRectangle(New SolidBrush(Color.Red), 112, 277, 8, 8)
                                    Else
                                        graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 277, 8, 8)
                                    End If

                                    If PlcRun.Visible Then
                                        graph.FillRectangle(New SolidBrush(Color.Lime), 112, 14, 8, 8)
                                    Else
                                        graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 14, 8, 8)
                                    End If

                                    ' AI2L reads two signed 32-bit values from IB arr(5) to +7,
                                    ' drawn at y 27 and y 170, and does not check arr(3).
                                    Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5))
                                    ' The first AI2L value uses the same box as AI1L, y 27. The
                                    ' second one is drawn much lower, at y 170.
                                    If ioflowData > -1 Then
                                        Dim ioflowData1 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 1)
                                        If ioflowData1 > -1 Then
                                            Dim ioflowData2 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 2)
                                            If ioflowData2 > -1 Then
                                                Dim ioflowData3 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 3)
                                                If ioflowData3 > -1 Then
                                                    Dim aq() As Byte
                                                    ReDim aq(3)
                                                    aq(3) = val_arr_val(ioflowData)
                                                    aq(2) = val_arr_val(ioflowData1)
                                                    aq(1) = val_arr_val(ioflowData2)
                                                    aq(0) = val_arr_val(ioflowData3)
                                                    ' aaaBox is a String here, although the same name is
                                                    ' Int16 or UInt16 in other branches. Each
                                                    ' declaration is local to its block, so the types do
                                                    ' not clash.
                                                    Dim aaaBox As String = BitConverter.ToInt32(aq, 0)
                                                    graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 27, 47, 12)
                                                    graph.DrawString(aaaBox, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 27)
                                                End If
                                            End If
                                        End If
                                    End If
                                    ' The second 32-bit value is looked up even when the first was
                                    ' incomplete, so the two boxes update independently.
                                    ioflowData = Array.IndexOf(val_arr_name, "IB " & arr(5) + 4)
                                    If ioflowData > -1 Then
                                        Dim ioflowData1 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 5)
                                        If ioflowData1 > -1 Then
                                            Dim ioflowData2 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 6)
                                            If ioflowData2 > -1 Then
                                                Dim ioflowData3 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 7)
                                                If ioflowData3 > -1 Then
                                                    Dim aq() As Byte
                                                    ReDim aq(3)
                                                    aq(3) = val_arr_val(ioflowData)
                                                    aq(2) = val_arr_val(ioflowData1)
                                                    aq(1) = val_arr_val(ioflowData2)
                                                    aq(0) = val_arr_val(ioflowData3)
                                                    Dim aaaBox As String = BitConverter.ToInt32(aq, 0)
                                                    graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 170, 47, 12)
                                                    graph.DrawString(aaaBox, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 170)
                                                End If
                                            End If
                                        End If
                                    End If

                                ElseIf arr_extension(0).StartsWith("AI") Then

                                    If PlcStop.Visible Then
                                        graph.FillRectangle(New SolidBrush(Color.Red), 112, 277, 8, 8)
                                    Else
                                        graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 277, 8, 8)
                                    End If

                                    If PlcRun.Visible Then
                                        graph.FillRectangle(New SolidBrush(Color.Lime), 112, 14, 8, 8)
                                    Else
                                        graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 14, 8, 8)
                                    End If

                                    ' When arr(3) is 0, the AI branch draws only the run and stop
                                    ' squares. The extra "8 AI" channels below are skipped as
                                    ' well, because they sit inside this test.
                                    If arr(3) > 0 Then
                                        ' The same channel rules as the AIAQ branch apply, with
                                        ' arr(7) and arr(8) each choosing between one 32-bit value
                                        ' and two signed 16-bit values.
                                        If arr(7) = 51 Or arr(7) = 68 Or arr(7) = 85 Then
                                            Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5))
                                            If ioflowData > -1 Then
                                                Dim ioflowData1 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 1)
                                                If ioflowData1 > -1 Then
                                                    Dim ioflowData2 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 2)
                                                    If ioflowData2 > -1 Then
                                                        Dim ioflowData3 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 3)
                                                        If ioflowData3 > -1 Then
                                                            Dim aq() As Byte
                                                            ReDim aq(3)
                                                            aq(3) = val_arr_val(ioflowData)
                                                            aq(2) = val_arr_val(ioflowData1)
                                                            aq(1) = val_arr_val(ioflowData2)
                                                            aq(0) = val_arr_val(ioflowData3)
                                                            Dim aaa As String = BitConverter.ToInt32(aq, 0)
                                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 27, 47, 12)
                                                            graph.DrawString(aaa, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 27)
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        Else
                                            Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5))
                                            If ioflowData > -1 Then
                                                Dim ioflowData_next As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 1)
                                                If ioflowData_next > -1 Then
                                                    Dim aq() As Byte
                                                    ReDim aq(3)
                                                    aq(1) = val_arr_val(ioflowData)
                                                    aq(0) = val_arr_val(ioflowData_next)
                                                    Dim aaaBox As Int16 = BitConverter.ToInt16(aq, 0)
                                                    graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 27, 47, 12)
                                                    graph.DrawString(aaaBox, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 27)
                                                End If
                                            End If
                                            ioflowData = Array.IndexOf(val_arr_name, "IB " & arr(5) + 2)
                                            If ioflowData > -1 Then
                                                Dim ioflowData_next As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 3)
                                                If ioflowData_next > -1 Then
                                                    Dim aq() As Byte
                                                    ReDim aq(3)
                                                    aq(1) = val_arr_val(ioflowData)
                                                    aq(0) = val_arr_val(ioflowData_next)
                                                    Dim aaaBox As Int16 = BitConverter.ToInt16(aq, 0)
                                                    graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 53, 47, 12)
                                                    graph.DrawString(aaaBox, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 53)
                                                End If
                                            End If
                                        End If

                                        ' The choice for bytes +4 to +7 is made separately from
                                        ' the first group. For example, arr(7) = 0 and arr(8) = 51
                                        ' draw two 16-bit values at y 27 and 53, then one 32-bit
                                        ' value at y 79.
                                        If arr(8) = 51 Or arr(8) = 68 Or arr(8) = 85 Then
                                            Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 4)
                                            If ioflowData > -1 Then
                                                Dim ioflowData1 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 5)
                                                If ioflowData1 > -1 Then
                                                    Dim ioflowData2 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 6)
                                                    If ioflowData2 > -1 Then
                                                        Dim ioflowData3 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 7)
                                                        If ioflowData3 > -1 Then
                                                            Dim aq() As Byte
                                                            ReDim aq(3)
                                                            aq(3) = val_arr_val(ioflowData)
                                                            aq(2) = val_arr_val(ioflowData1)
                                                            aq(1) = val_arr_val(ioflowData2)
                                                            aq(0) = val_arr_val(ioflowData3)
                                                            Dim aaa As String = BitConverter.ToInt32(aq, 0)
                                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 79, 47, 12)
                                                            graph.DrawString(aaa, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 79)
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        Else
                                            Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 4)
                                            If ioflowData > -1 Then
                                                Dim ioflowData_next As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 5)
                                                If ioflowData_next > -1 Then
                                                    Dim aq() As Byte
                                                    ReDim aq(3)
                                                    aq(1) = val_arr_val(ioflowData)
                                                    aq(0) = val_arr_val(ioflowData_next)
                                                    Dim aaaBox As Int16 = BitConverter.ToInt16(aq, 0)
                                                    graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 79, 47, 12)
                                                    graph.DrawString(aaaBox, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 79)
                                                End If
                                            End If
                                            ioflowData = Array.IndexOf(val_arr_name, "IB " & arr(5) + 6)
                                            If ioflowData > -1 Then
                                                Dim ioflowData_next As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 7)
                                                If ioflowData_next > -1 Then
                                                    Dim aq() As Byte
                                                    ReDim aq(3)
                                                    aq(1) = val_arr_val(ioflowData)
                                                    aq(0) = val_arr_val(ioflowData_next)
                                                    Dim aaaBox As Int16 = BitConverter.ToInt16(aq, 0)
                                                    graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 105, 47, 12)
                                                    graph.DrawString(aaaBox, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 105)
                                                End If
                                            End If
                                        End If

                                        ' This tests the module name in arr(0), not the file name.
                                        ' Only modules whose name starts with "8 AI" show the
                                        ' extra bytes IB arr(5)+8 to +15, and for those arr(9) and
                                        ' arr(10) make the 32-bit or 16-bit choice the way arr(7)
                                        ' and arr(8) do.
                                        If arr(0).StartsWith("8 AI") Then
                                            ' For "8 AI" names, arr(9) sets the layout of IB
                                            ' arr(5)+8 to +11: one value at y 170, or two at y 170
                                            ' and 196. arr(10) does the same for +12 to +15 at y
                                            ' 222, or y 222 and 248. These records need at least
                                            ' 11 fields.
                                            If arr(9) = 51 Or arr(9) = 68 Or arr(9) = 85 Then
                                                Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 8)
                                                If ioflowData > -1 Then
                                                    Dim ioflowData1 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 9)
                                                    If ioflowData1 > -1 Then
                                                        Dim ioflowData2 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 10)
                                                        If ioflowData2 > -1 Then
                                                            Dim ioflowData3 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 11)
                                                            If ioflowData3 > -1 Then
                                                                Dim aq() As Byte
                                                                ReDim aq(3)
                                                                aq(3) = val_arr_val(ioflowData)
                                                                aq(2) = val_arr_val(ioflowData1)
                                                                aq(1) = val_arr_val(ioflowData2)
                                                                aq(0) = val_arr_val(ioflowData3)
                                                                Dim aaa As String = BitConverter.ToInt32(aq, 0)
                                                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 170, 47, 12)
                                                                graph.DrawString(aaa, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 170)
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            Else
                                                Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 8)
                                                If ioflowData > -1 Then
                                                    Dim ioflowData_next As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 9)
                                                    If ioflowData_next > -1 Then
                                                        Dim aq() As Byte
                                                        ReDim aq(3)
                                                        aq(1) = val_arr_val(ioflowData)
                                                        aq(0) = val_arr_val(ioflowData_next)
                                                        Dim aaaBox As Int16 = BitConverter.ToInt16(aq, 0)
                                                        graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 170, 47, 12)
                                                        graph.DrawString(aaaBox, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 170)
                                                    End If
                                                End If
                                                ioflowData = Array.IndexOf(val_arr_name, "IB " & arr(5) + 10)
                                                If ioflowData > -1 Then
                                                    Dim ioflowData_next As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 11)
                                                    If ioflowData_next > -1 Then
                                                        Dim aq() As Byte
                                                        ReDim aq(3)
                                                        aq(1) = val_arr_val(ioflowData)
                                                        aq(0) = val_arr_val(ioflowData_next)
                                                        Dim aaaBox As Int16 = BitConverter.ToInt16(aq, 0)
                                                        ' The fourth 16-bit box sits at y 196, 26 pixels
                                                        ' below y 170, the same step as between y 27 and 53
                                                        ' in the first group.
                                                        graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 196, 47, 12)
                                                        graph.DrawString(aaaBox, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 196)
                                                    End If
                                                End If
                                            End If

                                            If arr(10) = 51 Or arr(10) = 68 Or arr(10) = 85 Then
                                                Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 12)
                                                If ioflowData > -1 Then
                                                    Dim ioflowData1 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 13)
                                                    If ioflowData1 > -1 Then
                                                        Dim ioflowData2 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 14)
                                                        If ioflowData2 > -1 Then
                                                            Dim ioflowData3 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 15)
                                                            If ioflowData3 > -1 Then
                                                                Dim aq() As Byte
                                                                ReDim aq(3)
                                                                aq(3) = val_arr_val(ioflowData)
                                                                aq(2) = val_arr_val(ioflowData1)
                                                                aq(1) = val_arr_val(ioflowData2)
                                                                aq(0) = val_arr_val(ioflowData3)
                                                                Dim aaa As String = BitConverter.ToInt32(aq, 0)
                                                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 222, 47, 12)
                                                                graph.DrawString(aaa, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 222)
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            Else
                                                Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 12)
                                                If ioflowData > -1 Then
                                                    Dim ioflowData_next As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 13)
                                                    If ioflowData_next > -1 Then
                                                        Dim aq() As Byte
                                                        ReDim aq(3)
                                                        aq(1) = val_arr_val(ioflowData)
                                                        aq(0) = val_arr_val(ioflowData_next)
                                                        Dim aaaBox As Int16 = BitConverter.ToInt16(aq, 0)
                                                        graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 222, 47, 12)
                                                        graph.DrawString(aaaBox, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 222)
                                                    End If
                                                End If
                                                ioflowData = Array.IndexOf(val_arr_name, "IB " & arr(5) + 14)
                                                If ioflowData > -1 Then
                                                    Dim ioflowData_next As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 15)
                                                    If ioflowData_next > -1 Then
                                                        Dim aq() As Byte
                                                        ReDim aq(3)
                                                        aq(1) = val_arr_val(ioflowData)
                                                        aq(0) = val_arr_val(ioflowData_next)
                                                        Dim aaaBox As Int16 = BitConverter.ToInt16(aq, 0)
                                                        ' The last of the eight 16-bit channels is drawn at
                                                        ' y 248, so an "8 AI" module uses the column from y
                                                        ' 27 to 259.
                                                        graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 248, 47, 12)
                                                        graph.DrawString(aaaBox, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 248)
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If

                                ElseIf arr_extension(0).StartsWith("AQ") Then

                                    If PlcStop.Visible Then
                                        graph.FillRectangle(New SolidBrush(Color.Red), 112, 277, 8, 8)
                                    Else
                                        graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 277, 8, 8)
                                    End If

                                    If PlcRun.Visible Then
                                        graph.FillRectangle(New SolidBrush(Color.Lime), 112, 14, 8, 8)
                                    Else
                                        graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 14, 8, 8)
                                    End If

                                    ' All four unsigned 16-bit outputs, from QB arr(6) to +7, are
                                    ' drawn at y 66, 118, 209 and 261 whenever arr(4) is above 0.
                                    If arr(4) > 0 Then
                                        ' The four output words are spaced unevenly, at y 66, 118,
                                        ' 209 and 261. Each is drawn only if both of its bytes are
                                        ' found.
                                        Dim ioflowData As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6))
                                        If ioflowData > -1 Then
                                            Dim ioflowData_next As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6) + 1)
                                            If ioflowData_next > -1 Then
                                                Dim aq() As Byte
                                                ReDim aq(3)
                                                aq(1) = val_arr_val(ioflowData)
                                                aq(0) = val_arr_val(ioflowData_next)
                                                Dim aaaBox As UInt16 = BitConverter.ToUInt16(aq, 0)
                                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 66, 47, 12)
                                                graph.DrawString(aaaBox, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 66)
                                            End If
                                        End If
                                        ioflowData = Array.IndexOf(val_arr_name, "QB " & arr(6) + 2)
                                        If ioflowData > -1 Then
                                            Dim ioflowData_next As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6) + 3)
                                            If ioflowData_next > -1 Then
                                                Dim aq() As Byte
                                                ReDim aq(3)
                                                aq(1) = val_arr_val(ioflowData)
                                                aq(0) = val_arr_val(ioflowData_next)
                                                Dim aaaBox As UInt16 = BitConverter.ToUInt16(aq, 0)
                                                ' The second word reads QB arr(6)+2 and +3. As with
                                                ' the AIAQ outputs, bytes 1 and 0 show 256.
                                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 118, 47, 12)
                                                graph.DrawString(aaaBox, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 118)
                                            End If
                                        End If
                                        ioflowData = Array.IndexOf(val_arr_name, "QB " & arr(6) + 4)
                                        If ioflowData > -1 Then
                                            Dim ioflowData_next As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6) + 5)
                                            If ioflowData_next > -1 Then
                                                Dim aq() As Byte
                                                ReDim aq(3)
                                                aq(1) = val_arr_val(ioflowData)
                                                aq(0) = val_arr_val(ioflowData_next)
                                                Dim aaaBox As UInt16 = BitConverter.ToUInt16(aq, 0)
                                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 209, 47, 12)
                                                graph.DrawString(aaaBox, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 209)
                                            End If
                                        End If
                                        ioflowData = Array.IndexOf(val_arr_name, "QB " & arr(6) + 6)
                                        If ioflowData > -1 Then
                                            Dim ioflowData_next As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6) + 7)
                                            If ioflowData_next > -1 Then
                                                Dim aq() As Byte
                                                ReDim aq(3)
                                                aq(1) = val_arr_val(ioflowData)
                                                aq(0) = val_arr_val(ioflowData_next)
                                                Dim aaaBox As UInt16 = BitConverter.ToUInt16(aq, 0)
                                                graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 261, 47, 12)
                                                graph.DrawString(aaaBox, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 261)
                                            End If
                                        End If
                                    End If
                                ElseIf arr_extension(0).StartsWith("MotionControl") Then
                                    If PlcStop.Visible Then
                                        graph.FillRectangle(New SolidBrush(Color.Red), 112, 277, 8, 8)
                                    Else
                                        graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 277, 8, 8)
                                    End If

                                    If PlcRun.Visible Then
                                        graph.FillRectangle(New SolidBrush(Color.Lime), 112, 14, 8, 8)
                                    Else
                                        graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 14, 8, 8)
                                    End If


                                    ' The motion-control record spans IB arr(5) to +31, which is
                                    ' eight four-byte input slots. It also spans QB arr(6) to +39:
                                    ' eight four-byte output slots, three 16-bit words at +32 to
                                    ' +37, and two bit bytes at +38 and +39.
                                    Dim Data As Int32
                                    ' altMenu holds the index of each slot's second byte and is
                                    ' overwritten by every slot. altMenu1 and altMenu2 are
                                    ' declared afresh inside each block.
                                    Dim altMenu As Int32

                                    ' QB arr(6)+38 and +39 are drawn as bits in the left column.
                                    Data = Array.IndexOf(val_arr_name, "QB " & arr(6) + 38)
                                    If Data > -1 Then
                                        c = val_arr_val(Data)
                                        Dim a() As Byte = BitConverter.GetBytes(CType(c, Int16))
                                        DrawFirstLeft(graph, a)
                                    End If

                                    ' QB arr(6)+38 goes to the first left group and QB arr(6)+39
                                    ' to the second. Each is looked up on its own, so one can
                                    ' update without the other.
                                    Data = Array.IndexOf(val_arr_name, "QB " & arr(6) + 39)
                                    If Data > -1 Then
                                        c = val_arr_val(Data)
                                        Dim a() As Byte = BitConverter.GetBytes(CType(c, Int16))
                                        DrawSeccondLeft(graph, a)
                                    End If

                                    ' Both arrays have one element and are built bit by bit below.
                                    ' A slot's bit stays 0 when the slot is shown as a value or
                                    ' when its byte is absent.
                                    Dim ReadBitCommand(0) As Byte
                                    Dim ResBitData(0) As Byte

                                    ' Each nibble of arr(7) to arr(10) configures one input slot.
                                    ' A non-zero nibble shows the slot's four bytes through
                                    ' GetMotionValue, with the nibble as the mode. A zero nibble
                                    ' turns bit 0 of the slot's first byte into one LED instead.
                                    ' For example, arr(7) = 33 gives mode 1 for slot 0 (33 And 15)
                                    ' and mode 2 for slot 1 ((33 And 240) >> 4).
                                    If arr(7) And 15 Then
                                        Data = Array.IndexOf(val_arr_name, "IB " & arr(5))
                                        altMenu = Array.IndexOf(val_arr_name, "IB " & arr(5) + 1)
                                        Dim altMenu1 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 2)
                                        Dim altMenu2 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 3)
                                        ' All four bytes must exist. If one is missing, the value
                                        ' area is left unchanged and no LED bit is set for that
                                        ' slot either.
                                        If Data > -1 And altMenu > -1 And altMenu1 > -1 And altMenu2 > -1 Then
                                            ' As with the analog 32-bit values, the lowest address
                                            ' ends up as the most significant byte.
                                            Dim supportbufr(3) As Byte
                                            supportbufr(3) = val_arr_val(Data)
                                            supportbufr(2) = val_arr_val(altMenu)
                                            supportbufr(1) = val_arr_val(altMenu1)
                                            supportbufr(0) = val_arr_val(altMenu2)
                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 27, 47, 12)
                                            ' Here GetMotionValue gets the low nibble, from 1 to
                                            ' 15 because 0 took the Else branch. It also gets the
                                            ' buffer with IB arr(5) in element 3.
                                            graph.DrawString(GetMotionValue(arr(7) And 15, supportbufr), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 27)
                                        End If
                                    Else
                                        Data = Array.IndexOf(val_arr_name, "IB " & arr(5))
                                        ' For example, if IB arr(5) holds 7, bit 0 is set and
                                        ' ReadBitCommand becomes 1. If it holds 6, the slot's LED
                                        ' bit stays 0.
                                        If Data > -1 Then
                                            ' Slot k's LED is bit k of ReadBitCommand: slot 0 sets
                                            ' 1, slot 1 sets 2, and so on up to slot 7, which sets
                                            ' 128.
                                            If val_arr_val(Data) And 1 Then ReadBitCommand(0) = ReadBitCommand(0) Or 1
                                        End If
                                    End If

                                    ' The upper nibble configures the second slot; shifting it
                                    ' right by 4 gives a mode from 0 to 15.
                                    If arr(7) And 240 Then
                                        Data = Array.IndexOf(val_arr_name, "IB " & arr(5) + 4)
                                        altMenu = Array.IndexOf(val_arr_name, "IB " & arr(5) + 5)
                                        Dim altMenu1 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 6)
                                        Dim altMenu2 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 7)
                                        If Data > -1 And altMenu > -1 And altMenu1 > -1 And altMenu2 > -1 Then
                                            Dim supportbufr(3) As Byte
                                            supportbufr(3) = val_arr_val(Data)
                                            supportbufr(2) = val_arr_val(altMenu)
                                            supportbufr(1) = val_arr_val(altMenu1)
                                            supportbufr(0) = val_arr_val(altMenu2)
                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 40, 47, 12)
                                            ' For example, arr(7) = 240 gives 0 for slot 0, which
                                            ' becomes an LED, and 15 for slot 1, which shows a
                                            ' value at y 40.
                                            graph.DrawString(GetMotionValue((arr(7) And 240) >> 4, supportbufr), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 40)
                                        End If
                                    Else
                                        Data = Array.IndexOf(val_arr_name, "IB " & arr(5) + 4)
                                        If Data > -1 Then
                                            ' Slot 1's LED is bit value 2, taken from bit 0 of IB
                                            ' arr(5)+4. The other bits of that byte are ignored.
                                            If val_arr_val(Data) And 1 Then ReadBitCommand(0) = ReadBitCommand(0) Or 2
                                        End If
                                    End If

                                    ' arr(8) covers slots 2 and 3, arr(9) slots 4 and 5, and
                                    ' arr(10) slots 6 and 7. Slot k starts at IB arr(5) + 4k and
                                    ' is drawn at y 27 + 13k.
                                    If arr(8) And 15 Then
                                        Data = Array.IndexOf(val_arr_name, "IB " & arr(5) + 8)
                                        altMenu = Array.IndexOf(val_arr_name, "IB " & arr(5) + 9)
                                        Dim altMenu1 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 10)
                                        Dim altMenu2 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 11)
                                        If Data > -1 And altMenu > -1 And altMenu1 > -1 And altMenu2 > -1 Then
                                            Dim supportbufr(3) As Byte
                                            supportbufr(3) = val_arr_val(Data)
                                            supportbufr(2) = val_arr_val(altMenu)
                                            supportbufr(1) = val_arr_val(altMenu1)
                                            supportbufr(0) = val_arr_val(altMenu2)
                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 53, 47, 12)
                                            graph.DrawString(GetMotionValue(arr(8) And 15, supportbufr), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 53)
                                        End If
                                    Else
                                        Data = Array.IndexOf(val_arr_name, "IB " & arr(5) + 8)
                                        If Data > -1 Then
                                            If val_arr_val(Data) And 1 Then ReadBitCommand(0) = ReadBitCommand(0) Or 4
                                        End If
                                    End If

                                    ' Slot 3 starts at IB arr(5)+12 and is drawn at y 66, which is
                                    ' 27 + 13 × 3. Its LED bit is 8.
                                    If arr(8) And 240 Then
                                        Data = Array.IndexOf(val_arr_name, "IB " & arr(5) + 12)
                                        altMenu = Array.IndexOf(val_arr_name, "IB " & arr(5) + 13)
                                        Dim altMenu1 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 14)
                                        Dim altMenu2 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 15)
                                        If Data > -1 And altMenu > -1 And altMenu1 > -1 And altMenu2 > -1 Then
                                            Dim supportbufr(3) As Byte
                                            supportbufr(3) = val_arr_val(Data)
                                            supportbufr(2) = val_arr_val(altMenu)
                                            supportbufr(1) = val_arr_val(altMenu1)
                                            supportbufr(0) = val_arr_val(altMenu2)
                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 66, 47, 12)
                                            graph.DrawString(GetMotionValue((arr(8) And 240) >> 4, supportbufr), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 66)
                                        End If
                                    Else
                                        Data = Array.IndexOf(val_arr_name, "IB " & arr(5) + 12)
                                        If Data > -1 Then
                                            If val_arr_val(Data) And 1 Then ReadBitCommand(0) = ReadBitCommand(0) Or 8
                                        End If
                                    End If

                                    ' Slot 4 reads IB arr(5)+16 to +19 and is drawn at y 79. Its
                                    ' LED bit is 16.
                                    If arr(9) And 15 Then
                                        Data = Array.IndexOf(val_arr_name, "IB " & arr(5) + 16)
                                        altMenu = Array.IndexOf(val_arr_name, "IB " & arr(5) + 17)
                                        Dim altMenu1 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 18)
                                        Dim altMenu2 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 19)
                                        If Data > -1 And altMenu > -1 And altMenu1 > -1 And altMenu2 > -1 Then
                                            Dim supportbufr(3) As Byte
                                            supportbufr(3) = val_arr_val(Data)
                                            supportbufr(2) = val_arr_val(altMenu)
                                            supportbufr(1) = val_arr_val(altMenu1)
                                            supportbufr(0) = val_arr_val(altMenu2)
                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 79, 47, 12)
                                            graph.DrawString(GetMotionValue(arr(9) And 15, supportbufr), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 79)
                                        End If
                                    Else
                                        Data = Array.IndexOf(val_arr_name, "IB " & arr(5) + 16)
                                        If Data > -1 Then
                                            If val_arr_val(Data) And 1 Then ReadBitCommand(0) = ReadBitCommand(0) Or 16
                                        End If
                                    End If

                                    ' Slot 5 reads IB arr(5)+20 to +23 and is drawn at y 92. Its
                                    ' LED bit is 32.
                                    If arr(9) And 240 Then
                                        Data = Array.IndexOf(val_arr_name, "IB " & arr(5) + 20)
                                        altMenu = Array.IndexOf(val_arr_name, "IB " & arr(5) + 21)
                                        Dim altMenu1 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 22)
                                        Dim altMenu2 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 23)
                                        If Data > -1 And altMenu > -1 And altMenu1 > -1 And altMenu2 > -1 Then
                                            Dim supportbufr(3) As Byte
                                            supportbufr(3) = val_arr_val(Data)
                                            supportbufr(2) = val_arr_val(altMenu)
                                            supportbufr(1) = val_arr_val(altMenu1)
                                            supportbufr(0) = val_arr_val(altMenu2)
                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 92, 47, 12)
                                            graph.DrawString(GetMotionValue((arr(9) And 240) >> 4, supportbufr), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 92)
                                        End If
                                    Else
                                        Data = Array.IndexOf(val_arr_name, "IB " & arr(5) + 20)
                                        If Data > -1 Then
                                            If val_arr_val(Data) And 1 Then ReadBitCommand(0) = ReadBitCommand(0) Or 32
                                        End If
                                    End If

                                    ' Slot 6 reads IB arr(5)+24 to +27 and is drawn at y 105. Its
                                    ' LED bit is 64.
                                    If arr(10) And 15 Then
                                        Data = Array.IndexOf(val_arr_name, "IB " & arr(5) + 24)
                                        altMenu = Array.IndexOf(val_arr_name, "IB " & arr(5) + 25)
                                        Dim altMenu1 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 26)
                                        Dim altMenu2 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 27)
                                        If Data > -1 And altMenu > -1 And altMenu1 > -1 And altMenu2 > -1 Then
                                            Dim supportbufr(3) As Byte
                                            supportbufr(3) = val_arr_val(Data)
                                            supportbufr(2) = val_arr_val(altMenu)
                                            supportbufr(1) = val_arr_val(altMenu1)
                                            supportbufr(0) = val_arr_val(altMenu2)
                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 105, 47, 12)
                                            graph.DrawString(GetMotionValue(arr(10) And 15, supportbufr), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 105)
                                        End If
                                    Else
                                        Data = Array.IndexOf(val_arr_name, "IB " & arr(5) + 24)
                                        If Data > -1 Then
                                            If val_arr_val(Data) And 1 Then ReadBitCommand(0) = ReadBitCommand(0) Or 64
                                        End If
                                    End If

                                    ' Slot 7 reads IB arr(5)+28 to +31 and is drawn at y 118. Its
                                    ' box ends at y 129, just above the first output word at y
                                    ' 131.
                                    If arr(10) And 240 Then
                                        Data = Array.IndexOf(val_arr_name, "IB " & arr(5) + 28)
                                        altMenu = Array.IndexOf(val_arr_name, "IB " & arr(5) + 29)
                                        Dim altMenu1 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 30)
                                        Dim altMenu2 As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5) + 31)
                                        If Data > -1 And altMenu > -1 And altMenu1 > -1 And altMenu2 > -1 Then
                                            Dim supportbufr(3) As Byte
                                            supportbufr(3) = val_arr_val(Data)
                                            supportbufr(2) = val_arr_val(altMenu)
                                            supportbufr(1) = val_arr_val(altMenu1)
                                            supportbufr(0) = val_arr_val(altMenu2)
                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 118, 47, 12)
                                            graph.DrawString(GetMotionValue((arr(10) And 240) >> 4, supportbufr), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 118)
                                        End If
                                    Else
                                        Data = Array.IndexOf(val_arr_name, "IB " & arr(5) + 28)
                                        If Data > -1 Then
                                            ' For example, with arr(7) to arr(10) all 0 and bit 0
                                            ' set in the first byte of slots 0, 2 and 7,
                                            ' ReadBitCommand ends as 1 + 4 + 128 = 133.
                                            If val_arr_val(Data) And 1 Then ReadBitCommand(0) = ReadBitCommand(0) Or 128
                                        End If
                                    End If

                                    ' This is drawn once after all eight slots, so a single call
                                    ' shows the combined bits.
                                    DrawFirstRight(graph, ReadBitCommand)

                                    ' arr(11) and arr(12) each hold four two-bit fields, one per
                                    ' output slot, using masks 3, 12, 48 and 192. Slot k starts at
                                    ' QB arr(6) + 4k and is drawn at y 170 + 13k. A zero field
                                    ' turns bit 0 of the slot's first byte into an LED in
                                    ' ResBitData.
                                    If arr(11) And 3 Then
                                        ' For example, arr(11) = 6 gives 6 And 3 = 2 for slot 0,
                                        ' which is non-zero with its lower bit clear, so slot 0
                                        ' shows 32 bits. Slot 1 gets 6 And 12 = 4, whose lower bit
                                        ' is set, so it shows 16 bits.
                                        Data = Array.IndexOf(val_arr_name, "QB " & arr(6))
                                        altMenu = Array.IndexOf(val_arr_name, "QB " & arr(6) + 1)
                                        Dim altMenu1 As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6) + 2)
                                        Dim altMenu2 As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6) + 3)
                                        If Data > -1 And altMenu > -1 And altMenu1 > -1 And altMenu2 > -1 Then
                                            Dim supportbufr(3) As Byte
                                            supportbufr(3) = val_arr_val(Data)
                                            supportbufr(2) = val_arr_val(altMenu)
                                            supportbufr(1) = val_arr_val(altMenu1)
                                            supportbufr(0) = val_arr_val(altMenu2)
                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 170, 47, 12)

                                            ' When the lower bit of the slot's two-bit field is
                                            ' set, the slot shows 16 bits; otherwise it shows 32.
                                            ' ToUInt16 at offset 2 reads buffer elements 2 and 3,
                                            ' which are the slot's first two bytes, high byte
                                            ' first. For example, bytes 3, 232, 0, 0 show 1000
                                            ' with the lower bit set and 65536000 with only the
                                            ' upper bit set.
                                            If arr(11) And 1 Then
                                                ' The UInt16 is widened to UInt32 and then turned
                                                ' into text, so the 16-bit case shows 0 to 65535 and
                                                ' never a sign.
                                                graph.DrawString(CType(BitConverter.ToUInt16(supportbufr, 2), UInt32), New Font("Arial", 8.5), New SolidBrush(Color.Brown), 61, 170)
                                            Else
                                                ' The 32-bit output case is unsigned too: bytes 255,
                                                ' 255, 255, 255 show 4294967295, not -1.
                                                graph.DrawString(CType(BitConverter.ToUInt32(supportbufr, 0), UInt32), New Font("Arial", 8.5), New SolidBrush(Color.Brown), 61, 170)
                                            End If
                                        End If
                                    Else
                                        Data = Array.IndexOf(val_arr_name, "QB " & arr(6))
                                        If Data > -1 Then
                                            ' For example, QB arr(6) = 9 has bit 0 set, so
                                            ' ResBitData becomes 1 and slot 0's output LED is lit.
                                            If val_arr_val(Data) And 1 Then ResBitData(0) = ResBitData(0) Or 1
                                        End If
                                    End If

                                    ' The second field (mask 12) is slot 1 at QB arr(6)+4; its
                                    ' lower bit is 4.
                                    If arr(11) And 12 Then
                                        Data = Array.IndexOf(val_arr_name, "QB " & arr(6) + 4)
                                        altMenu = Array.IndexOf(val_arr_name, "QB " & arr(6) + 5)
                                        Dim altMenu1 As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6) + 6)
                                        Dim altMenu2 As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6) + 7)
                                        If Data > -1 And altMenu > -1 And altMenu1 > -1 And altMenu2 > -1 Then
                                            Dim supportbufr(3) As Byte
                                            supportbufr(3) = val_arr_val(Data)
                                            supportbufr(2) = val_arr_val(altMenu)
                                            supportbufr(1) = val_arr_val(altMenu1)
                                            supportbufr(0) = val_arr_val(altMenu2)
                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 183, 47, 12)

                                            If arr(11) And 4 Then
                                                graph.DrawString(CType(BitConverter.ToUInt16(supportbufr, 2), UInt32), New Font("Arial", 8.5), New SolidBrush(Color.Brown), 61, 183)
                                            Else
                                                graph.DrawString(CType(BitConverter.ToUInt32(supportbufr, 0), UInt32), New Font("Arial", 8.5), New SolidBrush(Color.Brown), 61, 183)
                                            End If
                                        End If
                                    Else
                                        Data = Array.IndexOf(val_arr_name, "QB " & arr(6) + 4)
                                        If Data > -1 Then
                                            If val_arr_val(Data) And 1 Then ResBitData(0) = ResBitData(0) Or 2
                                        End If
                                    End If

                                    ' Slot 2 uses mask 48 with lower bit 16. It reads QB arr(6)+8
                                    ' to +11, draws at y 196 and uses LED bit 4.
                                    If arr(11) And 48 Then
                                        Data = Array.IndexOf(val_arr_name, "QB " & arr(6) + 8)
                                        altMenu = Array.IndexOf(val_arr_name, "QB " & arr(6) + 9)
                                        Dim altMenu1 As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6) + 10)
                                        Dim altMenu2 As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6) + 11)
                                        If Data > -1 And altMenu > -1 And altMenu1 > -1 And altMenu2 > -1 Then
                                            Dim supportbufr(3) As Byte
                                            supportbufr(3) = val_arr_val(Data)
                                            supportbufr(2) = val_arr_val(altMenu)
                                            supportbufr(1) = val_arr_val(altMenu1)
                                            supportbufr(0) = val_arr_val(altMenu2)
                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 196, 47, 12)

                                            If arr(11) And 16 Then
                                                graph.DrawString(CType(BitConverter.ToUInt16(supportbufr, 2), UInt32), New Font("Arial", 8.5), New SolidBrush(Color.Brown), 61, 196)
                                            Else
                                                graph.DrawString(CType(BitConverter.ToUInt32(supportbufr, 0), UInt32), New Font("Arial", 8.5), New SolidBrush(Color.Brown), 61, 196)
                                            End If
                                        End If
                                    Else
                                        Data = Array.IndexOf(val_arr_name, "QB " & arr(6) + 8)
                                        If Data > -1 Then
                                            If val_arr_val(Data) And 1 Then ResBitData(0) = ResBitData(0) Or 4
                                        End If
                                    End If

                                    ' Slot 3 uses mask 192 with lower bit 64 and reads QB
                                    ' arr(6)+12 to +15 at y 209. Its text is blue, while slots 0
                                    ' to 2 are brown.
                                    If arr(11) And 192 Then
                                        Data = Array.IndexOf(val_arr_name, "QB " & arr(6) + 12)
                                        altMenu = Array.IndexOf(val_arr_name, "QB " & arr(6) + 13)
                                        Dim altMenu1 As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6) + 14)
                                        Dim altMenu2 As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6) + 15)
                                        If Data > -1 And altMenu > -1 And altMenu1 > -1 And altMenu2 > -1 Then
                                            Dim supportbufr(3) As Byte
                                            supportbufr(3) = val_arr_val(Data)
                                            supportbufr(2) = val_arr_val(altMenu)
                                            supportbufr(1) = val_arr_val(altMenu1)
                                            supportbufr(0) = val_arr_val(altMenu2)
                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 209, 47, 12)

                                            If arr(11) And 64 Then
                                                graph.DrawString(CType(BitConverter.ToUInt16(supportbufr, 2), UInt32), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 209)
                                            Else
                                                graph.DrawString(CType(BitConverter.ToUInt32(supportbufr, 0), UInt32), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 209)
                                            End If
                                        End If
                                    Else
                                        Data = Array.IndexOf(val_arr_name, "QB " & arr(6) + 12)
                                        If Data > -1 Then
                                            If val_arr_val(Data) And 1 Then ResBitData(0) = ResBitData(0) Or 8
                                        End If
                                    End If

                                    ' arr(12) covers output slots 4 to 7 with the same two-bit
                                    ' fields.
                                    If arr(12) And 3 Then
                                        Data = Array.IndexOf(val_arr_name, "QB " & arr(6) + 16)
                                        altMenu = Array.IndexOf(val_arr_name, "QB " & arr(6) + 17)
                                        Dim altMenu1 As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6) + 18)
                                        Dim altMenu2 As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6) + 19)
                                        If Data > -1 And altMenu > -1 And altMenu1 > -1 And altMenu2 > -1 Then
                                            Dim supportbufr(3) As Byte
                                            supportbufr(3) = val_arr_val(Data)
                                            supportbufr(2) = val_arr_val(altMenu)
                                            supportbufr(1) = val_arr_val(altMenu1)
                                            supportbufr(0) = val_arr_val(altMenu2)
                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 222, 47, 12)

                                            If arr(12) And 1 Then
                                                graph.DrawString(CType(BitConverter.ToUInt16(supportbufr, 2), UInt32), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 222)
                                            Else
                                                graph.DrawString(CType(BitConverter.ToUInt32(supportbufr, 0), UInt32), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 222)
                                            End If
                                        End If
                                    Else
                                        Data = Array.IndexOf(val_arr_name, "QB " & arr(6) + 16)
                                        If Data > -1 Then
                                            If val_arr_val(Data) And 1 Then ResBitData(0) = ResBitData(0) Or 16
                                        End If
                                    End If

                                    ' Slot 5 uses mask 12 of arr(12), reads QB arr(6)+20 to +23
                                    ' and draws at y 235. Its LED bit is 32.
                                    If arr(12) And 12 Then
                                        Data = Array.IndexOf(val_arr_name, "QB " & arr(6) + 20)
                                        altMenu = Array.IndexOf(val_arr_name, "QB " & arr(6) + 21)
                                        Dim altMenu1 As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6) + 22)
                                        Dim altMenu2 As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6) + 23)
                                        If Data > -1 And altMenu > -1 And altMenu1 > -1 And altMenu2 > -1 Then
                                            Dim supportbufr(3) As Byte
                                            supportbufr(3) = val_arr_val(Data)
                                            supportbufr(2) = val_arr_val(altMenu)
                                            supportbufr(1) = val_arr_val(altMenu1)
                                            supportbufr(0) = val_arr_val(altMenu2)
                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 235, 47, 12)

                                            If arr(12) And 4 Then
                                                graph.DrawString(CType(BitConverter.ToUInt16(supportbufr, 2), UInt32), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 235)
                                            Else
                                                graph.DrawString(CType(BitConverter.ToUInt32(supportbufr, 0), UInt32), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 235)
                                            End If
                                        End If
                                    Else
                                        Data = Array.IndexOf(val_arr_name, "QB " & arr(6) + 20)
                                        If Data > -1 Then
                                            If val_arr_val(Data) And 1 Then ResBitData(0) = ResBitData(0) Or 32
                                        End If
                                    End If

                                    ' Slot 6 uses mask 48 of arr(12) and reads QB arr(6)+24 to +27
                                    ' at y 248. It is drawn green like slot 7.
                                    If arr(12) And 48 Then
                                        Data = Array.IndexOf(val_arr_name, "QB " & arr(6) + 24)
                                        altMenu = Array.IndexOf(val_arr_name, "QB " & arr(6) + 25)
                                        Dim altMenu1 As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6) + 26)
                                        Dim altMenu2 As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6) + 27)
                                        If Data > -1 And altMenu > -1 And altMenu1 > -1 And altMenu2 > -1 Then
                                            Dim supportbufr(3) As Byte
                                            supportbufr(3) = val_arr_val(Data)
                                            supportbufr(2) = val_arr_val(altMenu)
                                            supportbufr(1) = val_arr_val(altMenu1)
                                            supportbufr(0) = val_arr_val(altMenu2)
                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 248, 47, 12)

                                            If arr(12) And 16 Then
                                                graph.DrawString(CType(BitConverter.ToUInt16(supportbufr, 2), UInt32), New Font("Arial", 8.5), New SolidBrush(Color.Green), 61, 248)
                                            Else
                                                graph.DrawString(CType(BitConverter.ToUInt32(supportbufr, 0), UInt32), New Font("Arial", 8.5), New SolidBrush(Color.Green), 61, 248)
                                            End If
                                        End If
                                    Else
                                        Data = Array.IndexOf(val_arr_name, "QB " & arr(6) + 24)
                                        If Data > -1 Then
                                            If val_arr_val(Data) And 1 Then ResBitData(0) = ResBitData(0) Or 64
                                        End If
                                    End If

                                    ' Slot 7 reads QB arr(6)+28 to +31 at y 261. Its box ends at y
                                    ' 272, just above the stop square at y 277.
                                    If arr(12) And 192 Then
                                        Data = Array.IndexOf(val_arr_name, "QB " & arr(6) + 28)
                                        altMenu = Array.IndexOf(val_arr_name, "QB " & arr(6) + 29)
                                        Dim altMenu1 As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6) + 30)
                                        Dim altMenu2 As Int32 = Array.IndexOf(val_arr_name, "QB " & arr(6) + 31)
                                        If Data > -1 And altMenu > -1 And altMenu1 > -1 And altMenu2 > -1 Then
                                            Dim supportbufr(3) As Byte
                                            supportbufr(3) = val_arr_val(Data)
                                            supportbufr(2) = val_arr_val(altMenu)
                                            supportbufr(1) = val_arr_val(altMenu1)
                                            supportbufr(0) = val_arr_val(altMenu2)
                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 261, 47, 12)

                                            If arr(12) And 64 Then
                                                graph.DrawString(CType(BitConverter.ToUInt16(supportbufr, 2), UInt32), New Font("Arial", 8.5), New SolidBrush(Color.Green), 61, 261)
                                            Else
                                                graph.DrawString(CType(BitConverter.ToUInt32(supportbufr, 0), UInt32), New Font("Arial", 8.5), New SolidBrush(Color.Green), 61, 261)
                                            End If
                                        End If
                                    Else
                                        Data = Array.IndexOf(val_arr_name, "QB " & arr(6) + 28)
                                        If Data > -1 Then
                                            ' For example, with arr(11) and arr(12) both 0, every
                                            ' output slot becomes an LED. QB bytes with bit 0 set
                                            ' only in slots 1 and 3 give 2 + 8 = 10.
                                            If val_arr_val(Data) And 1 Then ResBitData(0) = ResBitData(0) Or 128
                                        End If
                                    End If

                                    ' Output-slot bits go to the second right group and input-slot
                                    ' bits to the first.
                                    DrawSeccondRight(graph, ResBitData)

                                    ' The three words at QB arr(6)+32 to +37 are unsigned and read
                                    ' high byte first, like the analog outputs.
                                    Data = Array.IndexOf(val_arr_name, "QB " & arr(6) + 32)
                                    altMenu = Array.IndexOf(val_arr_name, "QB " & arr(6) + 33)
                                    If Data > -1 And altMenu > -1 Then
                                        Dim a() As Byte
                                        ReDim a(3)
                                        a(1) = val_arr_val(Data)
                                        a(0) = val_arr_val(altMenu)
                                        Dim aq As UInt16 = BitConverter.ToUInt16(a, 0)
                                        graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 131, 47, 12)
                                        ' CType to String gives the decimal text, so bytes 1 and 0
                                        ' at QB arr(6)+32 and +33 are drawn as "256".
                                        graph.DrawString(CType(aq, String), New Font("Arial", 8.5), New SolidBrush(Color.Brown), 61, 131)
                                    End If

                                    ' The three word rows at y 131, 144 and 157 fill the space
                                    ' between the input slot values, which end at y 129, and the
                                    ' output slot values, which start at y 170.
                                    Data = Array.IndexOf(val_arr_name, "QB " & arr(6) + 34)
                                    altMenu = Array.IndexOf(val_arr_name, "QB " & arr(6) + 35)
                                    If Data > -1 And altMenu > -1 Then
                                        Dim a() As Byte
                                        ReDim a(3)
                                        a(1) = val_arr_val(Data)
                                        a(0) = val_arr_val(altMenu)
                                        Dim aq As UInt16 = BitConverter.ToUInt16(a, 0)
                                        graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 144, 47, 12)
                                        graph.DrawString(CType(aq, String), New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 144)
                                    End If

                                    Data = Array.IndexOf(val_arr_name, "QB " & arr(6) + 36)
                                    altMenu = Array.IndexOf(val_arr_name, "QB " & arr(6) + 37)
                                    If Data > -1 And altMenu > -1 Then
                                        Dim a() As Byte
                                        ReDim a(3)
                                        a(1) = val_arr_val(Data)
                                        a(0) = val_arr_val(altMenu)
                                        Dim aq As UInt16 = BitConverter.ToUInt16(a, 0)
                                        graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 157, 47, 12)
                                        graph.DrawString(CType(aq, String), New Font("Arial", 8.5), New SolidBrush(Color.Green), 61, 157)
                                    End If

                                ElseIf arr_extension(0).StartsWith("CP100") Or arr_extension(0).StartsWith("CP101") Then
                                    If PlcStop.Visible Then
                                        graph.FillRectangle(New SolidBrush(Color.Red), 112, 277, 8, 8)
                                    Else
                                        graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 277, 8, 8)
                                    End If

                                    If PlcRun.Visible Then
                                        graph.FillRectangle(New SolidBrush(Color.Lime), 112, 14, 8, 8)
                                    Else
                                        graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 14, 8, 8)
                                    End If

                                    ' Data is declared again here for this branch only. The
                                    ' MotionControl branch declares its own Data in a separate
                                    ' block.
                                    Dim Data As Int32
                                    ' For CP100 and CP101, IB arr(5) and QB arr(6) are drawn as
                                    ' bits, and IB arr(5)+1 and QB arr(6)+1 are drawn as plain
                                    ' byte numbers from 0 to 255.
                                    Data = Array.IndexOf(val_arr_name, "IB " & arr(5))
                                    ' The bit byte IB arr(5) goes to the first right group and QB
                                    ' arr(6) to the second, the same placement as the 0808 DIDQ
                                    ' layout.
                                    If Data > -1 Then
                                        c = val_arr_val(Data)
                                        Dim aqh() As Byte = BitConverter.GetBytes(CType(c, Int16))
                                        DrawFirstRight(graph, aqh)
                                    End If

                                    Data = Array.IndexOf(val_arr_name, "QB " & arr(6))
                                    If Data > -1 Then
                                        c = val_arr_val(Data)
                                        Dim aqh() As Byte = BitConverter.GetBytes(CType(c, Int16))
                                        DrawSeccondRight(graph, aqh)
                                    End If

                                    ' The second input byte is shown as a plain number, so 200
                                    ' appears as "200". It uses the box at y 131, the same row
                                    ' MotionControl uses for its first word.
                                    Data = Array.IndexOf(val_arr_name, "IB " & arr(5) + 1)
                                    If Data > -1 Then
                                        c = val_arr_val(Data)
                                        graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 131, 47, 12)
                                        graph.DrawString(CType(c, String), New Font("Arial", 8.5), New SolidBrush(Color.Black), 61, 131)
                                    End If

                                    ' QB arr(6)+1 is drawn as a number at y 157, 26 pixels below
                                    ' the input number.
                                    Data = Array.IndexOf(val_arr_name, "QB " & arr(6) + 1)
                                    If Data > -1 Then
                                        c = val_arr_val(Data)
                                        graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 157, 47, 12)
                                        graph.DrawString(CType(c, String), New Font("Arial", 8.5), New SolidBrush(Color.Black), 61, 157)
                                    End If

                                ElseIf arr_extension(0).StartsWith("RemCPU") Then

                                    ' RemCPU takes run and stop from its own status byte, not from
                                    ' PlcRun and PlcStop. If IB arr(5) is absent, no LED is drawn
                                    ' at all.
                                    Dim Data As Int32 = Array.IndexOf(val_arr_name, "IB " & arr(5))
                                    ' RemCPU draws its status byte as a number at y 27 and uses it
                                    ' for all three squares. arr(3), arr(4) and arr(6) are not
                                    ' read here.
                                    If Data > -1 Then
                                        c = val_arr_val(Data)
                                        graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 62, 27, 47, 12)
                                        ' The Byte is drawn as decimal text. For example, a status
                                        ' of 5 shows "5" and, with bit 0 set and bit 1 clear,
                                        ' lights run and clears the red square.
                                        graph.DrawString(c, New Font("Arial", 8.5), New SolidBrush(Color.Blue), 61, 27)

                                        ' On a little-endian machine aqh(0) holds the same value
                                        ' as c, so the tests below look at the bits of the status
                                        ' byte itself.
                                        Dim aqh() As Byte = BitConverter.GetBytes(CType(c, Int16))

                                        ' When bit 0 is set, run is lit and stop is cleared; when
                                        ' it is clear, stop is lit. Bit 1 lights a separate red
                                        ' LED at y 27. For example, 3 shows run plus that red LED,
                                        ' and 2 shows stop plus that red LED.
                                        If aqh(0) And 1 Then
                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 277, 8, 8)
                                            graph.FillRectangle(New SolidBrush(Color.Lime), 112, 14, 8, 8)
                                        Else
                                            graph.FillRectangle(New SolidBrush(Color.Red), 112, 277, 8, 8)
                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 14, 8, 8)
                                        End If
                                        If aqh(0) And 2 Then
                                            graph.FillRectangle(New SolidBrush(Color.Red), 112, 27, 8, 8)
                                        Else
                                            graph.FillRectangle(New SolidBrush(Color.LemonChiffon), 112, 27, 8, 8)
                                        End If
                                    End If

                                End If

                            End If

                        Next

                End Select

                ' The bitmap was changed in place, so the same object is stored back and the cell
                ' is invalidated to make the grid repaint it with the new drawing.
                graph.Dispose()
                ' graph is cleared after Dispose so the handler at out does not dispose the same
                ' surface twice. The next cell gets a fresh surface from Graphics.FromImage.
                graph = Nothing
                ' The value stored back is the same bitmap object that was drawn on. This
                ' assignment changes no reference, and the repaint comes from InvalidateCell.
                HardwareDtGrid.Rows(i).Cells(col).Value = image_stream
                ' Only this cell is marked for repaint. The rest of the grid is not redrawn by
                ' this pass, so the cost grows with the number of module cells, not with the size
                ' of the grid.
                HardwareDtGrid.InvalidateCell(col, i)

            Next

        Next

' Reached both at the normal end and after any error. Only the open drawing surface is released
' here, so an error leaves the remaining cells untouched and is otherwise dropped.
out:
        ' On the normal path graph is already Nothing here. After an error partway through a cell,
        ' that cell's bitmap keeps what was drawn so far, but it is neither stored back nor
        ' invalidated. Its new pixels appear only when the grid next repaints that cell.
        If graph IsNot Nothing Then graph.Dispose()
    End Sub


End Class
