Imports Champollion
Imports Champollion.modMain

''' <summary>The dialogs that the other forms open, through the members their callers use.</summary>
Public Class DialogTests
    ''' <summary>
    ''' Each test run gets its own temporary folder. The opener's list file and the files the tests
    ''' make go in it.
    ''' </summary>
    Private Shared ReadOnly openedList As String = Path.Combine(Path.GetTempPath(), "chp-dialogs-" & Guid.NewGuid.ToString("N"), "opened.txt")

    ''' <summary>An xdg-open of the test's own, first in PATH, that writes down what it was asked to open.</summary>
    Shared Sub New()
        ' The script appends its first argument as one line of the list. chmod makes it runnable.
        Dim binFolder As String = Path.GetDirectoryName(openedList)
        Directory.CreateDirectory(binFolder)
        Dim script As String = Path.Combine(binFolder, "xdg-open")
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "echo ""$1"" >> '" & openedList & "'" & vbLf)
        Process.Start("chmod", "+x '" & script & "'").WaitForExit()
        ' Putting the folder first in PATH makes this process, and the processes it starts, find
        ' this xdg-open before any other.
        Environment.SetEnvironmentVariable("PATH", binFolder & ":" & Environment.GetEnvironmentVariable("PATH"))
        ' With French chosen, help file names carry the "fr-" prefix that the help test expects.
        modLanguages.SetLanguages(modLanguages.languages.french)
    End Sub

    ''' <summary>
    ''' The opener runs in another process and writes later, so this polls up to 50 times 100 ms,
    ''' about 5 seconds. The match is on a substring of the whole list.
    ''' </summary>
    Friend Shared Function WasOpened(fileName As String) As Boolean
        For i As Integer = 1 To 50
            If File.Exists(openedList) AndAlso File.ReadAllText(openedList).Contains(fileName) Then Return True
            Threading.Thread.Sleep(100)
        Next
        Return False
    End Function

    <UIFact>
    Public Sub HelpButtonsFindTheirFileAndSetHelpOpensIt()
        HelpListBuild()
        Assert.Contains("fr-0011.pdf", helpList)
        Assert.Contains("en-0062.pdf", helpList)

        Using help As New frmOnlineHelp
            ' SetHelp gets the bare name, and the file opened is the one with the language prefix.
            help.SetHelp("0011.pdf")
        End Using
        Assert.True(WasOpened(Path.Combine(GetHelpPath(), "fr-0011.pdf")))
    End Sub

    <UIFact>
    Public Sub EulaModeRecordsTheAnswer()
        Dim eula As String = Path.Combine(Path.GetDirectoryName(openedList), "eula.pdf")
        Using help As New frmOnlineHelp
            ' The click comes from Shown, once the form is up. The answer is then read from
            ' approved after ShowEulaMode returns.
            AddHandler help.Shown, Sub() help.btnAgree.PerformClick()
            help.ShowEulaMode(eula)
            Assert.True(help.approved)
        End Using
    End Sub

    <UIFact>
    Public Sub TextSearchReplacesTheWordsOfTheBoxAndKeepsTheirFormat()
        Using box As New RichTextBox, search As New frmTextSearch
            ' Select(3, 4) is the first "chat", and it is made bold. SetLocalRtf followed by Show
            ' puts that selection into the search box.
            box.Text = "Le chat dort." & vbLf & "Un Chat, deux chats."
            box.Select(3, 4)
            box.SelectionFont = New Font(box.Font, FontStyle.Bold)
            search.SetLocalRtf(box)
            search.Show()
            Assert.Equal("chat", search.txtSearch.Text)
            search.txtReplace.Text = "chien"
            search.chkFullWord.Checked = True
            ' Replacing whole words while ignoring case, "chat" and "Chat" are replaced, and
            ' "chats" is kept because it is not a whole word.
            search.btnReplaceAll.PerformClick()

            Assert.Equal("Le chien dort." & vbLf & "Un chien, deux chats.", box.Text)
            box.Select(4, 1)
            ' Character 4 lies inside the new "chien", so the bold of the replaced word carries
            ' over to its replacement.
            Assert.True(box.SelectionFont.Bold)
            Assert.Equal("2" & apiMessages_1362, search.lblStatus.Text)
        End Using
    End Sub

    <UIFact>
    Public Sub TextSearchReplaceFindsThenReplacesOnlyInTheSelection()
        Using box As New RichTextBox, search As New frmTextSearch
            box.Text = "ab ab ab ab"
            search.SetLocalRtf(box)
            search.Show()
            ' Select(3, 5) covers "ab ab", the second and third words.
            box.Select(3, 5)
            search.chkInSelection.Checked = True
            search.txtSearch.Text = "ab"
            search.txtReplace.Text = "xyz"
            search.chkCaseSensitive.Checked = True
            ' The first Replace only finds and selects the match at 3. Each later press replaces
            ' the current match and moves on, so three presses change both matches in the
            ' selection and nothing outside it.
            search.btnReplace.PerformClick()
            Assert.Equal(3, box.SelectionStart)
            search.btnReplace.PerformClick()
            search.btnReplace.PerformClick()
            Assert.Equal("ab xyz xyz ab", box.Text)
            Assert.Equal(apiMessages_1357 & " ab", search.lblStatus.Text)
        End Using
    End Sub

    ' A row of dbLanguages as the dictionary reads it: ID, name, interface language, notes, private,
    ' code, upper-case name, family, date, life, extent, version, level, source.
    Private Shared Function LanguageRow(id As String, name As String, code As String, family As String, notes As String) As List(Of String)
        ' The row has 14 fields. Field 0 is the ID that a pick returns, and field 6 is the
        ' upper-case name.
        Return New List(Of String) From {id, name, "fra", notes, "False", code, UCase(name), family, "2018_01_01_00_00_00_000", "lif", "ind", "0", "0", "@2018-1"}
    End Function

    <UIFact>
    Public Sub LanguagePickReturnsTheChosenEntry()
        Dim rows As New List(Of List(Of String)) From {LanguageRow("4", "occitan", "oci", "roa", ""), LanguageRow("7", "catalan", "cat", "roa", ""), LanguageRow("9", "breton", "bre", "cel", "")}
        Using pick As New frmLanguagePick
            ' The search text is set before the data, so the list opens showing only the matching
            ' entry.
            pick.txtSearch.Text = "cat"
            pick.SetMode(1, Nothing)
            ' The family names and codes are passed as two lists of the same order. "roa" shows as
            ' its name with a capital first letter.
            pick.SetData(rows, New List(Of String) From {"langues romanes"}, New List(Of String) From {"roa"})
            AddHandler pick.Shown, Sub()
                                       Assert.Equal(1, pick.lvEntries.Items.Count)
                                       Assert.Equal("Langues romanes", pick.lvEntries.Items(0).SubItems(2).Text)
                                       pick.lvEntries.Items(0).Selected = True
                                       pick.btnChoose.PerformClick()
                                   End Sub
            pick.ShowDialog()
            Assert.Equal(MsgBoxResult.Ok, pick.answer)
            ' chosenIndex is the entry's ID field, "7", not its position in the list.
            Assert.Equal("7", pick.chosenIndex)
        End Using
    End Sub

    <UIFact>
    Public Sub LanguageCompareMergesTheFieldsChosenIntoTheFirstEntry()
        Using compare As New frmLanguageCompare
            ' The merge takes the name and notes from the second entry. The ID, code and family
            ' stay those of the first, and the upper-case name follows the chosen name.
            compare.SetEntries(LanguageRow("4", "occitan", "oci", "roa", "premier"), LanguageRow("12", "langue d'oc", "oc", "fra", "second"), Nothing, Nothing)
            AddHandler compare.Shown, Sub()
                                          compare.rdName2.Checked = True
                                          compare.rdNotes2.Checked = True
                                          compare.btnMerge.PerformClick()
                                      End Sub
            compare.ShowDialog()
            Assert.Equal(MsgBoxResult.Ok, compare.answer)
            Assert.Equal({"4", "langue d'oc", "second", "oci", "LANGUE D'OC", "roa"}, {0, 1, 3, 5, 6, 7}.Select(Function(i) compare.result(i)))
        End Using
    End Sub

    <UIFact>
    Public Sub CitiesDictionnaryFindsATownOfTheShippedDataAndHandsItBack()
        modDatabase.CitiesDataBaseRead()
        Using dictionary As New frmCitiesDictionnary
            ' The search "saint-ét" is passed in from the start, so the list opens with the one
            ' matching town.
            dictionary.DataBaseSet(modDatabase.cities, modDatabase.userCities, "saint-ét")
            AddHandler dictionary.Shown, Sub()
                                             Assert.Equal(1, dictionary.lvPlaces.Items.Count)
                                             dictionary.lvPlaces.Items(0).Selected = True
                                             dictionary.usrPlaceEdit.txtNewSubdivision.Text = "Montaud"
                                             dictionary.btnChoose.PerformClick()
                                         End Sub
            dictionary.ShowDialog()
            ' Changing the subdivision after the selection puts it second in the serialized
            ' fields. StartsWith is used because more text follows the sixth Chr(8).
            Assert.StartsWith(String.Join(Chr(8), {"Saint-Étienne", "Montaud", "42000", "Loire", "Auvergne-Rhône-Alpes", "FRANCE"}) & Chr(8), dictionary.serializedPlace)
            Assert.True(dictionary.subdivisionChanged)
        End Using
    End Sub

    <UIFact>
    Public Sub CitiesDictionnaryAddsANewPlaceToTheUserPlaces()
        Dim userFile As String = Path.Combine(Path.GetDirectoryName(openedList), "usrCities.chp")
        Dim userPlaces As New modDatabase.dataBaseChunk(modDatabase.HEADERTYPE_PLACE)
        userPlaces.fileName = userFile
        Using dictionary As New frmCitiesDictionnary
            ' No shipped cities are given. The new user chunk writes to a file in the test folder.
            dictionary.DataBaseSet(Nothing, userPlaces, "")
            AddHandler dictionary.Shown, Sub()
                                             dictionary.usrPlaceEdit.txtNewTown.Text = "Saint-Véran"
                                             dictionary.usrPlaceEdit.txtNewZipCode.Text = "05350"
                                             dictionary.btnNewPlace.PerformClick()
                                         End Sub
            dictionary.ShowDialog()
            ' The empty subdivision still takes its field, which is why two Chr(8) stand together.
            Assert.StartsWith("Saint-Véran" & Chr(8) & Chr(8) & "05350" & Chr(8), dictionary.serializedPlace)

            ' The same dialog is filled again and searched with "saint v". The place must now be
            ' in the list and in the file.
            dictionary.DataBaseSet(Nothing, userPlaces, "saint v")
            Assert.Equal("Saint-Véran", dictionary.lvPlaces.Items(0).Text)
            Assert.Contains("Saint-Véran", File.ReadAllText(userFile))
        End Using
    End Sub
End Class
