''' <summary>
''' The ladder and the rack while online (F7) against the PLC stand-in: the drawn cells follow the PLC's
''' values, and a value typed into the value box a double-click opens over a ladder operand (StatusSetTextBox) is written to the PLC.
''' </summary>
Public Class LadderOnlineTests

    ''' <summary>The colour of pixel (x, y) of the picture in a grid cell.</summary>
    Private Shared Function Pixel(grid As DataGridView, col As Integer, row As Integer, x As Integer, y As Integer) As Integer
        Return CType(grid(col, row).Value, Bitmap).GetPixel(x, y).ToArgb()
    End Function

    <Fact>
    Public Sub TheLadderAndTheRackShowThePlcsValuesOnline()
        Dim main = PlcJobTests.NewProgram()
        ' A second network with NC I 0.1 -> Q 0.1, and an 8 DI 8 DQ module beside the CPU (its inputs are IB 1).
        Ui(Sub() main.AddToolStripMenuItem.PerformClick())
        Put(main, 0, 0, "NC", "I 0.1")
        Put(main, 0, 1, "Q", "Q 0.1")
        Finish(HardwareCatalogueTests.Add(main, 0, 1, "8 DI 8 DQ (SM-30808-00)"))
        Ui(Sub()
               main.TabControl2.SelectedIndex = 0
               main.TabControl1.SelectedIndex = 0
               main.DataGridView4.CurrentCell = main.DataGridView4(0, 1)
           End Sub)
        ' The wire right of the contact in network cell (0, 0), and the lamps of I 0.0 on the CPU and I 1.2 on the module.
        Dim wire = Function(c As Color) Pixel(main.DataGridView4, 0, 0, 120, 37) = c.ToArgb()
        Dim lamps = Function(cpu As Color, modul As Color) Pixel(main.HardwareDtGrid, 0, 0, 115, 30) = cpu.ToArgb() AndAlso Pixel(main.HardwareDtGrid, 1, 0, 115, 56) = modul.ToArgb()
        Using plc As New PlcStandIn()
            plc.Connect()
            PlcJobTests.Download(True, True, answers:={DialogResult.Yes})
            ' I 0.0 and I 1.2 are on in the PLC.
            plc.Ask(0, &H38, 0, &H20, 0, 1)
            plc.Ask(0, &H38, 0, &H20, 1, 4)
            Ui(Sub() main.Status_On.PerformClick())
            Try
                ' The closed contact passes the current on (lime).
                PlcJobTests.WaitUntil(Function() wire(Color.Lime), main, 10)
                ' A click online draws the cell chosen last (MOV_W) as in the editor; a moment later it is drawn
                ' from the PLC's values again. I 0.0 off leaves the wire behind the contact dead (blue).
                Ui(Sub() main.DataGridView4.CurrentCell = main.DataGridView4(0, 0))
                Dim clicked = Ui(Function() main.DataGridView4(0, 1).Value)
                plc.Ask(0, &H38, 0, &H20, 0, 0)
                PlcJobTests.WaitUntil(Function() wire(Color.Blue) AndAlso main.DataGridView4(0, 1).Value IsNot clicked, main, 10)
                ' The other network read when shown: NC I 0.1 conducts.
                Ui(Sub() main.TabControl2.SelectedIndex = 1)
                PlcJobTests.WaitUntil(Function() wire(Color.Lime), main, 10)
                ' The rack lights the inputs that are on; a module clicked shows its state again after a moment.
                Ui(Sub() main.TabControl1.SelectedIndex = 4)
                PlcJobTests.WaitUntil(Function() lamps(Color.LemonChiffon, Color.Lime), main, 10)
                Raise(main.HardwareDtGrid, "OnCellContentClick", New DataGridViewCellEventArgs(1, 0))
                plc.Ask(0, &H38, 0, &H20, 0, 1)
                plc.Ask(0, &H38, 0, &H20, 1, 0)
                PlcJobTests.WaitUntil(Function() lamps(Color.Lime, Color.LemonChiffon), main, 10)
            Finally
                Ui(Sub()
                       main.Status_Of.PerformClick()
                       main.TabControl1.SelectedIndex = 0
                       main.TabControl2.SelectedIndex = 0
                   End Sub)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub AValueTypedIntoTheLadderIsWrittenToThePlc()
        Dim main = PlcJobTests.NewProgram()
        Using plc As New PlcStandIn()
            plc.Connect()
            PlcJobTests.Download(True, True, answers:={DialogResult.Yes})
            Ui(Sub() main.Status_On.PerformClick())
            Try
                PlcJobTests.WaitUntil(Function() Array.IndexOf(main.val_arr_name, "IW 2") >= 0, main, 10)
                ' A double-click online on the label of MOV_W's input IW 2 (height 48) and of the contact's I 0.0 (height 13)
                ' opens the value box there with the operand's value; a new value typed and Enter write it. The grid's
                ' double-click comes at the point in the grid, as the mouse gives it.
                Dim doubleClick = Sub(row As Integer, y As Integer)
                                      Dim cell = Ui(Function()
                                                        main.DataGridView4.CurrentCell = main.DataGridView4(0, row)
                                                        Return main.DataGridView4.GetCellDisplayRectangle(0, row, False).Location
                                                    End Function)
                                      Raise(main.DataGridView4, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, cell.X + 60, cell.Y + y + 6, 0))
                                  End Sub
                For Each yaz In {(1, 48, "0", "4660"), (0, 13, "False", "1")}
                    doubleClick(yaz.Item1, yaz.Item2)
                    Assert.Equal((True, yaz.Item3), Ui(Function() (main.StatusSetTextBox.Visible, main.StatusSetTextBox.Text)))
                    Ui(Sub() main.StatusSetTextBox.Text = yaz.Item4)
                    Raise(main.StatusSetTextBox, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                Next
                ' Both reach the PLC, and show again: the contact passes the current on, MOV_W reads 4660.
                PlcJobTests.WaitUntil(Function() Pixel(main.DataGridView4, 0, 0, 120, 37) = Color.Lime.ToArgb() AndAlso
                                          CInt(main.val_arr_val(Array.IndexOf(main.val_arr_name, "IW 2"))) = 4660, main, 10)
                Assert.Equal({0, &H36, &H12, &H34, 1}, plc.Ask(0, &H36, 0, &H40, 2, 0, &H20, 0).Select(Function(b) CInt(b)))
                ' On MOV_W's type label (height 23) it opens the type list at the cell's type, UnSigned; Signed picked
                ' there becomes the type field (3) of the cell.
                doubleClick(1, 23)
                Assert.Equal((True, "1;0", 0), Ui(Function() (main.StatusSetTypeCombo.Visible, CStr(main.StatusSetTypeCombo.Tag), main.StatusSetTypeCombo.SelectedIndex)))
                Ui(Sub() main.StatusSetTypeCombo.SelectedIndex = 1)
                Raise(main.StatusSetTypeCombo, "OnDropDownClosed", EventArgs.Empty)
                Assert.Equal("1", Ui(Function() Split(CStr(main.DataGridView5(0, 1).Value), ";")(3)))
            Finally
                Ui(Sub() main.Status_Of.PerformClick())
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ADoubleWordShiftOnlineTakesACountAbove15()
        Dim main = PlcJobTests.NewProgram()
        ' SHR_D of FD 4 by 20 into FD 8: online the ladder works the shift out and shows it as FD 8's value.
        Put(main, 2, 0, "SHR_D", "FD 4", "20", "FD 8")
        Using plc As New PlcStandIn()
            plc.Connect()
            PlcJobTests.Download(True, True, answers:={DialogResult.Yes})
            ' FD 4 (0x8804) holds bit 20.
            plc.Ask(0, &H38, 0, &H88, 4, 0, &H10, 0, 0)
            Ui(Sub() main.Status_On.PerformClick())
            Try
                ' FD 8 becomes 1, not 32 (a count cut to 15).
                PlcJobTests.WaitUntil(Function() Array.IndexOf(main.val_arr_name, "FD 8") >= 0 AndAlso
                                          CLng(main.val_arr_val(Array.IndexOf(main.val_arr_name, "FD 8"))) = 1, main, 10)
            Finally
                Ui(Sub() main.Status_Of.PerformClick())
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub UiToBcdOnlineWritesAnInputOneBelowTheOutput()
        Dim main = PlcJobTests.NewProgram()
        ' UI_BCD of FW 4 into FW 6: online the ladder works the BCD out and shows it as FW 6's value.
        Put(main, 2, 0, "UI_BCD", "FW 4", "FW 6")
        Using plc As New PlcStandIn()
            plc.Connect()
            PlcJobTests.Download(True, True, answers:={DialogResult.Yes})
            ' FW 4 (0x4804) holds 25, FW 6 (0x4806) still the BCD of 26.
            plc.Ask(0, &H38, 0, &H48, 4, 0, 25)
            plc.Ask(0, &H38, 0, &H48, 6, 0, &H26)
            Ui(Sub() main.Status_On.PerformClick())
            Try
                ' FW 6 becomes &H25.
                PlcJobTests.WaitUntil(Function() Array.IndexOf(main.val_arr_name, "FW 6") >= 0 AndAlso
                                          CLng(main.val_arr_val(Array.IndexOf(main.val_arr_name, "FW 6"))) = &H25, main, 10)
            Finally
                Ui(Sub() main.Status_Of.PerformClick())
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub AStringMovedOnlineKeepsItsCharacters()
        Dim main = PlcJobTests.NewProgram()
        Using plc As New PlcStandIn()
            plc.Connect()
            PlcJobTests.Download(True, True, answers:={DialogResult.Yes})
            Ui(Sub() main.Status_On.PerformClick())
            Try
                PlcJobTests.WaitUntil(Function() Array.IndexOf(main.val_arr_name, "QW 2") >= 0, main, 10)
                ' MOV_W's type set to String on its type label (height 23).
                Dim cell = Ui(Function()
                                  main.DataGridView4.CurrentCell = main.DataGridView4(0, 1)
                                  Return main.DataGridView4.GetCellDisplayRectangle(0, 1, False).Location
                              End Function)
                Raise(main.DataGridView4, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, cell.X + 60, cell.Y + 29, 0))
                Ui(Sub() main.StatusSetTypeCombo.SelectedIndex = 3)
                Raise(main.StatusSetTypeCombo, "OnDropDownClosed", EventArgs.Empty)
                Assert.Equal("3", Ui(Function() Split(CStr(main.DataGridView5(0, 1).Value), ";")(3)))
                ' IW 2 = "CD" in the PLC: MOV_W moves it to QW 2 as the same two characters, 43 44, which read back as "CD".
                plc.Ask(0, &H38, 0, &H40, 2, &H43, &H44)
                PlcJobTests.WaitUntil(Function() CInt(main.val_arr_val(Array.IndexOf(main.val_arr_name, "QW 2"))) = &H4344, main, 10)
            Finally
                Ui(Sub() main.Status_Of.PerformClick())
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ASignedDivisionByZeroOnlineGivesZero()
        Dim main = PlcJobTests.NewProgram()
        ' DIV_SI of FW 4 by FW 6 into FW 8: a divisor of 0 gives 0, also for a negative dividend.
        Put(main, 2, 0, "DIV_SI", "FW 4", "FW 6", "FW 8")
        Using plc As New PlcStandIn()
            plc.Connect()
            PlcJobTests.Download(True, True, answers:={DialogResult.Yes})
            ' FW 4 (0x4804) holds -7, FW 6 (0x4806) 0, FW 8 (0x4808) still 5.
            plc.Ask(0, &H38, 0, &H48, 4, &HFF, &HF9)
            plc.Ask(0, &H38, 0, &H48, 8, 0, 5)
            Ui(Sub() main.Status_On.PerformClick())
            Try
                PlcJobTests.WaitUntil(Function() Array.IndexOf(main.val_arr_name, "FW 8") >= 0 AndAlso
                                          CLng(main.val_arr_val(Array.IndexOf(main.val_arr_name, "FW 8"))) = 0, main, 10)
            Finally
                Ui(Sub() main.Status_Of.PerformClick())
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ANegativeEdgeOnlinePassesWhenItsInputFalls()
        Dim main = PlcJobTests.NewProgram()
        ' NO I 0.1, then N_TRIG with its edge memory F 0.0: the current passes once the input has gone off.
        Put(main, 2, 0, "NO", "I 0.1")
        Put(main, 2, 1, "N_TRIG", "F 0.0")
        Put(main, 2, 2, "Q", "Q 0.1")
        ' The wire right of the N_TRIG.
        Dim wire = Function(c As Color) Pixel(main.DataGridView4, 1, 2, 120, 37) = c.ToArgb()
        Using plc As New PlcStandIn()
            plc.Connect()
            PlcJobTests.Download(True, True, answers:={DialogResult.Yes})
            ' I 0.1 on, F 0.0 off: a rising input passes nothing on.
            plc.Ask(0, &H38, 0, &H20, 0, 2)
            Ui(Sub() main.Status_On.PerformClick())
            Try
                PlcJobTests.WaitUntil(Function() wire(Color.Blue), main, 10)
                ' I 0.1 off while F 0.0 still holds that it was on: the falling input passes the current on.
                plc.Ask(0, &H38, 0, &H20, 0, 0)
                plc.Ask(0, &H38, 0, &H28, 0, 1)
                PlcJobTests.WaitUntil(Function() wire(Color.Lime), main, 10)
            Finally
                Ui(Sub() main.Status_Of.PerformClick())
            End Try
        End Using
    End Sub
End Class
