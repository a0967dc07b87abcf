''' <summary>
''' La portion d'écran que frmScreenCapture capture : une fenêtre transparente que l'utilisateur
''' place et taille sur la zone voulue ; elle en affiche la position et la taille.
''' </summary>
Public Class frmScreenZone

    Private Sub frmScreenZone_LocationOrSizeChanged(sender As Object, e As EventArgs) Handles Me.Move, Me.Resize, Me.VisibleChanged
        ' Cachée, elle n'a rien à montrer : RectangleToScreen créerait sa fenêtre dès sa construction, et sous Mono
        ' le ShowInTaskbar qui la suit la recrée affichée à l'écran (Visible restant faux)
        If Not Visible Then Exit Sub
        Dim zone As Rectangle = RectangleToScreen(ClientRectangle)
        lblZone.Text = String.Format(If(apiMessages_1864, "{0},{1} - {2} x {3}"), zone.X, zone.Y, zone.Width, zone.Height)
        Text = apiMessages_1862 ' Portion d'écran
    End Sub

End Class
