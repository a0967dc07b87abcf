Imports System.IO
Imports System.Text
Imports ChpExt

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Ouverture des médias"
    ' Ouvrir une image : l'image choisie, la liste des médias devient celle de son dossier
    Private Sub btnAddMedia_Essential_ButtonClick(sender As Object, e As EventArgs) Handles btnAddMedia_Essential.ButtonClick
        btnAddMedia_All_Click(sender, e)
    End Sub
    Private Sub btnAddMedia_mediaList_ButtonClick(sender As Object, e As EventArgs) Handles btnAddMedia_mediaList.ButtonClick
        btnAddMedia_All_Click(sender, e)
    End Sub
    Private Sub mnuOpenImage_Click(sender As Object, e As EventArgs) Handles mnuOpenImage.Click
        btnAddMedia_All_Click(sender, e)
    End Sub

    ' L'image liée à la transcription ouverte
    Private Sub mnuOpenAssociatedImage_Click(sender As Object, e As EventArgs) Handles mnuOpenAssociatedImage.Click
        btnOpenMatchingMedia_Click(sender, e)
    End Sub

    ' L'éditeur d'images externe
    Private Sub mnuImageExternalEditor_Click(sender As Object, e As EventArgs) Handles mnuImageExternalEditor.Click
        btnImageExternalEditor_All_Click(sender, e)
    End Sub

    ' Un fichier déposé sur l'image : une transcription ou une image
    Private Sub pnlMain_DraggedFile(fileName As String) Handles pnlMain.DraggedFile
        draggedFile = fileName
        DragDropHandle(False)
    End Sub

    ''' <summary>
    ''' Une image venue d'ailleurs (presse-papier, capture d'écran) devient un nouveau média : elle
    ''' est enregistrée en PNG dans le dossier de l'image ouverte (sans image, dans le dossier
    ''' "captures" des données), puis ouverte avec la liste de son dossier.
    ''' </summary>
    Private Sub NewMediaFromImage(picture As Image, namePrefix As String)
        Dim folder As String = Path.Combine(GetDataPath(), "captures")
        If Not IsNothing(mediaList) AndAlso mediaIndex >= 0 AndAlso mediaIndex <= UBound(mediaList) Then
            folder = Path.GetDirectoryName(mediaList(mediaIndex).filePath)
        End If
        AssumePathExists(folder)
        Dim stamp As String = namePrefix & "_" & Now.ToString("yyyyMMdd_HHmmss")
        Dim fileName As String = Path.Combine(folder, stamp & ".png")
        Dim counter As Integer = 1
        While File.Exists(fileName)
            counter += 1
            fileName = Path.Combine(folder, stamp & "_" & counter & ".png")
        End While
        Try
            picture.Save(fileName, Imaging.ImageFormat.Png)
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & fileName, MsgBoxStyle.Critical, appName)
            Exit Sub
        End Try
        OpenGivenMedia(fileName)
    End Sub
#End Region

#Region "Presse-papier"
    ''' <summary>L'image du presse-papier devient un nouveau média (tmrMain n'active ces boutons que quand il en tient une).</summary>
    Private Sub btnImageFromClipboard_All_Click(sender As Object, e As EventArgs) Handles btnImageFromClipboard_All.Click
        Dim picture As Image
        Try
            picture = ClipboardImageGet()
        Catch ex As Exception
            ChpExtUtils.LogAddEntry("Exception in btnImageFromClipboard_All_Click: " & ex.Message, 1)
            MsgBox(ex.Message, MsgBoxStyle.Critical, appName)
            Exit Sub
        End Try
        If IsNothing(picture) Then Exit Sub
        NewMediaFromImage(picture, "clipboard")
        picture.Dispose()
    End Sub
    Private Sub btnImageFromClipBoard_Files_Click(sender As Object, e As EventArgs) Handles btnImageFromClipBoard_Files.Click
        btnImageFromClipboard_All_Click(sender, e)
    End Sub
    Private Sub mnuCopyFromClipboard_Click(sender As Object, e As EventArgs) Handles mnuCopyFromClipboard.Click
        btnImageFromClipboard_All_Click(sender, e)
    End Sub

    ''' <summary>
    ''' L'image du presse-papier (Nothing sans image). Sous X, le presse-papier de Mono ne rend pas
    ''' les images (et échoue sur celle d'un autre programme) : xclip la lit, dans le premier format
    ''' image qu'offre son propriétaire.
    ''' </summary>
    Private Function ClipboardImageGet() As Image
        If Environment.OSVersion.Platform <> PlatformID.Unix Then Return Clipboard.GetImage()
        Dim targets() As String = Encoding.ASCII.GetString(XClipRead("TARGETS")).Split(ChrW(10))
        Dim imageType As String = targets.FirstOrDefault(Function(t) t.StartsWith("image/"))
        If IsNothing(imageType) Then Return Nothing
        Using content As New MemoryStream(XClipRead(imageType.Trim())), picture As Image = Image.FromStream(content)
            Return New Bitmap(picture)
        End Using
    End Function

    ''' <summary>Le contenu du presse-papier dans un format (target) d'X, lu par xclip.</summary>
    Private Function XClipRead(target As String) As Byte()
        Dim reader As New ProcessStartInfo("xclip", "-selection clipboard -o -t " & target) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using xclip As Process = Process.Start(reader), content As New MemoryStream
            ' Lu à part : si ce programme tient lui-même le presse-papier, xclip attend sa réponse
            Dim copy As Task = xclip.StandardOutput.BaseStream.CopyToAsync(content)
            If Not xclip.WaitForExit(5000) Then xclip.Kill()
            copy.Wait(1000)
            Return content.ToArray()
        End Using
    End Function
#End Region

#Region "Capture d'écran"
    ''' <summary>La fenêtre des captures ; chaque zone capturée devient un nouveau média.</summary>
    Private WithEvents screenCaptureWindow As frmScreenCapture

    Private Sub btnScreenCapture_All_Click(sender As Object, e As EventArgs) Handles btnScreenCapture_All.Click
        ' La fenêtre se ferme pour de bon : une nouvelle la remplace alors
        screenCaptureWindow = My.Forms.frmScreenCapture
        globalMode = globalModes.screenCapture
        screenCaptureWindow.Show()
        screenCaptureWindow.Activate()
    End Sub
    Private Sub btnScreenCapture_Essential_Click(sender As Object, e As EventArgs) Handles btnScreenCapture_Essential.Click
        btnScreenCapture_All_Click(sender, e)
    End Sub
    Private Sub btnScreenCapture_Files_Click(sender As Object, e As EventArgs) Handles btnScreenCapture_Files.Click
        btnScreenCapture_All_Click(sender, e)
    End Sub
    Private Sub mnuScreenCapture_Click(sender As Object, e As EventArgs) Handles mnuScreenCapture.Click
        btnScreenCapture_All_Click(sender, e)
    End Sub

    Private Sub screenCaptureWindow_ImageCaptured(capture As Bitmap) Handles screenCaptureWindow.ImageCaptured
        NewMediaFromImage(capture, "capture")
    End Sub

    Private Sub screenCaptureWindow_FormClosed(sender As Object, e As FormClosedEventArgs) Handles screenCaptureWindow.FormClosed
        globalMode = globalModes.none
    End Sub
#End Region

#Region "Liste des médias et projets"
    ' Explorer le projet : la fenêtre de la liste des médias
    Private Sub mnuProjectList_Click(sender As Object, e As EventArgs) Handles mnuProjectList.Click
        mnuMediaList_All_Click(sender, e)
    End Sub
    Private Sub mnuProjectImport_Click(sender As Object, e As EventArgs) Handles mnuProjectImport.Click
        btnProjectImport_Click(sender, e)
    End Sub
    Private Sub mnuProjectExport_Click(sender As Object, e As EventArgs) Handles mnuProjectExport.Click
        btnProjectExport_Click(sender, e)
    End Sub
#End Region

#Region "Affichage"
    ' Affichage simple, comparaisons verticale et horizontale (DisplayModeSet)
    Private Sub mnuMainDisplayNormal_Essential_Click(sender As Object, e As EventArgs) Handles mnuMainDisplayNormal_Essential.Click
        mnuMainDisplayNormal_All_Click(sender, e)
    End Sub
    Private Sub mnuMainDisplayVCompare_Essential_Click(sender As Object, e As EventArgs) Handles mnuMainDisplayVCompare_Essential.Click
        mnuMainDisplayVCompare_All_Click(sender, e)
    End Sub
    Private Sub mnuMainDisplayVCompare_Disposition_Click(sender As Object, e As EventArgs) Handles mnuMainDisplayVCompare_Disposition.Click
        mnuMainDisplayVCompare_All_Click(sender, e)
    End Sub
    Private Sub mnuMainDisplayVCompare_Settings_Click(sender As Object, e As EventArgs) Handles mnuMainDisplayVCompare_Settings.Click
        mnuMainDisplayVCompare_All_Click(sender, e)
    End Sub
    Private Sub mnuMainDisplayHCompare_Essential_Click(sender As Object, e As EventArgs) Handles mnuMainDisplayHCompare_Essential.Click
        mnuMainDisplayHCompare_All_Click(sender, e)
    End Sub
    Private Sub mnuMainDisplayHCompare_Disposition_Click(sender As Object, e As EventArgs) Handles mnuMainDisplayHCompare_Disposition.Click
        mnuMainDisplayHCompare_All_Click(sender, e)
    End Sub
    Private Sub mnuMainDisplayHCompare_Settings_Click(sender As Object, e As EventArgs) Handles mnuMainDisplayHCompare_Settings.Click
        mnuMainDisplayHCompare_All_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Disposition de la fenêtre : l'image à côté du texte (séparateur vertical) ou au-dessus
    ''' (séparateur horizontal). Chaque disposition retrouve la place de son séparateur.
    ''' </summary>
    Private Sub MainSplitSet(splitOrientation As Orientation)
        If sContMain.Orientation <> splitOrientation Then
            changingSplitter = True
            If sContMain.Orientation = Orientation.Vertical Then
                verticalSplitPosition = sContMain.SplitterDistance
            Else
                horizontalSplitPosition = sContMain.SplitterDistance
            End If
            sContMain.Orientation = splitOrientation
            Dim position As Integer = If(splitOrientation = Orientation.Vertical, verticalSplitPosition, horizontalSplitPosition)
            If position <= 0 Then position = If(splitOrientation = Orientation.Vertical, sContMain.Width, sContMain.Height) \ 2
            Try
                sContMain.SplitterDistance = position
            Catch ex As ArgumentException
                ' Une place que la fenêtre, plus petite, ne permet plus : celle par défaut reste
            End Try
            changingSplitter = False
        End If
        mnuDispositionHorizontal.Checked = (splitOrientation = Orientation.Vertical)
        mnuDispositionVertical.Checked = (splitOrientation = Orientation.Horizontal)
        ' L'ajustement du texte n'a de sens que côte à côte (voir LoadNewImage)
        chkTextAutoAdjust.Visible = (splitOrientation = Orientation.Vertical)
        ResizeHandle()
    End Sub

    Private Sub btnMainSplitVertical_All_Click(sender As Object, e As EventArgs) Handles btnMainSplitVertical_All.Click
        MainSplitSet(Orientation.Vertical)
    End Sub
    Private Sub btnMainSplitVertical_Essential_Click(sender As Object, e As EventArgs) Handles btnMainSplitVertical_Essential.Click
        btnMainSplitVertical_All_Click(sender, e)
    End Sub
    Private Sub btnMainSplitVertical_Disposition_Click(sender As Object, e As EventArgs) Handles btnMainSplitVertical_Disposition.Click
        btnMainSplitVertical_All_Click(sender, e)
    End Sub
    Private Sub mnuDispositionHorizontal_Click(sender As Object, e As EventArgs) Handles mnuDispositionHorizontal.Click
        btnMainSplitVertical_All_Click(sender, e)
    End Sub

    Private Sub btnMainSplitHorizontal_All_Click(sender As Object, e As EventArgs) Handles btnMainSplitHorizontal_All.Click
        MainSplitSet(Orientation.Horizontal)
    End Sub
    Private Sub btnMainSplitHorizontal_Essential_Click(sender As Object, e As EventArgs) Handles btnMainSplitHorizontal_Essential.Click
        btnMainSplitHorizontal_All_Click(sender, e)
    End Sub
    Private Sub btnMainSplitHorizontal_Disposition_Click(sender As Object, e As EventArgs) Handles btnMainSplitHorizontal_Disposition.Click
        btnMainSplitHorizontal_All_Click(sender, e)
    End Sub
    Private Sub mnuDispositionVertical_Click(sender As Object, e As EventArgs) Handles mnuDispositionVertical.Click
        btnMainSplitHorizontal_All_Click(sender, e)
    End Sub

    ''' <summary>
    ''' La molette sur l'image règle le zoom manuel (un cran de 120 : 6 %) ; en zoom automatique, le
    ''' premier cran passe en zoom manuel.
    ''' </summary>
    Private Sub pnlMain_UsrMouseWheel(e As MouseEventArgs) Handles pnlMain.UsrMouseWheel
        If IsNothing(pnlMain.GetImage()) Then Exit Sub
        If rdZoomMan.Checked Then
            hScrZoomRatio.value = Math.Max(hScrZoomRatio.minimum, Math.Min(hScrZoomRatio.maximum, CInt(hScrZoomRatio.value + e.Delta / 20)))
        Else
            rdZoomMan.Checked = True
        End If
    End Sub

    ''' <summary>Le pointeur sur l'image de comparaison : son pixel (position, couleur) et la loupe.</summary>
    Private Sub pnlCompare_MouseHovered(e As MouseEventArgs, tE As Point) Handles pnlCompare.MouseHovered
        Dim shown As Bitmap = TryCast(pnlCompare.GetImage(), Bitmap)
        If IsNothing(shown) OrElse tE.X < 0 OrElse tE.Y < 0 OrElse tE.X >= shown.Width OrElse tE.Y >= shown.Height Then Exit Sub
        Dim hoverColor As Color = shown.GetPixel(tE.X, tE.Y)
        Dim gray As Integer = (CInt(hoverColor.R) + hoverColor.G + hoverColor.B) / 3
        lblPixelLocation.Text = "X=" & Str(tE.X) & " Y=" & Str(tE.Y) & " (" & Str(shown.Width) & " x" & Str(shown.Height) & ")"
        lblPixelColor.Text = " R=" & Str(hoverColor.R) & " V=" & Str(hoverColor.G) & " B=" & Str(hoverColor.B) & apiMessages_793 & Str(gray)
        txtColor.BackColor = hoverColor
        If frmZoom.Visible And Not mnuZoomGlassLock.Checked Then frmZoom.ZoomDisplay(shown, tE)
    End Sub
#End Region

#Region "Loupe"
    ''' <summary>Montre ou cache la loupe (ZoomGlassRefresh la remplit quand le pointeur passe sur l'image).</summary>
    Private Sub btnZoomGlass_All_Click(sender As Object, e As EventArgs) Handles btnZoomGlass_All.Click
        If frmZoom.Visible Then
            frmZoom.Hide()
        Else
            frmZoom.Show()
        End If
    End Sub
    Private Sub btnZoomGlass_Essential_Click(sender As Object, e As EventArgs) Handles btnZoomGlass_Essential.Click
        btnZoomGlass_All_Click(sender, e)
    End Sub
    Private Sub btnZoomGlass_Disposition_Click(sender As Object, e As EventArgs) Handles btnZoomGlass_Disposition.Click
        btnZoomGlass_All_Click(sender, e)
    End Sub
    Private Sub mnuZoomGlassDisplay_Click(sender As Object, e As EventArgs) Handles mnuZoomGlassDisplay.Click
        btnZoomGlass_All_Click(sender, e)
    End Sub

    ' Les commandes de la loupe disent ce qu'elles feront (fermer la loupe la cache aussi)
    Private Sub frmZoom_VisibleChanged(sender As Object, e As EventArgs) Handles frmZoom.VisibleChanged
        Dim caption As String = If(frmZoom.Visible, apiMessages_2106, apiMessages_2104)
        For Each glassButton As ToolStripItem In New ToolStripItem() {btnZoomGlass_Essential, btnZoomGlass_All, btnZoomGlass_Disposition, mnuZoomGlassDisplay}
            glassButton.Text = caption
        Next
        btnZoomGlass_Essential.Checked = frmZoom.Visible
        btnZoomGlass_All.Checked = frmZoom.Visible
        btnZoomGlass_Disposition.Checked = frmZoom.Visible
        mnuZoomGlassDisplay.Checked = frmZoom.Visible
        ' Le verrou n'est offert (menu de l'image) que loupe ouverte ; elle se rouvre déverrouillée
        mnuZoomGlassLock.Visible = frmZoom.Visible
        If Not frmZoom.Visible And mnuZoomGlassLock.Checked Then mnuZoomGlassLock_Click(mnuZoomGlassLock, EventArgs.Empty)
    End Sub

    ''' <summary>Verrouillée, la loupe garde la vue qu'elle montre quand le pointeur bouge (frmMain.PanelMouse.vb).</summary>
    Private Sub mnuZoomGlassLock_Click(sender As Object, e As EventArgs) Handles mnuZoomGlassLock.Click
        mnuZoomGlassLock.Checked = Not mnuZoomGlassLock.Checked
        mnuZoomGlassLock.Text = If(mnuZoomGlassLock.Checked, apiMessages_2105, apiMessages_2103)
    End Sub

    ''' <summary>Garder le zoom : l'image suivante s'ouvre avec le zoom de celle-ci (LoadNewImage).</summary>
    Private Sub btnKeepZoom_Click(sender As Object, e As EventArgs) Handles btnKeepZoom.Click
        zoomLocked = Not zoomLocked
        btnKeepZoom.Image = If(zoomLocked, My.Resources.Resources.grp_settings_lock, My.Resources.Resources.grp_settings_unlock)
    End Sub

    ' Le pointeur a quitté l'image pour la barre du zoom : la loupe n'a plus rien à montrer
    Private Sub pnlZoom_MouseMove(sender As Object, e As MouseEventArgs) Handles pnlZoom.MouseMove
        If Not mnuZoomGlassLock.Checked Then frmZoom.HideZoomPanel()
    End Sub

    ' Un clic sur la barre du zoom passe du zoom automatique au zoom manuel et inversement
    Private Sub pnlZoom_MouseClick(sender As Object, e As MouseEventArgs) Handles pnlZoom.MouseClick
        If IsNothing(pnlMain.GetImage()) Then Exit Sub
        If rdZoomMan.Checked Then
            rdAutoZoom.Checked = True
        Else
            rdZoomMan.Checked = True
        End If
    End Sub
#End Region

#Region "Réglages par défaut"
    ''' <summary>Les réglages de l'image reviennent à leurs valeurs neutres, puis l'image est retraitée.</summary>
    Private Sub btnSettingsDefault_All_Click(sender As Object, e As EventArgs) Handles btnSettingsDefault_All.Click
        doNotProcess = True
        ImageSettingsReset()
        doNotProcess = False
        ProcessImageHandle()
    End Sub
    Private Sub btnSettingsDefault_Essential_Click(sender As Object, e As EventArgs) Handles btnSettingsDefault_Essential.Click
        btnSettingsDefault_All_Click(sender, e)
    End Sub
    Private Sub btnSettingsDefault_Settings_Click(sender As Object, e As EventArgs) Handles btnSettingsDefault_Settings.Click
        btnSettingsDefault_All_Click(sender, e)
    End Sub

    ''' <summary>Les outils de l'image à leurs valeurs neutres (à l'ouverture d'une image aussi, voir LoadNewImage).</summary>
    Private Sub ImageSettingsReset()
        extSlContrastSimple.value = 0
        extSlBandWidth.Visible = False
        rdContrastSimple.Checked = True
        cmbCtrSingleLaw.SelectedIndex = 0

        ' The flag is raised while the six ink and paper sliders are zeroed and lowered
        ' right after. Anything that checks noInkMixUpdate therefore sees the resets as
        ' one batch.
        noInkMixUpdate = True
        extSlInkMix.value = 0
        extSlPaperMix.value = 0
        eslInkBorder_Ext.value = 0
        eslInkEdge_Ext.value = 0
        eslInkPlain_Ext.value = 0
        eslPaperRatio.value = 0
        noInkMixUpdate = False

        extSlContrastSimple.value = 0
        extSlLuminosity.value = 0
        extSlSaturation.value = 0
        extSlBandWidth.value = 50

        trbCombinedContrast.Value = 0
        trbFilter.Value = 0
        trbLumOffset.Value = 0

        lblFilterNeutral.Font = New Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        lblLightNeutral.Font = New Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        lblContrastNeutral.Font = New Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)

        chkInvert.Checked = False
        chkGradesValues.Checked = False
        cmbShadesValue.Visible = False

        chkFilterAdvanced.Checked = False
        chkFilterApply.Checked = False
        chkContrastByZones.Checked = False
        eSlFilterRadius.Visible = False
        eSlFilterSelectivity.Visible = False
        cmbFilterChoice.SelectedIndex = 0
    End Sub
#End Region

End Class
