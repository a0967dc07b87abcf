Imports Champollion

' The transcription pane of the main window, through its buttons and menus.
Public Class TranscriptionTests
    Implements IDisposable

    ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "he-" & Guid.NewGuid.ToString("N"))
    ReadOnly main As frmMain
    ReadOnly box As RichTextBoxExtended

    Public Sub New()
        Directory.CreateDirectory(folder)
        main = MainWindowTests.MainWindow()
        MainWindowTests.PumpUntil(Function() main.mainLoadSequence = 0)
        box = main.sContMain.Panel2.Controls.Find("rtfExtTranscript", False)(0)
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
        box.SelectedText = "Sœur — acte passé à Lyon"
        Assert.True(main.rtfIsDirty)
        box.SelectAll()
        box.SelectionFont = New Font(box.Font.FontFamily, 12)
        box.Select(0, 4)
        main.mnuTextForeColorRed.PerformClick()
        box.Select(20, 4)
        main.mnuTextBackColorYellow.PerformClick()
        main.btnJustifyCenter_All.PerformClick()
        main.eSlTextZoom.value = 200
        Dim textFile As String = Path.Combine(folder, "acte.rtf")
        modMain.rtfFileName = textFile
        main.btnTextSave_Essential.PerformClick()
        Assert.False(main.rtfIsDirty)

        ' From the list of the texts of its folder, then from the recent texts of the load button
        main.btnTextList_Essential.PerformClick()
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
        Assert.NotEqual(Color.Yellow.ToArgb, box.SelectionBackColor.ToArgb)
        main.eSlTextZoom.value = 100
        box.Select(1, 1)
        Assert.Equal(12, box.SelectionFont.SizeInPoints, 0)
    End Sub

    <UIFact>
    Public Sub PageBreakInsertedIsFoundByNextFolioAndDeletedFromItsMenu()
        Dim setup As frmPageBreakSetup = Global.Champollion.My.MyProject.Forms.frmPageBreakSetup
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
        Dim lineMarker As New modMain.markerItem("1") With {.isLineNumber = 1, .linkedToTranscription = textFile}
        Dim linkOnly As New modMain.markerItem("") With {.category = 2, .linkedToTranscription = textFile}
        modMain.WriteMarkersForMediaFile(imageFile, {lineMarker, linkOnly}, False)
        modMain.rtfFileName = textFile
        main.OpenGivenMedia(imageFile)

        main.btnImplicitUnlink_Advanced.PerformClick()
        Dim kept() As modMain.markerItem = Nothing
        modMain.GetMarkersForMediaFile(imageFile, kept)
        Assert.Equal({"1"}, kept.Select(Function(m) m.text & m.linkedToTranscription))
        Assert.False(main.btnImplicitUnlink.Enabled)
        modMain.RegistrySlotRewrite(imageFile, True)
    End Sub

    <UIFact>
    Public Sub SearchAndReplaceChangesEachMatch()
        box.SelectedText = "le chat et le chien, le rat"
        main.btnSearchReplace_Essential.PerformClick()
        Dim search As frmTextSearch = Global.Champollion.My.MyProject.Forms.frmTextSearch
        search.txtSearch.Text = "le"
        search.txtReplace.Text = "un"
        search.btnReplaceAll.PerformClick()
        search.Hide()
        Assert.Equal("un chat et un chien, un rat", box.Text)
    End Sub

End Class
