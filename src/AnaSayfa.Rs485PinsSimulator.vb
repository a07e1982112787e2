' Adds to the main form the conversions between RS485 pin names and numbers, a block-address
' naming helper, the start and stop of a bundled Java simulator, and a firmware upload command.
' Starting the simulator checks for Java, writes the embedded jar to a temp file and runs it. It
' then saves the live connection settings into the Old_ fields and points the form at a local TCP
' endpoint. Closing the simulator, or the timer seeing that the process has ended or that Java is
' missing, restores those saved settings. SimulatorOn.Tag holds the running state, and
' JavaTestStart carries the Java check result from the output handler to the timer.
Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.ComponentModel

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

#Region "Fonksiyonlar"
    ''' <summary>
    ''' Maps a pin label to its index by subtracting one from the GPIO number, so "GPIO 2" gives 1
    ''' and "GPIO 27" gives 26. Any other text, including different spacing or case, gives 0, which
    ''' acts as the not-found value.
    ''' </summary>
    Function GetRs485Pin(ByVal Name As String)
        Select Case Name
            Case "GPIO 2"
                Return 1
            Case "GPIO 3"
                Return 2
            Case "GPIO 4"
                Return 3
            Case "GPIO 5"
                Return 4
            Case "GPIO 6"
                Return 5
            Case "GPIO 7"
                Return 6
            Case "GPIO 8"
                Return 7
            Case "GPIO 9"
                Return 8
            Case "GPIO 10"
                Return 9
            Case "GPIO 11"
                Return 10
            Case "GPIO 12"
                Return 11
            Case "GPIO 13"
                Return 12
            Case "GPIO 14"
                Return 13
            Case "GPIO 15"
                Return 14
            Case "GPIO 16"
                Return 15
            Case "GPIO 17"
                Return 16
            Case "GPIO 18"
                Return 17
            Case "GPIO 19"
                Return 18
            Case "GPIO 20"
                Return 19
            Case "GPIO 21"
                Return 20
            Case "GPIO 22"
                Return 21
            Case "GPIO 23"
                Return 22
            Case "GPIO 24"
                Return 23
            Case "GPIO 25"
                Return 24
            Case "GPIO 26"
                Return 25
            Case "GPIO 27"
                Return 26
            Case Else
                Return 0
        End Select
    End Function
    ''' <summary>
    ''' Inverse of GetRs485Pin for indexes 1 to 26 passed as text, so "9" gives "GPIO 10". Any other
    ''' input, such as "0" or " 9", returns the literal string "Nothing" and not a null reference,
    ''' so callers must compare against that text.
    ''' </summary>
    Function GetRs485PinFromNo(ByVal Number As String)
        Select Case Number
            Case "1"
                Return "GPIO 2"
            Case "2"
                Return "GPIO 3"
            Case "3"
                Return "GPIO 4"
            Case "4"
                Return "GPIO 5"
            Case "5"
                Return "GPIO 6"
            Case "6"
                Return "GPIO 7"
            Case "7"
                Return "GPIO 8"
            Case "8"
                Return "GPIO 9"
            Case "9"
                Return "GPIO 10"
            Case "10"
                Return "GPIO 11"
            Case "11"
                Return "GPIO 12"
            Case "12"
                Return "GPIO 13"
            Case "13"
                Return "GPIO 14"
            Case "14"
                Return "GPIO 15"
            Case "15"
                Return "GPIO 16"
            Case "16"
                Return "GPIO 17"
            Case "17"
                Return "GPIO 18"
            Case "18"
                Return "GPIO 19"
            Case "19"
                Return "GPIO 20"
            Case "20"
                Return "GPIO 21"
            Case "21"
                Return "GPIO 22"
            Case "22"
                Return "GPIO 23"
            Case "23"
                Return "GPIO 24"
            Case "24"
                Return "GPIO 25"
            Case "25"
                Return "GPIO 26"
            Case "26"
                Return "GPIO 27"
            Case Else
                Return "Nothing"
        End Select
    End Function
    ''' <summary>
    ''' Turns a flat block address into a display name. Addresses 0 to 3 are the fixed blocks.
    ''' Addresses 4 to 259 become PB 0 to PB 255, 260 to 515 become FB 0 to FB 255, and 516 to 770
    ''' become DB 0 to DB 254, each by subtracting the range start. For example, 300 gives "FB 40".
    ''' Addresses of 771 and above give an empty string.
    ''' </summary>
    Function Blok_Name_Yap(ByVal adres As Integer)
        If adres = 0 Then
            Return "StartUp Block"
        ElseIf adres = 1 Then
            Return "ShutDown Block"
        ElseIf adres = 2 Then
            Return "Interrupt"
        ElseIf adres = 3 Then
            Return "Main Block"
        ElseIf adres < 260 Then
            ' Subtraction binds tighter than &, so adres - 4 is computed before it is joined to
            ' the text. Negative addresses also land in this branch.
            Return "PB " & adres - 4
        ElseIf adres < 516 Then
            Return "FB " & adres - 260
        ElseIf adres < 771 Then
            Return "DB " & adres - 516
        Else
            Return ""
        End If
    End Function
#End Region
#Region "Simulator Kodları"
    ''' <summary>
    ''' Tag acts as the run flag: Nothing (never started) or 0 starts the simulator, and 1 stops it.
    ''' Any exception from either path, such as a failure to launch Java, is shown with message 112
    ''' instead of being passed on.
    ''' </summary>
    Private Sub SimulatorOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimulatorOn.Click
        SetVariableTextBox.Visible = False
        Try
            If SimulatorOn.Tag Is Nothing Then
                StartSimulator()
            ElseIf SimulatorOn.Tag = 0 Then
                StartSimulator()
            Else
                SimulatorClose()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, mesaj(112))
        End Try
    End Sub

    ''' <summary>
    ''' Reverses StartSimulator: it clears the run flag, stops polling and copies the Old_ values
    ''' back into the live connection settings before the process is ended.
    ''' </summary>
    Private Sub SimulatorClose()
        SimulatorOn.Tag = 0
        SimulatorTimer.Enabled = False
        SimulatorOn.Image = Image.FromFile(Application.StartupPath & "\Images\SimulationOn.png")
        plc_tip = OldPlcType
        rtu_or_tcp = Old_rtu_or_tcp
        IpAdr = Old_IpAdr
        TcpPort = Old_TcpPort
        PlcAdres = Old_PlcAdres
        PlcPassword = Old_PlcPassword
        ' Asks the simulator to close its window first, then forces it to end if it is still
        ' running after a one-second wait.
        If Not PlcSimulator.HasExited Then
            PlcSimulator.CloseMainWindow()
            PlcSimulator.WaitForExit(1000)
            If Not PlcSimulator.HasExited Then
                PlcSimulator.Kill()
            End If
        End If
        Try
            ' A short pause lets the ended Java process release the jar before it is deleted.
            ' Delete errors are ignored, so closing does not fail at this step.
            Threading.Thread.Sleep(500)
            If System.IO.File.Exists(SimulatorName) Then
                System.IO.File.Delete(SimulatorName)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub StartSimulator()
        ' Runs synchronously and only records its result in JavaTestStart. The launch below goes
        ' ahead either way, and the timer acts on the result.
        TestJavaInstalled()
        ' GetTempFileName creates an empty file, so appending the resource bytes with the True
        ' flag leaves exactly the jar content in it.
        SimulatorName = System.IO.Path.GetTempFileName
        Dim Any As Byte() = My.Resources.Simulator
        My.Computer.FileSystem.WriteAllBytes(SimulatorName, Any, True)
        ' The path is quoted so a temp path that contains spaces stays a single argument to -jar.
        Dim NewFileName As String = Chr(34) & SimulatorName & Chr(34)
        Dim prc As New Process
        prc.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
        prc.StartInfo.FileName = "Java"
        prc.StartInfo.Arguments = "-jar " & NewFileName
        prc.Start()
        PlcSimulator = prc
        SimulatorOn.Tag = 1
        ' The live settings are saved here, before they are overwritten below. SimulatorClose and
        ' the timer restore from these Old_ fields, so this order must hold.
        OldPlcType = plc_tip
        Old_rtu_or_tcp = rtu_or_tcp
        Old_IpAdr = IpAdr
        Old_TcpPort = TcpPort
        Old_PlcAdres = PlcAdres
        Old_PlcPassword = PlcPassword
        SimulatorOn.Image = Image.FromFile(Application.StartupPath & "\Images\SimulationOff.png")
        plc_tip = 0 'S31
        rtu_or_tcp = True 'Tcp
        ' Points the connection at the simulator on the local machine, with no unit address and no
        ' password.
        IpAdr = "127.0.0.1"
        TcpPort = 502
        PlcAdres = 0
        PlcPassword = "" 'şifre yok
        ' PerformClick runs ToolStripButton6's Click handler synchronously, so this flag and the
        ' local settings above are already in place when that handler runs.
        DownloadSimulator = True
        ToolStripButton6.PerformClick()
        ' The timer is enabled last, so polling for the simulator's end starts only once
        ' everything else is set up.
        SimulatorTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs "java -version" through cmd with redirected output and blocks until it finishes.
    ''' JavaTestStart starts at 1. DataEventForCmd changes it to 2 or 3 based on the first line
    ''' received, and it stays 1 if nothing is printed.
    ''' </summary>
    Public Sub TestJavaInstalled()
        JavaTestStart = 1
        Dim enc As System.Text.Encoding = Nothing
        Dim prc As Process
        prc = New Process()
        Dim psi As ProcessStartInfo
        psi = New ProcessStartInfo("cmd", "/C java -version")
        psi.UseShellExecute = False ' sonra işlem kodunu yönlendirilmiş girdi, çıktı ve hata akımları okumak varsa ', doğru olarak ayarlanmalıdır.
        psi.RedirectStandardError = True
        psi.RedirectStandardOutput = True
        'geçerli olan bir pencere açmıyoruz...
        psi.CreateNoWindow = True
        psi.StandardErrorEncoding = enc
        psi.StandardOutputEncoding = enc
        prc.StartInfo = psi
        AddHandler prc.ErrorDataReceived, AddressOf DataEventForCmd 'burası normalde bekliyoruz ki gerçek veri gelsin ancak biz bu tepkiyi almıyoruz 32 bit windows sistemde. 
        AddHandler prc.OutputDataReceived, AddressOf DataEventForCmd 'bu örnekte olduğu gibi
        prc.Start()
        prc.BeginErrorReadLine()
        prc.BeginOutputReadLine()
        ' The parameterless WaitForExit also waits for the asynchronous readers to reach the end
        ' of their streams, so every DataEventForCmd call has finished when this returns.
        prc.WaitForExit()
        If Not prc.HasExited Then
            prc.Kill()
        End If
    End Sub

    ''' <summary>
    ''' Called once for each line on either stream. Only the first non-null line decides the result:
    ''' the test requires JavaTestStart = 1, and the first decision moves it away from 1. A cmd
    ''' error line, such as one for an unknown command, does not start with either word and gives 3.
    ''' </summary>
    Public Sub DataEventForCmd(ByVal sender As Object, ByVal e As DataReceivedEventArgs)
        ' e.Data is Nothing at the end of a stream; Oracle's Java says "java version", OpenJDK "openjdk version".
        If JavaTestStart = 1 And e.Data IsNot Nothing Then
            If Not (e.Data.StartsWith("java") Or e.Data.StartsWith("openjdk")) Then
                JavaTestStart = 3 'Programda Java komutu yok
            Else
                JavaTestStart = 2 'Programda Java komutu var
            End If
        End If
    End Sub

    ''' <summary>
    ''' Polls for the end of the simulator. While JavaTestStart is below 3 and the process is still
    ''' running, reading ExitCode throws InvalidOperationException. That jumps to the empty Catch
    ''' and leaves everything unchanged until the next tick. Once the process has exited, or when
    ''' Java was reported missing, the saved settings are restored and the timer stops.
    ''' </summary>
    Private Sub SimulatorTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimulatorTimer.Tick
        Try
            If JavaTestStart < 3 Then
                Dim er As Integer = PlcSimulator.ExitCode
            End If
            SimulatorOn.Tag = 0
            SimulatorTimer.Enabled = False
            SimulatorOn.Image = Image.FromFile(Application.StartupPath & "\Images\SimulationOn.png")
            plc_tip = OldPlcType
            rtu_or_tcp = Old_rtu_or_tcp
            IpAdr = Old_IpAdr
            TcpPort = Old_TcpPort
            PlcAdres = Old_PlcAdres
            PlcPassword = Old_PlcPassword
            ' Java is missing: report it with message 112, end the started process and remove the
            ' temp jar.
            If JavaTestStart = 3 Then
                MsgBox(mesaj(112))
                PlcSimulator.Kill()
                Threading.Thread.Sleep(500)
                If System.IO.File.Exists(SimulatorName) Then
                    System.IO.File.Delete(SimulatorName)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Hides the inline variable editor before opening the modal replace dialog.
    ''' </summary>
    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        SetVariableTextBox.Visible = False
        ReplaceDialog.ShowDialog()
    End Sub

    ''' <summary>
    ''' Keeps this group of editing buttons and the separator shown or hidden along with the Undo
    ''' button, so only Undo needs to be toggled.
    ''' </summary>
    Private Sub ToolStripButtonUndo_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonUndo.VisibleChanged
        ToolStripButtonRedo.Visible = ToolStripButtonUndo.Visible
        ToolStripButton12.Visible = ToolStripButtonUndo.Visible
        ToolStripButton13.Visible = ToolStripButtonUndo.Visible
        ToolStripButton14.Visible = ToolStripButtonUndo.Visible
        ToolStripButton15.Visible = ToolStripButtonUndo.Visible
        ToolStripButton16.Visible = ToolStripButtonUndo.Visible
        ToolStripButton7.Visible = ToolStripButtonUndo.Visible
        ToolStripButton8.Visible = ToolStripButtonUndo.Visible
        ToolStripSeparator22.Visible = ToolStripButtonUndo.Visible
    End Sub

    Private Sub ArmFirmwareDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ArmFirmwareDownload.Click
        ' An upload is allowed only over TCP (rtu_or_tcp True, as StartSimulator sets it for TCP)
        ' and only after the user confirms.
        If Not rtu_or_tcp Then
            MsgBox(mesaj(228))
            Exit Sub
        End If
        If MessageBox.Show(mesaj(240), mesaj(241), MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If
        ' The list is read by position: IP, port, timeout, password and unit address, then the
        ' firmware bytes and the loader bytes appended below. Changing the order or the count
        ' changes what each position holds.
        Dim array As New ArrayList
        array.Add(IpAdr)
        array.Add(TcpPort)
        array.Add(TimeOut)
        array.Add(PlcPassword)
        array.Add(PlcAdres)
        Dim tmp
        ' Only these plc_tip values have a firmware image. Any other value leaves tmp Nothing, and
        ' there is nothing to send.
        Select Case (plc_tip)
            Case 2 : tmp = My.Resources._2
            Case 3 : tmp = My.Resources._3
            Case 4 : tmp = My.Resources._4
            Case 5 : tmp = My.Resources._5
            Case 6 : tmp = My.Resources._6
            Case 7 : tmp = My.Resources._7
            Case 8 : tmp = My.Resources._8
            Case 9 : tmp = My.Resources._9
            Case 10 : tmp = My.Resources._10
            Case 11 : tmp = My.Resources._11
            Case 12 : tmp = My.Resources._12
            Case 13 : tmp = My.Resources._13
            Case 14 : tmp = My.Resources._14
            Case 15 : tmp = My.Resources._15
            Case 16 : tmp = My.Resources._16
            Case 17 : tmp = My.Resources._17
            Case 18 : tmp = My.Resources._18
            Case 19 : tmp = My.Resources._19
            Case 20 : tmp = My.Resources._20
            Case 21 : tmp = My.Resources._21
            Case 22 : tmp = My.Resources._22
            Case 23 : tmp = My.Resources._23
            Case 50 : tmp = My.Resources._50
            Case 51 : tmp = My.Resources._51
            Case 52 : tmp = My.Resources._52
            Case 53 : tmp = My.Resources._53
            Case 54 : tmp = My.Resources._54
            Case 55 : tmp = My.Resources._55
        End Select
        If tmp Is Nothing Then Exit Sub
        Dim Hex(tmp.Length - 1) As Byte 'tmp.length burada elemanları verir
        ' tmp is untyped, so the image is copied element by element into a fresh Byte array.
        For i = 0 To tmp.Length - 1
            Hex(i) = tmp(i)
        Next
        array.Add(Hex)
        Dim txt
        ' The loader image is copied the same way and goes out with every firmware image that
        ' reaches this point.
        txt = My.Resources.Loader
        Dim s(txt.Length - 1) As Byte
        For i = 0 To txt.Length - 1
            s(i) = txt(i)
        Next
        array.Add(s)
        ' RunWorkerAsync returns at once and throws if BackgroundWorker1 is already busy. The
        ' modal dialog then blocks the form while the transfer runs.
        BackgroundWorker1.RunWorkerAsync(array)
        WebPageLoad.ShowDialog()
    End Sub

End Class
