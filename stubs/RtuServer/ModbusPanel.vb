' Stand-in for what the Modbus panels of the RtuServer and RtuSlave libraries (RtuServer.RtuServer_,
' RtuSlave.RtuSlave) have in common: the serial link settings, Connect_, which opens and releases the
' COM port named by ComPort_, and the licence entry, which keeps what it is given and unlocks nothing.
' The panel shows its name and link state in a label.
Imports System.IO.Ports
Imports System.Windows.Forms

Namespace RtuServer

    Public MustInherit Class ModbusPanel
        Inherits UserControl

        Private ReadOnly rol As String
        Private ReadOnly durum As New Label With {.Dock = DockStyle.Fill, .TextAlign = Drawing.ContentAlignment.MiddleCenter}
        Private port As SerialPort
        Private hata As String = ""
        Private ReadOnly lisanslar As New Dictionary(Of String, String)

        Protected Sub New(rol As String)
            Me.rol = rol
            Controls.Add(durum)
            DurumGoster()
        End Sub

        Public Property ComPort_ As String
        Public Property PcBaudrate_ As UInteger
        Public Property PcParity_ As String
        Public Property PcStopBit_ As UShort
        Public Property PcFlowCon_ As String
        Public Property ConnectButton_ As Boolean
        Public Property DataGridMenu_ As Boolean
        Public Property FileMenu_ As Boolean
        Public Property LoadSettings_ As String
        Public Property NetworkInfo_ As String
        Public Property StatusStrip_ As Boolean
        Public Property ToolStrip_ As Boolean
        Public Property TreeviewMenu_ As Boolean

        Public WriteOnly Property Licence_(company As String) As String
            Set(value As String)
                lisanslar(company) = value
            End Set
        End Property

        ' True opens ComPort_ with the Pc* settings (unset ones keep the SerialPort defaults); False
        ' closes the port at once, so another SerialPort can open it right after.
        Public Property Connect_ As Boolean
            Get
                Return port IsNot Nothing AndAlso port.IsOpen
            End Get
            Set(value As Boolean)
                hata = ""
                If value AndAlso Not Connect_ Then
                    Try
                        port = New SerialPort(ComPort_)
                        If PcBaudrate_ > 0 Then port.BaudRate = PcBaudrate_
                        If PcParity_ <> "" Then port.Parity = [Enum].Parse(GetType(Parity), PcParity_, True)
                        If PcStopBit_ > 0 Then port.StopBits = PcStopBit_
                        If PcFlowCon_ <> "" Then port.Handshake = [Enum].Parse(GetType(Handshake), PcFlowCon_, True)
                        port.Open()
                    Catch ex As Exception
                        hata = ex.Message
                        port = Nothing
                    End Try
                ElseIf Not value AndAlso port IsNot Nothing Then
                    port.Close()
                    port = Nothing
                End If
                DurumGoster()
            End Set
        End Property

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            DurumGoster()
        End Sub

        Private Sub DurumGoster()
            durum.Text = Name & " (" & rol & ", stand-in)" & vbCrLf &
                If(Connect_, "connected on " & ComPort_, "not connected" & If(hata = "", "", ": " & hata))
        End Sub

    End Class

End Namespace
