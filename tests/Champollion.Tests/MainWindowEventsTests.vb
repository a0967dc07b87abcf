Imports System.Reflection
Imports Champollion
Imports Champollion.modMain

' The main window's own events, on the window as the program creates it.
Public Class MainWindowEventsTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own temporary folder named with a fresh GUID, so files from
    ''' different tests never collide; Dispose deletes it with all its contents.
    ''' </summary>
    ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "chp-events-" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' Fires every 50 ms, also inside the modal loops that the window's own message boxes start, so
    ''' a box shown while the test thread waits in ShowDialog still gets answered.
    ''' </summary>
    WithEvents answerTimer As New Timer With {.Interval = 50}
    ''' <summary>
    ''' The result the timer gives to every message box it finds; No until a test sets another, so
    ''' an unexpected box is dismissed with No.
    ''' </summary>
    Dim answer As DialogResult = DialogResult.No
    ''' <summary>
    ''' The boxes the timer has answered; a set, so a box seen on several ticks before it closes
    ''' counts once, and tests can count the questions asked.
    ''' </summary>
    ReadOnly asked As New HashSet(Of Form)

    Public Sub New()
        ' Created and started at construction, so boxes raised anywhere in a test are answered.
        Directory.CreateDirectory(folder)
        answerTimer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The answering timer is stopped and released before the folder and everything in it is
        ' removed.
        answerTimer.Dispose()
        Directory.Delete(folder, True)
    End Sub

    ' Message boxes get the test's answer.
    Private Sub answerTimer_Tick(sender As Object, e As EventArgs) Handles answerTimer.Tick
        For Each openForm As Form In Application.OpenForms.Cast(Of Form).ToList()
            ' Message boxes are recognised only by their form's type name containing "MessageBox".
            If openForm.GetType.Name.Contains("MessageBox") Then
                asked.Add(openForm)
                ' Setting DialogResult on a modal form ends its ShowDialog with that value, so the
                ' caller receives the answer as if the user had clicked it.
                openForm.DialogResult = answer
            End If
        Next
    End Sub

    ' The window as the program makes it (MainWindowTests), its start-up done.
    Private Shared Function MainWindow() As frmMain
        ' Reuses the one shared window, then waits until mainLoadSequence is 0, meaning its
        ' start-up sequence has finished before the test acts on it.
        Dim main As frmMain = MainWindowTests.MainWindow()
        PumpUntil(Function() main.mainLoadSequence = 0)
        Return main
    End Function

    Private Shared Function PumpUntil(done As Func(Of Boolean)) As Boolean
        ' Pumps messages until done is true or 10 s pass; the result tells whether done held.
        Return MainWindowTests.PumpUntil(done)
    End Function

    ' A file dragged over the window and dropped, as the split container raises it; then the workers
    ' it starts (links, ink, histograms, image) run to their end.
    Private Shared Function DropFile(main As frmMain, fileName As String) As DragDropEffects
        ' FileDrop data holding a one-element array with the file's path.
        Dim data As New DataObject(DataFormats.FileDrop, New String() {fileName})
        ' No keys held, point (10, 10), Copy or Move allowed; Effect starts at None, so whatever
        ' it is afterwards was set by the window's handlers.
        Dim args As New DragEventArgs(data, 0, 10, 10, DragDropEffects.Copy Or DragDropEffects.Move, DragDropEffects.None)
        For Each raise As String In {"OnDragEnter", "OnDragDrop"}
            ' OnDragEnter and OnDragDrop are protected on Control, so reflection raises them on
            ' the split container in a real drag's order; Enter comes first, as a drop normally
            ' follows it.
            GetType(Control).GetMethod(raise, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(main.sContMain, {args})
        Next
        ' Waits until none of the four workers is busy, so asserts see their finished results;
        ' after 10 s it gives up and the result is not checked here.
        PumpUntil(Function() Not {main.bgwBuildListOfLinks, main.bgwInkLocator, main.bGWHisto, main.bGWImgProcess}.Any(Function(w) w.IsBusy))
        Return args.Effect
    End Function

    Private Function NewImage(name As String) As String
        Dim imageFile As String = Path.Combine(folder, name)
        ' A blank 120 x 80 bitmap saved as PNG; Using releases it once written.
        Using page As New Bitmap(120, 80)
            page.Save(imageFile, Imaging.ImageFormat.Png)
        End Using
        Return imageFile
    End Function

    Private Function NewText(name As String) As String
        Dim textFile As String = Path.Combine(folder, name)
        ' A minimal RTF document whose single paragraph reads "premiere ligne".
        File.WriteAllText(textFile, "{\rtf1\ansi premiere ligne\par}")
        Return textFile
    End Function

    <UIFact>
    Public Sub DroppedImageAndTextOpenAndTheTextFindsItsLinkedImage()
        Dim imageFile As String = NewImage("page.png")
        Dim textFile As String = NewText("acte.rtf")
        Dim marker As New markerItem("ligne un")
        ' The marker links to the text file and is stored for the image before any drop, so the
        ' text can later find its image through the stored markers.
        marker.linkedToTranscription = textFile
        WriteMarkersForMediaFile(imageFile, {marker}, False)
        Try
            Dim main As frmMain = MainWindow()
            ' The window is shared between tests, so a dirty flag left by another test is cleared
            ' before the drop.
            main.rtfIsDirty = False
            Assert.Equal(DragDropEffects.Copy, DropFile(main, imageFile))
            ' The image is shown at its own 120 x 80 size.
            Assert.Equal(New Point(120, 80), main.pnlMain.GetImageSize())

            ' The transcription opens as text, and the links worker lists the image its markers link from
            DropFile(main, textFile)
            ' rtfFileName is module state, set when the dropped text opens.
            Assert.Equal(textFile, rtfFileName)
            Assert.True(main.btnOpenMatchingMedia.Enabled)
            ' Exactly one image, the one whose marker names this text.
            Assert.Equal({imageFile}, main.listOfImages)
        Finally
            ' Runs even when an assertion fails, calling RegistrySlotRewrite on the image as the
            ' other tests do after writing markers for one.
            RegistrySlotRewrite(imageFile, True)
        End Try
    End Sub

    <UIFact>
    Public Sub HelpButtonsShowWhenTheirFileExistsAndOpenIt()
        ' DialogTests' xdg-open, first in PATH, writes down what it was asked to open
        Runtime.CompilerServices.RuntimeHelpers.RunClassConstructor(GetType(DialogTests).TypeHandle)
        Dim main As frmMain = MainWindow()
        ' The first help button is shown while its file is listed.
        Assert.True(main.btnHelp1.Available)
        main.btnHelp1.PerformClick()
        main.btnHelp.PerformClick()
        Dim prefix As String = GetLanguagePrefix()
        ' Each file name is the interface's language prefix followed by its own number, in the
        ' help folder.
        Assert.True(DialogTests.WasOpened(Path.Combine(GetHelpPath(), prefix & "-0020.pdf")))
        Assert.True(DialogTests.WasOpened(Path.Combine(GetHelpPath(), prefix & "-0038.pdf")))

        ' A help file missing in the interface's language hides its button
        helpList.Remove(prefix & "-0020.pdf")
        ' Redisplaying after the name was removed from helpList hides the button.
        main.HelpButtonsDisplay()
        Assert.False(main.btnHelp1.Available)
        ' Rebuilding the list and redisplaying puts the buttons back for the other tests sharing
        ' the window.
        HelpListBuild()
        main.HelpButtonsDisplay()
    End Sub

    <UIFact>
    Public Sub LanguageChosenInTheOptionsRelabelsTheMenus()
        Dim main As frmMain = MainWindow()
        Dim report As frmIncidentReport = Global.Champollion.My.MyProject.Forms.frmIncidentReport
        Dim labelBefore As String = main.mnuWebSite.Text
        Dim languagePage As Integer = -1
        Dim labels() As String = Nothing
        ' mnuLanguage opens the dialog modally, so PerformClick does not return until it closes;
        ' this timer acts inside that modal loop once the dialog is visible.
        Using tick As New Timer With {.Interval = 50}
            AddHandler tick.Tick, Sub()
                                      If Not report.Visible Then Exit Sub
                                      tick.Stop()
                                      ' The dialog is expected to open on its first tab, index 0.
                                      languagePage = report.tabMain.SelectedIndex
                                      ' OnClick is protected, so reflection raises the click a
                                      ' user would make; the labels are read straight after, while
                                      ' the dialog is still open.
                                      GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(report.ubstEnglish, {EventArgs.Empty})
                                      labels = {main.mnuLanguage.Text, main.mnuWebSite.Text}
                                      ' Cancel closes the dialog, letting mnuLanguage's
                                      ' PerformClick return.
                                      report.btnMainCancel.PerformClick()
                                  End Sub
            tick.Start()
            main.mnuLanguage.PerformClick()
        End Using
        Assert.Equal(0, languagePage)
        Assert.Equal({"Language", "Web site of Champollion 2.0"}, labels)
        ' Cancel puts the language back; the window and its timer go on
        Assert.Equal(labelBefore, main.mnuWebSite.Text)
        ' And evaluates both sides, so the timer and the window must both be enabled.
        Assert.True(main.tmrMain.Enabled And main.Enabled)
    End Sub

    ' The options closed by their closing box put back the language chosen in them, as Cancel does
    <UIFact>
    Public Sub ALanguageChosenInTheOptionsThenClosedIsPutBack()
        Dim main As frmMain = MainWindow()
        Dim report As frmIncidentReport = Global.Champollion.My.MyProject.Forms.frmIncidentReport
        Dim labelBefore As String = main.mnuWebSite.Text
        Dim labelChosen As String = Nothing
        Using tick As New Timer With {.Interval = 50}
            AddHandler tick.Tick, Sub()
                                      If Not report.Visible Then Exit Sub
                                      tick.Stop()
                                      ' Picks whichever language is not current, so the labels
                                      ' change whatever the window started in.
                                      Dim other As Control = If(mainLanguage = languages.english, report.ubstFrench, report.ubstEnglish)
                                      GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(other, {EventArgs.Empty})
                                      labelChosen = main.mnuWebSite.Text
                                      ' Close is the closing-box path, not Cancel.
                                      report.Close()
                                  End Sub
            tick.Start()
            main.mnuLanguage.PerformClick()
        End Using
        Assert.False(report.Visible)
        Assert.NotEqual(labelBefore, labelChosen)
        ' Once closed, the label is back to its text from before the dialog.
        Assert.Equal(labelBefore, main.mnuWebSite.Text)
    End Sub

    ' Apply on a dialog that showed the Apparence page also applies its icons (IconSelectionApply, which closes it)
    <UIFact>
    Public Sub ALanguageChosenAfterTheApparencePageIsSavedByApply()
        ' The key under which the language choice is stored.
        Const root As String = "HKEY_CURRENT_USER\Software\Champollion"
        Dim main As frmMain = MainWindow()
        Dim report As frmIncidentReport = Global.Champollion.My.MyProject.Forms.frmIncidentReport
        ' The value before the test, written back in Finally; "french" when the key exists without
        ' it.
        Dim savedLanguage As Object = Microsoft.Win32.Registry.GetValue(root, "language", "french")
        Using tick As New Timer With {.Interval = 50}
            AddHandler tick.Tick, Sub()
                                      If Not report.Visible Then Exit Sub
                                      tick.Stop()
                                      report.btnPrevious.PerformClick()
                                      ' Two presses of Previous move the dialog off its opening
                                      ' page, so the Apparence page has been shown before Apply.
                                      report.btnPrevious.PerformClick()
                                      GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(report.ubstEnglish, {EventArgs.Empty})
                                      report.btnApply.PerformClick()
                                  End Sub
            tick.Start()
            ' This menu opens the same default frmIncidentReport instance.
            main.mnuLayoutOptions.PerformClick()
        End Using
        Try
            Assert.False(report.Visible)
            Assert.Equal("english", Microsoft.Win32.Registry.GetValue(root, "language", Nothing))
        Finally
            ' Restores the stored language, then re-reads it and relabels the window, so later
            ' tests sharing the window see the original language.
            Microsoft.Win32.Registry.SetValue(root, "language", savedLanguage)
            frmMain.InterfaceLanguageSet()
            main.SetFormLanguage()
        End Try
    End Sub

    <UIFact>
    Public Sub ClosingWithUnsavedTextAsksFirstThenSavesIt()
        Dim main As frmMain = MainWindow()
        main.rtfIsDirty = False
        Dim textFile As String = NewText("notes.rtf")
        DropFile(main, textFile)
        ' Find with False searches only Panel2's direct children; the first match is the
        ' transcription box.
        main.sContMain.Panel2.Controls.Find("rtfExtTranscript", False)(0).Text &= " et la suite"
        main.rtfIsDirty = True

        ' Cancel keeps the window and the text as they are
        answer = DialogResult.Cancel
        ' With Cancel answered, the single question stops the close: the window stays and the text
        ' stays unsaved.
        main.Close()
        Assert.Single(asked)
        Assert.False(main.IsDisposed)
        Assert.True(main.rtfIsDirty)

        ' Yes saves the text before the window closes (kept open here: the other tests share it)
        answer = DialogResult.Yes
        ' Added for this close only; it sets Cancel so the shared window stays open, while the
        ' save question is still asked, as the count of two shows.
        Dim keepOpen As FormClosingEventHandler = Sub(s, e) e.Cancel = True
        AddHandler main.FormClosing, keepOpen
        main.Close()
        RemoveHandler main.FormClosing, keepOpen
        Assert.Equal(2, asked.Count)
        Assert.False(main.rtfIsDirty)
        ' Saving writes the added words to the file itself.
        Assert.Contains("et la suite", File.ReadAllText(textFile))
    End Sub

    <UIFact>
    Public Sub HistogramAskedWhileAnotherIsDrawnIsDrawnOnItsOwnSecondPanel()
        Dim imageFile As String = NewImage("page.png")
        Try
            Dim main As frmMain = MainWindow()
            DropFile(main, imageFile)
            ' The second request waits for the first, which has no second panel
            Dim second As New PictureBox
            main.BuildHistogram(main.pnlMain, main.pnlMain.originalImageCache, main.pnlHistPre, New histoParam, 0)
            ' Asked right after the first, while it is still drawing, so this request waits; the
            ' assert checks that it then draws on its own second box.
            main.BuildHistogram(main.pnlMain, main.pnlMain.originalImageCache, main.pnlHistPost, New histoParam, 1, second)
            ' PumpUntil returns whether the image appeared within 10 s.
            Assert.True(PumpUntil(Function() second.Image IsNot Nothing))
        Finally
            RegistrySlotRewrite(imageFile, True)
        End Try
    End Sub

End Class
