Imports System.ComponentModel
Imports System.IO
Imports ChpExt

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Traitement de l'image"
    ''' <summary>Une demande arrivée pendant un traitement : elle est reprise quand il s'achève.</summary>
    Dim imgProcessPending As Boolean = False
    ''' <summary>Réglages du traitement en cours (une copie : l'interface peut changer imgProcess).</summary>
    Dim workingImgProcess As ImgProcessParameters

    ''' <summary>
    ''' Relit les réglages des outils et traite l'image d'origine en arrière-plan (bGWImgProcess) :
    ''' exposition par zones, lumière, contraste, couleurs, filtres. Le résultat remplace l'image
    ''' affichée et son histogramme.
    ''' </summary>
    Public Sub ProcessImageHandle()
        If doNotProcess Then Exit Sub
        If IsNothing(pnlMain.originalImageCache) Then Exit Sub

        ImgProcessSettingsRead()
        If bGWImgProcess.IsBusy Then
            ' Le traitement en cours est abandonné, celui-ci le remplace à sa fin
            imgProcessPending = True
            workingImgProcess.aborted = True
            Exit Sub
        End If

        Dim imgSizeNow As Point = pnlMain.GetImageSize()
        imgProcess.imgWidth = imgSizeNow.X
        imgProcess.imgHeight = imgSizeNow.Y
        imgProcess.stride = pnlMain.stride
        imgProcess.aborted = False
        workingImgProcess = imgProcess.clone()
        currentPercentage = 0
        ProgressBarsShow(True)
        bGWImgProcess.RunWorkerAsync(New Object() {workingImgProcess, pnlMain.originalImageCache.Clone()})
    End Sub

    ''' <summary>Les réglages des outils dans imgProcess (les mêmes champs que ceux d'un préréglage).</summary>
    Private Sub ImgProcessSettingsRead()
        imgProcess.trbCombinedContrast = trbCombinedContrast.Value
        imgProcess.trbLumOffset = trbLumOffset.Value
        imgProcess.trbFilter = trbFilter.Value

        imgProcess.contrastMode = If(rdContrastBySteps.Checked, 1, 0)
        imgProcess.contrastSingleLaw = Math.Max(0, cmbCtrSingleLaw.SelectedIndex)
        imgProcess.contrastSingleValue = CInt(extSlContrastSimple.value)
        imgProcess.contrastBandWidth = CInt(extSlBandWidth.value)
        imgProcess.contrastStepMode = Math.Max(0, cmbStepsShape.SelectedIndex)
        imgProcess.advancedContrasts = chkAdvancedContrast.Checked

        ' Réciproques de l'affichage d'un préréglage (frmSettingsManager.SetSettings)
        imgProcess.luminosityValue = CInt(2 * extSlLuminosity.value)
        imgProcess.videoInvert = chkInvert.Checked
        If extSlSaturation.value < 0 Then
            imgProcess.chrominanceValue = CInt(extSlSaturation.value + 51)
        Else
            imgProcess.chrominanceValue = CInt(64 + 4 * extSlSaturation.value)
        End If
        imgProcess.chromaScale = -1
        If chkGradesValues.Checked And cmbShadesValue.SelectedIndex > -1 And Not IsNothing(pctPeriodicScale.Image) Then
            ' Les fausses couleurs sont l'échelle affichée, une colonne par niveau de gris
            Dim scale As New Bitmap(pctPeriodicScale.Image)
            ReDim imgProcess.chromaValues(255)
            For level As Integer = 0 To Math.Min(255, scale.Width - 1)
                Dim levelColor As Color = scale.GetPixel(level, 0)
                imgProcess.chromaValues(level) = New ImgProcessParameters.chromaItem With {.r = levelColor.R, .g = levelColor.G, .b = levelColor.B}
            Next
            imgProcess.chromaScale = cmbShadesValue.SelectedIndex
        End If

        imgProcess.autoExposureByZones = chkContrastByZones.Checked
        imgProcess.autoExposureLumValue = CInt(extSlAutoLum.value)
        imgProcess.autoExposureCtrValue = CInt(extSlAutoCtr.value)
        imgProcess.autoExposureLuminosity = chkAutoLumByZone.Checked
        imgProcess.autoExposureContrast = chkAutoCtrByZone.Checked
        Dim zones As Point = UsrContrastZones1.GetZones()
        If zones.X > 0 And zones.Y > 0 Then
            imgProcess.autoExposureHZones = zones.X
            imgProcess.autoExposureVZones = zones.Y
        End If

        imgProcess.filterEnable = chkFilterApply.Checked
        imgProcess.filterType = Math.Max(0, cmbFilterChoice.SelectedIndex)
        If chkFilterAdvanced.Checked Then
            imgProcess.filterPasses = CInt(extSlFilterPasses.value)
            imgProcess.filterSelectivity = CInt(eSlFilterSelectivity.value)
            imgProcess.filterSize = CInt(eSlFilterRadius.value)
        Else
            imgProcess.filterPasses = 1
            imgProcess.filterSelectivity = 50
            imgProcess.filterSize = 3
        End If
        imgProcess.effectRatio = CSng(eslEffectRatio.value / 100)

        imgProcess.shadeEnlightEnable = chkShadeEnlight.Checked
        imgProcess.shadeEnlightMode = If(rdShadeEnlightByColor.Checked, 1, 0)
        imgProcess.shadeEnlightTransition = If(rdTransitionSmooth.Checked, 0, 1)
        imgProcess.shadeEnlightRefColor = lblShadeEnlightSelectedColorShow.BackColor
        imgProcess.shadeEnLightEnlightColor = lblShadeEnlightEnlightColorShow.BackColor
        imgProcess.shadeEnLightSelectivity = CInt(extSlShadeSelectivity.value)
    End Sub

    Private Sub bGWImgProcess_DoWork(sender As Object, e As DoWorkEventArgs) Handles bGWImgProcess.DoWork
        Dim p As ImgProcessParameters = DirectCast(e.Argument(0), ImgProcessParameters)
        Dim source() As Byte = DirectCast(e.Argument(1), Byte())
        Dim target(source.Length - 1) As Byte
        Dim swap() As Byte

        If p.autoExposureByZones Then
            p.ContrastByZones(source, target, True)
            swap = source : source = target : target = swap
        End If
        p.LuminosityApply(source, target)
        swap = source : source = target : target = swap
        p.ContrastApply(source, target)
        swap = source : source = target : target = swap
        p.ChrominanceApply(source, target)
        swap = source : source = target : target = swap
        If p.filterEnable Then
            p.FilterApply(source, target, True)
            swap = source : source = target : target = swap
        End If
        e.Result = If(p.aborted, Nothing, source)
    End Sub

    Private Sub bGWImgProcess_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles bGWImgProcess.ProgressChanged
        currentPercentage = Math.Max(0, Math.Min(100, e.ProgressPercentage))
    End Sub

    Private Sub bGWImgProcess_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bGWImgProcess.RunWorkerCompleted
        ProgressBarsShow(False)
        If Not IsNothing(e.Error) Then
            ChpExtUtils.LogAddEntry("Exception in bGWImgProcess: " & e.Error.Message, 1)
        ElseIf Not IsNothing(e.Result) And Not imgProcessPending Then
            Dim processed() As Byte = DirectCast(e.Result, Byte())
            ' Le mélange des encres et l'histogramme « après » partent de l'image traitée
            clonedCache = processed
            pnlMain.SetImageFromCache(processed)
            pnlMain.ImgRefresh()
            ' L'image montrée n'est plus celle du fichier : elle peut être enregistrée
            mnuMediaSave.Enabled = True
            btnSave_Essential.Enabled = True
            btnSave_All.Enabled = True
            btnSave_mediaFiles.Enabled = True
            If InkMixIsSet() Then extSlInkMix_ValueChosen(sender, e)
            ContrastDisplay(workingImgProcess)
            refreshMarkersTimer = 0

            Dim histParam As New histoParam
            histParam.logDisplay = chkPostLog.Checked
            histParam.showBlue = chkPostBlue.Checked
            histParam.showGreen = chkPostGreen.Checked
            histParam.showRed = chkPostRed.Checked
            histParam.showGrey = chkPostGray.Checked
            BuildHistogram(pnlMain, processed, pnlHistPost, histParam, 1, frmSettingsExt.usrsettings.pnlHistPost)

            ' Historique des réglages : un réglage nouveau efface ceux qu'on avait annulés
            If Not imgProcessUndoRedo And Not IsNothing(imgProcessHistory) Then
                If imgProcessHistoryIndex < imgProcessHistory.Count - 1 Then
                    imgProcessHistory.RemoveRange(imgProcessHistoryIndex + 1, imgProcessHistory.Count - imgProcessHistoryIndex - 1)
                End If
                imgProcessHistory.Add(workingImgProcess.clone)
                imgProcessHistoryIndex = imgProcessHistory.Count - 1
            End If
            imgProcessUndoRedo = False
            UndoRedoButtonsUpdate()
        End If
        If imgProcessPending Then
            imgProcessPending = False
            ProcessImageHandle()
        End If
    End Sub

    Private Sub UndoRedoButtonsUpdate()
        ' En géométrie, les boutons suivent les étapes de la géométrie
        If geometryModeOn Then GeometryUndoButtonsUpdate() : Exit Sub
        Dim canUndo As Boolean = Not IsNothing(imgProcessHistory) AndAlso imgProcessHistoryIndex > 0
        Dim canRedo As Boolean = Not IsNothing(imgProcessHistory) AndAlso imgProcessHistoryIndex < imgProcessHistory.Count - 1
        btnUndo.Enabled = canUndo
        btnRedo.Enabled = canRedo
        frmSettingsExt.btnUndo.Enabled = canUndo
        frmSettingsExt.btnRedo.Enabled = canRedo
    End Sub

    ''' <summary>Les boutons de la fenêtre des réglages détachée agissent comme ceux de la barre.</summary>
    Private Sub frmSettingsExt_undoRequested() Handles frmSettingsExt.undoRequested
        btnUndo.PerformClick()
    End Sub

    Private Sub frmSettingsExt_redoRequested() Handles frmSettingsExt.redoRequested
        btnRedo.PerformClick()
    End Sub

    Private Sub ProgressBarsShow(shown As Boolean)
        For Each bar As ToolStripProgressBar In New ToolStripProgressBar() {mainProgressBar_All, mainProgressBar_Disposition, mainProgressBar_mediaFiles,
                                                                             mainProgressBar_mediaList, mainProgressBar_Settings, mainProgressBar_MarkersShow}
            bar.Value = 0
            bar.Visible = shown
        Next
    End Sub

    ''' <summary>
    ''' Exposition automatique : image en gris, loi linéaire, et lumière et contraste choisis pour
    ''' que les niveaux de l'image (hors 2 % les plus sombres et 2 % les plus clairs) couvrent
    ''' toute l'échelle.
    ''' </summary>
    Private Sub btnAutoExposure_Click(sender As Object, e As EventArgs)
        Dim source() As Byte = pnlMain.originalImageCache
        If IsNothing(source) Then Exit Sub
        Dim imgSizeNow As Point = pnlMain.GetImageSize()
        Dim counts(255) As Long
        Dim total As Long = 0
        For y As Integer = 0 To imgSizeNow.Y - 1
            Dim p As Integer = y * pnlMain.stride
            For x As Integer = 0 To imgSizeNow.X - 1
                counts((CInt(source(p)) + source(p + 1) + source(p + 2)) \ 3) += 1
                p += 3
            Next
        Next
        total = imgSizeNow.X * CLng(imgSizeNow.Y)
        If total = 0 Then Exit Sub
        Dim low As Integer = 0, high As Integer = 255
        Dim cumul As Long = 0
        For level As Integer = 0 To 255
            cumul += counts(level)
            If cumul <= total * 0.02 Then low = level
            If cumul < total * 0.98 Then high = level + 1
        Next
        high = Math.Max(high, low + 1)

        doNotProcess = True
        chkInvert.Checked = False
        chkGradesValues.Checked = False
        extSlSaturation.value = -50
        chkFilterApply.Checked = False
        chkContrastByZones.Checked = False
        rdContrastSimple.Checked = True
        cmbCtrSingleLaw.SelectedIndex = 0
        ' La lumière centre les niveaux sur 128 (elle vaut deux fois la réglette), la loi
        ' linéaire 128 + (i - 128) * (1 + v / 50) les étire
        extSlLuminosity.value = Math.Max(-50, Math.Min(50, (128 - (low + high) \ 2) \ 2))
        extSlContrastSimple.value = Math.Max(0, Math.Min(100, CInt(50 * (255 / (high - low) - 1))))
        doNotProcess = False
        ProcessImageHandle()
    End Sub
#End Region

#Region "Loupe"
    ''' <summary>La loupe, quand elle est ouverte, montre l'image agrandie autour du point tE.</summary>
    Private Sub ZoomGlassRefresh(tE As Point)
        If frmZoom.Visible AndAlso Not IsNothing(pnlMain.GetImage()) Then frmZoom.ZoomDisplay(pnlMain.GetImage(), tE)
    End Sub
#End Region

#Region "Géométrie"
    ''' <summary>Fichier tampon de l'image transformée ; un nouveau nom à chaque appel (le précédent reste lu).</summary>
    Private Function GetImageBufferName() As String
        bufferNumber = (bufferNumber + 1) Mod 100
        AssumePathExists(Path.Combine(GetBackupPath(), "temp"))
        Return Path.Combine(GetBackupPath(), "temp", "I" & Format(bufferNumber, "00") & ".png")
    End Function

    ''' <summary>Taille de l'aperçu de la géométrie : l'image réduite à pctGeometryPreview, proportions gardées.</summary>
    Private Function GetPreviewSize(thisImage As Image) As Size
        If IsNothing(thisImage) OrElse thisImage.Width = 0 OrElse thisImage.Height = 0 Then Return New Size(1, 1)
        Dim ratio As Single = Math.Min(pctGeometryPreview.Width / thisImage.Width, pctGeometryPreview.Height / thisImage.Height)
        Return New Size(Math.Max(1, CInt(thisImage.Width * ratio)), Math.Max(1, CInt(thisImage.Height * ratio)))
    End Function

    ''' <summary>Dessine l'aperçu bmpPreview au centre de pctGeometryPreview, avec ses repères si demandé.</summary>
    Private Sub PctPreviewDraw()
        If IsNothing(bmpPreview) Then Exit Sub
        Dim canvas As New Bitmap(Math.Max(1, pctGeometryPreview.Width), Math.Max(1, pctGeometryPreview.Height))
        Dim offset As New Point((canvas.Width - bmpPreview.Width) \ 2, (canvas.Height - bmpPreview.Height) \ 2)
        Using g As Graphics = Graphics.FromImage(canvas)
            g.Clear(pctGeometryPreview.BackColor)
            g.DrawImage(bmpPreview, offset.X, offset.Y, bmpPreview.Width, bmpPreview.Height)
            If chkGeometryDisplayMarkers.Checked And Not IsNothing(translatedMarkers) And Not IsNothing(pnlCompare.GetImage()) Then
                Dim zoom As Single = bmpPreview.Width / pnlCompare.GetImage().Width
                For Each thisMarker As markerItem In translatedMarkers
                    If Not IsNothing(thisMarker) Then thisMarker.clone().Render(g, zoom, offset)
                Next
            End If
        End Using
        If Not IsNothing(pctGeometryPreview.Image) Then pctGeometryPreview.Image.Dispose()
        pctGeometryPreview.Image = canvas
        pctGeometryPreview.Visible = True
        GeometryUndoButtonsUpdate()
    End Sub

    ''' <summary>Quitte la géométrie : l'aperçu et la comparaison se referment, l'onglet précédent revient.</summary>
    Private Sub ExitGeometryMode()
        geometryModeOn = False
        TrapezeSelectionEnd()
        UndoRedoButtonsUpdate()
        btnGeometrySave.Enabled = False
        btnGeometrySaveAs.Enabled = False
        btnGeometryUndo.Enabled = False
        pctGeometryPreview.Visible = False
        pnlPreview.Visible = True
        refRotate = Nothing
        translatedMarkers = Nothing
        refMarkers = Nothing
        DisplayModeSet(0)
        If tabTools.SelectedTab Is tabGeometry Then tabTools.SelectedIndex = lastTabIndex
        refreshMarkersTimer = 0
    End Sub
#End Region

#Region "Editeurs externes"
    ''' <summary>Ouvre l'image dans le programme que le système lui associe ; elle est relue à sa fermeture.</summary>
    Private Sub LaunchExternalImageEditor(fileName As String)
        externalImageEditorProcess = ExternalEditorStart(fileName)
    End Sub

    ''' <summary>Ouvre la transcription dans le programme que le système lui associe ; elle est relue à sa fermeture.</summary>
    Private Sub LaunchExternalTextEditor(fileName As String)
        externalTextEditorProcess = ExternalEditorStart(fileName)
    End Sub

    Private Function ExternalEditorStart(fileName As String) As Process
        Try
            Dim editor As New Process
            editor.StartInfo.FileName = fileName
            editor.StartInfo.UseShellExecute = True
            editor.EnableRaisingEvents = True
            editor.SynchronizingObject = Me
            editor.Start()
            Return editor
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & fileName, MsgBoxStyle.Critical, appName)
            Return Nothing
        End Try
    End Function

    Private Sub externalImageEditorProcess_Exited(sender As Object, e As EventArgs) Handles externalImageEditorProcess.Exited
        ' tmrMain relit l'image deux battements plus tard
        refreshImageTimer = 0
    End Sub

    Private Sub externalTextEditorProcess_Exited(sender As Object, e As EventArgs) Handles externalTextEditorProcess.Exited
        refreshTranscriptionTimer = 0
    End Sub
#End Region

End Class
