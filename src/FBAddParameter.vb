''' <summary>
''' Asks the type of a new FB parameter. The callers (AnaSayfa.NewBlockParameters.vb) read the choice straight
''' from the buttons: RadioButton4 X, RadioButton1 B, RadioButton2 W, and anything else D.
''' </summary>
Public Class FBAddParameter

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
