' Starts and stops a communication session over either a serial port or TCP, and switches the form
' between an editable mode and a locked mode for the session. Status_On_Click uses Derlet as a
' gate, then resets charts, buffers, counters and highlight colours. It locks the UI through
' status_için_açkp(True), opens the link chosen by rtu_or_tcp, and enables MemoryTimer last. Any
' exception rolls back through status_için_açkp(False). Status_Of_Click clears StatusOnClick,
' unlocks the UI, closes the same transport and stops the timer.
Imports System.Threading
Imports System
Imports System.IO.Ports
Imports Microsoft.Win32
Imports System.Text
Imports System.Management
Imports System.Net.Sockets
Imports System.Net.NetworkInformation
Imports RtuServer
Imports RtuSlave
Imports dbAutoTrack.PDFWriter

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form


    Private Sub Status_On_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Status_On.Click
        Dim kontrol_sayisi As Integer
        Try


            SetVariableTextBox.Visible = False
            ' StatusOnClick is raised before Derlet runs and cleared on both failure paths (Derlet
            ' returning False, or an exception), so it stays True only when this handler reaches
            ' the end of the Try.
            StatusOnClick = True
            TextBox5.Tag = 1000000000
            DataGridView4.MultiSelect = False
            ' When Derlet returns False, the flag and MultiSelect are put back and
            ' ToolStripButton5's click handler runs before exiting, so no buffer is reset and no
            ' port is opened.
            If Derlet() = False Then
                StatusOnClick = False
                DataGridView4.MultiSelect = True
                ToolStripButton5.PerformClick()
                Exit Sub
            End If

            ' An automatic axis minimum is Double.NaN, and it is pinned to the current time as an
            ' OLE Automation date. Each chart is checked on its own, so an axis that already has a
            ' minimum keeps it.
            If Chart1.ChartAreas(0).AxisX.Minimum.ToString.ToUpper = "NAN" Then
                Chart1.ChartAreas(0).AxisX.Minimum = Now.ToOADate
            End If
            If Chart2.ChartAreas(0).AxisX.Minimum.ToString.ToUpper = "NAN" Then
                Chart2.ChartAreas(0).AxisX.Minimum = Now.ToOADate
            End If
            If Chart3.ChartAreas(0).AxisX.Minimum.ToString.ToUpper = "NAN" Then
                Chart3.ChartAreas(0).AxisX.Minimum = Now.ToOADate
            End If
            ChartClear(True)
            ChartClear(False)
            Dim i, t1 As Integer
            kontrol_sayisi = 3
            kontrol_sayisi = kontrol_sayisi + TreeView1.Nodes(0).Nodes(4).Nodes.Count
            kontrol_sayisi = kontrol_sayisi + TreeView1.Nodes(0).Nodes(5).Nodes.Count
            ' Counts Bloklar rows whose first cell does not start with "D". For example, 5 rows
            ' with 2 starting with "D" give t1 = 3, so compare_blok_name_netno gets indices 0 to
            ' 2. If all rows start with "D", t1 stays 0 and the array is empty. A Nothing cell
            ' throws and lands in the Catch.
            For kontrol_sayisi = 0 To Bloklar.RowCount - 1
                If Bloklar.Rows(kontrol_sayisi).Cells(0).Value.ToString.StartsWith("D") = False Then
                    t1 = t1 + 1
                End If
            Next
            bl_blok_r = -1
            bl_blok_c = -1
            ' ReDim without Preserve discards the previous contents, so every start drops the data
            ' of the last session. Up_Blok_Epr_Data becomes 771 by 65536 elements.
            ReDim compare_blok_name_netno(t1 - 1)
            ReDim compare_blok_query(kontrol_sayisi, 100)
            ReDim val_arr_name(-1)
            ReDim val_arr_val(-1)
            ReDim Up_Blok_Epr_Data(770, 65535)
            ReDim Up_Blok_Epr_Adr(770, 1)
            send_bl_last_index = 0
            ' The loop stops at RowCount - 2 because the grid still allows adding rows here
            ' (status_için_açkp(True) runs later), so the last row is the empty new-row
            ' placeholder. The DataGridView1 loop below follows the same rule.
            For i = 0 To data_bloklar.RowCount - 2
                data_bloklar.Rows(i).Cells(6).Value = ""
            Next
            ' Clears the highlight of the top-level nodes, the children of nodes 4, 5 and 6, and
            ' TreeView3. A missing node index throws and ends in the Catch.
            For i = 0 To TreeView1.Nodes(0).Nodes.Count - 1
                TreeView1.Nodes(0).Nodes(i).BackColor = Color.White
            Next
            For i = 0 To TreeView1.Nodes(0).Nodes(4).Nodes.Count - 1
                TreeView1.Nodes(0).Nodes(4).Nodes(i).BackColor = Color.White
            Next
            For i = 0 To TreeView1.Nodes(0).Nodes(5).Nodes.Count - 1
                TreeView1.Nodes(0).Nodes(5).Nodes(i).BackColor = Color.White
            Next
            For i = 0 To TreeView1.Nodes(0).Nodes(6).Nodes.Count - 1
                TreeView1.Nodes(0).Nodes(6).Nodes(i).BackColor = Color.White
            Next
            For i = 0 To TreeView3.Nodes.Count - 1
                TreeView3.Nodes(i).BackColor = Color.White
            Next
            For i = 0 To DataGridView1.RowCount - 2
                DataGridView1.Rows(i).Cells(5).Value = ""
            Next
            ' Resets the per-session state: the start time, the hardware block position, the query
            ' list, the write counters and the 257-slot write buffers (indices 0 to 256). The send
            ' routines then begin from the first item.
            reset_time = Now
            hrd_blok_r = -1
            hrd_blok_c = -1
            send_hrd_last_index = 0
            ReDim hrd_Query_Str(-1)
            Yaz_cnt = 0
            LastYaz = 0
            ReDim YazErr(0 To 256)
            ReDim Yaz_val(0 To 256)
            ReDim Diagnostic_Str(2)
            Button3.Enabled = True
            Button4.Enabled = True
            Button5.Enabled = True
            Button6.Enabled = True
            Status_Enable = 0
            plc_komut_str = 0
            rcv_str = ""
            last_send_type = ""
            last_send_value = ""
            send_status_last_index = 0
            send_diag_last_index = 0
            timeout_say = 0
            ' The UI is locked before the link is opened. If opening fails, the Catch calls
            ' status_için_açkp(False) to unlock it again.
            status_için_açkp(True)
            If rtu_or_tcp = False Then
                ' A COM port can be held by only one open handle, so RtuServer_1 or RtuSlave1 is
                ' disconnected first when it is connected to the same port.
                If RtuServer_1.ComPort_ = SerPort Then
                    If RtuServer_1.Connect_ = True Then
                        RtuServer_1.Connect_ = False
                    End If
                End If
                If RtuSlave1.ComPort_ = SerPort Then
                    If RtuSlave1.Connect_ = True Then
                        RtuSlave1.Connect_ = False
                    End If
                End If
                SerialPort1.Encoding = System.Text.Encoding.Default
                SerialPort1.PortName = SerPort
                SerialPort1.BaudRate = Baudrate
                ' Any Parity text other than these three leaves SerialPort1.Parity unchanged.
                If Parity = "Even" Then
                    SerialPort1.Parity = Ports.Parity.Even
                End If
                If Parity = "None" Then
                    SerialPort1.Parity = Ports.Parity.None
                End If
                If Parity = "Odd" Then
                    SerialPort1.Parity = Ports.Parity.Odd
                End If
                ' StpBit False selects one stop bit and True selects two. Handshaking is always
                ' off.
                If StpBit = False Then
                    SerialPort1.StopBits = Ports.StopBits.One
                Else
                    SerialPort1.StopBits = Ports.StopBits.Two
                End If
                SerialPort1.Handshake = Ports.Handshake.None
                ' Calling Open on a SerialPort that is already open throws, so the port is opened
                ' only when it is closed.
                If SerialPort1.IsOpen = False Then
                    SerialPort1.Open()
                End If
                Seri_Gonder(True)
            Else
                TCP_Gonder(True)
                Tcpilk = False
                ' BeginInvoke on the TcpRcv delegate runs TcpRead on a thread-pool thread and
                ' calls TcpAlBitti when it returns. The click handler therefore does not wait, and
                ' exceptions inside TcpRead do not reach this Catch.
                TcpRcv2 = New TcpRcv(AddressOf TcpRead)
                TcpRcv2.BeginInvoke(AddressOf TcpAlBitti, Nothing)
            End If

            ' The timer is enabled only after the transport step has completed without an
            ' exception.
            MemoryTimer.Enabled = True
        Catch ex As Exception
            StatusOnClick = False
            status_için_açkp(False)
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub Status_Of_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Status_Of.Click
        ' On Error Resume Next skips any failing statement, so the link is still closed and the
        ' timer still stopped when an earlier step throws.
        On Error Resume Next
        StatusOnClick = False
        StatusSetTextBox.Visible = False
        StatusSetTypeCombo.Visible = False
        Poke.Enabled = False
        ' In serial mode, status_için_açkp(False) already closes SerialPort1 before the Close
        ' below.
        status_için_açkp(False)
        If rtu_or_tcp = False Then
            SerialPort1.Close()

        Else
            Close_Tcp()
            
        End If
        MemoryTimer.Enabled = False

    End Sub

    Private Sub status_için_açkp(ByVal aç As Boolean)
        ' With On Error Resume Next, a column that is not a DataGridViewImageColumn makes the
        ' CType fail, and that statement is skipped while the loop goes on.
        On Error Resume Next
        Dim hri, hrj As Integer

        If aç = True Then

            TextBox1.ReadOnly = True
            SimulatorOn.Enabled = False
            Status_On.Visible = False
            Status_Of.Visible = True
            ConStatus_Yellow.Visible = True
            ConStatus_Green.Visible = False
            ToolStripButton6.Enabled = False
            ToolStripButton11.Enabled = False
            ToolStripButton5.Enabled = False
            ToolStripButtonUndo.Visible = False
            Compare.Enabled = False
            ToolStripDropDownButton1.Enabled = False
            ToolStripButton4.Enabled = False
            ToolStripButton3.Enabled = False
            SaveAsFulmaticSoft.Enabled = False
            ToolStripButton2.Enabled = False
            ToolStripButton1.Enabled = False
            data_bloklar.Columns(1).ReadOnly = True
            data_bloklar.Columns(2).ReadOnly = True
            data_bloklar.Columns(3).ReadOnly = True
            data_bloklar.AllowUserToAddRows = False
            DataGridView1.Columns(0).ReadOnly = True
            DataGridView1.Columns(2).ReadOnly = True
            DataGridView1.AllowUserToAddRows = False

            Cell_clik.Enabled = False
            Yeni.Enabled = False
            Network.Enabled = False
            db_bloklar_menu.Enabled = False
            Hard_Item_Properties.Enabled = False
            StatusMenü.Enabled = False
            Hard_Item.Enabled = False
            Status_flex_menu.Enabled = False
            PictureBox_Run.Visible = False
            PictureBox_Stop.Visible = False
            PictureBox_StartUp.Visible = True

            ' The locked layout uses 302-high rows, 124-wide columns and stretched images. The
            ' unlocked branch restores 306, 128 and normal layout.
            For hri = 0 To HardwareDtGrid.RowCount - 1
                HardwareDtGrid.Rows(hri).Height = 302
            Next
            For hrj = 0 To HardwareDtGrid.Columns.Count - 1
                HardwareDtGrid.Columns(hrj).Width = 124
                CType(HardwareDtGrid.Columns(hrj), DataGridViewImageColumn).ImageLayout = DataGridViewImageCellLayout.Stretch
            Next

        Else

            TextBox1.ReadOnly = False
            SimulatorOn.Enabled = True
            If rtu_or_tcp = False Then
                SerialPort1.Close()
            End If
            Status_On.Visible = True
            Status_Of.Visible = False
            ConStatus_Yellow.Visible = False
            ConStatus_Green.Visible = False
            ToolStripButton6.Enabled = True
            ToolStripButton11.Enabled = True
            ToolStripButton5.Enabled = True
            Compare.Enabled = True
            ToolStripDropDownButton1.Enabled = True
            ToolStripButton4.Enabled = True
            ToolStripButton3.Enabled = True
            SaveAsFulmaticSoft.Enabled = True
            ToolStripButton2.Enabled = True
            ToolStripButton1.Enabled = True

            ' The Undo button and editing of column 3 come back only when TextBox2 does not start
            ' with "DB 0". Otherwise they stay as the locked branch left them.
            If TextBox2.Text.StartsWith("DB 0") = False Then
                ToolStripButtonUndo.Visible = True
                data_bloklar.Columns(3).ReadOnly = False
            End If
            data_bloklar.Columns(1).ReadOnly = False
            data_bloklar.Columns(2).ReadOnly = False
            data_bloklar.AllowUserToAddRows = True
            DataGridView1.Columns(0).ReadOnly = False
            DataGridView1.Columns(2).ReadOnly = False
            DataGridView1.AllowUserToAddRows = True
            Cell_clik.Enabled = True
            Yeni.Enabled = True
            Network.Enabled = True
            db_bloklar_menu.Enabled = True
            Hard_Item_Properties.Enabled = True
            StatusMenü.Enabled = True
            Hard_Item.Enabled = True
            Status_flex_menu.Enabled = True
            ' On every unlock, the diagnostic panel is disabled and all run, stop and startup
            ' indicators are hidden.
            Panel_Diagnostic.Enabled = False
            PictureBox_Run.Visible = False
            PictureBox_Stop.Visible = False
            PictureBox_StartUp.Visible = False
            DataGridView4.MultiSelect = True


            PlcRun.Visible = False
            GotoStop.Visible = False
            PlcStop.Visible = False
            GotoRun.Visible = False

            ' reload runs only when the first tab is selected and TextBox2 does not start with
            ' "D".
            If TabControl1.SelectedIndex = 0 Then
                If TextBox2.Text.StartsWith("D") = False Then
                    reload()
                End If
            End If

            For hri = 0 To HardwareDtGrid.RowCount - 1
                HardwareDtGrid.Rows(hri).Height = 306
            Next
            For hrj = 0 To HardwareDtGrid.Columns.Count - 1
                HardwareDtGrid.Columns(hrj).Width = 128
                CType(HardwareDtGrid.Columns(hrj), DataGridViewImageColumn).ImageLayout = DataGridViewImageCellLayout.Normal
            Next

            ' hrd_r and hrd_c are not declared here, so the loops write shared fields, and
            ' make_picture is called without arguments at each position. DataGridView10 is indexed
            ' with HardwareDtGrid's bounds. Nothing compares equal to "", so empty cells are
            ' skipped.
            For hrd_r = 0 To HardwareDtGrid.RowCount - 1
                For hrd_c = 0 To HardwareDtGrid.Columns.Count - 1
                    If DataGridView10.Rows(hrd_r).Cells(hrd_c).Value <> "" Then
                        make_picture()
                    End If
                Next
            Next

        End If


    End Sub

End Class
