''' <summary>
''' The start splash that My.Application shows until AnaSayfa has loaded, and the About box of
''' ToolStripButton10. Shown as the About box it stays until clicked.
''' </summary>
Public NotInheritable Class SplashScreen1

    Private Sub SplashScreen1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ApplicationTitle.Text = My.Application.Info.AssemblyName
        Version.Text = String.Format(Version.Text, My.Application.Info.Version.ToString(3))
    End Sub

    Private Sub SplashScreen1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click, ApplicationTitle.Click, Version.Click
        Me.Close()
    End Sub

End Class
