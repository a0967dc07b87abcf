Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Repères : enregistrement, repère courant"
    ''' <summary>Le repère donné à la fenêtre de format (thisMarkerDialog), -1 sans.</summary>
    Dim formatMarkerIndex As Integer = -1
    ''' <summary>Vrai pendant que les listes du cadre montrent le repère courant : ce n'est pas un choix.</summary>
    Dim markerFormatLoading As Boolean = False
    ''' <summary>Vrai pendant qu'une recherche remet sa question dans txtMarker_MarkersShow.</summary>
    Dim markerSearchRunning As Boolean = False

    ''' <summary>
    ''' Après une modification des repères : le fichier de repères de l'image est réécrit
    ''' (WriteMarkersForMediaFile), puis les barres, les boutons des liens et l'image les montrent.
    ''' </summary>
    Private Sub MarkersChanged()
        markerModification = True
        markerModified = True
        If Not IsNothing(mediaList) AndAlso mediaIndex >= 0 AndAlso mediaIndex <= UBound(mediaList) Then
            WriteMarkersForMediaFile(mediaList(mediaIndex).filePath, markersList, True)
        End If
        thisMarkerDisplay(currentMarker)
        btnLinkTextToMarkersUpdate(markersList)
        UnlinkMediaButtonUpdate()
        Dim showInter As Boolean = ShowInteractivityButton()
        btnInteractivity_Essential.Enabled = showInter
        btnInteractivity_All.Enabled = showInter
        btnInteractivity_MarkersShow.Enabled = showInter
        mnuInteractivity.Enabled = showInter
        pnlMain.Refresh()
        refreshMarkersTimer = 0
    End Sub

    ''' <summary>Le repère courant, Nothing sans repère.</summary>
    Private Function CurrentMarkerItem() As markerItem
        If IsNothing(markersList) OrElse currentMarker < 0 OrElse currentMarker > UBound(markersList) Then Return Nothing
        Return markersList(currentMarker)
    End Function

    ''' <summary>
    ''' Le premier repère affichable à partir de fromIndex (compris), en avançant de stepSize (1 ou
    ''' -1) et en faisant le tour, dont le texte contient lookFor (tous quand lookFor est vide) ; -1 sans.
    ''' </summary>
    Private Function MarkerFind(fromIndex As Integer, stepSize As Integer, lookFor As String) As Integer
        If IsNothing(markersList) Then Return -1
        Dim count As Integer = markersList.Length
        For k As Integer = 0 To count - 1
            Dim i As Integer = (((fromIndex + stepSize * k) Mod count) + count) Mod count
            Dim thisMarker As markerItem = markersList(i)
            If IsNothing(thisMarker) OrElse thisMarker.category = 2 Then Continue For
            If Len(lookFor) = 0 OrElse If(thisMarker.text, "").IndexOf(lookFor, StringComparison.CurrentCultureIgnoreCase) >= 0 Then Return i
        Next
        Return -1
    End Function

    ''' <summary>Le repère devient le repère courant ; en zoom manuel la vue se centre sur lui.</summary>
    Private Sub MarkerGoTo(markerIndex As Integer)
        If markerIndex < 0 Then Exit Sub
        currentMarker = markerIndex
        thisMarkerDisplay(currentMarker)
        If pnlMain.zoomMode = mediaView.ZoomAreaMethod.absolute Then
            Dim ratio As Single = pnlMain.GetZoomRatio()
            With markersList(currentMarker)
                pnlMain.SetViewArea(New Point(CInt((.location.X + .offset.X) * ratio - pnlMain.Width / 2), CInt((.location.Y + .offset.Y) * ratio - pnlMain.Height / 2)))
            End With
        End If
        pnlMain.Refresh()
        refreshMarkersTimer = 0
    End Sub

    ''' <summary>Le cadre, la taille et le lien du repère courant dans les barres des repères (thisMarkerDisplay).</summary>
    Private Sub MarkerFormatDisplay()
        Dim thisMarker As markerItem = CurrentMarkerItem()
        markerFormatLoading = True
        ' Les formes de la liste sont 1 rectangle, 2 ellipse, 3 rectangle arrondi (markerItem.shape)
        cmbShapeChoose_MarkerFrame.SelectedIndex = If(IsNothing(thisMarker) OrElse thisMarker.shape < 1 OrElse thisMarker.shape > 3, -1, thisMarker.shape - 1)
        cmbLineWidth_MarkerFrame.SelectedIndex = If(IsNothing(thisMarker), -1, Math.Min(10, Math.Max(0, thisMarker.lineWidth)))
        cmbSizeMode_MarkerFrame.SelectedIndex = If(IsNothing(thisMarker), -1, If(thisMarker.sizemode = 0, 0, 1))
        btnShowBackGroundColor_MarkerFrame.Checked = Not IsNothing(thisMarker) AndAlso thisMarker.backColor.A > 0
        markerFormatLoading = False
        btnMarkerUnlink_MarkersModify.Visible = Not IsNothing(thisMarker) AndAlso Len(thisMarker.linkedToTranscription) > 0
    End Sub

    ''' <summary>Montre une des trois barres de l'onglet des repères, à la place des deux autres.</summary>
    Private Sub MarkerStripShow(strip As ToolStrip)
        For Each markerStrip As ToolStrip In New ToolStrip() {tStripMarkersShow, tStripMarkersModify, tStripMarkerFrame}
            markerStrip.Visible = markerStrip Is strip
        Next
        strip.Top = tabMarkers.Padding.Top
    End Sub
#End Region

#Region "tabMarkers show"
    ' Barre suivante : montrer, modifier, cadre, puis de nouveau montrer
    Private Sub btnNextMenu_MarkersShow_Click(sender As Object, e As EventArgs) Handles btnNextMenu_MarkersShow.Click
        MarkerStripShow(tStripMarkersModify)
    End Sub

    Private Sub btnNextMenu_MarkersModify_Click(sender As Object, e As EventArgs) Handles btnNextMenu_MarkersModify.Click
        MarkerStripShow(tStripMarkerFrame)
    End Sub

    Private Sub btnNextMenu_MarkerFrame_Click(sender As Object, e As EventArgs) Handles btnNextMenu_MarkerFrame.Click
        MarkerStripShow(tStripMarkersShow)
    End Sub

    Private Sub btnNextMarker_MarkersShow_Click(sender As Object, e As EventArgs) Handles btnNextMarker_MarkersShow.Click
        MarkerGoTo(MarkerFind(currentMarker + 1, 1, ""))
    End Sub

    Private Sub btnPreviousMarker_MarkersShow_Click(sender As Object, e As EventArgs) Handles btnPreviousMarker_MarkersShow.Click
        MarkerGoTo(MarkerFind(Math.Max(currentMarker, 0) - 1, -1, ""))
    End Sub

    ''' <summary>Va au repère trouvé en laissant la question dans txtMarker_MarkersShow.</summary>
    Private Sub MarkerSearchShow(found As Integer, lookFor As String)
        markerSearchRunning = True
        MarkerGoTo(found)
        txtMarker_MarkersShow.Text = lookFor
        txtMarker_MarkersShow.SelectionStart = lookFor.Length
        markerSearchRunning = False
    End Sub

    ''' <summary>Le repère suivant dont le texte contient celui de txtMarker_MarkersShow.</summary>
    Private Sub btnFindMarker_MarkersShow_Click(sender As Object, e As EventArgs) Handles btnFindMarker_MarkersShow.Click
        Dim lookFor As String = txtMarker_MarkersShow.Text
        Dim found As Integer = MarkerFind(currentMarker + 1, 1, lookFor)
        If found < 0 Then
            MsgBox(apiMessages_786 & vbCrLf & lookFor, MsgBoxStyle.Exclamation, appName)
            Exit Sub
        End If
        MarkerSearchShow(found, lookFor)
    End Sub

    ''' <summary>
    ''' La case cherche en tapant : le premier repère, à partir du repère courant, dont le texte
    ''' contient ce qui est tapé devient le repère courant. Le texte du repère courant, que
    ''' thisMarkerDisplay y met, n'est pas une recherche.
    ''' </summary>
    Private Sub txtMarker_MarkersShow_TextChanged(sender As Object, e As EventArgs) Handles txtMarker_MarkersShow.TextChanged
        Dim thisMarker As markerItem = CurrentMarkerItem()
        Dim lookFor As String = txtMarker_MarkersShow.Text
        If markerSearchRunning OrElse Len(lookFor) = 0 OrElse (Not IsNothing(thisMarker) AndAlso thisMarker.text = lookFor) Then Exit Sub
        Dim found As Integer = MarkerFind(Math.Max(currentMarker, 0), 1, lookFor)
        If found > -1 Then MarkerSearchShow(found, lookFor)
    End Sub

    ''' <summary>La recherche finie, la case montre de nouveau le texte du repère courant.</summary>
    Private Sub txtMarker_MarkersShow_LostFocus(sender As Object, e As EventArgs) Handles txtMarker_MarkersShow.LostFocus
        thisMarkerDisplay(currentMarker)
    End Sub

    Private Sub mnuShowLineMarkers_All_Click(sender As Object, e As EventArgs) Handles mnuShowLineMarkers_All.Click
        mnuShowLineMarkers_All.Checked = Not mnuShowLineMarkers_All.Checked
        mnuShowLineMarkers_MarkersShow.Checked = mnuShowLineMarkers_All.Checked
        pnlMain.Refresh()
        refreshMarkersTimer = 0
    End Sub

    Private Sub mnuShowLineMarkers_MarkersShow_Click(sender As Object, e As EventArgs) Handles mnuShowLineMarkers_MarkersShow.Click
        mnuShowLineMarkers_All_Click(sender, e)
    End Sub

    Private Sub mnuShowGenericMarkers_All_Click(sender As Object, e As EventArgs) Handles mnuShowGenericMarkers_All.Click
        mnuShowGenericMarkers_All.Checked = Not mnuShowGenericMarkers_All.Checked
        mnuShowGenericMarkers_MarkersShow.Checked = mnuShowGenericMarkers_All.Checked
        pnlMain.Refresh()
        refreshMarkersTimer = 0
    End Sub

    Private Sub mnuShowGenericMarkers_MarkersShow_Click(sender As Object, e As EventArgs) Handles mnuShowGenericMarkers_MarkersShow.Click
        mnuShowGenericMarkers_All_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Ouvre la transcription liée : celle du repère courant, sinon la première à laquelle un
    ''' repère de l'image est lié.
    ''' </summary>
    Private Sub btnOpenLinkedText_MarkersShow_Click(sender As Object, e As EventArgs) Handles btnOpenLinkedText_MarkersShow.Click
        Dim thisMarker As markerItem = CurrentMarkerItem()
        Dim linkedText As String = If(IsNothing(thisMarker), "", thisMarker.linkedToTranscription)
        If Len(linkedText) = 0 Then linkedText = FindAllLinkedTranscriptions("", If(markersList, New markerItem() {})).FirstOrDefault()
        If Len(linkedText) = 0 OrElse String.Compare(linkedText, rtfFileName, True) = 0 Then Exit Sub
        If Not RtfSaveBeforeLeaving() Then Exit Sub
        If OpenFileTextHandle(linkedText, False) = 2 Then MsgBox(apiMessages_395 & vbCrLf & linkedText, MsgBoxStyle.Critical, appName)
    End Sub

    Private Sub btnOpenLinkedText_MarkersModify_Click(sender As Object, e As EventArgs) Handles btnOpenLinkedText_MarkersModify.Click
        btnOpenLinkedText_MarkersShow_Click(sender, e)
    End Sub

    Private Sub btnOpenLinkedText_MarkerFrame_Click(sender As Object, e As EventArgs) Handles btnOpenLinkedText_MarkerFrame.Click
        btnOpenLinkedText_MarkersShow_Click(sender, e)
    End Sub

    ' L'étiquette d'état donne le nom du texte lié (btnLinkTextToMarkersUpdate) : un clic l'ouvre
    Private Sub lblMarkerStatus_MarkersShow_Click(sender As Object, e As EventArgs) Handles lblMarkerStatus_MarkersShow.Click
        btnOpenLinkedText_MarkersShow_Click(sender, e)
    End Sub

    Private Sub lblMarkerStatus_MarkersModify_Click(sender As Object, e As EventArgs) Handles lblMarkerStatus_MarkersModify.Click
        btnOpenLinkedText_MarkersShow_Click(sender, e)
    End Sub

    Private Sub lblMarkerStatus_MarkerFrame_Click(sender As Object, e As EventArgs) Handles lblMarkerStatus_MarkerFrame.Click
        btnOpenLinkedText_MarkersShow_Click(sender, e)
    End Sub

    ''' <summary>La loupe, ouverte sur le point de l'image où le menu des repères a été appelé.</summary>
    Private Sub mnuMarkersZoom_Click(sender As Object, e As EventArgs) Handles mnuMarkersZoom.Click
        If IsNothing(pnlMain.GetImage()) Then Exit Sub
        frmZoom.Show()
        frmZoom.ZoomDisplay(pnlMain.GetImage(), lastMousePosition)
    End Sub
#End Region

#Region "tabMarkers modify"
    Private Sub btnMarkerDelete_MarkersModify_Click(sender As Object, e As EventArgs) Handles btnMarkerDelete_MarkersModify.Click, mnuMarkerDelete.Click
        If IsNothing(CurrentMarkerItem()) Then Exit Sub
        Dim kept As List(Of markerItem) = markersList.ToList()
        kept.RemoveAt(currentMarker)
        markersList = If(kept.Count > 0, kept.ToArray(), Nothing)
        ' Le repère qui suivait devient le repère courant
        currentMarker = MarkerFind(currentMarker, 1, "")
        MarkersChanged()
    End Sub

    ''' <summary>
    ''' Ajoute après le repère courant le repère suivant, de même format : pour un repère de ligne,
    ''' celui de la ligne suivante, placé sous lui de l'écart qui le sépare de la ligne précédente ;
    ''' sinon à la place suivante (GetNextMarkerPosition).
    ''' </summary>
    Private Sub btnAddNextMarker_MarkersModify_Click(sender As Object, e As EventArgs) Handles btnAddNextMarker_MarkersModify.Click
        Dim thisMarker As markerItem = CurrentMarkerItem()
        If IsNothing(thisMarker) Then
            btnMarkerAdd_MarkersModify_Click(sender, e)
            Exit Sub
        End If
        Dim nextMarker As markerItem = thisMarker.clone()
        Dim previousLine As markerItem = Nothing
        If thisMarker.isLineNumber > 0 Then
            nextMarker.isLineNumber = thisMarker.isLineNumber + 1
            If thisMarker.text = CStr(thisMarker.isLineNumber) Then nextMarker.text = CStr(nextMarker.isLineNumber)
            previousLine = markersList.FirstOrDefault(Function(m) Not IsNothing(m) AndAlso m.isLineNumber = thisMarker.isLineNumber - 1 AndAlso m.location.Y < thisMarker.location.Y)
        End If
        If IsNothing(previousLine) Then
            nextMarker.location = GetNextMarkerPosition(thisMarker.location)
        Else
            nextMarker.location = New Point(thisMarker.location.X, 2 * thisMarker.location.Y - previousLine.location.Y)
        End If
        Dim markers As List(Of markerItem) = markersList.ToList()
        markers.Insert(currentMarker + 1, nextMarker)
        markersList = markers.ToArray()
        currentMarker += 1
        MarkersChanged()
    End Sub

    ''' <summary>Le texte tapé devient celui du repère courant ; le fichier est écrit quand la case est quittée.</summary>
    Private Sub txtMarker_MarkersModify_TextChanged(sender As Object, e As EventArgs) Handles txtMarker_MarkersModify.TextChanged
        Dim thisMarker As markerItem = CurrentMarkerItem()
        If IsNothing(thisMarker) OrElse thisMarker.text = txtMarker_MarkersModify.Text Then Exit Sub
        thisMarker.text = txtMarker_MarkersModify.Text
        markerModified = True
        pnlMain.Refresh()
        refreshMarkersTimer = 0
    End Sub

    Private Sub txtMarker_MarkersModify_LostFocus(sender As Object, e As EventArgs) Handles txtMarker_MarkersModify.LostFocus
        If Not IsNothing(CurrentMarkerItem()) Then MarkersChanged()
    End Sub

    ''' <summary>Le menu de l'image : le texte du repère courant s'édite dans sa case, dans la barre de modification.</summary>
    Private Sub mnuMarkerText_Click(sender As Object, e As EventArgs) Handles mnuMarkerText.Click
        tabImageMenu.SelectedTab = tabMarkers
        MarkerStripShow(tStripMarkersModify)
        If txtMarker_MarkersModify.IsOnOverflow Then tStripMarkersModify.OverflowButton.ShowDropDown()
        txtMarker_MarkersModify.Focus()
    End Sub

    ''' <summary>
    ''' Numéro (1 pour la première) de la ligne de la transcription où est le curseur, les lignes
    ''' d'objets (images, sauts de page) non comptées (BuildObjectList).
    ''' </summary>
    Private Function TranscriptLineNumber() As Integer
        Dim lineIndex As Integer = rtfExtTranscript.Text.Substring(0, Math.Min(rtfExtTranscript.SelectionStart, rtfExtTranscript.TextLength)).Count(Function(c) c = vbLf)
        Dim objectLines As List(Of Integer) = BuildObjectList(rtfExtTranscript, False)
        Return lineIndex + 1 - If(lineIndex < objectLines.Count, objectLines(lineIndex), 0)
    End Function

    ''' <summary>
    ''' Lie le repère courant à la transcription ouverte, à la ligne de la case du numéro de ligne,
    ''' ou à défaut à celle où est le curseur du texte.
    ''' </summary>
    Private Sub btnMarkerLink_MarkersModify_Click(sender As Object, e As EventArgs) Handles btnMarkerLink_MarkersModify.Click
        Dim thisMarker As markerItem = CurrentMarkerItem()
        If IsNothing(thisMarker) OrElse rtfFileName = noTranscription Then Exit Sub
        Dim lineNumber As Integer = CInt(Val(txtMarkerLineNumber_MarkersModify.Text))
        If lineNumber <= 0 Then lineNumber = TranscriptLineNumber()
        thisMarker.linkedToTranscription = rtfFileName
        thisMarker.isLineNumber = lineNumber
        MarkersChanged()
    End Sub

    Private Sub btnMarkerUnlink_MarkersModify_Click(sender As Object, e As EventArgs) Handles btnMarkerUnlink_MarkersModify.Click
        Dim thisMarker As markerItem = CurrentMarkerItem()
        If IsNothing(thisMarker) Then Exit Sub
        thisMarker.linkedToTranscription = ""
        MarkersChanged()
    End Sub

    Private Sub btnMarkerLinkAll_MarkersModify_Click(sender As Object, e As EventArgs) Handles btnMarkerLinkAll_MarkersModify.Click
        If IsNothing(markersList) OrElse rtfFileName = noTranscription Then Exit Sub
        For Each thisMarker As markerItem In markersList
            If Not IsNothing(thisMarker) AndAlso thisMarker.category <> 2 Then thisMarker.linkedToTranscription = rtfFileName
        Next
        MarkersChanged()
    End Sub

    Private Sub btnMarkerFont_MarkersModify_Click(sender As Object, e As EventArgs) Handles btnMarkerFont_MarkersModify.Click
        Dim thisMarker As markerItem = CurrentMarkerItem()
        If IsNothing(thisMarker) Then Exit Sub
        dlgFontDialog.Font = thisMarker.font
        If dlgFontDialog.ShowDialog() = DialogResult.OK Then
            thisMarker.font = dlgFontDialog.Font
            MarkersChanged()
        End If
    End Sub

    ''' <summary>Une couleur du repère courant, choisie dans dlgColorDialog : getColor la lit, setColor l'écrit.</summary>
    Private Sub MarkerColorChoose(getColor As Func(Of markerItem, Color), setColor As Action(Of markerItem, Color))
        Dim thisMarker As markerItem = CurrentMarkerItem()
        If IsNothing(thisMarker) Then Exit Sub
        dlgColorDialog.Color = getColor(thisMarker)
        If dlgColorDialog.ShowDialog() = DialogResult.OK Then
            setColor(thisMarker, dlgColorDialog.Color)
            MarkersChanged()
        End If
    End Sub

    Private Sub btnMarkerFontColor_MarkersModify_Click(sender As Object, e As EventArgs) Handles btnMarkerFontColor_MarkersModify.Click
        MarkerColorChoose(Function(m) m.fontColor, Sub(m, c) m.fontColor = c)
    End Sub

    ''' <summary>La police et la couleur d'écriture du repère courant passent à tous les repères.</summary>
    Private Sub btnApplyFontAll_MarkersModify_Click(sender As Object, e As EventArgs) Handles btnApplyFontAll_MarkersModify.Click
        Dim model As markerItem = CurrentMarkerItem()
        If IsNothing(model) Then Exit Sub
        For Each thisMarker As markerItem In markersList
            If IsNothing(thisMarker) OrElse thisMarker Is model Then Continue For
            thisMarker.font = DirectCast(model.font.Clone(), Font)
            thisMarker.fontColor = model.fontColor
        Next
        MarkersChanged()
    End Sub

    ''' <summary>
    ''' Le décalage visuel : le repère déplacé depuis son dernier enregistrement garde sa place
    ''' enregistrée (celle que suit l'interactivité) et se dessine, décalé, là où il a été posé.
    ''' </summary>
    Private Sub btnOffsetRecord_MarkersModify_Click(sender As Object, e As EventArgs) Handles btnOffsetRecord_MarkersModify.Click
        Dim thisMarker As markerItem = CurrentMarkerItem()
        If IsNothing(thisMarker) OrElse IsNothing(mediaList) OrElse mediaIndex < 0 OrElse mediaIndex > UBound(mediaList) Then Exit Sub
        Dim saved() As markerItem = Nothing
        GetMarkersForMediaFile(mediaList(mediaIndex).filePath, saved)
        If IsNothing(saved) OrElse currentMarker > UBound(saved) Then Exit Sub
        Dim anchor As Point = saved(currentMarker).location
        thisMarker.offset = New Point(thisMarker.offset.X + thisMarker.location.X - anchor.X, thisMarker.offset.Y + thisMarker.location.Y - anchor.Y)
        thisMarker.location = anchor
        MarkersChanged()
    End Sub

    Private Sub btnOffsetReset_MarkersModify_Click(sender As Object, e As EventArgs) Handles btnOffsetReset_MarkersModify.Click
        Dim thisMarker As markerItem = CurrentMarkerItem()
        If IsNothing(thisMarker) Then Exit Sub
        thisMarker.offset = Point.Empty
        MarkersChanged()
    End Sub

    ''' <summary>Le décalage du repère courant passe à tous les repères de ligne.</summary>
    Private Sub btnOffsetAll_Click(sender As Object, e As EventArgs) Handles btnOffsetAll.Click
        Dim model As markerItem = CurrentMarkerItem()
        If IsNothing(model) Then Exit Sub
        For Each thisMarker As markerItem In markersList
            If Not IsNothing(thisMarker) AndAlso thisMarker.isLineNumber > 0 Then thisMarker.offset = model.offset
        Next
        MarkersChanged()
    End Sub

    Private Sub btnOffsetClearAll_Click(sender As Object, e As EventArgs) Handles btnOffsetClearAll.Click
        If IsNothing(markersList) Then Exit Sub
        For Each thisMarker As markerItem In markersList
            If Not IsNothing(thisMarker) AndAlso thisMarker.isLineNumber > 0 Then thisMarker.offset = Point.Empty
        Next
        MarkersChanged()
    End Sub
#End Region

#Region "tabMarkers frame"
    Private Sub btnLineColor_MarkerFrame_Click(sender As Object, e As EventArgs) Handles btnLineColor_MarkerFrame.Click
        MarkerColorChoose(Function(m) m.lineColor, Sub(m, c) m.lineColor = c)
    End Sub

    Private Sub btnBackGroundColor_MarkerFrame_Click(sender As Object, e As EventArgs) Handles btnBackGroundColor_MarkerFrame.Click
        MarkerColorChoose(Function(m) m.backColor, Sub(m, c) m.backColor = c)
    End Sub

    ''' <summary>Un fond blanc au repère courant, ou plus de fond.</summary>
    Private Sub btnShowBackGroundColor_MarkerFrame_Click(sender As Object, e As EventArgs) Handles btnShowBackGroundColor_MarkerFrame.Click
        Dim thisMarker As markerItem = CurrentMarkerItem()
        If IsNothing(thisMarker) Then Exit Sub
        thisMarker.backColor = If(thisMarker.backColor.A > 0, Color.Transparent, Color.White)
        MarkersChanged()
    End Sub

    Private Sub cmbShapeChoose_MarkerFrame_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbShapeChoose_MarkerFrame.SelectedIndexChanged
        Dim thisMarker As markerItem = CurrentMarkerItem()
        ' Un polygone (forme 4) garde sa forme
        If markerFormatLoading OrElse IsNothing(thisMarker) OrElse cmbShapeChoose_MarkerFrame.SelectedIndex < 0 OrElse thisMarker.shape = 4 Then Exit Sub
        thisMarker.shape = cmbShapeChoose_MarkerFrame.SelectedIndex + 1
        MarkersChanged()
    End Sub

    Private Sub cmbLineWidth_MarkerFrame_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbLineWidth_MarkerFrame.SelectedIndexChanged
        Dim thisMarker As markerItem = CurrentMarkerItem()
        If markerFormatLoading OrElse IsNothing(thisMarker) OrElse cmbLineWidth_MarkerFrame.SelectedIndex < 0 Then Exit Sub
        ' L'entrée 0 est « pas de cadre », les suivantes l'épaisseur du trait
        thisMarker.lineWidth = cmbLineWidth_MarkerFrame.SelectedIndex
        MarkersChanged()
    End Sub

    Private Sub cmbSizeMode_MarkerFrame_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSizeMode_MarkerFrame.SelectedIndexChanged
        Dim thisMarker As markerItem = CurrentMarkerItem()
        If markerFormatLoading OrElse IsNothing(thisMarker) OrElse cmbSizeMode_MarkerFrame.SelectedIndex < 0 Then Exit Sub
        ' 0 : le repère suit le zoom ; 1 : il garde sa taille à l'écran (lisibilité)
        thisMarker.sizemode = cmbSizeMode_MarkerFrame.SelectedIndex
        MarkersChanged()
    End Sub

    ''' <summary>Le cadre, le fond et la taille du repère courant passent à tous les repères.</summary>
    Private Sub btnApplyFrameAll_MarkerFrame_Click(sender As Object, e As EventArgs) Handles btnApplyFrameAll_MarkerFrame.Click
        Dim model As markerItem = CurrentMarkerItem()
        If IsNothing(model) Then Exit Sub
        For Each thisMarker As markerItem In markersList
            If IsNothing(thisMarker) OrElse thisMarker Is model Then Continue For
            thisMarker.lineColor = model.lineColor
            thisMarker.lineWidth = model.lineWidth
            If model.shape <> 4 And thisMarker.shape <> 4 Then thisMarker.shape = model.shape
            thisMarker.backColor = model.backColor
            thisMarker.sizemode = model.sizemode
        Next
        MarkersChanged()
    End Sub

    ''' <summary>Le format du repère courant dans sa fenêtre ; Appliquer le rend (FormatApply).</summary>
    Private Sub mnuMarkersFormat_Click(sender As Object, e As EventArgs) Handles mnuMarkersFormat.Click, mnuMarkerFormat.Click
        Dim thisMarker As markerItem = CurrentMarkerItem()
        If IsNothing(thisMarker) Then Exit Sub
        formatMarkerIndex = currentMarker
        thisMarkerDialog.SetMarker(thisMarker)
        thisMarkerDialog.Show()
        thisMarkerDialog.BringToFront()
    End Sub

    Private Sub thisMarkerDialog_FormatApply(marker As markerItem) Handles thisMarkerDialog.FormatApply
        If IsNothing(markersList) OrElse formatMarkerIndex < 0 OrElse formatMarkerIndex > UBound(markersList) Then Exit Sub
        ' Le repère a pu être déplacé pendant que la fenêtre était ouverte : il garde sa place
        marker.location = markersList(formatMarkerIndex).location
        marker.offset = markersList(formatMarkerIndex).offset
        markersList(formatMarkerIndex) = marker
        currentMarker = formatMarkerIndex
        MarkersChanged()
    End Sub
#End Region

#Region "Numérotation des lignes"
    ''' <summary>
    ''' Les lignes écrites de l'image, de haut en bas, trouvées comme les tranches de
    ''' btnNumberMedia_All_Click : l'encre de chaque rangée (la carte de l'encre quand elle est prête
    ''' pour cette image, sinon les pixels plus sombres que le seuil d'encre par défaut du papier, son
    ''' niveau médian) ; une ligne commence quand elle dépasse 20 % de la rangée la plus encrée et
    ''' finit quand elle retombe sous 10 %. Chaque ligne : de son encre la plus à gauche à la plus à
    ''' droite, de sa première à sa dernière rangée.
    ''' </summary>
    Private Function FindScriptedLines() As List(Of Rectangle)
        Dim lines As New List(Of Rectangle)
        Dim size As Point = pnlMain.GetImageSize()
        Dim source() As Byte = pnlMain.originalImageCache
        If IsNothing(source) OrElse size.X = 0 OrElse size.Y = 0 Then Return lines
        Dim inkMap As GreyBitmap = Nothing
        If Not bgwInkLocator.IsBusy AndAlso Not IsNothing(inkLocatorProcess) AndAlso Not IsNothing(mediaList) AndAlso mediaIndex >= 0 AndAlso
           Not inkLocatorProcess.abort AndAlso inkLocatorProcess.mediaName = mediaList(mediaIndex).filePath AndAlso Not IsNothing(inkLocatorProcess.inkMap) AndAlso
           inkLocatorProcess.inkMap.width = size.X AndAlso inkLocatorProcess.inkMap.height = size.Y Then inkMap = inkLocatorProcess.inkMap

        Dim inkLevel As Integer = 0
        If IsNothing(inkMap) Then
            Dim counts(255) As Integer
            For y As Integer = 0 To size.Y - 1
                For x As Integer = 0 To size.X - 1
                    counts(imgKernels.Grey(source, y * pnlMain.stride + x * 3, 3)) += 1
                Next
            Next
            Dim paper As Integer = 0, seen As Integer = counts(0)
            While seen * 2 < size.X * size.Y
                paper += 1
                seen += counts(paper)
            End While
            inkLevel = CInt(paper * (100 - INKESTIMATORDEFAULT(1)) / 100)
        End If

        Dim rowInk(size.Y - 1) As Integer, rowLeft(size.Y - 1) As Integer, rowRight(size.Y - 1) As Integer
        For y As Integer = 0 To size.Y - 1
            rowLeft(y) = size.X
            rowRight(y) = -1
            For x As Integer = 0 To size.X - 1
                ' Dans la carte : 2 bord et 4 plein sont de l'encre, 1 le papier qui la touche
                Dim isInk As Boolean = If(IsNothing(inkMap), imgKernels.Grey(source, y * pnlMain.stride + x * 3, 3) < inkLevel, (inkMap.GetGreyLevel(x, y) And 6) <> 0)
                If isInk Then
                    rowInk(y) += 1
                    rowLeft(y) = Math.Min(rowLeft(y), x)
                    rowRight(y) = x
                End If
            Next
        Next

        Dim peak As Integer = rowInk.Max()
        If peak = 0 Then Return lines
        Dim top As Integer = -1, left As Integer = 0, right As Integer = 0
        For y As Integer = 0 To size.Y
            Dim ink As Integer = If(y < size.Y, rowInk(y), 0)
            If top < 0 Then
                If ink > peak * 20 / 100 Then
                    top = y
                    left = rowLeft(y)
                    right = rowRight(y)
                End If
            ElseIf ink < peak * 10 / 100 Then
                lines.Add(New Rectangle(left, top, right - left + 1, y - top))
                top = -1
            Else
                left = Math.Min(left, rowLeft(y))
                right = Math.Max(right, rowRight(y))
            End If
        Next
        Return lines
    End Function

    ''' <summary>
    ''' Numérotation rapide : chaque ligne écrite de l'image (FindScriptedLines) reçoit un repère de
    ''' ligne, numéroté à partir du premier numéro demandé (frmLineNumber), à gauche de son début et
    ''' à sa hauteur, lié à la transcription ouverte. Les repères de ligne d'avant sont remplacés.
    ''' </summary>
    Private Sub btnNumberLines_All_Click(sender As Object, e As EventArgs) Handles btnNumberLines_All.Click
        If IsNothing(pnlMain.GetImage()) Then Exit Sub
        If frmLineNumber.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Dim lineNumber As Integer = CInt(frmLineNumber.numFirstLine.Value)
        Dim markers As New List(Of markerItem)
        If Not IsNothing(markersList) Then markers.AddRange(markersList.Where(Function(m) Not IsNothing(m) AndAlso m.isLineNumber <= 0))
        For Each scriptedLine As Rectangle In FindScriptedLines()
            Dim lineMarker As New markerItem(CStr(lineNumber))
            lineMarker.isLineNumber = lineNumber
            lineMarker.location = New Point(Math.Max(0, scriptedLine.X - 30), scriptedLine.Y)
            If rtfFileName <> noTranscription Then lineMarker.linkedToTranscription = rtfFileName
            markers.Add(lineMarker)
            lineNumber += 1
        Next
        markersList = If(markers.Count > 0, markers.ToArray(), Nothing)
        findFirstMarker()
        MarkersChanged()
    End Sub

    Private Sub btnNumberLines_Essential_Click(sender As Object, e As EventArgs) Handles btnNumberLines_Essential.Click
        btnNumberLines_All_Click(sender, e)
    End Sub

    Private Sub mnuFastNumber_Click(sender As Object, e As EventArgs) Handles mnuFastNumber.Click
        btnNumberLines_All_Click(sender, e)
    End Sub

    Private Sub mnuMarkersNumberLines_Click(sender As Object, e As EventArgs) Handles mnuMarkersNumberLines.Click
        btnNumberLines_All_Click(sender, e)
    End Sub
#End Region

End Class
