' Converts four raw bytes to a signed or unsigned 32-bit value chosen by a type code, and handles
' two toolbar actions that open modal dialogs. Both handlers hide SetVariableTextBox and note
' which of RtuServer_1 and RtuSlave1 had Connect_ set. They clear it before the dialog opens and
' set it back, only for those that were on, once the dialog closes. The compare handler does this
' only when Derlet() returns True; otherwise it shows a message from mesaj.
Imports System.Drawing.Drawing2D
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.Net.Sockets
Imports System.Data.OleDb
Imports ZenneLio.XmlIslemleri
Imports ZenneLio.Language_pkg

Imports System.Management
Imports System.Threading.Thread


Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Decodes the first four bytes of byt with BitConverter, so byt needs at least four bytes and
    ''' any extra bytes are ignored. For bytes FF FF FF FF, type 1 yields 4294967295 and type 2
    ''' yields -1.
    ''' </summary>
    Public Function GetMotionValue(ByVal Tip As Integer, ByVal byt As Byte()) As Object


        Select Case Tip
            Case 1
                Return BitConverter.ToUInt32(byt, 0)
            Case 2
                Return BitConverter.ToInt32(byt, 0)
            Case 3
                Return BitConverter.ToUInt32(byt, 0)
            Case 4
                Return BitConverter.ToInt32(byt, 0)
            Case 5
                Return BitConverter.ToInt32(byt, 0)
            Case 6
                Return BitConverter.ToInt32(byt, 0)
            Case 7
                Return BitConverter.ToInt32(byt, 0)
            Case 8
                Return BitConverter.ToInt32(byt, 0)
            Case 9
                Return BitConverter.ToUInt32(byt, 0)
            Case 10
                Return BitConverter.ToUInt32(byt, 0)
            Case 11
                Return BitConverter.ToUInt32(byt, 0)
            Case 12
                Return BitConverter.ToUInt32(byt, 0)
            Case 13
                Return BitConverter.ToUInt32(byt, 0)
            Case 14
                Return BitConverter.ToUInt32(byt, 0)
            ' Unknown type codes return a boxed Integer 0, not a UInt32 or Int32, so callers that
            ' check the result's type must allow for it.
            Case Else
                Return 0
        End Select
    End Function


    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        SetVariableTextBox.Visible = False
        Dim calisirenı As Boolean
        Dim modbus3 As Boolean
        If RtuServer_1.Connect_ = True Then
            calisirenı = True
            RtuServer_1.Connect_ = False
        End If

        If RtuSlave1.Connect_ = True Then
            modbus3 = True
            RtuSlave1.Connect_ = False
        End If
        ' ShowDialog blocks until the dialog closes, so both connections stay off for its whole
        ' lifetime, and a connection that was off beforehand stays off.
        Upload_Manager.ShowDialog()
        If modbus3 = True Then
            RtuSlave1.Connect_ = True
        End If
        If calisirenı = True Then RtuServer_1.Connect_ = True

    End Sub

    Private Sub Compare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Compare.Click
        SetVariableTextBox.Visible = False
        Dim calisirenı As Boolean
        Dim modbus3 As Boolean
        If Derlet() = True Then
            If RtuServer_1.Connect_ = True Then
                calisirenı = True
                RtuServer_1.Connect_ = False
            End If


            If RtuSlave1.Connect_ = True Then
                modbus3 = True
                RtuSlave1.Connect_ = False
            End If

            CompareManager.ShowDialog()
            If modbus3 = True Then
                RtuSlave1.Connect_ = True
            End If
            If calisirenı = True Then RtuServer_1.Connect_ = True
        Else
            MsgBox(mesaj(76))

        End If

    End Sub
End Class
