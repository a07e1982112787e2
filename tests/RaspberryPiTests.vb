''' <summary>
''' The Raspberry Pi firmware form (menu "Raspberry Pi firmware", FirmwareUpdate) against the Pi stand-in of
''' stubs/raspberry: sshd on 127.0.0.1 for the user pi, with a sandbox that stands for the Pi's file system.
''' Starting the stand-in takes root (it makes the user pi), as CI runs.
''' </summary>
Public Class RaspberryPiTests
    Implements IDisposable

    Private Const SshPort As Integer = 27022
    Private ReadOnly stubs As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "raspberry"))
    Private ReadOnly sandbox As String = Path.Combine(Path.GetTempPath(), "zl-pi-test")

    Public Sub New()
        If Directory.Exists(sandbox) Then Directory.Delete(sandbox, True)
        Assert.Equal(0, Script("start.sh", sandbox & " " & SshPort & " 27502"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Script("stop.sh", sandbox)
    End Sub

    Private Function Script(name As String, args As String) As Integer
        Using p = Diagnostics.Process.Start("bash", Path.Combine(stubs, name) & " " & args)
            Assert.True(p.WaitForExit(120000), name & " did not end.")
            Return p.ExitCode
        End Using
    End Function

    <Fact>
    Public Sub UpdateUploadsTheRuntimeAndInstallsTheStartupScript()
        Dim main = Program()
        Dim oldIp = ZenneLio.AnaSayfa.IpAdr, oldTcp = ZenneLio.AnaSayfa.rtu_or_tcp
        Try
            Dim menu = Begin(Sub() main.RaspberryPiFirmwareYüklemeToolStripMenuItem.PerformClick())
            Dim form = WaitFor(Of ZenneLio.FirmwareUpdate)()
            Ui(Sub()
                   form.TextBox4.Text = "127.0.0.1"
                   form.NumericUpDown3.Value = SshPort
                   form.TextBox2.Text = "wrong"
                   form.CheckBox1.Checked = True
                   ' Run would leave the Pi's runtime going.
                   form.CheckBox2.Checked = False
               End Sub, form)
            form.BeginInvoke(Sub() form.OK_Button.PerformClick())
            Assert.Contains("Permission denied", Answer(seconds:=60))
            Ui(Sub() form.TextBox2.Text = "pi", form)
            ' An update that failed earlier left its copy of the runtime in the temp folder.
            File.WriteAllText(Path.Combine(Path.GetTempPath(), "ZenneLio.jar"), "old")
            form.BeginInvoke(Sub() form.OK_Button.PerformClick())
            Assert.Equal(ZenneLio.AnaSayfa.mesaj(178), Answer(seconds:=60))
            ' Get Log File writes the Pi's log over an older, longer copy: the file holds the fetched log alone.
            Dim logs = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "zl-pi-log")).FullName
            File.WriteAllText(Path.Combine(sandbox, "home", "pi", "ZenneLio", "ZenneLio.log"), "STOP" & vbLf)
            File.WriteAllText(Path.Combine(logs, "ZenneLio.log"), "old log" & vbLf & "RUN" & vbLf)
            form.BeginInvoke(Sub() form.Button7.PerformClick())
            HardwareDialogTests.FileDialogAnswer(logs)
            ' Mono has no program here to show the log with, and says so.
            Answer(seconds:=60)
            Assert.Equal("STOP" & vbLf, File.ReadAllText(Path.Combine(logs, "ZenneLio.log")))
            Ui(Sub() form.Close(), form)
            ' Update was pressed: the program offers the Pi's address as its connection.
            Assert.Contains("127.0.0.1", Answer(DialogResult.Yes))
            Finish(menu)
            Assert.Equal("127.0.0.1", ZenneLio.AnaSayfa.IpAdr)
            Assert.True(ZenneLio.AnaSayfa.rtu_or_tcp)

            Dim app = Path.Combine(sandbox, "home", "pi", "ZenneLio")
            Assert.Equal(ZenneLio.My.Resources.Raspberry, File.ReadAllBytes(Path.Combine(app, "ZenneLio.jar")))
            Assert.True(File.Exists(Path.Combine(app, "lib", "pi4j-core.jar")))
            Assert.True(File.Exists(Path.Combine(app, "Start.sh")))
            Assert.True(File.Exists(Path.Combine(app, "Stop.sh")))
            ' Add Startup moved the init script to /etc/init.d and linked it for the start runlevels.
            Assert.False(File.Exists(Path.Combine(app, "ZenneLio-Script")))
            Assert.True(File.Exists(Path.Combine(sandbox, "etc", "rc2.d", "S01ZenneLio-Script")))
        Finally
            ZenneLio.AnaSayfa.IpAdr = oldIp
            ZenneLio.AnaSayfa.rtu_or_tcp = oldTcp
        End Try
    End Sub
End Class
