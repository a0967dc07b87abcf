Imports System.Data.OleDb

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Language dictionary"
    ''' <summary>
    ''' The dictionary of languages (developer run mode shows the button) on the user's copy of the
    ''' shipped database, which the database set-up puts in GetDataBasePath().
    ''' </summary>
    Private Sub btnVocabulary_Essential_Click(sender As Object, e As EventArgs) Handles btnVocabulary_Essential.Click
        ' The dictionary gets a new connection only while its window is hidden, so a window that
        ' is already open keeps its current database. Show and BringToFront run in both cases.
        If Not frmLanguagesDictionnary.Visible Then
            Dim vocabulary As New OleDbConnection
            ' The connection points the Jet 4.0 OLE DB provider at chpVocabulary.mdb in the
            ' database folder; it is not opened here.
            vocabulary.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & GetDataBasePath() & "\chpVocabulary.mdb;"
            frmLanguagesDictionnary.SetDatabase("", vocabulary)
        End If
        frmLanguagesDictionnary.Show()
        frmLanguagesDictionnary.BringToFront()
    End Sub
#End Region

#Region "Settings presets"
    ' The presets of the image tools (frmSettingsManager): mode 2 saves the settings of the image,
    ' mode 1 loads one onto it, mode 3 manages them.

    Private Sub btnSaveSettings_Click(sender As Object, e As EventArgs) Handles btnSaveSettings.Click
        SettingsPresetsShow(2)
    End Sub

    Private Sub btnLoadSettings_Click(sender As Object, e As EventArgs) Handles btnLoadSettings.Click
        SettingsPresetsShow(1)
    End Sub

    Private Sub btnManageSettings_Click(sender As Object, e As EventArgs) Handles btnManageSettings.Click
        SettingsPresetsShow(3)
    End Sub

    ''' <summary>
    ''' Opens the preset manager in the given mode. For modes 1 and 3, once the modal dialog closes,
    ''' the chosen preset is written to the tools and the image is processed again.
    ''' </summary>
    Private Sub SettingsPresetsShow(mode As Integer)
        ' imgProcess is refreshed from the tools first, so the manager works from the settings
        ' shown right now.
        ImgProcessSettingsRead()
        Dim mediaFiles As New List(Of String)
        ' When mediaList is Nothing, the manager gets an empty list rather than Nothing.
        If Not IsNothing(mediaList) Then mediaFiles.AddRange(mediaList.Select(Function(media) media.filePath))
        frmSettingsManager.SetMode(mode, imgProcess, mediaFiles)
        frmSettingsManager.ShowDialog(Me)
        ' Saving a preset leaves the tools and the image as they are.
        If mode = 2 Then Exit Sub
        Dim chosen As ImgProcessParameters = frmSettingsManager.GetChosenSettings()
        ' When no preset comes back, nothing is written and the image is not processed again.
        If Not IsNothing(chosen) Then
            ImgProcessSettingsWrite(chosen)
            ProcessImageHandle()
        End If
    End Sub

    ''' <summary>
    ''' The tools take the values of a preset: the reverse of ImgProcessSettingsRead. The image is
    ''' not processed meanwhile (doNotProcess).
    ''' </summary>
    Private Sub ImgProcessSettingsWrite(preset As ImgProcessParameters)
        ' The earlier value is kept and put back at the end, so a caller that had already set
        ' doNotProcess still finds it set.
        Dim processWasStopped As Boolean = doNotProcess
        doNotProcess = True
        trbCombinedContrast.Value = preset.trbCombinedContrast
        trbLumOffset.Value = preset.trbLumOffset
        trbFilter.Value = preset.trbFilter

        ' One value drives both radio buttons: contrastMode 1 selects steps, and any other value
        ' selects simple.
        rdContrastBySteps.Checked = preset.contrastMode = 1
        rdContrastSimple.Checked = preset.contrastMode <> 1
        ' An index at or beyond the item count leaves the combo's current selection unchanged; the
        ' same check guards the other combos below.
        If preset.contrastSingleLaw < cmbCtrSingleLaw.Items.Count Then cmbCtrSingleLaw.SelectedIndex = preset.contrastSingleLaw
        extSlContrastSimple.value = preset.contrastSingleValue
        extSlBandWidth.value = preset.contrastBandWidth
        If preset.contrastStepMode < cmbStepsShape.Items.Count Then cmbStepsShape.SelectedIndex = preset.contrastStepMode
        chkAdvancedContrast.Checked = preset.advancedContrasts

        ' The stored luminosity is twice the slider value, so 40 shows as 20.
        extSlLuminosity.value = preset.luminosityValue / 2
        chkInvert.Checked = preset.videoInvert
        ' The saturation slider uses two scales. A value of 60 gives 60 - 51 = 9, while 80 gives
        ' (80 - 64) / 4 = 4.
        If preset.chrominanceValue < 64 Then
            extSlSaturation.value = preset.chrominanceValue - 51
        Else
            extSlSaturation.value = (preset.chrominanceValue - 64) / 4
        End If
        ' A chromaScale of -1 unchecks the shade values and leaves the combo untouched.
        chkGradesValues.Checked = preset.chromaScale > -1
        If preset.chromaScale > -1 And preset.chromaScale < cmbShadesValue.Items.Count Then cmbShadesValue.SelectedIndex = preset.chromaScale

        chkContrastByZones.Checked = preset.autoExposureByZones
        extSlAutoLum.value = preset.autoExposureLumValue
        extSlAutoCtr.value = preset.autoExposureCtrValue
        chkAutoLumByZone.Checked = preset.autoExposureLuminosity
        chkAutoCtrByZone.Checked = preset.autoExposureContrast
        ' The horizontal and vertical zone counts travel as the X and Y of one Point.
        UsrContrastZones1.SetZones(New Point(preset.autoExposureHZones, preset.autoExposureVZones))

        chkFilterApply.Checked = preset.filterEnable
        If preset.filterType < cmbFilterChoice.Items.Count Then cmbFilterChoice.SelectedIndex = preset.filterType
        ' Passes 1, selectivity 50 and size 3 are what the filter uses without its advanced options.
        chkFilterAdvanced.Checked = Not (preset.filterPasses = 1 And preset.filterSelectivity = 50 And preset.filterSize = 3)
        extSlFilterPasses.value = preset.filterPasses
        eSlFilterSelectivity.value = preset.filterSelectivity
        eSlFilterRadius.value = preset.filterSize
        ' The stored ratio is a fraction and the slider shows a percentage, so 0.25 shows as 25.
        eslEffectRatio.value = 100 * preset.effectRatio

        chkShadeEnlight.Checked = preset.shadeEnlightEnable
        ' shadeEnlightMode 1 means by colour and anything else by grey. A shadeEnlightTransition
        ' of 0 means smooth and anything else strict.
        rdShadeEnlightByColor.Checked = preset.shadeEnlightMode = 1
        rdShadeEnlightByGrey.Checked = preset.shadeEnlightMode <> 1
        rdTransitionSmooth.Checked = preset.shadeEnlightTransition = 0
        rdTransitionStrict.Checked = preset.shadeEnlightTransition <> 0
        lblShadeEnlightSelectedColorShow.BackColor = preset.shadeEnlightRefColor
        lblShadeEnlightEnlightColorShow.BackColor = preset.shadeEnLightEnlightColor
        extSlShadeSelectivity.value = preset.shadeEnLightSelectivity
        ' Restores the caller's flag rather than clearing it.
        doNotProcess = processWasStopped
    End Sub
#End Region

End Class
