' Wires the image-processing controls (filter choice, sliders, contrast laws) to
' ProcessImageHandle, builds the before and after histograms, and shows a per-level readout while
' the mouse is held over them. A single timer tick drives the rest of the form's background work:
' the fade-in at load, delayed redraws and file reloads, clipboard-dependent buttons, licence and
' update checks, and draining the status-message ring buffer into two lists. Much of this runs
' only once Opacity has reached 1. Many steps clear a flag or counter before acting, so a tick
' that fires during a modal dialog does not repeat the work.
Imports System.IO
Imports ChpExt

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub mnuCtrReset_Click(sender As Object, e As EventArgs) Handles mnuCtrReset.Click
        ' Replaces the current contrast law with a fresh userContrast. The display is then redrawn
        ' and the image reprocessed so that both match the reset law.
        imgProcess.usrContrast = New userContrast(apiMessages_188)
        ContrastDisplay(imgProcess)
        ProcessImageHandle()
    End Sub

    Private Sub chkFilterAdvanced_CheckedChanged(sender As Object, e As EventArgs) Handles chkFilterAdvanced.CheckedChanged
        filterParametersDisplayHandle()
        ProcessImageHandle()
    End Sub

    Private Sub cmbFilterChoice_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFilterChoice.SelectedIndexChanged
        filterParametersDisplayHandle()
        ProcessImageHandle()
    End Sub

    ''' <summary>
    ''' Shows and sets ranges on the radius and selectivity sliders for the chosen filter. Both
    ''' change handlers above call this before reprocessing, so the slider ranges are already
    ''' correct when the image is processed.
    ''' </summary>
    Private Sub filterParametersDisplayHandle()
        ' Batches the visibility and range changes into a single layout pass.
        SuspendLayout()
        chkFilterAdvanced.Visible = True
        If chkFilterAdvanced.Checked Then
            eSlFilterRadius.Visible = True
            eSlFilterSelectivity.Visible = True
        End If

        ' Index 0 allows a radius of 3–15 and hides selectivity. Index 1 allows a radius of 3–25
        ' and selectivity of 1–50. Indexes 5 and 6 allow a radius of 2–5 with no selectivity.
        ' Indexes 2–4 hide all advanced controls.
        Select Case cmbFilterChoice.SelectedIndex
            Case 0 'median
                eSlFilterRadius.minimum = 3
                eSlFilterRadius.maximum = 15
                eSlFilterSelectivity.Visible = False
            Case 1 'avg
                eSlFilterRadius.minimum = 3
                eSlFilterRadius.maximum = 25
                eSlFilterSelectivity.minimum = 1
                eSlFilterSelectivity.maximum = 50

            Case 2, 3, 4 'minmax, maxmin 
                eSlFilterRadius.Visible = False
                eSlFilterSelectivity.Visible = False
                ' If the box was checked, this raises chkFilterAdvanced_CheckedChanged. That
                ' handler runs this method and ProcessImageHandle again before this call returns.
                chkFilterAdvanced.Checked = False
                chkFilterAdvanced.Visible = False
            Case 6 'gradiant
                eSlFilterRadius.minimum = 2
                eSlFilterRadius.maximum = 5
                eSlFilterSelectivity.Visible = False
            Case 5 'laplacian
                eSlFilterRadius.minimum = 2
                eSlFilterRadius.maximum = 5
                eSlFilterSelectivity.Visible = False

        End Select
        ' The panel follows the final checked state, which cases 2–4 may have just forced off.
        pnlAdvancedFilter.Visible = chkFilterAdvanced.Checked
        ResumeLayout()

    End Sub


    ''' <summary>
    ''' Forwards progress from image processing to bGWImgProcess. ReportProgress raises
    ''' ProgressChanged through the worker's synchronization context, so work running on the worker
    ''' thread can report through here.
    ''' </summary>
    Public Sub ImgProcessProgressUpdate(value As Integer)

        bGWImgProcess.ReportProgress(value)
    End Sub
    ''' <summary>
    ''' Static locals keep their values between ticks, so seconds and rulerTicks act as tick
    ''' counters.
    ''' </summary>
    Private Sub tmrMain_Tick(sender As Object, e As EventArgs) Handles tmrMain.Tick
        Static flagAdminRestart As Boolean = False
        Static seconds As Integer = 0
        Static rulerTicks As Integer = 0


        'main Loading Progress Handle
        If mainLoadSequence = 100 Then
            ' Fades the form in by 0.07 per tick; for example, from 0 it takes 15 ticks. WinForms
            ' caps Opacity at 1.0, so the equality tests against 1 later in this method do become
            ' true. Once the form is opaque, the tick slows to 250 ms and the load sequence ends.
            If Opacity < 1.0 Then
                Opacity = Opacity + 0.07
            Else
                Me.tmrMain.Interval = 250
                mainLoadSequence = 0
            End If
        End If

        ' Any value of 0 or more requests a marker redraw. It is counted up to 1 on the next
        ' opaque tick, then reset to -1 and drawn once.
        If Me.Opacity = 1 AndAlso Me.refreshMarkersTimer > -1 Then
            Me.refreshMarkersTimer += 1
            If Me.refreshMarkersTimer = 1 Then
                Me.refreshMarkersTimer = -1
                DrawMediaMarkers()
            End If
        End If

        If mainLoadSequence = 0 And Me.Opacity = 1 Then
            ' The flag is cleared before the call, because WinForms timers keep ticking during
            ' modal dialogs and would otherwise start the registration again.
            If mustTryLocalRegister = True Then
                mustTryLocalRegister = False
                TryLocalRegister()
            End If


            ' A file path left in the "mediaRemote" registry value is cleared before it is used,
            ' so it is handled only once. It is opened as a drag-and-drop only if the file exists.
            Dim rgv As String = ChpExtUtils.RegistryGet("mediaRemote", "*")
            If Not IsNothing(rgv) AndAlso rgv.Length > 0 Then
                ChpExtUtils.RegistrySet("mediaRemote", "")
                If File.Exists(rgv) Then
                    draggedFile = rgv
                    DragDropHandle(True)
                End If
            End If
        End If

        If appIsLocked = False Then
            ' Clipboard access can throw when another process holds the clipboard. In that case
            ' the paste buttons are disabled until a later tick succeeds.
            Try
                If Clipboard.ContainsImage() Then

                    btnImageFromClipboard_All.Enabled = True
                    btnImageFromClipBoard_Files.Enabled = True
                    mnuCopyFromClipboard.Enabled = True
                Else
                    btnImageFromClipboard_All.Enabled = False
                    btnImageFromClipBoard_Files.Enabled = False
                    mnuCopyFromClipboard.Enabled = False
                End If
            Catch
                btnImageFromClipboard_All.Enabled = False
                btnImageFromClipBoard_Files.Enabled = False
                mnuCopyFromClipboard.Enabled = False

            End Try
        Else
            btnImageFromClipboard_All.Enabled = False
            btnImageFromClipBoard_Files.Enabled = False
            mnuCopyFromClipboard.Enabled = False
        End If

        ' seconds is held at 100 after it first passes 100. From then on, every tick checks the
        ' licence and report flags below, and each flag runs its action once because it is
        ' cleared.
        seconds += 1
        If seconds > 100 Then
            seconds = 100

            'checkUpdate
            If mustTryToDownloadLicence Then
                frmIncidentReport.SetTab(frmIncidentReport.tabList.tabLicence)
                frmIncidentReport.LicenceInitialize(mainLicence_V2015)
                tmrMain.Enabled = True
                mustTryToDownloadLicence = False
            End If
            If mustVerifyLicence Then
                mustVerifyLicence = False
                CheckWebStatus()
            End If

            If sendUpdateReport Then
                sendUpdateReport = False
                SendVersionReport()
            End If
        End If
        'lock clipboard
        If appIsLocked Then
            ' While the app is locked, any image or text on the clipboard is cleared on every
            ' tick. Clipboard errors are ignored.
            Try
                If Clipboard.ContainsImage() Or Clipboard.ContainsText() Then
                    Clipboard.Clear()
                End If
            Catch
            End Try
        End If

        ' Notifications are handled only while mainLoadSequence is still 100, which is during the
        ' fade-in.
        If notifyIconType <> notificationType.none And mainLoadSequence = 100 Then
            Select Case notifyIconType
                Case notificationType.previousVersion
                    ' The type is reset before ShowDialog, so ticks that fire while the dialog is
                    ' open do not open it again.
                    notifyIconType = notificationType.none
                    Dim olv As New PreviousesVersionsCheck
                    Dim itemCount As Integer = 0
                    olv.GetInstalledAppList()
                    For Each installed In olv.appList
                        ' An installed entry is listed, pre-checked, when its version is older
                        ' than this build and its uninstall string is not "@".
                        If IsOlderVersion(installed.version) And installed.unInstallString <> "@" Then
                            frmOlderVersions.lstOlderVersions.Items.Add(New itemTag("Version " & installed.version, installed.unInstallString), True)
                            itemCount += 1
                        End If
                    Next
                    frmOlderVersions.TopMost = True
                    frmOlderVersions.ShowDialog()
                Case notificationType.newVersionImporant
                    notifyIconType = notificationType.none
                    upgradeIsAvailable = True
                    ntiMain.BalloonTipTitle = apiMessages_867
                    ntiMain.BalloonTipText = apiMessages_868

                    ntiMain.Visible = True
                    ntiMain.ShowBalloonTip(60000)
            End Select
        End If

        ' The display work below runs only after the form is fully opaque.
        If Opacity = 1 Then
            If mainProgressBar_All.Visible = True Then
                ' currentPercentage must lie within each bar's Minimum–Maximum range, otherwise
                ' setting Value throws ArgumentOutOfRangeException.
                mainProgressBar_All.Value = currentPercentage
                mainProgressBar_Disposition.Value = currentPercentage
                mainProgressBar_mediaFiles.Value = currentPercentage
                mainProgressBar_mediaList.Value = currentPercentage
                mainProgressBar_Settings.Value = currentPercentage
                mainProgressBar_MarkersShow.Value = currentPercentage
            End If
            If newStatus = True Then
                newStatus = False
                ' statusMessage is a ring buffer. Each message between the read and write indexes
                ' is appended to both progress lists and selected, so each list scrolls to its
                ' newest line. The read index wraps to 0 after UBound. For example, with 50 slots,
                ' index 49 becomes 0.
                Do While statusMessageReadIndex <> statusMessageWriteIndex
                    lstInkProgress.Items.Add(statusMessage(statusMessageReadIndex))
                    lstInkProgress.SelectedIndex = lstInkProgress.Items.Count - 1

                    'Settings
                    frmSettingsExt.usrsettings.lstInkProgress.Items.Add(statusMessage(statusMessageReadIndex))
                    frmSettingsExt.usrsettings.lstInkProgress.SelectedIndex = frmSettingsExt.usrsettings.lstInkProgress.Items.Count - 1


                    statusMessageReadIndex += 1
                    If statusMessageReadIndex > UBound(statusMessage) Then statusMessageReadIndex = 0
                Loop
            End If
            ' Values of -2 and below are a retry countdown. From -2 it takes 8 ticks to reach -10,
            ' then the reload is tried again. Another result of 2 restarts the countdown at -2,
            ' and any other result ends it at -1.
            If refreshTranscriptionTimer < -1 Then
                refreshTranscriptionTimer -= 1
                If refreshTranscriptionTimer = -10 Then
                    If rtfFileName = openedTextPath Then
                        If OpenFileTextHandle(openedTextPath, True) = 2 Then
                            refreshTranscriptionTimer = -2
                        Else
                            ' After a successful reload, a metadata mismatch makes the transcript
                            ' dirty and updates the file names for the current media.
                            If rtfExtTranscript.metaData <> currentMetaData Then
                                rtfExtTranscript.metaData = currentMetaData
                                rtfIsDirty = True
                                FileNamesUpdate(mediaIndex, rtfFileName)
                            End If
                            refreshTranscriptionTimer = -1
                        End If
                    Else
                        refreshTranscriptionTimer = -1
                    End If
                End If
            End If


            ' A value of 0 or more requests a reload. It counts 0→1→2 over two ticks, then reloads
            ' the transcript only if rtfFileName still equals openedTextPath. A result of 2 moves
            ' to the -2 retry countdown above, which begins on the next tick.
            If refreshTranscriptionTimer > -1 Then
                refreshTranscriptionTimer += 1
                If refreshTranscriptionTimer = 2 Then
                    refreshTranscriptionTimer = -1
                    If rtfFileName = openedTextPath Then
                        If OpenFileTextHandle(openedTextPath, True) = 2 Then
                            refreshTranscriptionTimer = -2
                        Else
                            If rtfExtTranscript.metaData <> currentMetaData Then
                                rtfExtTranscript.metaData = currentMetaData
                                rtfIsDirty = True
                                FileNamesUpdate(mediaIndex, rtfFileName)
                            End If

                        End If
                    End If
                End If
            End If

            ' Works the same way for the image: after two ticks it reloads only if the current
            ' media entry still points at openedImagePath.
            If Me.refreshImageTimer > -1 Then
                Me.refreshImageTimer += 1
                If Me.refreshImageTimer = 2 Then
                    Me.refreshImageTimer = -1
                    If mediaList(mediaIndex).filePath = openedImagePath Then
                        LoadNewImage(openedImagePath, True, False)
                    End If
                End If
            End If


            ' The ruler is checked once every 5 opaque ticks, which is about 1.25 s at the 250 ms
            ' interval. It is redrawn only when rullerMustUpdate is set.
            rulerTicks += 1
            If rulerTicks = 5 Then
                'ruler
                If rullerMustUpdate Then
                    rullerMustUpdate = False
                    DoLineCounterDisplay(thisEditor, thisPanel, vRullerMode)
                End If

                rulerTicks = 0
            End If

        End If


    End Sub

    ''' <summary>
    ''' Version strings that parse are compared as System.Version, so "1.10" counts as newer than
    ''' "1.9". Strings that don't parse are compared as text against the running version's ToString,
    ''' which follows character order rather than numeric order.
    ''' </summary>
    Private Function IsOlderVersion(v As String) As Boolean
        Dim parsed As System.Version = Nothing
        If System.Version.TryParse(v, parsed) Then Return parsed < My.Application.Info.Version
        Return v < My.Application.Info.Version.ToString
    End Function

    Private Sub extSlBandWidth_ValueChosen(sender As Object, e As EventArgs) Handles extSlBandWidth.ValueChosen
        ProcessImageHandle()
    End Sub

    Private Sub extSlContrastSimple_ValueChosen(sender As Object, e As EventArgs) Handles extSlContrastSimple.ValueChosen
        ProcessImageHandle()
    End Sub

    Private Sub extSlLuminosity_ValueChosen(sender As Object, e As EventArgs) Handles extSlLuminosity.ValueChosen
        ProcessImageHandle()
    End Sub

    Private Sub extSlSaturation_ValueChosen(sender As Object, e As EventArgs) Handles extSlSaturation.ValueChosen
        ProcessImageHandle()
    End Sub

    Private Sub eSlFilterRadius_ValueChosen(sender As Object, e As EventArgs) Handles eSlFilterRadius.ValueChosen
        ProcessImageHandle()
    End Sub

    Private Sub eSlFilterSelectivity_ValueChosen(sender As Object, e As EventArgs) Handles eSlFilterSelectivity.ValueChosen
        ProcessImageHandle()
    End Sub

    Private Sub chkFilterApply_CheckedChanged(sender As Object, e As EventArgs) Handles chkFilterApply.CheckedChanged
        ProcessImageHandle()
    End Sub

    Private Sub extSlScalePeriod_ValueChosen(sender As Object, e As EventArgs) Handles extSlScalePeriod.ValueChosen
        ' The symmetrize option is offered only when the scale period is above 1. The chroma scale
        ' is redrawn before the image is reprocessed.
        If extSlScalePeriod.value > 1 Then
            chkChromaScaleSymetrize.Visible = True
        Else
            chkChromaScaleSymetrize.Visible = False
        End If
        ChromaScaleDisplay()
        ProcessImageHandle()
    End Sub
    Private Sub mnuCtrSaveAs_Click(sender As Object, e As EventArgs) Handles mnuCtrSaveAs.Click
        ' Opens the contrast-law dialog in save-as mode, with the current law and the stored list
        ' already loaded.
        frmContrastLawList.Mode = SaveLoadMode.SaveAs
        frmContrastLawList.SetCurrentContrastLaw(imgProcess)
        frmContrastLawList.GetContrastList()
        frmContrastLawList.ShowDialog()
    End Sub

    Private Sub mnuCtrLoad_Click(sender As Object, e As EventArgs) Handles mnuCtrLoad.Click
        frmContrastLawList.Mode = SaveLoadMode.LoadMode
        frmContrastLawList.GetContrastList()
        ' The dialog opens only when SetCurrentContrastLaw returns 0. After OK, doNotProcess stays
        ' true while the simple-contrast slider and the step-shape combo are synced to the loaded
        ' law. It is cleared before one explicit ProcessImageHandle call.
        Dim result As Integer = frmContrastLawList.SetCurrentContrastLaw(imgProcess)
        If result = 0 Then
            frmContrastLawList.ShowDialog()
            If frmContrastLawList.DialogResult = DialogResult.OK Then
                doNotProcess = True
                extSlContrastSimple.value = imgProcess.contrastSingleValue
                cmbStepsShape.SelectedIndex = imgProcess.contrastStepMode
                doNotProcess = False
                ProcessImageHandle()
            End If
        End If
    End Sub

    Private Sub mnuCtrSave_Click(sender As Object, e As EventArgs) Handles mnuCtrSave.Click
        ' Quick save shows no dialog; setting the mode and the current law is all this handler
        ' does.
        frmContrastLawList.GetContrastList()
        frmContrastLawList.Mode = SaveLoadMode.QuickSave
        frmContrastLawList.SetCurrentContrastLaw(imgProcess)
    End Sub

    Private Sub mnuCtrLawManage_Click(sender As Object, e As EventArgs) Handles mnuCtrLawManage.Click
        frmContrastLawList.GetContrastList()
        frmContrastLawList.Mode = SaveLoadMode.Manage
        ' As with loading, the manage dialog opens only when SetCurrentContrastLaw returns 0.
        Dim result As Integer = frmContrastLawList.SetCurrentContrastLaw(imgProcess)
        If result = 0 Then
            frmContrastLawList.ShowDialog()
        End If
    End Sub

    Private Sub chkPreRed_CheckedChanged(sender As Object, e As EventArgs) Handles chkPreRed.CheckedChanged
        ' The colour boxes rebuild the histogram only when grey mode is off, because the grey
        ' display does not use them.
        If chkPreGray.Checked = False Then PreHistoHandle()
    End Sub
    Private Sub chkPreGreen_CheckedChanged(sender As Object, e As EventArgs) Handles chkPreGreen.CheckedChanged
        If chkPreGray.Checked = False Then PreHistoHandle()
    End Sub

    Private Sub chkPreBlue_CheckedChanged(sender As Object, e As EventArgs) Handles chkPreBlue.CheckedChanged
        If chkPreGray.Checked = False Then PreHistoHandle()
    End Sub
    Private Sub chkPreLog_CheckedChanged(sender As Object, e As EventArgs) Handles chkPreLog.CheckedChanged
        PreHistoHandle()

    End Sub

    Private Sub chkPreGrey_CheckedChanged(sender As Object, e As EventArgs) Handles chkPreGray.CheckedChanged
        ' In grey mode the colour boxes are disabled. The histogram is rebuilt either way, so
        ' turning grey off restores the colour view.
        If chkPreGray.Checked = True Then
            chkPreRed.Enabled = False
            chkPreGreen.Enabled = False
            chkPreBlue.Enabled = False
        Else
            chkPreRed.Enabled = True
            chkPreGreen.Enabled = True
            chkPreBlue.Enabled = True
        End If
        PreHistoHandle()
    End Sub

    Private Sub chkPostRed_CheckedChanged(sender As Object, e As EventArgs) Handles chkPostRed.CheckedChanged
        If chkPostGray.Checked = False Then PostHistoHandle()
    End Sub
    Private Sub chkPostGreen_CheckedChanged(sender As Object, e As EventArgs) Handles chkPostGreen.CheckedChanged
        If chkPostGray.Checked = False Then PostHistoHandle()
    End Sub

    Private Sub chkPostBlue_CheckedChanged(sender As Object, e As EventArgs) Handles chkPostBlue.CheckedChanged
        If chkPostGray.Checked = False Then PostHistoHandle()
    End Sub

    Private Sub chkPostLog_CheckedChanged(sender As Object, e As EventArgs) Handles chkPostLog.CheckedChanged
        PostHistoHandle()
    End Sub

    Private Sub chkPostGrey_CheckedChanged(sender As Object, e As EventArgs) Handles chkPostGray.CheckedChanged
        If chkPostGray.Checked = True Then
            chkPostRed.Enabled = False
            chkPostGreen.Enabled = False
            chkPostBlue.Enabled = False
        Else
            chkPostRed.Enabled = True
            chkPostGreen.Enabled = True
            chkPostBlue.Enabled = True
        End If
        PostHistoHandle()
    End Sub

    ''' <summary>
    ''' Builds the before-processing histogram from pnlMain.originalImageCache into pnlHistPre and
    ''' the settings panel, with mode 0. Reds, Greens and Blues are shared by both builds, so they
    ''' are cloned here. Otherwise a later post build would change the arrays that
    ''' PreHistoInfoHandle reads.
    ''' </summary>
    Private Sub PreHistoHandle()
        Dim param As New histoParam
        pnlBusy.Visible = True
        param.logDisplay = chkPreLog.Checked
        param.showBlue = chkPreBlue.Checked
        param.showGreen = chkPreGreen.Checked
        param.showRed = chkPreRed.Checked
        param.showGrey = chkPreGray.Checked

        BuildHistogram(pnlMain, pnlMain.originalImageCache, pnlHistPre, param, 0, frmSettingsExt.usrsettings.pnlHistPre)

        PreReds = DirectCast(Reds.Clone(), Integer())
        PreGreens = DirectCast(Greens.Clone(), Integer())
        PreBlues = DirectCast(Blues.Clone(), Integer())

        pnlBusy.Visible = False
    End Sub

    ''' <summary>
    ''' Builds the after-processing histogram from clonedCache with mode 1. It then keeps its own
    ''' copies of the shared channel arrays, in the same way as the pre build.
    ''' </summary>
    Private Sub PostHistoHandle()
        Dim param As New histoParam
        pnlBusy.Visible = True
        param.logDisplay = chkPostLog.Checked
        param.showBlue = chkPostBlue.Checked
        param.showGreen = chkPostGreen.Checked
        param.showRed = chkPostRed.Checked
        param.showGrey = chkPostGray.Checked

        BuildHistogram(pnlMain, clonedCache, pnlHistPost, param, 1, frmSettingsExt.usrsettings.pnlHistPost)
        PostReds = DirectCast(Reds.Clone(), Integer())
        PostGreens = DirectCast(Greens.Clone(), Integer())
        PostBlues = DirectCast(Blues.Clone(), Integer())
        pnlBusy.Visible = False
    End Sub
    Private Sub pnlHistPre_MouseDown(sender As Object, e As MouseEventArgs) Handles pnlHistPre.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' A left click runs the first readout and reveals the measurement box. Mouse moves
            ' then keep it updated while the button is held.
            PreHistoInfoHandle(e)
            txtPreMeasure.Visible = True
        End If
    End Sub

    Private Sub pnlHistPre_MouseMove(sender As Object, e As MouseEventArgs) Handles pnlHistPre.MouseMove
        PreHistoInfoHandle(e)
    End Sub
    ''' <summary>
    ''' Shows the readout for the level under the cursor. The mouse X maps directly to a level and
    ''' is clamped to 0–255, so X = 300 reads level 255.
    ''' </summary>
    Private Sub PreHistoInfoHandle(e As MouseEventArgs)

        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim index As Integer = e.X
            If index < 0 Then index = 0
            If index > 255 Then index = 255
            Dim i As Integer

            Dim lines(4) As String

            i = 0
            ' Scans from each end for the first and last levels with any count. If every count is
            ' zero, preFirst ends at 256 and preLast at -1. Str adds a leading space to positive
            ' numbers.
            While PreReds(i) + PreBlues(i) + PreGreens(i) = 0
                i = i + 1
                If i = 256 Then Exit While
            End While
            Dim preFirst As Integer = i
            i = 255
            While PreReds(i) + PreBlues(i) + PreGreens(i) = 0
                i = i - 1
                If i = -1 Then Exit While
            End While
            Dim preLast As Integer = i
            If chkPreGray.Checked = True Then
                lines(0) = apiMessages_869 & Str(preFirst) & apiMessages_870 & Str(preLast)
                lines(1) = apiMessages_871 & Str(index) & ": " & Format(PreReds(index), "# ### ##0") & apiMessages_872 & Format(PreReds(index) / maxPreHisto, "0%")
                lines(2) = ""
                lines(3) = ""
            Else
                lines(0) = apiMessages_874 & Str(index) & apiMessages_875 & Str(preFirst) & apiMessages_870 & Str(preLast)
                ' An unchecked channel leaves its line unset, which shows as an empty line in the
                ' box.
                If chkPreRed.Checked Then lines(1) = apiMessages_876 & Format(PreReds(index), "# ### ##0") & apiMessages_872 & Format(PreReds(index) / maxPreHisto, "0%")
                If chkPreGreen.Checked Then lines(2) = apiMessages_877 & Format(PreGreens(index), "# ### ##0") & apiMessages_872 & Format(PreGreens(index) / maxPreHisto, "0%")
                If chkPreBlue.Checked Then lines(3) = apiMessages_878 & Format(PreBlues(index), "# ### ##0") & apiMessages_872 & Format(PreBlues(index) / maxPreHisto, "0%")
            End If
            txtPreMeasure.Lines = lines

        End If
    End Sub

    ''' <summary>
    ''' Mirrors PreHistoInfoHandle for the after-processing histogram, reading the Post arrays and
    ''' maxPostHisto. Each count line ends with apiMessages_879.
    ''' </summary>
    Private Sub PostHistoInfoHandle(e As MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim index As Integer = e.X
            If index < 0 Then index = 0
            If index > 255 Then index = 255
            Dim i As Integer

            Dim lines(4) As String

            i = 0
            While PostReds(i) + PostBlues(i) + PostGreens(i) = 0
                i = i + 1
                If i = 256 Then Exit While
            End While
            Dim PostFirst As Integer = i
            i = 255
            While PostReds(i) + PostBlues(i) + PostGreens(i) = 0
                i = i - 1
                If i = -1 Then Exit While
            End While
            Dim PostLast As Integer = i
            If chkPostGray.Checked = True Then
                lines(0) = apiMessages_869 & Str(PostFirst) & apiMessages_870 & Str(PostLast)
                lines(1) = apiMessages_871 & Str(index) & ": " & Format(PostReds(index), "# ### ##0") & apiMessages_872 & Format(PostReds(index) / maxPostHisto, "0%") & apiMessages_879
                lines(2) = ""
                lines(3) = ""
            Else
                lines(0) = apiMessages_874 & Str(index) & apiMessages_875 & Str(PostFirst) & apiMessages_870 & Str(PostLast)
                If chkPostRed.Checked Then lines(1) = apiMessages_876 & Format(PostReds(index), "# ### ##0") & apiMessages_872 & Format(PostReds(index) / maxPostHisto, "0%") & apiMessages_879
                If chkPostGreen.Checked Then lines(2) = apiMessages_877 & Format(PostGreens(index), "# ### ##0") & apiMessages_872 & Format(PostGreens(index) / maxPostHisto, "0%") & apiMessages_879
                If chkPostBlue.Checked Then lines(3) = apiMessages_878 & Format(PostBlues(index), "# ### ##0") & apiMessages_872 & Format(PostBlues(index) / maxPostHisto, "0%") & apiMessages_879
            End If

            txtPostMeasure.Lines = lines

        End If

    End Sub


    Private Sub pnlHistPost_MouseDown(sender As Object, e As MouseEventArgs) Handles pnlHistPost.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            PostHistoInfoHandle(e)
            txtPostMeasure.Visible = True

        End If
    End Sub

    Private Sub pnlHistPost_MouseMove(sender As Object, e As MouseEventArgs) Handles pnlHistPost.MouseMove
        PostHistoInfoHandle(e)
    End Sub

    ''' <summary>
    ''' Runs on the worker thread: it computes the histogram from the buffer, height, width, stride
    ''' and parameters in currentHistoProcess, then stores the returned maximum back into it.
    ''' currentHistoProcess must be filled before the worker starts and left unchanged until it
    ''' completes.
    ''' </summary>
    Private Sub bGWHisto_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bGWHisto.DoWork
        currentHistoProcess.thisHistoMax = ComputeHistogram(currentHistoProcess.imgBuffer, currentHistoProcess.height, currentHistoProcess.width, currentHistoProcess.stride, currentHistoProcess.dParam)
    End Sub

End Class
