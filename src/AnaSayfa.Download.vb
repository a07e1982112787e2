Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' "Load" (F9): compiles, frees the Modbus panels' port as Upload and Compare do and opens the
    ''' download dialog. A download started by the simulator runs unattended (every block and the
    ''' configuration), and the flag is cleared afterwards.
    ''' </summary>
    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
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

            ' Posted before ShowDialog, the unattended start runs in the dialog's loop after its Load
            ' (its Shown event comes only at the first showing).
            If DownloadSimulator Then BeginInvoke(New MethodInvoker(AddressOf SimulatorDownload))
            Download_Manager.ShowDialog()

            If modbus3 = True Then
                RtuSlave1.Connect_ = True
            End If
            If calisirenı = True Then RtuServer_1.Connect_ = True
        Else
            MsgBox(mesaj(76))
        End If
        DownloadSimulator = False
    End Sub

    ''' <summary>
    ''' Ticks full download and configuration in the download dialog and starts it.
    ''' </summary>
    Private Sub SimulatorDownload()
        Download_Manager.CheckBox1.Checked = True
        Download_Manager.CheckBox2.Checked = True
        Download_Manager.Button1.PerformClick()
    End Sub

End Class
