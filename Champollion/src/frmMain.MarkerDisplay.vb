Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Repères"
    ''' <summary>
    ''' Dessine les repères de l'image sur pnlMain (après son rafraîchissement, voir
    ''' refreshMarkersTimer), le contour du sélecteur graphique, et en géométrie les repères
    ''' transformés et la grille sur pnlCompare.
    ''' </summary>
    Private Sub DrawMediaMarkers()
        If IsNothing(pnlMain.GetImage()) Then Exit Sub
        Using g As Graphics = pnlMain.cGraphics
            Dim zoom As Single = pnlMain.GetZoomRatio()
            ' En zoom manuel cGraphics suit déjà le défilement : le décalage est alors nul
            Dim offset As Point = pnlMain.GetAutoZoomOffset()
            If Not markersHidden AndAlso Not IsNothing(markersList) Then
                For Each thisMarker As markerItem In markersList
                    If IsNothing(thisMarker) OrElse thisMarker.category = 2 Then Continue For
                    If thisMarker.isLineNumber > 0 And Not mnuShowLineMarkers_All.Checked Then Continue For
                    If thisMarker.isLineNumber <= 0 And Not mnuShowGenericMarkers_All.Checked Then Continue For
                    thisMarker.Render(g, zoom, offset)
                Next
            End If
            If Not IsNothing(gSelector) AndAlso gSelector.vertices.Count > 0 Then
                Dim outline(gSelector.vertices.Count - 1) As PointF
                For i As Integer = 0 To gSelector.vertices.Count - 1
                    outline(i) = New PointF(gSelector.vertices(i).X * zoom + offset.X, gSelector.vertices(i).Y * zoom + offset.Y)
                Next
                Using selectorPen As New Pen(gSelector.vertexColor, 1)
                    If outline.Length > 1 Then g.DrawPolygon(selectorPen, outline)
                    If gSelector.vertexStyle = vertexShape.square Then
                        For Each corner As PointF In outline
                            g.DrawRectangle(selectorPen, corner.X - 3, corner.Y - 3, 6, 6)
                        Next
                    End If
                End Using
            End If
        End Using
        If geometryModeOn And chkGeometryDisplayMarkers.Checked And pnlCompare.Visible And Not IsNothing(translatedMarkers) Then
            Using g As Graphics = pnlCompare.cGraphics
                For Each thisMarker As markerItem In translatedMarkers
                    If Not IsNothing(thisMarker) AndAlso thisMarker.category <> 2 Then thisMarker.Render(g, pnlCompare.GetZoomRatio(), pnlCompare.GetAutoZoomOffset())
                Next
            End Using
        End If
        ' La grille (chkGridRows) : eslGrid lignes et autant de colonnes de même taille sur l'étape montrée
        If geometryModeOn And chkGridRows.Checked And eslGrid.value > 1 And pnlCompare.Visible And Not IsNothing(pnlCompare.GetImage()) Then
            Using g As Graphics = pnlCompare.cGraphics
                Dim cells As Integer = CInt(eslGrid.value), offset As Point = pnlCompare.GetAutoZoomOffset()
                Dim w As Single = pnlCompare.GetImage().Width * pnlCompare.GetZoomRatio(), h As Single = pnlCompare.GetImage().Height * pnlCompare.GetZoomRatio()
                For i As Integer = 1 To cells - 1
                    g.DrawLine(Pens.Red, offset.X, offset.Y + i * h / cells, offset.X + w, offset.Y + i * h / cells)
                    g.DrawLine(Pens.Red, offset.X + i * w / cells, offset.Y, offset.X + i * w / cells, offset.Y + h)
                Next
            End Using
        End If
    End Sub

    ''' <summary>currentMarker : le premier repère affichable de l'image, -1 sans repère.</summary>
    Private Sub findFirstMarker()
        currentMarker = -1
        If IsNothing(markersList) Then Exit Sub
        For i As Integer = 0 To UBound(markersList)
            If Not IsNothing(markersList(i)) AndAlso markersList(i).category <> 2 Then
                currentMarker = i
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>Texte et numéro de ligne du repère dans les barres des repères.</summary>
    Private Sub thisMarkerDisplay(markerIndex As Integer)
        Dim hasMarker As Boolean = Not IsNothing(markersList) AndAlso markerIndex > -1 AndAlso markerIndex <= UBound(markersList) AndAlso Not IsNothing(markersList(markerIndex))
        Dim markerCount As Integer = If(IsNothing(markersList), 0, markersList.Count(Function(m) Not IsNothing(m) AndAlso m.category <> 2))
        If hasMarker Then
            txtMarker_MarkersShow.Text = markersList(markerIndex).text
            txtMarker_MarkersModify.Text = markersList(markerIndex).text
            txtMarkerLineNumber_MarkersModify.Text = If(markersList(markerIndex).isLineNumber > 0, CStr(markersList(markerIndex).isLineNumber), "")
        Else
            txtMarker_MarkersShow.Text = ""
            txtMarker_MarkersModify.Text = ""
            txtMarkerLineNumber_MarkersModify.Text = ""
        End If
        txtMarker_MarkersShow.Enabled = hasMarker
        btnNextMarker_MarkersShow.Enabled = markerCount > 1
        btnPreviousMarker_MarkersShow.Enabled = markerCount > 1
        btnShowMarkers_All.Enabled = markerCount > 0
        btnShowMarkers_MarkersShow.Enabled = markerCount > 0
        btnMarkerDelete_MarkersModify.Enabled = hasMarker
        MarkerFormatDisplay()
    End Sub

    ''' <summary>
    ''' Les boutons « texte lié » s'ouvrent quand un repère de l'image est lié à une transcription ;
    ''' l'étiquette d'état en donne le nom.
    ''' </summary>
    Private Sub btnLinkTextToMarkersUpdate(ByRef thisMarkersList() As markerItem)
        Dim linkedText As String = ""
        If Not IsNothing(thisMarkersList) Then
            For Each thisMarker As markerItem In thisMarkersList
                If Not IsNothing(thisMarker) AndAlso Len(thisMarker.linkedToTranscription) > 0 Then
                    linkedText = thisMarker.linkedToTranscription
                    Exit For
                End If
            Next
        End If
        Dim linked As Boolean = Len(linkedText) > 0
        For Each linkButton As ToolStripButton In New ToolStripButton() {btnOpenLinkedText_MarkersShow, btnOpenLinkedText_MarkersModify, btnOpenLinkedText_MarkerFrame}
            linkButton.Enabled = linked
        Next
        For Each statusLabel As ToolStripLabel In New ToolStripLabel() {lblMarkerStatus_MarkersShow, lblMarkerStatus_MarkersModify, lblMarkerStatus_MarkerFrame}
            statusLabel.Text = If(linked, Path.GetFileName(linkedText), "    ")
            statusLabel.Enabled = linked
        Next
    End Sub

    ''' <summary>L'interactivité suit les repères de ligne liés à une transcription : sans eux, rien à suivre.</summary>
    Private Function ShowInteractivityButton() As Boolean
        If IsNothing(markersList) Then Return False
        Return markersList.Any(Function(m) Not IsNothing(m) AndAlso m.isLineNumber > 0 AndAlso Len(m.linkedToTranscription) > 0)
    End Function

    ''' <summary>Montre ou cache les repères de l'image.</summary>
    Private Sub btnMarkers_Click(sender As Object, e As EventArgs) Handles btnMarkers_All.Click, btnMarkers_MarkersShow.Click, btnMarkers_MarkersModify.Click, btnMarkers_MarkerFrame.Click
        markersHidden = Not markersHidden
        btnMarkers_All.Checked = Not markersHidden
        btnMarkers_MarkersShow.Checked = Not markersHidden
        btnMarkers_MarkersModify.Checked = Not markersHidden
        btnMarkers_MarkerFrame.Checked = Not markersHidden
        pnlMain.Refresh()
        refreshMarkersTimer = 0
    End Sub

    ' Le menu de l'image masque ou affiche les repères, selon ce qu'ils sont
    Private Sub mnuHideMarkers_Click(sender As Object, e As EventArgs) Handles mnuHideMarkers.Click
        If Not markersHidden Then btnMarkers_Click(sender, e)
    End Sub

    Private Sub mnuShowMarkers_Click(sender As Object, e As EventArgs) Handles mnuShowMarkers.Click
        If markersHidden Then btnMarkers_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Ajoute un repère (texte et numéro de ligne des champs de la barre) à la suite du dernier, lié
    ''' à la transcription ouverte ; le fichier de repères est écrit.
    ''' </summary>
    Private Sub btnMarkerAdd_MarkersModify_Click(sender As Object, e As EventArgs) Handles btnMarkerAdd_MarkersModify.Click, mnuMarkerAdd.Click
        If IsNothing(pnlMain.GetImage()) Then Exit Sub
        Dim newIndex As Integer = If(IsNothing(markersList), 0, markersList.Length)
        Dim markerText As String = txtMarker_MarkersModify.Text
        If Len(markerText) = 0 Then markerText = apiMessages_511 & " " & (newIndex + 1)
        Dim newMarker As New markerItem(markerText)
        newMarker.isLineNumber = CInt(Val(txtMarkerLineNumber_MarkersModify.Text))
        newMarker.linkedToTranscription = rtfFileName
        If newIndex > 0 AndAlso Not IsNothing(markersList(newIndex - 1)) Then
            newMarker.location = GetNextMarkerPosition(markersList(newIndex - 1).location)
        Else
            newMarker.location = pnlMain.GetActualPosition(New Point(10, 10))
        End If
        ReDim Preserve markersList(newIndex)
        markersList(newIndex) = newMarker
        currentMarker = newIndex
        MarkersChanged()
    End Sub
#End Region

#Region "Interactivité"
    ''' <summary>La fenêtre des réglages de l'interactivité, sur les réglages en cours.</summary>
    Private Sub mnuInteractivitySettings_Click(sender As Object, e As EventArgs) Handles mnuInteractivitySettings_All.Click
        frmInteractivity.SetSettings(mainInteractivity)
        frmInteractivity.Show()
        frmInteractivity.BringToFront()
    End Sub

    ''' <summary>Les réglages appliqués prennent effet au prochain mouvement du pointeur.</summary>
    Private Sub frmInteractivity_SettingsApply(settings As interactivitySettingsItem) Handles frmInteractivity.SettingsApply
        mainInteractivity = settings
        mnuEnlightText_All.Checked = mainInteractivity.textEnlight
        mnuEnlightMarker_All.Checked = mainInteractivity.markerEnlight
        mnuEnlightMarker_MarkersShow.Checked = mainInteractivity.markerEnlight
        mnuShowText_All.Checked = mainInteractivity.showFlyingLabel
        mnuShowText_MarkersShow.Checked = mainInteractivity.showFlyingLabel
        If Not mainInteractivity.markerEnlight Then enlightMarker.Visible = False
        If Not mainInteractivity.showFlyingLabel Then interactiveLabel.Visible = False
    End Sub

    ''' <summary>Surligner ou non le repère de la ligne sous le pointeur.</summary>
    Private Sub mnuEnlightMarker_All_Click(sender As Object, e As EventArgs) Handles mnuEnlightMarker_All.Click
        mainInteractivity.markerEnlight = Not mainInteractivity.markerEnlight
        mnuEnlightMarker_All.Checked = mainInteractivity.markerEnlight
        mnuEnlightMarker_MarkersShow.Checked = mainInteractivity.markerEnlight
        If Not mainInteractivity.markerEnlight Then enlightMarker.Visible = False
    End Sub

    ''' <summary>Montrer ou non la bulle de texte de la ligne sous le pointeur.</summary>
    Private Sub mnuShowText_All_Click(sender As Object, e As EventArgs) Handles mnuShowText_All.Click
        mainInteractivity.showFlyingLabel = Not mainInteractivity.showFlyingLabel
        mnuShowText_All.Checked = mainInteractivity.showFlyingLabel
        mnuShowText_MarkersShow.Checked = mainInteractivity.showFlyingLabel
        If Not mainInteractivity.showFlyingLabel Then interactiveLabel.Visible = False
    End Sub
#End Region

End Class
