' Runs a language-dictionary picker form backed by the OLE DB table dbLanguages. SetDatabase
' stores the connection, fills the life-status and extent combos, calls ReadLanguageIndex to build
' the code-to-name lookup and the family list, and then restarts the search through txtSearch.
' DataFill queries current (version 0) rows of the current dictionary language and fills the list
' view. Each item's Tag holds the whole row as strings, so later steps read fields by position. A
' selection change only raises selectionMustRefresh, while SelectionChangedHandle loads the
' selected row into the editor, fills the related tabs and updates counts and buttons.
' GetMatchingLanguage relies on codesIndex and languagesNames, so ReadLanguageIndex must run
' before DataFill or the selection handler use it.
Imports System.Data.OleDb
Imports ChpExt.ChpExtUtils
Partial Public Class frmLanguagesDictionnary
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' answer is set to Cancel here, so a caller that reads it after the form hides gets Cancel
    ''' unless btnChoose was pressed.
    ''' </summary>
    Private Sub frmLanguagesDictionnary_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Init control and form style
        Dim controlIter As Object
        ' controlIter is set back to Me before each helper call, so every call starts from the
        ' form itself whatever the previous call left in the variable.
        controlIter = Me
        Call RecursiveSkinInit(controlIter)
        controlIter = Me
        Call RecursiveSetSkin(controlIter, currentBackColor, False)

        ' init key variables
        answer = MsgBoxResult.Cancel
        ' An empty chosenIndex means no row has been picked yet; DataFill and
        ' SelectionChangedHandle later set it to the ID in field 0 of the selected row.
        chosenIndex = ""

        ' Init Form
        controlIter = Me
        Call FormLoadSettings(controlIter)

        ' The flag stays False while the form is being built and becomes True again after the
        ' forced resize below.
        selectionMustRefresh = False

        ' Init languages list icons
        imgList = New ImageList()
        ' The order fixes the indexes used across the form: 0 is blank, 1 is the sort-up icon and
        ' 2 the sort-down icon. Tabs use 1 to mark that they have content and 0 for empty.
        imgList.Images.Add(My.Resources.grp_blank)
        imgList.Images.Add(My.Resources.grp_sort_up_16x16)
        imgList.Images.Add(My.Resources.grp_sort_down_16x16)

        lastSelectedItem = Nothing
        lvLanguages.SmallImageList = imgList
        tabSimilar.ImageList = imgList
        tabView.ImageList = imgList
        ' Column layout is restored under the key made of the form name plus "_col", with defCol
        ' as the fallback.
        Call LoadColumns(lvLanguages, Me.Name & "_col", defCol)
        noQuestion = False
        tabSynonyms.ImageIndex = 0
        tabCousins.ImageIndex = 0
        tabDoublons.ImageIndex = 0

        tabEntryHistory.ImageIndex = 0
        tabEntryHistory.Visible = False

        entryIsLoading = False
        ' Starting unmodified keeps the first selection from asking to save an entry that was
        ' never edited.
        Call SetEntryModified(False)

        ' Force Resize
        frmLanguagesDictionnary_ResizeEnd(Nothing, Nothing)

        ' Set only after setup, so the selection pass runs once everything it touches exists.
        selectionMustRefresh = True

        itemCreation = False
        pnlEntryHistory.Location = New Point(6, 4)

        ' Web searchs forms
        webList = New List(Of itemTag)
        ' Each itemTag pairs a menu text with a template string; btnWebHandler replaces
        ' "$request$" in that template with the displayed name.
        webList.Add(New itemTag("Wikipedia", apiMessages_2031))
        webList.Add(New itemTag("Wikitionnaire", apiMessages_2032))
        webList.Add(New itemTag("Google", apiMessages_2033))

        Dim initialChoice As Integer
        ' The stored value is a position in webList; the default -1 matches no position, so no
        ' item starts checked. For example, a stored 1 checks the second item.
        initialChoice = SecuredRegistrySubInt("windows", "languagesearch", -1)
        Dim menuItem As ToolStripMenuItem
        Dim webIndex = 0
        For Each itemIter As itemTag In webList
            menuItem = New ToolStripMenuItem
            menuItem.Text = itemIter.text
            menuItem.Tag = itemIter.tag
            menuItem.BackColor = currentBackColor
            menuItem.ForeColor = currentForeColor
            If webIndex = initialChoice Then
                menuItem.Checked = True
            End If
            ' Every menu item shares one handler, which tells them apart through sender.
            AddHandler menuItem.Click, AddressOf btnWebHandler
            btnWebSearch.DropDownItems.Add(menuItem)
            webIndex = webIndex + 1
        Next
        ' Init responsive UI
        frmLanguagesDictionnary_ResizeEnd(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Makes the clicked item the only checked one, saves its position and opens its template with
    ''' the displayed language name in lower case.
    ''' </summary>
    Private Sub btnWebHandler(sender As System.Object, e As System.EventArgs)
        Dim menuItemsIter As ToolStripMenuItem
        For Each menuItemsIter In btnWebSearch.DropDownItems
            menuItemsIter.Checked = False
        Next
        CType(sender, ToolStripMenuItem).Checked = True
        Dim webIndex = 0
        ' The position is counted in dropdown order, which is the webList order used at load.
        ' Clicking the third item therefore saves 2, and that item is checked again next time.
        For Each menuItemsIter In btnWebSearch.DropDownItems
            If menuItemsIter.Checked Then
                WindowsSet("languagesearch", webIndex)
            End If
            webIndex = webIndex + 1
        Next
        ' Process.Start receives the finished template string and hands it to the system's default
        ' handler.
        Process.Start(CStr(sender.tag.replace("$request$", Me.lblDisplayedName.Text.ToLower)))

    End Sub
    ''' <summary>
    ''' Rebuilds codesIndex and languagesNames as parallel lists from the current rows of the
    ''' dictionary language, ordered by normalized name. entryCount counts every row read, and
    ''' distinct non-empty family codes are collected in the order first seen.
    ''' </summary>
    Private Sub ReadLanguageIndex()
        ' Read languages
        Dim thisQuery As String
        Dim ReturnVal As OleDbDataReader
        Dim thisText As String
        thisQuery = "SELECT languageID,languageName,languageFamily FROM dbLanguages WHERE languageEntryVersion=0 AND languagelanguageID = '" & currentLanguageCode.Replace("'", "''") & "' ORDER BY languageNameUCD ASC"
        ReturnVal = SQL_ExecuteQuery(thisQuery, dbConnection)
        If IsNothing(ReturnVal) = False Then
            codesIndex = New List(Of String)
            languagesNames = New List(Of String)
            familyCode = New List(Of String)
            cmbLanguageParent.Items.Clear()
            ' The "?" entry with an empty tag is always index 0, so a row with an empty family
            ' code matches it in SelectionChangedHandle.
            cmbLanguageParent.Items.Add(New itemTag("?", ""))
            entryCount = 0
            If ReturnVal.HasRows Then
                While ReturnVal.Read()
                    entryCount += 1
                    codesIndex.Add(ReturnVal(0).ToString)
                    languagesNames.Add(CapitalizeFirstLetter(DBFieldFormat(ReturnVal(1).ToString, ", "), True))
                    If ReturnVal(2).ToString.Length > 0 Then
                        ' IndexOf keeps each family code once; for example, three rows with the
                        ' same family code add it only once.
                        If familyCode.IndexOf(ReturnVal(2).ToString) = -1 Then
                            familyCode.Add(ReturnVal(2).ToString)
                        End If
                    End If
                End While
            End If
            ReturnVal.Close()
        End If
        ' Read Families
        For Each FamilyItemIter As String In familyCode
            thisText = CapitalizeFirstLetter(GetMatchingLanguage(FamilyItemIter), True)
            ' A family code that names no language read above resolves to "" and is left out of
            ' the combo.
            If thisText.Length > 0 Then
                cmbLanguageParent.Items.Add(New itemTag(thisText, FamilyItemIter))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Copies every field of the current row as a string, by position. Tag indexes used elsewhere
    ''' therefore follow the column order of SELECT *, and DBNull fields become empty strings.
    ''' </summary>
    Private Function ReaderToStrings(thisRow As OleDbDataReader) As List(Of String)
        ReaderToStrings = New List(Of String)
        For i = 0 To thisRow.FieldCount - 1
            ReaderToStrings.Add(thisRow(i).ToString)
        Next
    End Function
    ''' <summary>
    ''' Refills the language list from the search text strArg, keeps the previous selection if that
    ''' row is still returned, and enables the history button when any older version rows exist.
    ''' </summary>
    Public Sub DataFill(strArg As String)
        ' Blue boxes under the source name fields
        Dim ReturnVal As OleDbDataReader
        Dim newItem As ListViewItem
        Dim Inserted As Boolean
        Dim i As Integer
        Dim k As Integer

        Dim oldCursor As Windows.Forms.Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor
        timeOut = False
        Dim lastChosen As String = ""
        Dim lastItem As ListViewItem = Nothing
        ' The ID of the selected row is remembered so the same row can be selected again after the
        ' list is rebuilt.
        If lvLanguages.SelectedItems.Count > 0 Then
            lastChosen = lvLanguages.SelectedItems(0).Tag(0)
            chosenIndex = lastChosen
        End If
        ' The fill loop below measures its elapsed time against timers(15).
        ChronoStart(15)
        Dim thisQuery As String

        ' Filter life status and code extension
        Dim addFilter As String = ""
        ' Index 1 keeps, in SQL, only rows with 3-character life and extension codes and a family
        ' code longer than 2. Index 2 is filtered in the read loop instead, and index 0 adds no
        ' condition.
        Select Case cmbFilter2.SelectedIndex
            Case 0
            Case 1
                addFilter = " AND LEN(languageLife) = 3 AND LEN(languageExtension) = 3 AND LEN(languageFamily) > 2 "
            Case 2
        End Select
        ' Index 0 matches the normalized search text at the start of languageNameUCD; any other
        ' index matches it anywhere in the name.
        If cmbFilters.SelectedIndex = 0 Then
            thisQuery = "SELECT * FROM dbLanguages WHERE languageNameUCD Like '" & CityNameNormalize(strArg).Replace("'", "''") & "%' " & addFilter & " AND languageEntryVersion=0 AND languagelanguageID = '" & currentLanguageCode.Replace("'", "''") & "' ORDER BY languageNameUCD"
            ReturnVal = SQL_ExecuteQuery(thisQuery, dbConnection)
        Else
            thisQuery = "SELECT * FROM dbLanguages WHERE languageNameUCD Like '%" & CityNameNormalize(strArg).Replace("'", "''") & "%' " & addFilter & " AND languageEntryVersion=0 AND languagelanguageID = '" & currentLanguageCode.Replace("'", "''") & "' ORDER BY languageNameUCD"
            ReturnVal = SQL_ExecuteQuery(thisQuery, dbConnection)
        End If

        Dim Inserted2 As Boolean
        lvLanguages.BeginUpdate()
        lvLanguages.Items.Clear()
        i = 0
        If IsNothing(ReturnVal) = False Then
            If ReturnVal.HasRows Then
                ' One hidden RichTextBox is reused for every row to turn RTF notes into plain
                ' text, and it is disposed after the loop.
                Dim unser = New RichTextBox
                While ReturnVal.Read()

                    Inserted = True
                    ' With filter 2, rows whose family, life and extension fields are all longer
                    ' than 2 are skipped, so only incomplete rows are listed.
                    If cmbFilter2.SelectedIndex = 2 And ReturnVal(7).ToString.Length > 2 And ReturnVal(9).ToString.Length > 2 And ReturnVal(10).ToString.Length > 2 Then
                        Inserted = False
                    End If

                    If Inserted Then
                        newItem = New ListViewItem
                        newItem.Text = CapitalizeFirstLetter(DBFieldFormat(ReturnVal(1), ", "), True)
                        ' The full row is kept in Tag for SelectionChangedHandle, which reads
                        ' fields such as 0, 3, 5, 6, 7, 9, 10 and 13 from it.
                        newItem.Tag = ReaderToStrings(ReturnVal)
                        If lastChosen.Length > 0 Then
                            If newItem.Tag(0) = lastChosen Then
                                lastItem = newItem
                            End If
                        End If
                        newItem.SubItems.Add(ReturnVal(5).ToString)
                        newItem.SubItems.Add(GetUserLabel(ReturnVal(13).ToString))
                        ' A notes preview is shown only when field 4 is false; otherwise the cell
                        ' is left empty.
                        If CBool(ReturnVal(4)) = False Then
                            Dim strHTML As String = ReturnVal(3).ToString
                            If strHTML.StartsWith("{\rtf") Then
                                unser.Rtf = strHTML
                                strHTML = unser.Text
                            End If
                            ' Text longer than 24 characters becomes its first 20 plus "...". A
                            ' 30-character note shows 23 characters, while a 22-character note is
                            ' kept whole.
                            If strHTML.Length > 24 Then strHTML = strHTML.Substring(0, 20) + "..."
                            newItem.SubItems.Add(strHTML)
                        Else
                            newItem.SubItems.Add("")
                        End If
                        ' The family column shows the name found through codesIndex, or stays
                        ' empty when the code is unknown.
                        newItem.SubItems.Add(GetMatchingLanguage(ReturnVal(7).ToString))

                        Inserted2 = False
                        If ReturnVal(9).ToString.Length > 0 Then
                            ' The life code in field 9 is shown as the text of the combo item
                            ' whose tag matches it; an empty or unmatched code shows "?". The
                            ' extent code in field 10 is handled the same way below.
                            For k = 0 To cmbLanguageLife.Items.Count - 1
                                If cmbLanguageLife.Items(k).tag = ReturnVal(9).ToString Then
                                    newItem.SubItems.Add(cmbLanguageLife.Items(k).text)
                                    Inserted2 = True
                                    Exit For
                                End If
                            Next
                        End If
                        If Inserted2 = False Then newItem.SubItems.Add("?")
                        Inserted2 = False
                        If ReturnVal(10).ToString.Length > 0 Then
                            For k = 0 To cmbLanguageExtent.Items.Count - 1
                                If cmbLanguageExtent.Items(k).tag = ReturnVal(10).ToString Then
                                    newItem.SubItems.Add(cmbLanguageExtent.Items(k).text)
                                    Inserted2 = True
                                    Exit For
                                End If
                            Next
                        End If
                        If Inserted2 = False Then newItem.SubItems.Add("?")
                        lvLanguages.Items.Add(newItem)
                        i += 1
                        ' Only inserted items are counted. Every 100 of them the UI is pumped and
                        ' the elapsed time is checked, and after more than 3 seconds the loop
                        ' stops, leaving a partial list and timeOut set.
                        If i Mod 100 = 0 Then
                            My.Application.DoEvents()
                            If (Now() - timers(15)).TotalSeconds > 3 Then
                                timeOut = True
                                Exit While
                            End If
                        End If
                    End If
                End While
                unser.Dispose()
            End If
            ReturnVal.Close()
        End If
        ' Restore selection
        If IsNothing(lastItem) = False Then
            lastItem.Selected = True
            lastItem.EnsureVisible()
        Else
            Call lvLanguages_SelectedIndexChanged(Nothing, Nothing)
        End If
        ' Column settings are applied again after the items are rebuilt.
        Call LoadColumns(lvLanguages, Me.Name & "_col", defCol)
        Dim thereAreNoHistory As Boolean = True
        ' Rows with a nonzero version are past states of entries. The history button stays enabled
        ' when any exist, or when the count query returns no reader.
        thisQuery = "SELECT COUNT(*) FROM dbLanguages WHERE languageEntryVersion<>0  AND languagelanguageID = '" & currentLanguageCode.Replace("'", "''") & "' "
        ReturnVal = SQL_ExecuteQuery(thisQuery, dbConnection)
        If IsNothing(ReturnVal) = False Then
            If ReturnVal.HasRows Then
                If ReturnVal.Read() Then
                    If Val(ReturnVal(0).ToString) <> 0 Then
                        thereAreNoHistory = False
                    End If
                End If
            End If
            ReturnVal.Close()
        Else
            thereAreNoHistory = False
        End If
        If thereAreNoHistory = True Then
            btnHistoryDisplay.Enabled = False
        Else
            btnHistoryDisplay.Enabled = True
        End If
        lvLanguages.EndUpdate()
        Me.Cursor = oldCursor
    End Sub
    ''' <summary>
    ''' Turns a language code into its display name by finding its position in codesIndex and taking
    ''' languagesNames at that position. An empty or unknown code gives "".
    ''' </summary>
    Private Function GetMatchingLanguage(thisCode As String) As String
        If thisCode.Length = 0 Then Return ""
        Dim i = codesIndex.IndexOf(thisCode)
        If i > -1 Then
            Return languagesNames(i)
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Stores the connection and fills the life and extent combos, which both begin with "?" and an
    ''' empty tag. DataFill and SelectionChangedHandle match fields 9 and 10 against these tags.
    ''' </summary>
    Public Sub SetDatabase(searchString As String, ByRef dbC As OleDbConnection)
        dbConnection = dbC
        ' Init value
        cmbLanguageExtent.Items.Clear()
        cmbLanguageExtent.Items.Add(New itemTag("?", ""))
        cmbLanguageExtent.Items.Add(New itemTag(apiMessages_1964, "ind"))
        cmbLanguageExtent.Items.Add(New itemTag(apiMessages_1965, "mac"))
        cmbLanguageExtent.Items.Add(New itemTag(apiMessages_1966, "grp"))
        cmbLanguageExtent.Items.Add(New itemTag(apiMessages_1967, "art"))
        cmbLanguageLife.Items.Clear()
        cmbLanguageLife.Items.Add(New itemTag("?", ""))
        cmbLanguageLife.Items.Add(New itemTag(apiMessages_1968, "lif"))
        cmbLanguageLife.Items.Add(New itemTag(apiMessages_1969, "anc"))
        cmbLanguageLife.Items.Add(New itemTag(apiMessages_1970, "his"))
        cmbLanguageLife.Items.Add(New itemTag(apiMessages_1971, "ext"))

        ' Read languages
        ReadLanguageIndex()
        ' Setting an identical text raises no TextChanged, so in that case the handler is called
        ' directly and the refresh timer still restarts.
        If txtSearch.Text <> searchString Then
            txtSearch.Text = searchString
        Else
            txtSearch_TextChanged(Nothing, Nothing)
        End If
    End Sub
    Private Sub frmLanguagesDictionnary_VisibleChanged(sender As System.Object, e As System.EventArgs) Handles Me.VisibleChanged
        ' tmrMain runs only while the form is visible.
        tmrMain.Enabled = Me.Visible
        If Me.Visible = True Then
        End If
    End Sub
    Private Sub btnChoose_Click(sender As System.Object, e As System.EventArgs) Handles btnChoose.Click
        ' Choose and Cancel hide the form instead of closing it, so the caller can still read
        ' answer and chosenIndex.
        answer = MsgBoxResult.Ok
        Me.Hide()
    End Sub
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        answer = MsgBoxResult.Cancel
        Me.Hide()
    End Sub
    Private Sub frmLanguagesDictionnary_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        FormSaveSettings(Me, True)
    End Sub

    Private Sub txtSearch_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSearch.TextChanged
        ' Turning the timer off and on restarts its interval, so continuous typing delays the tick
        ' until the user pauses.
        tmrRefresh.Enabled = False
        My.Application.DoEvents()
        tmrRefresh.Enabled = True
    End Sub

    Private Sub lvLanguages_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lvLanguages.SelectedIndexChanged
        ' No work is done here; selection handling is deferred through the flag.
        selectionMustRefresh = True
    End Sub
    ''' <summary>
    ''' Offers to save pending edits unless noQuestion is set, then loads a single selected row into
    ''' the editor or clears and disables it. entryIsLoading stays True until the end.
    ''' </summary>
    Private Sub SelectionChangedHandle()
        ' Control data modification
        If entryIsModified Then
            ' If settings are modified
            If noQuestion = False Then
                If MsgBox(apiMessages_1984, MsgBoxStyle.Question + MsgBoxStyle.YesNo, apiMessages_1985) = MsgBoxResult.Yes Then
                    Call btnSaveEntry_Click(Nothing, Nothing)
                End If
            End If
        End If

        entryIsLoading = True

        ' A non-empty parent search is cleared, and ReadLanguageIndex rebuilds cmbLanguageParent
        ' with every family.
        If txtParentLanguageSearch.Text.Length > 0 Then
            txtParentLanguageSearch.Clear()
            ReadLanguageIndex()
        End If

        Dim entryItem As List(Of String)
        Dim num As Integer
        ' Only exactly one selected row is loaded; no selection or several selected rows clear the
        ' editor.
        If lvLanguages.SelectedItems.Count = 1 Then
            tStripText.Enabled = True
            txtParentLanguageSearch.Enabled = True
            rtbNotes.Enabled = True
            lastSelectedItem = lvLanguages.SelectedItems(0)
            entryItem = lvLanguages.SelectedItems(0).Tag
            chosenIndex = entryItem(0)
            txtLanguageCode.Text = entryItem(5)
            txtLanguageCode.Enabled = True
            txtLanguageName.Text = CapitalizeFirstLetter(entryItem(1), True)
            txtLanguageName.Enabled = True
            btnSeekFamily.Enabled = True
            btnWebSearch.Enabled = True
            ' Index 0 ("?") is set first, so a code that matches no tag leaves "?" shown. The
            ' extent and parent combos follow the same pattern below.
            cmbLanguageLife.SelectedIndex = 0
            cmbLanguageLife.Enabled = True
            If entryItem(9).Length > 0 Then
                For num = 0 To cmbLanguageLife.Items.Count - 1
                    If cmbLanguageLife.Items(num).tag = entryItem(9) Then
                        cmbLanguageLife.SelectedIndex = num
                        Exit For
                    End If
                Next
            End If
            cmbLanguageExtent.SelectedIndex = 0
            cmbLanguageExtent.Enabled = True
            If entryItem(10).Length > 0 Then
                For num = 0 To cmbLanguageExtent.Items.Count - 1
                    If cmbLanguageExtent.Items(num).tag = entryItem(10) Then
                        cmbLanguageExtent.SelectedIndex = num
                        Exit For
                    End If
                Next
            End If
            cmbLanguageParent.SelectedIndex = 0
            cmbLanguageParent.Enabled = True
            ' There is no length check here, so an empty family code matches the "?" entry at
            ' index 0.
            For num = 0 To cmbLanguageParent.Items.Count - 1
                If cmbLanguageParent.Items(num).tag = entryItem(7) Then
                    cmbLanguageParent.SelectedIndex = num
                    Exit For
                End If
            Next

            ' The related tabs are driven by fields of the row: the code and ID for synonyms,
            ' field 6 for duplicates and history, and field 7, the ID and field 5 for related
            ' languages.
            SynonymsUpdate(txtLanguageCode.Text, entryItem(0))
            btnSynonymAdd.Enabled = True
            btnSynonymDelete.Enabled = True
            DoublonsUpdate(entryItem(6), entryItem(0))
            CousinsUpdate(entryItem(7), entryItem(0), entryItem(5))
            HistoryUpdate(entryItem(6), entryItem(0))

            rtbNotes.Clear()
            ' Notes beginning with "{\rtf" are loaded as RTF, anything else as plain text; the
            ' notes tab icon becomes 1 when the resulting text is not empty.
            If entryItem(3).StartsWith("{\rtf") Then
                rtbNotes.Rtf = entryItem(3)
            Else
                rtbNotes.Text = entryItem(3)
            End If
            If rtbNotes.Text.Length > 0 Then
                tabNotes.ImageIndex = 1
            Else
                tabNotes.ImageIndex = 0
            End If
            lblLanguageSourceField.Text = GetUserLabel(entryItem(13))
            ' Queued messages are processed before the modified state is cleared.
            My.Application.DoEvents()
            Call SetEntryModified(False)
        Else
            tStripText.Enabled = False
            txtParentLanguageSearch.Enabled = False
            rtbNotes.Enabled = False
            tabNotes.ImageIndex = 0

            txtLanguageName.Text = ""
            txtLanguageName.Enabled = False
            btnWebSearch.Enabled = False
            btnSeekFamily.Enabled = False
            txtLanguageCode.Text = ""
            txtLanguageCode.Enabled = False
            cmbLanguageLife.SelectedIndex = 0
            cmbLanguageLife.Enabled = False
            cmbLanguageExtent.SelectedIndex = 0
            cmbLanguageExtent.Enabled = False
            cmbLanguageParent.SelectedIndex = 0
            cmbLanguageParent.Enabled = False
            lblLanguageSourceField.Text = ""
            lstSynonyms.Items.Clear()
            btnSynonymAdd.Enabled = False
            btnSynonymDelete.Enabled = False
            lstDoublons.Items.Clear()
            lstCousins.Items.Clear()
            lvEntryHistory.Items.Clear()
            rtbNotes.Clear()
            tabSynonyms.ImageIndex = 0
            tabCousins.ImageIndex = 0
            tabDoublons.ImageIndex = 0
            My.Application.DoEvents()
            Call SetEntryModified(False)
        End If
        ' After a timed-out fill, the entry count is shown in bold with a tooltip.
        If timeOut Then
            tsEntriesCount.Font = New Font(tsSelectionCount.Font, FontStyle.Bold)
            tsEntriesCount.ToolTipText = apiMessages_2055
        Else
            tsEntriesCount.Font = tsSelectionCount.Font
            tsEntriesCount.ToolTipText = ""
        End If
        ' entryCount comes from ReadLanguageIndex and counts all current rows, so the list count
        ' is shown against that total. Str puts a leading space before positive numbers.
        Select Case lvLanguages.Items.Count
            Case 0
                tsEntriesCount.Text = apiMessages_1972 & Str(entryCount) & " "
            Case 1
                tsEntriesCount.Text = apiMessages_1973 & Str(entryCount) & " "
            Case Else
                tsEntriesCount.Text = Str(lvLanguages.Items.Count) & apiMessages_1974 & Str(entryCount) & " "
        End Select
        Select Case lvLanguages.SelectedIndices.Count
            Case 0
                tsSelectionCount.Text = apiMessages_1975
            Case 1
                tsSelectionCount.Text = apiMessages_1976
            Case Else
                tsSelectionCount.Text = Str(lvLanguages.SelectedIndices.Count) & apiMessages_1977
        End Select
        Select Case cmbLanguageParent.Items.Count
            Case 0
                tsFamiliesCount.Text = apiMessages_1978
            Case 1
                tsFamiliesCount.Text = apiMessages_1979
            Case Else
                tsFamiliesCount.Text = Str(cmbLanguageParent.Items.Count) & apiMessages_1980
        End Select
        ' Copy and Choose need exactly one selected row, Compare exactly two, and Delete at least
        ' one.
        Select Case lvLanguages.SelectedItems.Count
            Case 0
                btnLanguageDelete.Enabled = False
                btnLanguageCopy.Enabled = False
                btnLanguageCompare.Enabled = False
                btnChoose.Enabled = False
            Case 1
                btnLanguageDelete.Enabled = True
                btnLanguageCopy.Enabled = True
                btnLanguageCompare.Enabled = False
                btnChoose.Enabled = True
            Case 2
                btnLanguageDelete.Enabled = True
                btnLanguageCopy.Enabled = False
                btnLanguageCompare.Enabled = True
                btnChoose.Enabled = False
            Case Else
                btnLanguageDelete.Enabled = True
                btnLanguageCopy.Enabled = False
                btnLanguageCompare.Enabled = False
                btnChoose.Enabled = False
        End Select
        LanguageResume()
        entryIsLoading = False
    End Sub
    ''' <summary>
    ''' Lists the other current rows of the dictionary whose normalized name contains thisEntry,
    ''' excluding the row's own ID. Each item's tag is the row ID, and the tab icon is 1 when any
    ''' are found.
    ''' </summary>
    Private Sub DoublonsUpdate(thisEntry As String, thisID As String)
        Dim ReturnVal As OleDbDataReader
        thisEntry = thisEntry.Replace("'", "''")
        lstDoublons.BeginUpdate()
        lstDoublons.Items.Clear()
        ' thisID is placed in the query without quotes, so it must be numeric text taken from
        ' field 0 of the row.
        Dim thisQuery As String = "SELECT languageName,ID FROM dbLanguages WHERE languageNameUCD Like '%" & thisEntry & "%' AND ID <> " & thisID & " AND languageEntryVersion=0 AND languagelanguageID = '" & currentLanguageCode.Replace("'", "''") & "' "
        ReturnVal = SQL_ExecuteQuery(thisQuery, dbConnection)
        If IsNothing(ReturnVal) = False Then
            If ReturnVal.HasRows Then
                While ReturnVal.Read
                    lstDoublons.Items.Add(New itemTag(CapitalizeFirstLetter(DBFieldFormat(ReturnVal(0), ", "), True), CStr(ReturnVal(1).ToString)))
                End While
                tabDoublons.ImageIndex = 1
            Else
                tabDoublons.ImageIndex = 0
            End If
            ReturnVal.Close()
        End If
        lstDoublons.EndUpdate()
    End Sub
    ''' <summary>
    ''' Lists past versions of the entry, meaning rows with the same normalized name and a nonzero
    ''' version, ordered by modification date. The history tab icon is 1 when any are found.
    ''' </summary>
    Private Sub HistoryUpdate(thisEntryUCD As String, thisID As String)
        Dim lvHistoryItem As ListViewItem
        lvEntryHistory.BeginUpdate()
        Dim thisQuery As String = "SELECT * FROM dbLanguages WHERE languageNameUCD='" & thisEntryUCD.Replace("'", "''") & "' AND languageEntryVersion<>0  AND languagelanguageID = '" & currentLanguageCode.Replace("'", "''") & "' ORDER BY languageModificationDate"
        Dim ReturnVal As OleDbDataReader = SQL_ExecuteQuery(thisQuery, dbConnection)
        Dim dateNow As DateTime
        lvEntryHistory.Items.Clear()
        If IsNothing(ReturnVal) = False Then
            If ReturnVal.HasRows Then

                While ReturnVal.Read()
                    ' A positive value in field 11 is shown as the version label; otherwise a
                    ' fixed message is shown.
                    If CInt(Val(ReturnVal(11).ToString)) > 0 Then
                        lvHistoryItem = lvEntryHistory.Items.Add(ReturnVal(11).ToString)
                    Else
                        lvHistoryItem = lvEntryHistory.Items.Add(apiMessages_2036)
                    End If
                    ' Field 8 holds the modification date in serialized form and is shown as a
                    ' short date followed by a long time.
                    dateNow = DateTimeUnserialize(ReturnVal(8).ToString)
                    lvHistoryItem.SubItems.Add(dateNow.ToShortDateString & " " & dateNow.ToLongTimeString)
                    lvHistoryItem.SubItems.Add(CapitalizeFirstLetter(DBFieldFormat(ReturnVal(1).ToString, ", "), True))
                    lvHistoryItem.Tag = ReaderToStrings(ReturnVal)
                End While
            End If
            ReturnVal.Close()
        End If
        lvEntryHistory.EndUpdate()
        If lvEntryHistory.Items.Count > 0 Then
            tabEntryHistory.ImageIndex = 1
        Else
            tabEntryHistory.ImageIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Lists other current rows that share the family code, and their tags carry the row IDs. The
    ''' tab icon is 1 when any are found.
    ''' </summary>
    Private Sub CousinsUpdate(thisEntry As String, thisID As String, excludeThisCode As String)
        Dim ReturnVal As OleDbDataReader
        lstCousins.BeginUpdate()
        lstCousins.Items.Clear()
        ' Related languages share the family code but have a different ID and a different code, in the dictionary shown.
        Dim thisQuery As String = "SELECT languageName,ID FROM dbLanguages WHERE languageFamily = '" & thisEntry.Replace("'", "''") & "' AND languageFamily <> '' AND ID <> " & thisID & " AND languageID <>'" & excludeThisCode.Replace("'", "''") & "' AND languageEntryVersion=0 AND languagelanguageID = ?"
        ' Only the dictionary language code is passed to SQL_ExecuteQuery as the value for the "?"
        ' placeholder; the other values are quoted directly into the text.
        ReturnVal = SQL_ExecuteQuery(thisQuery, dbConnection, currentLanguageCode)
        If IsNothing(ReturnVal) = False Then
            If ReturnVal.HasRows Then
                While ReturnVal.Read
                    lstCousins.Items.Add(New itemTag(CapitalizeFirstLetter(DBFieldFormat(ReturnVal(0), ", "), True), CStr(ReturnVal(1).ToString)))
                End While
                tabCousins.ImageIndex = 1
            Else
                tabCousins.ImageIndex = 0
            End If
            ReturnVal.Close()
        End If
        lstCousins.EndUpdate()
    End Sub

End Class
