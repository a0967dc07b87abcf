Imports Champollion

' The transcription pane of the main window, through its buttons and menus.
Public Class TranscriptionTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh temporary folder for each instance of the class, which xunit makes anew for each
    ''' test. It is created in the constructor and deleted with everything in it by Dispose, so the
    ''' texts a test saves there never reach the next test.
    ''' </summary>
    ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "chp-transcription-" & Guid.NewGuid.ToString("N"))
    ReadOnly main As frmMain
    ReadOnly box As RichTextBoxExtended

    Public Sub New()
        Directory.CreateDirectory(folder)
        main = MainWindowTests.MainWindow()
        MainWindowTests.PumpUntil(Function() main.mainLoadSequence = 0)
        ' The transcription box is looked up by name among Panel2's own controls only. If no
        ' control of that name is found, the (0) index throws and the constructor fails.
        box = main.sContMain.Panel2.Controls.Find("rtfExtTranscript", False)(0)
        ' The dirty flag is cleared before New is pressed, here and in Dispose, so each test
        ' starts on an empty text whatever the previous one left.
        main.rtfIsDirty = False
        main.btnTextNew_Essential.PerformClick()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        main.rtfIsDirty = False
        main.btnTextNew_Essential.PerformClick()
        Directory.Delete(folder, True)
    End Sub

    <UIFact>
    Public Sub TypedTextSavedThenReopenedKeepsItsColoursHighlightAlignmentAndSizeAtAnyZoom()
        ' Character indices used below: "Sœur" is 0 to 3, "à" is 18 and "Lyon" is 20 to 23.
        box.SelectedText = "Sœur — acte passé à Lyon"
        Assert.True(main.rtfIsDirty)
        box.SelectAll()
        box.SelectionFont = New Font(box.Font.FontFamily, 12)
        box.Select(0, 4)
        main.mnuTextForeColorRed.PerformClick()
        box.Select(20, 4)
        main.mnuTextBackColorYellow.PerformClick()
        main.mnuTranscriptionJustifyCenter.PerformClick()
        ' At a zoom of 200 the 12-point text reads back as 24 points. Once the zoom goes back to
        ' 100 it must read 12 again, which shows that the saved size does not depend on the zoom.
        main.eSlTextZoom.value = 200
        Dim textFile As String = Path.Combine(folder, "acte.rtf")
        modMain.rtfFileName = textFile
        main.btnTextSave_Essential.PerformClick()
        Assert.False(main.rtfIsDirty)

        ' From the list of the texts of its folder, then from the recent texts of the load button
        main.btnTextList_Essential.PerformClick()
        ' The text loaded from the folder's list is cleared again at once, so the assertions below
        ' check only the load from the recent texts' first entry.
        main.btnTextNew_Essential.PerformClick()
        Assert.Equal("", box.Text)
        main.advancedTextList.lvTexts.Items(0).Selected = True
        main.advancedTextList.btnLoadText.PerformClick()
        main.btnTextNew_Essential.PerformClick()
        main.btnTextLoad_Essential.DropDownItems(0).PerformClick()
        Assert.Equal(textFile, modMain.rtfFileName)
        Assert.Equal("Sœur — acte passé à Lyon", box.Text)
        box.Select(1, 1)
        Assert.Equal(Color.Red.ToArgb, box.SelectionColor.ToArgb)
        Assert.Equal(HorizontalAlignment.Center, box.SelectionAlignment)
        Assert.Equal(24, box.SelectionFont.SizeInPoints, 0)
        box.Select(21, 1)
        Assert.Equal(Color.Yellow.ToArgb, box.SelectionBackColor.ToArgb)
        box.Select(18, 1)
        ' Index 18 is "à", just before the highlighted "Lyon", so it must not have taken the
        ' yellow.
        Assert.NotEqual(Color.Yellow.ToArgb, box.SelectionBackColor.ToArgb)
        main.eSlTextZoom.value = 100
        box.Select(1, 1)
        Assert.Equal(12, box.SelectionFont.SizeInPoints, 0)
    End Sub

    <UIFact>
    Public Sub PageBreakInsertedIsFoundByNextFolioAndDeletedFromItsMenu()
        Dim setup As frmPageBreakSetup = Global.Champollion.My.MyProject.Forms.frmPageBreakSetup
        ' The page-break window is modal, so the test answers it from a timer, whose ticks are
        ' delivered while that window's own message loop runs. The timer leaves the window alone
        ' until the window is visible.
        Using answer As New Timer With {.Interval = 100, .Enabled = True}
            AddHandler answer.Tick, Sub()
                                        If Not setup.Visible Then Return
                                        setup.txtBreakText.Text = "Folio 7"
                                        setup.btnOk.PerformClick()
                                    End Sub
            box.SelectedText = "recto" & vbLf
            main.mnuCustomPageBreak_All.PerformClick()
        End Using
        box.SelectedText = "verso" & vbLf
        main.mnuNextFolio_All.PerformClick()
        ' PageBreakLabel gives Nothing for an ordinary line and the label for a break line. Next
        ' folio takes "Folio 7" and numbers its own break 8.
        Assert.Equal({Nothing, "Folio 7", Nothing, "Folio 8"}, box.Lines.Take(4).Select(Function(l) frmMain.PageBreakLabel(l)))

        box.Select(box.GetFirstCharIndexFromLine(1) + 2, 0)
        main.mnuPageBreakDelete.PerformClick()
        Assert.Equal({"recto", "verso"}, box.Lines.Take(2))
    End Sub

    <UIFact>
    Public Sub ImplicitUnlinkBreaksTheLinksOfTheImageToTheOpenText()
        Dim textFile As String = Path.Combine(folder, "acte.rtf")
        Dim imageFile As String = Path.Combine(folder, "page.png")
        Using page As New Bitmap(60, 40)
            page.Save(imageFile, Imaging.ImageFormat.Png)
        End Using
        ' One marker is a line number linked to the text, and the other is a bare link with an
        ' empty text and category 2.
        Dim lineMarker As New modMain.markerItem("1") With {.isLineNumber = 1, .linkedToTranscription = textFile}
        Dim linkOnly As New modMain.markerItem("") With {.category = 2, .linkedToTranscription = textFile}
        modMain.WriteMarkersForMediaFile(imageFile, {lineMarker, linkOnly}, False)
        modMain.rtfFileName = textFile
        main.OpenGivenMedia(imageFile)

        main.btnImplicitUnlink_Advanced.PerformClick()
        Dim kept() As modMain.markerItem = Nothing
        modMain.GetMarkersForMediaFile(imageFile, kept)
        ' Text and link are joined, so "1" means two things: the line-number marker stays with its
        ' link emptied, and the bare link marker is gone.
        Assert.Equal({"1"}, kept.Select(Function(m) m.text & m.linkedToTranscription))
        Assert.False(main.btnImplicitUnlink.Enabled)
        modMain.RegistrySlotRewrite(imageFile, True)
    End Sub

    ' The text saved (Essential bar), then opened again as Transcription > Open does once its dialog has answered
    Private Sub SavedAndReopened()
        Dim textFile As String = Path.Combine(folder, "acte.rtf")
        modMain.rtfFileName = textFile
        main.btnTextSave_Essential.PerformClick()
        main.btnTextNew_Essential.PerformClick()
        ' The text is reopened through the private OpenFileTextHandle method, called by reflection
        ' with the path and False.
        GetType(frmMain).GetMethod("OpenFileTextHandle", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, {textFile, False})
    End Sub

    <UIFact>
    Public Sub TranscriptionSearchMenuOpensTheSearchOnTheSelectedWordOfTheText()
        box.SelectedText = "le chat et le chien"
        ' Select(3, 4) is "chat", so the search window opens with that word.
        box.Select(3, 4)
        main.mnuTextSearch.PerformClick()
        Dim search As frmTextSearch = Global.Champollion.My.MyProject.Forms.frmTextSearch
        Assert.True(search.Visible)
        Assert.Equal("chat", search.txtSearch.Text)
        search.txtSearch.Text = "le"
        search.btnSearch.PerformClick()
        search.Hide()
        ' The search for "le" starts after the selection, which ends at 7, so it finds the second
        ' "le" at 11 rather than the one at 0.
        Assert.Equal(11, box.SelectionStart)
    End Sub

    <UIFact>
    Public Sub FontNameListsHoldTheInstalledFontsAndGiveTheOneChosenToTheSelection()
        Assert.Equal(FontFamily.Families.Length, main.cmbFontName_All.Items.Count)
        Assert.Equal(FontFamily.Families.Length, main.cmbFontName_Font.Items.Count)
        box.SelectedText = "acte de mariage"
        box.Select(0, 4)
        ' The first installed font unlike the selection's present font is chosen, so the
        ' assertions after reopening can only pass if the font change was saved.
        Dim chosen As String = main.cmbFontName_Font.Items.Cast(Of String)().First(Function(name) name <> box.SelectionFont.Name)
        main.cmbFontName_Font.SelectedItem = chosen
        SavedAndReopened()
        box.Select(1, 1)
        Assert.Equal(chosen, box.SelectionFont.Name)
        ' Index 6 is the "e" of "de", outside "acte", so it keeps the old font.
        box.Select(6, 1)
        Assert.NotEqual(chosen, box.SelectionFont.Name)
    End Sub

    <UIFact>
    Public Sub ReplaceAllKeepsTheHighlightOfWhatItReplacesInTheSavedText()
        box.SelectedText = "le chat" & vbLf & "vu par le"
        ' Index 15 is the last "le". Replacing "le" with "un" keeps every length, so index 15 is
        ' "un" after the replacement.
        box.Select(15, 2)
        main.mnuTextBackColorYellow.PerformClick()
        AllReplaced("le", "un")
        SavedAndReopened()
        Assert.Equal("un chat" & vbLf & "vu par un", box.Text)
        box.Select(15, 2)
        Assert.Equal(Color.Yellow.ToArgb, box.SelectionBackColor.ToArgb)
        box.Select(0, 2)
        Assert.NotEqual(Color.Yellow.ToArgb, box.SelectionBackColor.ToArgb)
    End Sub

    <UIFact>
    Public Sub AnOpenedHighlightStaysOnTheWordsReplacedOrTypedOverAndExponentRaisesABackwardSelectionThenGivesItsSizeBack()
        Dim textFile As String = Path.Combine(folder, "acte.rtf")
        ' \fs16 is 8 points. In the plain text "chat" is 6 to 9, the line end is 10, "envers" is
        ' 11 to 16 and "lune" is 24 to 27.
        File.WriteAllText(textFile, "{\rtf1\ansi{\fonttbl{\f0 Arial;}}{\colortbl ;\red255\green255\blue0;}\f0\fs16 recto chat\par \highlight1 envers \highlight0 chien\par \highlight1 lune \highlight0 nuit\par fin}")
        GetType(frmMain).GetMethod("OpenFileTextHandle", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, {textFile, False})
        AllReplaced("envers", "enverz")
        ' "lune" typed over (WM_CHAR), then "chat" dragged from its end to its start and raised
        box.Select(24, 4)
        For Each typed As Char In "lame"
            ' Each letter is sent as a WM_CHAR message (&H102) straight to the box's WndProc, as
            ' typing would send it. Each letter replaces part of the selected "lune".
            GetType(TextBoxBase).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {Message.Create(box.Handle, &H102, New IntPtr(AscW(typed)), IntPtr.Zero)})
        Next
        ' GetPositionFromCharIndex gives a character's upper-left corner. The +3 below puts the
        ' pointer inside the line, and the drag goes from index 10 back to 6, which selects "chat"
        ' backwards.
        Dim chatEnd As Point = box.GetPositionFromCharIndex(10), chatStart As Point = box.GetPositionFromCharIndex(6)
        ImageToolsTests.Raise(box, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, chatEnd.X, chatEnd.Y + 3, 0))
        box.Capture = True
        ImageToolsTests.Raise(box, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, chatStart.X, chatStart.Y + 3, 0))
        ImageToolsTests.Raise(box, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, chatStart.X, chatStart.Y + 3, 0))
        main.mnuTranscriptionExponent.PerformClick()
        SavedAndReopened()

        Dim saved As String = File.ReadAllText(textFile)
        Assert.Matches("recto \\fs13 \\up6 chat\\fs16\s", saved)
        Assert.Contains("\highlight1 enverz \highlight0 chien", saved)
        Assert.Contains("\highlight1 lame \highlight0 nuit", saved)
        ' Pressed again once reopened, the size it had
        box.Select(6, 4)
        main.mnuTranscriptionExponent.PerformClick()
        ' Pressed on the reopened exponent, the offset goes back to 0 and the size to 8 points,
        ' the \fs16 of the file.
        Assert.Equal({0, 8}, {box.SelectionCharOffset, box.SelectionFont.SizeInPoints})
    End Sub

    ' Transcription's search window: Tout remplacer
    Private Sub AllReplaced(searched As String, replacement As String)
        main.btnSearchReplace_Essential.PerformClick()
        Dim search As frmTextSearch = Global.Champollion.My.MyProject.Forms.frmTextSearch
        search.txtSearch.Text = searched
        search.txtReplace.Text = replacement
        ' The window is the default form instance, and it is hidden rather than closed, so the
        ' next call finds the same window with the fields it sets.
        search.btnReplaceAll.PerformClick()
        search.Hide()
    End Sub

    ' The page-break window, once shown, answers a centred break of that label
    Private Sub PageBreakAnswered(label As String, entry As ToolStripMenuItem)
        Using answer As New Timer With {.Interval = 100, .Enabled = True}
            AddHandler answer.Tick, Sub()
                                        ' Unlike the default-instance timer in the folio test,
                                        ' this one takes any visible page-break window from the
                                        ' open forms. It also checks the centred label before
                                        ' confirming.
                                        Dim setup As frmPageBreakSetup = Application.OpenForms.OfType(Of frmPageBreakSetup).FirstOrDefault(Function(f) f.Visible)
                                        If setup Is Nothing Then Return
                                        setup.txtBreakText.Text = label
                                        setup.rdLabelCenter.Checked = True
                                        setup.btnOk.PerformClick()
                                    End Sub
            ' The timer is disposed only once the clicked entry returns, after the window has been
            ' answered.
            entry.PerformClick()
        End Using
    End Sub

    <UIFact>
    Public Sub ModifyingOrDeletingAPageBreakLeavesTheNextLineItsAlignmentAndHighlight()
        box.SelectedText = "recto" & vbLf
        PageBreakAnswered("Folio 7", main.mnuCustomPageBreak_All)
        box.SelectedText = "verso"
        box.Select(box.TextLength - 5, 5)
        main.mnuTextBackColorYellow.PerformClick()
        ' "verso" is highlighted and right-aligned before the break above it is modified and then
        ' deleted, so the test can check that neither change touches the next line.
        main.btnJustifyRight_All.PerformClick()

        box.Select(box.GetFirstCharIndexFromLine(1) + 2, 0)
        PageBreakAnswered("Folio 8", main.mnuPageBreakModify)
        Assert.Equal({Nothing, "Folio 8", Nothing}, box.Lines.Take(3).Select(Function(l) frmMain.PageBreakLabel(l)))
        box.Select(box.Text.IndexOf("verso") + 1, 1)
        Assert.Equal({HorizontalAlignment.Right, Color.Yellow.ToArgb}, {box.SelectionAlignment, box.SelectionBackColor.ToArgb})
        box.Select(box.Text.IndexOf("Folio 8"), 1)
        Assert.NotEqual(Color.Yellow.ToArgb, box.SelectionBackColor.ToArgb)

        box.Select(box.GetFirstCharIndexFromLine(1) + 2, 0)
        main.mnuPageBreakDelete.PerformClick()
        SavedAndReopened()
        Assert.Equal({"recto", "verso"}, box.Lines.Take(2))
        ' In "recto\nverso", index 7 is the "e" of verso and index 1 is the "e" of recto. The
        ' second must keep left alignment and the box's own background, not the yellow.
        box.Select(7, 1)
        Assert.Equal({HorizontalAlignment.Right, Color.Yellow.ToArgb}, {box.SelectionAlignment, box.SelectionBackColor.ToArgb})
        box.Select(1, 1)
        Assert.Equal({HorizontalAlignment.Left, box.BackColor.ToArgb}, {box.SelectionAlignment, box.SelectionBackColor.ToArgb})
    End Sub

End Class
