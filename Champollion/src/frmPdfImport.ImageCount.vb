' Counts the images in a list of PDF files on a background worker, then turns the checked files
' into tree entries for extraction. DoWork fills a shared argument object with image counts, size
' lists and one cache position per file. It reuses earlier analyses from a bounded cache.
' ProgressChanged decodes its two kinds of report, and RunWorkerCompleted copies the results into
' each list row's sub-items and colours the row. btnAddDocument_Click then reads those sub-items
' to build nodes: the count text in column 1, the metrics list in column 1's tag and the page list
' in column 2's tag. BtnAddDocumentUpdate uses the same count text to decide whether adding is
' possible.
Imports System.ComponentModel
Imports Microsoft.Win32
Imports System.IO
Imports PriviRia
Imports PriviRia.ChpPdfParser

Partial Public Class frmPdfImport
    Inherits Form

    ''' <summary>
    ''' Label text to restore when the count finishes; "@" marks that nothing is waiting to be
    ''' restored, and the completion handler resets it to that after use.
    ''' </summary>
    Private lastDisplay As String
    ''' <summary>
    ''' Read by the progress and completion handlers, which rely on it being the same object DoWork
    ''' receives as its argument, since that is where counts, cache and positions are written.
    ''' </summary>
    Private bgwArgs As bgwImageCountArgs
    ''' <summary>
    ''' Enables the add button only when at least one checked row has a count column whose Val is
    ''' not zero; rows without that column are skipped, and no checked rows leave it disabled. Val
    ''' ignores spaces, so grouped text such as 1 234 still reads back as 1234.
    ''' </summary>
    Private Sub BtnAddDocumentUpdate()

        ' While the list is being refilled the button keeps its previous state.
        If listIsUpdating Then
            Exit Sub
        End If

        If IsNothing(lvPdfList.CheckedItems) Then
            btnAddDocument.Enabled = False
            Exit Sub
        End If

        If lvPdfList.CheckedItems.Count = 0 Then
            btnAddDocument.Enabled = False
            Exit Sub
        End If

        For Each item As ListViewItem In lvPdfList.CheckedItems
            If IsNothing(item.SubItems) Then
                Continue For
            End If
            If item.SubItems.Count <= 1 Then
                Continue For
            End If
            If Val(item.SubItems(1).Text) = 0 Then
                Continue For
            End If
            btnAddDocument.Enabled = True
            Exit Sub
        Next

        btnAddDocument.Enabled = False

    End Sub

    ' --------------------------------------------------------------------------------------
    ' btnAddDocument_Click: Insert documents in treeview for extraction
    ' --------------------------------------------------------------------------------------

    Private Sub btnAddDocument_Click(sender As Object, e As EventArgs) Handles btnAddDocument.Click

        ' --- exit if background processing under way

        ChronoStart(2)
        ' A click during counting is ignored, since the count column and tags it reads are not
        ' final until the worker completes.
        If bgwImageCount.IsBusy Then
            Exit Sub
        End If

        ' These flags keep the tree and list check handlers from reacting to the many Checked
        ' changes made below; they are cleared only after the whole batch.
        doNotUpdateTreeviewStatus = True
        doNotUpdateCheckStatus = True

        Dim c As Cursor = Cursor
        Cursor = Cursors.WaitCursor

        ' --- For each checked file, insert its name in the treview along with the image number

        trvFilesToBeExtracted.BeginUpdate()
        For Each itemList As ListViewItem In lvPdfList.CheckedItems
            ' Zero covers a file without images as well as one not yet counted; such rows are just
            ' unchecked.
            Dim nbImages As Integer = Val(itemList.SubItems(1).Text)
            If nbImages = 0 Then
                itemList.Checked = False
                Continue For
            End If

            ' The row tag holds the full path, used as the node Name so a file already in the tree
            ' is found by name.
            Dim pdfName As String = itemList.Tag

            ' --- exit if the file has already been inserted in the treeview 
            '     (no doubles allowed)

            If Not IsNothing(GetTreeNodeFromName(trvFilesToBeExtracted.Nodes, pdfName)) Then
                itemList.Checked = False
                Continue For
            End If

            ' --- Insert node for this file into the treeview
            '     - File short name and image number are displayed and full name is kept in Name property

            Dim fInfo As FileInfo = New FileInfo(pdfName)

            Dim nodX As TreeNode = New TreeNode
            nodX.Name = pdfName
            nodX.ImageIndex = 0
            nodX.SelectedImageIndex = 0
            If nbImages > 1 Then
                nodX.Text = fInfo.Name & " (" & Format(nbImages, "0") & apiMessages_855 & fInfo.DirectoryName
            Else
                nodX.Text = fInfo.Name & " (" & Format(nbImages, "0") & apiMessages_856 & fInfo.DirectoryName
            End If
            nodX.Checked = True

            Dim fName As String = fInfo.Name
            ' Strips the extension for generated image names, e.g. report.pdf gives report, so
            ' images show as report_P2_001.jpg or report_003.jpg.
            If Len(fInfo.Extension) Then fName = Mid(fName, 1, Len(fName) - Len(fInfo.Extension))

            '   --- If we have page analysis, let's display them

            If Not IsNothing(itemList.SubItems(2).Tag) Then
                Dim photoIndex As Integer = 1
                Dim pList As List(Of PdfPage) = itemList.SubItems(2).Tag

                Dim photoPLevel As TreeNode = New TreeNode
                If pList.Count > 1 Then
                    photoPLevel.Text = Format(pList.Count, "0") & apiMessages_1025
                Else
                    photoPLevel.Text = apiMessages_1026
                End If
                photoPLevel.Checked = True
                photoPLevel.Name = "?P" & Format(photoIndex, "0")
                photoPLevel.ImageIndex = 4
                photoPLevel.SelectedImageIndex = 4
                nodX.Nodes.Add(photoPLevel)

                For Each curPage As PdfPage In pList
                    Dim photoNode As TreeNode = New TreeNode

                    If curPage.imagesList.Count > 1 Then
                        photoNode.Text = apiMessages_1207 & Format(photoIndex, " 0") & " (" & Format(curPage.imagesList.Count, "0") & apiMessages_1027
                    Else
                        photoNode.Text = apiMessages_1207 & Format(photoIndex, " 0") & apiMessages_1036
                    End If

                    photoNode.Checked = True
                    photoNode.Name = "?PP" & Format(photoIndex, "0")
                    photoNode.ImageIndex = 4
                    photoNode.SelectedImageIndex = 4
                    photoNode.Tag = curPage

                    '   --- Include photos in page
                    '       Each image node gets a generated file name and keeps its page in the .tag property

                    Dim nbImgs As Integer = curPage.imagesList.Count
                    Dim imgCount As Integer
                    For imgCount = 1 To nbImgs
                        Dim imageNode As TreeNode = New TreeNode
                        imageNode.Text = fName & "_P" & Format(photoIndex, "0") & "_" & Format(imgCount, "000") & ".jpg"
                        imageNode.Checked = True
                        ' Names are zero-based (?PPI0 for the first image) while the displayed
                        ' file name counts from 001.
                        imageNode.Name = "?PPI" & Format(imgCount - 1, "0")
                        imageNode.ImageIndex = 1
                        imageNode.SelectedImageIndex = 1
                        ' Each image node carries its page in Tag too, so the page is reachable
                        ' from the image node itself.
                        imageNode.Tag = curPage
                        photoNode.Nodes.Add(imageNode)
                    Next

                    photoPLevel.Nodes.Add(photoNode)
                    photoIndex += 1
                Next
            End If

            '               --- Include all pictures
            '                   Each picture node shows a generated file name followed by the picture's metrics
            '                   A top level node is created for all of them

            If Not IsNothing(itemList.SubItems(1).Tag) Then
                ' Column 1's tag is Nothing when the file had no cache position, and then no
                ' picture level is added.
                Dim photoList As List(Of imageShortMetrics) = itemList.SubItems(1).Tag

                Const PHOTO_NOMENCLATURE As String = "000"

                Dim photoIndex As Integer = 1
                Dim photoILevel As TreeNode = New TreeNode
                If photoList.Count > 1 Then
                    photoILevel.Text = apiMessages_1037 & " (" & Format(photoList.Count, "0") & apiMessages_1027
                Else
                    photoILevel.Text = apiMessages_1038
                End If
                photoILevel.Checked = True
                photoILevel.Name = "?I1"
                photoILevel.ImageIndex = 1
                photoILevel.SelectedImageIndex = 1
                nodX.Nodes.Add(photoILevel)

                For Each pic As imageShortMetrics In photoList
                    Dim photoNode As TreeNode = New TreeNode
                    photoNode.Text = fName & "_" & Format(photoIndex, PHOTO_NOMENCLATURE) & ".jpg " & pic.ToString
                    photoNode.Checked = True
                    photoNode.Name = "?II" & Format(photoIndex, "0")
                    photoNode.ImageIndex = 1
                    photoNode.SelectedImageIndex = 1
                    photoILevel.Nodes.Add(photoNode)
                    photoIndex += 1
                Next
            End If

            trvFilesToBeExtracted.Nodes.Add(nodX)

            ' Cyan marks a row whose file is already in the tree, the colour the completion
            ' handler gives such rows too.
            itemList.BackColor = Color.Cyan
            itemList.Checked = False
        Next

        doNotUpdateCheckStatus = False

        trvFilesToBeExtracted.EndUpdate()

        doNotUpdateTreeviewStatus = False

        TrvFilesNodesDisplayRefresh()
        TrvFilesNodesDisplayRefresh()

        Cursor = c

        Console.WriteLine("btnAddDocument::click End of process ")
        ChronoStop(2)
        Console.WriteLine(" ")
    End Sub
    ''' <summary>
    ''' Runs on the worker thread: trims the analysis cache, then for each file either reuses a
    ''' cached analysis with the same path or calls PDFImagesExtract. It records in positionInCache
    ''' the cache index used, so the completion handler can fetch that file's sizes and pages.
    ''' imageCount and sizeLists are written by file index k, so the caller must size them to the
    ''' file list.
    ''' </summary>
    Private Sub bgwImageCount_DoWork(sender As Object, e As DoWorkEventArgs) Handles bgwImageCount.DoWork


        Dim bgWorker As bgwImageCountArgs = e.Argument

        ' --- Calculate max analysis to be stored in cache

        Dim k As Integer = 0
        Dim progressVal As Integer = 0
        Dim newProgressVal As Integer = 0
        ' Before the run, oldest entries are dropped so old entries plus one new entry per file
        ' stay within this bound; e.g. with 3,000 files and 8,000 cached, 1,000 are removed to
        ' leave 7,000. With 10,000 files or more, 5,000 old entries are kept.
        Const CACHE_SIZE As Integer = 10000

        If IsNothing(bgWorker.lastAnalyzedPDF) Then
            bgWorker.lastAnalyzedPDF = New List(Of pdfAnalysisItem)
            bgWorker.positionInCache = New List(Of Integer)
        End If

        ' Positions are rebuilt on every run, one per file in file order, so index k matches
        ' fileNames(k).
        bgWorker.positionInCache.Clear()

        If Not IsNothing(bgWorker.lastAnalyzedPDF) Then

            If bgWorker.fileNames.Count >= CACHE_SIZE Then
                While (bgWorker.lastAnalyzedPDF.Count > 5000)
                    bgWorker.lastAnalyzedPDF.RemoveAt(0)
                End While
            Else
                While (bgWorker.lastAnalyzedPDF.Count > CACHE_SIZE - bgWorker.fileNames.Count)
                    bgWorker.lastAnalyzedPDF.RemoveAt(0)
                End While
            End If
        End If

        ' --- work on new list of files

        For Each fName As String In bgWorker.fileNames

            ' ReportProgress carries two kinds of report. A positive k, sent only when the whole
            ' percentage changes (200 files give one every second file), drives the bar. A -k,
            ' sent for every file, updates the label. k = 0 reaches the label path either way.
            newProgressVal = 100 * k / bgWorker.fileNames.Count
            If newProgressVal <> progressVal Then
                progressVal = newProgressVal
                bgwImageCount.ReportProgress(k, fName)
            End If

            ' --- sends UI update

            bgwImageCount.ReportProgress(-k, fName)

            ' On cancel the loop stops before analysing the current file; the completion handler
            ' then skips its updates.
            If bgwImageCount.CancellationPending Then
                e.Cancel = True
            End If

            If e.Cancel Then
                Exit Sub
            End If

            Dim position As Integer = 0

            ' --- Images analysis

            Dim isAlreadyAnalyzed As Boolean = False

            ' Linear search by path; position ends as the index of the matching entry.
            For Each curPdf As pdfAnalysisItem In bgWorker.lastAnalyzedPDF
                If curPdf.pdfName = fName Then
                    bgWorker.imageCount(k) = curPdf.imageCount
                    bgWorker.sizeLists(k) = curPdf.imageSizes
                    isAlreadyAnalyzed = True
                    Exit For
                End If
                position += 1
            Next

            If Not isAlreadyAnalyzed Then

                Dim discardedPages As List(Of ChpPdfParser.PdfPage)
                Dim photoSize As List(Of ChpPdfParser.imageShortMetrics) = Nothing

                ' The page list and image metrics filled by this call are cached with the count,
                ' so a later run on the same path skips the parse.
                bgWorker.imageCount(k) = PDFImagesExtract(discardedPages, fName, True, "", Nothing, photoSize)

                Dim xPdf As New pdfAnalysisItem With {.pdfName = fName, .imageCount = bgWorker.imageCount(k), .imageSizes = photoSize,
                                                     .pages = discardedPages}
                bgWorker.lastAnalyzedPDF.Add(xPdf)
                ' New entries go to the end, so trimming from index 0 removes the oldest analyses
                ' first.
                position = bgWorker.lastAnalyzedPDF.Count - 1

            End If

            bgWorker.positionInCache.Add(position)
            k += 1

        Next


    End Sub

    ''' <summary>
    ''' Positive values are file indexes turned back into a percentage for the bar. Zero or negative
    ''' ones carry -k and show the file's rank, e.g. -4 gives 5/total, followed by the file name
    ''' from UserState.
    ''' </summary>
    Private Sub bgwImageCount_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles bgwImageCount.ProgressChanged

        If e.ProgressPercentage > 0 Then
            Dim progressValue As Integer = 100 * e.ProgressPercentage / bgwArgs.fileNames.Count
            bgwProgress.Value = progressValue

        Else
            Dim txt As String = apiMessages_969 + Format(-e.ProgressPercentage + 1, "### ##0") & "/" & Format(bgwArgs.fileNames.Count, "### ##0") & ") "
            lblPDFPreview.Text = txt + e.UserState
        End If
    End Sub
    ''' <summary>
    ''' Runs on the UI thread after the worker ends. A cancelled run only restores the label, cursor
    ''' and progress bar. Otherwise each result is copied into the list row whose tag equals
    ''' fileNames(k).
    ''' </summary>
    Private Sub bgwImageCount_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bgwImageCount.RunWorkerCompleted
        Dim c As Cursor = Cursor
        Cursor = Cursors.WaitCursor

        ' Restores any label text saved before the run, then marks it as used.
        If lastDisplay <> "@" Then lblPDFPreview.Text = lastDisplay
        lastDisplay = "@"
        If Not e.Cancelled Then
            barWait.Value = 0
            ' The wait panel covers the list with its bar centred vertically while rows are
            ' updated; DoEvents lets it paint inside this handler.
            pnlWait.Width = lvPdfList.Width
            pnlWait.Height = lvPdfList.Height
            barWait.Width = pnlWait.Width - 32
            barWait.Top = (pnlWait.Height - barWait.Height) / 2

            pnlWait.Visible = True
            My.Application.DoEvents()

            Dim k As Integer = 0
            lvPdfList.BeginUpdate()
            For Each supNb As Integer In bgwArgs.imageCount

                ' --- Find location of group entry in listview thanks to tag value 

                Dim listLocation As Integer = 0
                For Each itemList As ListViewItem In lvPdfList.Items()
                    If itemList.Tag = bgwArgs.fileNames(k) Then Exit For
                    listLocation += 1
                Next

                ' Progress is measured against all list rows rather than the file count, so it
                ' reaches 100 only when every row was counted.
                barWait.Value = (100 * k / lvPdfList.Items.Count)
                My.Application.DoEvents()


                ' --- Which location in cache ?

                Dim cacheLocation As Integer = -1
                ' With no recorded positions, cacheLocation stays -1 and the row's metrics tag is
                ' cleared below.
                If Not IsNothing(bgwArgs.positionInCache) Then
                    If bgwArgs.positionInCache.Count Then
                        cacheLocation = bgwArgs.positionInCache(k)
                    End If
                End If

                ' A negative count paints the row grey and leaves its text and tags unchanged;
                ' zero gives pink; a positive count gives cyan when the file is already in the
                ' tree, otherwise green.
                If supNb > -1 Then
                    ' Written with space grouping, e.g. 1234 as 1 234, which Val in the other
                    ' methods still reads as one number.
                    lvPdfList.Items(listLocation).SubItems(1).Text = Format(supNb, "# ##0")
                    If cacheLocation > -1 Then lvPdfList.Items(listLocation).SubItems(1).Tag = bgwArgs.lastAnalyzedPDF(cacheLocation).imageSizes
                    If cacheLocation > -1 Then lvPdfList.Items(listLocation).SubItems(2).Tag = bgwArgs.lastAnalyzedPDF(cacheLocation).pages

                    If cacheLocation = -1 Then lvPdfList.Items(listLocation).SubItems(1).Tag = Nothing

                    If supNb > 0 Then
                        Dim alreadyInList As Boolean = False
                        For Each treepos As TreeNode In trvFilesToBeExtracted.Nodes
                            If treepos.Name = lvPdfList.Items(listLocation).Tag Then
                                lvPdfList.Items(listLocation).BackColor = Color.Cyan
                                alreadyInList = True
                                Exit For
                            End If
                        Next
                        If Not alreadyInList Then lvPdfList.Items(listLocation).BackColor = Color.LightGreen
                    Else
                        lvPdfList.Items(listLocation).BackColor = Color.LightPink
                    End If
                Else
                    lvPdfList.Items(listLocation).BackColor = Color.LightGray
                End If
                k += 1
            Next

            pnlWait.Visible = False
            lvPdfList.EndUpdate()

            If lvPdfList.Items.Count Then
                btnSelectAll.Enabled = True
                btnToggle.Enabled = True
                btnUnselect.Enabled = True

                '           --- Has a selective opening been required ?

                If selectFile.Length Then
                    For Each itemList As ListViewItem In lvPdfList.Items
                        If itemList.Tag = selectFile Then
                            itemList.Checked = True
                            btnAddDocument_Click(Nothing, Nothing)
                            Exit For
                        End If
                    Next
                End If

            Else
                btnSelectAll.Enabled = False
                btnToggle.Enabled = False
                btnUnselect.Enabled = False
            End If
            selectFile = ""
        End If

        Cursor = c
        bgwProgress.Visible = False
    End Sub

End Class
