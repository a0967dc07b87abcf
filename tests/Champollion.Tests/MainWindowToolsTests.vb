Imports System.Reflection
Imports Champollion
Imports Champollion.modMain

' The pick, PDF import, presets, dictionary and file manager windows as the main window's buttons open them.
' Message boxes are answered No, the file dialogs Open.
Public Class MainWindowToolsTests
    Implements IDisposable

    ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "chp-tools-" & Guid.NewGuid.ToString("N"))
    Shared answerTimer As Timer
    ''' <summary>What the test does in the next modal window that opens (a dialog of the program).</summary>
    Shared dialogAction As Action

    Public Sub New()
        Directory.CreateDirectory(folder)
        SetLanguages(languages.english)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        DialogsLeft()
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' From now on the program's message boxes are answered No, its file dialogs Open, and dialogAction
    ''' runs in its next dialog. The timer ticks on the thread that starts it: the test's own.
    ''' </summary>
    Friend Shared Sub DialogsAnswered()
        DialogsLeft()
        answerTimer = New Timer With {.Interval = 100}
        AddHandler answerTimer.Tick, AddressOf AnswerTick
        answerTimer.Start()
    End Sub

    Friend Shared Sub DialogsLeft()
        If Not IsNothing(answerTimer) Then answerTimer.Dispose()
        answerTimer = Nothing
        dialogAction = Nothing
    End Sub

    Private Shared Sub AnswerTick(sender As Object, e As EventArgs)
        For Each openForm As Form In Application.OpenForms.Cast(Of Form).ToList()
            If openForm.GetType.Name.Contains("MessageBox") Then openForm.DialogResult = DialogResult.No
            If openForm.GetType.Name = "DialogForm" Then MainWindowTests.FileDialogAnswer(openForm)
        Next
        ' Not while a dialog loads (its Load may let the timer tick before it is up)
        If New StackTrace().GetFrames().Any(Function(frame) frame.GetMethod()?.Name = "OnLoad") Then Exit Sub
        Dim dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal)
        If Not IsNothing(dialogAction) AndAlso Not IsNothing(dialog) Then
            ' Posted, not run in the tick: the timer then goes on answering the dialog's own messages
            dialog.BeginInvoke(dialogAction)
            dialogAction = Nothing
        End If
    End Sub

    Private Shared Function PumpUntil(done As Func(Of Boolean)) As Boolean
        Return MainWindowTests.PumpUntil(done)
    End Function

    ' The main window with the images of the test (its first open): white, a black stroke at (110..129, 90..99).
    Private Function MainWindowWithImage(ParamArray names() As String) As frmMain
        For Each name As String In names
            Using page As New Bitmap(300, 200)
                Using g As Graphics = Graphics.FromImage(page)
                    g.Clear(Color.White)
                    g.FillRectangle(Brushes.Black, 110, 90, 20, 10)
                End Using
                page.Save(Path.Combine(folder, name), Imaging.ImageFormat.Png)
            End Using
        Next
        DialogsAnswered()
        Dim main As frmMain = MainWindowTests.MainWindow()
        PumpUntil(Function() main.mainLoadSequence = 0)
        main.OpenGivenMedia(Path.Combine(folder, names(0)))
        Return main
    End Function

    ' A pointer event on an image view, at a point of its image (events go to the inner panel as the mouse sends them).
    Private Shared Sub Pointer(view As mediaView, kind As String, button As MouseButtons, imagePoint As Point)
        Dim ratio As Single = view.GetZoomRatio()
        Dim offset As Point = If(view.zoomMode = mediaView.ZoomAreaMethod.absolute, Point.Empty, view.GetAutoZoomOffset())
        Dim e As New MouseEventArgs(button, 0, CInt(offset.X + (imagePoint.X + 0.5) * ratio), CInt(offset.Y + (imagePoint.Y + 0.5) * ratio), 0)
        Assert.Equal(imagePoint, view.GetActualPosition(e.Location))
        GetType(Control).GetMethod("On" & kind, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(view.pnlView, {e})
    End Sub

    Private Shared Function PixelAt(view As mediaView, x As Integer, y As Integer) As Color
        Using shown As Bitmap = view.GetBitmapClone()
            Return shown.GetPixel(x, y)
        End Using
    End Function

    <UIFact>
    Public Sub AZoneDrawnOnTheImageIsPickedAndItsInkErasedThenBroughtBack()
        Dim main As frmMain = MainWindowWithImage("page.png")
        ' The menu comes on once the ink map of the image is computed.
        Assert.True(PumpUntil(Function() main.mnuGraphicPeek.Enabled))
        main.lblPaperColor.BackColor = Color.White
        main.lblInkPlain.BackColor = Color.Blue
        main.mnuGraphicPeek.PerformClick()
        Dim pick As frmGraphPick = main.graphPick
        Assert.True(pick.Visible)

        ' A zone drawn beside the image picks nothing: the ink mix moved draws nothing, the crop stays off
        pick.btnGraphPick.PerformClick()
        For Each corner As Point In {New Point(-30, 10), New Point(-10, 10), New Point(-10, 30)}
            Pointer(main.pnlMain, "MouseMove", MouseButtons.Left, corner)
        Next
        Pointer(main.pnlMain, "MouseMove", MouseButtons.None, New Point(-20, 20))
        pick.btnGraphMemorize.PerformClick()
        pick.hScrInkMix.trbValue.Value = 30
        GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pick.hScrInkMix.trbValue, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
        Assert.False(pick.HasExtract() Or pick.btnCrop.Enabled)

        ' A zone drawn with the button held, closed by a move with the button up
        pick.btnGraphPick.PerformClick()
        For Each corner As Point In {New Point(100, 80), New Point(139, 80), New Point(139, 109), New Point(100, 109)}
            Pointer(main.pnlMain, "MouseMove", MouseButtons.Left, corner)
        Next
        Pointer(main.pnlMain, "MouseMove", MouseButtons.None, New Point(120, 95))
        Assert.True(pick.btnGraphMemorize.Enabled)
        pick.btnGraphMemorize.PerformClick()

        ' The extract is the zone: the stroke at (10..29, 10..19), the paper around it
        Assert.Equal(New Size(40, 30), pick.pnlExtractView.GetBitmapClone().Size)
        Assert.Equal({Color.Black.ToArgb(), Color.White.ToArgb()}, {PixelAt(pick.pnlExtractView, 15, 15).ToArgb(), PixelAt(pick.pnlExtractView, 5, 5).ToArgb()})

        ' An erase stroke (right button) over the ink: shown half paper, half page, as the tool mixes them.
        pick.mnuInkEraseThin.PerformClick()
        ' The stroke moves a pixel at a time, as a mouse does: the window's timer draws what a move queued, and drops an
        ' update that comes while a move is being queued (the next move queues it again)
        Pointer(pick.pnlExtractView, "MouseDown", MouseButtons.Right, New Point(14, 15))
        For x As Integer = 15 To 18
            Pointer(pick.pnlExtractView, "MouseMove", MouseButtons.Right, New Point(x, 15))
        Next
        PumpUntil(Function() PixelAt(pick.pnlExtractView, 16, 15).R > 100)
        Pointer(pick.pnlExtractView, "MouseUp", MouseButtons.Right, New Point(18, 15))
        Dim erased As Color = PixelAt(pick.pnlExtractView, 16, 15)
        Assert.Equal({128, 128, 128}, {CInt(erased.R), CInt(erased.G), CInt(erased.B)})

        ' Undo: the inner ink again (its blue over the page); redo: erased again
        pick.btnUndo.PerformClick()
        Assert.Equal(Color.FromArgb(0, 0, 128).ToArgb(), PixelAt(pick.pnlExtractView, 16, 15).ToArgb())
        Assert.Equal(Color.FromArgb(0, 0, 128).ToArgb(), PixelAt(pick.pnlExtractView, 25, 15).ToArgb())
        pick.btnRedo.PerformClick()
        Assert.Equal(erased.ToArgb(), PixelAt(pick.pnlExtractView, 16, 15).ToArgb())

        ' A trajectory node set (right click), chosen (left click) and made 16 wide: a click 3 units from its centre,
        ' inside the ellipse drawn, chooses it
        pick.btnInkTrajectory.PerformClick()
        Pointer(pick.pnlExtractView, "MouseDown", MouseButtons.Right, New Point(5, 5))
        Pointer(pick.pnlExtractView, "MouseUp", MouseButtons.Right, New Point(5, 5))
        For Each button As MouseButtons In {MouseButtons.Left, MouseButtons.Right}
            Pointer(pick.pnlExtractView, "MouseDown", button, New Point(5, 5))
            Pointer(pick.pnlExtractView, "MouseUp", button, New Point(5, 5))
        Next
        pick.mnuPointModify.PerformClick()
        pick.eslEllipseSize.value = 16
        Dim node As Object = GetType(frmGraphPick).GetField("inkTrajectory", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(pick)(0)(0)
        Assert.True(PumpUntil(Function() node.width = 16))
        Pointer(pick.pnlExtractView, "MouseDown", MouseButtons.Left, New Point(8, 5))
        Pointer(pick.pnlExtractView, "MouseUp", MouseButtons.Left, New Point(8, 5))
        Assert.Equal(8, node.status And 8)

        ' Cancel drops the extract; the window hides and the main window's pointer is its own again
        pick.btnCancel.PerformClick()
        Assert.False(pick.Visible Or pick.HasExtract())
        Assert.True(main.pnlMain.scrollEnabled)
    End Sub

    <UIFact>
    Public Sub AMemorizedZoneIsCroppedToItsInkThenGivenBack()
        Dim main As frmMain = MainWindowWithImage("page.png")
        Assert.True(PumpUntil(Function() main.mnuGraphicPeek.Enabled))
        main.mnuGraphicPeek.PerformClick()
        Dim pick As frmGraphPick = main.graphPick
        pick.btnGraphPick.PerformClick()
        For Each corner As Point In {New Point(100, 80), New Point(139, 80), New Point(139, 109), New Point(100, 109)}
            Pointer(main.pnlMain, "MouseMove", MouseButtons.Left, corner)
        Next
        Pointer(main.pnlMain, "MouseMove", MouseButtons.None, New Point(120, 95))
        pick.btnGraphMemorize.PerformClick()

        ' The stroke at (10..29, 10..19) of the 40 x 30 zone, its ink edge one pixel around it, cropped
        ' from one pixel further, (8, 8): the stroke from (2, 2), the paper around it
        pick.btnCrop.PerformClick()
        Assert.Equal(New Size(23, 13), pick.pnlExtractView.GetBitmapClone().Size)
        Assert.Equal({Color.White.ToArgb(), Color.Black.ToArgb(), Color.Black.ToArgb()},
                     {PixelAt(pick.pnlExtractView, 1, 1).ToArgb(), PixelAt(pick.pnlExtractView, 2, 2).ToArgb(), PixelAt(pick.pnlExtractView, 21, 11).ToArgb()})
        pick.btnUndo.PerformClick()
        Assert.Equal(New Size(40, 30), pick.pnlExtractView.GetBitmapClone().Size)
        pick.btnCancel.PerformClick()
    End Sub

    <UIFact>
    Public Sub APdfChosenFromTheMainWindowIsPreviewedThenImportedAsPagesAndImages()
        Dim pdfFile As String = Path.Combine(folder, "registre.pdf"), output As String = Path.Combine(folder, "out")
        Using bmp As New Bitmap(24, 16), ms As New MemoryStream
            bmp.Save(ms, Imaging.ImageFormat.Jpeg)
            PdfImportTests.PdfWrite(pdfFile, ms.ToArray())
        End Using
        Directory.CreateDirectory(output)
        DialogsAnswered()
        Dim main As frmMain = MainWindowTests.MainWindow()
        ' The file dialog opens on the PDF (answerTimer answers Open)
        main.dlgPdfImport.FileName = pdfFile
        main.btnPdfImport_Essential.PerformClick()

        ' The folder is listed, the file counted then queued: its page and its image
        Dim import As frmPdfImport = Global.Champollion.My.MyProject.Forms.frmPdfImport
        Assert.True(PumpUntil(Function() import.trvFilesToBeExtracted.Nodes.Count = 1))
        Assert.Equal({"registre.pdf", "1"}, {import.lvPdfList.Items(0).Text, Trim(import.lvPdfList.Items(0).SubItems(1).Text)})
        ' Its image chosen in the queue while the file is away shows nothing, then shows once it is back
        Dim imageNode As TreeNode = import.trvFilesToBeExtracted.Nodes(0).Nodes(1).Nodes(0)
        File.Move(pdfFile, pdfFile & ".away")
        import.trvFilesToBeExtracted.SelectedNode = imageNode
        File.Move(pdfFile & ".away", pdfFile)
        import.trvFilesToBeExtracted.SelectedNode = imageNode.Parent
        import.trvFilesToBeExtracted.SelectedNode = imageNode
        Assert.Equal(New Point(24, 16), import.pnlMedia.GetImageSize())
        ' Its preview: the first page, composed by the parser
        import.lvPdfList.Items(0).Selected = True
        Assert.Equal(New Point(24, 16), import.pnlMedia.GetImageSize())

        import.chkKeepDestinationPath.Checked = False
        import.txtDestinationPath.Text = output
        import.btnImport.PerformClick()
        ' Done, the queue emptied (the folder then opens through the shell)
        Assert.True(PumpUntil(Function() Not import.bgwImageExtract.IsBusy AndAlso import.trvFilesToBeExtracted.Nodes.Count = 0))
        Assert.Equal({"registre_001.jpg", "registre_P001.jpg"}, Directory.GetFiles(output).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
        import.Close()
    End Sub

    <UIFact>
    Public Sub APdfWithADotInItsNameIsImportedAgainUnderItsWholeName()
        Dim pdfFile As String = Path.Combine(folder, "registre.1890.pdf"), output As String = Path.Combine(folder, "out")
        Dim jpeg() As Byte
        Using bmp As New Bitmap(24, 16), ms As New MemoryStream
            bmp.Save(ms, Imaging.ImageFormat.Jpeg)
            jpeg = ms.ToArray()
        End Using
        PdfImportTests.PdfWrite(pdfFile, jpeg)
        ' Its page from an earlier import
        Directory.CreateDirectory(output)
        File.WriteAllBytes(Path.Combine(output, "registre.1890_P001.jpg"), {0})
        DialogsAnswered()
        Dim main As frmMain = MainWindowTests.MainWindow()
        main.dlgPdfImport.FileName = pdfFile
        main.btnPdfImport_Essential.PerformClick()
        Dim import As frmPdfImport = Global.Champollion.My.MyProject.Forms.frmPdfImport
        Assert.True(PumpUntil(Function() import.trvFilesToBeExtracted.Nodes.Count = 1))

        ' The folder as the folder dialog gives it, without a separator at its end: the page is told to replace a file
        import.chkKeepDestinationPath.Checked = False
        import.txtDestinationPath.Text = output
        Assert.EndsWith(apiMessages_1302, import.lblTotalImages.Text)
        import.btnImport.PerformClick()
        Assert.True(PumpUntil(Function() Not import.bgwImageExtract.IsBusy AndAlso import.trvFilesToBeExtracted.Nodes.Count = 0))
        Assert.Equal({"registre.1890_001.jpg", "registre.1890_P001.jpg"}, Directory.GetFiles(output).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
        Assert.Equal(jpeg, File.ReadAllBytes(Path.Combine(output, "registre.1890_001.jpg")))
        import.Close()
    End Sub

    <UIFact>
    Public Sub APresetSavedFromTheImageToolsLoadsBackOntoThem()
        Dim main As frmMain = MainWindowWithImage("page.png")
        Dim preset As String = "preset-" & Guid.NewGuid.ToString("N")
        Dim presetFile As String = Path.Combine(GetDataPath(), "settings", preset & ".set")
        Dim manager As frmSettingsManager = Global.Champollion.My.MyProject.Forms.frmSettingsManager
        main.extSlLuminosity.value = 20
        main.chkInvert.Checked = True
        Try
            dialogAction = Sub()
                               manager.txtTitle.Select()
                               manager.txtTitle.Text = preset
                               manager.txtDescription.Text = "Lumière du soir"
                               manager.btnOk.PerformClick()
                           End Sub
            main.btnSaveSettings.PerformClick()
            Assert.StartsWith("Lumière du soir" & Chr(8), File.ReadAllText(presetFile, Text.Encoding.Default))

            main.extSlLuminosity.value = 0
            main.chkInvert.Checked = False
            ' The list takes the focus from the title box (disabled, and validated under Mono): no rename
            dialogAction = Sub()
                               manager.lvSettingsList.Select()
                               manager.lvSettingsList.FindItemWithText(preset).Selected = True
                               manager.btnLoad.PerformClick()
                           End Sub
            main.btnLoadSettings.PerformClick()
            Assert.Equal({20D, 1D}, {main.extSlLuminosity.value, If(main.chkInvert.Checked, 1D, 0D)})
            Assert.True(File.Exists(presetFile))
            ' The image is processed with them: the white page turns dark
            Assert.True(PumpUntil(Function() Not main.bGWImgProcess.IsBusy AndAlso main.GetImgProcess().luminosityValue = 40))
            Assert.True(main.GetImgProcess().videoInvert)
            Assert.True(PumpUntil(Function() PixelAt(main.pnlMain, 10, 10).R < 128))
        Finally
            File.Delete(presetFile)
            main.extSlLuminosity.value = 0
            main.chkInvert.Checked = False
        End Try
    End Sub

    <UIFact>
    Public Sub FilesOfTheMediaListRenamedWithAPrefixAndNumbersKeepTheirMarkers()
        Dim main As frmMain = MainWindowWithImage("a.png", "b.png", "c.png")
        For Each name As String In {"a.png", "b.png", "c.png"}
            WriteMarkersForMediaFile(Path.Combine(folder, name), {New markerItem("repère " & name)}, False)
        Next
        ' The first one's marker file is lost from the disk: the others are renamed all the same
        Dim slot As String = ""
        File.Delete(RetrieveMarkerFile(Path.Combine(folder, "a.png"), slot))
        FilesRenamed(main, "acte_", True)
        Dim list As frmMediaList = main.advancedMediaList

        Dim renamed() As String = {Path.Combine(folder, "acte_1.png"), Path.Combine(folder, "acte_2.png"), Path.Combine(folder, "acte_3.png")}
        Assert.Equal(renamed, Directory.GetFiles(folder).OrderBy(Function(f) f))
        For Each index As Integer In {1, 2}
            Dim markers As String = File.ReadAllText(RetrieveMarkerFile(renamed(index), slot))
            Assert.Contains("picture=" & renamed(index), markers)
            Assert.Contains("repère " & {"a.png", "b.png", "c.png"}(index), markers)
        Next
        For Each name As String In renamed
            RegistrySlotRewrite(name, True)
        Next
        ' The list and the main window show the new names, the media shown too
        Assert.Equal({"acte_1.png", "acte_2.png", "acte_3.png"}, list.lvMedia.Items.Cast(Of ListViewItem).Select(Function(row) row.Text))
        Assert.StartsWith("acte_1.png", main.lblMediaName.Text)
        list.Hide()
    End Sub

    ' The files of the media list renamed with a prefix through its file manager (numbered, or not)
    Private Sub FilesRenamed(main As frmMain, prefix As String, numbered As Boolean)
        main.mnuMediaList_All.PerformClick()
        dialogAction = Sub()
                           Dim manager As frmFileManager = Application.OpenForms.OfType(Of frmFileManager).Single()
                           manager.rdFileRename.Checked = True
                           If Not numbered Then manager.rdNoNumbering.Checked = True
                           manager.txtPrefix.Text = prefix
                           manager.btnRenamePreview.PerformClick()
                           PumpUntil(Function() Not manager.bgwListBuild.IsBusy)
                           manager.btnDoProcess.PerformClick()
                       End Sub
        main.advancedMediaList.tsList.Items.Cast(Of ToolStripItem).Single(Function(item) item.Text = apiMessages_784).PerformClick()
    End Sub

    ' Rows skipped for a name already taken leave the image shown, and its markers, where they are
    <UIFact>
    Public Sub ARenameThatSkipsTheShownImageLeavesItAndItsMarkers()
        Dim main As frmMain = MainWindowWithImage("a_3.png", "a_1.png", "a_2.png")
        WriteMarkersForMediaFile(Path.Combine(folder, "a_1.png"), {New markerItem("Marque Un")}, False)
        WriteMarkersForMediaFile(Path.Combine(folder, "a_2.png"), {New markerItem("Marque Deux")}, False)
        main.OpenGivenMedia(Path.Combine(folder, "a_2.png"))
        FilesRenamed(main, "y", False)
        main.advancedMediaList.Hide()

        Dim renamed As String = Path.Combine(folder, "y.png")
        Assert.Equal({"a_2.png", "a_3.png", "y.png"}, Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
        Assert.StartsWith("a_2.png", main.lblMediaName.Text)
        main.btnNextMedia_All.PerformClick()
        Dim slot As String = ""
        Assert.Contains("Marque Un", File.ReadAllText(RetrieveMarkerFile(renamed, slot)))
        For Each name As String In {renamed, Path.Combine(folder, "a_2.png"), Path.Combine(folder, "a_3.png")}
            RegistrySlotRewrite(name, True)
        Next
    End Sub

    ' The file manager opens laid out: its preview list fills its panel, its buttons stand at the foot of the window.
    <UIFact>
    Public Sub TheFileManagerOpensLaidOut()
        Dim main As frmMain = MainWindowWithImage("a.png")
        main.mnuMediaList_All.PerformClick()
        Dim list As frmMediaList = main.advancedMediaList
        Dim sizes() As Integer = Nothing
        dialogAction = Sub()
                           Dim manager As frmFileManager = Application.OpenForms.OfType(Of frmFileManager).Single()
                           sizes = {manager.lvRenamePreview.Width, manager.lvRenamePreview.Height, manager.ClientSize.Height - manager.splMain.Top - manager.btnDoProcess.Bottom, manager.splMain.Panel2.Height - manager.btnPreviewExport.Bottom}
                           manager.btnCancel.PerformClick()
                       End Sub
        list.tsList.Items.Cast(Of ToolStripItem).Single(Function(item) item.Text = apiMessages_784).PerformClick()
        list.Hide()
        Assert.True(sizes(0) > 400 And sizes(1) > 400)
        Assert.InRange(sizes(2), 0, 40)
        Assert.InRange(sizes(3), 0, 40)
    End Sub

End Class

Partial Public Class LicenceTests

    <UIFact>
    Public Sub ALanguageAddedInTheDictionaryIsFoundBySearchAndKeepsItsEarlierVersion()
        SetLanguages(languages.english)
        MainWindowToolsTests.DialogsAnswered()
        Dim main As frmMain = MainWindowTests.MainWindow()
        MainWindowTests.PumpUntil(Function() main.mainLoadSequence = 0)
        ' A licence requested, in its trial: the dictionary adds entries
        Request(Date.Now)
        mainLicence_V2015 = LicenceCheck_V2015()
        Dim database As String = Path.Combine(GetDataBasePath(), "chpVocabulary.mdb"), kept As String = database & ".kept"
        File.Copy(database, kept, True)
        Dim dictionary As frmLanguagesDictionnary = Global.Champollion.My.MyProject.Forms.frmLanguagesDictionnary
        Try
            main.btnVocabulary_Essential.PerformClick()
            Assert.True(MainWindowTests.PumpUntil(Function() dictionary.lvLanguages.Items.Count > 0))

            Dim name As String = "zzf" & Guid.NewGuid.ToString("N").Substring(0, 6) & " d'oc"
            dictionary.btnAdd.PerformClick()
            dictionary.txtLanguageName.Text = name
            dictionary.btnSaveEntry.PerformClick()
            dictionary.txtSearch.Text = name
            Assert.True(MainWindowTests.PumpUntil(Function() dictionary.lvLanguages.Items.Count = 1 AndAlso dictionary.lvLanguages.Items(0).Text.ToLower = name))

            ' Saved again with notes: the entry as it was stands in its history, as version 1
            dictionary.lvLanguages.Items(0).Selected = True
            MainWindowTests.PumpUntil(Function() dictionary.txtLanguageName.Text.ToLower = name)
            dictionary.rtbNotes.Text = "parlée au nord"
            dictionary.btnSaveEntry.PerformClick()
            Assert.True(MainWindowTests.PumpUntil(Function() dictionary.lvEntryHistory.Items.Count = 1))
            Assert.Equal({"1", name}, {dictionary.lvEntryHistory.Items(0).Text, dictionary.lvEntryHistory.Items(0).SubItems(2).Text.ToLower})

            ' Its copy, of the same code, is its synonym: saved again with the synonyms, the entry gives it its notes as written
            Dim entryID As String = dictionary.lvLanguages.Items(0).Tag(0)
            dictionary.btnLanguageCopy.PerformClick()
            dictionary.lvLanguages.SelectedItems.Clear()
            dictionary.lvLanguages.Items.Cast(Of ListViewItem).Single(Function(i) i.Tag(0) = entryID).Selected = True
            MainWindowTests.PumpUntil(Function() dictionary.lstSynonyms.Items.Count = 1 AndAlso dictionary.lstSynonyms.Items(0).tag <> entryID)
            dictionary.rtbNotes.Text = "parlée en pays d'oc"
            MainWindowToolsTests.DialogsLeft()
            Using New MessageBoxAnswer
                dictionary.btnSaveEntry.PerformClick()
            End Using
            dictionary.lvLanguages.SelectedItems.Clear()
            Dim synonym As ListViewItem = dictionary.lvLanguages.Items.Cast(Of ListViewItem).Single(Function(i) i.Tag(0) <> entryID)
            synonym.Selected = True
            MainWindowTests.PumpUntil(Function() dictionary.chosenIndex = synonym.Tag(0))
            Assert.Equal("parlée en pays d'oc", dictionary.rtbNotes.Text.TrimEnd)

            ' The entry's version 1 restored is the entry again, beside its synonym; the entry it replaces goes to the history
            Dim synonymID As String = synonym.Tag(0)
            dictionary.lvLanguages.SelectedItems.Clear()
            dictionary.lvLanguages.Items.Cast(Of ListViewItem).Single(Function(i) i.Tag(0) = entryID).Selected = True
            MainWindowTests.PumpUntil(Function() dictionary.chosenIndex = entryID)
            dictionary.tabSimilar.SelectedTab = dictionary.tabEntryHistory
            Dim firstVersion As ListViewItem = dictionary.lvEntryHistory.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "1")
            firstVersion.Selected = True
            Using New MessageBoxAnswer
                dictionary.btnRestoreEntry.PerformClick()
            End Using
            Assert.Equal({CStr(firstVersion.Tag(0)), synonymID}.OrderBy(Function(i) i), dictionary.lvLanguages.Items.Cast(Of ListViewItem).Select(Function(i) CStr(i.Tag(0))).OrderBy(Function(i) i))
            Assert.True(MainWindowTests.PumpUntil(Function() dictionary.lvEntryHistory.Items.Cast(Of ListViewItem).Any(Function(i) i.Tag(0) = entryID)))
        Finally
            dictionary.Hide()
            File.Copy(kept, database, True)
            File.Delete(kept)
            mainLicence_V2015 = Nothing
            MainWindowToolsTests.DialogsLeft()
        End Try
    End Sub

    ' The Debug build runs in developer mode: the Essential bar shows the dictionary and the extended keyboard.
    <UIFact>
    Public Sub TheDebugBuildShowsTheDictionaryAndExtendedKeyboardButtons()
        Dim main As frmMain = MainWindowTests.MainWindow()
        MainWindowTests.PumpUntil(Function() main.mainLoadSequence = 0)
        Assert.True(main.btnVocabulary_Essential.Available And main.btnKeyboardExtended_Essential.Available)
    End Sub

    ' In trial, with no licence requested: Add and Copy say the feature is for registered users, the licence tab is
    ' closed, and the creation stops there, the program going on and the dictionary and its database as they were.
    <UIFact>
    Public Sub WithoutALicenceAddAndCopyStopAsTheMessageSays()
        SetLanguages(languages.english)
        Dim main As frmMain = MainWindowTests.MainWindow()
        MainWindowTests.PumpUntil(Function() main.mainLoadSequence = 0)
        mainLicence_V2015 = LicenceCheck_V2015()
        Dim database As String = Path.Combine(GetDataBasePath(), "chpVocabulary.mdb"), before() As Byte = File.ReadAllBytes(database)
        Dim dictionary As frmLanguagesDictionnary = Global.Champollion.My.MyProject.Forms.frmLanguagesDictionnary
        Dim report As frmIncidentReport = Global.Champollion.My.MyProject.Forms.frmIncidentReport
        Using answers As New MessageBoxAnswer, reportClose As New Timer With {.Interval = 100}
            AddHandler reportClose.Tick, Sub() If report.Visible Then report.Close()
            reportClose.Start()
            main.btnVocabulary_Essential.PerformClick()
            Assert.True(MainWindowTests.PumpUntil(Function() dictionary.lvLanguages.Items.Count > 0))
            Dim rows As Integer = dictionary.lvLanguages.Items.Count
            dictionary.lvLanguages.Items(0).Selected = True
            dictionary.btnAdd.PerformClick()
            dictionary.btnLanguageCopy.PerformClick()

            Assert.Equal({apiMessages_1997, apiMessages_1997}, answers.Texts)
            Assert.Null(mainLicence_V2015)
            Assert.Equal(rows, dictionary.lvLanguages.Items.Count)
            Assert.False(dictionary.btnSaveEntry.Enabled)
            Assert.Equal(before, File.ReadAllBytes(database))
        End Using
        dictionary.Hide()
    End Sub

End Class
