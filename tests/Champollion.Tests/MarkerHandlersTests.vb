Imports Champollion
Imports Champollion.modMain

' The marker tabs of the main window, clicked as a user would, on images the tests write.
Public Class MarkerHandlersTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own folder of images.
    ''' </summary>
    ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "chp-markers-" & Guid.NewGuid.ToString("N"))
    ReadOnly main As frmMain
    ''' <summary>
    ''' WithEvents binds answerTimer_Tick. The timer starts in the constructor and answers the
    ''' line-number dialog that quick numbering opens modally.
    ''' </summary>
    WithEvents answerTimer As New Timer With {.Interval = 100}

    Public Sub New()
        Directory.CreateDirectory(folder)
        main = MainWindowTests.MainWindow()
        MainWindowTests.PumpUntil(Function() main.mainLoadSequence = 0)
        answerTimer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The ink worker may still be running on the last image opened, so it is waited for before
        ' the folder and its images are deleted.
        MainWindowTests.PumpUntil(Function() Not main.bgwInkLocator.IsBusy)
        answerTimer.Dispose()
        For Each image As String In Directory.GetFiles(folder, "*.png")
            RegistrySlotRewrite(image, True)
        Next
        Directory.Delete(folder, True)
    End Sub

    ' The quick numbering asks for the first line number: 5.
    Private Sub answerTimer_Tick(sender As Object, e As EventArgs) Handles answerTimer.Tick
        ' OpenForms is copied with ToList first, because setting DialogResult closes the modal
        ' dialog and changes the collection during the loop.
        For Each openForm As Form In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf openForm Is frmLineNumber Then
                ' The 5 set here is the first number, so the three bars in the quick-numbering
                ' test get markers "5", "6" and "7".
                DirectCast(openForm, frmLineNumber).numFirstLine.Value = 5
                openForm.DialogResult = DialogResult.OK
            End If
        Next
    End Sub

    ' A white page with black bars (x 100..299) at the given tops, 20 rows high.
    Private Function Page(name As String, ParamArray barTops() As Integer) As String
        Dim file As String = Path.Combine(folder, name)
        Using bmp As New Bitmap(400, 300)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                For Each top As Integer In barTops
                    ' Each bar runs from x 100 to 299 and from its top down 20 rows, so every top
                    ' given makes one written line.
                    g.FillRectangle(Brushes.Black, 100, top, 200, 20)
                Next
            End Using
            bmp.Save(file, Imaging.ImageFormat.Png)
        End Using
        Return file
    End Function

    ' The ink worker of the image opened ends within the test (a next image would wait for it)
    Private Sub InkDone()
        Assert.True(MainWindowTests.PumpUntil(Function() Not main.bgwInkLocator.IsBusy))
    End Sub

    Private Shared Function Saved(image As String) As markerItem()
        Dim markers() As markerItem = Nothing
        GetMarkersForMediaFile(image, markers)
        Return markers
    End Function

    <UIFact>
    Public Sub AMarkerAddedAndLinkedToATextLineIsSavedAndFoundAgainWhenTheImageIsReopened()
        Dim image As String = Page("page.png")
        Dim other As String = Page("suite.png")
        Dim text As String = Path.Combine(folder, "acte.rtf")
        File.WriteAllText(text, "{\rtf1\ansi premiere ligne\par deuxieme ligne\par troisieme ligne\par}")
        ' The registry value passes the text's path to the running window, and the pump waits
        ' until rtfFileName holds it, before the image is opened.
        ChpExt.ChpExtUtils.RegistrySet("mediaRemote", text)
        Assert.True(MainWindowTests.PumpUntil(Function() rtfFileName = text))
        main.OpenGivenMedia(image)
        InkDone()

        main.btnMarkerAdd_MarkersModify.PerformClick()
        Dim box As RichTextBoxExtended = main.sContMain.Panel2.Controls.Find("rtfExtTranscript", False)(0)
        ' The caret is put on "deuxieme", the second line of the RTF, so the link records line
        ' number 2 with the text's path.
        box.SelectionStart = box.Text.IndexOf("deuxieme")
        main.btnMarkerLink_MarkersModify.PerformClick()

        Dim inFile As markerItem = Assert.Single(Saved(image))
        ' The path is compared without case, because the saved link may not keep the case of the
        ' path given.
        Assert.Equal({2, 0}, {inFile.isLineNumber, String.Compare(inFile.linkedToTranscription, text, True)})
        Assert.Equal(main.markersList(0).location, inFile.location)

        ' Opening another image empties markersList (Null). The reopen then proves the marker and
        ' its link are read back from the saved file.
        main.OpenGivenMedia(other)
        InkDone()
        Assert.Null(main.markersList)
        main.OpenGivenMedia(image)
        InkDone()
        Assert.Equal(inFile.text, Assert.Single(main.markersList).text)
        Assert.Equal(2, main.markersList(0).isLineNumber)
        Assert.Equal(inFile.text, main.txtMarker_MarkersShow.Text)
        Assert.Equal("acte.rtf", main.lblMarkerStatus_MarkersShow.Text)
        main.btnTextNew_All.PerformClick()
    End Sub

    ' Three markers and, between the last two, the hidden marker that only links the image to a text.
    Private Function PageWithMarkers() As String
        Dim image As String = Page("page.png")
        ' Category 2 makes this the hidden link marker: walking skips it, and it stays in the file
        ' when the others are deleted.
        Dim hidden As New markerItem("lien") With {.category = 2}
        WriteMarkersForMediaFile(image, {New markerItem("Acte"), New markerItem("Baptême"), hidden, New markerItem("Cote")}, False)
        main.OpenGivenMedia(image)
        InkDone()
        Return image
    End Function

    <UIFact>
    Public Sub NextAndPreviousWalkTheMarkersInOrderAroundTheListPastTheHiddenOne()
        PageWithMarkers()
        Assert.Equal("Acte", main.txtMarker_MarkersShow.Text)
        Dim walked As New List(Of String)
        ' Starting on Acte, three Next clicks give Baptême, Cote, then Acte again past "lien"; two
        ' Previous clicks give Cote, then Baptême.
        For Each button As ToolStripButton In {main.btnNextMarker_MarkersShow, main.btnNextMarker_MarkersShow, main.btnNextMarker_MarkersShow, main.btnPreviousMarker_MarkersShow, main.btnPreviousMarker_MarkersShow}
            button.PerformClick()
            walked.Add(main.txtMarker_MarkersShow.Text)
        Next
        Assert.Equal({"Baptême", "Cote", "Acte", "Cote", "Baptême"}, walked)
        Assert.Equal("Baptême", main.txtMarker_MarkersModify.Text)

        ' Typing in the box goes to the first marker holding what is typed; Find goes to the next one
        main.txtMarker_MarkersShow.Text = "te"
        ' The current marker is Baptême, and the search finds Cote rather than Acte, which also
        ' holds "te". Find then goes round to Acte, and the typed text stays in the box.
        Assert.Equal("Cote", main.txtMarker_MarkersModify.Text)
        main.btnFindMarker_MarkersShow.PerformClick()
        Assert.Equal("Acte", main.txtMarker_MarkersModify.Text)
        Assert.Equal("te", main.txtMarker_MarkersShow.Text)
    End Sub

    <UIFact>
    Public Sub DeletingTheCurrentMarkerRemovesItFromTheMarkerFile()
        Dim image As String = PageWithMarkers()
        ' Next puts Baptême as the current marker. Deleting it saves the three others, and the
        ' next shown marker, Cote, becomes the current one.
        main.btnNextMarker_MarkersShow.PerformClick()
        main.btnMarkerDelete_MarkersModify.PerformClick()

        Assert.Equal({"Acte", "lien", "Cote"}, Saved(image).Select(Function(m) m.text))
        Assert.Equal("Cote", main.txtMarker_MarkersShow.Text)
        main.btnMarkerDelete_MarkersModify.PerformClick()
        main.btnMarkerDelete_MarkersModify.PerformClick()
        ' Only the hidden marker is left: none to show, none to delete
        Assert.Equal({"lien"}, Saved(image).Select(Function(m) m.text))
        Assert.False(main.btnMarkerDelete_MarkersModify.Enabled)
    End Sub

    <UIFact>
    Public Sub TheImagesMenuAddsEditsFormatsDeletesHidesAndShowsTheMarkers()
        Dim image As String = PageWithMarkers()
        main.mnuMarkerAdd.PerformClick()
        ' Four markers written plus the one added make 5; the added one is index 4, the one edited
        ' and deleted below.
        Assert.Equal(5, Saved(image).Length)

        main.mnuMarkerText.PerformClick()
        Assert.True(main.txtMarker_MarkersModify.Focused)
        Assert.Equal(200, main.txtMarker_MarkersModify.Width)
        main.txtMarker_MarkersModify.Text = "Décès"
        main.mnuMarkerFormat.PerformClick()
        Assert.Equal("Décès", main.thisMarkerDialog.txtMarkerText.Text)
        main.thisMarkerDialog.numLineWidth.Value = 4
        main.thisMarkerDialog.btnApply.PerformClick()
        main.thisMarkerDialog.btnClose.PerformClick()
        Assert.Equal({"Décès", "4"}, {Saved(image)(4).text, CStr(Saved(image)(4).lineWidth)})
        main.mnuMarkerDelete.PerformClick()
        Assert.Equal({"Acte", "Baptême", "lien", "Cote"}, Saved(image).Select(Function(m) m.text))

        ' After two Hide clicks the markers are still hidden, so Hide does not toggle; only Show
        ' checks btnMarkers_All again.
        main.mnuHideMarkers.PerformClick()
        main.mnuHideMarkers.PerformClick()
        Assert.False(main.btnMarkers_All.Checked)
        main.mnuShowMarkers.PerformClick()
        Assert.True(main.btnMarkers_All.Checked)
    End Sub

    <UIFact>
    Public Sub QuickNumberingGivesEachWrittenLineANumberedMarkerAtItsLeftAndKeepsTheOtherMarkers()
        Dim image As String = Page("page.png", 50, 120, 190)
        Dim oldLine As New markerItem("9") With {.isLineNumber = 9}
        ' The old line marker numbered 9 does not survive quick numbering, but Acte, which is not
        ' a line number, is kept first.
        WriteMarkersForMediaFile(image, {New markerItem("Acte"), oldLine}, False)
        main.OpenGivenMedia(image)
        InkDone()

        main.btnNumberLines_All.PerformClick()

        Dim markers() As markerItem = Saved(image)
        Assert.Equal({"Acte", "5", "6", "7"}, markers.Select(Function(m) m.text))
        Assert.Equal({0, 5, 6, 7}, markers.Select(Function(m) m.isLineNumber))
        ' Each numbered marker sits at its bar's top (50, 120, 190), with x 70 to the left of the
        ' bars' edge at 100.
        Assert.Equal({New Point(70, 50), New Point(70, 120), New Point(70, 190)}, markers.Skip(1).Select(Function(m) m.location))
    End Sub

    <UIFact>
    Public Sub TheFrameChosenForTheCurrentMarkerGoesToAllMarkersAndIsShownForEach()
        Dim image As String = PageWithMarkers()
        ' Changing the lists changes only the current marker (Acte): SelectedIndex 1, 3 and 1 give
        ' shape 2, lineWidth 3 and sizemode 1, while Baptême keeps width 0.
        main.cmbShapeChoose_MarkerFrame.SelectedIndex = 1
        main.cmbLineWidth_MarkerFrame.SelectedIndex = 3
        main.cmbSizeMode_MarkerFrame.SelectedIndex = 1
        Assert.Equal({2, 3, 1}, {Saved(image)(0).shape, Saved(image)(0).lineWidth, Saved(image)(0).sizemode})
        Assert.Equal(0, Saved(image)(1).lineWidth)

        main.btnApplyFrameAll_MarkerFrame.PerformClick()
        Assert.All(Saved(image), Sub(m) Assert.Equal({2, 3, 1}, {m.shape, m.lineWidth, m.sizemode}))
        ' Going to the next marker shows its frame in the lists without changing it
        main.cmbLineWidth_MarkerFrame.SelectedIndex = 5
        main.btnNextMarker_MarkersShow.PerformClick()
        Assert.Equal(3, main.cmbLineWidth_MarkerFrame.SelectedIndex)
        Assert.Equal({5, 3}, Saved(image).Take(2).Select(Function(m) m.lineWidth))
    End Sub

    <UIFact>
    Public Sub RecordingTheOffsetOfAMovedMarkerKeepsItsSavedPlaceAndDrawsItWhereItWasPut()
        Dim image As String = Page("page.png")
        WriteMarkersForMediaFile(image, {New markerItem("3") With {.isLineNumber = 3, .location = New Point(40, 60)}, New markerItem("4") With {.isLineNumber = 4}}, False)
        main.OpenGivenMedia(image)
        InkDone()
        ' Dragged on the image (pnlMain_MouseHovered moves location)
        main.markersList(0).location = New Point(25, 66)

        main.btnOffsetRecord_MarkersModify.PerformClick()
        Assert.Equal({New Point(40, 60), New Point(-15, 6)}, {Saved(image)(0).location, Saved(image)(0).offset})
        ' OffsetAll copies that offset to the other marker, and ClearAll sets every offset back to
        ' Point.Empty.
        main.btnOffsetAll.PerformClick()
        Assert.Equal(New Point(-15, 6), Saved(image)(1).offset)
        main.btnOffsetClearAll.PerformClick()
        Assert.All(Saved(image), Sub(m) Assert.Equal(Point.Empty, m.offset))
    End Sub

End Class
