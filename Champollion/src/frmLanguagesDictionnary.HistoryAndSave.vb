' Handles the edit-and-history side of the language dictionary. It merges two selected entries
' through a compare dialog, picks a parent language from outside the entry's own descendants,
' shows, restores and deletes past versions, and saves edits. Rows of dbLanguages with
' languageEntryVersion 0 are the current entries of the language in currentLanguageCode. Rows with
' a higher number are history copies, linked to their entry through the normalized name in
' languageNameUCD. An entry travels as a List(Of String) whose indexes 1 to 13 follow the INSERT
' column order, with 0 the row ID, 5 the code, 6 the normalized name, 7 the parent code and 11 the
' version. Each change ends with DataFill and reselecting the affected list item.
Option Explicit On

Imports System.Data.OleDb

Partial Public Class frmLanguagesDictionnary
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to the row ID (item 0) of the history entry shown in the history panel.
    ''' </summary>
    Public chosenIndex As String
    Public answer As MsgBoxResult
    ''' <summary>
    ''' Parallel to languagesNames: the code at an index here has its display name at the same index
    ''' there, which the history panel uses to turn a parent code into a name.
    ''' </summary>
    Dim codesIndex As List(Of String)
    Dim languagesNames As List(Of String)

    ''' <summary>
    ''' Merges two selected entries. Both are copied before the compare dialog opens. On OK each
    ''' copy is written to history, then the row whose ID is result item 0 is overwritten with the
    ''' merged values and kept current.
    ''' </summary>
    Private Sub btnLanguageCompare_Click(sender As Object, _
                                        e As EventArgs) Handles btnLanguageCompare.Click
        Dim i As Integer
        Dim frmComp As frmLanguageCompare
        Dim query As String
        Dim results As List(Of String)
        Dim entryFields As List(Of String)
        Dim oldEntryFields As List(Of String)
        Dim selContent As String

        If CheckModified = True Then Exit Sub
        ' SelectedItems(0) and SelectedItems(1) are both read here and below, so two entries must
        ' be selected.
        selContent = lvLanguages.SelectedItems(0).Tag.Item(0)
        selContent = lvLanguages.SelectedItems(1).Tag.Item(0)

        ' Copies, not the Tag lists themselves, go to PushEntryToHistory, which writes the version
        ' into item 11 of the list it gets; the tags stay unchanged and the history rows keep the
        ' values from before the merge.
        entryFields = New List(Of String)
        oldEntryFields = New List(Of String)
        For Each cont As String In lvLanguages.SelectedItems(0).Tag
            entryFields.Add(cont)
        Next cont
        For Each cont As String In lvLanguages.SelectedItems(1).Tag
            oldEntryFields.Add(cont)
        Next cont

        frmComp = New frmLanguageCompare

        frmComp.SetEntries(lvLanguages.SelectedItems(0).Tag, _
                            lvLanguages.SelectedItems(1).Tag, _
                            codesIndex, _
                            languagesNames)
        frmComp.ShowDialog()
        If frmComp.answer = MsgBoxResult.Ok Then
            ' Both old versions are stored before the UPDATE overwrites the row. With history
            ' versions 1 to 3 for the first entry's normalized name, its copy becomes version 4;
            ' the second copy takes the next number for its own name, 5 if the names are equal.
            PushEntryToHistory(entryFields)
            PushEntryToHistory(oldEntryFields)
            results = frmComp.result
            ' When a mainLicence_V2015 object exists, its cryptedUserInfo replaces the source item
            ' (13) written to the row.
            If IsNothing(mainLicence_V2015) = False Then
                results.Item(13) = mainLicence_V2015.cryptedUserInfo
            End If
            ' Each single quote is doubled so text values stay inside their SQL string literals;
            ' languageEntryVersion 0 keeps the updated row current.
            query = "UPDATE dbLanguages SET languageName = '" & results.Item(1).Replace("'", "''") & _
                "', languageNotes = '" & results.Item(3).Replace("'", "''") & _
                "', languageID = '" & results.Item(5).Replace("'", "''") & _
                "', languageNameUCD = '" & results.Item(6).Replace("'", "''") & _
                "', languageFamily = '" & results.Item(7).Replace("'", "''") & _
                "', languageLife = '" & results.Item(9).Replace("'", "''") & _
                "', languageExtension = '" & results.Item(10).Replace("'", "''") & _
                "', languageSource = '" & results.Item(13).Replace("'", "''") & _
                "', languageModificationDate = '" & DateTimeSerialize(Now) & _
                "', languageEntryVersion = 0 WHERE ID=" & results.Item(0)
            SQL_ExecuteCommand(query, dbConnection)
            ' DataFill rebuilds the list from the search text, so the merged entry is found again
            ' by its row ID and selected, focused and scrolled into view.
            DataFill(txtSearch.Text)
            lvLanguages.SelectedItems.Clear()
            For Each lvi As ListViewItem In lvLanguages.Items
                If lvi.Tag.Item(0) = results.Item(0) Then
                    lvi.Selected = True
                    lvi.Focused = True
                    lvi.EnsureVisible()
                    lvLanguages.Select()
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds a space-separated list of firstNodeID and, depth first, of every current entry in the
    ''' current language whose languageFamily names a code already reached; ancestorsList carries
    ''' the codes gathered above this call. Example: if "pic" is the only child of "fr" and has
    ''' none, the inner call returns " pic " and the call for "fr" returns " fr  pic  ". Callers
    ''' search for " code ", so the doubled spaces do no harm.
    ''' </summary>
    Private Function GetDescendantsList(firstNodeID As String, Optional ancestorsList As String = "") As String
        Dim descendantsList As String = " " & firstNodeID
        Dim dataReader As OleDbDataReader
        Dim query As String
        Dim nodeChilds As String

        query = "SELECT languageID FROM dbLanguages WHERE languageFamily='" & _
                    firstNodeID.Replace("'", "''") & _
                    "' AND languageEntryVersion=0 " & _
                    " AND languagelanguageID = '" & currentLanguageCode & "' "
        ' When the query gives Nothing, the result holds just the starting code.
        dataReader = SQL_ExecuteQuery(query, dbConnection)
        If IsNothing(dataReader) = False Then
            If dataReader.HasRows = True Then
                While dataReader.Read = True
                    nodeChilds = dataReader.Item(0).ToString
                    ' A code already in the list or among the ancestors, as a whole code between
                    ' spaces, is not visited again, which stops the recursion if parent links form
                    ' a loop.
                    If InStr(ancestorsList & descendantsList & " ", " " & nodeChilds & " ") = 0 Then
                        descendantsList = descendantsList & " " & GetDescendantsList(nodeChilds, ancestorsList & descendantsList)
                    End If
                End While
            End If
            dataReader.Close()
        End If
        ' descendantsList starts with a space, so this test always holds and the result always
        ' ends with a space, letting the last code match " code " too.
        If descendantsList.Length > 0 Then
            descendantsList = descendantsList & " "
        End If
        Return descendantsList
    End Function

    ''' <summary>
    ''' Offers the current entries as parent candidates, minus the entry itself and its descendants,
    ''' so the chosen parent cannot close a loop in the family tree. The pick is then selected in
    ''' cmbLanguageParent, or added to it first.
    ''' </summary>
    Private Sub btnSeekFamily_Click(sender As Object, _
                                    e As EventArgs) Handles btnSeekFamily.Click
        Dim selectedID As String
        Dim descendants As String
        Dim dataReader As OleDbDataReader
        Dim results As List(Of List(Of String))
        Dim currentRow As List(Of String)
        Dim filterForm As frmLanguagePick
        Dim chosenID As String
        Dim found As Boolean
        Dim comboItm As itemTag
        Dim newItem As itemTag
        Dim i As Integer
        Dim query As String

        ' The root code comes from the selected entry, else the code box, else a suggested code,
        ' so an entry with no stored code still has a root for the descendant search.
        selectedID = lvLanguages.SelectedItems(0).Tag(5)
        If selectedID.Length = 0 Then selectedID = txtLanguageCode.Text
        If selectedID.Length = 0 Then selectedID = SuggestLanguageCode()

        descendants = GetDescendantsList(selectedID)
        query = "SELECT * FROM dbLanguages WHERE languageEntryVersion=0 " & _
                    " AND languagelanguageID = '" & currentLanguageCode & "'"
        dataReader = SQL_ExecuteQuery(query, dbConnection)
        ' With no current rows, no dialog is shown.
        If IsNothing(dataReader) = True Then Exit Sub
        If dataReader.HasRows = False Then Exit Sub
        results = New List(Of List(Of String))
        While dataReader.Read = True
            currentRow = ReaderToStrings(dataReader)
            ' A row is kept only when its code (item 5) is not found as " code " in the list. With
            ' " fr  pic  ", rows "fr" and "pic" are dropped while "pi" stays, because " pi " does
            ' not occur.
            If InStr(descendants, " " & currentRow.Item(5) & " ") = 0 Then
                results.Add(currentRow)
            End If
        End While
        filterForm = New frmLanguagePick
        ' The pick dialog starts filtered by the parent search text and receives the parallel code
        ' and name lists.
        filterForm.txtSearch.Text = txtParentLanguageSearch.Text
        filterForm.SetMode(1, Nothing)
        filterForm.SetData(results, _
                           languagesNames, _
                           codesIndex)
        filterForm.ShowDialog()

        If filterForm.answer = MsgBoxResult.Ok Then
            chosenID = filterForm.chosenIndex
            found = False
            ' An existing combo item whose tag equals the chosen value is selected and no query
            ' runs.
            For Each comboItm In cmbLanguageParent.Items
                If comboItm.tag = chosenID Then
                    found = True
                    cmbLanguageParent.SelectedItem = comboItm
                    Exit For
                End If
            Next comboItm

            dataReader.Close()
            If found = True Then Exit Sub
            ' Otherwise the chosen value is used as a row ID to read name and code. A new combo
            ' item with the formatted name as text and the code as tag is added and selected.
            query = "SELECT languageName,languageID FROM dbLanguages WHERE ID=" & chosenID
            dataReader = SQL_ExecuteQuery(query, dbConnection)
            If IsNothing(dataReader) = True Then Exit Sub
            If dataReader.HasRows = True Then
                If dataReader.Read = True Then
                    newItem = New itemTag(CapitalizeFirstLetter(DBFieldFormat(dataReader.Item(0), ", "), True), dataReader.Item(1).ToString)
                    i = cmbLanguageParent.Items.Add(newItem)
                    cmbLanguageParent.SelectedItem = newItem
                End If
            End If
            dataReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' When exactly one history row is selected, its stored values fill the seven info rows and the
    ''' notes box, and the editing controls and entry list are disabled so the past version is only
    ''' viewed. Any other selection count puts the form back in editing mode.
    ''' </summary>
    Private Sub lvEntryHistory_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvEntryHistory.SelectedIndexChanged
        Dim currentLang As List(Of String)
        Dim i As Integer

        If lvEntryHistory.SelectedItems.Count = 1 Then
            currentLang = lvEntryHistory.SelectedItems(0).Tag
            chosenIndex = currentLang.Item(0)
            lvInfos.Items(0).SubItems(2).Text = CapitalizeFirstLetter(currentLang.Item(1), True)
            lvInfos.Items(1).SubItems(2).Text = CapitalizeFirstLetter(DBFieldFormat(currentLang.Item(1), ", "), True)
            ' Cleared first, so an extent tag (item 10) with no matching combo item leaves the
            ' cell empty instead of keeping the previous label; the life row below works the same
            ' way.
            lvInfos.Items(2).SubItems(2).Text = ""
            If currentLang.Item(10).Length > 0 Then
                For i = 0 To cmbLanguageExtent.Items.Count - 1
                    If cmbLanguageExtent.Items(i).tag = currentLang.Item(10) Then
                        lvInfos.Items(2).SubItems(2).Text = cmbLanguageExtent.Items(i).text
                        Exit For
                    End If
                Next
            End If
            lvInfos.Items(3).SubItems(2).Text = ""
            If currentLang.Item(9).Length > 0 Then
                For i = 0 To cmbLanguageLife.Items.Count - 1
                    If cmbLanguageLife.Items(i).tag = currentLang.Item(9) Then
                        lvInfos.Items(3).SubItems(2).Text = cmbLanguageLife.Items(i).text
                        Exit For
                    End If
                Next
            End If
            lvInfos.Items(4).SubItems(2).Text = currentLang.Item(5)
            If currentLang.Item(7).Length > 0 Then
                ' The parent code is turned into a name through the parallel lists; a code missing
                ' from codesIndex gives -1 and an empty cell.
                i = codesIndex.IndexOf(currentLang.Item(7))
                If i > -1 Then
                    lvInfos.Items(5).SubItems(2).Text = CapitalizeFirstLetter(DBFieldFormat(languagesNames(i), ", "), True)
                Else
                    lvInfos.Items(5).SubItems(2).Text = ""
                End If
            Else
                lvInfos.Items(5).SubItems(2).Text = ""
            End If
            lvInfos.Items(6).SubItems(2).Text = GetUserLabel(currentLang.Item(13))
            rtbNotes.Clear()
            ' Notes are stored either as RTF or as plain text. Only text starting with the RTF
            ' header goes through the Rtf property, which rejects anything that is not RTF.
            If currentLang.Item(3).StartsWith("{\rtf") = True Then
                rtbNotes.Rtf = currentLang.Item(3)
            Else
                rtbNotes.Text = currentLang.Item(3)
            End If
            tStripText.Enabled = False
            rtbNotes.ReadOnly = True
            tStripMain.Enabled = False
            lvLanguages.Enabled = False
            btnChoose.Enabled = False
            pnlEntryHistory.Visible = True
            ' Reset after the notes box is filled, so loading the history text leaves the entry
            ' marked unmodified.
            entryIsModified = False
        Else
            tStripText.Enabled = True
            rtbNotes.ReadOnly = False
            pnlEntryHistory.Visible = False
            tStripMain.Enabled = True
            lvLanguages.Enabled = True
            btnChoose.Enabled = True
            entryIsModified = False
        End If
    End Sub

    ''' <summary>
    ''' Leaves the history view the same way as an empty selection, then reruns
    ''' lvLanguages_SelectedIndexChanged so the info rows and notes show the current entry instead
    ''' of the history values.
    ''' </summary>
    Private Sub btnHistoryHide_Click(sender As Object, _
                                    e As EventArgs) Handles btnHistoryHide.Click
        tStripText.Enabled = True
        rtbNotes.ReadOnly = False
        pnlEntryHistory.Visible = False
        tStripMain.Enabled = True
        lvLanguages.Enabled = True
        btnChoose.Enabled = True
        entryIsModified = False
        lvLanguages_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Clicking an item that is already selected raises no SelectedIndexChanged, so the click
    ''' reruns the handler to show that version again.
    ''' </summary>
    Private Sub lvEntryHistory_MouseClick(sender As Object, _
                                        e As MouseEventArgs) Handles lvEntryHistory.MouseClick
        lvEntryHistory_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' After a Yes to the confirmation, makes the selected history row the current entry, and the
    ''' current entry on display becomes history.
    ''' </summary>
    Private Sub btnRestoreEntry_Click(sender As Object, _
                                    e As EventArgs) Handles btnRestoreEntry.Click
        Dim answer As MsgBoxResult
        Dim entryID As String
        Dim query As String

        answer = MsgBox(apiMessages_2000, MsgBoxStyle.Question + MsgBoxStyle.YesNo, apiMessages_2001)
        If answer = MsgBoxResult.Yes Then
            ' entryID is the history row's ID; the current row's ID comes from the item selected
            ' in lvLanguages.
            entryID = CType(lvEntryHistory.SelectedItems(0).Tag, List(Of String)).Item(0)
            ' The entry shown takes the restored row's version number, so it goes to the history in
            ' its place and the entry keeps one current row.
            SQL_ExecuteCommand("UPDATE dbLanguages SET languageEntryVersion=? WHERE ID=?", dbConnection, _
                               CInt(lvEntryHistory.SelectedItems(0).Tag.Item(11)), CInt(lvLanguages.SelectedItems(0).Tag.Item(0)))
            ' Example: current row 10 at version 0 and history row 7 at version 2 end as row 10 at
            ' version 2 and row 7 at version 0.
            query = "UPDATE dbLanguages SET languageEntryVersion=0 WHERE ID=" & entryID
            SQL_ExecuteCommand(query, dbConnection)
            DataFill(txtSearch.Text)
            tStripText.Enabled = True
            rtbNotes.ReadOnly = False
            pnlEntryHistory.Visible = False
            tStripMain.Enabled = True
            lvLanguages.Enabled = True
            btnChoose.Enabled = True
            entryIsModified = False
            ' After DataFill the restored row is found by its own ID and selected.
            lvLanguages.SelectedItems.Clear()
            For Each lvi As ListViewItem In lvLanguages.Items
                If lvi.Tag.Item(0) = entryID Then
                    lvi.Selected = True
                    lvi.Focused = True
                    lvi.EnsureVisible()
                    Exit For
                End If
            Next
            lvLanguages.Select()
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, deletes the selected history row from the table; the current entry's row
    ''' is not touched.
    ''' </summary>
    Private Sub btnDeleteEntry_Click(sender As Object, e As EventArgs) Handles btnDeleteEntry.Click
        Dim answer As MsgBoxResult
        Dim entryFields As List(Of String)
        Dim oldEntryID As String
        Dim query As String

        answer = MsgBox(apiMessages_2002, _
                            MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, _
                            apiMessages_2003)
        If answer = MsgBoxResult.Yes Then
            entryFields = lvEntryHistory.SelectedItems(0).Tag
            oldEntryID = entryFields.Item(0)
            query = "DELETE FROM dbLanguages WHERE ID=" & oldEntryID
            SQL_ExecuteCommand(query, dbConnection)
            DataFill(txtSearch.Text)
            tStripText.Enabled = True
            rtbNotes.ReadOnly = False
            pnlEntryHistory.Visible = False
            tStripMain.Enabled = True
            lvLanguages.Enabled = True
            btnChoose.Enabled = True
            entryIsModified = False
            lvLanguages.SelectedItems.Clear()
            ' The deleted ID is gone, so the list item with the same normalized name (item 6) is
            ' reselected, which is the entry that history row belonged to.
            For Each lvi As ListViewItem In lvLanguages.Items
                If lvi.Tag.Item(6) = entryFields.Item(6) Then
                    lvi.Selected = True
                    lvi.Focused = True
                    lvi.EnsureVisible()
                    Exit For
                End If
            Next
            lvLanguages.Select()
        End If
    End Sub

    ''' <summary>
    ''' Inserts fields as a new history row, numbered one above the highest history version for the
    ''' same normalized name in the current language, or 1 when there is none. fields is changed in
    ''' place: item 11 receives the new number.
    ''' </summary>
    Private Sub PushEntryToHistory(ByRef fields As List(Of String))
        Dim query As String
        Dim dataReader As OleDbDataReader
        Dim version As Integer
        Dim i As Integer

        query = "SELECT languageEntryVersion FROM dbLanguages WHERE " & _
                "languageNameUCD = '" & fields(6).Replace("'", "''") & _
                "' AND languageEntryVersion > 0 " & _
                " AND languagelanguageID = '" & currentLanguageCode & "' " & _
                "ORDER BY languageEntryVersion DESC"
        dataReader = SQL_ExecuteQuery(query, dbConnection)
        version = 1
        If IsNothing(dataReader) = False Then
            If dataReader.HasRows = True Then
                If dataReader.Read = True Then
                    ' Val reads the leading number of the text. With versions 1, 2 and 3, the
                    ' descending order reads 3 first and the copy becomes version 4.
                    version = CDbl(Val(dataReader.Item(0).ToString))
                    version = version + 1
                End If
            End If
        End If
        fields(11) = Format(version, "0")
        query = "INSERT INTO dbLanguages " & _
                        "(languageName,languagelanguageID,languageNotes," & _
                        "languageNotesArePrivate,languageID," & _
                        "languageNameUCD,languageFamily," & _
                        "languageModificationDate,languageLife," & _
                        "languageExtension,languageEntryVersion," & _
                        "languageEntryLevel,languageSource) "
        query = query & "VALUES ("
        ' Items 1 to 13 follow the column list. Items 4, 11 and 12 go in unquoted as numbers; the
        ' rest go in as quoted strings with doubled single quotes, and item 13 closes the VALUES
        ' list. Item 8 keeps the stored modification date.
        For i = 1 To 13
            If i = 4 Or (i >= 11 And i <= 12) = True Then
                query = query & fields(i) & ","
            ElseIf i = 13 Then
                query = query & "'" & fields(i).Replace("'", "''") & "')"
            Else
                query = query & "'" & fields(i).Replace("'", "''") & "',"
            End If
        Next i
        SQL_ExecuteCommand(query, dbConnection)
    End Sub

    ''' <summary>
    ''' Saves the form to dbLanguages. A new entry (itemCreation) is inserted directly at version 0.
    ''' For an existing entry, the old values still in fields are first inserted as the next history
    ''' version; then fields is refilled from the controls and the current row is updated in place,
    ''' keeping its ID. The edits can also be copied to each synonym, and the list is then reloaded
    ''' and the entry reselected.
    ''' </summary>
    Private Sub SaveEntry(ByRef fields As List(Of String))
        Dim dataReader As OleDbDataReader
        Dim query As String
        Dim version As Integer
        Dim secondVersion As Integer
        Dim langSynonyms As List(Of String)
        Dim i As Integer
        Dim messageAnswer As Microsoft.VisualBasic.MsgBoxResult

        SetEntryModified(False)
        ' Must run before fields(5) is read from this box.
        If txtLanguageCode.Text.Length = 0 Then
            txtLanguageCode.Text = SuggestLanguageCode()
        End If

        ' Example: an edit with history versions 1 and 2 stores the old copy as version 3, while a
        ' new entry is inserted at 0 and is current at once.
        If itemCreation = True Then
            version = 0
        Else
            query = "SELECT languageEntryVersion FROM dbLanguages WHERE " & _
                    "languageNameUCD = '" & fields(6).Replace("'", "''") & _
                    "' AND languageEntryVersion > 0 " & _
                    " AND languagelanguageID = '" & currentLanguageCode & "' " & _
                    "ORDER BY languageEntryVersion DESC"
            dataReader = SQL_ExecuteQuery(query, dbConnection)
            version = 1
            If IsNothing(dataReader) = False Then
                If dataReader.HasRows = True Then
                    If dataReader.Read = True Then
                        version = CDbl(Val(dataReader.Item(0).ToString))
                        version = version + 1
                    End If
                End If
            End If
        End If
        fields(11) = Format(version, "0")
        If itemCreation = True Then
            fields(1) = txtLanguageName.Text.ToLower
            ' On creation the notes go in as plain text; the update branch below stores
            ' rtbNotes.Rtf.
            fields(3) = rtbNotes.Text
            fields(5) = txtLanguageCode.Text.ToLower
            ' The normalized name links an entry to its history rows and is the key for finding a
            ' new entry in the list after the reload.
            fields(6) = CityNameNormalize(fields(1)).ToUpper
            If cmbLanguageParent.SelectedIndex > -1 Then
                fields(7) = cmbLanguageParent.SelectedItem.tag.ToString.ToLower
            Else
                fields(7) = ""
            End If
            If cmbLanguageLife.SelectedIndex > -1 Then
                fields(9) = cmbLanguageLife.SelectedItem.tag.ToString.ToLower
            Else
                fields(9) = ""
            End If
            If cmbLanguageExtent.SelectedIndex > -1 Then
                fields(10) = cmbLanguageExtent.SelectedItem.tag.ToString.ToLower
            Else
                fields(10) = ""
            End If
            If IsNothing(mainLicence_V2015) = False Then
                fields(13) = mainLicence_V2015.cryptedUserInfo
            Else
                fields(13) = ""
            End If
        End If
        ' For an update, this insert runs while fields still holds the values loaded from the
        ' database, which makes them the history row; moving it after the refill below would store
        ' the new values twice.
        query = "INSERT INTO dbLanguages " & _
                        "(languageName,languagelanguageID,languageNotes," & _
                        "languageNotesArePrivate,languageID," & _
                        "languageNameUCD,languageFamily," & _
                        "languageModificationDate,languageLife," & _
                        "languageExtension,languageEntryVersion," & _
                        "languageEntryLevel,languageSource) "
        query = query & "VALUES ("
        For i = 1 To 13
            If i = 4 Or (i >= 11 And i <= 12) = True Then
                query = query & fields(i) & ","
            ElseIf i = 13 Then
                query = query & "'" & fields(i).Replace("'", "''") & "')"
            Else
                query = query & "'" & fields(i).Replace("'", "''") & "',"
            End If
        Next i
        SQL_ExecuteCommand(query, dbConnection)
        If itemCreation = False Then
            ' fields now takes the edited values, while fields(0) still holds the row ID used in
            ' the WHERE clause.
            fields(1) = txtLanguageName.Text.ToLower
            fields(3) = rtbNotes.Rtf
            fields(5) = txtLanguageCode.Text.ToLower
            fields(6) = CityNameNormalize(fields(1)).ToUpper
            If cmbLanguageParent.SelectedIndex > -1 Then
                fields(7) = cmbLanguageParent.SelectedItem.tag.ToString.ToLower
            Else
                fields(7) = ""
            End If
            If cmbLanguageLife.SelectedIndex > -1 Then
                fields(9) = cmbLanguageLife.SelectedItem.tag.ToString.ToLower
            Else
                fields(9) = ""
            End If
            If cmbLanguageExtent.SelectedIndex > -1 Then
                fields(10) = cmbLanguageExtent.SelectedItem.tag.ToString.ToLower
            Else
                fields(10) = ""
            End If
            If IsNothing(mainLicence_V2015) = False Then
                fields(13) = mainLicence_V2015.cryptedUserInfo
            Else
                fields(13) = ""
            End If
            query = "UPDATE dbLanguages SET languageName = '" & fields(1).Replace("'", "''") & _
                "', languageNotes = '" & fields(3).Replace("'", "''") & _
                "', languageID = '" & fields(5).Replace("'", "''") & _
                "', languageNameUCD = '" & fields(6).Replace("'", "''") & _
                "', languageFamily = '" & fields(7).Replace("'", "''") & _
                "', languageLife = '" & fields(9).Replace("'", "''") & _
                "', languageExtension = '" & fields(10).Replace("'", "''") & _
                "', languageSource = '" & fields(13).Replace("'", "''") & _
                "', languageModificationDate = '" & DateTimeSerialize(Now) & _
                "', languageEntryVersion = 0 WHERE ID=" & fields(0)
            SQL_ExecuteCommand(query, dbConnection)
        End If
        ' When synonyms are listed and the user agrees, each one is handled like the entry: its
        ' current row moves to history and a fresh current row is inserted.
        If lstSynonyms.Items.Count > 0 Then
            messageAnswer = MsgBox(apiMessages_2034, MsgBoxStyle.Question + MsgBoxStyle.YesNo, apiMessages_2035)
            If messageAnswer = MsgBoxResult.Yes Then
                For Each lsi As itemTag In lstSynonyms.Items
                    query = "SELECT * FROM dbLanguages WHERE ID=" & lsi.tag
                    dataReader = SQL_ExecuteQuery(query, dbConnection)
                    If IsNothing(dataReader) = False Then
                        If dataReader.HasRows = True Then
                            If dataReader.Read = True Then
                                langSynonyms = ReaderToStrings(dataReader)
                                dataReader.Close()
                                secondVersion = 1
                                ' Unlike the history query above, this one includes version 0. A
                                ' synonym with no history gets 1 (0 + 1), and one with versions up
                                ' to 3 gets 4.
                                query = "SELECT languageEntryVersion,ID FROM dbLanguages WHERE " & _
                                        "languageNameUCD = '" & langSynonyms(6).Replace("'", "''") & _
                                        "' AND languagelanguageID = '" & currentLanguageCode & "' " & _
                                        "ORDER BY languageEntryVersion DESC"
                                dataReader = SQL_ExecuteQuery(query, dbConnection)
                                If IsNothing(dataReader) = False Then
                                    If dataReader.Read = True Then
                                        secondVersion = CDbl(Val(dataReader.Item(0).ToString))
                                        secondVersion = secondVersion + 1
                                    End If
                                    dataReader.Close()
                                End If
                                ' Str puts a leading space before a positive number, which SQL
                                ' ignores.
                                query = "UPDATE dbLanguages SET languageEntryVersion=" & Str(secondVersion) & _
                                    " WHERE ID=" & lsi.tag
                                SQL_ExecuteCommand(query, dbConnection)
                                query = "INSERT INTO dbLanguages " & _
                                        "(languageName,languagelanguageID,languageNotes,languageNotesArePrivate," & _
                                        "languageID,languageNameUCD,languageFamily," & _
                                        "languageModificationDate,languageLife,languageExtension," & _
                                        "languageEntryVersion,languageEntryLevel,languageSource) "
                                query = query & "VALUES ("
                                ' The new row keeps the synonym's own name, language, normalized
                                ' name and entry level (items 1, 2, 6 and 12). It takes notes,
                                ' languageNotesArePrivate, code, parent, life and extent from the
                                ' saved entry, plus the current date and version 0.
                                langSynonyms.Item(3) = fields(3)
                                langSynonyms.Item(4) = fields(4)
                                langSynonyms.Item(5) = fields(5)
                                langSynonyms.Item(7) = fields(7)
                                langSynonyms.Item(8) = DateTimeSerialize(Now)
                                langSynonyms.Item(9) = fields(9)
                                langSynonyms.Item(10) = fields(10)
                                langSynonyms.Item(11) = "0"
                                ' The source comes from the licence object when there is one, else
                                ' from the saved entry's item 13.
                                If IsNothing(mainLicence_V2015) = False Then
                                    langSynonyms.Item(13) = mainLicence_V2015.cryptedUserInfo
                                Else
                                    langSynonyms.Item(13) = fields(13)
                                End If
                                For i = 1 To 13
                                    If i = 4 Or (i >= 11 And i <= 12) = True Then
                                        query = query & langSynonyms.Item(i) & ","
                                    ElseIf i = 13 Then
                                        query = query & "'" & langSynonyms.Item(i).Replace("'", "''") & "')"
                                    Else
                                        query = query & "'" & langSynonyms.Item(i).Replace("'", "''") & "',"
                                    End If
                                Next i
                                SQL_ExecuteCommand(query, dbConnection)
                            Else
                                dataReader.Close()
                            End If
                        End If
                    End If
                Next lsi
            End If
        End If
        ReadLanguageIndex()
        DataFill(txtSearch.Text)
        i = 0
        ' A new row's ID is not known here, so it is found by normalized name; Exit Sub skips the
        ' final Select but clears itemCreation first.
        If itemCreation = True Then
            For Each lvi As ListViewItem In lvLanguages.Items
                If lvi.Tag.Item(6) = fields(6) Then
                    lvi.Focused = True
                    lvi.Selected = True
                    lvi.EnsureVisible()
                    lvLanguages.Select()
                    SetEntryModified(False)
                    itemCreation = False
                    Exit Sub
                End If
            Next lvi
        Else
            ' An edited entry keeps its ID and is found by it; when no list item has that ID,
            ' AddAGivenItem is called with it.
            Dim entryFound As Boolean = False
            For Each lvi As ListViewItem In lvLanguages.Items
                If lvi.Tag.Item(0) = fields(0) Then
                    lvi.Selected = True
                    lvi.Focused = True
                    lvi.EnsureVisible()
                    entryFound = True
                    Exit For
                End If
                i = i + 1
            Next
            If entryFound = False Then
                AddAGivenItem(CInt(Val(fields(0))))
            End If
        End If
        lvLanguages.Select()
        ' Cleared on every path through the method, so the next save takes the update branch.
        itemCreation = False
    End Sub
End Class
