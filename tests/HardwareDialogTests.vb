Imports System.Reflection
Imports System.Threading

''' <summary>
''' The module properties dialog (PlcHardDialog), opened by a double-click on a rack slot: the page of
''' each module kind, the paired analog channels, the RS485 port rules, the module string OK writes
''' back, and the CPU's web pages against the PLC stand-in.
''' </summary>
Public Class HardwareDialogTests
    ''' <summary>A CP100 as a project file stores it: port 1 on, no parity, 1 stop bit, 8 data bits; port 2 off.</summary>
    Private Const storedCp100 As String = "CP100 Communication (SM-80202-00);0;0;2;2;500;500;176;5;0;5;1;2;3;4"

    <Fact>
    Public Sub OpensThePageOfEachModuleKind()
        Dim main = Program()
        NewProject("CPU 201 (SC-21410-00)")
        Dim modules As New List(Of String)
        Ui(Sub()
               ' Every module of the catalogue (Module\*.txt).
               For Each entry As String In main.ExtensionModule
                   modules.Add(CStr(main.GetModuleString(Split(entry, ";")(1))))
               Next
               main.hrd_r = 0 : main.hrd_c = 1
               main.AddRaspberry("Raspberry Pi (SC-00808-00)")
               modules.Add(CStr(main.DataGridView10.Rows(0).Cells(1).Value))
           End Sub)
        ' The CPU of the new project stays in slot 0; each other module is tried in slot 1.
        Dim cpu As String = Ui(Function() CStr(main.DataGridView10.Rows(0).Cells(0).Value))
        Assert.Equal("CPU 201 (SC-21410-00)", OpenedPage(main, 0, 0))
        Assert.Equal(cpu, Ui(Function() CStr(main.DataGridView10.Rows(0).Cells(0).Value)))
        For Each m In modules
            Ui(Sub() main.DataGridView10.Rows(0).Cells(1).Value = m)
            Assert.Equal(Split(m, ";")(0), OpenedPage(main, 0, 1))
            ' Cancel leaves the slot as it was.
            Assert.Equal(m, Ui(Function() CStr(main.DataGridView10.Rows(0).Cells(1).Value)))
        Next
    End Sub

    <Fact>
    Public Sub AnalogChannelPairsAddressesAndModuleString()
        Dim main = Program()
        NewProject("CPU 201 (SC-21410-00)")
        Dim slot As String = Ui(Function()
                                    main.DataGridView10.Rows(0).Cells(1).Value = main.GetModuleString("4 AI 16 Bits (SM-40400-00)")
                                    Return CStr(main.DataGridView10.Rows(0).Cells(1).Value)
                                End Function)
        Dim done = OpenProperties(main, 0, 1)
        Dim dialog = WaitFor(Of ZenneLio.PlcHardDialog)()
        ' The start address typed; the end address follows it: start + 8 inputs - 1.
        TypeNumber(dialog.NumericUpDown1, "9")
        Dim seen As String = Ui(Function()
                                    Dim paired = dialog.NumericUpDown2.Value & " |"
                                    ' A thermocouple (a double-word type) on channel 1 takes channel 2 with it.
                                    Commit(dialog.TypeCombo1, 3)
                                    paired &= " " & dialog.TypeCombo2.SelectedIndex & " " & dialog.TypeCombo2.Enabled & " " & dialog.GainCombo1.Items.Count & " " & dialog.GainCombo2.Items.Count
                                    dialog.GainCombo1.SelectedIndex = 2
                                    paired &= " " & dialog.GainCombo2.SelectedIndex
                                    ' 0-10 V on channel 3 frees channel 4 and allows one gain.
                                    Commit(dialog.TypeCombo3, 1)
                                    paired &= " | " & dialog.TypeCombo4.Enabled & " " & dialog.GainCombo3.Items.Count
                                    dialog.OK_Button.PerformClick()
                                    Return paired
                                End Function, dialog)
        Finish(done)
        Assert.Equal("16 | 3 False 8 8 2 | True 1", seen)
        ' The rack's module string: start 9, both channels type 3 (3 + 3 * 16), both gains x4 (2 + 2 * 32).
        Dim fields = Split(Ui(Function() CStr(main.DataGridView10.Rows(0).Cells(1).Value)), ";")
        Assert.Equal({"9", "51", "17", "66"}, {fields(5), fields(7), fields(8), fields(9)})
        Assert.Equal(Split(slot, ";").Length, fields.Length)
    End Sub

    <Fact>
    Public Sub Rs485PortKeepsItsFrameRules()
        Dim main = Program()
        NewProject("CPU 201 (SC-21410-00)")
        Ui(Sub() main.DataGridView10.Rows(0).Cells(1).Value = storedCp100)
        Dim done = OpenProperties(main, 0, 1)
        Dim dialog = WaitFor(Of ZenneLio.PlcHardDialog)()
        Dim seen As String = Ui(Function()
                                    ' Port 1 on, no parity, 1 stop bit, 8 data bits; port 2 off.
                                    Dim state = dialog.Rs485ComboBox5.Text & " " & dialog.Rs485ComboBox3.Enabled & " " & dialog.Rs485ComboBox8.Enabled
                                    ' With parity and 2 stop bits a frame has room for 7 data bits only.
                                    Commit(dialog.Rs485ComboBox3, 0)
                                    Commit(dialog.Rs485ComboBox4, 1)
                                    state &= " | " & dialog.Rs485ComboBox5.Text
                                    dialog.OK_Button.PerformClick()
                                    Return state
                                End Function, dialog)
        Finish(done)
        Assert.Equal("8 True False | 7", seen)
        ' Port 1: mode 0, stop bits index 1 (4), odd parity (0), 7 bits (0), on (128).
        Assert.Equal("132", Split(Ui(Function() CStr(main.DataGridView10.Rows(0).Cells(1).Value)), ";")(7))
    End Sub

    <Fact>
    Public Sub WebPagesAreAddedDownloadedAndCleared()
        Dim main = Program()
        NewProject("CPU 201 (SC-21410-00)")
        Dim pages = Path.Combine(Path.GetTempPath(), "zennelio-web-" & Guid.NewGuid().ToString("N"))
        Dim back = Path.Combine(pages, "back")
        Directory.CreateDirectory(back)
        File.WriteAllText(Path.Combine(pages, "index.htm"), "<html><body>ZenneLio</body></html>")
        File.WriteAllText(Path.Combine(pages, "app.js"), "var x = 1;")
        Using plc As New PlcStandIn(web:=True)
            plc.Connect()
            Dim done = OpenProperties(main, 0, 0)
            Dim dialog = WaitFor(Of ZenneLio.PlcHardDialog)()
            Ui(Sub() dialog.WebPortNumeric.Value = plc.WebPort, dialog)
            Try
                ' Add: the pages chosen in the file dialog go into the PLC's flash table.
                Dim job = dialog.BeginInvoke(Sub() dialog.AddWebPageButton.PerformClick())
                FileDialogAnswer("""" & Path.Combine(pages, "index.htm") & """ """ & Path.Combine(pages, "app.js") & """")
                ' After writing, the PLC may be switched to RUN: No keeps it stopped.
                Answer(DialogResult.No)
                Assert.Equal("", JobEnd(job))
                ' Download: the table is read back and each page is fetched from the PLC's web server.
                job = dialog.BeginInvoke(Sub() dialog.DownloadWebPageButton.PerformClick())
                FileDialogAnswer(back)
                Assert.Equal("2" & main.mesaj(232), JobEnd(job))
                Assert.Equal(File.ReadAllText(Path.Combine(pages, "index.htm")), File.ReadAllText(Path.Combine(back, "index.htm")))
                Assert.Equal(File.ReadAllText(Path.Combine(pages, "app.js")), File.ReadAllText(Path.Combine(back, "app.js")))
                ' Clear: afterwards a download finds no pages.
                job = dialog.BeginInvoke(Sub() dialog.ClearWebPageButton.PerformClick())
                Assert.Equal("", JobEnd(job))
                job = dialog.BeginInvoke(Sub() dialog.DownloadWebPageButton.PerformClick())
                Assert.Equal(main.mesaj(230), JobEnd(job))
            Finally
                Ui(Sub() dialog.Cancel_Button.PerformClick(), dialog)
                Finish(done)
                Directory.Delete(pages, True)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RemoteIoSendEndsQuietlyWhenItsPortIsTaken()
        Dim main = Program()
        NewProject("CPU 201 (SC-21410-00)")
        Ui(Sub() main.DataGridView10.Rows(0).Cells(1).Value = main.GetModuleString("Remote IO CPU (SM-90000-00)"))
        ' Another program holds UDP port 8000, on which the configuration is sent and answered.
        Using taken As New Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, Net.Sockets.SocketType.Dgram, Net.Sockets.ProtocolType.Udp)
            taken.ExclusiveAddressUse = True
            taken.Bind(New Net.IPEndPoint(Net.IPAddress.Any, 8000))
            Dim done = OpenProperties(main, 0, 1)
            Dim dialog = WaitFor(Of ZenneLio.PlcHardDialog)()
            Try
                Ui(Sub() dialog.RemoteButton.PerformClick(), dialog)
                ' The send fails at once; the try counter goes and the dialog stays open.
                PlcJobTests.WaitUntil(Function() Not dialog.RemoteTryCnt.Visible, dialog, 10)
                Assert.True(Ui(Function() dialog.Visible, dialog))
            Finally
                Ui(Sub() dialog.Cancel_Button.PerformClick(), dialog)
                Finish(done)
            End Try
        End Using
    End Sub

    ''' <summary>Double-clicks the rack slot, which opens PlcHardDialog for its module.</summary>
    Private Function OpenProperties(main As ZenneLio.AnaSayfa, row As Integer, col As Integer) As IAsyncResult
        Dim doubleClick = GetType(DataGridView).GetMethod("OnCellContentDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return Begin(Sub() doubleClick.Invoke(main.HardwareDtGrid, {New DataGridViewCellEventArgs(col, row)}))
    End Function

    ''' <summary>
    ''' Opens the slot's dialog, reads the title of the one page it shows, checks that every control it
    ''' shows lies whole within its parent, and cancels.
    ''' </summary>
    Private Function OpenedPage(main As ZenneLio.AnaSayfa, row As Integer, col As Integer) As String
        Dim done = OpenProperties(main, row, col)
        Dim dialog = WaitFor(Of ZenneLio.PlcHardDialog)()
        Dim cut = ""
        Dim page As String = Ui(Function()
                                    Dim title = String.Join(",", dialog.TabControl1.TabPages.Cast(Of TabPage)().Select(Function(p) p.Text))
                                    cut = CutOff(dialog)
                                    dialog.Cancel_Button.PerformClick()
                                    Return title
                                End Function, dialog)
        Finish(done)
        Assert.True(cut = "", page & " is cut off at" & cut)
        Return page
    End Function

    ''' <summary>The shown controls under the control that stand out of their parent's client area.</summary>
    Private Shared Function CutOff(parent As Control) As String
        Dim cut = ""
        ' A page that scrolls shows the rest of what it holds on a turn of its scroll bar.
        Dim scrolls = TypeOf parent Is ScrollableControl AndAlso CType(parent, ScrollableControl).AutoScroll
        For Each c As Control In parent.Controls
            If Not c.Visible Then Continue For
            If Not scrolls AndAlso Not parent.ClientRectangle.Contains(c.Bounds) Then cut &= " " & c.Name & " " & c.Bounds.ToString()
            cut &= CutOff(c)
        Next
        Return cut
    End Function

    ''' <summary>Picks an entry of the combo box as a user does, which raises SelectionChangeCommitted.</summary>
    Private Shared Sub Commit(combo As ComboBox, index As Integer)
        combo.SelectedIndex = index
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(combo, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Answers the file or folder dialog a job opens for itself: files as AnswerFileDialog types them
    ''' (each in quotes), a folder by choosing it in the folder tree and pressing OK.
    ''' </summary>
    Friend Shared Sub FileDialogAnswer(choice As String)
        Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim limit = Now.AddSeconds(30)
        Do
            ' Mono shows the dialog as a form whose owner field is the dialog.
            Dim form = Forms().FirstOrDefault(Function(f) f.GetType().Name = "DialogForm" AndAlso f.Visible)
            If form IsNot Nothing Then
                Dim dialog = form.GetType().GetField("owner", flags).GetValue(form)
                If TypeOf dialog Is FileDialog Then
                    AnswerFileDialog(CType(dialog, FileDialog), choice)
                Else
                    Ui(Sub()
                           CType(dialog, FolderBrowserDialog).SelectedPath = choice
                           CType(GetType(FolderBrowserDialog).GetField("okButton", flags).GetValue(dialog), Button).PerformClick()
                       End Sub, form)
                End If
                Return
            End If
            If Now > limit Then Throw New TimeoutException("No file dialog opened.")
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>
    ''' Waits for a job of the dialog to end; returns the text of the message box it ends with (answered
    ''' with OK), or "" when it ends without one.
    ''' </summary>
    Private Shared Function JobEnd(job As IAsyncResult) As String
        Dim limit = Now.AddSeconds(60)
        Do Until job.IsCompleted
            If Forms().Any(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Visible) Then
                Dim text = Answer()
                Do Until job.IsCompleted
                    If Now > limit Then Throw New TimeoutException("The job did not end.")
                    Thread.Sleep(50)
                Loop
                Return text
            End If
            If Now > limit Then Throw New TimeoutException("The job did not end.")
            Thread.Sleep(50)
        Loop
        Return ""
    End Function
End Class
