' Drives a batch file dialog where the user picks rename, copy, move or delete and sets
' name-building options. Almost every option handler shows or hides its related controls and then
' calls ProcessPreview. ProcessPreview stops any running build, copies every control value into a
' new ProcessArguments held in pArgs, and starts the bgwListBuild worker with it. pArgs is shared
' state: txtDestinationPath_TextChanged reads its renameList to refuse moving files into their own
' folder. Text inputs are mostly cleaned by RemoveIllegalChar before they reach the preview, and
' the finished preview can be exported as a semicolon-separated UTF-8 file.
Imports System.IO
Imports System.Text

Partial Public Class frmFileManager
    Inherits Form

    'Help file of this form
    Private Const helpContextID As String = "0011.pdf"

    ''' <summary>
    ''' Opens a file (a report) in the system's program for its type, as the help opens its files.
    ''' </summary>
    Private Sub ExecuteProcess(fileName As String)
        ' The export handler at the end of the form is the caller here, passing the file it has
        ' just written.
        frmOnlineHelp.ExternalReaderOpen(fileName)
    End Sub

    ''' <summary>
    ''' btnHelpDisplay hides this button when the help list has no entry for this document in the
    ''' current language.
    ''' </summary>
    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        'Display help
        frmOnlineHelp.SetHelp(helpContextID)
    End Sub

    'Display help
    Private Sub btnHelpDisplay()
        'If list is not available, hide help
        If IsNothing(modMain.helpList) Then
            ' Without a loaded help list there is nothing to look up, so the button stays hidden
            ' instead of calling IndexOf on Nothing.
            btnHelp.Visible = False
            Exit Sub
        End If

        'Check if help is available and if yes, enable it
        If modMain.helpList.IndexOf(GetLanguagePrefix() & "-0011.pdf") > -1 Then
            ' The entry name is the language prefix, a hyphen, then the same file name as
            ' helpContextID. IndexOf returns -1 when no entry matches exactly, so help appears
            ' only for languages that provide this document.
            btnHelp.Visible = True
        Else
            btnHelp.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' This runs on every show and hide, but work is done only when the form is shown. Help
    ''' availability and captions therefore follow any language or help list change made while the
    ''' form was hidden.
    ''' </summary>
    Private Sub frmGraphPick_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        'If form is visible, check if help is available
        If Me.Visible = True Then
            btnHelpDisplay()

            'Update text
            Call SetLanguage()
        End If
    End Sub

    ''' <summary>
    ''' As a radio button, this fires both when rename is chosen and when another action replaces
    ''' it. The panel visibility mirrors Checked, and the destination controls are re-evaluated in
    ''' either case.
    ''' </summary>
    Private Sub rdFileRename_CheckedChanged(sender As Object, e As EventArgs) Handles rdFileRename.CheckedChanged
        pnlRenameOptions.Visible = rdFileRename.Checked
        ' Rename needs no destination, so the process button is enabled directly and the
        ' keep-links option, which only copy shows, is hidden.
        If rdFileRename.Checked = True Then
            Call ProcessPreview()
            btnDoProcess.Enabled = True
            chkKeepLinksActive.Visible = False
        End If

        ' Copy and move need a destination folder; rename and delete do not.
        If rdFileCopy.Checked = False And rdFileMove.Checked = False Then
            'If not copy or move, destination folder is not displayed
            txtDestinationPath.Visible = False
            btnChooseDestinationPath.Visible = False
        Else
            txtDestinationPath.Visible = True
            btnChooseDestinationPath.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Each option handler follows the same pattern: show the controls that matter only while the
    ''' option is on, then rebuild the preview so it reflects the new setting.
    ''' </summary>
    Private Sub chkUseFileName_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseFileName.CheckedChanged
        pnlFileNameOptions.Visible = chkUseFileName.Checked
        Call ProcessPreview()
    End Sub

    Private Sub rdNoNumbering_CheckedChanged(sender As Object, e As EventArgs) Handles rdNoNumbering.CheckedChanged
        ' All numbering controls share one visibility value, so choosing no numbering hides the
        ' start value, digit count, separator, sort order, prefix and suffix together.
        cmbThousandSeparator.Visible = Not rdNoNumbering.Checked
        cmbSortOrder.Visible = Not rdNoNumbering.Checked
        lblAtLeast.Visible = Not rdNoNumbering.Checked
        lblDigits.Visible = Not rdNoNumbering.Checked
        numMinDigits.Visible = Not rdNoNumbering.Checked
        numNumberFrom.Visible = Not rdNoNumbering.Checked
        lblNumberFrom.Visible = Not rdNoNumbering.Checked
        lblNumberPrefix.Visible = Not rdNoNumbering.Checked
        lblNumberSuffix.Visible = Not rdNoNumbering.Checked
        txtNumberPrefix.Visible = Not rdNoNumbering.Checked
        txtNumberSuffix.Visible = Not rdNoNumbering.Checked
        Call ProcessPreview()
    End Sub

    Private Sub chkReplace_CheckedChanged(sender As Object, e As EventArgs) Handles chkReplace.CheckedChanged
        'Show or hide replace items
        txtReplaceWith.Visible = chkReplace.Checked
        txtReplace.Visible = chkReplace.Checked
        btnRemoveReplaceItem.Visible = chkReplace.Checked
        btnAddReplaceEntry.Visible = chkReplace.Checked
        lvReplaceList.Visible = chkReplace.Checked
        Call ProcessPreview()
    End Sub

    ''' <summary>
    ''' Forces a first entry into each combo that has no selection. Each change from -1 to 0 raises
    ''' that combo's SelectedIndexChanged handler, so the preview can be rebuilt several times
    ''' during load. Index 0 matters later: ProcessPreview maps index 0 of cmbCompleteWith and
    ''' cmbReplaceFillWith to a space, and index 0 of cmbThousandSeparator to no separator.
    ''' </summary>
    Private Sub frmFileManager_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Add default format
        If cmbSortOrder.SelectedIndex = -1 Then cmbSortOrder.SelectedIndex = 0
        If cmbThousandSeparator.SelectedIndex = -1 Then cmbThousandSeparator.SelectedIndex = 0
        If cmbReplaceFillWith.SelectedIndex = -1 Then cmbReplaceFillWith.SelectedIndex = 0
        If cmbCompleteWith.SelectedIndex = -1 Then cmbCompleteWith.SelectedIndex = 0
        ' The panels are laid out once the window is built (see frmFileManager_Resize).
        frmFileManager_Resize(Me, EventArgs.Empty)
    End Sub

    Private Sub chkDeleteCaracters_CheckedChanged(sender As Object, e As EventArgs) Handles chkDeleteCharacters.CheckedChanged
        txtDeleteCharacters.Visible = chkDeleteCharacters.Checked
        Call ProcessPreview()
    End Sub

    ''' <summary>
    ''' Only the truncation length and its label depend on this choice.
    ''' </summary>
    Private Sub rdTruncate_CheckedChanged(sender As Object, e As EventArgs) Handles rdTruncate.CheckedChanged
        numTruncate.Visible = rdTruncate.Checked
        lblTruncate.Visible = rdTruncate.Checked
        Call ProcessPreview()
    End Sub

    ''' <summary>
    ''' Forcing a length shows the target length and the fill character combo.
    ''' </summary>
    Private Sub rdForceLenght_CheckedChanged(sender As Object, e As EventArgs) Handles rdForceLength.CheckedChanged
        numForceLenght.Visible = rdForceLength.Checked
        lblForceLentght.Visible = rdForceLength.Checked
        lblCompleteWith.Visible = rdForceLength.Checked
        cmbCompleteWith.Visible = rdForceLength.Checked
        Call ProcessPreview()
    End Sub

    ''' <summary>
    ''' Deleting from a position needs both a start and a length, so both boxes follow the check
    ''' box.
    ''' </summary>
    Private Sub chkDeleteFrom_CheckedChanged(sender As Object, e As EventArgs) Handles chkDeleteFrom.CheckedChanged

        numDeleteFrom.Visible = chkDeleteFrom.Checked
        lblDeleteLenght.Visible = chkDeleteFrom.Checked
        numDeleteLength.Visible = chkDeleteFrom.Checked

        Call ProcessPreview()
    End Sub

    Private Sub chkReplaceFrom_CheckedChanged(sender As Object, e As EventArgs) Handles chkReplaceFrom.CheckedChanged
        numReplaceFrom.Visible = chkReplaceFrom.Checked
        lblReplaceBy.Visible = chkReplaceFrom.Checked
        txtReplaceBy.Visible = chkReplaceFrom.Checked
        chkReplaceFillWith.Visible = chkReplaceFrom.Checked
        chkReplaceKeepSameLength.Visible = chkReplaceFrom.Checked
        ' The fill character combo is shown only when both replace-from and fill-with are
        ' checked.
        cmbReplaceFillWith.Visible = chkReplaceFrom.Checked And chkReplaceFillWith.Checked
        Call ProcessPreview()
    End Sub

    Private Sub chkInsertFrom_CheckedChanged(sender As Object, e As EventArgs) Handles chkInsertFrom.CheckedChanged
        numInsertFrom.Visible = chkInsertFrom.Checked
        txtInsertFrom.Visible = chkInsertFrom.Checked
        Call ProcessPreview()
    End Sub

    Private Sub chkTruncateFirst_CheckedChanged(sender As Object, e As EventArgs) Handles chkTruncateFirst.CheckedChanged
        numTruncateFirst.Visible = chkTruncateFirst.Checked
        lblTruncateFirstCaracters.Visible = chkTruncateFirst.Checked
        Call ProcessPreview()
    End Sub

    Private Sub chkTruncateLast_CheckedChanged(sender As Object, e As EventArgs) Handles chkTruncateLast.CheckedChanged
        numTruncateLast.Visible = chkTruncateLast.Checked
        lblTruncateLastCaracters.Visible = chkTruncateLast.Checked
        Call ProcessPreview()
    End Sub

    Private Sub rdFileCopy_CheckedChanged(sender As Object, e As EventArgs) Handles rdFileCopy.CheckedChanged
        ' This acts only when copy becomes the chosen action and the button has a positive Top.
        ' The destination box moves onto the copy row, with its browse button 3 pixels higher.
        If rdFileCopy.Checked = True And rdFileCopy.Top > 0 Then
            txtDestinationPath.Top = rdFileCopy.Top
            btnChooseDestinationPath.Top = rdFileCopy.Top - 3
            chkKeepLinksActive.Visible = True
            ' Revalidates the destination for the newly chosen action. A missing or invalid folder
            ' turns the path red and disables the process button.
            Call txtDestinationPath_TextChanged(sender, e)
            Call ProcessPreview()
        End If
    End Sub

    Private Sub rdFileMove_CheckedChanged(sender As Object, e As EventArgs) Handles rdFileMove.CheckedChanged
        ' Same as copy, except keep-links stays hidden. The revalidation also applies the
        ' move-only check that the destination differs from the source folder.
        If rdFileMove.Checked = True And rdFileMove.Top > 0 Then
            txtDestinationPath.Top = rdFileMove.Top
            btnChooseDestinationPath.Top = rdFileMove.Top - 3
            chkKeepLinksActive.Visible = False
            Call txtDestinationPath_TextChanged(sender, e)
            ' The preview list is resized to the right panel width minus 16 pixels, the same rule
            ' splMain_SplitterMoved uses.
            lvRenamePreview.Width = splMain.Panel2.Width - 16
            Call ProcessPreview()
        End If
    End Sub

    ''' <summary>
    ''' This fires both when delete is checked and when it is unchecked, so the destination
    ''' visibility and the warning border are recomputed either way.
    ''' </summary>
    Private Sub rdFileDelete_CheckedChanged(sender As Object, e As EventArgs) Handles rdFileDelete.CheckedChanged
        If rdFileCopy.Checked = False And rdFileMove.Checked = False Then
            'If not copy or move, destination folder is not displayed
            txtDestinationPath.Visible = False
            btnChooseDestinationPath.Visible = False
        Else
            txtDestinationPath.Visible = True
            btnChooseDestinationPath.Visible = True
        End If

        If rdFileDelete.Checked = True Then
            ' The fixed border marks the delete warning panel while delete is chosen; the Else
            ' branch removes it again.
            pnlDeleteWarning.BorderStyle = BorderStyle.FixedSingle
            chkKeepLinksActive.Visible = False
            btnDoProcess.Enabled = True
            Call ProcessPreview()
        Else
            pnlDeleteWarning.BorderStyle = BorderStyle.None
        End If
    End Sub

    Private Sub lvReplaceList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvReplaceList.SelectedIndexChanged
        ' btnAddReplaceEntry_Click raises doNotUpdateText while it edits the list, so selection
        ' changes made then do not overwrite the text boxes being added.
        If doNotUpdateText Then
            Exit Sub
        End If

        If IsNothing(lvReplaceList.SelectedIndices) Then
            Exit Sub
        End If

        ' With nothing selected, the remove button is disabled and the edit boxes keep their
        ' contents.
        If lvReplaceList.SelectedIndices.Count = 0 Then
            'No item selected, disable delete button
            btnRemoveReplaceItem.Enabled = False
            Exit Sub
        End If

        btnRemoveReplaceItem.Enabled = True
        ' Loads the first selected pair into the edit boxes. Pressing add afterwards finds the
        ' same search text and overwrites that row's replacement instead of adding a duplicate.
        txtReplace.Text = lvReplaceList.Items(lvReplaceList.SelectedIndices(0)).Text
        txtReplaceWith.Text = lvReplaceList.Items(lvReplaceList.SelectedIndices(0)).SubItems(1).Text
    End Sub

    Private Sub txtReplace_TextChanged(sender As Object, e As EventArgs) Handles txtReplace.TextChanged
        'Remove illegal characrers
        Call RemoveIllegalChar(txtReplace)

        ' An empty search string cannot be added, because the add button stays disabled until the
        ' box holds text.
        If Len(txtReplace.Text) = 0 Then
            'Nothing: disable entry button
            btnAddReplaceEntry.Enabled = False
        Else
            btnAddReplaceEntry.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Adds or updates one search/replacement pair. Each row keeps the search text as its item Text
    ''' and the replacement as SubItems(1), the layout that ProcessPreview and the selection handler
    ''' read. Example: with rows a→b and x→y, entering a and c changes the first row to a→c, while
    ''' entering d and e appends a third row.
    ''' </summary>
    Private Sub btnAddReplaceEntry_Click(sender As Object, e As EventArgs) Handles btnAddReplaceEntry.Click
        doNotUpdateText = True
        Dim maxItem As Integer = 0
        Dim finishRoutine As Boolean = False
        Dim replaceFrom As Boolean = False

        If lvReplaceList.Items.Count <> 0 Then

            'Check the elements to find if txtREplace.Text is already replaced
            While finishRoutine = False
                ' Linear search from the top. On a match, maxItem holds that row's index;
                ' otherwise it ends equal to the row count and replaceFrom stays False.
                If lvReplaceList.Items(maxItem).Text = txtReplace.Text Then
                    'Already in the list
                    finishRoutine = True
                    replaceFrom = True
                Else
                    maxItem += 1
                    If maxItem = lvReplaceList.Items.Count Then
                        finishRoutine = True
                    End If
                End If
            End While
        End If

        If replaceFrom = True Then
            lvReplaceList.Items(maxItem).SubItems(1).Text = txtReplaceWith.Text
        Else
            ' The new row is created blank and its subitems are cleared. It then gets the search
            ' text and one added subitem, so the replacement sits at SubItems(1).
            lvReplaceList.Items.Add("")
            lvReplaceList.Items(lvReplaceList.Items.Count - 1).SubItems.Clear()
            lvReplaceList.Items(lvReplaceList.Items.Count - 1).Text = txtReplace.Text
            lvReplaceList.Items(lvReplaceList.Items.Count - 1).SubItems.Add(txtReplaceWith.Text)
        End If

        ' The guard is lowered before the rebuild, so later user selections load into the edit
        ' boxes again.
        doNotUpdateText = False
        Call ProcessPreview()
    End Sub

    Private Sub btnRemoveReplaceItem_Click(sender As Object, e As EventArgs) Handles btnRemoveReplaceItem.Click

        If Not IsNothing(lvReplaceList.SelectedIndices) Then
            ' Each pass removes index 0 of what is still selected, because indices shift after
            ' each removal. The loop ends when the selection is empty.
            While lvReplaceList.SelectedIndices.Count <> 0
                lvReplaceList.Items.RemoveAt(lvReplaceList.SelectedIndices(0))
            End While
        End If

        Call ProcessPreview()
    End Sub

    Private Sub btnRenamePreview_Click(sender As Object, e As EventArgs) Handles btnRenamePreview.Click
        Call ProcessPreview()
    End Sub

    ''' <summary>
    ''' Rebuilds the preview in the background. It first stops any running build, then copies every
    ''' option from the controls into a new ProcessArguments and passes that object to bgwListBuild
    ''' as its argument. The new object replaces pArgs, which other handlers read.
    ''' </summary>
    Private Sub ProcessPreview()
        Dim replaceItem As ListViewItem

        'Stop any ongoing process
        abortProcess = True
        ' If the worker cannot be cancelled, abortProcess stays True and no new build is started.
        If bgwListBuild.WorkerSupportsCancellation = False Then
            Exit Sub
        End If
        ' CancelAsync only requests a stop. DoEvents keeps the message loop running so the
        ' worker's completion can be handled and IsBusy can turn False. Other queued events can
        ' also run during this wait, including handlers that call back into this method.
        While bgwListBuild.IsBusy = True
            bgwListBuild.CancelAsync()
            My.Application.DoEvents()
        End While

        'Build arguments to send to BGW process
        pArgs = New ProcessArguments
        ' A fresh object is made on each call. A build started earlier keeps the instance it was
        ' given, while pArgs now points to this one.
        pArgs.renameFile = rdFileRename.Checked
        pArgs.copyFile = rdFileCopy.Checked
        pArgs.moveFile = rdFileMove.Checked
        pArgs.deleteFile = rdFileDelete.Checked
        pArgs.newDirectory = txtDestinationPath.Text
        pArgs.keepLinks = chkKeepLinksActive.Checked
        pArgs.fileList = fileList

        'Now process arguments if enable
        pArgs.chkDeleteCharacters = chkDeleteCharacters.Checked
        pArgs.chkDeleteFrom = chkDeleteFrom.Checked
        pArgs.chkExtensionLowerCase = chkExtensionLowerCase.Checked
        pArgs.chkExtensionUpperCase = chkExtensionUpperCase.Checked
        pArgs.chkExtentionReplace = chkExtensionReplace.Checked
        pArgs.chkInsertFrom = chkInsertFrom.Checked
        pArgs.chkNoAccent = chkNoAccent.Checked
        pArgs.chkReplace = chkReplace.Checked
        pArgs.chkReplaceFillWith = chkReplaceFillWith.Checked
        pArgs.chkReplaceFrom = chkReplaceFrom.Checked
        pArgs.chkReplaceKeepSameLength = chkReplaceKeepSameLength.Checked
        pArgs.chkToLowerCase = chkToLowerCase.Checked
        pArgs.chkToUpperCase = chkToUpperCase.Checked
        pArgs.chkTruncateFirst = chkTruncateFirst.Checked
        pArgs.chkTruncateLast = chkTruncateLast.Checked
        pArgs.chkUseFileName = chkUseFileName.Checked

        ' Index 0 of both fill combos stands for a space; any other entry or typed text is passed
        ' exactly as shown.
        If cmbCompleteWith.SelectedIndex = 0 Then
            pArgs.cmbCompleteWith = " "
        Else
            pArgs.cmbCompleteWith = cmbCompleteWith.Text
        End If
        If cmbReplaceFillWith.SelectedIndex = 0 Then
            pArgs.cmbReplaceFillWith = " "
        Else
            pArgs.cmbReplaceFillWith = cmbReplaceFillWith.Text
        End If
        ' Separator mapping: index 0 gives no separator and index 1 a space, whatever that entry's
        ' caption says. Typed text with no selection (-1), or any later entry, is used literally.
        Select Case cmbThousandSeparator.SelectedIndex
            Case -1
                pArgs.cmbThousandSeparator = cmbThousandSeparator.Text
            Case 0
                pArgs.cmbThousandSeparator = ""
            Case 1
                pArgs.cmbThousandSeparator = " "
            Case Else
                pArgs.cmbThousandSeparator = cmbThousandSeparator.Text
        End Select

        pArgs.numDeleteFrom = CType(numDeleteFrom.Value, Integer)
        pArgs.numDeleteLength = CType(numDeleteLength.Value, Integer)
        pArgs.numForceLength = CType(numForceLenght.Value, Integer)
        pArgs.numInsertFrom = CType(numInsertFrom.Value, Integer)
        pArgs.numMinDigits = CType(numMinDigits.Value, Integer)
        pArgs.numNumberFrom = CType(numNumberFrom.Value, Integer)
        pArgs.numReplaceFrom = CType(numReplaceFrom.Value, Integer)
        pArgs.numTruncate = CType(numTruncate.Value, Integer)
        pArgs.numTruncateFirst = CType(numTruncateFirst.Value, Integer)
        pArgs.numTruncateLast = CType(numTruncateLast.Value, Integer)

        pArgs.rdNumberAfterSuffix = rdNumberAfterSuffix.Checked
        pArgs.rdNumberAfterPrefix = rdNumberAfterPrefix.Checked
        pArgs.rdNumberBeforePrefix = rdNumberBeforePrefix.Checked
        pArgs.rdNumberBeforeSuffix = rdNumberBeforeSuffix.Checked
        pArgs.rdTruncate = rdTruncate.Checked
        pArgs.rdForceLength = rdForceLength.Checked

        ' The replace list becomes two lists, replaceFrom and replaceBy, whose items pair up by
        ' position.
        For Each replaceItem In lvReplaceList.Items
            pArgs.replaceFrom.Add(replaceItem.Text)
            pArgs.replaceBy.Add(replaceItem.SubItems(1).Text)
        Next

        pArgs.txtDeleteCharacters = txtDeleteCharacters.Text
        pArgs.txtInsertFrom = txtInsertFrom.Text
        pArgs.txtNewExtension = txtNewExtension.Text
        pArgs.txtNumberPrefix = txtNumberPrefix.Text
        pArgs.txtNumberSuffix = txtNumberSuffix.Text
        pArgs.txtPrefix = txtPrefix.Text
        pArgs.txtSuffix = txtSuffix.Text
        pArgs.txtReplaceBy = txtReplaceBy.Text
        ' Any sort order other than the first entry also sets maskNumber.
        pArgs.cmbSortOrder = cmbSortOrder.SelectedIndex
        pArgs.maskNumber = False
        If pArgs.cmbSortOrder <> 0 Then
            pArgs.maskNumber = True
        End If

        'Display cancel
        pgbUpdating.Visible = True
        ' While a build runs, the progress bar takes the place of the file count, conflict status
        ' and export button.
        lblFileCount.Visible = False
        lblConflictStatus.Visible = False
        btnPreviewExport.Visible = False

        'Start background process
        abortProcess = False
        ' The worker is waited on again in case a build started during the waits above.
        ' RunWorkerAsync raises an InvalidOperationException on a busy worker, so it is called
        ' only once IsBusy is False.
        While bgwListBuild.IsBusy
            bgwListBuild.CancelAsync()
            My.Application.DoEvents()
        End While
        bgwListBuild.RunWorkerAsync(pArgs)

    End Sub

    Private Sub splMain_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles splMain.SplitterMoved
        ' The splitter may not go past 555 pixels. The preview list then takes the right panel
        ' width minus 16.
        If splMain.SplitterDistance > 555 Then
            splMain.SplitterDistance = 555
        End If
        lvRenamePreview.Width = splMain.Panel2.Width - 16
    End Sub

    ''' <summary>
    ''' Both this handler and the TextChanged handler clean the text and rebuild, so one selection
    ''' can start two builds; the second call cancels the first.
    ''' </summary>
    Private Sub cmbThousandSeparator_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbThousandSeparator.SelectedIndexChanged
        'Remove illegal characrers
        Call RemoveIllegalChar(cmbThousandSeparator)

        Call ProcessPreview()
    End Sub

    Private Sub numMinDigits_ValueChanged(sender As Object, e As EventArgs) Handles numMinDigits.ValueChanged
        Call ProcessPreview()
    End Sub

    Private Sub numNumberFrom_ValueChanged(sender As Object, e As EventArgs) Handles numNumberFrom.ValueChanged
        Call ProcessPreview()
    End Sub

    Private Sub cmbSortOrder_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSortOrder.SelectedIndexChanged
        Call ProcessPreview()
    End Sub

    Private Sub cmbThousandSeparator_TextChanged(sender As Object, e As EventArgs) Handles cmbThousandSeparator.TextChanged
        'Remove illegal characrers
        Call RemoveIllegalChar(cmbThousandSeparator)

        Call ProcessPreview()
    End Sub

    ''' <summary>
    ''' Each placement choice only rebuilds; ProcessPreview reads the chosen position from the four
    ''' radio buttons.
    ''' </summary>
    Private Sub rdNumberBeforePrefix_CheckedChanged(sender As Object, e As EventArgs) Handles rdNumberBeforePrefix.CheckedChanged
        Call ProcessPreview()
    End Sub
    Private Sub rdNumberAfterPrefix_CheckedChanged(sender As Object, e As EventArgs) Handles rdNumberAfterPrefix.CheckedChanged
        Call ProcessPreview()
    End Sub
    Private Sub rdNumberBeforeSuffix_CheckedChanged(sender As Object, e As EventArgs) Handles rdNumberBeforeSuffix.CheckedChanged
        Call ProcessPreview()
    End Sub
    Private Sub rdNumberAfterSuffix_CheckedChanged(sender As Object, e As EventArgs) Handles rdNumberAfterSuffix.CheckedChanged
        Call ProcessPreview()
    End Sub

    ''' <summary>
    ''' Prefix and suffix text loses any characters RemoveIllegalFileCharacters rejects before it
    ''' can reach a file name.
    ''' </summary>
    Private Sub txtPrefix_TextChanged(sender As Object, e As EventArgs) Handles txtPrefix.TextChanged
        'Remove illegal characrers
        Call RemoveIllegalChar(txtPrefix)

        Call ProcessPreview()
    End Sub

    Private Sub txtSuffix_TextChanged(sender As Object, e As EventArgs) Handles txtSuffix.TextChanged
        'Remove illegal characrers
        Call RemoveIllegalChar(txtSuffix)

        Call ProcessPreview()
    End Sub

    Private Sub txtNumberPrefix_TextChanged(sender As Object, e As EventArgs) Handles txtNumberPrefix.TextChanged
        'Remove illegal characrers
        Call RemoveIllegalChar(txtNumberPrefix)

        Call ProcessPreview()
    End Sub

    Private Sub txtNumberSuffix_TextChanged(sender As Object, e As EventArgs) Handles txtNumberSuffix.TextChanged
        'Remove illegal characrers
        Call RemoveIllegalChar(txtNumberSuffix)

        Call ProcessPreview()
    End Sub

    Private Sub chkToLowerCase_CheckedChanged(sender As Object, e As EventArgs) Handles chkToLowerCase.CheckedChanged
        ' Lower and upper case exclude each other. Checking one unchecks the other, which raises
        ' that box's handler and a second rebuild.
        If chkToLowerCase.Checked And chkToUpperCase.Checked Then
            chkToUpperCase.Checked = False
        End If

        Call ProcessPreview()
    End Sub

    Private Sub chkToUpperCase_CheckedChanged(sender As Object, e As EventArgs) Handles chkToUpperCase.CheckedChanged
        If chkToLowerCase.Checked And chkToUpperCase.Checked Then
            chkToLowerCase.Checked = False
        End If

        Call ProcessPreview()
    End Sub

    Private Sub chkExtensionReplace_CheckedChanged(sender As Object, e As EventArgs) Handles chkExtensionReplace.CheckedChanged
        ' The new extension box is shown only while replacement is on, but its text goes into the
        ' arguments either way.
        txtNewExtension.Visible = chkExtensionReplace.Checked
        Call ProcessPreview()
    End Sub

    Private Sub chkExtensionLowerCase_CheckedChanged(sender As Object, e As EventArgs) Handles chkExtensionLowerCase.CheckedChanged
        ' Same exclusion as the name case boxes, applied to the extension.
        If chkExtensionLowerCase.Checked And chkExtensionUpperCase.Checked Then
            chkExtensionUpperCase.Checked = False
        End If

        Call ProcessPreview()
    End Sub

    Private Sub chkExtensionUpperCase_CheckedChanged(sender As Object, e As EventArgs) Handles chkExtensionUpperCase.CheckedChanged
        If chkExtensionLowerCase.Checked And chkExtensionUpperCase.Checked Then
            chkExtensionLowerCase.Checked = False
        End If

        Call ProcessPreview()
    End Sub

    Private Sub chkNoAccent_CheckedChanged(sender As Object, e As EventArgs) Handles chkNoAccent.CheckedChanged
        Call ProcessPreview()
    End Sub

    Private Sub txtNewExtension_TextChanged(sender As Object, e As EventArgs) Handles txtNewExtension.TextChanged
        'Remove illegal characrers
        Call RemoveIllegalChar(txtNewExtension)

        Call ProcessPreview()
    End Sub

    Private Sub txtDeleteCaracters_TextChanged(sender As Object, e As EventArgs) Handles txtDeleteCharacters.TextChanged
        ' Characters to delete go straight to the preview without passing through
        ' RemoveIllegalChar.
        Call ProcessPreview()
    End Sub

    Private Sub rdKeepLength_CheckedChanged(sender As Object, e As EventArgs) Handles rdKeepLength.CheckedChanged
        ' rdKeepLength has no controls of its own, so only the preview is rebuilt.
        Call ProcessPreview()
    End Sub

    Private Sub cmbCompleteWith_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCompleteWith.SelectedIndexChanged
        'Remove illegal characrers
        Call RemoveIllegalChar(cmbCompleteWith)

        Call ProcessPreview()
    End Sub

    Private Sub numTruncate_ValueChanged(sender As Object, e As EventArgs) Handles numTruncate.ValueChanged
        Call ProcessPreview()
    End Sub

    Private Sub numForceLenght_ValueChanged(sender As Object, e As EventArgs) Handles numForceLenght.ValueChanged
        Call ProcessPreview()
    End Sub

    Private Sub numTruncateFirst_ValueChanged(sender As Object, e As EventArgs) Handles numTruncateFirst.ValueChanged
        Call ProcessPreview()
    End Sub

    Private Sub numTruncateLast_ValueChanged(sender As Object, e As EventArgs) Handles numTruncateLast.ValueChanged
        Call ProcessPreview()
    End Sub

    Private Sub numDeleteFrom_ValueChanged(sender As Object, e As EventArgs) Handles numDeleteFrom.ValueChanged
        Call ProcessPreview()
    End Sub

    Private Sub numDeleteLength_ValueChanged(sender As Object, e As EventArgs) Handles numDeleteLength.ValueChanged
        Call ProcessPreview()
    End Sub

    Private Sub numReplaceFrom_ValueChanged(sender As Object, e As EventArgs) Handles numReplaceFrom.ValueChanged
        Call ProcessPreview()
    End Sub

    Private Sub txtReplaceBy_TextChanged(sender As Object, e As EventArgs) Handles txtReplaceBy.TextChanged
        'Remove illegal characrers
        Call RemoveIllegalChar(txtReplaceBy)

        Call ProcessPreview()
    End Sub

    Private Sub numInsertFrom_ValueChanged(sender As Object, e As EventArgs) Handles numInsertFrom.ValueChanged
        Call ProcessPreview()
    End Sub

    Private Sub txtInsertFrom_TextChanged(sender As Object, e As EventArgs) Handles txtInsertFrom.TextChanged
        'Remove illegal characrers
        Call RemoveIllegalChar(txtInsertFrom)

        Call ProcessPreview()
    End Sub

    Private Sub chkReplaceFillWith_CheckedChanged(sender As Object, e As EventArgs) Handles chkReplaceFillWith.CheckedChanged
        ' Here the fill combo follows this box alone; chkReplaceFrom_CheckedChanged also requires
        ' replace-from to be checked.
        cmbReplaceFillWith.Visible = chkReplaceFillWith.Checked

        Call ProcessPreview()
    End Sub

    Private Sub cmbReplaceFillWith_TextChanged(sender As Object, e As EventArgs) Handles cmbReplaceFillWith.TextChanged
        Call ProcessPreview()
    End Sub

    Private Sub chkReplaceKeepSameLength_CheckedChanged(sender As Object, e As EventArgs) Handles chkReplaceKeepSameLength.CheckedChanged
        Call ProcessPreview()
    End Sub

    ''' <summary>
    ''' Works on a TextBox or a ComboBox through late binding on Object. Setting Text moves the
    ''' caret, so the position saved beforehand is restored and typing continues where it was.
    ''' </summary>
    Private Sub RemoveIllegalChar(ByRef thisControl As Object) 'TextBox, ComboBox)
        Dim ss As Integer

        'Save initial option
        ss = thisControl.SelectionStart

        'Remove illegal characrers
        thisControl.Text = RemoveIllegalFileCharacters(thisControl.Text)

        'Reset selection
        thisControl.SelectionStart = ss

    End Sub

    ''' <summary>
    ''' The replacement text is cleaned, but there is no rebuild; it takes effect only once the pair
    ''' is added to the list.
    ''' </summary>
    Private Sub txtReplaceWith_TextChanged(sender As Object, e As EventArgs) Handles txtReplaceWith.TextChanged
        'Remove illegal characrers
        Call RemoveIllegalChar(txtReplaceWith)
    End Sub

    Private Sub cmbReplaceFillWith_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbReplaceFillWith.SelectedIndexChanged
        'Remove illegal characrers
        Call RemoveIllegalChar(cmbReplaceFillWith)

        Call ProcessPreview()
    End Sub

    ''' <summary>
    ''' Validates the destination folder. An invalid or missing path gets red text and a disabled
    ''' process button; an existing folder gets black text, an enabled button and a rebuild.
    ''' </summary>
    Private Sub txtDestinationPath_TextChanged(sender As Object, e As EventArgs) Handles txtDestinationPath.TextChanged

        Try
            ' Any exception, for example from an empty or malformed path, ends in the Catch branch
            ' with the same red, disabled state.
            Dim outputDirectory As New DirectoryInfo(txtDestinationPath.Text)
            If outputDirectory.Exists = True Then

                'If copy or move, check that directories are not identical
                If rdFileMove.Checked = True Then
                    ' For a move, the destination is compared case-insensitively with the folder
                    ' of the first listed file, with and without a trailing backslash. A file in
                    ' C:\Docs makes both C:\docs and C:\DOCS\ refused.
                    If (pArgs.renameList(0).oldFile.DirectoryName.ToUpper = txtDestinationPath.Text.ToUpper) Or (pArgs.renameList(0).oldFile.DirectoryName.ToUpper & "\" = txtDestinationPath.Text.ToUpper) Then
                        'Both directories are identiucal: error
                        txtDestinationPath.ForeColor = Color.Red
                        btnDoProcess.Enabled = False
                        Exit Sub
                    End If
                End If

                If IsNothing(outputDirectory.GetFiles) Then
                    btnDoProcess.Enabled = True
                End If
                txtDestinationPath.ForeColor = Color.Black
                btnDoProcess.Enabled = True
                Call ProcessPreview()
            Else
                txtDestinationPath.ForeColor = Color.Red
                btnDoProcess.Enabled = False

            End If
        Catch
            txtDestinationPath.ForeColor = Color.Red
            btnDoProcess.Enabled = False

        End Try
    End Sub

    ''' <summary>
    ''' Writes the preview as semicolon-separated lines in UTF-8: two header lines, then one line
    ''' per preview row.
    ''' </summary>
    Private Sub btnPreviewExport_Click(sender As Object, e As EventArgs) Handles btnPreviewExport.Click
        Dim exportList() As String
        Dim previewRenameItem As ListViewItem
        Dim exportFileName As String
        Dim currentLine As Integer
        Dim i As Integer

        If dlgListExport.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The header takes slots 0 and 1 and the items start at slot 2, so the array holds
            ' Count + 2 strings; with 3 items that is slots 0 to 4.
            ReDim exportList(lvRenamePreview.Items.Count + 1)
            currentLine = 2
            'Build export file header
            exportList(0) = apiMessages_399
            exportList(1) = apiMessages_400
            exportList(1) &= apiMessages_401

            'List items
            For Each previewRenameItem In lvRenamePreview.Items
                ' Each row starts with five text columns, the item Text and SubItems 1 to 4, each
                ' passed through CSVEncapsulate.
                exportList(currentLine) = CSVEncapsulate(previewRenameItem.Text) & ";" _
                            & CSVEncapsulate(previewRenameItem.SubItems(1).Text) & ";" _
                            & CSVEncapsulate(previewRenameItem.SubItems(2).Text) & ";" _
                            & CSVEncapsulate(previewRenameItem.SubItems(3).Text) & ";" _
                            & CSVEncapsulate(previewRenameItem.SubItems(4).Text)

                ' The Tag is read as a bit set. i runs 1, 2, 4 up to 1024, which is eleven bits,
                ' and each bit adds one column holding apiMessages_1088 when set and
                ' apiMessages_1089 otherwise. A Tag of 5 marks the first and third of those
                ' columns.
                i = 1
                While i < 1025
                    If previewRenameItem.Tag And i Then
                        exportList(currentLine) &= ";" & CSVEncapsulate(apiMessages_1088)
                    Else
                        exportList(currentLine) &= ";" & CSVEncapsulate(apiMessages_1089)
                    End If
                    i *= 2
                End While
                currentLine += 1
            Next

            'Save contents
            exportFileName = dlgListExport.FileName
            ' WriteAllLines replaces any existing file at the chosen path.
            File.WriteAllLines(exportFileName, exportList, Encoding.UTF8)

            ' On Yes, the new file is opened through ExecuteProcess in the program associated with
            ' its type.
            If MsgBox(apiMessages_402, vbYesNo + vbQuestion, apiMessages_403) = MsgBoxResult.Yes Then
                'Open comma-delimited file
                Call ExecuteProcess(exportFileName)
            End If
        End If
    End Sub

End Class
