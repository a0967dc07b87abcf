' Edits language dictionary entries shown in lvLanguages. Each item's Tag is a List(Of String) of
' entry fields; the 14 built in btnAdd_Click follow the INSERT column order (0 ID, 1 name, 2
' currentLanguageCode, 5 code, 6 normalized upper name, 8 modification date, 13 source). Editing
' handlers call SetEntryModified, which does nothing while entryIsLoading is raised during control
' filling. The enabled save button is the unsaved-changes flag that CheckModified tests before
' add, delete and copy. Deletes set languageEntryVersion to -1, queries here read only version 0
' rows, and after each write DataFill reloads the list and the affected entry is reselected by ID.
Imports System.Data.OleDb
Partial Public Class frmLanguagesDictionnary
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Connection passed to every query and command in this class.
    ''' </summary>
    Private dbConnection As OleDbConnection
    ''' <summary>
    ''' Codes offered as candidate parents when the parent combo box is rebuilt.
    ''' </summary>
    Private familyCode As List(Of String)
    Private entryIsModified As Boolean
    ''' <summary>
    ''' While True, SetEntryModified(True) is ignored, so filling controls from an entry does not
    ''' count as an edit.
    ''' </summary>
    Private entryIsLoading As Boolean
    ''' <summary>
    ''' Item being edited; its Tag list supplies the ID (index 0) and stored code (index 5) used by
    ''' the lookups.
    ''' </summary>
    Private lastSelectedItem As ListViewItem
    Private selectionMustRefresh As Boolean
    ''' <summary>
    ''' When True, LinkFromListBox skips its save prompt; btnLanguageCancel_Click raises it to
    ''' discard edits on reload.
    ''' </summary>
    Private noQuestion As Boolean
    Private itemCreation As Boolean
    ''' <summary>
    ''' Value stored in languagelanguageID; synonym and copy queries filter on it.
    ''' </summary>
    Private currentLanguageCode As String

    ''' <summary>
    ''' Fills lstSynonyms with the other current rows (version 0, same languagelanguageID) whose
    ''' languageID equals the code in txtLanguageCode, excluding refID. Returns at once on an empty
    ''' code, leaving the list as it was.
    ''' </summary>
    Private Sub SynonymsUpdate(thisCode As String, refID As String)
        Dim thisReader As OleDbDataReader
        Dim qSQLCommand As String

        If thisCode.Length = 0 Then Exit Sub
        lstSynonyms.BeginUpdate()
        lstSynonyms.Items.Clear()
        qSQLCommand = "SELECT languageName,ID FROM dbLanguages WHERE languageID='" & txtLanguageCode.Text.Replace("'", "''") & "' AND ID <> " & refID & " AND languageEntryVersion=0 AND languagelanguageID = '" & currentLanguageCode & "'"
        thisReader = SQL_ExecuteQuery(qSQLCommand, dbConnection)
        If IsNothing(thisReader) = False Then
            If thisReader.HasRows Then
                While thisReader.Read
                    ' Each list item keeps the row ID, which LinkFromListBox later reads back to
                    ' open that entry.
                    lstSynonyms.Items.Add(New itemTag(CapitalizeFirstLetter(DBFieldFormat(thisReader.Item(0), ", "), True), thisReader.Item(1).ToString))
                End While
                ' The tab icon shows 1 when at least one synonym exists, 0 otherwise.
                tabSynonyms.ImageIndex = 1
            Else
                tabSynonyms.ImageIndex = 0
            End If
            thisReader.Close()
        End If
        lstSynonyms.EndUpdate()
    End Sub
    ''' <summary>
    ''' Each click flips the stored direction for that column, so clicking the same header twice
    ''' toggles between orders. Only the sorted column's header gets an icon (1 or 2), and the
    ''' previously selected row is scrolled back into view.
    ''' </summary>
    Private Sub lvLanguages_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles lvLanguages.ColumnClick
        Dim i As Integer
        Dim thisSelectedItem As ListViewItem = Nothing

        If lvLanguages.SelectedItems.Count <> 0 Then thisSelectedItem = lvLanguages.SelectedItems(0)
        sortOrderList(e.Column) = Not (sortOrderList(e.Column))
        lvLanguages.ListViewItemSorter = New gridComparer(e.Column, sortOrderList(e.Column))
        i = 0
        For Each col As ColumnHeader In lvLanguages.Columns
            If i = e.Column Then
                If sortOrderList(i) Then
                    col.ImageIndex = 1
                Else
                    col.ImageIndex = 2
                End If
            Else
                col.ImageIndex = -1
            End If
            i += 1
        Next
        If IsNothing(thisSelectedItem) = False Then thisSelectedItem.EnsureVisible()
    End Sub
    Private Sub tabNotes_SizeChanged(sender As Object, e As EventArgs) Handles tabNotes.SizeChanged
        ' The rich text box fills the tab below the tool strip, with an 8 pixel margin.
        rtbNotes.Height = tabNotes.Height - tStripText.Height - 8
    End Sub


    ''' <summary>
    ''' Normalizes the typed name before use: trim, lower case, collapse repeated spaces, then trim
    ''' each comma-separated part and rejoin with ", ". For example "  Old   Norse ,West" becomes
    ''' "old norse, west". The upper-cased result goes to DoublonsUpdate.
    ''' </summary>
    Private Sub txtLanguageName_TextChanged(sender As Object, e As EventArgs) Handles txtLanguageName.TextChanged
        Dim thisIndex As Integer
        Dim SQLText As String = txtLanguageName.Text.Trim.ToLower
        Dim strArray() As String
        Dim thisEntry As List(Of String)
        Dim suggestedCode As String
        ' Replacing repeatedly is needed because one pass turns three spaces into two.
        While InStr(SQLText, "  ") > 0
            SQLText = SQLText.Replace("  ", " ")
        End While
        strArray = SQLText.Split(",")
        If strArray.Count > 1 Then
            thisIndex = 0
            SQLText = ""
            For Each thisElement As String In strArray
                If thisIndex < strArray.Count - 1 Then
                    SQLText &= thisElement.Trim & ", "
                Else
                    SQLText &= thisElement.Trim
                End If
                thisIndex += 1
            Next
        End If
        lblDisplayedName.Text = CapitalizeFirstLetter(DBFieldFormat(SQLText, ", "), True)

        thisEntry = lastSelectedItem.Tag
        DoublonsUpdate(SQLText.ToUpper, thisEntry(0))
        ' A code is only suggested while the name is non-empty and no code has been typed.
        If txtLanguageName.Text.Length > 0 Then
            If txtLanguageCode.Text.Length = 0 Then
                suggestedCode = SuggestLanguageCode()
                lblCodeSuggestion.Text = apiMessages_2037 & suggestedCode
                lblCodeSuggestion.Visible = True
            Else
                lblCodeSuggestion.Visible = False
            End If
        Else
            lblCodeSuggestion.Visible = False
        End If
        SetEntryModified(True)
    End Sub

    ''' <summary>
    ''' Builds "#" plus the consonants of the normalized name in lower case, kept to 5 characters in
    ''' total, i.e. at most 4 consonants. If that code already exists, digits from 2 upward are
    ''' appended until a free one is found: with "#brtn" and "#brtn2" taken, the result is "#brtn3".
    ''' </summary>
    Public Function SuggestLanguageCode() As String
        Dim qSQLCommand As String
        Dim suggestedCode As String = "#" & OnlyConsomns(CityNameNormalize(txtLanguageName.Text)).ToLower
        Dim thisReader As OleDbDataReader
        Dim codeIndex As Integer
        If suggestedCode.Length > 5 Then suggestedCode = suggestedCode.Substring(0, 5)
        qSQLCommand = "SELECT COUNT(*) FROM dbLanguages WHERE languageID='" & suggestedCode & "'"
        thisReader = SQL_ExecuteQuery(qSQLCommand, dbConnection)
        If IsNothing(thisReader) = False Then
            If thisReader.HasRows Then
                If thisReader.Read Then
                    If Val(thisReader.Item(0).ToString) <> 0 Then
                        thisReader.Close()
                        codeIndex = 2
                        ' The loop also stops if a query returns no reader or no row. The current
                        ' codeIndex is then appended without being confirmed as free.
                        While True
                            qSQLCommand = "SELECT COUNT(*) FROM dbLanguages WHERE languageID='" & suggestedCode & codeIndex.ToString & "'"
                            thisReader = SQL_ExecuteQuery(qSQLCommand, dbConnection)
                            If IsNothing(thisReader) = False Then
                                If thisReader.HasRows Then
                                    If thisReader.Read Then
                                        If Val(thisReader.Item(0).ToString) = 0 Then Exit While
                                    Else
                                        Exit While
                                    End If
                                Else
                                    Exit While
                                End If
                                thisReader.Close()
                            Else
                                Exit While
                            End If
                            codeIndex += 1
                        End While
                        suggestedCode = suggestedCode & codeIndex.ToString
                    End If
                End If
            End If
            ' Closes the reader left open when the loop stopped through Exit While.
            If IsNothing(thisReader) = False Then thisReader.Close()
        End If
        Return suggestedCode
    End Function

    ''' <summary>
    ''' Replaces every character that compares outside A to Z with "A", then strips A, E, I, O, U
    ''' and Y. For example "BRETON 2" gives "BRTN", because the space and digit become "A" and are
    ''' removed.
    ''' </summary>
    Public Function OnlyConsomns(thisString As String) As String
        Dim i As Integer

        For i = 0 To thisString.Length - 1
            If thisString.Substring(i, 1) < "A" Or thisString.Substring(i, 1) > "Z" Then
                ' Mid assignment overwrites the character in place, so the string length and loop
                ' bounds stay the same.
                Mid(thisString, i + 1, 1) = "A"
            End If
        Next
        Return thisString.Replace("A", "").Replace("E", "").Replace("I", "").Replace("O", "").Replace("U", "").Replace("Y", "")
    End Function

    ''' <summary>
    ''' Setting False always applies, but setting True is ignored during loading. The save and
    ''' cancel buttons and the Infos tab icon track the flag.
    ''' </summary>
    Private Sub SetEntryModified(m As Boolean)
        If (entryIsLoading = True) And (m = True) Then Exit Sub
        entryIsModified = m
        btnSaveEntry.Enabled = m
        btnLanguageCancel.Enabled = m
        If entryIsModified = True Then
            tabInfos.ImageIndex = 1
        Else
            tabInfos.ImageIndex = 0
        End If
    End Sub

    Private Sub txtLanguageCode_TextChanged(sender As Object, e As EventArgs) Handles txtLanguageCode.TextChanged
        Dim thisEntry As List(Of String)
        thisEntry = lastSelectedItem.Tag
        ' Uses the entry's ID (index 0) to exclude itself and its stored code (index 5) for the
        ' cousin lookup.
        SynonymsUpdate(txtLanguageCode.Text, thisEntry(0))
        CousinsUpdate(txtLanguageCode.Text, thisEntry(0), thisEntry(5))
        SetEntryModified(True)
    End Sub
    Private Sub cmbLanguageLife_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbLanguageLife.SelectedIndexChanged
        SetEntryModified(True)
    End Sub
    Private Sub cmbLanguageExtent_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbLanguageExtent.SelectedIndexChanged
        SetEntryModified(True)
    End Sub
    Private Sub cmbLanguageParent_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbLanguageParent.SelectedIndexChanged
        If entryIsLoading = False Then SetEntryModified(True)
    End Sub
    Private Sub rtbNotes_TextChanged(sender As Object, e As EventArgs) Handles rtbNotes.TextChanged
        If rtbNotes.Text.Length > 0 Then
            tabNotes.ImageIndex = 1
        Else
            tabNotes.ImageIndex = 0
        End If
        SetEntryModified(True)
    End Sub
    Private Sub tmrMain_Tick(sender As Object, e As EventArgs) Handles tmrMain.Tick
        ' The flag is cleared before the call, so one pending refresh runs once per tick.
        If selectionMustRefresh = True Then
            selectionMustRefresh = False
            SelectionChangedHandle()
        End If
    End Sub
    Private Sub lvLanguages_MouseLeave(sender As Object, e As EventArgs) Handles lvLanguages.MouseLeave
        ' Column layout is stored under the form name with the suffix "_col".
        SaveColumns(lvLanguages, Me.Name & "_col")
    End Sub
    Private Sub btnSaveEntry_Click(sender As Object, e As EventArgs) Handles btnSaveEntry.Click
        With lastSelectedItem
            SaveEntry(.Tag)
        End With
    End Sub
    Private Sub btnLanguageCancel_Click(sender As Object, e As EventArgs) Handles btnLanguageCancel.Click
        ' noQuestion is raised only around the reload so the pending edits are discarded without a
        ' save prompt.
        noQuestion = True
        SelectionChangedHandle()
        noQuestion = False
        btnLanguageCancel.Enabled = False
        btnSaveEntry.Enabled = False
        itemCreation = False
    End Sub
    Private Sub txtParentLanguageSearch_TextChanged(sender As Object, e As EventArgs) Handles txtParentLanguageSearch.TextChanged
        Dim parentLanguageName As String
        Dim mustBeModified As Boolean
        Dim parentIndex As Integer
        Dim parentSelected As String
        Dim itemIndex As Integer
        Dim descendants As String
        Dim compareCode As String
        ' The parent list is not rebuilt while an entry is loading. It needs a selected row in
        ' lvLanguages.
        If entryIsLoading = True Then Exit Sub
        compareCode = lvLanguages.SelectedItems(0).Tag(5)
        ' Falls back from the stored code to the typed code, then to a suggested code, so an
        ' unsaved entry still has a code to compare with.
        If compareCode.Length = 0 Then compareCode = txtLanguageCode.Text
        If compareCode.Length = 0 Then compareCode = SuggestLanguageCode()
        ' Descendants of the edited entry are left out of the parent list, so an entry cannot get
        ' one of its own descendants as a parent. Each code is looked for whole, between spaces,
        ' in the returned list.
        descendants = GetDescendantsList(compareCode)
        ' The modified flag is saved and entryIsLoading raised, so selection changes during the
        ' rebuild do not mark the entry modified. Both are restored at the end.
        mustBeModified = entryIsModified
        entryIsLoading = True
        parentSelected = "#"
        If IsNothing(cmbLanguageParent.SelectedItem) = False Then
            parentSelected = cmbLanguageParent.SelectedItem.tag
        End If
        parentIndex = -1
        cmbLanguageParent.BeginUpdate()
        cmbLanguageParent.Items.Clear()
        ' Index 0 is a "?" placeholder with an empty code. Real parents start at 1, which is why
        ' itemIndex begins there.
        cmbLanguageParent.Items.Add(New itemTag("?", ""))
        itemIndex = 1
        For Each thisLanguageCode As String In familyCode
            parentLanguageName = GetMatchingLanguage(thisLanguageCode)
            ' A language is listed when the normalized search text is part of its normalized name,
            ' or the search is empty. Names that come back empty are skipped.
            If CityNameNormalize(parentLanguageName).Contains(CityNameNormalize(txtParentLanguageSearch.Text)) Or txtParentLanguageSearch.Text.Length = 0 Then
                parentLanguageName = CapitalizeFirstLetter(parentLanguageName, True)
                If parentLanguageName.Length > 0 Then
                    If InStr(descendants, " " & thisLanguageCode & " ") = 0 Then
                        cmbLanguageParent.Items.Add(New itemTag(parentLanguageName, thisLanguageCode))
                        If thisLanguageCode = parentSelected Then parentIndex = itemIndex
                        itemIndex += 1
                    End If
                End If
            End If
        Next
        cmbLanguageParent.EndUpdate()
        ' Reselects the previous parent if it is still listed. Otherwise it picks the first real
        ' entry, or the placeholder when none matched.
        If parentIndex > 0 Then
            cmbLanguageParent.SelectedIndex = parentIndex
        Else
            If cmbLanguageParent.Items.Count > 1 Then
                cmbLanguageParent.SelectedIndex = 1
            Else
                cmbLanguageParent.SelectedIndex = 0
            End If
        End If
        ' An empty search always ends on the placeholder, overriding the choice above.
        If txtParentLanguageSearch.Text.Length = 0 Then cmbLanguageParent.SelectedIndex = 0
        entryIsLoading = False
        entryIsModified = mustBeModified
    End Sub
    Private Sub lstSynonyms_DoubleClick(sender As Object, e As EventArgs) Handles lstSynonyms.DoubleClick
        LinkFromListBox(lstSynonyms)
    End Sub
    ''' <summary>
    ''' Opens the entry whose ID is the selected list item's tag. It offers to save pending edits
    ''' first; answering No drops them. If the reloaded list does not contain that ID, the entry is
    ''' added through AddAGivenItem.
    ''' </summary>
    Private Sub LinkFromListBox(ByRef thisListBox As ListBox)
        Dim thisID As String
        Dim rowBegin As Integer
        Dim itemIsLoaded As Boolean
        If IsNothing(thisListBox.SelectedItem) Then Exit Sub
        If entryIsModified = True Then
            If noQuestion = False Then If MsgBox(apiMessages_1984, vbYesNo + vbQuestion, apiMessages_1985) = vbYes Then btnSaveEntry_Click(Nothing, Nothing)
        End If
        thisID = thisListBox.SelectedItem.tag
        DataFill(txtSearch.Text)
        lvLanguages.SelectedItems.Clear()
        itemIsLoaded = False
        For rowBegin = 0 To lvLanguages.Items.Count - 1
            With lvLanguages.Items(rowBegin)
                If CType(.Tag, List(Of String))(0) = thisID Then
                    .Selected = True
                    .Focused = True
                    .EnsureVisible()
                    lvLanguages.Select()
                    itemIsLoaded = True
                    Exit For
                End If
            End With
        Next
        If itemIsLoaded = False Then AddAGivenItem(Val(thisID))
    End Sub

    Private Sub lstCousins_DoubleClick(sender As Object, e As EventArgs) Handles lstCousins.DoubleClick
        LinkFromListBox(lstCousins)
    End Sub
    Private Sub lstDoublons_DoubleClick(sender As Object, e As EventArgs) Handles lstDoublons.DoubleClick
        LinkFromListBox(lstDoublons)
    End Sub
    ''' <summary>
    ''' Adds a synonym as a new row that copies the edited entry's fields, including its code, with
    ''' a new name. An exact match with a listed synonym's text is refused. A current row with the
    ''' same normalized name needs confirmation.
    ''' </summary>
    Private Sub btnSynonymAdd_Click(sender As Object, e As EventArgs) Handles btnSynonymAdd.Click
        Dim newName As String
        Dim qSQLCommand As String
        Dim thisReader As OleDbDataReader
        Dim newID As String
        Dim modifiedItem As Boolean
        Dim thisEntry As List(Of String)
        newName = InputBox(apiMessages_1988)
        If newName.Length = 0 Then Exit Sub
        For Each thisSynonym As itemTag In lstSynonyms.Items
            If thisSynonym.text = newName Then
                MsgBox(apiMessages_1989, vbExclamation, apiMessages_1991)
                Exit Sub
            End If
        Next
        qSQLCommand = "SELECT ID FROM dbLanguages WHERE languageNameUCD='" & CityNameNormalize(newName).ToUpper.Replace("'", "''") & "' AND languageEntryVersion=0 AND languagelanguageID = '" & currentLanguageCode & "'"
        thisReader = SQL_ExecuteQuery(qSQLCommand, dbConnection)
        If IsNothing(thisReader) = False Then
            If thisReader.HasRows Then
                thisReader.Close()
                If MsgBox(apiMessages_1990, vbYesNo + vbQuestion, apiMessages_1991) = vbNo Then Exit Sub
            Else
                thisReader.Close()
            End If
        End If
        ' The edited entry's list is changed in place (name at 1, normalized upper name at 6) and
        ' its values become the new row. newID holds the edited entry's ID, not the inserted
        ' row's.
        thisEntry = lastSelectedItem.Tag
        newID = thisEntry.Item(0)
        thisEntry.Item(1) = newName.ToLower
        thisEntry.Item(6) = CityNameNormalize(thisEntry.Item(1)).ToUpper
        qSQLCommand = "INSERT INTO dbLanguages (languageName,languagelanguageID,languageNotes,languageNotesArePrivate,languageID,languageNameUCD,languageFamily,languageModificationDate,languageLife,languageExtension,languageEntryVersion,languageEntryLevel,languageSource) "
        qSQLCommand &= "VALUES ("
        ' Fields 4, 11 and 12 go in unquoted; all others are quoted with single quotes doubled.
        ' The last one closes the VALUES list.
        For i As Integer = 1 To 13
            If i = 4 Or i = 11 Or i = 12 Then
                qSQLCommand &= thisEntry.Item(i) & ","
            Else
                If i = 13 Then
                    qSQLCommand &= "'" & thisEntry.Item(i).Replace("'", "''") & "')"
                Else
                    qSQLCommand &= "'" & thisEntry.Item(i).Replace("'", "''") & "',"
                End If
            End If
        Next
        SQL_ExecuteCommand(qSQLCommand, dbConnection)
        DataFill(txtSearch.Text)
        lvLanguages.SelectedItems.Clear()
        modifiedItem = False
        ' After the reload the edited entry is looked up by ID first, then by the new normalized
        ' name, and added through AddAGivenItem if neither is listed.
        For Each thislvItem As ListViewItem In lvLanguages.Items
            If thislvItem.Tag(0) = newID Then
                thislvItem.Focused = True
                thislvItem.Selected = True
                thislvItem.EnsureVisible()
                lvLanguages.Select()
                modifiedItem = True
                Exit For
            End If
        Next
        If modifiedItem = False Then
            For Each thislvItem As ListViewItem In lvLanguages.Items
                If thislvItem.Tag(6) = thisEntry.Item(6) Then
                    thislvItem.Focused = True
                    thislvItem.Selected = True
                    thislvItem.EnsureVisible()
                    lvLanguages.Select()
                    modifiedItem = True
                    Exit For
                End If
            Next
        End If
        If modifiedItem = False Then AddAGivenItem(Val(newID))
    End Sub
    ''' <summary>
    ''' Deletes the selected synonym by setting its version to -1 and stamping the modification
    ''' date. The edited entry's ID is captured before DataFill so that entry can be reselected in
    ''' the rebuilt list.
    ''' </summary>
    Private Sub btnSynonymDelete_Click(sender As Object, e As EventArgs) Handles btnSynonymDelete.Click
        Dim thisID As String
        Dim qSQLCommand As String
        Dim thisReader As OleDbDataReader
        Dim thisEntry As List(Of String)
        Dim selectedID As String

        If lstSynonyms.SelectedItems.Count <> 1 Then Exit Sub
        If MsgBox(apiMessages_1986, vbYesNo + vbQuestion, apiMessages_1987) = vbNo Then Exit Sub
        thisID = lstSynonyms.SelectedItem.Tag
        selectedID = lastSelectedItem.Tag(0)
        qSQLCommand = "SELECT * FROM dbLanguages WHERE ID=" & thisID
        thisReader = SQL_ExecuteQuery(qSQLCommand, dbConnection)
        If IsNothing(thisReader) = False Then
            thisReader.Read()
            thisEntry = ReaderToStrings(thisReader)
            thisReader.Close()
            qSQLCommand = "UPDATE dbLanguages SET languageModificationDate = '" & DateTimeSerialize(Now) & "', languageEntryVersion = -1 WHERE ID=" & thisEntry.Item(0)
            SQL_ExecuteCommand(qSQLCommand, dbConnection)
            DataFill(txtSearch.Text)
            lvLanguages.SelectedItems.Clear()
            For Each thislvItem As ListViewItem In lvLanguages.Items
                If thislvItem.Tag(0) = selectedID Then
                    thislvItem.Focused = True
                    thislvItem.Selected = True
                    thislvItem.EnsureVisible()
                    lvLanguages.Select()
                    Exit Sub
                End If
            Next
        End If

    End Sub
    Private Sub lstSynonyms_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstSynonyms.SelectedIndexChanged
        ' Both buttons are enabled only when exactly one synonym is selected.
        If lstSynonyms.SelectedIndices.Count = 1 Then
            btnSynonymAdd.Enabled = True
            btnSynonymDelete.Enabled = True
        Else
            btnSynonymAdd.Enabled = False
            btnSynonymDelete.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Returns True, after warning, when the save button is enabled, i.e. unsaved edits exist.
    ''' Callers then abort.
    ''' </summary>
    Private Function CheckModified() As Boolean
        If btnSaveEntry.Enabled = True Then
            MsgBox(apiMessages_2038, vbExclamation, apiMessages_2039)
            Return True
        End If
        Return False
    End Function

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        If CheckModified() = True Then Exit Sub
        ' Without a licence, the licence tab of the incident report is shown. Creation continues
        ' only if a licence was requested there and the application is not locked.
        If IsNothing(mainLicence_V2015) Then
            MsgBox(apiMessages_1997, vbCritical Or vbOKOnly, apiMessages_1998)
            frmIncidentReport.SetTab(frmIncidentReport.tabList.tabLicence)
            frmIncidentReport.LicenceInitialize(mainLicence_V2015)
            frmIncidentReport.ShowDialog()
            If appIsLocked Or IsNothing(mainLicence_V2015) Then Exit Sub
        End If
        ' Creates an unsaved list item with ID "0" and default fields: notes not private
        ' ("False"), version and level "0", and the source taken from the licence. The placeholder
        ' name is selected for typing.
        itemCreation = True
        Dim thisID As List(Of String)
        If IsNothing(lastSelectedItem) = False Then
            thisID = lastSelectedItem.Tag
        Else
            If lvLanguages.Items.Count > 0 Then
                thisID = lvLanguages.Items(0).Tag
            End If
        End If
        Dim thisEntry As New List(Of String)
        Dim newItem As ListViewItem
        newItem = lvLanguages.Items.Add(apiMessages_2008)
        newItem.Tag = thisEntry
        thisEntry.Add("0")
        thisEntry.Add(apiMessages_2008)
        thisEntry.Add(currentLanguageCode)
        thisEntry.Add("")
        thisEntry.Add("False")
        thisEntry.Add("")
        thisEntry.Add(apiMessages_2009)
        thisEntry.Add("")
        thisEntry.Add("")
        thisEntry.Add("")
        thisEntry.Add("")
        thisEntry.Add("0")
        thisEntry.Add("0")
        thisEntry.Add(mainLicence_V2015.cryptedUserInfo)
        lvLanguages.SelectedItems.Clear()
        ' DoEvents lets pending list events run between clearing and setting the selection.
        ' lastSelectedItem is then set directly to the new item.
        My.Application.DoEvents()
        newItem.Selected = True
        newItem.Focused = True
        newItem.EnsureVisible()
        lastSelectedItem = newItem
        My.Application.DoEvents()
        txtLanguageName.SelectAll()
        txtLanguageName.Select()
    End Sub
    ''' <summary>
    ''' Marks every selected entry deleted (version -1), then reselects the row at the first
    ''' selected position. The position is clamped to the shortened list, so deleting the last of 10
    ''' rows (index 9) reselects index 8.
    ''' </summary>
    Private Sub btnLanguageDelete_Click(sender As Object, e As EventArgs) Handles btnLanguageDelete.Click
        Dim question As String
        Dim thisItemIndex As Integer
        Dim qSQLCommand As String, ID As String
        Dim newItem As ListViewItem
        If CheckModified() = True Then Exit Sub
        thisItemIndex = lvLanguages.SelectedIndices.Item(0)
        If lvLanguages.SelectedIndices.Count > 1 Then
            question = System.String.Format(apiMessages_1995, lvLanguages.SelectedItems.Count)
        Else
            question = System.String.Format(apiMessages_1999, lvLanguages.SelectedItems(0).Text)
        End If
        If MsgBox(question, vbYesNo + vbQuestion, apiMessages_1996) <> vbYes Then Exit Sub
        For Each thisLanguage As ListViewItem In lvLanguages.SelectedItems
            ID = thisLanguage.Tag(0)
            qSQLCommand = "UPDATE dbLanguages SET languageModificationDate = '" & DateTimeSerialize(Now) & "', languageEntryVersion = -1 WHERE ID=" & ID
            SQL_ExecuteCommand(qSQLCommand, dbConnection)
        Next
        DataFill(txtSearch.Text)
        If thisItemIndex >= lvLanguages.Items.Count Then thisItemIndex = lvLanguages.Items.Count - 1
        lvLanguages.SelectedItems.Clear()
        If lvLanguages.Items.Count > 0 Then
            newItem = lvLanguages.Items(thisItemIndex)
            newItem.Selected = True
            newItem.Focused = True
            newItem.EnsureVisible()
        End If
    End Sub
    ''' <summary>
    ''' Inserts a copy of the first selected entry with the current time and the licence's source.
    ''' Those two values are also written into the item's Tag list, so they can then find the new
    ''' row's ID.
    ''' </summary>
    Private Sub btnLanguageCopy_Click(sender As Object, e As EventArgs) Handles btnLanguageCopy.Click
        Dim thisLanguage As List(Of String)
        Dim qSQLCommand As String, thisReader As OleDbDataReader
        Dim newID As String

        If CheckModified() = True Then Exit Sub
        If IsNothing(mainLicence_V2015) Then
            MsgBox(apiMessages_1997, vbCritical Or vbOKOnly, apiMessages_1998)
            frmIncidentReport.SetTab(frmIncidentReport.tabList.tabLicence)
            frmIncidentReport.LicenceInitialize(mainLicence_V2015)
            frmIncidentReport.ShowDialog()
            If appIsLocked Or IsNothing(mainLicence_V2015) Then Exit Sub
        End If
        thisLanguage = lvLanguages.SelectedItems.Item(0).Tag
        qSQLCommand = "INSERT INTO dbLanguages (languageName,languagelanguageID,languageNotes,languageNotesArePrivate,languageID,languageNameUCD,languageFamily,languageModificationDate,languageLife,languageExtension,languageEntryVersion,languageEntryLevel,languageSource) "
        qSQLCommand &= "VALUES ("
        thisLanguage.Item(13) = mainLicence_V2015.cryptedUserInfo
        thisLanguage.Item(8) = DateTimeSerialize(Now)
        For i As Integer = 1 To 13
            If i = 4 Or i = 11 Or i = 12 Then
                qSQLCommand &= thisLanguage.Item(i) & ","
            Else
                If i = 13 Then
                    qSQLCommand &= "'" & thisLanguage.Item(i).Replace("'", "''") & "')"
                Else
                    qSQLCommand &= "'" & thisLanguage.Item(i).Replace("'", "''") & "',"
                End If
            End If
        Next
        SQL_ExecuteCommand(qSQLCommand, dbConnection)
        DataFill(txtSearch.Text)
        newID = ""
        ' The copy is identified by its modification date, source and languagelanguageID. The
        ' first matching row gives newID; when none is found nothing is selected.
        qSQLCommand = "SELECT ID FROM dbLanguages WHERE languageModificationDate='" & thisLanguage.Item(8) & "' AND languageSource='" & thisLanguage.Item(13) & "' AND languagelanguageID = '" & currentLanguageCode & "' "
        thisReader = SQL_ExecuteQuery(qSQLCommand, dbConnection)
        If IsNothing(thisReader) = False Then
            If thisReader.HasRows Then If thisReader.Read Then newID = thisReader.Item(0).ToString
            thisReader.Close()
        End If
        If newID.Length > 0 Then
            lvLanguages.SelectedItems.Clear()
            For Each thislvItem As ListViewItem In lvLanguages.Items
                If thislvItem.Tag(0) = newID Then
                    thislvItem.Selected = True
                    thislvItem.Focused = True
                    thislvItem.EnsureVisible()
                    lvLanguages.Select()
                    Exit For
                End If
            Next
        End If
    End Sub

End Class
