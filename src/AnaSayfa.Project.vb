Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Puts a Raspberry Pi CPU with its default settings into the hardware cell at hrd_r, hrd_c, as
    ''' AddArmCpu does for the ARM CPUs. The fields are those PlcHardDialog writes for the Pi
    ''' (PlcHardDialog.OkButton.vb) and HardStrYap encodes: device id, heartbeat, the two protection flags
    ''' and password, the start mode (last mode), the SPI flag and slave select pin, the input and
    ''' output ranges (3 bytes each), Ethernet on with its five ports at 502, the serial port (on, no
    ''' flow control, receive pin "Nothing (Rs232)", 115200 baud, no parity, 1 stop bit, 8 bits), the
    ''' two storage areas at 0, the GPIO assignments of PiCombo1-26, PiIOSetCombo1-26 and
    ''' SysIOCombo1-4 at their first entries, and no restart after the watchdog.
    ''' </summary>
    Sub AddRaspberry(ByVal name As String)
        Dim kayit As String = name & ";0;100;False;False;;True;False;False;False;Nothing"
        kayit &= ";" & Inp_Adres_Bul(1023, 3, 0) & ";" & 3
        kayit &= ";" & Out_Adres_Bul(1023, 3, 0) & ";" & 3
        kayit &= ";True;502;502;502;502;502"
        kayit &= ";True;None;Nothing (Rs232);115200;None;1;8;0;0"
        For i As Integer = 30 To 85
            kayit &= ";0"
        Next
        kayit &= ";False"
        DataGridView10.Rows(hrd_r).Cells(hrd_c).Value = kayit
        Call GetPlcTipVerInfo(name)
        ' The memory gauge follows plc_mem_size as in AddArmCpu.
        GaugeContainer1.CircularGauges(1).Scales(0).Maximum = (plc_mem_size / 1024)
        GaugeContainer1.CircularGauges(1).Ranges(0).StartValue = GaugeContainer1.CircularGauges(1).Scales(0).Maximum * (0.6)
        GaugeContainer1.CircularGauges(1).Ranges(0).EndValue = GaugeContainer1.CircularGauges(1).Scales(0).Maximum
    End Sub

    ''' <summary>
    ''' True when module modul may not go into the hardware cell at hrd_r, hrd_c because the cell
    ''' left of it is empty: the modules of a row sit side by side from column 0 (the rule Derlet
    ''' checks before compiling), so the paste or add stops with mesaj(121).
    ''' </summary>
    Function CheckModuleInsert(ByVal modul As String) As Boolean
        If hrd_c > 0 AndAlso Convert.ToString(DataGridView10.Rows(hrd_r).Cells(hrd_c - 1).Value) = "" Then
            MsgBox(mesaj(121))
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' The CPU type of the open project, plc_tip (GetPlcTipVerInfo).
    ''' </summary>
    Friend ReadOnly Property CpuTip As Integer
        Get
            Return plc_tip
        End Get
    End Property

    ''' <summary>
    ''' The newest project file version ("major.minor.patch") this program reads for CPU type
    ''' cpuTip; a project file saved by a newer version is refused with mesaj(73). Every CPU type
    ''' (1 Raspberry Pi, 2 to 23 the ARM CPUs, 50 to 55 the HMIs) takes this build's format.
    ''' </summary>
    Function GetCpuVer(ByVal cpuTip As Integer) As String
        Return SoftVersion
    End Function

End Class
