Imports System.Drawing.Printing
Imports System.Reflection
Imports Champollion

' Printing and geometry of the main window, through its buttons and menus.
Public Class PrintGeometryTests
    Implements IClassFixture(Of PrinterFixture)

    ' The main window as the program makes it, its start-up done
    Private Shared Function MainWindow() As frmMain
        Dim main As frmMain = MainWindowTests.MainWindow()
        MainWindowTests.PumpUntil(Function() main.mainLoadSequence = 0)
        Return main
    End Function

    ' The geometry tab of the tools, chosen as the user does, on a new image
    Private Shared Function GeometryTab(imageFile As String) As frmMain
        Dim main As frmMain = MainWindow()
        main.LoadNewImage(imageFile)
        Settle(main)
        main.tabTools.SelectedTab = main.tabGeometry
        Application.DoEvents()
        Assert.True(main.btnSymetryH.CanSelect)
        Return main
    End Function

    ' The window's workers done
    Private Shared Sub Settle(main As frmMain)
        Dim workers As New Dictionary(Of String, ComponentModel.BackgroundWorker) From {
            {"img", main.bGWImgProcess}, {"ink", main.bgwInkLocator}, {"histo", main.bGWHisto}, {"print", main.bgwPrintSetup},
            {"geometry", main.bgwGeometry}, {"links", main.bgwBuildListOfLinks}}
        MainWindowTests.PumpUntil(Function() Not workers.Values.Any(Function(w) w.IsBusy))
        Assert.Equal("", String.Join(" ", workers.Where(Function(w) w.Value.IsBusy).Select(Function(w) w.Key)))
    End Sub

    Private Shared Function PrivateField(main As frmMain, name As String) As Object
        Return GetType(frmMain).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(main)
    End Function

    ' Clicks an item that opens the print preview, and closes the preview once it is up. A message
    ' (the preview's own report of a page that failed) is closed and fails the test.
    Private Shared Sub ClickThroughPreview(main As frmMain, item As ToolStripItem)
        Dim message As String = ""
        Using tick As New Timer With {.Interval = 100}
            AddHandler tick.Tick, Sub()
                                      For Each openForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                          If openForm.GetType.Name.Contains("MessageBox") Then
                                              message &= String.Join(" ", openForm.GetType.GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) f.GetValue(openForm)))
                                              openForm.DialogResult = DialogResult.OK
                                          End If
                                      Next
                                      If main.thisPrintPreview.Modal Then main.thisPrintPreview.Close()
                                  End Sub
            tick.Start()
            item.PerformClick()
        End Using
        Assert.Equal("", message)
    End Sub

    ' The test printer, once its daemon (PrinterFixture) has loaded it
    Private Shared Sub PrinterReady()
        Assert.True(MainWindowTests.PumpUntil(Function() New PrinterSettings().IsValid))
    End Sub

    ' What the printer gets: the pages the main document draws, as images (hundredths of an inch).
    Private Shared Function PrintedPages(main As frmMain) As Bitmap()
        Dim controller As New PreviewPrintController
        Dim previous As PrintController = main.prnMainPrintDocument.PrintController
        main.prnMainPrintDocument.PrintController = controller
        main.prnMainPrintDocument.Print()
        main.prnMainPrintDocument.PrintController = previous
        Return controller.GetPreviewPageInfo().Select(Function(p) New Bitmap(p.Image)).ToArray()
    End Function

    Private Shared Function CountPixels(page As Bitmap, area As Rectangle, test As Func(Of Color, Boolean)) As Integer
        Dim found As Integer = 0
        For y As Integer = area.Top To area.Bottom - 1 Step 2
            For x As Integer = area.Left To area.Right - 1 Step 2
                If test(page.GetPixel(x, y)) Then found += 1
            Next
        Next
        Return found
    End Function

    Private Shared Function NewImage(width As Integer, height As Integer, draw As Action(Of Graphics)) As String
        Dim imageFile As String = Path.Combine(Path.GetTempPath(), "print-" & Guid.NewGuid().ToString("N") & ".png")
        Using picture As New Bitmap(width, height)
            Using g As Graphics = Graphics.FromImage(picture)
                g.Clear(Color.White)
                draw(g)
            End Using
            picture.Save(imageFile, Imaging.ImageFormat.Png)
        End Using
        Return imageFile
    End Function

    <UIFact>
    Public Sub TranscriptionPrintsOnTwoPagesUnderTheDocumentHeader()
        ' 70 blue lines of 14 points: more than a page
        Dim textFile As String = Path.Combine(Path.GetTempPath(), "print-" & Guid.NewGuid().ToString("N") & ".rtf")
        Dim lines As String = String.Join("", Enumerable.Range(1, 70).Select(Function(i) "ligne " & i & "\par "))
        File.WriteAllText(textFile, "{\rtf1\ansi{\colortbl;\red0\green0\blue255;}\cf1\fs28 " & lines & "}")
        Dim main As frmMain = MainWindow()
        PrinterReady()
        ChpExt.ChpExtUtils.RegistrySet("mediaRemote", textFile)
        Assert.True(MainWindowTests.PumpUntil(Function() modMain.rtfFileName = textFile))

        ' The Transcription menu's preview chooses the transcription and builds the header
        ClickThroughPreview(main, main.mnuTranscriptionPrintPreview)
        Assert.Contains(Path.GetFileNameWithoutExtension(textFile), Global.Champollion.My.MyProject.Forms.frmDocumentInfo.rtfPreview.Text)

        Dim pages() As Bitmap = PrintedPages(main)
        Assert.Equal(2, pages.Length)
        Dim isBlue As Func(Of Color, Boolean) = Function(c) c.B > 150 And c.R < 100 And c.G < 100
        Dim isBlack As Func(Of Color, Boolean) = Function(c) c.R < 60 And c.G < 60 And c.B < 60
        Dim header As New Rectangle(100, 100, 627, 60)
        ' The header in black on the first page only, the text in blue on both
        Assert.True(CountPixels(pages(0), header, isBlack) > 20)
        Assert.True(CountPixels(pages(0), New Rectangle(100, 160, 627, 800), isBlue) > 200)
        Assert.Equal(0, CountPixels(pages(1), New Rectangle(100, 100, 627, 969), isBlack))
        Assert.True(CountPixels(pages(1), New Rectangle(100, 100, 627, 200), isBlue) > 50)
        ' Line numbers in the left margin
        Assert.True(CountPixels(pages(1), New Rectangle(40, 100, 60, 200), Function(c) c.R < 200 And c.R = c.B) > 10)
        Settle(main)
        File.Delete(textFile)
    End Sub

    <UIFact>
    Public Sub TranscriptionPrintsItsCentringHighlightsAndRunsSideBySide()
        ' A centred blue title; a line of runs of other colours, a bold one and a highlighted one
        Dim textFile As String = Path.Combine(Path.GetTempPath(), "print-" & Guid.NewGuid().ToString("N") & ".rtf")
        File.WriteAllText(textFile, "{\rtf1\ansi{\fonttbl{\f0 Times New Roman;}}{\colortbl;\red0\green0\blue255;\red255\green0\blue0;\red255\green255\blue0;}\f0\fs24\pard\qc\cf1 Titre centre\par\pard\cf0 Jean, fils de \cf2 Marie\cf0  Martin. \b Bapt\'e8me\b0  de l'enfant, \highlight3 parrain\highlight0  Pierre.}")
        Dim main As frmMain = MainWindow()
        PrinterReady()
        ChpExt.ChpExtUtils.RegistrySet("mediaRemote", textFile)
        Assert.True(MainWindowTests.PumpUntil(Function() modMain.rtfFileName = textFile))
        ClickThroughPreview(main, main.mnuTranscriptionPrintPreview)

        Dim page As Bitmap = PrintedPages(main)(0)
        ' The columns of the page, in the margins, where a colour is
        Dim area As New Rectangle(100, 100, 627, 969)
        Dim columns As Func(Of Func(Of Color, Boolean), Rectangle, Integer()) = Function(test, r) Enumerable.Range(r.Left, r.Width).Where(Function(x) Enumerable.Range(r.Top, r.Height).Any(Function(y) test(page.GetPixel(x, y)))).ToArray()
        Dim isRed As Func(Of Color, Boolean) = Function(c) c.R > 150 And c.G < 100 And c.B < 100
        Dim isYellow As Func(Of Color, Boolean) = Function(c) c.R > 200 And c.G > 200 And c.B < 100
        ' The title centred in the margins
        Dim title() As Integer = columns(Function(c) c.B > 150 And c.R < 100 And c.G < 100, area)
        Assert.InRange((title.First() + title.Last()) / 2, 403, 423)
        ' On the red run's line, each run where the previous ends: a space's gap on each side of the red run, no wider gap
        Dim redRows() As Integer = Enumerable.Range(area.Top, area.Height).Where(Function(y) Enumerable.Range(area.Left, area.Width).Any(Function(x) isRed(page.GetPixel(x, y)))).ToArray()
        Dim line As New Rectangle(area.Left, redRows.First(), area.Width, redRows.Last() - redRows.First() + 1)
        Dim red() As Integer = columns(isRed, line)
        Dim ink() As Integer = columns(Function(c) c.R < 200 Or c.G < 200 Or c.B < 200, line)
        Assert.DoesNotContain(red.First() - 2, ink)
        Assert.DoesNotContain(red.Last() + 2, ink)
        Assert.All(ink.Zip(ink.Skip(1), Function(a, b) b - a), Sub(gap) Assert.InRange(gap, 1, 10))
        ' The highlight behind the run after it, its word in black on it
        Dim yellow() As Integer = columns(isYellow, line)
        Assert.True(yellow.Length > 40 AndAlso yellow.First() > red.Last())
        Assert.True(columns(Function(c) c.R < 60 And c.G < 60 And c.B < 60, New Rectangle(yellow.First(), line.Top, yellow.Length, line.Height)).Length > 30)
        Settle(main)
        File.Delete(textFile)
    End Sub

    <UIFact>
    Public Sub MediaPrintsScaledToThePage()
        ' Left half blue, right half red, 16 x 10 inches: it is shrunk to the page, centred
        Dim imageFile As String = NewImage(1600, 1000, Sub(g)
                                                           g.FillRectangle(Brushes.Blue, 0, 0, 800, 1000)
                                                           g.FillRectangle(Brushes.Red, 800, 0, 800, 1000)
                                                       End Sub)
        Dim main As frmMain = MainWindow()
        PrinterReady()
        main.LoadNewImage(imageFile)
        Settle(main)
        ClickThroughPreview(main, main.mnuMediaPrintPreview)

        Dim pages() As Bitmap = PrintedPages(main)
        Assert.Single(pages)
        ' 627 wide in the margins, so 392 high, from 388 to 780
        Dim page As Bitmap = pages(0)
        Assert.Equal(Color.Blue.ToArgb(), page.GetPixel(105, 584).ToArgb())
        Assert.Equal(Color.Blue.ToArgb(), page.GetPixel(410, 400).ToArgb())
        Assert.Equal(Color.Red.ToArgb(), page.GetPixel(420, 770).ToArgb())
        Assert.Equal(Color.Red.ToArgb(), page.GetPixel(722, 584).ToArgb())
        For Each outside As Point In {New Point(413, 370), New Point(413, 800), New Point(735, 584)}
            Assert.Equal(Color.White.ToArgb(), page.GetPixel(outside.X, outside.Y).ToArgb())
        Next
        Settle(main)
        modMain.RegistrySlotRewrite(imageFile, True)
    End Sub

    <UIFact>
    Public Sub HorizontalSymmetryMirrorsImageAndMarkersAndUndoBringsThemBack()
        Dim imageFile As String = NewImage(300, 200, Sub(g) g.FillRectangle(Brushes.Red, 0, 0, 100, 200))
        Dim marker As New modMain.markerItem("repère")
        marker.location = New Point(20, 30)
        modMain.WriteMarkersForMediaFile(imageFile, {marker}, False)
        Dim main As frmMain = GeometryTab(imageFile)
        Dim shownMarker As Func(Of Point) = Function() DirectCast(PrivateField(main, "translatedMarkers"), modMain.markerItem())(0).location

        main.btnSymetryH.PerformClick()
        Using mirrored As Bitmap = main.pnlCompare.GetBitmapClone()
            Assert.Equal(Color.Red.ToArgb(), mirrored.GetPixel(250, 50).ToArgb())
            Assert.Equal(Color.White.ToArgb(), mirrored.GetPixel(50, 50).ToArgb())
        End Using
        Assert.Equal(New Point(279, 30), shownMarker())
        Assert.True(main.btnUndo.Enabled)

        main.btnUndo.PerformClick()
        Using back As Bitmap = main.pnlCompare.GetBitmapClone()
            Assert.Equal(Color.Red.ToArgb(), back.GetPixel(50, 50).ToArgb())
            Assert.Equal(Color.White.ToArgb(), back.GetPixel(250, 50).ToArgb())
        End Using
        Assert.Equal(New Point(20, 30), shownMarker())
        Assert.False(main.btnUndo.Enabled)

        ' Redo steps forward again; cancel goes back to the original for good
        main.btnRedo.PerformClick()
        Assert.Equal(New Point(279, 30), shownMarker())
        main.btnGeometryCancel.PerformClick()
        Assert.Equal(New Point(20, 30), shownMarker())
        Assert.False(main.btnRedo.Enabled)
        Settle(main)
        modMain.RegistrySlotRewrite(imageFile, True)
    End Sub

    ' The user lets go of a slider's bar at that value, through its protected OnMouseUp
    Private Shared Sub SliderLetGo(slider As extSlider, value As Integer)
        slider.trbValue.Value = value
        GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(slider.trbValue, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
    End Sub

    <UIFact>
    Public Sub RotationSliderAndQuarterTurnWorkAsTheFirstActionOnTheTab()
        Dim imageFile As String = NewImage(300, 200, Sub(g) g.FillRectangle(Brushes.Red, 0, 0, 100, 200))
        ' The slider at 90 turns the compared image counterclockwise: the red left third goes to the bottom
        Dim main As frmMain = GeometryTab(imageFile)
        SliderLetGo(main.eslRotation, 90)
        Using turned As Bitmap = main.pnlCompare.GetBitmapClone()
            Assert.InRange(turned.Width, 199, 201)
            Assert.InRange(turned.Height, 299, 301)
            Assert.Equal(Color.Red.ToArgb(), turned.GetPixel(100, 250).ToArgb())
            Assert.Equal(Color.White.ToArgb(), turned.GetPixel(100, 50).ToArgb())
        End Using

        ' On the tab anew, a quarter turn right first: shown beside the original, then undone
        main = GeometryTab(imageFile)
        main.btnRotateRight.PerformClick()
        Assert.True(main.pnlCompare.Visible)
        Using turned As Bitmap = main.pnlCompare.GetBitmapClone()
            Assert.Equal(New Size(200, 300), turned.Size)
            Assert.Equal(Color.Red.ToArgb(), turned.GetPixel(100, 50).ToArgb())
        End Using
        Assert.True(main.btnUndo.Enabled)
        main.btnUndo.PerformClick()
        Assert.Equal(New Size(300, 200), main.pnlCompare.GetImage().Size)
        Assert.False(main.btnUndo.Enabled)
        Settle(main)
        modMain.RegistrySlotRewrite(imageFile, True)
    End Sub

    <UIFact>
    Public Sub RowGridIsDrawnOverTheComparedImage()
        Dim imageFile As String = NewImage(300, 200, Sub(g) g.Clear(Color.White))
        Dim main As frmMain = GeometryTab(imageFile)
        main.chkGridRows.Checked = True
        SliderLetGo(main.eslGrid, 4)
        ' Once the markers' timer has drawn over the pane, what the screen shows of it
        Dim drawn As Func(Of Boolean) = Function() CInt(PrivateField(main, "refreshMarkersTimer")) = -1
        Assert.True(MainWindowTests.PumpUntil(drawn))
        Application.DoEvents()
        Assert.True(MainWindowTests.PumpUntil(drawn))
        Dim view As Control = main.pnlCompare.pnlView
        Using shot As New Bitmap(view.Width, view.Height)
            Using g As Graphics = Graphics.FromImage(shot)
                g.CopyFromScreen(view.PointToScreen(Point.Empty), Point.Empty, shot.Size)
            End Using
            Dim zoom As Single = main.pnlCompare.GetZoomRatio()
            Dim offset As Point = main.pnlCompare.GetAutoZoomOffset()
            Dim isRed As Func(Of Color, Boolean) = Function(c) c.R > 200 And c.G < 60 And c.B < 60
            Dim redIn As Func(Of Rectangle, Integer) = Function(r) Enumerable.Range(r.Left, r.Width).Sum(Function(x) Enumerable.Range(r.Top, r.Height).Count(Function(y) isRed(shot.GetPixel(x, y))))
            ' 4 rows and 4 columns: a line across at half height and one down at half width, none inside a cell
            Assert.InRange(redIn(New Rectangle(offset.X + 10, CInt(offset.Y + 100 * zoom) - 2, CInt(300 * zoom) - 20, 5)), CInt(300 * zoom) - 24, CInt(300 * zoom))
            Assert.InRange(redIn(New Rectangle(CInt(offset.X + 150 * zoom) - 2, offset.Y + 10, 5, CInt(200 * zoom) - 20)), CInt(200 * zoom) - 24, CInt(200 * zoom))
            Assert.Equal(0, redIn(New Rectangle(CInt(offset.X + 10 * zoom), CInt(offset.Y + 10 * zoom), CInt(55 * zoom), CInt(30 * zoom))))
        End Using
        main.chkGridRows.Checked = False
        Settle(main)
        modMain.RegistrySlotRewrite(imageFile, True)
    End Sub

    <UIFact>
    Public Sub TrapezeCornerIsPickedWithinFourScreenPixelsAtTheFittedZoom()
        Dim imageFile As String = NewImage(3000, 2000, Sub(g) g.Clear(Color.White))
        Dim main As frmMain = GeometryTab(imageFile)
        main.btnTrapeze.PerformClick()
        Dim selector As graphicSelector = DirectCast(PrivateField(main, "gSelector"), graphicSelector)
        Assert.Equal(mediaView.ZoomAreaMethod.fit, main.pnlMain.zoomMode)
        Dim zoom As Single = main.pnlMain.GetZoomRatio()
        Assert.True(zoom < 0.5)
        ' Pressed 3 screen pixels inside the top left corner (300, 200), dragged 20 further, let go
        Dim corner As New Point(CInt(300 * zoom) + main.pnlMain.GetAutoZoomOffset().X, CInt(200 * zoom) + main.pnlMain.GetAutoZoomOffset().Y)
        Dim move As Action(Of MouseButtons, Integer) = Sub(button, d) GetType(Control).GetMethod("OnMouseMove", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(main.pnlMain.pnlView, {New MouseEventArgs(button, 0, corner.X + d, corner.Y + d, 0)})
        move(MouseButtons.Left, 3)
        move(MouseButtons.Left, 23)
        move(MouseButtons.None, 23)
        ' That corner alone follows the pointer
        Assert.Equal(main.pnlMain.GetActualPosition(New Point(corner.X + 23, corner.Y + 23)), selector.vertices(0))
        Assert.Equal(New Point(2700, 200), selector.vertices(1))
        Assert.Equal(New Point(300, 1800), selector.vertices(3))
        main.btnGeometryCancel.PerformClick()
        Settle(main)
        modMain.RegistrySlotRewrite(imageFile, True)
    End Sub

    <UIFact>
    Public Sub TrapezeCorrectionOfADrawnQuadrilateralGivesARectangle()
        ' A red trapezoid, wider at the bottom, on white
        Dim corners() As Point = {New Point(120, 40), New Point(280, 40), New Point(360, 260), New Point(40, 260)}
        Dim imageFile As String = NewImage(400, 300, Sub(g) g.FillPolygon(Brushes.Red, corners))
        Dim main As frmMain = GeometryTab(imageFile)

        ' First click puts a quadrilateral on the image; its corners are dragged onto the trapezoid's
        main.btnTrapeze.PerformClick()
        Dim selector As graphicSelector = DirectCast(PrivateField(main, "gSelector"), graphicSelector)
        Assert.Equal(4, selector.vertices.Count)
        selector.vertices = corners.ToList()
        main.btnTrapeze.PerformClick()
        Assert.True(MainWindowTests.PumpUntil(Function() Not main.bgwGeometry.IsBusy AndAlso main.btnTrapeze.Enabled))

        Using corrected As Bitmap = main.pnlCompare.GetBitmapClone()
            ' Sides of 160 and 320 wide, 233 high: a rectangle 240 x 233, red to its edges
            Assert.InRange(corrected.Width, 238, 242)
            Assert.InRange(corrected.Height, 231, 235)
            For Each inside As Point In {New Point(4, 4), New Point(corrected.Width - 5, 4), New Point(4, corrected.Height - 5),
                                         New Point(corrected.Width - 5, corrected.Height - 5), New Point(corrected.Width \ 2, corrected.Height \ 2)}
                Dim c As Color = corrected.GetPixel(inside.X, inside.Y)
                Assert.True(c.R > 200 And c.G < 60 And c.B < 60, inside.ToString() & " " & c.ToString())
            Next
        End Using
        Assert.Null(PrivateField(main, "gSelector"))
        Settle(main)
        modMain.RegistrySlotRewrite(imageFile, True)
    End Sub

End Class
