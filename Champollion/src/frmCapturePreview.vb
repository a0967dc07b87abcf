''' <summary>La dernière capture d'écran de frmScreenCapture (et l'encre que frmMain.InkMap.vb y recolore).</summary>
Public Class frmCapturePreview

    Private Sub frmCapturePreview_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Visible Then Text = apiMessages_1432 ' Image en mémoire
    End Sub

End Class
