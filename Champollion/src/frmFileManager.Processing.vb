' Carries out the file operation picked on the form: copy, move or rename over the prepared rename
' list, or delete over the file list. Registry file slots and marker files, which tie each media
' file to its markers and linked transcriptions, are kept in step with the new names. A CSV report
' can then be exported. btnDoProcess_Click waits for bgwListBuild, takes a snapshot of the
' registry slots, runs the copy branch and then the move/rename branch, and ends with either the
' delete branch or the report. The renameStatus flags set during processing are read back by the
' report, while modifiedDirectory, modifiedPaths and lastLoadedMedia carry the effects out of the
' form.
Imports PriviRia
Imports System.ComponentModel
Imports System.IO
Imports System.Math
Imports ChpExt
Imports ChpExt.ChpExtUtils


Partial Public Class frmFileManager
    Inherits Form

    ''' <summary>
    ''' One planned operation: source and target files, bit flags that both filter processing and
    ''' become report columns, the transcriptions found linked to the source, and the message of a
    ''' failed copy or move.
    ''' </summary>
    Private Class RenameItem
        Public oldFile As FileInfo
        Public newFile As FileInfo
        Public virtualNewFile As String
        ''' <summary>
        ''' Bit flags: an item with any of bits 1, 4, 8 or 16 set (mask &amp;H1D) is skipped by
        ''' processing, but bit 2 alone does not skip it; processing can add RENAME_ERRORONPROCESS
        ''' and RENAME_MARKERSNOTFOUND, and the report writes one CSV column per set bit.
        ''' </summary>
        Public renameStatus As Integer
        Public sortOption As Integer
        ''' <summary>
        ''' Filled by FindMatchingTranscription during processing; only element 0 is ever used to
        ''' build a link.
        ''' </summary>
        Public linkedTranscriptions As List(Of String)
        Public errorText As String
    End Class

    ''' <summary>
    ''' Set after a move/rename pass that counted at least one item, or as soon as a delete is
    ''' confirmed; nothing in this file clears it.
    ''' </summary>
    Private modifiedDirectory As Boolean = False

    ''' <summary>
    ''' True once a copy, move or delete has changed files: the media list then reads the folders again.
    ''' </summary>
    Public Function GetModifiedDirectory() As Boolean
        Return modifiedDirectory
    End Function
    Private doNotUpdateText As Boolean = False


    ''' <summary>
    ''' Runs the chosen operation. Copy and move/rename each reset the counters and modifiedPaths,
    ''' so the report after them shows the figures of the branch that ran last.
    ''' </summary>
    Private Sub btnDoProcess_Click(sender As Object, e As EventArgs) Handles btnDoProcess.Click

        Dim saveCursor As Cursor = Cursor
        Cursor = Cursors.WaitCursor

        ' Processing starts only once the background worker is idle; DoEvents keeps pumping
        ' messages meanwhile so the worker's completion can be handled and the form still
        ' repaints.
        While bgwListBuild.IsBusy
            My.Application.DoEvents()
        End While
        Dim rst As Integer = 1
        Dim fEnd As Boolean = False
        Dim listToProcess As New List(Of fileSlotItem)
        ' Reads slots 1, 2, 3… and stops at the first one whose file value is "*" (the default
        ' when absent) or empty, so list index i always holds slot i+1, a mapping the move branch
        ' depends on.
        While fEnd = False
            Dim mediaToRetrieve As String = RegistryFileSlotRead(rst, "file", "*")
            If mediaToRetrieve <> "*" And mediaToRetrieve <> "" Then
                Dim newSlotItem As New fileSlotItem
                newSlotItem.mediaName = mediaToRetrieve
                newSlotItem.markerName = RegistryFileSlotRead(rst, "marker", "*")
                newSlotItem.markerName = RegistryFileSlotRead(rst, "backupmarker", "*")
                listToProcess.Add(newSlotItem)
            Else
                fEnd = True
            End If
            rst += 1
        End While

        Cursor = saveCursor

        Dim countOk As Integer = 0
        Dim countError As Integer = 0

        If rdFileCopy.Checked = True Then
            modifiedPaths = New List(Of String)
            countOk = 0
            countError = 0
            For Each itm As RenameItem In pArgs.renameList
                ' And on an Integer gives a number, and any nonzero result counts as True, so the
                ' item is skipped.
                If itm.renameStatus And &H1D Then GoTo nextItm

                Dim processOK As Boolean = False
                Try
                    ' The True argument overwrites an existing target instead of throwing.
                    File.Copy(itm.oldFile.FullName, itm.newFile.FullName, True)
                    processOK = True
                    countOk += 1
                Catch ex As Exception
                    itm.renameStatus = itm.renameStatus Or RENAME_ERRORONPROCESS
                    itm.errorText = ex.Message
                    processOK = False
                    countError += 1
                End Try

                If processOK = True Then
                    ' modifiedPaths keeps each changed directory once, however many files land
                    ' there.
                    If modifiedPaths.IndexOf(itm.newFile.DirectoryName) = -1 Then
                        modifiedPaths.Add(itm.newFile.DirectoryName)
                    End If

                    RegistrySlotRewrite(itm.newFile.FullName, True)

                    ' keep marker files is selected, so we need to duplicate ...
                    If chkKeepLinksActive.Checked = True Then
                        Dim autoCreatedMarker As String = ""
                        ' RetrieveMarkerFile gives "" or "*" when the media has no marker file;
                        ' both are treated alike here and below.
                        Dim sMarkerFile As String = RetrieveMarkerFile(itm.oldFile.FullName, autoCreatedMarker)
                        If sMarkerFile <> "" And sMarkerFile <> "*" Then
                            ' existing marker file, need to copy ...
                            If New FileInfo(sMarkerFile).Exists Then
                                Dim markers(0) As markerItem
                                ' The markers are read from the source's marker file and written
                                ' for the copy, and the lookup is repeated so sMarkerFile now
                                ' names the copy's marker file.
                                MarkersReadFromFile(markers, sMarkerFile, False)
                                WriteMarkersForMediaFile(itm.newFile.FullName, markers, True)
                                sMarkerFile = RetrieveMarkerFile(itm.newFile.FullName, autoCreatedMarker)
                            Else
                                ' The slot names a marker file that is gone from the disk; the
                                ' report shows this as its own column.
                                itm.renameStatus = itm.renameStatus Or RENAME_MARKERSNOTFOUND
                            End If
                        End If

                        ' Transcriptions are looked up by the old path, which a copy leaves in
                        ' place.
                        itm.linkedTranscriptions = FindMatchingTranscription(itm.oldFile.FullName, False)
                        Dim tempData As String = RetrieveMarkerFile(itm.newFile.FullName, autoCreatedMarker)
                        If Not IsNothing(itm.linkedTranscriptions) Then
                            If itm.linkedTranscriptions.Count Then

                                Dim newLines() As String
                                ' The copy has no marker file yet, so the lines start as a minimal
                                ' header of picture= and version= only.
                                If tempData = "" Or tempData = "*" Then
                                    ' no marker file for new image file, so let's create it
                                    ReDim newLines(1)
                                    newLines(0) = "picture=" & itm.newFile.FullName
                                    newLines(1) = "version=" & My.Application.Info.Version.ToString
                                Else
                                    ' Otherwise the lines come from sMarkerFile, which after the
                                    ' copy above names the new file's marker file.
                                    newLines = File.ReadAllLines(sMarkerFile)
                                End If

                                ' cherche s'il y a déja un lien vers cette transcription, sinon l'ajoute
                                Dim lineNumber As Integer = 0
                                Dim entryFound As Boolean = False
                                If Not IsNothing(newLines) Then
                                    For Each lineEntry As String In newLines
                                        ' Exact match on the quoted linkedTo= line for the first
                                        ' transcription, the same form AddImplicitLink writes, so
                                        ' a link added earlier is found and not added twice.
                                        If lineEntry = "linkedTo=" & Chr(34) & itm.linkedTranscriptions(0) & Chr(34) Then
                                            entryFound = True
                                            Exit For
                                        End If
                                        lineNumber += 1
                                    Next
                                    If entryFound = False Then
                                        AddImplicitLink(newLines, itm.linkedTranscriptions(0))
                                        Console.WriteLine("Adding implicitLink= entry in marker file")
                                    End If

                                    ' et on fait la même chose pour les marqueurs en mémoire (si besoin est)
                                    Dim markers() As Champollion.modMain.markerItem = Nothing
                                    ' The in-memory markers of the source get the same hidden
                                    ' marker when the link was missing, then are stored for the
                                    ' copy with False as last argument.
                                    GetMarkersForMediaFile(itm.oldFile.FullName, markers)
                                    If entryFound = False Then
                                        AddImplicitMarker(markers, itm.linkedTranscriptions(0))
                                    End If
                                    If IsNothing(markers) = False Then
                                        WriteMarkersForMediaFile(itm.newFile.FullName, markers, False)
                                    End If
                                Else
                                    ' cas ou le fichier markers ne contient rien du tout et qu'il faut donc le créer.
                                    ReDim newLines(1)
                                    newLines(0) = "picture=" & itm.newFile.FullName
                                    newLines(1) = "version=" & My.Application.Info.Version.ToString
                                    AddImplicitLink(newLines, itm.linkedTranscriptions(0))
                                    Dim markers() As Champollion.modMain.markerItem = Nothing
                                    WriteMarkersForMediaFile(itm.newFile.FullName, markers, True)
                                    Dim newNumber As String = ""
                                    tempData = RetrieveMarkerFile(itm.newFile.FullName, newNumber)
                                    RegistryFileSlotWrite(Val(newNumber), "marker", tempData)
                                    File.WriteAllLines(tempData, newLines, System.Text.Encoding.UTF8)
                                End If

                            End If
                        End If
                    End If

                End If
nextItm:
            Next

        End If


        ' Move and rename share the same code path here; both end in File.Move.
        Dim fileMoveRename As Boolean = False
        If rdFileMove.Checked = True Then
            fileMoveRename = True
        End If
        If rdFileRename.Checked = True Then
            fileMoveRename = True
        End If
        If fileMoveRename Then
            countOk = 0
            countError = 0
            modifiedPaths = New List(Of String)
            For Each itm As RenameItem In pArgs.renameList

                '' identification of linked transcriptions
                itm.linkedTranscriptions = FindMatchingTranscription(itm.oldFile.FullName, False)

                ' Same status filter as the copy branch. It comes after the transcription lookup,
                ' so that also runs for skipped items.
                If itm.renameStatus And &H1D Then GoTo nextItem

                ' cas du fichier affiché, meme nom que le fichier renomé
                If lastLoadedMedia = itm.oldFile.FullName Then
                    lastLoadedMedia = itm.newFile.FullName
                End If

                ' Counted before the move is attempted, so countOk includes items that then fail,
                ' and countError counts those failures again; both reach the report and the test
                ' at the end.
                countOk += 1

                Dim processOK As Boolean = False

                Try
                    If itm.newFile.Exists AndAlso itm.newFile.FullName.ToUpper <> itm.oldFile.FullName.ToUpper Then
                        ' File.Move in .NET Framework throws when the destination exists, so an
                        ' existing target is deleted first, unless it is the source itself (a
                        ' rename that changes only the case, which File.Move does in place).
                        ' File.Copy in the copy branch overwrites instead, through its True argument.
                        Kill(itm.newFile.FullName)
                    End If
                    File.Move(itm.oldFile.FullName, itm.newFile.FullName)
                    processOK = True
                Catch ex As Exception
                    itm.renameStatus = itm.renameStatus Or RENAME_ERRORONPROCESS
                    itm.errorText = ex.Message
                    processOK = False
                    countError += 1
                End Try

                If processOK = True Then
                    RegistrySlotRewrite(itm.newFile.FullName, True)

                    ' Both directories are recorded because a move changes the contents of the
                    ' source folder as well as the target folder.
                    If modifiedPaths.IndexOf(itm.newFile.DirectoryName) = -1 Then
                        modifiedPaths.Add(itm.newFile.DirectoryName)
                    End If
                    If modifiedPaths.IndexOf(itm.oldFile.DirectoryName) = -1 Then
                        modifiedPaths.Add(itm.oldFile.DirectoryName)
                    End If
                    Dim entryFound As Boolean
                    entryFound = False
                    Dim markerItNum As Integer
                    markerItNum = 0
                    ' recherche du fichier marquer a modifier dans la base de données
                    entryFound = False
                    ' Linear search of the slot snapshot by old path: it stops with markerItNum on
                    ' the matching index, or on Count when nothing matches; an empty list skips
                    ' the loop and leaves 0.
                    While entryFound = False And listToProcess.Count > 0
                        If listToProcess(markerItNum).mediaName = itm.oldFile.FullName Then
                            Console.WriteLine("Found an entry in markers database to be modified")
                            entryFound = True
                        Else
                            markerItNum += 1
                            If markerItNum >= listToProcess.Count Then
                                entryFound = True
                                Console.WriteLine("Found NO entry in markers database to be modified")
                            End If
                        End If
                    End While
                    ' retreive markers file name
                    markerItNum += 1
                    Dim markerLines() As String = Nothing
                    Dim originalMarkerFile As String = ""
                    If markerItNum <= listToProcess.Count Then
                        ' The slot now names the new file, so later registry reads find the marker
                        ' under the new name.
                        RegistryFileSlotWrite(markerItNum, "file", itm.newFile.FullName)
                        originalMarkerFile = RegistryFileSlotRead(markerItNum, "marker", "")
                        ' A marker file named by the slot but gone from the disk is neither read nor
                        ' rewritten, as when the slot names none.
                        If Not File.Exists(originalMarkerFile) Then originalMarkerFile = ""
                        If originalMarkerFile <> "" And originalMarkerFile <> "*" Then
                            Console.WriteLine("Reading marker file")
                            markerLines = File.ReadAllLines(originalMarkerFile)
                            ' searching for picture entry
                            entryFound = False
                            Dim dataCounter As Integer = 0
                            ' Rewrites the first picture= line; with none, dataCounter stops at
                            ' the line count. For example, 5 lines and no picture= line give
                            ' dataCounter 5 = UBound 4 + 1, so the array grows to 6 and index 5
                            ' gets the entry.
                            While entryFound = False
                                If Mid(markerLines(dataCounter), 1, 8) = "picture=" Then
                                    markerLines(dataCounter) = "picture=" & itm.newFile.FullName
                                    Console.WriteLine("Modifying picture= entry in marker file")
                                    entryFound = True
                                Else
                                    dataCounter += 1
                                    If dataCounter = UBound(markerLines) + 1 Then
                                        entryFound = True
                                    End If
                                End If
                            End While
                            If dataCounter >= UBound(markerLines) + 1 Then
                                ReDim Preserve markerLines(UBound(markerLines) + 1)
                                markerLines(UBound(markerLines)) = "picture=" & itm.newFile.FullName
                                Console.WriteLine("Adding picture= entry in marker file")
                            End If
                        End If
                    End If
                    If IsNothing(itm.linkedTranscriptions) = False Then
                        If itm.linkedTranscriptions.Count Then

                            ' cherche s'il y a déja un lien vers cette transcription, sinon l'ajoute
                            Dim lineNumber As Integer = 0
                            entryFound = False
                            If IsNothing(markerLines) = False Then
                                ' Here the link block is appended directly; no search for an
                                ' existing linkedTo= line is made in this branch.
                                AddImplicitLink(markerLines, itm.linkedTranscriptions(0))
                            Else
                                ' No marker file was read for this media, so one is built and
                                ' registered as in the copy branch: header, link block, creation,
                                ' slot write, then a UTF-8 write.
                                ReDim markerLines(1)
                                markerLines(0) = "picture=" & itm.newFile.FullName
                                markerLines(1) = "version=" & My.Application.Info.Version.ToString
                                AddImplicitLink(markerLines, itm.linkedTranscriptions(0))
                                Dim markers() As Champollion.modMain.markerItem = Nothing
                                WriteMarkersForMediaFile(itm.newFile.FullName, markers, True)
                                Dim newNumber As String = ""
                                originalMarkerFile = RetrieveMarkerFile(itm.newFile.FullName, newNumber)
                                RegistryFileSlotWrite(Val(newNumber), "marker", originalMarkerFile)
                                File.WriteAllLines(originalMarkerFile, markerLines, System.Text.Encoding.UTF8)

                            End If
                            Dim autoCreatedMarkerNumber As String = ""
                            ' Looks up the new file's marker path again so the final write below
                            ' targets it; the returned number isn't used.
                            originalMarkerFile = RetrieveMarkerFile(itm.newFile.FullName, autoCreatedMarkerNumber)


                        End If
                    End If

                    '' sauvegarde du nouveau nom du fichier dans la base
                    If originalMarkerFile <> "*" And originalMarkerFile <> "" Then : Console.WriteLine("Rewritting marker file") : File.WriteAllLines(originalMarkerFile, markerLines, System.Text.Encoding.UTF8)
                    End If

                End If

nextItem:
            Next

            ' Any nonzero count is True, so a single counted item marks the directory as changed.
            If countOk Then modifiedDirectory = True
            Me.Hide()

        End If


        ' Delete works on fileList, not on the rename list, and only after the user confirms;
        ' answering No leaves every file untouched. The MsgBox style flags are added together.
        If rdFileDelete.Checked = True Then

            If MsgBox(apiMessages_1402 & vbCrLf & vbCrLf &
                      apiMessages_496 & Format(fileList.Count, "### ##0") & apiMessages_497 & vbCrLf &
                      apiMessages_1176 & vbCrLf & vbCrLf &
                      apiMessages_1407, vbQuestion + vbYesNo + vbCritical, apiMessages_498) = MsgBoxResult.Yes Then


                ' The form is hidden and the directory marked as changed before any deletion, so
                ' modifiedDirectory is True even if every Kill fails.
                Me.Hide()
                modifiedDirectory = True

                Dim slst As New List(Of String)
                Dim reallyCount As Integer = 0
                Dim errorCount As Integer = 0
                Dim lstCounter = 1
                Dim line As String = apiMessages_499
                slst.Add(line)
                For Each itm In fileList
                    ' The loaded media is forgotten whether or not its deletion then succeeds.
                    If itm = lastLoadedMedia Then
                        lastLoadedMedia = ""
                    End If
                    ' Each CSV row is number;path;result;, every field passed through
                    ' CSVEncapsulate; a failure puts the exception message into the result field.
                    line = CSVEncapsulate(Format(lstCounter, "### ##0")) & ";" & CSVEncapsulate(itm) & ";"
                    Try
                        Kill(itm)
                        reallyCount += 1
                        line &= CSVEncapsulate(apiMessages_500) & ";"
                    Catch ex As Exception
                        line &= CSVEncapsulate(apiMessages_501 & ex.Message) & ";"
                        errorCount += 1
                    End Try
                    lstCounter += 1
                    slst.Add(line)
                Next

                ' Reports the deleted and failed counts; Yes offers to save the log through
                ' dlgListExport.
                If MsgBox(apiMessages_502 & vbCrLf &
                          vbTab & Format(reallyCount, "0") & apiMessages_503 & vbCrLf &
        vbTab & Format(errorCount, "0") & apiMessages_504 & vbCrLf &
        vbCrLf &
        apiMessages_510, vbQuestion + vbYesNo, apiMessages_531) = MsgBoxResult.Yes Then
                    If dlgListExport.ShowDialog() = DialogResult.OK Then


                        ' A VB array bound is the upper index, so lines holds one element per
                        ' slst line.
                        Dim lines(slst.Count - 1) As String
                        For i As Integer = 0 To slst.Count - 1
                            lines(i) = slst(i)
                        Next

                        File.WriteAllLines(dlgListExport.FileName, lines, System.Text.Encoding.UTF8)


                        ExecuteProcess(dlgListExport.FileName)

                    End If
                End If
            End If
        Else

            ' The report of the copy or move/rename branch; Str puts a leading space before
            ' non-negative numbers.
            If MsgBox(apiMessages_570 & vbCrLf &
        vbTab & Str(countOk) & apiMessages_580 & Str(pArgs.renameList.Count) & apiMessages_583 & vbCrLf &
        vbTab & Str(countError) & apiMessages_586 & vbCrLf &
        apiMessages_600,
                vbQuestion + vbYesNo, apiMessages_642) = MsgBoxResult.Yes Then

                ' Index 0 holds the header and the items fill 1 to Count.
                Dim titres(pArgs.renameList.Count) As String

                titres(0) = apiMessages_643

                ' Rows start at 1 because index 0 already holds the header.
                Dim ct As Integer = 1
                For Each itm In pArgs.renameList
                    titres(ct) = CSVEncapsulate(itm.oldFile.Name) & ";" & CSVEncapsulate(itm.newFile.Name) & ";" & CSVEncapsulate(itm.newFile.DirectoryName) & ";"
                    ' Each set bit adds its own column, so status 5 (bits 1 and 4) gives the
                    ' columns for apiMessages_644 and apiMessages_646.
                    If itm.renameStatus And 1 Then titres(ct) &= CSVEncapsulate(apiMessages_644) & ";"
                    If itm.renameStatus And 2 Then titres(ct) &= CSVEncapsulate(apiMessages_645) & ";"
                    If itm.renameStatus And 4 Then titres(ct) &= CSVEncapsulate(apiMessages_646) & ";"
                    If itm.renameStatus And 8 Then titres(ct) &= CSVEncapsulate(apiMessages_647) & ";"
                    If itm.renameStatus And 16 Then titres(ct) &= CSVEncapsulate(apiMessages_664) & ";"
                    ' 480 is 32+64+128+256, so any of those bits adds one shared column.
                    If itm.renameStatus And 480 Then titres(ct) &= CSVEncapsulate(apiMessages_665) & ";"
                    If itm.renameStatus And RENAME_ERRORONPROCESS Then titres(ct) &= CSVEncapsulate(apiMessages_707 & itm.errorText) & ";"
                    If itm.renameStatus And RENAME_MARKERSNOTFOUND Then titres(ct) &= CSVEncapsulate(apiMessages_758) & ";"
                    ct += 1
                Next

                If dlgListExport.ShowDialog() = DialogResult.OK Then
                    File.WriteAllLines(dlgListExport.FileName, titres, System.Text.Encoding.UTF8)
                    ExecuteProcess(dlgListExport.FileName)
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Hides instead of closing, so the same form instance can be shown again with its state.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Clicking the delete label, or the warning panel below, selects the delete option, like its
    ''' radio button.
    ''' </summary>
    Private Sub lblDeleteImage_Click(sender As Object, e As EventArgs) Handles lblDeleteImage.Click
        rdFileDelete.Checked = True
    End Sub

    Private Sub pnlDeleteWarning_Click(sender As Object, e As EventArgs) Handles pnlDeleteWarning.Click
        rdFileDelete.Checked = True
    End Sub

    Private Sub btnChooseDestinationPath_Click(sender As Object, e As EventArgs) Handles btnChooseDestinationPath.Click
        If dlgFolders.ShowDialog() = DialogResult.OK Then
            txtDestinationPath.Text = dlgFolders.SelectedPath
        End If
    End Sub

    Private Sub frmFileManager_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Sizes follow the form with fixed margins, and the preview leaves room for the conflict
        ' warning picture. Not while the window is built (under Mono before it is scaled, which left
        ' the panels' anchored controls out of place): Load lays it out.
        If Not IsHandleCreated Then Exit Sub
        splMain.Width = Me.Width - 8
        splMain.Height = Me.Height - 42

        lvRenamePreview.Width = splMain.Panel2.Width - 24
        lvRenamePreview.Height = splMain.Panel2.Height - pctConflictWarning.Height - 16
    End Sub

    ''' <summary>
    ''' SetLanguage must run after InitializeComponent because it writes to the controls that call
    ''' creates; it runs again on every show.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        SetLanguage()

        ' Add any initialization after the InitializeComponent() call.
        pnlDeleteWarning.Image = SystemIcons.Warning.ToBitmap
        pctConflictWarning.Image = SystemIcons.Warning.ToBitmap

    End Sub

    ''' <summary>
    ''' Assigning Items(n) replaces an existing entry, so each combo must already hold at least that
    ''' many items from the designer (6 thousand separators, 11 sort orders), or an
    ''' ArgumentOutOfRangeException is thrown.
    ''' </summary>
    Private Sub SetLanguage()

        ' set languages et give a name to components

        ' Thousand separator combo 
        cmbThousandSeparator.Items(0) = apiMessages_183
        cmbThousandSeparator.Items(1) = apiMessages_191
        cmbThousandSeparator.Items(2) = "_"
        cmbThousandSeparator.Items(3) = "-"
        cmbThousandSeparator.Items(4) = "."
        cmbThousandSeparator.Items(5) = ","

        ' Fill with combo
        cmbReplaceFillWith.Items(0) = apiMessages_191

        ' number suffix
        cmbCompleteWith.Items(0) = apiMessages_191

        ' order sort combo
        cmbSortOrder.Items(0) = apiMessages_285
        cmbSortOrder.Items(1) = apiMessages_286
        cmbSortOrder.Items(2) = apiMessages_287
        cmbSortOrder.Items(3) = apiMessages_288
        cmbSortOrder.Items(4) = apiMessages_289
        cmbSortOrder.Items(5) = apiMessages_290
        cmbSortOrder.Items(6) = apiMessages_291
        cmbSortOrder.Items(7) = apiMessages_292
        cmbSortOrder.Items(8) = apiMessages_293
        cmbSortOrder.Items(9) = apiMessages_294
        cmbSortOrder.Items(10) = apiMessages_295

        ' renaming section
        chkExtensionReplace.Text = apiMessages_168
        chkExtensionUpperCase.Text = apiMessages_169
        chkExtensionLowerCase.Text = apiMessages_170

        lblNumberSuffix.Text = apiMessages_180
        lblNumberPrefix.Text = apiMessages_181
        Label1.Text = apiMessages_182

        ' Renaming
        TabPage1.Text = apiMessages_198
        btnAddReplaceEntry.Text = apiMessages_236
        btnRemoveReplaceItem.Text = apiMessages_5
        ColumnHeader3.Text = apiMessages_1356
        ColumnHeader4.Text = apiMessages_1359
        chkReplace.Text = apiMessages_1356
        chkDeleteCharacters.Text = apiMessages_201
        chkNoAccent.Text = apiMessages_212
        chkToUpperCase.Text = apiMessages_213
        chkToLowerCase.Text = apiMessages_221

        ' Complete / truncate tab
        TabPage2.Text = apiMessages_222
        chkReplaceKeepSameLength.Text = apiMessages_223
        chkReplaceFillWith.Text = apiMessages_224
        chkInsertFrom.Text = apiMessages_225
        lblReplaceBy.Text = apiMessages_226
        chkReplaceFrom.Text = apiMessages_232
        lblDeleteLenght.Text = apiMessages_227
        chkDeleteFrom.Text = apiMessages_238
        lblForceLentght.Text = apiMessages_239
        lblTruncateLastCaracters.Text = apiMessages_239
        lblTruncateFirstCaracters.Text = apiMessages_239
        chkTruncateLast.Text = apiMessages_240
        chkTruncateFirst.Text = apiMessages_241
        lblCompleteWith.Text = apiMessages_242
        lblTruncate.Text = apiMessages_239
        rdForceLength.Text = apiMessages_243
        rdTruncate.Text = apiMessages_283
        rdKeepLength.Text = apiMessages_284

        ' numbering tab
        lblNumberFrom.Text = apiMessages_296
        lblDigits.Text = apiMessages_297
        lblAtLeast.Text = apiMessages_298
        btnRenamePreview.Text = apiMessages_491
        rdNoNumbering.Text = apiMessages_299
        rdNumberAfterSuffix.Text = apiMessages_317
        rdNumberBeforeSuffix.Text = apiMessages_318
        rdNumberAfterPrefix.Text = apiMessages_319
        rdNumberBeforePrefix.Text = apiMessages_320

        ' prefix and suffix
        chkUseFileName.Text = apiMessages_321
        lblPrefix.Text = apiMessages_323
        lblSuffix.Text = apiMessages_324

        btnDoProcess.Text = apiMessages_356
        btnChooseDestinationPath.Text = apiMessages_113

        ' file options
        rdFileRename.Text = apiMessages_357
        rdFileMove.Text = apiMessages_358
        rdFileCopy.Text = apiMessages_375
        btnCancel.Text = apiMessages_199

        ' resultListe
        ColumnHeader1.Text = apiMessages_1054
        ColumnHeader2.Text = apiMessages_381
        ColumnHeader5.Text = apiMessages_389
        ColumnHeader6.Text = apiMessages_390
        ColumnHeader7.Text = apiMessages_153
        chkKeepLinksActive.Text = apiMessages_391
        lblDeleteImage.Text = apiMessages_392
        btnPreviewExport.Text = apiMessages_393

        dlgListExport.Filter = apiMessages_495
        dlgListExport.Title = apiMessages_397

        Me.Text = apiMessages_398

    End Sub

    ''' <summary>
    ''' ajoute une entrée de lien implicite avant la marque de fin
    ''' </summary>
    ''' <param name="lines">le buffer de lignes a modifier</param>
    ''' <param name="implicitLink">l'indicatif de la transcription a lier</param>
    Private Sub AddImplicitLink(ByRef lines() As String, implicitLink As String)

        ' The current element count, which is also the index of the first added line.
        Dim newLength As Integer = UBound(lines) + 1

        ' UBound + 17 adds 17 elements: a 2-line buffer (UBound 1) becomes 19 elements, and
        ' indices 2 to 18 are filled below.
        ReDim Preserve lines(UBound(lines) + 18 - 1)

        ' The block describes a hidden marker: category 2, placed at -1000,-1000, with blank text
        ' and the quoted transcription name in linkedTo=; it is appended after the last line.
        lines(newLength) = "marker=start"
        lines(newLength + 1) = "text= "
        lines(newLength + 2) = "fontfamily=Microsoft Sans Serif"
        lines(newLength + 3) = "FontStyle=0"
        lines(newLength + 4) = "fontColor=0"
        lines(newLength + 5) = "linecolor=0"
        lines(newLength + 6) = "linewidth=0"
        lines(newLength + 7) = "shape=0"
        lines(newLength + 8) = "BackColor=0"
        lines(newLength + 9) = "sizemode=0"
        lines(newLength + 10) = "category=2"
        lines(newLength + 11) = "x=-1000"
        lines(newLength + 12) = "y=-1000"
        lines(newLength + 13) = "linkedTo=" & Chr(34) & implicitLink & Chr(34)
        lines(newLength + 14) = "line=1"
        lines(newLength + 15) = "offset_X=0"
        lines(newLength + 16) = "offset_Y=0"

    End Sub

    ''' <summary>
    ''' In-memory counterpart of AddImplicitLink: it appends a hidden category-2 marker at
    ''' -1000,-1000 that links to the given transcription.
    ''' </summary>
    Private Sub AddImplicitMarker(ByRef markers() As markerItem, implicitLink As String)

        If IsNothing(markers) = True Then
            ' Starting from Nothing, the array ends with two elements: index 0 keeps the default
            ' value from ReDim, and the new marker goes to index 1.
            ReDim markers(0)
        End If

        Dim newMarkerNumber As Integer = UBound(markers) + 1

        ReDim Preserve markers(newMarkerNumber)

        Dim newMarker As New markerItem("")
        newMarker.backColor = Color.Black

        newMarker.category = 2
        newMarker.extraFields = Nothing
        ' A clone, so the marker never shares the form's own Font object.
        newMarker.font = DirectCast(Me.Font.Clone, Font)
        newMarker.fontColor = Color.Black
        newMarker.height = 0
        newMarker.isLineNumber = 0
        newMarker.lineColor = Color.Black
        newMarker.lineWidth = 0
        newMarker.linkedToTranscription = implicitLink
        newMarker.location = New Point(-1000, -1000)
        newMarker.newLinkNumber = 0
        newMarker.points = Nothing
        newMarker.renderMode = 0
        newMarker.sizemode = 0
        newMarker.visible = False
        newMarker.width = 0

        markers(newMarkerNumber) = newMarker

    End Sub

    ''' <summary>
    ''' Each time the form is shown, the texts are reapplied, saved settings are loaded and the
    ''' preview is refreshed; each time it is hidden, the settings are saved.
    ''' </summary>
    Private Sub frmFileManager_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged

        If Me.Visible Then

            SetLanguage()

            FormLoadSettings(Me)
            ProcessPreview()
        Else
            FormSaveSettings(Me, False)
        End If


    End Sub

    ''' <summary>
    ''' Only a close by the user is turned into a hide (which also saves settings); other close
    ''' reasons, such as the application exiting, go ahead normally.
    ''' </summary>
    Private Sub frmFileManager_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If

    End Sub

End Class
