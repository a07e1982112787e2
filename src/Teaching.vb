''' <summary>
''' The getting-started window: shown by TeachingButton and once after a new version starts.
''' Button2 opens the help overview, Button3 closes the window.
''' </summary>
Public Class Teaching

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        AnaSayfa.help_komut = "Overview"
        AnaSayfa.GetHelpPage()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

End Class
