Imports Champollion
Imports Champollion.modMain

' The project's information (frmDocumentInfo): from the main window's menu, its notes and its header set-up.
Public Class DocumentInfoTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with English messages.
    ''' </summary>
    Public Sub New()
        SetLanguages(languages.english)
    End Sub

    <UIFact>
    Public Sub DocInfoMenuShowsTheTranscriptionsInformationAndKeepsWhatIsSavedInItsMetadata()
        Dim author As New authorInformations
        Dim textFile As String = Path.Combine(Path.GetTempPath(), "docinfo-" & Guid.NewGuid().ToString("N") & ".rtf")
        Dim shown As String = ""
        author.fields(0) = "Champ"
        author.fields(1) = "Jeanne"
        ' The metadata sits in a \* destination, which RTF readers skip, so only the line of text
        ' is shown.
        File.WriteAllText(textFile, "{\rtf1{\*\chpmetadata " & FormTests.MetaData(author, "Mariage civil", "12/03/1788") & "}\ansi premiere ligne\par}")

        Dim main As frmMain = MainWindowTests.MainWindow()
        ' The test waits for mainLoadSequence to reach 0 before it opens the transcription.
        MainWindowTests.PumpUntil(Function() main.mainLoadSequence = 0)
        ' Opened as Transcription > Open does once its dialog has answered (not through the registry, which other
        ' running copies of the program read too)
        GetType(frmMain).GetMethod("OpenFileTextHandle", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, {textFile, False})
        Assert.Equal(textFile, rtfFileName)

        ' What the user does in the dialog, once it is up
        Using dialogTimer As New Timer With {.Interval = 100}
            ' The menu click opens the dialog modally and returns only once it closes. A timer
            ' ticking inside the dialog's message loop plays the user's part, and it stops itself
            ' so it acts only once.
            AddHandler dialogTimer.Tick,
                Sub()
                    Dim info As frmDocumentInfo = Application.OpenForms.OfType(Of frmDocumentInfo).FirstOrDefault()
                    If IsNothing(info) OrElse Not info.Visible Then Exit Sub
                    dialogTimer.Stop()
                    ' The list shows the given name before the surname, "Jeanne Champ".
                    shown = info.lstAuthor.Items(0).ToString & "|" & info.cmbActType.Text
                    info.txtFolioNumber.Text = "12 r"
                    info.tabInfos.SelectedTab = info.tabUserAdds
                    info.rtfUserNotes.Text = "Acte en partie illisible"
                    ' "Acte en " is 8 characters, so Select(8, 6) is "partie".
                    info.rtfUserNotes.Select(8, 6)
                    info.btnBold_All.PerformClick()
                    info.btnSave.PerformClick()
                End Sub
            dialogTimer.Start()
            main.mnuProject.ShowDropDown()
            main.mnuDocInfo.PerformClick()
            main.mnuProject.HideDropDown()
        End Using

        Assert.Equal("Jeanne Champ|Mariage civil", shown)
        ' Saving the information changes the transcription, so it must be marked as unsaved.
        Assert.True(main.rtfIsDirty)
        Dim box As RichTextBoxExtended = main.sContMain.Panel2.Controls.Find("rtfExtTranscript", False)(0)
        ' The notes and folio are read back from the box's metadata, not from the dialog.
        Dim saved As New docInfoItem(textFile, box.metaData)
        Assert.Equal({"Champ", "Mariage civil", "12/03/1788"}, {saved.authors.Single().fields(0), saved.documentType, saved.documentDate})
        Using reread As New frmDocumentInfo
            reread.SetDocInformation(saved)
            reread.Show()
            reread.tabInfos.SelectedTab = reread.tabUserAdds
            Assert.Equal("12 r", reread.txtFolioNumber.Text)
            Assert.Equal("Acte en partie illisible", reread.rtfUserNotes.Text.TrimEnd())
            reread.rtfUserNotes.Select(8, 6)
            Assert.True(reread.rtfUserNotes.SelectionFont.Bold)
        End Using
        main.rtfIsDirty = False
        File.Delete(textFile)
    End Sub

    <UIFact>
    Public Sub NotesBoldAndJustifyChangeTheSelectionOnly()
        Using info As New frmDocumentInfo
            info.Show()
            info.tabInfos.SelectedTab = info.tabUserAdds
            info.rtfUserNotes.Text = "un deux" & vbLf & "trois"
            ' Select(3, 4) is "deux". Select(8, 2) is "tr", in the second paragraph.
            info.rtfUserNotes.Select(3, 4)
            info.btnBold_All.PerformClick()
            info.rtfUserNotes.Select(8, 2)
            info.btnJustifyCenter_All.PerformClick()

            info.rtfUserNotes.Select(3, 4)
            Assert.True(info.rtfUserNotes.SelectionFont.Bold)
            info.rtfUserNotes.Select(0, 2)
            Assert.False(info.rtfUserNotes.SelectionFont.Bold)
            Assert.Equal(HorizontalAlignment.Left, info.rtfUserNotes.SelectionAlignment)
            ' Centring applies to the whole paragraph, so all of "trois" is centred although only
            ' "tr" was selected. Neither line is bold outside "deux".
            info.rtfUserNotes.Select(8, 5)
            Assert.False(info.rtfUserNotes.SelectionFont.Bold)
            Assert.Equal(HorizontalAlignment.Center, info.rtfUserNotes.SelectionAlignment)
        End Using
    End Sub

    <UIFact>
    Public Sub AHighlightedCentredSuperscriptWordOfTheNotesIsInTheSavedMetadata()
        Dim saved As String
        Using info As New frmDocumentInfo
            info.SetDocInformation(New docInfoItem("notes.rtf", ""))
            info.Show()
            info.tabInfos.SelectedTab = info.tabUserAdds
            info.rtfUserNotes.Text = "le 1er mai" & vbLf & "H2O"
            ' Select(4, 2) is "er", which is highlighted, centred and raised.
            info.rtfUserNotes.Select(4, 2)
            info.mnuEnlightYellow_All.PerformClick()
            info.btnJustifyCenter_All.PerformClick()
            info.btnExp_All.PerformClick()
            ' Pressed twice, index puts the text back
            info.rtfUserNotes.Select(12, 1)
            info.btnIndex_All.PerformClick()
            info.btnIndex_All.PerformClick()
            info.btnSave.PerformClick()
            saved = info.result
        End Using
        ' The notes are the last extra field of the saved metadata.
        Dim notes As String = New docInfoItem("notes.rtf", saved).extraFields.Last()
        Assert.Contains("\qc", notes)
        Assert.Matches("\\highlight[1-9]\d* (\\\w+ )*er", notes)
        Assert.Matches("\\up[1-9]\d* (\\\w+ )*er", notes)
        Assert.DoesNotContain("\dn", notes)

        Using reread As New frmDocumentInfo
            reread.SetDocInformation(New docInfoItem("notes.rtf", saved))
            reread.Show()
            reread.rtfUserNotes.Select(4, 1)
            ' Character 4 is the "e", which must be yellow, centred and raised. The "2" is back on
            ' the line, with an offset of 0.
            Assert.Equal({Color.Yellow.ToArgb, HorizontalAlignment.Center}, {reread.rtfUserNotes.SelectionBackColor.ToArgb, reread.rtfUserNotes.SelectionAlignment})
            Assert.True(reread.rtfUserNotes.SelectionCharOffset > 0)
            reread.rtfUserNotes.Select(12, 1)
            Assert.Equal(0, reread.rtfUserNotes.SelectionCharOffset)
        End Using
    End Sub

    <UIFact>
    Public Sub HeaderSetupShowsTheTitleAndOnlyTheCategoriesAskedFor()
        Using info As New frmDocumentInfo
            ' The title is the file name without its extension. The act's date is empty.
            info.SetDocInformation(New docInfoItem(Path.Combine(Path.GetTempPath(), "Acte Dupont.rtf"), FormTests.MetaData(New authorInformations, "Mariage civil", "")))
            info.Show()
            info.tabInfos.SelectedTab = info.tabFormatSetup
            info.btnUnSelectAll.PerformClick()
            Assert.Equal("", info.rtfPreview.Text)

            ' The title, centred, and the act's date, empty: left out
            info.chkCategories.SetItemChecked(0, True)
            ' Category 2, the date, is checked but left out of the preview because it is empty.
            info.chkCategories.SetItemChecked(2, True)
            info.btnTitleCenter.PerformClick()
            Assert.Equal("Acte Dupont", info.rtfPreview.Text.TrimEnd())
            info.rtfPreview.Select(0, 1)
            Assert.Equal(HorizontalAlignment.Center, info.rtfPreview.SelectionAlignment)
            Assert.Contains("\qc", info.rtfPreview.Rtf)

            ' With their captions, the empty fields too when asked
            info.chkDisplayFields.Checked = True
            Assert.True(info.chkDisplayEmptyFields.Visible)
            info.chkDisplayEmptyFields.Checked = True
            ' The empty date now shows as its caption alone, on the line after the title.
            Assert.Equal({"Acte Dupont", apiMessages_378}, info.rtfPreview.Text.TrimEnd().Split(vbLf).Select(Function(l) l.Trim()))

            ' The other categories instead: no title
            info.btnSelectionInvert.PerformClick()
            Assert.DoesNotContain("Acte Dupont", info.rtfPreview.Text)
            Assert.Contains(apiMessages_377 & " Mariage civil", info.rtfPreview.Text)
        End Using
    End Sub

End Class
