Imports Microsoft.Win32
Imports Champollion

' The forms that the main window creates and opens, each through the members its callers use.
Public Class MainWindowFormsTests
    Implements IClassFixture(Of PrinterFixture)

    Private Shared Function NewTempFolder(ParamArray images() As String) As String
        ' A uniquely named temporary folder holding a 4 x 4 PNG for each given name; callers
        ' delete it.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "chp-forms-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        For Each image As String In images
            Using page As New Bitmap(4, 4)
                page.Save(Path.Combine(folder, image), Imaging.ImageFormat.Png)
            End Using
        Next
        Return folder
    End Function

    ' Opens a dialog as its caller does, and acts in it as the user would once it is up.
    Private Shared Sub ShowDialogThen(dialog As Form, userAction As Action)
        ' ShowDialog blocks in a modal loop; this timer fires inside it and stops itself first, so
        ' the action runs once; the action must close the dialog or ShowDialog never returns.
        Using tick As New Timer With {.Interval = 50}
            AddHandler tick.Tick, Sub()
                                      tick.Stop()
                                      userAction()
                                  End Sub
            tick.Start()
            dialog.ShowDialog()
        End Using
    End Sub

    <UIFact>
    Public Sub TranscriptionsListReturnsTheChosenFile()
        Using chooser As New frmTranscriptionsList
            chooser.ListClear()
            ' The caller's array ends with an empty slot.
            chooser.ListAdd({"C:\textes\acte.rtf", "C:\textes\notes.rtf", Nothing})
            ShowDialogThen(chooser, Sub()
                                        chooser.lstTranscriptions.SelectedIndex = 1
                                        chooser.btnLoad.PerformClick()
                                    End Sub)
            ' Two items, so the trailing Nothing added no row.
            Assert.Equal(2, chooser.lstTranscriptions.Items.Count)
            Assert.Equal(DialogResult.Yes, chooser.answer)
            ' The second row was selected, index 1.
            Assert.Equal("C:\textes\notes.rtf", chooser.selectedFile)

            ' Shown again and closed without a choice: the earlier answer does not stand.
            ShowDialogThen(chooser, Sub() chooser.btnCancel.PerformClick())
            ' Cancel replaces the Yes from the first showing.
            Assert.Equal(DialogResult.Cancel, chooser.answer)
        End Using
    End Sub

    <UIFact>
    Public Sub OlderInstallsAreFoundAndTheCheckedOnesUninstalled()
        ' The GUID in key names and versions keeps these entries apart from real installs and
        ' other runs.
        Dim id As String = Guid.NewGuid.ToString("N")
        Dim uninstallKey As String = "Software\Microsoft\Windows\CurrentVersion\Uninstall\chp-older-" & id
        Dim removed As String = Path.Combine(Path.GetTempPath(), "chp-older-" & id & ".removed")
        ' The commands create a marker file through the shell; the third entry's file ends in "x",
        ' so only the first entry's command can make the asserted file.
        Dim entries = {({"Champollion 2.0", "0.9." & id, "touch " & removed}),
                       ({"champollion", "0.8." & id, Nothing}),
                       ({"Other program", "0.7." & id, "touch " & removed & "x"})}
        For i As Integer = 0 To 2
            ' Three keys under the current user's Uninstall list; the second gets no
            ' UninstallString value.
            Using entry As RegistryKey = Registry.CurrentUser.CreateSubKey(uninstallKey & i)
                entry.SetValue("DisplayName", entries(i)(0))
                entry.SetValue("DisplayVersion", entries(i)(1))
                If Not IsNothing(entries(i)(2)) Then entry.SetValue("UninstallString", entries(i)(2))
            End Using
        Next
        Try
            Dim olv As New PreviousesVersionsCheck
            olv.GetInstalledAppList()
            ' Filtering on the id ignores real installs; ordering the version strings descending
            ' puts 0.9 first.
            Dim found = olv.appList.Where(Function(a) a.version.EndsWith(id)).OrderByDescending(Function(a) a.version).ToList
            ' Another program's entry is not ours; an entry without command gives "@".
            Assert.Equal({"0.9." & id, "0.8." & id}, found.Select(Function(a) a.version))
            Assert.Equal({"touch " & removed, "@"}, found.Select(Function(a) a.unInstallString))

            ' As frmMain.TimerHistograms.vb fills the list, then the user asks for the removal.
            Using olderVersions As New frmOlderVersions
                For Each installed In found
                    ' Only entries with a command are listed, each added already checked.
                    If installed.unInstallString <> "@" Then olderVersions.lstOlderVersions.Items.Add(New itemTag("Version " & installed.version, installed.unInstallString), True)
                Next
                ' ShowDialogThen returns only after the dialog closes, so Uninstall both starts
                ' the checked commands and ends the dialog.
                ShowDialogThen(olderVersions, Sub() olderVersions.btnUninstall.PerformClick())
            End Using
            Dim waited As Integer = 0
            ' The command runs in another process, so the marker file is polled up to 100 times 50
            ' ms, 5 s in all.
            While Not File.Exists(removed) And waited < 100
                Threading.Thread.Sleep(50)
                waited += 1
            End While
            Assert.True(File.Exists(removed))
        Finally
            For i As Integer = 0 To 2
                ' False makes a missing key no error; File.Delete also ignores a missing file.
                Registry.CurrentUser.DeleteSubKey(uninstallKey & i, False)
            Next
            File.Delete(removed)
        End Try
    End Sub

    <UIFact>
    Public Sub PrintPreviewShowsTheDocumentWithItsOptions()
        Dim drawnPages As Integer = 0
        Using document As New Printing.PrintDocument, preview As New frmPrintPreviewExt
            AddHandler document.PrintPage, Sub(sender, e)
                                               drawnPages += 1
                                               ' Drawing stops on every third page, so each full
                                               ' drawing of the document adds 3 pages.
                                               e.HasMorePages = drawnPages Mod 3 <> 0
                                           End Sub
            ' As frmMain.InkMap.vb previews a transcription.
            preview.SetPrintDocument(document, 233)
            preview.Show()
            Application.DoEvents()
            Assert.Same(document, preview.ppcPreview.Document)
            ' The preview drew the document once on showing: 3 pages.
            Assert.Equal(3, drawnPages)
            ' GetFlags gives back the flags as passed.
            Assert.Equal(233, preview.GetFlags)
            Assert.False(preview.btnCenterImage.Visible)

            ' Line numbers off: the flags lose them and the pages are drawn again.
            preview.btnNumberLines.PerformClick()
            Application.DoEvents()
            ' Line numbers off clears 64 from the flags, 233 to 169, and drawing again makes 3
            ' more pages, 6 in all.
            Assert.Equal(233 - 64, preview.GetFlags)
            Assert.Equal(6, drawnPages)
        End Using
    End Sub

    <UIFact>
    Public Sub ZoomGlassMagnifiesAroundThePointAndHides()
        Using glass As New frmZoomGlass, page As New Bitmap(300, 200)
            Using g As Graphics = Graphics.FromImage(page)
                g.Clear(Color.White)
                ' A 10 x 10 red square at (150, 100) on a white 300 x 200 page.
                g.FillRectangle(Brushes.Red, 150, 100, 10, 10)
            End Using
            glass.Show()
            ' The glass is centred on the square's top-left corner.
            glass.ZoomDisplay(page, New Point(150, 100))
            Dim shown As Bitmap = glass.pctZoom.Image
            Dim middle As New Point(shown.Width \ 2, shown.Height \ 2)
            ' The 10 px square starts at the middle of the glass and covers 20 px of it.
            Assert.Equal(Color.Red.ToArgb, shown.GetPixel(middle.X + 1, middle.Y + 1).ToArgb)
            Assert.Equal(Color.Red.ToArgb, shown.GetPixel(middle.X + 18, middle.Y + 18).ToArgb)
            Assert.Equal(Color.White.ToArgb, shown.GetPixel(middle.X + 22, middle.Y + 22).ToArgb)
            Assert.Equal(Color.White.ToArgb, shown.GetPixel(middle.X - 3, middle.Y - 3).ToArgb)
            Assert.True(glass.pctZoom.Visible)
            glass.HideZoomPanel()
            Assert.False(glass.pctZoom.Visible)
        End Using
    End Sub

    <UIFact>
    Public Sub ExtendedKeyboardTypesTheCharacterOfItsKey()
        Using keyboard As New frmExtendedKeyboard, transcription As New RichTextBox With {.Text = "cur ver"}
            ' As frmMain would join it to the transcription.
            AddHandler keyboard.CharacterTyped, Sub(character) transcription.SelectedText = character
            ' An empty selection right after "c", so the typed character goes between "c" and
            ' "ur".
            transcription.Select(1, 0)
            keyboard.Show()
            ' The key is found by its caption; First throws if no button shows it.
            keyboard.pnlKeys.Controls.OfType(Of Button).First(Function(key) key.Text = "œ").PerformClick()
            Assert.Equal("cœur ver", transcription.Text)
        End Using
    End Sub

    <UIFact>
    Public Sub MarkerFormatGivesBackTheMarkerAsEdited()
        Using markerDialog As New frmMarkerFormat
            Dim marker As New markerItem("Acte 12") With {.location = New Point(40, 60), .shape = 1, .lineWidth = 1}
            Dim applied As markerItem = Nothing
            AddHandler markerDialog.FormatApply, Sub(m) applied = m
            markerDialog.SetMarker(marker)
            markerDialog.Show()
            markerDialog.txtMarkerText.Text = "Acte 13"
            markerDialog.cmbShape.SelectedIndex = 2
            markerDialog.numLineWidth.Value = 3
            markerDialog.btnApply.PerformClick()
            ' The shape comes from the combo's index, 2, and the width from 3; the location, not
            ' edited, comes back unchanged.
            Assert.Equal({"Acte 13", "2", "3", "{X=40,Y=60}"}, {applied.text, applied.shape.ToString, applied.lineWidth.ToString, applied.location.ToString})
            ' The marker given stays as it was until the caller takes the new one.
            Assert.Equal({"Acte 12", "1"}, {marker.text, marker.shape.ToString})
        End Using
    End Sub

    <UIFact>
    Public Sub MediaListGivesBackTheChosenMediaAndListsTheFolderPickedInTheTree()
        Dim folder As String = NewTempFolder("a.png", "b.png", "c.png")
        Dim mediaList() As mediaItem = Nothing
        ' Fills mediaList from the folder path ending in a separator; the indices used below
        ' assume the order a, b, c.
        MediaListBuild(mediaList, folder & Path.DirectorySeparatorChar)
        Dim loaded As New List(Of String), texts As New List(Of String)
        Using list As New frmMediaList
            AddHandler list.LoadMedia, Sub(fileName) loaded.Add(fileName)
            AddHandler list.LoadText, Sub(fileName) texts.Add(fileName)
            ' As frmMain.MediaFiles.vb opens the list on its current media, a.png.
            lastLoadedMedia = mediaList(0).filePath
            list.Show()
            list.SetMediaList(mediaList, False, True)
            list.SelectedMediaSet(mediaList(0).filePath)
            list.btnLoadMedia.PerformClick()
            ' The media shown already is not loaded again: the list only hides.
            Assert.Empty(loaded)
            Assert.False(list.Visible)

            ' The window is shown again, this time choosing c.png, which is not the media already
            ' shown.
            list.Show()
            list.SelectedMediaSet(mediaList(2).filePath)
            list.btnLoadMedia.PerformClick()
            list.btnLoadText.PerformClick()
            Assert.Equal({mediaList(2).filePath}, loaded)
            ' Both buttons give back the same media path.
            Assert.Equal({mediaList(2).filePath}, texts)
            ' frmMain keeps this one window: closing it only hides it.
            list.Close()
            ' Or needs both false: not disposed, and not visible.
            Assert.False(list.IsDisposed Or list.Visible)

            Dim other As String = NewTempFolder("d.png")
            ' Selecting a node whose key and text are a folder path lists that folder's media:
            ' only d.png.
            list.usrFolders.trvFolders.SelectedNode = list.usrFolders.trvFolders.Nodes.Add(other, other)
            Assert.Equal({"d.png"}, list.lvMedia.Items.Cast(Of ListViewItem).Select(Function(row) row.Text))
            Directory.Delete(other, True)
        End Using
        lastLoadedMedia = ""
        Directory.Delete(folder, True)
    End Sub

    <UIFact>
    Public Sub TextListOpensOnTheFolderOfTheTranscriptionAndGivesBackTheChosenText()
        Dim folder As String = NewTempFolder("page.png")
        For Each text As String In {"acte.rtf", "notes.txt"}
            File.WriteAllText(Path.Combine(folder, text), "texte")
        Next
        ' Points the list at this folder through the module's current transcription; the PNG there
        ' is not listed.
        rtfFileName = Path.Combine(folder, "acte.rtf")
        Dim opened As New List(Of String)
        Using list As New frmTextList
            AddHandler list.LoadText, Sub(fileName) opened.Add(fileName)
            list.Show()
            Assert.Equal({"acte.rtf", "notes.txt"}, list.lvTexts.Items.Cast(Of ListViewItem).Select(Function(row) row.Text))
            list.lvTexts.Items(1).Selected = True
            list.btnLoadText.PerformClick()
        End Using
        ' Reset before the asserts, so a failing assert does not leave the module state set for
        ' other tests.
        rtfFileName = noTranscription
        Assert.Equal({Path.Combine(folder, "notes.txt")}, opened)
        Directory.Delete(folder, True)
    End Sub

    <UIFact>
    Public Sub InteractivitySettingsAreWrittenOnApplyOrAsTheyChange()
        Using settingsDialog As New frmInteractivitySettings
            Dim settings As New interactivitySettingsItem
            Dim applied As New List(Of interactivitySettingsItem)
            AddHandler settingsDialog.SettingsApply, Sub(s) applied.Add(s)
            ' A new item has every mode at 0.
            settingsDialog.SetSettings(settings)
            settingsDialog.Show()
            settingsDialog.rdTextInvert.Checked = True
            settingsDialog.rdMarkerInvert.Checked = True
            settingsDialog.rdFollowCursor.Checked = True
            settingsDialog.chkLockDown.Checked = True
            ' Nothing changes before Apply.
            Assert.Equal({0, 0, 0}, {settings.enlightTextMode, settings.markerEnlightMode, settings.followMode})
            settingsDialog.btnApply.PerformClick()
            ' The dialog writes into the object it was given, not a copy, and raises SettingsApply
            ' once.
            Assert.Same(settings, applied.Single)
            ' Text and cursor give 1, marker invert gives 2.
            Assert.Equal({1, 2, 1}, {settings.enlightTextMode, settings.markerEnlightMode, settings.followMode})
            Assert.True(settings.lockDown)

            ' Applied as they change: each change is written at once.
            settingsDialog.chkApplyAsYouGo.Checked = True
            settingsDialog.chkShowFlyingLabel.Checked = True
            Assert.True(settings.showFlyingLabel)
            ' One more event in all for the two changes after the box is checked.
            Assert.Equal(2, applied.Count)
        End Using
    End Sub

    <UIFact>
    Public Sub ScreenCaptureTakesTheZoneOfTheScreen()
        ' A borderless red window at (200, 200), 160 x 160, kept out of the taskbar.
        Using red As New Form With {.FormBorderStyle = FormBorderStyle.None, .BackColor = Color.Red, .StartPosition = FormStartPosition.Manual,
                                    .Bounds = New Rectangle(200, 200, 160, 160), .ShowInTaskbar = False},
              screenCapture As New frmScreenCapture
            red.Show()
            ' The user places the zone over the red window.
            Dim zone As frmScreenZone = Global.Champollion.My.MyProject.Forms.frmScreenZone
            zone.StartPosition = FormStartPosition.Manual
            ' An 80 x 60 zone at (230, 230), wholly inside the red window.
            zone.Bounds = New Rectangle(230, 230, 80, 60)
            zone.Show()
            ' About 200 ms of pumping so both windows are painted before the capture.
            For i As Integer = 1 To 10
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Next
            Dim taken As Bitmap = Nothing
            AddHandler screenCapture.ImageCaptured, Sub(capture) taken = capture
            screenCapture.Show()
            screenCapture.btnCapture.PerformClick()
            ' The zone's own window is not in the picture, and comes back afterwards.
            Assert.Equal(zone.ClientSize, taken.Size)
            ' Red at the centre shows the capture was taken from the screen behind the zone.
            Assert.Equal(Color.Red.ToArgb, taken.GetPixel(taken.Width \ 2, taken.Height \ 2).ToArgb)
            Assert.True(zone.Visible)
            ' The captured image also goes to the preview window at its own size.
            Assert.Equal(New Point(taken.Width, taken.Height), screenCapture.frmCapturePreview.pnlPreview.GetImageSize)
            ' Hidden because the zone is a default instance that outlives the Using block.
            zone.Hide()
        End Using
    End Sub

End Class
