' Keeps shared message tables and block buffers for the main form, maps function keys to toolbar
' buttons, and manages closing and the saved user settings. Each shortcut replays a button click,
' so the keys and buttons run the same handlers. On close, a running simulator is stopped, unsaved
' work can be saved, and settings are written only once loading has finished. When settings can't
' be read or written, the settings folders are deleted and the application restarts.
' BlockAppSettings then makes every settings method return at once.
Imports System.Threading
Imports System.Data.OleDb
Imports System.Text
Imports System.IO
Imports Microsoft.Win32
Imports System.Net.Sockets

Imports System.Runtime.InteropServices
Imports System.IO.Ports
Imports System.Management
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports Rtu


Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form


    Public Shared mesaj(512) As String
    Public Shared Ins_mesaj(255) As String
    Public Shared plc_ver As Byte = 2

    ''' <summary>
    ''' With bounds (770, 65535), each of these two byte tables has 771 rows of 65536 bytes, about
    ''' 50 MB. Being Shared, each is allocated once for the class, not once per form.
    ''' </summary>
    Public Shared Blok_Epr_Data(770, 65535) As Byte
    Public Shared Blok_Epr_Adr(770, 1) As Integer ' ikinci satır start 1 length

    Public Shared Blok_Net_Start_Adr(515, 31) As Integer
    Public Shared Blok_Net_Boy(515, 31) As UShort

    Public Shared Up_Blok_Epr_Data(770, 65535) As Byte
    Public Shared Up_Blok_Epr_Adr(770, 1) As Integer ' ikinci satır start 1 length
#Region "Functions"

    ''' <summary>
    ''' Maps a value through the system default code page instead of Unicode. CByte throws for
    ''' values outside 0 to 255.
    ''' </summary>
    Function Chr(ByVal i As Integer)
        Dim [sByte](0) As Byte
        [sByte](0) = CByte(i)
        Return System.Text.Encoding.Default.GetString([sByte], 0, 1)
    End Function
    ''' <summary>
    ''' Only the first byte of the character's default-code-page encoding is returned. A character
    ''' that encodes to several bytes loses the rest.
    ''' </summary>
    Function Asc(ByVal c As Char)
        Dim aByte() As Byte = Encoding.Default.GetBytes(c)
        Return (aByte(0))

    End Function

#End Region


#Region "Klavye Kısayolları"
    ''' <summary>
    ''' This runs before the focused control sees the key, so the shortcuts work from any control.
    ''' After a click, the key still passes to the base handler.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            Case Keys.F7   'Şifre koy
                If Status_On.Visible Then Status_On.PerformClick() Else Status_Of.PerformClick()
            Case Keys.F8 ' PLC Aç 
                ToolStripButton5.PerformClick()
            Case Keys.F9 'PLC yı Kapat
                ToolStripButton6.PerformClick()
            Case Keys.F10   ' Application form aç
                ToolStripButton11.PerformClick()
            Case Keys.F11  'Update boyutlarını yükler
                Compare.PerformClick()
            Case Keys.Enter
                ' Mono's DataGridView moves its current cell down after the KeyDown event even
                ' when the handler set Handled, so the ladder grid's Enter goes to its KeyDown
                ' handler here and stops when the handler took it.
                If DataGridView4.Focused Then
                    ' The built args carry only keyData. Returning True stops the base handler
                    ' from moving the grid's cell.
                    Dim tuş As New KeyEventArgs(keyData)
                    DataGridView4_KeyDown(DataGridView4, tuş)
                    If tuş.Handled Then Return True
                End If

        End Select
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
#End Region


    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A failure while stopping the simulator must not block the close.
        On Error Resume Next
        If SimulatorOn.Tag IsNot Nothing Then
            If SimulatorOn.Tag = 1 Then SimulatorClose()
        End If

        ' From here an error jumps to kapat, which cancels the close so unsaved work is kept.
        On Error GoTo kapat
        If kaydedilmedi = True Then
            Select Case MsgBox(mesaj(59), MsgBoxStyle.YesNoCancel)
                Case vbCancel
                    e.Cancel = True
                    Exit Sub
                Case vbYes
                    ' Saving runs through the button's click handler before closing continues.
                    ToolStripButton3.PerformClick() ' kaydet
                Case vbNo
                Case vbAbort
                    e.Cancel = True
                    Exit Sub
            End Select
        End If
        ' Skipping the save when loading never finished keeps a half-built state from being
        ' stored.
        If LoadComplate Then MySettingsSave()
        Exit Sub

kapat:
        e.Cancel = True
    End Sub

    Sub MySettingsSave()
        If BlockAppSettings Then Exit Sub
        Try
            ' All settings go into one "&"-joined string in a fixed order: grid style, language,
            ' last file, window state name (e.g. "Maximized"), height, width, licence key.
            My.Settings.Ayarlar = GridStil & "&" & LanguagesCombo.SelectedItem & "&" & OpenFileDialog1.FileName.ToString & "&" & CType(WindowState, System.Enum).ToString & "&" & Height & "&" & Width & "&" & SoftLicKey
            My.Settings.Version = SoftVersion
        Catch ex As Exception
            MsgBox("ZenneLio program settings file is corrupted")
            MySettingsDelete()
        End Try
    End Sub
    Sub MySettingsDelete()
        Dim path As String
        Dim iPath As String
        If BlockAppSettings Then Exit Sub
        Try

            path = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
            Dim SonDizin As String() = Split(path, "\")
            path = ""
            For i As Integer = 0 To SonDizin.Length - 2 Step 1
                path = path & SonDizin(i) & "\"
            Next
            path = path & "Local\Bralario\"
            For Each iPath In My.Computer.FileSystem.GetDirectories(path)
                ' Removes every folder there whose name begins with ZenneLio.
                If (iPath.StartsWith(path & "ZenneLio")) Then
                    IO.Directory.Delete(iPath, True)
                End If
            Next

            ' Set before Close, so the FormClosing save returns at once instead of writing the
            ' settings again.
            BlockAppSettings = True
            Application.Restart()
            Close()
        Catch ex As Exception
            MsgBox(ex.Message)


        End Try


    End Sub
    Function GetMySettings(ByVal Key As String)
        ' Blocked settings and unknown keys both give an empty string.
        If BlockAppSettings Then Return ""
        Try
            If Key = "Ayarlar" Then Return My.Settings.Ayarlar
            If Key = "Version" Then Return My.Settings.Version
        Catch e As Exception
            MsgBox("ZenneLio software  settings file is corrupted")
            MySettingsDelete()
        End Try


        Return ""
    End Function


    Private Sub LanguagesCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LanguagesCombo.SelectedIndexChanged
        ' Reloads the language first, then refills the message table.
        Languages()
        mesaj_doldur()
    End Sub
End Class
