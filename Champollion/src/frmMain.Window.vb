Imports System.ComponentModel
Imports System.IO
Imports ChpExt

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Fenêtre : fermeture, touches, taille, séparateur, fichiers déposés"
    ''' <summary>
    ''' Avant de fermer : la transcription modifiée est enregistrée si l'utilisateur le veut (Annuler
    ''' garde la fenêtre ouverte), les repères de l'image ouverte sont écrits, l'encre s'arrête.
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not RtfSaveBeforeLeaving() Then
            e.Cancel = True
            Exit Sub
        End If
        If Not IsNothing(mediaList) AndAlso mediaIndex >= 0 AndAlso mediaIndex <= UBound(mediaList) Then
            WriteMarkersForMediaFile(mediaList(mediaIndex).filePath, markersList, True)
        End If
        If Not IsNothing(inkLocatorProcess) Then inkLocatorProcess.abort = True
        ntiMain.Visible = False
    End Sub

    ''' <summary>
    ''' Raccourcis (KeyPreview) : F1 le guide de l'utilisateur, Echap quitte la pipette de couleur,
    ''' Ctrl relâché montre de nouveau la loupe (cachée tant que Ctrl est enfoncé).
    ''' </summary>
    Private Sub frmMain_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        Select Case e.KeyCode
            Case Keys.F1
                frmOnlineHelp.SetHelp(helpContextID19)
            Case Keys.Escape
                If inkPeekMode <> 0 Then
                    inkPeekMode = 0
                    pnlMain.Cursor = Cursors.Hand
                    pnlMain.scrollEnabled = True
                End If
            Case Keys.ControlKey
                ZoomGlassRefresh(lastMousePosition)
        End Select
    End Sub

    ''' <summary>Pendant que l'utilisateur tire le bord de la fenêtre, la disposition attend ResizeEnd.</summary>
    Private Sub frmMain_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        manualResize = True
    End Sub

    Private Sub frmMain_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        manualResize = False
        ResizeHandle()
    End Sub

    ''' <summary>Agrandie, restaurée ou retaillée par le code : les panneaux suivent (pas avant la fin de Load).</summary>
    Private Sub frmMain_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        If mainLoadSequence < 0 Or manualResize Or WindowState = FormWindowState.Minimized Then Exit Sub
        ResizeHandle()
    End Sub

    ''' <summary>Le séparateur déplacé par l'utilisateur : sa place est gardée pour son orientation.</summary>
    Private Sub sContMain_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles sContMain.SplitterMoved
        If mainLoadSequence < 0 Then Exit Sub
        If Not changingSplitter Then
            If sContMain.Orientation = Orientation.Vertical Then
                verticalSplitPosition = sContMain.SplitterDistance
            Else
                horizontalSplitPosition = sContMain.SplitterDistance
            End If
        End If
        ResizeHandle()
    End Sub

    ''' <summary>Un fichier tiré au-dessus de la fenêtre peut y être déposé.</summary>
    Private Sub frmMain_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter, sContMain.DragEnter
        Try
            e.Effect = If(e.Data.GetDataPresent(DataFormats.FileDrop), DragDropEffects.Copy, DragDropEffects.None)
        Catch ex As Exception
            ChpExtUtils.LogAddEntry(apiMessages_780 & ex.Message, 1)
        End Try
    End Sub

    ''' <summary>Le fichier déposé s'ouvre comme transcription ou comme image (DragDropHandle).</summary>
    Private Sub frmMain_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop, sContMain.DragDrop
        Dim files() As String = TryCast(e.Data.GetData(DataFormats.FileDrop), String())
        If IsNothing(files) OrElse files.Length = 0 Then Exit Sub
        draggedFile = files(0)
        DragDropHandle(False)
    End Sub

    ''' <summary>
    ''' Images liées à la transcription ouverte : celles des emplacements du registre (media\NNNNNN)
    ''' qui portent son nom (le lien implicite) ou dont les repères (le fichier de l'emplacement) la
    ''' désignent.
    ''' </summary>
    Private Sub bgwBuildListOfLinks_DoWork(sender As Object, e As DoWorkEventArgs) Handles bgwBuildListOfLinks.DoWork
        Dim thisText As String = rtfFileName
        Dim links As New List(Of String)
        Dim slot As Integer = 1
        Dim mediaFile As String = CStr(ChpExtUtils.RegistryFileSlotRead(slot, "file", ""))
        While mediaFile <> "" And thisText <> noTranscription
            If mediaFile <> "<free>" Then
                Dim markers() As markerItem = Nothing
                Dim markerFile As String = CStr(ChpExtUtils.RegistryFileSlotRead(slot, "marker", ""))
                Dim linked As Boolean = String.Compare(Path.ChangeExtension(mediaFile, ".rtf"), thisText, True) = 0
                If Not linked AndAlso markerFile <> "" AndAlso File.Exists(markerFile) AndAlso MarkersReadFromFile(markers, markerFile, True) AndAlso Not IsNothing(markers) Then
                    linked = FindAllLinkedTranscriptions(mediaFile, markers).Contains(thisText, StringComparer.OrdinalIgnoreCase)
                End If
                If linked Then links.Add(mediaFile)
            End If
            slot += 1
            mediaFile = CStr(ChpExtUtils.RegistryFileSlotRead(slot, "file", ""))
        End While
        listOfImages = links
    End Sub

    ''' <summary>La flèche du panneau des outils le referme.</summary>
    Private Sub btnCloseTools_Click(sender As Object, e As EventArgs) Handles btnCloseTools.Click
        btnShowTools_All_Click(sender, e)
    End Sub
#End Region

#Region "Aide"
    ''' <summary>
    ''' Chaque bouton d'aide et son fichier. Le guide de l'utilisateur (btnHelp, mnuUserGuide) prend
    ''' helpContextID19, la seule page d'aide de la fenêtre sans bouton numéroté.
    ''' </summary>
    Private Function HelpButtons() As Dictionary(Of Object, String)
        Return New Dictionary(Of Object, String) From {
            {btnHelp, helpContextID19}, {mnuUserGuide, helpContextID19},
            {btnHelp1, helpContextID1}, {btnHelp2, helpContextID2}, {btnHelp3, helpContextID3}, {btnHelp4, helpContextID4},
            {btnHelp5, helpContextID5}, {btnHelp6, helpContextID6}, {btnHelp7, helpContextID7}, {btnHelp8, helpContextID8},
            {btnHelp9, helpContextID9}, {btnHelp10, helpContextID10}, {btnHelp11, helpContextID11}, {btnHelp12, helpContextID12},
            {btnHelp13, helpContextID13}, {btnHelp14, helpContextID14}, {btnHelp15, helpContextID15}, {btnHelp16, helpContextID16},
            {btnHelp17, helpContextID17}, {btnHelp18, helpContextID18}, {btnHelp20, helpContextID20}, {btnHelp21, helpContextID21},
            {btnHelp22, helpContextID22}, {btnHelp23, helpContextID23}, {btnHelp24, helpContextID24}, {btnHelp25, helpContextID25},
            {btnHelp26, helpContextID26}, {btnHelp27, helpContextID27}}
    End Function

    ''' <summary>Un bouton d'aide n'est montré que si son fichier existe dans la langue de l'interface (helpList).</summary>
    Public Sub HelpButtonsDisplay()
        For Each thisHelp In HelpButtons()
            thisHelp.Key.Visible = Not IsNothing(helpList) AndAlso helpList.Contains(GetLanguagePrefix() & "-" & thisHelp.Value)
        Next
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click, mnuUserGuide.Click, btnHelp1.Click, btnHelp2.Click,
            btnHelp3.Click, btnHelp4.Click, btnHelp5.Click, btnHelp6.Click, btnHelp7.Click, btnHelp8.Click, btnHelp9.Click, btnHelp10.Click,
            btnHelp11.Click, btnHelp12.Click, btnHelp13.Click, btnHelp14.Click, btnHelp15.Click, btnHelp16.Click, btnHelp17.Click,
            btnHelp18.Click, btnHelp20.Click, btnHelp21.Click, btnHelp22.Click, btnHelp23.Click, btnHelp24.Click, btnHelp25.Click,
            btnHelp26.Click, btnHelp27.Click
        frmOnlineHelp.SetHelp(HelpButtons()(sender))
    End Sub

    ''' <summary>Les tutoriels et le site : les adresses que nomme la langue, ouvertes par le système.</summary>
    Private Sub mnuVideoTutorials_Click(sender As Object, e As EventArgs) Handles mnuVideoTutorials.Click
        frmOnlineHelp.ExternalReaderOpen(apiMessages_2091)
    End Sub

    Private Sub mnuWebSite_Click(sender As Object, e As EventArgs) Handles mnuWebSite.Click
        frmOnlineHelp.ExternalReaderOpen(apiMessages_2092)
    End Sub

    ''' <summary>Le contrat de licence, à consulter (la fenêtre des options le fait accepter).</summary>
    Private Sub mnuEulaShow_Click(sender As Object, e As EventArgs) Handles mnuEulaShow.Click
        frmOnlineHelp.ExternalReaderOpen(Application.StartupPath & apiMessages_2116)
    End Sub

    ''' <summary>Le programme, sa version et l'état de sa licence.</summary>
    Private Sub mnuInformations_Click(sender As Object, e As EventArgs) Handles mnuInformations.Click
        Dim licenceText As String = apiMessages_204
        If appIsLocked Then
            licenceText = apiMessages_210
        ElseIf Not IsNothing(mainLicence_V2015) Then
            If mainLicence_V2015.status = 2 Then
                licenceText = apiMessages_205 & Trim(mainLicence_V2015.name & " " & mainLicence_V2015.surname)
            Else
                licenceText = apiMessages_206 & vbCrLf & If(mainLicence_V2015.remainingDays = 1, apiMessages_207, apiMessages_208 & mainLicence_V2015.remainingDays & apiMessages_209)
            End If
        End If
        MsgBox(apiMessages_601 & vbCrLf & apiMessages_192 & vbCrLf & String.Format(apiMessages_203, My.Application.Info.Version) & vbCrLf & vbCrLf &
               licenceText & vbCrLf & vbCrLf & apiMessages_202 & " :" & apiMessages_200, MsgBoxStyle.Information, apiMessages_1244)
    End Sub

    ''' <summary>
    ''' Une page de la fenêtre des options (langue, rapport au support, apparence) ; le minuteur
    ''' principal attend qu'elle se ferme.
    ''' </summary>
    Private Sub OptionsShow(thisTab As frmIncidentReport.tabList)
        tmrMain.Enabled = False
        HideAllTopMost()
        frmIncidentReport.SetCurrentLanguage()
        frmIncidentReport.SetTab(thisTab)
        frmIncidentReport.LicenceInitialize(mainLicence_V2015)
        frmIncidentReport.ShowDialog()
        RestoreTopMost()
        tmrMain.Enabled = True
    End Sub

    Private Sub mnuLanguage_Click(sender As Object, e As EventArgs) Handles mnuLanguage.Click
        OptionsShow(frmIncidentReport.tabList.tabLanguage)
    End Sub

    Private Sub mnuTechnicalService_Click(sender As Object, e As EventArgs) Handles mnuTechnicalService.Click
        OptionsShow(frmIncidentReport.tabList.tabReport)
    End Sub

    Private Sub btnSkinChoose_Disposition_Click(sender As Object, e As EventArgs) Handles btnSkinChoose_Disposition.Click
        OptionsShow(frmIncidentReport.tabList.tabSkin)
    End Sub

    Private Sub mnuLayoutOptions_Click(sender As Object, e As EventArgs) Handles mnuLayoutOptions.Click
        OptionsShow(frmIncidentReport.tabList.tabSkin)
    End Sub

    ''' <summary>L'icône de notification ramène la fenêtre devant l'utilisateur.</summary>
    Private Sub ntiMain_MouseClick(sender As Object, e As MouseEventArgs) Handles ntiMain.MouseClick
        If WindowState = FormWindowState.Minimized Then WindowState = FormWindowState.Maximized
        Show()
        Activate()
    End Sub

    ''' <summary>Quand une mise à jour est annoncée (apiMessages_868), l'icône mène au site qui la donne.</summary>
    Private Sub ntiMain_Click(sender As Object, e As EventArgs) Handles ntiMain.Click
        If upgradeIsAvailable Then
            mnuWebSite_Click(sender, e)
            ntiMain.Visible = False
        End If
    End Sub
#End Region

#Region "Réglages de l'image"
    ''' <summary>
    ''' Garder les réglages : l'image suivante est traitée avec les réglages en cours (LoadNewImage
    ''' lit btnLeaveSettings.Visible) ; btnKeepSettings revient au mode où ils ne sont pas gardés.
    ''' </summary>
    Private Sub btnLeaveSettings_Click(sender As Object, e As EventArgs) Handles btnLeaveSettings.Click
        btnLeaveSettings.Visible = False
        btnKeepSettings.Visible = True
    End Sub

    Private Sub btnKeepSettings_Click(sender As Object, e As EventArgs) Handles btnKeepSettings.Click
        btnKeepSettings.Visible = False
        btnLeaveSettings.Visible = True
    End Sub

    Private Sub mnuAutoSetting_Click(sender As Object, e As EventArgs) Handles mnuAutoSetting.Click
        btnAutoExposure_Click(sender, e)
    End Sub

    Private Sub mnuSettingsCancel_Click(sender As Object, e As EventArgs) Handles mnuSettingsCancel.Click
        btnSettingsDefault_All_Click(sender, e)
    End Sub
#End Region

End Class
