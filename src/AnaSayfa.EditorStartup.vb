' Resets the editor form to an empty state and rebuilds its fixed interface, either for a project
' about to be loaded or for a brand new one. açılış first clears the symbol list, charts, gauges,
' grids and trees, and resets the PLC size values. It then fills TreeView1 with the program block
' categories and the instruction palette, whose child order later lines rely on by index. For a
' new project (projeden False) it adds a first data block node, fills default connection settings
' when none exist, and calls Blok_Standart and later blok_getir; for a project being opened these
' steps are skipped. It ends by styling the grids, filling a 16 by 16 grid with blank images,
' expanding and selecting tree nodes, and clearing kaydedilmedi.
Imports System.Threading
Imports System.IO
Imports System.IO.Ports
Imports Dundas.Charting.WinControl
Imports System.Runtime.InteropServices
Imports System.Net.Sockets
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Net.NetworkInformation


Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    '-------------------------------

    Private Sub açılış(ByVal projeden As Boolean)
        ' With On Error Resume Next, any statement that throws is skipped and the sub carries on.
        ' For example, a missing "Series1" in Chart1 only skips that Clear, so a partial failure
        ' never stops the reset.
        On Error Resume Next
        SymbolArr.Clear()
        ' After Clear the count is zero, so TrimToSize shrinks the list's capacity to zero and
        ' drops the storage it grew while the last project was open.
        SymbolArr.TrimToSize()

        ' A temporary Graphics object reads the form's horizontal DPI. Any value other than 96
        ' shows message 113, and the object is disposed straight after the check.
        Dim canvas As Graphics = CreateGraphics()
        If Not canvas.DpiX = 96.0 Then
            MsgBox(mesaj(113))
        End If
        canvas.Dispose()
        ' The current TabControl1 index is stored before undoredo_setup runs, so that setup sees
        ' the tab that is open when loading starts.
        tab_1_last_index = TabControl1.SelectedIndex
        undoredo_setup()

        Chart1.Series("Series1").Points.Clear()
        ' The loop bound is computed once and RemoveAt always takes the last series, so every
        ' series is removed. With 3 series, x runs from 0 to 2 and indexes 2, 1 and 0 are removed
        ' in that order.
        For x As Integer = 0 To Chart2.Series.Count - 1
            Chart2.Series.RemoveAt(Chart2.Series.Count - 1)
        Next
        For x As Integer = 0 To Chart3.Series.Count - 1
            Chart3.Series.RemoveAt(Chart3.Series.Count - 1)
        Next
        Hard_TextBox.Text = ""
        InfoTextBox.Text = ""
        ' Both gauges have their scale maximum and range bounds set to 0 below, together with
        ' plc_mem_size and plc_tip, so no size figures from a previous project stay on screen.
        ' PLC_FUNC_SIZE returns to 256.
        plc_mem_size = 0

        GaugeContainer1.CircularGauges(0).Scales(0).Maximum = 0
        GaugeContainer1.CircularGauges(0).Ranges(0).StartValue = 0
        GaugeContainer1.CircularGauges(0).Ranges(0).EndValue = 0

        GaugeContainer1.CircularGauges(1).Scales(0).Maximum = 0
        GaugeContainer1.CircularGauges(1).Ranges(0).StartValue = 0
        GaugeContainer1.CircularGauges(1).Ranges(0).EndValue = 0
        plc_tip = 0
        PLC_FUNC_SIZE = 256


        ' Undo and redo start disabled because the history is rebuilt by undoredo_setup above.
        ToolStripButtonUndo.Enabled = False
        ToolStripButtonRedo.Enabled = False

        Bloklar.Rows.Clear()
        DataGridView2.Rows.Clear()
        DataGridView3.Rows.Clear()

        DataGridView1.Rows.Clear()
        DataGridView9.Rows.Clear()
        DataGridView10.Rows.Clear()
        HardwareDtGrid.Rows.Clear()

        data_bloklar.Rows.Clear()

        TreeView1.Nodes.Clear()
        TreeView3.Nodes.Clear()
        TreeView2.Nodes.Clear()

        DataGridView10.Rows.Clear()

        ' -1 is not the index of any real node, so no tree node counts as the last one visited.
        last_node = -1
        TabControl2.Visible = True

        Renk_yazı = Color.Crimson
        renk_duvar = Color.FromArgb(200, 255, 255)

        DataOrLadder(False)


        ' This alternating row style is built here but assigned to seven grids only after the
        ' project branch below. All seven grids share the one style object.
        Dim veri_style As New DataGridViewCellStyle
        With veri_style
            .BackColor = Color.Beige
            .ForeColor = Color.Brown
            .Font = New Font("Verdana", 8)
        End With

        ' The trailing numbers give each node's position under its parent. Later lines use these
        ' positions directly: Nodes(0).Nodes(6) is taken as Data Block and Nodes(0).Nodes(3) as
        ' Main Block. Inserting or reordering nodes here would send those lines to the wrong node.
        TreeView1.Nodes.Add("Programs") '0
        TreeView1.Nodes(0).Nodes.Add("StartUp Block") '0
        TreeView1.Nodes(0).Nodes.Add("ShutDown Block") '1
        TreeView1.Nodes(0).Nodes.Add("Interrupt") '2
        TreeView1.Nodes(0).Nodes.Add("Main Block") '3
        TreeView1.Nodes(0).Nodes.Add("Program Block") '4
        TreeView1.Nodes(0).Nodes.Add("Function Block") '5
        TreeView1.Nodes(0).Nodes.Add("Data Block") '6
        TreeView1.Nodes.Add("Instructions") '1
        ' Bit Logic contacts, edge detectors, outputs, latches and bit field set and reset
        ' instructions, in this fixed order.
        TreeView1.Nodes(1).Nodes.Add("Bit Logic") '0
        TreeView1.Nodes(1).Nodes(0).Nodes.Add("NO")  '0 Normally Open Contact
        TreeView1.Nodes(1).Nodes(0).Nodes.Add("NC")  '1 Normally Close Contact
        TreeView1.Nodes(1).Nodes(0).Nodes.Add("P")  'rising
        TreeView1.Nodes(1).Nodes(0).Nodes.Add("P_TRIG")  '3
        TreeView1.Nodes(1).Nodes(0).Nodes.Add("N") 'falling
        TreeView1.Nodes(1).Nodes(0).Nodes.Add("N_TRIG") '5
        TreeView1.Nodes(1).Nodes(0).Nodes.Add("NOT") '6
        TreeView1.Nodes(1).Nodes(0).Nodes.Add("Q") '7
        TreeView1.Nodes(1).Nodes(0).Nodes.Add("S") '8 OUT SET
        TreeView1.Nodes(1).Nodes(0).Nodes.Add("R") '9 OUT RESET
        TreeView1.Nodes(1).Nodes(0).Nodes.Add("SR")   '10
        TreeView1.Nodes(1).Nodes(0).Nodes.Add("RS")   '11
        TreeView1.Nodes(1).Nodes(0).Nodes.Add("SET_BF")   '12
        TreeView1.Nodes(1).Nodes(0).Nodes.Add("RST_BF")   '13

        ' Bit Operation holds each logic, shift and rotate operation in byte, word and double-word
        ' variants (_B, _W, _D), always grouped in threes.
        TreeView1.Nodes(1).Nodes.Add("Bit Operation") '1
        TreeView1.Nodes(1).Nodes(1).Nodes.Add("INV_B")
        TreeView1.Nodes(1).Nodes(1).Nodes.Add("INV_W")
        TreeView1.Nodes(1).Nodes(1).Nodes.Add("INV_D")
        TreeView1.Nodes(1).Nodes(1).Nodes.Add("AND_B")
        TreeView1.Nodes(1).Nodes(1).Nodes.Add("AND_W")
        TreeView1.Nodes(1).Nodes(1).Nodes.Add("AND_D")
        TreeView1.Nodes(1).Nodes(1).Nodes.Add("OR_B")
        TreeView1.Nodes(1).Nodes(1).Nodes.Add("OR_W")
        TreeView1.Nodes(1).Nodes(1).Nodes.Add("OR_D")
        TreeView1.Nodes(1).Nodes(1).Nodes.Add("XOR_B")
        TreeView1.Nodes(1).Nodes(1).Nodes.Add("XOR_W")
        TreeView1.Nodes(1).Nodes(1).Nodes.Add("XOR_D")
        TreeView1.Nodes(1).Nodes(1).Nodes.Add("SHR_B")
        TreeView1.Nodes(1).Nodes(1).Nodes.Add("SHR_W")
        TreeView1.Nodes(1).Nodes(1).Nodes.Add("SHR_D")
        TreeView1.Nodes(1).Nodes(1).Nodes.Add("SHL_B")
        TreeView1.Nodes(1).Nodes(1).Nodes.Add("SHL_W")
        TreeView1.Nodes(1).Nodes(1).Nodes.Add("SHL_D")
        TreeView1.Nodes(1).Nodes(1).Nodes.Add("ROR_B")
        TreeView1.Nodes(1).Nodes(1).Nodes.Add("ROR_W")
        TreeView1.Nodes(1).Nodes(1).Nodes.Add("ROR_D")
        TreeView1.Nodes(1).Nodes(1).Nodes.Add("ROL_B")
        TreeView1.Nodes(1).Nodes(1).Nodes.Add("ROL_W")
        TreeView1.Nodes(1).Nodes(1).Nodes.Add("ROL_D")
        ' Communication lists serial, TCP (T prefix) and UDP (U prefix) send, receive, server and
        ' client blocks, plus SPI.
        TreeView1.Nodes(1).Nodes.Add("Communication") '2
        TreeView1.Nodes(1).Nodes(2).Nodes.Add("RCV")
        TreeView1.Nodes(1).Nodes(2).Nodes.Add("SEND")
        TreeView1.Nodes(1).Nodes(2).Nodes.Add("MASTER")
        TreeView1.Nodes(1).Nodes(2).Nodes.Add("SLAVE")
        TreeView1.Nodes(1).Nodes(2).Nodes.Add("TRCV")
        TreeView1.Nodes(1).Nodes(2).Nodes.Add("TSEND")
        TreeView1.Nodes(1).Nodes(2).Nodes.Add("TSERVER")
        TreeView1.Nodes(1).Nodes(2).Nodes.Add("TCLIENT")
        TreeView1.Nodes(1).Nodes(2).Nodes.Add("URCV")
        TreeView1.Nodes(1).Nodes(2).Nodes.Add("USEND")
        TreeView1.Nodes(1).Nodes(2).Nodes.Add("USERVER")
        TreeView1.Nodes(1).Nodes(2).Nodes.Add("UCLIENT")
        TreeView1.Nodes(1).Nodes(2).Nodes.Add("SPI")
        ' Compare has six relations for each of three operand kinds: unsigned integer (UI), signed
        ' integer (SI) and float (F), giving 18 leaves.
        TreeView1.Nodes(1).Nodes.Add("Compare") '3
        TreeView1.Nodes(1).Nodes(3).Nodes.Add("==UI")
        TreeView1.Nodes(1).Nodes(3).Nodes.Add("<>UI")
        TreeView1.Nodes(1).Nodes(3).Nodes.Add(">=UI")
        TreeView1.Nodes(1).Nodes(3).Nodes.Add("<=UI")
        TreeView1.Nodes(1).Nodes(3).Nodes.Add(">UI")
        TreeView1.Nodes(1).Nodes(3).Nodes.Add("<UI")
        TreeView1.Nodes(1).Nodes(3).Nodes.Add("==SI")
        TreeView1.Nodes(1).Nodes(3).Nodes.Add("<>SI")
        TreeView1.Nodes(1).Nodes(3).Nodes.Add(">=SI")
        TreeView1.Nodes(1).Nodes(3).Nodes.Add("<=SI")
        TreeView1.Nodes(1).Nodes(3).Nodes.Add(">SI")
        TreeView1.Nodes(1).Nodes(3).Nodes.Add("<SI")
        TreeView1.Nodes(1).Nodes(3).Nodes.Add("==F")
        TreeView1.Nodes(1).Nodes(3).Nodes.Add("<>F")
        TreeView1.Nodes(1).Nodes(3).Nodes.Add(">=F")
        TreeView1.Nodes(1).Nodes(3).Nodes.Add("<=F")
        TreeView1.Nodes(1).Nodes(3).Nodes.Add(">F")
        TreeView1.Nodes(1).Nodes(3).Nodes.Add("<F")

        TreeView1.Nodes(1).Nodes.Add("Convert") '4
        TreeView1.Nodes(1).Nodes(4).Nodes.Add("UI_F")
        TreeView1.Nodes(1).Nodes(4).Nodes.Add("F_UI")
        TreeView1.Nodes(1).Nodes(4).Nodes.Add("SI_F")
        TreeView1.Nodes(1).Nodes(4).Nodes.Add("F_SI")
        TreeView1.Nodes(1).Nodes(4).Nodes.Add("BCD_UI")
        TreeView1.Nodes(1).Nodes(4).Nodes.Add("UI_BCD")
        TreeView1.Nodes(1).Nodes(4).Nodes.Add("SCALE")
        TreeView1.Nodes(1).Nodes(4).Nodes.Add("VAL_STR")
        TreeView1.Nodes(1).Nodes(4).Nodes.Add("STR_VAL")

        TreeView1.Nodes(1).Nodes.Add("Counter") '5
        TreeView1.Nodes(1).Nodes(5).Nodes.Add("CTU")
        TreeView1.Nodes(1).Nodes(5).Nodes.Add("CTD")
        TreeView1.Nodes(1).Nodes(5).Nodes.Add("CTUD")

        TreeView1.Nodes(1).Nodes.Add("Extended") '6
        TreeView1.Nodes(1).Nodes(6).Nodes.Add("PID")
        TreeView1.Nodes(1).Nodes(6).Nodes.Add("PID_STEP")
        TreeView1.Nodes(1).Nodes(6).Nodes.Add("PWM")

        ' Integer Mathematics repeats the same eight operations for UI and then SI, followed by
        ' negate and absolute value in byte, word and double-word sizes.
        TreeView1.Nodes(1).Nodes.Add("Integer Mathematics") '7
        TreeView1.Nodes(1).Nodes(7).Nodes.Add("ADD_UI")
        TreeView1.Nodes(1).Nodes(7).Nodes.Add("SUB_UI")
        TreeView1.Nodes(1).Nodes(7).Nodes.Add("MUL_UI")
        TreeView1.Nodes(1).Nodes(7).Nodes.Add("DIV_UI")
        TreeView1.Nodes(1).Nodes(7).Nodes.Add("LIM_UI")
        TreeView1.Nodes(1).Nodes(7).Nodes.Add("INC_UI")
        TreeView1.Nodes(1).Nodes(7).Nodes.Add("DEC_UI")
        TreeView1.Nodes(1).Nodes(7).Nodes.Add("MOD_UI")
        TreeView1.Nodes(1).Nodes(7).Nodes.Add("ADD_SI")
        TreeView1.Nodes(1).Nodes(7).Nodes.Add("SUB_SI")
        TreeView1.Nodes(1).Nodes(7).Nodes.Add("MUL_SI")
        TreeView1.Nodes(1).Nodes(7).Nodes.Add("DIV_SI")
        TreeView1.Nodes(1).Nodes(7).Nodes.Add("LIM_SI")
        TreeView1.Nodes(1).Nodes(7).Nodes.Add("INC_SI")
        TreeView1.Nodes(1).Nodes(7).Nodes.Add("DEC_SI")
        TreeView1.Nodes(1).Nodes(7).Nodes.Add("MOD_SI")
        TreeView1.Nodes(1).Nodes(7).Nodes.Add("NEG_IB")
        TreeView1.Nodes(1).Nodes(7).Nodes.Add("NEG_IW")
        TreeView1.Nodes(1).Nodes(7).Nodes.Add("NEG_ID")
        TreeView1.Nodes(1).Nodes(7).Nodes.Add("ABS_IB")
        TreeView1.Nodes(1).Nodes(7).Nodes.Add("ABS_IW")
        TreeView1.Nodes(1).Nodes(7).Nodes.Add("ABS_ID")

        TreeView1.Nodes(1).Nodes.Add("Float Point Mathematics") '8
        TreeView1.Nodes(1).Nodes(8).Nodes.Add("ADD_F")
        TreeView1.Nodes(1).Nodes(8).Nodes.Add("SUB_F")
        TreeView1.Nodes(1).Nodes(8).Nodes.Add("MUL_F")
        TreeView1.Nodes(1).Nodes(8).Nodes.Add("DIV_F")
        TreeView1.Nodes(1).Nodes(8).Nodes.Add("LIM_F")
        TreeView1.Nodes(1).Nodes(8).Nodes.Add("NEG_F")
        TreeView1.Nodes(1).Nodes(8).Nodes.Add("ABS_F")
        TreeView1.Nodes(1).Nodes(8).Nodes.Add("SQRT")
        TreeView1.Nodes(1).Nodes(8).Nodes.Add("COS")
        TreeView1.Nodes(1).Nodes(8).Nodes.Add("ACOS")
        TreeView1.Nodes(1).Nodes(8).Nodes.Add("SIN")
        TreeView1.Nodes(1).Nodes(8).Nodes.Add("ASIN")
        TreeView1.Nodes(1).Nodes(8).Nodes.Add("TAN")
        TreeView1.Nodes(1).Nodes(8).Nodes.Add("ATAN")
        TreeView1.Nodes(1).Nodes(8).Nodes.Add("LN")
        TreeView1.Nodes(1).Nodes(8).Nodes.Add("LOG_10")
        TreeView1.Nodes(1).Nodes(8).Nodes.Add("EXP")
        TreeView1.Nodes(1).Nodes(8).Nodes.Add("EXPT")

        TreeView1.Nodes(1).Nodes.Add("File") '9
        TreeView1.Nodes(1).Nodes(9).Nodes.Add("CREATE_F")
        TreeView1.Nodes(1).Nodes(9).Nodes.Add("DELETE_F")
        TreeView1.Nodes(1).Nodes(9).Nodes.Add("OPEN_F")
        TreeView1.Nodes(1).Nodes(9).Nodes.Add("CLOSE_F")
        TreeView1.Nodes(1).Nodes(9).Nodes.Add("APPEND_F")
        TreeView1.Nodes(1).Nodes(9).Nodes.Add("READ_F")
        TreeView1.Nodes(1).Nodes(9).Nodes.Add("REPLACE_F")
        TreeView1.Nodes(1).Nodes(9).Nodes.Add("NumOfLine")
        TreeView1.Nodes(1).Nodes(9).Nodes.Add("FILE_SIZE")
        '-----------

        TreeView1.Nodes(1).Nodes.Add("Move") '10
        TreeView1.Nodes(1).Nodes(10).Nodes.Add("MOV_B")
        TreeView1.Nodes(1).Nodes(10).Nodes.Add("MOV_W")
        TreeView1.Nodes(1).Nodes(10).Nodes.Add("MOV_D")
        TreeView1.Nodes(1).Nodes(10).Nodes.Add("MOV_BLK")
        TreeView1.Nodes(1).Nodes(10).Nodes.Add("FILL_BLK")
        TreeView1.Nodes(1).Nodes(10).Nodes.Add("FIELD_R")
        TreeView1.Nodes(1).Nodes(10).Nodes.Add("FIELD_W")

        TreeView1.Nodes(1).Nodes.Add("Motion") '11
        TreeView1.Nodes(1).Nodes(11).Nodes.Add("MC_INIT")
        TreeView1.Nodes(1).Nodes(11).Nodes.Add("MC_HOME")
        TreeView1.Nodes(1).Nodes(11).Nodes.Add("MC_HALT")
        TreeView1.Nodes(1).Nodes(11).Nodes.Add("MC_MV_ABS")
        TreeView1.Nodes(1).Nodes(11).Nodes.Add("MC_MV_REL")
        TreeView1.Nodes(1).Nodes(11).Nodes.Add("MC_MV_VEL")
        TreeView1.Nodes(1).Nodes(11).Nodes.Add("MC_JOG")
        TreeView1.Nodes(1).Nodes(11).Nodes.Add("MC_WRITE")
        TreeView1.Nodes(1).Nodes(11).Nodes.Add("MC_READ")
        TreeView1.Nodes(1).Nodes.Add("Program Control") '12
        TreeView1.Nodes(1).Nodes(12).Nodes.Add("Call PB")
        TreeView1.Nodes(1).Nodes(12).Nodes.Add("Call FB")
        TreeView1.Nodes(1).Nodes(12).Nodes.Add("RET BL")
        TreeView1.Nodes(1).Nodes(12).Nodes.Add("RET NT")
        TreeView1.Nodes(1).Nodes(12).Nodes.Add("JUMP")
        TreeView1.Nodes(1).Nodes.Add("Timer") '13
        TreeView1.Nodes(1).Nodes(13).Nodes.Add("TON")
        TreeView1.Nodes(1).Nodes(13).Nodes.Add("TOF")
        TreeView1.Nodes(1).Nodes(13).Nodes.Add("TP")

        '.....................................
        ' The status table shows the Default group of a new project even while its tab is open.
        TreeView3.SelectedNode = TreeView3.Nodes.Add("Default", "Default")
        ' When projeden is True nothing is added here, because the loaded project supplies its own
        ' data blocks, connection settings and block contents.
        If projeden Then 'proje den açılıyorsa

        Else
            ' Nodes(0).Nodes(6) is the Data Block node added above, so a new project always starts
            ' with one data block entry.
            TreeView1.Nodes(0).Nodes(6).Nodes.Add("DB 0 ''") 'datablock dan onceki kısmı eklendi
            rtu_or_tcp = True
            ' The defaults are only written when IpAdr is Nothing. Settings left over from an
            ' earlier project in the same session are kept, and new projects start with TCP
            ' selected (rtu_or_tcp True).
            If IpAdr Is Nothing Then
                IpAdr = "192.168.0.10"
                TcpPort = 502
                SerPort = ""
                Baudrate = 115200
                Parity = "None"
                StpBit = False
                TimeOut = 1000
                PlcAdres = 0
                PlcPassword = ""
            End If
            Blok_Standart()
        End If


        DataGridView1.AlternatingRowsDefaultCellStyle = veri_style
        DataGridView2.AlternatingRowsDefaultCellStyle = veri_style
        DataGridView3.AlternatingRowsDefaultCellStyle = veri_style
        data_bloklar.AlternatingRowsDefaultCellStyle = veri_style
        DataGridView7.AlternatingRowsDefaultCellStyle = veri_style
        ReferansDTGrid.AlternatingRowsDefaultCellStyle = veri_style
        DataBlokView.AlternatingRowsDefaultCellStyle = veri_style

        ' undoredo_dan stays True only while the grid below is filled and is reset to False once
        ' TextBox2 is set. Code that reads this flag sees the grid filling as in progress for
        ' exactly that span.
        undoredo_dan = True
        DataGridView4.RowCount = 16

        For i As Integer = 0 To 15

            ' The Integer is converted to a String implicitly, so the headers read "1" to "16"
            ' while the row indexes run from 0 to 15.
            Dim myText As String = i + 1
            DataGridView4.Rows(i).HeaderCell.Value = myText

        Next

        DataGridView5.RowCount = 16

        ' The drag image is as tall as row 0 and 150 pixels wide. Only the rectangle from x 0 to
        ' 99 and y 0 to row_h-2 is painted white, so the last pixel row and the right 50 columns
        ' are left unpainted.
        Dim row_h As Integer = CInt(GetRowHeight(0))
        Dim MyImage As New Bitmap(150, row_h) 'resim uretmek için suruklenicek alan
        Dim MyGraphic As Graphics 'duzeltilicek grafigi olusturup
        MyGraphic = Graphics.FromImage(MyImage)
        Dim beyaz As New SolidBrush(Color.White)
        MyGraphic.FillRectangle(beyaz, New Rectangle(0, 0, 100, row_h - 1))
        beyaz.Dispose()
        MyGraphic.Dispose()

        ' All 256 cells get a reference to the same Bitmap instance, not a copy each. Disposing or
        ' drawing on it would change every cell at once.
        For i As Integer = 0 To 15
            For j As Integer = 0 To 15
                DataGridView4.Rows(i).Cells(j).Value = MyImage
            Next
        Next
        TextBox2.Text = "StartUp Block"
        undoredo_dan = False

        ' blok_getir runs only for a new project, after Blok_Standart and after the grid exists,
        ' so it has both the standard blocks and the cells ready.
        If projeden = False Then
            blok_getir() 'burada programı getir
        End If
        Hard_TreeView.ExpandAll()

        TreeView1.Nodes(0).Expand()
        TreeView1.Nodes(1).Expand()
        ' Main Block is selected as the starting position, whatever block TextBox2 showed just
        ' above.
        TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(3)
        ' kaydedilmedi is cleared last, so anything the setup calls above may have set to it is
        ' overridden and the freshly loaded state counts as the baseline.
        kaydedilmedi = False


    End Sub

End Class
