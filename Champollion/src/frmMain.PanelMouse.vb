' Handles mouse interaction with the main image panel and its preview thumbnail. A hover over the
' main panel reports the pixel's position and color and updates the auto-zoom preview and zoom
' glass. It then goes to one of three branches: a one-shot color pick, the graphic selector
' polygon, or marker dragging followed by highlighting the transcript line whose marker lies
' nearest above the cursor, shown through an enlight marker and a flying label in floating
' windows. Redraw and scroll events of the main panel keep the preview's view rectangle, the
' compare panel and those floating windows in step, and a press on the preview can start dragging
' the view rectangle. Form-level fields such as dRect, x1 to h, shpZoomRect, draggedMarkerIndex,
' lastEnlightedLine and lastRtfLine carry state between these handlers, and pnlMain_Refreshed
' computes the rectangle before calling ThumbnailUpdate to draw it.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Management
Imports System.Security.Cryptography
Imports System.CodeDom.Compiler
Imports Microsoft.Win32
Imports PriviRia
Imports ChpExt
Imports System.Web.Script.Serialization
Imports System.Text.RegularExpressions

Imports WebServices.ServiceManagerSoapClient
Imports WebServices.ServiceResult

Partial Public Class frmMain
    Inherits Form

    'Variables for mouseover popup menu

    'Zoom area variables
    'Draws a simplified main panel preview of the draw - allows for an easier dragging of the Main panel
    'Rectangle showing the displayed rectangle on the main panel
    'For faster redraw we used both a picturebox and a shpape in it - This implementation is wasteful of system resources...

    Private Sub ThumbnailUpdate()
        ' Redraws the preview from thumbNailBitmap, adding shpZoomRect as a two-pixel outline in
        ' shpZoomRect.color only while the rectangle is visible. Drawing on a clone leaves
        ' thumbNailBitmap unmarked, so each call starts from a clean image instead of piling up
        ' old outlines. When thumbNailBitmap is Nothing the preview is left as it is.
        If Not IsNothing(thumbNailBitmap) Then
            'Create a copy of the bitmap we can draw on
            Dim copyBitmap As Bitmap = thumbNailBitmap.Clone
            'Draw our red area, but only if we are zoomed in
            If shpZoomRect.visible Then
                'Draw Horizontal lines
                For x As Integer = 0 To shpZoomRect.width - 1
                    ' Top band: rows top and top+1, across columns left to left+width-1.
                    For y As Integer = 0 To 1
                        SecureSetPixel(copyBitmap, shpZoomRect.left + x, shpZoomRect.top + y, shpZoomRect.color)
                    Next
                Next
                For x As Integer = 0 To shpZoomRect.width - 1
                    ' Bottom band: rows top+height-1 and top+height, e.g. top 10 and height 20
                    ' fill rows 29 and 30.
                    For y As Integer = 0 To 1
                        SecureSetPixel(copyBitmap, shpZoomRect.left + x, shpZoomRect.top + shpZoomRect.height - 1 + y, shpZoomRect.color)
                    Next
                Next
                'Draw Vertical lines
                For x As Integer = 0 To 1
                    ' Left band: columns left and left+1, rows top+2 through top+height-2,
                    ' starting below the top band so those pixels are not written twice.
                    For y As Integer = 0 To shpZoomRect.height - 4
                        SecureSetPixel(copyBitmap, shpZoomRect.left + x, shpZoomRect.top + y + 2, shpZoomRect.color)
                    Next
                Next
                For x As Integer = 0 To 1
                    ' Right band: columns left+width-1 and left+width, over the same rows as the
                    ' left band.
                    For y As Integer = 0 To shpZoomRect.height - 4
                        SecureSetPixel(copyBitmap, shpZoomRect.left + shpZoomRect.width + x - 1, shpZoomRect.top + y + 2, shpZoomRect.color)
                    Next
                Next
            End If
            'display the new background
            pnlPreview.BackgroundImage = copyBitmap
            ' The clone becomes the panel background, and Refresh repaints it at once.
            pnlPreview.Refresh()
            ' Each call allocates a full-size clone, so a forced collection reclaims earlier
            ' copies that are no longer displayed sooner than the collector would on its own.
            GC.Collect()
        End If
    End Sub

    ''' <summary>
    ''' Writes one pixel only when (x, y) lies inside the bitmap and silently drops anything
    ''' outside. This lets the outline loops run over a rectangle that reaches past the thumbnail
    ''' edges; e.g. a right band at column 200 on a 200-wide bitmap is skipped instead of throwing.
    ''' </summary>
    Private Sub SecureSetPixel(ByRef thisbitmap As Bitmap, x As Integer, y As Integer, thisColor As Color)
        If x < 0 Then Exit Sub
        If x > (thisbitmap.Width - 1) Then Exit Sub
        If y < 0 Then Exit Sub
        If y > (thisbitmap.Height - 1) Then Exit Sub
        thisbitmap.SetPixel(x, y, thisColor)
    End Sub

    'Detects if the point x,y provided corresponds to a visible marker and return its index if found. -1 otherwise
    'Look in the markerList() for the markers, only in the selected language
    Private Function GetMarkerIndex(ByRef thisMarkerList() As markerItem, ByVal x As Integer, ByVal y As Integer, zoomFactor As Single) As Integer
        ' Returns the first marker in array order whose box contains the point, so when markers
        ' overlap the lower index wins. Edges are inclusive, and the box size is width and height
        ' divided by zoomFactor: a 40 x 20 marker at (100, 50) with zoom 2 is hit for x 100..120
        ' and y 50..60. Nothing entries, invisible markers and category 2 are skipped, and a
        ' Nothing list gives -1.
        Dim i As Integer

        If Not IsNothing(thisMarkerList) Then
            For i = 0 To UBound(thisMarkerList)
                If Not IsNothing(thisMarkerList(i)) Then
                    If thisMarkerList(i).category <> 2 Then 'Do not detect integration marker
                        If thisMarkerList(i).visible Then
                            'Search for this marker
                            If (thisMarkerList(i).location.X <= x) AndAlso (thisMarkerList(i).location.X + thisMarkerList(i).width / zoomFactor >= x) AndAlso
                                (thisMarkerList(i).location.Y <= y) AndAlso (thisMarkerList(i).location.Y + thisMarkerList(i).height / zoomFactor >= y) Then
                                Return i
                            End If
                        End If
                    End If
                End If
            Next
        End If
        Return -1
    End Function

    ''' <summary>
    ''' Picks the visible line marker (isLineNumber &gt; 0) at or above y with the smallest vertical
    ''' gap, ignoring x, so the result is the line the point falls under. Markers at Y 100, 140 and
    ''' 200 with y = 150 give gaps 50, 10 and -50; the negative gap is rejected and the Y 140 marker
    ''' wins. Ties keep the earlier index, and a point above every line marker or a Nothing list
    ''' returns -1.
    ''' </summary>
    Private Function GetClosestMarkerLine(ByRef thisMarkerList() As markerItem, ByVal x As Integer, ByVal y As Integer, zoomFactor As Single) As Integer
        Dim i As Integer
        ' Starts larger than any real gap, so the first candidate always replaces it.
        Dim minDistance As Single = 1.0E+25F
        Dim theOne As Integer = -1
        Dim tmpDistance As Single
        If Not IsNothing(thisMarkerList) Then
            For i = 0 To UBound(thisMarkerList)
                If Not IsNothing(thisMarkerList(i)) Then
                    If thisMarkerList(i).visible Then
                        'Search for this marker if it is a line marker
                        If thisMarkerList(i).isLineNumber > 0 Then
                            tmpDistance = y - thisMarkerList(i).location.Y
                            If (tmpDistance >= 0) AndAlso (tmpDistance < minDistance) Then
                                minDistance = tmpDistance
                                theOne = i
                            End If
                        End If
                    End If
                End If
            Next
        End If
        Return theOne
    End Function

    ''' <summary>
    ''' Handles every hover or move over the main panel; e holds panel-relative coordinates and tE
    ''' the image pixel used for the buffer, markers and selector. The steps run in a fixed order:
    ''' pixel readout, auto-zoom preview, zoom glass, then exactly one of color pick, graphic
    ''' selection or marker drag and highlight. The first two of those end the call. The Static
    ''' locals keep the selector's grabbed vertex and last drag point between calls.
    ''' </summary>
    Private Sub pnlMain_MouseHovered(e As MouseEventArgs, tE As Point) Handles pnlMain.MouseHovered
        'Because mouse hover will add some latency for the lblPixelLocation and lblPixelColor
        '"mouse location" pointer must be computed at the time of the call, otherwise
        'the pixelcolor obtained can not match with the location display.
        Dim pColor, Gray As Integer
        ' tmpX receives the flying label's Top and tmpY its Left. Both start at zero on every call
        ' and stay zero unless follow mode, a line marker or a lock sets them.
        Dim tmpX, tmpY, tmpOffset As Integer
        Static moving As Boolean = False
        ' Index of the selector vertex being dragged, kept across calls; -1 means none is grabbed.
        Static curIndex As Integer = -1
        ' Last image point of a polygon drag; Integer.MaxValue in X marks that no polygon drag is
        ' in progress.
        Static lastTE As New Point(Integer.MaxValue, Integer.MaxValue)
        Dim hoverColor As Color
        Dim R, G, B As Integer 'Colors
        moving = True

        With New Microsoft.VisualBasic.Devices.Keyboard()
            ' Making pnlMain the active control on hover lets it take keyboard input without a
            ' click.
            Me.ActiveControl = pnlMain
            Try
                'Calculate gray level from RGB color
                pColor = tE.Y * pnlMain.stride + tE.X * 3 'Each pixel is three bytes...
                ' clonedCache holds three bytes per pixel in blue, green, red order, hence the +2,
                ' +1 and +0 offsets. A point past the buffer throws, and the exception is only
                ' logged, so the previous readout stays on screen.
                hoverColor = Color.FromArgb(clonedCache(pColor + 2), clonedCache(pColor + 1), clonedCache(pColor))
                R = hoverColor.R
                G = hoverColor.G
                B = hoverColor.B
                ' Integer average of the channels; assigning the Double quotient rounds it, e.g.
                ' 10, 20 and 31 give 61/3 = 20.33, shown as 20.
                Gray = (R + G + B) / 3
                lblPixelLocation.Text = "X=" & Str(tE.X) & " Y=" & Str(tE.Y) & " (" & Str(pnlMain.GetImage.Width) & " x" & Str(pnlMain.GetImage.Height) & ")"
                lblPixelColor.Text = " R=" & Str(hoverColor.R) & " V=" & Str(hoverColor.G) & " B=" & Str(hoverColor.B) & apiMessages_793 & Str(Gray)
                ' txtColor.BackColor is also the source for the color pick below, so this readout
                ' has to happen first.
                txtColor.BackColor = hoverColor
            Catch ex As Exception
                ChpExtUtils.LogAddEntry("Exception in pnlMain_MouseHovered, case 1:" & ex.Message, 1)
            End Try

            If rdAutoZoom.Checked Then
                'Process AutoZoom
                Try
                    If Not IsNothing(pnlMain.GetImage) Then
                        Dim tmpX2, tmpY2, ipW, ipH As Integer
                        Dim vSize As Point = pnlMain.GetImageSize
                        'Compute coordinates
                        ipW = pnlPreview.Width
                        ipH = pnlPreview.Height
                        ' Centers a preview-sized window on the cursor and then clamps it inside
                        ' the image. With a 200 x 150 preview and a 1000 x 800 image, tE (50, 700)
                        ' gives (-50, 625), clamped to (0, 625). tE (950, 400) gives x 850, pulled
                        ' back to 800 so the window ends at the image's right edge.
                        tmpX2 = CInt(tE.X - (ipW / 2))
                        tmpY2 = CInt(tE.Y - (ipH / 2))
                        'Compute the right location (in)
                        If tmpX2 < 0 Then tmpX2 = 0
                        If tmpY2 < 0 Then tmpY2 = 0
                        If tmpX2 + ipW > vSize.X Then tmpX2 = vSize.X - ipW
                        If tmpY2 + ipH > vSize.Y Then tmpY2 = vSize.Y - ipH

                        'Draw the image
                        Using gr As Graphics = pnlPreview.CreateGraphics
                            ' Copies the window pixel for pixel onto the preview through
                            ' CreateGraphics. The control does not keep this drawing, so it
                            ' disappears at the preview's next repaint.
                            gr.DrawImage(pnlMain.GetImage, New Rectangle(0, 0, ipW, ipH), New Rectangle(tmpX2, tmpY2, ipW, ipH), GraphicsUnit.Pixel)
                        End Using
                        GC.Collect()
                    End If
                Catch ex As Exception
                    ChpExtUtils.LogAddEntry("Exception in pnlMain.MouseHovered.autozoom " & ex.Message, 1)
                End Try
            End If

            ' The zoom glass is hidden on every move and redrawn only when Ctrl is up, so holding
            ' Ctrl keeps it hidden. A locked glass keeps what it shows.
            If Not mnuZoomGlassLock.Checked Then
                frmZoom.HideZoomPanel()
                If Not .CtrlKeyDown Then ZoomGlassRefresh(tE)
            End If

            ' Any nonzero inkPeekMode captures the next left click. Mode 1 takes the hovered color
            ' as the enlight color and reprocesses the image; mode 2 stores it as the paper color
            ' in both labels. Either way the mode is cleared and the hand cursor and scrolling
            ' return. Without a left click the call still ends here, so markers cannot be dragged
            ' while picking.
            If inkPeekMode <> 0 Then
                'Colorpick mode
                If e.Button = MouseButtons.Left Then
                    Select Case inkPeekMode
                        Case 1 'Enlight color
                            lblShadeEnlightSelectedColorShow.BackColor = txtColor.BackColor
                            'Recompute image
                            ProcessImageHandle()
                        Case 2 'Paper color
                            lblPaperColor.BackColor = txtColor.BackColor
                            lblPaperColor_Ext.BackColor = txtColor.BackColor
                    End Select
                    inkPeekMode = 0
                    pnlMain.Cursor = Cursors.Hand
                    pnlMain.scrollEnabled = True
                End If
                moving = False
                Exit Sub
            End If

            ' While a graphic selector exists, every hover is routed to it and the call ends, so
            ' marker handling is skipped. Its status is a small state machine advanced by moves
            ' with the left button down and settled when the button is up.
            If Not IsNothing(gSelector) Then
                'Draw selector
                If e.Button = MouseButtons.Left Then
                    Select Case gSelector.status
                        ' The first left press sets a zero-size rectangle at the point. Holding
                        ' Ctrl then chooses a rectangle stretched from that corner with square
                        ' handles; otherwise it builds a free polygon that gains a vertex on every
                        ' hover while the button stays down.
                        Case graphicSelectorStatus.waitfirstpoint
                            gSelector.SetRectangle(New Point(tE.X, tE.Y), New Point(tE.X, tE.Y))
                            If My.Computer.Keyboard.CtrlKeyDown Then
                                gSelector.status = graphicSelectorStatus.stretchingRectangle
                                gSelector.vertexStyle = vertexShape.square
                            Else
                                gSelector.status = graphicSelectorStatus.addingVertices
                                gSelector.vertexStyle = vertexShape.none
                            End If

                        Case graphicSelectorStatus.stretchingRectangle
                            ' vertices(0) is the anchor corner set on the first press, and the
                            ' opposite corner follows the cursor.
                            gSelector.SetRectangle(New Point(gSelector.vertices(0).X, gSelector.vertices(0).Y), New Point(tE.X, tE.Y))
                            pnlMain.Refresh()
                            DrawMediaMarkers()

                        Case graphicSelectorStatus.addingVertices
                            gSelector.AddVertex(New Point(tE.X, tE.Y))
                            pnlMain.Refresh()
                            DrawMediaMarkers()

                        Case graphicSelectorStatus.draggingVertex
                            ' Once a vertex is grabbed, curIndex keeps it grabbed for the rest of
                            ' the stroke, so the hit test is not repeated on each move.
                            If curIndex <> -1 Then
                                'previously moving element
                                gSelector.vertices(curIndex) = New Point(tE.X, tE.Y)
                                pnlMain.Refresh()
                            Else
                                'we wanna pick one point
                                Dim i = gSelector.WhichVertexSelected(New Point(tE.X, tE.Y), pnlMain.GetZoomRatio())
                                If i <> -1 Then
                                    'We wanna move one point
                                    gSelector.vertices(i) = New Point(tE.X, tE.Y)
                                    curIndex = i
                                    pnlMain.Refresh()
                                Else
                                    ' A press inside the polygon but off every vertex starts
                                    ' moving the whole shape, but only when no drag point is
                                    ' recorded yet. The red vertex color marks this mode.
                                    If lastTE.X = Integer.MaxValue And gSelector.IsPointInside(New Point(tE.X, tE.Y)) Then
                                        'We wanna move the polygon
                                        lastTE = New Point(tE.X, tE.Y)
                                        gSelector.vertexColor = Color.Red
                                        gSelector.status = graphicSelectorStatus.draggingPoly
                                        pnlMain.Refresh()
                                    End If
                                End If
                            End If
                            DrawMediaMarkers()
                        Case graphicSelectorStatus.draggingPoly
                            ' Moves the polygon by the change from lastTE to the cursor, then
                            ' records the cursor so each call applies only the new delta. For
                            ' example, lastTE (100, 100) and tE (104, 98) shift the shape by (4,
                            ' -2). Without a recorded start point it falls back to vertex
                            ' dragging.
                            If lastTE.X <> Integer.MaxValue Then
                                gSelector.move(lastTE, New Point(tE.X, tE.Y))
                                'Note that gSelector.move Handles the dragging of the vertex over the margin
                                lastTE = New Point(tE.X, tE.Y)
                                pnlMain.Refresh()
                            Else
                                gSelector.status = graphicSelectorStatus.draggingVertex
                            End If
                            DrawMediaMarkers()
                    End Select
                End If

                ' A released button ends any stroke. With vertices present, the selector settles
                ' into vertex editing, clears the grabbed vertex and drag point, turns the handles
                ' blue and enables memorizing; an empty shape waits for a new first point. Count
                ' is used as a Boolean, so any nonzero count is true.
                If e.Button = 0 Then
                    If gSelector.vertices.Count Then
                        curIndex = -1
                        gSelector.status = graphicSelectorStatus.draggingVertex
                        gSelector.vertexColor = Color.Blue
                        lastTE = New Point(Integer.MaxValue, Integer.MaxValue)
                        graphPick.btnGraphMemorize.Enabled = True
                    Else
                        gSelector.status = graphicSelectorStatus.waitfirstpoint
                    End If
                End If
                Exit Sub
            End If

            ' Stays False unless a drag starts in this call, which keeps the highlight code below
            ' from also showing the marker being lifted.
            Dim initiateMarkerMove = False 'True initiate marker move
            'check for markers previously under mouse
            lastMousePosition.X = tE.X
            lastMousePosition.Y = tE.Y

            'Check if we must move a marker on the picturebox
            Dim markerIndex = GetMarkerIndex(markersList, tE.X, tE.Y, pnlMain.GetZoomRatio)
            ' The drag sprite is a separate window, so its position is rebuilt on every call from
            ' the panel-relative cursor plus the panel and form origins, minus the grab offset
            ' scaled to screen pixels by the zoom ratio.
            movingMarker.Top = (e.Y + pnlMain.Top - (draggedMarkerOffset.Y * pnlMain.GetZoomRatio) + tabImageMenu.Height + Me.Top - 32)
            movingMarker.Left = (e.X + pnlMain.Left - (draggedMarkerOffset.X * pnlMain.GetZoomRatio) + Me.Left + 8)

            ' A marker under the cursor disables panel scrolling, so a drag moves the marker and
            ' not the view.
            If markerIndex > -1 Then
                'disable the scroll for the baby-panel (pnlMain)
                pnlMain.scrollEnabled = False
                choosenMarkerMenu = markerIndex
                If e.Button = MouseButtons.Left Then
                    ' Starting a drag records the grab offset in image pixels: a marker at (100,
                    ' 50) picked at (110, 55) gets (10, 5), and moving to (200, 80) later puts it
                    ' at (190, 75). The sprite shows a clone drawn at its own origin and is sized
                    ' to the marker plus that offset and a margin. The enlight marker is hidden so
                    ' only one copy is visible.
                    If draggedMarkerIndex = -1 Then
                        'We are starting to move... let's create the spritemarker first
                        markerModification = True
                        draggedMarkerIndex = markerIndex
                        draggedMarkerOffset.X = tE.X - markersList(draggedMarkerIndex).location.X
                        draggedMarkerOffset.Y = tE.Y - markersList(draggedMarkerIndex).location.Y
                        'Create and show the moving marker
                        Dim tmpMarker As markerItem = markersList(choosenMarkerMenu).clone
                        tmpMarker.location.X = 0
                        tmpMarker.location.Y = 0
                        movingMarker.Width = tmpMarker.width + draggedMarkerOffset.X + 8
                        movingMarker.Height = tmpMarker.height + draggedMarkerOffset.Y + 8
                        movingMarker.SetMarker(tmpMarker, pnlMain.GetZoomRatio)
                        movingMarker.maskMode = 0
                        If Not IsNothing(enlightMarker) Then enlightMarker.Visible = False
                        movingMarker.Show()
                        movingMarker.Refresh()
                        'Prevents the main marker loop to move the marker
                        'without this we end up with two occurences of the same marker
                        initiateMarkerMove = True
                    End If
                Else
                    'Button is not down : mouse button is up, end move or click
                    If draggedMarkerIndex > -1 Then
                        ' Releasing over a marker ends the drag: the sprite is hidden, the panel
                        ' redrawn, refreshMarkersTimer set to 0 and the change flagged. The index
                        ' is reset for any button other than the left one.
                        movingMarker.Hide()
                        pnlMain.Refresh()
                        refreshMarkersTimer = 0
                        markerModification = True
                        markerModified = True
                    End If
                    draggedMarkerIndex = -1
                End If

                ' While dragging, the stored marker follows the cursor minus the grab offset.
                If draggedMarkerIndex > -1 Then
                    markersList(draggedMarkerIndex).location.X = tE.X - draggedMarkerOffset.X
                    markersList(draggedMarkerIndex).location.Y = tE.Y - draggedMarkerOffset.Y
                End If
            Else
                ' The cursor can outrun the marker and leave its box. An active drag keeps
                ' following here, and on button up the marker is dropped at the last point before
                ' the drag and the menu selection are cleared.
                If e.Button = 0 Then
                    'mouse button is up
                    If draggedMarkerIndex > -1 Then
                        markersList(draggedMarkerIndex).location.X = tE.X - draggedMarkerOffset.X
                        markersList(draggedMarkerIndex).location.Y = tE.Y - draggedMarkerOffset.Y
                    End If
                    choosenMarkerMenu = -1
                    draggedMarkerIndex = -1
                ElseIf draggedMarkerIndex > -1 Then
                    markersList(draggedMarkerIndex).location.X = tE.X - draggedMarkerOffset.X
                    markersList(draggedMarkerIndex).location.Y = tE.Y - draggedMarkerOffset.Y
                End If
                markerModified = True
                ' Scrolling is re-enabled whenever no marker is under the cursor.
                pnlMain.scrollEnabled = True
            End If
            If Not initiateMarkerMove Then
                '############
                ' Enlight text and markers
                markerModified = True
                Dim curRtfLine As String = ""
                Dim reinfoceTranscriptOverlay As Boolean = False
                ' Highlighting is driven by the nearest line marker above the cursor, not by the
                ' marker under it.
                markerIndex = GetClosestMarkerLine(markersList, (tE.X), (tE.Y), pnlMain.GetZoomRatio())
                ' followMode 1 places the label next to the cursor. Otherwise it is placed at the
                ' line marker: zoomMode 1 subtracts the scroll position, and the other modes add
                ' the auto-zoom offset. Both paths then add cursorOffset.
                If mainInteractivity.followMode = 1 Then
                    'Follow positionnement mode. The label stick to the mouse and also enlight
                    tmpX = pnlMain.Top + e.Y + tabImageMenu.Height + Me.Top + 10 + mainInteractivity.cursorOffset.Y
                    tmpY = pnlMain.Left + e.X + Me.Left + 10 + mainInteractivity.cursorOffset.X
                ElseIf markerIndex > -1 Then
                    If pnlMain.zoomMode = 1 Then
                        tmpX = pnlMain.Top + markersList(markerIndex).location.Y * pnlMain.GetZoomRatio() + tabImageMenu.Height + Me.Top - 16 - pnlMain.GetViewArea().Y
                        tmpY = pnlMain.Left + markersList(markerIndex).location.X * pnlMain.GetZoomRatio() + Me.Left + 8 - pnlMain.GetViewArea().X
                    Else
                        tmpX = pnlMain.Top + markersList(markerIndex).location.Y * pnlMain.GetZoomRatio() + tabImageMenu.Height + Me.Top - 16 + pnlMain.GetAutoZoomOffset().Y
                        tmpY = pnlMain.Left + markersList(markerIndex).location.X * pnlMain.GetZoomRatio() + Me.Left + 8 + pnlMain.GetAutoZoomOffset().X
                    End If
                    tmpX += mainInteractivity.cursorOffset.Y
                    tmpY += mainInteractivity.cursorOffset.X
                End If

                If markerIndex > -1 Then

                    ' Only markers linked to the transcript that is open can highlight a line. The
                    ' rewrite runs only when the matching line changes, so hovering within the
                    ' same line changes nothing in the text.
                    If markersList(markerIndex).linkedToTranscription = rtfFileName Then
                        tmpOffset = FindMatchingLine(markersList(markerIndex).isLineNumber)
                        If tmpOffset <> lastEnlightedLine Then 'Find the right line
                            ' The user's selection is saved here and restored after the
                            ' programmatic selections below, and rtfDoNotUpdate stays raised for
                            ' the whole rewrite.
                            Dim tmpSelectionStart As Integer = rtfExtTranscript.SelectionStart
                            Dim tmpSelectionLength As Integer = rtfExtTranscript.SelectionLength
                            'Reset previously enlighted line
                            If mainInteractivity.textEnlight Then
                                ' The previous highlight is undone by pasting back its saved RTF,
                                ' which clears both the back-color and the inverted-color forms.
                                rtfDoNotUpdate = True
                                If lastEnlightedLine > -1 And lastEnlightedLine <= UBound(rtfExtTranscript.Lines) Then
                                    Dim tmpStart As Integer = rtfExtTranscript.GetFirstCharIndexFromLine(lastEnlightedLine)
                                    Dim tmpLength As Integer = Len(rtfExtTranscript.Lines(lastEnlightedLine))
                                    rtfExtTranscript.SelectionStart = tmpStart
                                    rtfExtTranscript.SelectionLength = tmpLength
                                    rtfExtTranscript.SelectedRtf = lastRtfLine
                                End If
                            End If

                            'Enlight new line
                            lastEnlightedLine = tmpOffset
                            reinfoceTranscriptOverlay = True
                            If lastEnlightedLine > -1 And lastEnlightedLine <= UBound(rtfExtTranscript.Lines) Then
                                Dim tmpStart As Integer = rtfExtTranscript.GetFirstCharIndexFromLine(lastEnlightedLine)
                                Dim tmpLength As Integer = Len(rtfExtTranscript.Lines(lastEnlightedLine))
                                rtfExtTranscript.SelectionStart = tmpStart
                                rtfExtTranscript.SelectionLength = tmpLength
                                ' The line's RTF is captured before any highlight is applied, so
                                ' it can be restored later and reused as the flying label's text.
                                curRtfLine = rtfExtTranscript.SelectedRtf
                                lastRtfLine = curRtfLine
                                ' enlightTextMode 0 paints a back color; any other value swaps in
                                ' RtfColorInvert's version of the line.
                                If mainInteractivity.textEnlight Then
                                    If mainInteractivity.enlightTextMode = 0 Then
                                        'Set back color
                                        rtfExtTranscript.SelectionBackColor = mainInteractivity.enlightTextColor
                                    Else
                                        'Invert text color
                                        rtfExtTranscript.SelectedRtf = RtfColorInvert(rtfExtTranscript.SelectedRtf)
                                    End If
                                End If
                            End If
                            rtfExtTranscript.SelectionStart = tmpSelectionStart
                            rtfExtTranscript.SelectionLength = tmpSelectionLength
                            rtfDoNotUpdate = False
                        End If
                    End If

                    ' The enlight marker and flying label are redrawn only when the highlighted
                    ' line changed in this call.
                    If reinfoceTranscriptOverlay Then
                        If mainInteractivity.markerEnlight Then
                            'Show the enlighted marker
                            enlightMarker.Enabled = False
                            enlightMarker.TopMost = True
                            If pnlMain.zoomMode = 1 Then
                                ' Uses the same placement as the label, but with a constant 16
                                ' pixels higher.
                                enlightMarker.Top = pnlMain.Top + markersList(markerIndex).location.Y * pnlMain.GetZoomRatio() + tabImageMenu.Height + Me.Top - 32 - pnlMain.GetViewArea().Y
                                enlightMarker.Left = pnlMain.Left + markersList(markerIndex).location.X * pnlMain.GetZoomRatio() + Me.Left + 8 - pnlMain.GetViewArea().X
                            Else
                                enlightMarker.Top = pnlMain.Top + markersList(markerIndex).location.Y * pnlMain.GetZoomRatio() + tabImageMenu.Height + Me.Top - 32 + pnlMain.GetAutoZoomOffset().Y
                                enlightMarker.Left = pnlMain.Left + markersList(markerIndex).location.X * pnlMain.GetZoomRatio() + Me.Left + 8 + pnlMain.GetAutoZoomOffset().X
                            End If
                            Dim tmpMarker As markerItem = markersList(markerIndex).clone
                            ' Mode 2 inverts each channel of the marker's own font color, e.g.
                            ' (200, 30, 90) becomes (55, 225, 165); any other mode uses the
                            ' configured enlight color.
                            If mainInteractivity.markerEnlightMode = 2 Then
                                'A little handcooked here: a more sophisticated code would take into account all other text modes
                                'invert text color
                                tmpMarker.fontColor = Color.FromArgb(255 - tmpMarker.fontColor.R, 255 - tmpMarker.fontColor.G, 255 - tmpMarker.fontColor.B)
                            Else
                                tmpMarker.fontColor = mainInteractivity.markerEnlightColor
                            End If
                            tmpMarker.location.X = 0
                            tmpMarker.location.Y = 0
                            ' The copy is drawn at the window's origin, and the window is 16
                            ' pixels wider and taller than the marker.
                            enlightMarker.Width = tmpMarker.width + 16
                            enlightMarker.Height = tmpMarker.height + 16
                            enlightMarker.SetMarker(tmpMarker, pnlMain.GetZoomRatio)
                            enlightMarker.maskMode = 0
                            ' The window is shown only when its corner is not above or to the left
                            ' of the form's corner.
                            If enlightMarker.Top >= Me.Top And enlightMarker.Left >= Me.Left Then
                                enlightMarker.Visible = True
                                enlightMarker.Refresh()
                            Else
                                enlightMarker.Visible = False
                            End If
                        Else
                            enlightMarker.Visible = False
                        End If

                        'Display flying label
                        If mainInteractivity.showFlyingLabel Then
                            If lastEnlightedLine > -1 And lastEnlightedLine <= UBound(rtfExtTranscript.Lines) Then
                                'Update the interactive label
                                Dim tmpMarker As markerItem = mainInteractivity.flyingLabel.clone

                                ' The label takes a copy of the flyingLabel template and shows the
                                ' marker's line number minus one, or none with -1. It renders the
                                ' captured RTF in renderMode 1 at the text zoom slider's scale,
                                ' e.g. 150 gives 1.5.
                                If mainInteractivity.showLineNumber Then
                                    tmpMarker.isLineNumber = markersList(markerIndex).isLineNumber - 1
                                Else
                                    tmpMarker.isLineNumber = -1
                                End If
                                tmpMarker.text = curRtfLine
                                tmpMarker.renderMode = 1
                                interactiveLabel.SetMarker(tmpMarker, (eSlTextZoom.value / 100))
                                interactiveLabel.TopMost = True
                                interactiveLabel.Enabled = False
                                interactiveLabel.Visible = True
                                interactiveLabel.Refresh()
                            Else
                                interactiveLabel.Visible = False
                            End If
                        Else
                            interactiveLabel.Visible = False
                        End If
                    End If

                Else
                    'reset using this function
                    enlightMarker.Visible = False
                End If

                ' Locks override the computed position. lockDown is applied after lockUp, so it
                ' wins when both are set, and lockLeft replaces only Left.
                If mainInteractivity.lockUp Then tmpX = Me.Top + tabImageMenu.Height + 8
                If mainInteractivity.lockDown Then tmpX = Me.Top + pnlZoom.Top
                If mainInteractivity.lockLeft Then tmpY = Me.Left + 16
                interactiveLabel.Top = tmpX
                interactiveLabel.Left = tmpY

            End If

            moving = False

        End With
    End Sub

    ''' <summary>
    ''' The overlays are placed in screen coordinates derived from the scroll position, so they are
    ''' hidden on scroll instead of being left in stale places. A visible compare panel is given the
    ''' same view area, and DoEvents lets it repaint while scrolling continues.
    ''' </summary>
    Private Sub pnlMain_PanelScrolled() Handles pnlMain.PanelScrolled
        If Not IsNothing(interactiveLabel) Then interactiveLabel.Visible = False
        If Not IsNothing(enlightMarker) Then enlightMarker.Visible = False
        If pnlCompare.Visible Then
            pnlCompare.SetViewArea(pnlMain.GetViewArea)
            pnlCompare.Refresh()
            My.Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Maps a marker's line number to a transcript line index using BuildObjectList's list, which
    ''' needs at least two entries. It returns the first index i for which i + 1 minus entry i + 1
    ''' equals markerLine. With entries (0, 0, 1, 1) and markerLine 2, i = 0 gives 1, i = 1 gives 1
    ''' and i = 2 gives 2, so 2 is returned. When nothing matches, the loop stops at Count - 1 and
    ''' returns that last index.
    ''' </summary>
    Private Function FindMatchingLine(markerLine As Integer) As Integer
        Dim arrLine As List(Of Integer) = BuildObjectList(rtfExtTranscript, False)
        If IsNothing(arrLine) OrElse arrLine.Count < 2 Then Return -1
        Dim tmplInc As Integer
        Dim isMatching As Boolean
        Dim theOne As Integer

        theOne = markerLine
        tmplInc = 0
        isMatching = False

        Do Until isMatching = True
            If (tmplInc + 1 - arrLine(tmplInc + 1)) = theOne Then
                isMatching = True
            Else
                tmplInc += 1
                If tmplInc = arrLine.Count - 1 Then Exit Do
            End If
        Loop
        Return tmplInc
    End Function

    ''' <summary>
    ''' Runs after each main panel redraw. A refreshMarkersTimer of -1 is set to 0, and the compare
    ''' panel follows the view. In manual zoom mode the view rectangle is mapped into preview
    ''' coordinates in the shared fields, and the thumbnail is redrawn in every case.
    ''' </summary>
    Private Sub pnlMain_Refreshed() Handles pnlMain.Refreshed
        If Not IsNothing(pnlPreview.BackgroundImage) Then
            'Check if we should refresh the Markers and the graph
            If refreshMarkersTimer = -1 Then refreshMarkersTimer = 0
            If pnlCompare.Visible Then
                pnlCompare.SetViewArea(pnlMain.GetViewArea)
            End If
            'Draw the zoom icon to see where the displayed rectangle is
            If rdZoomMan.Checked Then
                dRect = pnlMain.GetDisplayedRectangle
                x1 = dRect.topLeft.X
                y1 = dRect.topLeft.Y
                x2 = dRect.bottomRight.X
                y2 = dRect.bottomRight.Y
                w = dRect.fullSize.X
                h = dRect.fullSize.Y

                ' Zero sizes become 1 so the ratios below never divide by zero.
                If w = 0 Then w = 1
                If h = 0 Then h = 1

                ' vPosRatio holds the horizontal fraction (x1 / w) and hPosRatio the vertical one,
                ' despite their names.
                vPosRatio = (x1 / w)
                hPosRatio = (y1 / h)

                ' The image fits the preview by its longer side; for a wider image the preview
                ' width spans w, so every value is scaled by width over w. With w 2000, h 1000, a
                ' 200 x 200 preview and a view from (500, 250) to (1000, 500), top is 25, left 50,
                ' width 50 and height 25. The centering margin is not included here;
                ' pnlPreview_MouseDown adds it when hit testing.
                If w > h Then
                    shpZoomRect.top = (h / w) * pnlPreview.Height * hPosRatio
                    shpZoomRect.left = pnlPreview.Width * vPosRatio
                    shpZoomRect.width = (pnlPreview.Width * (x2 - x1)) / w
                    shpZoomRect.height = ((h / w) * pnlPreview.Height * (y2 - y1)) / h
                Else
                    ' For a taller or square image the preview height spans h, and the same
                    ' scaling applies along that side.
                    shpZoomRect.top = pnlPreview.Height * hPosRatio
                    shpZoomRect.left = ((w / h) * pnlPreview.Width * vPosRatio)
                    shpZoomRect.width = ((w / h) * pnlPreview.Width * (x2 - x1)) / w
                    shpZoomRect.height = (pnlPreview.Height * (y2 - y1)) / h
                End If

                shpZoomRect.color = Color.Red
                shpZoomRect.visible = True
            Else
                shpZoomRect.visible = False
            End If
        Else
            shpZoomRect.visible = False
        End If
        ThumbnailUpdate()
    End Sub

    ''' <summary>
    ''' Starts dragging the zoom rectangle in the preview when the left button goes down inside it.
    ''' The shared fields used by pnlMain_Refreshed are refilled from the current view first.
    ''' </summary>
    Private Sub pnlPreview_MouseDown(sender As Object, e As MouseEventArgs) Handles pnlPreview.MouseDown
        'Here we try to detect the area moving
        Dim r As New virtualRectangle

        If e.Button = Windows.Forms.MouseButtons.Left Then
            dRect = pnlMain.GetDisplayedRectangle
            x1 = dRect.topLeft.X
            y1 = dRect.topLeft.Y
            x2 = dRect.bottomRight.X
            y2 = dRect.bottomRight.Y
            w = dRect.fullSize.X
            h = dRect.fullSize.Y

            hMargin = 0
            vMargin = 0

            vPosRatio = (x1 / w)
            hPosRatio = (y1 / h)

            ' The thumbnail is centered, so its shorter side leaves a margin on each side. With w
            ' 2000 and h 1000 in a 200-pixel-high preview, hMargin = 200 × (1 - 0.5) / 2 = 50.
            ' hMargin shifts the hit test vertically and vMargin horizontally.
            If w > h Then
                'Compute horizontal margin
                hMargin = pnlPreview.Height * (1 - (h / w)) / 2
            Else
                'Compute vertical margin
                vMargin = pnlPreview.Width * (1 - (w / h)) / 2
            End If

            r.top = shpZoomRect.top
            r.left = shpZoomRect.left
            r.width = shpZoomRect.width
            r.height = shpZoomRect.height
            ' The comparisons are strict, so a press exactly on the rectangle's border does not
            ' start a drag.
            If e.X > r.left + vMargin And e.X < r.right + vMargin And e.Y > r.top + hMargin And e.Y < r.bottom + hMargin Then
                'Initiate a new area dragging
                areaDragging = True
                ' startDrag holds the rectangle's corner relative to the cursor, e.g. left 50 and
                ' e.X 70 give -20, so adding it to a later cursor position keeps the same grip
                ' point.
                startDrag.X = shpZoomRect.left - e.X
                startDrag.Y = shpZoomRect.top - e.Y

                shpZoomRect.color = Color.Red
                ThumbnailUpdate()
            End If
        End If
    End Sub

End Class
