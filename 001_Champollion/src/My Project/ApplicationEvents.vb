Namespace My
    ' Les événements suivants sont disponibles pour MyApplication :
    ' Startup : déclenché au démarrage de l'application avant la création du formulaire de démarrage.
    Partial Friend Class MyApplication

        ''' <summary>Les textes de l'interface existent avant que la fenêtre principale ne se construise.</summary>
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            Global.Champollion.frmMain.InterfaceLanguageSet()
        End Sub

    End Class
End Namespace
