Imports System.Threading

''' <summary>
''' Starts the program once for all tests, as its users start it: My.Application runs on a thread of its own,
''' shows SplashScreen1 and then the main form AnaSayfa. The tests run their steps on that thread through Ui,
''' and answer the program's dialogs and message boxes as a user would.
''' </summary>
Public Module ProgramHost
    Private uiThread As Thread
    Private mainForm As ZenneLio.AnaSayfa
    Private stuck As Boolean
    ''' <summary>What the main window showed right after the start: its title, rack slot 0 and language.</summary>
    Public StartState As String()

    ''' <summary>The running main form; the first call starts the program and takes the new-project dialog.</summary>
    Public Function Program() As ZenneLio.AnaSayfa
        If mainForm Is Nothing Then
            uiThread = New Thread(Sub() ZenneLio.My.MyProject.Application.Run(New String() {}))
            uiThread.SetApartmentState(ApartmentState.STA)
            uiThread.IsBackground = True
            uiThread.Start()
            ' At the first start the program asks for the CPU of a new project.
            Dim cpu = WaitFor(Of ZenneLio.CpuSelectDialog)(60)
            NewProjectAnswer(cpu, "CPU 201 (SC-21410-00)")
            Dim limit = Now.AddSeconds(60)
            ' Form1_Load sets LoadComplate as its last step.
            Dim loaded = GetType(ZenneLio.AnaSayfa).GetField("LoadComplate", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Do While mainForm Is Nothing OrElse Not CBool(loaded.GetValue(mainForm))
                mainForm = Forms().OfType(Of ZenneLio.AnaSayfa)().FirstOrDefault()
                If Now > limit Then Throw New TimeoutException("The main form did not come up.")
                Thread.Sleep(100)
            Loop
            ' The main window shows once the splash screen has gone; until then it takes no drawing.
            Do While Forms().OfType(Of ZenneLio.SplashScreen1)().Any()
                If Now > limit Then Throw New TimeoutException("The splash screen stayed.")
                Thread.Sleep(50)
            Loop
            StartState = Ui(Function() New String() {mainForm.Text, CStr(mainForm.DataGridView10.Rows(0).Cells(0).Value), CStr(mainForm.LanguagesCombo.SelectedItem)})
            ' The what's-new window opens beside the main form at the first start of a version.
            Dim teaching = Forms().OfType(Of ZenneLio.Teaching)().FirstOrDefault()
            If teaching IsNot Nothing Then Ui(Sub() teaching.Close())
        End If
        Return mainForm
    End Function

    ''' <summary>Chooses a CPU in the new-project dialog (CpuSelectDialog) and presses OK.</summary>
    Public Sub NewProjectAnswer(dialog As ZenneLio.CpuSelectDialog, cpu As String)
        Ui(Sub()
               dialog.Hard_TreeView.SelectedNode = FindNode(dialog.Hard_TreeView.Nodes, cpu)
               dialog.OK_Button.PerformClick()
           End Sub, dialog)
    End Sub

    Public Function FindNode(nodes As TreeNodeCollection, text As String) As TreeNode
        For Each n As TreeNode In nodes
            If n.Text = text Then Return n
            Dim found = FindNode(n.Nodes, text)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>The forms open now; when the program's thread opens or closes one while they are read, they are read again.</summary>
    Public Function Forms() As Form()
        Do
            Try
                Return Application.OpenForms.Cast(Of Form)().ToArray()
            Catch ex As InvalidOperationException
            End Try
        Loop
    End Function

    ''' <summary>Runs a step on the program's thread and waits for it.</summary>
    Public Sub Ui(action As Action, Optional control As Control = Nothing)
        ' Mono takes the main form for a control of the calling thread (its handle is made inside Load), so Invoke
        ' would run the step here: BeginInvoke always posts it to the program's thread.
        Dim c = If(control, mainForm)
        Finish(c.BeginInvoke(action), c)
    End Sub

    Public Function Ui(Of T)(f As Func(Of T), Optional control As Control = Nothing) As T
        Dim c = If(control, mainForm)
        Return CType(Finish(c.BeginInvoke(f), c), T)
    End Function

    ''' <summary>
    ''' Waits for a step posted to the program's thread (Ui, Begin) and returns its result. A step that has not ended
    ''' within the limit fails the test, naming the forms then open; they are closed, so that the step ends and the
    ''' next test finds the main window alone.
    ''' </summary>
    Public Function Finish(stepResult As IAsyncResult, Optional control As Control = Nothing, Optional seconds As Integer = 120) As Object
        ' Once a step has stayed on after its forms were closed, the program's thread takes no step any more.
        If Not stepResult.AsyncWaitHandle.WaitOne(If(stuck, 1, seconds) * 1000) Then
            Dim open = Forms()
            Dim names = String.Join(", ", open.Select(Function(f) f.GetType().Name & " '" & f.Text & "'"))
            ' The form opened last is closed first: each modal loop runs inside the one before it.
            For Each f In open.Reverse().Where(Function(x) x IsNot mainForm)
                Try
                    f.BeginInvoke(New Action(Sub() f.Close()))
                Catch ex As InvalidOperationException
                End Try
            Next
            stuck = Not stepResult.AsyncWaitHandle.WaitOne(10000)
            Throw New TimeoutException("A step on the program's thread did not end within " & seconds & " s. Open forms: " & names & ".")
        End If
        Return If(control, mainForm).EndInvoke(stepResult)
    End Function

    ''' <summary>Starts a step that opens a modal dialog; the test answers the dialog, then waits with Finish.</summary>
    Public Function Begin(action As Action) As IAsyncResult
        Return mainForm.BeginInvoke(action)
    End Function

    ''' <summary>Waits until a form of the type is open and shown.</summary>
    Public Function WaitFor(Of T As Form)(Optional seconds As Integer = 20) As T
        Dim limit = Now.AddSeconds(seconds)
        ' Mono raises a form's first Load from a message after it is shown: until then its Load has not run.
        Dim loaded = GetType(Form).GetField("is_loaded", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Do
            Dim f = Forms().OfType(Of T)().FirstOrDefault()
            ' A form shown once more keeps is_loaded from before, and its Load runs again, on the program's thread,
            ' after it counts as visible: a step through that thread comes after the Load.
            If f IsNot Nothing AndAlso f.IsHandleCreated AndAlso f.Visible AndAlso CBool(loaded.GetValue(f)) AndAlso Ui(Function() f.Visible, f) Then Return f
            If Now > limit Then Throw New TimeoutException(GetType(T).Name & " did not open.")
            Thread.Sleep(50)
        Loop
    End Function

    ''' <summary>Waits for a message box, answers it with the button and returns its text.</summary>
    Public Function Answer(Optional button As DialogResult = DialogResult.OK, Optional seconds As Integer = 20) As String
        Dim limit = Now.AddSeconds(seconds)
        Do
            For Each f In Forms()
                If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                    Dim text = CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                    Ui(Sub()
                           f.DialogResult = button
                           f.Close()
                       End Sub, f)
                    Return text
                End If
            Next
            If Now > limit Then Throw New TimeoutException("No message box opened.")
            Thread.Sleep(50)
        Loop
    End Function

    ''' <summary>Starts a new project with the CPU, as the user does: ToolStripButton1 "New", then CpuSelectDialog; then opens the tab.</summary>
    Public Sub NewProject(cpu As String, Optional tab As Integer = 0)
        Dim main = Program()
        Dim done = Begin(Sub() main.ToolStripButton1.PerformClick())
        NewProjectAnswer(WaitFor(Of ZenneLio.CpuSelectDialog)(), cpu)
        Finish(done)
        ' Each test begins on the tab it works on (the Program tab, where the program opens); the tests run in any order.
        Ui(Sub() main.TabControl1.SelectedIndex = tab)
    End Sub

    ''' <summary>
    ''' Answers an open or save dialog of the program: Mono runs it as a form of its own, so the file name is typed
    ''' into its name box and its Open/Save button pressed, as a user does.
    ''' </summary>
    Public Sub AnswerFileDialog(dialog As FileDialog, fileName As String, Optional seconds As Integer = 20)
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim part = Function(name As String) GetType(FileDialog).GetField(name, flags).GetValue(dialog)
        Dim form = CType(part("form"), Form)
        Dim loaded = GetType(Form).GetField("is_loaded", flags)
        Dim limit = Now.AddSeconds(seconds)
        Do Until form.Visible AndAlso CBool(loaded.GetValue(form))
            If Now > limit Then Throw New TimeoutException("The file dialog did not open.")
            Thread.Sleep(50)
        Loop
        ' The Open/Save button opens a folder that the dialog's file list holds selected instead of taking the typed
        ' name, and the list may select one once it is shown: the selection is cleared first, and the answer is given
        ' again until the dialog has closed.
        ' Mono's dialog makes thumbnails of the pictures in the folder it lists on a thread of its own, which holds a
        ' lock while the program's thread draws each one; the Open/Save button waits for that lock to stop the thread,
        ' so a click while a thumbnail is drawn never ends. The thumbnails are stopped from here, before the click.
        ' It opens in the folder used last; when that is gone, in the Desktop, which a new home may lack,
        ' and Open then stops on a box that says the folder does not exist: the dialog is sent to an existing one first.
        Dim view = part("mwfFileView")
        Dim folder = view.GetType().GetProperty("CurrentRealFolder")
        Dim changeFolder = view.GetType().GetMethod("ChangeDirectory", {GetType(Object), GetType(String)})
        Dim thumbnails = view.GetType().GetField("thumbCreator", flags)
        Do While form.Visible
            If Now > limit Then Throw New TimeoutException("The file dialog did not take " & fileName & ".")
            Dim creator = thumbnails.GetValue(view)
            If creator IsNot Nothing Then creator.GetType().GetMethod("Stop").Invoke(creator, Nothing)
            Thread.Sleep(200)
            Ui(Sub()
                   If Not form.Visible Then Return
                   If Not Directory.Exists(CStr(folder.GetValue(view))) Then changeFolder.Invoke(view, {Nothing, Path.GetTempPath()})
                   CType(view, ListView).SelectedItems.Clear()
                   CType(part("fileNameComboBox"), ComboBox).Text = fileName
                   CType(part("openSaveButton"), Button).PerformClick()
               End Sub)
            Thread.Sleep(500)
        Loop
    End Sub

    ''' <summary>
    ''' Types text into a grid cell as a user does: the grid gets the focus, the edit begins, the text goes in, the cell is left (CellEndEdit).
    ''' The calls the edit posted (BeginInvoke) have run when it returns: a call posted after them marks the end.
    ''' </summary>
    Public Sub EditCell(grid As DataGridView, row As Integer, col As Integer, text As String)
        Using done As New ManualResetEvent(False)
            Ui(Sub()
                   grid.Focus()
                   grid.CurrentCell = grid.Rows(row).Cells(col)
                   grid.BeginEdit(True)
                   grid.EditingControl.Text = text
                   grid.EndEdit()
                   grid.BeginInvoke(New Action(Sub() done.Set()))
               End Sub)
            If Not done.WaitOne(20000) Then Throw New TimeoutException("The edit did not end.")
        End Using
    End Sub

    ''' <summary>
    ''' Types a number into a number box (NumericUpDown) as a user does, with the X display's own mouse and keys
    ''' (xdotool): a double-click selects the number shown, the keys typed replace it, and Tab leaves the box.
    ''' </summary>
    Public Sub TypeNumber(box As NumericUpDown, text As String)
        Dim at = Ui(Function() box.PointToScreen(New Point(box.Width \ 4, box.Height \ 2)), box)
        Using xdotool = Diagnostics.Process.Start("xdotool", $"mousemove {at.X} {at.Y} click --repeat 2 1 key {String.Join(" ", text.ToCharArray())} Tab")
            xdotool.WaitForExit(20000)
        End Using
        Dim limit = Now.AddSeconds(20)
        Do Until Ui(Function() box.Text = text, box)
            If Now > limit Then Throw New TimeoutException("The number was not typed.")
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>An instruction picked for a ladder cell, then its operands typed one field after the other.</summary>
    Public Sub Put(main As ZenneLio.AnaSayfa, row As Integer, col As Integer, komut As String, ParamArray operands() As String)
        Ui(Sub()
               main.DataGridView4.CurrentCell = main.DataGridView4(col, row)
               main.Element_Dialog(False, Nothing)
               main.InstructionCombo.SelectedItem = komut
               main.InstructionCombo.DroppedDown = False
               main.Element_Dialog(False, Nothing)
               For Each operand In operands
                   main.SetVariableTextBox.Text = operand
                   main.SaveVariableData()
                   main.GetNexIndex()
                   main.GetSelectedVariable(Nothing, False)
               Next
               main.SetVariableTextBox.Visible = False
               main.SetVariableCombo.Visible = False
           End Sub)
    End Sub

    ''' <summary>A parameter of the function block shown, made through its menu item (add or insert input/output): FBAddParameter asks its type.</summary>
    Public Sub FbParameter(menu As ToolStripMenuItem, tip As Func(Of ZenneLio.FBAddParameter, RadioButton))
        Dim done = Begin(Sub() menu.PerformClick())
        Dim dialog = WaitFor(Of ZenneLio.FBAddParameter)()
        Ui(Sub()
               tip(dialog).Checked = True
               dialog.OK_Button.PerformClick()
           End Sub, dialog)
        Finish(done)
    End Sub

    ''' <summary>A right click on a grid line's first cell; the menu it opens is closed again, its items set as the click left them.</summary>
    Public Sub RightClickLine(grid As DataGridView, row As Integer, menu As ContextMenuStrip)
        Dim at = Ui(Function() grid.GetCellDisplayRectangle(0, row, False).Location)
        Raise(grid, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, at.X + 3, at.Y + 3, 0))
        Ui(Sub() menu.Close())
    End Sub

    ''' <summary>The text of a PDF's pages (pdftotext); empty while the file is not a whole PDF yet.</summary>
    Public Function PdfText(file As String) As String
        Dim pdftotext As New ProcessStartInfo("pdftotext", """" & file & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p = Process.Start(pdftotext)
            Dim words = p.StandardOutput.ReadToEnd()
            Assert.True(p.WaitForExit(60000), "pdftotext did not end.")
            Return words
        End Using
    End Function

    ''' <summary>Lets a control raise one of its events through its protected On... method, as Windows Forms does (OnMouseUp, OnKeyDown, OnNodeMouseDoubleClick).</summary>
    Public Sub Raise(control As Control, onEvent As String, e As EventArgs)
        Dim method = control.GetType().GetMethod(onEvent, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Ui(Sub() method.Invoke(control, New Object() {e}))
    End Sub
End Module
