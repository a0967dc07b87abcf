Imports Champollion
Imports Champollion.modMain

' The forms that frmMain opens, through the members the program calls. Message boxes are answered No.
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own folder under the temp path, named with a 32-digit hex Guid,
    ''' so parallel or repeated runs never share files; Dispose deletes it with its contents.
    ''' </summary>
    ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "chp-forms-" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' A Windows Forms timer ticks only while this thread pumps messages, as it does inside a modal
    ''' message box's loop, which is when the answer is needed.
    ''' </summary>
    WithEvents answerTimer As New Timer With {.Interval = 100}

    Public Sub New()
        Directory.CreateDirectory(folder)
        SetLanguages(languages.english)
        ' Started before any test body runs, so a box raised while a form loads is answered too.
        answerTimer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The timer goes first, so no tick touches forms while the folder is being removed.
        answerTimer.Dispose()
        Directory.Delete(folder, True)
    End Sub

    Private Sub answerTimer_Tick(sender As Object, e As EventArgs) Handles answerTimer.Tick
        ' The open forms are copied to a list first, because setting DialogResult closes a modal
        ' box and changes OpenForms during the loop.
        For Each openForm As Form In Application.OpenForms.Cast(Of Form).ToList()
            If openForm.GetType.Name.Contains("MessageBox") Then openForm.DialogResult = DialogResult.No
        Next
    End Sub

    ' The metadata of a transcription: the author count, 22 fields per author, the act's type and date, in hex.
    Friend Shared Function MetaData(author As authorInformations, documentType As String, documentDate As String) As String
        ' The leading "1" is the author count; the 22 author fields, the type and the date follow,
        ' joined by Chr(8).
        Dim fields As New List(Of String) From {"1"}
        fields.AddRange(author.fields)
        fields.Add(documentType)
        fields.Add(documentDate)
        ' Each character becomes its hex code, padded to two digits: "1" gives "31" and Chr(8)
        ' gives "08", while a character above FF keeps all its digits, so U+0152 gives "152".
        Return String.Concat(String.Join(Chr(8), fields).Select(Function(c) Hex(AscW(c)).PadLeft(2, "0"c)))
    End Function

    <UIFact>
    Public Sub PrintHeaderShowsTheTitleTypeAndAuthorsOfTheTranscription()
        Dim author As New authorInformations
        ' Field 0 is the surname and field 1 the given name; the header prints them given name
        ' first, "Jeanne Champ".
        author.fields(0) = "Champ"
        author.fields(1) = "Jeanne"

        Using info As New frmDocumentInfo
            ' The title is the file name without its extension, "Acte Dupont".
            info.SetDocInformation(New docInfoItem(Path.Combine(folder, "Acte Dupont.rtf"), MetaData(author, "Mariage civil", "12/03/1788")))
            info.HeaderPreview()
            Assert.Equal({"Acte Dupont", "Mariage civil", "12/03/1788", "Jeanne Champ"}, info.rtfPreview.Lines.Take(4))

            ' Captions before the fields; an unticked category leaves the header
            info.chkDisplayFields.Checked = True
            info.chkCategories.SetItemChecked(0, False)
            info.HeaderPreview()
            Assert.Equal(apiMessages_377 & " Mariage civil", info.rtfPreview.Lines(0))
        End Using
    End Sub

End Class

Partial Public Class LicenceTests

    <UIFact>
    Public Sub LicenceTabShowsTheTrialOfARequest()
        SetLanguages(languages.english)
        Using licenceServer As New StandIn("licence_server.py")
            ' The licence requests go to the loopback address on the port of the server just
            ' started, so no outside service is reached.
            Global.Champollion.My.MySettings.Default.LicenceServerUrl = "http://127.0.0.1:" & licenceServer.Port & "/licence"
            Request(Date.Now)
            mainLicence_V2015 = LicenceCheck_V2015()

            Using report As New frmIncidentReport
                report.Show()
                report.SetTab(frmIncidentReport.tabList.tabLicence)
                report.LicenceInitialize(mainLicence_V2015)
                ' SetTab chose the licence tab, which stands at index 3.
                Assert.Equal(3, report.tabMain.SelectedIndex)
                Assert.Equal(apiMessages_1396, report.lblLicenceStatus.Text)
                Assert.Equal(Color.Orange, report.lblLicenceStatus.ForeColor)
                Assert.Equal("Jeanne", report.txtName.Text)
                ' Closed as the user closes it: the main window's timer, stopped meanwhile, goes on again.
                report.Close()
            End Using
        End Using
        ' The licence is shared state, cleared so later tests start without it.
        mainLicence_V2015 = Nothing
    End Sub

End Class

Partial Public Class FormTests

    <UIFact>
    Public Sub SettingsPresetIsListedThenShownWithItsDescription()
        Dim settingsFolder As String = Path.Combine(GetDataPath(), "settings")
        Dim preset As String = "preset-" & Guid.NewGuid.ToString("N")
        Directory.CreateDirectory(settingsFolder)
        ' A preset file holds its description, Chr(8), then the serialized parameters; it is
        ' written in the default encoding, the one the other preset test reads back with.
        File.WriteAllText(Path.Combine(settingsFolder, preset & ".set"), "Lumière du soir" & Chr(8) & New ImgProcessParameters().Serialize(), Text.Encoding.Default)
        Try
            Using manager As New frmSettingsManager
                manager.Show()
                manager.SettingsListRead()
                ' FindItemWithText matches the start of a row's text; the Guid in the name keeps
                ' that match to this one file.
                Dim row As ListViewItem = manager.lvSettingsList.FindItemWithText(preset)
                Assert.Equal("Lumière du soir", row.SubItems(1).Text)
                row.Selected = True
                Assert.Equal({preset, "Lumière du soir"}, {manager.txtTitle.Text, manager.txtDescription.Text})
            End Using
        Finally
            ' The settings folder is the program's data folder, not the temp one, so the file is
            ' removed even when an assertion fails.
            File.Delete(Path.Combine(settingsFolder, preset & ".set"))
        End Try
    End Sub

    <UIFact>
    Public Sub GraphicExtractKeepsTheInkInsideItsBoundary()
        Dim extract As New GraphicExtract
        extract.image = New Bitmap(20, 20)
        ' With the offset (100, 200), this page-space square covers extract pixels 5 to 15 on both
        ' axes.
        extract.boundaries = New List(Of PointF) From {New PointF(105, 205), New PointF(115, 205), New PointF(115, 215), New PointF(105, 215)}
        extract.offset = New Point(100, 200)
        extract.inkWorkSpace = New GreyBitmap(20, 20)
        For x As Integer = 0 To 19
            For y As Integer = 0 To 19
                ' Every cell starts at 4, so any cell cleared by SetExtract shows as 0.
                extract.inkWorkSpace(x, y) = 4
            Next
        Next

        Using pick As New frmGraphPick
            pick.SetExtract(extract)
            ' (2, 2) lies outside the square and is cleared to 0; (10, 10) lies inside and keeps
            ' its 4.
            Assert.Equal({0, 4}, {extract.inkWorkSpace(2, 2), extract.inkWorkSpace(10, 10)})
            Assert.Equal(extract.fieldDisplayName.Count, pick.lvFields.Items.Count)
        End Using
    End Sub

    <UIFact>
    Public Sub GraphicExtractNotesSelectedOverTwoFontsKeepTheFontBoxes()
        Using pick As New frmGraphPick
            pick.Show()
            ' Once an extract is memorized, its description tab
            pick.btnGraphMemorize.PerformClick()
            pick.tabInfo.SelectedTab = pick.TabPage2
            pick.rtbNotes.Text = "abc def"
            pick.rtbNotes.Select(0, 3)
            pick.rtbNotes.SelectionFont = New Font(FontFamily.GenericSerif, 14)
            pick.rtbNotes.Select(4, 3)
            pick.rtbNotes.SelectionFont = New Font(FontFamily.GenericSansSerif, 9)
            ' "ef" lies wholly in the 9-point sans-serif run, so the size box reads 9.
            pick.rtbNotes.Select(5, 2)
            Assert.Equal("9", pick.cmbFontSize.Text)

            ' A selection stretched back over both fonts has no one font: the boxes keep the last one shown
            pick.rtbNotes.Select(2, 5)
            Assert.Null(pick.rtbNotes.SelectionFont)
            Assert.Equal("9", pick.cmbFontSize.Text)
            pick.Close()
        End Using
    End Sub

    <UIFact>
    Public Sub ImageSettingsSendGeometryCommandsUnlessPassive()
        Dim commands As New List(Of Integer())
        Using settings As New usrImageSettings
            AddHandler settings.geometryCommand, Sub(cmd, param) commands.Add({cmd, param})
            settings.chkGeometryPreview.Checked = True
            ' In passive mode, unchecking the box sends no command.
            settings.passiveMode = True
            settings.chkGeometryPreview.Checked = False
        End Using
        ' Only the command from the first, non-passive check was recorded.
        Assert.Equal({New Integer() {usrImageSettings.GEO_PREVIEW, -1}}, commands)
    End Sub

End Class

Partial Public Class DatabaseTests

    <UIFact>
    Public Sub DictionaryListsTheLanguagesWhoseNameBeginsWithTheSearch()
        ' mainLanguage is shared by all tests; it is saved here and restored in the Finally.
        Dim savedLanguage As languages = mainLanguage
        mainLanguage = languages.english
        SetLanguages(mainLanguage)
        Try
            Using dictionary As New frmLanguagesDictionnary
                Dim connection As Object = ShippedDatabaseOpen("chpVocabulary.mdb")
                dictionary.SetDatabase("french", connection)
                ' One deadline serves both waits below, so together they take at most ten seconds.
                Dim timeLimit As Date = Now.AddSeconds(10)
                ' The list fills while messages are pumped, so the loop runs DoEvents until a row
                ' appears or time runs out.
                While dictionary.lvLanguages.Items.Count = 0 And Now < timeLimit
                    Application.DoEvents()
                End While
                ' The English entries only ("old french" holds the search but does not begin with it)
                Assert.Equal({"French"}, dictionary.lvLanguages.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))

                ' The chosen entry's summary names its group (template Resources\resumeLanguage.rtf)
                dictionary.Show()
                dictionary.lvLanguages.Items(0).Selected = True
                While dictionary.rtbInfoLanguage.TextLength = 0 And Now < timeLimit
                    Application.DoEvents()
                End While
                Assert.Contains("Romance languages", dictionary.rtbInfoLanguage.Text)

                ' Its group given French as parent, the two name each other: the parents offered for French leave the group out
                SQL_ExecuteCommand("UPDATE dbLanguages SET languageFamily='fra' WHERE ID=7", connection)
                dictionary.txtParentLanguageSearch.Text = "rom"
                Assert.Equal({"?"}, dictionary.cmbLanguageParent.Items.Cast(Of Object).Select(Function(i) CStr(i.text)))

                ' Codes are matched whole: a child "fr" of French (a part of "fra") is a descendant, with its own child
                ' Occitan, so Occitan is not offered; once "fr" is under the group, no descendant, it is offered
                SQL_ExecuteCommand("UPDATE dbLanguages SET languageID='fr', languageFamily='fra' WHERE ID=9", connection)
                SQL_ExecuteCommand("UPDATE dbLanguages SET languageFamily='fr' WHERE ID=10", connection)
                SQL_ExecuteCommand("UPDATE dbLanguages SET languageFamily='oci' WHERE ID=11", connection)
                ' Unselecting and reselecting the row reloads the entry after the updates; the
                ' cleared search box shows that the reload has run.
                dictionary.lvLanguages.Items(0).Selected = False
                dictionary.lvLanguages.Items(0).Selected = True
                Assert.True(MainWindowTests.PumpUntil(Function() dictionary.txtParentLanguageSearch.Text = ""))
                dictionary.txtParentLanguageSearch.Text = "occ"
                Assert.Equal({"?"}, dictionary.cmbLanguageParent.Items.Cast(Of Object).Select(Function(i) CStr(i.text)))
                ' The group's parent is taken away and row 9 is put under "roa", so no loop and no
                ' descendant is left for French.
                SQL_ExecuteCommand("UPDATE dbLanguages SET languageFamily='' WHERE ID=7", connection)
                SQL_ExecuteCommand("UPDATE dbLanguages SET languageFamily='roa' WHERE ID=9", connection)
                dictionary.txtParentLanguageSearch.Text = "old"
                Assert.Equal({"?", "Old french"}, dictionary.cmbLanguageParent.Items.Cast(Of Object).Select(Function(i) CStr(i.text)))
            End Using
        Finally
            ' The language is restored even when an assertion fails.
            mainLanguage = savedLanguage
        End Try
    End Sub

End Class
