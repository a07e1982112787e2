Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' The PLC stand-in (stubs/plc/build/ZenneLio.jar, built by build.sh) for one test: started on free
''' loopback ports, with its serial framing behind a pseudo-terminal (socat) when asked, and ended
''' by Dispose. Points the program's connection settings at it, as the PLC connection dialog would.
''' </summary>
Public NotInheritable Class PlcStandIn
    Implements IDisposable

    Public ReadOnly Port As Integer
    ''' <summary>The port of its web server (0: none).</summary>
    Public ReadOnly WebPort As Integer
    ''' <summary>The pseudo-terminal the program opens as its serial port ("" without --serial).</summary>
    Public ReadOnly SerialPath As String = ""
    Private ReadOnly java, socat As Process

    Public Sub New(Optional tip As Integer = 15, Optional serial As Boolean = False, Optional web As Boolean = False, Optional unit As Integer = 0)
        Port = FreePort()
        WebPort = If(web, FreePort(), 0)
        Dim jar = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "plc", "build", "ZenneLio.jar"))
        Dim args = "-jar """ & jar & """ --host 127.0.0.1 --port " & Port & " --tip " & tip & " --web-port " & WebPort & " --unit " & unit
        Dim serialPort = If(serial, FreePort(), 0)
        If serial Then args &= " --serial " & serialPort
        java = Start("java", args)
        WaitListening(Port)
        If serial Then
            WaitListening(serialPort)
            SerialPath = "/tmp/zennelio-plc-" & serialPort
            socat = Start("socat", "pty,link=" & SerialPath & ",rawer tcp:127.0.0.1:" & serialPort)
            Dim limit = Now.AddSeconds(10)
            Do Until File.Exists(SerialPath)
                If Now > limit Then Throw New TimeoutException("socat made no pseudo-terminal.")
                Thread.Sleep(50)
            Loop
        End If
    End Sub

    ''' <summary>Sets the program's link to this stand-in: TCP 127.0.0.1:Port, or its pseudo-terminal.</summary>
    Public Sub Connect(Optional serial As Boolean = False, Optional password As String = "")
        ZenneLio.AnaSayfa.rtu_or_tcp = Not serial
        ZenneLio.AnaSayfa.IpAdr = "127.0.0.1"
        ZenneLio.AnaSayfa.TcpPort = CUShort(Port)
        ZenneLio.AnaSayfa.TimeOut = 1000
        ZenneLio.AnaSayfa.PlcAdres = 0
        ZenneLio.AnaSayfa.PlcPassword = password
        With Program()
            .SerPort = SerialPath
            .Baudrate = 115200
            .Parity = "None"
            .StpBit = False
        End With
    End Sub

    ''' <summary>One request [u][fc]... straight to the stand-in over TCP; returns the reply without its header.</summary>
    Public Function Ask(ParamArray body() As Byte) As Byte()
        Using c As New TcpClient()
            c.Connect(IPAddress.Loopback, Port)
            c.ReceiveTimeout = 5000
            Dim frame(5 + body.Length) As Byte
            frame(1) = CByte(frame.Length >> 8)
            frame(2) = CByte(frame.Length And 255)
            body.CopyTo(frame, 6)
            c.GetStream().Write(frame, 0, frame.Length)
            Dim reply(4095) As Byte
            Dim n = c.GetStream().Read(reply, 0, reply.Length)
            Return reply.Skip(6).Take(n - 6).ToArray()
        End Using
    End Function

    Private Shared Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim p = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return p
    End Function

    Private Shared Function Start(file As String, args As String) As Process
        Dim psi As New ProcessStartInfo(file, args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Dim p = Process.Start(psi)
        p.BeginOutputReadLine()
        p.BeginErrorReadLine()
        Return p
    End Function

    Private Shared Sub WaitListening(port As Integer)
        Dim limit = Now.AddSeconds(20)
        Do
            Try
                Using c As New TcpClient()
                    c.Connect(IPAddress.Loopback, port)
                    Return
                End Using
            Catch ex As SocketException
                If Now > limit Then Throw New TimeoutException("The PLC stand-in did not listen on " & port & ".")
                Thread.Sleep(100)
            End Try
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p In {socat, java}
            If p Is Nothing Then Continue For
            Try
                If Not p.HasExited Then p.Kill()
                p.WaitForExit(5000)
            Catch ex As InvalidOperationException
            End Try
            p.Dispose()
        Next
        ' socat, ended by a kill, leaves its link behind.
        If SerialPath <> "" Then File.Delete(SerialPath)
    End Sub
End Class
