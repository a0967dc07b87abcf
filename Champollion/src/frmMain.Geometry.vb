Imports System.ComponentModel
Imports ChpExt

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Les étapes de la géométrie : le numéro de tampon (image I##, repères M##) de chacune, la
    ''' première étant l'image d'origine ; geometryStepIndex est celle que montre pnlCompare.
    ''' </summary>
    Dim geometrySteps As New List(Of Integer)
    Dim geometryStepIndex As Integer = 0
    ''' <summary>Réduction de l'image d'origine sur laquelle l'aperçu calcule le redressement.</summary>
    Dim trapezePreviewSource As Bitmap

#Region "Mode géométrie et étapes"
    ''' <summary>
    ''' Entre en géométrie (onglet Géométrie) : l'image ouverte et ses repères deviennent la première
    ''' étape, montrée dans pnlCompare à côté de l'original ; l'aperçu remplace la vignette.
    ''' </summary>
    Friend Sub EnterGeometryMode()
        If geometryModeOn Or IsNothing(pnlMain.GetImage()) Then Exit Sub
        geometryModeOn = True
        geometryModified = False
        DisplayModeSet(1)
        pnlPreview.Visible = False
        geometrySteps.Clear()
        GeometryStepAdd(pnlMain.GetBitmapClone(), GeometryMarkersClone(markersList))
        geometryModified = False
        btnGeometrySave.Enabled = False
        btnGeometrySaveAs.Enabled = False
    End Sub

    ' Les étapes ne se font que sur une image, en géométrie (on y entre au besoin)
    Private Function GeometryReady() As Boolean
        If Not geometryModeOn Then EnterGeometryMode()
        Return geometryModeOn
    End Function

    Private Function GeometryMarkersClone(markers() As markerItem) As markerItem()
        If IsNothing(markers) Then Return Nothing
        Return markers.Select(Function(m) If(IsNothing(m), Nothing, m.clone())).ToArray()
    End Function

    ''' <summary>
    ''' Une nouvelle étape : l'image et ses repères vont dans le tampon suivant, les étapes qu'on
    ''' avait annulées sont oubliées, et pnlCompare la montre.
    ''' </summary>
    Private Sub GeometryStepAdd(result As Bitmap, markers() As markerItem)
        GeometryStepsSync()
        Dim tmpFile As String = GetImageBufferName()
        result.Save(tmpFile, Imaging.ImageFormat.Png)
        MarkersWriteToFile(markers, GetMarkerBufferName(), tmpFile, True)
        If geometrySteps.Count > 0 Then geometrySteps.RemoveRange(geometryStepIndex + 1, geometrySteps.Count - geometryStepIndex - 1)
        geometrySteps.Add(bufferNumber)
        ' Cent tampons tournent : on ne garde pas plus d'étapes qu'eux
        If geometrySteps.Count > 99 Then geometrySteps.RemoveAt(0)
        geometryStepIndex = geometrySteps.Count - 1
        GeometryStepShow(tmpFile, markers)
    End Sub

    ' Les rotations (frmMain.FieldsRotation.vb) écrivent leurs tampons à la suite : ce sont des étapes aussi
    Private Sub GeometryStepsSync()
        If geometrySteps.Count = 0 OrElse geometrySteps(geometryStepIndex) = bufferNumber Then Exit Sub
        Dim current As Integer = geometrySteps(geometryStepIndex)
        geometrySteps.RemoveRange(geometryStepIndex + 1, geometrySteps.Count - geometryStepIndex - 1)
        Do While current <> bufferNumber
            current = (current + 1) Mod 100
            geometrySteps.Add(current)
        Loop
        geometryStepIndex = geometrySteps.Count - 1
    End Sub

    ''' <summary>
    ''' Montre une étape : pnlCompare, l'aperçu et la taille. Elle devient la référence des
    ''' transformations suivantes ; la rotation repart donc de zéro.
    ''' </summary>
    Private Sub GeometryStepShow(tmpFile As String, markers() As markerItem)
        pnlCompare.SecuredSetImageFromFileName(tmpFile)
        pnlCompare.Refresh()
        refRotate = New Bitmap(tmpFile)
        translatedMarkers = markers
        refMarkers = GeometryMarkersClone(markers)
        eslRotation.value = 0
        eslFineRotation.value = 0
        bmpPreview = New Bitmap(pnlCompare.GetImage(), GetPreviewSize(pnlCompare.GetImage()))
        PctPreviewDraw()
        lblDestinationSize.Text = Format(refRotate.Width, "## ##0") & " x " & Format(refRotate.Height, "## ##0")
        geometryModified = True
        btnGeometrySave.Enabled = True
        btnGeometrySaveAs.Enabled = True
        btnGeometryCancel.Enabled = True
        refreshMarkersTimer = 0
    End Sub

    ''' <summary>Annuler / refaire en géométrie : l'étape d'avant ou d'après, relue de ses tampons.</summary>
    Private Sub GeometryStepGo(direction As Integer)
        GeometryStepsSync()
        Dim target As Integer = geometryStepIndex + direction
        If target < 0 Or target >= geometrySteps.Count Then Exit Sub
        geometryStepIndex = target
        ' GetImageBufferName avance d'un tampon : on se place juste avant celui de l'étape
        bufferNumber = (geometrySteps(target) + 99) Mod 100
        Dim tmpFile As String = GetImageBufferName()
        Dim markers() As markerItem = Nothing
        MarkersReadFromFile(markers, GetMarkerBufferName(), True)
        GeometryStepShow(tmpFile, markers)
    End Sub

    ''' <summary>En géométrie, les boutons annuler / refaire suivent les étapes.</summary>
    Private Sub GeometryUndoButtonsUpdate()
        If Not geometryModeOn Then Exit Sub
        GeometryStepsSync()
        btnUndo.Enabled = geometryStepIndex > 0
        btnRedo.Enabled = geometryStepIndex < geometrySteps.Count - 1
        btnGeometryUndo.Enabled = btnUndo.Enabled
        btnGeometryRedo.Enabled = btnRedo.Enabled
    End Sub

    ''' <summary>
    ''' Réglage précédent / suivant : en géométrie l'étape précédente / suivante, sinon les réglages
    ''' de l'image que garde l'historique, remis dans les outils puis appliqués.
    ''' </summary>
    Private Sub btnUndo_Click(sender As Object, e As EventArgs) Handles btnUndo.Click
        If geometryModeOn Then
            GeometryStepGo(-1)
        Else
            ImgProcessHistoryGo(-1)
        End If
    End Sub

    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
        If geometryModeOn Then
            GeometryStepGo(1)
        Else
            ImgProcessHistoryGo(1)
        End If
    End Sub

    Private Sub ImgProcessHistoryGo(direction As Integer)
        If IsNothing(imgProcessHistory) Then Exit Sub
        Dim target As Integer = imgProcessHistoryIndex + direction
        If target < 0 Or target >= imgProcessHistory.Count Then Exit Sub
        imgProcessHistoryIndex = target
        imgProcessUndoRedo = True
        ImgProcessSettingsShow(imgProcessHistory(target).clone())
        ProcessImageHandle()
        UndoRedoButtonsUpdate()
    End Sub

    ''' <summary>Les réglages p dans les outils (réciproque de ImgProcessSettingsRead), sans traiter l'image.</summary>
    Private Sub ImgProcessSettingsShow(p As ImgProcessParameters)
        doNotProcess = True
        trbCombinedContrast.Value = p.trbCombinedContrast
        trbLumOffset.Value = p.trbLumOffset
        trbFilter.Value = p.trbFilter
        rdContrastBySteps.Checked = p.contrastMode <> 0
        rdContrastSimple.Checked = p.contrastMode = 0
        cmbCtrSingleLaw.SelectedIndex = p.contrastSingleLaw
        extSlContrastSimple.value = p.contrastSingleValue
        extSlBandWidth.value = p.contrastBandWidth
        cmbStepsShape.SelectedIndex = p.contrastStepMode
        chkAdvancedContrast.Checked = p.advancedContrasts
        imgProcess.usrContrast = p.usrContrast
        extSlLuminosity.value = p.luminosityValue / 2
        chkInvert.Checked = p.videoInvert
        extSlSaturation.value = If(p.chrominanceValue < 64, p.chrominanceValue - 51, (p.chrominanceValue - 64) / 4)
        chkGradesValues.Checked = p.chromaScale > -1
        If p.chromaScale > -1 Then cmbShadesValue.SelectedIndex = p.chromaScale
        chkContrastByZones.Checked = p.autoExposureByZones
        extSlAutoLum.value = p.autoExposureLumValue
        extSlAutoCtr.value = p.autoExposureCtrValue
        chkAutoLumByZone.Checked = p.autoExposureLuminosity
        chkAutoCtrByZone.Checked = p.autoExposureContrast
        UsrContrastZones1.SetZones(New Point(p.autoExposureHZones, p.autoExposureVZones))
        chkFilterApply.Checked = p.filterEnable
        cmbFilterChoice.SelectedIndex = p.filterType
        extSlFilterPasses.value = p.filterPasses
        eSlFilterSelectivity.value = p.filterSelectivity
        eSlFilterRadius.value = p.filterSize
        eslEffectRatio.value = p.effectRatio * 100
        chkShadeEnlight.Checked = p.shadeEnlightEnable
        rdShadeEnlightByColor.Checked = p.shadeEnlightMode = 1
        rdShadeEnlightByGrey.Checked = p.shadeEnlightMode <> 1
        rdTransitionSmooth.Checked = p.shadeEnlightTransition = 0
        rdTransitionStrict.Checked = p.shadeEnlightTransition <> 0
        lblShadeEnlightSelectedColorShow.BackColor = p.shadeEnlightRefColor
        lblShadeEnlightEnlightColorShow.BackColor = p.shadeEnLightEnlightColor
        extSlShadeSelectivity.value = p.shadeEnLightSelectivity
        doNotProcess = False
    End Sub

    ''' <summary>Annule toute la géométrie : plus de quadrilatère, l'image d'origine revient.</summary>
    Private Sub btnGeometryCancel_Click(sender As Object, e As EventArgs) Handles btnGeometryCancel.Click
        If bgwGeometry.IsBusy Then bgwGeometry.CancelAsync()
        TrapezeSelectionEnd()
        If geometryModeOn And geometrySteps.Count > 0 Then
            GeometryStepsSync()
            geometrySteps.RemoveRange(1, geometrySteps.Count - 1)
            geometryStepIndex = 0
            bufferNumber = geometrySteps(0)
            GeometryStepGo(0)
            geometryModified = False
            btnGeometrySave.Enabled = False
            btnGeometrySaveAs.Enabled = False
        End If
        btnGeometryCancel.Enabled = False
    End Sub
#End Region

#Region "Symétries"
    Private Sub btnSymetryH_Click(sender As Object, e As EventArgs) Handles btnSymetryH.Click
        GeometrySymetry(True)
    End Sub

    Private Sub btnSymetryV_Click(sender As Object, e As EventArgs) Handles btnSymetryV.Click
        GeometrySymetry(False)
    End Sub

    ''' <summary>
    ''' L'étape en miroir : gauche et droite échangées (horizontal), ou haut et bas ; les repères
    ''' suivent, x devenant largeur - 1 - x (ou y, hauteur - 1 - y).
    ''' </summary>
    Private Sub GeometrySymetry(horizontal As Boolean)
        If Not GeometryReady() Then Exit Sub
        Dim reBuffer As Bitmap = pnlCompare.GetBitmapClone()
        reBuffer.RotateFlip(If(horizontal, RotateFlipType.RotateNoneFlipX, RotateFlipType.RotateNoneFlipY))
        Dim markers() As markerItem = GeometryMarkersClone(translatedMarkers)
        If Not IsNothing(markers) Then
            For Each thisMarker As markerItem In markers
                If IsNothing(thisMarker) Then Continue For
                If horizontal Then
                    thisMarker.location.X = reBuffer.Width - 1 - thisMarker.location.X
                Else
                    thisMarker.location.Y = reBuffer.Height - 1 - thisMarker.location.Y
                End If
            Next
        End If
        GeometryStepAdd(reBuffer, markers)
    End Sub
#End Region

#Region "Redressement (trapèze)"
    ''' <summary>
    ''' Premier clic : un quadrilatère se pose sur l'image d'origine, ses coins se tirent à la souris
    ''' (gSelector, dessiné sur pnlMain). Second clic : l'image d'origine est redressée selon lui en
    ''' arrière-plan (bgwGeometry), ses repères avec.
    ''' </summary>
    Private Sub btnTrapeze_Click(sender As Object, e As EventArgs) Handles btnTrapeze.Click
        If Not GeometryReady() Then Exit Sub
        If Not btn13On Then
            Dim size As Point = pnlMain.GetImageSize()
            gSelector = New graphicSelector With {.status = graphicSelectorStatus.draggingVertex, .vertexStyle = vertexShape.square}
            gSelector.SetRectangle(New Point(size.X \ 10, size.Y \ 10), New Point(size.X - size.X \ 10, size.Y - size.Y \ 10))
            btn13On = True
            btnTrapeze.BackColor = SystemColors.Highlight
            btnGeometryCancel.Enabled = True
            pnlMain.Refresh()
            pctGeometryPreview.Invalidate()
            refreshMarkersTimer = 0
        ElseIf Not bgwGeometry.IsBusy Then
            trapezeMain = TrapezeQuadrilateral(1)
            TrapezeSelectionEnd()
            trapezeProcess = New geometryProcessParameters With {.trapeze = trapezeMain}
            barGeometry.Value = 0
            barGeometry.Visible = True
            btnTrapeze.Enabled = False
            bgwGeometry.RunWorkerAsync(New Object() {trapezeProcess, pnlMain.GetBitmapClone()})
        End If
    End Sub

    ''' <summary>
    ''' Le quadrilatère choisi, à l'échelle ratio de l'image d'origine, redressé si demandé : haut
    ''' et bas horizontaux (chkKeepHorizontal), droite et gauche verticaux (chkKeepVertical).
    ''' </summary>
    Private Function TrapezeQuadrilateral(ratio As Single) As quadrilateralSelection
        Dim quad As New quadrilateralSelection
        For i As Integer = 0 To 3
            quad.vertices(i) = New Point(CInt(gSelector.vertices(i).X * ratio), CInt(gSelector.vertices(i).Y * ratio))
        Next
        With quad
            If chkKeepHorizontal.Checked Then
                .vertices(0).Y = (.vertices(0).Y + .vertices(1).Y) \ 2 : .vertices(1).Y = .vertices(0).Y
                .vertices(3).Y = (.vertices(3).Y + .vertices(2).Y) \ 2 : .vertices(2).Y = .vertices(3).Y
            End If
            If chkKeepVertical.Checked Then
                .vertices(0).X = (.vertices(0).X + .vertices(3).X) \ 2 : .vertices(3).X = .vertices(0).X
                .vertices(1).X = (.vertices(1).X + .vertices(2).X) \ 2 : .vertices(2).X = .vertices(1).X
            End If
        End With
        Return quad
    End Function

    Private Sub TrapezeSelectionEnd()
        If Not btn13On Then Exit Sub
        btn13On = False
        gSelector = Nothing
        trapezePreviewSource = Nothing
        btnTrapeze.BackColor = Color.White
        pnlMain.Refresh()
        pctGeometryPreview.Invalidate()
        refreshMarkersTimer = 0
    End Sub

    ' Les contraintes s'appliquent au quadrilatère en cours dès qu'on les coche
    Private Sub chkKeepHorizontal_CheckedChanged(sender As Object, e As EventArgs) Handles chkKeepHorizontal.CheckedChanged
        TrapezeConstraintApply()
    End Sub

    Private Sub chkKeepVertical_CheckedChanged(sender As Object, e As EventArgs) Handles chkKeepVertical.CheckedChanged
        TrapezeConstraintApply()
    End Sub

    Private Sub TrapezeConstraintApply()
        If Not btn13On Or IsNothing(gSelector) Then Exit Sub
        gSelector.vertices = TrapezeQuadrilateral(1).vertices.ToList()
        pnlMain.Refresh()
        pctGeometryPreview.Invalidate()
        refreshMarkersTimer = 0
    End Sub

    ' Un coin lâché sur l'image : l'aperçu du redressement suit
    Private Sub pnlMain_TrapezeMouseUp(e As MouseEventArgs, tE As Point) Handles pnlMain.UsrMouseUp
        If btn13On Then pctGeometryPreview.Invalidate()
    End Sub

    Private Sub bgwGeometry_DoWork(sender As Object, e As DoWorkEventArgs) Handles bgwGeometry.DoWork
        Dim process As geometryProcessParameters = DirectCast(e.Argument(0), geometryProcessParameters)
        Using source As Bitmap = DirectCast(e.Argument(1), Bitmap)
            bgwGeometry.ReportProgress(10)
            Dim result As Bitmap = process.trapeze.TrapezeCorrect(source)
            If bgwGeometry.CancellationPending Then
                result.Dispose()
                e.Cancel = True
                Exit Sub
            End If
            bgwGeometry.ReportProgress(100)
            e.Result = result
        End Using
    End Sub

    Private Sub bgwGeometry_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles bgwGeometry.ProgressChanged
        barGeometry.Value = Math.Max(barGeometry.Minimum, Math.Min(barGeometry.Maximum, e.ProgressPercentage))
    End Sub

    ''' <summary>Le redressement fait : une étape, où les repères de l'original sont portés par la même transformation.</summary>
    Private Sub bgwGeometry_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bgwGeometry.RunWorkerCompleted
        barGeometry.Visible = False
        btnTrapeze.Enabled = True
        If Not IsNothing(e.Error) Then
            ChpExtUtils.LogAddEntry("Exception in bgwGeometry: " & e.Error.Message, 1)
            Exit Sub
        End If
        If e.Cancelled Or Not geometryModeOn Then Exit Sub
        Dim result As Bitmap = DirectCast(e.Result, Bitmap)
        Dim markers() As markerItem = GeometryMarkersClone(markersList)
        If Not IsNothing(markers) Then
            For Each thisMarker As markerItem In markers
                If Not IsNothing(thisMarker) Then thisMarker.location = TrapezePoint(trapezeMain, thisMarker.location, result.Size)
            Next
        End If
        GeometryStepAdd(result, markers)
    End Sub

    ''' <summary>
    ''' Où le redressement met le point p de l'original : la transformation projective inverse de celle
    ''' du carré unité vers le quadrilatère (quadrilateralSelection.SquareToQuad), puis la taille du résultat.
    ''' </summary>
    Private Shared Function TrapezePoint(quad As quadrilateralSelection, p As Point, target As Size) As Point
        Dim m() As Double = quad.SquareToQuad()
        Dim x As Double = p.X + 0.5, y As Double = p.Y + 0.5
        ' Adjointe de [[a b c] [d e f] [g h 1]]
        Dim u As Double = (m(4) - m(5) * m(7)) * x + (m(2) * m(7) - m(1)) * y + (m(1) * m(5) - m(2) * m(4))
        Dim v As Double = (m(5) * m(6) - m(3)) * x + (m(0) - m(2) * m(6)) * y + (m(2) * m(3) - m(0) * m(5))
        Dim w As Double = (m(3) * m(7) - m(4) * m(6)) * x + (m(1) * m(6) - m(0) * m(7)) * y + (m(0) * m(4) - m(1) * m(3))
        Return New Point(CInt(u / w * target.Width - 0.5), CInt(v / w * target.Height - 0.5))
    End Function
#End Region

#Region "Aperçu"
    ' L'aperçu montre le redressement que donnerait le quadrilatère, quand on le demande
    Private Sub chkGeometryPreview_CheckedChanged(sender As Object, e As EventArgs) Handles chkGeometryPreview.CheckedChanged
        pctGeometryPreview.Invalidate()
    End Sub

    ''' <summary>
    ''' Pendant le choix du quadrilatère et avec chkGeometryPreview, l'aperçu montre par-dessus
    ''' l'étape le redressement calculé sur une réduction de l'image d'origine.
    ''' </summary>
    Private Sub pctGeometryPreview_Paint(sender As Object, e As PaintEventArgs) Handles pctGeometryPreview.Paint
        If Not (chkGeometryPreview.Checked And btn13On) OrElse IsNothing(gSelector) OrElse IsNothing(pnlMain.GetImage()) Then Exit Sub
        If IsNothing(trapezePreviewSource) Then trapezePreviewSource = New Bitmap(pnlMain.GetImage(), GetPreviewSize(pnlMain.GetImage()))
        Using corrected As Bitmap = TrapezeQuadrilateral(trapezePreviewSource.Width / pnlMain.GetImage().Width).TrapezeCorrect(trapezePreviewSource)
            Dim shown As Size = GetPreviewSize(corrected)
            e.Graphics.Clear(pctGeometryPreview.BackColor)
            e.Graphics.DrawImage(corrected, (pctGeometryPreview.Width - shown.Width) \ 2, (pctGeometryPreview.Height - shown.Height) \ 2, shown.Width, shown.Height)
        End Using
    End Sub

    ' Quitter l'image pour l'onglet : la loupe ne montre plus rien
    Private Sub tabGeometry_MouseMove(sender As Object, e As MouseEventArgs) Handles tabGeometry.MouseMove
        frmZoom.HideZoomPanel()
    End Sub
#End Region

#Region "Courbe de contraste"
    ''' <summary>Un point de plus sur la courbe, là où l'on a cliqué (ctrX, ctrY, voir pnlContrast).</summary>
    Private Sub mnuCtrAddPoint_Click(sender As Object, e As EventArgs) Handles mnuCtrAddPoint.Click
        ' Même limite que pour un point qu'on tire
        If ctrX > 253 Then ctrX = 253
        imgProcess.usrContrast.PointAdd(ctrX, ctrY)
        ContrastCurveApply()
    End Sub

    Private Sub mnuCtrDelPoint_Click(sender As Object, e As EventArgs) Handles mnuCtrDelPoint.Click
        imgProcess.usrContrast.PointDelete(nodeToBeDeleted)
        ContrastCurveApply()
    End Sub

    ''' <summary>La forme des paliers (paliers, lignes, courbes) de la courbe par paliers.</summary>
    Private Sub cmbStepsShape_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbStepsShape.SelectedIndexChanged
        ContrastCurveApply()
    End Sub

    ' La loi refaite d'après la courbe, redessinée, puis l'image retraitée
    Private Sub ContrastCurveApply()
        ImgProcessSettingsRead()
        BuildContrastLaw(imgProcess, CInt(extSlContrastSimple.value))
        ContrastDisplay(imgProcess)
        ProcessImageHandle()
    End Sub
#End Region

End Class
