Imports System
Imports System.IO
Imports System.Net.Dns
Imports System.Math
Imports System.Security.Cryptography
Imports System.Text
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Collections
Imports System.Globalization
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Management
Imports dbAutoTrack.PDFWriter


Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the selected language's "&lt;language&gt; Message.txt" into mesaj, one line per index,
    ''' then builds Ins_mesaj from "&lt;language&gt; Instruction.txt". Each file has its own Try, so
    ''' a broken message file does not stop the instruction file from loading.
    ''' </summary>
    Public Sub mesaj_doldur()
        ' True while the previous instruction line ended with the literal text "vbCrLf", which
        ' means the current line continues the same Ins_mesaj entry. It starts as False.
        Dim Error_msg_ As Boolean

        Dim yol As String = ""
        Try
            Dim mes As New ArrayList
            yol = Application.StartupPath & "\Languages\" & LanguagesCombo.SelectedItem & " Message.txt"
            Dim sw As IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(yol)
            Do While (sw.Peek() >= 0)
                mes.Add(sw.ReadLine.ToString)
            Loop
            sw.Close()
            ' Line i goes to mesaj(i). If the file has more lines than mesaj can index, the error
            ' is shown by the Catch below.
            For i As Integer = 0 To mes.Count - 1
                mesaj(i) = mes(i)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Languages file invalid! Filename: " & yol)
        End Try

        Try
            Dim mes As New ArrayList
            yol = Application.StartupPath & "\Languages\" & LanguagesCombo.SelectedItem & " Instruction.txt"
            Dim sw As IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(yol)
            Do While (sw.Peek() >= 0)
                mes.Add(sw.ReadLine.ToString)
            Loop
            sw.Close()
            Dim xx As Integer = 0
            For i As Integer = 0 To mes.Count - 1
                ' A line ending in "vbCrLf" has its last eight characters replaced by a real line
                ' break, and the entry stays open. A line without the marker closes the entry and
                ' moves xx on. Example: "Open the valve  vbCrLf" then "Wait" gives Ins_mesaj(0) =
                ' "Open the valve" & vbCrLf & "Wait", and xx becomes 1.
                If mes(i).ToString.EndsWith("vbCrLf") Then
                    If Error_msg_ Then
                        Ins_mesaj(xx) &= Mid(mes(i), 1, mes(i).ToString.Length - 8) & vbCrLf
                    Else
                        Ins_mesaj(xx) = Mid(mes(i), 1, mes(i).ToString.Length - 8) & vbCrLf
                    End If
                    Error_msg_ = True
                Else
                    If Error_msg_ Then
                        Ins_mesaj(xx) &= mes(i)
                        Error_msg_ = False
                    Else
                        Ins_mesaj(xx) = mes(i)
                    End If
                    xx += 1
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Languages file invalid! Filename: " & yol)
        End Try

    End Sub
    Private Sub LicenceToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LicenceToolStripMenuItem.Click
        LicenceDialog.ShowDialog()
    End Sub
    Public Sub OsCheck()

        ' Only the first character of the OS version string is parsed. Me.Close does not leave
        ' this method, so the licence steps below still run after it.
        Select Case CInt(My.Computer.Info.OSVersion.Substring(0, 1))
            Case 6
                If Environment.OSVersion.Version.Minor > 2 Then
                    MsgBox("Not supported operation system!")
                    Me.Close()
                End If
            Case Is > 6
                MsgBox("Not supported operation system!")
                Me.Close()
        End Select
        ' Reset first, so that every early exit below leaves MyVariable at 0.
        MyVariable = 0

        Dim AesPassword As String = ""
        ' The last 31 characters of the key are the password, and everything before them is the
        ' Base64 ciphertext. Example: a 40-character key gives characters 10 to 40 as the password
        ' and characters 1 to 9 as the ciphertext.
        If SoftLicKey.Length > 32 Then
            AesPassword = Mid(SoftLicKey, SoftLicKey.Length - 30)
            SoftLicInfo = AES_Decrypt(Mid(SoftLicKey, 1, SoftLicKey.Length - 31), AesPassword)
        Else
            Return
        End If
        ' AES_Decrypt returns "" on any failure, so a key that does not decrypt stops here.
        If SoftLicInfo = "" Then Exit Sub

        Dim cozum() As String = Split(SoftLicInfo, ";") 'Çözülmüş key : Setup tarihi; Değişken Sayısı; Lisans bitiş tarihi
        If cozum.Length < 3 Then Exit Sub
        'Setup tarihini part olarak ayır.
        Dim Install_teaching() As String = Split(SoftCompDate, "/") 'ay/gün/yıl
        'Lisans bitiş tarihini part olarak ayır.
        Dim Licencefinish() As String = Split(cozum(2), "/") 'ay/gün/yıl

        ' Adding 1 makes VB compare element 1 of each date as numbers. If the element is exactly
        ' one greater, element 0 decides. If it is more than one greater, the check fails at once.
        ' Example: "7/4/x" against "5/3/x" gives 4 = 3 + 1 and "7" > "5", so mesaj(188) is shown
        ' and MyVariable stays 0.
        If Install_teaching(1) = Licencefinish(1) + 1 Then
            If Install_teaching(0) > Licencefinish(0) Then 'Eğer ayın gün değeri bitiş gün değerinden büyükse program çalışmayacak.
                MsgBox(mesaj(188))
                Exit Sub
            End If
        ElseIf Install_teaching(1) > Licencefinish(1) + 1 Then
            MsgBox(mesaj(188))
            Exit Sub
        End If
        ' Reached only when no date test refused the key.
        MyVariable = cozum(1)

    End Sub
    'Encryption Algorithms
    Public Function AES_Decrypt(ByVal input As String, ByVal pass As String) As String
        ' Builds a 32-byte key from the MD5 digest of the password's ASCII bytes. The 16 digest
        ' bytes are copied to positions 0–15 and again to 15–30, so byte 15 is written twice and
        ' byte 31 keeps its initial value. The Base64 input is then decrypted in ECB mode. Bad
        ' Base64, a wrong key or bad padding all land in the empty Catch, and the function returns
        ' "".
        Dim AES As New System.Security.Cryptography.RijndaelManaged
        Dim Hash_AES As New System.Security.Cryptography.MD5CryptoServiceProvider
        Dim decrypted As String = ""
        Try
            Dim hash(31) As Byte
            Dim temp As Byte() = Hash_AES.ComputeHash(System.Text.ASCIIEncoding.ASCII.GetBytes(pass))
            Array.Copy(temp, 0, hash, 0, 16)
            Array.Copy(temp, 0, hash, 15, 16)
            AES.Key = hash
            AES.Mode = Security.Cryptography.CipherMode.ECB
            Dim DESDecrypter As System.Security.Cryptography.ICryptoTransform = AES.CreateDecryptor
            Dim Buffer As Byte() = Convert.FromBase64String(input)
            decrypted = System.Text.ASCIIEncoding.ASCII.GetString(DESDecrypter.TransformFinalBlock(Buffer, 0, Buffer.Length))
            Return decrypted

        Catch ex As Exception
        End Try
        Return ""
    End Function
    ''' <summary>
    ''' Queries WMI Win32_Processor. With several processors, the last one's processorId is kept. On
    ''' Error Resume Next skips failing lines, so a failed query returns String.Empty.
    ''' </summary>
    Public Function GetProcessorId() As String
        'return a string containing the processorId
        On Error Resume Next
        Dim ProcessorSerial As String = String.Empty
        Dim query As New SelectQuery("Win32_processor")
        Dim Search As New ManagementObjectSearcher(query)
        Dim info As ManagementObject
        For Each info In Search.Get
            ProcessorSerial = info("processorId").ToString
        Next

        Return ProcessorSerial

    End Function
    ''' <summary>
    ''' Binds to the Win32_LogicalDisk whose DeviceID is the letter plus ":" (by default "C:") and
    ''' reads its VolumeSerialNumber. A failing line is skipped, so the result can be Nothing.
    ''' </summary>
    Public Function GetVolumeSerial(Optional ByVal strDriveLetter As String = "C") As String
        'return a string containing the volume serial number
        On Error Resume Next
        Dim disk As ManagementObject = New ManagementObject(String.Format("win32_logicaldisk.deviceid=""{0}:""", strDriveLetter))
        disk.Get()
        Dim str2 As String = disk("VolumeSerialNumber").ToString
        Return str2
    End Function

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        InstructionCombo.Parent = Me.SplitContainer6.Panel2
        StatusSetTextBox.Parent = Me.SplitContainer6.Panel2
        StatusSetTypeCombo.Parent = Me.SplitContainer6.Panel2
        SetVariableCombo.Parent = Me.SplitContainer6.Panel2
        SetVariableTextBox.Parent = Me.SplitContainer6.Panel2
        Application.AddMessageFilter(New SayıKutusuTuşları)
        ' Mono's DataGridView gives its scroll bars the focus when they are clicked, Windows' keep it in the grid:
        ' the ladder grid takes it back, so that its keys go to its own handlers.
        For Each kaydırma As Control In DataGridView4.Controls
            AddHandler kaydırma.GotFocus, AddressOf DataGridView4_ScrollBarGotFocus
        Next
        ' Any error while reading the module files jumps to label 100. That code closes the open
        ' reader, reports the error and closes the form.
        On Error GoTo 100
        Dim info As New DirectoryInfo(Application.StartupPath & "\Module\")
        Dim sw As IO.StreamReader = Nothing
        For Each fir As System.IO.FileInfo In info.GetFiles
            If fir.Name.EndsWith(".txt") Then
                Dim okunan As String = fir.Name
                sw = My.Computer.FileSystem.OpenTextFileReader(fir.FullName, System.Text.Encoding.Default)
                Do While (sw.Peek() >= 0)
                    Dim oku As String = sw.ReadLine
                    ' Each line is split on ";". A line whose field 0 starts with "Information"
                    ' restarts the entry as "file;Information::value". Every other line appends
                    ' its field 1. Example: DI16.txt with "Information;16 inputs" then "Name;DI
                    ' 16" gives "DI16.txt;Information::16 inputs;DI 16". A line without ";" fails
                    ' on cozum(1) and jumps to 100.
                    Dim cozum() As String = Split(oku, ";")
                    If cozum(0).StartsWith("Information") Then
                        okunan = fir.Name & ";" & cozum(0) & "::" & cozum(1)
                    Else
                        okunan &= ";" & cozum(1)
                    End If
                Loop
                sw.Close()
                ExtensionModule.Add(okunan)
            End If
        Next
        For i As Integer = 0 To ExtensionModule.Count - 1
            Dim mod1ul() As String = Split(ExtensionModule(i), ";")
            ' Only entries with more than five fields are listed. The group node is chosen from
            ' the file-name prefix. DIDQ is tested before DQ and DI, and AIAQ before AI, so a
            ' combined module does not fall into a single-type group. Example: "DQ8.txt" goes to
            ' Nodes(2), and an unmatched name goes to Nodes(7).
            If mod1ul.Length > 5 Then
                If mod1ul(0).StartsWith("DIDQ") Then
                    Hard_TreeView.Nodes(0).Nodes(3).Nodes.Add(mod1ul(1))
                ElseIf mod1ul(0).StartsWith("DQ") Then
                    Hard_TreeView.Nodes(0).Nodes(2).Nodes.Add(mod1ul(1))
                ElseIf mod1ul(0).StartsWith("DI") Then
                    Hard_TreeView.Nodes(0).Nodes(1).Nodes.Add(mod1ul(1))
                ElseIf mod1ul(0).StartsWith("AIAQ") Then
                    Hard_TreeView.Nodes(0).Nodes(6).Nodes.Add(mod1ul(1))
                ElseIf mod1ul(0).StartsWith("AI") Then
                    Hard_TreeView.Nodes(0).Nodes(4).Nodes.Add(mod1ul(1))
                ElseIf mod1ul(0).StartsWith("AQ") Then
                    Hard_TreeView.Nodes(0).Nodes(5).Nodes.Add(mod1ul(1))
                Else
                    Hard_TreeView.Nodes(0).Nodes(7).Nodes.Add(mod1ul(1))
                End If
            End If
        Next
        ' On success this skips the error block.
        GoTo 101
100:    If sw IsNot Nothing Then sw.Close()
        MsgBox("Invalid module data file in \Module folder.")
        Me.Close()
101:    On Error Resume Next
        ' Appended as text with &=, not added as a number.
        MyTagCount &= "96"

        info = New DirectoryInfo(Application.StartupPath & "\Languages\")
        ' Only .txt names without a space count. "English.txt" adds "English", while "English
        ' Message.txt" is skipped. The item is the text before the first ".".
        For Each dil As System.IO.FileInfo In info.GetFiles
            If dil.Name.EndsWith(".txt") Then
                Dim split2() As String = Split(dil.Name, " ")
                If split2.Length = 1 Then
                    Dim split() As String = Strings.Split(split2(0), ".")
                    LanguagesCombo.Items.Add(split(0))
                End If
            End If
        Next

        ' Three minutes from now, stored as an OLE Automation date, which is days as a Double.
        dk3 = Date.Now.AddMinutes(3).ToOADate
        ' Ekranda göster modu seçeneklerini ayarla.
        aktif_olumsuz2.DashStyle = Drawing2D.DashStyle.Dot
        RtuServer_1.FileMenu_ = True
        RtuServer_1.ConnectButton_ = True
        RtuServer_1.StatusStrip_ = True
        RtuServer_1.ToolStrip_ = True
        RtuServer_1.Dock = DockStyle.Fill
        RtuServer_1.Licence_("Bralario Kontrol Sistemleri") = "LICENCE-KEY-PLACEHOLDER"

        RtuSlave1.FileMenu_ = True
        RtuSlave1.ConnectButton_ = True
        RtuSlave1.StatusStrip_ = True
        RtuSlave1.ToolStrip_ = True
        RtuSlave1.Dock = DockStyle.Fill
        RtuSlave1.Licence_("Bralario Kontrol Sistemleri") = "LICENCE-KEY-PLACEHOLDER"
        AyracTime = CultureInfo.CurrentCulture.DateTimeFormat.TimeSeparator
        AyracSayı = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator.ToString
        DataGridView4.RowCount = 16
        Dim sFile As String = System.Windows.Forms.Application.ExecutablePath
        sFile = Mid(sFile, 1, sFile.Length - 10)
        Dim asplit() As String
        Dim Ayar As String

        ' Any error while reading the settings jumps to ilkgirme, which sets the defaults.
        On Error GoTo ilkgirme
        ' The "&"-joined fields are 0 grid style, 1 language, 2 last project path, 3 window state,
        ' 4 height, 5 width, 6 licence key. Fewer than seven fields fall through to the defaults.
        Ayar = GetMySettings("Ayarlar")
        If Ayar <> "" Then
            asplit = Split(Ayar, "&")
            If asplit.Length > 6 Then
                GridStil = Val(asplit(0))
                LanguagesCombo.SelectedItem = asplit(1)

                Select Case asplit(3)
                    Case "Normal"
                        Me.WindowState = FormWindowState.Normal
                    Case "Minimized"
                        Me.WindowState = FormWindowState.Minimized
                    Case "Maximized"
                        Me.WindowState = FormWindowState.Maximized
                End Select
                Me.Height = asplit(4)
                Me.Width = asplit(5)
                SoftLicKey = asplit(6)
                GoTo devam
            End If
        End If
' Also reached after a mid-way error, so the fields already applied stay, and GridStil and the
' language are reset.
ilkgirme:
        GridStil = 0
        LanguagesCombo.SelectedItem = "English"
devam:

        On Error Resume Next
        OpenFileDialog1.FileName = ""
        SaveFileDialog1.FileName = "New Project"
        Me.Text = "New Project"
        StartUpComplate = False
        ToolStripComboBox1.SelectedIndex = GridStil
        StartUpComplate = True

        ' LadderPanel sits to the right of TabControl2 and fills the rest of Panel2, less 4 and 5
        ' pixels. The anchors keep it resizing with the panel.
        LadderPanel.Location = New Point(TabControl2.Width, 0)
        LadderPanel.Width = Me.SplitContainer6.Panel2.Width - TabControl2.Width - 4
        LadderPanel.Height = Me.SplitContainer6.Panel2.Height - 5
        LadderPanel.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        LadderPanel.AutoSize = False
        LadderPanel.AutoScroll = True
        LadderPanel.BackColor = Color.White
        AddHandler LadderPanel.Scroll, AddressOf LadderPanel_Scroll
        TextBox1.Width = LadderPanel.Width
        DataGridView4.Width = LadderPanel.Width
        Me.SplitContainer6.Panel2.Controls.Add(LadderPanel)
        TextBox1.Parent = LadderPanel
        DataGridView4.Parent = LadderPanel

        açılış(False)
        Me.ToolStripButtonUndo.Enabled = False
        Me.ToolStripButtonRedo.Enabled = False
        Me.BringToFront()
        'Windows sistemine yüklenildiğinde otomatik açılan dosya
        Dim autofile As String = ""
        Dim asString As String
        ' Only the last command-line argument is kept.
        For Each asString In My.Application.CommandLineArgs
            autofile = asString.ToString
        Next
        If autofile <> "" Then
            OpenFileDialog1.FileName = autofile
            SaveFileDialog1.FileName = autofile
            Proje_Getir()
        Else
            ' asplit is Nothing when no settings were stored. The saved project is reopened only
            ' if its file still exists.
            If asplit IsNot Nothing Then
                If asplit(2) <> "" Then
                    If My.Computer.FileSystem.FileExists(asplit(2)) Then
                        OpenFileDialog1.FileName = asplit(2)
                        SaveFileDialog1.FileName = asplit(2)
                        Proje_Getir()
                    End If
                End If
            End If
        End If
        If OpenFileDialog1.FileName = "" Then ToolStripButton1.PerformClick()

        ' Runs after the settings load because it reads SoftLicKey, which was taken from field 6.
        OsCheck()

        'Değişken sayılarını getir
        MyTagCount &= "36"
        LoadComplate = True

        For i As Integer = 0 To DataGridView4.Columns.Count - 1
            DataGridView4.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' The cast expects every column to be an image column. A failing cast is skipped under
            ' Resume Next.
            CType(Me.DataGridView4.Columns(i), DataGridViewImageColumn).ImageLayout = DataGridViewImageCellLayout.Stretch
        Next

        ' Teaching is shown whenever the stored "Version" differs from SoftVersion, including when
        ' none is stored.
        If GetMySettings("Version") <> SoftVersion Then
            Teaching.Show()
            MySettingsSave()
        End If
    End Sub

    ' Array yapısında ki veriler

    Friend Sub undoredo_setup()
        ' ReDim without Preserve discards earlier content. Upper bounds are inclusive, so
        ' blok_last_net has 516 entries.
        ReDim blok_last_net(515)
        ReDim undoredo_(31, 15, 15, 100, 3)   'bocks, raxx, rays, raynum, node
        ReDim undoredo_index_(31, 100, 1, 3)   'Logic, Size, Variable, ID(OP)
        ReDim undoredo_cnt_(31, 3)      'Array yapısında kaçıncı index data olduğunu gösterir. varsayılan 0
        ReDim undoredo_max_(31, 3)     'tahsis edilen hafıza dizisinin sayısını tutar. Tahsis planı ; ilk değer yüklenirken 10, eşik geçildiğinde her defasında 30 eklenir.
    End Sub

    ''' <summary>
    ''' True shows the data block view with scrolling off and TextBox1 moved to the top. False
    ''' restores the ladder tabs with scrolling on.
    ''' </summary>
    Public Sub DataOrLadder(ByVal Db As Boolean)
        If Db Then
            data_bloklar.Visible = True
            TabControl2.Visible = False
            LadderPanel.AutoScroll = False
            TextBox1.Location = New Point(TextBox1.Location.X, 0)
            TextBox1.BringToFront()
        Else
            data_bloklar.Visible = False
            TabControl2.Visible = True
            LadderPanel.AutoScroll = True
        End If
    End Sub
End Class
