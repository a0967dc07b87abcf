Imports System.Reflection
Imports Champollion

' The image tools of the main window, on a page opened as the program opens it.
Public Class ImageToolsTests
    Implements IDisposable

    ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "chp-imagetools-" & Guid.NewGuid.ToString("N"))
    ReadOnly imageFile As String = Path.Combine(folder, "page.png")

    Public Sub New()
        Directory.CreateDirectory(folder)
        ' A white page, a grey block (100) and a red one
        Using page As New Bitmap(300, 200)
            Using g As Graphics = Graphics.FromImage(page)
                g.Clear(Color.White)
                g.FillRectangle(New SolidBrush(Color.FromArgb(100, 100, 100)), 100, 80, 40, 30)
                g.FillRectangle(Brushes.Red, 200, 80, 40, 30)
            End Using
            page.Save(imageFile, Imaging.ImageFormat.Png)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        modMain.RegistrySlotRewrite(imageFile, True)
        Directory.Delete(folder, True)
    End Sub

    Private Function OpenPage() As frmMain
        ' No file handed over by another run may replace the page while the test works on it
        ChpExt.ChpExtUtils.RegistrySet("mediaRemote", "")
        Dim main As frmMain = MainWindowTests.MainWindow()
        MainWindowTests.PumpUntil(Function() main.mainLoadSequence = 0)
        main.OpenGivenMedia(imageFile)
        MainWindowTests.PumpUntil(Function() Not main.bGWImgProcess.IsBusy)
        Return main
    End Function

    ' The colour shown at (x, 90), once the debounce timer and the workers are done.
    Private Shared Function Shown(main As frmMain, x As Integer) As Color
        MainWindowTests.PumpUntil(Function() Not main.tmrTrackBar.Enabled AndAlso Not main.bGWImgProcess.IsBusy AndAlso Not main.bgwInkLocator.IsBusy)
        Application.DoEvents()
        Return DirectCast(main.pnlMain.GetImage(), Bitmap).GetPixel(x, 90)
    End Function

    ' The user presses, moves over or lets go of a control, or clicks it, through its protected OnMouseDown... / OnClick.
    Friend Shared Sub Raise(thisControl As Control, eventMethod As String, e As EventArgs)
        GetType(Control).GetMethod(eventMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(thisControl, {e})
    End Sub

    <UIFact>
    Public Sub LightAndContrastTrackBarsInvertAndNeutralLabelsChangeTheShownImage()
        Dim main As frmMain = OpenPage()
        Assert.Equal(100, CInt(Shown(main, 110).R))

        ' Released, the light bar is applied once its debounce timer ticks: +20 adds 40 levels
        main.trbLumOffset.Value = 20
        Raise(main.trbLumOffset, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Assert.True(main.tmrTrackBar.Enabled)
        Assert.Equal(140, CInt(Shown(main, 110).R))
        Assert.False(main.lblLightNeutral.Font.Bold)

        main.chkInvert.Checked = True
        Assert.Equal(115, CInt(Shown(main, 110).R))
        main.chkInvert.Checked = False
        Raise(main.lblLightNeutral, "OnClick", EventArgs.Empty)
        Assert.Equal(100, CInt(Shown(main, 110).R))
        Assert.True(main.lblLightNeutral.Font.Bold)

        ' The contrast bar on its dark side darkens the shades and takes the colours away
        main.trbCombinedContrast.Value = -50
        Raise(main.trbCombinedContrast, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Assert.InRange(CInt(Shown(main, 110).R), 0, 79)
        Assert.InRange(CInt(Shown(main, 210).G), 20, 255)
        Raise(main.lblContrastNeutral, "OnClick", EventArgs.Empty)
        Assert.Equal(100, CInt(Shown(main, 110).R))
        Assert.Equal(Color.Red.ToArgb, Shown(main, 210).ToArgb)
    End Sub

    <UIFact>
    Public Sub InkEstimationRedoneFromItsSettingsRunsToItsEndAndTheInkMixKeepsTheProcessedImage()
        Dim main As frmMain = OpenPage()
        main.tabTools.SelectedTab = main.tabInk
        Assert.True(MainWindowTests.PumpUntil(Function() Not main.pnlInkIsBusy.Visible))

        Raise(main.InkAdvancedParameters.btnInkRedo, "OnClick", EventArgs.Empty)
        Assert.True(main.pnlInkIsBusy.Visible)
        Assert.True(MainWindowTests.PumpUntil(Function() Not main.pnlInkIsBusy.Visible AndAlso Not main.bgwInkLocator.IsBusy))

        ' The ink is mixed on the processed image, not on the page as it was opened
        main.extSlLuminosity.value = 20
        main.ProcessImageHandle()
        Assert.Equal(140, CInt(Shown(main, 110).R))
        Raise(main.btnInkUnify, "OnClick", EventArgs.Empty)
        Assert.Equal(140, CInt(Shown(main, 110).R))
        main.extSlLuminosity.value = 0
        main.tabTools.SelectedTab = main.tabEssential
    End Sub

    <UIFact>
    Public Sub ToolWindowCommandsChangeTheImageAsTheMainTools()
        Dim main As frmMain = OpenPage()
        main.frmSettingsExt.Show()
        Dim tool As usrImageSettings = main.frmSettingsExt.usrsettings

        tool.chkInvert.Checked = True
        Assert.True(main.chkInvert.Checked)
        Assert.Equal(155, CInt(Shown(main, 110).R))

        tool.trbLumOffset.Value = 20
        Raise(tool.trbLumOffset, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Assert.Equal(20, main.trbLumOffset.Value)
        Assert.Equal(115, CInt(Shown(main, 110).R))

        tool.chkInvert.Checked = False
        Raise(tool.lblLightNeutral, "OnClick", EventArgs.Empty)
        Assert.Equal(100, CInt(Shown(main, 110).R))
        main.frmSettingsExt.Hide()
    End Sub

    <UIFact>
    Public Sub AGreyTypedInTheShadeEnlightSliderEnlightensThatGrey()
        Dim main As frmMain = OpenPage()
        main.tabTools.SelectedTab = main.tabPageLight
        main.chkShadeEnlight.Checked = True
        Try
            ' 100 typed, then Return: the grey block takes the enlight colour (blue)
            main.extSlShadeEnlightLuminosity.txtValue.Text = "100"
            Raise(main.extSlShadeEnlightLuminosity.txtValue, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Assert.Equal(Color.Blue.ToArgb, Shown(main, 110).ToArgb)
        Finally
            main.chkShadeEnlight.Checked = False
            main.extSlShadeEnlightLuminosity.value = 224
        End Try
    End Sub

    <UIFact>
    Public Sub ImageSaveWritesTheInvertedImageOverItsFile()
        Dim main As frmMain = OpenPage()
        Assert.False(main.mnuMediaSave.Enabled)
        main.tabTools.SelectedTab = main.tabPageLight
        main.chkInvert.Checked = True
        Assert.Equal(155, CInt(Shown(main, 110).R))
        Assert.True({main.mnuMediaSave, main.btnSave_Essential, main.btnSave_All, main.btnSave_mediaFiles}.All(Function(item) item.Enabled))

        main.mnuMediaSave.PerformClick()
        Using saved As New Bitmap(imageFile)
            Assert.Equal(155, CInt(saved.GetPixel(110, 90).R))
        End Using
        ' The saved file shown again, its settings neutral: nothing to save, its backup to restore
        Assert.Equal({155, 0}, {CInt(Shown(main, 110).R), If(main.chkInvert.Checked, 1, 0)})
        Assert.False(main.mnuMediaSave.Enabled Or main.btnSave_All.Enabled)
        Assert.True(main.btnFileRestore_All.Enabled)
    End Sub

End Class
