''' <summary>
''' A window that its owner keeps in a field and shows again (frmMain's tool windows, frmScreenCapture's
''' preview and note): closing it by hand only hides it, so the same instance comes back.
''' </summary>
Public Class toolWindowForm
    Inherits Form

    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Hide()
        End If
        MyBase.OnFormClosing(e)
    End Sub

End Class
