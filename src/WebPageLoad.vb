''' <summary>
''' The modal wait box shown while a BackgroundWorker talks to the PLC. It has no close button;
''' the worker's RunWorkerCompleted handler ends it with MeClose.
''' </summary>
Public Class WebPageLoad

    Public Sub MeClose()
        ' RunWorkerCompleted normally runs on the UI thread, but a call from any other thread is
        ' passed over to the thread that owns the form.
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf MeClose))
        Else
            Me.Close()
        End If
    End Sub

End Class
