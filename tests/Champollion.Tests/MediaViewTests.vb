Imports Champollion

' Media, views, clipboard, screen capture and projects of the main window, clicked as a user would.
' The file dialogs take the paths queued in answers; message boxes are answered Yes.
Public Class MediaViewTests
    Implements IDisposable

    ''' <summary>
    ''' Each instance gets its own temporary folder with a GUID suffix, so files from one test never
    ''' land in another test's folder. Dispose deletes the folder and everything in it.
    ''' </summary>
    ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "chp-mediaview-" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' These are the paths the file dialogs take, in order. A test enqueues a path before the click
    ''' that opens a dialog, because that click blocks until the timer answers the dialog.
    ''' </summary>
    ReadOnly answers As New Queue(Of String)
    ''' <summary>
    ''' Every image the tests create or import goes here, so that Dispose can release each one's
    ''' registry slot along with its marker file.
    ''' </summary>
    ReadOnly media As New List(Of String)
    ''' <summary>
    ''' A WinForms timer ticks on the UI thread, even while a modal dialog runs its own message
    ''' loop. That is how a dialog opened by a blocking PerformClick still gets answered.
    ''' </summary>
    WithEvents answerTimer As New Timer With {.Interval = 100}

    Public Sub New()
        Directory.CreateDirectory(folder)
        ' The timer is started here so it is already polling when any test method opens its first
        ' dialog.
        answerTimer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The timer is stopped before cleanup, so no tick touches forms while the slots and the
        ' folder are being removed.
        answerTimer.Dispose()
        For Each file As String In media
            ' As ModMainTests shows, calling this with True frees the media's slot and deletes its
            ' marker file.
            modMain.RegistrySlotRewrite(file, True)
        Next
        Directory.Delete(folder, True)
    End Sub

    Private Sub answerTimer_Tick(sender As Object, e As EventArgs) Handles answerTimer.Tick
        ' OpenForms is copied with ToList first, because answering a modal form closes it and
        ' changes the collection during the loop.
        For Each openForm As Form In Application.OpenForms.Cast(Of Form).ToList()
            If openForm.GetType.Name = "DialogForm" Then
                ' Only the Dequeue delegate is passed here. The queue is read inside
                ' FileDialogAnswer, and only when a dialog form is actually open.
                MainWindowTests.FileDialogAnswer(openForm, AddressOf answers.Dequeue)
            ElseIf openForm.GetType.Name.Contains("MessageBox") Then
                ' Setting DialogResult on a modal form closes it, so every message box is taken as
                ' answered Yes.
                openForm.DialogResult = DialogResult.Yes
            End If
        Next
    End Sub

    ' The main window as the program makes it (MainWindowTests), once its start-up is done.
    Private Shared Function MainWindow() As frmMain
        Dim main As frmMain = MainWindowTests.MainWindow()
        ' Waits until the start-up sequence counter reaches 0, so the clicks below run against a
        ' fully loaded window.
        MainWindowTests.PumpUntil(Function() main.mainLoadSequence = 0)
        Return main
    End Function

    ''' <summary>
    ''' Writes a single-colour PNG of w by h pixels under folder\subFolder and records it in media.
    ''' Because each page has one colour, Shown can tell which page is displayed.
    ''' </summary>
    Private Function Page(subFolder As String, name As String, w As Integer, h As Integer, paper As Color) As String
        Directory.CreateDirectory(Path.Combine(folder, subFolder))
        Dim fileName As String = Path.Combine(folder, subFolder, name)
        Using picture As New Bitmap(w, h)
            Using g As Graphics = Graphics.FromImage(picture)
                g.Clear(paper)
            End Using
            picture.Save(fileName, Imaging.ImageFormat.Png)
        End Using
        media.Add(fileName)
        Return fileName
    End Function

    Private Shared Function Shown(main As frmMain) As Color
        ' Reads the centre pixel of a copy of the main view's bitmap, which is compared with a
        ' page's colour.
        Using picture As Bitmap = main.pnlMain.GetBitmapClone()
            Return picture.GetPixel(picture.Width \ 2, picture.Height \ 2)
        End Using
    End Function

    <UIFact>
    Public Sub ImagesOpenedAsMediaAreListedAndWalkedByNextAndPrevious()
        ' Folder a holds three pages, so the label counts "/3". Folder b holds a single page.
        Dim first As String = Page("a", "p1.png", 60, 40, Color.Red)
        Page("a", "p2.png", 60, 40, Color.Lime)
        Page("a", "p3.png", 60, 40, Color.Blue)
        Dim other As String = Page("b", "q1.png", 50, 30, Color.Yellow)
        Dim main As frmMain = MainWindow()

        answers.Enqueue(first)
        main.dlgOpenFileMedia.InitialDirectory = Path.GetDirectoryName(first)
        ' The open dialog raised here takes the path enqueued above, and the folder of that file
        ' becomes the media list.
        main.btnAddMedia_Essential.PerformButtonClick()
        ' The label is built as the file name, two spaces, then "(index/count)".
        Assert.Equal("p1.png  (1/3)", main.lblMediaName.Text)
        main.btnNextMedia_Essential.PerformClick()
        Assert.Equal("p2.png  (2/3)", main.lblMediaName.Text)
        Assert.Equal(Color.Lime.ToArgb, Shown(main).ToArgb)
        main.btnPreviousMedia_Essential.PerformClick()
        ' Starting from p2, the first Previous goes to p1 and the second wraps round to the last
        ' page, p3.
        main.btnPreviousMedia_Essential.PerformClick()
        Assert.Equal("p3.png  (3/3)", main.lblMediaName.Text)

        ' The project's list window shows the folder's media; the one chosen there is opened
        main.mnuProjectList.PerformClick()
        Dim list As frmMediaList = main.advancedMediaList
        ' The list window shows the folder's files in name order.
        Assert.Equal({"p1.png", "p2.png", "p3.png"}, list.lvMedia.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray)
        ' Item 1 is p2, so loading it gives "(2/3)".
        list.lvMedia.Items(1).Selected = True
        list.btnLoadMedia.PerformClick()
        Assert.Equal("p2.png  (2/3)", main.lblMediaName.Text)
        ' A media of another folder (picked in the folder tree) brings that folder's list
        Dim otherFolder() As mediaItem = {New mediaItem(other)}
        ' A one-item list from folder b replaces the list window's contents. Loading from it moves
        ' the main window to that folder and hides the list window.
        list.SetMediaList(otherFolder, True, False)
        list.btnLoadMedia.PerformClick()
        Assert.Equal("q1.png  (1/1)", main.lblMediaName.Text)
        Assert.False(list.Visible)
    End Sub

    <UIFact>
    Public Sub ClipboardImageAndScreenCaptureBecomeNewMedia()
        Dim main As frmMain = MainWindow()
        ' The page is opened in folder c. The pasted and captured images are looked for there,
        ' because they are saved next to the current media.
        main.OpenGivenMedia(Page("c", "page.png", 60, 40, Color.White))

        ' Another program offers a PNG on X's clipboard; the main timer enables the paste buttons
        Dim copied As String = Path.Combine(folder, "copied.png")
        Using picture As New Bitmap(30, 20)
            Using g As Graphics = Graphics.FromImage(picture)
                g.Clear(Color.Green)
            End Using
            picture.Save(copied, Imaging.ImageFormat.Png)
        End Using
        ' The image reaches the clipboard through the external xclip tool, from a process other
        ' than the test.
        Process.Start(New ProcessStartInfo("xclip", "-selection clipboard -t image/png -i " & copied) With {.UseShellExecute = False}).WaitForExit()
        ' PumpUntil returns True once the condition holds. The paste button is only enabled by the
        ' main window's timer.
        Assert.True(MainWindowTests.PumpUntil(Function() main.btnImageFromClipboard_All.Enabled))
        main.btnImageFromClipboard_All.PerformClick()
        ' The clipboard's image is replaced by text once it has been pasted.
        Clipboard.SetText("text")
        Assert.Equal(New Point(30, 20), main.pnlMain.GetImageSize())
        Assert.Equal(Color.Green.ToArgb, Shown(main).ToArgb)
        ' The pasted file is added to media before Assert.Single, so it is still cleaned up if
        ' that assertion fails.
        Dim pasted() As String = Directory.GetFiles(Path.Combine(folder, "c"), "clipboard_*.png")
        media.AddRange(pasted)
        Assert.Single(pasted)
        Assert.StartsWith("clipboard_", main.lblMediaName.Text)
        ' The count is 2 because folder c now holds page.png and the pasted image.
        Assert.EndsWith("/2)", main.lblMediaName.Text)

        ' A zone of the screen, captured, becomes a new image too
        Using red As New Form With {.FormBorderStyle = FormBorderStyle.None, .BackColor = Color.Red, .StartPosition = FormStartPosition.Manual,
                                    .Bounds = New Rectangle(200, 200, 160, 160), .ShowInTaskbar = False, .TopMost = True}
            ' The red form (160 by 160 at 200,200) fully covers the zone set below (80 by 60 at
            ' 230,230). Being TopMost, it keeps the captured pixels all red.
            red.Show()
            ' These are the program's default form instances, the same ones its own code uses.
            Dim zone As frmScreenZone = Global.Champollion.My.MyProject.Forms.frmScreenZone
            zone.StartPosition = FormStartPosition.Manual
            zone.Bounds = New Rectangle(230, 230, 80, 60)
            zone.Show()
            main.mnuScreenCapture.PerformClick()
            Dim capture As frmScreenCapture = Global.Champollion.My.MyProject.Forms.frmScreenCapture
            Assert.True(capture.Visible)
            ' Opening the capture window switches the main window into screen-capture mode.
            Assert.Equal(modMain.globalModes.screenCapture, main.globalMode)
            ' Pumps messages for about 200 ms so the forms are painted before the screen is read.
            For i As Integer = 1 To 10
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Next
            capture.btnCapture.PerformClick()
            Dim captured() As String = Directory.GetFiles(Path.Combine(folder, "c"), "capture_*.png")
            media.AddRange(captured)
            Assert.Single(captured)
            ' The captured image takes the size of the zone's client area, not of its outer
            ' bounds.
            Assert.Equal(New Point(zone.ClientSize.Width, zone.ClientSize.Height), main.pnlMain.GetImageSize())
            Assert.Equal(Color.Red.ToArgb, Shown(main).ToArgb)
            zone.Hide()
            capture.Close()
            ' Closing the capture window puts the mode back to none.
            Assert.Equal(modMain.globalModes.none, main.globalMode)
        End Using
    End Sub

    <UIFact>
    Public Sub ProjectExportedThenImportedElsewhereGivesBackTextImageAndMarkers()
        Dim image As String = Page("source", "acte.png", 80, 50, Color.Blue)
        Dim text As String = Path.Combine(folder, "source", "acte.rtf")
        File.WriteAllText(text, "{\rtf1\ansi Acte de mariage\par}")
        ' The marker is written for the image before the main window exists, already linked to the
        ' RTF file.
        Dim marker As New modMain.markerItem("ligne 1")
        marker.location = New Point(10, 20)
        marker.linkedToTranscription = text
        modMain.WriteMarkersForMediaFile(image, {marker}, False)
        Dim main As frmMain = MainWindow()
        main.OpenGivenMedia(image)
        ' The text linked to the image, opened from the project's list window
        main.mnuProjectList.PerformClick()
        ' The list window's text button opens the text linked to the current image, and
        ' modMain.rtfFileName holds the path of the open RTF.
        main.advancedMediaList.btnLoadText.PerformClick()
        Assert.Equal(text, modMain.rtfFileName)

        Dim project As String = Path.Combine(folder, "acte.chp")
        ' The save dialog raised by the export takes this .chp path.
        answers.Enqueue(project)
        main.mnuProjectExport.PerformClick()
        Assert.True(File.Exists(project))

        ' Imported where no marker was ever written: no markers folder yet
        Directory.Delete(Path.Combine(modMain.GetDataPath(), "markers"), True)
        Dim destination As String = Path.Combine(folder, "imported")
        Directory.CreateDirectory(destination)
        answers.Enqueue(project)
        ' The project file comes from the queue, while the destination is set on the folder dialog
        ' before the click.
        main.dlgProjectDestination.SelectedPath = destination
        main.mnuProjectImport.PerformClick()
        Dim importedImage As String = Path.Combine(destination, "acte.png")
        ' The imported image is recorded so that its slot is released in Dispose.
        media.Add(importedImage)
        Assert.Contains("Acte de mariage", File.ReadAllText(Path.Combine(destination, "acte.rtf")))
        ' The image comes back byte for byte identical.
        Assert.Equal(File.ReadAllBytes(image), File.ReadAllBytes(importedImage))
        ' The imported text and image are open, the markers point at the imported text
        Assert.Equal(Path.Combine(destination, "acte.rtf"), modMain.rtfFileName)
        Assert.Equal(New Point(80, 50), main.pnlMain.GetImageSize())
        Assert.Single(main.markersList)
        Assert.Equal("ligne 1", main.markersList(0).text)
        Assert.Equal(New Point(10, 20), main.markersList(0).location)
        ' The marker's link was rewritten from the source text to the imported text.
        Assert.Equal(modMain.rtfFileName, main.markersList(0).linkedToTranscription)

        ' A file that is no project (an image) is read to its end and nothing is imported
        Dim extracted As Integer = Directory.GetFiles(destination).Length
        answers.Enqueue(image)
        main.mnuProjectImport.PerformClick()
        Assert.Equal(extracted, Directory.GetFiles(destination).Length)
    End Sub

    <UIFact>
    Public Sub VerticalCompareShowsBothPanesAndTheSplitTurns()
        Dim main As frmMain = MainWindow()
        main.OpenGivenMedia(Page("v", "page.png", 90, 60, Color.Gray))

        main.mnuMainDisplayVCompare_Essential.PerformClick()
        ' And evaluates both Booleans, so both panes must be visible.
        Assert.True(main.pnlMain.Visible And main.pnlCompare.Visible)
        ' In vertical compare, the compare pane sits below the main pane and has the same width.
        Assert.True(main.pnlCompare.Top >= main.pnlMain.Bottom)
        Assert.Equal(main.pnlMain.Width, main.pnlCompare.Width)
        Assert.Equal(New Point(90, 60), main.pnlCompare.GetImageSize())
        Assert.True(main.mnuMainDisplayVCompare_Essential.Checked And main.mnuMainDisplayVCompare_All.Checked)
        main.mnuMainDisplayNormal_Essential.PerformClick()
        Assert.False(main.pnlCompare.Visible)

        ' The wheel over the image (it comes to the view, which has the focus): manual zoom, then 6 % a notch
        Cursor.Position = main.pnlMain.PointToScreen(New Point(main.pnlMain.Width \ 2, main.pnlMain.Height \ 2))
        ' OnMouseWheel is protected, so it is reached through reflection. A delta of 120 is one
        ' notch.
        Dim wheel As Reflection.MethodInfo = GetType(Control).GetMethod("OnMouseWheel", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        wheel.Invoke(main.pnlMain, {New MouseEventArgs(MouseButtons.None, 0, 0, 0, 120)})
        ' The first notch only switches the view to manual zoom. The ratio is read after it.
        Assert.True(main.rdZoomMan.Checked)
        Dim ratio As Decimal = main.hScrZoomRatio.value
        wheel.Invoke(main.pnlMain, {New MouseEventArgs(MouseButtons.None, 0, 0, 0, 120)})
        ' Each further notch adds 6 to the ratio. For example, 100 becomes 106, and GetZoomRatio
        ' then gives 1.06.
        Assert.Equal(ratio + 6, main.hScrZoomRatio.value)
        Assert.Equal(CSng((ratio + 6) / 100), main.pnlMain.GetZoomRatio())
        ' Automatic zoom is restored for the steps below.
        main.rdAutoZoom.Checked = True

        ' The zoom glass: shown, its lock offered; hidden again, unlocked
        main.mnuZoomGlassDisplay.PerformClick()
        Assert.True(main.frmZoom.Visible And main.mnuZoomGlassLock.Available)
        main.mnuZoomGlassLock.PerformClick()
        Assert.True(main.mnuZoomGlassLock.Checked)
        main.btnZoomGlass_Essential.PerformClick()
        ' Hiding the glass also clears its lock.
        Assert.False(main.frmZoom.Visible Or main.mnuZoomGlassLock.Checked)

        ' The image above the text, then beside it again at the splitter's former place
        Dim besidePlace As Integer = main.sContMain.SplitterDistance
        main.btnMainSplitHorizontal_Essential.PerformClick()
        Assert.Equal(Orientation.Horizontal, main.sContMain.Orientation)
        ' With Orientation.Horizontal the panels are stacked, and it is the Vertical disposition
        ' item that is checked.
        Assert.True(main.mnuDispositionVertical.Checked And Not main.mnuDispositionHorizontal.Checked)
        main.mnuDispositionHorizontal.PerformClick()
        Assert.Equal(Orientation.Vertical, main.sContMain.Orientation)
        Assert.Equal(besidePlace, main.sContMain.SplitterDistance)
    End Sub

End Class
