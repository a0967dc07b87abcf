Imports System.ComponentModel
Imports ChpExt

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Etat de l'application"
    Public Const appName As String = "Champollion"
    ''' <summary>Nom de média quand aucune image n'est ouverte (comme noTranscription pour le texte).</summary>
    Public Const noMedia As String = ""
    ''' <summary>developpement montre les boutons réservés aux développeurs (SetFormLanguage) : la version Debug, release la version Release.</summary>
#If DEBUG Then
    Public runMode As runModes = runModes.developpement
#Else
    Public runMode As runModes = runModes.release
#End If
    Public globalMode As globalModes = globalModes.none

    ''' <summary>
    ''' Démarrage : Load la met à 100 quand tout est prêt, tmrMain fait alors apparaître la fenêtre
    ''' puis la remet à 0.
    ''' </summary>
    Public mainLoadSequence As Integer = -1
    Public notifyIconType As notificationType = notificationType.none
    Public upgradeIsAvailable As Boolean = False
    ''' <summary>Rapport de mise à jour à envoyer (SendVersionReport), avec la version d'avant.</summary>
    Public sendUpdateReport As Boolean = False
    Public oldVersion As String = ""

    ''' <summary>Anneau des messages d'état lu par tmrMain (lstInkProgress).</summary>
    Public statusMessage() As String
    Public statusMessageReadIndex As Integer = 0
    Public statusMessageWriteIndex As Integer = 0
    Public newStatus As Boolean = False
    ''' <summary>Avancement (0-100) des barres de progression, mis à jour par tmrMain.</summary>
    Public currentPercentage As Integer = 0
#End Region

#Region "Média, repères et géométrie"
    ''' <summary>Repères du média ouvert, lus au chargement de l'image et écrits en la quittant.</summary>
    Public markersList() As markerItem
    Public markerModification As Boolean = False
    Public markerModified As Boolean = False
    ''' <summary>Image confiée à l'éditeur externe, rechargée quand il se ferme.</summary>
    Public openedImagePath As String = ""
    ''' <summary>Images liées à la transcription ouverte (bgwBuildListOfLinks).</summary>
    Public listOfImages As List(Of String)
    ''' <summary>Repères cachés par le bouton Repères.</summary>
    Dim markersHidden As Boolean = False

    Dim geometryModified As Boolean = False
    Dim geometrySaved As Boolean = False
#End Region

#Region "Démarrage"
    ''' <summary>
    ''' Prépare ce que les gestionnaires attendent : la langue, l'aide, les fenêtres flottantes, les
    ''' repères volants, la licence, la zone de transcription, puis lance l'apparition (tmrMain).
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Langue de l'interface : relue ici, car la fenêtre peut être créée avant le démarrage
        InterfaceLanguageSet()
        HelpListBuild()
        SetFormLanguage()

        ' Fenêtres flottantes, cachées ensemble (HideAll, HideAllPush / RestoreAllPop)
        topMostHandle = New TopMostClass(Me)
        For Each floating As Form In New Form() {InkAdvancedParameters, advancedMediaList, advancedTextList, thisPrintPreview,
                                                 thisMarkerDialog, frmZoom, frmInteractivity, graphPick, frmSettingsExt, frmKb,
                                                 HeuristicDebug, frmInkPreview}
            topMostHandle.topMostAdd(floating, Me, "*")
        Next

        ' Repère déplacé, repère surligné et bulle de texte
        movingMarker = New frmSprite
        enlightMarker = New frmSprite
        interactiveLabel = New frmSprite
        mainInteractivity = New interactivitySettingsItem
        mnuEnlightText_All.Checked = mainInteractivity.textEnlight
        mnuEnlightMarker_All.Checked = mainInteractivity.markerEnlight
        mnuEnlightMarker_MarkersShow.Checked = mainInteractivity.markerEnlight
        mnuShowText_All.Checked = mainInteractivity.showFlyingLabel
        mnuShowText_MarkersShow.Checked = mainInteractivity.showFlyingLabel
        ReDim statusMessage(99)

        ' Licence : un poste neuf commence son essai ici
        mainLicence_V2015 = LicenceCheck_V2015()

        ' La transcription est créée par le code : elle prend place dans le panneau du texte
        rtfExtTranscript.Name = "rtfExtTranscript"
        rtfExtTranscript.AcceptsTab = True
        rtfExtTranscript.HideSelection = False
        rtfExtTranscript.BorderStyle = BorderStyle.None
        sContMain.Panel2.Controls.Add(rtfExtTranscript)
        rtfDoNotUpdate = False

        ' Les polices installées dans les listes des noms de police
        For Each family As FontFamily In FontFamily.Families
            cmbFontName_All.Items.Add(family.Name)
            cmbFontName_Font.Items.Add(family.Name)
        Next

        ' Menus et barres d'outils comme l'utilisateur les a laissés
        mnuMain.Visible = (CInt(ChpExtUtils.RegistryGet("showmenu", 1)) <> 0)
        tabImageMenu.Visible = (CInt(ChpExtUtils.RegistryGet("showtoolbars", 1)) <> 0)
        tabTextButtons.Visible = tabImageMenu.Visible

        MRUMenusRefresh()
        SkinSet()
        ' Couleur de l'habillage gardée par les options : leur fenêtre l'applique (construite seulement s'il y en a une)
        If CInt(ChpExtUtils.RegistryGet("theme_red", -1)) > -1 Then
            frmIncidentReport.isFirstLoad = True
            frmIncidentReport.SkinRead()
        End If
        ResetToNoImage()
        FileNamesUpdate(-1, rtfFileName)

        ' Villes et base de données, en arrière-plan
        bgwStartupBuild.RunWorkerAsync()

        ' Anciennes installations (la règle de la liste de tmrMain) : proposées pendant l'apparition, sauf option coupée
        Dim olv As New PreviousesVersionsCheck
        olv.GetInstalledAppList()
        If ChpExtUtils.RegistryGet("CheckOldVersions", "*") <> "no" AndAlso olv.appList.Exists(Function(installed) installed.version < My.Application.Info.Version.ToString And installed.unInstallString <> "@") Then notifyIconType = notificationType.previousVersion

        mainLoadSequence = 100
    End Sub

    ''' <summary>
    ''' La langue de l'interface (registre "language", écrit par la boîte des options) : ses textes
    ''' doivent exister avant que la fenêtre ne se construise (SetFormLanguage dans New).
    ''' </summary>
    Public Shared Sub InterfaceLanguageSet()
        Select Case CStr(ChpExtUtils.RegistryGet("language", "french"))
            Case "english" : mainLanguage = languages.english
            Case "german" : mainLanguage = languages.german
            Case "spanish" : mainLanguage = languages.spanish
            Case Else : mainLanguage = languages.french
        End Select
        SetLanguages(mainLanguage)
    End Sub

    ''' <summary>Lit les villes et met en place la base de l'utilisateur (copie, migration).</summary>
    Private Sub bgwStartupBuild_DoWork(sender As Object, e As DoWorkEventArgs) Handles bgwStartupBuild.DoWork
        Try
            CitiesDataBaseRead()
            DatabaseUpgrade()
        Catch ex As Exception
            ChpExtUtils.LogAddEntry("Exception in bgwStartupBuild_DoWork: " & ex.Message, 1)
        End Try
    End Sub
#End Region

End Class
