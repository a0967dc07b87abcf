''' <summary>
''' Fenêtre détachée des réglages d'image : elle porte le panneau usrImageSettings (usrsettings) et
''' les boutons réglage précédent / suivant, que la fenêtre principale active avec les siens.
''' </summary>
Public Class frmSettings

    ''' <summary>Réglage précédent / suivant demandé : la fenêtre principale le traite comme ses propres boutons.</summary>
    Public Event undoRequested()
    Public Event redoRequested()

    Private Sub btnUndo_Click(sender As Object, e As EventArgs) Handles btnUndo.Click
        RaiseEvent undoRequested()
    End Sub

    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
        RaiseEvent redoRequested()
    End Sub

    ''' <summary>La fenêtre principale garde une seule instance : fermer la cache.</summary>
    Private Sub frmSettings_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Hide()
        End If
    End Sub

End Class
