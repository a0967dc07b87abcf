' Handles the main form's project import and export, rebuilds the media list when its folder
' changes, and returns the form to its no-media state. Import reads a project file whose text
' header, ending with a "<END>" line, names the text file and images and gives byte lengths for
' each payload. The payloads follow the header in that same order and are cut one after another
' from a single stream. Each imported image then gets a registry slot, and its marker,
' backup-marker and backup-image files are moved to where that slot points. Several handlers pump
' events until a background worker is idle before they start it or read its results, and
' ResetToNoImage is the shared fall-back whenever no media can be shown.
Imports System.ComponentModel
Imports System.IO
Imports Microsoft.Win32
Imports ChpExt

Partial Public Class frmMain
    Inherits Form

Private Sub btnDiagnostics_Click(sender As Object, e As System.EventArgs) Handles btnDiagnostics.Click
    ' Loads the markers dialog's data first, then shows the dialog modally.
    frmMarkersList.DataBaseRead()
    frmMarkersList.ShowDialog()
End Sub

Private Sub advancedMediaList_ModifiedDirectory(directoryName As String) Handles advancedMediaList.ModifiedDirectory

    ' RunWorkerAsync throws while the worker is still busy, so this waits for any running
    ' link-list build; DoEvents keeps the UI and the worker's completion event running meanwhile.
    While bgwBuildListOfLinks.IsBusy
        My.Application.DoEvents()
    End While

    bgwBuildListOfLinks.RunWorkerAsync()

    If Not IsNothing(mediaList) Then
        ' The folder is taken from the first entry's path, and the list is rebuilt from it with a
        ' trailing separator appended.
        Dim myDirectory As New System.IO.FileInfo(mediaList(0).filePath)

        MediaListBuild(mediaList, myDirectory.DirectoryName + Path.DirectorySeparatorChar)
        If IsNothing(mediaList) Then
            ResetToNoImage()
        Else
            ' Finds the previously loaded media in the rebuilt list by comparing upper-cased
            ' paths, so case differences don't matter; mediaIndex ends as its position, for
            ' example 2 if it is the third entry.
            If lastLoadedMedia <> "" Then
                mediaIndex = 0
                Dim mediaFound As Boolean = False
                For Each thisMedia In mediaList
                    If lastLoadedMedia.ToUpper = thisMedia.filePath.ToUpper Then
                        mediaFound = True
                        Exit For
                    End If
                    mediaIndex += 1
                Next
                If Not mediaFound Then
                    ' Without a match the loop leaves mediaIndex equal to the list count, so it is
                    ' set to -1 before resetting.
                    mediaIndex = -1
                    ResetToNoImage()
                Else
                    FileNamesUpdate(mediaIndex, rtfFileName)
                End If
            Else
                ResetToNoImage()
            End If
        End If
    Else
        ResetToNoImage()
    End If

End Sub

''' <summary>
''' Clears the current media state: shows the busy panels, stops ink location, drops the markers,
''' disables every media-dependent control in each toolbar variant, hides the tool, zoom and compare
''' panels, erases both images and shows the add-image label.
''' </summary>
Public Sub ResetToNoImage()

    ' Reset menu buttons availability
    pnlBusy.Visible = True
    ' Places the form's ink-busy panel in the corner and hides the settings form's copy of it.
    pnlInkIsBusy.Top = 6
    pnlInkIsBusy.Left = 6
    pnlInkIsBusy.Visible = True
    frmSettingsExt.usrsettings.pnlInkIsBusy.Visible = False

    ' doNotProcess is left set on return; nothing in this method clears it.
    doNotProcess = True
    ' In a vertical split the auto-adjust box is only made visible; otherwise it is only disabled,
    ' and neither branch touches the other property.
    If sContMain.Orientation = Orientation.Vertical Then
        chkTextAutoAdjust.Visible = True
    Else
        chkTextAutoAdjust.Enabled = False
    End If
    If Not IsNothing(inkLocatorProcess) Then
        ' Asks a running ink locator to stop through its abort flag and does not wait for it to
        ' finish.
        inkLocatorProcess.abort = True
    End If
    markersList = Nothing

    ' Index -1 tells FileNamesUpdate that no media is selected.
    FileNamesUpdate(-1, rtfFileName)
    SuspendLayout()
    btnTrapeze.Enabled = False
    btnGeometryCancel.Enabled = False
    pnlZoom.Visible = True

    ' Each action has copies in several toolbar variants (_All, _Essential, _Settings, _mediaFiles
    ' and so on), and every copy is disabled here, so a new variant needs its own line.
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

    mnuMediaCompare.Enabled = False
    mnuMediaRestore.Enabled = False
    mnuMediaSave.Enabled = False
    mnuMediaSaveAs.Enabled = False
    mnuFirstMedia.Enabled = False
    mnuPreviousMedia.Enabled = False
    mnuMediaSort.Enabled = False
    mnuNextMedia.Enabled = False
    mnuLastMedia.Enabled = False
    mnuInteractivity.Enabled = False

    pnlTools.Visible = False
    ' The pnlToolsVisible flag is kept in step with the panel it tracks.
    pnlToolsVisible = False
    pnlZoom.Visible = False

    lblAddImage.Visible = True

    pnlCompare.Visible = False
    ' Both the compare panel and the main panel have their images erased, so neither keeps showing
    ' the old media.
    pnlCompare.EraseImage()


    pnlMain.EraseImage()
    ResizeHandle()
    ' Forces a collection right after both images are dropped.
    GC.Collect()

End Sub

''' <summary>
''' Asks whether an entry that could not be opened should leave the MRU list, and removes it only on
''' Yes; the splash is flagged to hide first so it cannot cover the question.
''' </summary>
Private Sub CheckInvalidEntryInMRU(thisEntry As String, ByRef thisMRU As MRU_Handle)
    splashMustHide = True
    If ExtendedMessageBox.Show(apiMessages_782 & vbCrLf & thisEntry & vbCrLf & apiMessages_783 & vbCrLf & vbCrLf & apiMessages_945, apiMessages_956, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
        thisMRU.itemRemove(thisEntry)
    End If
End Sub

''' <summary>
''' Builds a plain-text key=value report about the licence and the running version and hands it to
''' bgwMainMail to send; it does nothing when no licence is loaded.
''' </summary>
Public Sub SendVersionReport()
    Dim mainLogInfo As String
    Dim mailUp As String
    Dim mailKey As String

    If IsNothing(mainLicence_V2015) Then Exit Sub
    ' The mail worker reads the shared logMailContainer, so the report waits until any earlier
    ' send is done before replacing it.
    While bgwMainMail.IsBusy
        My.Application.DoEvents()
    End While
    ' "*" is passed as the default for these registry values, and the values go into the report as
    ' read.
    mailUp = ChpExtUtils.RegistryGet("user1", "*")
    mailKey = ChpExtUtils.RegistryGet("user2", "*")
    logMailContainer = New mailContainer
    logMailContainer.mailUserName = licenceServerAddress
    logMailContainer.mailPassword = licenceServerPassword
    logMailContainer.mailPort = 587
    logMailContainer.mailServer = licenceServerSmtp
    logMailContainer.mailRecipients.Add(licenceServerAddress)
    ' The sender address is set to the first, and only, recipient.
    logMailContainer.mailfromEmailAddress = logMailContainer.mailRecipients(0)
    logMailContainer.mailSubject = "UPGRADE - " + mainLicence_V2015.mail + " Champollion " + String.Format("Version {0}", My.Application.Info.Version.ToString)
    mainLogInfo = "productName=" + logMailContainer.mailSubject + vbCrLf
    mainLogInfo = mainLogInfo + "cryptedUserInfo=" + mailUp + vbCrLf
    mainLogInfo = mainLogInfo + "KEY=" + mailKey + vbCrLf
    mainLogInfo = mainLogInfo + "Civ=" + Format(mainLicence_V2015.civility, "0") + vbCrLf
    mainLogInfo = mainLogInfo + "Name=" + mainLicence_V2015.name + vbCrLf
    mainLogInfo = mainLogInfo + "Surname=" + mainLicence_V2015.surname + vbCrLf
    mainLogInfo = mainLogInfo + "Last version=" + oldVersion + vbCrLf
    mainLogInfo = mainLogInfo + "Lang=" + GetLanguagePrefix() + vbCrLf
    Try
        ' If the OS version can't be read, the error text goes into the report in its place and
        ' the report still goes out.
        mainLogInfo = mainLogInfo + "OS=" + Environment.OSVersion.ToString + vbCrLf
    Catch ex As Exception
        mainLogInfo = mainLogInfo + "OS=failure <" + ex.Message + ">" + vbCrLf
    End Try
    ' The status reads VALIDATED only when the licence check returns 2; every other result reads
    ' PENDING.
    If LicenceStatusCheck_V2015(mailUp, mailKey) = 2 Then
        mainLogInfo = mainLogInfo & "Status=VALIDATED" & vbCrLf
    Else
        mainLogInfo = mainLogInfo & "Status=PENDING" & vbCrLf
    End If
    logMailContainer.mailBody = mainLogInfo
    ' The silent flag is set before the worker starts so the send runs under it.
    logMailSendSilent = True
    bgwMainMail.RunWorkerAsync()

End Sub

Private Sub btnProjectImport_Click(sender As Object, e As EventArgs) Handles btnProjectImport.Click

    ' import project in a folder
    ' ask for a destination
    ' extract files
    ' replace files names with current ones
    ' merge registerd and bakup trees

    If dlgOpenProject.ShowDialog = DialogResult.OK Then
        dlgProjectDestination.Description = apiMessages_921
        If dlgProjectDestination.ShowDialog = DialogResult.OK Then
            ' extract original path story
            Dim oldRtfFile As String = ""
            Dim importReport As String = ""
            Dim importedRtfFullPath As String = ""

            ' open files
            Dim myFile As String = dlgOpenProject.FileName
            ' The project file is opened twice. The first pass counts header bytes one by one; the
            ' second reads exactly that many bytes, which leaves the stream at the first payload.
            Dim projectFile As New FileStream(myFile, FileMode.Open)
            Dim finished As Boolean = False
            Dim thisChr As Integer
            Dim thisLine As String
            Dim limit As Integer = 0
            Dim eof As Boolean
            Dim itemLen As Integer
            Dim headFileImage() As Byte

            ' Read the header one byte at a time, turning each byte into one character. A line
            ' ends at byte 10, and the header ends with the line starting "<END>". limit counts
            ' every header byte, including that last line's newline. A file that ends before that
            ' newline is no project, and nothing is imported.
            While Not finished
                eof = False
                thisLine = ""
                While Not eof
                    thisChr = projectFile.ReadByte
                    If thisChr = -1 Then
                        projectFile.Close()
                        Exit Sub
                    End If
                    limit += 1
                    thisLine += Chr(thisChr)
                    If thisChr = 10 Then eof = True
                End While
                ' Only the first five characters are compared, so anything after "<END>" on that
                ' line is ignored.
                If Mid(thisLine, 1, 5) = "<END>" Then
                    finished = True
                End If
            End While
            projectFile.Close()

            ' redim table
            ' repget header
            ReDim headFileImage(limit - 1)
            projectFile = New FileStream(myFile, FileMode.Open)
            projectFile.Read(headFileImage, 0, limit)

            ' copy header
            Dim headerStream As New FileStream(Path.Combine(dlgProjectDestination.SelectedPath, "hdr"), FileMode.Create)
            headerStream.Write(headFileImage, 0, limit)
            headerStream.Close()

            Dim headerLines() As String = File.ReadAllLines(Path.Combine(dlgProjectDestination.SelectedPath, "hdr"))
            Kill(Path.Combine(dlgProjectDestination.SelectedPath, "hdr"))


            Dim headerFileInfo As FileInfo
            Dim tempPath As String
            Dim warningMessage As String = ""
            ' This first pass only looks for files that extraction would overwrite. For text= and
            ' image= entries, only the file name is kept and joined to the destination, so
            ' "text=C:\a\doc.rtf" with destination D:\p checks D:\p\doc.rtf.
            For Each thisParam In headerLines
                If Mid(thisParam, 1, 5) = "text=" Then
                    headerFileInfo = New FileInfo(Mid(thisParam, 6))
                    tempPath = dlgProjectDestination.SelectedPath + Path.DirectorySeparatorChar + headerFileInfo.Name
                    headerFileInfo = New FileInfo(tempPath)
                    If headerFileInfo.Exists Then warningMessage += vbTab + tempPath + vbCrLf
                End If
                If Mid(thisParam, 1, 6) = "image=" Then
                    tempPath = dlgProjectDestination.SelectedPath + Path.DirectorySeparatorChar + Path.GetFileName(Mid(thisParam, 7))
                    headerFileInfo = New FileInfo(tempPath)
                    If headerFileInfo.Exists Then warningMessage += vbTab + tempPath + vbCrLf
                End If
            Next
            ' On No the import stops before anything is extracted; on Yes extraction overwrites
            ' the listed files.
            If Len(warningMessage) <> 0 Then
                ' ask for destination folder overwriting troubles
                If ExtendedMessageBox.Show(apiMessages_918 + vbCrLf + vbCrLf + warningMessage + vbCrLf + vbCrLf + apiMessages_1407, apiMessages_920, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                    ' file already exists here
                    projectFile.Close()
                    Exit Sub
                End If
            End If


            Dim importedRtf As String = ""
            Dim importedImage As String = ""
            Dim importedImageFullPath As String = ""
            ' These prefixes name the temporary files in the destination and are followed by the
            ' three-digit image number, so the second image's markers go to "mrk_002".
            Dim importedMarkers As String = "mrk_"
            Dim importedBackupImage As String = "bak_"
            Dim importedBackupMarkers As String = "mbk_"
            Dim imageIterator As Integer = 0
            Dim imagesList As New List(Of String)
            Dim imageInkparams As New List(Of InkDetectionParameterSet)
            Dim tempImageInkParam As InkDetectionParameterSet = Nothing

            Dim targetMarkerFile As String
            Dim backupMarkerFilw As String
            ' Every *Length= entry extracts that many bytes from the current stream position, so
            ' the header order must match the payload order, and a name entry (text=, image=) must
            ' come before its length entry.
            For Each thisParam In headerLines
                If Mid(thisParam, 1, 5) = "text=" Then
                    oldRtfFile = Mid(thisParam, 6)
                    headerFileInfo = New FileInfo(oldRtfFile)
                    importedRtf = headerFileInfo.Name
                End If
                If Mid(thisParam, 1, 11) = "textLength=" Then
                    ' Val reads the leading number, so a length with no digits gives 0.
                    itemLen = Val(Mid(thisParam, 12))
                    importedRtfFullPath = dlgProjectDestination.SelectedPath + Path.DirectorySeparatorChar + importedRtf
                    ExtractFileFromStream(projectFile, itemLen, importedRtfFullPath)
                    importReport = apiMessages_946 + importedRtfFullPath + vbCrLf
                End If
                If Mid(thisParam, 1, 6) = "image=" Then
                    importedImage = Path.GetFileName(Mid(thisParam, 7))
                    ' imageIterator counts image= entries, so the backup and marker entries after
                    ' an image take that image's number.
                    imageIterator += 1
                End If
                If Mid(thisParam, 1, 12) = "imageLength=" Then
                    itemLen = Val(Mid(thisParam, 13))
                    ' Only the first image's full path is kept; it is the one opened after the
                    ' import.
                    If importedImageFullPath = "" Then
                        importedImageFullPath = dlgProjectDestination.SelectedPath + Path.DirectorySeparatorChar + importedImage
                    End If
                    ExtractFileFromStream(projectFile, itemLen, dlgProjectDestination.SelectedPath + Path.DirectorySeparatorChar + importedImage)
                    ' store image path
                    imagesList.Add(dlgProjectDestination.SelectedPath + Path.DirectorySeparatorChar + importedImage)
                End If
                If Mid(thisParam, 1, 16) = "backImageLength=" Then
                    itemLen = Val(Mid(thisParam, 17))
                    tempPath = dlgProjectDestination.SelectedPath + Path.DirectorySeparatorChar + importedBackupImage + Format(imageIterator, "000")
                    headerFileInfo = New FileInfo(tempPath)
                    ' A leftover temporary file is deleted even when the length is 0, because the
                    ' loop below treats an existing file as belonging to this image.
                    If headerFileInfo.Exists Then headerFileInfo.Delete()
                    If itemLen <> 0 Then
                        ExtractFileFromStream(projectFile, itemLen, tempPath)
                    End If
                End If
                If Mid(thisParam, 1, 14) = "markersLength=" Then
                    itemLen = Val(Mid(thisParam, 15))
                    tempPath = dlgProjectDestination.SelectedPath + Path.DirectorySeparatorChar + importedMarkers + Format(imageIterator, "000")
                    headerFileInfo = New FileInfo(tempPath)
                    If headerFileInfo.Exists Then headerFileInfo.Delete()
                    If itemLen <> 0 Then
                        ExtractFileFromStream(projectFile, itemLen, tempPath)
                    End If
                End If
                If Mid(thisParam, 1, 18) = "backMarkersLength=" Then
                    itemLen = Val(Mid(thisParam, 19))
                    tempPath = dlgProjectDestination.SelectedPath + Path.DirectorySeparatorChar + importedBackupMarkers + Format(imageIterator, "000")
                    headerFileInfo = New FileInfo(tempPath)
                    If headerFileInfo.Exists Then headerFileInfo.Delete()
                    If itemLen <> 0 Then
                        ExtractFileFromStream(projectFile, itemLen, tempPath)
                    End If
                End If
                ' inkparams
                If Mid(thisParam, 1, 26) = "Advanced_Ink_Parameter_00=" Then
                    ' An _00 line starts a new parameter set, so the list index of each set
                    ' matches the order of its image.
                    tempImageInkParam = New InkDetectionParameterSet
                    tempImageInkParam.params(0) = CInt(Val(Mid(thisParam, 27)))
                    imageInkparams.Add(tempImageInkParam)
                End If
                If Mid(thisParam, 1, 23) = "Advanced_Ink_Parameter_" Then
                    ' The two digits after the prefix give the position, and the value starts
                    ' after "NN="; "Advanced_Ink_Parameter_07=42" sets params(7) to 42 in the
                    ' current set. Position 0 is already set above, and positions outside 1 to 15
                    ' are ignored.
                    Dim thisPosition As Integer = CInt(Val(Mid(thisParam, 24, 2)))
                    If thisPosition > 0 And thisPosition < 16 Then
                        tempImageInkParam.params(thisPosition) = CInt(Val(Mid(thisParam, 27)))
                    End If
                End If
            Next
            projectFile.Close()

            ' The numbering restarts at 1 so each image, in extraction order, finds its own
            ' temporary files.
            imageIterator = 1
            For Each thisIMage In imagesList
                Dim operationSuccessfull As Boolean = False
                Dim markersFound As Boolean = False

                ' handle MARKERS FILE COPY / RENAME
                headerFileInfo = New FileInfo(dlgProjectDestination.SelectedPath + Path.DirectorySeparatorChar + importedMarkers + Format(imageIterator, "000"))
                targetMarkerFile = ""
                If headerFileInfo.Exists Then
                    ' Paths inside the marker file are rewritten from the old text path to the
                    ' imported one and the image's new path before the file is moved.
                    ReplacePointedFileInMarkers(headerFileInfo.FullName, oldRtfFile, dlgProjectDestination.SelectedPath + Path.DirectorySeparatorChar + importedRtf, thisIMage)
                    markersFound = True
                    targetMarkerFile = headerFileInfo.FullName
                End If

                ' Here the flag only records that a backup-markers file exists for this image.
                operationSuccessfull = False
                headerFileInfo = New FileInfo(dlgProjectDestination.SelectedPath + Path.DirectorySeparatorChar + importedBackupMarkers + Format(imageIterator, "000"))
                backupMarkerFilw = ""
                If headerFileInfo.Exists Then
                    ReplacePointedFileInMarkers(headerFileInfo.FullName, oldRtfFile, dlgProjectDestination.SelectedPath + Path.DirectorySeparatorChar + importedRtf, thisIMage)
                    operationSuccessfull = True
                    backupMarkerFilw = headerFileInfo.FullName
                End If

                ' handle REGISTRY
                Dim slotStr As String = ""
                ' slotStr is used from here on as the image's slot number, so this call is relied
                ' on to set it.
                Dim markerFile As String = RetrieveMarkerFile(thisIMage, slotStr)
                ' Any existing key for this slot is deleted first, so values from a file that used
                ' the slot before do not survive. Mono's GetValue gives the default for a missing key,
                ' so a missing key is let pass.
                If Not IsNothing(ChpExtUtils.RegistryFileSlotRead(CInt(Val(slotStr)), "file", "*")) Then Registry.CurrentUser.DeleteSubKeyTree("Software\Champollion\media\" & slotStr, False)
                ' With the slot cleared, its file value now names the imported image.
                ChpExtUtils.RegistryFileSlotWrite(CInt(Val(slotStr)), "file", thisIMage)

                importReport &= apiMessages_947 + thisIMage
                If markersFound Then
                    importReport &= apiMessages_948
                    ' "" or "*" means no marker path is recorded, so a default is used in the
                    ' marker folder, named after the slot: slot 12 gives GetMarkerPath()\12.
                    If markerFile = "" Or markerFile = "*" Then markerFile = GetMarkerPath() + "\" + slotStr
                    headerFileInfo = New FileInfo(markerFile)
                    If headerFileInfo.Exists Then
                        Kill(markerFile)
                    End If
                    ' File.Move throws if the target exists, which is why any existing target is
                    ' deleted first.
                    File.Move(targetMarkerFile, markerFile)
                    ChpExtUtils.RegistryFileSlotWrite(CInt(Val(slotStr)), "marker", markerFile)
                Else
                    importReport &= apiMessages_949
                End If

                ' Markers Backup RETRIEVE
                If operationSuccessfull Then
                    markerFile = RetrieveMarkerBackupFile(thisIMage, slotStr)
                    ' For backups, "@" also counts as no path recorded, and the default name adds
                    ' ".bak" to the slot.
                    If markerFile = "" Or markerFile = "*" Or markerFile = "@" Then markerFile = GetMarkerPath() + "\" + slotStr + ".bak"
                    headerFileInfo = New FileInfo(markerFile)
                    If headerFileInfo.Exists Then
                        Kill(markerFile)
                    End If
                    File.Move(backupMarkerFilw, markerFile)
                    ChpExtUtils.RegistryFileSlotWrite(CInt(Val(slotStr)), "backupmarker", markerFile)
                End If

                ' Image BACKUP
                headerFileInfo = New FileInfo(dlgProjectDestination.SelectedPath + Path.DirectorySeparatorChar + importedBackupImage + Format(imageIterator, "000"))
                If headerFileInfo.Exists Then
                    Dim thisBackup As String
                    importReport &= apiMessages_951 + vbCrLf
                    thisBackup = ChpExtUtils.RetrieveBackup(thisIMage, slotStr)
                    ' The extracted backup image is moved only when the slot has no recorded
                    ' backup; otherwise the bak_ file is left in the destination folder.
                    If thisBackup = "*" Or thisBackup = "" Then
                        If Dir(GetBackupPath, FileAttribute.Directory) = "" Then
                            MkDir(GetDataPath() + "\bakMedia")
                        End If
                        Dim backupInfo As New FileInfo(GetDataPath() + "\bakMedia\" + slotStr)
                        If backupInfo.Exists Then
                            Kill(backupInfo.FullName)
                        End If
                        File.Move(headerFileInfo.FullName, GetDataPath() + "\bakMedia\" + slotStr)
                        ChpExtUtils.RegistryFileSlotWrite(CInt(Val(slotStr)), "backup", GetDataPath() + "\bakMedia\" + slotStr)
                    End If
                Else
                    importReport &= apiMessages_952 + vbCrLf
                End If

                ' INK PARAMETERS
                Dim thisIP As Integer = 0
                Do
                    ' Writes slot values "Advanced_Ink_Parameter_00" to "_16" from the parameter
                    ' set whose index matches this image's position.
                    ChpExtUtils.RegistryFileSlotWrite(CInt(Val(slotStr)), "Advanced_Ink_Parameter_" + Format(thisIP, "00"), (imageInkparams(imageIterator - 1).params(thisIP)))
                    thisIP += 1
                Loop While thisIP <= 16
                imageIterator += 1
            Next

            ' request user a little overview before continuing
            If ExtendedMessageBox.Show(apiMessages_953 + vbCrLf + importReport + vbCrLf + apiMessages_954, apiMessages_955, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                Dim revertRtfTable As Boolean = False
                ' For unsaved text, Yes saves it first, No drops the changes, and Cancel keeps the
                ' current text, so the imported text is not opened.
                If rtfIsDirty Then
                    Select Case MsgBox(apiMessages_846, MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question)
                        Case MsgBoxResult.No
                        Case MsgBoxResult.Yes
                            RTFSaveFile()
                        Case MsgBoxResult.Cancel
                            revertRtfTable = True
                    End Select
                End If

                pnlBusy.Visible = True
                ' The image is opened even when the current text is kept.
                OpenGivenMedia(importedImageFullPath)
                If Not revertRtfTable Then
                    OpenFileTextHandle(importedRtfFullPath, False)
                End If
            End If
        End If
    End If

End Sub

Private Sub btnDiagnostics_Advanced_Click(sender As Object, e As EventArgs) Handles btnDiagnostics_Advanced.Click
    ' Each toolbar variant of a button forwards to the same handler.
    btnDiagnostics_Click(sender, e)
End Sub

''' <summary>
''' Steps a marker 40 down, measured against the panel's corners mapped through GetActualPosition.
''' Past 20 above the bottom it wraps to 10 below the top and moves 50 right, and past the right
''' edge it returns to 10 from the left. Example: with corners (0,0) and (800,600), (100,570)
''' becomes (150,10).
''' </summary>
Private Function GetNextMarkerPosition(lastPosition As Point) As Point

    Dim i As Point = pnlMain.GetActualPosition(New Point(0, 0))
    Dim j As Point = pnlMain.GetActualPosition(New Point(pnlMain.Width, pnlMain.Height))

    lastPosition.Y = lastPosition.Y + 40
    If lastPosition.Y > j.Y - 20 Then
        lastPosition.Y = i.Y + 10
        lastPosition.X = lastPosition.X + 50
        If lastPosition.X > j.X - 20 Then
            lastPosition.X = i.X + 10
        End If
    End If

    Return lastPosition

End Function

Private Sub btnProjectExport_Click(sender As Object, e As EventArgs) Handles btnProjectExport.Click

    ' creat a new file
    ' copy all file elements in sequence

    If dlgExportProjectAs.ShowDialog = DialogResult.OK Then
        ' Packs the current text file and its media into the chosen file.
        ProjectExport(rtfFileName, dlgExportProjectAs.FileName)
    End If

End Sub

Private Sub btnProjectImport_Links_Click(sender As Object, e As EventArgs) Handles btnProjectImport_Links.Click
    ' The links-toolbar buttons forward to the main import and export handlers.
    btnProjectImport_Click(sender, e)
End Sub

Private Sub btnProjectExport_Links_Click(sender As Object, e As EventArgs) Handles btnProjectExport_Links.Click
    btnProjectExport_Click(sender, e)
End Sub

Private Sub btnOpenMatchingMedia_Essential_Click(sender As Object, e As EventArgs) Handles btnOpenMatchingMedia_Essential.Click
    btnOpenMatchingMedia_Click(sender, e)
End Sub

Private Sub btnOpenMatchingMedia_Click(sender As Object, e As EventArgs) Handles btnOpenMatchingMedia.Click

    ' The list of images is filled by this worker, so this waits for it to finish before reading
    ' it.
    While bgwBuildListOfLinks.IsBusy
        My.Application.DoEvents()
    End While

    If Not IsNothing(listOfImages) Then
        If listOfImages.Count <> 0 Then
            pnlBusy.Visible = True

            ' Opens only the first listed file that exists and then disables all four
            ' open-matching controls; an empty or missing list does nothing.
            For Each thisMedia In listOfImages
                If (New System.IO.FileInfo(thisMedia)).Exists Then
                    OpenGivenMedia(thisMedia)
                    My.Application.DoEvents()
                    btnOpenMatchingMedia_Essential.Enabled = False
                    btnOpenMatchingMedia.Enabled = False
                    btnOpenMatchingMedia_Links.Enabled = False
                    mnuOpenAssociatedImage.Enabled = False
                    Exit Sub
                End If
            Next
            ' no matching file
            pnlBusy.Visible = False
            MsgBox(apiMessages_960 + vbCrLf + apiMessages_961, MsgBoxStyle.Exclamation, apiMessages_926)
        End If
    End If

End Sub

Private Sub btnOpenMatchingMedia_Links_Click(sender As Object, e As EventArgs) Handles btnOpenMatchingMedia_Links.Click
    btnOpenMatchingMedia_Click(sender, e)
End Sub

Private Sub bgwBuildListOfLinks_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bgwBuildListOfLinks.RunWorkerCompleted
    ' Once the link list is built, the open-matching buttons are brought up to date.
    OpenLinkedMediaButtonUpdate()
End Sub

End Class
