Imports System.ComponentModel

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Boîte à outils"
    Private Sub btnShowTools_Disposition_Click(sender As Object, e As EventArgs) Handles btnShowTools_Disposition.Click
        btnShowTools_All_Click(sender, e)
    End Sub

    Private Sub btnShowTools_Settings_Click(sender As Object, e As EventArgs) Handles btnShowTools_Settings.Click
        btnShowTools_All_Click(sender, e)
    End Sub

    ''' <summary>
    ''' This handler is wired to both btnAutoExposure_Essential and btnAutoExposure, and it forwards
    ''' the click to btnAutoExposure_Click with the original sender.
    ''' </summary>
    Private Sub btnAutoExposure_Essential_Click(sender As Object, e As EventArgs) Handles btnAutoExposure_Essential.Click, btnAutoExposure.Click
        btnAutoExposure_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Le bouton d'aide d'un onglet (btnHelp20 à 27, fichiers helpContextID20 à 27) ne paraît que
    ''' si son fichier existe dans la langue de l'interface.
    ''' </summary>
    Private Sub ToolHelpShow(page As TabPage)
        ' The map is rebuilt on every call. It pairs each tool tab with its help button and that
        ' button's help context id. Tabs that are not in the map, and their buttons, are left
        ' untouched.
        Dim helps As New Dictionary(Of TabPage, KeyValuePair(Of Button, String)) From {
            {tabEssential, New KeyValuePair(Of Button, String)(btnHelp20, helpContextID20)},
            {tabPageContrast, New KeyValuePair(Of Button, String)(btnHelp21, helpContextID21)},
            {tabPageLight, New KeyValuePair(Of Button, String)(btnHelp22, helpContextID22)},
            {tabMeasure, New KeyValuePair(Of Button, String)(btnHelp23, helpContextID23)},
            {tabFilters, New KeyValuePair(Of Button, String)(btnHelp24, helpContextID24)},
            {tabInk, New KeyValuePair(Of Button, String)(btnHelp25, helpContextID25)},
            {tabContrastByZones, New KeyValuePair(Of Button, String)(btnHelp26, helpContextID26)},
            {tabGeometry, New KeyValuePair(Of Button, String)(btnHelp27, helpContextID27)}}
        ' page is Nothing when the mouse event came from a control with no TabPage among its
        ' parents; in that case, and for unlisted tabs, nothing changes.
        If IsNothing(page) OrElse Not helps.ContainsKey(page) Then Exit Sub
        ' The lookup key is GetLanguagePrefix(), a hyphen, then the tab's context id. The button
        ' is hidden when helpList is Nothing or has no exact matching entry.
        helps(page).Key.Visible = Not IsNothing(helpList) AndAlso helpList.IndexOf(GetLanguagePrefix() & "-" & helps(page).Value) > -1
    End Sub

    ''' <summary>Survoler un outil (ou la mesure de l'histogramme) montre son aide.</summary>
    Private Sub tabEssential_MouseMove(sender As Object, e As MouseEventArgs) Handles tabEssential.MouseMove, tabFilters.MouseMove, tabPageContrast.MouseMove,
            tabPageLight.MouseMove, txtPreMeasure.MouseMove
        ' The sender is either a tab page itself or txtPreMeasure nested somewhere inside one, so
        ' the loop climbs the Parent chain until it reaches a TabPage. If no TabPage is found,
        ' page ends as Nothing, DirectCast passes Nothing through, and ToolHelpShow ignores it.
        Dim page As Control = DirectCast(sender, Control)
        While Not IsNothing(page) AndAlso Not TypeOf page Is TabPage
            page = page.Parent
        End While
        ToolHelpShow(DirectCast(page, TabPage))
    End Sub

    ''' <summary>Sans image, la géométrie n'a rien à transformer ; l'onglet quitté est retenu (ExitGeometryMode y revient).</summary>
    Private Sub tabTools_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles tabTools.Selecting
        ' Cancelling here means SelectedIndexChanged never fires for Geometry, so
        ' EnterGeometryMode cannot run without an image in pnlMain.
        If e.TabPage Is tabGeometry AndAlso IsNothing(pnlMain.GetImage()) Then
            e.Cancel = True
            Exit Sub
        End If
        ' Selecting fires before the switch, so SelectedTab is still the tab being left. Its index
        ' is remembered unless that tab is Geometry itself, or unless no tab is selected (index
        ' -1).
        If tabTools.SelectedTab IsNot tabGeometry AndAlso tabTools.SelectedIndex > -1 Then lastTabIndex = tabTools.SelectedIndex
    End Sub

    Private Sub tabTools_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabTools.SelectedIndexChanged
        ' The help button is refreshed for the tab that has just become visible.
        ToolHelpShow(tabTools.SelectedTab)
        ' Choisir l'onglet Géométrie y fait entrer : chacun de ses outils part de l'image ouverte
        If tabTools.SelectedTab Is tabGeometry Then EnterGeometryMode()
        ' Quitter la géométrie : ses modifications sont enregistrées ou abandonnées
        If geometryModeOn AndAlso tabTools.SelectedTab IsNot tabGeometry Then
            ' The question is asked only when the geometry work is modified and not yet saved. A
            ' Yes answer goes to the save handler; a No answer, or having nothing unsaved, leaves
            ' through ExitGeometryMode directly.
            If geometryModified AndAlso Not geometrySaved AndAlso MsgBox(apiMessages_998 & vbCrLf & apiMessages_997, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, appName) = MsgBoxResult.Yes Then
                btnGeometrySave_Click(sender, e)
            Else
                ExitGeometryMode()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both information labels show the same message box.
    ''' </summary>
    Private Sub lblInfo_MouseClick(sender As Object, e As MouseEventArgs) Handles lblInfo.MouseClick, lblInkDetectionInfo.MouseClick
        MsgBox(apiMessages_1446, MsgBoxStyle.Information, apiMessages_1445)
    End Sub

    ''' <summary>
    ''' This menu item reuses the light-green highlighting handler.
    ''' </summary>
    Private Sub mnuTextBackColorLightGreen_Click(sender As Object, e As EventArgs) Handles mnuTextBackColorLightGreen.Click
        mnuEnlightLightGreen_All_Click(sender, e)
    End Sub
#End Region

#Region "Réglettes de l'onglet Essentiel"
    ''' <summary>
    ''' La molette et le relâchement d'une réglette passent par tmrTrackBar : la
    ''' réglette n'est appliquée qu'une fois, 500 ms après son dernier mouvement.
    ''' </summary>
    Private Sub TrackBarDebounce(which As trbList)
        ' Only the most recently touched bar is remembered. If two bars are moved within the
        ' delay, only the last one is applied when the timer fires.
        thisTrackBar = which
        ' Switching the timer off and on again restarts its interval, so each new wheel notch or
        ' release pushes the tick further back.
        tmrTrackBar.Enabled = False
        tmrTrackBar.Enabled = True
    End Sub

    Private Sub tmrTrackBar_Tick(sender As Object, e As EventArgs) Handles tmrTrackBar.Tick
        ' The timer is stopped first so that each burst of movement leads to one tick only.
        tmrTrackBar.Enabled = False
        Select Case thisTrackBar
            Case trbList.trbCombinedContrast
                CombinedContrastApply()
            Case trbList.trbLumOffset
                LumOffsetApply()
            Case trbList.trbFilter
                FilterTrackApply()
        End Select
    End Sub

    ''' <summary>
    ''' Both the release and each wheel notch go through the debounce, never straight to the apply
    ''' method.
    ''' </summary>
    Private Sub trbCombinedContrast_MouseUp(sender As Object, e As EventArgs) Handles trbCombinedContrast.MouseUp, trbCombinedContrast.MouseWheel
        TrackBarDebounce(trbList.trbCombinedContrast)
    End Sub

    Private Sub trbLumOffset_MouseUp(sender As Object, e As EventArgs) Handles trbLumOffset.MouseUp, trbLumOffset.MouseWheel
        TrackBarDebounce(trbList.trbLumOffset)
    End Sub

    Private Sub trbFilter_MouseUp(sender As Object, e As EventArgs) Handles trbFilter.MouseUp, trbFilter.MouseWheel
        TrackBarDebounce(trbList.trbFilter)
    End Sub

    ''' <summary>Le libellé « neutre » est en gras tant que la réglette reste entre -3 et 3.</summary>
    Private Sub trbCombinedContrast_ValueChanged(sender As Object, e As EventArgs) Handles trbCombinedContrast.ValueChanged, trbLumOffset.ValueChanged, trbFilter.ValueChanged
        ' One handler serves all three bars. A bar that is neither the contrast bar nor the light
        ' bar is treated as the filter bar.
        Dim bar As TrackBar = DirectCast(sender, TrackBar)
        Dim neutral As Label = If(bar Is trbCombinedContrast, lblContrastNeutral, If(bar Is trbLumOffset, lblLightNeutral, lblFilterNeutral))
        ' |Value| < 4 is the band from -3 to 3, the same band that CombinedContrastApply and
        ' FilterTrackApply treat as neutral. A new Font is created on each change.
        neutral.Font = New Font("Microsoft Sans Serif", 8.25!, If(Math.Abs(bar.Value) < 4, FontStyle.Bold, FontStyle.Regular))
    End Sub

    ''' <summary>
    ''' Clicking the label sets the bar to 0 and applies at once, without the timer. The Value
    ''' change also goes through ValueChanged, which makes the label bold.
    ''' </summary>
    Private Sub lblContrastNeutral_Click(sender As Object, e As EventArgs) Handles lblContrastNeutral.Click
        trbCombinedContrast.Value = 0
        CombinedContrastApply()
    End Sub

    Private Sub lblLightNeutral_Click(sender As Object, e As EventArgs) Handles lblLightNeutral.Click
        trbLumOffset.Value = 0
        LumOffsetApply()
    End Sub

    Private Sub lblFilterNeutral_Click(sender As Object, e As EventArgs) Handles lblFilterNeutral.Click
        trbFilter.Value = 0
        FilterTrackApply()
    End Sub

    ''' <summary>La lumière : le décalage, plus les 4/5 du contraste quand celui-ci assombrit.</summary>
    Private Function LuminosityFromTrackBars() As Integer
        ' Example: offset 5 and contrast -10 give 5 + (-10/5)*4 = -3. CInt rounds the product, so
        ' contrast -7 adds -5.6, which becomes -6.
        Dim lum As Integer = trbLumOffset.Value
        ' Only a darkening contrast (below -3) feeds into luminosity; positive contrast leaves it
        ' alone.
        If trbCombinedContrast.Value < -3 Then lum += CInt((trbCombinedContrast.Value / 5) * 4)
        ' The sum is clamped to the range of extSlLuminosity, so extreme pairs of bar values
        ' saturate at its minimum or maximum.
        Return Math.Max(extSlLuminosity.minimum, Math.Min(extSlLuminosity.maximum, lum))
    End Function

    ''' <summary>
    ''' Contraste combiné : en dessous de -3 il assombrit (loi gamma), au-dessus de 3 il éclaircit
    ''' les ombres (loi asymptotique) en gris ; entre les deux le contraste redevient neutre.
    ''' </summary>
    Private Sub CombinedContrastApply()
        Dim v As Integer = trbCombinedContrast.Value
        ' doNotProcess stays raised for the whole batch of control changes below. It is cleared
        ' just before the single ProcessImageHandle call at the end.
        doNotProcess = True
        ' The width slider is hidden whatever the bar value, even though a width is set below for
        ' the non-neutral case.
        extSlBandWidth.Visible = False
        rdContrastSimple.Checked = True
        ' The neutral band, -3 to 3, resets the law to index 0 and sets contrast and saturation to
        ' 0.
        If v > -4 And v < 4 Then
            cmbCtrSingleLaw.SelectedIndex = 0
            extSlContrastSimple.value = 0
            extSlSaturation.value = 0
        Else
            ' Example: v = -10 gives law 1 and contrast -8 (four fifths); v = 6 gives law 2 and
            ' contrast 12 (double). Both cases also set the width to 50 and saturation to -50.
            cmbCtrSingleLaw.SelectedIndex = If(v < 0, 1, 2)
            extSlContrastSimple.value = If(v < 0, CInt((v / 5) * 4), v * 2)
            extSlBandWidth.value = 50
            extSlSaturation.value = -50
        End If
        ' Luminosity is recomputed here because it depends on the contrast bar as well as the
        ' offset bar.
        extSlLuminosity.value = LuminosityFromTrackBars()
        ' Applying the Essential bar switches off false colours, their scale combo and contrast by
        ' zones, so that only its own settings shape the result.
        chkGradesValues.Checked = False
        cmbShadesValue.Visible = False
        chkContrastByZones.Checked = False
        doNotProcess = False
        ProcessImageHandle()
    End Sub

    Private Sub LumOffsetApply()
        ' Only luminosity is updated here. The contrast bar still counts through
        ' LuminosityFromTrackBars, but the contrast settings themselves are left as they are.
        extSlLuminosity.value = LuminosityFromTrackBars()
        ProcessImageHandle()
    End Sub

    ''' <summary>Grain : en dessous de -3 un lissage, au-dessus de 3 la netteté, mêlés à l'image selon la réglette.</summary>
    Private Sub FilterTrackApply()
        ' Example: v = -5 checks chkFilterApply, chooses filter 1 and sets the ratio to 10; v = 7
        ' chooses filter 3 with ratio 14. For v = 2 the filter is unchecked, and the choice and
        ' ratio keep their earlier values.
        Dim v As Integer = trbFilter.Value
        doNotProcess = True
        chkFilterApply.Checked = Math.Abs(v) > 3
        If Math.Abs(v) > 3 Then
            chkFilterAdvanced.Checked = False
            cmbFilterChoice.SelectedIndex = If(v < 0, 1, 3)
            eslEffectRatio.value = Math.Abs(v) * 2
        End If
        doNotProcess = False
        ProcessImageHandle()
    End Sub
#End Region

#Region "Contraste"
    Private Sub chkAdvancedContrast_CheckedChanged(sender As Object, e As EventArgs) Handles chkAdvancedContrast.CheckedChanged
        ' Sans le contraste avancé, le contraste redevient simple
        If Not chkAdvancedContrast.Checked Then rdContrastSimple.Checked = True
        ' The simple mode is forced in the line above before the radios are hidden, so a hidden
        ' by-steps mode cannot stay active.
        rdContrastSimple.Visible = chkAdvancedContrast.Checked
        rdContrastBySteps.Visible = chkAdvancedContrast.Checked
        pnlContrast.Visible = chkAdvancedContrast.Checked
        ' The curve panel is redrawn before processing so the display matches the law in use.
        ContrastDisplay(imgProcess)
        ProcessImageHandle()
    End Sub

    Private Sub cmbCtrSingleLaw_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCtrSingleLaw.SelectedIndexChanged
        ' Les lois à bande étroite (3 et 4) ont une largeur
        extSlBandWidth.Visible = (cmbCtrSingleLaw.SelectedIndex = 3 Or cmbCtrSingleLaw.SelectedIndex = 4) And Not rdContrastBySteps.Checked
        ProcessImageHandle()
    End Sub

    ''' <summary>Contraste simple ou par paliers (la courbe de pnlContrast).</summary>
    Private Sub rdContrastBySteps_CheckedChanged(sender As Object, e As EventArgs) Handles rdContrastBySteps.CheckedChanged
        ' A shape is chosen before the combo is first shown, so by-steps mode never starts with an
        ' empty selection.
        If cmbStepsShape.SelectedIndex = -1 Then cmbStepsShape.SelectedIndex = 0
        cmbStepsShape.Visible = rdContrastBySteps.Checked
        cmbCtrSingleLaw.Visible = Not rdContrastBySteps.Checked
        ' Here any law index above 2 shows the width slider.
        extSlBandWidth.Visible = Not rdContrastBySteps.Checked And cmbCtrSingleLaw.SelectedIndex > 2
        ' contrastMode is 1 for steps and 0 for simple. BuildContrastLaw then rebuilds the law
        ' from this mode and the simple contrast value, and ContrastDisplay draws it.
        imgProcess.contrastMode = If(rdContrastBySteps.Checked, 1, 0)
        BuildContrastLaw(imgProcess, CInt(extSlContrastSimple.value))
        ContrastDisplay(imgProcess)
        ProcessImageHandle()
    End Sub

    ''' <summary>
    ''' Courbe par paliers : le bouton gauche prend un sommet et le déplace (les deux extrêmes ne
    ''' bougent que verticalement) ; le bouton droit ouvre le menu de la courbe sur le point cliqué.
    ''' </summary>
    Private Sub pnlContrast_MouseDown(sender As Object, e As MouseEventArgs) Handles pnlContrast.MouseDown
        If Not rdContrastBySteps.Checked Then Exit Sub
        ' Panel Y grows downward while curve levels grow upward, so 255 - e.Y converts the click
        ' into a level. A negative index means no vertex was hit, and MouseMove then has nothing
        ' to drag.
        If e.Button = MouseButtons.Left Then ctrSelectedVertex = imgProcess.usrContrast.GetRectangleAt(e.X, 255 - e.Y)
        If e.Button = MouseButtons.Right Then
            ' X is clamped to 253, the same right bound used when dragging. ctrX and ctrY are kept
            ' for the menu item handlers.
            ctrX = Math.Min(e.X, 253)
            ctrY = 255 - e.Y
            nodeToBeDeleted = imgProcess.usrContrast.GetRectangleAt(ctrX, ctrY)
            ' Only inner vertices can be deleted. Index 0 and index pointCount are the two ends of
            ' the curve.
            mnuCtrDelPoint.Enabled = nodeToBeDeleted > 0 And nodeToBeDeleted < imgProcess.usrContrast.pointCount
            ' Adding stays enabled while pointCount is 10 or less.
            mnuCtrAddPoint.Enabled = imgProcess.usrContrast.pointCount <= 10
            ' Une courbe sans nom (ou du nom donné par la remise à zéro) ne s'enregistre que sous un nom
            mnuCtrSave.Enabled = Not (imgProcess.usrContrast.name = apiMessages_188 Or Len(imgProcess.usrContrast.name) = 0)
            ' The menu opens at the click position inside pnlContrast.
            mnuContrast.Show(pnlContrast, e.X, e.Y)
        End If
    End Sub

    Private Sub pnlContrast_MouseMove(sender As Object, e As MouseEventArgs) Handles pnlContrast.MouseMove
        ' Dragging happens only in by-steps mode, with the left button held and a vertex grabbed
        ' at MouseDown.
        If Not rdContrastBySteps.Checked Or e.Button <> MouseButtons.Left Or ctrSelectedVertex < 0 Then Exit Sub
        With imgProcess.usrContrast
            ' Every vertex, the ends included, moves vertically within 0 to 255.
            .points(ctrSelectedVertex).top = Math.Max(0, Math.Min(255, 255 - e.Y))
            ' Only inner vertices move horizontally. The index returned by PointUpdate becomes the
            ' grabbed vertex, so the drag continues on the index it reports.
            If ctrSelectedVertex > 0 And ctrSelectedVertex < .pointCount Then
                .points(ctrSelectedVertex).left = Math.Max(0, Math.Min(253, e.X))
                ctrSelectedVertex = .PointUpdate(ctrSelectedVertex)
            End If
        End With
        ' The law is rebuilt and the image reprocessed on every mouse move during a drag.
        BuildContrastLaw(imgProcess, CInt(extSlContrastSimple.value))
        ContrastDisplay(imgProcess)
        ProcessImageHandle()
    End Sub

    Private Sub pnlContrast_MouseUp(sender As Object, e As MouseEventArgs) Handles pnlContrast.MouseUp
        ' Releasing drops the grab, so a later MouseMove does nothing until the next MouseDown.
        ' The final rebuild redraws the curve without reprocessing, since the moves already did
        ' that.
        ctrSelectedVertex = -1
        If rdContrastBySteps.Checked And e.Button = MouseButtons.Left Then
            BuildContrastLaw(imgProcess, CInt(extSlContrastSimple.value))
            ContrastDisplay(imgProcess)
        End If
    End Sub
#End Region

#Region "Lumière et couleurs"
    ''' <summary>
    ''' Inverting and contrast by zones only need the image reprocessed.
    ''' </summary>
    Private Sub chkInvert_CheckedChanged(sender As Object, e As EventArgs) Handles chkInvert.CheckedChanged, chkContrastByZones.CheckedChanged
        ProcessImageHandle()
    End Sub

    ''' <summary>Fausses couleurs : l'échelle choisie, répétée selon la périodicité, remplace la saturation.</summary>
    Private Sub chkGradesValues_CheckedChanged(sender As Object, e As EventArgs) Handles chkGradesValues.CheckedChanged
        ' Scale 0 is chosen before the combo is first shown; ChromaScaleDisplay does nothing while
        ' no scale is selected.
        If cmbShadesValue.SelectedIndex = -1 Then cmbShadesValue.SelectedIndex = 0
        cmbShadesValue.Visible = chkGradesValues.Checked
        extSlSaturation.Visible = Not chkGradesValues.Checked
        extSlScalePeriod.Visible = chkGradesValues.Checked
        pctPeriodicScale.Visible = chkGradesValues.Checked
        ' The symmetrize box is shown only when the period is above 1.
        chkChromaScaleSymetrize.Visible = chkGradesValues.Checked And extSlScalePeriod.value > 1
        ' The scale picture is redrawn before processing so that processing uses the current
        ' scale.
        ChromaScaleDisplay()
        ProcessImageHandle()
    End Sub

    Private Sub cmbShadesValue_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbShadesValue.SelectedIndexChanged, chkChromaScaleSymetrize.CheckedChanged
        ChromaScaleDisplay()
        ProcessImageHandle()
    End Sub

    ''' <summary>L'échelle des fausses couleurs dans pctPeriodicScale, d'où ImgProcessSettingsRead la lit.</summary>
    Private Sub ChromaScaleDisplay()
        ' With no scale selected, pctPeriodicScale keeps its previous image.
        If cmbShadesValue.SelectedIndex < 0 Then Exit Sub
        ' ChromaScaleDraw gets the scale index, the period, the symmetry flag and the picture's
        ' size.
        pctPeriodicScale.Image = usrImageSettings.ChromaScaleDraw(cmbShadesValue.SelectedIndex, extSlScalePeriod.value, chkChromaScaleSymetrize.Checked, pctPeriodicScale.Size)
    End Sub

    ''' <summary>
    ''' Les échelles de fausses couleurs (une ligne de 256 niveaux, lue à la ligne 1), dans l'ordre
    ''' de cmbShadesValue : gris, chaleur, chromatique, chromatique étendue, RVB, RVB étendue.
    ''' </summary>
    Friend Shared Function FakeColorsBuild() As ImageList
        ' The list holds six 256×2 images at 32-bit depth, indexed 0 to 5 in the same order as
        ' cmbShadesValue.
        Dim scales As New ImageList With {.ColorDepth = ColorDepth.Depth32Bit, .ImageSize = New Size(256, 2)}
        For scale As Integer = 0 To 5
            ' Both rows receive the same colour for each level.
            Dim bmp As New Bitmap(256, 2)
            For level As Integer = 0 To 255
                Dim c As Color
                Select Case scale
                    Case 0
                        c = Color.FromArgb(level, level, level)
                    Case 1 ' noir, rouge, jaune, blanc
                        ' Red rises over levels 0–85, then green over 85–170, then blue over
                        ' 170–255. Example: level 100 gives R = min(255, 300) = 255, G = 300 - 255
                        ' = 45 and B = 0; level 255 is white.
                        c = Color.FromArgb(Math.Min(255, 3 * level), Math.Max(0, Math.Min(255, 3 * level - 255)), Math.Max(0, 3 * level - 510))
                    Case 2 ' les teintes, du rouge au magenta
                        ' Hue runs from 0 to 300 degrees, so level 255 is magenta (sector 5, f =
                        ' 0) and the scale never wraps back to red.
                        c = HueColor(level * 300 / 255, 1)
                    Case 3 ' les teintes, du noir au blanc
                        c = HueColor(level * 300 / 255, 1)
                        ' Levels 0–47 fade up from black by integer division. Example: level 24
                        ' keeps half of each component.
                        If level < 48 Then c = Color.FromArgb(c.R * level \ 48, c.G * level \ 48, c.B * level \ 48)
                        ' Levels 208–255 blend toward white, reaching full white at 255 since (255
                        ' - 207) \ 48 = 1.
                        If level > 207 Then c = Color.FromArgb(c.R + (255 - c.R) * (level - 207) \ 48, c.G + (255 - c.G) * (level - 207) \ 48, c.B + (255 - c.B) * (level - 207) \ 48)
                    Case 4 ' bleu, vert, rouge
                        ' Example: level 0 is (0,0,255) blue, 128 is (0,255,0) green and 255 is
                        ' (254,1,0), nearly red.
                        If level < 128 Then c = Color.FromArgb(0, 2 * level, 255 - 2 * level) Else c = Color.FromArgb(2 * level - 256, 511 - 2 * level, 0)
                    Case Else ' noir, bleu, vert, rouge, blanc
                        ' The scale is four bands of 64 levels. t rises from 0 to 252 within each
                        ' band.
                        Dim t As Integer = (level Mod 64) * 4
                        ' Band 0 goes from black to blue, band 1 from blue to green, band 2 from
                        ' green to red, and band 3 from red to white.
                        Select Case level \ 64
                            Case 0 : c = Color.FromArgb(0, 0, t)
                            Case 1 : c = Color.FromArgb(0, t, 255 - t)
                            Case 2 : c = Color.FromArgb(t, 255 - t, 0)
                            Case Else : c = Color.FromArgb(255, t, t)
                        End Select
                End Select
                bmp.SetPixel(level, 0, c)
                bmp.SetPixel(level, 1, c)
            Next
            scales.Images.Add(bmp)
        Next
        Return scales
    End Function

    ''' <summary>La couleur pure de la teinte hue (en degrés), à la luminosité value (0 à 1).</summary>
    Private Shared Function HueColor(hue As Double, value As Double) As Color
        ' hue/60 picks one of six 60-degree sectors; Mod 6 wraps 360 back to sector 0. f is the
        ' position within the sector, from 0 to 1.
        Dim sector As Integer = CInt(Math.Floor(hue / 60)) Mod 6
        Dim f As Double = hue / 60 - Math.Floor(hue / 60)
        ' Example: hue 90 with value 1 gives sector 1 and f = 0.5; falling = CInt(127.5) = 128, so
        ' the colour is (128,255,0).
        Dim v As Integer = CInt(255 * value), rising As Integer = CInt(255 * value * f), falling As Integer = CInt(255 * value * (1 - f))
        Select Case sector
            Case 0 : Return Color.FromArgb(v, rising, 0)
            Case 1 : Return Color.FromArgb(falling, v, 0)
            Case 2 : Return Color.FromArgb(0, v, rising)
            Case 3 : Return Color.FromArgb(0, falling, v)
            Case 4 : Return Color.FromArgb(rising, 0, v)
            Case Else : Return Color.FromArgb(v, 0, falling)
        End Select
    End Function

    ''' <summary>Éclaircir l'ombre : une couleur (ou un gris) de l'image est mêlée à la couleur choisie.</summary>
    Private Sub chkShadeEnlight_CheckedChanged(sender As Object, e As EventArgs) Handles chkShadeEnlight.CheckedChanged
        ' One loop toggles the whole group. The luminosity slider is handled apart because it also
        ' depends on grey mode.
        For Each shadeControl As Control In New Control() {lblShadeEnlightEnlightColorShow, lblShadeEnlightEnlightColor, lblShadeEnlightSelectedColor,
                                                           lblShadeEnlightSelectedColorShow, rdShadeEnlightByColor, rdShadeEnlightByGrey, pnRdSelectMode,
                                                           rdTransitionSmooth, rdTransitionStrict, btnShadeEnlightColorPeek, extSlShadeSelectivity}
            shadeControl.Visible = chkShadeEnlight.Checked
        Next
        extSlShadeEnlightLuminosity.Visible = chkShadeEnlight.Checked And rdShadeEnlightByGrey.Checked
        ProcessImageHandle()
    End Sub

    ''' <summary>
    ''' The slider visibility is recomputed whenever this radio changes, checked or not. Processing
    ''' happens only when it becomes checked.
    ''' </summary>
    Private Sub rdShadeEnlightByGrey_CheckedChanged(sender As Object, e As EventArgs) Handles rdShadeEnlightByGrey.CheckedChanged
        extSlShadeEnlightLuminosity.Visible = chkShadeEnlight.Checked And rdShadeEnlightByGrey.Checked
        If rdShadeEnlightByGrey.Checked Then
            ' La couleur prélevée devient son gris
            lblShadeEnlightSelectedColorShow_BackColorChanged(sender, e)
            ProcessImageHandle()
        End If
    End Sub

    Private Sub rdShadeEnlightByColor_CheckedChanged(sender As Object, e As EventArgs) Handles rdShadeEnlightByColor.CheckedChanged
        If rdShadeEnlightByColor.Checked Then
            ' La couleur prélevée revient
            lblShadeEnlightSelectedColorShow.BackColor = shadeEnlightTrueRefColor
            ProcessImageHandle()
        End If
    End Sub

    Private Sub rdTransitionSmooth_CheckedChanged(sender As Object, e As EventArgs) Handles rdTransitionSmooth.CheckedChanged, rdTransitionStrict.CheckedChanged
        ' Both radios share this handler, and only the one becoming checked reprocesses; the one
        ' being unchecked is ignored.
        If DirectCast(sender, RadioButton).Checked Then ProcessImageHandle()
    End Sub

    ''' <summary>
    ''' La couleur à éclaircir est gardée (shadeEnlightTrueRefColor) ; par niveau de gris, elle est
    ''' montrée en gris et la réglette de luminosité prend ce gris.
    ''' </summary>
    Private Sub lblShadeEnlightSelectedColorShow_BackColorChanged(sender As Object, e As EventArgs) Handles lblShadeEnlightSelectedColorShow.BackColorChanged
        ' The Static guard stops re-entry. The grey assignment below raises this same event, and
        ' without the guard the grey would overwrite shadeEnlightTrueRefColor.
        Static changing As Boolean = False
        If changing Then Exit Sub
        shadeEnlightTrueRefColor = lblShadeEnlightSelectedColorShow.BackColor
        If rdShadeEnlightByGrey.Checked Then
            ' The grey is the plain average of the three channels. CInt widens R so the sum is
            ' done in Integer; example (200,100,30) gives 110.
            Dim grey As Integer = (CInt(shadeEnlightTrueRefColor.R) + shadeEnlightTrueRefColor.G + shadeEnlightTrueRefColor.B) \ 3
            changing = True
            lblShadeEnlightSelectedColorShow.BackColor = Color.FromArgb(grey, grey, grey)
            ' changing is still True during this assignment, so any BackColor change it causes
            ' through the slider's valueChanged handler is not recorded as a new true colour.
            extSlShadeEnlightLuminosity.value = grey
            changing = False
        End If
    End Sub

    ''' <summary>
    ''' Both colour labels share this handler. The dialog opens on the label's current colour, and
    ''' Cancel changes nothing.
    ''' </summary>
    Private Sub lblShadeEnlightSelectedColorShow_Click(sender As Object, e As EventArgs) Handles lblShadeEnlightSelectedColorShow.Click, lblShadeEnlightEnlightColorShow.Click
        Dim colorLabel As Label = DirectCast(sender, Label)
        dlgColorDialog.Color = colorLabel.BackColor
        If dlgColorDialog.ShowDialog = DialogResult.OK Then
            ' For the selected-colour label, this raises BackColorChanged, which records the
            ' colour and turns it grey in grey mode.
            colorLabel.BackColor = dlgColorDialog.Color
            ProcessImageHandle()
        End If
    End Sub

    ''' <summary>Le gris à éclaircir suit la réglette (0 à 255).</summary>
    Private Sub extSlShadeEnlightLuminosity_valueChanged(sender As Object, e As EventArgs) Handles extSlShadeEnlightLuminosity.valueChanged
        ' The label follows the slider while it moves, but processing waits for ValueChosen.
        Dim grey As Integer = CInt(extSlShadeEnlightLuminosity.value)
        lblShadeEnlightSelectedColorShow.BackColor = Color.FromArgb(grey, grey, grey)
    End Sub

    Private Sub extSlShadeEnlightLuminosity_ValueChosen(sender As Object, e As EventArgs) Handles extSlShadeEnlightLuminosity.ValueChosen, extSlShadeSelectivity.ValueChosen
        ProcessImageHandle()
    End Sub

    ''' <summary>Comme le prélèvement du papier, pour la couleur à éclaircir (pnlMain_MouseHovered, mode 1).</summary>
    Private Sub btnShadeEnlightColorPeek_Click(sender As Object, e As EventArgs) Handles btnShadeEnlightColorPeek.Click
        ' inkPeekMode is set after the call, so it replaces any mode the ink handler set;
        ' pnlMain_MouseHovered uses mode 1 for the colour to lighten.
        btnInkPeek_Click(sender, e)
        inkPeekMode = 1
    End Sub
#End Region

#Region "Filtres et analyse"
    ''' <summary>
    ''' Processing happens only when one of these sliders reports a chosen value, not during the
    ''' slide.
    ''' </summary>
    Private Sub eslEffectRatio_ValueChosen(sender As Object, e As EventArgs) Handles eslEffectRatio.ValueChosen, extSlFilterPasses.ValueChosen,
            extSlAutoLum.ValueChosen, extSlAutoCtr.ValueChosen
        ProcessImageHandle()
    End Sub

    ''' <summary>Une des deux corrections par zones reste toujours cochée.</summary>
    Private Sub chkAutoLumByZone_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoLumByZone.CheckedChanged, chkAutoCtrByZone.CheckedChanged
        ' Each slider is visible only while its box is checked.
        extSlAutoLum.Visible = chkAutoLumByZone.Checked
        extSlAutoCtr.Visible = chkAutoCtrByZone.Checked
        If Not chkAutoLumByZone.Checked And Not chkAutoCtrByZone.Checked Then
            ' Re-checking the other box runs this handler again with one box checked, and that
            ' nested call does the processing.
            If sender Is chkAutoLumByZone Then chkAutoCtrByZone.Checked = True Else chkAutoLumByZone.Checked = True
        Else
            ProcessImageHandle()
        End If
    End Sub

    ''' <summary>
    ''' Changes to the zones reprocess only while contrast by zones is switched on.
    ''' </summary>
    Private Sub UsrContrastZones1_ScrollChanged() Handles UsrContrastZones1.ScrollChanged
        If chkContrastByZones.Checked Then ProcessImageHandle()
    End Sub
#End Region

#Region "Encres"
    ''' <summary>Le rendu simplifié n'a qu'un mélange ; le complet règle chaque encre.</summary>
    Private Sub rdInkSimple_CheckedChanged(sender As Object, e As EventArgs) Handles rdInkSimple.CheckedChanged
        ' The full panel is moved to a fixed place before it is shown.
        If Not rdInkSimple.Checked Then pnlInkFull.Location = New Point(3, 29)
        pnlInkFull.Visible = Not rdInkSimple.Checked
        ' The mix is recomputed only once clonedCache is set.
        If Not IsNothing(clonedCache) Then extSlInkMix_ValueChosen(sender, e)
    End Sub

    Private Sub eslPaperRatio_ValueChosen(sender As Object, e As EventArgs) Handles eslPaperRatio.ValueChosen, eslInkBorder_Ext.ValueChosen,
            eslInkEdge_Ext.ValueChosen, eslInkPlain_Ext.ValueChosen
        ' The paper ratio and the three _Ext ink sliders share the ink-mix path.
        extSlInkMix_ValueChosen(sender, e)
    End Sub

    ''' <summary>Vrai quand un mélange d'encre change l'image traitée (extSlInkMix_ValueChosen).</summary>
    Private Function InkMixIsSet() As Boolean
        ' In full mode any of the four full sliders counts; otherwise the three simple sliders are
        ' checked.
        If rdInkFull.Checked Then Return eslPaperRatio.value <> 0 Or eslInkBorder_Ext.value <> 0 Or eslInkEdge_Ext.value <> 0 Or eslInkPlain_Ext.value <> 0
        Return extSlInkMix.value <> 0 Or extSlPaperMix.value <> 0 Or extSlInkPath.value <> 0
    End Function

    ''' <summary>
    ''' Each _Ext control forwards to its base handler with its own sender, so the base handler
    ''' receives the _Ext control, not the original one.
    ''' </summary>
    Private Sub btnInkPeek_Ext_Click(sender As Object, e As EventArgs) Handles btnInkPeek_Ext.Click
        btnInkPeek_Click(sender, e)
    End Sub

    Private Sub btnInkShade_Ext_Click(sender As Object, e As EventArgs) Handles btnInkShade_Ext.Click
        btnInkShade_Click(sender, e)
    End Sub

    Private Sub btnInkUnify_Ext_Click(sender As Object, e As EventArgs) Handles btnInkUnify_Ext.Click
        btnInkUnify_Click(sender, e)
    End Sub

    Private Sub lblPaperColor_Ext_Click(sender As Object, e As EventArgs) Handles lblPaperColor_Ext.Click
        lblPaperColor_Click(sender, e)
    End Sub

    Private Sub lblInkBorder_Ext_Click(sender As Object, e As EventArgs) Handles lblInkBorder_Ext.Click
        lblInkBorder_Click(sender, e)
    End Sub

    Private Sub lblInkEdge_Ext_Click(sender As Object, e As EventArgs) Handles lblInkEdge_Ext.Click
        lblInkEdge_Click(sender, e)
    End Sub

    Private Sub lblInkPlain_Ext_Click(sender As Object, e As EventArgs) Handles lblInkPlain_Ext.Click
        lblInkPlain_Click(sender, e)
    End Sub
#End Region

#Region "Fenêtre des réglages détachée"
    ''' <summary>Le panneau de la fenêtre des réglages (frmSettingsExt) : ses commandes règlent l'image comme les outils d'ici.</summary>
    Private WithEvents toolSettings As usrImageSettings

    ''' <summary>
    ''' toolSettings is assigned when frmSettingsExt loads. As a WithEvents field, the assignment
    ''' connects the Handles toolSettings.* handlers below, and until then no panel events arrive.
    ''' </summary>
    Private Sub frmSettingsExt_Load(sender As Object, e As EventArgs) Handles frmSettingsExt.Load
        toolSettings = frmSettingsExt.usrsettings
    End Sub

    ''' <summary>
    ''' Le réglage du panneau (codes CMD_* de usrImageSettings) passe sur le contrôle d'ici qui lui
    ''' répond, puis l'image est traitée une fois (le mélange des encres pour les encres).
    ''' </summary>
    Private Sub toolSettings_settingsAreModified(cmd As Integer, param As Object) Handles toolSettings.settingsAreModified
        ' Both flags stay raised while the panel's value is mirrored, so the control changes do
        ' not each trigger processing or an ink remix.
        doNotProcess = True
        noInkMixUpdate = True
        ' param is late-bound: an index, a Boolean, a Color, a number or, for the ink mix, a
        ' ten-element array, depending on cmd.
        Select Case cmd
            Case usrImageSettings.CMD_CMBCTRSINGLELAW : cmbCtrSingleLaw.SelectedIndex = param
            ' This code tests param against 1, while CMD_RDCONTRASTSIMPLE below treats param as a
            ' Boolean.
            Case usrImageSettings.CMD_RDCONTRASTBYSTEPS : If param = 1 Then rdContrastBySteps.Checked = True Else rdContrastSimple.Checked = True
            Case usrImageSettings.CMD_RDCONTRASTSIMPLE : If param Then rdContrastSimple.Checked = True Else rdContrastBySteps.Checked = True
            Case usrImageSettings.CMD_CMBSTEPSSHAPE : cmbStepsShape.SelectedIndex = param
            ' Setting a bar updates its neutral label through ValueChanged; the bar's apply method
            ' runs in the second Select.
            Case usrImageSettings.CMD_TRBCOMBINEDCONTRAST : trbCombinedContrast.Value = param
            Case usrImageSettings.CMD_TRBLUMOFFSET : trbLumOffset.Value = param
            Case usrImageSettings.CMD_TRBFILTER : trbFilter.Value = param
            Case usrImageSettings.CMD_LBLSHADEENLIGHTENLIGHTCOLORSHOW : lblShadeEnlightEnlightColorShow.BackColor = param
            Case usrImageSettings.CMD_LBLSHADEENLIGHTSELECTEDCOLORSHOW : lblShadeEnlightSelectedColorShow.BackColor = param
            Case usrImageSettings.CMD_EXTSLCONTRASTSIMPLE : extSlContrastSimple.value = param
            Case usrImageSettings.CMD_EXTSLBANDWIDTH : extSlBandWidth.value = param
            Case usrImageSettings.CMD_EXTSLLUMINOSITY : extSlLuminosity.value = param
            Case usrImageSettings.CMD_EXTSLSATURATION : extSlSaturation.value = param
            Case usrImageSettings.CMD_CHKINVERT : chkInvert.Checked = param
            Case usrImageSettings.CMD_CHKGRADESVALUES : chkGradesValues.Checked = param
            Case usrImageSettings.CMD_CHKCHROMASCALESYMETRIZE : chkChromaScaleSymetrize.Checked = param
            Case usrImageSettings.CMD_EXTSCALEPERIOD : extSlScalePeriod.value = param
            Case usrImageSettings.CMD_CMBSHADESVALUE : cmbShadesValue.SelectedIndex = param
            Case usrImageSettings.CMD_CHKSHADEENLIGHT : chkShadeEnlight.Checked = param
            Case usrImageSettings.CMD_RDSHADEENLIGHTBYGRAY : If param Then rdShadeEnlightByGrey.Checked = True Else rdShadeEnlightByColor.Checked = True
            Case usrImageSettings.CMD_RDTRANSITIONSMOOTH : If param Then rdTransitionSmooth.Checked = True Else rdTransitionStrict.Checked = True
            Case usrImageSettings.CMD_EXTSLSHADEENLIGHTLUMINOSITY : extSlShadeEnlightLuminosity.value = param
            Case usrImageSettings.CMD_EXTSLSHADESELECTIVITY : extSlShadeSelectivity.value = param
            Case usrImageSettings.CMD_CMBFILTERCHOICE : cmbFilterChoice.SelectedIndex = param
            Case usrImageSettings.CMD_CHKFILTERAPPLY : chkFilterApply.Checked = param
            Case usrImageSettings.CMD_CHKFILTERADVANCED : chkFilterAdvanced.Checked = param
            Case usrImageSettings.CMD_ESLEFFECTRATIO : eslEffectRatio.value = param
            Case usrImageSettings.CMD_EXTSLFILTERPASSES : extSlFilterPasses.value = param
            Case usrImageSettings.CMD_ESLFILTERRADIUS : eSlFilterRadius.value = param
            Case usrImageSettings.CMD_ESLFILTERSELECTIVITY : eSlFilterSelectivity.value = param
            Case usrImageSettings.CMD_RDINKSIMPLE : If param Then rdInkSimple.Checked = True Else rdInkFull.Checked = True
            Case usrImageSettings.CMD_EXTSLINKMIX
                ' {paperMix, inkMix, paperRatio, edgeExt, borderExt, plainExt, paperColor, borderColor, edgeColor, plainColor}
                extSlPaperMix.value = param(0)
                extSlInkMix.value = param(1)
                eslPaperRatio.value = param(2)
                eslInkEdge_Ext.value = param(3)
                eslInkBorder_Ext.value = param(4)
                eslInkPlain_Ext.value = param(5)
                ' Each colour goes to both the main label and its _Ext twin so the two sets of
                ' labels stay in step.
                lblPaperColor.BackColor = param(6) : lblPaperColor_Ext.BackColor = param(6)
                lblInkBorder.BackColor = param(7) : lblInkBorder_Ext.BackColor = param(7)
                lblInkEdge.BackColor = param(8) : lblInkEdge_Ext.BackColor = param(8)
                lblInkPlain.BackColor = param(9) : lblInkPlain_Ext.BackColor = param(9)
            Case usrImageSettings.CMD_CHKCONTRASTBYZONES : chkContrastByZones.Checked = param
            Case usrImageSettings.CMD_CHKAUTOLUMBYZONE : chkAutoLumByZone.Checked = param
            Case usrImageSettings.CMD_CHKAUTOCTRBYZONE : chkAutoCtrByZone.Checked = param
            Case usrImageSettings.CMD_EXTSLAUTOLUM : extSlAutoLum.value = param
            Case usrImageSettings.CMD_EXTSLAUTOCTR : extSlAutoCtr.value = param
            Case usrImageSettings.CMD_USRCONTRASTZONES1 : UsrContrastZones1.SetZones(param)
            Case usrImageSettings.CMD_MNUCTRLOAD
                ' La loi chargée est déjà dans imgProcess (le panneau travaille sur GetImgProcess)
                extSlContrastSimple.value = imgProcess.contrastSingleValue
                cmbStepsShape.SelectedIndex = imgProcess.contrastStepMode
        End Select
        ' The flags are cleared before the second Select so that its calls can process.
        doNotProcess = False
        noInkMixUpdate = False

        ' The bars need their apply methods, which turn one bar value into many settings, and ink
        ' changes go through the mix handler. Every other code redraws the contrast curve and
        ' processes once.
        Select Case cmd
            Case usrImageSettings.CMD_TRBCOMBINEDCONTRAST : CombinedContrastApply()
            Case usrImageSettings.CMD_TRBLUMOFFSET : LumOffsetApply()
            Case usrImageSettings.CMD_TRBFILTER : FilterTrackApply()
            Case usrImageSettings.CMD_RDINKSIMPLE, usrImageSettings.CMD_EXTSLINKMIX : extSlInkMix_ValueChosen(Me, EventArgs.Empty)
            Case Else
                ContrastDisplay(imgProcess)
                ProcessImageHandle()
        End Select
    End Sub

    Private Sub toolSettings_contrastCommand(cmd As Integer, param As Integer) Handles toolSettings.contrastCommand
        ' Only CTR_ADVANCEDSETTINGS is acted on; a param of 1 checks the advanced contrast box,
        ' and other codes are ignored.
        If cmd = usrImageSettings.CTR_ADVANCEDSETTINGS Then chkAdvancedContrast.Checked = (param = 1)
    End Sub

    ''' <summary>Les cases des histogrammes (1 à 5 avant, 6 à 10 après) prennent l'état de celles du panneau.</summary>
    Private Sub toolSettings_histoCommand(cmd As Integer) Handles toolSettings.histoCommand
        ' mine and theirs are parallel arrays, and cmd - 1 indexes both. Example: cmd 6 copies
        ' chkPostRed; codes outside 1–10 are ignored.
        Dim mine() As CheckBox = {chkPreRed, chkPreGreen, chkPreBlue, chkPreGray, chkPreLog, chkPostRed, chkPostGreen, chkPostBlue, chkPostGray, chkPostLog}
        Dim theirs() As CheckBox = {toolSettings.chkPreRed, toolSettings.chkPreGreen, toolSettings.chkPreBlue, toolSettings.chkPreGray, toolSettings.chkPreLog,
                                    toolSettings.chkPostRed, toolSettings.chkPostGreen, toolSettings.chkPostBlue, toolSettings.chkPostGray, toolSettings.chkPostLog}
        If cmd >= 1 And cmd <= 10 Then mine(cmd - 1).Checked = theirs(cmd - 1).Checked
    End Sub

    Private Sub toolSettings_inkParameters() Handles toolSettings.inkParameters
        btnInkSettings_Click(Me, EventArgs.Empty)
    End Sub

    ''' <summary>Prélever dans l'image : la couleur du papier depuis l'onglet des encres, sinon la couleur à éclaircir.</summary>
    Private Sub toolSettings_pickColor() Handles toolSettings.pickColor
        ' The target depends on the tab selected in the panel, not the one selected here.
        If toolSettings.tabTools.SelectedTab Is toolSettings.tabInk Then btnInkPeek_Click(Me, EventArgs.Empty) Else btnShadeEnlightColorPeek_Click(Me, EventArgs.Empty)
    End Sub

    Private Sub toolSettings_autoExposure() Handles toolSettings.autoExposure
        btnAutoExposure_Click(Me, EventArgs.Empty)
    End Sub

    Private Sub toolSettings_settingsDefault() Handles toolSettings.settingsDefault
        btnSettingsDefault_All_Click(Me, EventArgs.Empty)
    End Sub

    Private Sub toolSettings_tabChanged(tabNumber As Integer) Handles toolSettings.tabChanged
        ' Out-of-range numbers are ignored. A valid index still goes through tabTools_Selecting,
        ' so Geometry is refused when there is no image.
        If tabNumber >= 0 And tabNumber < tabTools.TabCount Then tabTools.SelectedIndex = tabNumber
    End Sub
#End Region

End Class
