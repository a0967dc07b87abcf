' Runs the options and incident-report dialog. Language buttons, the color theme and the menu and
' toolbar switches act on the main window at once; the icon choice acts when Apply runs. Apply
' writes the settings under the Champollion key in HKEY_CURRENT_USER, while Cancel or closing the
' window puts back the language and color saved at the last Apply. The flags mustApplyLanguage and
' mustApplyIcon record what Apply still has to persist, and oldLanguage with lastColorTheme hold
' what Cancel restores. Closing never disposes the form: the Closing handler cancels the close and
' hides it, and each exit path re-enables the main window's timer. The report tab collects a
' comment and attached files, and FileSizeCheck keeps the send buttons off while the comment is
' empty or the attachments exceed 5 MB.
Imports System.ComponentModel
Imports Microsoft.Win32.Registry
Imports System.IO
Imports System.Web

Partial Public Class frmIncidentReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by the icon buttons and by showing the icon tab; while True, Apply calls
    ''' IconSelectionApply before saving anything else.
    ''' </summary>
    Public mustApplyIcon As Boolean
    ''' <summary>
    ''' Set when a language is picked or the language tab is shown; Apply writes the language to the
    ''' registry only while this is True, and closing without an OK result clears it.
    ''' </summary>
    Dim mustApplyLanguage As Boolean
    ''' <summary>
    ''' Apply clears this flag but writes nothing for it.
    ''' </summary>
    Public mustApplyReport As Boolean
    ''' <summary>
    ''' Language snapshot taken at the end of Apply; Cancel and the closing box put it back.
    ''' </summary>
    Dim oldLanguage As modLanguages.languages
    ''' <summary>
    ''' Theme color snapshot taken at the end of Apply, restored by Cancel.
    ''' </summary>
    Dim lastColorTheme As Color

    ''' <summary>
    ''' Switches the interface to English at once, on this form, on frmMain and for the splash
    ''' display, and reruns LicenceInitialize, but leaves the registry alone; Apply persists the
    ''' choice and Cancel can still revert it through oldLanguage.
    ''' </summary>
    Private Sub ubstEnglish_usrClick(sender As Object, e As EventArgs) Handles ubstEnglish.usrClick
        ubstEnglish.usrSelect = True
        ubstFrench.usrSelect = False
        mainLanguage = modLanguages.languages.english

        pctMenus.Image = My.Resources.menu_GB
        SetLanguages(mainLanguage)
        setFormLanguage()
        frmMain.SetFormLanguage()
        splashDisplayMustRefresh = True
        LicenceInitialize(mainLicence_V2015)
        mustApplyLanguage = True

    End Sub

    ''' <summary>
    ''' Same sequence as the English button, for French; keep both handlers in step when adding a
    ''' step.
    ''' </summary>
    Private Sub ubstFrench_usrClick(sender As Object, e As EventArgs) Handles ubstFrench.usrClick
        ubstEnglish.usrSelect = False
        ubstFrench.usrSelect = True
        mainLanguage = modLanguages.languages.french
        pctMenus.Image = My.Resources.menu_FR

        SetLanguages(mainLanguage)
        setFormLanguage()
        frmMain.SetFormLanguage()
        splashDisplayMustRefresh = True
        LicenceInitialize(mainLicence_V2015)
        mustApplyLanguage = True
    End Sub

    ''' <summary>
    ''' Order matters: IconSelectionApply runs first and sets DialogResult to OK, which can close
    ''' the form; the Closing handler then sees OK, skips the Cancel path and keeps
    ''' mustApplyLanguage, so the language below is still saved.
    ''' </summary>
    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        Dim registryKey As String
        splashMustHide = False

        ' Every setting of this dialog goes under this one key.
        registryKey = "HKEY_CURRENT_USER\Software\Champollion"

        ' --------------------------------------------------
        ' Verifications avant fermeture
        ' --------------------------------------------------
        ' Icone
        If mustApplyIcon = True Then
            IconSelectionApply()
        End If

        ' --------------------------------------------------
        ' Sauvegardes des données dans la registry
        ' --------------------------------------------------
        ' Couleur actuelle
        SetValue(registryKey, "theme_red", currentBackColor.R)
        ' The color is saved on every Apply, changed or not, as three separate channel values;
        ' alpha is not stored.
        SetValue(registryKey, "theme_green", currentBackColor.G)
        SetValue(registryKey, "theme_blue", currentBackColor.B)

        ' Langue
        If mustApplyLanguage = True Then
            ' Only these four languages are written; any other value of mainLanguage leaves the
            ' stored language as it was.
            Select Case mainLanguage
                Case modLanguages.languages.english
                    SetValue(registryKey, "language", "english")
                Case modLanguages.languages.french
                    SetValue(registryKey, "language", "french")
                Case modLanguages.languages.german
                    SetValue(registryKey, "language", "german")
                Case modLanguages.languages.spanish
                    SetValue(registryKey, "language", "spanish")
            End Select

            mustApplyLanguage = False
        End If

        ' Rapport
        If mustApplyReport = True Then
            mustApplyReport = False
        End If

        ' Show menus
        If chkShowMenus.Checked = True Then
            ' Stored as 1 or 0 and applied to frmMain's menu at the same moment.
            SetValue(registryKey, "showmenu", 1)
            frmMain.mnuMain.Visible = True
        Else
            SetValue(registryKey, "showmenu", 0)
            frmMain.mnuMain.Visible = False
        End If

        ' Show toolbars
        If chkShowToolBars.Checked = True Then
            ' One setting covers both toolbar tabs.
            SetValue(registryKey, "showtoolbars", 1)
            frmMain.tabImageMenu.Visible = True
            frmMain.tabTextButtons.Visible = True
        Else
            SetValue(registryKey, "showtoolbars", 0)
            frmMain.tabImageMenu.Visible = False
            frmMain.tabTextButtons.Visible = False
        End If

        ' What Cancel and the closing box put back from now on
        oldLanguage = mainLanguage
        lastColorTheme = currentBackColor

        '-----------------------------------------
        Hide()
        ' Every exit path (Apply, Cancel, closing) switches the main timer back on; the layout is
        ' then recomputed for the menus and toolbars just shown or hidden.
        frmMain.tmrMain.Enabled = True
        frmMain.ResizeHandle()
    End Sub

    ''' <summary>
    ''' Maps the selected icon button to IconSize 0 for the small button and 1 otherwise, saves it
    ''' as ICONSIZE, then rebuilds frmMain's skin. Setting DialogResult to OK is what lets the
    ''' Closing handler tell a close made by Apply from a dismissal.
    ''' </summary>
    Public Sub IconSelectionApply()
        ' si la taille des images de la liste de choix sont large
        If ubsSmallGraphicIcon.usrSelect = True Then
            IconSize = 0
        Else
            IconSize = 1
        End If

        mustApplyIcon = False
        ' rajout dans la Registry
        SetValue("HKEY_CURRENT_USER\Software\Champollion", "ICONSIZE", IconSize)

        frmMain.SkinSet()

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Only marks the choice; size and skin change when Apply calls IconSelectionApply.
    ''' </summary>
    Private Sub ubsGraphicIcon_usrClick(sender As Object, e As EventArgs) Handles ubsGraphicIcon.usrClick
        ubsGraphicIcon.usrSelect = True
        ubsSmallGraphicIcon.usrSelect = False

        mustApplyIcon = True
    End Sub

    Private Sub ubsSmallGraphicIcon_usrClick(sender As Object, e As EventArgs) Handles ubsSmallGraphicIcon.usrClick
        ubsGraphicIcon.usrSelect = False
        ubsSmallGraphicIcon.usrSelect = True

        mustApplyIcon = True
    End Sub
    ' Annulation du formulaire complet
    Private Sub btnMainCancel_Click(sender As Object, e As EventArgs) Handles btnMainCancel.Click
        Dim registryKey As String
        ' Reverts the live language and color to the snapshot from the last Apply. It also
        ' rewrites the stored language with that snapshot, so a language picked but never applied
        ' does not survive. The icon choice is only dropped, since icons do not change before
        ' Apply.
        mainLanguage = oldLanguage
        registryKey = "HKEY_CURRENT_USER\Software\Champollion"

        ' Besoin de remettre l'ancienne langue si on aplique ce changement!
        mainLanguage = oldLanguage

        SetLanguages(mainLanguage)
        setFormLanguage()
        frmMain.SetFormLanguage()
        splashDisplayMustRefresh = True

        ' Unlike in Apply, this write does not depend on mustApplyLanguage.
        Select Case mainLanguage
            Case modLanguages.languages.english
                SetValue(registryKey, "language", "english")
            Case modLanguages.languages.french
                SetValue(registryKey, "language", "french")
            Case modLanguages.languages.german
                SetValue(registryKey, "language", "german")
            Case modLanguages.languages.spanish
                SetValue(registryKey, "language", "spanish")
        End Select

        mustApplyLanguage = False
        mustApplyIcon = False

        frmMain.tmrMain.Enabled = True
        ' On remet l'ancienne couleur
        currentBackColor = lastColorTheme
        ' The fore color is recomputed from the restored back color before SetColor repaints, as
        ' both color pickers also do.
        SetCurrentForeColor()
        SetColor(currentBackColor)

        ' Fermeture du formulaire
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Same button rule as in SelectedIndexChanged for tabs 0 to 3: Previous is off on the first
    ''' tab and Next on the last; any other index leaves both buttons as they are.
    ''' </summary>
    Private Sub tabMain_TabIndexChanged(sender As Object, e As EventArgs) Handles tabMain.TabIndexChanged
        Select Case tabMain.SelectedIndex
            Case 0
                btnPrevious.Enabled = False
                btnNext.Enabled = True
            Case 1, 2
                btnPrevious.Enabled = True
                btnNext.Enabled = True
            Case 3
                btnPrevious.Enabled = True
                btnNext.Enabled = False
        End Select
    End Sub
    ''' <summary>
    ''' Cancelling every close keeps the form alive so it can be shown again; it is only hidden.
    ''' </summary>
    Private Sub frmIncidentReport_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' Annulation de la fermeture
        e.Cancel = True

        ' Closing the window while it is shown undoes pending changes, as Cancel does (not Apply's own closing)
        If Me.Visible AndAlso DialogResult <> DialogResult.OK Then
            ' Runs before the flags below are reset; the Visible test keeps it from running when
            ' the form is already hidden.
            btnMainCancel_Click(sender, EventArgs.Empty)
        End If

        ' Sous Mono, le DialogResult qu'Appliquer donne (IconSelectionApply) ferme aussitôt : la langue reste à enregistrer
        If DialogResult <> DialogResult.OK Then mustApplyLanguage = False
        ' The icon choice is dropped here in every case; after Apply, IconSelectionApply has
        ' already applied and cleared it.
        mustApplyIcon = False
        frmMain.tmrMain.Enabled = True
        ' Fermeture du formulaire
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Showing tab 2 sets mustApplyIcon, so the next Apply re-saves the icon size and rebuilds the
    ''' skin even without an icon click.
    ''' </summary>
    Private Sub tabMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabMain.SelectedIndexChanged
        ' ----------------------------------------------------------------------
        ' Démarrage avec la liste des langues actives
        ' ----------------------------------------------------------------------
        If tabMain.SelectedIndex = 0 Then
            ' Only English and French have buttons, so any other language leaves both button
            ' states unchanged. Showing this tab also sets mustApplyLanguage, so the next Apply
            ' writes the language even if it did not change.
            Select Case mainLanguage
                Case modLanguages.languages.french
                    ubstEnglish.usrSelect = False
                    ubstFrench.usrSelect = True
                Case modLanguages.languages.english
                    ubstEnglish.usrSelect = True
                    ubstFrench.usrSelect = False
            End Select
            mustApplyLanguage = True
        End If

        ' ----------------------------------------------------------------------
        ' Gestion des boutons de navigation
        ' ----------------------------------------------------------------------
        Select Case tabMain.SelectedIndex
            Case 0
                btnPrevious.Enabled = False
                btnNext.Enabled = True
            Case 1, 2
                btnPrevious.Enabled = True
                btnNext.Enabled = True
            Case 3
                btnPrevious.Enabled = True
                btnNext.Enabled = False
        End Select

        ' ----------------------------------------------------------------------
        ' Vue des icones
        ' ----------------------------------------------------------------------
        If tabMain.SelectedIndex = 2 Then mustApplyIcon = True
    End Sub

    ''' <summary>
    ''' Stores in lastLog a header marking the report as sent by the user, followed by LogRead(3).
    ''' </summary>
    Private Sub btnReportSend_Click(sender As Object, e As EventArgs) Handles btnReportSend.Click
        ' ----------------------------------------------------------------------
        ' Démarre le soumission, après validation
        ' ----------------------------------------------------------------------
        lastLog = "-------------------------------------------" & vbCrLf &
            "Sent by action of the user" & vbCrLf &
            "-------------------------------------------" & vbCrLf &
            LogRead(3)

        ' Hands off to the btnYes click handler, so both send buttons share one sending path.
        btnYes_Click(sender, e)

    End Sub

    ''' <summary>
    ''' Rechecked on each keystroke because the send buttons need some comment text as well as
    ''' attachments within the size limit.
    ''' </summary>
    Private Sub txtUserComments_TextChanged(sender As Object, e As EventArgs) Handles txtUserComments.TextChanged
        ' ----------------------------------------------------------------------
        ' Garde la taille du fichier à la limite de ce qui est permis
        ' ----------------------------------------------------------------------
        FileSizeCheck()
    End Sub

    Private Sub btnAddFile_Click(sender As Object, e As EventArgs) Handles btnAddFile.Click
        ' COUCHE AJOUT DE FICHIERS AU LISTE
        '--------------------------------------------------
        Dim infoFile As FileInfo
        Dim lstItem As ListViewItem
        Dim objItem As ListViewItem
        ' canDoTheAdd turns True when the file is already listed; the item is added only while it
        ' stays False, so picking the same file twice keeps a single entry.
        Dim canDoTheAdd As Boolean

        ' Choix de fichier
        If dlgAddFile.ShowDialog() = DialogResult.OK Then
            ' Verification qu'on ne le possede pas deja
            For Each myfile In dlgAddFile.FileNames

                ' Raecuperation de la valeur du fichier
                infoFile = New FileInfo(myfile)

                canDoTheAdd = False
                ' Verfication de la valeur n - unique a chaque fichier
                For Each objItem In lstAttachedFiles.Items
                    ' Duplicates are found by the full path stored in each item's Tag.
                    If objItem.Tag = infoFile.FullName Then
                        canDoTheAdd = True
                        Exit For
                    End If
                Next

                ' Ajout au liste
                If canDoTheAdd = False Then
                    ' The label is the size in MB to three decimals, then apiMessages_1015, then
                    ' the file name; 1,572,864 bytes gives "(1.500" before the message text. Tag
                    ' keeps the full path that FileSizeCheck reopens.
                    lstItem = New ListViewItem("(" & Format(infoFile.Length / (1024 * 1024), "0.000") & apiMessages_1015 & infoFile.Name)
                    lstItem.Tag = infoFile.FullName
                    lstItem.ToolTipText = infoFile.FullName
                    lstAttachedFiles.Items.Add(lstItem)
                End If
            Next
        End If

        ' Runs even when the dialog was cancelled, so the size label and send buttons are
        ' refreshed either way.
        FileSizeCheck()
        ' FIN COUCHE AJOUT DE fichiers
        '--------------------------------------------------
    End Sub

    Private Sub btnRemoveFile_Click(sender As Object, e As EventArgs) Handles btnRemoveFile.Click
        If IsNothing(lstAttachedFiles.SelectedItems) = False Then
            ' Always removes the first selected item, since SelectedItems shrinks after each
            ' removal; looping until the count reaches zero avoids changing the collection while
            ' enumerating it.
            Do Until lstAttachedFiles.SelectedItems.Count <= 0
                lstAttachedFiles.Items.Remove(lstAttachedFiles.SelectedItems(0))

            Loop
        End If
        FileSizeCheck()
    End Sub
    ''' <summary>
    ''' Sums the current on-disk size of every listed file, re-reading each one from its Tag path; a
    ''' file that no longer exists adds nothing. Files of 3 MB and 2.5 MB total 5,767,168 bytes,
    ''' above the 5,242,880-byte limit, so both send buttons go off whatever the comment holds. A
    ''' total of exactly 5 MB still passes because the test is strictly greater.
    ''' </summary>
    Private Sub FileSizeCheck()
        ' ------------------------------------------------------------------------------
        ' Gestion de la taille du fichier.  Maximum est de 5 Mo.
        ' ------------------------------------------------------------------------------
        Dim fileLen As Long
        Dim fileInf As FileInfo
        Dim fileItem As ListViewItem

        fileLen = 0L

        For Each fileItem In lstAttachedFiles.Items
            fileInf = New FileInfo(fileItem.Tag)

            If fileInf.Exists Then
                fileLen = fileLen + fileInf.Length
            End If
        Next

        If fileLen > 5 * 1024 * 1024 Then
            ' Trop gros
            lblFileSize.ForeColor = Drawing.Color.Red
            lblFileSize.Text = apiMessages_1013
            btnReportSend.Enabled = False
            btnYes.Enabled = False
        Else
            lblFileSize.ForeColor = Drawing.Color.Black
            lblFileSize.Text = apiMessages_247 & Format(fileLen / (1024 * 1024), "0.000") & apiMessages_1014

            ' Within the limit, sending also requires a non-empty comment.
            If txtUserComments.Text.Length > 0 Then
                btnReportSend.Enabled = True
                btnYes.Enabled = True
            Else
                btnReportSend.Enabled = False
                btnYes.Enabled = False
            End If
        End If
    End Sub

    Private Sub lstAttachedFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstAttachedFiles.SelectedIndexChanged
        ' Remove is usable only while at least one attached file is selected.
        If lstAttachedFiles.SelectedIndices.Count > 0 Then
            btnRemoveFile.Enabled = True
        Else
            btnRemoveFile.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The dialog always opens on Wheat rather than on the current theme. The picked color applies
    ''' at once but is stored only by Apply, and Cancel brings back lastColorTheme.
    ''' </summary>
    Private Sub btnSetColor_Click(sender As Object, e As EventArgs) Handles btnSetColor.Click
        ' Showing the various applicable colors
        dlgSetColors.Color = Color.Wheat

        If dlgSetColors.ShowDialog() = DialogResult.OK Then
            ' getting the color from the color picker - tool
            currentBackColor = dlgSetColors.Color
            SetCurrentForeColor()
            SetColor(currentBackColor)
        End If
    End Sub

    Private Sub pctColors_MouseClick(sender As Object, e As MouseEventArgs) Handles pctColors.MouseClick
        Dim oldCursor As Cursor
        ' A missing event argument is replaced by a left click at a fixed point, so the handler
        ' can also be called with Nothing.
        If IsNothing(e) = True Then
            e = New MouseEventArgs(MouseButtons.Left, 1, &H30, 270, Nothing)
        End If
        ' Coordinates are compared with the bitmap's own size, so the clicked point maps to the
        ' pixel read only while the image is shown unscaled; clicks past its width or height are
        ' ignored.
        If e.Button = MouseButtons.Left And e.X < pctColors.Image.Width And
                e.Y < pctColors.Image.Height Then
            oldCursor = Me.Cursor
            Me.Cursor = Cursors.WaitCursor
            ' The palette is disabled under a wait cursor while the whole theme repaints; DoEvents
            ' lets that repaint run before the palette is enabled again.
            pctColors.Enabled = False

            ' getting the color from the color picker - tool
            currentBackColor = CType(pctColors.Image, Bitmap).GetPixel(e.X, e.Y)
            SetCurrentForeColor()
            SetColor(currentBackColor)
            My.Application.DoEvents()
            pctColors.Enabled = True
            Me.Cursor = oldCursor
        End If
    End Sub
End Class
