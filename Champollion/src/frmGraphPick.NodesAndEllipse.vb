' Edits the ink trajectory, a list of strokes that each hold a list of inkPathItem nodes, from
' menu commands, and runs a small ellipse editor panel for one node. Nodes whose status has bit 8
' set drive erasing, cutting, linking, centring and the ellipse editor. Stroke edits finish by
' setting inkPathMustRefresh before calling pnlExtractView.Refresh, because the refresh paints at
' once. mnuPointModify_Click fills the sliders from the first flagged node and keeps a cloned
' backup. Validation drops that backup and cancel restores it. Slider changes only set
' elMustUpdate, while EllipseDraw and pctEllipse_MouseDown share one geometry, so drawn handles
' and hit areas line up.
Imports ChpExt.ChpExtUtils

Partial Public Class frmGraphPick
    Inherits System.Windows.Forms.Form

    ' gExtract validation can be done on a working copy

    ' ellipse values update

    Private Sub UnselectAllNodes()

        ' Clears selection on every node of every stroke. A node not yet inside inkTrajectory,
        ' such as one just created, keeps its state.
        For Each myPath As List(Of inkPathItem) In inkTrajectory
            For Each myNode As inkPathItem In myPath
                myNode.NodeUnselect()
            Next
        Next

    End Sub

    ' add a node to the selected ink
    Private Sub mnuNodeAdd_Click(sender As Object, e As EventArgs) Handles mnuNodeAdd.Click

        ' get current point
        Dim iPoint As New inkPathItem(CDbl(pnlExtractView.tEF.X), CDbl(pnlExtractView.tEF.Y), 3)
        ' The new node is selected before UnselectAllNodes runs and keeps that selection because
        ' it is inserted only afterwards. Moving the Insert above UnselectAllNodes would clear it
        ' too.
        iPoint.NodeSelect()
        UnselectAllNodes()

        ' get ink node under mouse, insert new point there
        Dim WhichInk As selectedInkItem
        Dim myStroke As List(Of inkPathItem)
        Dim insertPoint As Integer
        ' WhichNodeIsSelected gives the stroke and the pair of nodes under the current point, and
        ' its stroke index picks the list to change.
        WhichInk = WhichNodeIsSelected(pnlExtractView.tEF)
        myStroke = inkTrajectory.Item(WhichInk.inkStrokeIndex)
        ' Inserting at the larger of the two node indices puts the new point between them. With
        ' nodes 4 and 5, in either order, it goes in at 5 and pushes the old node 5 to index 6.
        If WhichInk.inkFirstNodeIndex > WhichInk.inkSecondNodeIndex Then
            insertPoint = WhichInk.inkFirstNodeIndex
        Else
            insertPoint = WhichInk.inkSecondNodeIndex
        End If
        myStroke.Insert(insertPoint, iPoint)

        ' force refresging ink trajectory
        inkPathMustRefresh = True
        pnlExtractView.Refresh()

    End Sub

    ' erase ink manually
    Private Sub mnuNodeErase_Click(sender As Object, e As EventArgs) Handles mnuNodeErase.Click

        Dim myStroke As List(Of inkPathItem)
        Dim i As Integer
        i = 0
        ' erase any detected error in the ink
        Dim eInk As New List(Of List(Of inkPathItem))
        Dim eStroke As List(Of inkPathItem)
        For Each myStroke In inkTrajectory

            eStroke = New List(Of inkPathItem)
            For Each myPath As inkPathItem In myStroke
                If (myPath.status And 8) = 0 Then
                    eStroke.Add(myPath)
                End If
            Next
            If eStroke.Count > 0 Then
                eInk.Add(eStroke)
            End If

            i += 1
        Next
        ' When a stroke was dropped, the strokes after it move down, so a stroke index kept from
        ' before, such as selectedInkNode.inkStrokeIndex, can now name a different stroke.
        inkTrajectory = eInk

        ' force refresging ink trajectory
        inkPathMustRefresh = True
        pnlExtractView.Refresh()

    End Sub


    ''' <summary>
    ''' Does the same clearing as UnselectAllNodes, then asks for a repaint.
    ''' </summary>
    Private Sub mnuNodeUnselect_Click(sender As Object, e As EventArgs) Handles mnuNodeUnselect.Click

        For Each myPath As List(Of inkPathItem) In inkTrajectory
            For Each myNode As inkPathItem In myPath
                myNode.NodeUnselect()
            Next
        Next

        ' force refresging ink trajectory
        inkPathMustRefresh = True
        pnlExtractView.Refresh()
    End Sub

    Private Sub mnuStrokeDelete_Click(sender As Object, e As EventArgs) Handles mnuStrokeDelete.Click

        Try
            ' Removes the whole stroke named by selectedInkNode. An index out of range throws, the
            ' Catch logs it at level 1, and the trajectory and view stay as they were.
            Dim myInkNode As Integer = selectedInkNode.inkStrokeIndex
            inkTrajectory.RemoveAt(myInkNode)

            ' force refresging ink trajectory
            inkPathMustRefresh = True
            pnlExtractView.Refresh()
        Catch ex As Exception
            LogAddEntry("mnuStrokeDelete_Click Exception: " & ex.Message, 1)
        End Try

    End Sub

    ' Cuts a node, segmenting the underlying stroke
    Private Sub mnuStrokeCut_Click(sender As Object, e As EventArgs) Handles mnuStrokeCut.Click

        ' Splits the selected stroke at its first node with bit 8 set. That node ends the first
        ' part and the node after it starts the second. Example: six nodes flagged at index 2 give
        ' parts made of nodes 0–2 and 3–5.
        Dim myInkStroke1 As New List(Of inkPathItem)
        Dim myInkStroke2 As New List(Of inkPathItem)
        Dim iPos As Integer

        ' search for errored nodes, and cut the original stroke
        Dim isErrored As Boolean
        Dim firstErroredNode As Integer
        isErrored = False
        firstErroredNode = 0
        ' firstErroredNode ends as the index of the flagged node, or as the stroke's Count when no
        ' node is flagged. In that case the copy loop below starts past the end.
        For Each myPoint As inkPathItem In inkTrajectory(selectedInkNode.inkStrokeIndex)
            ' Cuts from first error
            myInkStroke1.Add(myPoint)

            If (myPoint.status And 8) > 0 Then
                isErrored = True
                Exit For
            End If

            firstErroredNode += 1
        Next


        ' Needs a flagged node before the last one, or the second list stays empty and nothing
        ' is cut.
        iPos = firstErroredNode + 1
        While iPos <= inkTrajectory(selectedInkNode.inkStrokeIndex).Count - 1
            myInkStroke2.Add(inkTrajectory(selectedInkNode.inkStrokeIndex).Item(iPos))
            iPos += 1
        End While
        ' On this exit the original stroke is left untouched.
        If myInkStroke2.Count = 0 Then Exit Sub

        ' set first and last point as start and finish
        myInkStroke1(0).status = inkPathItem.pointStatus.start
        ' Assigning status replaces the whole value, so the cut node's bit 8 is overwritten by
        ' finish. With the flag at index 0, the first part has one node, which gets start and then
        ' finish, so finish wins.
        myInkStroke1(myInkStroke1.Count - 1).status = inkPathItem.pointStatus.finish
        myInkStroke2(0).status = inkPathItem.pointStatus.start
        myInkStroke2(myInkStroke2.Count - 1).status = inkPathItem.pointStatus.finish

        ' remove former state line and add new stroke lines
        inkTrajectory.RemoveAt(selectedInkNode.inkStrokeIndex)
        ' Both parts go to the end of inkTrajectory, not back to the old position. Strokes after
        ' the cut one move down one index, and the two parts take the last two places.
        inkTrajectory.Add(myInkStroke1)
        inkTrajectory.Add(myInkStroke2)

        ' force refresging ink trajectory
        inkPathMustRefresh = True
        pnlExtractView.Refresh()

    End Sub

    ' Link two ink strokes
    Private Sub mnuStrokeLink_Click(sender As Object, e As EventArgs) Handles mnuStrokeLink.Click

        ' selected stroke
        Dim selStrokeIdx As Integer
        Dim selStrokeDir As Integer
        ' selStrokeDir holds the selected node index. A value of 0 joins at the selected stroke's
        ' start, and any other value joins at its end.
        selStrokeIdx = selectedInkNode.inkStrokeIndex
        selStrokeDir = selectedInkNode.inkFirstNodeIndex

        ' linked stroke
        Dim nStroke As Integer
        Dim myStroke As List(Of inkPathItem)
        Dim noIdx As Integer
        Dim noDir As Integer
        Dim sPath As inkPathItem
        nStroke = 0
        noIdx = -1
        ' The search skips the selected stroke, so a stroke cannot link to itself. Every other
        ' stroke needs at least one node for Item(0) to work.
        For Each myStroke In inkTrajectory

            ' search for a node
            If nStroke <> selStrokeIdx Then
                ' And 8 tests the flag bit. A match on a first node ends
                ' the search. A match only on a last node is recorded and can be replaced by a
                ' later stroke.
                If (myStroke.Item(0).status And 8) <> 0 Then
                    noIdx = nStroke
                    noDir = 0
                    Exit For
                ElseIf (myStroke.Item(myStroke.Count - 1).status And 8) <> 0 Then
                    noIdx = nStroke
                    noDir = myStroke.Count - 1
                End If
            End If
            nStroke += 1
        Next
        ' No other stroke has a flagged end, so nothing changes.
        If noIdx < 0 Then Exit Sub

        ' link strokes
        If selStrokeDir = 0 Then

            ' link at the beginning
            If noDir = 0 Then
                ' link both beginnings
                For Each sPath In inkTrajectory.Item(noIdx)
                    ' Inserting each node at 0 reverses the other stroke, so its first node lands
                    ' next to the selected start. [A,B] joined with [X,Y,Z] gives [Z,Y,X,A,B].
                    inkTrajectory.Item(selStrokeIdx).Insert(0, sPath)
                Next
            Else
                ' link the end to the beginning
                For nStroke = inkTrajectory.Item(noIdx).Count - 1 To 0 Step -1
                    ' Walking backwards while inserting at 0 keeps the original order, so its last
                    ' node meets the selected start: [X,Y,Z,A,B]. nStroke is reused here as a node
                    ' counter.
                    inkTrajectory.Item(selStrokeIdx).Insert(0, inkTrajectory.Item(noIdx).Item(nStroke))
                Next

            End If
        Else
            ' link to the end
            If noDir = 0 Then
                ' link the beginning to the end
                For Each sPath In inkTrajectory.Item(noIdx)
                    ' Appends in order, so the other stroke's first node follows the selected end:
                    ' [A,B,X,Y,Z].
                    inkTrajectory.Item(selStrokeIdx).Add(sPath)
                Next
            Else
                ' link both ends
                For nStroke = inkTrajectory.Item(noIdx).Count - 1 To 0 Step -1
                    ' Appends backwards, so the other stroke's last node follows the selected end:
                    ' [A,B,Z,Y,X].
                    inkTrajectory.Item(selStrokeIdx).Add(inkTrajectory.Item(noIdx).Item(nStroke))
                Next
            End If

        End If

        ' update start and finish
        nStroke = 0
        ' Each node of the merged stroke gets a fresh status: start first, finish last and medium
        ' for the rest. This overwrites whatever status, flags included, the nodes carried before.
        For Each sPath In inkTrajectory.Item(selStrokeIdx)

            If nStroke = 0 Then
                sPath.status = inkPathItem.pointStatus.start
            ElseIf nStroke = inkTrajectory.Item(selStrokeIdx).Count - 1 Then
                sPath.status = inkPathItem.pointStatus.finish
            Else
                sPath.status = inkPathItem.pointStatus.medium
            End If
            nStroke += 1

        Next

        ' delete originally linked stroke
        inkTrajectory.RemoveAt(noIdx)

        ' force refresgingink trajectory
        inkPathMustRefresh = True
        ' The other stroke is removed only after the merge, since its index noIdx is used until
        ' then. When noIdx is below selStrokeIdx, the merged stroke moves down one place.
        pnlExtractView.Refresh()

    End Sub

    ' center one node at the center of underlying movement
    Private Sub mnuNodeCenter_Click(sender As Object, e As EventArgs) Handles mnuNodeCenter.Click


        Dim oPoint As PointF
        Dim tStroke As Integer
        Dim tNode As Integer

        ' Clones every node into tInk first. Flagged nodes are moved in the copy while
        ' GetBestInkCenteredPosition keeps reading the unchanged inkTrajectory, so neighbours that
        ' are also flagged are measured at their original places.
        Dim tInk As New List(Of List(Of inkPathItem))
        Dim tInkItem As inkPathItem
        Dim tStrokeItem As List(Of inkPathItem)
        tStroke = 0
        For Each myStroke As List(Of inkPathItem) In inkTrajectory
            tNode = 0
            tStrokeItem = New List(Of inkPathItem)
            For Each myNode As inkPathItem In myStroke
                tInkItem = myNode.Clone()
                tStrokeItem.Add(tInkItem)
                tNode += 1
            Next
            tInk.Add(tStrokeItem)
            tStroke += 1
        Next

        tStroke = 0
        For Each myStroke As List(Of inkPathItem) In inkTrajectory
            tNode = 0
            For Each myNode As inkPathItem In myStroke
                ' Only nodes with bit 8 set move. tStroke and tNode count positions so that the
                ' same indices address the copy.
                If (myNode.status And 8) <> 0 Then

                    oPoint = GetBestInkCenteredPosition(tNode, tStroke)

                    ' set Weight of center Node
                    tInk(tStroke)(tNode).x = oPoint.X
                    tInk(tStroke)(tNode).y = oPoint.Y
                End If
                tNode += 1
            Next
            tStroke += 1
        Next


        ' The copy replaces the trajectory in one step, once every position has been computed.
        inkTrajectory = tInk

        ' force refresging ink trajectory
        inkPathMustRefresh = True
        pnlExtractView.Refresh()

    End Sub

    ' Get center of mass centered on th underlying ink stroke at a specific node
    Private Function GetBestInkCenteredPosition(ByVal inkNodeNumber As Integer, ByVal inkStrokeNumber As Integer) As PointF

        ' Scans a short line across the stroke at one node and scores each sample by weighted ink
        ' in the 5×5 pixels of gExtract.inkWorkSpace around it. When the score later falls below
        ' half the best, the candidate kept is the one through which the stroke runs straightest.
        Dim oPdf As PointF
        Dim pdfNode As PointF

        ' Both vectors start as the node's own position, so at a stroke end the missing neighbour
        ' leaves that position in its vector.
        Dim inkOlder As PointF = inkTrajectory.Item(inkStrokeNumber).Item(inkNodeNumber).GetPoint()
        Dim inkNewer As PointF = inkTrajectory.Item(inkStrokeNumber).Item(inkNodeNumber).GetPoint()
        Dim normalOlder As Single
        Dim normalNewer As Single
        Dim linkPoint As PointF
        Dim ImgDensity As Single
        Dim ImgShift As Single
        Dim Weight As Single
        Dim xWorkingPoint As Single
        Dim xiWP As Single
        Dim yiWP As Single
        Dim XY As PointF
        Dim distMax As Single
        Dim dMin As Single
        Dim iRadius As Single
        Dim dNode As Single
        Dim dNodeRadius As Single
        Dim dNodeShift As Single
        Dim pixelValue As Integer

        Dim oLimitInkPosition As New List(Of PointF)

        ' get orientation (vertical/horizontal)
        If inkNodeNumber > 0 Then
            ' inkOlder points from the previous node to this node, and inkNewer from the next node
            ' to this node, so both point at the node.
            inkOlder = New PointF(inkTrajectory.Item(inkStrokeNumber).Item(inkNodeNumber).x - inkTrajectory.Item(inkStrokeNumber).Item(inkNodeNumber - 1).x,
                        inkTrajectory.Item(inkStrokeNumber).Item(inkNodeNumber).y - inkTrajectory.Item(inkStrokeNumber).Item(inkNodeNumber - 1).y)
        End If
        If inkNodeNumber < inkTrajectory.Item(inkStrokeNumber).Count - 1 Then
            inkNewer = New PointF(inkTrajectory.Item(inkStrokeNumber).Item(inkNodeNumber).x - inkTrajectory.Item(inkStrokeNumber).Item(inkNodeNumber + 1).x,
                      inkTrajectory.Item(inkStrokeNumber).Item(inkNodeNumber).y - inkTrajectory.Item(inkStrokeNumber).Item(inkNodeNumber + 1).y)
        End If

        ' normalize inkOlder vector to get older normal
        normalOlder = Math.Sqrt(inkOlder.X * inkOlder.X + inkOlder.Y * inkOlder.Y)
        ' normalOlder and normalNewer keep the two segment lengths after the vectors are scaled to
        ' unit length. A zero-length vector stays zero.
        If normalOlder > 0 Then
            inkOlder.X = inkOlder.X / normalOlder
            inkOlder.Y = inkOlder.Y / normalOlder
        End If

        ' normalize inkNewer vector to get newer normal
        normalNewer = Math.Sqrt(inkNewer.X * inkNewer.X + inkNewer.Y * inkNewer.Y)
        If normalNewer > 0 Then
            inkNewer.X = inkNewer.X / normalNewer
            inkNewer.Y = inkNewer.Y / normalNewer
        End If

        ' get maximum distance from node
        iRadius = CSng(2 * Math.Sqrt(normalOlder * normalNewer))
        ' vertical line 
        If inkOlder.X = inkNewer.X Then
            inkOlder.X = inkOlder.X * 1
            inkNewer.X = inkNewer.X * 1
        End If

        ' get normal line
        linkPoint = New PointF(inkOlder.X + inkNewer.X, inkOlder.Y + inkNewer.Y)
        ' Adding two unit vectors that both point into the node gives the bisector of the turn,
        ' which crosses the stroke. normalOlder is reused for its length, from 0 on a straight run
        ' to 2 on a full reversal.
        normalOlder = Math.Sqrt(linkPoint.X * linkPoint.X + linkPoint.Y * linkPoint.Y)


        If normalOlder > 0 Then
            linkPoint.X = linkPoint.X / normalOlder
            linkPoint.Y = linkPoint.Y / normalOlder
        Else
            ' case node is reduced to a point in aligned nodes
            If inkOlder.Y = 0.0 Then inkOlder.Y = Single.Epsilon
            ' On a straight run the sum vanishes, so (1, -x/y) is used instead. Its dot product
            ' with inkOlder is x - x = 0, so it is perpendicular to the stroke. A zero Y is
            ' replaced by Single.Epsilon to keep the divisor nonzero.
            linkPoint.X = 1
            linkPoint.Y = -inkOlder.X / inkOlder.Y
            normalOlder = Math.Sqrt(linkPoint.X * linkPoint.X + linkPoint.Y * linkPoint.Y)
            linkPoint.X = linkPoint.X / normalOlder
            linkPoint.Y = linkPoint.Y / normalOlder
        End If


        ' get best point on this line
        If iRadius < 4 Then iRadius = 4
        ' iRadius is twice the geometric mean of the segment lengths, so lengths 4 and 9 give 12,
        ' with a floor of 4. The scan runs over that span starting at ImgDensity, which lies
        ' between -iRadius/2 and -iRadius/4 as Atan(5n)/π grows from 0 toward 1/2. Example:
        ' iRadius 4 with normalOlder 1 scans from -1.13 to 2.87.
        ImgDensity = CSng(-iRadius * (1 - Math.Atan(5 * normalOlder) / Math.PI) / 2)
        ImgShift = ImgDensity + iRadius
        ' The step is a twentieth of the span, which gives about 21 samples.
        Weight = iRadius / 20
        XY = New PointF()
        distMax = 0
        ' If no sample scores above 0, the node's own point is returned unchanged.
        oPdf = inkTrajectory.Item(inkStrokeNumber).Item(inkNodeNumber).GetPoint()
        For xWorkingPoint = ImgDensity To ImgShift Step Weight
            ' Each sample lies at the node plus t times linkPoint.
            XY.X = CSng(linkPoint.X * xWorkingPoint + inkTrajectory.Item(inkStrokeNumber).Item(inkNodeNumber).x)
            XY.Y = CSng(linkPoint.Y * xWorkingPoint + inkTrajectory.Item(inkStrokeNumber).Item(inkNodeNumber).y)
            pdfNode = New PointF(XY.X, XY.Y)

            ' get exact X and Y position
            xiWP = CSng(XY.X - Math.Round(XY.X))
            ' xiWP and yiWP keep the fraction lost by rounding, between -0.5 and 0.5, which shifts
            ' the weights below.
            yiWP = CSng(XY.Y - Math.Round(XY.Y))

            ' round to ckeck ink
            XY.X = Math.Round(XY.X)
            XY.Y = Math.Round(XY.Y)

            ' check for margin exceed
            If XY.X < 0 Then XY.X = 0
            If XY.X > gExtract.inkWorkSpace.width Then XY.X = gExtract.inkWorkSpace.width
            If XY.Y < 0 Then XY.Y = 0
            If XY.Y > gExtract.inkWorkSpace.height Then XY.Y = gExtract.inkWorkSpace.height

            dNodeShift = 0
            ' Two loops over 0..4 visit offsets -2..2 around the rounded centre. The weight is
            ' exp(-dx²-dy²) with the fractions added in. On an exact pixel the centre weighs 1, a
            ' side neighbour exp(-1), about 0.37, and a far corner exp(-8).
            For dMin = 0 To 4 Step 1

                For dNodeRadius = 0 To 4 Step 1
                    dNode = Math.Exp(-(dMin + xiWP - 2) * (dMin + xiWP - 2) - (dNodeRadius + yiWP - 2) * (dNodeRadius + yiWP - 2))
                    pixelValue = gExtract.inkWorkSpace(CInt(XY.X + dMin - 2), CInt(XY.Y + dNodeRadius - 2))
                    ' Each pixelStatus bit adds its own share: a quarter of the weight for start,
                    ' half for medium and all of it for finish. A pixel with several bits adds
                    ' their sum.
                    If (pixelValue And pixelStatus.start) > 0 Then
                        dNodeShift += dNode / 4
                    End If
                    If (pixelValue And pixelStatus.medium) > 0 Then
                        dNodeShift += dNode / 2
                    End If
                    If (pixelValue And pixelStatus.finish) > 0 Then
                        dNodeShift += dNode
                    End If
                Next

            Next

            ' A new best score moves oPdf to the exact, unrounded sample.
            If dNodeShift > distMax Then
                distMax = dNodeShift
                oPdf = New PointF(pdfNode.X, pdfNode.Y)
            Else
                ' Once the score falls below half the best, and the best exceeds 1, the current
                ' best point is stored as a limit, not this sample. The same point can be stored
                ' several times as the scan goes on.
                If dNodeShift < distMax / 2 And distMax > 1 Then
                    oLimitInkPosition.Add(New PointF(oPdf.X, oPdf.Y))
                End If
            End If

        Next


        Dim CenterDist As Single
        Dim MinCenterDist As Single
        ' Starting at Single.MaxValue lets the first limit always win. With no limits, the
        ' best-scoring sample stands.
        MinCenterDist = Single.MaxValue
        For Each Limit As PointF In oLimitInkPosition

            ' For each limit, the unit vectors from both neighbours to it are summed. A squared
            ' length of 0 means they point opposite ways, so the stroke runs straight through.
            ' Neighbours (0,0) and (10,0) give 0 for limit (5,0) and 2 for limit (5,5).
            inkOlder = New PointF(Limit.X, Limit.Y)
            inkNewer = New PointF(Limit.X, Limit.Y)
            If inkNodeNumber > 0 Then
                inkOlder = New PointF(Limit.X - inkTrajectory.Item(inkStrokeNumber).Item(inkNodeNumber - 1).x,
                            Limit.Y - inkTrajectory.Item(inkStrokeNumber).Item(inkNodeNumber - 1).y)
            End If
            If inkNodeNumber < inkTrajectory.Item(inkStrokeNumber).Count - 1 Then
                inkNewer = New PointF(Limit.X - inkTrajectory.Item(inkStrokeNumber).Item(inkNodeNumber + 1).x,
                          Limit.Y - inkTrajectory.Item(inkStrokeNumber).Item(inkNodeNumber + 1).y)
            End If

            ' normalize inkOlder vector to get older normal
            normalOlder = Math.Sqrt(inkOlder.X * inkOlder.X + inkOlder.Y * inkOlder.Y)
            If normalOlder > 0 Then
                inkOlder.X = inkOlder.X / normalOlder
                inkOlder.Y = inkOlder.Y / normalOlder
            End If

            ' normalize inkNewer vector to get newer normal
            normalNewer = Math.Sqrt(inkNewer.X * inkNewer.X + inkNewer.Y * inkNewer.Y)
            If normalNewer > 0 Then
                inkNewer.X = inkNewer.X / normalNewer
                inkNewer.Y = inkNewer.Y / normalNewer
            End If

            CenterDist = (inkOlder.X + inkNewer.X) * (inkOlder.X + inkNewer.X) + (inkOlder.Y + inkNewer.Y) * (inkOlder.Y + inkNewer.Y)

            If CenterDist < MinCenterDist Then
                MinCenterDist = CenterDist
                oPdf = Limit
            End If

        Next

        Return oPdf

    End Function

    Private Sub mnuPointModify_Click(sender As Object, e As EventArgs) Handles mnuPointModify.Click

        Dim isSelected As Boolean
        ' elStatus is reset so that no handle from an earlier edit stays active.
        elStatus = ellipseStatus.noAction
        ' Opens the panel in place of tabInfo whenever strokes exist, even with no flagged node.
        ' The sliders and the backup are set only when a flagged node is found.
        If Not IsNothing(inkTrajectory) Then

            ' switch to ellipse edition
            tabInfo.Visible = False
            pnlEllipse.Visible = True

            ' Set Ellipse Values
            Dim selectedNode As inkPathItem
            selectedNode = Nothing

            ' Takes the first node with bit 8 set, in stroke order. The inner Exit For leaves only
            ' the node loop, so isSelected is what ends the stroke loop.
            For Each oStroke As List(Of inkPathItem) In inkTrajectory
                For Each oNode As inkPathItem In oStroke
                    If (oNode.status And 8) <> 0 Then
                        isSelected = True
                        selectedNode = oNode
                        Exit For
                    End If
                Next
                If isSelected Then Exit For
            Next
            If isSelected Then
                Dim aspRatio As Single
                ' Size gets the larger side and the sign of the aspect tells which side that is.
                ' Width 20 and height 10 give ratio 0.5, inverted to 2, so aspect 10 and size 20.
                ' Width 10 and height 20 give aspect -10 and size 20. Equal sides give aspect 0.
                aspRatio = selectedNode.height / selectedNode.width
                If aspRatio < 1 Then
                    aspRatio = 1 / aspRatio
                    eslEllipseAspect.value = CDec((aspRatio - 1) * 10)
                    eslEllipseSize.value = CDec(selectedNode.width)
                Else
                    eslEllipseAspect.value = CDec((1 - aspRatio) * 10)
                    eslEllipseSize.value = CDec(selectedNode.height)
                End If
                eslEllipseOrientation.value = CDec(selectedNode.angle)

                ' save ellipse
                backInkTrajectory = New List(Of List(Of inkPathItem))
                ' The whole trajectory is cloned node by node so that btnEllipseCancel can put it
                ' back, while the live nodes remain in inkTrajectory for editing.
                For Each myStroke As List(Of inkPathItem) In inkTrajectory
                    Dim backStroke As New List(Of inkPathItem)
                    For Each myNode As inkPathItem In myStroke
                        backStroke.Add(myNode.Clone())
                    Next
                    backInkTrajectory.Add(backStroke)
                Next
            End If
        End If

    End Sub

    Private Sub btnEllipseValidation_Click(sender As Object, e As EventArgs) Handles btnEllipseValidation.Click

        ' Validation keeps the edited inkTrajectory and drops the backup, so a later cancel has
        ' nothing to restore.
        tabInfo.Visible = True
        pnlEllipse.Visible = False
        backInkTrajectory = Nothing

    End Sub

    Private Sub btnEllipseCancel_Click(sender As Object, e As EventArgs) Handles btnEllipseCancel.Click

        ' When no backup exists, as when no node was flagged on opening, cancel only switches the
        ' panels back.
        tabInfo.Visible = True
        pnlEllipse.Visible = False
        ' The strokes saved when the editor opened come back, with the node edited.
        If Not IsNothing(backInkTrajectory) Then
            inkTrajectory = backInkTrajectory
            backInkTrajectory = Nothing
            inkPathMustRefresh = True
            pnlExtractView.Refresh()
        End If

    End Sub

    Private Sub pnlEllipse_SizeChanged(sender As Object, e As EventArgs) Handles pnlEllipse.SizeChanged
        ' The picture box fills the panel apart from the scale slider's width on the right and the
        ' cancel button's height below, with a 16-pixel margin for each.
        pctEllipse.Width = pnlEllipse.Width - eslElScale.Width - 16
        pctEllipse.Height = pnlEllipse.Height - btnEllipseCancel.Height - 16
    End Sub

    Private Sub chkCalculatedInk_CheckedChanged(sender As Object, e As EventArgs) Handles chkCalculatedInk.CheckedChanged
        ' Keeps at least one of the two views on. Unchecking this box while chkInkTrajectory is
        ' off turns that box back on, which runs its own handler and repaint.
        If Not chkCalculatedInk.Checked And Not chkInkTrajectory.Checked Then
            chkInkTrajectory.Checked = True
        End If
    End Sub

    Private Sub chkInkTrajectory_CheckedChanged(sender As Object, e As EventArgs) Handles chkInkTrajectory.CheckedChanged
        ' This is the mirror rule. Setting chkCalculatedInk.Checked here runs the other handler,
        ' whose condition is then false, so the two do not loop.
        If Not chkCalculatedInk.Checked And Not chkInkTrajectory.Checked Then
            chkCalculatedInk.Checked = True
        End If
        ' Refresh paints synchronously, so the flag is set before it.
        inkPathMustRefresh = True
        pnlExtractView.Refresh()
    End Sub

    ' draw an ellipse on the picture box from slider values
    Private Sub EllipseDraw()

        ' Draws the slider values onto pctEllipse through CreateGraphics: a black background, the
        ' ellipse as 72 straight segments, an optional grid, the rotated box in red and three
        ' handles. pctEllipse_MouseDown repeats the size and box computation, so the two must
        ' change together.
        Dim Asp1 As Single
        Dim Asp2 As Single
        Dim eSz As Single
        Dim eSz1 As Single
        Dim eSz2 As Single
        Dim eScale As Single

        Dim ecos As Single
        Dim esin As Single
        Dim sAngle As Single

        Dim C As PointF
        Dim MyPen As Pen
        Dim gDiv As Integer

        ' initialize variables
        eSz = Convert.ToSingle(eslEllipseSize.value)
        ' The size slider gives the larger diameter, and the other is divided by 1 + |aspect|/10.
        ' Aspect 10 and size 20 give a horizontal eSz2 of 10 and a vertical Asp2 of 20. Aspect -10
        ' gives 20 and 10, and aspect 0 gives a circle.
        eSz1 = eSz
        ' Orientation is in degrees and is turned into radians for Cos and Sin.
        ecos = CSng(Math.Cos(CDbl(eslEllipseOrientation.value / 180) * Math.PI))
        esin = CSng(Math.Sin(CDbl(eslEllipseOrientation.value / 180) * Math.PI))

        ' calculate effective aspect ratio
        If (eslEllipseAspect.value > 0) Then
            Asp1 = Convert.ToSingle(1 + eslEllipseAspect.value / 10)
            eSz = eSz / Asp1
        Else
            Asp1 = Convert.ToSingle(1 - eslEllipseAspect.value / 10)
            eSz1 = eSz1 / Asp1
        End If
        Asp2 = eSz1
        eSz2 = eSz

        ' Draw elipse

        ' initialize variables
        If eSz2 = 0 Or Asp2 = 0 Then Exit Sub

        ' draw ellipse on picture box
        eScale = Convert.ToSingle(eslElScale.value)
        ' eslElScale turns both diameters into pixels, so size 20 at scale 10 spans 200 pixels.
        Asp2 = Asp2 * eScale
        eSz2 = eSz2 * eScale

        ' C, the picture box centre, is the origin for all the drawing below.
        C = New PointF(CSng(pctEllipse.Width / 2), CSng(pctEllipse.Height / 2))
        Using g As Graphics = pctEllipse.CreateGraphics()
            g.Clear(Color.Black)

            MyPen = New Pen(Color.Aqua, eScale / 10)
            Dim MyRedPen As New Pen(Color.Red, 1)
            Dim X As Single
            Dim Y As Single
            Dim Xt As Single
            Dim Yt As Single
            Dim xDiv As Single
            Dim yDiv As Single
            ' The outline starts at angle 0, the end of the rotated horizontal axis. Each 5-degree
            ' step draws a chord from the previous point, and the loop closes at 360.
            Xt = eSz2 / 2 * ecos + C.X
            Yt = eSz2 / 2 * esin + C.Y
            For sAngle = 5 To 360 Step 5
                xDiv = CSng(eSz2 / 2 * Math.Cos(sAngle / 180 * Math.PI))
                yDiv = CSng(Asp2 / 2 * Math.Sin(sAngle / 180 * Math.PI))
                ' Rotates the axis-aligned point (xDiv, yDiv) by the orientation, then moves it to
                ' C.
                X = xDiv * ecos - yDiv * esin + C.X
                Y = yDiv * ecos + xDiv * esin + C.Y
                g.DrawLine(MyPen, X, Y, Xt, Yt)
                ' Above scale 25, the wide aqua outline, whose pen is a tenth of the scale, gets a
                ' 1-pixel red line on top.
                If (eScale > 25) Then
                    g.DrawLine(MyRedPen, X, Y, Xt, Yt)
                End If
                Xt = X
                Yt = Y
            Next

            ' draw grid lines
            Dim gridx As Integer
            Dim gridy As Integer
            ' The grid offsets make one line pass through C. A centre of 150 with scale 20 gives
            ' lines at 10, 30, and so on through 150.
            gridx = C.X Mod CInt(eScale)
            gridy = C.Y Mod CInt(eScale)

            If chkGrid.Checked Then
                MyPen.Dispose()
                MyPen = New Pen(Color.LightPink, 1)
                For gDiv = gridx To pctEllipse.Width Step CInt(eScale)
                    g.DrawLine(MyPen, gDiv, 0, gDiv, pctEllipse.Height)
                Next
                For gDiv = gridy To pctEllipse.Height Step CInt(eScale)
                    g.DrawLine(MyPen, 0, gDiv, pctEllipse.Width, gDiv)
                Next

            End If

            ' draw box, aligned
            Dim box1x As Single
            Dim box1y As Single
            Dim box2x As Single
            Dim box2y As Single
            Dim box3x As Single
            Dim box3y As Single
            Dim box4x As Single
            Dim box4y As Single
            ' Corners 1 to 4 run clockwise on screen from the top-left of the unrotated box, whose
            ' sides equal the two diameters.
            box1x = -eSz2 / 2
            box1y = -Asp2 / 2
            box2x = -box1x
            box2y = box1y
            box3x = -box1x
            box3y = -box1y
            box4x = box1x
            box4y = -box1y

            ' draw box rotatedelimination
            PointRotate(box1x, box1y, ecos, esin)
            ' Uses the same cos and sin as the outline, so the box turns with the ellipse.
            PointRotate(box2x, box2y, ecos, esin)
            PointRotate(box3x, box3y, ecos, esin)
            PointRotate(box4x, box4y, ecos, esin)

            g.DrawLine(MyRedPen, box1x + C.X, box1y + C.Y, box2x + C.X, box2y + C.Y)
            g.DrawLine(MyRedPen, box2x + C.X, box2y + C.Y, box3x + C.X, box3y + C.Y)
            g.DrawLine(MyRedPen, box3x + C.X, box3y + C.Y, box4x + C.X, box4y + C.Y)
            g.DrawLine(MyRedPen, box4x + C.X, box4y + C.Y, box1x + C.X, box1y + C.Y)

            ' draw ellipse Value
            MyRedPen.Dispose()
            ' Each handle is drawn thick and aqua while elStatus names its action, and thin and
            ' white otherwise. The resize handle is a 6×6 square centred on corner 3.
            If elStatus = ellipseStatus.resizing Then
                MyRedPen = New Pen(Color.Aqua, 3)
            Else
                MyRedPen = New Pen(Color.White, 1)
            End If
            g.DrawRectangle(MyRedPen, box3x + C.X - 3, box3y + C.Y - 3, 6, 6)

            MyRedPen.Dispose()
            If elStatus = ellipseStatus.rotating Then
                MyRedPen = New Pen(Color.Aqua, 3)
            Else
                MyRedPen = New Pen(Color.White, 1)
            End If
            ' The rotate handle is a 10×10 circle whose bounding box starts at the midpoint of
            ' edge 1–2, so it sits below and to the right of that midpoint.
            g.DrawEllipse(MyRedPen,
                          (box1x + box2x) / 2 + C.X,
                          (box1y + box2y) / 2 + C.Y, 10, 10)

            MyRedPen.Dispose()
            If elStatus = ellipseStatus.stretching Then
                MyRedPen = New Pen(Color.Aqua, 3)
            Else
                MyRedPen = New Pen(Color.White, 1)
            End If
            ' The stretch handle is a 6×6 square centred on the midpoint of edge 2–3.
            g.DrawRectangle(MyRedPen,
                    (box2x + box3x) / 2 + C.X - 3,
                    (box2y + box3y) / 2 + C.Y - 3, 6, 6)

            MyRedPen.Dispose()
            MyPen.Dispose()
        End Using

    End Sub

    ' apply a rotation point
    Private Sub PointRotate(ByRef x1 As Single, ByRef y1 As Single, cosRot As Single, sinRot As Single)

        Dim x2 As Single
        Dim y2 As Single
        ' Rotates (x1, y1) about the origin in place. x2 and y2 hold the results so that the
        ' second formula still uses the original x1. (1, 0) with cos 0 and sin 1 becomes (0, 1).
        x2 = x1 * cosRot - y1 * sinRot
        y2 = x1 * sinRot + y1 * cosRot
        x1 = x2
        y1 = y2

    End Sub

    Private Sub pctEllipse_Paint(sender As Object, e As PaintEventArgs) Handles pctEllipse.Paint
        ' A repaint can cover what EllipseDraw painted through CreateGraphics, so this only marks
        ' the ellipse for redrawing. Like the slider and grid handlers below, it never calls
        ' EllipseDraw itself.
        elMustUpdate = True
    End Sub

    Private Sub eslEllipseAspect_valueChanged(sender As Object, e As EventArgs) Handles eslEllipseAspect.valueChanged
        elMustUpdate = True
    End Sub

    Private Sub eslEllipseOrientation_valueChanged(sender As Object, e As EventArgs) Handles eslEllipseOrientation.valueChanged
        elMustUpdate = True
    End Sub

    Private Sub eslEllipseSize_valueChanged(sender As Object, e As EventArgs) Handles eslEllipseSize.valueChanged
        elMustUpdate = True
    End Sub

    Private Sub eslElScale_valueChanged(sender As Object, e As EventArgs) Handles eslElScale.valueChanged
        elMustUpdate = True
    End Sub

    Private Sub chkGrid_CheckedChanged(sender As Object, e As EventArgs) Handles chkGrid.CheckedChanged
        elMustUpdate = True
    End Sub

    Private Sub pctEllipse_MouseDown(sender As Object, e As MouseEventArgs) Handles pctEllipse.MouseDown

        ' Only the left button picks a handle.
        If e.Button = MouseButtons.Left Then

            Dim Asp1 As Single
            Dim Asp2 As Single
            Dim eSz As Single
            Dim eSz1 As Single
            Dim eSz2 As Single
            Dim eScale As Single

            Dim ecos As Single
            Dim esin As Single

            Dim C As PointF

            ' initialize variables
            eSz = Convert.ToSingle(eslEllipseSize.value)
            ' Repeats EllipseDraw's diameter and box computation so the hit areas match the
            ' handles drawn there. Corner 4 is not needed for any handle.
            eSz1 = eSz
            ecos = CSng(Math.Cos(CDbl(eslEllipseOrientation.value / 180) * Math.PI))
            esin = CSng(Math.Sin(CDbl(eslEllipseOrientation.value / 180) * Math.PI))

            ' calculate effective aspect ratio
            If (eslEllipseAspect.value > 0) Then
                Asp1 = Convert.ToSingle(1 + eslEllipseAspect.value / 10)
                eSz = eSz / Asp1
            Else
                Asp1 = Convert.ToSingle(1 - eslEllipseAspect.value / 10)
                eSz1 = eSz1 / Asp1
            End If
            Asp2 = eSz1
            eSz2 = eSz

            ' initialize variables
            If eSz2 = 0 Or Asp2 = 0 Then Exit Sub

            eScale = Convert.ToSingle(eslElScale.value)
            Asp2 = Asp2 * eScale
            eSz2 = eSz2 * eScale

            C = New PointF(CSng(pctEllipse.Width / 2), CSng(pctEllipse.Height / 2))

            ' box, aligned
            Dim box1x As Single = -eSz2 / 2
            Dim box1y As Single = -Asp2 / 2
            Dim box2x As Single = -box1x
            Dim box2y As Single = box1y
            Dim box3x As Single = -box1x
            Dim box3y As Single = -box1y

            ' box, rotated
            PointRotate(box1x, box1y, ecos, esin)
            PointRotate(box2x, box2y, ecos, esin)
            PointRotate(box3x, box3y, ecos, esin)

            ' ellipse sizing handle
            If (
                e.X > box3x + C.X - 3 And
                e.X < box3x + C.X + 3 And
                e.Y > box3y + C.Y - 3 And
                e.Y < box3y + C.Y + 3) Then

                ' A press strictly within 3 pixels of corner 3 starts resizing.
                elStatus = ellipseStatus.resizing

            End If

            ' A press within 10 pixels of the midpoint of edge 1–2, meaning a squared distance
            ' under 100, starts rotating. The distance is measured from that midpoint.
            If ((e.X - (box1x + box2x) / 2 - C.X) * (e.X - (box1x + box2x) / 2 - C.X) +
                (e.Y - (box1y + box2y) / 2 - C.Y) * (e.Y - (box1y + box2y) / 2 - C.Y) <
                100) Then

                elStatus = ellipseStatus.rotating

            End If

            If (
                e.X > (box2x + box3x) / 2 + C.X - 3 And
                e.X < (box3x + box2x) / 2 + C.X + 3 And
                e.Y > (box2y + box3y) / 2 + C.Y - 3 And
                e.Y < (box2y + box3y) / 2 + C.Y + 3) Then

                ' This test runs last, so where handle areas overlap, stretching wins over
                ' rotating and rotating over resizing. A press on no handle leaves elStatus as it
                ' was.
                elStatus = ellipseStatus.stretching

            End If

        End If

    End Sub

End Class
