' Lets the user browse a folder tree, list the PDF files in the chosen folder, count the images
' inside each one and choose which to extract, with preview and layout handling around that.
' Picking a folder rebuilds the file list and fills bgwArgs with three parallel lists (paths,
' image counts starting at -1, size lists). bgwImageCount then counts images in the background.
' Checking a file whose count is still unknown counts it at once and copies any counts already
' stored to other rows. Closing by the user only hides the form, so the lists and lastAnalysedPDF
' survive to the next showing.
Imports PriviRia.ChpPdfParser
Imports System.ComponentModel
Imports System.Collections.Generic
Imports System.ComponentModel.TypeConverter

Imports ChampollionExt.extClass
Imports pdfPageList = System.Collections.Generic.List(Of PriviRia.ChpPdfParser.PdfPage)

Partial Public Class frmPdfImport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls declared WithEvents so that the Handles clauses of this form's methods can bind to
    ''' their events.
    ''' </summary>
    Friend WithEvents btnSingleImagesToggle As ToolStripButton
    Friend WithEvents rdRename As RadioButton
    Friend WithEvents pnlWait As Panel
    Friend WithEvents lblWait As Label
    Friend WithEvents barWait As ProgressBar
    Friend WithEvents tmrMarker As Timer
    Friend WithEvents lblJPGPreview As System.Windows.Forms.Label
    Friend WithEvents bgwImageExtract As System.ComponentModel.BackgroundWorker
    Friend WithEvents pnlProgress As System.Windows.Forms.Panel
    Friend WithEvents btnCancelExtract As System.Windows.Forms.Button
    Friend WithEvents lblExtractStatus As System.Windows.Forms.Label
    Friend WithEvents pgbExtraction As System.Windows.Forms.ProgressBar
    Friend WithEvents lblDocumentImage As System.Windows.Forms.Label
    Friend WithEvents lblCurrentDocument As System.Windows.Forms.Label
    Friend WithEvents lblRemainingTime As System.Windows.Forms.Label
    Friend WithEvents lblEllapsedTime As System.Windows.Forms.Label
    Friend WithEvents lblTotalTime As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnDirectoryRefresh As System.Windows.Forms.ToolStripButton

    Dim lastSeenNode As String = ""
    ''' <summary>
    ''' Set to True while usrFolders_selectedFolder rebuilds lvPdfList, and reset in its Finally
    ''' block even when the rebuild fails.
    ''' </summary>
    Dim listIsUpdating As Boolean = False

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' Uses the fixed context helpContextID, whatever page or language is currently shown.
        frmOnlineHelp.SetHelp(helpContextID)
    End Sub

    ''' <summary>
    ''' Shows the help button only when helpList contains the language prefix followed by
    ''' "-0052.pdf"; for a prefix "xx" the name searched is "xx-0052.pdf". A Nothing helpList hides
    ''' the button.
    ''' </summary>
    Private Sub btnHelpDisplay()
        If IsNothing(helpList) Then
            btnHelp.Visible = False
            Exit Sub
        End If
        If helpList.IndexOf(GetLanguagePrefix() & "-0052" & ".pdf") > -1 Then
            btnHelp.Visible = True
        Else
            btnHelp.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' A hidden form can be shown again, so each time it becomes visible the help button and the
    ''' translated texts are refreshed.
    ''' </summary>
    Private Sub frmGraphPick_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            btnHelpDisplay()
            SetLanguage()
        End If
    End Sub


    ''' <summary>
    ''' A user close is cancelled and turned into Hide. Then, for any close reason, it cancels the
    ''' background count and pumps messages with DoEvents until the worker stops, so its completion
    ''' events can still run on the UI thread.
    ''' </summary>
    Private Sub frmPdfImport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
        While bgwImageCount.IsBusy
            bgwImageCount.CancelAsync()
            My.Application.DoEvents()
        End While
    End Sub

    Private Sub frmPdfImport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        frmPdfImportInit()

    End Sub
    ''' <summary>
    ''' Runs on Load. It fills the folder tree only when the tree is still empty, builds the red
    ''' preview marker and resets the preview state fields to "nothing shown yet".
    ''' </summary>
    Sub frmPdfImportInit()

        Me.Cursor = Cursors.WaitCursor
        colorWarning = Color.Red
        colorStandard = Color.Blue
        colorUnselected = Color.White

        pnlProgress.Location = New Point(0, 0)
        ' Called with Nothing arguments only to lay out the controls; the handler does not read
        ' sender or e.
        frmPdfImport_Resize(Nothing, Nothing)
        If usrFolders.trvFolders.Nodes.Count = 0 Then
            ' RunWorkerAsync throws while a BackgroundWorker is still busy, so any running folder
            ' update is cancelled and awaited before a new one starts.
            Do While usrFolders.bgwFoldersUpdate.IsBusy
                usrFolders.bgwFoldersUpdate.CancelAsync()
                My.Application.DoEvents()
            Loop
            usrFolders.fileExtensionsList = PDFFILEEXTENSION
            usrFolders.foldersClear()
            usrFolders.populate()
            usrFolders.bgwFoldersUpdate.RunWorkerAsync()
            lblPDFPreview.Text = apiMessages_862 'Preview freezed
        End If
        Me.Cursor = Cursors.Arrow
        previewMarker = New markerItem("")
        previewMarker.shape = 4
        previewMarker.category = 0
        previewMarker.lineColor = Color.Red
        previewMarker.lineWidth = 3

        markerMustRefresh = False
        tmrMarker.Enabled = False

        'WE record the state of the preview
        lastDisplay = "@"
        lastOpenedPdf = ""
        'We have no parsed PDF
        lastSeenPage = ""

        pnlWarning.Image = SystemIcons.Warning.ToBitmap
    End Sub

    ''' <summary>
    ''' Fits the main splitter to the form, leaving fixed margins for the destination panel at the
    ''' bottom. The splitter is then moved by one pixel and back, with DoEvents after each move, so
    ''' both panels lay out again. At distance 0 the order is reversed so the value never goes
    ''' negative.
    ''' </summary>
    Private Sub frmPdfImport_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        splMain.Width = Me.Width - 8
        splMain.Height = Me.Height - pnlDestinationPath.Height - 52
        If Not splMain.SplitterDistance = 0 Then
            splMain.SplitterDistance -= 1
            My.Application.DoEvents()
            splMain.SplitterDistance += 1
            My.Application.DoEvents()
        Else
            splMain.SplitterDistance += 1
            My.Application.DoEvents()
            splMain.SplitterDistance -= 1
            My.Application.DoEvents()
        End If
        ' The progress and wait panels are only sized while visible; hidden ones keep their old
        ' size until the next resize.
        If pnlProgress.Visible Then
            pnlProgress.Width = Me.Width - 8
            pnlProgress.Height = Me.Height - 48
            pgbExtraction.Width = pnlProgress.Width - 32
        End If

        ' Child sizes come from their container panels minus fixed margins; for example tabPreview
        ' is its panel's height minus 47.
        splSub.Width = splMain.Panel2.Width
        splSub.Height = splMain.Panel2.Height
        usrFolders.Width = splMain.Panel1.Width
        usrFolders.Height = splMain.Panel1.Height - 16
        lvPdfList.Height = splPDFSelect.Panel1.Height - 16
        lvPdfList.Width = splPDFSelect.Panel1.Width - 8
        trvFilesToBeExtracted.Height = splPDFSelect.Panel2.Height - tStripNodes.Height - 16
        trvFilesToBeExtracted.Width = splPDFSelect.Panel2.Width - 8
        lblPDFPreview.Width = splSub.Panel2.Width - 8
        lblJPGPreview.Width = splSub.Panel2.Width - 8
        tabPreview.Width = splSub.Panel2.Width - 8
        tabPreview.Height = splSub.Panel2.Height - 47
        pnlMedia.Height = tabImage.Height - pnlZoom.Height - 8
        pnlMedia.Width = tabImage.Width - 8
        pnlDestinationPath.Width = Me.Width - 8
        pnlZoom.Width = pnlMedia.Width
        If pnlWait.Visible Then
            pnlWait.Width = lvPdfList.Width
            pnlWait.Height = lvPdfList.Height
            barWait.Width = pnlWait.Width - 32
            ' The result is a Double assigned to an Integer, so it is rounded to even: a 200 high
            ' panel with a 23 high bar gives 88.5, which becomes 88.
            barWait.Top = (pnlWait.Height - barWait.Height) / 2
        End If
    End Sub
    ''' <summary>
    ''' Repeats the panel-based sizing from the Resize handler so the contents follow the main
    ''' splitter without a full resize.
    ''' </summary>
    Private Sub splMain_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles splMain.SplitterMoved
        splSub.Width = splMain.Panel2.Width
        splSub.Height = splMain.Panel2.Height
        usrFolders.Width = splMain.Panel1.Width
        usrFolders.Height = splMain.Panel1.Height - 16
        lvPdfList.Height = splPDFSelect.Panel1.Height - 16
        lvPdfList.Width = splPDFSelect.Panel1.Width - 8
        trvFilesToBeExtracted.Height = splPDFSelect.Panel2.Height - tStripNodes.Height - 16
        trvFilesToBeExtracted.Width = splPDFSelect.Panel2.Width - 8
        lblPDFPreview.Width = splSub.Panel2.Width - 8
        tabPreview.Width = splSub.Panel2.Width - 8
        tabPreview.Height = splSub.Panel2.Height - 47
        pnlMedia.Height = tabImage.Height - pnlZoom.Height - 8
        pnlMedia.Width = tabImage.Width - 8
        pnlDestinationPath.Width = Me.Width - 8
        pnlZoom.Width = pnlMedia.Width
    End Sub

    ''' <summary>
    ''' Same sizing as for the main splitter, except that splSub itself is not resized, since only
    ''' its inner splitter moved.
    ''' </summary>
    Private Sub splSub_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles splSub.SplitterMoved
        usrFolders.Width = splMain.Panel1.Width
        usrFolders.Height = splMain.Panel1.Height - 16
        lvPdfList.Height = splPDFSelect.Panel1.Height - 16
        lvPdfList.Width = splPDFSelect.Panel1.Width - 8
        trvFilesToBeExtracted.Height = splPDFSelect.Panel2.Height - tStripNodes.Height - 16
        trvFilesToBeExtracted.Width = splPDFSelect.Panel2.Width - 8
        lblPDFPreview.Width = splSub.Panel2.Width - 8
        tabPreview.Width = splSub.Panel2.Width - 8
        tabPreview.Height = splSub.Panel2.Height - 47
        pnlMedia.Height = tabImage.Height - pnlZoom.Height - 8
        pnlMedia.Width = tabImage.Width - 8
        pnlDestinationPath.Width = Me.Width - 8
        pnlZoom.Width = pnlMedia.Width
    End Sub
    ''' <summary>
    ''' Holds one flag for each of the four list columns (name, image count, creation time, size),
    ''' indexed by the clicked column number.
    ''' </summary>
    Dim sortOrder() As Boolean = {False, True, False, False}
    Dim doNotPreview As Boolean = False
    Dim doNotUpdateTreeviewStatus As Boolean = False
    ''' <summary>
    ''' While True, lvPdfList_ItemChecked returns at once, so code can change check marks without
    ''' starting image counts.
    ''' </summary>
    Dim doNotUpdateCheckStatus As Boolean = False
    Dim selectFile As String = ""
    ''' <summary>
    ''' Fichier d'aide associé
    ''' </summary>
    Const helpContextID As String = "0052.pdf"
    ''' <summary>
    ''' PDF files already counted, kept across folder changes.
    ''' </summary>
    Private lastAnalysedPDF As List(Of pdfAnalysisItem)
    ' Files that the folder tree counts
    Private Const PDFFILEEXTENSION As String = ".pdf"

    ''' <summary>
    ''' The preview shows PDF files in the web browser control, which needs a PDF reader registered for
    ''' the browser (the application/pdf content type with its handler's class).
    ''' </summary>
    Private Function PDFReaderIsValid() As Boolean
        ' Returns False when the key is absent or has no CLSID value. Using closes the key, and
        ' Visual Basic skips Dispose when the key is Nothing.
        Using pdfType As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("MIME\Database\Content Type\application/pdf")
            Return Not IsNothing(pdfType) AndAlso Not IsNothing(pdfType.GetValue("CLSID"))
        End Using
    End Function
    ''' <summary>
    ''' SetLanguage must come after InitializeComponent because it writes into the controls created
    ''' there.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        'choix de langue
        SetLanguage()
    End Sub
    ''' <summary>
    ''' Fills every visible text from the apiMessages strings. The zoom combo must already hold at
    ''' least 12 items, since items 10 and 11 are overwritten.
    ''' </summary>
    Private Sub SetLanguage()
        cmbZoom.Items(10) = apiMessages_505 ' "Adjust to page"
        cmbZoom.Items(11) = apiMessages_506 ' "Adjust to width"
        lblEllapsedTime.Text = apiMessages_118 & "0:00:00"
        lblExtractStatus.Text = apiMessages_894
        lblJPGPreview.Text = apiMessages_844
        lblRemainingTime.Text = apiMessages_1417 & " 0:00:00 " & apiMessages_1421
        lblTotalTime.Text = apiMessages_1422 & " 0:00:00 " & apiMessages_1421
        lblWait.Text = apiMessages_1425
        btnCancelExtract.Text = apiMessages_1426
        btnPdfBatchRemove.Text = apiMessages_942
        tabPDF.Text = apiMessages_924
        tabImage.Text = apiMessages_925
        clnFiles.Text = apiMessages_838
        clnImageCount.Text = apiMessages_839
        tStripFiles.Text = apiMessages_1068
        btnAddDocument.Text = apiMessages_843
        btnRemoveDocument.Text = apiMessages_863
        btnPdfRemove.Text = apiMessages_863
        btnSelectAll.Text = apiMessages_8
        btnSelectAllNode.Text = apiMessages_8
        btnToggle.Text = apiMessages_7
        btnToggleNode.Text = apiMessages_7
        btnUnselect.Text = apiMessages_6
        btnUnselectNode.Text = apiMessages_6
        lblPDFPreview.Text = apiMessages_844
        lblMediaName.Text = apiMessages_493
        rdZoomMan.Text = apiMessages_507
        rdAutoZoom.Text = apiMessages_508
        btnCancel.Text = apiMessages_80
        btnImport.Text = apiMessages_847
        chkKeepDestinationPath.Text = apiMessages_848
        lblTotalImages.Text = apiMessages_849
        lblTotalDocuments.Text = apiMessages_850
        btnChooseDestination.Text = apiMessages_851
        txtDestinationPath.Text = apiMessages_852
        lblDestinationPath.Text = apiMessages_853 ' "Destination folder for exported pictures"
        hScrZoomRatio.pText = apiMessages_494
        clnFileCreate.Text = apiMessages_1284
        clnFileSize.Text = apiMessages_719
        Me.Text = apiMessages_854
        dlgChooseDestination.Description = apiMessages_923
        btnContigousImages.Text = apiMessages_974
        btnSingleImagesToggle.Text = apiMessages_975
        rdDoNotOverWrite.Text = apiMessages_982
        rdOverWrite.Text = apiMessages_983
        rdRename.Text = apiMessages_984
        btnDirectoryRefresh.Text = apiMessages_1910
        ' The new image list is attached before the old one is disposed, so the tree never points
        ' at a disposed list.
        Dim oldImageList As ImageList = trvFilesToBeExtracted.ImageList
        trvFilesToBeExtracted.ImageList = New ImageList
        If oldImageList IsNot Nothing Then oldImageList.Dispose()
        'We add an icon
        trvFilesToBeExtracted.ImageList.Images.Add(My.Resources.icn16_pdfDocument)
        trvFilesToBeExtracted.ImageList.Images.Add(My.Resources.icn16_jpgImage)
        trvFilesToBeExtracted.ImageList.Images.Add(SystemIcons.Warning)
        trvFilesToBeExtracted.ImageList.Images.Add(SystemIcons.Information)

        trvFilesToBeExtracted.ImageList.Images.Add(My.Resources.icn16_pdfDocument)

    End Sub

    ''' <summary>
    ''' Only the normal and large sizes change the tool strip icon scaling; any other value leaves
    ''' it as it is.
    ''' </summary>
    Public Sub SkinSet(ByVal thisSize As Integer)
        Select Case thisSize
            Case MainApp.iconsSize.normalSize
                tStripFiles.ImageScalingSize = New Size(32, 32)
                tStripNodes.ImageScalingSize = New Size(32, 32)
            Case MainApp.iconsSize.largeSize
                tStripFiles.ImageScalingSize = New Size(48, 48)
                tStripNodes.ImageScalingSize = New Size(48, 48)
        End Select
    End Sub

#Region "selected folder list handling"

    ''' <summary>
    ''' Called with Nothing, it falls back to the tree's selected node, whose Name is used as the
    ''' folder path. It stops any running image count, then refills lvPdfList. Row i of
    ''' bgwArgs.fileNames pairs with imageCount(i), which starts at -1 (not counted yet), and with
    ''' sizeLists(i).
    ''' </summary>
    Public Sub usrFolders_selectedFolder(ByVal thisNode As System.Windows.Forms.TreeNode) Handles usrFolders.selectedFolder
        Dim initialCursor As Cursor = Me.Cursor
        Try
            Me.Cursor = Cursors.WaitCursor
            If IsNothing(thisNode) Then thisNode = usrFolders.trvFolders.SelectedNode
            'We check if the PDF previewer is currently displaying
            If lastDisplay = "@" Then lastDisplay = lblPDFPreview.Text

            'We empty the FILES list because we change location

            'If we are currently running an image file standards, we cancel it
            While bgwImageCount.IsBusy
                bgwImageCount.CancelAsync()
                My.Application.DoEvents()
            End While

            'Then  we change the UI list (listview) to reflect the current list of files in this folder
            listIsUpdating = True
            ' The sorter is removed before clearing so that rows are not re-sorted on every
            ' insert; clicking a column sets it again.
            lvPdfList.ListViewItemSorter = Nothing
            lvPdfList.BeginUpdate()
            lvPdfList.Items.Clear()
            btnAddDocument.Enabled = False 'we deactivated the  the add button . it is reinstated when a selection is made.
            'We collect the folder list into a DirectoryInfo class
            Dim thisDirInfo As New System.IO.DirectoryInfo(thisNode.Name)
            ' Created only once and handed to every new argument set, so counts gathered for
            ' earlier folders are kept.
            If IsNothing(lastAnalysedPDF) Then lastAnalysedPDF = New List(Of pdfAnalysisItem)
            bgwArgs = New bgwImageCountArgs
            bgwArgs.lastAnalyzedPDF = lastAnalysedPDF
            bgwProgress.Value = 0
            bgwProgress.Visible = True
            ' With a three-letter extension pattern, Windows also matches longer extensions that
            ' start with ".pdf".
            For Each thisFile As System.IO.FileInfo In thisDirInfo.GetFiles("*.pdf")
                lvPdfList.Items.Add(thisFile.Name)
                'We get the full name into the tag
                lvPdfList.Items(lvPdfList.Items.Count - 1).Tag = thisFile.FullName
                'We add the status column
                lvPdfList.Items(lvPdfList.Items.Count - 1).SubItems.Add("?")
                'we add the creation date/time
                lvPdfList.Items(lvPdfList.Items.Count - 1).SubItems.Add(thisFile.CreationTime.ToShortDateString & " " & thisFile.CreationTime.ToShortTimeString)
                'We add the fileSize and put the original bytes size in the tag
                lvPdfList.Items(lvPdfList.Items.Count - 1).SubItems.Add(FileSizeFormat(thisFile.Length))
                ' Keeps the raw byte count next to the formatted size text.
                lvPdfList.Items(lvPdfList.Items.Count - 1).SubItems(3).Tag = thisFile.Length 'ByteSize stored as tag
                bgwArgs.fileNames.Add(thisFile.FullName)
                bgwArgs.imageCount.Add(-1)
                bgwArgs.sizeLists.Add(New List(Of imageShortMetrics))
            Next
        Catch ex As Exception
            ' Errors are only written to the console; the Finally block still starts the
            ' background count on whatever bgwArgs holds.
            Console.WriteLine("usrFolders.selectedFolder::" & ex.Message)
        Finally
            lvPdfList.EndUpdate()
            'Than we update the status of this file
            btnSelectAll.Enabled = False
            btnToggle.Enabled = False
            btnUnselect.Enabled = False
            listIsUpdating = False
            ' RunWorkerAsync throws while the worker is busy, so the loop waits for the
            ' cancellation requested above to finish.
            While bgwImageCount.IsBusy
                My.Application.DoEvents()
            End While
            'We are going to update the image count in background while freshening the associated file lists
            bgwImageCount.RunWorkerAsync(bgwArgs)

            'We update the current cursor display
            Me.Cursor = initialCursor
        End Try

    End Sub
    'once completed here, Files are updated through bgwImageCount events
#Region "List handling in the PDF list"
    ''' <summary>
    ''' Each click flips that column's flag and assigns a new comparer, which makes the list sort at
    ''' once. The first click on column 0 turns False into True, while column 1 starts at True and
    ''' turns False.
    ''' </summary>
    Private Sub lvPdfList_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvPdfList.ColumnClick
        Dim initialCursor As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor
        'Set the SortOrder on first click it will sort Ascending;
        'on second click, it will sort Descending.
        sortOrder(e.Column) = Not sortOrder(e.Column)
        lvPdfList.ListViewItemSorter = New gridComparer(e.Column, sortOrder(e.Column))
        Me.Cursor = initialCursor
    End Sub

    ''' <summary>
    ''' Acts only when a row is checked while its count still shows "?". A path missing from
    ''' bgwArgs, or stored with a negative count, is counted right away on the UI thread; otherwise
    ''' the stored count is reused.
    ''' </summary>
    Private Sub lvPdfList_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvPdfList.ItemChecked
        If doNotUpdateCheckStatus Then Exit Sub
        If e.Item.Checked AndAlso e.Item.SubItems(1).Text = "?" Then
            'WE NEED to check this item
            Dim pvGraphics As pdfPageList = Nothing
            ' Stays -1 when the count throws, which leaves the row grey with "?".
            Dim tmpReturn As Integer = -1
            Dim theIndex As Integer = bgwArgs.fileNames.IndexOf(e.Item.Tag)
            If theIndex = -1 Then
                Try
                    tmpReturn = PDFImagesExtract(pvGraphics, e.Item.Tag, True, "", Nothing, Nothing)
                Catch ex As Exception
                    Console.WriteLine("Exception:" & ex.Message)
                End Try
            ElseIf bgwArgs.imageCount(theIndex) < 0 Then
                'We have not yet done this file image count
                Try
                    tmpReturn = PDFImagesExtract(pvGraphics, e.Item.Tag, True, "", Nothing, Nothing)
                Catch ex As Exception
                    Console.WriteLine("Exception:" & ex.Message)
                End Try
            Else
                tmpReturn = bgwArgs.imageCount(theIndex)
            End If
            lvPdfList.BeginUpdate()
            ' -2 and -1 mean no usable count: grey, text unchanged. 0 gives pink "0". A positive
            ' count gives green text in the "# ##0" format, so 12345 shows as "12 345".
            Select Case tmpReturn
                Case -2, -1
                    e.Item.BackColor = Color.LightGray
                Case 0
                    e.Item.BackColor = Color.LightPink
                    e.Item.SubItems(1).Text = "0"
                Case Else
                    e.Item.BackColor = Color.LightGreen
                    e.Item.SubItems(1).Text = Format(tmpReturn, "# ##0")
            End Select
            'We copy the result for all other items of the same file
            For Each thisItem As ListViewItem In lvPdfList.Items
                ' Only counts already stored in bgwArgs are copied; rows whose stored count is
                ' still negative keep "?".
                If thisItem.SubItems(1).Text = "?" Then
                    theIndex = bgwArgs.fileNames.IndexOf(thisItem.Tag)
                    If theIndex > -1 Then
                        'This item success to be parsed for photograph count at least once
                        'We update it
                        tmpReturn = bgwArgs.imageCount(theIndex)
                        Select Case tmpReturn
                            Case -2, -1
                            Case 0
                                thisItem.SubItems(1).Text = "0"
                                thisItem.BackColor = Color.LightPink
                            Case Else
                                thisItem.SubItems(1).Text = Format(tmpReturn, "# ##0")
                                thisItem.BackColor = Color.LightGreen
                        End Select
                    End If
                End If
            Next
            lvPdfList.EndUpdate()
        End If
        ' Runs on every check change, unchecks included, so the add button always matches the
        ' current checks.
        BtnAddDocumentUpdate()
    End Sub

#End Region
#End Region


End Class
