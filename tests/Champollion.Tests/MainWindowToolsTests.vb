Imports System.Reflection
Imports Champollion
Imports Champollion.modMain

' The pick, PDF import, presets, dictionary and file manager windows as the main window's buttons open them.
' Message boxes are answered No, the file dialogs Open.
Public Class MainWindowToolsTests
    Implements IDisposable

    ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "chp-f23-" & Guid.NewGuid.ToString("N"))
    WithEvents answerTimer As New Timer With {.Interval = 100}
    ''' <summary>What the test does in the next modal window that opens (a dialog of the program).</summary>
    Shared dialogAction As Action

    Public Sub New()
        Directory.CreateDirectory(folder)
        SetLanguages(languages.english)
        answerTimer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        answerTimer.Dispose()
        dialogAction = Nothing
        Directory.Delete(folder, True)
    End Sub

    Private Sub answerTimer_Tick(sender As Object, e As EventArgs) Handles answerTimer.Tick
        For Each openForm As Form In Application.OpenForms.Cast(Of Form).ToList()
            If openForm.GetType.Name.Contains("MessageBox") Then openForm.DialogResult = DialogResult.No
            If openForm.GetType.Name.Contains("FileDialog") Then openForm.DialogResult = DialogResult.OK
        Next
        If Not IsNothing(dialogAction) AndAlso Application.OpenForms.Cast(Of Form).Any(Function(f) f.Modal) Then
            Dim action As Action = dialogAction
            dialogAction = Nothing
            action()
        End If
    End Sub

    Private Shared Function PumpUntil(done As Func(Of Boolean)) As Boolean
        Return MainWindowTests.PumpUntil(done)
    End Function

    ' The main window with an image of the test open: white, a black stroke at (110..129, 90..99).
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
        Dim main As frmMain = MainWindowTests.MainWindow()
        PumpUntil(Function() main.mainLoadSequence = 0)
        main.LoadNewImage(Path.Combine(folder, names(0)))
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

    <Fact>
    Public Sub AZoneDrawnOnTheImageIsPickedAndItsInkErasedThenBroughtBack()
        Dim main As frmMain = MainWindowWithImage("page.png")
        ' The menu comes on once the ink map of the image is computed.
        Assert.True(PumpUntil(Function() main.mnuGraphicPeek.Enabled))
        main.lblPaperColor.BackColor = Color.White
        main.lblInkPlain.BackColor = Color.Blue
        main.mnuGraphicPeek.PerformClick()
        Dim pick As frmGraphPick = main.graphPick
        Assert.True(pick.Visible)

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
        Pointer(pick.pnlExtractView, "MouseDown", MouseButtons.Right, New Point(14, 15))
        Pointer(pick.pnlExtractView, "MouseMove", MouseButtons.Right, New Point(18, 15))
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

        ' Cancel drops the extract; the window hides and the main window's pointer is its own again
        pick.btnCancel.PerformClick()
        Assert.False(pick.Visible Or pick.HasExtract())
        Assert.True(main.pnlMain.scrollEnabled)
    End Sub

End Class
