' Partial form code for the language dictionary: it shows past versions of the current entry set,
' keeps the list and tab panels sized to the window, formats the rich-text notes, builds an RTF
' summary of the selected language's family, synonyms and descendants, and runs one-off
' maintenance passes on the vocabulary database. All queries go through dbConnection and are
' limited to currentLanguageCode, and rows with languageEntryVersion=0 are the live entries. Each
' list item's Tag holds a row as strings, with the ID at index 0 and the language code at index 5.
' LanguageResume writes hidden "$link$=ID$" markers into rtbInfoLanguage,
' rtbInfoLanguage_SelectionChanged reads them back to select or load the linked entry, and
' rtbInfoLanguage_KeyUp strips them from copied text.
Partial Public Class frmLanguagesDictionnary
    Inherits System.Windows.Forms.Form

    Private Sub btnHistoryDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHistoryDisplay.Click
        ' A True result from CheckModified ends the handler before any query runs, so the history
        ' view never opens over unresolved edits.
        If CheckModified() Then Exit Sub
        Dim sqlReq As String
        Dim readerEntries As OleDb.OleDbDataReader
        Dim entriesList As List(Of List(Of String))
        Dim thisEntry As List(Of String)
        ' errBox stays True unless at least one history row was found and shown. That covers both
        ' a failed query (Nothing) and an empty result, and either way the user gets the
        ' information box and the list is not reloaded.
        Dim errBox As Boolean = True
        '
        'Gets the information from the database.
        sqlReq = "SELECT * FROM dbLanguages WHERE languageEntryVersion<>0 " & _
            " AND languagelanguageID = '" & Replace(currentLanguageCode, "'", "''") & "'" & _
            " ORDER BY languageNameUCD, languageEntryVersion"
        ' languageEntryVersion<>0 keeps only the history rows. Sorting by the upper-case name and
        ' then by version groups each language's versions together in ascending order.
        readerEntries = SQL_ExecuteQuery(sqlReq, dbConnection)
        If Not IsNothing(readerEntries) AndAlso readerEntries.HasRows Then
            'We store all the entries in a list (same structure as the Listview's Tag property)
            entriesList = New List(Of List(Of String))
            Do While readerEntries.Read
                ' ReaderToStrings turns the whole row into strings, which is the same shape the
                ' list items keep in their Tag.
                thisEntry = ReaderToStrings(readerEntries)
                entriesList.Add(thisEntry)
            Loop
            Dim displayForm As New frmLanguagePick
            ' SetMode must come before SetData and ShowDialog so the dialog is already in history
            ' mode when it receives the rows.
            displayForm.SetMode(2, dbConnection)        'Ask the form to work in "display history" mode.
            displayForm.SetData(entriesList, languagesNames, codesIndex) 'Send the data to the form (languages names).
            displayForm.ShowDialog()
            ' This line is reached only after the dialog closes, because ShowDialog is modal.
            errBox = False
        End If
        ' The reader is closed on every path, including the error path, before the message box can
        ' return control.
        If Not IsNothing(readerEntries) Then readerEntries.Close()
        If errBox Then
            MsgBox(apiMessages_2019, MsgBoxStyle.Information, apiMessages_2020)
            Exit Sub
        End If
        'Finished, reloads the current entry.
        DataFill(txtSearch.Text)
    End Sub

    ''' <summary>
    ''' Sizes the list and the tab panel from the form's client space. For example, a form 600 high
    ''' with a 25-high tool strip and a 100-high bottom panel gives a list 600-25-100-40 = 435 high,
    ''' and a form 900 wide with a 300-wide tab panel gives 900-300-24 = 576. The 40 and 24 are
    ''' fixed margins.
    ''' </summary>
    Private Sub frmLanguagesDictionnary_ResizeEnd(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        ' Lets pending window messages run first, so the sizes read below reflect the finished
        ' resize.
        My.Application.DoEvents()
        lvLanguages.BeginUpdate()
        lvLanguages.Height = Me.Height - tStripMain.Height - pnlDown.Height - 40
        lvLanguages.Width = Me.Width - tabView.Width - 24
        tabView.Height = lvLanguages.Height
        ' Column widths are reapplied from the settings key built from the form name plus "_col",
        ' falling back to defCol. This is done inside Begin/EndUpdate so the list repaints only
        ' once.
        LoadColumns(lvLanguages, Me.Name & "_col", defCol)
        lvLanguages.EndUpdate()
        'Move the infos richtext box according to the resize
        rtbInfoLanguage.Height = tabInfos.Height - rtbInfoLanguage.Top - 8
        Console.WriteLine("resizeEnd")
    End Sub

    ''' <summary>
    ''' The code comes from SuggestLanguageCode and overwrites whatever is already typed in the
    ''' field.
    ''' </summary>
    Private Sub lblCodeSuggestion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCodeSuggestion.Click
        'Populate the language code field with a new code.
        txtLanguageCode.Text = SuggestLanguageCode()
    End Sub

    ''' <summary>
    ''' Each drop-down item of the split button stands for one search engine. The first checked item
    ''' wins, and if none is checked, nothing happens.
    ''' </summary>
    Private Sub btnWebSearch_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWebSearch.ButtonClick
        'Web search: search language name in a web engine.
        Dim equivMenu As ToolStripMenuItem
        For Each equivMenu In btnWebSearch.DropDownItems
            If equivMenu.Checked Then
                ' The item's Tag is a URL template. "$request$" is replaced by the displayed name,
                ' escaped with Uri.EscapeDataString so spaces and accents survive, and
                ' Process.Start opens the result with the system's default handler.
                Process.Start(CStr(equivMenu.Tag.replace("$request$", Uri.EscapeDataString(lblDisplayedName.Text))))
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' This and the other style buttons snapshot the RTF first, so the entry is marked modified
    ''' only when the toggle actually changed the text (not when nothing is selected or the style
    ''' was already set).
    ''' </summary>
    Private Sub btnBold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBold.Click
        Dim oldText As String = rtbNotes.Rtf
        RtfSelectionStyleToggle(rtbNotes, FontStyle.Bold)
        If (oldText <> rtbNotes.Rtf) Then SetEntryModified(True)
    End Sub

    Private Sub btnItalic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnItalic.Click
        Dim oldText As String = rtbNotes.Rtf
        RtfSelectionStyleToggle(rtbNotes, FontStyle.Italic)
        If (oldText <> rtbNotes.Rtf) Then SetEntryModified(True)
    End Sub

    Private Sub btnUnderline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnderline.Click
        Dim oldText As String = rtbNotes.Rtf
        RtfSelectionStyleToggle(rtbNotes, FontStyle.Underline)
        If (oldText <> rtbNotes.Rtf) Then SetEntryModified(True)
    End Sub

    ''' <summary>
    ''' When the selection mixes fonts, RichTextBox.SelectionFont is Nothing, so the dialog keeps
    ''' its previous font instead of being preset.
    ''' </summary>
    Private Sub btnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFont.Click
        Dim oldText As String = rtbNotes.Rtf
        If Not IsNothing(rtbNotes.SelectionFont) Then
            dlgFontDialog.Font = rtbNotes.SelectionFont
        End If
        ' Font and colour are applied only on OK. A cancelled dialog leaves the RTF unchanged, so
        ' the comparison below does not mark the entry modified.
        If dlgFontDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            rtbNotes.SelectionFont = dlgFontDialog.Font
            rtbNotes.SelectionColor = dlgFontDialog.Color
        End If
        If (oldText <> rtbNotes.Rtf) Then SetEntryModified(True)
    End Sub

    ''' <summary>
    ''' Toggles superscript on the selection. The first character's font is read and used as the
    ''' reference size, and the selection is restored afterwards.
    ''' </summary>
    Private Sub btnExponent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExponent.Click
        Dim oldText As String = rtbNotes.Rtf
        Dim sLength As Integer = rtbNotes.SelectionLength
        ' Narrowing the selection to one character makes SelectionFont return a real font even
        ' when the full selection mixes fonts.
        rtbNotes.SelectionLength = 1
        Dim selFont As Font = rtbNotes.SelectionFont
        rtbNotes.SelectionLength = sLength
        ' Any non-zero offset on the selection counts as already raised or lowered, so the button
        ' switches it back to normal.
        If rtbNotes.SelectionCharOffset <> 0 Then
            'Restores the normal font.
            rtbNotes.SelectionCharOffset = 0
            ' Undoing the shrink below: a 10-point superscript becomes 10 × 1.2 = 12 points. The
            ' new Font is built from family and size only.
            rtbNotes.SelectionFont = New Font(selFont.FontFamily.Name, selFont.SizeInPoints * 1.2)
        Else
            ' The text is raised by half the current size and shrunk by 1.2. For example, 12-point
            ' text gets an offset of 6 and becomes 10 points.
            rtbNotes.SelectionCharOffset = selFont.Size / 2
            rtbNotes.SelectionFont = New Font(selFont.FontFamily.Name, selFont.SizeInPoints / 1.2)
        End If
        If (oldText <> rtbNotes.Rtf) Then SetEntryModified(True)
    End Sub

    ''' <summary>
    ''' Same steps as the superscript button, but the offset is negative, so the text is lowered as
    ''' a subscript.
    ''' </summary>
    Private Sub btnIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIndex.Click
        Dim oldText As String = rtbNotes.Rtf
        Dim sLength As Integer = rtbNotes.SelectionLength
        rtbNotes.SelectionLength = 1
        Dim selFont As Font = rtbNotes.SelectionFont
        rtbNotes.SelectionLength = sLength
        If rtbNotes.SelectionCharOffset <> 0 Then
            'Restores the normal font.
            rtbNotes.SelectionCharOffset = 0
            rtbNotes.SelectionFont = New Font(selFont.FontFamily.Name, selFont.SizeInPoints * 1.2)
        Else
            ' A 12-point selection is lowered by 6 and becomes 10 points. Pressing again restores
            ' 12 points with no offset.
            rtbNotes.SelectionCharOffset = -selFont.Size / 2
            rtbNotes.SelectionFont = New Font(selFont.FontFamily.Name, selFont.SizeInPoints / 1.2)
        End If
        If (oldText <> rtbNotes.Rtf) Then SetEntryModified(True)
    End Sub

    Private Sub btnStrikeThru_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStrikeThru.Click
        Dim oldText As String = rtbNotes.Rtf
        RtfSelectionStyleToggle(rtbNotes, FontStyle.Strikeout)
        If (oldText <> rtbNotes.Rtf) Then SetEntryModified(True)
    End Sub

    ''' <summary>
    ''' Because the layout code runs on every Resize, the list and panels follow the window while it
    ''' is being dragged or maximized, not just when ResizeEnd fires.
    ''' </summary>
    Private Sub frmLanguagesDictionnary_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        'Moves the listview columns back to their initial position on every resize.
        frmLanguagesDictionnary_ResizeEnd(sender, e)
    End Sub

    ''' <summary>
    ''' Fills the template's $...$ placeholders in three query passes: the parent family, the
    ''' synonyms of the selected code, and the descendants whose languageFamily is that code. Each
    ''' linked name is followed by "\v$link$=ID$\v0", which is RTF hidden text carrying the row ID.
    ''' The method needs exactly one selected list item and a selected item in cmbLanguageParent,
    ''' whose tag and text are read late-bound.
    ''' </summary>
    Private Sub LanguageResume()
        'Displays information for the language
        'Special additions to the RTF code:
        '   $link$=NNN$ inserts a hidden link, NNN being the ID code for the entry.
        '   resumeLanguage.rtf is a base template.
        'Clears the result field.
        rtbInfoLanguage.Clear()
        'Exits if there is no entry available.
        If IsNothing(lvLanguages.SelectedItems) OrElse lvLanguages.SelectedItems.Count <> 1 Then Exit Sub
        'Loads the template RTF
        Dim contents As String = System.IO.File.ReadAllText(Application.StartupPath & "\Resources\resumeLanguage.rtf")
        'Insert a title
        contents = contents.Replace("$title$", lvLanguages.SelectedItems(0).Text)
        'Fullfills the family block.
        Dim readerLanguage As OleDb.OleDbDataReader
        Dim sqlReq As String
        ' lFamily is reused as the text accumulator for all three blocks and is emptied between
        ' them.
        Dim lFamily As String = ""

        'Fullfills the family block.
        sqlReq = "SELECT languageName,ID FROM dbLanguages WHERE languageID='" &
            Replace(cmbLanguageParent.SelectedItem.tag, "'", "''") & "' AND languageEntryVersion=0 " &
            " AND languagelanguageID = '" & Replace(currentLanguageCode, "'", "''") & "'" &
            " ORDER BY languageName"
        ' First pass: every live name under the parent's code. The name equal to the parent's
        ' display text is the parent itself and only supplies the link for $familyMain$.
        readerLanguage = SQL_ExecuteQuery(sqlReq, dbConnection)
        Dim lName As String
        Dim curlangcode As String
        Dim mainLanguageLinkId As String = ""
        Dim rowCount As Integer = 0
        If Not IsNothing(readerLanguage) AndAlso readerLanguage.HasRows Then
            While readerLanguage.Read
                ' Names are passed through DBFieldFormat and CapitalizeFirstLetter before
                ' comparison, so they are compared in the same display form as the combo and list
                ' texts.
                lName = CapitalizeFirstLetter(DBFieldFormat(readerLanguage(0).ToString, ", "), True)
                If lName <> cmbLanguageParent.SelectedItem.text Then
                    ' Each other name becomes one tab-indented line with its hidden link.
                    lFamily = lFamily & "\tab " & lName & "\v$link$=" & readerLanguage(1).ToString & "$\v0\line "
                    rowCount = rowCount + 1
                Else
                    'This entry has the ID for the main language as parent.
                    mainLanguageLinkId = readerLanguage(1).ToString
                End If
            End While
        End If
        If Not IsNothing(readerLanguage) Then readerLanguage.Close()
        ' The family heading depends on whether any names other than the parent were listed.
        If rowCount <> 0 Then
            contents = contents.Replace("$familyTitle$", apiMessages_2046)
        Else
            contents = contents.Replace("$familyTitle$", apiMessages_2049)
        End If
        ' The parent's name is a link only when its own row was found in the first pass. Otherwise
        ' it is written as plain text.
        If mainLanguageLinkId.Length <> 0 Then
            contents = contents.Replace("$familyMain$", cmbLanguageParent.SelectedItem.text & "\v$link$=" & mainLanguageLinkId & "$\v0")
        Else
            contents = contents.Replace("$familyMain$", cmbLanguageParent.SelectedItem.text)
        End If
        contents = contents.Replace("$familySynonyms$", lFamily)
        'Builds the list of synonyms of the main language.
        contents = contents.Replace("$mainName$", lvLanguages.SelectedItems(0).Text)
        ' The synonym pass needs a fresh count, because rowCount picks its heading just as it did
        ' for the family block.
        lFamily = ""
        rowCount = 0
        'Search synonyms for the selected language
        sqlReq = "SELECT languageName,ID FROM dbLanguages WHERE languageID='" &
            Replace(lvLanguages.SelectedItems(0).Tag(5), "'", "''") & "' AND languageEntryVersion=0 " &
            " AND languagelanguageID = '" & Replace(currentLanguageCode, "'", "''") & "'" &
            " ORDER BY languageName"
        ' Second pass: the other live names sharing the selected item's code (Tag index 5). The
        ' selected name itself is skipped.
        readerLanguage = SQL_ExecuteQuery(sqlReq, dbConnection)
        If Not IsNothing(readerLanguage) AndAlso readerLanguage.HasRows Then
            While readerLanguage.Read
                lName = CapitalizeFirstLetter(DBFieldFormat(readerLanguage(0).ToString, ", "), True)
                If lName <> lvLanguages.SelectedItems(0).Text Then
                    lFamily = lFamily & "\tab " & lName & "\v$link$=" & readerLanguage(1).ToString & "$\v0\line "
                    rowCount = rowCount + 1
                End If
            End While
        End If
        If Not IsNothing(readerLanguage) Then readerLanguage.Close()
        contents = contents.Replace("$mainSynonyms$", lFamily)
        If rowCount <> 0 Then
            contents = contents.Replace("$mainTitle$", apiMessages_2050)
        Else
            contents = contents.Replace("$mainTitle$", apiMessages_2051)
        End If
        'Fullfills the descendants block
        lFamily = ""
        ' Third pass: live entries whose family is the selected code. Sorting by code and then by
        ' name is what makes the grouping below work.
        sqlReq = "SELECT languageName,languageID,ID FROM dbLanguages WHERE languageFamily='" &
            Replace(lvLanguages.SelectedItems(0).Tag(5), "'", "''") & "' AND languageEntryVersion=0 " &
            " AND languagelanguageID = '" & Replace(currentLanguageCode, "'", "''") & "'" &
            " ORDER BY languageID, languageName"
        readerLanguage = SQL_ExecuteQuery(sqlReq, dbConnection)
        ' Because curlangcode starts empty, the first non-empty code always starts a line.
        If Not IsNothing(readerLanguage) AndAlso readerLanguage.HasRows Then
            'Language variant grouping, similar to resume records
            curlangcode = ""
            While readerLanguage.Read
                lName = CapitalizeFirstLetter(DBFieldFormat(readerLanguage(0).ToString, ", "), True)
                If lName <> lvLanguages.SelectedItems(0).Text Then
                    ' Rows are sorted by code and then by name. A new line starts whenever the
                    ' code differs from the previous row's code, and consecutive rows with the
                    ' same code are joined with ", ".
                    If curlangcode <> readerLanguage(1).ToString Then
                        ' Example: rows (abc, Alpha, 1), (abc, Beta, 2), (def, Gamma, 3) produce
                        ' "\tab Alpha..., Beta...\line \tab Gamma...", each name followed by its
                        ' hidden link.
                        curlangcode = readerLanguage(1).ToString
                        ' Only lines after the first get the "\line" break, so the list does not
                        ' start with an empty line.
                        If lFamily.Length <> 0 Then
                            lFamily = lFamily & "\line \tab " & lName & "\v$link$=" & readerLanguage(2).ToString & "$\v0"
                        Else
                            lFamily = lFamily & "\tab " & lName & "\v$link$=" & readerLanguage(2).ToString & "$\v0"
                        End If
                    Else
                        lFamily = lFamily & ", " & lName & "\v$link$=" & readerLanguage(2).ToString & "$\v0"
                    End If
                End If
            End While
        End If
        If Not IsNothing(readerLanguage) Then readerLanguage.Close()
        contents = contents.Replace("$descendantsList$", lFamily)
        ' When there are no descendants, the heading is removed entirely instead of being replaced
        ' by an alternative message.
        If lFamily.Length <> 0 Then
            contents = contents.Replace("$descendantsTitle$", apiMessages_2052)
        Else
            contents = contents.Replace("$descendantsTitle$", "")
        End If
        ' The RTF is assigned only once, after all placeholders are filled.
        rtbInfoLanguage.Rtf = contents
    End Sub

    ''' <summary>
    ''' Selecting text inside a summary line acts as clicking that line's link. A line without a
    ''' marker, or with an ID of 0, is ignored.
    ''' </summary>
    Private Sub rtbInfoLanguage_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtbInfoLanguage.SelectionChanged
        'Checks if there is a link.
        Dim selLine As String
        Dim selPos, linkId As Integer

        linkId = 0
        ' A bare caret move has no selected text and never follows a link.
        If rtbInfoLanguage.SelectedText.Length <> 0 Then
            'Selected a word: the whole line is checked.
            selLine = rtbInfoLanguage.Text.Substring(rtbInfoLanguage.SelectionStart).Split(vbLf)(0)
            selLine = selLine.Split(vbCr)(0)
            'Checks if this is a link
            selPos = InStr(selLine, "$link$=")
            If selPos > 0 Then
                ' Val reads "42$" as 42 and stops at the first non-digit.
                linkId = Val(selLine.Substring(selPos + 6))
                Console.WriteLine("Line = {0}", selLine)
                Console.WriteLine("Link = {0}", linkId)
            End If
            If linkId <> 0 Then
                'This is goto link or write a new word
                If entryIsModified AndAlso noQuestion = False Then
                    ' The save prompt appears only when the entry has unsaved changes and
                    ' noQuestion is False. Answering No discards nothing explicitly, and the list
                    ' is reloaded anyway.
                    If MsgBox(apiMessages_1984, vbYesNo + MsgBoxStyle.Question, apiMessages_1985) = MsgBoxResult.Yes Then
                        'User wants to save his work ...
                        btnSaveEntry_Click(Nothing, Nothing)
                    End If
                End If
                'Populates the listview
                DataFill(txtSearch.Text)
                'Clears the listview selection.
                lvLanguages.SelectedItems.Clear()
                ' After the reload, the target row is looked for by ID (Tag index 0). If the
                ' current search text filters it out, the row is fetched and appended instead.
                Dim arrTmp As List(Of String)
                Dim lookForLink As Boolean = False
                'Look for the language code in the listview
                For selPos = 0 To lvLanguages.Items.Count - 1
                    arrTmp = lvLanguages.Items(selPos).Tag
                    ' Val is used because the Tag holds the ID as a string.
                    If Val(arrTmp(0)) = linkId Then
                        'Selects it
                        lvLanguages.Items(selPos).Selected = True
                        lvLanguages.Items(selPos).Focused = True
                        lvLanguages.Items(selPos).EnsureVisible()
                        lvLanguages.Select()
                        lookForLink = True
                        Exit For
                    End If
                Next selPos
                ' The loop breaks on the first match, so the row is loaded from the database only
                ' when no list item carries the ID.
                If lookForLink = False Then
                    'Add the term to the list and display it.
                    AddAGivenItem(linkId)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads one row by ID and appends it to the list, selected and scrolled into view. The columns
    ''' are the code, the user label from column 13, a notes preview, the matching language, the
    ''' life label and the extent label.
    ''' </summary>
    Private Sub AddAGivenItem(ByVal linkID As Integer)
        'Adds an item to the list of displayed items, using the main language inforamtion.
        Dim readerLanguage As OleDb.OleDbDataReader
        Dim sqlReq As String
        Dim lItm As ListViewItem
        Dim rtbTmp As RichTextBox
        Dim strTmp As String
        Dim l As Integer
        Dim itemAdded As Boolean

        'Loads the main language record for the given id.
        sqlReq = "SELECT * FROM dbLanguages WHERE ID =" & Str(linkID)
        ' Str puts a leading space before a positive number, which the SQL accepts. A missing
        ' reader ends the method, and an unknown ID adds nothing.
        readerLanguage = SQL_ExecuteQuery(sqlReq, dbConnection)
        If IsNothing(readerLanguage) Then Exit Sub
        If readerLanguage.HasRows AndAlso readerLanguage.Read Then
            rtbTmp = New RichTextBox
            lItm = New ListViewItem
            ' The item text goes through the same name formatting as LanguageResume, so
            ' comparisons against it there match.
            lItm.Text = CapitalizeFirstLetter(DBFieldFormat(readerLanguage(1), ", "), True)
            ' The full row is stored in Tag, giving the same layout the link search reads (ID at
            ' index 0, code at index 5).
            lItm.Tag = ReaderToStrings(readerLanguage)
            lItm.SubItems.Add(readerLanguage(5).ToString)
            lItm.SubItems.Add(GetUserLabel(readerLanguage(13).ToString))
            ' Column 4 is the private-notes flag. When it is set, the preview column is left
            ' blank.
            If Not CBool(readerLanguage(4)) Then
                'Get the notes for this item
                strTmp = readerLanguage(3).ToString
                ' RTF notes are converted to plain text through a hidden RichTextBox so the
                ' preview shows no control words.
                If strTmp.StartsWith("{\rtf") Then
                    rtbTmp.Rtf = strTmp
                    strTmp = rtbTmp.Text
                End If
                ' Previews longer than 24 characters are cut to 20 plus "...", so a 30-character
                ' note shows as 23 characters and a 22-character note appears whole.
                If strTmp.Length > 24 Then strTmp = strTmp.Substring(0, 20) & "..."
                lItm.SubItems.Add(strTmp)
            Else
                lItm.SubItems.Add("")
            End If
            lItm.SubItems.Add(GetMatchingLanguage(readerLanguage(7).ToString))
            'Life
            itemAdded = False
            ' The stored life code is turned into its label by matching it against the combo
            ' items' tags. An empty or unmatched code shows "?".
            If readerLanguage(9).ToString.Length > 0 Then
                For l = 0 To cmbLanguageLife.Items.Count - 1
                    If cmbLanguageLife.Items(l).tag = readerLanguage(9).ToString Then
                        lItm.SubItems.Add(cmbLanguageLife.Items(l).text)
                        itemAdded = True
                        Exit For
                    End If
                Next
            End If
            If Not itemAdded Then lItm.SubItems.Add("?")
            'Extension (DL)
            itemAdded = False
            ' The extent column uses the same tag-to-label lookup against cmbLanguageExtent, with
            ' "?" as the fallback.
            If readerLanguage(10).ToString.Length > 0 Then
                For l = 0 To cmbLanguageExtent.Items.Count - 1
                    If cmbLanguageExtent.Items(l).tag = readerLanguage(10).ToString Then
                        lItm.SubItems.Add(cmbLanguageExtent.Items(l).text)
                        itemAdded = True
                        Exit For
                    End If
                Next
            End If
            If Not itemAdded Then lItm.SubItems.Add("?")
            ' Any earlier selection is cleared after the item is added, so only the new row ends
            ' up selected.
            lvLanguages.Items.Add(lItm)
            lvLanguages.SelectedItems.Clear()
            lItm.Selected = True
            lItm.Focused = True
            lItm.EnsureVisible()
            ' The temporary box exists only in this branch and is disposed here, after its text
            ' has been read.
            rtbTmp.Dispose()
        End If
        readerLanguage.Close()
    End Sub

    ''' <summary>
    ''' Maintenance pass. It stamps a fixed source tag on every row, then copies the working
    ''' database over the copy in the resources folder, keeping the previous copy under a numbered
    ''' backup name.
    ''' </summary>
    Private Sub btnUpgrade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpgrade.Click
        'Transitionally updates the entries source, then saves the database into the resources folder.
        '25 Juin 2016
        Dim sqlReq As String
        Dim orgData, resData, mdbData As String
        Dim iter As Integer

        '************* Update data ************

        sqlReq = "UPDATE dbLanguages SET languageSource = '@2018-1'"
        ' The UPDATE has no WHERE clause, so it applies to every row, history rows included.
        SQL_ExecuteCommand(sqlReq, dbConnection)

        '************ Save db ******************
        orgData = GetDataBasePath() & "\chpVocabulary.mdb"
        resData = "C:\genealogie\_dev\Fusion\chp_fwk_4_x86\Champolion\Resources\chpVocabulary.bak"
        mdbData = "C:\genealogie\_dev\Fusion\chp_fwk_4_x86\Champolion\Resources\chpVocabulary.mdb"
        'Checks versions of file
        iter = 1
        Do While (IO.File.Exists(resData & "." & Str(iter).Substring(1)))
            iter = iter + 1
        Loop
        ' The old resources copy is backed up before Kill deletes it, so its content survives
        ' under the numbered name.
        IO.File.Copy(mdbData, resData & "." & Str(iter).Substring(1))
        Kill(mdbData)
        ' The working database then becomes the new resources copy. File.Copy would fail if the
        ' target still existed, which is why Kill runs first.
        IO.File.Copy(orgData, mdbData)
        MsgBox("Base sauvée, ancienne version:" & resData & "." & Str(iter).Substring(1))
    End Sub

    ''' <summary>
    ''' Two passes, both over live entries only. The first copies each English entry's family from
    ''' the French entry with the same code. The second creates English copies of French entries for
    ''' every family code that English lacks.
    ''' </summary>
    Private Sub btnTranslate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTranslate.Click
        'Auto translate using datas available on the database (english data is imported from french)
        Dim readerLanguage As OleDb.OleDbDataReader
        Dim readerTmp As OleDb.OleDbDataReader
        Dim sqlReq As String
        Dim langCode, langFam As String
        Dim compTmp As Boolean
        Dim lItems As List(Of String)
        Dim iter, tmpInt As Integer

        '****************** Phase 1: searches every english language entry and updates its language family from the french entry.

        sqlReq = "SELECT ID,languageID,languageFamily FROM dbLanguages WHERE languagelanguageID='eng' " &
            "AND languageEntryVersion=0"
        ' tmpInt counts the English entries scanned and iter counts the updates. Both are printed
        ' after the pass.
        readerLanguage = SQL_ExecuteQuery(sqlReq, dbConnection)
        tmpInt = 0
        iter = 0
        If Not IsNothing(readerLanguage) Then
            If readerLanguage.HasRows Then
                Do While readerLanguage.Read
                    Console.WriteLine("Code:" & readerLanguage(1).ToString)
                    tmpInt = tmpInt + 1
                    'Get language family from french
                    langCode = "SELECT languageFamily FROM dbLanguages WHERE languageID='" &
                        readerLanguage(1).ToString.Replace("'", "''") & "' AND languagelanguageID='fra' " &
                        "AND languageEntryVersion=0"
                    ' If several French rows share the code, each one runs an UPDATE in turn, so
                    ' the last row read sets the family.
                    readerTmp = SQL_ExecuteQuery(langCode, dbConnection)
                    If Not IsNothing(readerTmp) Then
                        If readerTmp.HasRows Then
                            Do While readerTmp.Read
                                ' The ID comes from the outer reader, so only the English row
                                ' being scanned is changed.
                                langCode = "UPDATE dbLanguages SET languageFamily='" &
                                    readerTmp(0).ToString.Replace("'", "''") & "' WHERE ID=" & readerLanguage(0).ToString
                                SQL_ExecuteCommand(langCode, dbConnection)
                                Console.WriteLine("Code updated: languageFamily = " & readerTmp(0).ToString)
                                iter = iter + 1
                            Loop
                        End If
                        readerTmp.Close()
                    End If
                Loop
            End If
            readerLanguage.Close()
        End If
        Console.WriteLine("Pass 1: {0} entries scanned, {1} updated", tmpInt, iter)
        '****************** Phase2: Searches every languageFamily for eng entries and duplicate from French if not found
        sqlReq = "SELECT languageFamily FROM dbLanguages WHERE languagelanguageID='eng' " &
            "AND languageEntryVersion=0"
        ' The second pass reads each English family code, including codes written by the first
        ' pass.
        readerLanguage = SQL_ExecuteQuery(sqlReq, dbConnection)
        If Not IsNothing(readerLanguage) Then
            If readerLanguage.HasRows Then
                Do While readerLanguage.Read
                    ' Codes of 0 or 1 character are skipped.
                    If readerLanguage(0).ToString.Length > 1 Then
                        'Checks if a langage exists in english for this langage code
                        compTmp = False
                        langCode = "SELECT COUNT(*) FROM dbLanguages WHERE languageID='" &
                            readerLanguage(0).ToString.Replace("'", "''") & "' AND languagelanguageID='eng' " &
                            "AND languageEntryVersion=0"
                        readerTmp = SQL_ExecuteQuery(langCode, dbConnection)
                        If Not IsNothing(readerTmp) Then
                            If readerTmp.HasRows AndAlso readerTmp.Read Then
                                ' A positive COUNT means an English entry with that code already
                                ' exists. Because each INSERT below is committed before the next
                                ' family code is checked, a code shared by many English entries is
                                ' copied only once.
                                If Val(readerTmp(0).ToString) > 0 Then compTmp = True
                            End If
                            readerTmp.Close()
                        End If
                        If Not compTmp Then
                            'Get a language from french
                            langFam = "SELECT * FROM dbLanguages WHERE languageID = '" &
                                readerLanguage(0).ToString.Replace("'", "''") & "' AND languagelanguageID='fra' " &
                                "AND languageEntryVersion=0"
                            ' Every live French row with the code is copied, so a code with French
                            ' synonyms yields the same number of English rows.
                            readerTmp = SQL_ExecuteQuery(langFam, dbConnection)
                            If Not IsNothing(readerTmp) AndAlso readerTmp.HasRows Then
                                Do While readerTmp.Read
                                    lItems = ReaderToStrings(readerTmp)
                                    ' Index 2 is languagelanguageID. Replacing it turns the copy
                                    ' into an English row while the name and notes stay French.
                                    lItems(2) = "eng"
                                    Console.WriteLine("Duplicating language from french to english:{0}", lItems(1))
                                    ' ID (index 0) is left out of the column list, so the database
                                    ' assigns a new one.
                                    langFam = "INSERT INTO dbLanguages (languageName,languagelanguageID,languageNotes" &
                                        ",languageNotesArePrivate,languageID,languageNameUCD,languageFamily" &
                                        ",languageModificationDate,languageLife,languageExtension" &
                                        ",languageEntryVersion,languageEntryLevel,languageSource) "
                                    langFam = langFam & "VALUES ("
                                    ' Indexes 1 to 13 map in order to the thirteen columns listed
                                    ' above, so ReaderToStrings must return SELECT * columns in
                                    ' that order after the ID.
                                    For iter = 1 To 13
                                        Select Case iter
                                            ' Index 4 (notes-private flag), 11 (entry version) and
                                            ' 12 (entry level) are written unquoted. The copied
                                            ' version is 0, because the French query asked only
                                            ' for live rows.
                                            Case 4, 11, 12
                                                'boolean & int fields (not quoted)
                                                langFam = langFam & lItems(iter) & ","
                                            ' The last value closes the VALUES list with ")"
                                            ' instead of a comma.
                                            Case 13
                                                'Last field
                                                langFam = langFam & "'" & lItems(iter).Replace("'", "''") & "')"
                                            Case Else
                                                'other string fields
                                                langFam = langFam & "'" & lItems(iter).Replace("'", "''") & "',"
                                        End Select
                                    Next
                                    'Sends the update to the database (the language is created if used for the first time.
                                    SQL_ExecuteCommand(langFam, dbConnection)
                                Loop
                                readerTmp.Close()
                            End If
                        End If
                    End If
                Loop
            End If
            readerLanguage.Close()
        End If


    End Sub

    ''' <summary>
    ''' The timer is stopped before DataFill runs, so each filter change triggers exactly one
    ''' reload.
    ''' </summary>
    Private Sub tmrRefresh_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRefresh.Tick
        'Auto-search.
        tmrRefresh.Enabled = False
        DataFill(Me.txtSearch.Text)
    End Sub

    ''' <summary>
    ''' Stopping and restarting the timer restarts its interval, so rapid filter changes lead to a
    ''' single reload after the last one. Both filter combos share this timer.
    ''' </summary>
    Private Sub cmbFilters_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFilters.SelectedIndexChanged
        'Call refresh (on a slight time delay).
        tmrRefresh.Enabled = False
        ' Lets the disable take effect before the timer is re-enabled.
        My.Application.DoEvents()
        tmrRefresh.Enabled = True
    End Sub

    Private Sub cmbFilter2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFilter2.SelectedIndexChanged
        'Call refresh (on a slight time delay).
        tmrRefresh.Enabled = False
        My.Application.DoEvents()
        tmrRefresh.Enabled = True
    End Sub

    ''' <summary>
    ''' After Ctrl+C, the hidden link markers are removed from the copied text, so the pasted text
    ''' carries only the visible names.
    ''' </summary>
    Private Sub rtbInfoLanguage_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rtbInfoLanguage.KeyUp
        'Clean links on copy text.
        If e.Control And e.KeyCode = Keys.C Then
            If Clipboard.ContainsText Then
                Dim tmpText As String = Clipboard.GetText
                Dim pos, posEnd As Integer
                Dim stopNow As Boolean = False
                ' InStr is 1-based. Because pos is not reset after a removal, each search resumes
                ' where the last marker was.
                pos = 1
                While Not stopNow
                    ' The condition requires pos > 1, so only a marker after the first character
                    ' is processed, and the loop stops when no marker is found.
                    pos = InStr(pos, tmpText, "$link$=")
                    If pos > 1 Then
                        ' Finds the closing "$" after the 7-character "$link$=" prefix. For
                        ' "Latin$link$=42$", pos is 6 and posEnd is 15, so Substring(5, 10) is
                        ' "$link$=42$".
                        posEnd = InStr(pos + 7, tmpText, "$")
                        If posEnd > pos Then
                            ' Replace removes every copy of that exact marker at once, so repeated
                            ' links to the same ID disappear in one step.
                            tmpText = tmpText.Replace(tmpText.Substring(pos - 1, posEnd - pos + 1), "")
                        Else
                            ' A marker with no closing "$" is cut off together with everything
                            ' after it, and the loop ends.
                            tmpText = tmpText.Substring(0, pos - 1)
                            stopNow = True
                        End If
                    Else
                        stopNow = True
                    End If
                End While
                ' The cleaned text overwrites the clipboard, replacing whatever format the copy
                ' placed there.
                Clipboard.SetText(tmpText)
            End If
        End If
    End Sub

    Partial Private Class gridComparer
        Implements IComparer
        ''' <summary>
        ''' Column index the comparer was built for.
        ''' </summary>
        Private colNumber As Integer
        ''' <summary>
        ''' Direction flag passed by the caller, kept as given.
        ''' </summary>
        Private sortOrder As Boolean
        ''' <summary>
        ''' Stores both values unchanged, with no range check on the column index.
        ''' </summary>
        Sub New(ByVal colId As Integer, ByVal sOrder As Boolean)
            colNumber = colId
            sortOrder = sOrder
        End Sub
    End Class

End Class
