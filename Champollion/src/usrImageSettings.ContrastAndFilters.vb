' Turns the user's edits on the contrast, luminosity, filter and shade tabs into
' `settingsAreModified` events, each carrying a command constant and the new value, and hides or
' shows dependent controls along the way. Two flags gate every handler. `passiveMode` makes a
' handler return at once, so code can set many controls without any of their handlers running.
' `noEvent` lets the handlers update the display but stop them from raising events. The three
' quick trackbars (combined contrast, luminosity offset, filter) work as presets: on mouse release
' they write values into the detailed sliders and combos, and raise one event for the trackbar
' itself.
Imports Champollion.modMain

Partial Public Class usrImageSettings
    Inherits System.Windows.Forms.UserControl

#Region "Dedicated object interface"

    ''' <summary>
    ''' Stores the reference in `localImgProcess`; the argument is only read, so `ByRef` does not
    ''' change the caller's variable.
    ''' </summary>
    Public Sub SetImgProcess(ByRef mirrorImgProcess As Object)
        localImgProcess = mirrorImgProcess
    End Sub

    Public Sub SetHistograms(ByRef before As Bitmap, ByRef after As Bitmap)
        pnlHistPre.Image = before
        pnlHistPost.Image = after
    End Sub

    ''' <summary>
    ''' A destination of 0 writes to the pre-processing text box; any other value, not only 1,
    ''' writes to the post-processing box.
    ''' </summary>
    Public Sub SetHistoComments(ByRef lines As String(), ByVal destination As Integer)
        If destination = 0 Then
            txtPreMeasure.Lines = lines
        Else
            txtPostMeasure.Lines = lines
        End If
    End Sub

    ''' <summary>
    ''' Removes the page by position, so it depends on the geometry page being the eighth page. With
    ''' fewer than eight pages, `RemoveAt` throws `ArgumentOutOfRangeException`.
    ''' </summary>
    Public Sub RemoveGeometryTab()
        'This routine is used to ensure that a geometry tab is not enabled twice (PDF file)
        tabTools.TabPages.RemoveAt(7)
    End Sub

#End Region

    Private Sub chkAdvancedContrast_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkAdvancedContrast.CheckedChanged

        If passiveMode Then Exit Sub

        ' When the box is unchecked, simple contrast is forced so that the by-steps mode cannot
        ' stay active while its radio button is hidden. Un-checking `rdContrastBySteps` this way
        ' runs its own handler, which may raise its own event.
        If chkAdvancedContrast.Checked = False Then rdContrastSimple.Checked = True
        rdContrastSimple.Visible = chkAdvancedContrast.Checked

        rdContrastBySteps.Visible = chkAdvancedContrast.Checked
        pnlContrast.Visible = chkAdvancedContrast.Checked

        ' A `Boolean` converts to -1 for `True` in VB, so negating it sends 1 when checked and 0
        ' when unchecked.
        RaiseEvent contrastCommand(CTR_ADVANCEDSETTINGS, -chkAdvancedContrast.Checked)

    End Sub

    Private Sub cmbCtrSingleLaw_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbCtrSingleLaw.SelectedIndexChanged
        If passiveMode Then Exit Sub

        ' The bandwidth slider is shown only for law indices 3 and 4.
        If cmbCtrSingleLaw.SelectedIndex = 3 Or cmbCtrSingleLaw.SelectedIndex = 4 Then
            ExtSlBandWidth.Visible = True
        Else
            ExtSlBandWidth.Visible = False
        End If

        If Not noEvent Then RaiseEvent settingsAreModified(CMD_CMBCTRSINGLELAW, cmbCtrSingleLaw.SelectedIndex)

    End Sub

    Private Sub rdContrastBySteps_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdContrastBySteps.CheckedChanged
        If passiveMode Then Exit Sub

        ' Defaults the shape to the first entry, so the combo never becomes visible with nothing
        ' selected.
        If cmbStepsShape.SelectedIndex = -1 Then cmbStepsShape.SelectedIndex = 0

        cmbStepsShape.Visible = rdContrastBySteps.Checked
        cmbCtrSingleLaw.Visible = Not rdContrastBySteps.Checked
        If rdContrastBySteps.Checked = True Then
            ExtSlBandWidth.Visible = False
        Else
            ' Here any law index above 2 shows the bandwidth slider, not only 3 and 4 as in the
            ' law handler.
            If cmbCtrSingleLaw.SelectedIndex > 2 Then
                ExtSlBandWidth.Visible = True
            Else
                ExtSlBandWidth.Visible = False
            End If
        End If

        If Not noEvent Then RaiseEvent settingsAreModified(CMD_RDCONTRASTBYSTEPS, -rdContrastBySteps.Checked)

    End Sub

    Private Sub cmbStepsShape_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbStepsShape.SelectedIndexChanged
        If passiveMode Then Exit Sub
        If noEvent Then Exit Sub
        RaiseEvent settingsAreModified(CMD_CMBSTEPSSHAPE, cmbStepsShape.SelectedIndex)
    End Sub

    Private Sub btnAutoExposure_Essential_Click(sender As System.Object, e As System.EventArgs) Handles btnAutoExposure_Essential.Click
        If passiveMode Then Exit Sub

        ' `noEvent` stays set while the controls are reset and while `autoExposure` is raised, so
        ' the resets do not each send `settingsAreModified`. The display-side logic of the
        ' handlers, such as visibility changes, still runs.
        noEvent = True
        chkInvert.Checked = False
        chkGradesValues.Checked = False
        extSlSaturation.value = -50
        extSlLuminosity.value = 0
        chkFilterApply.Checked = False
        chkContrastByZones.Checked = False
        rdContrastSimple.Checked = True
        cmbCtrSingleLaw.SelectedIndex = 2
        extSlContrastSimple.value = 0
        RaiseEvent autoExposure()
        noEvent = False

    End Sub

    Private Sub btnSettingsDefault_Essential_Click(sender As System.Object, e As System.EventArgs) Handles btnSettingsDefault_Essential.Click
        If passiveMode Then Exit Sub

        noEvent = True
        ' The reset runs silently, and `settingsDefault` is raised only after `noEvent` is
        ' cleared, so listeners get one notification.
        SettingsReset()
        noEvent = False

        RaiseEvent settingsDefault()

    End Sub

    Private Sub btnAutoExposure_Click(sender As System.Object, e As System.EventArgs) Handles btnAutoExposure.Click
        If passiveMode Then Exit Sub
        RaiseEvent autoExposure()
    End Sub

#Region "Lighting"
    Private Sub trbCombinedContrast_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles trbCombinedContrast.MouseUp
        If passiveMode Then Exit Sub

        ' While `passiveMode` is set, every control change below skips its own handler, so the
        ' whole preset leads to the single event at the end of the method.
        passiveMode = True

        Dim tempLumValue As Integer

        'Dark corner
        If trbCombinedContrast.Value < -3 Then
            ExtSlBandWidth.Visible = False
            rdContrastSimple.Checked = True
            cmbCtrSingleLaw.SelectedIndex = 1
            ' This is the band at -4 and below. The trackbar value is scaled by 4/5, so -5 gives
            ' -4. `/` is floating-point division in VB, and assigning the result to an `Integer`
            ' rounds it, so -4 gives -3.2, which becomes -3.
            extSlContrastSimple.value = (trbCombinedContrast.Value / 5) * 4

            'Luminosity offset
            tempLumValue = (trbCombinedContrast.Value / 5) * 4 + trbLumOffset.Value
            'We keep the luminosity offset within the limits of the luminosity slider
            If tempLumValue > extSlLuminosity.maximum Then tempLumValue = extSlLuminosity.maximum
            If tempLumValue < extSlLuminosity.minimum Then tempLumValue = extSlLuminosity.minimum
            extSlLuminosity.value = tempLumValue

            'Saturation neutralization
            extSlSaturation.value = -50
            chkGradesValues.Checked = False
            cmbShadesValue.Visible = False
            chkContrastByZones.Checked = False
        End If

        'the luminosity offset should have been been altered and must be reset
        If trbCombinedContrast.Value > -4 And trbCombinedContrast.Value < 4 Then
            tempLumValue = trbLumOffset.Value
            Dim tempFilterValue As Integer = trbFilter.Value
            SettingsReset()
            trbLumOffset.Value = tempLumValue
            extSlLuminosity.value = tempLumValue
            trbFilter.Value = tempFilterValue
            ' A bold label marks that the trackbar is in its neutral band; every value outside -3
            ' to 3 sets it back to regular.
            lblContrastNeutral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)

        Else
            lblContrastNeutral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular)
        End If

        'Lightens shades
        If trbCombinedContrast.Value > 3 Then
            ExtSlBandWidth.Visible = False
            rdContrastSimple.Checked = True
            cmbCtrSingleLaw.SelectedIndex = 2
            ' This is the band at 4 and above. The law is index 2 and the contrast is doubled, so
            ' 5 gives 10; the luminosity offset is applied without scaling.
            extSlContrastSimple.value = (trbCombinedContrast.Value * 2)

            extSlLuminosity.value = trbLumOffset.Value
            extSlSaturation.value = -50
            ExtSlBandWidth.value = 50
            chkGradesValues.Checked = False
            cmbShadesValue.Visible = False
            chkContrastByZones.Checked = False
        End If

        passiveMode = False

        If Not noEvent Then RaiseEvent settingsAreModified(CMD_TRBCOMBINEDCONTRAST, trbCombinedContrast.Value)

    End Sub

    Private Sub trbLumOffset_MouseUp(sender As System.Object, e As System.EventArgs) Handles trbLumOffset.MouseUp
        If passiveMode Then Exit Sub

        passiveMode = True

        Dim tempLumValue As Integer
        ' The offset is combined with the scaled contrast only while the contrast trackbar is in
        ' its dark band. Otherwise the offset goes to the luminosity slider unchanged.
        If trbCombinedContrast.Value < -3 Then

            ' Here the combined value is scaled by 4/5 as in the contrast handler, e.g. -5 gives -4
            ' and -4 + 10 = 6, then clamped to the luminosity slider range.
            tempLumValue = (trbCombinedContrast.Value / 5) * 4 + trbLumOffset.Value
            If tempLumValue > extSlLuminosity.maximum Then tempLumValue = extSlLuminosity.maximum
            If tempLumValue < extSlLuminosity.minimum Then tempLumValue = extSlLuminosity.minimum
            extSlLuminosity.value = tempLumValue

        Else

            extSlLuminosity.value = trbLumOffset.Value

        End If


        ' The neutral band here is also -3 to 3, judged on the offset trackbar alone.
        If trbLumOffset.Value > -4 And trbLumOffset.Value < 4 Then
            lblLightNeutral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Else
            lblLightNeutral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular)
        End If

        passiveMode = False

        If Not noEvent Then RaiseEvent settingsAreModified(CMD_TRBLUMOFFSET, trbLumOffset.Value)

    End Sub
#End Region
#Region "Filters"
    Private Sub trbFilter_MouseUp(sender As System.Object, e As System.EventArgs) Handles trbFilter.MouseUp
        ' Unlike the contrast trackbar, this handler does not set `passiveMode`. The filter
        ' checkboxes and combo changed below therefore run their own handlers, which call
        ' `filterParametersDisplayHandle` and can each raise an event unless `noEvent` is set.
        If passiveMode Then Exit Sub

        'Blur...
        If trbFilter.Value < -3 Then
            chkFilterApply.Checked = True
            chkFilterAdvanced.Checked = False
            cmbFilterChoice.SelectedIndex = 1
            ' At -4 and below, filter choice 1 is selected with an effect ratio of twice the
            ' magnitude, so -5 gives 10.
            eslEffectRatio.value = -trbFilter.Value * 2
        End If


        'the dropdown lists should be set to "no filter"
        If trbFilter.Value > -4 And trbFilter.Value < 4 Then
            chkFilterApply.Checked = False
            lblFilterNeutral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Else
            lblFilterNeutral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular)
        End If

        If trbFilter.Value > 3 Then
            chkFilterApply.Checked = True
            chkFilterAdvanced.Checked = False
            ' At 4 and above, filter choice 3 is selected and the ratio is doubled, so 6 gives 12.
            cmbFilterChoice.SelectedIndex = 3
            eslEffectRatio.value = trbFilter.Value * 2
        End If

        If Not noEvent Then RaiseEvent settingsAreModified(CMD_TRBFILTER, trbFilter.Value)

    End Sub
#End Region
#Region "Shade enlight"
    Private Sub lblShadeEnlightSelectedColorShow_BackColorChanged(sender As System.Object, e As System.EventArgs) Handles lblShadeEnlightSelectedColorShow.BackColorChanged
        ' `Static` keeps the flag across calls. It is set only while this handler writes
        ' `BackColor` itself, so the nested `BackColorChanged` returns at once instead of
        ' recomputing.
        Static ChangeRecursionControl As Boolean = False
        Dim TempValue As Integer
        Dim TempColor As Color

        If passiveMode Then Exit Sub

        If ChangeRecursionControl Then Exit Sub

        ' The colour as chosen is kept in `shadeEnlightTrueRefColor` before any gray conversion.
        ' The gray replacement below never overwrites it, because the nested call exits at the
        ' recursion check.
        shadeEnlightTrueRefColor = lblShadeEnlightSelectedColorShow.BackColor
        If rdShadeEnlightByGray.Checked = True Then
            ' In gray mode the reference becomes the mean of the three channels. For example, (10
            ' + 20 + 31) / 3 = 20.33, which is stored as the `Integer` 20 and used for all three
            ' channels of the displayed colour.
            TempValue = (CInt(shadeEnlightTrueRefColor.R) + CInt(shadeEnlightTrueRefColor.G) + CInt(shadeEnlightTrueRefColor.B)) / 3
            TempColor = Color.FromArgb(255, TempValue, TempValue, TempValue)
            If Not TempColor = lblShadeEnlightSelectedColorShow.BackColor Then
                ChangeRecursionControl = True
                lblShadeEnlightSelectedColorShow.BackColor = TempColor
                ChangeRecursionControl = False
            End If
            ' Moves the luminosity slider to match the gray level. The event is raised here
            ' directly, because this is not a `ValueChosen` path.
            extSlShadeEnlightLuminosity.value = TempValue
            If noEvent = False Then RaiseEvent settingsAreModified(CMD_EXTSLSHADEENLIGHTLUMINOSITY, extSlShadeEnlightLuminosity.value)
        End If
    End Sub

    Private Sub lblShadeEnlightEnlighColorShow_Click(sender As System.Object, e As System.EventArgs) Handles lblShadeEnlightEnlighColorShow.Click
        If passiveMode Then Exit Sub

        ' The dialog starts from the current colour. Only OK applies the pick and raises the
        ' event; cancelling changes nothing.
        dlgColorDialog.Color = lblShadeEnlightEnlighColorShow.BackColor
        If dlgColorDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblShadeEnlightEnlighColorShow.BackColor = dlgColorDialog.Color
            If Not noEvent Then RaiseEvent settingsAreModified(CMD_LBLSHADEENLIGHTENLIGHTCOLORSHOW, dlgColorDialog.Color)
        End If
    End Sub

    Private Sub lblShadeEnlightSelectedColorShow_Click(sender As System.Object, e As System.EventArgs) Handles lblShadeEnlightSelectedColorShow.Click
        If passiveMode Then Exit Sub

        dlgColorDialog.Color = lblShadeEnlightSelectedColorShow.BackColor
        If dlgColorDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblShadeEnlightSelectedColorShow.BackColor = dlgColorDialog.Color
            If Not noEvent Then RaiseEvent settingsAreModified(CMD_LBLSHADEENLIGHTSELECTEDCOLORSHOW, dlgColorDialog.Color)
        End If
    End Sub
#End Region
#Region "basic contrast"
    ''' <summary>
    ''' The `ValueChosen` handlers below all follow one pattern: they stay silent in passive mode or
    ''' under `noEvent`, and otherwise forward the slider's value with its own command constant.
    ''' </summary>
    Private Sub extSlContrastSimple_ValueChosen(ByVal sender As Object, ByVal e As System.EventArgs) Handles extSlContrastSimple.ValueChosen
        If passiveMode Then Exit Sub
        If noEvent = False Then RaiseEvent settingsAreModified(CMD_EXTSLCONTRASTSIMPLE, extSlContrastSimple.value)

    End Sub

    Private Sub ExtSlBandWidth_ValueChosen(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExtSlBandWidth.ValueChosen
        If passiveMode Then Exit Sub
        If noEvent = False Then RaiseEvent settingsAreModified(CMD_EXTSLBANDWIDTH, ExtSlBandWidth.value)

    End Sub

    Private Sub extSlLuminosity_ValueChosen(ByVal sender As Object, ByVal e As System.EventArgs) Handles extSlLuminosity.ValueChosen
        If passiveMode Then Exit Sub
        If noEvent = False Then RaiseEvent settingsAreModified(CMD_EXTSLLUMINOSITY, extSlLuminosity.value)

    End Sub

    Private Sub extSlSaturation_ValueChosen(ByVal sender As Object, ByVal e As System.EventArgs) Handles extSlSaturation.ValueChosen
        If passiveMode Then Exit Sub
        If noEvent = False Then RaiseEvent settingsAreModified(CMD_EXTSLSATURATION, extSlSaturation.value)

    End Sub

    Private Sub chkInvert_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkInvert.CheckedChanged
        If passiveMode Then Exit Sub
        If noEvent = False Then RaiseEvent settingsAreModified(CMD_CHKINVERT, chkInvert.Checked)
    End Sub

    Private Sub chkGradesValues_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkGradesValues.CheckedChanged
        If passiveMode Then Exit Sub

        ' Defaults the shade scale to its first entry so the combo is never shown empty.
        If cmbShadesValue.SelectedIndex = -1 Then cmbShadesValue.SelectedIndex = 0

        cmbShadesValue.Visible = chkGradesValues.Checked
        extSlSaturation.Visible = Not chkGradesValues.Checked
        extSlScalePeriod.Visible = chkGradesValues.Checked
        pctPeriodicScale.Visible = chkGradesValues.Checked
        ' The symmetrize option only appears when grades are on and the scale period is above 1,
        ' matching the rule in the period handler.
        chkChromaScaleSymetrize.Visible = chkGradesValues.Checked And extSlScalePeriod.value > 1
        ' `DisplayChromaScale` is called after every change that affects the scale: the grades
        ' toggle, symmetrize, the period and the shade choice.
        DisplayChromaScale()

        If Not noEvent Then RaiseEvent settingsAreModified(CMD_CHKGRADESVALUES, chkGradesValues.Checked)
    End Sub

    Private Sub chkChromaScaleSymetrize_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkChromaScaleSymetrize.CheckedChanged
        If passiveMode Then Exit Sub
        DisplayChromaScale()
        If noEvent = False Then RaiseEvent settingsAreModified(CMD_CHKCHROMASCALESYMETRIZE, chkChromaScaleSymetrize.Checked)
    End Sub


    Private Sub extSlScalePeriod_ValueChosen(sender As Object, e As System.EventArgs) Handles extSlScalePeriod.ValueChosen
        If passiveMode Then Exit Sub

        If extSlScalePeriod.value > 1 Then
            chkChromaScaleSymetrize.Visible = True
        Else
            chkChromaScaleSymetrize.Visible = False
        End If
        DisplayChromaScale()

        If noEvent = False Then RaiseEvent settingsAreModified(CMD_EXTSCALEPERIOD, extSlScalePeriod.value)

    End Sub

    Private Sub cmbShadesValue_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbShadesValue.SelectedIndexChanged
        If passiveMode Then Exit Sub
        DisplayChromaScale()
        If noEvent = False Then RaiseEvent settingsAreModified(CMD_CMBSHADESVALUE, cmbShadesValue.SelectedIndex)

    End Sub
#End Region
#Region "contrast by regions"
    Private Sub chkShadeEnlight_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkShadeEnlight.CheckedChanged
        If passiveMode Then Exit Sub
        lblShadeEnlightEnlighColorShow.Visible = chkShadeEnlight.Checked
        lblShadeEnlightEnlightColor.Visible = chkShadeEnlight.Checked
        lblShadeEnlightSelectedColor.Visible = chkShadeEnlight.Checked
        lblShadeEnlightSelectedColorShow.Visible = chkShadeEnlight.Checked
        rdShadeEnlightByColor.Visible = chkShadeEnlight.Checked
        rdShadeEnlightByGray.Visible = chkShadeEnlight.Checked
        rdTransitionSmooth.Visible = chkShadeEnlight.Checked
        rdTransitionStrict.Visible = chkShadeEnlight.Checked
        btnShadeEnlightColorPeek.Visible = chkShadeEnlight.Checked
        extSlShadeSelectivity.Visible = chkShadeEnlight.Checked
        ' The luminosity slider is shown only in gray mode; in colour mode the reference colour
        ' comes from the picker or the colour dialog.
        extSlShadeEnlightLuminosity.Visible = chkShadeEnlight.Checked And rdShadeEnlightByGray.Checked

        If noEvent = False Then RaiseEvent settingsAreModified(CMD_CHKSHADEENLIGHT, chkShadeEnlight.Checked)
    End Sub

    Private Sub rdShadeEnlightByGrey_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdShadeEnlightByGray.CheckedChanged
        If passiveMode Then Exit Sub
        If noEvent = False Then RaiseEvent settingsAreModified(CMD_RDSHADEENLIGHTBYGRAY, rdShadeEnlightByGray.Checked)

    End Sub

    Private Sub rdTransitionSmooth_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdTransitionSmooth.CheckedChanged
        If passiveMode Then Exit Sub
        If noEvent = False Then RaiseEvent settingsAreModified(CMD_RDTRANSITIONSMOOTH, rdTransitionSmooth.Checked)

    End Sub

    ''' <summary>
    ''' `valueChanged` only updates the preview colour, while `ValueChosen` below sends the setting.
    ''' Setting the preview's `BackColor` runs the `BackColorChanged` handler, which, in gray mode,
    ''' averages three equal channels back to the same value.
    ''' </summary>
    Private Sub extSlShadeEnlightLuminosity_valueChanged(sender As Object, e As System.EventArgs) Handles extSlShadeEnlightLuminosity.valueChanged
        If passiveMode Then Exit Sub
        Dim Filter As Color = Color.FromArgb(255, Convert.ToInt32(extSlShadeEnlightLuminosity.value), Convert.ToInt32(extSlShadeEnlightLuminosity.value), Convert.ToInt32(extSlShadeEnlightLuminosity.value))
        lblShadeEnlightSelectedColorShow.BackColor = Filter

    End Sub

    Private Sub extSlShadeEnlightLuminosity_ValueChosen(ByVal sender As Object, ByVal e As System.EventArgs) Handles extSlShadeEnlightLuminosity.ValueChosen

        If passiveMode Then Exit Sub
        If noEvent = False Then RaiseEvent settingsAreModified(CMD_EXTSLSHADEENLIGHTLUMINOSITY, extSlShadeEnlightLuminosity.value)


    End Sub

    ''' <summary>
    ''' Raises `pickColor` only. Any colour obtained from it is not handled in this code.
    ''' </summary>
    Private Sub btnShadeEnlightColorPeek_Click(sender As System.Object, e As System.EventArgs) Handles btnShadeEnlightColorPeek.Click
        If passiveMode Then Exit Sub
        RaiseEvent pickColor()
    End Sub

    Private Sub extSlShadeSelectivity_ValueChosen(ByVal sender As Object, ByVal e As System.EventArgs) Handles extSlShadeSelectivity.ValueChosen

        If passiveMode Then Exit Sub
        If noEvent = False Then RaiseEvent settingsAreModified(CMD_EXTSLSHADESELECTIVITY, extSlShadeSelectivity.value)

    End Sub
#End Region
#Region "filters design"
    Private Sub cmbFilterChoice_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbFilterChoice.SelectedIndexChanged
        If passiveMode Then Exit Sub
        ' The parameter panel is updated before the event is raised, so the visible sliders and
        ' their ranges already match the new filter.
        filterParametersDisplayHandle()
        If noEvent = False Then RaiseEvent settingsAreModified(CMD_CMBFILTERCHOICE, cmbFilterChoice.SelectedIndex)

    End Sub

    Private Sub chkFilterApply_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkFilterApply.CheckedChanged
        If passiveMode Then Exit Sub

        If noEvent = False Then RaiseEvent settingsAreModified(CMD_CHKFILTERAPPLY, chkFilterApply.Checked)
    End Sub

    Private Sub chkFilterAdvanced_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkFilterAdvanced.CheckedChanged
        If passiveMode Then Exit Sub
        filterParametersDisplayHandle()
        If noEvent = False Then RaiseEvent settingsAreModified(CMD_CHKFILTERADVANCED, chkFilterAdvanced.Checked)

    End Sub

    ''' <summary>
    ''' Sets which advanced-filter sliders are visible and what range they use, based on the
    ''' selected filter. `SuspendLayout` and `ResumeLayout` batch the visibility changes into one
    ''' layout pass.
    ''' </summary>
    Private Sub filterParametersDisplayHandle()

        Me.SuspendLayout()
        chkFilterAdvanced.Visible = True
        ' Both sliders are first shown whenever advanced mode is on; the cases below then hide the
        ' ones a filter does not use.
        If chkFilterAdvanced.Checked = True Then eSlFilterRadius.Visible = True : eSlFilterSelectivity.Visible = True
        ' An index with no matching case, such as -1, only applies the visibility set above.
        Select Case cmbFilterChoice.SelectedIndex
            Case 0
                eSlFilterRadius.minimum = 3
                eSlFilterRadius.maximum = 15
                eSlFilterSelectivity.Visible = False
            Case 1 'Blurring
                eSlFilterRadius.minimum = 3
                eSlFilterRadius.maximum = 25
                eSlFilterSelectivity.minimum = 1
                eSlFilterSelectivity.maximum = 50
            Case 2, 3, 4
                eSlFilterRadius.Visible = False
                eSlFilterSelectivity.Visible = False
                ' Filters 2 to 4 have no advanced parameters. Un-checking the box here, outside
                ' passive mode, runs `chkFilterAdvanced_CheckedChanged`, which calls this method
                ' again and raises `CMD_CHKFILTERADVANCED` unless `noEvent` is set.
                chkFilterAdvanced.Checked = False
                chkFilterAdvanced.Visible = False
            ' Filters 5 and 6 share the same radius range of 2 to 5 and use no selectivity.
            Case 6
                eSlFilterRadius.minimum = 2
                eSlFilterRadius.maximum = 5
                eSlFilterSelectivity.Visible = False
            Case 5
                eSlFilterRadius.minimum = 2
                eSlFilterRadius.maximum = 5
                eSlFilterSelectivity.Visible = False
        End Select
        ' The panel follows the checkbox state as it stands after the case above, so it is hidden
        ' for filters 2 to 4.
        pnlAdvancedFilter.Visible = chkFilterAdvanced.Checked
        Me.ResumeLayout()
    End Sub

    Private Sub eslEffectRatio_ValueChosen(ByVal sender As Object, ByVal e As System.EventArgs) Handles eslEffectRatio.ValueChosen
        If passiveMode Then Exit Sub
        If noEvent = False Then RaiseEvent settingsAreModified(CMD_ESLEFFECTRATIO, eslEffectRatio.value)
    End Sub
#End Region
End Class
