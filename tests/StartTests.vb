''' <summary>The program's start: My.Application shows the splash, then the main form, which asks for a new project.</summary>
Public Class StartTests
    <Fact>
    Public Sub StartsToANewProjectWithTheChosenCpu()
        Program()
        Assert.Equal("New Project", StartState(0))
        ' The chosen CPU stands in the first rack slot, with its address fields after the name.
        Assert.StartsWith("CPU 201 (SC-21410-00);", StartState(1))
        ' The language list found the language files and chose English.
        Assert.Equal("English", StartState(2))
    End Sub
End Class
