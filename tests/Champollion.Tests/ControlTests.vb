Imports System.Reflection
Imports Champollion

''' <summary>
''' Tests of the program's own controls and helper classes, driven through the same members and
''' events the forms use and judged only by what those members report back.
''' </summary>
Public Class ControlTests

    ' The user lets go of a control: its protected OnMouseUp raises MouseUp as a real release does.
    Private Shared Sub LetGo(thisControl As Control)
        ' OnMouseUp is protected, so reflection is the only way to call it from outside the
        ' control. The arguments are the left button, one click, at point (5, 5), with no wheel
        ' turn.
        GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(thisControl, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
    End Sub

    <UIFact>
    Public Sub SliderReportsEachMoveAndOneChoiceWithinItsBounds()
        ' With a minimum of -5, a maximum of 5 and a step of 0.1, the asserts below show the bar
        ' counting in tenths. Its value 25 reads as 2.5, and the value -5 puts the bar at -50.
        Using slider As New extSlider()
            slider.minimum = -5
            slider.maximum = 5
            slider.increment = 0.1D
            slider.decimalPoint = 1
            Dim moves As Integer = 0, choices As Integer = 0
            ' The counters are captured by the lambdas, so each raised event adds to the local
            ' variable.
            AddHandler slider.valueChanged, Sub(s, e) moves += 1
            AddHandler slider.ValueChosen, Sub(s, e) choices += 1

            ' The user drags the bar over three steps of 0.1, then lets go twice.
            slider.trbValue.Value = 10
            ' Each of the three assignments to the bar raises valueChanged once. None of them
            ' raises ValueChosen, because choosing needs a release.
            slider.trbValue.Value = 20
            slider.trbValue.Value = 25
            Assert.Equal(3, moves)
            Assert.Equal(0, choices)
            Assert.Equal(2.5D, slider.value)
            ' Two releases with no move between them give only one ValueChosen, as the assertion
            ' on choices requires.
            LetGo(slider.trbValue)
            LetGo(slider.trbValue)
            Assert.Equal(1, choices)

            ' 12.34 is above the maximum and comes back as 5. Below, -7 comes back as -5 and moves
            ' the bar to -5 / 0.1 = -50. Setting the value from code leaves choices at 1, so it
            ' raises no ValueChosen.
            slider.value = 12.34D
            Assert.Equal(5D, slider.value)
            slider.value = -7
            Assert.Equal(-5D, slider.value)
            Assert.Equal(-50, slider.trbValue.Value)
            Assert.Equal(1, choices)
        End Using
    End Sub

    <UIFact>
    Public Sub MediaViewShowsZoomsAndMapsTheImage()
        ' The 400×100 image goes into a 200×100 view. Its width fixes the fit at 200 / 400 = 0.5,
        ' and it is drawn 200×50.
        Using form As New Form(), view As New mediaView(), drawn As New Bitmap(400, 100)
            view.Size = New Size(200, 100)
            view.HideScrollBars = True
            form.Controls.Add(view)
            Using g As Graphics = Graphics.FromImage(drawn)
                g.Clear(Color.White)
                g.FillRectangle(Brushes.Red, 200, 40, 20, 20)
            End Using
            view.SetImageFromBitmap(drawn)
            Assert.Equal(New Point(400, 100), view.GetImageSize())
            ' Pixel (210, 50) is red: blue, green, red bytes in the cache.
            Dim p As Integer = 50 * view.stride + 210 * 3
            ' The cache holds three bytes per pixel in blue, green, red order, with stride bytes
            ' per row. Pixel (210, 50) therefore starts at 50 × stride + 630.
            Assert.Equal({0, 0, 255}, {view.originalImageCache(p), view.originalImageCache(p + 1), view.originalImageCache(p + 2)})

            ' Fitted: ratio 0.5, the image centred 25 px down, so the red square is around (105, 50).
            Assert.Equal(0.5F, view.GetZoomRatio())
            ' The drawn image is 50 px high in a 100 px view, so it is centred (100 − 50) / 2 = 25
            ' px down.
            Assert.Equal(New Point(0, 25), view.GetAutoZoomOffset())
            ' View point (105, 50) maps back as (105 − 0) / 0.5 = 210 and (50 − 25) / 0.5 = 50.
            Assert.Equal(New Point(210, 50), view.GetActualPosition(New Point(105, 50)))
            Using shot As New Bitmap(200, 100)
                ' DrawToBitmap renders the panel as it is painted. View (50, 50) maps to image
                ' (100, 50), which is white.
                view.pnlView.DrawToBitmap(shot, New Rectangle(0, 0, 200, 100))
                Assert.Equal(Color.Red.ToArgb(), shot.GetPixel(105, 50).ToArgb())
                Assert.Equal(Color.White.ToArgb(), shot.GetPixel(50, 50).ToArgb())
            End Using

            ' By hand at 200 %, scrolled to (380, 60): view point (40, 40) shows image point (210, 50).
            view.SetZoomMode(mediaView.ZoomAreaMethod.absolute)
            view.SetZoomRatio(2)
            ' At ratio 2 the scroll point counts in zoomed pixels. View (40, 40) gives ((380 + 40)
            ' / 2, (60 + 40) / 2) = (210, 50).
            view.SetViewArea(New Point(380, 60))
            Assert.Equal(New Point(210, 50), view.GetActualPosition(New Point(40, 40)))
            Using shot As New Bitmap(200, 100)
                view.pnlView.DrawToBitmap(shot, New Rectangle(0, 0, 200, 100))
                Assert.Equal(Color.Red.ToArgb(), shot.GetPixel(40, 40).ToArgb())
                ' View (5, 40) gives image x (380 + 5) / 2 = 192.5, which is left of the red
                ' square starting at 200.
                Assert.Equal(Color.White.ToArgb(), shot.GetPixel(5, 40).ToArgb())
            End Using
        End Using
    End Sub

    <UIFact>
    Public Sub SelectorTellsInsideFromOutsideAndStaysInTheImage()
        ' An L-shaped outline: (15, 15) lies in its notch, outside.
        Dim zone As New graphicSelector()
        ' The six vertices go round an L whose 10×10 notch is at the top right. (5, 15) is in the
        ' lower arm and (15, 5) is in the right arm.
        zone.vertices = New List(Of Point) From {New Point(0, 0), New Point(20, 0), New Point(20, 10), New Point(10, 10), New Point(10, 20), New Point(0, 20)}
        Assert.True(zone.IsPointInside(New Point(5, 15)))
        Assert.True(zone.IsPointInside(New Point(15, 5)))
        Assert.False(zone.IsPointInside(New Point(15, 15)))
        ' Vertex 3 is (10, 10), the vertex nearest (12, 9). No vertex lies near (15, 15), so that
        ' call gets -1.
        Assert.Equal(3, zone.WhichVertexSelected(New Point(12, 9), 1))
        Assert.Equal(-1, zone.WhichVertexSelected(New Point(15, 15), 1))
        ' Dragged 30 left and 5 down, the outline stops at the image's left edge.
        zone.move(New Point(40, 40), New Point(10, 45))
        Assert.Equal(New Point(0, 5), zone.vertices(0))
        Assert.Equal(New Point(20, 5), zone.vertices(1))
    End Sub

    <UIFact>
    Public Sub HiddenWindowsComeBackAsTheyWere()
        Using host As New Form(), shown As New Form(), hidden As New Form()
            ' topMostAdd takes the window, its owner and a name. The host is added with no owner.
            Dim windows As New TopMostClass(host)
            windows.topMostAdd(host, Nothing, "*")
            windows.topMostAdd(shown, host, "shown")
            windows.topMostAdd(hidden, host, "hidden")
            host.Show()
            shown.Show()
            ' Only the host stays visible after the hide. Restoring afterwards brings back only
            ' what was visible before it, so the never-shown window stays hidden and the owner
            ' link is kept.
            windows.HideAllPush()
            Assert.True(host.Visible)
            Assert.False(shown.Visible)
            windows.RestoreAllPop()
            Assert.True(shown.Visible)
            Assert.False(hidden.Visible)
            Assert.Same(host, shown.Owner)
        End Using
    End Sub

End Class
