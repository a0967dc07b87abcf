Imports System.IO

Partial Public Class frmFileManager
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Status values combine with Or. Bits 1 to 16 are used as literals: 1 source missing, 2 target
    ''' exists, 4 target listed twice, 8 path over 260 characters, 16 new path equal to old path.
    ''' </summary>
    Public fileList As List(Of String)
    Private Const RENAME_COULDNOTREMOVE = &H20
    Private Const RENAME_COULDNOTREPLACE = &H40
    Private Const RENAME_COULDNOTINSERT = &H80
    Private Const RENAME_COULDNOTTRUNCATE = &H100
    Private Const RENAME_ERRORONPROCESS = &H200
    Private Const RENAME_NAMEISAMBIGOUS = &H400
    ' Hors de la liste apiMessages_401 : le rapport le dit par apiMessages_758.
    Private Const RENAME_MARKERSNOTFOUND = &H800

    Private abortProcess As Boolean
    Private renameList As List(Of RenameItem)
    Private pArgs As ProcessArguments

#Region "Table version BackgroundWorker functions"

    ''' <summary>
    ''' Builds one RenameItem per file and per requested action, so a file with both rename and move
    ''' set gives two items. Rename items get the computed name, and each option that could not be
    ''' applied becomes a status bit. Move and copy items target newDirectory. Delete items have no
    ''' new file.
    ''' </summary>
    Private Sub bgwListBuild_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwListBuild.DoWork

        ' This local hides the field of the same name. The list built below is stored on the
        ' object passed as the worker argument.
        Dim pArgs As ProcessArguments = e.Argument

        Dim newBase As String
        Dim currentBase As Integer
        Dim z As Integer
        Dim y As Integer
        Dim y1 As Integer
        Dim holderSeparatorNumeric As String
        Dim separatorDigit As String
        Dim numberText As String
        Dim oldFile As FileInfo
        Dim virtualNewFile As String
        Dim renameStatus As Integer
        Dim forceLengthBuffer As Char
        Dim x As Integer
        Dim sReplace As String
        Dim m As RenameItem

        'Launch base checks
        If IsNothing(pArgs.fileList) Then
            e.Cancel = True
            Exit Sub
        End If

        pArgs.renameList = New List(Of RenameItem)

        ' Example: numMinDigits 3 gives the mask "000", so 7 renders as "007".
        newBase = StrDup(pArgs.numMinDigits, "0")
        holderSeparatorNumeric = "0"

        currentBase = pArgs.numNumberFrom

        separatorDigit = pArgs.cmbThousandSeparator

        For Each f As String In pArgs.fileList

            ' A pending cancel stops at the next file and leaves renameList partly built.
            If bgwListBuild.CancellationPending Then
                e.Cancel = True
            End If
            If e.Cancel Then Exit Sub

            If pArgs.renameFile Then

                'Create current number
                If pArgs.maskNumber Then
                    'Number is masked with a * symbol
                    numberText = "*"
                    renameStatus = 0
                Else
                    'Common processing of incremental value
                    Dim currentValue As String
                    currentValue = newBase
                    renameStatus = 0
                    'Add multiple tens if currentBase larger
                    y = Len(Format(currentBase, "0"))
                    If y > Len(currentValue) Then
                        'Add new tens
                        currentValue = StrDup(y - Len(currentValue), "#") & currentValue
                    End If
                    'Add thousand separators if setup
                    If Len(separatorDigit) Then
                        'Adds as many thousand separator digits as necessary
                        currentValue = currentValue & StrDup(Len(currentValue) \ 3, holderSeparatorNumeric)
                        'Insert the separator and move the first digit(s) if any
                        y = Len(currentValue) - 3
                        ' Spaces go every four characters counting back from the end, which leaves
                        ' three digit slots between them. y1 keeps the last position written.
                        Do While y >= 1
                            Mid(currentValue, y, 1) = " "
                            y1 = y
                            y -= 4
                        Loop
                        ' A space on the first character would put a separator before the number,
                        ' so it is dropped. Example: 3 digits gives "0000", then " 000", then
                        ' "000".
                        If y1 = 1 Then
                            currentValue = Mid(currentValue, 2)
                        End If
                    End If
                    'Argument "FORMAT" makes the rendered text right corresponding at the mask length
                    numberText = Format(currentBase, currentValue)

                    'Only replace blank characters by separators at final (thus the use of ReplaceBy)
                    If Len(separatorDigit) Then
                        ' Spaces stand in for the separator in the mask so that a separator such
                        ' as "." or "," is not read by Format as a decimal or grouping symbol.
                        ' This runs before the number prefix and suffix are added, so spaces typed
                        ' in those stay as they are.
                        numberText = numberText.Replace(" ", separatorDigit)
                    End If

                    'Add prefix & sufix
                    numberText = pArgs.txtNumberPrefix & numberText & pArgs.txtNumberSuffix

                    'Increment file counter
                    currentBase = currentBase + 1

                End If

                oldFile = New FileInfo(f)

                'Check if OK original file exists in the right directory
                If oldFile.Exists Then
                Else
                    ' Processing goes on for a missing file so that it still shows in the preview
                    ' with bit 1.
                    renameStatus = renameStatus Or 1
                End If

                'Determine new filename - part 1 : number
                virtualNewFile = oldFile.DirectoryName & "\"
                'Number before prefix if set
                If pArgs.rdNumberBeforePrefix Then
                    virtualNewFile = virtualNewFile & numberText
                End If
                'Add prefix
                virtualNewFile = virtualNewFile & pArgs.txtPrefix
                'Number after prefix if ser
                If pArgs.rdNumberAfterPrefix Then
                    virtualNewFile = virtualNewFile & numberText
                End If

                If pArgs.chkUseFileName Then

                    'Determine new filename - Part 2 : file name (without path & extension)
                    'Start with complete filename
                    sReplace = oldFile.Name

                    'Removes file extension if any
                    If Len(oldFile.Extension) Then
                        sReplace = Mid(sReplace, 1, Len(sReplace) - Len(oldFile.Extension))
                    End If

                    'Truncates at start if set
                    If pArgs.chkTruncateFirst Then
                        ' Example: "holiday" with 3 gives "iday". A name no longer than the count
                        ' becomes empty.
                        If Len(sReplace) > pArgs.numTruncateFirst Then
                            '+1 to compensate system behavior that truncates at the End
                            sReplace = Mid(sReplace, pArgs.numTruncateFirst + 1)
                        Else
                            sReplace = ""
                        End If
                    End If

                    'Truncates at end if set
                    If pArgs.chkTruncateLast Then
                        ' Example: "holiday" with 3 gives "hold". A name exactly the count long
                        ' also becomes empty.
                        If Len(sReplace) >= pArgs.numTruncateLast Then
                            sReplace = Mid(sReplace, 1, Len(sReplace) - pArgs.numTruncateLast)
                        Else
                            sReplace = ""
                        End If
                    End If

                    If pArgs.rdForceLength Then
                        'Shift calculation is automatically made by the length
                        If Len(sReplace) > pArgs.numForceLength Then
                            'Too long, truncate
                            sReplace = Mid(sReplace, 1, pArgs.numForceLength)
                        ElseIf Len(sReplace) < pArgs.numForceLength Then
                            'Too short, complete
                            sReplace = sReplace & StrDup(pArgs.numForceLength - Len(sReplace), CChar(pArgs.cmbCompleteWith))
                        End If
                    End If

                    'Delete character from given position if set
                    If pArgs.chkDeleteFrom Then
                        'Validation
                        If Len(sReplace) > pArgs.numDeleteFrom + 1 Then
                            ' Positions are 1-based. Example: "photograph" from 3 for 4 gives
                            ' "phraph". When the range runs past the end and the start is above 2,
                            ' everything from the start onward is dropped.
                            If pArgs.numDeleteFrom + pArgs.numDeleteLength <= Len(sReplace) Then
                                sReplace = sReplace.Remove(pArgs.numDeleteFrom - 1, pArgs.numDeleteLength)
                            Else
                                If pArgs.numDeleteFrom > 2 Then
                                    'Nothing to delete, remove everything after
                                    sReplace = Mid(sReplace, 1, pArgs.numDeleteFrom - 1)
                                End If
                            End If
                        Else
                            renameStatus = renameStatus Or RENAME_COULDNOTREMOVE
                        End If
                    End If

                    'Replaces text in file from given position
                    If pArgs.chkReplaceFrom Then
                        ' x keeps the length before replacing, for the keep-same-length option
                        ' below.
                        x = Len(sReplace)
                        'CASE 1 : Text is replaced like usual.
                        If pArgs.numReplaceFrom + Len(pArgs.txtReplaceBy) < Len(sReplace) + 1 Then
                            ' The Mid statement overwrites in place and never changes the length.
                            ' Example: "report" from 2 with "EP" gives "rEPort".
                            Mid(sReplace, pArgs.numReplaceFrom, Len(pArgs.txtReplaceBy)) = pArgs.txtReplaceBy
                            'CASE 2 : Text is replaced and filled with fillchars.
                        ElseIf pArgs.chkReplaceFillWith Then
                            'Testing the FillWithChar is the character is initialized
                            forceLengthBuffer = pArgs.cmbReplaceFillWith
                            'Complete in right hand
                            If pArgs.numReplaceFrom - 1 > Len(sReplace) Then
                                ' Example: "ab" from 5 with fill "-" and text "X" gives "ab--X".
                                sReplace = sReplace & StrDup(pArgs.numReplaceFrom - Len(sReplace) - 1, forceLengthBuffer)
                            Else
                                'This condition OK when ReplaceFrom is Len(sReplace)+1 -> Truncate String
                                sReplace = Mid(sReplace, 1, pArgs.numReplaceFrom - 1)
                            End If
                            'Add replacing text
                            sReplace = sReplace & pArgs.txtReplaceBy

                            'CASE 3 : Text is replaced but not fully. String is truncated from ReplaceFrom.
                        ElseIf pArgs.numReplaceFrom < Len(sReplace) + 1 Then
                            'CASE Replace From = 1
                            'CASE Replace From > 1
                            If pArgs.numReplaceFrom > 1 Then
                                'Executes replacement
                                sReplace = Mid(sReplace, 1, pArgs.numReplaceFrom - 1) & pArgs.txtReplaceBy
                            Else
                                'Executes global replacement
                                sReplace = pArgs.txtReplaceBy
                            End If
                        Else
                            'CASE 4 : Error! Can't replace anything anywhere.
                            renameStatus = renameStatus Or RENAME_COULDNOTREPLACE
                        End If

                        'Truncate at keep length if said so
                        If pArgs.chkReplaceKeepSameLength Then
                            ' This only shortens. A result shorter than the original is not
                            ' padded.
                            sReplace = Mid(sReplace, 1, x)
                        End If
                    End If

                    'Inserts text in file at given position
                    If pArgs.chkInsertFrom Then
                        ' The position is 1-based and must fall on an existing character, so
                        ' appending at the end is flagged instead. Example: "abc" at 2 with "X"
                        ' gives "aXbc".
                        If pArgs.numInsertFrom <= Len(sReplace) Then
                            sReplace = sReplace.Insert(pArgs.numInsertFrom - 1, pArgs.txtInsertFrom)
                        Else
                            renameStatus = renameStatus Or RENAME_COULDNOTINSERT
                        End If
                    End If

                    'Truncates filename if set
                    If pArgs.rdTruncate Then
                        ' A name already at or under the limit is flagged as not applied and left
                        ' unchanged.
                        If Len(sReplace) > pArgs.numTruncate Then
                            sReplace = Mid(sReplace, 1, pArgs.numTruncate)
                        Else
                            renameStatus = renameStatus Or RENAME_COULDNOTTRUNCATE
                        End If
                    End If

                    'Delete characters if set
                    If pArgs.chkDeleteCharacters And Len(pArgs.txtDeleteCharacters) Then
                        ' Each character of the set is removed wherever it occurs, matching case.
                        For z = 1 To Len(pArgs.txtDeleteCharacters)
                            sReplace = sReplace.Replace(Mid(pArgs.txtDeleteCharacters, z, 1), "")
                        Next
                    End If

                    'Makes replace
                    If pArgs.chkReplace AndAlso IsNothing(pArgs.replaceFrom) = False Then
                        ' replaceFrom and replaceBy are paired by index and applied in order, so a
                        ' later pair sees the output of earlier ones.
                        x = 0
                        For Each sbuffer As String In pArgs.replaceFrom
                            sReplace = sReplace.Replace(sbuffer, pArgs.replaceBy(x))
                            x += 1
                        Next
                    End If

                    'Convert to lower case
                    If pArgs.chkToLowerCase Then
                        sReplace = sReplace.ToLower
                    End If

                    'Convert to upper case
                    If pArgs.chkToUpperCase Then
                        sReplace = sReplace.ToUpper
                    End If

                    'Remove accents
                    If pArgs.chkNoAccent Then
                        sReplace = FileNameNormalize(sReplace)
                    End If

                    virtualNewFile = virtualNewFile & sReplace

                End If

                'Number before suffix if set
                If pArgs.rdNumberBeforeSuffix Then
                    virtualNewFile = virtualNewFile & numberText
                End If

                'Add suffix
                virtualNewFile = virtualNewFile & pArgs.txtSuffix

                'Number after suffix if ser
                If pArgs.rdNumberAfterSuffix Then
                    virtualNewFile = virtualNewFile & numberText
                End If

                'Extension setup
                'If new extension is impossed
                If pArgs.chkExtentionReplace Then
                    'extension is different than nothing
                    If Len(pArgs.txtNewExtension) Then
                        'If dot is included with extension, not duplicating dot character
                        If Mid(pArgs.txtNewExtension, 1, 1) <> "." Then virtualNewFile = virtualNewFile & "."
                        virtualNewFile = virtualNewFile & pArgs.txtNewExtension
                    End If
                ElseIf pArgs.chkExtensionLowerCase Then
                    virtualNewFile = virtualNewFile & oldFile.Extension.ToLower
                ElseIf pArgs.chkExtensionUpperCase Then
                    virtualNewFile = virtualNewFile & oldFile.Extension.ToUpper
                Else
                    'Other options
                    virtualNewFile = virtualNewFile & oldFile.Extension
                End If

                'Create new rename item
                m = New RenameItem
                m.oldFile = New FileInfo(f)
                ' A masked path still holds "*", which is not valid in a Windows file name, so
                ' only the text is kept until the second pass builds newFile.
                If pArgs.maskNumber Then
                    m.virtualNewFile = virtualNewFile
                Else
                    m.newFile = New FileInfo(virtualNewFile)
                End If
                m.renameStatus = renameStatus
                m.sortOption = pArgs.cmbSortOrder
                pArgs.renameList.Add(m)

            End If

            If pArgs.moveFile Or pArgs.copyFile Then
                'Move file

                renameStatus = 0

                'Create new file item
                m = New RenameItem
                m.oldFile = New FileInfo(f)

                'Check if OK original file exists in the right directory
                If m.oldFile.Exists Then
                    sReplace = m.oldFile.Name
                    ' Only the name is kept, so the target is the same file name inside
                    ' newDirectory.
                    virtualNewFile = pArgs.newDirectory & "\" & sReplace
                    m.newFile = New FileInfo(virtualNewFile)
                    'Check if the name does not already exist
                    If m.newFile.Exists Then
                        renameStatus = renameStatus Or 2
                    End If
                Else
                    renameStatus = renameStatus Or 1
                End If

                m.renameStatus = renameStatus
                pArgs.renameList.Add(m)

            End If

            If pArgs.deleteFile Then
                'Delete file

                renameStatus = 0

                'Create new rename item
                m = New RenameItem
                m.oldFile = New FileInfo(f)

                'Check if OK original file exists
                If m.oldFile.Exists Then
                    ' With no new file, the item has no new path, so the duplicate and length
                    ' checks in the preview skip it.
                    m.newFile = Nothing
                Else
                    renameStatus = renameStatus Or 1
                End If

                m.renameStatus = renameStatus
                pArgs.renameList.Add(m)

            End If

        Next

        If e.Cancel = False Then
            If pArgs.renameFile Then
                'Masknumber business only applies to rename
                If pArgs.cmbSortOrder Then
                    pArgs.renameList.Sort(New rItemComparer(pArgs.cmbSortOrder))
                End If

                If pArgs.maskNumber Then
                    'Numbering integrated in the new filename must be recalculated after ordering, as it depends upon the rank in the final sort order
                    currentBase = pArgs.numNumberFrom
                    For Each renameEntry As RenameItem In pArgs.renameList
                        'Proceeds to cancel if it is asked
                        If e.Cancel Then Exit Sub
                        If abortProcess Then Exit Sub
                        'Common processing of incremental value

                        Dim currentValue As String
                        currentValue = newBase
                        renameStatus = 0
                        'Add multiple tens if currentBase larger
                        y = Len(Format(currentBase, "0"))
                        If y > Len(currentValue) Then
                            'Add new tens
                            currentValue = StrDup(y - Len(currentValue), "#") & currentValue
                        End If
                        'Add thousand separators if setup
                        If Len(separatorDigit) Then
                            'Adds as many thousand separator digits as necessary
                            currentValue = currentValue & StrDup(Len(currentValue) \ 3, holderSeparatorNumeric)
                            'Insert the separator and move the first digit(s) if any
                            y = Len(currentValue) - 3
                            Do While y >= 1
                                Mid(currentValue, y, 1) = " "
                                y1 = y
                                y -= 4
                            Loop
                            If y1 = 1 Then
                                currentValue = Mid(currentValue, 2)
                            End If
                        End If
                        'Argument "FORMAT" makes the rendered text right corresponding at the mask length
                        numberText = Format(currentBase, currentValue)

                        'Only replace blank characters by separators at final (thus the use of ReplaceBy)
                        If Len(separatorDigit) Then
                            numberText = numberText.Replace(" ", separatorDigit)
                        End If

                        'Add prefix & sufix
                        numberText = pArgs.txtNumberPrefix & numberText & pArgs.txtNumberSuffix

                        'Increment file counter
                        currentBase = currentBase + 1

                        ' Every "*" in the path takes the number. The number prefix and suffix are
                        ' included here, as in the unmasked branch.
                        renameEntry.virtualNewFile = renameEntry.virtualNewFile.Replace("*", numberText)
                        renameEntry.newFile = New FileInfo(renameEntry.virtualNewFile)
                    Next
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Fills the preview from renameList, adds the checks that need the whole list, colours the
    ''' cells and totals the problems. Nothing is shown if the worker was cancelled or abortProcess
    ''' is set.
    ''' </summary>
    Private Sub bgwListBuild_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwListBuild.RunWorkerCompleted

        Dim lProcessedOK As Integer
        Dim fileCounter As Integer
        Dim lDouble As Integer
        Dim previewNumber As Integer
        Dim lNameConflict As Integer
        Dim lNotApplied As Integer
        Dim lNothingChanges As Integer
        Dim lStatus As Integer
        Dim oldName As String
        Dim oldPath As String
        Dim newPath As String
        Dim newName As String
        Dim newNameDrop As String
        Dim oldNameDrop As String
        Dim detailledStatus As String
        Dim seenNewPaths As List(Of String)

        If IsNothing(e.Error) AndAlso e.Cancelled = False And abortProcess = False Then

            seenNewPaths = New List(Of String)

            lProcessedOK = 0
            'Add new items to file system list
            lvRenamePreview.BeginUpdate()
            lvRenamePreview.Items.Clear()

            ' Row numbers start at the number chosen for the first file, whatever the item type.
            previewNumber = CInt(numNumberFrom.Value)

            For Each renameEntry As RenameItem In pArgs.renameList
                If abortProcess Then
                    abortProcess = False
                    Exit Sub
                End If
                lStatus = renameEntry.renameStatus
                lvRenamePreview.Items.Add(Format(previewNumber, "### ### ### ### ##0"))
                lvRenamePreview.Items.Item(lvRenamePreview.Items.Count - 1).UseItemStyleForSubItems = False
                previewNumber += 1
                oldName = renameEntry.oldFile.Name
                oldPath = renameEntry.oldFile.FullName
                If IsNothing(renameEntry.newFile) Then
                    newPath = ""
                    newName = ""
                Else
                    newPath = renameEntry.newFile.FullName
                    newName = renameEntry.newFile.Name
                End If
                If IsNothing(renameEntry.newFile) Then
                    newNameDrop = ""
                Else
                    'Removes extension if any
                    newNameDrop = renameEntry.newFile.Name
                    If Len(renameEntry.newFile.Extension) Then
                        newNameDrop = Mid(newNameDrop, 1, Len(newNameDrop) - Len(renameEntry.newFile.Extension))
                    End If
                End If
                'Removes extension if any
                oldNameDrop = renameEntry.oldFile.Name
                If Len(renameEntry.oldFile.Extension) Then
                    oldNameDrop = Mid(oldNameDrop, 1, Len(oldNameDrop) - Len(renameEntry.oldFile.Extension))
                End If
                detailledStatus = ""
                ' Flags a new name that ends in "_" and three digits when its last four characters
                ' differ from those of the old name. Both names are taken without extension and
                ' must be longer than four characters. Example: "report" renamed "report_007" is
                ' flagged; "scan_001" kept as "scan_001" is not.
                If Len(newNameDrop) > 4 AndAlso
                    Mid(newNameDrop, Len(newNameDrop) - 3, 1) = "_" AndAlso
                    Mid(newNameDrop, Len(newNameDrop) - 2) Like "###" AndAlso
                    Len(oldNameDrop) > 4 AndAlso
                    Mid(oldNameDrop, Len(oldNameDrop) - 3) <> Mid(newNameDrop, Len(newNameDrop) - 3) Then
                    'Numeric enumerators are not ok for file name, must be XXXX_### format only.
                    detailledStatus &= apiMessages_404
                    lStatus = lStatus Or RENAME_NAMEISAMBIGOUS
                End If
                lvRenamePreview.Items.Item(lvRenamePreview.Items.Count - 1).SubItems.Add(oldName)
                If Len(newName) Then
                    lvRenamePreview.Items.Item(lvRenamePreview.Items.Count - 1).SubItems.Add(newName)
                Else
                    'New filename is empty !
                    lvRenamePreview.Items.Item(lvRenamePreview.Items.Count - 1).SubItems.Add(apiMessages_405)
                End If
                If IsNothing(renameEntry.newFile) Then
                    lvRenamePreview.Items.Item(lvRenamePreview.Items.Count - 1).SubItems.Add(" ")
                Else
                    lvRenamePreview.Items.Item(lvRenamePreview.Items.Count - 1).SubItems.Add(renameEntry.newFile.DirectoryName)
                End If
                ' The length counts the whole path, directory included.
                If Len(newPath) > 260 Then
                    'File name is too long, under Windows, more than 260 characters is forbidden !
                    lStatus = lStatus Or 8
                    detailledStatus &= apiMessages_406
                End If
                ' The comparison is case-sensitive, so a case-only rename is not caught here but
                ' by the existence test below.
                If newPath = oldPath Then
                    'New path is duplicate with old one
                    lStatus = lStatus Or 16
                    detailledStatus &= apiMessages_407
                End If
                ' And binds tighter than AndAlso, so Exists is read only when newFile is set. The
                ' test runs only when the paths differ and the target exists. Dir returns the
                ' source name as stored on disk, so bit 2 is set when the target has the source's
                ' name apart from case. This covers a case-only rename or a move onto a file with
                ' the same name.
                If IsNothing(renameEntry.newFile) = False AndAlso
                   renameEntry.newFile.Exists And
                   (lStatus And 16) = 0 Then
                    'Duplicate test is successive rename cases A > B, B > A
                    If Dir(renameEntry.oldFile.FullName, FileAttribute.Normal).ToUpper = renameEntry.newFile.Name.ToUpper Then
                        lStatus = lStatus Or 2
                        detailledStatus &= apiMessages_408
                    End If
                End If
                ' Every path after its first occurrence gets bit 4, while the first occurrence
                ' keeps its status. Items with no new file, such as deletions, are skipped.
                If Len(newPath) Then
                    If seenNewPaths.IndexOf(newPath) > -1 Then
                        lStatus = lStatus Or 4
                        detailledStatus &= apiMessages_409
                    End If
                    seenNewPaths.Add(newPath)
                End If

                ' Stored back so the item carries the bits found here along with those set while
                ' the list was built.
                renameEntry.renameStatus = lStatus

                ' The blocks below run in this order, so a later colour replaces an earlier one on
                ' the same cell: red for bits 4 and 8 wins over orange, yellow and green. lDouble
                ' counts bits 1, 4 and 8 separately, so one file can add up to three.
                If lStatus And 1 Then
                    'File didn't exist
                    lvRenamePreview.Items.Item(lvRenamePreview.Items.Count - 1).SubItems(1).BackColor = Color.Red
                    detailledStatus &= apiMessages_410
                    lDouble += 1
                End If
                If lStatus And 16 Then
                    'Files to process are identical: Old & New names are strictly equal. Don't rename !
                    lvRenamePreview.Items.Item(lvRenamePreview.Items.Count - 1).SubItems(1).BackColor = Color.LightGreen
                    lvRenamePreview.Items.Item(lvRenamePreview.Items.Count - 1).SubItems(2).BackColor = Color.LightGreen
                    lNothingChanges += 1
                End If
                ' 480 is 32 + 64 + 128 + 256, meaning that a remove, replace, insert or truncate
                ' option could not be applied.
                If lStatus And 480 Then
                    'Some renaming options could not be applied
                    detailledStatus &= apiMessages_411
                    lvRenamePreview.Items.Item(lvRenamePreview.Items.Count - 1).SubItems(2).BackColor = Color.Yellow
                    lNotApplied += 1
                End If
                If lStatus And 2 Then
                    'Successive rename case A to A has been found. Windows don't makes rename if the case is not the same as the original one
                    lvRenamePreview.Items.Item(lvRenamePreview.Items.Count - 1).SubItems(2).BackColor = Color.Orange
                    lNameConflict += 1
                End If
                If lStatus And RENAME_NAMEISAMBIGOUS Then
                    'Numeric enumerators are not ok for file name, must be XXXX_### format only.
                    lvRenamePreview.Items.Item(lvRenamePreview.Items.Count - 1).SubItems(2).BackColor = Color.Orange
                    lNameConflict += 1
                End If
                If lStatus And 4 Then
                    'File named like an already existing one. Don't rename !
                    lvRenamePreview.Items.Item(lvRenamePreview.Items.Count - 1).SubItems(2).BackColor = Color.Red
                    lDouble += 1
                End If
                If lStatus And 8 Then
                    'Path is too long
                    lvRenamePreview.Items.Item(lvRenamePreview.Items.Count - 1).SubItems(2).BackColor = Color.Red
                    lDouble += 1
                End If
                lvRenamePreview.Items.Item(lvRenamePreview.Items.Count - 1).SubItems.Add(detailledStatus)
                lvRenamePreview.Items.Item(lvRenamePreview.Items.Count - 1).Tag = lStatus

                fileCounter += 1
                lProcessedOK += 1
            Next
            lvRenamePreview.EndUpdate()
            lblFileCount.Text = Format(fileCounter, "### ##0") & apiMessages_412

            lblConflictStatus.Text = Format(lDouble, "### ##0") & apiMessages_413 & Format(lNameConflict, "### ##0") & apiMessages_414 & Format(lNotApplied, "### ##0") & apiMessages_415 & Format(lNothingChanges, "### ##0") & apiMessages_416

            ' Only bits 1, 4 and 8 show the warning icon; orange, yellow and green rows do not.
            If lDouble Then
                pctConflictWarning.Visible = True
            Else
                pctConflictWarning.Visible = False
            End If
            pgbUpdating.Visible = False
            lblFileCount.Visible = True
            lblConflictStatus.Visible = True
            btnPreviewExport.Visible = True
        End If

        If IsNothing(e.Error) = False Then
            pgbUpdating.Visible = False
        End If

        ' This is cleared even after a cancel, so the next build does not start aborted.
        abortProcess = False

    End Sub

#End Region

End Class
