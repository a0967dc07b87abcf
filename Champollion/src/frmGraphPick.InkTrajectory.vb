' Lets the user crop the extract to its inked area, erase ink marks, and undo either change. It
' also draws the ink trajectory strokes and finds which node or segment a point falls on. The
' handlers share gExtract's image, inkSource, inkWorkSpace, offset and clientRectangle, and the
' inkTrajectory strokes, whose node coordinates are shifted whenever the offset changes, so that
' the two stay aligned. Cropping and erasing push a whole-data undo entry before they change
' anything, then call hScrInkMix_ValueChosen to redraw. Several handlers only set
' inkPathMustRefresh so that the trajectory is painted again on the next redraw.
Imports System.Math

Imports Champollion.Champollion_Net_Richedit_API
Imports Champollion.modLanguages
Imports Champollion.modPrefs
Imports System.ComponentModel

Partial Public Class frmGraphPick
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cuts the extract down to the bounding box of the ink found inside the selected boundary
    ''' polygon, plus one pixel of margin. The old data is kept as an undo entry first. Everything
    ''' measured in image coordinates (offset, client rectangle, trajectory nodes) is then moved by
    ''' the crop origin.
    ''' </summary>
    Private Sub btnCrop_Click(sender As Object, e As EventArgs) Handles btnCrop.Click
        Dim i As Integer, j As Integer

        ' The stored boundaries are in offset coordinates, so subtracting the current offset gives
        ' a polygon in workspace pixel coordinates. This matters after an earlier crop has moved
        ' the origin.
        Dim cropRect As New graphicSelector()
        cropRect.vertices = New List(Of Point)
        For i = 0 To gExtract.boundaries.Count - 1
            cropRect.vertices.Add(New Point(gExtract.boundaries(i).X - gExtract.offset.X, gExtract.boundaries(i).Y - gExtract.offset.Y))
        Next

        Dim minI As Integer = Integer.MaxValue
        Dim minJ As Integer = Integer.MaxValue
        Dim maxI As Integer = Integer.MinValue
        Dim maxJ As Integer = Integer.MinValue
        'in first loop, get minimum and maximum inked zone boundaries
        For i = 0 To gExtract.inkWorkSpace.width - 1
            For j = 0 To gExtract.inkWorkSpace.height - 1
                If cropRect.IsPointInside(New Point(i, j)) Then
                    ' A pixel counts as ink when any of its low three bits is set; the higher bits
                    ' are ignored here.
                    If (gExtract.inkWorkSpace(i, j) And 7) <> 0 Then
                        If i < minI Then minI = i
                        If i > maxI Then maxI = i
                        If j < minJ Then minJ = j
                        If j > maxJ Then maxJ = j
                    End If
                End If
            Next
        Next
        ' All four bounds still hold their start values when no inked pixel lies inside the
        ' polygon. Nothing is cropped then, but the view is still refreshed below.
        If minI < Integer.MaxValue And minJ < Integer.MaxValue And maxI > Integer.MinValue And maxJ > Integer.MinValue Then
            ' Example: ink spanning x 10 to 40 and y 5 to 30 gives bounds 9..41 and 4..31, so the
            ' new size is 32 by 27 and the origin moves by (9, 4).
            minI -= 1
            maxI += 1
            minJ -= 1
            maxJ += 1

            ' Clamps the widened box to the workspace, so ink touching an edge gets no margin on
            ' that side.
            If minI < 0 Then minI = 0
            If minJ < 0 Then minJ = 0
            If maxI > gExtract.inkWorkSpace.width Then maxI = gExtract.inkWorkSpace.width
            If maxJ > gExtract.inkWorkSpace.height Then maxJ = gExtract.inkWorkSpace.height
            ' If the box already covers the whole source, cropping would change nothing, so the
            ' handler leaves without pushing an undo entry. This exit also skips the final redraw.
            If minI = 0 And minJ = 0 And maxI = gExtract.inkSource.width And maxJ = gExtract.inkSource.height Then Exit Sub

            'Save current state for undo
            Dim newUndoItem As undoItem = New undoItem(gExtract.image, gExtract.inkSource, _
                                                       gExtract.inkWorkSpace, New Point(minI, minJ))
            ' The client rectangle is copied into a new Rectangle so the undo entry keeps the
            ' pre-crop value after gExtract's rectangle is replaced below.
            newUndoItem.clientRectangle = New Rectangle(gExtract.clientRectangle.Left, gExtract.clientRectangle.Top, gExtract.clientRectangle.Width, gExtract.clientRectangle.Height)
            Dim undoList As List(Of undoItem) = New List(Of undoItem)
            undoList.Add(newUndoItem)
            ' The entry's offset is the crop origin. UndoSetApply later subtracts it from
            ' gExtract.offset and adds it back to the nodes.
            UndoSetPush(undoList)
            btnUndo.Enabled = True

            ' Clone takes width and height, hence maxI - minI and maxJ - minJ, with the bitmap
            ' forced to 24-bit RGB.
            Dim newBitmap As Bitmap = gExtract.image.Clone(New Rectangle(minI, minJ, maxI - minI, maxJ - minJ), Imaging.PixelFormat.Format24bppRgb)
            Dim newInkSource As GreyBitmap = New GreyBitmap(maxI - minI, maxJ - minJ)
            Dim newWorkSpace As GreyBitmap = New GreyBitmap(maxI - minI, maxJ - minJ)
            For i = minI To maxI
                For j = minJ To maxJ
                    newInkSource(i - minI, j - minJ) = gExtract.inkSource(i, j)
                    newWorkSpace(i - minI, j - minJ) = gExtract.inkWorkSpace(i, j)
                Next
            Next

            ' Offsets accumulate, so after two crops at (9, 4) and (3, 2) the offset has grown by
            ' (12, 6) in total.
            gExtract.offset = New Point(gExtract.offset.X + minI, gExtract.offset.Y + minJ)

            gExtract.image = newBitmap

            gExtract.inkWorkSpace = newWorkSpace
            gExtract.inkSource = newInkSource

            gExtract.clientRectangle = New Rectangle(minI, minJ, maxI - minI, maxJ - minJ)

            If Not IsNothing(inkTrajectory) Then
                ' Nodes are stored in workspace coordinates, so each one moves by the crop origin
                ' to stay over the same ink. The refresh flag makes the path redraw with the new
                ' positions.
                For Each thisStroke In inkTrajectory
                    For Each inkNode In thisStroke
                        inkNode.x -= minI
                        inkNode.y -= minJ
                    Next
                Next
                inkPathMustRefresh = True
            End If
            ' Forces a collection so the replaced image and grey bitmaps are reclaimed at once
            ' instead of lingering.
            GC.Collect()
        End If
        hScrInkMix_ValueChosen(Nothing, Nothing)
    End Sub

    Private Sub btnUndo_Click(sender As Object, e As EventArgs) Handles btnUndo.Click

        If Not IsNothing(undoStack) AndAlso undoStack.Count > 0 Then
            ' -1 means no undo has run yet since the list was built, so undoing starts at the
            ' newest entry. Entries are never removed here; only the index moves down.
            If currentUndoIndex = -1 Then currentUndoIndex = undoStack.Count - 1
            ' Direction 1 restores the older state. The entry keeps the state it replaced, which
            ' RedoAvailable(1) then offers for redo.
            UndoSetApply(undoStack(currentUndoIndex), 1)
            currentUndoIndex -= 1
            ' The button is disabled once the oldest entry has been applied and no older one is
            ' left.
            If currentUndoIndex = -1 Then btnUndo.Enabled = False
            RedoAvailable(1)
            hScrInkMix_ValueChosen(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Puts back the state an undo set holds and keeps the state it replaces in the set, so that
    ''' applying the set again (redo, direction -1) swaps it back.
    ''' </summary>
    Private Sub UndoSetApply(revertList As List(Of undoItem), direction As Integer)
        ' A single whole-data entry swaps the complete image set. Any other list is treated as
        ' separate pixel edits.
        If revertList.Count = 1 AndAlso revertList(0).isAWholeData Then
            Dim item As undoItem = revertList(0)
            Dim image As Bitmap = gExtract.image, inkSource As GreyBitmap = gExtract.inkSource
            Dim inkWorkSpace As GreyBitmap = gExtract.inkWorkSpace, clientRectangle As Rectangle = gExtract.clientRectangle
            gExtract.image = item.image
            gExtract.inkSource = item.inkSource
            gExtract.inkWorkSpace = item.inkWorkspace
            ' Example: undoing a crop at (9, 4) with direction 1 takes 9 and 4 off the offset and
            ' adds them to every node, which returns both to pre-crop coordinates. Redo with -1
            ' does the reverse. item.offset itself is never swapped, so the same amount applies
            ' each time.
            gExtract.offset = New Point(gExtract.offset.X - direction * item.offset.X, gExtract.offset.Y - direction * item.offset.Y)
            gExtract.clientRectangle = item.clientRectangle
            ' The current data goes into the entry, so the same entry can be applied again in the
            ' other direction.
            item.image = image
            item.inkSource = inkSource
            item.inkWorkspace = inkWorkSpace
            item.clientRectangle = clientRectangle

            If Not IsNothing(inkTrajectory) Then
                For Each ThisStroke In inkTrajectory
                    For Each inkNode In ThisStroke
                        inkNode.x += direction * item.offset.X
                        inkNode.y += direction * item.offset.Y
                    Next
                Next
                inkPathMustRefresh = True
            End If
        Else
            ' Each pixel edit writes back its stored value and keeps the one it replaces.
            For Each itm In revertList
                Dim replaced As Integer = gExtract.inkWorkSpace(itm.x, itm.y)
                gExtract.inkWorkSpace(itm.x, itm.y) = itm.preValue
                itm.preValue = replaced
            Next
        End If
    End Sub

    ''' <summary>
    ''' Calling the leave or mouse-down handler directly commits the pending edit before the form
    ''' closes.
    ''' </summary>
    Private Sub btnRecord_Click(sender As Object, e As EventArgs) Handles btnRecord.Click
        ' The field being edited goes into the extract (the text editor, or else the person or
        ' place editor, which a click beside them commits); the window keeps the extract.
        If rtbInput.Visible Then
            txtInput_LostFocus(rtbInput, EventArgs.Empty)
        Else
            lvFields_MouseDown(lvFields, New MouseEventArgs(MouseButtons.None, 0, 0, 0, 0))
        End If
        Me.Close()
    End Sub

    Private Sub btnInkTrajectory_Click(sender As Object, e As EventArgs) Handles btnInkTrajectory.Click
        ' Updates the status strip and button to show the trajectory tool with its icon.
        tslCurrentFunction.Text = apiMessages_1538
        btnStatus.Text = tslCurrentFunction.Text
        btnStatus.Image = My.Resources.Resources.grp_InkTrajectory
        ' Raises the ink mix slider to at least 50 before entering trajectory mode; higher values
        ' are left as they are.
        If hScrInkMix.value < 50 Then hScrInkMix.Value = 50
        ' A cross cursor and the actionList.inkSetTrajectory action switch the view into
        ' trajectory-setting mode.
        pnlExtractView.Cursor = Cursors.Cross
        currentAction = actionList.inkSetTrajectory
    End Sub

    ''' <summary>
    ''' Clears every ink mark at once after saving the whole data for undo.
    ''' </summary>
    Private Sub mnuInkErase_Click(sender As Object, e As EventArgs) Handles mnuInkEraseAll.Click
        If hScrInkMix.value < 50 Then hScrInkMix.Value = 50
        ' The offset is (0, 0) because nothing moves, so undoing this entry leaves gExtract.offset
        ' and the nodes unchanged.
        Dim newUndoItem As undoItem = New undoItem(gExtract.image, gExtract.inkSource, _
                                                   gExtract.inkWorkSpace, New Point(0, 0))
        Dim undoList As List(Of undoItem) = New List(Of undoItem)
        undoList.Add(newUndoItem)
        UndoSetPush(undoList)

        Dim i As Integer, j As Integer
        For i = 0 To gExtract.inkWorkSpace.width - 1
            For j = 0 To gExtract.inkWorkSpace.height - 1
                ' Only the low three ink bits are cleared and the higher bits are kept: a value of
                ' 13 becomes 8.
                gExtract.inkWorkSpace(i, j) = gExtract.inkWorkSpace(i, j) And Not 7
            Next
        Next
        hScrInkMix_ValueChosen(Nothing, Nothing)
        btnUndo.Enabled = True
    End Sub

    ''' <summary>
    ''' Builds, for each node after the first, the four tangent points that join its ellipse (scaled
    ''' by alpha) to an earlier node's ellipse. The result holds groups of four that the drawing
    ''' code reads with Step 4.
    ''' </summary>
    Private Function GetTangentsList(ByRef thisStroke As List(Of inkPathItem), alpha As Double) As List(Of PointF)
        GetTangentsList = New List(Of PointF)

        Dim lastnode As inkPathItem = Nothing
        Dim currentNode As inkPathItem
        Dim foundOne As Boolean
        Dim tangents As List(Of PointF)
        Dim offset As Integer
        Dim leftNode As inkPathItem
        Dim rightNode As inkPathItem
        Dim currentNodeIndex As Integer = 0
        For Each currentNode In thisStroke
            Dim previousNode As inkPathItem = lastnode
            lastnode = currentNode
            If Not IsNothing(previousNode) Then
                foundOne = False
                offset = 1
                Do While Not foundOne
                    ' Clones are scaled so that alpha never changes the stroke's own nodes. This
                    ' is why each shrinking layer can call this again with the original sizes.
                    leftNode = lastnode.Clone
                    rightNode = thisStroke(currentNodeIndex - offset).Clone
                    leftNode.width *= alpha
                    leftNode.height *= alpha
                    rightNode.width *= alpha
                    rightNode.height *= alpha

                    tangents = GetEllipseTangent(leftNode, rightNode)
                    If Not IsNothing(tangents) AndAlso tangents.Count = 4 Then
                        GetTangentsList.AddRange(tangents)
                        foundOne = True
                    End If

                    ' When no four-point tangent exists, for example when one ellipse holds the
                    ' other, the search moves to an older node. For node 3 it tries nodes 2, 1 and
                    ' then 0, and it adds nothing if all of them fail.
                    If Not foundOne Then
                        If currentNodeIndex - offset > 0 Then
                            offset += 1
                        Else
                            foundOne = True
                        End If
                    End If
                Loop
            End If
            currentNodeIndex += 1
        Next
    End Function

    ''' <summary>
    ''' Paints one stroke on the extract view, but only while the skeleton box is checked. With the
    ''' trajectory box checked it paints filled ink in three nested layers. Otherwise it draws
    ''' outlines coloured by node status, with joining lines and tangent lines.
    ''' </summary>
    Private Sub DrawInkTrajectoryStroke(ByRef thisStroke As List(Of inkPathItem))

        Dim rectX As Integer
        Dim rectY As Integer
        Dim color As Drawing.Color
        Dim drawnBorder As Single
        Dim ellipseHeigth As Integer
        Dim ellipseWidth As Integer
        Dim oldLoopedNode As inkPathItem
        Dim lastnode As inkPathItem
        Dim currentNodeIndex As Integer
        Dim tangents As List(Of PointF)
        Dim arrowPoint As PointF
        Dim arrowPoint2 As PointF
        Dim arrowPoint3 As PointF
        Dim angle As Single
        Dim i As Integer
        Dim inkNodeBrush As Object
        Dim inkBorderBrush As Object
        Dim inkAreaBrush As Object
        Dim inkNodePen As Pen
        Dim inkPoints(3) As PointF

        If chkShowInkSkeleton.Checked Then

            Dim borderParam As Integer = 1

            For Each inkNode In thisStroke
                ' If any node carries status bit 8, every outline and line in this stroke is drawn
                ' two pixels wide instead of one.
                If (inkNode.status And 8) <> 0 Then
                    borderParam = 2
                    Exit For
                End If
            Next

            ' Draw trajectory
            Dim startingPoint As Point
            ' Zoom mode 1 draws from the panel origin. Other modes add the auto-zoom offset, which
            ' is then applied to every point as image * zoomRatio + startingPoint.
            If pnlExtractView.zoomMode = 1 Then
                startingPoint = New Point(0, 0)
            Else
                startingPoint = pnlExtractView.GetAutoZoomOffset()
            End If
            Dim zoomRatio As Single = pnlExtractView.GetZoomRatio()
            Dim myMatrix As New Drawing2D.Matrix()

            ' Using disposes the panel's Graphics when the block ends.
            Using g As Drawing.Graphics = pnlExtractView.cGraphics

                If chkInkTrajectory.Checked Then
                    ' The layers are drawn from full size down to 75 % and then 55 % of each
                    ' node's size, each with its own colour, so the narrower layers sit inside the
                    ' wider ones.
                    Dim lightRatio As Double = 0.75
                    Dim darkRatio As Double = 0.55

                    inkBorderBrush = New SolidBrush(lblBoundaryColor.BackColor)
                    inkAreaBrush = New SolidBrush(lblEdgeColor.BackColor)
                    inkNodeBrush = New SolidBrush(lblInnerColor.BackColor)

                    For Each inkNode In thisStroke
                        'rectangle that describe ellipse
                        ellipseHeigth = CInt(inkNode.height * zoomRatio / 2)
                        ellipseWidth = CInt(inkNode.width * zoomRatio / 2)
                        rectX = CInt((inkNode.x - inkNode.width / 4) * zoomRatio + startingPoint.X)
                        rectY = CInt((inkNode.y - inkNode.height / 4) * zoomRatio + startingPoint.Y)
                        'Quick fix to avoid drawing error.
                        If ellipseWidth = 0 Then ellipseWidth = 1
                        If ellipseHeigth = 0 Then ellipseHeigth = 1

                        myMatrix.Reset()
                        ' RotateAt turns the ellipse by the node's angle in degrees about the node
                        ' centre on screen; angle 0 keeps the identity matrix.
                        If inkNode.angle <> 0 Then
                            myMatrix.RotateAt(inkNode.angle, New PointF(CSng(inkNode.x * zoomRatio + startingPoint.X), CSng(inkNode.y * zoomRatio + startingPoint.Y)))
                        Else
                            myMatrix.Reset()
                        End If
                        g.Transform = myMatrix
                        g.FillEllipse(inkBorderBrush, New Rectangle(rectX, rectY, ellipseWidth, ellipseHeigth))

                    Next

                    'draw an area into ellipse
                    myMatrix.Reset()
                    g.Transform = myMatrix

                    Dim tangentsLst As List(Of PointF) = GetTangentsList(thisStroke, 1)
                    ' Each group of four tangent points is filled as a quadrilateral that bridges
                    ' two ellipses of the same layer.
                    For i = 0 To tangentsLst.Count - 1 Step 4
                        inkPoints(0) = New PointF(tangentsLst(i).X * zoomRatio + startingPoint.X, tangentsLst(i).Y * zoomRatio + startingPoint.Y)
                        inkPoints(1) = New PointF(tangentsLst(i + 1).X * zoomRatio + startingPoint.X, tangentsLst(i + 1).Y * zoomRatio + startingPoint.Y)
                        inkPoints(2) = New PointF(tangentsLst(i + 2).X * zoomRatio + startingPoint.X, tangentsLst(i + 2).Y * zoomRatio + startingPoint.Y)
                        inkPoints(3) = New PointF(tangentsLst(i + 3).X * zoomRatio + startingPoint.X, tangentsLst(i + 3).Y * zoomRatio + startingPoint.Y)
                        g.FillPolygon(inkBorderBrush, inkPoints)
                    Next

                    For Each inkNode In thisStroke
                        'rectangle that describe ellipse
                        ellipseHeigth = CInt(lightRatio * inkNode.height * zoomRatio / 2)
                        ellipseWidth = CInt(lightRatio * inkNode.width * zoomRatio / 2)
                        rectX = CInt((inkNode.x - lightRatio * inkNode.width / 4) * zoomRatio + startingPoint.X)
                        rectY = CInt((inkNode.y - lightRatio * inkNode.height / 4) * zoomRatio + startingPoint.Y)
                        'Quick fix to avoid drawing error.
                        If ellipseWidth = 0 Then ellipseWidth = 1
                        If ellipseHeigth = 0 Then ellipseHeigth = 1
                        myMatrix.Reset()
                        If inkNode.angle <> 0 Then
                            myMatrix.RotateAt(inkNode.angle, New PointF(CSng(inkNode.x * zoomRatio + startingPoint.X), CSng(inkNode.y * zoomRatio + startingPoint.Y)))
                        Else
                            myMatrix.Reset()
                        End If
                        g.Transform = myMatrix

                        g.FillEllipse(inkAreaBrush, New Rectangle(rectX, rectY, ellipseWidth, ellipseHeigth))
                        myMatrix.Reset()
                    Next

                    ' Resets the transform left by the last rotated ellipse before the second
                    ' layer's bridges.
                    myMatrix.Reset()
                    g.Transform = myMatrix
                    'draw an area into ellipse
                    tangentsLst = GetTangentsList(thisStroke, lightRatio)
                    For i = 0 To tangentsLst.Count - 1 Step 4
                        inkPoints(0) = New PointF(tangentsLst(i).X * zoomRatio + startingPoint.X, tangentsLst(i).Y * zoomRatio + startingPoint.Y)
                        inkPoints(1) = New PointF(tangentsLst(i + 1).X * zoomRatio + startingPoint.X, tangentsLst(i + 1).Y * zoomRatio + startingPoint.Y)
                        inkPoints(2) = New PointF(tangentsLst(i + 2).X * zoomRatio + startingPoint.X, tangentsLst(i + 2).Y * zoomRatio + startingPoint.Y)
                        inkPoints(3) = New PointF(tangentsLst(i + 3).X * zoomRatio + startingPoint.X, tangentsLst(i + 3).Y * zoomRatio + startingPoint.Y)
                        g.FillPolygon(inkAreaBrush, inkPoints)
                    Next

                    For Each inkNode In thisStroke
                        'rectangle that describe ellipse
                        ellipseHeigth = CInt(darkRatio * inkNode.height * zoomRatio / 2)
                        ellipseWidth = CInt(darkRatio * inkNode.width * zoomRatio / 2)
                        rectX = CInt((inkNode.x - darkRatio * inkNode.width / 4) * zoomRatio + startingPoint.X)
                        rectY = CInt((inkNode.y - darkRatio * inkNode.height / 4) * zoomRatio + startingPoint.Y)
                        'Quick fix to avoid drawing error.
                        If ellipseWidth = 0 Then ellipseWidth = 1
                        If ellipseHeigth = 0 Then ellipseHeigth = 1

                        myMatrix.Reset()
                        If inkNode.angle <> 0 Then
                            myMatrix.RotateAt(inkNode.angle, New PointF(CSng(inkNode.x * zoomRatio + startingPoint.X), CSng(inkNode.y * zoomRatio + startingPoint.Y)))
                        Else
                            myMatrix.Reset()
                        End If
                        g.Transform = myMatrix

                        g.FillEllipse(inkNodeBrush, New Rectangle(rectX, rectY, ellipseWidth, ellipseHeigth))
                        myMatrix.Reset()
                    Next

                    ' Resets the transform again before the third layer's bridges.
                    myMatrix.Reset()
                    g.Transform = myMatrix

                    'draw an area into ellipse
                    tangentsLst = GetTangentsList(thisStroke, darkRatio)
                    For i = 0 To tangentsLst.Count - 1 Step 4
                        inkPoints(0) = New PointF(tangentsLst(i).X * zoomRatio + startingPoint.X, tangentsLst(i).Y * zoomRatio + startingPoint.Y)
                        inkPoints(1) = New PointF(tangentsLst(i + 1).X * zoomRatio + startingPoint.X, tangentsLst(i + 1).Y * zoomRatio + startingPoint.Y)
                        inkPoints(2) = New PointF(tangentsLst(i + 2).X * zoomRatio + startingPoint.X, tangentsLst(i + 2).Y * zoomRatio + startingPoint.Y)
                        inkPoints(3) = New PointF(tangentsLst(i + 3).X * zoomRatio + startingPoint.X, tangentsLst(i + 3).Y * zoomRatio + startingPoint.Y)
                        g.FillPolygon(inkNodeBrush, inkPoints)
                    Next

                Else


                    'First point (we add a line between that point and a first one).
                    Dim preX As Integer = CInt(thisStroke(0).x * zoomRatio + startingPoint.X)
                    Dim preY As Integer = CInt(thisStroke(0).y * zoomRatio + startingPoint.Y)

                    currentNodeIndex = 0

                    lastnode = Nothing
                    Dim tanglist As New List(Of PointF)
                    For Each inkNode In thisStroke
                        oldLoopedNode = lastnode
                        lastnode = inkNode
                        'rectangle that describe ellipse
                        rectX = CInt((inkNode.x - inkNode.width / 4) * zoomRatio + startingPoint.X)
                        rectY = CInt((inkNode.y - inkNode.height / 4) * zoomRatio + startingPoint.Y)

                        ' Later checks override earlier ones, so colour priority is bit 8 (red,
                        ' five pixels wide), then bit 2 (aqua), then bit 4 (pink), then bit 1
                        ' (green), with aqua when no bit is set.
                        color = Drawing.Color.Aqua
                        drawnBorder = borderParam
                        If (inkNode.status And 1) > 0 Then color = Drawing.Color.Green
                        If (inkNode.status And 4) > 0 Then color = Drawing.Color.Pink
                        If (inkNode.status And 2) > 0 Then color = Drawing.Color.Aqua
                        If (inkNode.status And 8) > 0 Then
                            color = Drawing.Color.Red
                            drawnBorder = 5
                        End If
                        ellipseHeigth = CInt(inkNode.height * zoomRatio / 2)
                        ellipseWidth = CInt(inkNode.width * zoomRatio / 2)

                        'Quick fix to avoid drawing error.
                        If ellipseWidth = 0 Then ellipseWidth = 1
                        If ellipseHeigth = 0 Then ellipseHeigth = 1

                        myMatrix.Reset()
                        If inkNode.angle <> 0 Then
                            myMatrix.RotateAt(inkNode.angle, New PointF(CSng(inkNode.x * zoomRatio + startingPoint.X), CSng(inkNode.y * zoomRatio + startingPoint.Y)))
                        Else
                            myMatrix.Reset()
                        End If
                        g.Transform = myMatrix
                        g.DrawArc(New Pen(color, drawnBorder), New Rectangle(rectX, rectY, ellipseWidth, ellipseHeigth), 0, 360)
                        myMatrix.Reset()

                        Dim mx As Integer = CInt(inkNode.x * zoomRatio + startingPoint.X)
                        Dim my As Integer = CInt(inkNode.y * zoomRatio + startingPoint.Y)
                        g.Transform = myMatrix

                        ' Nodes with status bit 1 or 4 get a triangle with a fixed ten-pixel
                        ' screen radius, whatever the zoom.
                        If (((inkNode.status And 4) > 0) Or
                            ((inkNode.status And 1) > 0)) And
                            Not chkInkTrajectory.Checked Then
                            angle = 0
                            If (inkNode.status And 1) > 0 Then
                                If thisStroke.Count > 1 Then
                                    ' The angle comes from Atan2 of the x then y difference toward
                                    ' node index 1, negated and turned by 30 degrees. The three
                                    ' corners are then placed 120 degrees apart.
                                    angle = CSng(-Math.Atan2(thisStroke(1).x * zoomRatio + startingPoint.X - mx, thisStroke(1).y * zoomRatio + startingPoint.Y - my) - Math.PI / 6)
                                Else
                                    angle = 0
                                End If
                                inkNodePen = New Drawing.Pen(Drawing.Color.Green, borderParam)
                            Else
                                If thisStroke.Count > 1 Then
                                    ' Bit-4 nodes take their direction from the node before the
                                    ' last instead.
                                    angle = CSng(-Math.Atan2(thisStroke(thisStroke.Count - 2).x * zoomRatio + startingPoint.X - mx, thisStroke(thisStroke.Count - 2).y * zoomRatio + startingPoint.Y - my) - Math.PI / 6)
                                Else
                                    angle = 0
                                End If
                                inkNodePen = New Drawing.Pen(Drawing.Color.Pink, borderParam)
                            End If
                            arrowPoint = New PointF(CSng(mx + 10 * Math.Cos(angle)), CSng(my + 10 * Math.Sin(angle)))
                            angle += 2 * Math.PI / 3
                            arrowPoint2 = New PointF(CSng(mx + 10 * Math.Cos(angle)), CSng(my + 10 * Math.Sin(angle)))
                            angle += 2 * Math.PI / 3
                            arrowPoint3 = New PointF(CSng(mx + 10 * Math.Cos(angle)), CSng(my + 10 * Math.Sin(angle)))
                            g.DrawLine(inkNodePen, arrowPoint, arrowPoint2)
                            g.DrawLine(inkNodePen, arrowPoint2, arrowPoint3)
                            g.DrawLine(inkNodePen, arrowPoint3, arrowPoint)
                        End If

                        inkNodePen = New Drawing.Pen(Drawing.Color.Blue, borderParam + 1)
                        ' A joining line is red only when both of its end nodes carry bit 8; all
                        ' other joining lines are blue.
                        If Not IsNothing(lastnode) And Not IsNothing(oldLoopedNode) Then
                            If (oldLoopedNode.status And 8) > 0 And (lastnode.status And 8) > 0 Then
                                inkNodePen = New Drawing.Pen(Drawing.Color.Red, borderParam + 1) 'Line between 2 Deleted nodes is red
                            End If
                        End If
                        g.DrawLine(inkNodePen, preX, preY, mx, my)

                        preX = mx
                        preY = my
                        currentNodeIndex += 1
                    Next

                    tangents = GetTangentsList(thisStroke, 1)
                    inkNodePen = New Drawing.Pen(Drawing.Color.Aqua, 1)
                    For i = 0 To tangents.Count - 1 Step 4
                        ' NaN tangent groups are skipped. Only the two side lines of each group
                        ' are drawn, not the full quadrilateral.
                        If Not Double.IsNaN(tangents(i).X) Then
                            g.DrawLine(inkNodePen, tangents(i).X * zoomRatio + startingPoint.X, tangents(i).Y * zoomRatio + startingPoint.Y, tangents(i + 1).X * zoomRatio + startingPoint.X, tangents(i + 1).Y * zoomRatio + startingPoint.Y)
                            g.DrawLine(inkNodePen, tangents(i + 2).X * zoomRatio + startingPoint.X, tangents(i + 2).Y * zoomRatio + startingPoint.Y, tangents(i + 3).X * zoomRatio + startingPoint.X, tangents(i + 3).Y * zoomRatio + startingPoint.Y)
                        End If
                    Next
                End If
            End Using

        End If
    End Sub

    Private Sub hScrZoomRatio_ValueChosen(sender As Object, e As EventArgs) Handles hScrZoomRatio.ValueChosen
        ' The ink path depends on the zoom, so the flag makes it redraw at the new scale.
        inkPathMustRefresh = True
    End Sub

    Private Sub rdManualZoom_CheckedChanged(sender As Object, e As EventArgs) Handles rdManualZoom.CheckedChanged
        inkPathMustRefresh = True
    End Sub

    Private Sub chkShowInkTrajectory_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowInkSkeleton.CheckedChanged
        inkPathMustRefresh = True
        ' Unlike the zoom handlers, this also refreshes the panel at once, so the skeleton appears
        ' or disappears immediately.
        pnlExtractView.Refresh()
    End Sub

    ''' <summary>
    ''' Finds the node nearest to a point across all strokes, judges whether that node itself is
    ''' hit, and then looks for a neighbouring segment the point lies along.
    ''' </summary>
    Private Function WhichNodeIsSelected(teF As PointF) As selectedInkItem
        Dim lastdistance As Single
        Dim currentdistance As Single
        Dim prefered As Integer
        Dim selectedNode As selectedInkItem
        Dim lastnode As inkPathItem
        Dim nextNode As inkPathItem
        Dim selectedStroke As List(Of inkPathItem)
        Dim distancesegment As Single
        Dim maxDistance As Single
        Dim curNodeIndex As Integer
        Dim selectedStrokeIndex As Integer

        selectedNode = New selectedInkItem
        selectedNode.refPoint = teF
        prefered = 0

        lastdistance = Single.MaxValue
        lastnode = Nothing
        selectedStroke = Nothing
        curNodeIndex = -1
        Dim strokeIndex As Integer = 0

        If Not IsNothing(inkTrajectory) Then
            For Each ThisStroke In inkTrajectory
                Dim itemIndex As Integer = 0
                For Each neoNode In ThisStroke
                    currentdistance = CSng((neoNode.x - teF.X) * (neoNode.x - teF.X) + (neoNode.y - teF.Y) * (neoNode.y - teF.Y))
                    ' The comparison is strict, so on equal distances the first node found
                    ' (earlier stroke, earlier index) wins.
                    If currentdistance < lastdistance Then
                        lastdistance = currentdistance
                        selectedStroke = ThisStroke
                        lastnode = neoNode
                        curNodeIndex = itemIndex
                        selectedStrokeIndex = strokeIndex
                    End If
                    itemIndex += 1
                Next
                strokeIndex += 1
            Next
        End If

        ' With no strokes or nodes, the result carries only the reference point and every flag is
        ' left unset.
        If IsNothing(lastnode) Then
            Return selectedNode
        End If
        ' Nodes store full width and height, so a quarter of the diagonal matches half the radius
        ' drawn on screen. lastdistance is squared, so it is compared with this limit squared: a
        ' node 8 by 6 gives 2.5, so the click must lie within 2.5 units of the centre.
        maxDistance = CSng(0.25 * Math.Sqrt(lastnode.width * lastnode.width + lastnode.height * lastnode.height))

        selectedNode.inkFirstNodeIndex = curNodeIndex
        selectedNode.inkStrokeIndex = selectedStrokeIndex
        selectedNode.distanceFromPoint = lastdistance
        If lastdistance < maxDistance * maxDistance Then
            selectedNode.firstNode = lastnode
            selectedNode.nodeIsSelected = True
        Else
            ' A nearest node that is too far to be hit marks the segment as preferred instead.
            selectedNode.segmentIsPrefered = True
        End If

        prefered = -2

        If curNodeIndex > -1 Then
            nextNode = lastnode
            Dim selectedPreviousNode As inkPathItem = lastnode
            Dim selectedNextNode As inkPathItem = lastnode
            ' The previous neighbour is tried first. The point qualifies when it lies no further
            ' than the segment's length from both ends, for example (5, 3) against nodes at (0, 0)
            ' and (10, 0), both about 5.8 away.
            If curNodeIndex > 0 Then
                selectedPreviousNode = selectedStroke(curNodeIndex - 1)
                selectedNode.inkSecondNodeIndex = curNodeIndex - 1
                maxDistance = GetDistancePointFromPoint(selectedPreviousNode.GetPoint, lastnode.GetPoint)
                If GetDistancePointFromPoint(teF, selectedPreviousNode.GetPoint) <= maxDistance And GetDistancePointFromPoint(teF, lastnode.GetPoint) <= maxDistance Then
                    prefered = -1
                    selectedNextNode = selectedPreviousNode
                End If
            End If
            ' The next neighbour is tried only if the previous one failed. inkSecondNodeIndex
            ' keeps the last candidate tried even when neither qualifies.
            If curNodeIndex < selectedStroke.Count - 1 And prefered = -2 Then
                nextNode = selectedStroke(curNodeIndex + 1)
                selectedNode.inkSecondNodeIndex = curNodeIndex + 1
                maxDistance = GetDistancePointFromPoint(nextNode.GetPoint, lastnode.GetPoint)
                If GetDistancePointFromPoint(teF, nextNode.GetPoint) <= maxDistance And GetDistancePointFromPoint(teF, lastnode.GetPoint) <= maxDistance Then
                    prefered = 1
                    selectedNextNode = nextNode
                End If
            End If

            ' firstNode is set even when no node was hit, so callers must check nodeIsSelected.
            ' secondNode stays the nearest node itself when no segment qualified.
            selectedNode.firstNode = lastnode
            selectedNode.secondNode = selectedNextNode

            If prefered = -1 Or prefered = 1 Then

                distancesegment = GetDistancePointFromSegment(lastnode.GetPoint, selectedNextNode.GetPoint, teF)
                selectedNode.distanceFromSegment = distancesegment
                ' The segment counts as selected only when the point is under one unit from it, in
                ' image coordinates.
                If distancesegment < 1 Then
                    selectedNode.segmentIsSelected = True
                End If

            End If

        End If

        Return selectedNode

    End Function

    Private Sub mnuInkTrajectory_Opening(sender As Object, e As CancelEventArgs) Handles mnuInkTrajectory.Opening
        ' The ink context menu is cancelled unless selectedInkMenuOpen was set, so it opens only
        ' when that flag allows.
        If Not selectedInkMenuOpen Then
            e.Cancel = True
        End If
    End Sub

    Private Sub pnlExtractView_Refreshed() Handles pnlExtractView.Refreshed
        ' Each panel refresh marks the ink path for redrawing so the trajectory stays painted over
        ' the new view.
        inkPathMustRefresh = True
    End Sub

End Class
