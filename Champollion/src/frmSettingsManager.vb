' Manages saved image-processing settings as .set files in the settings folder under the data
' path. It can list them, show one read-only in the review tabs, and save the current one under a
' new title. The shared mode field drives everything: Resize lays out the window for mode 1
' (load), 2 (accept and save) or 3 (export), and decides which toolbar buttons appear. SetSettings
' copies an ImgProcessParameters into the controls and caches its serialized form. btnOk writes
' the description, a Chr(8) separator and that cached string, and SettingsListRead splits files on
' that same separator. A nearly transparent frmSprite window (frmMask) is laid over the review
' tabs, so every path that hides or resizes the form also hides or moves it.
Option Strict Off
Option Explicit On

Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Web.Script.Serialization

Partial Public Class frmSettingsManager
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resize sets these per mode: Ok shows only in mode 2, Load, Rename and Suppress show in modes
    ''' 1 and 3, and Process shows only in mode 3.
    ''' </summary>
    Friend WithEvents btnProcess As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOk As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLoad As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRename As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSuppress As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        frmOnlineHelp.SetHelp(helpContextID)
    End Sub

    ''' <summary>
    ''' Shows the help button only when helpList holds this window's help file under the current
    ''' language prefix; when helpList is Nothing, the button is hidden.
    ''' </summary>
    Private Sub btnHelpDisplay()

        If IsNothing(helpList) Then
            btnHelp.Visible = False
            Exit Sub
        End If
        If helpList.IndexOf(GetLanguagePrefix() & "-0057.pdf") > -1 Then
            btnHelp.Visible = True
        Else
            btnHelp.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Handles this form's own VisibleChanged and runs each time the form becomes visible, so the
    ''' help button and the texts follow the current language.
    ''' </summary>
    Private Sub frmGraphPick_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged

        If Me.Visible Then
            btnHelpDisplay()
            SetLanguage()
        End If

    End Sub

    Private Sub frmSettingsManager_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' frmMask is a separate top-level window, so closing this form would otherwise leave it on
        ' screen.
        If Not IsNothing(frmMask) Then frmMask.Hide()
        ' Closing the window counts as Cancel, the same as btnCancel. A window that Load, Process
        ' or Ok hid keeps its answer (Mono closes a dialog once hidden).
        If e.CloseReason = CloseReason.UserClosing And Me.Visible Then answer = MsgBoxResult.Cancel
    End Sub

    Private Sub frmSettingsManager_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Lays out the window for the current mode before it is first shown.
        frmSettingsManager_Resize(sender, e)

    End Sub

    ''' <summary>
    ''' Places the controls for the current mode, then enables the selection-dependent buttons and
    ''' moves the mask over the review tabs. Modes 1 and 3 split the window: description and tabs on
    ''' the left half, list on the right. For example, Width 1000 with grpDescription.Left 8 gives a
    ''' description width of 460, a list Left of 476 and a list width of 508. Any other mode value
    ''' skips the Select and keeps the previous layout.
    ''' </summary>
    Public Sub frmSettingsManager_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        Select Case mode
            Case 2 'Accept an arrangement
                pnlSettingsList.Visible = False
                grpDescription.Width = Me.Width - 40
                tabSettingsReview.Width = Me.Width - 40
                txtTitle.Enabled = True
                txtDescription.Enabled = True

                btnOk.Visible = True
                btnLoad.Visible = False
                btnProcess.Visible = False
                btnSuppress.Visible = False
                btnRename.Visible = False
                grpOutputOptions.Visible = False

                tabSettingsReview.Height = Me.Height - tabSettingsReview.Top - btnCancel.Height - 64

            Case 1 'Load a settings arrangement
                pnlSettingsList.Visible = True
                ' With Option Strict Off, Me.Width / 2 is a Double that converts to Integer with
                ' banker's rounding: a width of 1001 gives 460.5, which becomes 460.
                grpDescription.Width = Me.Width / 2 - 40
                tabSettingsReview.Width = Me.Width / 2 - 40
                pnlSettingsList.Left = grpDescription.Left + grpDescription.Width + 8
                pnlSettingsList.Width = Me.Width - pnlSettingsList.Left - 16

                pnlSettingsList.Height = Me.Height - pnlSettingsList.Top - btnOk.Height - 64
                lvSettingsList.Width = pnlSettingsList.Width - 8
                lvSettingsList.Height = pnlSettingsList.Height - 8
                lvSettingsList.Visible = True
                txtTitle.Enabled = False
                txtDescription.Enabled = False

                btnOk.Visible = False
                btnLoad.Visible = True
                btnProcess.Visible = False
                btnSuppress.Visible = True
                btnRename.Visible = True
                grpOutputOptions.Visible = False

                tabSettingsReview.Height = Me.Height - tabSettingsReview.Top - btnCancel.Height - 64

            Case 3 'Export process
                pnlSettingsList.Visible = True
                grpDescription.Width = Me.Width / 2 - 40
                tabSettingsReview.Width = Me.Width / 2 - 40
                pnlSettingsList.Left = grpDescription.Left + grpDescription.Width + 8
                pnlSettingsList.Width = Me.Width - pnlSettingsList.Left - 16

                ' Export mode also subtracts the output options group, so the list ends above that
                ' group at the bottom of the window.
                pnlSettingsList.Height = Me.Height - pnlSettingsList.Top - btnOk.Height - 48 - grpOutputOptions.Height
                lvSettingsList.Width = pnlSettingsList.Width - 8
                lvSettingsList.Height = pnlSettingsList.Height - 12
                lvSettingsList.Visible = True
                txtTitle.Enabled = False
                txtDescription.Enabled = False
                btnOk.Visible = False
                btnLoad.Visible = True
                btnSuppress.Visible = True
                btnProcess.Visible = True
                btnRename.Visible = True

                tabSettingsReview.Height = Me.Height - tabSettingsReview.Top - grpOutputOptions.Height - btnOk.Height - 56
                grpOutputOptions.Visible = True
                grpOutputOptions.Width = Me.Width - 32
                ' Stretches the path box to fill the space between its own left edge and the
                ' choose-path button.
                txtPathOutput.Width = grpOutputOptions.Width - btnChoosePath.Width - txtPathOutput.Left - 16

        End Select
        ' Runs for every mode, so the description and title boxes always follow the group width
        ' set above.
        txtDescription.Width = grpDescription.Width - txtDescription.Left - 8
        txtTitle.Width = txtDescription.Width

        ' A window shorter than 400 pixels hides the tabs and the mask, and returns before any
        ' button enabling or mask placement.
        If Me.Height < 400 Then
            tabSettingsReview.Visible = False
            If Not IsNothing(frmMask) Then frmMask.Hide()
            Exit Sub
        End If

        ' Only mode 1 makes the tabs and Load, Suppress and Rename depend on a list selection, and
        ' Process is always disabled there. In every other mode the tabs stay visible.
        If mode = 1 Then
            btnProcess.Enabled = False
            If Not IsNothing(lvSettingsList.SelectedIndices) Then
                If lvSettingsList.SelectedIndices.Count <> 0 Then
                    tabSettingsReview.Visible = True
                    btnLoad.Enabled = True
                    btnSuppress.Enabled = True
                    btnRename.Enabled = True
                Else
                    tabSettingsReview.Visible = False
                    btnLoad.Enabled = False
                    btnSuppress.Enabled = False
                    btnRename.Enabled = False
                End If
            Else
                tabSettingsReview.Visible = False
                btnLoad.Enabled = False
                btnSuppress.Enabled = False
                btnRename.Enabled = False
            End If
        Else
            tabSettingsReview.Visible = True
        End If


        ' Mode -1 never creates or shows the mask.
        If mode = -1 Then Exit Sub

        ' The mask is created once and reused. Its 0.01 opacity makes it almost invisible while it
        ' still sits as a window over the tabs.
        If IsNothing(frmMask) Then
            frmMask = New frmSprite
            frmMask.maskMode = 1
            frmMask.BackColor = Color.Gray
            frmMask.Opacity = 0.01
        End If

        ' In export mode, tab pages 5 and 6 are left uncovered: the mask is hidden while either is
        ' selected.
        If mode = 3 And (tabSettingsReview.SelectedIndex = 5 Or tabSettingsReview.SelectedIndex = 6) Then
            frmMask.Hide()
            Exit Sub
        End If

        ' Screen coordinates are this form's position plus the tab control's offset plus the
        ' shared offsetX and offsetY. The size shrinks by half the offset, so offsetX 8 and a tab
        ' width of 460 give a mask width of 456.
        frmMask.Top = Me.Top + tabSettingsReview.Top + offsetY
        frmMask.Left = Me.Left + tabSettingsReview.Left + offsetX
        frmMask.Width = tabSettingsReview.Width - offsetX / 2
        frmMask.Height = tabSettingsReview.Height - offsetY / 2
        frmMask.Show()
        ' TopLevel is set after Show so the mask stays a separate window over this form.
        frmMask.TopLevel = True

    End Sub

    ''' <summary>
    ''' Rebuilds the list with one row per *.set file in the settings folder. The row holds the file
    ''' name without its extension, then the description and the file's creation date and time. It
    ''' also clears the title and description and resets the rotation and symmetry controls. In mode
    ''' 3, a fixed message row comes before the files.
    ''' </summary>
    Public Sub SettingsListRead()

        'We display the list of availables arrangements in the settings directory

        Dim trueFile As String
        Dim fSettingsList As System.IO.StreamReader
        Dim settingsInfo As String
        Dim foundFile As String

        txtTitle.Text = ""
        txtDescription.Text = ""
        tabSettingsReview.Visible = False

        lvSettingsList.Items.Clear()
        If mode = 3 Then
            lvSettingsList.Items.Add(apiMessages_101)
        End If

        'recenter the UserControl
        ubbRotate180.usrSelect = False
        ubbRotateLeft.usrSelect = False
        ubbRotateRight.usrSelect = False
        ubbSymetryH.usrSelect = False
        ubbSymetryV.usrSelect = False
        eslRotation.value = 0
        eslFineRotation.value = 0


        trueFile = GetDataPath() & "\settings\"

        'Get the list into the file: <file path>+ all *.set
        foundFile = Dir(trueFile & "*.set", FileAttribute.Normal)
        Do While foundFile <> ""
            settingsInfo = ""
            ' Removes the four characters of ".set", so "portrait.set" becomes "portrait".
            lvSettingsList.Items.Add(Mid(foundFile, 1, Len(foundFile) - 4))
            ' The whole file is read with the system default encoding, although only its
            ' description part is used here.
            fSettingsList = New System.IO.StreamReader(trueFile & foundFile, System.Text.Encoding.Default)
            settingsInfo = fSettingsList.ReadToEnd
            fSettingsList.Close()
            ' InStr is 1-based and returns 0 when there is no separator. For "Night scan" & Chr(8)
            ' & "{...}", segment is 11 and the description column gets the first 10 characters.
            Dim segment As Integer = InStr(settingsInfo, Chr(8))
            ' A file without a Chr(8) gets a row with its name only and no description or date
            ' columns.
            If segment <> 0 Then
                ' Count - 1 addresses the row added just above for this file.
                lvSettingsList.Items.Item(lvSettingsList.Items.Count - 1).SubItems.Add(Mid(settingsInfo, 1, (segment - 1)))
                Dim filedate As New System.IO.FileInfo(trueFile & foundFile)
                lvSettingsList.Items.Item(lvSettingsList.Items.Count - 1).SubItems.Add(filedate.CreationTime.ToShortDateString & " " & filedate.CreationTime.ToShortTimeString)

            End If
            ' Dir() with no argument continues the enumeration started with the pattern and
            ' returns "" after the last file. That state is global, so no other Dir call may run
            ' inside this loop.
            foundFile = Dir()
        Loop

        ' The review tabs stay hidden until a settings arrangement is chosen.
        tabSettingsReview.Visible = False
        pnlSettingsList.Visible = True

    End Sub

    ''' <summary>
    ''' Copies each ImgProcessParameters field into its control. ptSettings is untyped and converts
    ''' on assignment. settingUp stays True while the controls are filled and goes back to False at
    ''' the end. It ends by relaying out the window and caching the serialized parameters that btnOk
    ''' writes.
    ''' </summary>
    Public Sub SetSettings(ByVal ptSettings)

        'This set the exposure parameters according to the settings arrangement
        Dim crtIndex As Integer
        Dim penColor As Color
        Dim zBitmap As Bitmap
        Dim barPen As Pen

        settingUp = True
        Dim imgpocessSettings As ImgProcessParameters

        imgpocessSettings = ptSettings

        trbCombinedContrast.Value = imgpocessSettings.trbCombinedContrast
        trbLumOffset.Value = imgpocessSettings.trbLumOffset
        trbFilter.Value = imgpocessSettings.trbFilter
        extSlContrastSimple.value = imgpocessSettings.contrastSingleValue
        ExtSlBandWidth.value = imgpocessSettings.contrastBandWidth
        If imgpocessSettings.contrastMode = 0 Then
            rdContrastSimple.Checked = True
        Else
            rdContrastBySteps.Checked = True
            cmbStepsShape.SelectedIndex = imgpocessSettings.contrastStepMode
        End If
        chkAdvancedContrast.Checked = imgpocessSettings.advancedContrasts
        cmbCtrSingleLaw.SelectedIndex = imgpocessSettings.contrastSingleLaw
        ' The luminosity slider holds half the stored value: 120 shows as 60.
        extSlLuminosity.value = imgpocessSettings.luminosityValue / 2
        chkInvert.Checked = imgpocessSettings.videoInvert
        chkContrastByZones.Checked = imgpocessSettings.autoExposureByZones
        UsrContrastZones1.SetZones(New Point(imgpocessSettings.autoExposureHZones, imgpocessSettings.autoExposureVZones))
        extSlAutoLum.value = imgpocessSettings.autoExposureLumValue
        extSlAutoCtr.value = imgpocessSettings.autoExposureCtrValue
        chkAutoLumByZone.Checked = imgpocessSettings.autoExposureLuminosity
        chkAutoCtrByZone.Checked = imgpocessSettings.autoExposureContrast
        ' A chromaScale of -1 or less means no chroma scale. Otherwise the scale index is selected
        ' and a strip is drawn with one vertical 1-pixel line at x = 0 to 255 for each non-Nothing
        ' chromaValues entry, in its RGB colour. Lines beyond the picture width fall outside the
        ' bitmap.
        If imgpocessSettings.chromaScale > -1 Then
            cmbShadesValue.SelectedIndex = imgpocessSettings.chromaScale
            cmbShadesValue.Visible = True
            chkGradesValues.Checked = True
            zBitmap = New Bitmap(pctPeriodicScale.Width, pctPeriodicScale.Height)
            Using gR As Graphics = Graphics.FromImage(zBitmap)
                For crtIndex = 0 To 255

                    If Not IsNothing(imgpocessSettings.chromaValues(crtIndex)) Then
                        penColor = Color.FromArgb(imgpocessSettings.chromaValues(crtIndex).r, imgpocessSettings.chromaValues(crtIndex).g, imgpocessSettings.chromaValues(crtIndex).b)
                        barPen = New Pen(penColor, 1)
                        gR.DrawLine(barPen, crtIndex, 0, crtIndex, zBitmap.Height)

                    End If

                Next
                pctPeriodicScale.Image = zBitmap
                pctPeriodicScale.Visible = True
            End Using

        Else

            cmbShadesValue.Visible = False
            chkGradesValues.Checked = False
            pctPeriodicScale.Visible = False

        End If

        ' Stored chrominance uses two ranges. Below 64 the slider gets value - 51 (60 gives 9);
        ' from 64 up it gets (value - 64) / 4 (100 gives 9).
        If imgpocessSettings.chrominanceValue < 64 Then

            extSlSaturation.value = imgpocessSettings.chrominanceValue - 51

        Else

            extSlSaturation.value = (imgpocessSettings.chrominanceValue - 64) / 4

        End If
        cmbFilterChoice.SelectedIndex = imgpocessSettings.filterType
        chkFilterApply.Checked = imgpocessSettings.filterEnable
        ' The effect ratio is stored as a fraction and shown in percent: 0.35 gives 35.
        eslEffectRatio.value = 100 * imgpocessSettings.effectRatio

        ' Exactly 1 pass, selectivity 50 and size 3 count as the non-advanced default; the
        ' advanced sliders are then hidden and keep their old values.
        If imgpocessSettings.filterPasses = 1 And imgpocessSettings.filterSelectivity = 50 And imgpocessSettings.filterSize = 3 Then
            chkFilterAdvanced.Checked = False
            eSlFilterSelectivity.Visible = False
            eSlFilterRadius.Visible = False
            extSlFilterPasses.Visible = False
        Else
            chkFilterAdvanced.Checked = True
            extSlFilterPasses.value = imgpocessSettings.filterPasses
            eSlFilterSelectivity.value = imgpocessSettings.filterSelectivity
            eSlFilterRadius.value = imgpocessSettings.filterSize
            eSlFilterSelectivity.Visible = True
            eSlFilterRadius.Visible = True
            extSlFilterPasses.Visible = True
        End If

        chkShadeEnlight.Checked = imgpocessSettings.shadeEnlightEnable
        ' The shade-enlight details load only when it is enabled; otherwise those controls keep
        ' whatever they held before.
        If chkShadeEnlight.Checked Then
            If imgpocessSettings.shadeEnlightMode = 1 Then
                rdShadeEnlightByColor.Checked = True
            Else
                rdShadeEnlightByGrey.Checked = True
            End If
            If imgpocessSettings.shadeEnlightTransition = 0 Then
                rdTransitionSmooth.Checked = True
            Else
                rdTransitionStrict.Checked = True
            End If

            lblShadeEnlightSelectedColorShow.BackColor = imgpocessSettings.shadeEnlightRefColor
            lblShadeEnlightEnlighColorShow.BackColor = imgpocessSettings.shadeEnLightEnlightColor
            extSlShadeSelectivity.value = imgpocessSettings.shadeEnLightSelectivity

            ' The luminosity slider gets the mean of the reference colour's channels: (200, 100,
            ' 60) gives 120.
            Dim lumValue As Integer = CInt((lblShadeEnlightSelectedColorShow.BackColor.R + lblShadeEnlightSelectedColorShow.BackColor.G + lblShadeEnlightSelectedColorShow.BackColor.B) / 3)
            extSlShadeEnlightLuminosity.value = lumValue

        End If

        ' Called after the contrast radio buttons are set, because the drawing reads
        ' rdContrastBySteps.Checked.
        ContrastDisplay(imgpocessSettings)
        If imgpocessSettings.inkMixExtended Then

            rdInkFull.Checked = True

        Else

            rdInkSimple.Checked = True

        End If

        lblPaperColor.BackColor = imgpocessSettings.inkMixPaperColor
        lblInkEdge.BackColor = imgpocessSettings.inkMixInkBoundaryColor
        lblInkBorder.BackColor = imgpocessSettings.inkMixInkBorderColor
        lblInkPlain.BackColor = imgpocessSettings.inkMixInkPlainColor

        ' Both the simple and the extended label sets get the same colours, so whichever ink panel
        ' shows has them.
        lblPaperColor_Ext.BackColor = imgpocessSettings.inkMixPaperColor
        lblInkEdge_Ext.BackColor = imgpocessSettings.inkMixInkBoundaryColor
        lblInkBorder_Ext.BackColor = imgpocessSettings.inkMixInkBorderColor
        lblInkPlain_Ext.BackColor = imgpocessSettings.inkMixInkPlainColor

        If imgpocessSettings.inkMixExtended Then

            pnlInkFull.Visible = True

            eslPaperRatio.value = imgpocessSettings.inkMixPaperLevel
            eslInkBorder_Ext.value = imgpocessSettings.inkMixInkBoundaryLevel
            eslInkEdge_Ext.value = imgpocessSettings.inkMixInkBorderlLevel
            eslInkPlain_Ext.value = imgpocessSettings.inkMixInkPlainLevel

        Else

            pnlInkFull.Visible = False

            ' In simple mode extSlInkMix is assigned three times in turn and ends up holding
            ' inkMixInkPlainLevel.
            extSlPaperMix.value = imgpocessSettings.inkMixPaperLevel
            extSlInkMix.value = imgpocessSettings.inkMixInkBoundaryLevel
            extSlInkMix.value = imgpocessSettings.inkMixInkBorderlLevel
            extSlInkMix.value = imgpocessSettings.inkMixInkPlainLevel


        End If
        ' Relays out the window and repositions the mask now that the controls hold the new
        ' values.
        frmSettingsManager_Resize(Nothing, Nothing)

        ' btnOk saves this cached string, not the control values.
        serializedSettings = imgpocessSettings.Serialize
        settingUp = False
        tabSettingsReview.Visible = True

    End Sub

    ''' <summary>
    ''' Unchecking the advanced box forces simple contrast before hiding the radio buttons and the
    ''' contrast panel.
    ''' </summary>
    Private Sub chkAdvancedContrast_CheckedChanged(sender As Object, e As EventArgs) Handles chkAdvancedContrast.CheckedChanged
        If chkAdvancedContrast.Checked = False Then rdContrastSimple.Checked = True
        rdContrastSimple.Visible = chkAdvancedContrast.Checked
        rdContrastBySteps.Visible = chkAdvancedContrast.Checked
        pnlContrast.Visible = chkAdvancedContrast.Checked
    End Sub

    ''' <summary>
    ''' This handler and the next keep at least one zone option checked: unchecking luminosity while
    ''' contrast is off checks contrast again.
    ''' </summary>
    Private Sub chkAutoLumByZone_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoLumByZone.CheckedChanged
        extSlAutoLum.Visible = chkAutoLumByZone.Checked
        If chkAutoLumByZone.Checked = False AndAlso chkAutoCtrByZone.Checked = False Then chkAutoCtrByZone.Checked = True
    End Sub

    ''' <summary>
    ''' Mirror of the luminosity rule: unchecking contrast while luminosity is off checks luminosity
    ''' again.
    ''' </summary>
    Private Sub chkAutoCtrByZone_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoCtrByZone.CheckedChanged
        extSlAutoCtr.Visible = chkAutoCtrByZone.Checked
        If chkAutoCtrByZone.Checked = False AndAlso chkAutoLumByZone.Checked = False Then chkAutoLumByZone.Checked = True

    End Sub

    Private Sub cmbCtrSingleLaw_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCtrSingleLaw.SelectedIndexChanged

        ' The band width slider applies only to law indexes 3 and 4.
        If cmbCtrSingleLaw.SelectedIndex = 3 Or cmbCtrSingleLaw.SelectedIndex = 4 Then
            ExtSlBandWidth.Visible = True
        Else
            ExtSlBandWidth.Visible = False
        End If


    End Sub

    ''' <summary>Draws the contrast law in pnlContrast, as the main window does (frmMain.ContrastLawDraw).</summary>
    Private Sub ContrastDisplay(ByRef imgProcess As ImgProcessParameters)
        pnlContrast.BackgroundImage = frmMain.ContrastLawDraw(imgProcess, rdContrastBySteps.Checked)
    End Sub

    Private Sub chkGradesValues_CheckedChanged(sender As Object, e As EventArgs) Handles chkGradesValues.CheckedChanged

        If cmbShadesValue.SelectedIndex = -1 Then cmbShadesValue.SelectedIndex = 0
        cmbShadesValue.Visible = chkGradesValues.Checked
        extSlSaturation.Visible = Not chkGradesValues.Checked
        extSlScalePeriod.Visible = chkGradesValues.Checked

        pctPeriodicScale.Visible = chkGradesValues.Checked
        chkChromaScaleSymetrize.Visible = chkGradesValues.Checked And extSlScalePeriod.value > 1

    End Sub

    ''' <summary>
    ''' In step mode the shape list replaces the law list, and the first shape is selected if none
    ''' was. Leaving step mode shows the band width for any law index above 2, which matches the
    ''' 3-or-4 test only while the law list has at most five entries.
    ''' </summary>
    Private Sub rdContrastBySteps_CheckedChanged(sender As Object, e As EventArgs) Handles rdContrastBySteps.CheckedChanged

        If cmbStepsShape.SelectedIndex = -1 Then cmbStepsShape.SelectedIndex = 0
        cmbStepsShape.Visible = rdContrastBySteps.Checked
        cmbCtrSingleLaw.Visible = Not rdContrastBySteps.Checked
        If rdContrastBySteps.Checked Then
            ExtSlBandWidth.Visible = False
        Else
            If cmbCtrSingleLaw.SelectedIndex > 2 Then
                ExtSlBandWidth.Visible = True
            Else
                ExtSlBandWidth.Visible = False
            End If

        End If

    End Sub

    Private Sub chkFilterAdvanced_CheckedChanged(sender As Object, e As EventArgs) Handles chkFilterAdvanced.CheckedChanged
        filterParametersDisplayHandle()
    End Sub

    Private Sub cmbFilterChoice_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFilterChoice.SelectedIndexChanged
        filterParametersDisplayHandle()
    End Sub

    ''' <summary>
    ''' Sets the filter sliders' visibility and ranges for the chosen filter. Radius runs 3-15 for
    ''' filter 0, 3-25 for filter 1, and 2-5 for filters 5 and 6. Only filter 1 keeps selectivity,
    ''' with a range of 1-50. SuspendLayout and ResumeLayout apply all these changes as one layout
    ''' pass.
    ''' </summary>
    Private Sub filterParametersDisplayHandle()

        Me.SuspendLayout()
        ' Shown again on every call because filters 2 to 4 hide it.
        chkFilterAdvanced.Visible = True
        If chkFilterAdvanced.Checked Then
            eSlFilterRadius.Visible = True
            eSlFilterSelectivity.Visible = True
        End If

        Select Case cmbFilterChoice.SelectedIndex
            Case 0 'Moyennage
                eSlFilterRadius.minimum = 3
                eSlFilterRadius.maximum = 15
                eSlFilterSelectivity.Visible = False
            Case 1 ' Rehaussement
                eSlFilterRadius.minimum = 3
                eSlFilterRadius.maximum = 25
                eSlFilterSelectivity.minimum = 1
                eSlFilterSelectivity.maximum = 50
            Case 2, 3, 4 'Dilatation, erosion, median
                eSlFilterRadius.Visible = False
                eSlFilterSelectivity.Visible = False
                ' Unchecking here raises chkFilterAdvanced_CheckedChanged, which re-enters this
                ' method once; that nested pass takes this same case and changes nothing more.
                chkFilterAdvanced.Checked = False
                chkFilterAdvanced.Visible = False
            Case 6 'Maxi
                eSlFilterRadius.minimum = 2
                eSlFilterRadius.maximum = 5
                eSlFilterSelectivity.Visible = False
            Case 5 'mini
                eSlFilterRadius.minimum = 2
                eSlFilterRadius.maximum = 5
                eSlFilterSelectivity.Visible = False
        End Select
        ' Set after the Select so that filters 2 to 4, which force the box off, also hide the
        ' panel.
        pnlAdvancedFilter.Visible = chkFilterAdvanced.Checked

        Me.ResumeLayout()

    End Sub

    Private Sub extSlScalePeriod_ValueChosen(sender As Object, e As EventArgs) Handles extSlScalePeriod.ValueChosen

        ' The symmetrize option appears only for a scale period above 1, the same rule
        ' chkGradesValues_CheckedChanged applies.
        If extSlScalePeriod.value > 1 Then
            chkChromaScaleSymetrize.Visible = True
        Else
            chkChromaScaleSymetrize.Visible = False
        End If

    End Sub

    Private Sub frmSettingsManager_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin

        ' The layout is also recomputed when a drag-resize starts and ends, not only on each
        ' Resize event.
        frmSettingsManager_Resize(sender, e)

    End Sub

    Private Sub frmSettingsManager_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd

        frmSettingsManager_Resize(sender, e)

    End Sub

    ''' <summary>
    ''' Shows or hides every shade-enlight control together. The luminosity slider also needs grey
    ''' mode, the rule rdShadeEnlightByGrey_CheckedChanged applies.
    ''' </summary>
    Private Sub chkEnlightShade_CheckedChanged(sender As Object, e As EventArgs) Handles chkShadeEnlight.CheckedChanged

        lblShadeEnlightEnlighColorShow.Visible = chkShadeEnlight.Checked
        lblShadeEnlightEnlightColor.Visible = chkShadeEnlight.Checked
        lblShadeEnlightSelectedColor.Visible = chkShadeEnlight.Checked
        lblShadeEnlightSelectedColorShow.Visible = chkShadeEnlight.Checked
        rdShadeEnlightByColor.Visible = chkShadeEnlight.Checked
        rdShadeEnlightByGrey.Visible = chkShadeEnlight.Checked
        rdTransitionSmooth.Visible = chkShadeEnlight.Checked
        rdTransitionStrict.Visible = chkShadeEnlight.Checked
        btnShadeEnlightColorPeek.Visible = chkShadeEnlight.Checked
        extSlShadeSelectivity.Visible = chkShadeEnlight.Checked
        extSlShadeEnlightLuminosity.Visible = chkShadeEnlight.Checked And rdShadeEnlightByGrey.Checked

    End Sub

    Private Sub rdShadeEnlightByGrey_CheckedChanged(sender As Object, e As EventArgs) Handles rdShadeEnlightByGrey.CheckedChanged

        If rdShadeEnlightByGrey.Checked And chkShadeEnlight.Checked Then
            extSlShadeEnlightLuminosity.Visible = True
        Else
            extSlShadeEnlightLuminosity.Visible = False
        End If

    End Sub

    Private Sub rdShadeEnlightByColor_CheckedChanged(sender As Object, e As EventArgs) Handles rdShadeEnlightByColor.CheckedChanged

        If rdShadeEnlightByColor.Checked Then
            ' Going back to colour mode restores the label from the shared
            ' shadeEnlightTrueRefColor, because SetSettings writes the label colour directly.
            lblShadeEnlightSelectedColorShow.BackColor = shadeEnlightTrueRefColor
        End If

    End Sub

    ''' <summary>
    ''' Hides rather than closes, so the form instance and its answer field remain available
    ''' afterwards.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        If Not IsNothing(frmMask) Then frmMask.Hide()
        answer = MsgBoxResult.Cancel
        Me.Hide()

    End Sub

    Private Sub txtTitle_TextChanged(sender As Object, e As EventArgs) Handles txtTitle.TextChanged

        ' Title checks run only while the box is enabled, which is mode 2. A name that fails
        ' IsFilenameOK or contains "/" or "\" turns red and disables Ok.
        If txtTitle.Enabled = True Then

            If IsFilenameOK(txtTitle.Text) Then

                If InStr(txtTitle.Text, "/") > 0 Or InStr(txtTitle.Text, "\") > 0 Then

                    txtTitle.ForeColor = Color.Red
                    btnOk.Enabled = False

                Else

                    txtTitle.ForeColor = Color.Black
                    btnOk.Enabled = True

                End If

            Else

                txtTitle.ForeColor = Color.Red
                btnOk.Enabled = False

            End If

        End If

    End Sub

    ''' <summary>
    ''' Saves the cached serialized settings under the trimmed title in the settings folder. When
    ''' the file already exists, it asks before overwriting. The mask is hidden while the message
    ''' box is up and shown again afterwards; answering No keeps the form open.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click

        Dim fileName As String
        Dim fDir As String
        Dim allData As String
        txtTitle.Text = Trim(txtTitle.Text)

        fDir = GetDataPath() & "\settings\"

        fileName = fDir & txtTitle.Text & ".set"

        ' Dir returns the file's name when it exists, so a non-zero length means the title is
        ' already in use.
        If Len(Dir(fileName)) <> 0 Then
            If Not IsNothing(frmMask) Then frmMask.Hide()
            If MsgBox(apiMessages_1213 & vbCrLf & apiMessages_1214, vbQuestion + vbYesNo, apiMessages_1215) = vbNo Then
                If Not IsNothing(frmMask) Then frmMask.Show()
                Exit Sub
            End If
        End If
        If Not IsNothing(frmMask) Then frmMask.Show()

        ' Same layout SettingsListRead splits: the description comes before the first Chr(8). A
        ' description that contained Chr(8) would therefore be cut at that point when listed.
        allData = txtDescription.Text & Chr(8) & serializedSettings

        ' The folder must exist before FileOpen in Output mode, which creates or truncates the
        ' file.
        AssumePathExists(fDir)

        FileOpen(1, fileName, OpenMode.Output, OpenAccess.Default)
        ' Print writes the text without adding a line ending.
        Print(1, allData)
        FileClose(1)

        Me.Hide()

    End Sub

    ''' <summary>
    ''' Column indexes follow SettingsListRead's layout: 0 is the name, 1 the description and 2 the
    ''' creation date. sortOrder holds one direction flag per column.
    ''' </summary>
    Private Sub lvSettingsList_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles lvSettingsList.ColumnClick

        'https://docs.microsoft.com/en-us/dotnet/visual-basic/developing-apps/programming/computer-resources/how-to-sort-multiple-directory-file-columns-in-a-listview

        ' Toggle the sort order of the clicked column.
        sortOrder(e.Column) = Not sortOrder(e.Column)

        ' Set the ListViewItemSorter property to a new gridComparer
        ' object. Setting this property immediately sorts the 
        ' ListView using the gridComparer object.
        Me.lvSettingsList.ListViewItemSorter = New gridComparer(e.Column, sortOrder(e.Column))

    End Sub

End Class
