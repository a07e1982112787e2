''' <summary>The program's start: My.Application shows the splash, then the main form, which asks for a new project.</summary>
Public Class StartTests
    <Fact>
    Public Sub StartsToANewProjectWithTheChosenCpu()
        Dim main = Program()
        Assert.Equal("New Project", Ui(Function() main.Text))
        ' The chosen CPU stands in the first rack slot, with its address fields after the name.
        Dim slot As String = Ui(Function() CStr(main.DataGridView10.Rows(0).Cells(0).Value))
        Assert.StartsWith("CPU 201 (SC-21410-00);", slot)
        ' The language file gave the controls their English texts.
        Assert.Equal("English", Ui(Function() CStr(main.LanguagesCombo.SelectedItem)))
    End Sub
End Class
