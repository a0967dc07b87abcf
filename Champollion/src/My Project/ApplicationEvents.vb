Namespace My
    ' Les événements suivants sont disponibles pour MyApplication :
    ' Startup : déclenché au démarrage de l'application avant la création du formulaire de démarrage.
    Partial Friend Class MyApplication

        ''' <summary>Les textes de l'interface existent avant que la fenêtre principale ne se construise.</summary>
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            Global.Champollion.frmMain.InterfaceLanguageSet()
            If Not IsNothing(Type.GetType("Mono.Runtime")) Then AddHandler System.Windows.Forms.Application.Idle, AddressOf ModalWindowsLeft
        End Sub

        ''' <summary>
        ''' Sous Mono, une fenêtre modale qui se cache (Hide) laisse les autres fenêtres désactivées :
        ''' elles le sont de nouveau dès qu'aucune fenêtre modale n'est affichée ; la seule fenêtre modale
        ''' encore affichée (celle d'où s'ouvrait la fenêtre cachée) l'est aussitôt.
        ''' </summary>
        Friend Shared Sub ModalWindowsLeft(Optional sender As Object = Nothing, Optional e As EventArgs = Nothing)
            Dim openForms As List(Of System.Windows.Forms.Form) = System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).ToList()
            Dim modalForms As List(Of System.Windows.Forms.Form) = openForms.FindAll(Function(openForm) openForm.Modal AndAlso openForm.Visible)
            If modalForms.Count = 1 AndAlso Not modalForms(0).Enabled Then modalForms(0).Enabled = True
            If modalForms.Count > 0 Then Exit Sub
            For Each openForm As System.Windows.Forms.Form In openForms
                If Not openForm.Enabled Then openForm.Enabled = True
            Next
        End Sub

    End Class
End Namespace
