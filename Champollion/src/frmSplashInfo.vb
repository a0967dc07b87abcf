''' <summary>
''' Small window shown while a long task runs (the licence server request...): the caller sets
''' its text, shows it and hides it again at the end.
''' </summary>
Partial Public Class frmSplashInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>Text of the window; it is drawn at once, since the caller's work holds the message loop.</summary>
    Public Sub setText(text As String)
        lblInfo.Text = text
        lblInfo.Refresh()
    End Sub

    Private Sub frmSplashInfo_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then Me.Refresh()
    End Sub
End Class
