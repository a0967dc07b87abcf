' Turns the checked entries of the PDF tree into JPG files on disk. btnImport_Click walks the
' tree, applies the skip, overwrite or rename policy, and builds an ExtractArgs list. It hands
' that list to bgwImageExtract, whose DoWork opens each PDF and either renders whole pages or
' extracts single images. While the worker runs, tmrMarker_Tick polls ChpPdfDiagnostics and
' totalExtraction to drive the progress bar and time estimates, and btnCancelExtract stops the run
' through a shared flag and CancelAsync. The bulk check handlers raise the doNotUpdate flags while
' they change many nodes, then call TrvFilesNodesDisplayRefresh once.
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices.ComTypes
Imports System.Threading
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports PriviRia

Partial Public Class frmPdfImport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Built by btnImport_Click and passed to the worker as its argument; DoWork reads it from
    ''' e.Argument through a local of the same name.
    ''' </summary>
    Private extractionList As ExtractArgs
    ''' <summary>
    ''' Set once a run has started; tmrMarker_Tick updates the progress labels only while it is
    ''' True.
    ''' </summary>
    Private extractStatus As Boolean
    ''' <summary>
    ''' Accumulated by DoWork on the worker thread: one per saved page, plus the requested image
    ''' count for each image item.
    ''' </summary>
    Private extractedCount As Integer
    ''' <summary>
    ''' Zero until DoWork sums it at the start of a run; tmrMarker_Tick divides by it for the
    ''' percent and the time estimates.
    ''' </summary>
    Private totalExtraction As Integer
    ''' <summary>
    ''' Output path without extension, recomputed for each checked PDF. For example, destination
    ''' "D:\out\" and "C:\docs\a.pdf" give "D:\out\a"; with chkKeepDestinationPath checked they give
    ''' "C:\docs\a".
    ''' </summary>
    Private baseName As String

#Region "PDF Preview"

    ''' <summary>
    ''' PDF open parameters appended to the file URL so the embedded preview hides the toolbar,
    ''' status bar, messages and navigation panes.
    ''' </summary>
    Private Const pdfCommands As String = "#toolbar=0&statusbar=0&messages=0&navpanes=0"

#End Region

    ''' <summary>
    ''' Settings controls are disabled before the list is built, and the handler waits for any
    ''' earlier run to end before RunWorkerAsync, because a busy BackgroundWorker throws on a second
    ''' start.
    ''' </summary>
    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click

        ' tmrMarker_Tick subtracts the time recorded here from Now to show elapsed time.
        ChronoStart(ChronoOperation.pdfExportProcess)

        Dim currentCursor As Cursor
        currentCursor = Cursor
        Cursor = Cursors.WaitCursor

        ' Cleared so a cancel left over from an earlier run does not stop this one.
        ChpPdfDiagnostics.cancelProcess = False

        pgbExtraction.Value = 1

        extractionList = New ExtractArgs() With {
            .extractions = New List(Of ExtractItem)
        }

        txtDestinationPath.Enabled = False
        ' Adds a trailing separator so baseName concatenation forms a path; a value ending in ">"
        ' is left unchanged.
        If Not txtDestinationPath.Text.EndsWith(Path.DirectorySeparatorChar) And Not txtDestinationPath.Text.EndsWith(">") Then txtDestinationPath.Text &= Path.DirectorySeparatorChar
        btnChooseDestination.Enabled = False
        chkKeepDestinationPath.Enabled = False
        rdDoNotOverWrite.Enabled = False
        rdOverWrite.Enabled = False
        rdRename.Enabled = False
        btnImport.Enabled = False

        baseName = ""

        ' Root nodes are PDFs whose Name is the full path. Their children are export groups: a
        ' "?P" group holds pages, each page holding images, and any other group holds images
        ' directly.
        For Each pdfNode As TreeNode In trvFilesToBeExtracted.Nodes
            If pdfNode.Checked Then
                Dim pdfFile As New FileInfo(pdfNode.Name)
                Dim fileLoadName As String = pdfNode.Name

                baseName = If(chkKeepDestinationPath.Checked,
                        pdfFile.FullName.Substring(0, Len(pdfFile.FullName) - Len(pdfFile.Extension)),
                        txtDestinationPath.Text & pdfFile.Name.Substring(0, Len(pdfFile.Name) - Len(pdfFile.Extension)))

                ' Unchecked groups contribute nothing, whatever their children's states.
                For Each exportNode As TreeNode In pdfNode.Nodes
                    If Not exportNode.Checked Then Continue For

                    If exportNode.Name.StartsWith("?P") Then
                        Dim pageIndex As Integer = 0
                        For Each imageNode As TreeNode In exportNode.Nodes

                            ' Incremented before the checked test so numbering follows page
                            ' position, not selection. The third page gives "_P003.jpg" even if
                            ' pages 1 and 2 are unchecked.
                            pageIndex += 1

                            If Not imageNode.Checked Then Continue For

                            Dim saveFileName As String = baseName & "_P" & Format(pageIndex, "000") & ".jpg"
                            Dim doNotWrite As Boolean = False


                            ' Skip policy: an existing file means this page gets no ExtractItem at
                            ' all.
                            If rdDoNotOverWrite.Checked AndAlso File.Exists(saveFileName) Then
                                doNotWrite = True
                            End If

                            If Not doNotWrite Then
                                ' With rename, the existing file is moved to the first free "(n)"
                                ' name so the new page takes the plain name. If a_P003.jpg and
                                ' a_P003(1).jpg exist, the old file becomes a_P003(2).jpg.
                                If rdRename.Checked AndAlso File.Exists(saveFileName) Then
                                    Dim idx As Integer = 1
                                    While File.Exists(baseName & "_P" & Format(pageIndex, "000") & "(" & Format(idx, "0") & ").jpg")
                                        idx += 1
                                    End While
                                    File.Move(saveFileName, baseName & "_P" & Format(pageIndex, "000") & "(" & Format(idx, "0") & ").jpg")
                                End If

                                ' Image positions inside a page are zero-based here, unlike the
                                ' one-based indices used for image groups below.
                                Dim imIndex As Integer = 0

                                Dim pageImages As New List(Of Integer)

                                For Each ii As TreeNode In imageNode.Nodes
                                    If ii.Checked Then pageImages.Add(imIndex)
                                    imIndex += 1
                                Next

                                ' A checked page with no checked images produces no item.
                                If pageImages.Count > 0 Then
                                    Dim exItem As New ExtractItem()
                                    exItem.fileLoad = fileLoadName
                                    exItem.imageList = pageImages
                                    ' The node's Tag carries the page object; DoWork reads its
                                    ' imagesList to size the progress total.
                                    exItem.page = imageNode.Tag
                                    exItem.fileSave = saveFileName
                                    exItem.pageMode = True
                                    exItem.pageIndex = pageIndex

                                    extractionList.extractions.Add(exItem)
                                End If
                            End If
                        Next
                    Else
                        ' One-based image positions; these numbers also form the output file
                        ' suffix.
                        Dim imIndex As Integer = 1

                        Dim pageImages As New List(Of Integer)

                        For Each pageNode As TreeNode In exportNode.Nodes
                            If pageNode.Checked Then pageImages.Add(imIndex)
                            imIndex += 1
                        Next

                        ' Splits baseName into folder and name. The output prefix becomes
                        ' "folder\name_", and an image index forms names such as
                        ' "D:\out\a_007.jpg".
                        Dim source As New FileInfo(baseName)

                        If pageImages.Count > 0 Then

                            Dim saveFileName As String = source.DirectoryName & "\" & source.Name & "_"

                            Dim counter As Integer = 0
                            Dim pageList As New List(Of Integer)

                            ' Skip policy: drops the indices whose JPG already exists, so only new
                            ' files are extracted.
                            If rdDoNotOverWrite.Checked Then
                                For Each pIndex As Integer In pageImages
                                    If Not File.Exists(saveFileName & Format(pIndex, "000") & ".jpg") Then pageList.Add(pIndex)
                                    counter += 1
                                Next
                                pageImages = pageList
                            End If

                            ' With rename, each existing output is moved to the first free "(n)_"
                            ' variant, e.g. a_007.jpg to a_(1)_007.jpg, freeing the plain name for
                            ' the new extraction.
                            If rdRename.Checked Then
                                For Each pIndex As Integer In pageImages
                                    If File.Exists(saveFileName & Format(pIndex, "000") & ".jpg") Then
                                        Dim copyIndex As Integer = 1
                                        While File.Exists(saveFileName & "(" & Format(copyIndex, "0") & ")_" & Format(pIndex, "000") & ".jpg")
                                            copyIndex += 1
                                        End While
                                        File.Move(saveFileName & Format(pIndex, "000") & ".jpg",
                                                  saveFileName & "(" & Format(copyIndex, "0") & ")_" & Format(pIndex, "000") & ".jpg")
                                    End If
                                Next
                            End If

                            ' Filtering above may have emptied the list, in which case no item is
                            ' queued.
                            If pageImages.Count > 0 Then
                                Dim exItem As New ExtractItem()
                                    exItem.pageMode = False
                                    exItem.fileLoad = fileLoadName
                                    exItem.fileSave = saveFileName
                                    exItem.imageList = pageImages

                                extractionList.extractions.Add(exItem)
                            End If
                        End If

                    End If
                Next

            End If
        Next

        ' The progress panel is shown and the layout recomputed; DoEvents lets it paint before the
        ' wait that follows.
        pnlProgress.Visible = True
        frmPdfImport_Resize(Nothing, Nothing)
        My.Application.DoEvents()

        tmrMarker.Enabled = False
        lblCurrentDocument.Text = apiMessages_1413
        pgbExtraction.Value = 0
        lblDocumentImage.Text = ""
        lblEllapsedTime.Text = ""
        lblRemainingTime.Text = ""

        ' Pumps messages until a previous run finishes, since RunWorkerAsync on a busy worker
        ' raises an exception.
        While bgwImageExtract.IsBusy
            My.Application.DoEvents()
        End While

        If extractionList.extractions.Count > 0 Then lblCurrentDocument.Text = apiMessages_1412 & extractionList.extractions.Item(0).fileLoad

        lblDocumentImage.Text = ""
        ' Runs even with an empty list; DoWork then sets a total of zero and does no extraction.
        bgwImageExtract.RunWorkerAsync(extractionList)
        tmrMarker.Enabled = True
        ' Set after the timer is enabled, so a tick falling between the two lines skips the
        ' progress section.
        extractStatus = True

        Cursor = currentCursor

    End Sub

    Private Sub btnPdfRemove_Click(sender As Object, e As EventArgs) Handles btnPdfRemove.Click
        btnRemoveDocument_Click(Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' nodeMode 0 checks, 1 unchecks and 2 toggles. With a root selected, every root node changes.
    ''' With a "?P1" or "?I1" group selected, only that node changes. Otherwise, every sibling of
    ''' the selected node changes. With no selection, nothing changes.
    ''' </summary>
    Private Sub SetNodesCheck(nodeMode As Integer)

        ' Per-node status updates are suppressed during the bulk change; a single refresh follows
        ' at the end.
        doNotUpdateTreeviewStatus = True

        trvFilesToBeExtracted.BeginUpdate()
        Dim selNode As TreeNode = trvFilesToBeExtracted.SelectedNode
        If Not IsNothing(selNode) Then

            Dim parentNode As TreeNode = selNode.Parent

            Dim subnode As TreeNode

            If IsNothing(parentNode) Then
                For Each parentNode In trvFilesToBeExtracted.Nodes
                    Select Case nodeMode
                        Case 0 : parentNode.Checked = True
                        Case 2 : parentNode.Checked = Not parentNode.Checked
                        Case 1 : parentNode.Checked = False
                    End Select
                Next
            Else
                If selNode.Name = "?P1" Or selNode.Name = "?I1" Then
                    Select Case nodeMode
                        Case 0 : selNode.Checked = True
                        Case 2 : selNode.Checked = Not selNode.Checked
                        Case 1 : selNode.Checked = False
                    End Select
                    parentNode = selNode
                    selNode = parentNode.Nodes.Item(0)
                Else
                    For Each subnode In parentNode.Nodes
                        Select Case nodeMode
                            Case 0 : subnode.Checked = True
                            Case 2 : subnode.Checked = Not subnode.Checked
                            Case 1 : subnode.Checked = False
                        End Select
                    Next
                End If
            End If

        End If

        trvFilesToBeExtracted.EndUpdate()
        doNotUpdateTreeviewStatus = False
        TrvFilesNodesDisplayRefresh()

    End Sub

    Private Sub btnSelectAllNode_Click(sender As Object, e As EventArgs) Handles btnSelectAllNode.Click
        SetNodesCheck(0)
    End Sub

    Private Sub btnToggleNode_Click(sender As Object, e As EventArgs) Handles btnToggleNode.Click
        SetNodesCheck(2)
    End Sub

    Private Sub btnUnselectNode_Click(sender As Object, e As EventArgs) Handles btnUnselectNode.Click
        SetNodesCheck(1)
    End Sub


    ''' <summary>
    ''' Tab 1 is the JPG preview; its layout is recomputed through the resize handler when shown.
    ''' </summary>
    Private Sub tabPreview_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabPreview.SelectedIndexChanged
        If tabPreview.SelectedIndex = 1 Then
            lblPDFPreview.Visible = False
            lblJPGPreview.Visible = True
            frmPdfImport_Resize(sender, e)
        Else
            lblPDFPreview.Visible = True
            lblJPGPreview.Visible = False
        End If
    End Sub

    Private Sub lvPdfList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvPdfList.SelectedIndexChanged

        ' Returns when nothing is selected, because the handler also fires while a selection is
        ' being cleared.
        If IsNothing(lvPdfList.SelectedItems) Then Return
        If lvPdfList.SelectedItems.Count = 0 Then Return

        ' The item's Tag holds the full PDF path.
        Dim filename As String = CStr(lvPdfList.SelectedItems(0).Tag)

        lblPDFPreview.Text = apiMessages_861 & filename
        ' Navigating to an empty address and pumping messages clears the previous document before
        ' the new one loads.
        navPDFPreview.Navigate("")
        My.Application.DoEvents()

        ' Uses the browser's PDF reader when one is usable; otherwise only the first page is
        ' rendered through PdfFirstPagePreview.
        If PDFReaderIsValid() Then

            navPDFPreview.Navigate("file:///" & filename & pdfCommands)
            tabPreview.SelectedIndex = 0

        Else
            PdfFirstPagePreview(lvPdfList.SelectedItems(0))
        End If

    End Sub


    ''' <summary>
    ''' Removes checked PDFs one at a time by selecting each and calling btnRemoveDocument_Click.
    ''' The scan restarts after every removal, because removing a node changes the Nodes collection
    ''' being enumerated. The loop ends only when CountChecked reaches zero.
    ''' </summary>
    Private Sub btnPdfBatchRemove_Click(sender As Object, e As EventArgs) Handles btnPdfBatchRemove.Click

        Dim totalFiles As Integer = CountChecked()
        Dim countFiles As Integer = 0

        If totalFiles = 0 Then Return

        Dim backupCursor As Cursor = Cursor
        Cursor = Cursors.WaitCursor

        pnlWait.Width = lvPdfList.Width
        pnlWait.Height = lvPdfList.Height
        ' The bar spans the panel minus a 16-pixel margin on each side and is centred vertically.
        barWait.Width = pnlWait.Width - (2 * 16)
        barWait.Top = (pnlWait.Height - barWait.Height) / 2
        barWait.Value = 0
        pnlWait.Visible = True

        My.Application.DoEvents()

        doNotPreview = True
        doNotUpdateTreeviewStatus = True
        While CountChecked() <> 0

            For Each nodeChecked As TreeNode In trvFilesToBeExtracted.Nodes
                If nodeChecked.Checked Then
                    trvFilesToBeExtracted.SelectedNode = nodeChecked
                    btnRemoveDocument_Click(Nothing, Nothing)
                    countFiles += 1
                    Exit For
                End If
            Next

            ' Repaints only every 100 removals to limit DoEvents cost. With 250 files, the bar
            ' moves at 100 (40%) and 200 (80%).
            If countFiles Mod 100 = 0 Then

                barWait.Value = (countFiles * 100) / totalFiles
                My.Application.DoEvents()

            End If

        End While

        doNotPreview = False
        doNotUpdateTreeviewStatus = False
        TrvFilesNodesDisplayRefresh()

        pnlWait.Visible = False
        Cursor = backupCursor

    End Sub

    ''' <summary>
    ''' Counts only top-level PDF nodes, not groups, pages or images.
    ''' </summary>
    Private Function CountChecked() As Integer

        Dim counChecked As Integer = 0
        For Each nodeChecked As TreeNode In trvFilesToBeExtracted.Nodes
            If nodeChecked.Checked Then counChecked += 1
        Next
        Return counChecked

    End Function

    ''' <summary>
    ''' Sets every "?P" group in every PDF to one state: the opposite of the first group's state. A
    ''' mixed selection thus becomes uniform; if the first group was checked, all become unchecked.
    ''' </summary>
    Private Sub btnContigousImages_Click(sender As Object, e As EventArgs) Handles btnContigousImages.Click

        Dim currentStatus As Integer = -1

        doNotUpdateCheckStatus = True
        doNotUpdateTreeviewStatus = True

        trvFilesToBeExtracted.BeginUpdate()

        For Each pdfNode As TreeNode In trvFilesToBeExtracted.Nodes
            For Each subNode As TreeNode In pdfNode.Nodes
                If subNode.Name.Substring(0, 2) = "?P" Then
                    If currentStatus < 0 Then currentStatus = If(subNode.Checked, 0, 1)
                    subNode.Checked = currentStatus <> 0
                End If
            Next
        Next

        trvFilesToBeExtracted.EndUpdate()

        doNotUpdateTreeviewStatus = False
        doNotUpdateCheckStatus = False
        TrvFilesNodesDisplayRefresh()

    End Sub

    ''' <summary>
    ''' Same rule as btnContigousImages_Click, applied to the images under each "?I1" group: the
    ''' first image's state is inverted and copied to all.
    ''' </summary>
    Private Sub btnSingleImagesToggle_Click(sender As Object, e As EventArgs) Handles btnSingleImagesToggle.Click

        Dim currentStatus As Integer = -1

        doNotUpdateCheckStatus = True
        doNotUpdateTreeviewStatus = True

        trvFilesToBeExtracted.BeginUpdate()

        For Each pdfNode As TreeNode In trvFilesToBeExtracted.Nodes
            For Each subFolder As TreeNode In pdfNode.Nodes
                If subFolder.Name = "?I1" Then
                    For Each imageNodes As TreeNode In subFolder.Nodes
                        If currentStatus < 0 Then currentStatus = If(imageNodes.Checked, 0, 1)
                        imageNodes.Checked = currentStatus <> 0
                    Next
                End If
            Next
        Next

        trvFilesToBeExtracted.EndUpdate()

        doNotUpdateTreeviewStatus = False
        doNotUpdateCheckStatus = False
        TrvFilesNodesDisplayRefresh()

    End Sub

    Private Sub rdRename_CheckedChanged(sender As Object, e As EventArgs) Handles rdRename.CheckedChanged
        TrvFilesNodesDisplayRefresh()
    End Sub


    ''' <summary>
    ''' Only raises a flag; the next timer tick redraws the marker on the panel's graphics.
    ''' </summary>
    Private Sub pnlMedia_Refreshed() Handles pnlMedia.Refreshed
        markerMustRefresh = True
    End Sub

    ''' <summary>
    ''' Each tick redraws the preview marker when requested. While a run is active, it also reads
    ''' progress from ChpPdfDiagnostics and updates the bar, labels and time estimates.
    ''' </summary>
    Private Sub tmrMarker_Tick(sender As Object, e As EventArgs) Handles tmrMarker.Tick

        ' Static values persist across ticks and across runs: ellapsedTime counts ticks since the
        ' last estimate, and lastCount holds the count used for it.
        Static ellapsedTime As Integer = 0
        Static lastCount As Integer = -1

        If markerMustRefresh Then

            markerMustRefresh = False

            Dim pnlOzO As System.Drawing.Point
            ' Manual zoom draws from the panel origin; automatic zoom needs the panel's centring
            ' offset.
            If pnlMedia.zoomMode = zoomModes.manualZoom Then
                pnlOzO = New System.Drawing.Point(0, 0)
            Else
                pnlOzO = pnlMedia.GetAutoZoomOffset
            End If

            previewMarker.Render(pnlMedia.cGraphics, pnlMedia.GetZoomRatio, pnlOzO)

        End If

        If extractStatus Then

            Dim currentFileName As String = ChpPdfDiagnostics.currentFileName
            Dim currentCount As Integer = ChpPdfDiagnostics.extractedCount

            Dim tsp As TimeSpan = Now - timers(ChronoOperation.pdfExportProcess)
            lblEllapsedTime.Text = apiMessages_1414 & String.Format("{0:0}:{1:00}:{2:00}", tsp.Hours, tsp.Minutes, tsp.Seconds)

            ' An empty file name together with a count of -1 shows a fixed message and clears the
            ' time labels, skipping the percent calculation.
            If currentFileName = "" And currentCount = -1 Then
                lblCurrentDocument.Text = apiMessages_1415
                lblDocumentImage.Text = ""
                lblRemainingTime.Text = ""
                lblTotalTime.Text = ""
                Return
            End If

            ' Clamped to 1–99 so the bar never reads empty or full mid-run. For example, 50 of 200
            ' gives 25, 0 gives 1, and 200 gives 99.
            Dim currentPercent As Integer = (currentCount * 100) / totalExtraction
            If currentPercent < 1 Then currentPercent = 1
            If currentPercent > 99 Then currentPercent = 99

            pgbExtraction.Value = currentPercent

            lblCurrentDocument.Text = apiMessages_1412 & currentFileName

            If currentCount > 0 Then
                lblDocumentImage.Text = apiMessages_1416 & Format(currentCount, "### ##0")
            Else
                lblDocumentImage.Text = ""
            End If

            ellapsedTime += 1

            ' And binds tighter than Or: the estimate is recomputed when the count has changed, or
            ' every 51 ticks while the count is positive.
            If currentCount > 0 And currentCount <> lastCount Or currentCount > 0 And ellapsedTime > 50 Then

                ellapsedTime = 0

                ' Remaining time is seconds per item times the total, minus the elapsed time. For
                ' example, 120 s for 30 of 90 items gives 4 s each, 360 s in total, and 240 s
                ' remaining.
                Dim remainsTsp As TimeSpan = TimeSpan.FromSeconds(CInt(((tsp.TotalSeconds / currentCount) * totalExtraction) - tsp.TotalSeconds))

                ' More than one day uses format 1418 and exactly one day uses 1419; shorter spans
                ' print h:mm:ss.
                If remainsTsp.Days > 0 Then
                    If remainsTsp.Days > 1 Then
                        lblRemainingTime.Text = apiMessages_1417 & String.Format(apiMessages_1418, remainsTsp.Days, remainsTsp.Hours, remainsTsp.Minutes) & apiMessages_1421
                    Else
                        lblRemainingTime.Text = apiMessages_1417 & String.Format(apiMessages_1419, remainsTsp.Days, remainsTsp.Hours, remainsTsp.Minutes) & apiMessages_1421
                    End If
                Else
                    lblRemainingTime.Text = apiMessages_1417 & String.Format("{0:0}:{1:00}:{2:00}", remainsTsp.Hours, remainsTsp.Minutes, remainsTsp.Seconds) & apiMessages_1421
                End If

                Dim totalTsp As TimeSpan = TimeSpan.FromSeconds(CInt((tsp.TotalSeconds / currentCount) * totalExtraction))

                If totalTsp.Days > 0 Then
                    If totalTsp.Days > 1 Then
                        lblTotalTime.Text = apiMessages_1422 & String.Format(apiMessages_1418, totalTsp.Days, totalTsp.Hours, totalTsp.Minutes) & apiMessages_1421
                    Else
                        lblTotalTime.Text = apiMessages_1422 & String.Format(apiMessages_1419, totalTsp.Days, totalTsp.Hours, totalTsp.Minutes) & apiMessages_1421
                    End If
                Else
                    lblTotalTime.Text = apiMessages_1422 & String.Format("{0:0}:{1:00}:{2:00}", totalTsp.Hours, totalTsp.Minutes, totalTsp.Seconds) & apiMessages_1421
                End If

                lastCount = currentCount

            ElseIf currentCount = 0 Then
                lblRemainingTime.Text = apiMessages_1417 & apiMessages_1423
                lblTotalTime.Text = apiMessages_1422 & apiMessages_1423
            End If

        End If

    End Sub

    ''' <summary>
    ''' Re-enables the settings and signals cancellation two ways: the shared flag read through
    ''' ChpPdfDiagnostics and the worker's CancellationPending. DoWork tests CancellationPending
    ''' only after each item completes.
    ''' </summary>
    Private Sub btnCancelExtract_Click(sender As Object, e As EventArgs) Handles btnCancelExtract.Click

        pnlProgress.Visible = False
        txtDestinationPath.Enabled = True
        btnChooseDestination.Enabled = True
        chkKeepDestinationPath.Enabled = True
        rdDoNotOverWrite.Enabled = True
        rdOverWrite.Enabled = True
        rdRename.Enabled = True

        ChpPdfDiagnostics.cancelProcess = True
        bgwImageExtract.CancelAsync()
        MsgBox(apiMessages_1424, MsgBoxStyle.Exclamation, apiMessages_897)

    End Sub

    ''' <summary>
    ''' The folder worker is cancelled and awaited before the list is cleared and refilled, since
    ''' restarting a busy BackgroundWorker throws.
    ''' </summary>
    Private Sub btnDirectoryRefresh_Click(sender As Object, e As EventArgs) Handles btnDirectoryRefresh.Click

        Dim preCursor As Cursor
        preCursor = Cursor
        Cursor = Cursors.AppStarting

        btnDirectoryRefresh.Enabled = False
        usrFolders.bgwFoldersUpdate.CancelAsync()
        While usrFolders.bgwFoldersUpdate.IsBusy
            My.Application.DoEvents()
        End While
        usrFolders.foldersClear()
        usrFolders.populate()
        usrFolders.bgwFoldersUpdate.RunWorkerAsync()
        btnDirectoryRefresh.Enabled = True

        Cursor = preCursor

    End Sub


    ''' <summary>
    ''' In manual zoom, one wheel notch (delta 120) adds 6 to the zoom value, clamped to the
    ''' scrollbar range. In automatic zoom, the first wheel event only switches to manual mode.
    ''' </summary>
    Private Sub pnlMedia_MouseWheel(ByVal e As MouseEventArgs) Handles pnlMedia.UsrMouseWheel
        If rdZoomMan.Checked Then
            Dim destinationValue As Integer = CDbl(hScrZoomRatio.value) + (e.Delta / 20)
            destinationValue = If(destinationValue < hScrZoomRatio.minimum, hScrZoomRatio.minimum, destinationValue)
            destinationValue = If(destinationValue > hScrZoomRatio.maximum, hScrZoomRatio.maximum, destinationValue)
            hScrZoomRatio.value = destinationValue
            My.Application.DoEvents()
        Else
            rdZoomMan.Checked = True
            My.Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. It sums the expected total first, then processes items in list
    ''' order, reopening the parser only when fileLoad changes. Because btnImport_Click queues items
    ''' grouped by PDF, each file is opened once per run.
    ''' </summary>
    Private Sub bgwImageExtract_DoWork(sender As Object, e As DoWorkEventArgs) Handles bgwImageExtract.DoWork

        Dim extractionList As ExtractArgs = e.Argument
        Dim currentPdf As PriviRia.ChpPdfParser
        Dim currentName As String = ""

        currentPdf = Nothing

        extractedCount = 0
        ChpPdfDiagnostics.Clear()

        totalExtraction = 0
        For Each extractItem As ExtractItem In extractionList.extractions
            If extractItem.pageMode Then
                ' A page item adds its page's full image count to the total, while a finished page
                ' adds one to extractedCount.
                totalExtraction += extractItem.page.imagesList.Count
            Else
                totalExtraction += extractItem.imageList.Count
            End If
        Next

        Dim idx As Integer = 0

        Try
            For Each extractItem As ExtractItem In extractionList.extractions
                If currentName <> extractItem.fileLoad Then

                    Console.WriteLine("Processing file:{0}", extractItem.fileLoad)
                    If Not IsNothing(currentPdf) Then

                        ' The previous PDF is closed before the next is opened; GC.Collect then
                        ' runs to reclaim the closed document's objects.
                        currentPdf.PdfClose()
                        GC.Collect()

                    End If
                    currentPdf = New PriviRia.ChpPdfParser

                    currentPdf.PdfOpen(extractItem.fileLoad)
                    currentName = extractItem.fileLoad

                End If

                If extractItem.pageMode Then

                    Dim bmp As Bitmap
                    ' GetPDFPage builds the page image from the selected image indices. A Nothing
                    ' result saves no file and leaves the count unchanged.
                    bmp = GetPDFPage(currentPdf, extractItem.page, extractItem.imageList)
                    If Not IsNothing(bmp) Then
                        Dim iu As New PriviRia.ChpImageUtils
                        iu.JpgSave(bmp, extractItem.fileSave)
                        bmp.Dispose()
                        extractedCount += 1
                    End If

                Else

                    ' Counted before extraction, so the count already includes this item while
                    ' ImageExtract runs.
                    extractedCount += extractItem.imageList.Count
                    currentPdf.ImageExtract(extractItem.fileSave, extractItem.imageList)

                End If

                ' Cancellation is checked between items, so the current item always completes.
                If bgwImageExtract.CancellationPending Then
                    e.Cancel = True
                    Exit For
                End If

                idx += 1

            Next

        Finally
            ' Closes the last opened PDF on normal completion, cancellation or exception.
            If Not IsNothing(currentPdf) Then
                currentPdf.PdfClose()
                GC.Collect()
            End If
        End Try

    End Sub

End Class
