' Stand-in for RtuSlave.RtuSlave, the Modbus slave panel shown on TabControl3. It keeps the settings
' the form gives it; the serial link is the shared ModbusPanel's (RtuServer stand-in).
Namespace RtuSlave

    Public Class RtuSlave
        Inherits Global.RtuServer.ModbusPanel

        Public Sub New()
            MyBase.New("Modbus slave")
        End Sub

        Public Property StationAdress_ As UShort
        Public Property WordOrder_ As Boolean

    End Class

End Namespace
