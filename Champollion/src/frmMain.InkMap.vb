' These handlers tie ink detection on the current image to the main form. InkMapProcessLaunch
' aborts any running bgwInkLocator, builds a fresh inkLocatorProcess from an integer parameter
' array and runs InkMapEstimator on that worker. When the run completes, the peek controls are
' enabled and extSlInkMix_ValueChosen recolours the image from inkLocatorProcess.inkMap. Every
' colour button, colour label and mix slider ends in that same repaint. The HeuristicDebug events
' build an InkSegmentsHeuristic over subSlices, the ink map and scriptedLines to search, inspect
' or link segment pairs, while Preview shows the contrast and filter settings on a copy of the
' image.
Imports System.IO
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Deployment.Application
Imports ChampollionWebApp
Imports ChpExt.ChpExtensions
Imports System.Drawing.Drawing2D
Imports PriviRia
Imports ChpExt
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Searches for the best follower of segment (sliceRef, itemRef). It tries every item of the
    ''' next maxSliceSpan slices and keeps only pairs whose rawDistanceHeuristic is within the span
    ''' limit. With targetMode 0 it picks the highest heuristic. With a positive mode it picks the
    ''' nearest heuristic strictly above targetHeuristic, and with a negative mode the nearest
    ''' strictly below. Example: with target 0.5 and candidates 0.7, 0.55 and 0.4, mode 1 gives 0.55
    ''' and mode -1 gives 0.4.
    ''' </summary>
    Private Sub HeuristicDebug_findBest(sliceRef As Integer, itemRef As Integer, maxSliceSpan As Integer, maxHorizontalSpan As Integer, targetMode As Integer, targetHeuristic As Single) Handles HeuristicDebug.findBest
        ' Scales the span argument down by 100 before comparing it with rawDistanceHeuristic, so
        ' 250 allows a raw distance of up to 2.5.
        Dim maxVerticalSpan As Single = maxHorizontalSpan / 100
        ' Both sentinels sit far beyond any real score, so the first pair that qualifies always
        ' replaces them. bestHeuristicPlus serves as the smallest gap to the target in both the
        ' positive and the negative mode.
        Dim bestHeuristicPlus As Single = 10 ^ 25
        Dim bestHeuristicMinus As Single = -10 ^ 25
        Dim slicePtr As Integer
        Dim lineItemPtr As Integer
        Dim lastLineItem As Integer
        ' A value of -1 means no pair qualified; the message branch after the loops tests for it.
        Dim bestItem As Integer = -1
        Dim bestSlice As Integer = -1
        Dim heuristic As New InkSegmentsHeuristic(subSlices, inkLocatorProcess.inkMap, scriptedLines)

        If Not IsNothing(subSlices) Then
            lastLineItem = UBound(subSlices, 1)
            ' Clamps the scan window to the slices that exist. Example: sliceRef 3, span 4 and
            ' upper bound 10 give slices 4 through 7.
            If sliceRef + maxSliceSpan < lastLineItem Then lastLineItem = sliceRef + maxSliceSpan
            ' Only slices after the reference slice are candidates, so a segment is never paired
            ' backwards or with its own slice.
            For lineItemPtr = sliceRef + 1 To lastLineItem
                If lineItemPtr <> sliceRef Then
                    ' Slices that were never filled are skipped rather than indexed.
                    If Not IsNothing(subSlices(lineItemPtr)) Then
                        For slicePtr = 0 To UBound(subSlices(lineItemPtr), 1)
                            ' The same heuristic object is reused for every candidate, so its
                            ' fields always describe the last pair computed, not the best one.
                            heuristic.ComputeHeuristic(New Point(sliceRef, itemRef), New Point(lineItemPtr, slicePtr), Nothing, False)
                            If heuristic.rawDistanceHeuristic <= maxVerticalSpan Then
                                If targetMode = 0 Then
                                    ' The comparison is strict, so on equal scores the first pair
                                    ' found (lowest slice, then lowest item) is kept.
                                    If heuristic.heuristic > bestHeuristicMinus Then
                                        bestHeuristicMinus = heuristic.heuristic
                                        bestSlice = lineItemPtr
                                        bestItem = slicePtr
                                    End If
                                End If
                                If targetMode > 0 Then
                                    If heuristic.heuristic > targetHeuristic Then
                                        ' A score exactly equal to the target is excluded, so
                                        ' repeated calls with the previous result as target step
                                        ' to a different pair.
                                        If heuristic.heuristic - targetHeuristic < bestHeuristicPlus Then
                                            bestHeuristicPlus = heuristic.heuristic - targetHeuristic
                                            bestSlice = lineItemPtr
                                            bestItem = slicePtr
                                        End If
                                    End If
                                End If
                                If targetMode < 0 Then
                                    If heuristic.heuristic < targetHeuristic Then
                                        If targetHeuristic - heuristic.heuristic < bestHeuristicPlus Then
                                            bestHeuristicPlus = targetHeuristic - heuristic.heuristic
                                            bestSlice = lineItemPtr
                                            bestItem = slicePtr
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If

            Next
        End If
        ' Recomputes the winning pair so the object shown and highlighted holds the winner's
        ' values rather than those of the last candidate tried. With no winner it is called with
        ' (-1, -1).
        heuristic.ComputeHeuristic(New Point(sliceRef, itemRef), New Point(bestSlice, bestItem), Nothing, False)

        HeuristicDebug.ResultDispaly(heuristic)
        ' The next-item selector only moves when a pair was found; otherwise the user gets a
        ' message and the selection stays unchanged.
        If bestSlice > -1 Then
            HeuristicDebug.SetNextItem(heuristic.nextAddress)
        Else
            MsgBox(apiMessages_919)
        End If

        ' Clears earlier highlights first so only this pair stands out: 1 marks the reference
        ' segment and 2 the chosen follower.
        heuristic.MarkersResetHighLight()
        If Not IsNothing(heuristic.refSegment) Then heuristic.refSegment.highlight = 1
        If Not IsNothing(heuristic.nextSegment) Then heuristic.nextSegment.highlight = 2


        ' Resets the marker refresh counter before the repaint, the same way the other debug
        ' handlers do.
        refreshMarkersTimer = 0
        Me.pnlMain.Refresh()
    End Sub

    ''' <summary>
    ''' Evaluates the exact pair the user selected instead of searching. It is the only caller here
    ''' that passes True as the last ComputeHeuristic argument. Unlike findBest, it clears
    ''' highlights before computing.
    ''' </summary>
    Private Sub HeuristicDebug_selectionChanged(sliceRef As Integer, itemRef As Integer, sliceNext As Integer, itemNext As Integer) Handles HeuristicDebug.selectionChanged
        Dim heuristic As New InkSegmentsHeuristic(subSlices, inkLocatorProcess.inkMap, scriptedLines)
        heuristic.MarkersResetHighLight()
        heuristic.ComputeHeuristic(New Point(sliceRef, itemRef), New Point(sliceNext, itemNext), Nothing, True)
        HeuristicDebug.ResultDispaly(heuristic)
        Me.pnlMain.Refresh()
        refreshMarkersTimer = 0 ' delay next update;
    End Sub

    Private Sub HeuristicDebug_addNewSegment(sliceRef As Integer, itemRef As Integer, sliceNext As Integer, itemNext As Integer) Handles HeuristicDebug.addNewSegment
        ' The next segment joins the written line of the reference one, or both start a new line.
        Dim heuristic As New InkSegmentsHeuristic(subSlices, inkLocatorProcess.inkMap, scriptedLines)
        ' Resolves both addresses to segments; if either is missing, nothing is linked and nothing
        ' is redrawn.
        heuristic.ComputeHeuristic(New Point(sliceRef, itemRef), New Point(sliceNext, itemNext), Nothing, False)
        If IsNothing(heuristic.refSegment) Or IsNothing(heuristic.nextSegment) Then Exit Sub
        ' A line id of 0 means the reference segment belongs to no line yet, so a new id one past
        ' the current count is assigned. Example: with three lines (upper bound 2) the new id is
        ' 4, and with no lines it is 1.
        Dim lineId As Integer = heuristic.refSegment.affectedToLine
        If lineId = 0 Then lineId = If(IsNothing(scriptedLines), 1, UBound(scriptedLines) + 2)
        ' Line ids are 1-based and stored at index id - 1. The array is created or grown so that
        ' index exists, even when the reference segment already carries an id past the end.
        If IsNothing(scriptedLines) Then ReDim scriptedLines(lineId - 1)
        If UBound(scriptedLines) < lineId - 1 Then ReDim Preserve scriptedLines(lineId - 1)
        If IsNothing(scriptedLines(lineId - 1)) Then scriptedLines(lineId - 1) = New oneScriptedLineItem With {.lineId = lineId}
        ' A new line starts its marker list with the reference segment.
        If IsNothing(scriptedLines(lineId - 1).markers) Then scriptedLines(lineId - 1).markers = {heuristic.refSegment}
        ' The follower is appended only if it is not already listed, so linking the same pair
        ' twice adds no duplicate marker.
        If Array.IndexOf(scriptedLines(lineId - 1).markers, heuristic.nextSegment) < 0 Then
            ReDim Preserve scriptedLines(lineId - 1).markers(UBound(scriptedLines(lineId - 1).markers) + 1)
            scriptedLines(lineId - 1).markers(UBound(scriptedLines(lineId - 1).markers)) = heuristic.nextSegment
        End If
        ' Both segments are tagged with the line and flagged as linked in reading order. Their
        ' highlights and the debug display are then refreshed.
        heuristic.refSegment.affectedToLine = lineId
        heuristic.nextSegment.affectedToLine = lineId
        heuristic.refSegment.linkedToNext = True
        heuristic.nextSegment.linkedToPrevious = True

        HeuristicDebug.ResultDispaly(heuristic)
        heuristic.MarkersResetHighLight()
        heuristic.refSegment.highlight = 1
        heuristic.nextSegment.highlight = 2
        refreshMarkersTimer = 0
        Me.pnlMain.Refresh()
    End Sub
    ''' <summary>
    ''' Every colour editor writes the picked colour to both the simple-panel label and its _Ext
    ''' twin, so the two panels stay in step. It then recolours the image; cancelling the dialog
    ''' changes nothing.
    ''' </summary>
    Private Sub btnInkEdgeColorModify_Click(sender As System.Object, e As System.EventArgs) Handles btnInkEdgeColorModify.Click
        dlgColorDialog.Color = lblInkEdge.BackColor
        If dlgColorDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblInkEdge.BackColor = dlgColorDialog.Color
            lblInkEdge_Ext.BackColor = dlgColorDialog.Color
            Me.extSlInkMix_ValueChosen(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Paper colour, with the same pattern as the other colour editors.
    ''' </summary>
    Private Sub btnPaperColor_Click(sender As System.Object, e As System.EventArgs) Handles btnPaperColor.Click
        dlgColorDialog.Color = lblPaperColor.BackColor
        If dlgColorDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblPaperColor.BackColor = dlgColorDialog.Color
            lblPaperColor_Ext.BackColor = dlgColorDialog.Color
            Me.extSlInkMix_ValueChosen(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and shares inkLocatorProcess with the UI. It relies on
    ''' InkMapProcessLaunch having fully built that object before RunWorkerAsync.
    ''' </summary>
    Private Sub bgwInkLocator_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwInkLocator.DoWork
        Console.WriteLine("bgwInkLocator::start")
        InkMapEstimator(inkLocatorProcess, False)
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after the worker stops. ChronoStop(9) closes the timer that
    ''' InkMapProcessLaunch started with ChronoStart(9).
    ''' </summary>
    Private Sub bgwInkLocator_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwInkLocator.RunWorkerCompleted
        Dim myTempo(16) As Integer
        ChronoStop(9)
        Console.WriteLine("bgwInkLocator::End")
        ' Only a run that was not aborted hides the busy panels, and only one that also ended
        ' without error enables the peek controls.
        If inkLocatorProcess.abort = False Then
            pnlInkIsBusy.Visible = False
            frmSettingsExt.usrsettings.pnlInkIsBusy.Visible = False
            btnNumberMedia_All.Visible = False
            If e.Error Is Nothing Then
                btnGraphicPeek_All.Enabled = True
                btnGraphicPeek_Essential.Enabled = True
                mnuGraphicPeek.Enabled = True
                ' Recolours the displayed image from the newly computed ink map.
                Me.extSlInkMix_ValueChosen(sender, e) 'to refresh status
            Else
                ' On failure the error is only logged, and the peek controls stay disabled.
                ChpExtUtils.LogAddEntry("Exception in bgwInkLocator: " & e.Error.Message, 1)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Expects at least 17 entries, as written by the advanced-settings dialog. Nonzero entries act
    ''' as true for the switch indices 3 and 14.
    ''' </summary>
    Public Sub InkMapProcessLaunch(parameters() As Integer)
        ChronoStart(9)
        ' Raises the abort flag and pumps messages until the worker stops. The completion handler,
        ' dispatched during DoEvents, still sees abort set and leaves the busy panels shown. Only
        ' then is the flag cleared for the new run.
        If bgwInkLocator.IsBusy Then
            Console.WriteLine("InkMapPrcessLaunch:aborting bgwInkLocator")
            inkLocatorProcess.abort = True
            While bgwInkLocator.IsBusy
                My.Application.DoEvents()
            End While
            inkLocatorProcess.abort = False
            Console.WriteLine("InkMapPrcessLaunch: bgwInkLocator aborted")
        End If

        ' Checked again because the worker must be idle before RunWorkerAsync is called.
        If Not bgwInkLocator.IsBusy Then
            Console.WriteLine("bgwInkLocator::setting up")
            'here launch async background processes
            inkLocatorProcess = New InkLocationParameters
            inkLocatorProcess.byZoneAutoSet = parameters(5)
            inkLocatorProcess.byZoneCtr = parameters(7)
            inkLocatorProcess.byZoneLum = parameters(6)
            inkLocatorProcess.byZoneHCount = parameters(8)
            inkLocatorProcess.byZoneVCount = parameters(9)
            ' Thresholds are stored inverted, so a setting of 30 becomes 70.
            inkLocatorProcess.tresholdIn = 100 - parameters(1)
            inkLocatorProcess.tresholdOut = 100 - parameters(2)
            inkLocatorProcess.maxInkLength = parameters(10)
            inkLocatorProcess.topHatFilter = parameters(11)
            ' When parameters(14) is set, the top-hat element is square with side parameters(15)
            ' and orientation 0. Otherwise height, width and orientation come from entries 16, 15
            ' and 13.
            If parameters(14) Then
                inkLocatorProcess.topHatHeight = parameters(15)
                inkLocatorProcess.topHatWidth = parameters(15)
                inkLocatorProcess.topHatOrientation = 0
            Else
                inkLocatorProcess.topHatHeight = parameters(16)
                inkLocatorProcess.topHatWidth = parameters(15)
                inkLocatorProcess.topHatOrientation = parameters(13)
            End If
            inkLocatorProcess.topHatExcludeZone = parameters(12)
            inkLocatorProcess.preFilter = 0
            ' The pre-filter stays 0 unless its switch, parameters(3), is nonzero.
            If parameters(3) Then inkLocatorProcess.preFilter = parameters(4)
            If IsNothing(mediaList) Then
                inkLocatorProcess.mediaName = noMedia
            Else
                inkLocatorProcess.mediaName = mediaList(mediaIndex).filePath
            End If

            ' The source wraps the panel's original image cache with its stride. The ink map and
            ' both gradient bitmaps are blank images of the same size.
            inkLocatorProcess.sourceImage = New GreyBitmap(imgSize.X, imgSize.Y, pnlMain.originalImageCache, pnlMain.stride)
            inkLocatorProcess.inkMap = New GreyBitmap(imgSize.X, imgSize.Y)
            inkLocatorProcess.inkVectors = Nothing
            inkLocatorProcess.normGradient = New GreyBitmap(imgSize.X, imgSize.Y)
            inkLocatorProcess.argGradient = New GreyBitmap(imgSize.X, imgSize.Y)
            inkLocatorProcess.abort = False

            lstInkProgress.Items.Clear()
            frmSettingsExt.usrsettings.lstInkProgress.Items.Clear()
            ' If any of the four bitmaps reports isBuffered, the same notice is shown on both info
            ' labels; otherwise both labels are hidden.
            Dim cmpGreyBitmap As Integer = 0
            If inkLocatorProcess.sourceImage.isBuffered Then cmpGreyBitmap += 1
            If inkLocatorProcess.normGradient.isBuffered Then cmpGreyBitmap += 1
            If inkLocatorProcess.argGradient.isBuffered Then cmpGreyBitmap += 1
            If inkLocatorProcess.inkMap.isBuffered Then cmpGreyBitmap += 1
            If cmpGreyBitmap > 0 Then
                lblInfo.Visible = True
                lblInfo.Text = apiMessages_1445
                lblInkDetectionInfo.Visible = True
                lblInkDetectionInfo.Text = apiMessages_1445
            Else
                lblInkDetectionInfo.Visible = False
                lblInfo.Visible = False
            End If

            ' Collects garbage before the start so the bitmaps of the replaced parameter object
            ' can be reclaimed.
            GC.Collect()
            Console.WriteLine("bgwInkLocator::async start")
            bgwInkLocator.RunWorkerAsync()

        End If
    End Sub

    Private Sub btnShowInkProgress_Click(sender As System.Object, e As System.EventArgs) Handles btnShowInkProgress.Click
        lstInkProgress.Visible = Not lstInkProgress.Visible
    End Sub

    ''' <summary>
    ''' DoEvents lets the newly shown form handle its pending messages before the zoom ratio is
    ''' passed to it.
    ''' </summary>
    Private Sub btnInkSettings_Click(sender As System.Object, e As System.EventArgs) Handles btnInkSettings.Click
        InkAdvancedParameters.SetThumbnail(thumbNailBitmap)
        InkAdvancedParameters.Show()
        My.Application.DoEvents()
        InkAdvancedParameters.SetZoomRatio(pnlMain.GetZoomRatio)
    End Sub


    Private Sub btnInkAdvancedSettings_Click(sender As System.Object, e As System.EventArgs) Handles btnInkAdvancedSettings.Click
        btnInkSettings_Click(sender, e)
    End Sub


    ''' <summary>
    ''' This is the single repaint path for the ink colours. It blends clonedCache with the ink map
    ''' into a new buffer and displays it, and it does nothing while noInkMixUpdate is set. Extended
    ''' mode uses four separate slider levels. Simple mode applies one ink slider to all three ink
    ''' layers, plus the paper slider.
    ''' </summary>
    Private Sub extSlInkMix_ValueChosen(sender As Object, e As System.EventArgs) Handles extSlInkMix.ValueChosen
        Dim tempCache As Byte()
        ' Both arrays have five slots, but only indices 0 to 3 are filled: paper, edge, border and
        ' plain ink.
        Dim bgColor As Color() = New Color(4) {}
        Dim ratioArray(4) As Single
        If Not noInkMixUpdate Then
            bgColor(0) = lblPaperColor.BackColor
            bgColor(1) = lblInkEdge.BackColor 'extended ink border
            bgColor(2) = lblInkBorder.BackColor
            bgColor(3) = lblInkPlain.BackColor

            imgProcess.inkMixExtended = rdInkFull.Checked
            imgProcess.inkMixPaperColor = lblPaperColor.BackColor()
            imgProcess.inkMixInkBoundaryColor = lblInkEdge.BackColor() 'extended ink border
            imgProcess.inkMixInkBorderColor = lblInkBorder.BackColor()
            imgProcess.inkMixInkPlainColor = lblInkPlain.BackColor()


            If imgProcess.inkMixExtended Then
                imgProcess.inkMixPaperLevel = eslPaperRatio.value ' in%
                imgProcess.inkMixInkBoundaryLevel = eslInkBorder_Ext.value ' in%
                imgProcess.inkMixInkBorderlLevel = eslInkEdge_Ext.value
                imgProcess.inkMixInkPlainLevel = eslInkPlain_Ext.value
            Else
                imgProcess.inkMixPaperLevel = extSlPaperMix.value ' in%
                imgProcess.inkMixInkBoundaryLevel = extSlInkMix.value ' in%
                imgProcess.inkMixInkBorderlLevel = extSlInkMix.value
                imgProcess.inkMixInkPlainLevel = extSlInkMix.value
            End If
            ' Waits for the image-processing worker before clonedCache is read.
            While bGWImgProcess.IsBusy
                My.Application.DoEvents()
            End While
            ' Shrinks the old buffer and collects first, so a full image-sized buffer can be
            ' allocated. If that allocation fails, the error is logged and the method returns
            ' before the busy panel is shown, leaving the displayed image unchanged.
            ReDim tempCache(0)
            GC.Collect()
            Try
                ReDim tempCache(clonedCache.Length - 1) 'make image cache bigger
            Catch excpt As Exception
                ChpExtUtils.LogAddEntry("Exception in extSlInkMix: " & excpt.Message, 1)
                GC.Collect()
                Exit Sub
            End Try
            Me.pnlBusy.Visible = True
            'inverse normalize color levels
            If imgProcess.inkMixExtended Then
                ' Slider percentages become ratios, for example 75 becomes 0.75.
                ratioArray(0) = eslPaperRatio.value / 100
                ratioArray(1) = eslInkBorder_Ext.value / 100
                ratioArray(2) = eslInkEdge_Ext.value / 100
                ratioArray(3) = eslInkPlain_Ext.value / 100
                InkMixExt(clonedCache, tempCache, inkLocatorProcess.inkMap, pnlMain.stride, bgColor, ratioArray)
            Else
                ' Simple mode passes the ink, paper and path sliders as ratios.
                InkMix(clonedCache, tempCache, extSlInkMix.value / 100, extSlPaperMix.value / 100, extSlInkPath.value / 100, inkLocatorProcess.inkMap, pnlMain.stride, bgColor)
            End If
            pnlMain.SetImageFromCache(tempCache)
            pnlMain.ImgRefresh()

            '' temporary : begin
            If globalMode = globalModes.screenCapture Then
                frmScreenCapture.frmCapturePreview.pnlPreview.SetImageFromCache(tempCache)
                frmScreenCapture.frmCapturePreview.pnlPreview.ImgRefresh()
            End If
            '' temporary : end
            Me.pnlBusy.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Moving the path or paper slider triggers the same full recolour.
    ''' </summary>
    Private Sub extSlInkPath_ValueChosen(sender As System.Object, e As System.EventArgs) Handles extSlInkPath.ValueChosen
        Me.extSlInkMix_ValueChosen(sender, e)
    End Sub

    Private Sub extSlPaperMix_ValueChosen(sender As Object, e As System.EventArgs) Handles extSlPaperMix.ValueChosen
        Me.extSlInkMix_ValueChosen(sender, e)
    End Sub


    Private Sub btnInkBorderColorModify_Click(sender As System.Object, e As System.EventArgs) Handles btnInkBorderColorModify.Click
        dlgColorDialog.Color = lblInkBorder.BackColor
        If dlgColorDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblInkBorder.BackColor = dlgColorDialog.Color
            lblInkBorder_Ext.BackColor = dlgColorDialog.Color
            Me.extSlInkMix_ValueChosen(sender, e)
        End If
    End Sub

    Private Sub btnInkPlainColorModify_Click(sender As System.Object, e As System.EventArgs) Handles btnInkPlainColorModify.Click
        dlgColorDialog.Color = lblInkPlain.BackColor
        If dlgColorDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblInkPlain.BackColor = dlgColorDialog.Color
            lblInkPlain_Ext.BackColor = dlgColorDialog.Color
            Me.extSlInkMix_ValueChosen(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Sets edge and border to the plain ink colour, mirrors all three to the _Ext labels, then
    ''' recolours.
    ''' </summary>
    Private Sub btnInkUnify_Click(sender As System.Object, e As System.EventArgs) Handles btnInkUnify.Click
        lblInkBorder.BackColor = lblInkPlain.BackColor
        lblInkEdge.BackColor = lblInkPlain.BackColor
        lblInkEdge_Ext.BackColor = lblInkEdge.BackColor
        lblInkBorder_Ext.BackColor = lblInkBorder.BackColor
        lblInkPlain_Ext.BackColor = lblInkPlain.BackColor
        Me.extSlInkMix_ValueChosen(sender, e)
    End Sub

    ''' <summary>
    ''' Derives lighter ink layers from the plain ink. Border is one third of the way to white and
    ''' edge two thirds. Example: red 60 gives a step of 65, so border red is 125 and edge red is
    ''' 190. Green 100 gives 155 / 3, rounded to 52, so border green is 152 and edge green is 204.
    ''' </summary>
    Private Sub btnInkShade_Click(sender As System.Object, e As System.EventArgs) Handles btnInkShade.Click
        Dim Rouge As Integer = lblInkPlain.BackColor.R
        Dim Vert As Integer = lblInkPlain.BackColor.G
        Dim Bleu As Integer = lblInkPlain.BackColor.B
        Dim scaleR3 As Integer = ((255 - Rouge) / 3)
        Dim scaleV3 As Integer = ((255 - Vert) / 3)
        Dim scaleB3 As Integer = ((255 - Bleu) / 3)

        lblInkBorder.BackColor = Color.FromArgb(Rouge + scaleR3, Vert + scaleV3, Bleu + scaleB3)
        lblInkEdge.BackColor = Color.FromArgb(Rouge + 2 * scaleR3, Vert + 2 * scaleV3, Bleu + 2 * scaleB3)
        lblInkEdge_Ext.BackColor = lblInkEdge.BackColor
        lblInkBorder_Ext.BackColor = lblInkBorder.BackColor
        lblInkPlain_Ext.BackColor = lblInkPlain.BackColor
        Me.extSlInkMix_ValueChosen(sender, e)
    End Sub

    ''' <summary>
    ''' When a media file is loaded, the slot returned by RetrieveBackup receives all 17 parameters
    ''' under the keys Advanced_Ink_Parameter_00 to Advanced_Ink_Parameter_16. A "*" reply makes it
    ''' write the file path into that slot first. The busy panels are then shown and a new detection
    ''' is launched.
    ''' </summary>
    Private Sub InkAdvancedParameters_inkRedo(parameters() As Integer) Handles InkAdvancedParameters.inkRedo
        Dim slot As String = ""
        Dim paramString As String
        Dim index As Integer
        If mediaList(mediaIndex).filePath <> noMedia Then
            paramString = ChpExtUtils.RetrieveBackup(mediaList(mediaIndex).filePath, slot)
            If paramString = "*" Then ChpExtUtils.RegistryFileSlotWrite(Val(slot), "file", mediaList(mediaIndex).filePath)
            For index = 0 To 16
                ChpExtUtils.RegistryFileSlotWrite(Val(slot), "Advanced_Ink_Parameter_" & Format(index, "00"), parameters(index))
            Next
        End If
        btnNumberMedia_All.Visible = False
        pnlInkIsBusy.Visible = True
        frmSettingsExt.usrsettings.pnlInkIsBusy.Visible = True
        InkMapProcessLaunch(parameters)
    End Sub

    ''' <summary>
    ''' Shows, on a copy of the original image, the exposure and filter steps set in the dialog.
    ''' Only frmInkPreview is updated; the main image and the ink map are not touched.
    ''' </summary>
    Private Sub InkAdvancedParameters_Preview(parameters() As Integer) Handles InkAdvancedParameters.Preview
        Dim paramGrd As New ImgProcessParameters
        Dim workingBuffer As Byte()
        Dim imgOffset As Int32
        Dim jj As Int32
        Dim imgLimit As Int32
        Dim pixGreyShade As Int32
        Dim workingR As Integer
        Dim workingV As Integer
        Dim workingB As Integer
        Dim defaultContrastArray As Integer()
        Dim upperPtr As Integer
        Dim lowerPtr As Integer
        Dim greyShadeCount As Integer
        Dim treshold As Integer
        Dim upperCtr As Integer
        Dim lowerCtr As Integer
        Dim greyLum As Integer

        ' The histogram has 257 bins, though the averaged shade only reaches 255.
        ReDim defaultContrastArray(256)
        frmInkPreview.lblMediaName.Visible = False
        frmInkPreview.btnMediaLoad.Visible = False
        frmInkPreview.btnSaveMediaAs.Visible = False
        frmInkPreview.imageList = Nothing
        frmInkPreview.Show()
        frmInkPreview.pnlBusy.Visible = True
        frmInkPreview.pnlPreview.SetImageFromBitmap(pnlMain.GetImage.Clone)
        workingBuffer = pnlMain.originalImageCache.Clone
        paramGrd.aborted = False
        paramGrd.imgWidth = pnlMain.GetImageSize.X
        paramGrd.imgHeight = pnlMain.GetImageSize.Y
        paramGrd.stride = pnlMain.stride
        paramGrd.chrominanceValue = 0
        paramGrd.chromaScale = -1
        paramGrd.videoInvert = False
        ' Applies the chrominance step with value 0 and scale -1 to the working copy before the
        ' exposure step.
        paramGrd.ChrominanceApply(workingBuffer, workingBuffer)

        paramGrd.autoExposureByZones = parameters(5)
        ' When zone auto-exposure is on, the luminosity and contrast flags are set only for
        ' nonzero settings, and ContrastByZones does the work.
        If paramGrd.autoExposureByZones Then
            ' Auto alignment by zones.
            paramGrd.autoExposureByZones = parameters(5)
            paramGrd.autoExposureHZones = parameters(8)
            paramGrd.autoExposureVZones = parameters(9)
            paramGrd.autoExposureLumValue = parameters(6)
            paramGrd.autoExposureCtrValue = parameters(7)
            If paramGrd.autoExposureLumValue Then paramGrd.autoExposureLuminosity = True
            If paramGrd.autoExposureCtrValue Then paramGrd.autoExposureContrast = True

            paramGrd.ContrastByZones(workingBuffer, workingBuffer, False)
        Else
            imgOffset = 0
            ' Pixels are 3 bytes in blue, green, red order, so pp steps 0, 3, … up to the last
            ' pixel of the row. Each row then advances by stride, which covers any row padding.
            imgLimit = paramGrd.imgWidth * 3 - 2
            For jj = 0 To paramGrd.imgHeight - 1
                For pp As Integer = 0 To imgLimit Step 3
                    workingR = workingBuffer(imgOffset + pp + 2)
                    workingV = workingBuffer(imgOffset + pp + 1)
                    workingB = workingBuffer(imgOffset + pp)
                    ' Assigning to an Integer rounds the average, so its range is 0 to 255.
                    pixGreyShade = (workingR + workingV + workingB) / 3
                    defaultContrastArray(pixGreyShade) += 1
                Next
                imgOffset += paramGrd.stride
            Next

            lowerPtr = 0
            upperPtr = 255
            ' Each tail of the histogram is clipped at one pixel in 500. A 1000 × 800 image gives
            ' a threshold of 1600.
            treshold = (paramGrd.imgWidth * paramGrd.imgHeight) / 500
            lowerCtr = 0
            lowerPtr = 0
            ' Counts bins from the dark end until the threshold is reached. lowerPtr ends one past
            ' the last bin counted, and upperPtr, walking down from the bright end, ends one
            ' below.
            While lowerCtr < treshold
                lowerCtr += defaultContrastArray(lowerPtr)
                lowerPtr += 1
            End While

            upperCtr = 0
            upperPtr = 255
            While upperCtr < treshold
                upperCtr += defaultContrastArray(upperPtr)
                upperPtr -= 1
            End While
            ' Example: lowerPtr 20 and upperPtr 230 give (25 + 20) / 2 = 22.5, rounded to 22, and
            ' a luminosity of (22 - 20) / 2 = 1.
            greyShadeCount = (255 - upperPtr + lowerPtr) / 2
            greyLum = (greyShadeCount - lowerPtr) / 2


            paramGrd.contrastMode = 0
            paramGrd.contrastSingleLaw = 2
            paramGrd.contrastSingleValue = greyShadeCount
            paramGrd.luminosityValue = greyLum
            ' Luminosity is applied before contrast, both in place on the working copy.
            paramGrd.LuminosityApply(workingBuffer, workingBuffer)
            paramGrd.ContrastApply(workingBuffer, workingBuffer)
        End If


        paramGrd.filterEnable = False
        If parameters(3) Then
            paramGrd.filterEnable = True
            ' Each choice sets a kernel size (3 or 5) and a filter type (0 or 8) and applies the
            ' filter one to three times. A value outside 1 to 10 leaves the image unfiltered.
            Select Case parameters(4)
                Case 1
                    paramGrd.filterSize = 3
                    paramGrd.filterType = 0
                    paramGrd.FilterApply(workingBuffer, workingBuffer, False)
                Case 2
                    paramGrd.filterSize = 5
                    paramGrd.filterType = 0
                    paramGrd.FilterApply(workingBuffer, workingBuffer, False)
                Case 3
                    paramGrd.filterSize = 3
                    paramGrd.filterType = 8
                    paramGrd.FilterApply(workingBuffer, workingBuffer, False)
                Case 4
                    paramGrd.filterSize = 5
                    paramGrd.filterType = 0
                    paramGrd.FilterApply(workingBuffer, workingBuffer, False)
                    paramGrd.FilterApply(workingBuffer, workingBuffer, False)
                Case 5
                    paramGrd.filterSize = 3
                    paramGrd.filterType = 8
                    paramGrd.FilterApply(workingBuffer, workingBuffer, False)
                Case 6
                    paramGrd.filterSize = 3
                    paramGrd.filterType = 8
                    paramGrd.FilterApply(workingBuffer, workingBuffer, False)
                    paramGrd.FilterApply(workingBuffer, workingBuffer, False)
                Case 7
                    paramGrd.filterSize = 5
                    paramGrd.filterType = 0
                    paramGrd.FilterApply(workingBuffer, workingBuffer, False)
                    paramGrd.FilterApply(workingBuffer, workingBuffer, False)
                Case 8
                    paramGrd.filterSize = 5
                    paramGrd.filterType = 8
                    paramGrd.FilterApply(workingBuffer, workingBuffer, False)
                    paramGrd.FilterApply(workingBuffer, workingBuffer, False)
                Case 9
                    paramGrd.filterSize = 5
                    paramGrd.filterType = 0
                    paramGrd.FilterApply(workingBuffer, workingBuffer, False)
                    paramGrd.FilterApply(workingBuffer, workingBuffer, False)
                    paramGrd.FilterApply(workingBuffer, workingBuffer, False)
                Case 10
                    paramGrd.filterSize = 5
                    paramGrd.filterType = 8
                    paramGrd.FilterApply(workingBuffer, workingBuffer, False)
                    paramGrd.FilterApply(workingBuffer, workingBuffer, False)
                    paramGrd.FilterApply(workingBuffer, workingBuffer, False)
                Case Else
            End Select
        End If
        frmInkPreview.pnlPreview.SetImageFromCache(workingBuffer)
        frmInkPreview.pnlPreview.Refresh()
        frmInkPreview.pnlBusy.Visible = False

    End Sub

    Private Sub lblInkEdge_Click(sender As System.Object, e As System.EventArgs) Handles lblInkEdge.Click
        Me.btnInkEdgeColorModify_Click(sender, e)
    End Sub

    Private Sub lblInkBorder_Click(sender As System.Object, e As System.EventArgs) Handles lblInkBorder.Click
        Me.btnInkBorderColorModify_Click(sender, e)
    End Sub

    Private Sub lblInkPlain_Click(sender As System.Object, e As System.EventArgs) Handles lblInkPlain.Click
        Me.btnInkPlainColorModify_Click(sender, e)
    End Sub

    Private Sub lblPaperColor_Click(sender As System.Object, e As System.EventArgs) Handles lblPaperColor.Click
        Me.btnPaperColor_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Switches the main panel to peek mode 2 with a cross cursor and scrolling disabled; nothing
    ''' in this handler restores them.
    ''' </summary>
    Private Sub btnInkPeek_Click(sender As Object, e As EventArgs) Handles btnInkPeek.Click
        pnlMain.Cursor = Cursors.Cross
        pnlMain.scrollEnabled = False
        inkPeekMode = 2
    End Sub

    ''' <summary>
    ''' Returns the dialog result, or 2 if showing the dialog threw. Only an accepted dialog while
    ''' whatToPrint is 2 recomputes the page width and the layout.
    ''' </summary>
    Private Function mnuTranscriptPageSetup_Click(sender As System.Object, e As System.EventArgs)
        HideAllTopMost()
        dlgPageSetup.EnableMetric = True
        Dim returnValue As Int32 = 2
        Try
            returnValue = dlgPageSetup.ShowDialog
            RestoreTopMost()
            If returnValue = vbOK And whatToPrint = 2 Then
                rtfPageWidth = GetPageWidth(False)
                ResizeHandle()
            End If
        Catch ex As Exception
            MsgBox(apiMessages_395 & vbCrLf & ex.Message, MsgBoxStyle.Critical, appName & " - " & apiMessages_395)
        End Try
        Return returnValue
    End Function

    ''' <summary>
    ''' For whatToPrint 1 the print document is previewed directly. If a transcript is loaded, its
    ''' document info is built and the header prepared first. With neither, the preview is still
    ''' shown as it stands.
    ''' </summary>
    Private Sub mnuPrintPreview_Click(sender As System.Object, e As System.EventArgs)
        Dim hCursor As System.Windows.Forms.Cursor

        thisPrintPreview = New frmPrintPreviewExt
        HideAllTopMost()
        If whatToPrint = 1 Then
            thisPrintPreview.SetPrintDocument(prnMainPrintDocument, 30)
        ElseIf rtfFileName <> noTranscription Then
            hCursor = Me.Cursor
            Me.Cursor = Cursors.WaitCursor
            Dim Compare As docInfoItem
            Compare = New docInfoItem(rtfFileName, rtfExtTranscript.metaData)
            Compare.pageWidth = GetPageWidth(True)
            ' Waits for the link-list worker so listOfImages is complete before it is attached to
            ' the document info.
            While bgwBuildListOfLinks.IsBusy
                My.Application.DoEvents()
            End While
            Compare.listOfLinkedImages = listOfImages
            frmDocumentInfo.SetDocInformation(Compare)
            frmDocumentInfo.HeaderPreview()

            thisPrintPreview.SetPrintDocument(prnMainPrintDocument, 233)
            ' GetFlags reads the option buttons, so the form is not shown first: shown then
            ' hidden, it could no longer be closed once shown as a dialog (Mono).
            If thisPrintPreview.Visible = False Then
                printFlags = thisPrintPreview.GetFlags
            End If
            ' The cursor saved before the wait is restored whether or not flags were read.
            Me.Cursor = hCursor
            thisPrintPreview.Hide()
        End If
        Try
            thisPrintPreview.ShowDialog()
        Catch ex As Exception
            MsgBox(apiMessages_395 & vbCrLf & ex.Message, MsgBoxStyle.Critical, appName & " - " & apiMessages_395)
        End Try
        RestoreTopMost()
    End Sub

End Class
