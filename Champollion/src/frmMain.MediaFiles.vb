' Handles the media side of the main form: computing histograms in the background, sorting and
' stepping through the media list, and opening media or linked transcriptions picked in the media
' list window. It also saves media with a one-time backup, restores from that backup, and serves a
' few licence and text-colour menu entries. Histogram requests go through BuildHistogram into the
' shared currentHistoProcess object; while bGWHisto runs, a request is parked as a single
' nextProcess, which the completion handler copies back and starts. Navigation, list loading, save
' and restore share the form state mediaList, mediaIndex and markersList, usually in this order:
' write markers for the current path, clear markersList, change mediaIndex, then call
' LoadNewImage. The many _Essential, _Disposition, _mediaFiles, _mediaList, _Font and _Settings
' handlers only forward to the matching _All handler, so each command's behaviour lives in one
' method.
#Region "Option Declarations"

Option Explicit On

#End Region

Imports ChpExt
Imports System.IO
Imports System.ComponentModel
Imports System.Web
Imports System.Xml
Imports System.Xml.Linq
Imports System.Text.RegularExpressions
Imports System.Globalization.CultureInfo
Imports System.Threading
Imports System.Drawing.Imaging
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Menu

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Controls Declarations"

#End Region

#Region "BackgroundWorker"
    ''' <summary>
    ''' Runs after the worker finishes, on the thread that started it, so it can touch the panels
    ''' directly. It draws the histogram, stores copies of Reds, Greens and Blues as the Post set
    ''' when chanel is 1 and as the Pre set otherwise, then either starts the pending request or
    ''' marks the process idle.
    ''' </summary>
    Private Sub bGWHisto_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bGWHisto.RunWorkerCompleted
        'base on parameters of process, display histogram
        modMain.DisplayHistogram(currentHistoProcess.thisPanel, currentHistoProcess.dParam, currentHistoProcess.thisHistoMax)
        ' otherPanel is optional in BuildHistogram; when given, the same histogram and maximum are
        ' drawn in a second picture box.
        If Not IsNothing(currentHistoProcess.otherPanel) Then
            modMain.DisplayHistogram(currentHistoProcess.otherPanel, currentHistoProcess.dParam, currentHistoProcess.thisHistoMax)
        End If

        'Indicate if this is the Post Contrast histogram
        If currentHistoProcess.chanel = 1 Then
            'this is Post Contrast histo
            maxPostHisto = currentHistoProcess.thisHistoMax
            ' Clone gives each Post array its own copy of the Integer values, so later changes to
            ' Reds, Greens or Blues do not reach the stored Post set.
            PostReds = CType(Reds.Clone(), Integer())
            PostGreens = CType(Greens.Clone(), Integer())
            PostBlues = CType(Blues.Clone(), Integer())
        Else
            'this is Pre Contrast histo
            maxPreHisto = currentHistoProcess.thisHistoMax
            ' Any chanel other than 1 lands here and is stored as the Pre set, copied the same
            ' way.
            PreReds = CType(Reds.Clone(), Integer())
            PreGreens = CType(Greens.Clone(), Integer())
            PreBlues = CType(Blues.Clone(), Integer())

            'as Pre Contrast histo can be computed itself by screen dimensions
            'this has not been done at Post phase, we change histos accordingly before querying if there is a next process
            If IsNothing(pnlHistPost.Image) Then
                ' The Pre maximum and arrays are copied into the Post set as well, so both sets
                ' hold the same values until a real Post histogram is computed.
                maxPostHisto = maxPreHisto
                PostReds = CType(Reds.Clone(), Integer())
                PostGreens = CType(Greens.Clone(), Integer())
                PostBlues = CType(Blues.Clone(), Integer())
                ' Both panels then reference the same Image object rather than separate copies.
                pnlHistPost.Image = pnlHistPre.Image
            End If
        End If

        'if next Process is available, it shall be executed at once
        If Not IsNothing(currentHistoProcess.nextProcess) Then
            ' Copies the pending request field by field into currentHistoProcess, the one object
            ' both BuildHistogram and this handler read. nextProcess is cleared before the
            ' restart, so a request arriving during the new run opens a fresh pending slot.
            currentHistoProcess.height = currentHistoProcess.nextProcess.height
            currentHistoProcess.width = currentHistoProcess.nextProcess.width
            currentHistoProcess.imgBuffer = currentHistoProcess.nextProcess.imgBuffer
            currentHistoProcess.stride = currentHistoProcess.nextProcess.stride
            currentHistoProcess.thisPanel = currentHistoProcess.nextProcess.thisPanel
            currentHistoProcess.otherPanel = currentHistoProcess.nextProcess.otherPanel
            currentHistoProcess.dParam = currentHistoProcess.nextProcess.dParam
            currentHistoProcess.chanel = currentHistoProcess.nextProcess.chanel
            currentHistoProcess.nextProcess = Nothing
            ' The flag is cleared even though a new run starts here; BuildHistogram chooses
            ' between starting and queuing with bGWHisto.IsBusy, not with this flag.
            currentHistoProcess.histogramIsBusy = False
            ' RunWorkerAsync can be called from this handler because the BackgroundWorker is no
            ' longer busy once RunWorkerCompleted is raised.
            bGWHisto.RunWorkerAsync()
        Else
            currentHistoProcess.histogramIsBusy = False
        End If
    End Sub

    ''' <summary>
    ''' Entry point for histogram requests. It reads the image size and stride from imgHolder, then
    ''' starts bGWHisto at once or, if the worker is running, stores the request as
    ''' currentHistoProcess.nextProcess. Only one request waits: calls A, B and C made while A runs
    ''' compute A and then C, because C replaces B. chanel 1 marks the Post histogram and any other
    ''' value the Pre one. When currentHistoProcess is Nothing the call does nothing.
    ''' </summary>
    Public Sub BuildHistogram(ByRef imgHolder As mediaView, ByRef bBuffer() As Byte, ByRef thisPanel As PictureBox, ByRef dParam As Object, ByVal chanel As Integer, Optional ByRef otherPanel As PictureBox = Nothing)

        ' GetImageSize returns the width in X and the height in Y, and they are copied into width
        ' and height below in that way.
        Dim resolution As Point = imgHolder.GetImageSize()
        Dim histoStride As Integer = imgHolder.stride

        ' currentHistoProcess has to exist before histograms can be requested; otherwise requests
        ' are dropped without any message.
        If Not IsNothing(currentHistoProcess) Then


            'Start Backgroundworker
            If Not bGWHisto.IsBusy Then
                currentHistoProcess.histogramIsBusy = True

                'load parameters to dedicated thread
                currentHistoProcess.height = resolution.Y
                currentHistoProcess.width = resolution.X
                ' Arrays are reference types, so the worker reads the caller's own buffer, not a
                ' copy.
                currentHistoProcess.imgBuffer = bBuffer
                currentHistoProcess.stride = histoStride
                currentHistoProcess.thisPanel = thisPanel
                currentHistoProcess.otherPanel = otherPanel
                currentHistoProcess.dParam = dParam
                currentHistoProcess.chanel = chanel
                currentHistoProcess.nextProcess = Nothing
                bGWHisto.RunWorkerAsync()
            Else

                'memorize next process
                currentHistoProcess.nextProcess = New histoProcess

                'copy of all needed values

                currentHistoProcess.nextProcess.histogramIsBusy = False
                ' Each queued call builds a new histoProcess, so an earlier pending request is
                ' dropped and only the latest parameters run after the current computation.
                currentHistoProcess.nextProcess.height = resolution.Y
                currentHistoProcess.nextProcess.width = resolution.X
                currentHistoProcess.nextProcess.imgBuffer = bBuffer
                currentHistoProcess.nextProcess.stride = histoStride
                currentHistoProcess.nextProcess.thisPanel = thisPanel
                currentHistoProcess.nextProcess.otherPanel = otherPanel
                currentHistoProcess.nextProcess.dParam = dParam
                currentHistoProcess.nextProcess.chanel = chanel
                currentHistoProcess.nextProcess.nextProcess = Nothing
            End If
        End If
    End Sub

#End Region
#Region "Media List Sort Menu"
    'Refresh MediaList following sort order change
    Private Sub MediaIndexRefresh(ByVal sortMode As Integer, ByVal sortDirection As Boolean)
        ' Sorts mediaList in place, then finds the file that was current before the sort, so the
        ' displayed media stays the same while its index changes. The path is read first because
        ' Array.Sort moves the entries. The menus pass 0 for name, 1 for date, 2 for size and 3
        ' for type. mediaList must be non-empty and mediaIndex inside it, since it is indexed
        ' before any check.
        Dim filePath As String
        filePath = mediaList(mediaIndex).filePath

        Dim mediaComparer As New mediaItemComparer(sortMode, sortDirection)
        Array.Sort(mediaList, mediaComparer)

        'recover mediaIndex by looking at mediaList for the file that was loaded earlier
        mediaIndex = 0
        ' Linear search by full path: if the current file moved to position 3 after the sort, the
        ' loop stops with mediaIndex = 3.
        Do Until mediaList(mediaIndex).filePath = filePath
            mediaIndex += 1
            If mediaIndex > UBound(mediaList) Then Exit Sub 'if we didn't find any match, abort without updating filename
        Loop

        'if we get here, LoadNewImage has been called earlier for file at mediaIndex
        'so we need to update filenames on current media
        FileNamesUpdate(mediaIndex, rtfFileName)

    End Sub
    Private Sub mnuMediaSortByName_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMediaSortByName_All.Click
        ' Each sort key keeps its own direction flag, so clicking Name twice gives the opposite
        ' order, while Date flips its own flag independently.
        sortByNameDirection = Not (sortByNameDirection) 'reverse previous order on reclick for sort switch
        MediaIndexRefresh(0, sortByNameDirection)
    End Sub
    ''' <summary>
    ''' The Disposition, mediaFiles and mediaList entries of each sort key forward to the _All
    ''' handler, so all of them share its direction flag.
    ''' </summary>
    Private Sub mnuMediaSortByName_Disposition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMediaSortByName_Disposition.Click
        mnuMediaSortByName_All_Click(sender, e)
    End Sub
    Private Sub mnuMediaSortByName_mediaFiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMediaSortByName_mediaFiles.Click
        mnuMediaSortByName_All_Click(sender, e)
    End Sub
    Private Sub mnuMediaSortByName_mediaList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMediaSortByName_mediaList.Click
        mnuMediaSortByName_All_Click(sender, e)
    End Sub
    Private Sub mnuMediaSortByType_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMediaSortByType_All.Click
        sortByTypeDirection = Not (sortByTypeDirection) 'reverse previous order on reclick for sort switch
        ' Type sorting passes mode 3 with its own flag.
        MediaIndexRefresh(3, sortByTypeDirection)
    End Sub
    Private Sub mnuMediaSortByType_Disposition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMediaSortByType_Disposition.Click
        mnuMediaSortByType_All_Click(sender, e)
    End Sub
    Private Sub mnuMediaSortByType_mediaFiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMediaSortByType_mediaFiles.Click
        mnuMediaSortByType_All_Click(sender, e)
    End Sub
    Private Sub mnuMediaSortByType_mediaList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMediaSortByType_mediaList.Click
        mnuMediaSortByType_All_Click(sender, e)
    End Sub
    Private Sub mnuMediaSortByDate_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMediaSortByDate_All.Click
        sortByDateDirection = Not (sortByDateDirection) 'reverse previous order on reclick for sort switch
        ' Date sorting passes mode 1 with its own flag.
        MediaIndexRefresh(1, sortByDateDirection)
    End Sub
    Private Sub mnuMediaSortByDate_Disposition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMediaSortByDate_Disposition.Click
        mnuMediaSortByDate_All_Click(sender, e)
    End Sub
    Private Sub mnuMediaSortByDate_mediaFiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMediaSortByDate_mediaFiles.Click
        mnuMediaSortByDate_All_Click(sender, e)
    End Sub
    Private Sub mnuMediaSortByDate_mediaList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMediaSortByDate_mediaList.Click
        mnuMediaSortByDate_All_Click(sender, e)
    End Sub
    Private Sub mnuMediaSortBySize_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMediaSortBySize_All.Click
        sortBySizeDirection = Not (sortBySizeDirection) 'reverse previous order on reclick for sort switch
        ' Size sorting passes mode 2 with its own flag.
        MediaIndexRefresh(2, sortBySizeDirection)
    End Sub
    Private Sub mnuMediaSortBySize_Disposition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMediaSortBySize_Disposition.Click
        mnuMediaSortBySize_All_Click(sender, e)
    End Sub
    Private Sub mnuMediaSortBySize_mediaFiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMediaSortBySize_mediaFiles.Click
        mnuMediaSortBySize_All_Click(sender, e)
    End Sub
    Private Sub mnuMediaSortBySize_mediaList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMediaSortBySize_mediaList.Click
        mnuMediaSortBySize_All_Click(sender, e)
    End Sub
#End Region
#Region "Media List Navigation Menu"
    ''' <summary>
    ''' The order matters: markers are saved under the current path while mediaIndex still points at
    ''' it, markersList is cleared, then the index moves and LoadNewImage loads the first entry.
    ''' </summary>
    Private Sub btnFirstMedia_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFirstMedia_All.Click

        If Not IsNothing(mediaList) Then
            'Save work before loading new Media
            WriteMarkersForMediaFile(mediaList(mediaIndex).filePath, markersList, True)
            'reset Markers List
            markersList = Nothing
            mediaIndex = 0
            LoadNewImage(mediaList(mediaIndex).filePath, False, False)

        Else
            ' With no list loaded, the form is reset to its empty state instead of navigating.
            ResetToNoImage()
        End If
    End Sub
    Private Sub btnFirstMedia_mediaList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFirstMedia_mediaList.Click
        btnFirstMedia_All_Click(sender, e)
    End Sub
    Private Sub btnLastMedia_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLastMedia_All.Click

        If Not IsNothing(mediaList) Then
            'Save work before loading new Media
            WriteMarkersForMediaFile(mediaList(mediaIndex).filePath, markersList, True)
            'reset Markers List
            markersList = Nothing
            ' UBound gives the last valid index, for example 9 for a ten-item list, after the same
            ' save-then-clear step as the first-media button.
            mediaIndex = UBound(mediaList)
            LoadNewImage(mediaList(mediaIndex).filePath, False, False)

        Else
            ResetToNoImage()
        End If
    End Sub
    Private Sub btnLastMedia_mediaList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLastMedia_mediaList.Click
        btnLastMedia_All_Click(sender, e)
    End Sub
#End Region
#Region "Media List Menu"
    ''' <summary>
    ''' Shows the advancedMediaList window filled from mediaList and selects the current file in it.
    ''' lastLoadedMedia is set before the window appears: the current path when mediaIndex is in
    ''' range, otherwise an empty string. The wait cursor covers showing and filling the window, and
    ''' the previous cursor is restored at the end.
    ''' </summary>
    Private Sub mnuMediaList_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMediaList_All.Click
        Dim previousCursor As Cursor = Me.Cursor

        If Not (IsNothing(mediaList)) Then
            If mediaIndex >= 0 And mediaIndex < UBound(mediaList) + 1 Then
                lastLoadedMedia = mediaList(mediaIndex).filePath  'this value is used by frmMediaList to avoid multiple loads of Media during re-listing
            Else
                lastLoadedMedia = ""
            End If
        Else
            lastLoadedMedia = ""
        End If

        Me.Cursor = Cursors.WaitCursor
        advancedMediaList.Show()
        ' DoEvents lets the newly shown window process pending messages, such as painting, before
        ' SetMediaList runs.
        My.Application.DoEvents()

        'if current list of media has been zeroised builds a new one with mediaDir if it exists (directory and sub-directories are analyzed)
        If Not IsNothing(advancedMediaList.usrFolders.trvFolders.Nodes) Then
            ' The third SetMediaList argument is False when the folder tree already holds nodes,
            ' and True when it is empty or Nodes is Nothing. The second argument is False in all
            ' three calls.
            If advancedMediaList.usrFolders.trvFolders.Nodes.Count <> 0 Then
                advancedMediaList.SetMediaList(mediaList, False, False)
            Else
                advancedMediaList.SetMediaList(mediaList, False, True)
            End If
        Else
            advancedMediaList.SetMediaList(mediaList, False, True)
        End If


        ' SelectedMediaSet indexes mediaList(mediaIndex) without the range check made at the top,
        ' so it relies on mediaIndex being valid whenever the list is non-empty.
        If Not IsNothing(mediaList) Then
            If mediaList.Count <> 0 Then
                advancedMediaList.SelectedMediaSet(mediaList(mediaIndex).filePath)
            End If
        End If
        ' A minimized window is restored to Normal so that showing it actually brings it into
        ' view.
        If advancedMediaList.WindowState = FormWindowState.Minimized Then
            advancedMediaList.WindowState = FormWindowState.Normal
        End If
        Me.Cursor = previousCursor


    End Sub
    Private Sub mnuMediaList_Disposition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMediaList_Disposition.Click
        mnuMediaList_All_Click(sender, e)
    End Sub
    Private Sub mnuMediaList_mediaFiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMediaList_mediaFiles.Click
        mnuMediaList_All_Click(sender, e)
    End Sub
    Private Sub mnuMediaList_mediaList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMediaList_mediaList.Click
        mnuMediaList_All_Click(sender, e)
    End Sub
#End Region
#Region "Media List Handlers"
    ''' <summary>
    ''' Handles a media file chosen in the media list window. It hides that window and saves markers
    ''' of the current file when mediaIndex is valid, then clears markersList. It takes mediaDir
    ''' from the chosen path and rebuilds mediaList when the list is missing or belongs to another
    ''' folder. Finally it finds the chosen file's index and loads it.
    ''' </summary>
    Private Sub advancedMediaList_LoadMedia(ByVal filename As String) Handles advancedMediaList.LoadMedia

        advancedMediaList.Hide()

        'Save work before loading new Media
        If Not IsNothing(mediaList) Then
            If mediaIndex >= 0 And mediaIndex < UBound(mediaList) + 1 Then WriteMarkersForMediaFile(mediaList(mediaIndex).filePath, markersList, True)
        End If
        'reset Markers List
        markersList = Nothing

        'rebuild Media List
        Dim slashPos As Integer = InStrRev(filename, Path.DirectorySeparatorChar)
        If slashPos <> 0 Then
            ' mediaDir keeps the trailing separator, e.g. "C:\a\b.jpg" gives "C:\a\", and the
            ' comparison below uses the same form. A name without a separator leaves mediaDir
            ' unchanged.
            mediaDir = Mid(filename, 1, slashPos) 'memorize current directory under mediaDir variable
        End If

        ' A missing list is built from mediaDir first, so the folder check below compares against
        ' the freshly built list.
        If IsNothing(mediaList) Then MediaListBuild(mediaList, mediaDir) 'extract mediaList from current Directory
        If Not IsNothing(mediaList) Then
            ' The list's folder is judged from its first entry only: with mediaList(0) at
            ' C:\x\a.jpg and C:\y\b.jpg chosen, "C:\x\" differs from "C:\y\" and the list is
            ' rebuilt for C:\y\.
            slashPos = InStrRev(mediaList(0).filePath, Path.DirectorySeparatorChar) 'check if mediaList is in the same Directory as the select media new file
            If slashPos <> 0 Then
                If mediaDir <> Mid(mediaList(0).filePath, 1, slashPos) Then
                    MediaListBuild(mediaList, mediaDir) 'extract mediaList from current Directory
                End If
            End If
        End If

        'update mediaIndex
        If Not IsNothing(mediaList) Then
            ' If the chosen file is not found, the handler returns before LoadNewImage, so nothing
            ' is loaded; markersList has already been cleared by then.
            mediaIndex = 0
            Do Until mediaList(mediaIndex).filePath = filename
                mediaIndex += 1
                If mediaIndex > UBound(mediaList) Then Exit Sub 'if we didn't find any match, abort without updating filename
            Loop
        End If

        ' The chosen path is passed directly; once the search succeeds it equals
        ' mediaList(mediaIndex).filePath.
        LoadNewImage(filename, True, False)

    End Sub
    ''' <summary>
    ''' Opens a transcription linked to the chosen file. With several links the user picks one in
    ''' frmTranscriptionsList; with exactly one it opens directly. With none, the handler only
    ''' clears rtfFileName and leaves the list window hidden.
    ''' </summary>
    Private Sub advancedMediaList_LoadText(ByVal filename As String) Handles advancedMediaList.LoadText
        Dim extraFiles(0) As String

        advancedMediaList.Hide() 'MediaList Component goes out of sight
        Dim linkedFiles As List(Of String) = FindAllLinkedTranscriptions(filename, Nothing)
        ReDim extraFiles(linkedFiles.Count)
        Dim currentItem As Integer = 0
        ' Copies the linked names into the array form that frmTranscriptionsList.ListAdd takes,
        ' keeping their order.
        For Each item In linkedFiles
            extraFiles(currentItem) = item
            currentItem += 1
        Next

        ' Cleared before any choice, so a cancelled or declined dialog leaves no transcript name
        ' set.
        rtfFileName = ""
        If linkedFiles.Count > 1 Then
            advancedMediaList.Hide()
            Dim frmChoseTranscript As New frmTranscriptionsList
            frmChoseTranscript.ListClear()
            frmChoseTranscript.ListAdd(extraFiles)
            frmChoseTranscript.ShowDialog()
            ' Only Yes opens a file; Cancel and No both leave rtfFileName empty and go on to show
            ' the list window again.
            Select Case frmChoseTranscript.answer
                Case DialogResult.Yes
                    rtfFileName = frmChoseTranscript.selectedFile
                    OpenFileTextHandle(rtfFileName, False)
                Case DialogResult.Cancel
                    'abort opening documentation
                Case DialogResult.No
            End Select

            advancedMediaList.Show() 'MediaList Component comes back into sight
            ' Return skips the single-file branch; both branches show the list window again before
            ' leaving.
            Return

        ElseIf linkedFiles.Count = 1 Then
            rtfFileName = extraFiles(0)
            OpenFileTextHandle(rtfFileName, False)
            advancedMediaList.Show() 'MediaList Component comes back into sight
        End If

    End Sub
#End Region

#Region "Media Files Save"
    ''' <summary>
    ''' Saves the current media over its own file. First it writes the markers. If RetrieveBackup
    ''' reports no backup, as "*" or an empty string, it copies the untouched file into bakMedia
    ''' under the returned slot number and records both paths in that slot; a later save that finds
    ''' a backup leaves it untouched. After saving, the save buttons are disabled, the file is
    ''' reloaded and the markers are written again.
    ''' </summary>
    Private Sub btnSave_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave_All.Click

        Dim answerFileName As String
        Dim answerFileNumber As String = ""

        'checks if values have been initialized
        If appIsLocked Then
            ' When the application is locked, the licence tab of frmIncidentReport is shown
            ' modally; the save goes on only if appIsLocked is False after the dialog closes.
            MsgBox(apiMessages_794, MsgBoxStyle.Critical)  'first feature tried without being licence compliant
            frmIncidentReport.SetTab(frmIncidentReport.tabList.tabLicence)
            frmIncidentReport.LicenceInitialize(mainLicence_V2015)
            frmIncidentReport.ShowDialog()
            If appIsLocked Then Exit Sub
        End If

        pnlBusy.Visible = True

        '---------------------------------------------------------------------------------------------------------------
        'MakeBackup: check if Media backup is already existing
        WriteMarkersForMediaFile(mediaList(mediaIndex).filePath, markersList, True)
        ' answerFileNumber is read after this call as both the backup file name and the slot
        ' number, so its value comes from RetrieveBackup.
        answerFileName = ChpExtUtils.RetrieveBackup(mediaList(mediaIndex).filePath, answerFileNumber)
        If answerFileName = "*" Or answerFileName = "" Then  ' No backup found for media file
            ' Dir with FileAttribute.Directory returns an empty string when GetBackupPath does not
            ' exist; the folder is then created as GetDataPath() & "\bakMedia", the path the copy
            ' below writes to.
            If Dir(GetBackupPath(), FileAttribute.Directory) = "" Then MkDir(GetDataPath() & "\bakMedia") 'creates a Backup folder if not present yet
            'concerns Media if not already saved
            Try
                ' The backup file is named by the slot number alone, and Val plus CInt turn that
                ' text into the integer slot, so "12" gives bakMedia\12 and slot 12. A failed copy
                ' or registry write is only logged, and the save continues.
                FileCopy(mediaList(mediaIndex).filePath, GetDataPath() & "\bakMedia\" & answerFileNumber)
                'backup has been done for media file
                ChpExtUtils.RegistryFileSlotWrite(CInt(Val(answerFileNumber)), "backup", GetDataPath() & "\bakMedia\" & answerFileNumber) 'registerBackUpFileName

                ChpExtUtils.RegistryFileSlotWrite(CInt(Val(answerFileNumber)), "file", mediaList(mediaIndex).filePath) 'registerFileName

            Catch ex As Exception
                ChpExtUtils.LogAddEntry("Exception in frmMain.btnSave_Click: " & ex.Message, 1)
            End Try
        End If
        '---------------------------------------------------------------------------------------------------------------

        'Saves current Media
        pnlMain.SaveImage(mediaList(mediaIndex).filePath)
        ' All three save buttons are disabled after saving and stay so until other code enables
        ' them again.
        btnSave_Essential.Enabled = False
        btnSave_All.Enabled = False
        btnSave_mediaFiles.Enabled = False


        'Sets current Media
        LoadNewImage(mediaList(mediaIndex).filePath, True, False)

        'refresh Markers file, if any
        WriteMarkersForMediaFile(mediaList(mediaIndex).filePath, markersList, True)

    End Sub
    Private Sub btnSave_Essential_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave_Essential.Click
        btnSave_All_Click(sender, e)
    End Sub
    Private Sub btnSave_mediaFiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave_mediaFiles.Click
        btnSave_All_Click(sender, e)
    End Sub

#End Region
#Region "Media Files Retrieve"
    Private Sub btnFileRestore_Essential_Click(sender As Object, e As EventArgs) Handles btnFileRestore_Essential.Click
        btnFileRestore_All_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Restores the current media from its backup once the user confirms, and decides which marker
    ''' set to keep. When both the current marker file and a marker backup exist on disk,
    ''' frmMarkersSetChoose offers both: Ok reads the chosen set, No clears markersList, Cancel
    ''' stops before anything is overwritten. When only the marker backup exists it is read
    ''' directly; otherwise markersList is kept. Markers are then written, the backup is copied over
    ''' the media, and the file is reloaded.
    ''' </summary>
    Private Sub btnFileRestore_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFileRestore_All.Click

        Dim fileReturn As String
        Dim fileNumber As String = ""
        Dim report As MsgBoxResult


        Try
            'Retrieves the most Recent media file saved.
            fileReturn = ChpExtUtils.RetrieveBackup(mediaList(mediaIndex).filePath, fileNumber)
            ' RetrieveBackup signals no backup with "*" or an empty string, the same test used in
            ' btnSave_All_Click.
            If fileReturn = "*" Or fileReturn = "" Then
                MsgBox(apiMessages_882 & vbCrLf & mediaList(mediaIndex).filePath & vbCrLf & apiMessages_883, MsgBoxStyle.Critical)  'no backup
                Exit Sub
            End If

            report = MsgBox(apiMessages_884 & vbCrLf & mediaList(mediaIndex).filePath & vbCrLf & apiMessages_885 & vbCrLf & apiMessages_886, MsgBoxStyle.Question + MsgBoxStyle.YesNo)
            If report = MsgBoxResult.Yes Then
                ' The marker lookups use the same "" and "*" convention, and each path must also
                ' exist on disk, which Dir with FileAttribute.Normal checks.
                Dim markerFile As String = RetrieveMarkerFile(mediaList(mediaIndex).filePath, fileNumber)
                Dim markerMarkerBackupFile As String
                Dim markerMarkerFileExists As Boolean = False
                Dim markerMarkerBackupFileExists As Boolean = False

                If markerFile <> "" And markerFile <> "*" Then
                    If Dir(markerFile, FileAttribute.Normal) <> "" Then
                        markerMarkerFileExists = True
                    End If
                End If

                markerMarkerBackupFile = RetrieveMarkerBackupFile(mediaList(mediaIndex).filePath, fileNumber)

                If markerMarkerBackupFile <> "" And markerMarkerBackupFile <> "*" Then
                    If Dir(markerMarkerBackupFile, FileAttribute.Normal) <> "" Then
                        markerMarkerBackupFileExists = True
                    End If
                End If

                If (markerMarkerBackupFileExists And markerMarkerFileExists) Then
                    'try to use Markers Backuped to substitute Markers File
                    'Ask User for choice
                    frmMarkersSetChoose.pnlMediaView.SecuredSetImageFromFileName(fileReturn)
                    frmMarkersSetChoose.pnlMediaView.SetZoomMode(ZoomModes.zoomModeOptimal)
                    frmMarkersSetChoose.rdAutoZoom.Checked = True

                    frmMarkersSetChoose.ListClear()
                    frmMarkersSetChoose.AddEntry(markerMarkerBackupFile)
                    frmMarkersSetChoose.AddEntry(markerFile)
                    frmMarkersSetChoose.ListSetup()
                    frmMarkersSetChoose.ShowDialog()
                    Console.WriteLine("frmMarkersSetClose::{0}", frmMarkersSetChoose.answer)


                    Select Case frmMarkersSetChoose.answer
                        Case MsgBoxResult.Ok
                            ' The copy is skipped when the current marker file itself was chosen,
                            ' which would mean copying it onto itself.
                            If frmMarkersSetChoose.chosenMarkers <> markerFile Then
                                FileCopy(frmMarkersSetChoose.chosenMarkers, markerFile)
                            End If
                            MarkersReadFromFile(markersList, frmMarkersSetChoose.chosenMarkers, False)

                        ' No drops all markers, so WriteMarkersForMediaFile below receives
                        ' Nothing.
                        Case MsgBoxResult.No
                            markersList = Nothing
                        ' Cancel exits before WriteMarkersForMediaFile and FileCopy, so neither
                        ' the media nor its markers change.
                        Case MsgBoxResult.Cancel
                            MsgBox(apiMessages_888, MsgBoxStyle.Information, apiMessages_889)
                            Exit Sub
                    End Select
                ElseIf markerMarkerBackupFileExists Then
                    'restore file from backup file to markers
                    MarkersReadFromFile(markersList, markerMarkerBackupFile, False)
                End If

                'updates markers to media file
                WriteMarkersForMediaFile(mediaList(mediaIndex).filePath, markersList, True)

                'writes the media and its backup
                FileCopy(fileReturn, mediaList(mediaIndex).filePath)
                ' Reloading after the copy makes the form show the restored content.
                LoadNewImage(mediaList(mediaIndex).filePath, True, False)
            Else
                Return
            End If


        Catch ex As Exception
            ' An exception from any step, including the backup lookup or a FileCopy, ends here;
            ' steps already done are not undone.
            MsgBox(apiMessages_890 & vbCrLf & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub btnFileRestore_mediaFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileRestore_mediaFiles.Click
        btnFileRestore_All_Click(sender, e)
    End Sub
    ''' <summary>
    ''' The Settings entry runs the same media restore as the other restore buttons.
    ''' </summary>
    Private Sub btnFileRestore_settings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileRestore_Settings.Click
        btnFileRestore_All_Click(sender, e)
    End Sub
#End Region
#Region "Media Files SaveAs"
    ''' <summary>
    ''' Save As writes the image and its markers under the name chosen in dlgSaveMediaAs, behind the
    ''' same licence gate as Save. It makes no backup and leaves mediaList and mediaIndex unchanged,
    ''' so the form keeps pointing at the original file.
    ''' </summary>
    Private Sub btnSaveAs_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveAs_All.Click


        'checks if values have been initialized
        If appIsLocked Then
            MsgBox(apiMessages_794, MsgBoxStyle.Critical)  'first feature tried without being licence compliant
            frmIncidentReport.SetTab(frmIncidentReport.tabList.tabLicence)
            frmIncidentReport.LicenceInitialize(mainLicence_V2015)
            frmIncidentReport.ShowDialog()
            If appIsLocked Then Exit Sub
        End If

        '----------------------------------------------------------------------------------------------------

        If dlgSaveMediaAs.ShowDialog = Windows.Forms.DialogResult.OK Then
            'Saves current Media
            pnlMain.SaveImage(dlgSaveMediaAs.FileName)
            ' Markers are written for the new path, so the saved copy carries the current marker
            ' set.
            WriteMarkersForMediaFile(dlgSaveMediaAs.FileName, markersList, True)


        End If

    End Sub
    Private Sub btnSaveAs_mediaFiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveAs_mediaFiles.Click
        btnSaveAs_All_Click(sender, e)
    End Sub

#End Region
#Region "Show Licence Dialog"
    ''' <summary>
    ''' The previous cursor is restored before ShowDialog, because the modal dialog blocks until
    ''' closed; the wait cursor covers only the language and licence setup.
    ''' </summary>
    Private Sub mnuShowLicenceInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowLicenceInfo.Click
        Dim previousCursor As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor
        frmIncidentReport.SetCurrentLanguage()
        frmIncidentReport.SetTab(frmIncidentReport.tabList.tabLicence)
        frmIncidentReport.LicenceInitialize(mainLicence_V2015)
        Me.Cursor = previousCursor
        frmIncidentReport.ShowDialog()

    End Sub
#End Region

    ''' <summary>
    ''' The split button's main part and the Other entry both call btnTextColor_Click.
    ''' </summary>
    Private Sub btnTextColor_All_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTextColor_All.ButtonClick
        btnTextColor_Click(sender, e)
    End Sub
    Private Sub mnuSetForeColorOther_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetForeColorOther_All.Click
        btnTextColor_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Each fixed colour sets the selection colour in rtfExtTranscript, marks the text as formatted
    ''' and unsaved, and refreshes the names through FileNamesUpdate with the current mediaIndex and
    ''' rtfFileName.
    ''' </summary>
    Private Sub mnuSetForeColorBlack_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetForeColorBlack_All.Click
        rtfExtTranscript.SelectionColor = Color.Black
        rtfIsFormatted = True
        rtfIsDirty = True
        FileNamesUpdate(mediaIndex, rtfFileName)
    End Sub
    Private Sub mnuSetForeColorRed_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetForeColorRed_All.Click
        rtfExtTranscript.SelectionColor = Color.Red
        rtfIsFormatted = True
        rtfIsDirty = True
        FileNamesUpdate(mediaIndex, rtfFileName)
    End Sub
    Private Sub mnuSetForeColorGreen_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetForeColorGreen_All.Click
        rtfExtTranscript.SelectionColor = Color.Green
        rtfIsFormatted = True
        rtfIsDirty = True
        FileNamesUpdate(mediaIndex, rtfFileName)
    End Sub
    Private Sub mnuSetForeColorBlue_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetForeColorBlue_All.Click
        rtfExtTranscript.SelectionColor = Color.Blue
        rtfIsFormatted = True
        rtfIsDirty = True
        FileNamesUpdate(mediaIndex, rtfFileName)
    End Sub
    ''' <summary>
    ''' The _Font entries forward to the _All handlers, so each colour action behaves the same from
    ''' either set of controls.
    ''' </summary>
    Private Sub btnTextColor_Font_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTextColor_Font.ButtonClick
        btnTextColor_All_ButtonClick(sender, e)
    End Sub
    Private Sub mnuSetForeColorBlack_Font_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetForeColorBlack_Font.Click
        mnuSetForeColorBlack_All_Click(sender, e)
    End Sub
    Private Sub mnuSetForeColorRed_Font_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetForeColorRed_Font.Click
        mnuSetForeColorRed_All_Click(sender, e)
    End Sub
    Private Sub mnuSetForeColorGreen_Font_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetForeColorGreen_Font.Click
        mnuSetForeColorGreen_All_Click(sender, e)
    End Sub
    Private Sub mnuSetForeColorBlue_Font_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetForeColorBlue_Font.Click
        mnuSetForeColorBlue_All_Click(sender, e)
    End Sub
    Private Sub mnuSetForeColorOther_Font_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetForeColorOther_Font.Click
        mnuSetForeColorOther_All_Click(sender, e)
    End Sub

End Class
