Imports Champollion

Public Class MainWindowTests

    ' The main window as the program makes it: the start-up sets the interface language, then the
    ' default instance is created and shown (My.MyApplication.OnCreateMainForm, Run).
    Friend Shared Function MainWindow() As frmMain
        frmMain.InterfaceLanguageSet()
        Dim main As frmMain = Global.Champollion.My.MyProject.Forms.frmMain
        If Not main.Visible Then main.Show()
        Return main
    End Function

    Shared fileDialogShown As Form
    Shared ReadOnly fileDialogWatch As New Stopwatch

    ' Mono's file dialog (a DialogForm), answered from a timer: once its file view has made its thumbnails
    ' (closing it sooner can lock it), the name that fileName gives typed in its editable box, then its accept button.
    Friend Shared Sub FileDialogAnswer(dialog As Form, Optional fileName As Func(Of String) = Nothing)
        If dialog IsNot fileDialogShown Then
            fileDialogShown = dialog
            fileDialogWatch.Restart()
        ElseIf fileDialogWatch.ElapsedMilliseconds > 1000 Then
            fileDialogShown = Nothing
            Dim nameBox As ComboBox = dialog.Controls.OfType(Of ComboBox).FirstOrDefault(Function(c) c.GetType Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
            If fileName IsNot Nothing AndAlso nameBox IsNot Nothing Then nameBox.Text = fileName()
            CType(dialog.AcceptButton, Button).PerformClick()
        End If
    End Sub

    ' Lets the window's timers and workers run until done is true (10 s at most, unless said).
    Friend Shared Function PumpUntil(done As Func(Of Boolean), Optional seconds As Integer = 10) As Boolean
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do Until done() OrElse watch.ElapsedMilliseconds > seconds * 1000
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return done()
    End Function

    <UIFact>
    Public Sub MainWindowLoadsShowsAndFadesIn()
        Dim main As frmMain = MainWindow()
        ' Load has run: the sequence is at 100 (or already done), the window is shown, the
        ' transcription has its place and the overlays that the pointer handlers use exist.
        Assert.True(main.mainLoadSequence = 100 Or main.mainLoadSequence = 0)
        Assert.True(main.Visible)
        Assert.True(PumpUntil(Function() main.mainLoadSequence = 0 AndAlso main.Opacity = 1))
        Assert.Equal(1, main.sContMain.Panel2.Controls.Find("rtfExtTranscript", False).Length)
    End Sub

    <UIFact>
    Public Sub ImageOpenedThroughLoadNewImageShowsInPnlMainWithItsMarkers()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "mainwindow-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim imageFile As String = Path.Combine(folder, "page.png")
        Using page As New Bitmap(300, 200)
            Using g As Graphics = Graphics.FromImage(page)
                g.Clear(Color.White)
                g.FillRectangle(Brushes.Red, 100, 80, 40, 30)
            End Using
            page.Save(imageFile, Imaging.ImageFormat.Png)
        End Using
        Dim marker As New modMain.markerItem("ligne un")
        marker.location = New Point(20, 30)
        marker.isLineNumber = 1
        modMain.WriteMarkersForMediaFile(imageFile, {marker}, False)

        Dim main As frmMain = MainWindow()
        PumpUntil(Function() main.mainLoadSequence = 0)
        main.LoadNewImage(imageFile)

        Assert.Equal(New Point(300, 200), main.pnlMain.GetImageSize())
        Assert.True(main.pnlMain.Visible)
        Assert.False(main.lblAddImage.Visible)
        Dim p As Integer = 90 * main.pnlMain.stride + 110 * 3
        Assert.Equal({0, 0, 255}, {main.pnlMain.originalImageCache(p), main.pnlMain.originalImageCache(p + 1), main.pnlMain.originalImageCache(p + 2)})
        Assert.Single(main.markersList)
        Assert.Equal("ligne un", main.markersList(0).text)
        ' The markers are drawn on the view once it has been painted (tmrMain): drawing sizes them.
        Assert.True(PumpUntil(Function() main.markersList(0).width > 0))

        ' The light of the tools runs on the original through the image worker: +20 adds 40 levels.
        main.extSlLuminosity.value = 20
        main.ProcessImageHandle()
        Assert.True(PumpUntil(Function() Not main.bGWImgProcess.IsBusy))
        Using shown As Bitmap = main.pnlMain.GetBitmapClone()
            Assert.Equal(Color.FromArgb(255, 40, 40).ToArgb(), shown.GetPixel(110, 90).ToArgb())
        End Using
        main.extSlLuminosity.value = 0
        modMain.RegistrySlotRewrite(imageFile, True)
    End Sub

    <UIFact>
    Public Sub TranscriptionHandedOverIsOpenedThenSavedWithItsMetadata()
        Dim textFile As String = Path.Combine(Path.GetTempPath(), "mainwindow-" & Guid.NewGuid().ToString("N") & ".rtf")
        File.WriteAllText(textFile, "{\rtf1{\*\chpmetadata 31084142}\ansi premiere ligne\par}")
        Dim main As frmMain = MainWindow()
        PumpUntil(Function() main.mainLoadSequence = 0)
        ' Another process hands a file over through the registry; the main timer opens it.
        ChpExt.ChpExtUtils.RegistrySet("mediaRemote", textFile)
        Assert.True(PumpUntil(Function() modMain.rtfFileName = textFile))

        main.btnTextNew_All.PerformClick()
        Assert.Equal(modMain.noTranscription, modMain.rtfFileName)
        ChpExt.ChpExtUtils.RegistrySet("mediaRemote", textFile)
        Assert.True(PumpUntil(Function() modMain.rtfFileName = textFile))
        Dim box As RichTextBoxExtended = main.sContMain.Panel2.Controls.Find("rtfExtTranscript", False)(0)
        Assert.Equal("31084142", box.metaData)
        box.AppendText(" et la suite")
        main.rtfIsDirty = True
        main.btnTextSave_All.PerformClick()
        Assert.False(main.rtfIsDirty)

        Using reread As New RichTextBoxExtended()
            reread.loadFileSplitMetaData(textFile)
            Assert.Equal("31084142", reread.metaData)
            Assert.Contains("premiere ligne", reread.Text)
            Assert.Contains("et la suite", reread.Text)
        End Using
        File.Delete(textFile)
    End Sub

End Class
