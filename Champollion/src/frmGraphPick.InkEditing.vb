' Edits the ink mask of the extraction view, in which each pixel of gExtract.inkWorkSpace holds a
' class in its low three bits (0 paper, 1 boundary, 2 edge, 4 inner) and temporary flags above
' them (&H80 while a stroke holds the pixel, &H100 during the mouse-up growth passes). The left
' button hit-tests and selects skeleton nodes and starts vertex dragging. The right button either
' sets the node context menu from selection counts or, when no node is selected, starts a mask
' stroke: it resets currentUndoAction, trims the redo branch and forwards the press to the hover
' handler. SamplePixelModify applies one brush sample, recording undo entries, repainting blended
' colours and locking changed pixels. Mouse up, under the stackLock flag, grows traced strokes
' into edge and boundary rings, clears all flags, stores the recorded trajectory and pushes the
' stroke's undo entries as one step; the menu and colour handlers pick the tool and width or
' change the palette and redraw.
Imports System.Drawing.Imaging
Imports System.Threading
Imports System.Math
Imports System.Runtime.InteropServices
Imports System.Security
Imports vb = Microsoft.VisualBasic

Imports ChpExt

Partial Public Class frmGraphPick
    Inherits System.Windows.Forms.Form

    'Global extraction variables

    'Coloring variables

    'Ink trajectory

    Private Sub SamplePixelModify(tE As Point, action As actionList, brushSize As Integer)
        ' Applies one sample at tE: in trajectory mode it records a path node, otherwise it stamps
        ' the chosen brush pattern onto the workspace. currentUndoAction must already exist, as
        ' the right-button mouse down creates it.
        Dim inkColor As Color
        Dim n As Integer
        Dim brush As brushItem
        Dim x As Integer, y As Integer
        Dim Ex As Integer, Ey As Integer
        Dim alpha As Single

        Dim supportRed As Integer
        Dim supportGreen As Integer
        Dim supportBlue As Integer

        If action = actionList.inkSetTrajectory Then
            If IsNothing(currentInkTrajectory) Then currentInkTrajectory = New List(Of inkPathItem)
            ' Consecutive duplicates are dropped, so holding the pointer still on one view pixel
            ' adds no nodes; the position comes from pnlExtractView.tEF, not from tE.
            If currentInkTrajectory.Count > 0 Then
                With currentInkTrajectory(currentInkTrajectory.Count - 1)
                    If .x = pnlExtractView.tEF.X And .y = pnlExtractView.tEF.Y Then Exit Sub
                End With
            End If
            currentInkTrajectory.Add(New inkPathItem(pnlExtractView.tEF.X, pnlExtractView.tEF.Y, 3))
            ' Marks the live path as changed; mouse up sets this back to False.
            currentInkPathRefresh = True
        Else
            ' brushSize is 1-based into brushes; 0 or a size beyond the list makes the sample do
            ' nothing.
            If brushSize < 1 Or brushSize > brushes.Count Then Exit Sub

            brush = brushes(brushSize - 1)
            ' The scroll value is a percentage, so 70 gives alpha 0.7, which weights the class
            ' colour against the source image in the blend below.
            alpha = hScrInkMix.value / 100
            For x = 0 To UBound(brush.brushPattern, 1)
                For y = 0 To UBound(brush.brushPattern, 2)
                    If brush.brushPattern(x, y) > 0 Then
                        ' brushOffset shifts the pattern on both axes, so with an offset of -1
                        ' pattern cell (0,0) lands on (tE.X-1, tE.Y-1).
                        Ex = tE.X + x + brush.brushOffset
                        Ey = tE.Y + y + brush.brushOffset
                        ' Cells falling outside the source image are skipped; the workspace is
                        ' indexed with the same bounds.
                        If Ex > -1 And Ex < gExtract.inkSource.width And
                            Ey > -1 And Ey < gExtract.inkSource.height Then
                            ' The &H80 lock lets each pixel change at most once per stroke, so
                            ' repeated samples over the same spot do not compound refills or
                            ' fades, and only its value from before the stroke goes to undo.
                            If (gExtract.inkWorkSpace(Ex, Ey) And &H80) = 0 Then
                                'It wasn't modified yet
                                n = gExtract.inkWorkSpace(Ex, Ey)
                                ' The raw value, flags included, is saved before any change so
                                ' undo can put it back exactly.
                                currentUndoAction.Add(New undoItem(Ex, Ey, n))

                                'Single value used to calculate undo operations
                                If (n And &H4) <> 0 Then
                                    n = &H4
                                End If
                                If (n And &H2) <> 0 Then
                                    n = &H2
                                End If
                                If (n And &H1) <> 0 Then
                                    n = &H1
                                End If
                                If (n And &H0) <> 0 Then
                                    n = &H0
                                End If

                                Select Case action
                                    Case actionList.inkTrace
                                        ' Trace clears bits 0 and 1 and sets bit 4, turning paper,
                                        ' boundary or edge into inner.
                                        gExtract.inkWorkSpace(Ex, Ey) = (gExtract.inkWorkSpace(Ex, Ey) And &HFFFFFFFC) Or &H4
                                    Case actionList.inkRefill
                                        ' Refill raises the class one step (paper to boundary,
                                        ' boundary to edge, edge to inner); inner matches no case
                                        ' and stays as it is.
                                        Select Case n
                                            Case &H0
                                                gExtract.inkWorkSpace(Ex, Ey) = (gExtract.inkWorkSpace(Ex, Ey) And &HFFFFFFF8) Or &H1
                                            Case &H1
                                                gExtract.inkWorkSpace(Ex, Ey) = (gExtract.inkWorkSpace(Ex, Ey) And &HFFFFFFF8) Or &H2
                                            Case &H2
                                                gExtract.inkWorkSpace(Ex, Ey) = (gExtract.inkWorkSpace(Ex, Ey) And &HFFFFFFF8) Or &H4
                                        End Select
                                    Case actionList.inkDelete
                                        ' Delete clears the three class bits, leaving paper while
                                        ' bits above them stay.
                                        gExtract.inkWorkSpace(Ex, Ey) = (gExtract.inkWorkSpace(Ex, Ey) And &HFFFFFFF8)
                                    Case actionList.inkFade
                                        ' Fade is the reverse of refill: inner to edge, edge to
                                        ' boundary, boundary to paper; paper stays.
                                        Select Case n
                                            Case &H1
                                                gExtract.inkWorkSpace(Ex, Ey) = (gExtract.inkWorkSpace(Ex, Ey) And &HFFFFFFF8)
                                            Case &H2
                                                gExtract.inkWorkSpace(Ex, Ey) = (gExtract.inkWorkSpace(Ex, Ey) And &HFFFFFFF8) Or &H1
                                            Case &H4
                                                gExtract.inkWorkSpace(Ex, Ey) = (gExtract.inkWorkSpace(Ex, Ey) And &HFFFFFFF8) Or &H2
                                        End Select
                                    Case actionList.inkRestore
                                        ' Restore copies the whole source value, so any flag bits
                                        ' are replaced too; the lock bit is set again right after.
                                        gExtract.inkWorkSpace(Ex, Ey) = gExtract.inkSource(Ex, Ey)
                                End Select
                                ' The lock is set after the action so every branch, restore
                                ' included, marks the pixel as handled.
                                gExtract.inkWorkSpace(Ex, Ey) = gExtract.inkWorkSpace(Ex, Ey) Or &H80
                                Select Case gExtract.inkWorkSpace(Ex, Ey) And &H7
                                    Case &H0
                                        inkColor = supportColor
                                    Case &H1
                                        inkColor = inkBoundaryColor
                                    Case &H2
                                        inkColor = inkEdgeColor
                                    Case &H4
                                        inkColor = inkInnerColor
                                End Select

                                ' Linear blend per channel: with alpha 0.7, class red 255 and
                                ' image red 55, the result is 0.7*255 + 0.3*55 = 195.
                                supportRed = alpha * inkColor.R + (1 - alpha) * gExtract.image.GetPixel(Ex, Ey).R
                                supportGreen = alpha * inkColor.G + (1 - alpha) * gExtract.image.GetPixel(Ex, Ey).G
                                supportBlue = alpha * inkColor.B + (1 - alpha) * gExtract.image.GetPixel(Ex, Ey).B

                                pnlExtractView.SetPixel(Ex, Ey, Color.FromArgb(255, supportRed, supportGreen, supportBlue))

                                ' Every locked pixel is listed so mouse up can clear its &H80 bit
                                ' and, for tracing, grow rings around it.
                                If IsNothing(lockedPixels) Then lockedPixels = New List(Of Point)()
                                lockedPixels.Add(New Point(Ex, Ey))
                            End If
                        End If
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Left-button handling works on skeleton nodes; right-button handling either prepares the node
    ''' menu or starts a mask stroke.
    ''' </summary>
    Private Sub pnlExtractView_UsrMouseDown(e As System.Windows.Forms.MouseEventArgs, tE As System.Drawing.Point) Handles pnlExtractView.UsrMouseDown
        Dim n As Integer

        Dim boundaryMin As Integer
        Dim boundaryMax As Integer
        Dim selectionCount As Integer

        Dim controlID As Integer

        Dim inkStrokeToSkip As Integer

        Dim px As Integer

        Dim inkStrokeNodeSelectionCount As Integer
        Dim inkStrokeHighestSelectionCount As Integer
        Dim inkStrokeLowestSelectionCount As Integer
        Dim inkStrokeSelectionCount As Integer

        ' With no stored strokes, the trajectory checkbox stays disabled.
        If inkTrajectory Is Nothing Then chkInkTrajectory.Enabled = False

        If e.Button = Windows.Forms.MouseButtons.Left Then
            'Verify if we hit a node or if it is the last node.
            If (Not inkTrajectory Is Nothing) And chkShowInkSkeleton.Checked Then
                selectedInkNode = WhichNodeIsSelected(pnlExtractView.tEF)
                If selectedInkNode.nodeIsSelected Then
                    ' Ctrl+Shift selects the whole stroke, Ctrl toggles one node, Shift extends a
                    ' range, and a plain click replaces the selection.
                    If My.Computer.Keyboard.CtrlKeyDown And My.Computer.Keyboard.ShiftKeyDown Then
                        'Select the whole stroke
                        For Each ip In inkTrajectory(selectedInkNode.inkStrokeIndex)
                            ip.NodeSelect()
                        Next
                    ElseIf My.Computer.Keyboard.CtrlKeyDown Then
                        'Toggle the specific node
                        If (selectedInkNode.firstNode.status And &H8) > 0 Then
                            selectedInkNode.firstNode.NodeUnselect()
                        Else
                            selectedInkNode.firstNode.NodeSelect()
                        End If
                    ElseIf My.Computer.Keyboard.ShiftKeyDown Then
                        'Add the stroke from the previous selected node
                        n = selectedInkNode.inkFirstNodeIndex
                        If n > 0 Then
                            n = selectedInkNode.inkFirstNodeIndex
                            While n >= 0
                                If (inkTrajectory(selectedInkNode.inkStrokeIndex)(n).status And &H8) > 0 Then
                                    Exit While
                                End If
                                n = n - 1
                            End While
                            For n = n + 1 To selectedInkNode.inkFirstNodeIndex
                                inkTrajectory(selectedInkNode.inkStrokeIndex)(n).NodeSelect()
                            Next
                        End If
                        selectedInkNode.firstNode.NodeSelect()
                    Else
                        'Unselect all nodes
                        UnselectAllNodes()
                        selectedInkNode.firstNode.NodeSelect()
                    End If
                    pnlExtractView.MouseDownWithScrollChange(e, False)
                    ' The previous action is saved because mouse up restores it once the drag
                    ' ends.
                    lastAction = currentAction
                    currentAction = actionList.draggingVertex
                    inkPathMustRefresh = True
                    pnlExtractView.Refresh()
                Else
                    'Not modifying a line! Unselect all nodes and push the click to the control.
                    UnselectAllNodes()
                    inkPathMustRefresh = True
                    pnlExtractView.Refresh()
                    pnlExtractView.MouseDownWithScrollChange(e, True)
                End If
            End If

        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            If Not inkTrajectory Is Nothing Then

                'This part brings the right menu options for selected lines
                selectionCount = 0
                inkStrokeToSkip = 0
                inkStrokeSelectionCount = 0
                selectedInkMenuOpen = False
                If chkShowInkSkeleton.Checked Then
                    'Verify how many stroke and eventual selected lines are easible to be managed
                    boundaryMin = 0
                    boundaryMax = Integer.MaxValue
                    For Each s In inkTrajectory
                        ' controlID starts at -2 so that a selected node at index 0 is not counted
                        ' as following a selected node.
                        controlID = -2
                        px = 0
                        inkStrokeHighestSelectionCount = 0
                        inkStrokeLowestSelectionCount = 0
                        inkStrokeNodeSelectionCount = 0

                        For Each ip In s
                            'Verify which ink strokes are selected
                            If (ip.status And &H8) > 0 Then
                                inkStrokeNodeSelectionCount += 1
                                selectionCount += 1
                                inkStrokeHighestSelectionCount += 1
                                'Count table highest and lowest selections
                                If (ip.status And &H2) = 0 Then
                                    inkStrokeLowestSelectionCount += 1
                                    If inkStrokeHighestSelectionCount > boundaryMin Then boundaryMin = inkStrokeHighestSelectionCount
                                End If
                                'Increase the number of selection only if
                                'the last control was selected too
                                If px = controlID + 1 Then inkStrokeToSkip += 1
                                controlID = px
                            End If
                            'End selection possibilities control
                            px = px + 1
                        Next
                        If inkStrokeNodeSelectionCount > 0 Then inkStrokeSelectionCount += 1
                        ' Every stroke takes part in this minimum, selected or not, so a stroke
                        ' with no selected node lacking bit &H2 brings boundaryMax to 0.
                        If inkStrokeLowestSelectionCount < boundaryMax Then boundaryMax = inkStrokeLowestSelectionCount
                    Next
                End If

                'Enables/Disable options
                Select Case selectionCount
                    Case 0
                        'No node selected: go on with the masks
                    Case 1
                        ' One node: Add and point editing are enabled, while Cut and Link need two
                        ' nodes.
                        mnuNodeAdd.Enabled = True
                        mnuNodeCenter.Text = modLanguages.apiMessages_1597
                        mnuStrokeCut.Enabled = False
                        mnuStrokeLink.Enabled = False
                        mnuNodeErase.Text = modLanguages.apiMessages_1602
                        mnuStrokeDelete.Text = modLanguages.apiMessages_1603
                        mnuPointModify.Enabled = True
                        selectedInkMenuOpen = True
                        Exit Sub
                    Case 2
                        mnuNodeCenter.Text = modLanguages.apiMessages_1601
                        ' Cut needs the two selected nodes to be neighbours in one stroke, since
                        ' only then does inkStrokeToSkip reach 1.
                        If inkStrokeToSkip = 1 Then mnuStrokeCut.Enabled = True Else mnuStrokeCut.Enabled = False
                        ' Link is enabled only when both boundary counts equal 1.
                        If boundaryMin = 1 And boundaryMax = 1 Then mnuStrokeLink.Enabled = True Else mnuStrokeLink.Enabled = False
                        mnuNodeErase.Text = modLanguages.apiMessages_1604
                        ' The Delete text and the Add entry depend on whether all selected nodes
                        ' lie in a single stroke.
                        If inkStrokeSelectionCount = 1 Then
                            mnuStrokeDelete.Text = modLanguages.apiMessages_1603
                            mnuNodeAdd.Enabled = True
                        Else
                            mnuStrokeDelete.Text = modLanguages.apiMessages_1605
                            mnuNodeAdd.Enabled = False
                        End If
                        mnuPointModify.Enabled = False
                        selectedInkMenuOpen = True
                        Exit Sub
                    Case Else
                        'Disable all the options
                        mnuNodeAdd.Enabled = False
                        mnuNodeCenter.Text = modLanguages.apiMessages_1601
                        mnuStrokeCut.Enabled = False
                        mnuStrokeLink.Enabled = False
                        mnuNodeErase.Text = modLanguages.apiMessages_1604
                        If inkStrokeSelectionCount = 1 Then
                            mnuStrokeDelete.Text = modLanguages.apiMessages_1603
                            mnuNodeAdd.Enabled = True
                        Else
                            mnuStrokeDelete.Text = modLanguages.apiMessages_1605
                            mnuNodeAdd.Enabled = False
                        End If
                        mnuPointModify.Enabled = False
                        selectedInkMenuOpen = True
                        Exit Sub
                End Select
            End If

            'There is no line or node selected. Operate only on masks
            lastPoint = New Point(-1, -1)
            ' Starts an empty undo list for this stroke; mouse up copies it into the undo stack
            ' and clears it.
            If currentUndoAction Is Nothing Then currentUndoAction = New List(Of undoItem)
            currentUndoAction.Clear()
            ' In trajectory mode the press point becomes the first node, with status 3 and a
            ' fourth argument of 1, and the skeleton display is switched on so the new path is
            ' visible.
            If currentAction = actionList.inkSetTrajectory Then
                'The first trajectory node's set here.
                If IsNothing(currentInkTrajectory) Then currentInkTrajectory = New List(Of inkPathItem)
                currentInkTrajectory.Clear()
                currentInkTrajectory.Add(New inkPathItem(pnlExtractView.tEF.X, pnlExtractView.tEF.Y, 3, 1))
                chkShowInkSkeleton.Checked = True
                chkShowInkSkeleton.Enabled = True
                chkInkTrajectory.Enabled = True
            End If

            ' Starting a new stroke drops the redo branch. With 5 entries and index 2, entries 3
            ' and 4 are removed and the index stays on entry 2, the newest one left; the stroke's
            ' own entry, if it changes a pixel, is pushed on mouse up. An index of -1 (all undone)
            ' leaves the trimming to that push.
            If currentUndoIndex > -1 Then
                If Not IsNothing(undoStack) Then
                    'Remove all next undo items if we changed branch
                    While undoStack.Count > currentUndoIndex + 1
                        Console.WriteLine("Removed undo item at position {0}", undoStack.Count - 1)
                        undoStack.RemoveAt(undoStack.Count - 1)
                    End While
                    currentUndoIndex = undoStack.Count - 1
                End If
            End If
            ' Forwards the press to the hover handler with the same arguments.
            pnlExtractView_MouseHovered(e, tE)
        End If
    End Sub

    ''' <summary>
    ''' Ends a stroke or drag: grows traced strokes, clears the per-stroke flags, stores the
    ''' trajectory and pushes one undo step.
    ''' </summary>
    Private Sub pnlExtractView_UsrMouseUp(e As System.Windows.Forms.MouseEventArgs, tE As System.Drawing.Point) Handles pnlExtractView.UsrMouseUp
        Dim Ex As Integer
        Dim Ey As Integer

        Dim n As Integer
        Dim tXO As Integer
        Dim tYO As Integer
        Dim alpha As Single
        Dim selectedNodes As List(Of Point) = Nothing
        Dim influenceNodes As List(Of Point) = Nothing

        Dim derivedColor As Color
        Dim supportRed As Integer
        Dim supportGreen As Integer
        Dim supportBlue As Integer

        'Flush the current undo menu item
        Dim oneUndoMenu As undoItem

        ' Ends a vertex drag by returning to the tool that was active before it.
        If currentAction = actionList.draggingVertex Then
            'Reset the original action after node move
            currentAction = lastAction
        End If

        'Lock the picture box control (to ensure no dot drawing code is run in the mean time)
        alpha = hScrInkMix.value / 100
        While bmpMustUpdate
            My.Application.DoEvents()
        End While
        While stackLock
            My.Application.DoEvents()
        End While
        stackLock = True

        ' Queued actions and points from the stroke are dropped before the workspace is finalised.
        If Not IsNothing(actionStack) Then
            actionStack.Clear()
            pointStack.Clear()
        End If

        'Unlock locked pixels
        If Not IsNothing(lockedPixels) Then
            ' For tracing, each locked pixel's neighbourhood is grown; for every tool the lock bit
            ' is cleared afterwards.
            For Each p In lockedPixels
                If currentAction = actionList.inkTrace Then
                    tXO = -1
                    For Ex = p.X - 1 To p.X + 1
                        tYO = -1
                        For Ey = p.Y - 1 To p.Y + 1
                            ' tXO*tXO + tYO*tYO < 2 keeps the centre and its four orthogonal
                            ' neighbours: diagonals give 1 + 1 = 2 and are excluded.
                            If Ex > -1 And Ex < gExtract.inkSource.width And
                            Ey > -1 And Ey < gExtract.inkSource.height And
                            tXO * tXO + tYO * tYO < 2 Then
                                'Create one undo item for the pixel modification
                                n = gExtract.inkWorkSpace(Ex, Ey)
                                ' &H100 marks a pixel already handled in these passes, so a
                                ' neighbour shared by two locked pixels is changed and recorded
                                ' once.
                                If (n And &H100) = 0 Then
                                    oneUndoMenu = Nothing
                                    ' Pixels still carrying &H80 were recorded by
                                    ' SamplePixelModify, so only pixels outside the stroke get a
                                    ' new undo entry.
                                    If ((n And &H80) = 0) Then
                                        oneUndoMenu = New undoItem(Ex, Ey, n)
                                        currentUndoAction.Add(oneUndoMenu)
                                    End If

                                    'The isolated dots MUST be traced as outlines
                                    If (n And &H7) = &H0 Then
                                        gExtract.inkWorkSpace(Ex, Ey) =
                                            (gExtract.inkWorkSpace(Ex, Ey) And &HFFFFFFFA) Or
                                            &H2 Or &H100
                                    Else
                                        gExtract.inkWorkSpace(Ex, Ey) =
                                            (gExtract.inkWorkSpace(Ex, Ey) And &HFFFFFFFC) Or
                                            &H4 Or &H100
                                    End If

                                    ' Pixels changed in this pass seed the second, wider ring.
                                    If IsNothing(selectedNodes) Then selectedNodes = New List(Of Point)
                                    selectedNodes.Add(New Point(Ex, Ey))

                                    Select Case gExtract.inkWorkSpace(Ex, Ey) And &H7
                                        Case &H0
                                            derivedColor = supportColor
                                        Case &H1
                                            derivedColor = inkBoundaryColor
                                        Case &H2
                                            derivedColor = inkEdgeColor
                                        Case &H4
                                            derivedColor = inkInnerColor
                                    End Select

                                    supportRed = alpha * derivedColor.R + (1 - alpha) * gExtract.image.GetPixel(Ex, Ey).R
                                    supportGreen = alpha * derivedColor.G + (1 - alpha) * gExtract.image.GetPixel(Ex, Ey).G
                                    supportBlue = alpha * derivedColor.B + (1 - alpha) * gExtract.image.GetPixel(Ex, Ey).B

                                    pnlExtractView.SetPixel(Ex, Ey, Color.FromArgb(255, supportRed, supportGreen, supportBlue))
                                End If
                            End If
                            tYO += 1
                        Next
                        tXO += 1
                    Next
                End If
                ' The lock bit is cleared only after the pixel's neighbourhood is done, so locked
                ' pixels later in the list still carry &H80 and get no second undo entry.
                gExtract.inkWorkSpace(p.X, p.Y) =
                        gExtract.inkWorkSpace(p.X, p.Y) And &HFFFFFF7F
            Next
            lockedPixels.Clear()
        End If

        'Now, if we created selected nodes, also prepare the influence nodes
        If Not IsNothing(selectedNodes) Then
            ' Second ring over the full 3x3 block, diagonals included, skipping pixels flagged
            ' &H100 by the first pass: paper becomes boundary, boundary becomes edge, and any
            ' other class becomes inner. For a single traced pixel on paper the result is an inner
            ' centre, four edge neighbours and boundary pixels around them.
            For Each p In selectedNodes
                For Ex = p.X - 1 To p.X + 1
                    For Ey = p.Y - 1 To p.Y + 1
                        If Ex > -1 And Ex < gExtract.inkSource.width And
                            Ey > -1 And Ey < gExtract.inkSource.height Then
                            n = gExtract.inkWorkSpace(Ex, Ey)
                            If (n And &H100) = 0 Then
                                oneUndoMenu = Nothing
                                If ((n And &H80) = 0) Then
                                    oneUndoMenu = New undoItem(Ex, Ey, n)
                                    currentUndoAction.Add(oneUndoMenu)
                                End If

                                n = n And &H7
                                Select Case n
                                    Case &H0
                                        ' &HFFFFFFF9 clears bits 1 and 2 before setting bit 0.
                                        gExtract.inkWorkSpace(Ex, Ey) =
                                            (gExtract.inkWorkSpace(Ex, Ey) And &HFFFFFFF9) Or
                                            &H1 Or &H100
                                    Case &H1
                                        gExtract.inkWorkSpace(Ex, Ey) =
                                            (gExtract.inkWorkSpace(Ex, Ey) And &HFFFFFFFA) Or
                                            &H2 Or &H100
                                    Case Else
                                        gExtract.inkWorkSpace(Ex, Ey) =
                                            (gExtract.inkWorkSpace(Ex, Ey) And &HFFFFFFFC) Or
                                            &H4 Or &H100
                                End Select

                                If IsNothing(influenceNodes) Then influenceNodes = New List(Of Point)
                                influenceNodes.Add(New Point(Ex, Ey))

                                Select Case gExtract.inkWorkSpace(Ex, Ey) And &H7
                                    Case &H0
                                        derivedColor = supportColor
                                    Case &H1
                                        derivedColor = inkBoundaryColor
                                    Case &H2
                                        derivedColor = inkEdgeColor
                                    Case &H4
                                        derivedColor = inkInnerColor
                                End Select

                                supportRed = alpha * derivedColor.R + (1 - alpha) * gExtract.image.GetPixel(Ex, Ey).R
                                supportGreen = alpha * derivedColor.G + (1 - alpha) * gExtract.image.GetPixel(Ex, Ey).G
                                supportBlue = alpha * derivedColor.B + (1 - alpha) * gExtract.image.GetPixel(Ex, Ey).B

                                pnlExtractView.SetPixel(Ex, Ey, Color.FromArgb(255, supportRed, supportGreen, supportBlue))
                            End If
                        End If
                    Next
                Next
            Next
        End If
        ' &H100 is cleared on both lists so the next stroke starts with no pixel marked as
        ' handled.
        If Not IsNothing(selectedNodes) Then
            For Each p In selectedNodes
                gExtract.inkWorkSpace(p.X, p.Y) =
                       gExtract.inkWorkSpace(p.X, p.Y) And &HFFFFFEFF
            Next
        End If

        If Not IsNothing(influenceNodes) Then
            For Each p In influenceNodes
                gExtract.inkWorkSpace(p.X, p.Y) =
                         gExtract.inkWorkSpace(p.X, p.Y) And &HFFFFFEFF
            Next
        End If


        'Modifications to the trajectory triggers backup
        If Not IsNothing(currentInkTrajectory) Then
            If currentInkTrajectory.Count > 1 Then
                currentInkTrajectory.Item(currentInkTrajectory.Count - 1).x = pnlExtractView.tEF.X
                currentInkTrajectory.Item(currentInkTrajectory.Count - 1).y = pnlExtractView.tEF.Y
                currentInkTrajectory.Item(currentInkTrajectory.Count - 1).status = 4
            End If

            'Add the updated ink trajectory to the undo stack
            If IsNothing(inkTrajectory) Then inkTrajectory = New List(Of List(Of inkPathItem))
            Dim s As New List(Of inkPathItem)
            For Each d In currentInkTrajectory
                s.Add(d)
            Next
            inkTrajectory.Add(s)
            currentInkTrajectory = Nothing
            inkPathMustRefresh = True
        End If

        If Not IsNothing(currentUndoAction) Then
            If currentUndoAction.Count > 0 Then
                'Add the undo item to the undo stack
                ' The entries are copied into a new list before currentUndoAction is cleared, so
                ' the pushed entry keeps them. A stroke that changed no pixel pushes nothing.
                Dim undoDump(currentUndoAction.Count - 1) As undoItem
                currentUndoAction.CopyTo(undoDump)
                Dim newAction As New List(Of undoItem)
                newAction.AddRange(undoDump)
                UndoSetPush(newAction)
                currentUndoAction.Clear()
                btnUndo.Enabled = True
            End If
        End If


        ' Resets the live path flag that SamplePixelModify sets while a trajectory is recorded.
        currentInkPathRefresh = False

        'Release picture box lock
        stackLock = False
    End Sub

    Private Sub mnuInkRestoreAll_Click(sender As System.Object, e As System.EventArgs) Handles mnuInkRestoreAll.Click
        ' Replaces the whole workspace, flags included, with a clone of the source, then repaints
        ' through the mix handler.
        gExtract.inkWorkSpace = gExtract.inkSource.clone()
        hScrInkMix_ValueChosen(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The three fade tools differ only in status text, icon and currentBrushWidth (1, 2 or 3);
    ''' each raises the mix to at least 50, which is alpha 0.5 in the blend, and sets the cross
    ''' cursor.
    ''' </summary>
    Private Sub mnuInkFade1_Click(sender As System.Object, e As System.EventArgs) Handles mnuInkFadeThin.Click
        tslCurrentFunction.Text = modLanguages.apiMessages_1530
        btnStatus.Text = tslCurrentFunction.Text
        btnStatus.Image = My.Resources.grp_inkFade1Point
        If hScrInkMix.value < 50 Then hScrInkMix.value = 50
        pnlExtractView.Cursor = Cursors.Cross
        currentAction = actionList.inkFade
        currentBrushWidth = 1
    End Sub

    ''' <summary>
    ''' Medium fade, with brush width 2.
    ''' </summary>
    Private Sub mnuInkFade2_Click(sender As System.Object, e As System.EventArgs) Handles mnuInkFadeMedium.Click
        tslCurrentFunction.Text = modLanguages.apiMessages_1531
        btnStatus.Text = tslCurrentFunction.Text
        btnStatus.Image = My.Resources.grp_inkFade2Points
        If hScrInkMix.value < 50 Then hScrInkMix.value = 50
        pnlExtractView.Cursor = Cursors.Cross
        currentAction = actionList.inkFade
        currentBrushWidth = 2
    End Sub

    ''' <summary>
    ''' Wide fade, with brush width 3.
    ''' </summary>
    Private Sub mnuInkFade3_Click(sender As System.Object, e As System.EventArgs) Handles mnuInkFadeWide.Click
        tslCurrentFunction.Text = modLanguages.apiMessages_1532
        btnStatus.Text = tslCurrentFunction.Text
        btnStatus.Image = My.Resources.grp_inkFade3Points
        If hScrInkMix.value < 50 Then hScrInkMix.value = 50
        pnlExtractView.Cursor = Cursors.Cross
        currentAction = actionList.inkFade
        currentBrushWidth = 3
    End Sub

    ''' <summary>
    ''' The three trace tools follow the fade pattern but select inkTrace, which turns painted
    ''' pixels into inner ink; width 1 here.
    ''' </summary>
    Private Sub mnuInkSetThin_Click(sender As System.Object, e As System.EventArgs) Handles mnuInkSetThin.Click
        tslCurrentFunction.Text = modLanguages.apiMessages_1210
        btnStatus.Text = tslCurrentFunction.Text
        btnStatus.Image = My.Resources.grp_inkAdd
        If hScrInkMix.value < 50 Then hScrInkMix.value = 50
        pnlExtractView.Cursor = Cursors.Cross
        currentAction = actionList.inkTrace
        currentBrushWidth = 1
    End Sub

    ''' <summary>
    ''' Medium trace, with brush width 2.
    ''' </summary>
    Private Sub mnuInkSetMedium_Click(sender As System.Object, e As System.EventArgs) Handles mnuInkSetMedium.Click
        tslCurrentFunction.Text = modLanguages.apiMessages_1211
        btnStatus.Text = tslCurrentFunction.Text
        btnStatus.Image = My.Resources.grp_inkAddMedium
        If hScrInkMix.value < 50 Then hScrInkMix.value = 50
        pnlExtractView.Cursor = Cursors.Cross
        currentAction = actionList.inkTrace
        currentBrushWidth = 2
    End Sub

    ''' <summary>
    ''' Wide trace, with brush width 3.
    ''' </summary>
    Private Sub mnuInkSetWide_Click(sender As System.Object, e As System.EventArgs) Handles mnuInkSetWide.Click
        tslCurrentFunction.Text = modLanguages.apiMessages_1212
        btnStatus.Text = tslCurrentFunction.Text
        btnStatus.Image = My.Resources.grp_inkAddWide
        If hScrInkMix.value < 50 Then hScrInkMix.value = 50
        pnlExtractView.Cursor = Cursors.Cross
        currentAction = actionList.inkTrace
        currentBrushWidth = 3
    End Sub

    Private Sub btnSettings_Click(sender As Object, e As EventArgs) Handles btnSettings.Click
        ' Toggles the colour settings panel.
        pnlSettings.Visible = Not pnlSettings.Visible
    End Sub

    ''' <summary>
    ''' Paper colour is used for class 0 pixels. The dialog opens on the current colour; only OK
    ''' stores the choice, updates the swatch and repaints, and cancel leaves everything unchanged.
    ''' </summary>
    Private Sub lblPaperColor_Click(sender As Object, e As EventArgs) Handles lblPaperColor.Click
        dlgColor.Color = supportColor
        Dim v As DialogResult = dlgColor.ShowDialog()
        If v = Windows.Forms.DialogResult.OK Then
            supportColor = dlgColor.Color
            lblPaperColor.BackColor = dlgColor.Color
            hScrInkMix_ValueChosen(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the class 1 colour.
    ''' </summary>
    Private Sub lblBoundaryColor_Click(sender As Object, e As EventArgs) Handles lblBoundaryColor.Click
        dlgColor.Color = inkBoundaryColor
        Dim v As DialogResult = dlgColor.ShowDialog()
        If v = Windows.Forms.DialogResult.OK Then
            inkBoundaryColor = dlgColor.Color
            lblBoundaryColor.BackColor = dlgColor.Color
            hScrInkMix_ValueChosen(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the class 2 colour.
    ''' </summary>
    Private Sub lblEdgeColor_Click(sender As Object, e As EventArgs) Handles lblEdgeColor.Click
        dlgColor.Color = inkEdgeColor
        Dim v As DialogResult = dlgColor.ShowDialog()
        If v = Windows.Forms.DialogResult.OK Then
            inkEdgeColor = dlgColor.Color
            lblEdgeColor.BackColor = dlgColor.Color
            hScrInkMix_ValueChosen(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the class 4 colour.
    ''' </summary>
    Private Sub lblInnerColor_Click(sender As Object, e As EventArgs) Handles lblInnerColor.Click
        dlgColor.Color = inkInnerColor
        Dim v As DialogResult = dlgColor.ShowDialog()
        If v = Windows.Forms.DialogResult.OK Then
            inkInnerColor = dlgColor.Color
            lblInnerColor.BackColor = dlgColor.Color
            hScrInkMix_ValueChosen(Nothing, Nothing)
        End If
    End Sub

End Class
