' Stand-in for RtuServer.RtuServer_, the Modbus master panel (RTU over a COM port or TCP/IP) shown on
' TabControl3. It keeps the settings the form gives it; the serial link is ModbusPanel's.
Namespace RtuServer

    Public Class RtuServer_
        Inherits ModbusPanel

        Public Sub New()
            MyBase.New("Modbus master")
        End Sub

        Public Property ModbusMode_ As Boolean
        Public Property PollTime_ As UShort
        Public Property TimeOutTime_ As UShort
        Public Property TcpIpNo_ As String
        Public Property TcpIpPort_ As UShort

    End Class

End Namespace
