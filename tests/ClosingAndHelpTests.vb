''' <summary>
''' Closing the program (its save prompt and the settings it stores) and the help pages the program asks for.
''' The tests share one running program, so no close here is let through.
''' </summary>
Public Class ClosingAndHelpTests
    Private Shared ReadOnly Unsaved As Reflection.FieldInfo = GetType(AnaSayfa).GetField("kaydedilmedi", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

    <Fact>
    Public Sub CloseAsksForUnsavedChangesAndStoresTheSettings()
        Dim main = Program()
        NewProject("CPU 201 (SC-21410-00)")
        Ui(Sub() main.DataGridView3.Rows.Add("Q 0.1", "Lamp", ""))
        Unsaved.SetValue(main, True)
        Dim stored = {ZenneLio.My.MySettings.Default.Ayarlar, ZenneLio.My.MySettings.Default.Version}
        ' Runs after the program's own FormClosing handler and keeps the shared program open.
        Dim keep As FormClosingEventHandler = Sub(s, e) e.Cancel = True
        Try
            ZenneLio.My.MySettings.Default.Ayarlar = ""
            ZenneLio.My.MySettings.Default.Version = ""
            ' Cancel keeps the program and its project open and stores nothing.
            Dim done = Begin(Sub() main.Close())
            Assert.Equal(AnaSayfa.mesaj(59), Answer(DialogResult.Cancel))
            Finish(done)
            Assert.True(Ui(Function() main.Visible AndAlso Forms().Contains(main)))
            Assert.Contains("Lamp", Ui(Function() main.DataGridView3.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToArray()))
            Assert.Equal("", ZenneLio.My.MySettings.Default.Ayarlar & ZenneLio.My.MySettings.Default.Version)

            ' No closes without saving and stores grid style, language, last file, window state and size and the key.
            AddHandler main.FormClosing, keep
            done = Begin(Sub() main.Close())
            Answer(DialogResult.No)
            Finish(done)
            Assert.Equal(Ui(Function() New String() {main.ToolStripComboBox1.SelectedIndex, main.LanguagesCombo.SelectedItem, main.OpenFileDialog1.FileName, "Normal", main.Height, main.Width, main.SoftLicKey & ""}),
                         Split(ZenneLio.My.MySettings.Default.Ayarlar, "&"))
            Assert.Equal(GetType(AnaSayfa).GetField("SoftVersion", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(main), ZenneLio.My.MySettings.Default.Version)
        Finally
            RemoveHandler main.FormClosing, keep
            Unsaved.SetValue(main, False)
            ZenneLio.My.MySettings.Default.Ayarlar = stored(0)
            ZenneLio.My.MySettings.Default.Version = stored(1)
        End Try
    End Sub

    ''' <summary>
    ''' Help opens a page of the help file beside the program through the help viewer (MONO_HELP_VIEWER, here a
    ''' recorder of what it is asked): the toolbar's Help the overview, F1 on a ladder cell the page of its
    ''' instruction, with &lt; and &gt; written K and B as in the file names.
    ''' </summary>
    <Fact>
    Public Sub HelpAsksForAPageTheHelpFileHolds()
        Dim main = Program()
        NewProject("CPU 201 (SC-21410-00)")
        Put(main, 0, 0, "<=SI", "FW 0", "5")
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "zennelio-help-" & Process.GetCurrentProcess().Id)).FullName
        Dim viewer = Path.Combine(folder, "viewer"), asked = Path.Combine(folder, "asked")
        File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "printf '%s\n' ""$1"" >> """ & asked & """" & vbLf)
        Assert.True(Process.Start("chmod", "+x """ & viewer & """").WaitForExit(20000))
        Dim before = Environment.GetEnvironmentVariable("MONO_HELP_VIEWER")
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)
        Try
            ' Each step waits for the viewer it started to have written down what it was asked.
            Dim ask = Function(action As Action) As String
                          Dim n = If(File.Exists(asked), File.ReadAllLines(asked).Length, 0)
                          action()
                          Dim limit = Now.AddSeconds(20)
                          Do Until File.Exists(asked) AndAlso File.ReadAllLines(asked).Length > n
                              If Now > limit Then Return "(no help viewer started)"
                              Threading.Thread.Sleep(50)
                          Loop
                          Return File.ReadAllLines(asked).Last()
                      End Function
            Assert.Equal("HelpEn.chm::/Desktop\n\Overview.html", ask(Sub() Ui(Sub() main.ToolStripButton9.PerformClick())))
            Assert.Equal("HelpEn.chm::/Desktop\n\K=SI.html", ask(Sub() Raise(main.DataGridView4, "OnKeyDown", New KeyEventArgs(Keys.F1))))
        Finally
            Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", before)
        End Try
        ' The help file's directory names its pages.
        Dim chm = Text.Encoding.UTF8.GetString(File.ReadAllBytes("HelpEn.chm"))
        Assert.Contains("/Desktop/n/Overview.html", chm)
        Assert.Contains("/Desktop/n/K=SI.html", chm)
    End Sub
End Class
