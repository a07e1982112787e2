Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports Renci.SshNet

''' <summary>
''' Connects to a remote Linux host over SSH and SFTP (via SSH.NET), installs a program bundled with
''' the application along with its helper files, and optionally registers a boot script and starts
''' the program. Each action builds its own client from the same four controls (host, port, user,
''' password), connects, runs commands and disconnects, so no connection is shared between handlers.
''' The OK handler first stops a running instance, then uploads everything over one SFTP session,
''' and may launch the program on AbortableBackgroundWorker so the dialog stays responsive. Closing
''' the form aborts that worker. The other buttons each send a maintenance command and report the
''' result through SshRunCommand.
''' </summary>
Public Class FirmwareUpdate
  ''' <summary>
  ''' Set to False on load and True as soon as OK is pressed; it is Friend so the opening form can
  ''' see that an update was attempted.
  ''' </summary>
  Friend AskConSet As Boolean
  Private BackgroundWorker1 As New AbortableBackgroundWorker

  ''' <summary>
  ''' Converts a value to a one-character string using the system default ANSI code page rather than
  ''' Unicode; CByte throws for values outside 0 to 255.
  ''' </summary>
  Function Chr(ByVal i As Integer)
    Dim b(0 To 0) As Byte
    b(0) = CByte(i)
    Return System.Text.Encoding.Default.GetString(b, 0, 1)
  End Function

  ''' <summary>
  ''' Inverse of Chr: encodes the character with the default code page and returns only the first
  ''' byte.
  ''' </summary>
  Function Asc(ByVal c As Char)
    Dim str As String
    str = CStr(c)
    Dim bytes As Byte()
    bytes = System.Text.Encoding.Default.GetBytes(str)
    Return bytes(0)
  End Function

  ''' <summary>
  ''' Remembers the thread that runs DoWork so that Abort can stop it. Built-in cancellation only
  ''' works if the work polls CancellationPending, which a blocking RunCommand cannot do.
  ''' </summary>
  Public Class AbortableBackgroundWorker
    Inherits BackgroundWorker
    Private workerThread As Thread

    Protected Overrides Sub OnDoWork(ByVal e As DoWorkEventArgs)
      ' Captured before the handler runs; until this is set, Abort does nothing.
      Me.workerThread = Thread.CurrentThread
      Try
        MyBase.OnDoWork(e)
      Catch abortEx As ThreadAbortException
        e.Cancel = True 'We must set Cancel property to true! 
        Thread.ResetAbort() 'Prevents ThreadAbortException propagation 
      End Try
    End Sub

    ''' <summary>
    ''' Thread.Abort raises ThreadAbortException inside OnDoWork, where it is caught and the run is
    ''' marked cancelled. Clearing the field makes a second call harmless.
    ''' </summary>
    Public Sub Abort()
      If Me.workerThread IsNot Nothing Then
        Me.workerThread.Abort()
        Me.workerThread = Nothing
      End If
    End Sub

  End Class

  Private Sub FirmwareUpdate_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    ' Aborts only while a run is in progress, such as a program launched by the OK handler that is
    ' still tied to its SSH session.
    If BackgroundWorker1.IsBusy Then
      BackgroundWorker1.Abort()
      BackgroundWorker1.Dispose()
    End If
  End Sub

  Private Sub FirmwareUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' Pre-fills the host with the main form's IP address.
    TextBox4.Text = AnaSayfa.IpAdr
    AskConSet = False
  End Sub

  ''' <summary>
  ''' Steps run in order: detect and stop a running instance, upload the resource jar, the lib jar
  ''' and the start and stop scripts, optionally install the boot script, then optionally launch.
  ''' </summary>
  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    AskConSet = True
    Dim SshClient As SshClient
    Try
      SshClient = New SshClient(TextBox4.Text, CInt(NumericUpDown3.Value), TextBox1.Text, TextBox2.Text)
      SshClient.Connect()
      Dim RStop() As String
      ' The ps output is split on LF, so a trailing newline adds an empty element. More than three
      ' elements is treated as a running instance, and the user is asked whether to stop it.
      RStop = Split(SshClient.RunCommand("ps axg | grep ZenneLio").Result, vbLf)
      If RStop.Length > 3 Then
        ' Declining cancels the whole dialog, so nothing is uploaded.
        If MsgBox(AnaSayfa.mesaj(175), MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
          SshClient.Disconnect()
          SshClient.Dispose()
          DialogResult = Windows.Forms.DialogResult.Cancel
          Me.Close()
          Exit Sub
        Else
          ' The result is not inspected; the upload goes ahead either way.
          Dim result = SshClient.RunCommand("sudo bash /home/pi/ZenneLio/Stop.sh")
        End If
      End If
      SshClient.Disconnect()
      SshClient.Dispose()
    Catch ex As Exception
      MsgBox(ex.Message)
      ' A connection failure here ends the handler before anything is written locally or uploaded.
      Exit Sub
    End Try
    Dim SftpClient As New SftpClient(TextBox4.Text, CInt(NumericUpDown3.Value), TextBox1.Text, TextBox2.Text)
    ' The jar is embedded as a resource and written to the temp folder so it can be streamed; the
    ' temp copy is deleted after upload.
    Dim fiPath As String = System.IO.Path.GetTempPath & "ZenneLio.jar"
    Dim ia() As Byte = My.Resources.Raspberry
    My.Computer.FileSystem.WriteAllBytes(fiPath, ia, False)
    Dim fi As New FileInfo(fiPath)
    Dim dst = fi.FullName
    ' The same variable is reused for each following file, and each stream is closed right after
    ' its upload.
    Dim Str_File_Stream As New FileStream(dst, FileMode.Open)
    Try
      SftpClient.Connect()
      If Str_File_Stream Is Nothing Then
        MsgBox(AnaSayfa.mesaj(176) & " " & dst)
        Exit Sub
      End If
      SftpClient.BufferSize = 4096
      ' The directory is created on first install. An existing file is deleted before upload, even
      ' though the True argument to UploadFile also permits overwriting.
      If Not SftpClient.Exists("/home/pi/ZenneLio/") Then SftpClient.CreateDirectory("/home/pi/ZenneLio/")
      If SftpClient.Exists("/home/pi/ZenneLio/" & fi.Name) Then SftpClient.Delete("/home/pi/ZenneLio/" & fi.Name)
      SftpClient.UploadFile(Str_File_Stream, "/home/pi/ZenneLio/" & fi.Name, True)
      Str_File_Stream.Close()
      File.Delete(fiPath)
      ' The remaining files come from the install folder beside the executable, not from
      ' resources.
      fi = New FileInfo(Application.StartupPath & "\PlcFirmware\Raspberry Pi\lib\pi4j-core.jar")
      dst = fi.FullName
      Str_File_Stream = New FileStream(dst, FileMode.Open)
      If Str_File_Stream Is Nothing Then
        MsgBox(AnaSayfa.mesaj(176) & " " & dst)
        Exit Sub
      End If
      If Not SftpClient.Exists("/home/pi/ZenneLio/lib/") Then SftpClient.CreateDirectory("/home/pi/ZenneLio/lib/")
      If SftpClient.Exists("/home/pi/ZenneLio/lib/" & fi.Name) Then SftpClient.Delete("/home/pi/ZenneLio/lib/" & fi.Name)
      SftpClient.UploadFile(Str_File_Stream, "/home/pi/ZenneLio/lib/" & fi.Name, True)
      Str_File_Stream.Close()
      fi = New FileInfo(Application.StartupPath & "\PlcFirmware\Raspberry Pi\Start.sh")
      dst = fi.FullName
      Str_File_Stream = New FileStream(dst, FileMode.Open)
      If Str_File_Stream Is Nothing Then
        MsgBox(AnaSayfa.mesaj(176) & " " & dst)
        Exit Sub
      End If
      If SftpClient.Exists("/home/pi/ZenneLio/" & fi.Name) Then SftpClient.Delete("/home/pi/ZenneLio/" & fi.Name)
      SftpClient.UploadFile(Str_File_Stream, "/home/pi/ZenneLio/" & fi.Name, True)
      Str_File_Stream.Close()
      fi = New FileInfo(Application.StartupPath & "\PlcFirmware\Raspberry Pi\Stop.sh")
      dst = fi.FullName
      Str_File_Stream = New FileStream(dst, FileMode.Open)
      If Str_File_Stream Is Nothing Then
        MsgBox(AnaSayfa.mesaj(176) & " " & dst)
        Exit Sub
      End If
      If SftpClient.Exists("/home/pi/ZenneLio/" & fi.Name) Then SftpClient.Delete("/home/pi/ZenneLio/" & fi.Name)
      SftpClient.UploadFile(Str_File_Stream, "/home/pi/ZenneLio/" & fi.Name, True)
      Str_File_Stream.Close()
      If CheckBox1.Checked Then
        ' SFTP writes as the login user, so the boot script lands in the home folder first; sudo
        ' mv then moves it into /etc/init.d.
        fi = New FileInfo(Application.StartupPath & "\PlcFirmware\Raspberry Pi\ZenneLio-Script")
        dst = fi.FullName
        Str_File_Stream = New FileStream(dst, FileMode.Open)
        If Str_File_Stream Is Nothing Then
          MsgBox(AnaSayfa.mesaj(176) & " " & dst)
          Exit Sub
        End If
        If SftpClient.Exists("/home/pi/ZenneLio/" & fi.Name) Then SftpClient.Delete("/home/pi/ZenneLio/" & fi.Name)
        SftpClient.UploadFile(Str_File_Stream, "/home/pi/ZenneLio/" & fi.Name, True)
        Str_File_Stream.Close()
        Dim SshClient2 = New SshClient(TextBox4.Text, CInt(NumericUpDown3.Value), TextBox1.Text, TextBox2.Text)
        SshClient2.Connect()
        Dim result = SshClient2.RunCommand("sudo mv /home/pi/ZenneLio/" & fi.Name & " /etc/init.d/" & fi.Name)
        ' Mode 755 makes the script executable, and update-rc.d with defaults links it into the
        ' default runlevels so it starts at boot.
        SshClient2.RunCommand("sudo chmod -c 755 /etc/init.d/" & fi.Name)
        SshClient2.RunCommand("sudo update-rc.d " & fi.Name & " defaults")
        SshClient2.Disconnect()
        SshClient2.Dispose()
      End If
      If CheckBox2.Checked Then
        ' The handler is removed before it is added, so repeated presses never attach DoWork twice
        ' and launch the program twice.
        If Not BackgroundWorker1.IsBusy Then
          RemoveHandler Me.BackgroundWorker1.DoWork, AddressOf BackgroundWorker1_DoWork
          AddHandler Me.BackgroundWorker1.DoWork, AddressOf BackgroundWorker1_DoWork
          BackgroundWorker1.RunWorkerAsync()
        End If
      End If
      SftpClient.Disconnect()
      SftpClient.Dispose()
      ' IsBusy shows whether the program was launched and is still running, or whether only the
      ' upload finished.
      If BackgroundWorker1.IsBusy Then
        MsgBox(AnaSayfa.mesaj(177))
      Else
        MsgBox(AnaSayfa.mesaj(178))
      End If
    Catch ex As Exception
      MsgBox(ex.Message)
      ' After any error, the code jumps to Hata, which closes the SFTP session and the open stream
      ' and ignores failures during that cleanup.
      GoTo Hata
    End Try
    ' The normal path exits here, so the cleanup below runs only after an exception.
    Exit Sub
Hata:
    Try
      If SftpClient.IsConnected Then
        SftpClient.Disconnect()
        SftpClient.Dispose()
      End If
      Str_File_Stream.Close()
    Catch ex As Exception
    End Try
  End Sub

  Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
    ' Every failing step is skipped silently, including a failed Connect, so the worker always
    ' runs to its end.
    On Error Resume Next
    Dim SshClient = New SshClient(TextBox4.Text, CInt(NumericUpDown3.Value), TextBox1.Text, TextBox2.Text)
    SshClient.Connect()
    Dim Err As String
    ' RunCommand blocks until the remote java process exits, so the worker stays busy for the
    ' program's whole run. Only the first stderr line is read after that.
    Using textReader As New System.IO.StreamReader(SshClient.RunCommand("sudo nice -n -20 java -XX:MaxGCPauseMillis=5 -XX:ParallelGCThreads=4 -jar /home/pi/ZenneLio/ZenneLio.jar").ExtendedOutputStream)
      Err = textReader.ReadLine
    End Using
    ' Err is Nothing when stderr is empty, and VB's <> treats Nothing as "", so no box appears.
    If Err <> "" Then
      MsgBox(Err)
    End If
    SshClient.Disconnect()
    SshClient.Dispose()
  End Sub

  Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
    Try
      Dim SshClient As New SshClient(TextBox4.Text, CInt(NumericUpDown3.Value), TextBox1.Text, TextBox2.Text)
      SshClient.Connect()
      ' Removes the boot links created at install; the script file itself stays in /etc/init.d.
      SshRunCommand(SshClient, "sudo update-rc.d ZenneLio-Script remove")
      SshClient.Disconnect()
      SshClient.Dispose()
    Catch ex As Exception
      MsgBox(ex.Message)
    End Try
  End Sub

  Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
    Try
      Dim SshClient As New SshClient(TextBox4.Text, CInt(NumericUpDown3.Value), TextBox1.Text, TextBox2.Text)
      SshClient.Connect()
      SshRunCommand(SshClient, "sudo bash /home/pi/ZenneLio/Stop.sh")
      SshClient.Disconnect()
      SshClient.Dispose()
    Catch ex As Exception
      MsgBox(ex.Message)
    End Try
  End Sub

  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    Try
      Dim SshClient As New SshClient(TextBox4.Text, CInt(NumericUpDown3.Value), TextBox1.Text, TextBox2.Text)
      SshClient.Connect()
      ' Three separate commands, so each one shows its own message box.
      SshRunCommand(SshClient, "sudo rm /home/pi/ZenneLio/ZenneLio.hrd")
      SshRunCommand(SshClient, "sudo rm /home/pi/ZenneLio/ZenneLio.plc")
      SshRunCommand(SshClient, "sudo rm /home/pi/ZenneLio/ZenneLio.log")
      SshClient.Disconnect()
      SshClient.Dispose()
    Catch ex As Exception
      MsgBox(ex.Message)
    End Try
  End Sub

  Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
    Try
      ' A bare file name, so Windows resolves it from the application folder or PATH.
      System.Diagnostics.Process.Start("putty.exe")
    Catch ex As Exception
      MsgBox(ex.Message)
    End Try
  End Sub

  Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
    Try
      Dim SshClient As New SshClient(TextBox4.Text, CInt(NumericUpDown3.Value), TextBox1.Text, TextBox2.Text)
      SshClient.Connect()
      ' The success message appears once the command returns, not once the host is back up.
      Dim result = SshClient.RunCommand("sudo reboot")
      SshClient.Disconnect()
      SshClient.Dispose()
      MsgBox(AnaSayfa.mesaj(184))
    Catch ex As Exception
      MsgBox(ex.Message)
    End Try
  End Sub

  Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
    Try
      Dim dlg As New FolderBrowserDialog()
      If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
        Dim s As SftpClient = New SftpClient(TextBox4.Text, CInt(NumericUpDown3.Value), TextBox1.Text, TextBox2.Text)
        s.Connect()
        ' Writes to a local file of the same name in the chosen folder, replacing any existing
        ' one, then opens it with its associated application.
        Dim logFile As IO.Stream = IO.File.Create(dlg.SelectedPath & "/ZenneLio.log")
        s.DownloadFile("/home/pi/ZenneLio/ZenneLio.log", logFile)
        logFile.Close()
        System.Diagnostics.Process.Start(dlg.SelectedPath & "/ZenneLio.log")
      End If
    Catch ex As Exception
      MsgBox(ex.Message)
    End Try
  End Sub

  ''' <summary>
  ''' Runs one command and reports only its first stderr line, or the generic success message if
  ''' there is none; stdout and the exit status are ignored.
  ''' </summary>
  Public Sub SshRunCommand(SshClient As SshClient, Command As String)
    Dim textReader As New System.IO.StreamReader(SshClient.RunCommand(Command).ExtendedOutputStream)
    Dim Err As String
    Try
      Err = textReader.ReadLine
    Finally
      If textReader IsNot Nothing Then
        CType(textReader, IDisposable).Dispose()
      End If
    End Try
    ' As in DoWork, an empty stream yields Nothing, which compares equal to "", so the success
    ' message is shown.
    If Err <> "" Then
      MsgBox(Err)
    Else
      MsgBox(AnaSayfa.mesaj(184))
    End If
  End Sub
End Class
