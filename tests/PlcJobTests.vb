Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' The PLC jobs against the PLC stand-in on loopback, through the buttons a user presses: Load (F9),
''' Upload (F10), Compare (F11), online monitoring (F7) with its writes and Diagnostic commands, the
''' ARM firmware transfer and the Simulation button; TCP, and the serial link once.
''' </summary>
Public Class PlcJobTests

    ''' <summary>A new CPU 201 project whose Main Block holds I 0.0 -> Q 0.0 and IW 2 moved to QW 2, shown in the editor.</summary>
    Friend Shared Function NewProgram() As ZenneLio.AnaSayfa
        Dim main = Program()
        ' Until the splash screen has gone, the main form's own timers (the online pump Poke) do not tick.
        Dim limit = Now.AddSeconds(60)
        Do While Forms().OfType(Of ZenneLio.SplashScreen1)().Any()
            If Now > limit Then Throw New TimeoutException("The splash screen stayed.")
            Thread.Sleep(50)
        Loop
        NewProject("CPU 201 (SC-21410-00)")
        Put(main, 0, 0, "NO", "I 0.0")
        Put(main, 0, 1, "Q", "Q 0.0")
        Put(main, 1, 0, "MOV_W", "IW 2", "QW 2")
        Return main
    End Function


    ''' <summary>
    ''' Load (F9): ticks all blocks and the configuration, or lists one block, presses Load and answers the
    ''' questions asked; returns the questions, other boxes and the dialog's last text, joined by "|".
    ''' </summary>
    Friend Shared Function Download(all As Boolean, hardware As Boolean, Optional block As String = "", Optional answers As DialogResult() = Nothing) As String
        Dim main = Program()
        Dim ladder = Ui(Function() main.DataGridView4.Focused)
        Dim load = Begin(Sub() main.ToolStripButton6.PerformClick())
        Dim manager = WaitFor(Of ZenneLio.Download_Manager)()
        Ui(Sub()
               manager.CheckBox1.Checked = all
               manager.CheckBox2.Checked = hardware
               If block <> "" Then
                   manager.DataGridView2.Rows.Clear()
                   manager.DataGridView2.Rows.Add(block)
               End If
           End Sub, manager)
        Begin(Sub() manager.Button1.PerformClick())
        Dim dialog = WaitFor(Of ZenneLio.PlcDownload)()
        Dim said As New List(Of String)
        Try
            For Each a In If(answers, {})
                said.Add(Answer(a, 30))
            Next
            Dim ended = {ZenneLio.AnaSayfa.mesaj(34), ZenneLio.AnaSayfa.mesaj(41)}
            WaitUntil(Function() Not dialog.Poke_Timer.Enabled AndAlso ended.Contains(dialog.TextBox1.Text), dialog)
        Finally
            said.AddRange(Boxes())
            said.Add(Ui(Function() dialog.TextBox1.Text, dialog))
            Ui(Sub() dialog.Close(), dialog)
            Finish(load)
        End Try
        ' Where the ladder had the focus, it has it again once the dialog has closed.
        If ladder Then WaitUntil(Function() main.DataGridView4.Focused, main, 10)
        Return String.Join("|", said)
    End Function

    ''' <summary>The message boxes that open within a second of each other, answered with OK.</summary>
    Private Shared Function Boxes() As List(Of String)
        Dim seen As New List(Of String)
        Try
            Do
                seen.Add(Answer(DialogResult.OK, 1))
            Loop
        Catch ex As TimeoutException
        End Try
        Return seen
    End Function

    ''' <summary>Waits until the condition holds on the control's thread.</summary>
    Friend Shared Sub WaitUntil(condition As Func(Of Boolean), control As Control, Optional seconds As Integer = 30)
        Dim limit = Now.AddSeconds(seconds)
        Do Until Ui(condition, control)
            If Now > limit Then Throw New TimeoutException("The PLC job did not get there.")
            Thread.Sleep(100)
        Loop
    End Sub

    ''' <summary>The stand-in's answer to identify (0x32): [u][32][next free 3][tip][ver][pw flag][pw 8][running][used 3].</summary>
    Private Shared Function Identify(plc As PlcStandIn) As Byte()
        Return plc.Ask(0, &H32)
    End Function

    <Fact>
    Public Sub DownloadWritesTheProgramAndSwitchesThePlcToRun()
        NewProgram()
        Using plc As New PlcStandIn()
            plc.Connect()
            ' All blocks with the configuration: the PLC is asked to go to RUN at the end.
            Assert.Equal("The program was loaded. Switch the PLC to RUN?|Load ended.", Download(True, True, answers:={DialogResult.Yes}))
            Dim id = Identify(plc)
            Assert.Equal(1, id(16))
            ' The blocks and the directory are written after DB 0's 1024 bytes.
            Dim afterFull = id(2) * 65536 + id(3) * 256 + id(4)
            Assert.True(afterFull > 1024)
            ' One block alone is appended without a question; the PLC stays in RUN.
            Assert.Equal("Load ended.", Download(False, False, "Main Block"))
            id = Identify(plc)
            Assert.Equal(1, id(16))
            Assert.True(id(2) * 65536 + id(3) * 256 + id(4) > afterFull)
        End Using
    End Sub

    <Fact>
    Public Sub DownloadStopsOnAnotherCpuTypeOrAWrongPassword()
        Dim main = NewProgram()
        Using plc As New PlcStandIn(tip:=3)
            plc.Connect()
            Assert.Equal("The PLC type does not match the CPU in the project.|Communication error. Load stopped.", Download(True, True, answers:={DialogResult.OK}))
        End Using
        Using plc As New PlcStandIn()
            plc.Connect()
            ' The CPU's Module Properties protect it with a password; the PLC then holds the configuration as the project has it.
            Ui(Sub()
                   main.hrd_r = 0 : main.hrd_c = 0
                   main.PropertiesToolStripMenuItem.Enabled = True
               End Sub)
            Dim properties = Begin(Sub() main.PropertiesToolStripMenuItem.PerformClick())
            Dim dialog = WaitFor(Of ZenneLio.PlcHardDialog)()
            ' A host name outside Latin-1 is refused, and the dialog stays.
            Dim host = Ui(Function()
                              Dim old = dialog.EthHostTextBox.Text
                              dialog.EthHostTextBox.Text = "PLC-" & ChrW(&H3A9)
                              Return old
                          End Function, dialog)
            dialog.BeginInvoke(Sub() dialog.OK_Button.PerformClick())
            Assert.Equal(main.mesaj(216), Answer())
            Ui(Sub()
                   dialog.EthHostTextBox.Text = host
                   dialog.WPCheckBox.Checked = True
                   dialog.PassTextBox.Text = "abc"
                   dialog.OK_Button.PerformClick()
               End Sub, dialog)
            Finish(properties)
            Download(True, True, answers:={DialogResult.Yes})
            Assert.EndsWith("|Lime", Compare())
            Assert.Equal("Wrong PLC password!|Communication error. Load stopped.", Download(False, False, "Main Block", {DialogResult.OK}))
            plc.Connect(password:="abc")
            Assert.Equal("Load ended.", Download(False, False, "Main Block"))
        End Using
    End Sub

    ''' <summary>The Main Block's networks as the project keeps them (Bloklar), saved from the editor by the compile.</summary>
    Private Shared Function MainBlock(main As ZenneLio.AnaSayfa) As String
        Return Ui(Function() String.Join("|", main.Bloklar.Rows.Cast(Of DataGridViewRow).Where(Function(r) CStr(r.Cells(0).Value) = "Main Block").SelectMany(Function(r) r.Cells.Cast(Of DataGridViewCell).Skip(3).Select(Function(c) CStr(c.Value)))))
    End Function

    <Fact>
    Public Sub UploadRebuildsTheProgramInAnEmptyProject()
        Dim main = NewProgram()
        Using plc As New PlcStandIn()
            plc.Connect()
            Download(True, True, answers:={DialogResult.Yes})
            Dim original = MainBlock(main)
            Assert.Contains("MOV_W;IW 2;QW 2;", original)
            NewProject("CPU 201 (SC-21410-00)")
            Assert.DoesNotContain("MOV_W", MainBlock(main))
            plc.Connect()
            Dim upload = Begin(Sub() main.ToolStripButton11.PerformClick())
            Dim manager = WaitFor(Of ZenneLio.Upload_Manager)()
            WaitUntil(Function() manager.CheckBox1.Enabled, manager)
            Ui(Sub()
                   manager.CheckBox1.Checked = True
                   manager.CheckBox2.Checked = True
                   manager.Button1.PerformClick()
               End Sub, manager)
            WaitUntil(Function() manager.Button3.Enabled, manager)
            Assert.Equal("Upload finished.", Ui(Function() manager.TextBox1.Text, manager))
            ' Kaydet puts the blocks and the configuration into the project.
            Ui(Sub() manager.Button3.PerformClick(), manager)
            Finish(upload)
            WaitUntil(Function() main.DataGridView4.Focused, main, 10)
            Assert.Equal(original, MainBlock(main))
            Assert.Equal("|Lime", Compare())
        End Using
    End Sub

    ''' <summary>Compare (F11) of every block and the configuration; returns the blocks that differ, then the configuration's colour.</summary>
    Private Shared Function Compare() As String
        Dim main = Program()
        Dim job = Begin(Sub() main.Compare.PerformClick())
        Dim manager = WaitFor(Of ZenneLio.CompareManager)()
        WaitUntil(Function() manager.CheckBox1.Enabled, manager)
        Ui(Sub()
               manager.CheckBox1.Checked = True
               manager.CheckBox2.Checked = True
               manager.Button1.PerformClick()
           End Sub, manager)
        WaitUntil(Function() manager.Button1.Enabled, manager)
        Dim result = Ui(Function() String.Join(",", manager.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.DefaultCellStyle.BackColor <> Color.Lime).Select(Function(r) CStr(r.Cells(0).Value))) & "|" & manager.CheckBox2.BackColor.Name, manager)
        Ui(Sub() manager.Close(), manager)
        Finish(job)
        WaitUntil(Function() main.DataGridView4.Focused, main, 10)
        Return result
    End Function

    <Fact>
    Public Sub CompareFindsTheBlockEditedAfterTheDownload()
        Dim main = NewProgram()
        Using plc As New PlcStandIn()
            plc.Connect()
            Download(True, True, answers:={DialogResult.Yes})
            Assert.Equal("|Lime", Compare())
            Put(main, 0, 1, "Q", "Q 0.1")
            Assert.Equal("Main Block|Lime", Compare())
        End Using
    End Sub

    ''' <summary>
    ''' A link between the program and the stand-in that hands on each reply in two parts a few
    ''' milliseconds apart, as a slower network may deliver it.
    ''' </summary>
    Private NotInheritable Class SplitLink
        Implements IDisposable
        Public ReadOnly Port As Integer
        Private ReadOnly listener As New TcpListener(IPAddress.Loopback, 0)
        Private ReadOnly links As New List(Of TcpClient)

        Public Sub New(plcPort As Integer)
            listener.Start()
            Port = CType(listener.LocalEndpoint, IPEndPoint).Port
            Dim accept As New Thread(Sub()
                                         Try
                                             Do
                                                 Dim pc = listener.AcceptTcpClient()
                                                 Dim plc As New TcpClient()
                                                 plc.Connect(IPAddress.Loopback, plcPort)
                                                 pc.NoDelay = True
                                                 SyncLock links
                                                     links.Add(pc)
                                                     links.Add(plc)
                                                 End SyncLock
                                                 Pump(pc.GetStream(), plc.GetStream(), False)
                                                 Pump(plc.GetStream(), pc.GetStream(), True)
                                             Loop
                                         Catch ex As Exception
                                         End Try
                                     End Sub) With {.IsBackground = True}
            accept.Start()
        End Sub

        Private Shared Sub Pump(source As NetworkStream, target As NetworkStream, split As Boolean)
            Dim t As New Thread(Sub()
                                    Dim buffer(65535) As Byte
                                    Try
                                        Do
                                            Dim n = source.Read(buffer, 0, buffer.Length)
                                            If n <= 0 Then Exit Do
                                            If split AndAlso n > 8 Then
                                                target.Write(buffer, 0, 8)
                                                Thread.Sleep(3)
                                                target.Write(buffer, 8, n - 8)
                                            Else
                                                target.Write(buffer, 0, n)
                                            End If
                                        Loop
                                    Catch ex As Exception
                                    End Try
                                End Sub) With {.IsBackground = True}
            t.Start()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            listener.Stop()
            SyncLock links
                For Each c In links
                    c.Close()
                Next
            End SyncLock
        End Sub
    End Class

    <Fact>
    Public Sub LoadCompareAndUploadReadRepliesThatArriveInTwoParts()
        Dim main = NewProgram()
        Using plc As New PlcStandIn(), link As New SplitLink(plc.Port)
            plc.Connect()
            ZenneLio.AnaSayfa.TcpPort = CUShort(link.Port)
            Assert.Equal("The program was loaded. Switch the PLC to RUN?|Load ended.", Download(True, True, answers:={DialogResult.Yes}))
            Dim original = MainBlock(main)
            Assert.Equal("|Lime", Compare())
            NewProject("CPU 201 (SC-21410-00)")
            plc.Connect()
            ZenneLio.AnaSayfa.TcpPort = CUShort(link.Port)
            Dim upload = Begin(Sub() main.ToolStripButton11.PerformClick())
            Dim manager = WaitFor(Of ZenneLio.Upload_Manager)()
            WaitUntil(Function() manager.CheckBox1.Enabled, manager)
            Ui(Sub()
                   manager.CheckBox1.Checked = True
                   manager.CheckBox2.Checked = True
                   manager.Button1.PerformClick()
               End Sub, manager)
            WaitUntil(Function() manager.Button3.Enabled, manager)
            Assert.Equal("Upload finished.", Ui(Function() manager.TextBox1.Text, manager))
            Ui(Sub() manager.Button3.PerformClick(), manager)
            Finish(upload)
            WaitUntil(Function() main.DataGridView4.Focused, main, 10)
            Assert.Equal(original, MainBlock(main))
        End Using
    End Sub

    <Fact>
    Public Sub MonitoringShowsLiveValuesAndWritesThem()
        Dim main = NewProgram()
        Using plc As New PlcStandIn()
            plc.Connect()
            Download(True, True, answers:={DialogResult.Yes})
            ' IW 2 = 1234 in the PLC: the ladder's MOV_W reads it.
            plc.Ask(0, &H38, 0, &H40, 2, 4, &HD2)
            Ui(Sub() main.Status_On.PerformClick())
            Try
                WaitUntil(Function() Array.IndexOf(main.val_arr_name, "IW 2") >= 0 AndAlso CInt(main.val_arr_val(Array.IndexOf(main.val_arr_name, "IW 2"))) = 1234, main, 10)
                ' A value written in the status table reaches the PLC and is read back.
                Ui(Sub()
                       main.TabControl1.SelectedIndex = 1
                       main.DataGridView1.Rows.Add("QW 2", "", "UInteger")
                       main.DataGridView1.CurrentCell = main.DataGridView1(4, 0)
                       main.DataGridView1.BeginEdit(True)
                       main.DataGridView1.EditingControl.Text = "4660"
                       main.DataGridView1.EndEdit()
                   End Sub)
                WaitUntil(Function() CStr(main.DataGridView1(3, 0).Value) = "4660", main, 10)
                Assert.Equal({0, &H36, &H12, &H34}, plc.Ask(0, &H36, 0, &H44, 2).Select(Function(b) CInt(b)))
                ' The Diagnostic tab shows the state, the clock and the PLC's messages.
                Ui(Sub() main.TabControl1.SelectedIndex = 5)
                WaitUntil(Function() main.DataGridView6.RowCount > 0 AndAlso main.TextBox5.Text <> "", main, 10)
                Ui(Sub()
                       Assert.True(main.PictureBox_Run.Visible)
                       Assert.StartsWith(Now.ToString("dd.MM.yyyy"), main.TextBox5.Text)
                       Assert.Equal("System message", main.DataGridView6(1, 0).Value)
                   End Sub)
            Finally
                Ui(Sub()
                       main.Status_Of.PerformClick()
                       main.TabControl1.SelectedIndex = 0
                   End Sub)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MonitoringWithoutAnAnswerEndsWithAMessage()
        Dim main = NewProgram()
        ' The stand-in's address, with nothing listening there any more.
        Using plc As New PlcStandIn()
            plc.Connect()
        End Using
        ' F7 in the ladder goes online.
        Ui(Sub()
               main.DataGridView4.Focus()
               LadderTests.Tuş(main.DataGridView4, Keys.F7)
           End Sub)
        Assert.Equal(ZenneLio.AnaSayfa.mesaj(229), Answer(DialogResult.OK, 60))
        ' Offline again once the box is closed, with the focus back in the ladder.
        WaitUntil(Function() main.Status_On.Visible AndAlso main.DataGridView4.Focused, main, 10)
    End Sub

    <Fact>
    Public Sub DiagnosticButtonsStopSetTheClockRunAndErase()
        Dim main = NewProgram()
        Using plc As New PlcStandIn()
            plc.Connect()
            Download(True, True, answers:={DialogResult.Yes})
            ' The PLC clock runs in 2001.
            plc.Ask(0, &H3B, 7, &HD1, 1, 1, 0, 0, 0, 1, 0, 0, &HFF, &HFF)
            Ui(Sub()
                   main.Status_On.PerformClick()
                   main.TabControl1.SelectedIndex = 5
               End Sub)
            Try
                WaitUntil(Function() main.PictureBox_Run.Visible, main, 10)
                Ui(Sub() main.Button4.PerformClick())
                WaitUntil(Function() main.PictureBox_Stop.Visible, main, 10)
                Assert.Equal(0, Identify(plc)(16))
                ' The clock is set from the PC while the PLC is stopped.
                Ui(Sub() main.Button6.PerformClick())
                WaitUntil(Function() main.TextBox5.Text.StartsWith(Now.ToString("dd.MM.yyyy")), main, 10)
                Ui(Sub() main.Button3.PerformClick())
                WaitUntil(Function() main.PictureBox_Run.Visible, main, 10)
                Assert.Equal(1, Identify(plc)(16))
                ' Clear PLC erases program and configuration after a question.
                Dim clear = Begin(Sub() main.Button5.PerformClick())
                Assert.Equal("The whole PLC memory (program and configuration) will be erased. Continue?", Answer(DialogResult.OK))
                Finish(clear)
                WaitUntil(Function() main.PictureBox_Stop.Visible AndAlso main.DataGridView6.RowCount = 0, main, 10)
                ' Empty: the next free block offset is 1024 again, and the PLC is stopped.
                Dim id = Identify(plc)
                Assert.Equal({0, 4, 0, 0}, {id(2), id(3), id(4), id(16)}.Select(Function(b) CInt(b)))
            Finally
                Ui(Sub()
                       main.Status_Of.PerformClick()
                       main.TabControl1.SelectedIndex = 0
                   End Sub)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ArmFirmwareIsWrittenToTheFlash()
        Dim main = NewProgram()
        Using plc As New PlcStandIn()
            plc.Connect()
            Dim job = Begin(Sub() main.ArmFirmwareDownload.PerformClick())
            Answer(DialogResult.Yes)
            Assert.Equal("Done.", Answer(DialogResult.OK, 60))
            Finish(job)
            ' The firmware image (zeros here) is at 0x08010000, where the erased flash held FF.
            Assert.All(plc.Ask(0, &H52, 8, 1, 0, 0, 16).Skip(7), Sub(b) Assert.Equal(0, CInt(b)))
        End Using
        Using plc As New PlcStandIn(tip:=3)
            plc.Connect()
            Dim job = Begin(Sub() main.ArmFirmwareDownload.PerformClick())
            Answer(DialogResult.Yes)
            Assert.Equal("The PLC type does not match the CPU in the project.", Answer(DialogResult.OK, 60))
            Finish(job)
        End Using
        ' A Raspberry Pi has no ARM firmware image: Yes ends the job without an error.
        NewProject("Raspberry Pi (SC-00808-00)")
        Dim none = Begin(Sub() main.ArmFirmwareDownload.PerformClick())
        Answer(DialogResult.Yes)
        Finish(none)
    End Sub

    <Fact>
    Public Sub SerialLinkDownloadsAndMonitors()
        Dim main = NewProgram()
        Using plc As New PlcStandIn(serial:=True)
            plc.Connect(serial:=True)
            Assert.Equal("The program was loaded. Switch the PLC to RUN?|Load ended.", Download(True, True, answers:={DialogResult.Yes}))
            plc.Ask(0, &H38, 0, &H40, 2, 4, &HD2)
            Ui(Sub() main.Status_On.PerformClick())
            Try
                WaitUntil(Function() Array.IndexOf(main.val_arr_name, "IW 2") >= 0 AndAlso CInt(main.val_arr_val(Array.IndexOf(main.val_arr_name, "IW 2"))) = 1234, main, 10)
            Finally
                Ui(Sub() main.Status_Of.PerformClick())
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SimulationStartsTheStandInAndDownloadsToIt()
        Dim main = NewProgram()
        ' The simulator listens on 127.0.0.1:502, as the program expects it.
        Dim running = Function()
                          Try
                              Using c As New Net.Sockets.TcpClient("127.0.0.1", 502)
                                  Dim s = c.GetStream()
                                  s.Write({0, 0, 8, 0, 0, 0, 0, &H32}, 0, 8)
                                  Dim r(63) As Byte
                                  Return s.Read(r, 0, 64) >= 26 AndAlso r(22) = 1
                              End Using
                          Catch ex As Exception
                              Return False
                          End Try
                      End Function
        Dim start = Begin(Sub() main.SimulatorOn.PerformClick())
        Try
            Assert.True(start.AsyncWaitHandle.WaitOne(60000), "The download to the simulator did not end.")
            ' The simulator keeps running: the Java probe found Java (its timer would end it otherwise).
            Thread.Sleep(1000)
            Assert.Equal(1, CInt(Ui(Function() main.SimulatorOn.Tag)))
            Assert.True(running())
        Finally
            Boxes()
            For Each f In Forms().Where(Function(d) TypeOf d Is ZenneLio.PlcDownload OrElse TypeOf d Is ZenneLio.Download_Manager).ToList()
                Ui(Sub() f.Close(), f)
            Next
            If CInt(Ui(Function() main.SimulatorOn.Tag)) = 1 Then Ui(Sub() main.SimulatorOn.PerformClick())
        End Try
        Assert.False(running())
    End Sub
End Class
