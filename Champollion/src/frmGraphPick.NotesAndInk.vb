' Resolves a typed city search into a place record, handles rich-text formatting commands on the
' notes box, and runs the ink tools on the extract view. A single city match is resolved directly;
' otherwise a modal dictionary form supplies a serialized place. Ink tool menu items set
' currentAction and currentBrushWidth. Right-button moves over the panel push point, action and
' width onto three parallel stacks guarded by stackLock, and the update timer replays them as a
' pixel edit followed by line edits. cmbLock keeps the font combos, when refreshed from the
' selection, from writing back into the text.
Option Explicit On
Imports System.Drawing.Drawing2D
Imports picDisplay.mediaView
Imports Champollion.frmGraphPick
Imports ChpExt.ColorHandling
Imports ChpExt
Imports System.Math
Imports Champollion.modMain
Imports ChpMath
Imports Microsoft.VisualBasic.DateAndTime

Partial Public Class frmGraphPick
    Inherits Form
    '-------------------------
    ' frmGraphPick variables
    '-------------------------
    Private Sub usrCitySearch_Validated(sender As Object, e As EventArgs) Handles usrCitySearch.Validated
        Dim selected As Boolean
        Dim theItem As Integer
        Dim dbLine As String
        Dim refinedSearch As List(Of Integer)
        selected = False
        ' A negative selectedItem means nothing was picked from the list, so the typed text is
        ' matched instead.
        theItem = usrCitySearch.selectedItem
        If theItem < 0 Then
            refinedSearch = dbFindMatchingCities(usrCitySearch.txtInput.Text, 2)
            refinedSearch = FindMatchingCities(cities, usrCitySearch.txtInput.Text, 2)
            ' Only a single match is taken as the answer; zero or several matches fall through to
            ' the dictionary dialog when the input is not blank.
            If refinedSearch.Count = 1 Then
                ' One item. Convenient...
                usrCitySearch.ItemDisplay(refinedSearch.Item(0))
                ' The matched record is serialized together with the current subdivision text and
                ' loaded into usrActPLace, so the subdivision the user typed is kept.
                dbLine = CityFromDBSerialize(cities, txtActPlaceSubdivision.Text, refinedSearch.Item(0))
                usrActPLace.unserialize(dbLine)
                selected = True
            End If
            If Not selected Then
                If Not Len(Trim(usrCitySearch.txtInput.Text)) = 0 Then
                    ' The form is minimized while the modal dictionary is open and restored at the
                    ' end of this block on every path, including the jump to DBExit.
                    WindowState = FormWindowState.Minimized
                    frmCitiesDictionnary.DataBaseSet(cities, userCities, usrCitySearch.txtInput.Text)
                    frmCitiesDictionnary.BringToFront()
                    frmCitiesDictionnary.ShowDialog()
                    ' An empty serializedPlace means the dialog returned no place; the jump skips
                    ' loading it but still syncs the subdivision, refocuses and restores the
                    ' window.
                    If Len(frmCitiesDictionnary.serializedPlace) = 0 Then GoTo DBExit
                    usrActPLace.unserialize(frmCitiesDictionnary.serializedPlace)
                    ' The search box shows the town, zip code, departement, region and country
                    ' joined with ", ", and only when the loaded place validates.
                    If usrActPLace.dataIsValid Then usrCitySearch.CityDisplay(usrActPLace.txtNewTown.Text & ", " & usrActPLace.txtNewZipCode.Text & ", " & usrActPLace.txtNewDepartement.Text & ", " & usrActPLace.txtNewRegion.Text & ", " & usrActPLace.txtNewCountry.Text, usrActPLace.txtNewTown.Text)
DBExit:
                    ' The subdivision box is overwritten only when the dialog reports that the
                    ' subdivision was changed there.
                    If frmCitiesDictionnary.subdivisionChanged Then txtActPlaceSubdivision.Text = usrActPLace.txtNewSubdivision.Text
                    txtActPlaceSubdivision.Select()
                    WindowState = FormWindowState.Normal
                Else
                    ' Blank input clears the selection and the place, but the subdivision text is
                    ' copied back into the place control.
                    usrCitySearch.ItemDisplay(-1)
                    usrActPLace.clear()
                    usrActPLace.txtNewSubdivision.Text = txtActPlaceSubdivision.Text
                End If
            End If
        Else ' Existing item selected from the cities database.
            Console.WriteLine("usrCitySearch::selectedItem <{0}>", CityFormatString(cities, theItem))
            usrCitySearch.ItemDisplay(theItem)
            ' Same load as the single-match path, using the index chosen from the list.
            dbLine = CityFromDBSerialize(cities, txtActPlaceSubdivision.Text, theItem)
            usrActPLace.unserialize(dbLine)
        End If
    End Sub
    Private Sub btnTextLoad_Click(sender As Object, e As EventArgs) Handles btnTextLoad.Click
        Dim rtfContent As String
        If dlgOpenRtfText.ShowDialog = DialogResult.OK Then
            ' A temporary RichTextBox turns the file into RTF so it can go into the notes through
            ' SelectedRtf, replacing the current selection instead of the whole content; Using
            ' disposes the helper box.
            Using tmpTextBox As New RichTextBox
                tmpTextBox.LoadFile(dlgOpenRtfText.FileName)
                rtfContent = tmpTextBox.Rtf
                rtbNotes.SelectedRtf = rtfContent
            End Using
        End If
    End Sub
    Private Sub btnFontSelect_Click(sender As Object, e As EventArgs) Handles btnFontSelect.Click
        ' SelectionFont is Nothing when the selection mixes fonts; the dialog then opens with its
        ' previous font.
        If Not IsNothing(rtbNotes.SelectionFont) Then dlgFontSelect.Font = rtbNotes.SelectionFont
        If dlgFontSelect.ShowDialog = DialogResult.OK Then
            rtbNotes.SelectionFont = dlgFontSelect.Font
            rtbNotes.SelectionColor = dlgFontSelect.Color
        End If
    End Sub
    Private Sub btnBold_Click(sender As Object, e As EventArgs) Handles btnBold.Click
        ' The style buttons all delegate to RtfSelectionStyleToggle with one FontStyle flag each.
        RtfSelectionStyleToggle(rtbNotes, FontStyle.Bold)
    End Sub
    Private Sub btnItalic_Click(sender As Object, e As EventArgs) Handles btnItalic.Click
        RtfSelectionStyleToggle(rtbNotes, FontStyle.Italic)
    End Sub
    Private Sub btnUnderline_Click(sender As Object, e As EventArgs) Handles btnUnderline.Click
        RtfSelectionStyleToggle(rtbNotes, FontStyle.Underline)
    End Sub
    Private Sub btnStrike_Click(sender As Object, e As EventArgs) Handles btnStrike.Click
        RtfSelectionStyleToggle(rtbNotes, FontStyle.Strikeout)
    End Sub
    Private Sub mnuEnlightYellow_Click(sender As Object, e As EventArgs) Handles mnuHighlightYellow.Click
        ' The highlight items all delegate to RtfBackgroundSet; the cancel item passes
        ' Color.Transparent.
        RtfBackgroundSet(rtbNotes, Color.Yellow)
    End Sub
    Private Sub mnuEnlightCyan_Click(sender As Object, e As EventArgs) Handles mnuHighlightCyan.Click
        RtfBackgroundSet(rtbNotes, Color.Cyan)
    End Sub
    Private Sub mnuEnlightLightGreen_Click(sender As Object, e As EventArgs) Handles mnuHighlightLightGreen.Click
        RtfBackgroundSet(rtbNotes, Color.LightGreen)
    End Sub
    Private Sub mnuEnlightDeepGreen_Click(sender As Object, e As EventArgs) Handles mnuHighlightDeepGreen.Click
        RtfBackgroundSet(rtbNotes, Color.Green)
    End Sub
    Private Sub mnuEnlightOrange_Click(sender As Object, e As EventArgs) Handles mnuHighlightOrange.Click
        RtfBackgroundSet(rtbNotes, Color.Orange)
    End Sub
    Private Sub mnuEnlightPink_Click(sender As Object, e As EventArgs) Handles mnuHighlightPink.Click
        RtfBackgroundSet(rtbNotes, Color.Pink)
    End Sub
    Private Sub mnuEnlightRed_Click(sender As Object, e As EventArgs) Handles mnuHighlightRed.Click
        RtfBackgroundSet(rtbNotes, Color.Red)
    End Sub
    Private Sub mnuEnlightBlue_Click(sender As Object, e As EventArgs) Handles mnuHighlightBlue.Click
        RtfBackgroundSet(rtbNotes, Color.Blue)
    End Sub
    Private Sub mnuEnlightCancel_Click(sender As Object, e As EventArgs) Handles mnuHighlightCancel.Click
        RtfBackgroundSet(rtbNotes, Color.Transparent)
    End Sub
    Private Sub mnuEnlightOther_Click(sender As Object, e As EventArgs) Handles mnuHighlightOther.Click
        If dlgColor.ShowDialog = DialogResult.OK Then RtfBackgroundSet(rtbNotes, dlgColor.Color)
    End Sub
    Private Sub mnuSetForeColorBlack_Click(sender As Object, e As EventArgs) Handles mnuSetForeColorBlack.Click
        rtbNotes.SelectionColor = Color.Black
    End Sub
    Private Sub mnuSetForeColorRed_Click(sender As Object, e As EventArgs) Handles mnuSetForeColorRed.Click
        rtbNotes.SelectionColor = Color.Red
    End Sub
    Private Sub mnuSetForeColorGreen_Click(sender As Object, e As EventArgs) Handles mnuSetForeColorGreen.Click
        rtbNotes.SelectionColor = Color.Green
    End Sub
    Private Sub mnuSetForeColorBlue_Click(sender As Object, e As EventArgs) Handles mnuSetForeColorBlue.Click
        rtbNotes.SelectionColor = Color.Blue
    End Sub
    Private Sub mnuSetForeColorOther_Click(sender As Object, e As EventArgs) Handles mnuSetForeColorOther.Click
        If dlgColor.ShowDialog = DialogResult.OK Then rtbNotes.SelectionColor = dlgColor.Color
    End Sub
    Private Sub btnExp_Click(sender As Object, e As EventArgs) Handles btnExp.Click
        Dim tmpLen As Integer
        Dim tmpFont As Font
        Dim interLigne As Single
        ' The selection length is briefly set to 1 so SelectionFont reads the first selected
        ' character's font, which stays defined even when a mixed selection would give Nothing;
        ' the length is then restored.
        tmpLen = rtbNotes.SelectionLength
        rtbNotes.SelectionLength = 1
        tmpFont = rtbNotes.SelectionFont
        rtbNotes.SelectionLength = tmpLen
        ' Any nonzero offset, raised or lowered, is reset to the baseline and the size grown by
        ' 1.2, so either button undoes the other.
        If Not (rtbNotes.SelectionCharOffset = 0) Then
            rtbNotes.SelectionCharOffset = 0
            rtbNotes.SelectionFont = New Font(tmpFont.FontFamily.Name, CSng(tmpFont.SizeInPoints * 1.2))
        Else
            ' Raising by half the font size and shrinking by 1.2: a 12 pt font gives offset 6 and
            ' 10 pt, and toggling back gives 10 × 1.2 = 12 pt.
            interLigne = (tmpFont.Size) / 2
            rtbNotes.SelectionCharOffset = CInt(interLigne)
            rtbNotes.SelectionFont = New Font(tmpFont.FontFamily.Name, CSng(tmpFont.SizeInPoints / 1.2))
        End If
    End Sub
    Private Sub btnIndex_Click(sender As Object, e As EventArgs) Handles btnIndex.Click
        Dim tmpLen As Integer
        Dim tmpFont As Font
        Dim interLigne As Single
        tmpLen = rtbNotes.SelectionLength
        rtbNotes.SelectionLength = 1
        tmpFont = rtbNotes.SelectionFont
        rtbNotes.SelectionLength = tmpLen
        If Not (rtbNotes.SelectionCharOffset = 0) Then
            rtbNotes.SelectionCharOffset = 0
            rtbNotes.SelectionFont = New Font(tmpFont.FontFamily.Name, CSng(tmpFont.SizeInPoints * 1.2))
        Else
            ' Mirror of the raise button with a negative offset: 12 pt text is lowered by 6 and
            ' drawn at 10 pt.
            interLigne = -(tmpFont.Size) / 2
            rtbNotes.SelectionCharOffset = CInt(interLigne)
            rtbNotes.SelectionFont = New Font(tmpFont.FontFamily.Name, CSng(tmpFont.SizeInPoints / 1.2))
        End If
    End Sub
    Private Sub btnJustifyLeft_Click(sender As Object, e As EventArgs) Handles btnJustifyLeft.Click
        rtbNotes.SelectionAlignment = HorizontalAlignment.Left
    End Sub
    Private Sub btnJustifyCenter_Click(sender As Object, e As EventArgs) Handles btnJustifyCenter.Click
        rtbNotes.SelectionAlignment = HorizontalAlignment.Center
    End Sub
    Private Sub btnJustifyRight_Click(sender As Object, e As EventArgs) Handles btnJustifyRight.Click
        rtbNotes.SelectionAlignment = HorizontalAlignment.Right
    End Sub
    Private Sub cmbFontSize_Click(sender As Object, e As EventArgs) Handles cmbFontSize.TextChanged
        Dim fsize As Single
        ' Skips updates while rtbNotes_SelectionChanged is writing the combo text, so showing the
        ' size does not re-apply it to the selection.
        If cmbLock Then Exit Sub
        ' Val reads the leading number of the text, so non-numeric text yields 0.
        fsize = CSng(Val(cmbFontSize.Text))
        RtfChangeFontSize(fsize, rtbNotes)
    End Sub
    Private Sub btnSearchReplace_Click(sender As Object, e As EventArgs) Handles btnSearchReplace.Click
        ' The search form is bound to this notes box before being shown non-modally.
        frmTextSearch.SetLocalRtf(rtbNotes)
        frmTextSearch.Show()
    End Sub
    Private Sub cmbFontName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFontName.SelectedIndexChanged
        Dim reqString As String
        If cmbLock Then Exit Sub
        reqString = cmbFontName.Text
        rtfSetFont(reqString, rtbNotes)
    End Sub
    Private Sub rtbNotes_SelectionChanged(sender As Object, e As EventArgs) Handles rtbNotes.SelectionChanged
        Dim curFont As String
        Dim fsize As String
        ' With mixed fonts in the selection, the combos keep their previous values.
        If IsNothing(rtbNotes.SelectionFont) Then Exit Sub
        curFont = rtbNotes.SelectionFont.FontFamily.GetName(0)
        fsize = rtbNotes.SelectionFont.SizeInPoints.ToString()
        ' The lock stays set through DoEvents so change handlers raised by the two assignments run
        ' while it is still set.
        cmbLock = True
        cmbFontName.Text = curFont
        cmbFontSize.Text = fsize
        My.Application.DoEvents()
        cmbLock = False
    End Sub
    Private Sub frmGraphPick_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        ' Mouse movement over the form, toolbar and graph buttons focuses the form.
        MyBase.Select()
    End Sub
    Private Sub tStripMain_MouseMove(sender As Object, e As MouseEventArgs) Handles tStripMain.MouseMove
        MyBase.Select()
    End Sub
    Private Sub btnGraphMemorize_MouseMove(sender As Object, e As MouseEventArgs) Handles btnGraphMemorize.MouseMove
        MyBase.Select()
    End Sub
    Private Sub btnGraphPick_MouseMove(sender As Object, e As MouseEventArgs) Handles btnGraphPick.MouseMove
        MyBase.Select()
    End Sub
    Private Sub usrCitySearch_searchRequest(reqArg As String) Handles usrCitySearch.searchRequest
        ' A search request reuses the validation logic; that handler does not read its sender or
        ' event arguments.
        usrCitySearch_Validated(Nothing, Nothing)
    End Sub
    '----------------------
    ' Line-control menu
    '----------------------
    Private Sub mnuInkErase1Point_Click(sender As Object, e As EventArgs) Handles mnuInkEraseThin.Click
        ' Each ink tool item sets the status text and icon, the cross cursor, an action and a
        ' brush width from 1 to 3; hScrInkMix is raised to at least 50 for every tool.
        tslCurrentFunction.Text = apiMessages_1544
        btnStatus.Text = tslCurrentFunction.Text
        btnStatus.Image = My.Resources.grp_inkerase1Point
        If hScrInkMix.value < 50 Then hScrInkMix.value = 50
        pnlExtractView.Cursor = Cursors.Cross
        currentAction = actionList.inkDelete
        currentBrushWidth = 1
    End Sub
    Private Sub mnuInkErase2Points_Click(sender As Object, e As EventArgs) Handles mnuInkEraseMedium.Click
        tslCurrentFunction.Text = apiMessages_1545
        btnStatus.Text = tslCurrentFunction.Text
        btnStatus.Image = My.Resources.grp_inkerase2Points
        If hScrInkMix.value < 50 Then hScrInkMix.value = 50
        pnlExtractView.Cursor = Cursors.Cross
        currentAction = actionList.inkDelete
        currentBrushWidth = 2
    End Sub
    Private Sub mnuInkErase3Points_Click(sender As Object, e As EventArgs) Handles mnuInkEraseWide.Click
        tslCurrentFunction.Text = apiMessages_1546
        btnStatus.Text = tslCurrentFunction.Text
        btnStatus.Image = My.Resources.grp_inkerase3Points
        If hScrInkMix.value < 50 Then hScrInkMix.value = 50
        pnlExtractView.Cursor = Cursors.Cross
        currentAction = actionList.inkDelete
        currentBrushWidth = 3
    End Sub
    Private Sub mnuInkRestoreBrushThin_Click(sender As Object, e As EventArgs) Handles mnuInkRestoreThin.Click
        tslCurrentFunction.Text = apiMessages_1535
        btnStatus.Text = tslCurrentFunction.Text
        btnStatus.Image = My.Resources.grp_line_width_1
        If hScrInkMix.value < 50 Then hScrInkMix.value = 50
        pnlExtractView.Cursor = Cursors.Cross
        currentAction = actionList.inkRestore
        currentBrushWidth = 1
    End Sub
    Private Sub mnuInkRestoreBrushMedium_Click(sender As Object, e As EventArgs) Handles mnuInkRestoreMedium.Click
        tslCurrentFunction.Text = apiMessages_1536
        btnStatus.Text = tslCurrentFunction.Text
        btnStatus.Image = My.Resources.grp_line_width_2
        If hScrInkMix.value < 50 Then hScrInkMix.value = 50
        pnlExtractView.Cursor = Cursors.Cross
        currentAction = actionList.inkRestore
        currentBrushWidth = 2
    End Sub
    Private Sub mnuInkRestoreBrushWide_Click(sender As Object, e As EventArgs) Handles mnuInkRestoreWide.Click
        tslCurrentFunction.Text = apiMessages_1537
        btnStatus.Text = tslCurrentFunction.Text
        btnStatus.Image = My.Resources.grp_line_width_2
        If hScrInkMix.value < 50 Then hScrInkMix.value = 50
        pnlExtractView.Cursor = Cursors.Cross
        currentAction = actionList.inkRestore
        currentBrushWidth = 3
    End Sub
    Private Sub btnStatus_Click(sender As Object, e As EventArgs) Handles btnStatus.Click
        ' Returns to no action with the hand cursor; clicking the status label does the same.
        tslCurrentFunction.Text = apiMessages_1539
        btnStatus.Text = tslCurrentFunction.Text
        btnStatus.Image = Nothing
        pnlExtractView.Cursor = Cursors.Hand
        currentAction = actionList.none
    End Sub
    Private Sub tslCurrentFunction_Click(sender As Object, e As EventArgs) Handles tslCurrentFunction.Click
        btnStatus_Click(sender, e)
    End Sub
    Private Sub mnuInkAddThin_Click(sender As Object, e As EventArgs) Handles mnuInkAddThin.Click
        tslCurrentFunction.Text = apiMessages_1540
        btnStatus.Text = tslCurrentFunction.Text
        btnStatus.Image = My.Resources.grp_inkRefillThin
        If hScrInkMix.value < 50 Then hScrInkMix.value = 50
        pnlExtractView.Cursor = Cursors.Cross
        currentAction = actionList.inkRefill
        currentBrushWidth = 1
    End Sub
    Private Sub mnuInkAddMedium_Click(sender As Object, e As EventArgs) Handles mnuInkAddMedium.Click
        tslCurrentFunction.Text = apiMessages_1541
        btnStatus.Text = tslCurrentFunction.Text
        btnStatus.Image = My.Resources.grp_inkRefillMedium
        If hScrInkMix.value < 50 Then hScrInkMix.value = 50
        pnlExtractView.Cursor = Cursors.Cross
        currentAction = actionList.inkRefill
        currentBrushWidth = 2
    End Sub
    Private Sub mnuInkAddBold_Click(sender As Object, e As EventArgs) Handles mnuInkAddWide.Click
        tslCurrentFunction.Text = apiMessages_1542
        btnStatus.Text = tslCurrentFunction.Text
        btnStatus.Image = My.Resources.grp_inkRefillWide
        If hScrInkMix.value < 50 Then hScrInkMix.value = 50
        pnlExtractView.Cursor = Cursors.Cross
        currentAction = actionList.inkRefill
        currentBrushWidth = 3
    End Sub
    Private Sub pnlExtractView_MouseHovered(e As MouseEventArgs, tE As Point) Handles pnlExtractView.MouseHovered
        ' Repeated events at the same panel point are ignored, so a still mouse adds nothing.
        If tE.X = lastPoint.X And tE.Y = lastPoint.Y Then Exit Sub
        lastPoint.X = tE.X
        lastPoint.Y = tE.Y
        If e.Button = MouseButtons.Left AndAlso currentAction = actionList.draggingVertex Then
            ' A left drag in vertex mode moves the selected node to the panel's float coordinates
            ' and asks the timer to redraw the ink paths.
            selectedInkNode.firstNode.x = pnlExtractView.tEF.X
            selectedInkNode.firstNode.y = pnlExtractView.tEF.Y
            inkPathMustRefresh = True
            pnlExtractView.Refresh()
        ElseIf e.Button = MouseButtons.Right AndAlso Not currentAction = actionList.none Then
            ' Waits with DoEvents until the timer has finished replaying and released stackLock.
            Do Until Not stackLock
                My.Application.DoEvents()
            Loop
            stackLock = True
            If IsNothing(actionStack) Then actionStack = New List(Of actionList)
            If IsNothing(pointStack) Then pointStack = New List(Of Point)
            If IsNothing(brushStack) Then brushStack = New List(Of Integer)
            Dim actE As Integer
            ' The three stacks are parallel: entry i of each holds the point, action and brush
            ' width of one sample.
            actE = actionStack.Count
            If actE > 0 Then
                Dim lastPos As Point
                lastPos = pointStack(actE - 1)
                ' A point equal to the last stacked one is not pushed again.
                If (tE.X = lastPos.X And tE.Y = lastPos.Y) Then GoTo SKIPP
                ' same point clicked twice in a row
            End If
            pointStack.Add(tE)
            actionStack.Add(currentAction)
            brushStack.Add(currentBrushWidth)
            ' Signals the timer that stacked points are waiting.
            bmpMustUpdate = True
SKIPP:
            My.Application.DoEvents()
            ' The lock is released on both the push and the skip paths.
            stackLock = False
        End If
    End Sub
    Private Sub tmrUpdate_Tick(sender As Object, e As EventArgs) Handles tmrUpdate.Tick
        Dim ipInt As Integer
        ' Hiding the form stops the timer, but the rest of this tick still runs.
        If Not Me.Visible Then tmrUpdate.Enabled = False
        If elMustUpdate Then
            elMustUpdate = False
            If pnlEllipse.Visible Then
                Call EllipseDraw()
                Call NodesUpdate()
            End If
        End If
        ' These locals shadow the form's currentAction, so the replay never changes the selected
        ' tool.
        Dim sT As Point, eT As Point, currentAction As actionList, currentBrush As Integer
        If bmpMustUpdate Then
            If Not stackLock Then
                stackLock = True
                ' Replays the stack: the first entry gets a pixel edit, each later one a line from
                ' the previous point. For [A, B, C] that is pixel A, line A→B, line B→C; the
                ' stacks then shrink to C with its action and width, so the next stroke continues
                ' from C.
                For ipInt = 0 To pointStack.Count - 1 Step 1
                    sT = pointStack.Item(ipInt)
                    currentAction = actionStack(ipInt)
                    currentBrush = brushStack(ipInt)
                    If ipInt = 0 Then
                        Call SamplePixelModify(sT, currentAction, currentBrush)
                        eT = sT
                    Else
                        Call SampleLineAction(eT, sT, currentAction, currentBrush)
                        eT = sT
                    End If
                Next ipInt
                pointStack.Clear()
                actionStack.Clear()
                brushStack.Clear()
                pointStack.Add(sT)
                actionStack.Add(currentAction)
                brushStack.Add(currentBrush)
                bmpMustUpdate = False
                stackLock = False
            Else
                ' When the lock is held, the flag is dropped and the points stay stacked until the
                ' next pushed point sets it again.
                bmpMustUpdate = False
            End If
        Else
            stackLock = False
        End If
        If inkPathMustRefresh Then
            inkPathMustRefresh = False
            Dim tOff As Point
            ' tOff and txF are taken from the panel's zoom state before the strokes are redrawn.
            If pnlExtractView.zoomMode = mediaView.ZoomAreaMethod.absolute Then
                tOff = New Point(0, 0)
            Else
                tOff = pnlExtractView.GetAutoZoomOffset()
            End If
            Dim txF As Single
            txF = pnlExtractView.GetZoomRatio()
            ' Each stroke of inkTrajectory is redrawn inside a Using on the panel's cGraphics,
            ' which is disposed at the end of the block.
            Using touchUp = pnlExtractView.cGraphics
                If Not IsNothing(inkTrajectory) Then
                    For Each cur In inkTrajectory
                        Call DrawInkTrajectoryStroke(cur)
                    Next
                End If
            End Using
        End If
        ' The stroke being edited is redrawn separately through its own flag.
        If currentInkPathRefresh Then
            currentInkPathRefresh = False
            Call DrawInkTrajectoryStroke(currentInkTrajectory)
        End If
    End Sub
#Region "bitmapProcessing"
    ''' <summary>
    ''' Integers passed to these ByRef Object parameters are boxed and copied back, and the swap
    ''' goes through an Integer temporary.
    ''' </summary>
    Private Sub SwapInt(ByRef int1 As Object, ByRef int2 As Object)
        Dim intTmp As Integer
        intTmp = int1
        int1 = int2
        int2 = intTmp
    End Sub
    ''' <summary>
    ''' Bresenham walk from startPoint to endPoint, calling SamplePixelModify on every pixel of the
    ''' line, both ends included; equal endpoints give one call.
    ''' </summary>
    Private Sub SampleLineAction(startPoint As Point, endPoint As Point, action As actionList, brushSize As Integer)
        ' Trajectory-setting samples are never drawn as lines.
        If action = actionList.inkSetTrajectory Then Exit Sub
        Dim x0 As Integer
        Dim y0 As Integer
        Dim x1 As Integer
        Dim y1 As Integer
        Dim flagSwap As Boolean
        x0 = startPoint.X
        y0 = startPoint.Y
        x1 = endPoint.X
        y1 = endPoint.Y
        Dim dX As Integer
        Dim dY As Integer
        Dim startY As Integer
        Dim zStep As Integer
        Dim zInter As Integer
        Dim curX As Integer
        ' Steep lines swap axes so x advances one step per pixel with a slope of at most 1;
        ' plotting swaps back.
        flagSwap = (Math.Abs(y1 - y0) > Math.Abs(x1 - x0))
        If flagSwap Then
            SwapInt(x0, y0)
            SwapInt(x1, y1)
        End If
        ' Endpoints are ordered left to right so the loop always counts up.
        If x0 > x1 Then
            SwapInt(x0, x1)
            SwapInt(y0, y1)
        End If
        dX = (x1 - x0)
        dY = Math.Abs(y1 - y0)
        ' The error term starts at half of dX; CInt rounds to even, so dX = 5 starts it at 2.
        zInter = CInt((dX / 2))
        If y0 < y1 Then
            zStep = 1
        Else
            zStep = -1
        End If
        startY = y0
        ' For (0,0)→(4,2): dX 4, dY 2, error 2, plotting (0,0), (1,0), (2,1), (3,1) and (4,2),
        ' with y stepping whenever the error falls below 0.
        For curX = x0 To x1 Step 1
            If flagSwap Then
                ' In steep mode startY holds the real x and curX the real y.
                SamplePixelModify(New Point(startY, curX), action, brushSize)
            Else
                SamplePixelModify(New Point(curX, startY), action, brushSize)
            End If
            zInter = zInter - dY
            If zInter < 0 Then
                startY = startY + zStep
                zInter = zInter + dX
            End If
        Next curX
    End Sub
#End Region
End Class
