Option Strict Off
Option Explicit On
Imports ChpExt


Partial Public Class frmMain
    Inherits Form

    ''' <summary>Loading an image in the application</summary>
    ''' <param name="fileName"></param>
    ''' <param name="addToMRU">Optional, defaut is true, set to false for reloading an existing file</param>
    ''' <param name="quickOpen">Optional, defaut is false. True set to make a "new media" opening faster
    ''' for quick look of latest picture in a "Pictures" folder. While processing update some
    ''' GUI elements related to media or disposition - more than that, the last displayed settings are
    ''' then applied to the new image</param>
    ''' <remarks></remarks>
    Public Sub LoadNewImage(fileName As String, Optional ByVal addToMRU As Boolean = True, Optional ByVal quickOpen As Boolean = False)

        Dim histParam As New histoParam               'parameters for display control histograms 
        Dim hlpAdvancedParameters(16) As Integer      'local array of Advanced Ink Parameters
        Dim paramFileName As String
        Dim backupVersion As String = ""

        numberingLines = False

        ' The whole load lives inside this test, so a PDF file name returns with nothing reset or
        ' loaded.
        If Not IsAPdfDocument(fileName) Then
            'end of negative or void filename exit
            Dim tryResult As Integer = tryPicture(fileName, False, False)
            If tryResult < 0 Then
                ' Only -1 marks the file as gone and prunes it from the recent-files list. Any
                ' other negative result just leaves, with the list untouched.
                If tryResult = -1 Then
                    'The file is not valid anymore, remove it from the MRU
                    CheckInvalidEntryInMRU(fileName, MRU_Picture)
                    MRU_Picture.toolStripButtonMenuUpdate(btnAddMedia_Essential)
                    MRU_Picture.toolStripButtonMenuUpdate(btnAddMedia_All)
                    MRU_Picture.toolStripButtonMenuUpdate(btnAddMedia_mediaFiles)
                    MRU_Picture.toolStripButtonMenuUpdate(btnAddMedia_mediaList)
                    MRU_Picture.toolStripMenuUpdate(mnuNewMediaOpen)
                    MRU_Picture.write()
                End If
                Exit Sub
            End If

            Dim ret As Integer
            Dim paramValue As Integer

            markerModification = False
            markerModified = False

            pnlBusy.Visible = True

            pnlInkIsBusy.Top = 6
            pnlInkIsBusy.Left = 6
            pnlInkIsBusy.Visible = True
            frmSettingsExt.usrsettings.pnlInkIsBusy.Visible = True
            pnlTools.Visible = True         'show the tools panel even if macros have been used

            'The next six lines are to avoid the "PreviewImage" being processed when "MovePreviewWindow"
            'is called from here
            doNotProcess = True
            ' The auto-adjust box is only offered when the split container is vertical.
            If sContMain.Orientation = Orientation.Vertical Then
                chkTextAutoAdjust.Visible = True
            Else
                chkTextAutoAdjust.Visible = False
            End If
            ' Any ink estimation still running for the previous image is told to stop before its
            ' data is replaced.
            If Not IsNothing(inkLocatorProcess) Then
                inkLocatorProcess.abort = True
            End If

            Call FileNamesUpdate(-1, rtfFileName)
            lblAddImage.Visible = False
            ' The geometry of the previous picture is left (see btnGeometryCancel below)
            If geometryModeOn Then ExitGeometryMode()

            ' A quick open skips disabling the media controls, so they keep their state while the
            ' new image loads.
            If Not quickOpen Then
                'Remove the tool links to current image, it will be replaced by a new one
                Me.SuspendLayout()
                mnuToolDisplay.Enabled = False
                mnuFirstMedia.Enabled = False
                mnuPreviousMedia.Enabled = False
                mnuNextMedia.Enabled = False
                mnuLastMedia.Enabled = False

                mnuMediaCompare.Enabled = False
                mnuMediaSort.Enabled = False
                mnuGraphicPeek.Enabled = False
                mnuMediaSave.Enabled = False
                mnuMediaSaveAs.Enabled = False
                mnuMediaRestore.Enabled = False

                mnuFastNumber.Enabled = False
                mnuMarkersFormat.Enabled = False
                mnuInteractivity.Enabled = False
                mnuAutoSetting.Enabled = False
                mnuSettingsCancel.Enabled = False
                mnuImageExternalEditor.Enabled = False
                mnuShowToolBox.Enabled = False
                mnuMediaPrintPreview.Enabled = False
                mnuMediaPrintPrint.Enabled = False

                btnTrapeze.Enabled = False
                btnGeometryCancel.Enabled = False       'trapeze and geometry settings are reseted for each new picture
                pnlZoom.Visible = True                  'show the zoom band (may have been hidden when "no picture" was set)
                btnGraphicPeek_All.Enabled = False
                btnGraphicPeek_Essential.Enabled = False
                btnZoomGlass_Essential.Enabled = False
                mnuZoomGlassDisplay.Enabled = False
                btnZoomGlass_All.Enabled = False
                btnZoomGlass_Disposition.Enabled = False

                btnSaveAs_All.Enabled = False
                btnSaveAs_mediaFiles.Enabled = False

                btnFileRestore_Essential.Enabled = False
                btnFileRestore_All.Enabled = False
                btnFileRestore_mediaFiles.Enabled = False
                btnFileRestore_Settings.Enabled = False

                btnSave_Essential.Enabled = False
                btnSave_All.Enabled = False
                btnSave_mediaFiles.Enabled = False
                SepFiles_All.Enabled = False
                sepCompare_All.Enabled = False

                btnPictureCompare_Essential.Enabled = False
                btnPictureCompare_All.Enabled = False
                btnPictureCompare_Disposition.Enabled = False
                btnPictureCompare_Settings.Enabled = False

                btnPreviousMedia_Essential.Enabled = False
                btnPreviousMedia_All.Enabled = False
                btnPreviousMedia_mediaList.Enabled = False

                btnNumberLines_All.Enabled = False
                btnNumberLines_Essential.Enabled = False

                mnuMediaSortByDate.Enabled = False
                mnuMediaSortByDate_All.Enabled = False
                mnuMediaSortByDate_Disposition.Enabled = False
                mnuMediaSortByDate_mediaFiles.Enabled = False
                mnuMediaSortByDate_mediaList.Enabled = False
                mnuMediaSortByName.Enabled = False
                mnuMediaSortByName_All.Enabled = False
                mnuMediaSortByName_Disposition.Enabled = False
                mnuMediaSortByName_mediaFiles.Enabled = False
                mnuMediaSortByName_mediaList.Enabled = False
                mnuMediaSortByType.Enabled = False
                mnuMediaSortByType_All.Enabled = False
                mnuMediaSortByType_Disposition.Enabled = False
                mnuMediaSortByType_mediaFiles.Enabled = False
                mnuMediaSortByType_mediaList.Enabled = False
                mnuMediaSortBySize.Enabled = False
                mnuMediaSortBySize_All.Enabled = False
                mnuMediaSortBySize_Disposition.Enabled = False
                mnuMediaSortBySize_mediaFiles.Enabled = False
                mnuMediaSortBySize_mediaList.Enabled = False

                btnFirstMedia_All.Enabled = False
                btnFirstMedia_mediaList.Enabled = False
                btnLastMedia_All.Enabled = False
                btnLastMedia_mediaList.Enabled = False
                btnNextMedia_Essential.Enabled = False
                btnNextMedia_All.Enabled = False
                btnNextMedia_mediaList.Enabled = False

                btnShowTools_All.Enabled = False
                btnShowTools_Disposition.Enabled = False
                btnShowTools_Settings.Enabled = False

                btnNumberMedia_All.Enabled = False

                btnAutoExposure_All.Enabled = False
                btnAutoExposure_Settings.Enabled = False

                btnSettingsDefault_All.Enabled = False
                btnSettingsDefault_Settings.Enabled = False

                btnImageExternalEditor_All.Enabled = False
                btnImageExternalEditor_mediaFiles.Enabled = False

                btnPrintDocument_Essential.Enabled = False
                btnPrintDocument_All.Enabled = False
                btnPrintDocument_mediaFiles.Enabled = False
                btnPrintDocument_Settings.Enabled = False

                btnMarkers_All.Enabled = False
                btnShowMarkers_All.Enabled = False
                btnMarkers_MarkersShow.Enabled = False
                btnShowMarkers_MarkersShow.Enabled = False
                btnNextMarker_MarkersShow.Enabled = False
                btnPreviousMarker_MarkersShow.Enabled = False
                btnInteractivity_Essential.Enabled = False
                btnInteractivity_All.Enabled = False
                btnInteractivity_MarkersShow.Enabled = False
                txtMarker_MarkersShow.Enabled = False
                txtColor.Enabled = False

                'Toolbox buttons
                mnuMediaCompare.Enabled = False
                mnuMediaRestore.Enabled = False
                mnuMediaSave.Enabled = False
                mnuMediaSaveAs.Enabled = False
                mnuFirstMedia.Enabled = False
                mnuPreviousMedia.Enabled = False
                mnuMediaSort.Enabled = False
                mnuNextMedia.Enabled = False
                mnuLastMedia.Enabled = False
            End If

            'Use a default parameter set
            InkAdvancedParameters.ResetAllParameters()

            'Check for Temp param file, use it if present
            paramFileName = RetrieveBackup(fileName, backupVersion)
            ' "*" means no backup was found, and the defaults set just above stand. Otherwise all
            ' 17 advanced ink slots (0 to 16, matching hlpAdvancedParameters(16)) are read from
            ' the backup's registry slot.
            If paramFileName <> "*" Then
                For ret = 0 To 16
                    paramValue = CInt(RegistryFileSlotRead(CInt(Val(backupVersion)), "Advanced_Ink_Parameter_" & Format(ret, "00"), -1))
                    ' A missing entry reads back as the default -1. Any stored value below 0 is
                    ' treated the same way and replaced by the built-in default for that slot.
                    If paramValue > -1 Then
                        hlpAdvancedParameters(ret) = paramValue
                    Else
                        hlpAdvancedParameters(ret) = INKESTIMATORDEFAULT(ret)
                    End If
                Next ret
                InkAdvancedParameters.SetParameters(hlpAdvancedParameters)
            End If

            'Try to find and load a possible related marker file
            'Load it in markersList that is kept as long as a new image loading is not started
            markersList = Nothing
            GetMarkersForMediaFile(fileName, markersList)
            Call btnLinkTextToMarkersUpdate(markersList)
            findFirstMarker()
            thisMarkerDisplay(currentMarker)

            'optionally show the interactivity button - use or not marker inactivation
            Dim showInter As Boolean = ShowInteractivityButton()
            btnInteractivity_Essential.Enabled = showInter
            btnInteractivity_All.Enabled = showInter
            btnInteractivity_MarkersShow.Enabled = showInter
            mnuInteractivity.Enabled = showInter

            'Reset some local values that we do not want carried for one picture
            scriptedLines = Nothing
            subSlices = Nothing

            'OK we have to make something for these entries who do not concern the image processing
            If btnLeaveSettings.Visible Then ImageSettingsReset()

            'Reset zoom ratio to 100% (except if field "Zoom locked" has been checked)
            If Not zoomLocked Then
                cmbZoom.Text = "100 %"
                cmbZoom.Visible = False
                rdAutoZoom.Checked = True
            End If

            'First, memorize this file in the MRU
            If addToMRU Then
                MRU_Picture.add(fileName)
                MRU_Picture.write()
                MRU_Picture.toolStripButtonMenuUpdate(btnAddMedia_Essential)
                MRU_Picture.toolStripButtonMenuUpdate(btnAddMedia_All)
                MRU_Picture.toolStripButtonMenuUpdate(btnAddMedia_mediaFiles)
                MRU_Picture.toolStripButtonMenuUpdate(btnAddMedia_mediaList)
                MRU_Picture.toolStripMenuUpdate(mnuNewMediaOpen)
            End If

            'OK let's start, first load the in main window and in the comparison window
            pnlMain.SecuredSetImageFromFileName(fileName)
            pnlCompare.SecuredDisplayImageFromFileName(fileName)

            'Second, build the preview thumbnail
            Dim thumbnail As Image
            ' The thumbnail is square, panel height by panel height. It is built from pnlMain, so
            ' the main view has to be loaded first.
            thumbnail = DoThumbNail(pnlMain.GetImage, (pnlPreview.Height), (pnlPreview.Height))
            pnlPreview.BackgroundImage = thumbnail
            ' The previous bitmap is disposed before replacing it. The new one is handed to both
            ' contrast-zone controls, so they share this one instance until the next load disposes
            ' it.
            If Not IsNothing(thumbNailBitmap) Then
                thumbNailBitmap.Dispose()
            End If
            thumbNailBitmap = New Bitmap(pnlPreview.BackgroundImage)
            Call UsrContrastZones1.SetThumbnail(thumbNailBitmap)
            Call frmSettingsManager.UsrContrastZones1.SetThumbnail(thumbNailBitmap)

            'If the visible window is the InkPreview and if the Inkpreview needs a media
            'then draw it here before the Ink Preview draws it.
            Dim drawInkPrev As Boolean = False
            ' This has to be read before HideAll below, which hides the ink preview window too. It
            ' is shown again straight after, so it appears only if it was visible and waiting for
            ' a media.
            If frmInkPreview.Visible And frmInkPreview.btnMediaLoad.Visible Then
                drawInkPrev = True
            End If

            'Taking care of the zoom window visibility
            Dim drawZoom As Boolean = frmZoom.Visible

            topMostHandle.HideAll()          'Hide all shared detached topmost windows

            If drawInkPrev Then
                frmInkPreview.Visible = True
            End If

            If btnLeaveSettings.Visible Then
                'If settings has been set for zone contrast processing, then step back to default
                Dim ind As Integer

                ' This restores the identity law over all 256 levels, e.g. contrastLaw(128) = 128,
                ' so no zone contrast carries over from the previous image.
                For ind = 0 To 255
                    imgProcess.contrastLaw(ind) = ind
                Next ind

                ContrastDisplay(imgProcess)

                'Ensure to keep DO-FLAGS synchronized regarding the image processing law.
                imgProcess.FlagsReset()
            End If

            'shows histograms : First, reset
            pnlHistPost.Image = Nothing

            'Second set histog display parameters, load, and display pre-histogram
            histParam.logDisplay = chkPreLog.Checked
            histParam.showBlue = chkPreBlue.Checked
            histParam.showGreen = chkPreGreen.Checked
            histParam.showRed = chkPreRed.Checked
            histParam.showGrey = chkPreGray.Checked

            Call BuildHistogram(pnlMain, pnlMain.originalImageCache, pnlHistPre, histParam, 0, frmSettingsExt.usrsettings.pnlHistPre)

            ' Everything that needs an image, including the ink estimation, is enabled or started
            ' only when a thumbnail exists. Otherwise the controls disabled above stay disabled.
            If Not IsNothing(pnlPreview.BackgroundImage) Then
                btnZoomGlass_Essential.Enabled = True
                btnZoomGlass_All.Enabled = True
                btnZoomGlass_Disposition.Enabled = True
                mnuZoomGlassDisplay.Enabled = True
                btnSortMedia_All.Enabled = True
                btnSortMedia_Essential.Enabled = True
                btnSortMedia_Disposition.Enabled = True
                btnSortMedia_mediaFiles.Enabled = True
                btnSortMedia_mediaList.Enabled = True
                mnuMediaSort.Enabled = True
                mnuToolDisplay.Enabled = True
                mnuFirstMedia.Enabled = True
                mnuPreviousMedia.Enabled = True
                mnuNextMedia.Enabled = True
                mnuLastMedia.Enabled = True
                mnuMediaCompare.Enabled = True
                mnuMediaSort.Enabled = True
                mnuMediaSaveAs.Enabled = True
                mnuFastNumber.Enabled = True
                mnuMarkersFormat.Enabled = True
                mnuAutoSetting.Enabled = True
                mnuSettingsCancel.Enabled = True
                mnuImageExternalEditor.Enabled = True
                mnuShowToolBox.Enabled = True
                mnuMediaPrintPreview.Enabled = True
                mnuMediaPrintPrint.Enabled = True

                pnlTools.Visible = True             'Show the tools panel
                pnlZoom.Visible = True
                pnlMain.Visible = True

                cmbCtrSingleLaw.Enabled = True
                cmbStepsShape.Enabled = True
                extSlBandWidth.Enabled = True
                extSlContrastSimple.Enabled = True
                extSlLuminosity.Enabled = True
                extSlSaturation.Enabled = True

                paramFileName = RetrieveBackup(fileName, backupVersion)
                ' The restore controls need a real backup name, neither "*" nor empty. The earlier
                ' read at the top only rejects "*".
                If paramFileName <> "*" And paramFileName <> "" Then
                    btnFileRestore_Essential.Enabled = True
                    btnFileRestore_All.Enabled = True
                    btnFileRestore_mediaFiles.Enabled = True
                    btnFileRestore_Settings.Enabled = True
                    mnuMediaRestore.Enabled = True
                End If

                mnuMediaCompare.Enabled = True
                mnuToolDisplay.Enabled = True
                mnuMediaSaveAs.Enabled = True
                mnuFirstMedia.Enabled = True
                mnuPreviousMedia.Enabled = True
                mnuMediaSort.Enabled = True
                mnuNextMedia.Enabled = True
                mnuLastMedia.Enabled = True

                Call FileNamesUpdate(mediaIndex, rtfFileName)

                btnTrapeze.Enabled = True

                btnSaveAs_All.Enabled = True
                btnSaveAs_mediaFiles.Enabled = True

                btnPreviousMedia_Essential.Enabled = True
                btnPreviousMedia_All.Enabled = True
                btnPreviousMedia_mediaList.Enabled = True

                btnFirstMedia_All.Enabled = True
                btnFirstMedia_mediaList.Enabled = True
                btnLastMedia_All.Enabled = True
                btnLastMedia_mediaList.Enabled = True
                btnNextMedia_Essential.Enabled = True
                btnNextMedia_All.Enabled = True
                btnNextMedia_mediaList.Enabled = True

                btnNumberLines_Essential.Enabled = True
                btnNumberLines_All.Enabled = True

                mnuMediaSortByDate.Enabled = True
                mnuMediaSortByDate_All.Enabled = True
                mnuMediaSortByDate_Disposition.Enabled = True
                mnuMediaSortByDate_mediaFiles.Enabled = True
                mnuMediaSortByDate_mediaList.Enabled = True
                mnuMediaSortByName.Enabled = True
                mnuMediaSortByName_All.Enabled = True
                mnuMediaSortByName_Disposition.Enabled = True
                mnuMediaSortByName_mediaFiles.Enabled = True
                mnuMediaSortByName_mediaList.Enabled = True
                mnuMediaSortByType.Enabled = True
                mnuMediaSortByType_All.Enabled = True
                mnuMediaSortByType_Disposition.Enabled = True
                mnuMediaSortByType_mediaFiles.Enabled = True
                mnuMediaSortByType_mediaList.Enabled = True
                mnuMediaSortBySize.Enabled = True
                mnuMediaSortBySize_All.Enabled = True
                mnuMediaSortBySize_Disposition.Enabled = True
                mnuMediaSortBySize_mediaFiles.Enabled = True
                mnuMediaSortBySize_mediaList.Enabled = True
                btnShowTools_All.Enabled = True
                btnShowTools_Disposition.Enabled = True
                btnShowTools_Settings.Enabled = True

                btnPrintDocument_Essential.Enabled = True
                btnPrintDocument_All.Enabled = True
                btnPrintDocument_Settings.Enabled = True
                btnPrintDocument_mediaFiles.Enabled = True

                btnAutoExposure_All.Enabled = True
                btnAutoExposure_Settings.Enabled = True
                btnSettingsDefault_All.Enabled = True
                btnSettingsDefault_Settings.Enabled = True
                txtColor.Enabled = True

                sepCompare_All.Enabled = True

                btnPictureCompare_Essential.Enabled = True
                btnPictureCompare_All.Enabled = True
                btnPictureCompare_Disposition.Enabled = True
                btnPictureCompare_Settings.Enabled = True

                btnImageExternalEditor_All.Enabled = True
                btnImageExternalEditor_mediaFiles.Enabled = True

                btnMarkers_All.Enabled = True
                btnMarkers_MarkersShow.Enabled = True

                mnuMainDisplayNormal_Essential.Checked = True
                mnuMainDisplayNormal_All.Checked = True
                mnuMainDisplayNormal_Disposition.Checked = True
                mnuMainDisplayNormal_Settings.Checked = True

                mnuMainDisplayVCompare_All.Checked = False
                mnuMainDisplayVCompare_Disposition.Checked = False
                mnuMainDisplayVCompare_Settings.Checked = False
                mnuMainDisplayHCompare_Essential.Checked = False
                mnuMainDisplayHCompare_All.Checked = False
                mnuMainDisplayHCompare_Disposition.Checked = False
                mnuMainDisplayHCompare_Settings.Checked = False

                'Make a copy of the original image *That will remain untouched*
                ReDim clonedCache(0)
                GC.Collect()
                Try
                    clonedCache = pnlMain.originalImageCache.Clone()
                Catch ex As Exception
                    Console.WriteLine("STOP:" & ex.Message)
                End Try

                imgSize = pnlMain.GetImageSize

                'Load Advanced ink parameters if any
                InkAdvancedParameters.GetParameters(hlpAdvancedParameters)

                'Launch the ink estimation with these parameters
                Call InkMapProcessLaunch(hlpAdvancedParameters)

            End If   'End bypass Ink-Estimation

            imgSize = pnlMain.GetImageSize
            pnlBusy.Visible = False

            ResizeHandle()
            ResumeLayout()
            My.Application.DoEvents()

            ' doNotProcess is lowered only after ResumeLayout and DoEvents, so resize and zoom
            ' events that come in while the new image settles still see it set and do not process
            ' the preview.
            doNotProcess = False

            'Process the image and display it
            If Not btnLeaveSettings.Visible Then
                ProcessImageHandle()

            Else
                'Process the histogram instead
                Call BuildHistogram(pnlMain, pnlMain.originalImageCache, pnlHistPost, histParam, 1, frmSettingsExt.usrsettings.pnlHistPost)

            End If

            btnUndo.Enabled = False
            btnRedo.Enabled = False
            frmSettingsExt.btnUndo.Enabled = False
            frmSettingsExt.btnRedo.Enabled = False
            ' The history restarts with a single entry, the state just after loading, at index 0.
            ' Undo and redo are disabled since there is nothing to step to.
            If IsNothing(imgProcessHistory) Then
                imgProcessHistory = New List(Of ImgProcessParameters)
            End If
            imgProcessHistory.Clear()
            imgProcessHistoryIndex = 0
            imgProcessUndoRedo = False
            imgProcessHistory.Add(imgProcess.clone)

            'Update the linked media buttons
            OpenLinkedMediaButtonUpdate()
            UnlinkMediaButtonUpdate()
            If drawZoom Then
                frmZoom.Show()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Saves the markers of the current media, then loads the next one and wraps from the last
    ''' entry back to 0. With no media list, the interface goes back to the no-image state.
    ''' </summary>
    Private Sub btnNextMedia_All_Click(sender As Object, e As EventArgs) Handles btnNextMedia_All.Click
        '012315 - changed the "flags" management to "media" management
        'Macros :. the "next media" cannot break a "macro display" session
        If Not IsNothing(mediaList) Then
            ' The write happens only for a valid index. E.g. with 3 entries UBound is 2, so
            ' indexes 0 to 2 pass.
            If mediaIndex < UBound(mediaList) + 1 Then
                WriteMarkersForMediaFile(mediaList(mediaIndex).filePath, markersList, True)
            End If
            'This access to the "next media" mean that we can ignore that there was a precedent markersList 
            markersList = Nothing
            mediaIndex = mediaIndex + 1

            ' Stepping past the last entry wraps to the first.
            If mediaIndex > UBound(mediaList) Then
                mediaIndex = 0
            End If
            ' False keeps list navigation out of the recent-files list.
            LoadNewImage(mediaList(mediaIndex).filePath, False)
        Else
            'when no media is loaded on imgprocess show's great but the buttons remain enabled
            'A More natural way would have been to disable it, but it is disabled elsewhere,
            'so we need a specific action to rest the GUI in its initial state
            ResetToNoImage()
        End If
    End Sub

    Private Sub btnNextMedia_mediaList_Click(sender As Object, e As EventArgs) Handles btnNextMedia_mediaList.Click
        btnNextMedia_All_Click(sender, e)
    End Sub

    Private Sub btnNextMedia_Essential_Click(sender As Object, e As EventArgs) Handles btnNextMedia_Essential.Click
        btnNextMedia_All_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Mirror of the next-media step: markers are written, the index moves back and wraps.
    ''' </summary>
    Private Sub btnPreviousMedia_All_Click(sender As Object, e As EventArgs) Handles btnPreviousMedia_All.Click
        'Macros :. the "next flieProcess" cannot break a "macro display" session
        If Not IsNothing(mediaList) Then
            WriteMarkersForMediaFile(mediaList(mediaIndex).filePath, markersList, True)
            markersList = Nothing
            mediaIndex = mediaIndex - 1
            ' Stepping back from index 0 gives -1, which wraps to the last entry (UBound).
            If mediaIndex = -1 Then
                mediaIndex = UBound(mediaList)
            End If
            LoadNewImage(mediaList(mediaIndex).filePath, False)
        Else
            ResetToNoImage()
        End If
    End Sub

    Private Sub btnPreviousMedia_mediaList_Click(sender As Object, e As EventArgs) Handles btnPreviousMedia_mediaList.Click
        btnPreviousMedia_All_Click(sender, e)
    End Sub

    Private Sub btnPreviousMedia_Essential_Click(sender As Object, e As EventArgs) Handles btnPreviousMedia_Essential.Click
        btnPreviousMedia_All_Click(sender, e)
    End Sub

    ''' <summary>If a linked image is shown in the comparison panel, zoom-mode and ratio must be re-send</summary>
    ''' <remarks>Called each time the photo (main) is zoomed or scrolled to be sure that the comparison photo
    ''' will have the same settings (easier than designing a property-change callback for this event </remarks>
    Private Sub pnlMain_ZoomChanged() Handles pnlMain.ZoomChanged
        ' The comparison view copies mode, ratio and view area only while it is visible. A hidden
        ' comparison view is not kept in step.
        If pnlCompare.Visible Then
            pnlCompare.SetZoomMode(pnlMain.zoomMode)
            pnlCompare.SetZoomRatio(pnlMain.zoomRatio)
            pnlCompare.SetViewArea(pnlMain.GetViewArea)
        End If

        If InkAdvancedParameters.Visible Then
            InkAdvancedParameters.SetZoomRatio(pnlMain.GetZoomRatio())
        End If
        ' The highlight and the interactive label are hidden on every zoom or scroll; they are not
        ' moved to follow it.
        If Not IsNothing(enlightMarker) Then
            enlightMarker.Visible = False
        End If

        If Not IsNothing(interactiveLabel) Then
            interactiveLabel.Visible = False
        End If

    End Sub

    Private Sub rdZoomMan_CheckedChanged(sender As Object, e As EventArgs) Handles rdZoomMan.CheckedChanged
        ' The ratio box and slider are shown only in manual zoom.
        cmbZoom.Visible = rdZoomMan.Checked
        hScrZoomRatio.Visible = rdZoomMan.Checked
        If rdZoomMan.Checked Then
            pnlMain.SetZoomMode(ZoomModeEnum.ZoomMan)
            ' The slider holds a percentage and the view takes a ratio, e.g. 150 gives 1.5. Format
            ' "# %" multiplies back, so the text reads "150 %".
            pnlMain.SetZoomRatio(CType(hScrZoomRatio.value / 100, Single))
            cmbZoom.Text = Format(hScrZoomRatio.value / 100, "# %")
            shpZoomRect.visible = True
        Else
            pnlMain.SetZoomMode(ZoomModeEnum.ZoomAuto)
            shpZoomRect.visible = False
        End If
    End Sub

    Private Sub hScrZoomRatio_ValueChanged(sender As Object, e As EventArgs) Handles hScrZoomRatio.valueChanged
        Dim savedZoomRatio As Single

        Try
            ' The current ratio is kept so it can be put back if applying the new one throws.
            savedZoomRatio = pnlMain.GetZoomRatio
            cmbZoom.Text = Format(hScrZoomRatio.value / 100, "# %")
            pnlMain.SetZoomRatio(CType(hScrZoomRatio.value / 100, Single))

        Catch ex As Exception
            LogAddEntry("Exception in hScrZoomRatio_ValueChanged:" & ex.Message, 1)
            pnlMain.SetZoomRatio(savedZoomRatio)

        End Try
    End Sub

    Private Sub cmbZoom_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbZoom.SelectedIndexChanged
        ' Val reads the leading number, so "150 %" gives 150. The fit labels have no leading
        ' number and give 0, which selects the fit branch below.
        Dim sng As Integer = Val(cmbZoom.Text)
        If sng <> 0 Then
            hScrZoomRatio.value = sng
        Else
            sng = 100
            Dim imgSize As Point

            imgSize = pnlMain.GetImageSize()

            If cmbZoom.Text = apiMessages_505 Then
                '"Width fit"
                sng = ((100 * (pnlMain.Width - 36)) / imgSize.X)

                ' Fit results are clamped to 10 to 500 %, the same bounds used for height fit
                ' below.
                If sng < 10 Then sng = 10
                If sng > 500 Then sng = 500
                hScrZoomRatio.value = sng
            ElseIf cmbZoom.Text = apiMessages_506 Then
                '"Height fit"
                sng = ((100 * (pnlMain.Height - 36)) / imgSize.Y)

                If sng < 10 Then sng = 10
                If sng > 500 Then sng = 500
                hScrZoomRatio.value = sng
            End If
        End If
    End Sub

End Class
