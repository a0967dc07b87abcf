' Turns user actions on the image-settings panel (filter sliders, ink and paper colours,
' contrast-by-zone options, tab changes and geometry buttons) into events that the hosting form
' handles, and it also fills the panel's texts and draws a chroma scale. Two shared flags gate the
' handlers: passiveMode stops a handler before it does anything, while noEvent lets local UI
' changes go ahead but suppresses settingsAreModified. Every ink control, whether slider, colour
' button, colour label or unify/shade button, ends in extSlInkMix_ValueChosen, which always sends
' the complete ink state as one array. Geometry controls instead raise geometryCommand with a
' command code and one integer argument.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ChampollionExtendedPDF

Partial Public Class usrImageSettings
    Inherits System.Windows.Forms.UserControl

#Region "Essential"

    ''' <summary>
    ''' Each filter slider sends only its own value with its own command code, after both gate flags
    ''' are checked.
    ''' </summary>
    Private Sub extSlFilterPasses_ValueChosen(sender As Object, e As System.EventArgs) Handles extSlFilterPasses.ValueChosen
        If passiveMode = True OrElse noEvent = True Then Exit Sub
        RaiseEvent settingsAreModified(CMD_EXTSLFILTERPASSES, extSlFilterPasses.value)
    End Sub

    Private Sub eSlFilterRadius_ValueChosen(sender As Object, e As System.EventArgs) Handles eSlFilterRadius.ValueChosen
        If passiveMode = True OrElse noEvent = True Then Exit Sub
        RaiseEvent settingsAreModified(CMD_ESLFILTERRADIUS, eSlFilterRadius.value)
    End Sub

    Private Sub eSlFilterSelectivity_ValueChosen(sender As Object, e As System.EventArgs) Handles eSlFilterSelectivity.ValueChosen
        If passiveMode = True OrElse noEvent = True Then Exit Sub
        RaiseEvent settingsAreModified(CMD_ESLFILTERSELECTIVITY, eSlFilterSelectivity.value)
    End Sub

#End Region

#Region "Ink"

#Region "Types universels"


    ''' <summary>
    ''' The panel visibility is updated before the noEvent check, so a programmatic change made
    ''' under noEvent still shows or hides the full-ink panel and only the notification is skipped.
    ''' The panel is moved to a fixed spot whenever it is shown.
    ''' </summary>
    Private Sub rdInkSimple_CheckedChanged(sender As Object, e As EventArgs) Handles rdInkSimple.CheckedChanged
        If passiveMode Then Exit Sub
        If rdInkSimple.Checked Then
            pnlInkFull.Visible = False
        Else
            pnlInkFull.Location = New Point(3, 29)
            pnlInkFull.Visible = True
        End If
        If noEvent = True Then Exit Sub
        RaiseEvent settingsAreModified(CMD_RDINKSIMPLE, rdInkSimple.Checked)
    End Sub

    ''' <summary>
    ''' The Static variable keeps its value between calls. It records whether the full-ink panel was
    ''' visible when the busy panel appeared, so hiding the busy panel restores that state instead
    ''' of forcing the panel on.
    ''' </summary>
    Private Sub pnlInkIsBusy_VisibleChanged(sender As Object, e As EventArgs) Handles pnlInkIsBusy.VisibleChanged
        Static visiblePnlInk As Boolean = False

        If passiveMode Then Exit Sub
        ' Showing the busy panel must be followed later by hiding it. A second show without a hide
        ' in between would record the already-hidden state and lose the original one.
        If pnlInkIsBusy.Visible Then         ' In this case we set InkFull visibility off
            visiblePnlInk = pnlInkFull.Visible
            pnlInkFull.Visible = False
        Else                      ' Else we reverse visibility
            pnlInkFull.Visible = visiblePnlInk
        End If
    End Sub

#End Region


#Region "Encres sous fond Simple "

    ''' <summary>
    ''' The dialog opens preset to the current colour. On OK the main label and its _Ext twin both
    ''' change, so the simple and extensive ink views stay in step. Cancel leaves everything
    ''' unchanged and sends nothing.
    ''' </summary>
    Private Sub btnInkEdgeColorModify_Click(sender As Object, e As EventArgs) Handles btnInkEdgeColorModify.Click
        If passiveMode Then Exit Sub
        dlgColorDialog.Color = lblInkEdge.BackColor
        If dlgColorDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            lblInkEdge.BackColor = dlgColorDialog.Color
            lblInkEdge_Ext.BackColor = dlgColorDialog.Color

            ' Rather than sending just this colour, it re-sends the whole ink state through the
            ' common collector.
            extSlInkMix_ValueChosen(sender, e)
        End If
    End Sub

    Private Sub btnPaperColor_Click(sender As Object, e As EventArgs) Handles btnPaperColor.Click
        If passiveMode Then Exit Sub
        dlgColorDialog.Color = lblPaperColor.BackColor
        If dlgColorDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            lblPaperColor.BackColor = dlgColorDialog.Color
            lblPaperColor_Ext.BackColor = dlgColorDialog.Color

            extSlInkMix_ValueChosen(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' This is the common collector for all ink controls. Its ten-slot array has a fixed layout:
    ''' indexes 0 to 5 hold slider values (paper mix, ink mix, paper ratio, edge, border, plain),
    ''' and indexes 6 to 9 hold colours (paper, border, edge, plain). A receiver of CMD_EXTSLINKMIX
    ''' must read it in that order.
    ''' </summary>
    Private Sub extSlInkMix_ValueChosen(sender As Object, e As System.EventArgs) Handles extSlInkMix.ValueChosen
        ' lblInkBorder, lblInkEdge, lblInkPlain, lblPaperColor
        Dim myarray(9) As Object

        If passiveMode Then Exit Sub

        myarray(0) = extSlPaperMix.value
        myarray(1) = extSlInkMix.value
        myarray(2) = eslPaperRatio.value
        myarray(3) = eslInkEdge_Ext.value
        myarray(4) = eslInkBorder_Ext.value
        myarray(5) = eslInkPlain_Ext.value

        ' The colours are read from the main labels, not the _Ext twins. This relies on every
        ' colour change writing both.
        myarray(6) = lblPaperColor.BackColor
        myarray(7) = lblInkBorder.BackColor
        myarray(8) = lblInkEdge.BackColor
        myarray(9) = lblInkPlain.BackColor

        ' The array is built before the noEvent check, but it is discarded when events are
        ' suppressed.
        If noEvent = True Then Exit Sub
        RaiseEvent settingsAreModified(CMD_EXTSLINKMIX, myarray)

    End Sub

#End Region



    Private Sub btnInkBorderColorModify_Click(sender As Object, e As EventArgs) Handles btnInkBorderColorModify.Click
        If passiveMode Then Exit Sub
        dlgColorDialog.Color = lblInkBorder.BackColor
        If dlgColorDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            lblInkBorder.BackColor = dlgColorDialog.Color
            lblInkBorder_Ext.BackColor = dlgColorDialog.Color

            extSlInkMix_ValueChosen(sender, e)
        End If
    End Sub

    Private Sub btnInkPlainColorModify_Click(sender As Object, e As EventArgs) Handles btnInkPlainColorModify.Click
        If passiveMode Then Exit Sub
        dlgColorDialog.Color = lblInkPlain.BackColor
        If dlgColorDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            lblInkPlain.BackColor = dlgColorDialog.Color
            lblInkPlain_Ext.BackColor = dlgColorDialog.Color

            extSlInkMix_ValueChosen(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Border and edge both take the plain ink colour, giving a single uniform ink. All three _Ext
    ''' labels are then copied so the extensive view matches.
    ''' </summary>
    Private Sub btnInkUnify_Click(sender As Object, e As EventArgs) Handles btnInkUnify.Click
        If passiveMode Then Exit Sub
        lblInkBorder.BackColor = lblInkPlain.BackColor
        lblInkEdge.BackColor = lblInkPlain.BackColor
        lblInkEdge_Ext.BackColor = lblInkEdge.BackColor
        lblInkBorder_Ext.BackColor = lblInkBorder.BackColor
        lblInkPlain_Ext.BackColor = lblInkPlain.BackColor
        extSlInkMix_ValueChosen(sender, e)
    End Sub

    ''' <summary>
    ''' Border and edge are moved one third and two thirds of the way from the plain colour toward
    ''' white. For example, plain (0, 90, 255) gives deltas 85, 55 and 0, so border becomes (85,
    ''' 145, 255) and edge becomes (170, 200, 255). Because 2 × CInt(x / 3) never exceeds x for x
    ''' from 0 to 255, no channel can pass 255.
    ''' </summary>
    Private Sub btnInkShade_Click(sender As Object, e As EventArgs) Handles btnInkShade.Click
        If passiveMode Then Exit Sub
        Dim r As Integer = lblInkPlain.BackColor.R
        Dim g As Integer = lblInkPlain.BackColor.G
        Dim b As Integer = lblInkPlain.BackColor.B

        Dim dR As Integer = CInt((255 - r) / 3)
        Dim dG As Integer = CInt((255 - g) / 3)
        Dim dB As Integer = CInt((255 - b) / 3)

        lblInkBorder.BackColor = Color.FromArgb(r + dR, g + dG, b + dB)
        lblInkEdge.BackColor = Color.FromArgb(r + 2 * dR, g + 2 * dG, b + 2 * dB)
        lblInkEdge_Ext.BackColor = lblInkEdge.BackColor
        lblInkBorder_Ext.BackColor = lblInkBorder.BackColor
        lblInkPlain_Ext.BackColor = lblInkPlain.BackColor

        extSlInkMix_ValueChosen(sender, e)
    End Sub

    ''' <summary>
    ''' Clicking a colour swatch behaves like pressing its Modify button, which opens the colour
    ''' dialog for that swatch.
    ''' </summary>
    Private Sub lblInkEdge_Click(sender As Object, e As EventArgs) Handles lblInkEdge.Click
        If passiveMode Then Exit Sub
        btnInkEdgeColorModify_Click(sender, e)
    End Sub

    Private Sub lblInkBorder_Click(sender As Object, e As EventArgs) Handles lblInkBorder.Click
        If passiveMode Then Exit Sub
        btnInkBorderColorModify_Click(sender, e)
    End Sub

    Private Sub lblInkPlain_Click(sender As Object, e As EventArgs) Handles lblInkPlain.Click
        If passiveMode Then Exit Sub
        btnInkPlainColorModify_Click(sender, e)
    End Sub

    Private Sub lblPaperColor_Click(sender As Object, e As EventArgs) Handles lblPaperColor.Click
        If passiveMode Then Exit Sub
        btnPaperColor_Click(sender, e)
    End Sub

    Private Sub extSlPaperMix_ValueChosen(sender As Object, e As EventArgs) Handles extSlPaperMix.ValueChosen
        If passiveMode Then Exit Sub
        extSlInkMix_ValueChosen(sender, e)
    End Sub

    ''' <summary>
    ''' The ink path slider's own value is not one of the ten array slots. Moving it only re-sends
    ''' the current ink array.
    ''' </summary>
    Private Sub extSlInkPath_ValueChosen(sender As Object, e As EventArgs) Handles extSlInkPath.ValueChosen
        If passiveMode Then Exit Sub
        extSlInkMix_ValueChosen(sender, e)
    End Sub

#Region "Méthode extensive"


    ''' <summary>
    ''' The event carries no data. Both peek buttons raise it the same way, and the host decides
    ''' where the picked colour goes.
    ''' </summary>
    Private Sub btnInkPeek_Click(sender As Object, e As EventArgs) Handles btnInkPeek.Click
        If passiveMode Then Exit Sub
        RaiseEvent pickColor()
    End Sub

#End Region

#Region "Unifier/Nuancer"

    ''' <summary>
    ''' This only toggles local visibility of the progress list. No event is raised.
    ''' </summary>
    Private Sub btnShowInkProgress_Click(sender As Object, e As EventArgs) Handles btnShowInkProgress.Click
        If passiveMode Then Exit Sub
        lstInkProgress.Visible = Not lstInkProgress.Visible
    End Sub

    Private Sub btnInkAdvancedSettings_Click(sender As Object, e As EventArgs) Handles btnInkAdvancedSettings.Click
        If passiveMode Then Exit Sub
        RaiseEvent inkParameters()
    End Sub

    Private Sub eslPaperRatio_ValueChosen(sender As Object, e As EventArgs) Handles eslPaperRatio.ValueChosen
        If passiveMode Then Exit Sub
        extSlInkMix_ValueChosen(sender, e)
    End Sub

    Private Sub btnInkPeek_Ext_Click(sender As Object, e As EventArgs) Handles btnInkPeek_Ext.Click
        If passiveMode Then Exit Sub
        RaiseEvent pickColor()
    End Sub

    Private Sub eslInkBorder_Ext_ValueChosen(sender As Object, e As EventArgs) Handles eslInkBorder_Ext.ValueChosen
        If passiveMode Then Exit Sub
        extSlInkMix_ValueChosen(sender, e)
    End Sub

    Private Sub eslInkEdge_Ext_ValueChosen(sender As Object, e As EventArgs) Handles eslInkEdge_Ext.ValueChosen
        If passiveMode Then Exit Sub
        extSlInkMix_ValueChosen(sender, e)
    End Sub

    Private Sub eslInkPlain_Ext_ValueChosen(sender As Object, e As EventArgs) Handles eslInkPlain_Ext.ValueChosen
        If passiveMode Then Exit Sub
        extSlInkMix_ValueChosen(sender, e)
    End Sub

    ''' <summary>
    ''' The _Ext buttons delegate to the simple-view handlers, so shading and unifying follow one
    ''' code path in both views.
    ''' </summary>
    Private Sub btnInkShade_Ext_Click(sender As Object, e As EventArgs) Handles btnInkShade_Ext.Click
        If passiveMode Then Exit Sub
        btnInkShade_Click(sender, e)
    End Sub

    Private Sub btnInkUnify_Ext_Click(sender As Object, e As EventArgs) Handles btnInkUnify_Ext.Click
        If passiveMode Then Exit Sub
        btnInkUnify_Click(sender, e)
    End Sub

#End Region

#End Region

#Region "Autres propriétés"

#Region "Contrast by zone"

    Private Sub chkContrastByZones_CheckedChanged(sender As Object, e As EventArgs) Handles chkContrastByZones.CheckedChanged
        If passiveMode Then Exit Sub
        If noEvent = True Then Exit Sub
        RaiseEvent settingsAreModified(CMD_CHKCONTRASTBYZONES, chkContrastByZones.Checked)
    End Sub

    ''' <summary>
    ''' The slider follows its checkbox. At least one of the two auto-by-zone boxes is kept checked:
    ''' unchecking this one while the other is off checks the other. That runs the other handler,
    ''' which can raise its own settingsAreModified before this handler raises its own.
    ''' </summary>
    Private Sub chkAutoLumByZone_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoLumByZone.CheckedChanged
        If passiveMode Then Exit Sub
        extSlAutoLum.Visible = chkAutoLumByZone.Checked
        ' Because each handler only re-checks the other box, the pair cannot loop. The second
        ' handler sees its partner still checked and stops.
        If chkAutoLumByZone.Checked = False AndAlso chkAutoCtrByZone.Checked = False Then
            chkAutoCtrByZone.Checked = True
        End If
        If noEvent = True Then Exit Sub
        RaiseEvent settingsAreModified(CMD_CHKAUTOLUMBYZONE, chkAutoLumByZone.Checked)
    End Sub

    ''' <summary>
    ''' This mirrors the luminosity handler, with the roles of the two boxes swapped.
    ''' </summary>
    Private Sub chkAutoCtrByZone_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoCtrByZone.CheckedChanged
        If passiveMode Then Exit Sub
        extSlAutoCtr.Visible = chkAutoCtrByZone.Checked
        If chkAutoCtrByZone.Checked = False AndAlso chkAutoLumByZone.Checked = False Then
            chkAutoLumByZone.Checked = True
        End If
        If noEvent = True Then Exit Sub
        RaiseEvent settingsAreModified(CMD_CHKAUTOCTRBYZONE, chkAutoCtrByZone.Checked)
    End Sub

    Private Sub extSlAutoLum_ValueChosen(sender As Object, e As EventArgs) Handles extSlAutoLum.ValueChosen
        If passiveMode Then Exit Sub
        If noEvent = True Then Exit Sub
        RaiseEvent settingsAreModified(CMD_EXTSLAUTOLUM, extSlAutoLum.value)
    End Sub

    Private Sub extSlAutoCtr_ValueChosen(sender As Object, e As EventArgs) Handles extSlAutoCtr.ValueChosen
        If passiveMode Then Exit Sub
        If noEvent = True Then Exit Sub
        RaiseEvent settingsAreModified(CMD_EXTSLAUTOCTR, extSlAutoCtr.value)
    End Sub

    ''' <summary>
    ''' The zone control raises ScrollChanged without arguments, so the current zones are fetched
    ''' from it and sent as the payload.
    ''' </summary>
    Private Sub UsrContrastZones1_ScrollChanged() Handles UsrContrastZones1.ScrollChanged
        If passiveMode Then Exit Sub
        If noEvent = True Then Exit Sub

        RaiseEvent settingsAreModified(CMD_USRCONTRASTZONES1, UsrContrastZones1.GetZones())
    End Sub


#End Region

#Region "STD"

    ''' <summary>
    ''' This reports the newly selected tab index to the host, unless passiveMode is set.
    ''' </summary>
    Private Sub tabTools_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabTools.SelectedIndexChanged
        If passiveMode Then Exit Sub
        RaiseEvent tabChanged(tabTools.SelectedIndex)
    End Sub

    ''' <summary>
    ''' There is no passiveMode or noEvent check here. Any assignment that changes a control's state
    ''' can run that control's handler. For example, unchecking chkContrastByZones raises
    ''' settingsAreModified unless a flag is set.
    ''' </summary>
    Public Sub SettingsReset()
        extSlContrastSimple.value = 0
        ExtSlBandWidth.Visible = False
        rdContrastSimple.Checked = True
        cmbCtrSingleLaw.SelectedIndex = 0
        extSlInkMix.value = 0
        extSlPaperMix.value = 0
        eslInkBorder_Ext.value = 0
        eslInkEdge_Ext.value = 0
        eslInkPlain_Ext.value = 0
        eslPaperRatio.value = 0
        extSlContrastSimple.value = 0
        extSlLuminosity.value = 0
        extSlSaturation.value = 0
        ExtSlBandWidth.value = 50
        trbCombinedContrast.Value = 0
        trbFilter.Value = 0
        trbLumOffset.Value = 0

        ' The three "neutral" labels are set to bold, marking the neutral position of each of
        ' their sliders as the current state after reset.
        lblFilterNeutral.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold)
        lblLightNeutral.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold)
        lblContrastNeutral.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold)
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

    ''' <summary>
    ''' The combo box items are replaced by index, so each combo must already hold at least as many
    ''' items as are assigned here. Setting Items(i) past the end throws. Several controls
    ''' deliberately share one message, such as the Modify buttons and the two peek buttons.
    ''' </summary>
    Public Sub SetLanguage()
        cmbStepsShape.Items(0) = apiMessages_676
        cmbStepsShape.Items(1) = apiMessages_677
        cmbStepsShape.Items(2) = apiMessages_678

        cmbCtrSingleLaw.Items(0) = apiMessages_679
        cmbCtrSingleLaw.Items(1) = apiMessages_680
        cmbCtrSingleLaw.Items(2) = apiMessages_681
        cmbCtrSingleLaw.Items(3) = apiMessages_682
        cmbCtrSingleLaw.Items(4) = apiMessages_683

        cmbShadesValue.Items(0) = apiMessages_695
        cmbShadesValue.Items(1) = apiMessages_696
        cmbShadesValue.Items(2) = apiMessages_697
        cmbShadesValue.Items(3) = apiMessages_698
        cmbShadesValue.Items(4) = apiMessages_699
        cmbShadesValue.Items(5) = apiMessages_700

        cmbFilterChoice.Items(0) = apiMessages_722
        cmbFilterChoice.Items(1) = apiMessages_723
        cmbFilterChoice.Items(2) = apiMessages_724
        cmbFilterChoice.Items(3) = apiMessages_725
        cmbFilterChoice.Items(4) = apiMessages_726
        cmbFilterChoice.Items(5) = apiMessages_727
        cmbFilterChoice.Items(6) = apiMessages_728

        tabEssential.Text = apiMessages_1000
        lblAutoSet.Text = apiMessages_622
        lblTransparency.Text = apiMessages_985
        lblDark.Text = apiMessages_991
        lblGrain.Text = apiMessages_992
        lblContrastNeutral.Text = apiMessages_993
        lblLightNeutral.Text = apiMessages_993
        lblFilterNeutral.Text = apiMessages_993
        lblContrast.Text = apiMessages_673
        lblLight.Text = apiMessages_995
        lblFilterSharpness.Text = apiMessages_999
        mnuContrast.Text = apiMessages_574
        mnuCtrAddPoint.Text = apiMessages_575
        mnuCtrDelPoint.Text = apiMessages_576
        mnuCtrSaveAs.Text = apiMessages_549
        mnuCtrSave.Text = apiMessages_315
        mnuCtrLoad.Text = apiMessages_577
        mnuCtrLawManage.Text = apiMessages_578

        mnuCtrReset.Text = apiMessages_579
        tabPageContrast.Text = apiMessages_673
        chkAdvancedContrast.Text = apiMessages_674
        ExtSlBandWidth.pText = apiMessages_675
        extSlContrastSimple.pText = apiMessages_673
        rdContrastBySteps.Text = apiMessages_684
        rdContrastSimple.Text = apiMessages_685
        tabPageLight.Text = apiMessages_686
        rdShadeEnlightByGray.Text = apiMessages_687
        rdShadeEnlightByColor.Text = apiMessages_688
        rdTransitionStrict.Text = apiMessages_689
        rdTransitionSmooth.Text = apiMessages_690
        btnShadeEnlightColorPeek.Text = apiMessages_458
        lblShadeEnlightEnlightColor.Text = apiMessages_691
        lblShadeEnlightSelectedColor.Text = apiMessages_692
        chkShadeEnlight.Text = apiMessages_693
        chkChromaScaleSymetrize.Text = apiMessages_694
        chkInvert.Text = apiMessages_516
        chkGradesValues.Text = apiMessages_701
        extSlShadeEnlightLuminosity.pText = apiMessages_702
        extSlShadeSelectivity.pText = apiMessages_703
        extSlScalePeriod.pText = apiMessages_704
        extSlSaturation.pText = apiMessages_705
        extSlLuminosity.pText = apiMessages_702
        tabMeasure.Text = apiMessages_706
        ' The pre- and post-measure boxes get the same four-line text, joined with CR/LF.
        txtPostMeasure.Text = apiMessages_708 & vbCrLf & apiMessages_709 & vbCrLf & apiMessages_710 & vbCrLf & apiMessages_711
        txtPreMeasure.Text = apiMessages_708 & vbCrLf & apiMessages_709 & vbCrLf & apiMessages_710 & vbCrLf & apiMessages_711
        chkPostGray.Text = apiMessages_712
        chkPostLog.Text = apiMessages_713
        chkPostBlue.Text = apiMessages_266
        chkPostGreen.Text = apiMessages_271
        chkPostRed.Text = apiMessages_265
        chkPreGray.Text = apiMessages_712
        chkPreLog.Text = apiMessages_713
        chkPreBlue.Text = apiMessages_266
        chkPreGreen.Text = apiMessages_271
        chkPreRed.Text = apiMessages_265
        Label2.Text = apiMessages_714
        Label1.Text = apiMessages_715
        tabFilters.Text = apiMessages_716
        eslEffectRatio.pText = apiMessages_717
        extSlFilterPasses.pText = apiMessages_718
        eSlFilterSelectivity.pText = apiMessages_703
        eSlFilterRadius.pText = apiMessages_719
        chkFilterAdvanced.Text = apiMessages_720
        chkFilterApply.Text = apiMessages_721

        tabInk.Text = apiMessages_729
        tabInk.ToolTipText = apiMessages_730
        btnInkAdvancedSettings.Text = apiMessages_720
        btnShowInkProgress.Text = apiMessages_731
        lblInkLocationProgress.Text = apiMessages_732
        btnInkUnify_Ext.Text = apiMessages_733
        btnInkShade_Ext.Text = apiMessages_734
        btnInkPeek_Ext.Text = apiMessages_735
        eslInkPlain_Ext.pText = apiMessages_736
        eslInkEdge_Ext.pText = apiMessages_737
        eslInkBorder_Ext.pText = apiMessages_738
        eslPaperRatio.pText = apiMessages_739
        rdInkFull.Text = apiMessages_740
        rdInkSimple.Text = apiMessages_741
        btnInkUnify.Text = apiMessages_733
        btnInkShade.Text = apiMessages_734
        btnInkPlainColorModify.Text = apiMessages_742
        btnInkBorderColorModify.Text = apiMessages_742
        lblTitleInnerInk.Text = apiMessages_743
        lblTitleBoundaryInk.Text = apiMessages_744
        btnPaperColor.Text = apiMessages_742
        lblTitlePaperColor.Text = apiMessages_745
        btnInkEdgeColorModify.Text = apiMessages_742
        lblTitleInkBoundary.Text = apiMessages_746
        btnInkSettings.Text = apiMessages_747
        btnInkPeek.Text = apiMessages_458
        extSlInkPath.pText = apiMessages_736
        extSlPaperMix.pText = apiMessages_748
        extSlInkMix.pText = apiMessages_736

        tabContrastByZones.Text = apiMessages_749
        extSlAutoLum.pText = apiMessages_750
        extSlAutoCtr.pText = apiMessages_750
        chkAutoCtrByZone.Text = apiMessages_751
        chkAutoLumByZone.Text = apiMessages_752
        chkContrastByZones.Text = apiMessages_753

        tabGeometry.Text = apiMessages_754
        chkGridRows.Text = apiMessages_755
        eslGrid.pText = apiMessages_756
        chkGeometryDisplayMarkers.Text = apiMessages_757
        chkGeometryPreview.Text = apiMessages_491
        ' The size labels get only a bare separator, and the source label's Tag is cleared. Other
        ' code fills in the actual dimensions.
        lblDestinationSize.Text = " x "
        lblSourceSize.Tag = ""

        lblSourceSize.Text = " x "
        lblFinalSize.Text = apiMessages_759
        lblOriginalSize.Text = apiMessages_760


        chkKeepVertical.Text = apiMessages_761
        chkKeepHorizontal.Text = apiMessages_762
        eslFineRotation.pText = apiMessages_763
        eslRotation.pText = apiMessages_764

    End Sub

    ''' <summary>
    ''' This draws the scale at the picture box's own size, using the selected fake-colour palette,
    ''' period and symmetry choice.
    ''' </summary>
    Public Sub DisplayChromaScale()
        pctPeriodicScale.Image = ChromaScaleDraw(cmbShadesValue.SelectedIndex, extSlScalePeriod.value, chkChromaScaleSymetrize.Checked, pctPeriodicScale.Size)
    End Sub

    ''' <summary>The scale of DisplayChromaScale at the given size (the main window draws its own with it).</summary>
    Friend Shared Function ChromaScaleDraw(scaleIndex As Integer, period As Decimal, symmetrize As Boolean, scaleSize As Size) As Bitmap

        ' The palette comes from the main form's image list. It must be at least 256 pixels wide
        ' and 2 high, because pixels up to x = 255 on row 1 are read.
        Dim myBitmap As Bitmap = CType(frmMain.imgListFakeColors.Images(scaleIndex), System.Drawing.Bitmap)
        ' Exactly 256 one-pixel columns are drawn at x = 0 to 255. A wider target leaves the
        ' remainder blank, and a narrower one clips the scale.
        Dim realBitmap As New Bitmap(scaleSize.Width, scaleSize.Height)
        Using g As Graphics = Graphics.FromImage(realBitmap)

            Dim PixelColor As Color
            Dim i1 As Integer ' Index of the first value
            Dim i2 As Integer ' The previous value
            Dim reverse As Boolean
            Dim myPen As Pen

            i1 = 0
            i2 = 0
            reverse = False

            ' For each column, i1 is the palette position. It advances by period modulo 256 and is
            ' rounded to an integer at each step, so a fractional period accumulates its rounding.
            ' For example, 1.5 gives 0, 2, 4 and so on.
            For i As Integer = 0 To 255
                If symmetrize = True Then   ' double
                    ' In symmetrize mode a wrap-around, where the new i1 is smaller than the
                    ' previous one, flips direction, and the palette is then read mirrored as 255
                    ' - i1. With period 100 the positions run 0, 100, 200, then 44 after the wrap,
                    ' which is read at 211. The scale therefore sweeps back instead of jumping.
                    If i2 > i1 Then reverse = Not (reverse)
                    i2 = i1
                    If reverse Then
                        PixelColor = myBitmap.GetPixel(255 - i1, 1)
                    Else
                        PixelColor = myBitmap.GetPixel(i1, 1)
                    End If
                Else
                    PixelColor = myBitmap.GetPixel(i1, 1)
                End If
                Dim R As Integer = PixelColor.R
                Dim GP As Integer = PixelColor.G
                Dim B As Integer = PixelColor.B

                ' A pen is created and disposed per column, so no GDI object outlives its line.
                myPen = New Pen(PixelColor, 1)
                g.DrawLine(myPen, i, 0, i, realBitmap.Height)
                myPen.Dispose()
                i1 = Convert.ToInt32((i1 + period) Mod 256)
            Next
        End Using
        Return realBitmap
    End Function

    Private Sub chkGeometryPreview_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkGeometryPreview.CheckedChanged
        If passiveMode Then Exit Sub
        ' CInt of a Boolean gives -1 for True and 0 for False, so the host receives -1 or 0, not 1
        ' or 0.
        RaiseEvent geometryCommand(GEO_PREVIEW, CInt(chkGeometryPreview.Checked))
    End Sub

    Private Sub chkGeometryDisplayMarkers_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkGeometryDisplayMarkers.CheckedChanged
        If passiveMode Then Exit Sub
        RaiseEvent geometryCommand(GEO_MARKERS, CInt(chkGeometryDisplayMarkers.Checked))
    End Sub

    Private Sub btnTrapeze_Click(sender As System.Object, e As System.EventArgs) Handles btnTrapeze.Click
        If passiveMode Then Exit Sub
        RaiseEvent geometryCommand(GEO_BTNTRAPEZE, 0)
    End Sub

    Private Sub btnGeometryCancel_Click(sender As Object, e As EventArgs) Handles btnGeometryCancel.Click
        If passiveMode Then Exit Sub
        RaiseEvent geometryCommand(GEO_CANCEL, 0)

    End Sub

    Private Sub btnSymetryH_Click(sender As System.Object, e As System.EventArgs) Handles btnSymetryH.Click
        If passiveMode Then Exit Sub
        RaiseEvent geometryCommand(GEO_SYMETRYH, 0)
    End Sub

    Private Sub btnSymetryV_Click(sender As System.Object, e As System.EventArgs) Handles btnSymetryV.Click
        If passiveMode Then Exit Sub
        RaiseEvent geometryCommand(GEO_SYMETRYV, 0)
    End Sub

    Private Sub btnRotateLeft_Click(sender As System.Object, e As System.EventArgs) Handles btnRotateLeft.Click
        If passiveMode Then Exit Sub
        ' Left rotation sends +90 and right rotation sends -90, so positive angles mean
        ' counter-clockwise for this command.
        RaiseEvent geometryCommand(GEO_ROTATE, 90)
    End Sub

    Private Sub btnRotateRight_Click(sender As System.Object, e As System.EventArgs) Handles btnRotateRight.Click
        If passiveMode Then Exit Sub
        RaiseEvent geometryCommand(GEO_ROTATE, -90)
    End Sub

    ''' <summary>
    ''' Both rotation sliders send the coarse and fine values summed, so moving either one always
    ''' transmits the combined angle. CInt rounds that sum to a whole number.
    ''' </summary>
    Private Sub eslRotation_ValueChosen(sender As Object, e As EventArgs) Handles eslRotation.ValueChosen
        If passiveMode Then Exit Sub
        RaiseEvent geometryCommand(GEO_ROTATE, CInt(eslRotation.value + eslFineRotation.value))
    End Sub

    Private Sub eslFineRotation_ValueChosen(sender As Object, e As EventArgs) Handles eslFineRotation.ValueChosen
        If passiveMode Then Exit Sub
        RaiseEvent geometryCommand(GEO_ROTATE, CInt(eslRotation.value + eslFineRotation.value))
    End Sub

    Private Sub chkGridRows_CheckedChanged(sender As Object, e As EventArgs) Handles chkGridRows.CheckedChanged
        If passiveMode Then Exit Sub
        ' The grid argument packs the options into one integer: 16, plus 32 times CInt(checked)
        ' (that is, -32 when checked), plus 64 times the grid slider value. With a slider value of
        ' 3, this gives 208 when unchecked and 176 when checked.
        RaiseEvent geometryCommand(GEO_GRID, CInt(16 + 32 * CInt(chkGridRows.Checked) + 64 * eslGrid.value))
    End Sub

    ''' <summary>
    ''' This uses the same encoding as the checkbox handler, so both controls always send the full
    ''' grid state.
    ''' </summary>
    Private Sub eslGrid_ValueChosen(sender As Object, e As EventArgs) Handles eslGrid.ValueChosen
        If passiveMode Then Exit Sub
        RaiseEvent geometryCommand(GEO_GRID, CInt(16 + 32 * CInt(chkGridRows.Checked) + 64 * eslGrid.value))
    End Sub

    ''' <summary>
    ''' Undo and cancel carry no argument and send 0 as a placeholder payload.
    ''' </summary>
    Private Sub btnGeometryUndo_Click(sender As Object, e As EventArgs) Handles btnGeometryUndo.Click
        If passiveMode Then Exit Sub
        RaiseEvent geometryCommand(GEO_UNDO, 0)
    End Sub



#End Region

#End Region


End Class
